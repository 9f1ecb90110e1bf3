<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Licence_Activation_Form
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Licence_Activation_Form))
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Btn_Continue = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Radio_Dont_have_Licence = New System.Windows.Forms.RadioButton()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Btn_Activate_Licence = New System.Windows.Forms.Button()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.Radiohave_Licence = New System.Windows.Forms.RadioButton()
        Me.Txt_Licence_key = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Txt_blue_code = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(10, 269)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(112, 15)
        Me.Label6.TabIndex = 92
        Me.Label6.Text = "Licence_OK_Or_Nok"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Btn_Continue
        '
        Me.Btn_Continue.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btn_Continue.Location = New System.Drawing.Point(12, 291)
        Me.Btn_Continue.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Btn_Continue.Name = "Btn_Continue"
        Me.Btn_Continue.Size = New System.Drawing.Size(762, 32)
        Me.Btn_Continue.TabIndex = 91
        Me.Btn_Continue.Text = "Continue >>"
        Me.Btn_Continue.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(16, 148)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(404, 15)
        Me.Label4.TabIndex = 90
        Me.Label4.Text = "(Upon receiving the Blue Code, The Licence Key will be sent to you by email)"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Radio_Dont_have_Licence
        '
        Me.Radio_Dont_have_Licence.AutoSize = True
        Me.Radio_Dont_have_Licence.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Radio_Dont_have_Licence.Location = New System.Drawing.Point(12, 7)
        Me.Radio_Dont_have_Licence.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Radio_Dont_have_Licence.Name = "Radio_Dont_have_Licence"
        Me.Radio_Dont_have_Licence.Size = New System.Drawing.Size(164, 19)
        Me.Radio_Dont_have_Licence.TabIndex = 87
        Me.Radio_Dont_have_Licence.Text = "I don't have a Licence Key"
        Me.Radio_Dont_have_Licence.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(10, 169)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(299, 15)
        Me.Label5.TabIndex = 89
        Me.Label5.Text = "> Copy the Licence Key here and activate your licence:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Btn_Activate_Licence
        '
        Me.Btn_Activate_Licence.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btn_Activate_Licence.Location = New System.Drawing.Point(588, 187)
        Me.Btn_Activate_Licence.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Btn_Activate_Licence.Name = "Btn_Activate_Licence"
        Me.Btn_Activate_Licence.Size = New System.Drawing.Size(185, 79)
        Me.Btn_Activate_Licence.TabIndex = 83
        Me.Btn_Activate_Licence.Text = "Activate Licence"
        Me.Btn_Activate_Licence.UseVisualStyleBackColor = True
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel1.Location = New System.Drawing.Point(377, 132)
        Me.LinkLabel1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(87, 15)
        Me.LinkLabel1.TabIndex = 88
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Support_email"
        '
        'Radiohave_Licence
        '
        Me.Radiohave_Licence.AutoSize = True
        Me.Radiohave_Licence.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Radiohave_Licence.Location = New System.Drawing.Point(12, 27)
        Me.Radiohave_Licence.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Radiohave_Licence.Name = "Radiohave_Licence"
        Me.Radiohave_Licence.Size = New System.Drawing.Size(136, 19)
        Me.Radiohave_Licence.TabIndex = 86
        Me.Radiohave_Licence.Text = "I have a Licence Key."
        Me.Radiohave_Licence.UseVisualStyleBackColor = True
        '
        'Txt_Licence_key
        '
        Me.Txt_Licence_key.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Txt_Licence_key.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Licence_key.ForeColor = System.Drawing.Color.Red
        Me.Txt_Licence_key.Location = New System.Drawing.Point(12, 187)
        Me.Txt_Licence_key.Multiline = True
        Me.Txt_Licence_key.Name = "Txt_Licence_key"
        Me.Txt_Licence_key.Size = New System.Drawing.Size(569, 79)
        Me.Txt_Licence_key.TabIndex = 82
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(10, 133)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(243, 15)
        Me.Label3.TabIndex = 85
        Me.Label3.Text = "> Send the generated Blue Code by email to:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Txt_blue_code
        '
        Me.Txt_blue_code.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Txt_blue_code.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Txt_blue_code.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_blue_code.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Txt_blue_code.Location = New System.Drawing.Point(12, 55)
        Me.Txt_blue_code.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Txt_blue_code.Multiline = True
        Me.Txt_blue_code.Name = "Txt_blue_code"
        Me.Txt_blue_code.ReadOnly = True
        Me.Txt_blue_code.Size = New System.Drawing.Size(762, 74)
        Me.Txt_blue_code.TabIndex = 84
        '
        'Licence_Activation_Form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(779, 327)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Btn_Continue)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Radio_Dont_have_Licence)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Btn_Activate_Licence)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.Radiohave_Licence)
        Me.Controls.Add(Me.Txt_Licence_key)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Txt_blue_code)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Licence_Activation_Form"
        Me.Text = "Licence_Activation_Form"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Btn_Continue As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Radio_Dont_have_Licence As System.Windows.Forms.RadioButton
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Btn_Activate_Licence As System.Windows.Forms.Button
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents Radiohave_Licence As System.Windows.Forms.RadioButton
    Friend WithEvents Txt_Licence_key As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Txt_blue_code As System.Windows.Forms.TextBox
End Class

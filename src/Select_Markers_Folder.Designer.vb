<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Select_Markers_Folder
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Select_Markers_Folder))
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.btn_Marker_Folder = New System.Windows.Forms.Button
        Me.TxtBox_Folder_Name = New System.Windows.Forms.TextBox
        Me.btn_OK = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label_Signature = New System.Windows.Forms.LinkLabel
        Me.Label2 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'btn_Marker_Folder
        '
        Me.btn_Marker_Folder.Location = New System.Drawing.Point(3, 7)
        Me.btn_Marker_Folder.Name = "btn_Marker_Folder"
        Me.btn_Marker_Folder.Size = New System.Drawing.Size(379, 23)
        Me.btn_Marker_Folder.TabIndex = 0
        Me.btn_Marker_Folder.Text = "Select the Markers' Folder ..."
        Me.btn_Marker_Folder.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_Marker_Folder.UseVisualStyleBackColor = True
        '
        'TxtBox_Folder_Name
        '
        Me.TxtBox_Folder_Name.Enabled = False
        Me.TxtBox_Folder_Name.Font = New System.Drawing.Font("Consolas", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtBox_Folder_Name.Location = New System.Drawing.Point(3, 35)
        Me.TxtBox_Folder_Name.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.TxtBox_Folder_Name.Name = "TxtBox_Folder_Name"
        Me.TxtBox_Folder_Name.Size = New System.Drawing.Size(578, 22)
        Me.TxtBox_Folder_Name.TabIndex = 8
        '
        'btn_OK
        '
        Me.btn_OK.Location = New System.Drawing.Point(481, 79)
        Me.btn_OK.Name = "btn_OK"
        Me.btn_OK.Size = New System.Drawing.Size(99, 23)
        Me.btn_OK.TabIndex = 9
        Me.btn_OK.Text = "OK"
        Me.btn_OK.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(2, 105)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(487, 13)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "If you don't have the Markers Folder downloaded on your local machine please follo" & _
            "w this link to get it:"
        '
        'Label_Signature
        '
        Me.Label_Signature.AutoSize = True
        Me.Label_Signature.Font = New System.Drawing.Font("Consolas", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Signature.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label_Signature.Location = New System.Drawing.Point(503, 106)
        Me.Label_Signature.Name = "Label_Signature"
        Me.Label_Signature.Size = New System.Drawing.Size(77, 14)
        Me.Label_Signature.TabIndex = 44
        Me.Label_Signature.TabStop = True
        Me.Label_Signature.Text = "Click here"
        Me.Label_Signature.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(2, 60)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(341, 13)
        Me.Label2.TabIndex = 46
        Me.Label2.Text = "The path must be like C:\Folder1\Folder2\Folder3\...FolderN\Markers\"
        '
        'Select_Markers_Folder
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(581, 126)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label_Signature)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btn_OK)
        Me.Controls.Add(Me.TxtBox_Folder_Name)
        Me.Controls.Add(Me.btn_Marker_Folder)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Select_Markers_Folder"
        Me.Text = "Select_Markers_Folder"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents btn_Marker_Folder As System.Windows.Forms.Button
    Friend WithEvents TxtBox_Folder_Name As System.Windows.Forms.TextBox
    Friend WithEvents btn_OK As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label_Signature As System.Windows.Forms.LinkLabel
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class

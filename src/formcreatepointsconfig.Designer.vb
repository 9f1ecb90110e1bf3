<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class formcreatepointsconfig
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(formcreatepointsconfig))
        Me.Combobox_tablesnames = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Combobox_Longitude = New System.Windows.Forms.ComboBox()
        Me.Combobox_Latitude = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Btn_CreateKMLs = New System.Windows.Forms.Button()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.IconBox1 = New System.Windows.Forms.PictureBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Color_Label = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.Label_Thematic1 = New System.Windows.Forms.Label()
        Me.ComboBox_Thematic_1Level = New System.Windows.Forms.ComboBox()
        Me.Label_Thematic2 = New System.Windows.Forms.Label()
        Me.ComboBox_Thematic_2Levels = New System.Windows.Forms.ComboBox()
        Me.ComboBox_PointsNames = New System.Windows.Forms.ComboBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        CType(Me.IconBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Combobox_tablesnames
        '
        Me.Combobox_tablesnames.BackColor = System.Drawing.Color.White
        Me.Combobox_tablesnames.FormattingEnabled = True
        Me.Combobox_tablesnames.Location = New System.Drawing.Point(161, 7)
        Me.Combobox_tablesnames.Name = "Combobox_tablesnames"
        Me.Combobox_tablesnames.Size = New System.Drawing.Size(287, 21)
        Me.Combobox_tablesnames.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(11, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(70, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Select Table:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(11, 87)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(48, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Latitude:"
        '
        'Combobox_Longitude
        '
        Me.Combobox_Longitude.BackColor = System.Drawing.Color.White
        Me.Combobox_Longitude.FormattingEnabled = True
        Me.Combobox_Longitude.Location = New System.Drawing.Point(161, 110)
        Me.Combobox_Longitude.Name = "Combobox_Longitude"
        Me.Combobox_Longitude.Size = New System.Drawing.Size(287, 21)
        Me.Combobox_Longitude.TabIndex = 8
        '
        'Combobox_Latitude
        '
        Me.Combobox_Latitude.BackColor = System.Drawing.Color.White
        Me.Combobox_Latitude.FormattingEnabled = True
        Me.Combobox_Latitude.Location = New System.Drawing.Point(161, 84)
        Me.Combobox_Latitude.Name = "Combobox_Latitude"
        Me.Combobox_Latitude.Size = New System.Drawing.Size(287, 21)
        Me.Combobox_Latitude.TabIndex = 7
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(11, 113)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(57, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Longitude:"
        '
        'Btn_CreateKMLs
        '
        Me.Btn_CreateKMLs.BackColor = System.Drawing.Color.Silver
        Me.Btn_CreateKMLs.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_CreateKMLs.Location = New System.Drawing.Point(454, 161)
        Me.Btn_CreateKMLs.Name = "Btn_CreateKMLs"
        Me.Btn_CreateKMLs.Size = New System.Drawing.Size(180, 30)
        Me.Btn_CreateKMLs.TabIndex = 7
        Me.Btn_CreateKMLs.Text = "Create Points"
        Me.Btn_CreateKMLs.UseVisualStyleBackColor = False
        '
        'ProgressBar1
        '
        Me.ProgressBar1.ForeColor = System.Drawing.Color.ForestGreen
        Me.ProgressBar1.Location = New System.Drawing.Point(11, 161)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(437, 30)
        Me.ProgressBar1.TabIndex = 9
        '
        'IconBox1
        '
        Me.IconBox1.BackColor = System.Drawing.Color.LightGray
        Me.IconBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.IconBox1.Location = New System.Drawing.Point(97, 18)
        Me.IconBox1.Name = "IconBox1"
        Me.IconBox1.Size = New System.Drawing.Size(75, 75)
        Me.IconBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.IconBox1.TabIndex = 10
        Me.IconBox1.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Color_Label)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.NumericUpDown1)
        Me.GroupBox1.Controls.Add(Me.IconBox1)
        Me.GroupBox1.Location = New System.Drawing.Point(454, 7)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(180, 150)
        Me.GroupBox1.TabIndex = 12
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Marker Customisation"
        '
        'Color_Label
        '
        Me.Color_Label.BackColor = System.Drawing.Color.White
        Me.Color_Label.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Color_Label.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Color_Label.ForeColor = System.Drawing.Color.Black
        Me.Color_Label.Image = CType(resources.GetObject("Color_Label.Image"), System.Drawing.Image)
        Me.Color_Label.Location = New System.Drawing.Point(97, 122)
        Me.Color_Label.Name = "Color_Label"
        Me.Color_Label.Size = New System.Drawing.Size(32, 22)
        Me.Color_Label.TabIndex = 16
        Me.Color_Label.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(1, 131)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(85, 13)
        Me.Label6.TabIndex = 15
        Me.Label6.Text = "Blend with color:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(2, 103)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(37, 13)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "Scale:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(2, 19)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(75, 13)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "Marker Image:"
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumericUpDown1.Location = New System.Drawing.Point(97, 96)
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(75, 20)
        Me.NumericUpDown1.TabIndex = 11
        '
        'Label_Thematic1
        '
        Me.Label_Thematic1.AutoSize = True
        Me.Label_Thematic1.Location = New System.Drawing.Point(11, 34)
        Me.Label_Thematic1.Name = "Label_Thematic1"
        Me.Label_Thematic1.Size = New System.Drawing.Size(136, 13)
        Me.Label_Thematic1.TabIndex = 13
        Me.Label_Thematic1.Text = "Thematic Column (Level1) :"
        '
        'ComboBox_Thematic_1Level
        '
        Me.ComboBox_Thematic_1Level.BackColor = System.Drawing.Color.White
        Me.ComboBox_Thematic_1Level.FormattingEnabled = True
        Me.ComboBox_Thematic_1Level.Location = New System.Drawing.Point(161, 31)
        Me.ComboBox_Thematic_1Level.Name = "ComboBox_Thematic_1Level"
        Me.ComboBox_Thematic_1Level.Size = New System.Drawing.Size(287, 21)
        Me.ComboBox_Thematic_1Level.TabIndex = 2
        '
        'Label_Thematic2
        '
        Me.Label_Thematic2.AutoSize = True
        Me.Label_Thematic2.Location = New System.Drawing.Point(11, 59)
        Me.Label_Thematic2.Name = "Label_Thematic2"
        Me.Label_Thematic2.Size = New System.Drawing.Size(136, 13)
        Me.Label_Thematic2.TabIndex = 15
        Me.Label_Thematic2.Text = "Thematic Column (Level2) :"
        '
        'ComboBox_Thematic_2Levels
        '
        Me.ComboBox_Thematic_2Levels.BackColor = System.Drawing.Color.White
        Me.ComboBox_Thematic_2Levels.FormattingEnabled = True
        Me.ComboBox_Thematic_2Levels.Location = New System.Drawing.Point(161, 56)
        Me.ComboBox_Thematic_2Levels.Name = "ComboBox_Thematic_2Levels"
        Me.ComboBox_Thematic_2Levels.Size = New System.Drawing.Size(287, 21)
        Me.ComboBox_Thematic_2Levels.TabIndex = 3
        '
        'ComboBox_PointsNames
        '
        Me.ComboBox_PointsNames.BackColor = System.Drawing.Color.White
        Me.ComboBox_PointsNames.FormattingEnabled = True
        Me.ComboBox_PointsNames.Location = New System.Drawing.Point(161, 135)
        Me.ComboBox_PointsNames.Name = "ComboBox_PointsNames"
        Me.ComboBox_PointsNames.Size = New System.Drawing.Size(287, 21)
        Me.ComboBox_PointsNames.TabIndex = 16
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(14, 137)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(118, 17)
        Me.CheckBox1.TabIndex = 17
        Me.CheckBox1.Text = "Point Name Option:"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'formcreatepointsconfig
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(636, 193)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.ComboBox_PointsNames)
        Me.Controls.Add(Me.ComboBox_Thematic_2Levels)
        Me.Controls.Add(Me.Label_Thematic2)
        Me.Controls.Add(Me.ComboBox_Thematic_1Level)
        Me.Controls.Add(Me.Label_Thematic1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.Combobox_Longitude)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Btn_CreateKMLs)
        Me.Controls.Add(Me.Combobox_Latitude)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Combobox_tablesnames)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MdiParent = mainform
        Me.ShowInTaskbar = False
        Me.Name = "formcreatepointsconfig"
        Me.Text = "formcreatepointsconfig"
        CType(Me.IconBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Combobox_tablesnames As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Combobox_Longitude As System.Windows.Forms.ComboBox
    Friend WithEvents Combobox_Latitude As System.Windows.Forms.ComboBox
    Friend WithEvents Btn_CreateKMLs As System.Windows.Forms.Button
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents IconBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Color_Label As System.Windows.Forms.Label
    Friend WithEvents Label_Thematic1 As System.Windows.Forms.Label
    Friend WithEvents ComboBox_Thematic_1Level As System.Windows.Forms.ComboBox
    Friend WithEvents Label_Thematic2 As System.Windows.Forms.Label
    Friend WithEvents ComboBox_Thematic_2Levels As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox_PointsNames As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
End Class

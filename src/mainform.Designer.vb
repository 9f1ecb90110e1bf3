<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class mainform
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(mainform))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.QuitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CreateLayersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CreatePointsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CreateThematicMap1LevelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CreateThematicMap2LevelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TablesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowTablesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CloseTablesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SupportAndLicenceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConfigurationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LicenceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.CreateLayersToolStripMenuItem, Me.TablesToolStripMenuItem, Me.ViewToolStripMenuItem, Me.SupportAndLicenceToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(695, 24)
        Me.MenuStrip1.TabIndex = 1
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ImportToolStripMenuItem, Me.QuitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(39, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'ImportToolStripMenuItem
        '
        Me.ImportToolStripMenuItem.Name = "ImportToolStripMenuItem"
        Me.ImportToolStripMenuItem.Size = New System.Drawing.Size(130, 22)
        Me.ImportToolStripMenuItem.Text = "Import ..."
        '
        'QuitToolStripMenuItem
        '
        Me.QuitToolStripMenuItem.Name = "QuitToolStripMenuItem"
        Me.QuitToolStripMenuItem.Size = New System.Drawing.Size(130, 22)
        Me.QuitToolStripMenuItem.Text = "Quit"
        '
        'CreateLayersToolStripMenuItem
        '
        Me.CreateLayersToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CreatePointsToolStripMenuItem, Me.CreateThematicMap1LevelToolStripMenuItem, Me.CreateThematicMap2LevelToolStripMenuItem})
        Me.CreateLayersToolStripMenuItem.Name = "CreateLayersToolStripMenuItem"
        Me.CreateLayersToolStripMenuItem.Size = New System.Drawing.Size(92, 20)
        Me.CreateLayersToolStripMenuItem.Text = "Create Layers"
        '
        'CreatePointsToolStripMenuItem
        '
        Me.CreatePointsToolStripMenuItem.Name = "CreatePointsToolStripMenuItem"
        Me.CreatePointsToolStripMenuItem.Size = New System.Drawing.Size(255, 22)
        Me.CreatePointsToolStripMenuItem.Text = "Create Points ..."
        '
        'CreateThematicMap1LevelToolStripMenuItem
        '
        Me.CreateThematicMap1LevelToolStripMenuItem.Name = "CreateThematicMap1LevelToolStripMenuItem"
        Me.CreateThematicMap1LevelToolStripMenuItem.Size = New System.Drawing.Size(255, 22)
        Me.CreateThematicMap1LevelToolStripMenuItem.Text = "Create 1 Level Thematic Map ..."
        '
        'CreateThematicMap2LevelToolStripMenuItem
        '
        Me.CreateThematicMap2LevelToolStripMenuItem.Name = "CreateThematicMap2LevelToolStripMenuItem"
        Me.CreateThematicMap2LevelToolStripMenuItem.Size = New System.Drawing.Size(255, 22)
        Me.CreateThematicMap2LevelToolStripMenuItem.Text = "Create 2 Levels Thematic Map ..."
        '
        'TablesToolStripMenuItem
        '
        Me.TablesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ShowTablesToolStripMenuItem, Me.CloseTablesToolStripMenuItem})
        Me.TablesToolStripMenuItem.Name = "TablesToolStripMenuItem"
        Me.TablesToolStripMenuItem.Size = New System.Drawing.Size(55, 20)
        Me.TablesToolStripMenuItem.Text = "Tables"
        '
        'ShowTablesToolStripMenuItem
        '
        Me.ShowTablesToolStripMenuItem.Name = "ShowTablesToolStripMenuItem"
        Me.ShowTablesToolStripMenuItem.Size = New System.Drawing.Size(150, 22)
        Me.ShowTablesToolStripMenuItem.Text = "Show Tables"
        '
        'CloseTablesToolStripMenuItem
        '
        Me.CloseTablesToolStripMenuItem.Name = "CloseTablesToolStripMenuItem"
        Me.CloseTablesToolStripMenuItem.Size = New System.Drawing.Size(150, 22)
        Me.CloseTablesToolStripMenuItem.Text = "Close Tables"
        '
        'ViewToolStripMenuItem
        '
        Me.ViewToolStripMenuItem.Name = "ViewToolStripMenuItem"
        Me.ViewToolStripMenuItem.Size = New System.Drawing.Size(91, 20)
        Me.ViewToolStripMenuItem.Text = "View Map 3D"
        '
        'SupportAndLicenceToolStripMenuItem
        '
        Me.SupportAndLicenceToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConfigurationToolStripMenuItem, Me.LicenceToolStripMenuItem})
        Me.SupportAndLicenceToolStripMenuItem.Name = "SupportAndLicenceToolStripMenuItem"
        Me.SupportAndLicenceToolStripMenuItem.Size = New System.Drawing.Size(129, 20)
        Me.SupportAndLicenceToolStripMenuItem.Text = "Support and Licence"
        '
        'ConfigurationToolStripMenuItem
        '
        Me.ConfigurationToolStripMenuItem.Name = "ConfigurationToolStripMenuItem"
        Me.ConfigurationToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.ConfigurationToolStripMenuItem.Text = "Configuration ..."
        '
        'LicenceToolStripMenuItem
        '
        Me.LicenceToolStripMenuItem.Name = "LicenceToolStripMenuItem"
        Me.LicenceToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.LicenceToolStripMenuItem.Text = "Licence ..."
        '
        'mainform
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(695, 321)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "mainform"
        Me.Text = "Form1"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents QuitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CreateLayersToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CreatePointsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CreateThematicMap1LevelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TablesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShowTablesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CloseTablesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CreateThematicMap2LevelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SupportAndLicenceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConfigurationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LicenceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class

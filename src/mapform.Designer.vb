<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class mapform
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(mapform))
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.TextBox_Location = New System.Windows.Forms.TextBox()
        Me.myTreeView = New System.Windows.Forms.TreeView()
        Me.Hidden_RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.LayersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BordersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BuildingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RoadsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TerrainToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TreesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImperialUnitsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ControlsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusBarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GridToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OverviewMapToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ScaleLegendToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Location = New System.Drawing.Point(59, 76)
        Me.WebBrowser1.Margin = New System.Windows.Forms.Padding(0)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.Size = New System.Drawing.Size(491, 359)
        Me.WebBrowser1.TabIndex = 0
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.SplitContainer2)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.Hidden_RichTextBox1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.MenuStrip1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.WebBrowser1)
        Me.SplitContainer1.Size = New System.Drawing.Size(795, 524)
        Me.SplitContainer1.SplitterDistance = 185
        Me.SplitContainer1.TabIndex = 1
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.ProgressBar1)
        Me.SplitContainer2.Panel1.Controls.Add(Me.TextBox_Location)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.myTreeView)
        Me.SplitContainer2.Size = New System.Drawing.Size(185, 524)
        Me.SplitContainer2.SplitterDistance = 37
        Me.SplitContainer2.TabIndex = 0
        '
        'ProgressBar1
        '
        Me.ProgressBar1.ForeColor = System.Drawing.Color.ForestGreen
        Me.ProgressBar1.Location = New System.Drawing.Point(2, 22)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(153, 8)
        Me.ProgressBar1.TabIndex = 5
        '
        'TextBox_Location
        '
        Me.TextBox_Location.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox_Location.ForeColor = System.Drawing.Color.Gray
        Me.TextBox_Location.Location = New System.Drawing.Point(1, 2)
        Me.TextBox_Location.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox_Location.Multiline = True
        Me.TextBox_Location.Name = "TextBox_Location"
        Me.TextBox_Location.Size = New System.Drawing.Size(153, 17)
        Me.TextBox_Location.TabIndex = 4
        Me.TextBox_Location.Text = "Type Location and Hit"
        '
        'myTreeView
        '
        Me.myTreeView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.myTreeView.Location = New System.Drawing.Point(0, 0)
        Me.myTreeView.Name = "myTreeView"
        Me.myTreeView.Size = New System.Drawing.Size(185, 483)
        Me.myTreeView.TabIndex = 0
        '
        'Hidden_RichTextBox1
        '
        Me.Hidden_RichTextBox1.Location = New System.Drawing.Point(20, 41)
        Me.Hidden_RichTextBox1.Name = "Hidden_RichTextBox1"
        Me.Hidden_RichTextBox1.Size = New System.Drawing.Size(96, 32)
        Me.Hidden_RichTextBox1.TabIndex = 2
        Me.Hidden_RichTextBox1.Text = ""
        Me.Hidden_RichTextBox1.WordWrap = False
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LayersToolStripMenuItem, Me.OptionsToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(606, 24)
        Me.MenuStrip1.TabIndex = 1
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'LayersToolStripMenuItem
        '
        Me.LayersToolStripMenuItem.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.LayersToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BordersToolStripMenuItem, Me.BuildingToolStripMenuItem, Me.RoadsToolStripMenuItem, Me.TerrainToolStripMenuItem, Me.TreesToolStripMenuItem})
        Me.LayersToolStripMenuItem.Name = "LayersToolStripMenuItem"
        Me.LayersToolStripMenuItem.Size = New System.Drawing.Size(51, 20)
        Me.LayersToolStripMenuItem.Text = "Layers"
        '
        'BordersToolStripMenuItem
        '
        Me.BordersToolStripMenuItem.Checked = True
        Me.BordersToolStripMenuItem.CheckOnClick = True
        Me.BordersToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.BordersToolStripMenuItem.Name = "BordersToolStripMenuItem"
        Me.BordersToolStripMenuItem.Size = New System.Drawing.Size(122, 22)
        Me.BordersToolStripMenuItem.Text = "Borders"
        '
        'BuildingToolStripMenuItem
        '
        Me.BuildingToolStripMenuItem.CheckOnClick = True
        Me.BuildingToolStripMenuItem.Name = "BuildingToolStripMenuItem"
        Me.BuildingToolStripMenuItem.Size = New System.Drawing.Size(122, 22)
        Me.BuildingToolStripMenuItem.Text = "Building"
        '
        'RoadsToolStripMenuItem
        '
        Me.RoadsToolStripMenuItem.CheckOnClick = True
        Me.RoadsToolStripMenuItem.Name = "RoadsToolStripMenuItem"
        Me.RoadsToolStripMenuItem.Size = New System.Drawing.Size(122, 22)
        Me.RoadsToolStripMenuItem.Text = "Roads"
        '
        'TerrainToolStripMenuItem
        '
        Me.TerrainToolStripMenuItem.CheckOnClick = True
        Me.TerrainToolStripMenuItem.Name = "TerrainToolStripMenuItem"
        Me.TerrainToolStripMenuItem.Size = New System.Drawing.Size(122, 22)
        Me.TerrainToolStripMenuItem.Text = "Terrain"
        '
        'TreesToolStripMenuItem
        '
        Me.TreesToolStripMenuItem.CheckOnClick = True
        Me.TreesToolStripMenuItem.Name = "TreesToolStripMenuItem"
        Me.TreesToolStripMenuItem.Size = New System.Drawing.Size(122, 22)
        Me.TreesToolStripMenuItem.Text = "Trees"
        '
        'OptionsToolStripMenuItem
        '
        Me.OptionsToolStripMenuItem.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.OptionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ImperialUnitsToolStripMenuItem, Me.ControlsToolStripMenuItem, Me.StatusBarToolStripMenuItem, Me.GridToolStripMenuItem, Me.OverviewMapToolStripMenuItem, Me.ScaleLegendToolStripMenuItem})
        Me.OptionsToolStripMenuItem.Name = "OptionsToolStripMenuItem"
        Me.OptionsToolStripMenuItem.Size = New System.Drawing.Size(56, 20)
        Me.OptionsToolStripMenuItem.Text = "Options"
        '
        'ImperialUnitsToolStripMenuItem
        '
        Me.ImperialUnitsToolStripMenuItem.CheckOnClick = True
        Me.ImperialUnitsToolStripMenuItem.Name = "ImperialUnitsToolStripMenuItem"
        Me.ImperialUnitsToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.ImperialUnitsToolStripMenuItem.Text = "Imperial Units"
        '
        'ControlsToolStripMenuItem
        '
        Me.ControlsToolStripMenuItem.CheckOnClick = True
        Me.ControlsToolStripMenuItem.Name = "ControlsToolStripMenuItem"
        Me.ControlsToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.ControlsToolStripMenuItem.Text = "Hide Controls"
        '
        'StatusBarToolStripMenuItem
        '
        Me.StatusBarToolStripMenuItem.CheckOnClick = True
        Me.StatusBarToolStripMenuItem.Name = "StatusBarToolStripMenuItem"
        Me.StatusBarToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.StatusBarToolStripMenuItem.Text = "Status bar"
        '
        'GridToolStripMenuItem
        '
        Me.GridToolStripMenuItem.CheckOnClick = True
        Me.GridToolStripMenuItem.Name = "GridToolStripMenuItem"
        Me.GridToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.GridToolStripMenuItem.Text = "Grid"
        '
        'OverviewMapToolStripMenuItem
        '
        Me.OverviewMapToolStripMenuItem.CheckOnClick = True
        Me.OverviewMapToolStripMenuItem.Name = "OverviewMapToolStripMenuItem"
        Me.OverviewMapToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.OverviewMapToolStripMenuItem.Text = "Overview Map"
        '
        'ScaleLegendToolStripMenuItem
        '
        Me.ScaleLegendToolStripMenuItem.CheckOnClick = True
        Me.ScaleLegendToolStripMenuItem.Name = "ScaleLegendToolStripMenuItem"
        Me.ScaleLegendToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.ScaleLegendToolStripMenuItem.Text = "Scale Legend"
        '
        'mapform
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(795, 524)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "mapform"
        Me.Text = "mapform"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.PerformLayout()
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents myTreeView As System.Windows.Forms.TreeView
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents LayersToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BordersToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RoadsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImperialUnitsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ControlsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusBarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GridToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OverviewMapToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ScaleLegendToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BuildingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TerrainToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TreesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TextBox_Location As System.Windows.Forms.TextBox
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents Hidden_RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Compare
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Compare))
        Me.MainMenu = New System.Windows.Forms.MenuStrip
        Me.Dofile = New System.Windows.Forms.ToolStripMenuItem
        Me.COpen = New System.Windows.Forms.ToolStripMenuItem
        Me.DoAutoDetect = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.DoClear = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.DoExit = New System.Windows.Forms.ToolStripMenuItem
        Me.DoCompare = New System.Windows.Forms.ToolStripMenuItem
        Me.DoNetName = New System.Windows.Forms.ToolStripMenuItem
        Me.DoCompName = New System.Windows.Forms.ToolStripMenuItem
        Me.DoCompType = New System.Windows.Forms.ToolStripMenuItem
        Me.DoPins = New System.Windows.Forms.ToolStripMenuItem
        Me.DoReport = New System.Windows.Forms.ToolStripMenuItem
        Me.DoReport10 = New System.Windows.Forms.ToolStripMenuItem
        Me.DoReport100 = New System.Windows.Forms.ToolStripMenuItem
        Me.DoReportAll = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.DoReportType = New System.Windows.Forms.ToolStripMenuItem
        Me.DoReportComponents = New System.Windows.Forms.ToolStripMenuItem
        Me.DoReportNets = New System.Windows.Forms.ToolStripMenuItem
        Me.P1 = New System.Windows.Forms.Panel
        Me.Comment = New System.Windows.Forms.Label
        Me.CompType2 = New System.Windows.Forms.ListBox
        Me.CompType1 = New System.Windows.Forms.ListBox
        Me.L4 = New System.Windows.Forms.Label
        Me.L3 = New System.Windows.Forms.Label
        Me.Net2 = New System.Windows.Forms.ListBox
        Me.L2 = New System.Windows.Forms.Label
        Me.Net1 = New System.Windows.Forms.ListBox
        Me.L1 = New System.Windows.Forms.Label
        Me.FOpen = New System.Windows.Forms.OpenFileDialog
        Me.IL1 = New System.Windows.Forms.ImageList(Me.components)
        Me.DoImportCSVFile = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.MainMenu.SuspendLayout()
        Me.P1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainMenu
        '
        Me.MainMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Dofile, Me.DoCompare, Me.DoNetName, Me.DoCompName, Me.DoCompType, Me.DoPins, Me.DoReport})
        Me.MainMenu.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.MainMenu.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu.Name = "MainMenu"
        Me.MainMenu.Size = New System.Drawing.Size(536, 43)
        Me.MainMenu.TabIndex = 0
        Me.MainMenu.Text = "MenuStrip1"
        '
        'Dofile
        '
        Me.Dofile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.COpen, Me.DoAutoDetect, Me.ToolStripSeparator2, Me.DoImportCSVFile, Me.ToolStripSeparator4, Me.DoClear, Me.ToolStripSeparator1, Me.DoExit})
        Me.Dofile.Name = "Dofile"
        Me.Dofile.Size = New System.Drawing.Size(37, 20)
        Me.Dofile.Text = "File"
        '
        'COpen
        '
        Me.COpen.Image = Global.WireListTranslator.My.Resources.Resources.Open
        Me.COpen.Name = "COpen"
        Me.COpen.Size = New System.Drawing.Size(199, 22)
        Me.COpen.Text = "Open"
        '
        'DoAutoDetect
        '
        Me.DoAutoDetect.Image = Global.WireListTranslator.My.Resources.Resources.Detect
        Me.DoAutoDetect.Name = "DoAutoDetect"
        Me.DoAutoDetect.Size = New System.Drawing.Size(199, 22)
        Me.DoAutoDetect.Text = "Auto Detect File Format"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(196, 6)
        '
        'DoClear
        '
        Me.DoClear.Image = Global.WireListTranslator.My.Resources.Resources.DELETE
        Me.DoClear.Name = "DoClear"
        Me.DoClear.Size = New System.Drawing.Size(199, 22)
        Me.DoClear.Text = "Clear"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(196, 6)
        '
        'DoExit
        '
        Me.DoExit.Name = "DoExit"
        Me.DoExit.Size = New System.Drawing.Size(199, 22)
        Me.DoExit.Text = "Exit"
        '
        'DoCompare
        '
        Me.DoCompare.Image = Global.WireListTranslator.My.Resources.Resources.Compare
        Me.DoCompare.Name = "DoCompare"
        Me.DoCompare.Size = New System.Drawing.Size(84, 20)
        Me.DoCompare.Text = "Compare"
        '
        'DoNetName
        '
        Me.DoNetName.BackColor = System.Drawing.Color.SpringGreen
        Me.DoNetName.Image = Global.WireListTranslator.My.Resources.Resources.CHECKMRK
        Me.DoNetName.Name = "DoNetName"
        Me.DoNetName.Size = New System.Drawing.Size(89, 20)
        Me.DoNetName.Text = "Net Name"
        '
        'DoCompName
        '
        Me.DoCompName.BackColor = System.Drawing.Color.SpringGreen
        Me.DoCompName.Image = Global.WireListTranslator.My.Resources.Resources.CHECKMRK
        Me.DoCompName.Name = "DoCompName"
        Me.DoCompName.Size = New System.Drawing.Size(88, 20)
        Me.DoCompName.Text = "Comp Ref"
        '
        'DoCompType
        '
        Me.DoCompType.BackColor = System.Drawing.Color.SpringGreen
        Me.DoCompType.Name = "DoCompType"
        Me.DoCompType.Size = New System.Drawing.Size(81, 20)
        Me.DoCompType.Text = "Comp Type"
        '
        'DoPins
        '
        Me.DoPins.BackColor = System.Drawing.Color.SpringGreen
        Me.DoPins.Image = Global.WireListTranslator.My.Resources.Resources.CHECKMRK
        Me.DoPins.Name = "DoPins"
        Me.DoPins.Size = New System.Drawing.Size(66, 20)
        Me.DoPins.Text = "2 Pins"
        '
        'DoReport
        '
        Me.DoReport.BackColor = System.Drawing.Color.SpringGreen
        Me.DoReport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DoReport10, Me.DoReport100, Me.DoReportAll, Me.ToolStripSeparator3, Me.DoReportType, Me.DoReportComponents, Me.DoReportNets})
        Me.DoReport.Image = Global.WireListTranslator.My.Resources.Resources.LST1White
        Me.DoReport.Name = "DoReport"
        Me.DoReport.Size = New System.Drawing.Size(70, 20)
        Me.DoReport.Text = "Report"
        '
        'DoReport10
        '
        Me.DoReport10.Name = "DoReport10"
        Me.DoReport10.Size = New System.Drawing.Size(285, 22)
        Me.DoReport10.Text = "First 10 Messages"
        '
        'DoReport100
        '
        Me.DoReport100.Name = "DoReport100"
        Me.DoReport100.Size = New System.Drawing.Size(285, 22)
        Me.DoReport100.Text = "First 100 Messages"
        '
        'DoReportAll
        '
        Me.DoReportAll.Name = "DoReportAll"
        Me.DoReportAll.Size = New System.Drawing.Size(285, 22)
        Me.DoReportAll.Text = "All Messgaes"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(282, 6)
        '
        'DoReportType
        '
        Me.DoReportType.Name = "DoReportType"
        Me.DoReportType.Size = New System.Drawing.Size(285, 22)
        Me.DoReportType.Text = "Component Type / Count / Node count"
        '
        'DoReportComponents
        '
        Me.DoReportComponents.Name = "DoReportComponents"
        Me.DoReportComponents.Size = New System.Drawing.Size(285, 22)
        Me.DoReportComponents.Text = "Component Lists / Node Count"
        '
        'DoReportNets
        '
        Me.DoReportNets.Name = "DoReportNets"
        Me.DoReportNets.Size = New System.Drawing.Size(285, 22)
        Me.DoReportNets.Text = "Net Lists / Node Count"
        '
        'P1
        '
        Me.P1.Controls.Add(Me.Comment)
        Me.P1.Controls.Add(Me.CompType2)
        Me.P1.Controls.Add(Me.CompType1)
        Me.P1.Controls.Add(Me.L4)
        Me.P1.Controls.Add(Me.L3)
        Me.P1.Controls.Add(Me.Net2)
        Me.P1.Controls.Add(Me.L2)
        Me.P1.Controls.Add(Me.Net1)
        Me.P1.Controls.Add(Me.L1)
        Me.P1.Location = New System.Drawing.Point(0, 27)
        Me.P1.Name = "P1"
        Me.P1.Size = New System.Drawing.Size(505, 202)
        Me.P1.TabIndex = 3
        '
        'Comment
        '
        Me.Comment.AutoSize = True
        Me.Comment.Location = New System.Drawing.Point(13, 180)
        Me.Comment.Name = "Comment"
        Me.Comment.Size = New System.Drawing.Size(39, 13)
        Me.Comment.TabIndex = 13
        Me.Comment.Text = "Label1"
        '
        'CompType2
        '
        Me.CompType2.FormattingEnabled = True
        Me.CompType2.Location = New System.Drawing.Point(430, 26)
        Me.CompType2.Name = "CompType2"
        Me.CompType2.Size = New System.Drawing.Size(64, 147)
        Me.CompType2.TabIndex = 12
        '
        'CompType1
        '
        Me.CompType1.FormattingEnabled = True
        Me.CompType1.Location = New System.Drawing.Point(360, 26)
        Me.CompType1.Name = "CompType1"
        Me.CompType1.Size = New System.Drawing.Size(64, 147)
        Me.CompType1.TabIndex = 11
        '
        'L4
        '
        Me.L4.AutoSize = True
        Me.L4.Location = New System.Drawing.Point(427, 10)
        Me.L4.Name = "L4"
        Me.L4.Size = New System.Drawing.Size(40, 13)
        Me.L4.TabIndex = 6
        Me.L4.Text = "Type 2"
        '
        'L3
        '
        Me.L3.AutoSize = True
        Me.L3.Location = New System.Drawing.Point(357, 10)
        Me.L3.Name = "L3"
        Me.L3.Size = New System.Drawing.Size(40, 13)
        Me.L3.TabIndex = 4
        Me.L3.Text = "Type 1"
        '
        'Net2
        '
        Me.Net2.FormattingEnabled = True
        Me.Net2.Location = New System.Drawing.Point(188, 26)
        Me.Net2.Name = "Net2"
        Me.Net2.Size = New System.Drawing.Size(166, 147)
        Me.Net2.TabIndex = 3
        '
        'L2
        '
        Me.L2.AutoSize = True
        Me.L2.Location = New System.Drawing.Point(185, 10)
        Me.L2.Name = "L2"
        Me.L2.Size = New System.Drawing.Size(45, 13)
        Me.L2.TabIndex = 2
        Me.L2.Text = "Netlist 2"
        '
        'Net1
        '
        Me.Net1.FormattingEnabled = True
        Me.Net1.Location = New System.Drawing.Point(16, 26)
        Me.Net1.Name = "Net1"
        Me.Net1.Size = New System.Drawing.Size(166, 147)
        Me.Net1.TabIndex = 1
        '
        'L1
        '
        Me.L1.AutoSize = True
        Me.L1.Location = New System.Drawing.Point(13, 10)
        Me.L1.Name = "L1"
        Me.L1.Size = New System.Drawing.Size(45, 13)
        Me.L1.TabIndex = 0
        Me.L1.Text = "Netlist 1"
        '
        'FOpen
        '
        Me.FOpen.FileName = "FOpen"
        '
        'IL1
        '
        Me.IL1.ImageStream = CType(resources.GetObject("IL1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.IL1.TransparentColor = System.Drawing.Color.Transparent
        Me.IL1.Images.SetKeyName(0, "Check")
        Me.IL1.Images.SetKeyName(1, "Blank")
        '
        'DoImportCSVFile
        '
        Me.DoImportCSVFile.Image = Global.WireListTranslator.My.Resources.Resources.Import
        Me.DoImportCSVFile.Name = "DoImportCSVFile"
        Me.DoImportCSVFile.Size = New System.Drawing.Size(199, 22)
        Me.DoImportCSVFile.Text = "Import CSV File ..."
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(196, 6)
        '
        'Compare
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(536, 229)
        Me.Controls.Add(Me.P1)
        Me.Controls.Add(Me.MainMenu)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MainMenu
        Me.MaximizeBox = False
        Me.Name = "Compare"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Netlist Compare"
        Me.MainMenu.ResumeLayout(False)
        Me.MainMenu.PerformLayout()
        Me.P1.ResumeLayout(False)
        Me.P1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MainMenu As System.Windows.Forms.MenuStrip
    Friend WithEvents Dofile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents P1 As System.Windows.Forms.Panel
    Friend WithEvents L1 As System.Windows.Forms.Label
    Friend WithEvents L3 As System.Windows.Forms.Label
    Friend WithEvents Net2 As System.Windows.Forms.ListBox
    Friend WithEvents L2 As System.Windows.Forms.Label
    Friend WithEvents Net1 As System.Windows.Forms.ListBox
    Friend WithEvents L4 As System.Windows.Forms.Label
    Friend WithEvents FOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents DoCompare As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CompType2 As System.Windows.Forms.ListBox
    Friend WithEvents CompType1 As System.Windows.Forms.ListBox
    Friend WithEvents DoExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Comment As System.Windows.Forms.Label
    Friend WithEvents COpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoAutoDetect As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DoClear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoNetName As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IL1 As System.Windows.Forms.ImageList
    Friend WithEvents DoCompName As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoCompType As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoPins As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoReportAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoReport10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoReport100 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DoReportComponents As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoReportNets As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoReportType As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoImportCSVFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
End Class

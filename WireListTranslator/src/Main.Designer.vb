Partial Class Main
    Inherits System.Windows.Forms.Form

    Friend WithEvents MMenu As System.Windows.Forms.MenuStrip
    Friend WithEvents DoFiles As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DoSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DoPrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoSaveProjectAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoSaveWireList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoPrintSetup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DoExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoGenerateWireList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoTutorial As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SST As System.Windows.Forms.TabControl
    Friend WithEvents SSTParList As System.Windows.Forms.TabPage
    Friend WithEvents SSTXref As System.Windows.Forms.TabPage
    Friend WithEvents SSTInNet As System.Windows.Forms.TabPage
    Friend WithEvents SSTOutNet As System.Windows.Forms.TabPage
    Friend WithEvents PL As System.Windows.Forms.DataGridView
    Friend WithEvents FOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents XL As System.Windows.Forms.DataGridView
    Friend WithEvents NL As System.Windows.Forms.DataGridView
    Friend WithEvents FSave As System.Windows.Forms.SaveFileDialog
    Friend WithEvents PSetup As System.Windows.Forms.PageSetupDialog
    Friend WithEvents PDoc1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PDialog As System.Windows.Forms.PrintDialog
    Friend WithEvents DoOpenProject As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DoOptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoAutoRegenOnEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents T As System.Windows.Forms.TextBox
    Friend WithEvents TB As System.Windows.Forms.ToolStrip
    Friend WithEvents TBNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents TBSaveDB As System.Windows.Forms.ToolStripButton
    Friend WithEvents DoSaveProject As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents OutNet As System.Windows.Forms.RichTextBox
    Friend WithEvents DoAutoSaveXrefChanges As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IL1 As System.Windows.Forms.ImageList
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator

#Region " Windows Form Designer generated code "

    ''' <summary> Required method for Designer support - do not modify
    ''' the contents of this method with the code editor. </summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main))
        Me.MMenu = New System.Windows.Forms.MenuStrip
        Me.DoFiles = New System.Windows.Forms.ToolStripMenuItem
        Me.DoNew = New System.Windows.Forms.ToolStripMenuItem
        Me.DoOpen = New System.Windows.Forms.ToolStripMenuItem
        Me.DoOpenProject = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.DoAutoDetectFileFormat = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator24 = New System.Windows.Forms.ToolStripSeparator
        Me.DoImportCSVFile = New System.Windows.Forms.ToolStripMenuItem
        Me.DoExportCSVFile = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator25 = New System.Windows.Forms.ToolStripSeparator
        Me.DoRunScript = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.DoSave = New System.Windows.Forms.ToolStripMenuItem
        Me.DoSaveProject = New System.Windows.Forms.ToolStripMenuItem
        Me.DoSaveProjectAs = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.DoSaveWireList = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.DoPrintSetup = New System.Windows.Forms.ToolStripMenuItem
        Me.DoPrint = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.DoProject1 = New System.Windows.Forms.ToolStripMenuItem
        Me.DoProject2 = New System.Windows.Forms.ToolStripMenuItem
        Me.DoProject3 = New System.Windows.Forms.ToolStripMenuItem
        Me.DoProject4 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.DoExit = New System.Windows.Forms.ToolStripMenuItem
        Me.DoOutputFormat = New System.Windows.Forms.ToolStripMenuItem
        Me.DoGenerateWireList = New System.Windows.Forms.ToolStripMenuItem
        Me.DoOptions = New System.Windows.Forms.ToolStripMenuItem
        Me.DoLoadLast = New System.Windows.Forms.ToolStripMenuItem
        Me.DoAutoRegenOnEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.DoAutoSaveXrefChanges = New System.Windows.Forms.ToolStripMenuItem
        Me.DoDisplayToolTips = New System.Windows.Forms.ToolStripMenuItem
        Me.DoListSingleNodeNets = New System.Windows.Forms.ToolStripMenuItem
        Me.DoRemoveParts = New System.Windows.Forms.ToolStripMenuItem
        Me.DoEmptyNets = New System.Windows.Forms.ToolStripMenuItem
        Me.DoCheckFileFormatPunctuation = New System.Windows.Forms.ToolStripMenuItem
        Me.DoSortOutput = New System.Windows.Forms.ToolStripMenuItem
        Me.DoDisplayErrors = New System.Windows.Forms.ToolStripMenuItem
        Me.DoDisplayErrorsDetailed = New System.Windows.Forms.ToolStripMenuItem
        Me.DoDisplayErrorsSimple = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator
        Me.DoCompType = New System.Windows.Forms.ToolStripMenuItem
        Me.DoEDWinPart = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator
        Me.DoTools = New System.Windows.Forms.ToolStripMenuItem
        Me.DoInputOutputFormatList = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator19 = New System.Windows.Forms.ToolStripSeparator
        Me.DoToolRemoveUnusedParts = New System.Windows.Forms.ToolStripMenuItem
        Me.DoToolRemoveEmptyNets = New System.Windows.Forms.ToolStripMenuItem
        Me.DoToolSort = New System.Windows.Forms.ToolStripMenuItem
        Me.DoCheckForShorts = New System.Windows.Forms.ToolStripMenuItem
        Me.DoIllegalCharacters = New System.Windows.Forms.ToolStripMenuItem
        Me.DoCompareNetlists = New System.Windows.Forms.ToolStripMenuItem
        Me.DoCompare = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator23 = New System.Windows.Forms.ToolStripSeparator
        Me.DoNetlist1 = New System.Windows.Forms.ToolStripMenuItem
        Me.DoNetlist2 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator
        Me.DoClear = New System.Windows.Forms.ToolStripMenuItem
        Me.DoFind = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator
        Me.DoResetTabs = New System.Windows.Forms.ToolStripMenuItem
        Me.DoResetDefaults = New System.Windows.Forms.ToolStripMenuItem
        Me.DoView = New System.Windows.Forms.ToolStripMenuItem
        Me.DoViewToolbar = New System.Windows.Forms.ToolStripMenuItem
        Me.DoViewToolbarOptions = New System.Windows.Forms.ToolStripMenuItem
        Me.DoViewToolbarTools = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator
        Me.DoDisplayErrors2 = New System.Windows.Forms.ToolStripMenuItem
        Me.DoStats = New System.Windows.Forms.ToolStripMenuItem
        Me.DoHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.DoManageLicense = New System.Windows.Forms.ToolStripMenuItem
        Me.DoContact = New System.Windows.Forms.ToolStripMenuItem
        Me.DoFieFormatRequest = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator
        Me.DoTutorial = New System.Windows.Forms.ToolStripMenuItem
        Me.DoAbout = New System.Windows.Forms.ToolStripMenuItem
        Me.SST = New System.Windows.Forms.TabControl
        Me.SSTInputNet = New System.Windows.Forms.TabPage
        Me.InNet = New System.Windows.Forms.RichTextBox
        Me.InNetMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DoPartOrNet = New System.Windows.Forms.ToolStripMenuItem
        Me.DoPartOrNetSep = New System.Windows.Forms.ToolStripSeparator
        Me.DoReOpenInNet = New System.Windows.Forms.ToolStripMenuItem
        Me.DoRestoreInNet = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator
        Me.DoSaveInNet = New System.Windows.Forms.ToolStripMenuItem
        Me.DoSaveAsInNet = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator
        Me.DoRemoveLineNumbers = New System.Windows.Forms.ToolStripMenuItem
        Me.DoAddLineNumbers = New System.Windows.Forms.ToolStripMenuItem
        Me.DoGotoLine = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.DoUndoTxt = New System.Windows.Forms.ToolStripMenuItem
        Me.DoRedoTxt = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.DoCutTxt = New System.Windows.Forms.ToolStripMenuItem
        Me.DoCopyTxt = New System.Windows.Forms.ToolStripMenuItem
        Me.DoPasteTxt = New System.Windows.Forms.ToolStripMenuItem
        Me.DoDeleteTxt = New System.Windows.Forms.ToolStripMenuItem
        Me.SSTParList = New System.Windows.Forms.TabPage
        Me.PL = New System.Windows.Forms.DataGridView
        Me.C1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.C2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.C3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.C4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.C5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.C6 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PartsMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DoModifyComponentInformation = New System.Windows.Forms.ToolStripMenuItem
        Me.DoModifyComponentTypeToInstance = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator20 = New System.Windows.Forms.ToolStripSeparator
        Me.DoRenumberComponents = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator22 = New System.Windows.Forms.ToolStripSeparator
        Me.DoRemoveUnusedParts = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator28 = New System.Windows.Forms.ToolStripSeparator
        Me.DoMenuCopyTo = New System.Windows.Forms.ToolStripMenuItem
        Me.DoCopyMenuPartTo = New System.Windows.Forms.ToolStripMenuItem
        Me.DoCopyMenuPkgTo = New System.Windows.Forms.ToolStripMenuItem
        Me.DoCopyMenuLibTo = New System.Windows.Forms.ToolStripMenuItem
        Me.DoMenuMoveTo = New System.Windows.Forms.ToolStripMenuItem
        Me.DoMoveMenuPartTo = New System.Windows.Forms.ToolStripMenuItem
        Me.DoMoveMenuPkgTo = New System.Windows.Forms.ToolStripMenuItem
        Me.DoMoveMenuLibTo = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator27 = New System.Windows.Forms.ToolStripSeparator
        Me.DoMenuAutoGenXref = New System.Windows.Forms.ToolStripMenuItem
        Me.DoMenuGenXRefPart = New System.Windows.Forms.ToolStripMenuItem
        Me.DoMenuGenXRefPkg = New System.Windows.Forms.ToolStripMenuItem
        Me.DoMenuGenXRefLib = New System.Windows.Forms.ToolStripMenuItem
        Me.DoMenuGenXRefVal = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator31 = New System.Windows.Forms.ToolStripSeparator
        Me.DoXrefMenuCreateList = New System.Windows.Forms.ToolStripMenuItem
        Me.TmpRTB = New System.Windows.Forms.RichTextBox
        Me.SSTInNet = New System.Windows.Forms.TabPage
        Me.NL = New System.Windows.Forms.DataGridView
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.SSTXref = New System.Windows.Forms.TabPage
        Me.XL = New System.Windows.Forms.DataGridView
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.XrefMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DoXrefMenuPart = New System.Windows.Forms.ToolStripMenuItem
        Me.DoXrefMenuPkg = New System.Windows.Forms.ToolStripMenuItem
        Me.DoXrefMenuLib = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator29 = New System.Windows.Forms.ToolStripSeparator
        Me.DoXrefCreateList = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator33 = New System.Windows.Forms.ToolStripSeparator
        Me.DoXrefMenuLoadList = New System.Windows.Forms.ToolStripMenuItem
        Me.SSTOutNet = New System.Windows.Forms.TabPage
        Me.OutNet = New System.Windows.Forms.RichTextBox
        Me.OutMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DoRemoveOutLineNumbers = New System.Windows.Forms.ToolStripMenuItem
        Me.DoAddOutLineNumbers = New System.Windows.Forms.ToolStripMenuItem
        Me.DoGotoOutLineNumber = New System.Windows.Forms.ToolStripMenuItem
        Me.SSTOutPart = New System.Windows.Forms.TabPage
        Me.FOpen = New System.Windows.Forms.OpenFileDialog
        Me.FSave = New System.Windows.Forms.SaveFileDialog
        Me.PSetup = New System.Windows.Forms.PageSetupDialog
        Me.PDoc1 = New System.Drawing.Printing.PrintDocument
        Me.PDialog = New System.Windows.Forms.PrintDialog
        Me.T = New System.Windows.Forms.TextBox
        Me.TB = New System.Windows.Forms.ToolStrip
        Me.TBNew = New System.Windows.Forms.ToolStripButton
        Me.TBOpen = New System.Windows.Forms.ToolStripDropDownButton
        Me.TBAutoDetectFileFormat = New System.Windows.Forms.ToolStripButton
        Me.TBSaveDB = New System.Windows.Forms.ToolStripButton
        Me.TBPrint = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.TBUndo = New System.Windows.Forms.ToolStripButton
        Me.TBRedo = New System.Windows.Forms.ToolStripButton
        Me.UDRDSep = New System.Windows.Forms.ToolStripSeparator
        Me.TBOF = New System.Windows.Forms.ToolStripDropDownButton
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.TBLoadLast = New System.Windows.Forms.ToolStripButton
        Me.TBAutoRegenOnEdit = New System.Windows.Forms.ToolStripButton
        Me.TBAutoSaveXrefChanges = New System.Windows.Forms.ToolStripButton
        Me.TBDisplayToolTips = New System.Windows.Forms.ToolStripButton
        Me.TBListSingleNodeNets = New System.Windows.Forms.ToolStripButton
        Me.TBRemoveParts = New System.Windows.Forms.ToolStripButton
        Me.TBEmptyNets = New System.Windows.Forms.ToolStripButton
        Me.TBCheckFileFormatPunctuation = New System.Windows.Forms.ToolStripButton
        Me.TBSortOutput = New System.Windows.Forms.ToolStripButton
        Me.TBDisplayErrors = New System.Windows.Forms.ToolStripDropDownButton
        Me.TBDisplayErrorsDetailed = New System.Windows.Forms.ToolStripMenuItem
        Me.TBDisplayErrorsSimple = New System.Windows.Forms.ToolStripMenuItem
        Me.TBOptSeperator = New System.Windows.Forms.ToolStripSeparator
        Me.TBCompType = New System.Windows.Forms.ToolStripButton
        Me.TBEDWinPart = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator
        Me.TBConfig = New System.Windows.Forms.ToolStripButton
        Me.TBToolRemoveUnusedParts = New System.Windows.Forms.ToolStripButton
        Me.TBToolRemoveEmptyNets = New System.Windows.Forms.ToolStripButton
        Me.TBToolSort = New System.Windows.Forms.ToolStripButton
        Me.TBCheckForShorts = New System.Windows.Forms.ToolStripButton
        Me.TBIllegalCharacters = New System.Windows.Forms.ToolStripButton
        Me.TBCompareNetlists = New System.Windows.Forms.ToolStripDropDownButton
        Me.TBCompare = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator21 = New System.Windows.Forms.ToolStripSeparator
        Me.TBNetlist1 = New System.Windows.Forms.ToolStripMenuItem
        Me.TBNetlist2 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator
        Me.TBClear = New System.Windows.Forms.ToolStripMenuItem
        Me.TBFind = New System.Windows.Forms.ToolStripButton
        Me.TBToolSeperator = New System.Windows.Forms.ToolStripSeparator
        Me.TBDisplayErrors2 = New System.Windows.Forms.ToolStripButton
        Me.TBStats = New System.Windows.Forms.ToolStripButton
        Me.IL1 = New System.Windows.Forms.ImageList(Me.components)
        Me.TTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.Tic = New System.Windows.Forms.Timer(Me.components)
        Me.Stats = New System.Windows.Forms.StatusStrip
        Me.Txt = New System.Windows.Forms.ToolStripStatusLabel
        Me.DataSet1 = New System.Data.DataSet
        Me.DSParts = New System.Data.DataTable
        Me.DataColumn1 = New System.Data.DataColumn
        Me.DataColumn2 = New System.Data.DataColumn
        Me.DataColumn3 = New System.Data.DataColumn
        Me.DataColumn4 = New System.Data.DataColumn
        Me.DataColumn5 = New System.Data.DataColumn
        Me.DataColumn6 = New System.Data.DataColumn
        Me.DataColumn7 = New System.Data.DataColumn
        Me.DSNets = New System.Data.DataTable
        Me.DataColumn8 = New System.Data.DataColumn
        Me.DataColumn9 = New System.Data.DataColumn
        Me.DataColumn10 = New System.Data.DataColumn
        Me.DataColumn11 = New System.Data.DataColumn
        Me.NetMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DoNetRename = New System.Windows.Forms.ToolStripMenuItem
        Me.DoDeleteNet = New System.Windows.Forms.ToolStripMenuItem
        Me.DoDeleteEmptyNets = New System.Windows.Forms.ToolStripMenuItem
        Me.NulMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.PartsMenu2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DoAddModifyPartName = New System.Windows.Forms.ToolStripMenuItem
        Me.DoRemoveUnusedParts2 = New System.Windows.Forms.ToolStripMenuItem
        Me.GotoLineNumber = New System.Windows.Forms.TextBox
        Me.PartsMenu3 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DoRemoveUnusedParts3 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator26 = New System.Windows.Forms.ToolStripSeparator
        Me.DoMenu3CopyTo = New System.Windows.Forms.ToolStripMenuItem
        Me.DoMenu3CopyPart = New System.Windows.Forms.ToolStripMenuItem
        Me.DoMenu3CopyPkg = New System.Windows.Forms.ToolStripMenuItem
        Me.DoMenu3CopyLib = New System.Windows.Forms.ToolStripMenuItem
        Me.DoMenu3MoveTo = New System.Windows.Forms.ToolStripMenuItem
        Me.DoMenu3MovePart = New System.Windows.Forms.ToolStripMenuItem
        Me.DoMenu3MovePkg = New System.Windows.Forms.ToolStripMenuItem
        Me.DoMenu3MoveLib = New System.Windows.Forms.ToolStripMenuItem
        Me.Menu3Sep = New System.Windows.Forms.ToolStripSeparator
        Me.DoMenu3AutoGenXref = New System.Windows.Forms.ToolStripMenuItem
        Me.DoMenu3GenXrefPart = New System.Windows.Forms.ToolStripMenuItem
        Me.DoMenu3GenXrefPkg = New System.Windows.Forms.ToolStripMenuItem
        Me.DoMenu3GenXrefLib = New System.Windows.Forms.ToolStripMenuItem
        Me.DoMenu3GenXrefVal = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator32 = New System.Windows.Forms.ToolStripSeparator
        Me.DoXrefMenu3CreateList = New System.Windows.Forms.ToolStripMenuItem
        Me.DoClearAllIC = New System.Windows.Forms.ToolStripMenuItem
        Me.CMDtxt = New System.Windows.Forms.TextBox
        Me.MMenu.SuspendLayout()
        Me.SST.SuspendLayout()
        Me.SSTInputNet.SuspendLayout()
        Me.InNetMenu.SuspendLayout()
        Me.SSTParList.SuspendLayout()
        CType(Me.PL, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PartsMenu.SuspendLayout()
        Me.SSTInNet.SuspendLayout()
        CType(Me.NL, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSTXref.SuspendLayout()
        CType(Me.XL, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XrefMenu.SuspendLayout()
        Me.SSTOutNet.SuspendLayout()
        Me.OutMenu.SuspendLayout()
        Me.TB.SuspendLayout()
        Me.Stats.SuspendLayout()
        CType(Me.DataSet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DSParts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DSNets, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.NetMenu.SuspendLayout()
        Me.PartsMenu2.SuspendLayout()
        Me.PartsMenu3.SuspendLayout()
        Me.SuspendLayout()
        '
        'MMenu
        '
        Me.MMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DoFiles, Me.DoOutputFormat, Me.DoGenerateWireList, Me.DoOptions, Me.DoTools, Me.DoView, Me.DoHelp})
        Me.MMenu.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.MMenu.Location = New System.Drawing.Point(0, 0)
        Me.MMenu.Name = "MMenu"
        Me.MMenu.Size = New System.Drawing.Size(775, 24)
        Me.MMenu.TabIndex = 0
        Me.MMenu.Text = "MenuStrip1"
        '
        'DoFiles
        '
        Me.DoFiles.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DoNew, Me.DoOpen, Me.DoAutoDetectFileFormat, Me.ToolStripSeparator24, Me.DoImportCSVFile, Me.DoExportCSVFile, Me.ToolStripSeparator25, Me.DoRunScript, Me.ToolStripSeparator1, Me.DoSave, Me.ToolStripSeparator2, Me.DoPrintSetup, Me.DoPrint, Me.ToolStripSeparator3, Me.DoProject1, Me.DoProject2, Me.DoProject3, Me.DoProject4, Me.ToolStripSeparator8, Me.DoExit})
        Me.DoFiles.Name = "DoFiles"
        Me.DoFiles.Size = New System.Drawing.Size(42, 19)
        Me.DoFiles.Text = "Files"
        '
        'DoNew
        '
        Me.DoNew.Image = My.Resources.Resources.NewX
        Me.DoNew.Name = "DoNew"
        Me.DoNew.Size = New System.Drawing.Size(199, 22)
        Me.DoNew.Text = "New"
        '
        'DoOpen
        '
        Me.DoOpen.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DoOpenProject, Me.ToolStripSeparator4})
        Me.DoOpen.Image = My.Resources.Resources.Open
        Me.DoOpen.Name = "DoOpen"
        Me.DoOpen.Size = New System.Drawing.Size(199, 22)
        Me.DoOpen.Text = "Open"
        '
        'DoOpenProject
        '
        Me.DoOpenProject.Image = My.Resources.Resources.Project
        Me.DoOpenProject.Name = "DoOpenProject"
        Me.DoOpenProject.Size = New System.Drawing.Size(123, 22)
        Me.DoOpenProject.Text = "Project ..."
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(120, 6)
        '
        'DoAutoDetectFileFormat
        '
        Me.DoAutoDetectFileFormat.Image = My.Resources.Resources.Detect
        Me.DoAutoDetectFileFormat.Name = "DoAutoDetectFileFormat"
        Me.DoAutoDetectFileFormat.Size = New System.Drawing.Size(199, 22)
        Me.DoAutoDetectFileFormat.Text = "Auto Detect File Format"
        '
        'ToolStripSeparator24
        '
        Me.ToolStripSeparator24.Name = "ToolStripSeparator24"
        Me.ToolStripSeparator24.Size = New System.Drawing.Size(196, 6)
        '
        'DoImportCSVFile
        '
        Me.DoImportCSVFile.Image = My.Resources.Resources.Import
        Me.DoImportCSVFile.Name = "DoImportCSVFile"
        Me.DoImportCSVFile.Size = New System.Drawing.Size(199, 22)
        Me.DoImportCSVFile.Text = "Import CSV File ..."
        '
        'DoExportCSVFile
        '
        Me.DoExportCSVFile.Image = My.Resources.Resources.Export
        Me.DoExportCSVFile.Name = "DoExportCSVFile"
        Me.DoExportCSVFile.Size = New System.Drawing.Size(199, 22)
        Me.DoExportCSVFile.Text = "Export CSV File ..."
        '
        'ToolStripSeparator25
        '
        Me.ToolStripSeparator25.Name = "ToolStripSeparator25"
        Me.ToolStripSeparator25.Size = New System.Drawing.Size(196, 6)
        '
        'DoRunScript
        '
        Me.DoRunScript.Image = My.Resources.Resources.Script
        Me.DoRunScript.Name = "DoRunScript"
        Me.DoRunScript.Size = New System.Drawing.Size(199, 22)
        Me.DoRunScript.Text = "Run Script ..."
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(196, 6)
        '
        'DoSave
        '
        Me.DoSave.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DoSaveProject, Me.DoSaveProjectAs, Me.ToolStripSeparator5, Me.DoSaveWireList})
        Me.DoSave.Image = My.Resources.Resources.SAVE
        Me.DoSave.Name = "DoSave"
        Me.DoSave.Size = New System.Drawing.Size(199, 22)
        Me.DoSave.Text = "Save"
        '
        'DoSaveProject
        '
        Me.DoSaveProject.Image = My.Resources.Resources.Project
        Me.DoSaveProject.Name = "DoSaveProject"
        Me.DoSaveProject.Size = New System.Drawing.Size(150, 22)
        Me.DoSaveProject.Text = "Project"
        '
        'DoSaveProjectAs
        '
        Me.DoSaveProjectAs.Image = My.Resources.Resources.Project
        Me.DoSaveProjectAs.Name = "DoSaveProjectAs"
        Me.DoSaveProjectAs.Size = New System.Drawing.Size(150, 22)
        Me.DoSaveProjectAs.Text = "Project As ..."
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(147, 6)
        '
        'DoSaveWireList
        '
        Me.DoSaveWireList.Image = My.Resources.Resources.LST1White
        Me.DoSaveWireList.Name = "DoSaveWireList"
        Me.DoSaveWireList.Size = New System.Drawing.Size(150, 22)
        Me.DoSaveWireList.Text = " Wire List As ..."
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(196, 6)
        '
        'DoPrintSetup
        '
        Me.DoPrintSetup.Image = My.Resources.Resources.PageSetup
        Me.DoPrintSetup.Name = "DoPrintSetup"
        Me.DoPrintSetup.Size = New System.Drawing.Size(199, 22)
        Me.DoPrintSetup.Text = "Page Setup ..."
        '
        'DoPrint
        '
        Me.DoPrint.Image = My.Resources.Resources.Print
        Me.DoPrint.Name = "DoPrint"
        Me.DoPrint.Size = New System.Drawing.Size(199, 22)
        Me.DoPrint.Text = "Print ..."
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(196, 6)
        '
        'DoProject1
        '
        Me.DoProject1.Image = My.Resources.Resources.Project
        Me.DoProject1.Name = "DoProject1"
        Me.DoProject1.Size = New System.Drawing.Size(199, 22)
        Me.DoProject1.Text = "Project1"
        Me.DoProject1.Visible = False
        '
        'DoProject2
        '
        Me.DoProject2.Image = My.Resources.Resources.Project
        Me.DoProject2.Name = "DoProject2"
        Me.DoProject2.Size = New System.Drawing.Size(199, 22)
        Me.DoProject2.Text = "Project2"
        Me.DoProject2.Visible = False
        '
        'DoProject3
        '
        Me.DoProject3.Image = My.Resources.Resources.Project
        Me.DoProject3.Name = "DoProject3"
        Me.DoProject3.Size = New System.Drawing.Size(199, 22)
        Me.DoProject3.Text = "Project3"
        Me.DoProject3.Visible = False
        '
        'DoProject4
        '
        Me.DoProject4.Image = My.Resources.Resources.Project
        Me.DoProject4.Name = "DoProject4"
        Me.DoProject4.Size = New System.Drawing.Size(199, 22)
        Me.DoProject4.Text = "Project4"
        Me.DoProject4.Visible = False
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(196, 6)
        '
        'DoExit
        '
        Me.DoExit.Name = "DoExit"
        Me.DoExit.Size = New System.Drawing.Size(199, 22)
        Me.DoExit.Text = "Exit"
        '
        'DoOutputFormat
        '
        Me.DoOutputFormat.Image = My.Resources.Resources.OutputFormat
        Me.DoOutputFormat.Name = "DoOutputFormat"
        Me.DoOutputFormat.Size = New System.Drawing.Size(114, 20)
        Me.DoOutputFormat.Text = "Output Format"
        '
        'DoGenerateWireList
        '
        Me.DoGenerateWireList.Image = My.Resources.Resources.Process
        Me.DoGenerateWireList.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.DoGenerateWireList.Name = "DoGenerateWireList"
        Me.DoGenerateWireList.Size = New System.Drawing.Size(130, 20)
        Me.DoGenerateWireList.Text = "Generate Wire List"
        '
        'DoOptions
        '
        Me.DoOptions.BackColor = System.Drawing.Color.SpringGreen
        Me.DoOptions.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DoLoadLast, Me.DoAutoRegenOnEdit, Me.DoAutoSaveXrefChanges, Me.DoDisplayToolTips, Me.DoListSingleNodeNets, Me.DoRemoveParts, Me.DoEmptyNets, Me.DoCheckFileFormatPunctuation, Me.DoSortOutput, Me.DoDisplayErrors, Me.ToolStripSeparator11, Me.DoCompType, Me.DoEDWinPart, Me.ToolStripSeparator13})
        Me.DoOptions.Image = My.Resources.Resources.Options
        Me.DoOptions.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.DoOptions.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.DoOptions.Name = "DoOptions"
        Me.DoOptions.Size = New System.Drawing.Size(77, 20)
        Me.DoOptions.Text = "Options"
        '
        'DoLoadLast
        '
        Me.DoLoadLast.Image = My.Resources.Resources.Project
        Me.DoLoadLast.Name = "DoLoadLast"
        Me.DoLoadLast.Size = New System.Drawing.Size(263, 22)
        Me.DoLoadLast.Text = "Load Last Project on Start"
        '
        'DoAutoRegenOnEdit
        '
        Me.DoAutoRegenOnEdit.Image = My.Resources.Resources.Process
        Me.DoAutoRegenOnEdit.Name = "DoAutoRegenOnEdit"
        Me.DoAutoRegenOnEdit.Size = New System.Drawing.Size(263, 22)
        Me.DoAutoRegenOnEdit.Text = "Auto Regen on Edit"
        '
        'DoAutoSaveXrefChanges
        '
        Me.DoAutoSaveXrefChanges.Image = My.Resources.Resources.SAVE
        Me.DoAutoSaveXrefChanges.Name = "DoAutoSaveXrefChanges"
        Me.DoAutoSaveXrefChanges.Size = New System.Drawing.Size(263, 22)
        Me.DoAutoSaveXrefChanges.Text = "Auto Save Xref Changes"
        '
        'DoDisplayToolTips
        '
        Me.DoDisplayToolTips.Image = My.Resources.Resources.HELP2
        Me.DoDisplayToolTips.Name = "DoDisplayToolTips"
        Me.DoDisplayToolTips.Size = New System.Drawing.Size(263, 22)
        Me.DoDisplayToolTips.Text = "Display Tool Tips"
        '
        'DoListSingleNodeNets
        '
        Me.DoListSingleNodeNets.Image = My.Resources.Resources.SNN
        Me.DoListSingleNodeNets.Name = "DoListSingleNodeNets"
        Me.DoListSingleNodeNets.Size = New System.Drawing.Size(263, 22)
        Me.DoListSingleNodeNets.Text = "List Single Node Nets"
        '
        'DoRemoveParts
        '
        Me.DoRemoveParts.Image = My.Resources.Resources.RemovePart
        Me.DoRemoveParts.Name = "DoRemoveParts"
        Me.DoRemoveParts.Size = New System.Drawing.Size(263, 22)
        Me.DoRemoveParts.Text = "Remove Unused Parts"
        '
        'DoEmptyNets
        '
        Me.DoEmptyNets.Image = My.Resources.Resources.EmptyNets
        Me.DoEmptyNets.Name = "DoEmptyNets"
        Me.DoEmptyNets.Size = New System.Drawing.Size(263, 22)
        Me.DoEmptyNets.Text = "Remove Empty Nets"
        '
        'DoCheckFileFormatPunctuation
        '
        Me.DoCheckFileFormatPunctuation.Image = My.Resources.Resources.Punctuation
        Me.DoCheckFileFormatPunctuation.Name = "DoCheckFileFormatPunctuation"
        Me.DoCheckFileFormatPunctuation.Size = New System.Drawing.Size(263, 22)
        Me.DoCheckFileFormatPunctuation.Text = "Check File Format Punctuation"
        '
        'DoSortOutput
        '
        Me.DoSortOutput.Image = My.Resources.Resources.SORTASC
        Me.DoSortOutput.Name = "DoSortOutput"
        Me.DoSortOutput.Size = New System.Drawing.Size(263, 22)
        Me.DoSortOutput.Text = "Sort Output Parts and Nets"
        '
        'DoDisplayErrors
        '
        Me.DoDisplayErrors.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DoDisplayErrorsDetailed, Me.DoDisplayErrorsSimple})
        Me.DoDisplayErrors.Image = My.Resources.Resources.Errors
        Me.DoDisplayErrors.Name = "DoDisplayErrors"
        Me.DoDisplayErrors.Size = New System.Drawing.Size(263, 22)
        Me.DoDisplayErrors.Text = "Display Errors (Long / Code) Format"
        '
        'DoDisplayErrorsDetailed
        '
        Me.DoDisplayErrorsDetailed.Name = "DoDisplayErrorsDetailed"
        Me.DoDisplayErrorsDetailed.Size = New System.Drawing.Size(153, 22)
        Me.DoDisplayErrorsDetailed.Text = "Detail Error List"
        '
        'DoDisplayErrorsSimple
        '
        Me.DoDisplayErrorsSimple.Name = "DoDisplayErrorsSimple"
        Me.DoDisplayErrorsSimple.Size = New System.Drawing.Size(153, 22)
        Me.DoDisplayErrorsSimple.Text = "Error Code List"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(260, 6)
        '
        'DoCompType
        '
        Me.DoCompType.Image = My.Resources.Resources.CompType
        Me.DoCompType.Name = "DoCompType"
        Me.DoCompType.Size = New System.Drawing.Size(263, 22)
        Me.DoCompType.Text = "Component Type"
        '
        'DoEDWinPart
        '
        Me.DoEDWinPart.Image = My.Resources.Resources.Part
        Me.DoEDWinPart.Name = "DoEDWinPart"
        Me.DoEDWinPart.Size = New System.Drawing.Size(263, 22)
        Me.DoEDWinPart.Text = "Xref ID"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(260, 6)
        '
        'DoTools
        '
        Me.DoTools.BackColor = System.Drawing.Color.Turquoise
        Me.DoTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DoInputOutputFormatList, Me.ToolStripSeparator19, Me.DoToolRemoveUnusedParts, Me.DoToolRemoveEmptyNets, Me.DoToolSort, Me.DoCheckForShorts, Me.DoIllegalCharacters, Me.DoCompareNetlists, Me.DoFind, Me.ToolStripSeparator15, Me.DoResetTabs, Me.DoResetDefaults})
        Me.DoTools.Image = My.Resources.Resources.Tools
        Me.DoTools.Name = "DoTools"
        Me.DoTools.Size = New System.Drawing.Size(64, 20)
        Me.DoTools.Text = "Tools"
        '
        'DoInputOutputFormatList
        '
        Me.DoInputOutputFormatList.Image = My.Resources.Resources.Config
        Me.DoInputOutputFormatList.Name = "DoInputOutputFormatList"
        Me.DoInputOutputFormatList.Size = New System.Drawing.Size(220, 22)
        Me.DoInputOutputFormatList.Text = "Input / Output Format List"
        '
        'ToolStripSeparator19
        '
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        Me.ToolStripSeparator19.Size = New System.Drawing.Size(217, 6)
        '
        'DoToolRemoveUnusedParts
        '
        Me.DoToolRemoveUnusedParts.Image = My.Resources.Resources.RemovePart
        Me.DoToolRemoveUnusedParts.Name = "DoToolRemoveUnusedParts"
        Me.DoToolRemoveUnusedParts.Size = New System.Drawing.Size(220, 22)
        Me.DoToolRemoveUnusedParts.Text = "Remove Unused Parts"
        '
        'DoToolRemoveEmptyNets
        '
        Me.DoToolRemoveEmptyNets.Image = My.Resources.Resources.EmptyNets
        Me.DoToolRemoveEmptyNets.Name = "DoToolRemoveEmptyNets"
        Me.DoToolRemoveEmptyNets.Size = New System.Drawing.Size(220, 22)
        Me.DoToolRemoveEmptyNets.Text = "Remove Empty Nets"
        '
        'DoToolSort
        '
        Me.DoToolSort.Image = My.Resources.Resources.SORTASC
        Me.DoToolSort.Name = "DoToolSort"
        Me.DoToolSort.Size = New System.Drawing.Size(220, 22)
        Me.DoToolSort.Text = "Sort Input"
        '
        'DoCheckForShorts
        '
        Me.DoCheckForShorts.Image = My.Resources.Resources.Shorts
        Me.DoCheckForShorts.Name = "DoCheckForShorts"
        Me.DoCheckForShorts.Size = New System.Drawing.Size(220, 22)
        Me.DoCheckForShorts.Text = "Check For Shorts"
        '
        'DoIllegalCharacters
        '
        Me.DoIllegalCharacters.Image = My.Resources.Resources.Replace
        Me.DoIllegalCharacters.Name = "DoIllegalCharacters"
        Me.DoIllegalCharacters.Size = New System.Drawing.Size(220, 22)
        Me.DoIllegalCharacters.Text = "Replace Illegal Characters ..."
        '
        'DoCompareNetlists
        '
        Me.DoCompareNetlists.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DoCompare, Me.ToolStripSeparator23, Me.DoNetlist1, Me.DoNetlist2, Me.ToolStripSeparator14, Me.DoClear})
        Me.DoCompareNetlists.Image = My.Resources.Resources.Compare
        Me.DoCompareNetlists.Name = "DoCompareNetlists"
        Me.DoCompareNetlists.Size = New System.Drawing.Size(220, 22)
        Me.DoCompareNetlists.Text = "Compare Netlists"
        '
        'DoCompare
        '
        Me.DoCompare.Image = My.Resources.Resources.Compare
        Me.DoCompare.Name = "DoCompare"
        Me.DoCompare.Size = New System.Drawing.Size(169, 22)
        Me.DoCompare.Text = "Compare ..."
        '
        'ToolStripSeparator23
        '
        Me.ToolStripSeparator23.Name = "ToolStripSeparator23"
        Me.ToolStripSeparator23.Size = New System.Drawing.Size(166, 6)
        '
        'DoNetlist1
        '
        Me.DoNetlist1.Image = My.Resources.Resources.LST1White
        Me.DoNetlist1.Name = "DoNetlist1"
        Me.DoNetlist1.Size = New System.Drawing.Size(169, 22)
        Me.DoNetlist1.Text = "Assign to Netlist 1"
        '
        'DoNetlist2
        '
        Me.DoNetlist2.Image = My.Resources.Resources.LST1White
        Me.DoNetlist2.Name = "DoNetlist2"
        Me.DoNetlist2.Size = New System.Drawing.Size(169, 22)
        Me.DoNetlist2.Text = "Assign to Netlist 2"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(166, 6)
        '
        'DoClear
        '
        Me.DoClear.Image = My.Resources.Resources.DELETE
        Me.DoClear.Name = "DoClear"
        Me.DoClear.Size = New System.Drawing.Size(169, 22)
        Me.DoClear.Text = "Clear"
        '
        'DoFind
        '
        Me.DoFind.Image = My.Resources.Resources.FIND
        Me.DoFind.Name = "DoFind"
        Me.DoFind.Size = New System.Drawing.Size(220, 22)
        Me.DoFind.Text = "Find"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(217, 6)
        '
        'DoResetTabs
        '
        Me.DoResetTabs.Image = My.Resources.Resources.Reset
        Me.DoResetTabs.Name = "DoResetTabs"
        Me.DoResetTabs.Size = New System.Drawing.Size(220, 22)
        Me.DoResetTabs.Text = "Reset Tabs"
        '
        'DoResetDefaults
        '
        Me.DoResetDefaults.Image = My.Resources.Resources.Reset
        Me.DoResetDefaults.Name = "DoResetDefaults"
        Me.DoResetDefaults.Size = New System.Drawing.Size(220, 22)
        Me.DoResetDefaults.Text = "Reset Defaults"
        '
        'DoView
        '
        Me.DoView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DoViewToolbar, Me.DoViewToolbarOptions, Me.DoViewToolbarTools, Me.ToolStripSeparator10, Me.DoDisplayErrors2, Me.DoStats})
        Me.DoView.Image = My.Resources.Resources.View
        Me.DoView.Name = "DoView"
        Me.DoView.Size = New System.Drawing.Size(60, 20)
        Me.DoView.Text = "View"
        '
        'DoViewToolbar
        '
        Me.DoViewToolbar.Image = My.Resources.Resources.Toolbar
        Me.DoViewToolbar.Name = "DoViewToolbar"
        Me.DoViewToolbar.Size = New System.Drawing.Size(161, 22)
        Me.DoViewToolbar.Text = "Toolbar"
        '
        'DoViewToolbarOptions
        '
        Me.DoViewToolbarOptions.BackColor = System.Drawing.Color.SpringGreen
        Me.DoViewToolbarOptions.Image = My.Resources.Resources.Options
        Me.DoViewToolbarOptions.Name = "DoViewToolbarOptions"
        Me.DoViewToolbarOptions.Size = New System.Drawing.Size(161, 22)
        Me.DoViewToolbarOptions.Text = "Toolbar Options"
        '
        'DoViewToolbarTools
        '
        Me.DoViewToolbarTools.BackColor = System.Drawing.Color.Turquoise
        Me.DoViewToolbarTools.Image = My.Resources.Resources.Tools
        Me.DoViewToolbarTools.Name = "DoViewToolbarTools"
        Me.DoViewToolbarTools.Size = New System.Drawing.Size(161, 22)
        Me.DoViewToolbarTools.Text = "Toolbar Tools"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(158, 6)
        '
        'DoDisplayErrors2
        '
        Me.DoDisplayErrors2.Image = My.Resources.Resources.Errors
        Me.DoDisplayErrors2.Name = "DoDisplayErrors2"
        Me.DoDisplayErrors2.Size = New System.Drawing.Size(161, 22)
        Me.DoDisplayErrors2.Text = "Display Errors"
        '
        'DoStats
        '
        Me.DoStats.Image = My.Resources.Resources.Sumation
        Me.DoStats.Name = "DoStats"
        Me.DoStats.Size = New System.Drawing.Size(161, 22)
        Me.DoStats.Text = "Display Statistics"
        '
        'DoHelp
        '
        Me.DoHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DoManageLicense, Me.DoContact, Me.DoFieFormatRequest, Me.ToolStripSeparator9, Me.DoTutorial, Me.DoAbout})
        Me.DoHelp.Name = "DoHelp"
        Me.DoHelp.Size = New System.Drawing.Size(44, 19)
        Me.DoHelp.Text = "Help"
        '
        'DoManageLicense
        '
        Me.DoManageLicense.Image = My.Resources.Resources.Prop16
        Me.DoManageLicense.Name = "DoManageLicense"
        Me.DoManageLicense.Size = New System.Drawing.Size(187, 22)
        Me.DoManageLicense.Text = "Manage License ..."
        Me.DoManageLicense.Visible = False
        '
        'DoContact
        '
        Me.DoContact.Image = My.Resources.Resources.Email
        Me.DoContact.Name = "DoContact"
        Me.DoContact.Size = New System.Drawing.Size(187, 22)
        Me.DoContact.Text = "Contact ..."
        '
        'DoFieFormatRequest
        '
        Me.DoFieFormatRequest.Image = My.Resources.Resources.LST1White
        Me.DoFieFormatRequest.Name = "DoFieFormatRequest"
        Me.DoFieFormatRequest.Size = New System.Drawing.Size(187, 22)
        Me.DoFieFormatRequest.Text = "Fie Format Request ..."
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(184, 6)
        '
        'DoTutorial
        '
        Me.DoTutorial.Image = My.Resources.Resources.Tutorial
        Me.DoTutorial.Name = "DoTutorial"
        Me.DoTutorial.Size = New System.Drawing.Size(187, 22)
        Me.DoTutorial.Text = "Tutorial ..."
        '
        'DoAbout
        '
        Me.DoAbout.Image = My.Resources.Resources.About
        Me.DoAbout.Name = "DoAbout"
        Me.DoAbout.Size = New System.Drawing.Size(187, 22)
        Me.DoAbout.Text = "About ..."
        '
        'SST
        '
        Me.SST.Controls.Add(Me.SSTInputNet)
        Me.SST.Controls.Add(Me.SSTParList)
        Me.SST.Controls.Add(Me.SSTInNet)
        Me.SST.Controls.Add(Me.SSTXref)
        Me.SST.Controls.Add(Me.SSTOutNet)
        Me.SST.Controls.Add(Me.SSTOutPart)
        Me.SST.Location = New System.Drawing.Point(12, 52)
        Me.SST.Name = "SST"
        Me.SST.SelectedIndex = 0
        Me.SST.Size = New System.Drawing.Size(500, 208)
        Me.SST.TabIndex = 1
        Me.SST.TabStop = False
        '
        'SSTInputNet
        '
        Me.SSTInputNet.Controls.Add(Me.InNet)
        Me.SSTInputNet.Location = New System.Drawing.Point(4, 22)
        Me.SSTInputNet.Name = "SSTInputNet"
        Me.SSTInputNet.Size = New System.Drawing.Size(492, 182)
        Me.SSTInputNet.TabIndex = 5
        Me.SSTInputNet.Text = "Input Wire List"
        Me.SSTInputNet.UseVisualStyleBackColor = True
        '
        'InNet
        '
        Me.InNet.CausesValidation = False
        Me.InNet.ContextMenuStrip = Me.InNetMenu
        Me.InNet.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InNet.Location = New System.Drawing.Point(120, 22)
        Me.InNet.Name = "InNet"
        Me.InNet.Size = New System.Drawing.Size(252, 138)
        Me.InNet.TabIndex = 1
        Me.InNet.Text = ""
        Me.InNet.WordWrap = False
        '
        'InNetMenu
        '
        Me.InNetMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DoPartOrNet, Me.DoPartOrNetSep, Me.DoReOpenInNet, Me.DoRestoreInNet, Me.ToolStripSeparator17, Me.DoSaveInNet, Me.DoSaveAsInNet, Me.ToolStripSeparator16, Me.DoRemoveLineNumbers, Me.DoAddLineNumbers, Me.DoGotoLine, Me.ToolStripMenuItem1, Me.DoUndoTxt, Me.DoRedoTxt, Me.ToolStripMenuItem2, Me.DoCutTxt, Me.DoCopyTxt, Me.DoPasteTxt, Me.DoDeleteTxt})
        Me.InNetMenu.Name = "InNetMenu"
        Me.InNetMenu.Size = New System.Drawing.Size(190, 342)
        '
        'DoPartOrNet
        '
        Me.DoPartOrNet.Name = "DoPartOrNet"
        Me.DoPartOrNet.Size = New System.Drawing.Size(189, 22)
        Me.DoPartOrNet.Text = "Display Part / Net"
        '
        'DoPartOrNetSep
        '
        Me.DoPartOrNetSep.Name = "DoPartOrNetSep"
        Me.DoPartOrNetSep.Size = New System.Drawing.Size(186, 6)
        '
        'DoReOpenInNet
        '
        Me.DoReOpenInNet.Image = My.Resources.Resources.Open
        Me.DoReOpenInNet.Name = "DoReOpenInNet"
        Me.DoReOpenInNet.Size = New System.Drawing.Size(189, 22)
        Me.DoReOpenInNet.Text = "ReOpen"
        '
        'DoRestoreInNet
        '
        Me.DoRestoreInNet.Image = My.Resources.Resources.Restore
        Me.DoRestoreInNet.Name = "DoRestoreInNet"
        Me.DoRestoreInNet.Size = New System.Drawing.Size(189, 22)
        Me.DoRestoreInNet.Text = "Restore"
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        Me.ToolStripSeparator17.Size = New System.Drawing.Size(186, 6)
        '
        'DoSaveInNet
        '
        Me.DoSaveInNet.Image = My.Resources.Resources.SAVE
        Me.DoSaveInNet.Name = "DoSaveInNet"
        Me.DoSaveInNet.Size = New System.Drawing.Size(189, 22)
        Me.DoSaveInNet.Text = "Save"
        '
        'DoSaveAsInNet
        '
        Me.DoSaveAsInNet.Image = My.Resources.Resources.SAVE
        Me.DoSaveAsInNet.Name = "DoSaveAsInNet"
        Me.DoSaveAsInNet.Size = New System.Drawing.Size(189, 22)
        Me.DoSaveAsInNet.Text = "Save As ..."
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ToolStripSeparator16.Size = New System.Drawing.Size(186, 6)
        '
        'DoRemoveLineNumbers
        '
        Me.DoRemoveLineNumbers.Image = My.Resources.Resources.DELETENumbers
        Me.DoRemoveLineNumbers.Name = "DoRemoveLineNumbers"
        Me.DoRemoveLineNumbers.Size = New System.Drawing.Size(189, 22)
        Me.DoRemoveLineNumbers.Text = "Remove line numbers"
        '
        'DoAddLineNumbers
        '
        Me.DoAddLineNumbers.Image = My.Resources.Resources.Plus
        Me.DoAddLineNumbers.Name = "DoAddLineNumbers"
        Me.DoAddLineNumbers.Size = New System.Drawing.Size(189, 22)
        Me.DoAddLineNumbers.Text = "Add line numbers"
        '
        'DoGotoLine
        '
        Me.DoGotoLine.Image = My.Resources.Resources.GotoIt
        Me.DoGotoLine.Name = "DoGotoLine"
        Me.DoGotoLine.Size = New System.Drawing.Size(189, 22)
        Me.DoGotoLine.Text = "Goto Line"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(186, 6)
        '
        'DoUndoTxt
        '
        Me.DoUndoTxt.Image = My.Resources.Resources.UNDO
        Me.DoUndoTxt.Name = "DoUndoTxt"
        Me.DoUndoTxt.ShortcutKeyDisplayString = "Ctrl+Z"
        Me.DoUndoTxt.Size = New System.Drawing.Size(189, 22)
        Me.DoUndoTxt.Text = "Undo"
        '
        'DoRedoTxt
        '
        Me.DoRedoTxt.Image = My.Resources.Resources.REDO
        Me.DoRedoTxt.Name = "DoRedoTxt"
        Me.DoRedoTxt.ShortcutKeyDisplayString = "Ctrl+Y"
        Me.DoRedoTxt.Size = New System.Drawing.Size(189, 22)
        Me.DoRedoTxt.Text = "Redo"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(186, 6)
        '
        'DoCutTxt
        '
        Me.DoCutTxt.Image = My.Resources.Resources.CUT
        Me.DoCutTxt.Name = "DoCutTxt"
        Me.DoCutTxt.ShortcutKeyDisplayString = "Ctrl+X"
        Me.DoCutTxt.Size = New System.Drawing.Size(189, 22)
        Me.DoCutTxt.Text = "Cut"
        '
        'DoCopyTxt
        '
        Me.DoCopyTxt.Image = My.Resources.Resources.COPY
        Me.DoCopyTxt.Name = "DoCopyTxt"
        Me.DoCopyTxt.ShortcutKeyDisplayString = "Ctrl+C"
        Me.DoCopyTxt.Size = New System.Drawing.Size(189, 22)
        Me.DoCopyTxt.Text = "Copy"
        '
        'DoPasteTxt
        '
        Me.DoPasteTxt.Image = My.Resources.Resources.PASTE
        Me.DoPasteTxt.Name = "DoPasteTxt"
        Me.DoPasteTxt.ShortcutKeyDisplayString = "Ctrl+V"
        Me.DoPasteTxt.Size = New System.Drawing.Size(189, 22)
        Me.DoPasteTxt.Text = "Paste"
        '
        'DoDeleteTxt
        '
        Me.DoDeleteTxt.Image = My.Resources.Resources.DELETE
        Me.DoDeleteTxt.Name = "DoDeleteTxt"
        Me.DoDeleteTxt.ShortcutKeyDisplayString = "Del"
        Me.DoDeleteTxt.Size = New System.Drawing.Size(189, 22)
        Me.DoDeleteTxt.Text = "Delete"
        '
        'SSTParList
        '
        Me.SSTParList.Controls.Add(Me.PL)
        Me.SSTParList.Controls.Add(Me.TmpRTB)
        Me.SSTParList.Location = New System.Drawing.Point(4, 22)
        Me.SSTParList.Name = "SSTParList"
        Me.SSTParList.Padding = New System.Windows.Forms.Padding(3)
        Me.SSTParList.Size = New System.Drawing.Size(492, 182)
        Me.SSTParList.TabIndex = 0
        Me.SSTParList.Text = "Part List"
        Me.SSTParList.UseVisualStyleBackColor = True
        '
        'PL
        '
        Me.PL.AllowUserToAddRows = False
        Me.PL.AllowUserToDeleteRows = False
        Me.PL.AllowUserToResizeRows = False
        Me.PL.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.PL.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.C1, Me.C2, Me.C3, Me.C4, Me.C5, Me.C6})
        Me.PL.ContextMenuStrip = Me.PartsMenu
        Me.PL.Location = New System.Drawing.Point(0, 6)
        Me.PL.MultiSelect = False
        Me.PL.Name = "PL"
        Me.PL.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.PL.RowHeadersVisible = False
        Me.PL.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.PL.ShowCellErrors = False
        Me.PL.ShowCellToolTips = False
        Me.PL.ShowEditingIcon = False
        Me.PL.ShowRowErrors = False
        Me.PL.Size = New System.Drawing.Size(450, 142)
        Me.PL.TabIndex = 0
        Me.PL.TabStop = False
        '
        'C1
        '
        Me.C1.Frozen = True
        Me.C1.HeaderText = "Component"
        Me.C1.Name = "C1"
        Me.C1.ReadOnly = True
        '
        'C2
        '
        Me.C2.HeaderText = "Type"
        Me.C2.Name = "C2"
        Me.C2.ReadOnly = True
        '
        'C3
        '
        Me.C3.HeaderText = "Pkg / Symbol"
        Me.C3.Name = "C3"
        Me.C3.ReadOnly = True
        '
        'C4
        '
        Me.C4.HeaderText = "Library"
        Me.C4.Name = "C4"
        '
        'C5
        '
        Me.C5.HeaderText = "Value"
        Me.C5.Name = "C5"
        '
        'C6
        '
        Me.C6.HeaderText = "EDWinPart"
        Me.C6.Name = "C6"
        '
        'PartsMenu
        '
        Me.PartsMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DoModifyComponentInformation, Me.DoModifyComponentTypeToInstance, Me.ToolStripSeparator20, Me.DoRenumberComponents, Me.ToolStripSeparator22, Me.DoRemoveUnusedParts, Me.ToolStripSeparator28, Me.DoMenuCopyTo, Me.DoMenuMoveTo, Me.ToolStripSeparator27, Me.DoMenuAutoGenXref, Me.ToolStripSeparator31, Me.DoXrefMenuCreateList})
        Me.PartsMenu.Name = "PartsMenu"
        Me.PartsMenu.Size = New System.Drawing.Size(270, 210)
        '
        'DoModifyComponentInformation
        '
        Me.DoModifyComponentInformation.Image = My.Resources.Resources.Prop16
        Me.DoModifyComponentInformation.Name = "DoModifyComponentInformation"
        Me.DoModifyComponentInformation.Size = New System.Drawing.Size(269, 22)
        Me.DoModifyComponentInformation.Text = "Modify Instance to Component Type"
        '
        'DoModifyComponentTypeToInstance
        '
        Me.DoModifyComponentTypeToInstance.Image = My.Resources.Resources.Prop16
        Me.DoModifyComponentTypeToInstance.Name = "DoModifyComponentTypeToInstance"
        Me.DoModifyComponentTypeToInstance.Size = New System.Drawing.Size(269, 22)
        Me.DoModifyComponentTypeToInstance.Text = "Modify Component Type to Instance"
        '
        'ToolStripSeparator20
        '
        Me.ToolStripSeparator20.Name = "ToolStripSeparator20"
        Me.ToolStripSeparator20.Size = New System.Drawing.Size(266, 6)
        '
        'DoRenumberComponents
        '
        Me.DoRenumberComponents.Image = My.Resources.Resources.Number
        Me.DoRenumberComponents.Name = "DoRenumberComponents"
        Me.DoRenumberComponents.Size = New System.Drawing.Size(269, 22)
        Me.DoRenumberComponents.Text = "Renumber Components / Instances"
        '
        'ToolStripSeparator22
        '
        Me.ToolStripSeparator22.Name = "ToolStripSeparator22"
        Me.ToolStripSeparator22.Size = New System.Drawing.Size(266, 6)
        '
        'DoRemoveUnusedParts
        '
        Me.DoRemoveUnusedParts.Image = My.Resources.Resources.RemovePart
        Me.DoRemoveUnusedParts.Name = "DoRemoveUnusedParts"
        Me.DoRemoveUnusedParts.Size = New System.Drawing.Size(269, 22)
        Me.DoRemoveUnusedParts.Text = "Remove Unused Parts"
        '
        'ToolStripSeparator28
        '
        Me.ToolStripSeparator28.Name = "ToolStripSeparator28"
        Me.ToolStripSeparator28.Size = New System.Drawing.Size(266, 6)
        '
        'DoMenuCopyTo
        '
        Me.DoMenuCopyTo.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DoCopyMenuPartTo, Me.DoCopyMenuPkgTo, Me.DoCopyMenuLibTo})
        Me.DoMenuCopyTo.Image = My.Resources.Resources.COPY
        Me.DoMenuCopyTo.Name = "DoMenuCopyTo"
        Me.DoMenuCopyTo.Size = New System.Drawing.Size(269, 22)
        Me.DoMenuCopyTo.Text = "Copy"
        '
        'DoCopyMenuPartTo
        '
        Me.DoCopyMenuPartTo.Image = My.Resources.Resources.COPY
        Me.DoCopyMenuPartTo.Name = "DoCopyMenuPartTo"
        Me.DoCopyMenuPartTo.Size = New System.Drawing.Size(118, 22)
        Me.DoCopyMenuPartTo.Text = "Part"
        '
        'DoCopyMenuPkgTo
        '
        Me.DoCopyMenuPkgTo.Image = My.Resources.Resources.COPY
        Me.DoCopyMenuPkgTo.Name = "DoCopyMenuPkgTo"
        Me.DoCopyMenuPkgTo.Size = New System.Drawing.Size(118, 22)
        Me.DoCopyMenuPkgTo.Text = "Package"
        '
        'DoCopyMenuLibTo
        '
        Me.DoCopyMenuLibTo.Image = My.Resources.Resources.COPY
        Me.DoCopyMenuLibTo.Name = "DoCopyMenuLibTo"
        Me.DoCopyMenuLibTo.Size = New System.Drawing.Size(118, 22)
        Me.DoCopyMenuLibTo.Text = "Library"
        '
        'DoMenuMoveTo
        '
        Me.DoMenuMoveTo.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DoMoveMenuPartTo, Me.DoMoveMenuPkgTo, Me.DoMoveMenuLibTo})
        Me.DoMenuMoveTo.Image = My.Resources.Resources.ARW08RT
        Me.DoMenuMoveTo.Name = "DoMenuMoveTo"
        Me.DoMenuMoveTo.Size = New System.Drawing.Size(269, 22)
        Me.DoMenuMoveTo.Text = "Move"
        '
        'DoMoveMenuPartTo
        '
        Me.DoMoveMenuPartTo.Image = My.Resources.Resources.ARW08RT
        Me.DoMoveMenuPartTo.Name = "DoMoveMenuPartTo"
        Me.DoMoveMenuPartTo.Size = New System.Drawing.Size(118, 22)
        Me.DoMoveMenuPartTo.Text = "Part"
        '
        'DoMoveMenuPkgTo
        '
        Me.DoMoveMenuPkgTo.Image = My.Resources.Resources.ARW08RT
        Me.DoMoveMenuPkgTo.Name = "DoMoveMenuPkgTo"
        Me.DoMoveMenuPkgTo.Size = New System.Drawing.Size(118, 22)
        Me.DoMoveMenuPkgTo.Text = "Package"
        '
        'DoMoveMenuLibTo
        '
        Me.DoMoveMenuLibTo.Image = My.Resources.Resources.ARW08RT
        Me.DoMoveMenuLibTo.Name = "DoMoveMenuLibTo"
        Me.DoMoveMenuLibTo.Size = New System.Drawing.Size(118, 22)
        Me.DoMoveMenuLibTo.Text = "Library"
        '
        'ToolStripSeparator27
        '
        Me.ToolStripSeparator27.Name = "ToolStripSeparator27"
        Me.ToolStripSeparator27.Size = New System.Drawing.Size(266, 6)
        '
        'DoMenuAutoGenXref
        '
        Me.DoMenuAutoGenXref.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DoMenuGenXRefPart, Me.DoMenuGenXRefPkg, Me.DoMenuGenXRefLib, Me.DoMenuGenXRefVal})
        Me.DoMenuAutoGenXref.Image = My.Resources.Resources.Auto16
        Me.DoMenuAutoGenXref.Name = "DoMenuAutoGenXref"
        Me.DoMenuAutoGenXref.Size = New System.Drawing.Size(269, 22)
        Me.DoMenuAutoGenXref.Text = "Auto generate Xref."
        '
        'DoMenuGenXRefPart
        '
        Me.DoMenuGenXRefPart.Name = "DoMenuGenXRefPart"
        Me.DoMenuGenXRefPart.Size = New System.Drawing.Size(183, 22)
        Me.DoMenuGenXRefPart.Text = "ToolStripMenuItem3"
        '
        'DoMenuGenXRefPkg
        '
        Me.DoMenuGenXRefPkg.Name = "DoMenuGenXRefPkg"
        Me.DoMenuGenXRefPkg.Size = New System.Drawing.Size(183, 22)
        Me.DoMenuGenXRefPkg.Text = "ToolStripMenuItem4"
        '
        'DoMenuGenXRefLib
        '
        Me.DoMenuGenXRefLib.Name = "DoMenuGenXRefLib"
        Me.DoMenuGenXRefLib.Size = New System.Drawing.Size(183, 22)
        Me.DoMenuGenXRefLib.Text = "ToolStripMenuItem5"
        '
        'DoMenuGenXRefVal
        '
        Me.DoMenuGenXRefVal.Name = "DoMenuGenXRefVal"
        Me.DoMenuGenXRefVal.Size = New System.Drawing.Size(183, 22)
        Me.DoMenuGenXRefVal.Text = "ToolStripMenuItem6"
        '
        'ToolStripSeparator31
        '
        Me.ToolStripSeparator31.Name = "ToolStripSeparator31"
        Me.ToolStripSeparator31.Size = New System.Drawing.Size(266, 6)
        '
        'DoXrefMenuCreateList
        '
        Me.DoXrefMenuCreateList.Image = My.Resources.Resources.LST1White
        Me.DoXrefMenuCreateList.Name = "DoXrefMenuCreateList"
        Me.DoXrefMenuCreateList.Size = New System.Drawing.Size(269, 22)
        Me.DoXrefMenuCreateList.Text = "Create XrefList file"
        '
        'TmpRTB
        '
        Me.TmpRTB.Location = New System.Drawing.Point(-4, 43)
        Me.TmpRTB.Name = "TmpRTB"
        Me.TmpRTB.Size = New System.Drawing.Size(100, 96)
        Me.TmpRTB.TabIndex = 5
        Me.TmpRTB.Text = ""
        Me.TmpRTB.Visible = False
        '
        'SSTInNet
        '
        Me.SSTInNet.Controls.Add(Me.NL)
        Me.SSTInNet.Location = New System.Drawing.Point(4, 22)
        Me.SSTInNet.Name = "SSTInNet"
        Me.SSTInNet.Padding = New System.Windows.Forms.Padding(3)
        Me.SSTInNet.Size = New System.Drawing.Size(492, 182)
        Me.SSTInNet.TabIndex = 2
        Me.SSTInNet.Text = "Wire List"
        Me.SSTInNet.UseVisualStyleBackColor = True
        '
        'NL
        '
        Me.NL.AllowUserToAddRows = False
        Me.NL.AllowUserToDeleteRows = False
        Me.NL.AllowUserToResizeRows = False
        Me.NL.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.NL.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn5, Me.DataGridViewTextBoxColumn6, Me.DataGridViewTextBoxColumn7, Me.DataGridViewTextBoxColumn8, Me.Column1})
        Me.NL.Location = New System.Drawing.Point(32, 20)
        Me.NL.MultiSelect = False
        Me.NL.Name = "NL"
        Me.NL.RowHeadersVisible = False
        Me.NL.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.NL.ShowCellErrors = False
        Me.NL.ShowCellToolTips = False
        Me.NL.ShowEditingIcon = False
        Me.NL.ShowRowErrors = False
        Me.NL.Size = New System.Drawing.Size(401, 142)
        Me.NL.TabIndex = 2
        Me.NL.TabStop = False
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.Frozen = True
        Me.DataGridViewTextBoxColumn5.HeaderText = "Net"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.HeaderText = "Component"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.HeaderText = "Pad"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.ReadOnly = True
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.HeaderText = "AltPad"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        '
        'Column1
        '
        Me.Column1.HeaderText = "Pad Name"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        '
        'SSTXref
        '
        Me.SSTXref.Controls.Add(Me.XL)
        Me.SSTXref.Location = New System.Drawing.Point(4, 22)
        Me.SSTXref.Name = "SSTXref"
        Me.SSTXref.Padding = New System.Windows.Forms.Padding(3)
        Me.SSTXref.Size = New System.Drawing.Size(492, 182)
        Me.SSTXref.TabIndex = 1
        Me.SSTXref.Text = "Out Xref"
        Me.SSTXref.UseVisualStyleBackColor = True
        '
        'XL
        '
        Me.XL.AllowUserToAddRows = False
        Me.XL.AllowUserToDeleteRows = False
        Me.XL.AllowUserToResizeRows = False
        Me.XL.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.XL.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn4})
        Me.XL.ContextMenuStrip = Me.XrefMenu
        Me.XL.Location = New System.Drawing.Point(32, 20)
        Me.XL.MultiSelect = False
        Me.XL.Name = "XL"
        Me.XL.RowHeadersVisible = False
        Me.XL.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.XL.ShowCellErrors = False
        Me.XL.ShowCellToolTips = False
        Me.XL.ShowEditingIcon = False
        Me.XL.ShowRowErrors = False
        Me.XL.Size = New System.Drawing.Size(401, 142)
        Me.XL.TabIndex = 1
        Me.XL.TabStop = False
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.Frozen = True
        Me.DataGridViewTextBoxColumn1.HeaderText = "Column1"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "Column1"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "Column1"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.HeaderText = "Column1"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        '
        'XrefMenu
        '
        Me.XrefMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DoXrefMenuPart, Me.DoXrefMenuPkg, Me.DoXrefMenuLib, Me.ToolStripSeparator29, Me.DoXrefCreateList, Me.ToolStripSeparator33, Me.DoXrefMenuLoadList})
        Me.XrefMenu.Name = "XrefMenu"
        Me.XrefMenu.Size = New System.Drawing.Size(174, 148)
        '
        'DoXrefMenuPart
        '
        Me.DoXrefMenuPart.Image = My.Resources.Resources.Auto16
        Me.DoXrefMenuPart.Name = "DoXrefMenuPart"
        Me.DoXrefMenuPart.Size = New System.Drawing.Size(173, 22)
        Me.DoXrefMenuPart.Text = "Parts"
        '
        'DoXrefMenuPkg
        '
        Me.DoXrefMenuPkg.Image = My.Resources.Resources.Auto16
        Me.DoXrefMenuPkg.Name = "DoXrefMenuPkg"
        Me.DoXrefMenuPkg.Size = New System.Drawing.Size(173, 22)
        Me.DoXrefMenuPkg.Text = "Pkg"
        '
        'DoXrefMenuLib
        '
        Me.DoXrefMenuLib.Image = My.Resources.Resources.Auto16
        Me.DoXrefMenuLib.Name = "DoXrefMenuLib"
        Me.DoXrefMenuLib.Size = New System.Drawing.Size(173, 22)
        Me.DoXrefMenuLib.Text = "Lib"
        '
        'ToolStripSeparator29
        '
        Me.ToolStripSeparator29.Name = "ToolStripSeparator29"
        Me.ToolStripSeparator29.Size = New System.Drawing.Size(170, 6)
        '
        'DoXrefCreateList
        '
        Me.DoXrefCreateList.Image = My.Resources.Resources.LST1White
        Me.DoXrefCreateList.Name = "DoXrefCreateList"
        Me.DoXrefCreateList.Size = New System.Drawing.Size(173, 22)
        Me.DoXrefCreateList.Text = "Create XrefList file"
        '
        'ToolStripSeparator33
        '
        Me.ToolStripSeparator33.Name = "ToolStripSeparator33"
        Me.ToolStripSeparator33.Size = New System.Drawing.Size(170, 6)
        '
        'DoXrefMenuLoadList
        '
        Me.DoXrefMenuLoadList.Image = My.Resources.Resources.Open
        Me.DoXrefMenuLoadList.Name = "DoXrefMenuLoadList"
        Me.DoXrefMenuLoadList.Size = New System.Drawing.Size(173, 22)
        Me.DoXrefMenuLoadList.Text = "Load XrefList file ..."
        '
        'SSTOutNet
        '
        Me.SSTOutNet.Controls.Add(Me.OutNet)
        Me.SSTOutNet.Location = New System.Drawing.Point(4, 22)
        Me.SSTOutNet.Name = "SSTOutNet"
        Me.SSTOutNet.Padding = New System.Windows.Forms.Padding(3)
        Me.SSTOutNet.Size = New System.Drawing.Size(492, 182)
        Me.SSTOutNet.TabIndex = 3
        Me.SSTOutNet.Text = "Output Wire List"
        Me.SSTOutNet.UseVisualStyleBackColor = True
        '
        'OutNet
        '
        Me.OutNet.ContextMenuStrip = Me.OutMenu
        Me.OutNet.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OutNet.Location = New System.Drawing.Point(64, 22)
        Me.OutNet.Name = "OutNet"
        Me.OutNet.ReadOnly = True
        Me.OutNet.Size = New System.Drawing.Size(252, 138)
        Me.OutNet.TabIndex = 0
        Me.OutNet.Text = ""
        Me.OutNet.WordWrap = False
        '
        'OutMenu
        '
        Me.OutMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DoRemoveOutLineNumbers, Me.DoAddOutLineNumbers, Me.DoGotoOutLineNumber})
        Me.OutMenu.Name = "OutMenu"
        Me.OutMenu.Size = New System.Drawing.Size(190, 70)
        '
        'DoRemoveOutLineNumbers
        '
        Me.DoRemoveOutLineNumbers.Image = My.Resources.Resources.DELETENumbers
        Me.DoRemoveOutLineNumbers.Name = "DoRemoveOutLineNumbers"
        Me.DoRemoveOutLineNumbers.Size = New System.Drawing.Size(189, 22)
        Me.DoRemoveOutLineNumbers.Text = "Remove line numbers"
        '
        'DoAddOutLineNumbers
        '
        Me.DoAddOutLineNumbers.Image = My.Resources.Resources.Plus
        Me.DoAddOutLineNumbers.Name = "DoAddOutLineNumbers"
        Me.DoAddOutLineNumbers.Size = New System.Drawing.Size(189, 22)
        Me.DoAddOutLineNumbers.Text = "Add line numbers"
        '
        'DoGotoOutLineNumber
        '
        Me.DoGotoOutLineNumber.Image = My.Resources.Resources.GotoIt
        Me.DoGotoOutLineNumber.Name = "DoGotoOutLineNumber"
        Me.DoGotoOutLineNumber.Size = New System.Drawing.Size(189, 22)
        Me.DoGotoOutLineNumber.Text = "Goto Line"
        '
        'SSTOutPart
        '
        Me.SSTOutPart.Location = New System.Drawing.Point(4, 22)
        Me.SSTOutPart.Name = "SSTOutPart"
        Me.SSTOutPart.Size = New System.Drawing.Size(492, 182)
        Me.SSTOutPart.TabIndex = 4
        Me.SSTOutPart.Text = "Output Part List"
        Me.SSTOutPart.UseVisualStyleBackColor = True
        '
        'FOpen
        '
        Me.FOpen.FileName = "OpenFileDialog1"
        '
        'PDialog
        '
        Me.PDialog.UseEXDialog = True
        '
        'T
        '
        Me.T.Location = New System.Drawing.Point(361, 237)
        Me.T.Name = "T"
        Me.T.Size = New System.Drawing.Size(100, 20)
        Me.T.TabIndex = 2
        '
        'TB
        '
        Me.TB.AllowItemReorder = True
        Me.TB.BackColor = System.Drawing.SystemColors.Control
        Me.TB.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TBNew, Me.TBOpen, Me.TBAutoDetectFileFormat, Me.TBSaveDB, Me.TBPrint, Me.ToolStripSeparator6, Me.TBUndo, Me.TBRedo, Me.UDRDSep, Me.TBOF, Me.ToolStripSeparator7, Me.TBLoadLast, Me.TBAutoRegenOnEdit, Me.TBAutoSaveXrefChanges, Me.TBDisplayToolTips, Me.TBListSingleNodeNets, Me.TBRemoveParts, Me.TBEmptyNets, Me.TBCheckFileFormatPunctuation, Me.TBSortOutput, Me.TBDisplayErrors, Me.TBOptSeperator, Me.TBCompType, Me.TBEDWinPart, Me.ToolStripSeparator12, Me.TBConfig, Me.TBToolRemoveUnusedParts, Me.TBToolRemoveEmptyNets, Me.TBToolSort, Me.TBCheckForShorts, Me.TBIllegalCharacters, Me.TBCompareNetlists, Me.TBFind, Me.TBToolSeperator, Me.TBDisplayErrors2, Me.TBStats})
        Me.TB.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.TB.Location = New System.Drawing.Point(0, 24)
        Me.TB.Name = "TB"
        Me.TB.Size = New System.Drawing.Size(775, 25)
        Me.TB.TabIndex = 3
        Me.TB.Text = "ToolStrip1"
        '
        'TBNew
        '
        Me.TBNew.AutoToolTip = False
        Me.TBNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TBNew.Image = My.Resources.Resources.NewX
        Me.TBNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TBNew.Name = "TBNew"
        Me.TBNew.Size = New System.Drawing.Size(23, 22)
        Me.TBNew.Text = "ToolStripButton1"
        '
        'TBOpen
        '
        Me.TBOpen.AutoToolTip = False
        Me.TBOpen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TBOpen.Image = My.Resources.Resources.Open
        Me.TBOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TBOpen.Name = "TBOpen"
        Me.TBOpen.Size = New System.Drawing.Size(29, 22)
        Me.TBOpen.Text = "ToolStripButton1"
        '
        'TBAutoDetectFileFormat
        '
        Me.TBAutoDetectFileFormat.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TBAutoDetectFileFormat.Image = My.Resources.Resources.Detect
        Me.TBAutoDetectFileFormat.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TBAutoDetectFileFormat.Name = "TBAutoDetectFileFormat"
        Me.TBAutoDetectFileFormat.Size = New System.Drawing.Size(23, 22)
        Me.TBAutoDetectFileFormat.Text = "ToolStripButton1"
        '
        'TBSaveDB
        '
        Me.TBSaveDB.AutoToolTip = False
        Me.TBSaveDB.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TBSaveDB.Image = My.Resources.Resources.SAVE
        Me.TBSaveDB.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TBSaveDB.Name = "TBSaveDB"
        Me.TBSaveDB.Size = New System.Drawing.Size(23, 22)
        Me.TBSaveDB.Text = "ToolStripButton1"
        '
        'TBPrint
        '
        Me.TBPrint.AutoToolTip = False
        Me.TBPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TBPrint.Image = My.Resources.Resources.Print
        Me.TBPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TBPrint.Name = "TBPrint"
        Me.TBPrint.Size = New System.Drawing.Size(23, 22)
        Me.TBPrint.Text = "ToolStripButton1"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Padding = New System.Windows.Forms.Padding(10, 0, 10, 0)
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 25)
        '
        'TBUndo
        '
        Me.TBUndo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TBUndo.Image = My.Resources.Resources.UNDO
        Me.TBUndo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TBUndo.Name = "TBUndo"
        Me.TBUndo.Size = New System.Drawing.Size(23, 22)
        Me.TBUndo.Text = "ToolStripButton1"
        '
        'TBRedo
        '
        Me.TBRedo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TBRedo.Image = My.Resources.Resources.REDO
        Me.TBRedo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TBRedo.Name = "TBRedo"
        Me.TBRedo.Size = New System.Drawing.Size(23, 22)
        Me.TBRedo.Text = "ToolStripButton1"
        '
        'UDRDSep
        '
        Me.UDRDSep.Name = "UDRDSep"
        Me.UDRDSep.Size = New System.Drawing.Size(6, 25)
        '
        'TBOF
        '
        Me.TBOF.AutoToolTip = False
        Me.TBOF.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TBOF.Image = My.Resources.Resources.OutputFormat
        Me.TBOF.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TBOF.Name = "TBOF"
        Me.TBOF.Size = New System.Drawing.Size(29, 22)
        Me.TBOF.Text = "ToolStripDropDownButton1"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Padding = New System.Windows.Forms.Padding(10, 0, 10, 0)
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 25)
        '
        'TBLoadLast
        '
        Me.TBLoadLast.AutoToolTip = False
        Me.TBLoadLast.BackColor = System.Drawing.Color.SpringGreen
        Me.TBLoadLast.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TBLoadLast.Image = My.Resources.Resources.Project
        Me.TBLoadLast.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TBLoadLast.Name = "TBLoadLast"
        Me.TBLoadLast.Size = New System.Drawing.Size(23, 22)
        Me.TBLoadLast.Text = "ToolStripButton1"
        '
        'TBAutoRegenOnEdit
        '
        Me.TBAutoRegenOnEdit.AutoToolTip = False
        Me.TBAutoRegenOnEdit.BackColor = System.Drawing.Color.SpringGreen
        Me.TBAutoRegenOnEdit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TBAutoRegenOnEdit.Image = My.Resources.Resources.Process
        Me.TBAutoRegenOnEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TBAutoRegenOnEdit.Name = "TBAutoRegenOnEdit"
        Me.TBAutoRegenOnEdit.Size = New System.Drawing.Size(23, 22)
        Me.TBAutoRegenOnEdit.Text = "ToolStripDropDownButton1"
        '
        'TBAutoSaveXrefChanges
        '
        Me.TBAutoSaveXrefChanges.AutoToolTip = False
        Me.TBAutoSaveXrefChanges.BackColor = System.Drawing.Color.SpringGreen
        Me.TBAutoSaveXrefChanges.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TBAutoSaveXrefChanges.Image = My.Resources.Resources.SAVE
        Me.TBAutoSaveXrefChanges.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TBAutoSaveXrefChanges.Name = "TBAutoSaveXrefChanges"
        Me.TBAutoSaveXrefChanges.Size = New System.Drawing.Size(23, 22)
        Me.TBAutoSaveXrefChanges.Text = "ToolStripButton1"
        '
        'TBDisplayToolTips
        '
        Me.TBDisplayToolTips.AutoToolTip = False
        Me.TBDisplayToolTips.BackColor = System.Drawing.Color.SpringGreen
        Me.TBDisplayToolTips.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TBDisplayToolTips.Image = My.Resources.Resources.HELP2
        Me.TBDisplayToolTips.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TBDisplayToolTips.Name = "TBDisplayToolTips"
        Me.TBDisplayToolTips.Size = New System.Drawing.Size(23, 22)
        Me.TBDisplayToolTips.Text = "ToolStripButton1"
        '
        'TBListSingleNodeNets
        '
        Me.TBListSingleNodeNets.AutoToolTip = False
        Me.TBListSingleNodeNets.BackColor = System.Drawing.Color.SpringGreen
        Me.TBListSingleNodeNets.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TBListSingleNodeNets.Image = My.Resources.Resources.SNN
        Me.TBListSingleNodeNets.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TBListSingleNodeNets.Name = "TBListSingleNodeNets"
        Me.TBListSingleNodeNets.Size = New System.Drawing.Size(23, 22)
        Me.TBListSingleNodeNets.Text = "ToolStripButton1"
        '
        'TBRemoveParts
        '
        Me.TBRemoveParts.AutoToolTip = False
        Me.TBRemoveParts.BackColor = System.Drawing.Color.SpringGreen
        Me.TBRemoveParts.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TBRemoveParts.Image = My.Resources.Resources.RemovePart
        Me.TBRemoveParts.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TBRemoveParts.Name = "TBRemoveParts"
        Me.TBRemoveParts.Size = New System.Drawing.Size(23, 22)
        Me.TBRemoveParts.Text = "ToolStripButton1"
        '
        'TBEmptyNets
        '
        Me.TBEmptyNets.AutoToolTip = False
        Me.TBEmptyNets.BackColor = System.Drawing.Color.SpringGreen
        Me.TBEmptyNets.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TBEmptyNets.Image = My.Resources.Resources.EmptyNets
        Me.TBEmptyNets.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TBEmptyNets.Name = "TBEmptyNets"
        Me.TBEmptyNets.Size = New System.Drawing.Size(23, 22)
        Me.TBEmptyNets.Text = "ToolStripButton1"
        '
        'TBCheckFileFormatPunctuation
        '
        Me.TBCheckFileFormatPunctuation.AutoToolTip = False
        Me.TBCheckFileFormatPunctuation.BackColor = System.Drawing.Color.SpringGreen
        Me.TBCheckFileFormatPunctuation.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TBCheckFileFormatPunctuation.Image = My.Resources.Resources.Punctuation
        Me.TBCheckFileFormatPunctuation.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TBCheckFileFormatPunctuation.Name = "TBCheckFileFormatPunctuation"
        Me.TBCheckFileFormatPunctuation.Size = New System.Drawing.Size(23, 22)
        Me.TBCheckFileFormatPunctuation.Text = " "
        '
        'TBSortOutput
        '
        Me.TBSortOutput.AutoToolTip = False
        Me.TBSortOutput.BackColor = System.Drawing.Color.SpringGreen
        Me.TBSortOutput.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TBSortOutput.Image = My.Resources.Resources.SORTASC
        Me.TBSortOutput.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TBSortOutput.Name = "TBSortOutput"
        Me.TBSortOutput.Size = New System.Drawing.Size(23, 22)
        '
        'TBDisplayErrors
        '
        Me.TBDisplayErrors.BackColor = System.Drawing.Color.SpringGreen
        Me.TBDisplayErrors.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TBDisplayErrors.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TBDisplayErrorsDetailed, Me.TBDisplayErrorsSimple})
        Me.TBDisplayErrors.Image = My.Resources.Resources.Errors
        Me.TBDisplayErrors.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TBDisplayErrors.Name = "TBDisplayErrors"
        Me.TBDisplayErrors.Size = New System.Drawing.Size(29, 22)
        '
        'TBDisplayErrorsDetailed
        '
        Me.TBDisplayErrorsDetailed.Checked = True
        Me.TBDisplayErrorsDetailed.CheckState = System.Windows.Forms.CheckState.Checked
        Me.TBDisplayErrorsDetailed.Name = "TBDisplayErrorsDetailed"
        Me.TBDisplayErrorsDetailed.Size = New System.Drawing.Size(153, 22)
        Me.TBDisplayErrorsDetailed.Text = "Detail Error List"
        '
        'TBDisplayErrorsSimple
        '
        Me.TBDisplayErrorsSimple.Name = "TBDisplayErrorsSimple"
        Me.TBDisplayErrorsSimple.Size = New System.Drawing.Size(153, 22)
        Me.TBDisplayErrorsSimple.Text = "Error Code List"
        '
        'TBOptSeperator
        '
        Me.TBOptSeperator.Name = "TBOptSeperator"
        Me.TBOptSeperator.Padding = New System.Windows.Forms.Padding(10, 0, 10, 0)
        Me.TBOptSeperator.Size = New System.Drawing.Size(6, 25)
        '
        'TBCompType
        '
        Me.TBCompType.AutoToolTip = False
        Me.TBCompType.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TBCompType.Image = My.Resources.Resources.CompType
        Me.TBCompType.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TBCompType.Name = "TBCompType"
        Me.TBCompType.Size = New System.Drawing.Size(23, 22)
        Me.TBCompType.Text = "ToolStripButton1"
        '
        'TBEDWinPart
        '
        Me.TBEDWinPart.AutoToolTip = False
        Me.TBEDWinPart.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TBEDWinPart.Image = My.Resources.Resources.Part
        Me.TBEDWinPart.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TBEDWinPart.Name = "TBEDWinPart"
        Me.TBEDWinPart.Size = New System.Drawing.Size(23, 22)
        Me.TBEDWinPart.Text = "ToolStripButton1"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Padding = New System.Windows.Forms.Padding(10, 0, 10, 0)
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(6, 25)
        '
        'TBConfig
        '
        Me.TBConfig.AutoToolTip = False
        Me.TBConfig.BackColor = System.Drawing.Color.Turquoise
        Me.TBConfig.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TBConfig.Image = My.Resources.Resources.Config
        Me.TBConfig.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TBConfig.Name = "TBConfig"
        Me.TBConfig.Size = New System.Drawing.Size(23, 22)
        Me.TBConfig.Text = "ToolStripButton1"
        Me.TBConfig.ToolTipText = " "
        '
        'TBToolRemoveUnusedParts
        '
        Me.TBToolRemoveUnusedParts.AutoToolTip = False
        Me.TBToolRemoveUnusedParts.BackColor = System.Drawing.Color.Turquoise
        Me.TBToolRemoveUnusedParts.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TBToolRemoveUnusedParts.Image = My.Resources.Resources.RemovePart
        Me.TBToolRemoveUnusedParts.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TBToolRemoveUnusedParts.Name = "TBToolRemoveUnusedParts"
        Me.TBToolRemoveUnusedParts.Size = New System.Drawing.Size(23, 22)
        Me.TBToolRemoveUnusedParts.Text = "Remove Unused Parts"
        '
        'TBToolRemoveEmptyNets
        '
        Me.TBToolRemoveEmptyNets.AutoToolTip = False
        Me.TBToolRemoveEmptyNets.BackColor = System.Drawing.Color.Turquoise
        Me.TBToolRemoveEmptyNets.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TBToolRemoveEmptyNets.Image = My.Resources.Resources.EmptyNets
        Me.TBToolRemoveEmptyNets.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TBToolRemoveEmptyNets.Name = "TBToolRemoveEmptyNets"
        Me.TBToolRemoveEmptyNets.Size = New System.Drawing.Size(23, 22)
        Me.TBToolRemoveEmptyNets.Text = "Remove Empty Nets"
        '
        'TBToolSort
        '
        Me.TBToolSort.AutoToolTip = False
        Me.TBToolSort.BackColor = System.Drawing.Color.Turquoise
        Me.TBToolSort.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TBToolSort.Image = My.Resources.Resources.SORTASC
        Me.TBToolSort.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TBToolSort.Name = "TBToolSort"
        Me.TBToolSort.Size = New System.Drawing.Size(23, 22)
        Me.TBToolSort.Text = "Sort Input"
        '
        'TBCheckForShorts
        '
        Me.TBCheckForShorts.AutoToolTip = False
        Me.TBCheckForShorts.BackColor = System.Drawing.Color.Turquoise
        Me.TBCheckForShorts.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TBCheckForShorts.Image = My.Resources.Resources.Shorts
        Me.TBCheckForShorts.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TBCheckForShorts.Name = "TBCheckForShorts"
        Me.TBCheckForShorts.Size = New System.Drawing.Size(23, 22)
        Me.TBCheckForShorts.Text = "Check For Shorts"
        '
        'TBIllegalCharacters
        '
        Me.TBIllegalCharacters.AutoToolTip = False
        Me.TBIllegalCharacters.BackColor = System.Drawing.Color.Turquoise
        Me.TBIllegalCharacters.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TBIllegalCharacters.Image = My.Resources.Resources.Replace
        Me.TBIllegalCharacters.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TBIllegalCharacters.Name = "TBIllegalCharacters"
        Me.TBIllegalCharacters.Size = New System.Drawing.Size(23, 22)
        Me.TBIllegalCharacters.Text = "ToolStripButton1"
        '
        'TBCompareNetlists
        '
        Me.TBCompareNetlists.AutoToolTip = False
        Me.TBCompareNetlists.BackColor = System.Drawing.Color.Turquoise
        Me.TBCompareNetlists.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TBCompareNetlists.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TBCompare, Me.ToolStripSeparator21, Me.TBNetlist1, Me.TBNetlist2, Me.ToolStripSeparator18, Me.TBClear})
        Me.TBCompareNetlists.Image = My.Resources.Resources.Compare
        Me.TBCompareNetlists.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TBCompareNetlists.Name = "TBCompareNetlists"
        Me.TBCompareNetlists.Size = New System.Drawing.Size(29, 22)
        '
        'TBCompare
        '
        Me.TBCompare.Image = My.Resources.Resources.Compare
        Me.TBCompare.Name = "TBCompare"
        Me.TBCompare.Size = New System.Drawing.Size(169, 22)
        Me.TBCompare.Text = "Compare ..."
        '
        'ToolStripSeparator21
        '
        Me.ToolStripSeparator21.Name = "ToolStripSeparator21"
        Me.ToolStripSeparator21.Size = New System.Drawing.Size(166, 6)
        '
        'TBNetlist1
        '
        Me.TBNetlist1.Image = My.Resources.Resources.LST1White1
        Me.TBNetlist1.Name = "TBNetlist1"
        Me.TBNetlist1.Size = New System.Drawing.Size(169, 22)
        Me.TBNetlist1.Text = "Assign to Netlist 1"
        '
        'TBNetlist2
        '
        Me.TBNetlist2.Image = My.Resources.Resources.LST1White
        Me.TBNetlist2.Name = "TBNetlist2"
        Me.TBNetlist2.Size = New System.Drawing.Size(169, 22)
        Me.TBNetlist2.Text = "Assign to Netlist 2"
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        Me.ToolStripSeparator18.Size = New System.Drawing.Size(166, 6)
        '
        'TBClear
        '
        Me.TBClear.Image = My.Resources.Resources.DELETE
        Me.TBClear.Name = "TBClear"
        Me.TBClear.Size = New System.Drawing.Size(169, 22)
        Me.TBClear.Text = "Clear"
        '
        'TBFind
        '
        Me.TBFind.AutoToolTip = False
        Me.TBFind.BackColor = System.Drawing.Color.Turquoise
        Me.TBFind.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TBFind.Image = My.Resources.Resources.FIND
        Me.TBFind.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TBFind.Name = "TBFind"
        Me.TBFind.Size = New System.Drawing.Size(23, 22)
        Me.TBFind.Text = "Find Item"
        '
        'TBToolSeperator
        '
        Me.TBToolSeperator.Name = "TBToolSeperator"
        Me.TBToolSeperator.Padding = New System.Windows.Forms.Padding(10, 0, 10, 0)
        Me.TBToolSeperator.Size = New System.Drawing.Size(6, 25)
        '
        'TBDisplayErrors2
        '
        Me.TBDisplayErrors2.AutoToolTip = False
        Me.TBDisplayErrors2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TBDisplayErrors2.Image = My.Resources.Resources.Errors
        Me.TBDisplayErrors2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TBDisplayErrors2.Name = "TBDisplayErrors2"
        Me.TBDisplayErrors2.Size = New System.Drawing.Size(23, 22)
        Me.TBDisplayErrors2.Text = "Display Errors"
        '
        'TBStats
        '
        Me.TBStats.AutoToolTip = False
        Me.TBStats.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TBStats.Image = My.Resources.Resources.Sumation
        Me.TBStats.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TBStats.Name = "TBStats"
        Me.TBStats.Size = New System.Drawing.Size(23, 22)
        Me.TBStats.Text = "ToolStripButton1"
        '
        'IL1
        '
        Me.IL1.ImageStream = CType(resources.GetObject("IL1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.IL1.TransparentColor = System.Drawing.Color.Transparent
        Me.IL1.Images.SetKeyName(0, "Accel")
        Me.IL1.Images.SetKeyName(1, "AccelActive")
        Me.IL1.Images.SetKeyName(2, "Algorex")
        Me.IL1.Images.SetKeyName(3, "AlgorexActive")
        Me.IL1.Images.SetKeyName(4, "Allegro")
        Me.IL1.Images.SetKeyName(5, "AllegroActive")
        Me.IL1.Images.SetKeyName(6, "Altium")
        Me.IL1.Images.SetKeyName(7, "AltiumActive")
        Me.IL1.Images.SetKeyName(8, "Applicon")
        Me.IL1.Images.SetKeyName(9, "AppliconActive")
        Me.IL1.Images.SetKeyName(10, "Auto16")
        Me.IL1.Images.SetKeyName(11, "Auto16Not")
        Me.IL1.Images.SetKeyName(12, "AutoTRAX")
        Me.IL1.Images.SetKeyName(13, "AutoTRAXActive")
        Me.IL1.Images.SetKeyName(14, "BAE")
        Me.IL1.Images.SetKeyName(15, "BAEActive")
        Me.IL1.Images.SetKeyName(16, "Berkeley")
        Me.IL1.Images.SetKeyName(17, "BerkeleyActive")
        Me.IL1.Images.SetKeyName(18, "BoardMaker")
        Me.IL1.Images.SetKeyName(19, "BoardMakerActive")
        Me.IL1.Images.SetKeyName(20, "BSch")
        Me.IL1.Images.SetKeyName(21, "BSchActive")
        Me.IL1.Images.SetKeyName(22, "CADint")
        Me.IL1.Images.SetKeyName(23, "CADintActive")
        Me.IL1.Images.SetKeyName(24, "Cadlus")
        Me.IL1.Images.SetKeyName(25, "CadlusActive")
        Me.IL1.Images.SetKeyName(26, "Cadnetix")
        Me.IL1.Images.SetKeyName(27, "CadnetixActive")
        Me.IL1.Images.SetKeyName(28, "CadStar")
        Me.IL1.Images.SetKeyName(29, "CadStarActive")
        Me.IL1.Images.SetKeyName(30, "Cadvance")
        Me.IL1.Images.SetKeyName(31, "CadvanceActive")
        Me.IL1.Images.SetKeyName(32, "Calay")
        Me.IL1.Images.SetKeyName(33, "CalayActive")
        Me.IL1.Images.SetKeyName(34, "Case")
        Me.IL1.Images.SetKeyName(35, "CaseActive")
        Me.IL1.Images.SetKeyName(36, "CIRCAD")
        Me.IL1.Images.SetKeyName(37, "CIRCADActive")
        Me.IL1.Images.SetKeyName(38, "CirCADianDesigner")
        Me.IL1.Images.SetKeyName(39, "CirCADianDesignerActive")
        Me.IL1.Images.SetKeyName(40, "Compare")
        Me.IL1.Images.SetKeyName(41, "CompareActive")
        Me.IL1.Images.SetKeyName(42, "CompType")
        Me.IL1.Images.SetKeyName(43, "CompTypeActive")
        Me.IL1.Images.SetKeyName(44, "ComputerVision")
        Me.IL1.Images.SetKeyName(45, "ComputerVisionActive")
        Me.IL1.Images.SetKeyName(46, "CSiEDA")
        Me.IL1.Images.SetKeyName(47, "CSiEDAActive")
        Me.IL1.Images.SetKeyName(48, "D2CAD")
        Me.IL1.Images.SetKeyName(49, "D2CADActive")
        Me.IL1.Images.SetKeyName(50, "Dash")
        Me.IL1.Images.SetKeyName(51, "DashActive")
        Me.IL1.Images.SetKeyName(52, "DesignSpark")
        Me.IL1.Images.SetKeyName(53, "DesignSparkActive")
        Me.IL1.Images.SetKeyName(54, "DKMagic")
        Me.IL1.Images.SetKeyName(55, "DKMagicActive")
        Me.IL1.Images.SetKeyName(56, "Douglas")
        Me.IL1.Images.SetKeyName(57, "DouglasActive")
        Me.IL1.Images.SetKeyName(58, "DraftsManEE")
        Me.IL1.Images.SetKeyName(59, "DraftsManEEActive")
        Me.IL1.Images.SetKeyName(60, "Eagle")
        Me.IL1.Images.SetKeyName(61, "EagleActive")
        Me.IL1.Images.SetKeyName(62, "EasyPC")
        Me.IL1.Images.SetKeyName(63, "EasyPCActive")
        Me.IL1.Images.SetKeyName(64, "ECAD")
        Me.IL1.Images.SetKeyName(65, "ECADActive")
        Me.IL1.Images.SetKeyName(66, "EDWin")
        Me.IL1.Images.SetKeyName(67, "EDWinActive")
        Me.IL1.Images.SetKeyName(68, "EEDesigner")
        Me.IL1.Images.SetKeyName(69, "EEDesignerActive")
        Me.IL1.Images.SetKeyName(70, "EmptyNets")
        Me.IL1.Images.SetKeyName(71, "EmptyNetsActive")
        Me.IL1.Images.SetKeyName(72, "Errors")
        Me.IL1.Images.SetKeyName(73, "ErrorsActive")
        Me.IL1.Images.SetKeyName(74, "ExpressPCB")
        Me.IL1.Images.SetKeyName(75, "ExpressPCBActive")
        Me.IL1.Images.SetKeyName(76, "FreePCB")
        Me.IL1.Images.SetKeyName(77, "FreePCBActive")
        Me.IL1.Images.SetKeyName(78, "Fritzing")
        Me.IL1.Images.SetKeyName(79, "FritzingActive")
        Me.IL1.Images.SetKeyName(80, "FutureNet")
        Me.IL1.Images.SetKeyName(81, "FutureNetActive")
        Me.IL1.Images.SetKeyName(82, "gEDA")
        Me.IL1.Images.SetKeyName(83, "gEDAActive")
        Me.IL1.Images.SetKeyName(84, "GenericPCB")
        Me.IL1.Images.SetKeyName(85, "GenericPCBActive")
        Me.IL1.Images.SetKeyName(86, "HELP2")
        Me.IL1.Images.SetKeyName(87, "HELP2Active")
        Me.IL1.Images.SetKeyName(88, "Intergraph")
        Me.IL1.Images.SetKeyName(89, "IntergraphActive")
        Me.IL1.Images.SetKeyName(90, "JumboCAD")
        Me.IL1.Images.SetKeyName(91, "JumboCADActive")
        Me.IL1.Images.SetKeyName(92, "KiCad")
        Me.IL1.Images.SetKeyName(93, "KiCadActive")
        Me.IL1.Images.SetKeyName(94, "Layo1PCB")
        Me.IL1.Images.SetKeyName(95, "Layo1PCBActive")
        Me.IL1.Images.SetKeyName(96, "LST1White")
        Me.IL1.Images.SetKeyName(97, "LST1Yellow")
        Me.IL1.Images.SetKeyName(98, "McCAD")
        Me.IL1.Images.SetKeyName(99, "McCADActive")
        Me.IL1.Images.SetKeyName(100, "Mentor")
        Me.IL1.Images.SetKeyName(101, "MentorActive")
        Me.IL1.Images.SetKeyName(102, "Misc")
        Me.IL1.Images.SetKeyName(103, "MiscActive")
        Me.IL1.Images.SetKeyName(104, "MM")
        Me.IL1.Images.SetKeyName(105, "MMActive")
        Me.IL1.Images.SetKeyName(106, "MultiWire")
        Me.IL1.Images.SetKeyName(107, "MultiWireActive")
        Me.IL1.Images.SetKeyName(108, "NetList")
        Me.IL1.Images.SetKeyName(109, "Nets")
        Me.IL1.Images.SetKeyName(110, "NetsActive")
        Me.IL1.Images.SetKeyName(111, "Options")
        Me.IL1.Images.SetKeyName(112, "OptionsActive")
        Me.IL1.Images.SetKeyName(113, "OrCAD")
        Me.IL1.Images.SetKeyName(114, "OrCADActive")
        Me.IL1.Images.SetKeyName(115, "Osmond")
        Me.IL1.Images.SetKeyName(116, "OsmondActive")
        Me.IL1.Images.SetKeyName(117, "OutputFormat")
        Me.IL1.Images.SetKeyName(118, "Pad2Pad")
        Me.IL1.Images.SetKeyName(119, "Pad2PadActive")
        Me.IL1.Images.SetKeyName(120, "Pads")
        Me.IL1.Images.SetKeyName(121, "PadsActive")
        Me.IL1.Images.SetKeyName(122, "Part")
        Me.IL1.Images.SetKeyName(123, "PartActive")
        Me.IL1.Images.SetKeyName(124, "PartList")
        Me.IL1.Images.SetKeyName(125, "PCad")
        Me.IL1.Images.SetKeyName(126, "PCadActive")
        Me.IL1.Images.SetKeyName(127, "PCB123")
        Me.IL1.Images.SetKeyName(128, "PCB123Active")
        Me.IL1.Images.SetKeyName(129, "PCBArtist")
        Me.IL1.Images.SetKeyName(130, "PCBArtistActive")
        Me.IL1.Images.SetKeyName(131, "PCBElegance")
        Me.IL1.Images.SetKeyName(132, "PCBEleganceActive")
        Me.IL1.Images.SetKeyName(133, "PCBInvestigator")
        Me.IL1.Images.SetKeyName(134, "PCBInvestigatorActive")
        Me.IL1.Images.SetKeyName(135, "ProCAD")
        Me.IL1.Images.SetKeyName(136, "ProCADActive")
        Me.IL1.Images.SetKeyName(137, "Process")
        Me.IL1.Images.SetKeyName(138, "ProcessActive")
        Me.IL1.Images.SetKeyName(139, "Project")
        Me.IL1.Images.SetKeyName(140, "ProjectActive")
        Me.IL1.Images.SetKeyName(141, "ProfiCAD")
        Me.IL1.Images.SetKeyName(142, "ProfiCADActive")
        Me.IL1.Images.SetKeyName(143, "Protel")
        Me.IL1.Images.SetKeyName(144, "ProtelActive")
        Me.IL1.Images.SetKeyName(145, "Pulsonix")
        Me.IL1.Images.SetKeyName(146, "PulsonixActive")
        Me.IL1.Images.SetKeyName(147, "Punctuation")
        Me.IL1.Images.SetKeyName(148, "PunctuationActive")
        Me.IL1.Images.SetKeyName(149, "RealPCB")
        Me.IL1.Images.SetKeyName(150, "RealPCBActive")
        Me.IL1.Images.SetKeyName(151, "RemovePartActive")
        Me.IL1.Images.SetKeyName(152, "RemovePart")
        Me.IL1.Images.SetKeyName(153, "Replace")
        Me.IL1.Images.SetKeyName(154, "ReplaceActive")
        Me.IL1.Images.SetKeyName(155, "SAVE")
        Me.IL1.Images.SetKeyName(156, "SAVEActive")
        Me.IL1.Images.SetKeyName(157, "SAVERed")
        Me.IL1.Images.SetKeyName(158, "Scicards")
        Me.IL1.Images.SetKeyName(159, "ScicardsActive")
        Me.IL1.Images.SetKeyName(160, "Script")
        Me.IL1.Images.SetKeyName(161, "ScriptActive")
        Me.IL1.Images.SetKeyName(162, "SNN")
        Me.IL1.Images.SetKeyName(163, "SNNActive")
        Me.IL1.Images.SetKeyName(164, "SORTASC")
        Me.IL1.Images.SetKeyName(165, "SORTASCActive")
        Me.IL1.Images.SetKeyName(166, "Tango")
        Me.IL1.Images.SetKeyName(167, "TangoActive")
        Me.IL1.Images.SetKeyName(168, "Target")
        Me.IL1.Images.SetKeyName(169, "TargetActive")
        Me.IL1.Images.SetKeyName(170, "Telesis")
        Me.IL1.Images.SetKeyName(171, "TelesisActive")
        Me.IL1.Images.SetKeyName(172, "TinyCAD")
        Me.IL1.Images.SetKeyName(173, "TinyCADActive")
        Me.IL1.Images.SetKeyName(174, "Toolbar")
        Me.IL1.Images.SetKeyName(175, "ToolbarActive")
        Me.IL1.Images.SetKeyName(176, "Tools")
        Me.IL1.Images.SetKeyName(177, "ToolsActive")
        Me.IL1.Images.SetKeyName(178, "Ultiboard")
        Me.IL1.Images.SetKeyName(179, "UltiboardActive")
        Me.IL1.Images.SetKeyName(180, "Ultimate")
        Me.IL1.Images.SetKeyName(181, "UltimateActive")
        Me.IL1.Images.SetKeyName(182, "Vectron")
        Me.IL1.Images.SetKeyName(183, "VectronActive")
        Me.IL1.Images.SetKeyName(184, "VeeCAD")
        Me.IL1.Images.SetKeyName(185, "VeeCADActive")
        Me.IL1.Images.SetKeyName(186, "ViewLogic")
        Me.IL1.Images.SetKeyName(187, "ViewLogicActive")
        Me.IL1.Images.SetKeyName(188, "Vutrax")
        Me.IL1.Images.SetKeyName(189, "VutraxActive")
        Me.IL1.Images.SetKeyName(190, "WinQcad")
        Me.IL1.Images.SetKeyName(191, "WinQcadActive")
        Me.IL1.Images.SetKeyName(192, "XLDesigner")
        Me.IL1.Images.SetKeyName(193, "XLDesignerActive")
        Me.IL1.Images.SetKeyName(194, "ZenitPCB")
        Me.IL1.Images.SetKeyName(195, "ZenitPCBActive")
        '
        'TTip
        '
        Me.TTip.ShowAlways = True
        '
        'Tic
        '
        Me.Tic.Interval = 1
        '
        'Stats
        '
        Me.Stats.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Txt})
        Me.Stats.Location = New System.Drawing.Point(0, 291)
        Me.Stats.Name = "Stats"
        Me.Stats.Size = New System.Drawing.Size(775, 22)
        Me.Stats.TabIndex = 4
        Me.Stats.Text = "StatusStrip1"
        '
        'Txt
        '
        Me.Txt.Name = "Txt"
        Me.Txt.Size = New System.Drawing.Size(121, 17)
        Me.Txt.Text = "ToolStripStatusLabel1"
        '
        'DataSet1
        '
        Me.DataSet1.DataSetName = "NewDataSet"
        Me.DataSet1.Tables.AddRange(New System.Data.DataTable() {Me.DSParts, Me.DSNets})
        '
        'DSParts
        '
        Me.DSParts.Columns.AddRange(New System.Data.DataColumn() {Me.DataColumn1, Me.DataColumn2, Me.DataColumn3, Me.DataColumn4, Me.DataColumn5, Me.DataColumn6, Me.DataColumn7})
        Me.DSParts.TableName = "DSParts"
        '
        'DataColumn1
        '
        Me.DataColumn1.ColumnName = "Component"
        '
        'DataColumn2
        '
        Me.DataColumn2.ColumnName = "CompType"
        '
        'DataColumn3
        '
        Me.DataColumn3.ColumnName = "Part"
        '
        'DataColumn4
        '
        Me.DataColumn4.ColumnName = "Pkg / Symbol"
        '
        'DataColumn5
        '
        Me.DataColumn5.ColumnName = "Value"
        '
        'DataColumn6
        '
        Me.DataColumn6.ColumnName = "Library"
        '
        'DataColumn7
        '
        Me.DataColumn7.ColumnName = "EDWinPart"
        '
        'DSNets
        '
        Me.DSNets.Columns.AddRange(New System.Data.DataColumn() {Me.DataColumn8, Me.DataColumn9, Me.DataColumn10, Me.DataColumn11})
        Me.DSNets.TableName = "DSNets"
        '
        'DataColumn8
        '
        Me.DataColumn8.ColumnName = "Net"
        '
        'DataColumn9
        '
        Me.DataColumn9.ColumnName = "Component"
        '
        'DataColumn10
        '
        Me.DataColumn10.ColumnName = "Pin"
        '
        'DataColumn11
        '
        Me.DataColumn11.ColumnName = "AltPin"
        '
        'NetMenu
        '
        Me.NetMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DoNetRename, Me.DoDeleteNet, Me.DoDeleteEmptyNets})
        Me.NetMenu.Name = "NetMenu"
        Me.NetMenu.Size = New System.Drawing.Size(172, 70)
        '
        'DoNetRename
        '
        Me.DoNetRename.Image = My.Resources.Resources.Rename
        Me.DoNetRename.Name = "DoNetRename"
        Me.DoNetRename.Size = New System.Drawing.Size(171, 22)
        Me.DoNetRename.Text = "Rename Net"
        '
        'DoDeleteNet
        '
        Me.DoDeleteNet.Image = My.Resources.Resources.DELETE
        Me.DoDeleteNet.Name = "DoDeleteNet"
        Me.DoDeleteNet.Size = New System.Drawing.Size(171, 22)
        Me.DoDeleteNet.Text = "Delete Net"
        '
        'DoDeleteEmptyNets
        '
        Me.DoDeleteEmptyNets.Image = My.Resources.Resources.EmptyNets
        Me.DoDeleteEmptyNets.Name = "DoDeleteEmptyNets"
        Me.DoDeleteEmptyNets.Size = New System.Drawing.Size(171, 22)
        Me.DoDeleteEmptyNets.Text = "Delete Empty Nets"
        '
        'NulMenu
        '
        Me.NulMenu.Name = "NulMenu"
        Me.NulMenu.Size = New System.Drawing.Size(61, 4)
        '
        'PartsMenu2
        '
        Me.PartsMenu2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DoAddModifyPartName, Me.DoRemoveUnusedParts2})
        Me.PartsMenu2.Name = "PartsMenu2"
        Me.PartsMenu2.Size = New System.Drawing.Size(211, 48)
        '
        'DoAddModifyPartName
        '
        Me.DoAddModifyPartName.Image = My.Resources.Resources.Edit
        Me.DoAddModifyPartName.Name = "DoAddModifyPartName"
        Me.DoAddModifyPartName.Size = New System.Drawing.Size(210, 22)
        Me.DoAddModifyPartName.Text = "Add or Modify Part Name"
        '
        'DoRemoveUnusedParts2
        '
        Me.DoRemoveUnusedParts2.Image = My.Resources.Resources.RemovePart
        Me.DoRemoveUnusedParts2.Name = "DoRemoveUnusedParts2"
        Me.DoRemoveUnusedParts2.Size = New System.Drawing.Size(210, 22)
        Me.DoRemoveUnusedParts2.Text = "Remove Unused Parts"
        '
        'GotoLineNumber
        '
        Me.GotoLineNumber.Location = New System.Drawing.Point(468, 24)
        Me.GotoLineNumber.Name = "GotoLineNumber"
        Me.GotoLineNumber.Size = New System.Drawing.Size(100, 20)
        Me.GotoLineNumber.TabIndex = 5
        Me.GotoLineNumber.TabStop = False
        '
        'PartsMenu3
        '
        Me.PartsMenu3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DoRemoveUnusedParts3, Me.ToolStripSeparator26, Me.DoMenu3CopyTo, Me.DoMenu3MoveTo, Me.Menu3Sep, Me.DoMenu3AutoGenXref, Me.ToolStripSeparator32, Me.DoXrefMenu3CreateList})
        Me.PartsMenu3.Name = "PartsMenu3"
        Me.PartsMenu3.Size = New System.Drawing.Size(190, 132)
        '
        'DoRemoveUnusedParts3
        '
        Me.DoRemoveUnusedParts3.Image = My.Resources.Resources.RemovePart
        Me.DoRemoveUnusedParts3.Name = "DoRemoveUnusedParts3"
        Me.DoRemoveUnusedParts3.Size = New System.Drawing.Size(189, 22)
        Me.DoRemoveUnusedParts3.Text = "Remove Unused Parts"
        '
        'ToolStripSeparator26
        '
        Me.ToolStripSeparator26.Name = "ToolStripSeparator26"
        Me.ToolStripSeparator26.Size = New System.Drawing.Size(186, 6)
        '
        'DoMenu3CopyTo
        '
        Me.DoMenu3CopyTo.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DoMenu3CopyPart, Me.DoMenu3CopyPkg, Me.DoMenu3CopyLib})
        Me.DoMenu3CopyTo.Image = My.Resources.Resources.COPY
        Me.DoMenu3CopyTo.Name = "DoMenu3CopyTo"
        Me.DoMenu3CopyTo.Size = New System.Drawing.Size(189, 22)
        Me.DoMenu3CopyTo.Text = "Copy"
        '
        'DoMenu3CopyPart
        '
        Me.DoMenu3CopyPart.Image = My.Resources.Resources.COPY
        Me.DoMenu3CopyPart.Name = "DoMenu3CopyPart"
        Me.DoMenu3CopyPart.Size = New System.Drawing.Size(183, 22)
        Me.DoMenu3CopyPart.Text = "ToolStripMenuItem3"
        '
        'DoMenu3CopyPkg
        '
        Me.DoMenu3CopyPkg.Image = My.Resources.Resources.COPY
        Me.DoMenu3CopyPkg.Name = "DoMenu3CopyPkg"
        Me.DoMenu3CopyPkg.Size = New System.Drawing.Size(183, 22)
        Me.DoMenu3CopyPkg.Text = "ToolStripMenuItem4"
        '
        'DoMenu3CopyLib
        '
        Me.DoMenu3CopyLib.Image = My.Resources.Resources.COPY
        Me.DoMenu3CopyLib.Name = "DoMenu3CopyLib"
        Me.DoMenu3CopyLib.Size = New System.Drawing.Size(183, 22)
        Me.DoMenu3CopyLib.Text = "ToolStripMenuItem5"
        '
        'DoMenu3MoveTo
        '
        Me.DoMenu3MoveTo.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DoMenu3MovePart, Me.DoMenu3MovePkg, Me.DoMenu3MoveLib})
        Me.DoMenu3MoveTo.Image = My.Resources.Resources.ARW08RT
        Me.DoMenu3MoveTo.Name = "DoMenu3MoveTo"
        Me.DoMenu3MoveTo.Size = New System.Drawing.Size(189, 22)
        Me.DoMenu3MoveTo.Text = "Move"
        '
        'DoMenu3MovePart
        '
        Me.DoMenu3MovePart.Image = My.Resources.Resources.ARW08RT
        Me.DoMenu3MovePart.Name = "DoMenu3MovePart"
        Me.DoMenu3MovePart.Size = New System.Drawing.Size(183, 22)
        Me.DoMenu3MovePart.Text = "ToolStripMenuItem3"
        '
        'DoMenu3MovePkg
        '
        Me.DoMenu3MovePkg.Image = My.Resources.Resources.ARW08RT
        Me.DoMenu3MovePkg.Name = "DoMenu3MovePkg"
        Me.DoMenu3MovePkg.Size = New System.Drawing.Size(183, 22)
        Me.DoMenu3MovePkg.Text = "ToolStripMenuItem4"
        '
        'DoMenu3MoveLib
        '
        Me.DoMenu3MoveLib.Image = My.Resources.Resources.ARW08RT
        Me.DoMenu3MoveLib.Name = "DoMenu3MoveLib"
        Me.DoMenu3MoveLib.Size = New System.Drawing.Size(183, 22)
        Me.DoMenu3MoveLib.Text = "ToolStripMenuItem5"
        '
        'Menu3Sep
        '
        Me.Menu3Sep.Name = "Menu3Sep"
        Me.Menu3Sep.Size = New System.Drawing.Size(186, 6)
        '
        'DoMenu3AutoGenXref
        '
        Me.DoMenu3AutoGenXref.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DoMenu3GenXrefPart, Me.DoMenu3GenXrefPkg, Me.DoMenu3GenXrefLib, Me.DoMenu3GenXrefVal})
        Me.DoMenu3AutoGenXref.Image = My.Resources.Resources.Auto16
        Me.DoMenu3AutoGenXref.Name = "DoMenu3AutoGenXref"
        Me.DoMenu3AutoGenXref.Size = New System.Drawing.Size(189, 22)
        Me.DoMenu3AutoGenXref.Text = "Auto Generate Xref."
        '
        'DoMenu3GenXrefPart
        '
        Me.DoMenu3GenXrefPart.Image = My.Resources.Resources.Auto16
        Me.DoMenu3GenXrefPart.Name = "DoMenu3GenXrefPart"
        Me.DoMenu3GenXrefPart.Size = New System.Drawing.Size(128, 22)
        Me.DoMenu3GenXrefPart.Text = "Using Part"
        '
        'DoMenu3GenXrefPkg
        '
        Me.DoMenu3GenXrefPkg.Image = My.Resources.Resources.Auto16
        Me.DoMenu3GenXrefPkg.Name = "DoMenu3GenXrefPkg"
        Me.DoMenu3GenXrefPkg.Size = New System.Drawing.Size(128, 22)
        Me.DoMenu3GenXrefPkg.Text = "Using Pkg"
        '
        'DoMenu3GenXrefLib
        '
        Me.DoMenu3GenXrefLib.Image = My.Resources.Resources.Auto16
        Me.DoMenu3GenXrefLib.Name = "DoMenu3GenXrefLib"
        Me.DoMenu3GenXrefLib.Size = New System.Drawing.Size(128, 22)
        Me.DoMenu3GenXrefLib.Text = "Using Lib"
        '
        'DoMenu3GenXrefVal
        '
        Me.DoMenu3GenXrefVal.Image = My.Resources.Resources.Auto16
        Me.DoMenu3GenXrefVal.Name = "DoMenu3GenXrefVal"
        Me.DoMenu3GenXrefVal.Size = New System.Drawing.Size(128, 22)
        Me.DoMenu3GenXrefVal.Text = "Using Val"
        '
        'ToolStripSeparator32
        '
        Me.ToolStripSeparator32.Name = "ToolStripSeparator32"
        Me.ToolStripSeparator32.Size = New System.Drawing.Size(186, 6)
        '
        'DoXrefMenu3CreateList
        '
        Me.DoXrefMenu3CreateList.Image = My.Resources.Resources.LST1White
        Me.DoXrefMenu3CreateList.Name = "DoXrefMenu3CreateList"
        Me.DoXrefMenu3CreateList.Size = New System.Drawing.Size(189, 22)
        Me.DoXrefMenu3CreateList.Text = "Create XrefList file"
        '
        'DoClearAllIC
        '
        Me.DoClearAllIC.Name = "DoClearAllIC"
        Me.DoClearAllIC.Size = New System.Drawing.Size(160, 22)
        Me.DoClearAllIC.Text = "Clear All"
        '
        'CMDtxt
        '
        Me.CMDtxt.Location = New System.Drawing.Point(565, 193)
        Me.CMDtxt.Name = "CMDtxt"
        Me.CMDtxt.Size = New System.Drawing.Size(100, 20)
        Me.CMDtxt.TabIndex = 7
        '
        'Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(775, 313)
        Me.Controls.Add(Me.CMDtxt)
        Me.Controls.Add(Me.Stats)
        Me.Controls.Add(Me.TB)
        Me.Controls.Add(Me.T)
        Me.Controls.Add(Me.SST)
        Me.Controls.Add(Me.MMenu)
        Me.Controls.Add(Me.GotoLineNumber)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MMenu
        Me.MinimumSize = New System.Drawing.Size(500, 300)
        Me.Name = "Main"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Brightfield Labs -Quellmark - Wire List Translator"
        Me.MMenu.ResumeLayout(False)
        Me.MMenu.PerformLayout()
        Me.SST.ResumeLayout(False)
        Me.SSTInputNet.ResumeLayout(False)
        Me.InNetMenu.ResumeLayout(False)
        Me.SSTParList.ResumeLayout(False)
        CType(Me.PL, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PartsMenu.ResumeLayout(False)
        Me.SSTInNet.ResumeLayout(False)
        CType(Me.NL, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSTXref.ResumeLayout(False)
        CType(Me.XL, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XrefMenu.ResumeLayout(False)
        Me.SSTOutNet.ResumeLayout(False)
        Me.OutMenu.ResumeLayout(False)
        Me.TB.ResumeLayout(False)
        Me.TB.PerformLayout()
        Me.Stats.ResumeLayout(False)
        Me.Stats.PerformLayout()
        CType(Me.DataSet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DSParts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DSNets, System.ComponentModel.ISupportInitialize).EndInit()
        Me.NetMenu.ResumeLayout(False)
        Me.PartsMenu2.ResumeLayout(False)
        Me.PartsMenu3.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region ' Windows Form Designer generated code

    Friend WithEvents TBAutoRegenOnEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents TBAutoSaveXrefChanges As System.Windows.Forms.ToolStripButton
    Friend WithEvents DoProject1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoProject2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoProject3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoProject4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DoDisplayToolTips As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TBDisplayToolTips As System.Windows.Forms.ToolStripButton
    Friend WithEvents TBLoadLast As System.Windows.Forms.ToolStripButton
    Friend WithEvents DoLoadLast As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TTip As System.Windows.Forms.ToolTip
    Friend WithEvents TBPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents DoManageLicense As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DoContact As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TBEDWinPart As System.Windows.Forms.ToolStripButton
    Friend WithEvents DoEDWinPart As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TBOptSeperator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TBCompType As System.Windows.Forms.ToolStripButton
    Friend WithEvents DoCompType As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Tic As System.Windows.Forms.Timer
    Friend WithEvents Stats As System.Windows.Forms.StatusStrip
    Friend WithEvents Txt As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TBStats As System.Windows.Forms.ToolStripButton
    Friend WithEvents DataSet1 As System.Data.DataSet
    Friend WithEvents DSParts As System.Data.DataTable
    Friend WithEvents DataColumn1 As System.Data.DataColumn
    Friend WithEvents DataColumn2 As System.Data.DataColumn
    Friend WithEvents DataColumn3 As System.Data.DataColumn
    Friend WithEvents DataColumn4 As System.Data.DataColumn
    Friend WithEvents DataColumn5 As System.Data.DataColumn
    Friend WithEvents DataColumn6 As System.Data.DataColumn
    Friend WithEvents DataColumn7 As System.Data.DataColumn
    Friend WithEvents DSNets As System.Data.DataTable
    Friend WithEvents DataColumn8 As System.Data.DataColumn
    Friend WithEvents DataColumn9 As System.Data.DataColumn
    Friend WithEvents DataColumn10 As System.Data.DataColumn
    Friend WithEvents DataColumn11 As System.Data.DataColumn
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TBConfig As System.Windows.Forms.ToolStripButton
    Friend WithEvents DoOutputFormat As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TBOF As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SSTOutPart As System.Windows.Forms.TabPage
    Friend WithEvents TBOpen As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents TBEmptyNets As System.Windows.Forms.ToolStripButton
    Friend WithEvents DoEmptyNets As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NetMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DoNetRename As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoDeleteNet As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoDeleteEmptyNets As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoFieFormatRequest As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SSTInputNet As System.Windows.Forms.TabPage

    Friend WithEvents ToolStripSeparator22 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DoRemoveUnusedParts As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PartsMenu3 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DoRemoveUnusedParts3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoRemoveUnusedParts2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoTools As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoToolRemoveUnusedParts As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoToolRemoveEmptyNets As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator19 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DoInputOutputFormatList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoResetTabs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DoListSingleNodeNets As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TBListSingleNodeNets As System.Windows.Forms.ToolStripButton
    Friend WithEvents DoCheckForShorts As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TBCheckForShorts As System.Windows.Forms.ToolStripButton
    Friend WithEvents DoDisplayErrorsDetailed As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoDisplayErrorsSimple As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TBToolRemoveUnusedParts As System.Windows.Forms.ToolStripButton
    Friend WithEvents TBToolRemoveEmptyNets As System.Windows.Forms.ToolStripButton
    Friend WithEvents DoView As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoViewToolbar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoViewToolbarOptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoViewToolbarTools As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TBDisplayErrors2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DoDisplayErrors2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoStats As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoCompareNetlists As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoResetDefaults As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoSortOutput As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TBSortOutput As System.Windows.Forms.ToolStripButton
    Friend WithEvents DoAutoDetectFileFormat As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TBToolSort As System.Windows.Forms.ToolStripButton
    Friend WithEvents DoToolSort As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TBAutoDetectFileFormat As System.Windows.Forms.ToolStripButton
    Friend WithEvents C1 As DataGridViewTextBoxColumn
    Friend WithEvents C2 As DataGridViewTextBoxColumn
    Friend WithEvents C3 As DataGridViewTextBoxColumn
    Friend WithEvents C4 As DataGridViewTextBoxColumn
    Friend WithEvents C5 As DataGridViewTextBoxColumn
    Friend WithEvents C6 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn8 As DataGridViewTextBoxColumn
    Friend WithEvents Column1 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As DataGridViewTextBoxColumn

    Friend WithEvents DoNetlist1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoNetlist2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TBCompareNetlists As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents TBNetlist1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TBNetlist2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DoClear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator18 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TBClear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TBCompare As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator21 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DoCompare As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator23 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DoImportCSVFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator24 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DoExportCSVFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoClearAllIC As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoIllegalCharacters As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TBIllegalCharacters As System.Windows.Forms.ToolStripButton
    Friend WithEvents CMDtxt As System.Windows.Forms.TextBox
    Friend WithEvents ToolStripSeparator25 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DoRunScript As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator26 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DoMenu3CopyTo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoMenu3MoveTo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoFind As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TBFind As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator28 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DoMenuCopyTo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoMenuMoveTo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoCopyMenuPartTo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoCopyMenuPkgTo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoCopyMenuLibTo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoMoveMenuPartTo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoMoveMenuPkgTo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoMoveMenuLibTo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoMenu3CopyPart As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoMenu3CopyPkg As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoMenu3CopyLib As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoMenu3MovePart As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoMenu3MovePkg As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoMenu3MoveLib As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu3Sep As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DoMenu3AutoGenXref As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoMenu3GenXrefPart As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoMenu3GenXrefPkg As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoMenu3GenXrefLib As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoMenu3GenXrefVal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents XrefMenu As ContextMenuStrip

End Class

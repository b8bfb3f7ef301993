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
End Class

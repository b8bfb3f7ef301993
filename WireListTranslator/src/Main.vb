' Declares the controls and a few state fields of a Windows Forms window, marked as designer
' generated. Each control is a Friend WithEvents field, so handlers can bind to it with a Handles
' clause and Visual Basic moves those bindings to whatever instance the field is later given.
' Nothing is created at declaration except OutPart, which is built along with the form instance.
' Two rich text boxes, a text box, several context menu strips and many tool-strip items make up
' the declared controls. The Boolean, array and string fields keep their language defaults until
' some code assigns them.
Imports WireListTranslator.General
Imports LongMessage
Imports WireListTranslator.WTFunctions
Imports Microsoft.VisualBasic.ErrObject
Imports System.Drawing.Printing
Imports System.Threading
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Main
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Rich text box field that is Nothing until assigned, like every WithEvents field here; giving
    ''' it a new instance detaches Handles-bound handlers from the old one and attaches them to the
    ''' new one.
    ''' </summary>
    Friend WithEvents InNet As System.Windows.Forms.RichTextBox
    ''' <summary>
    ''' First of four ContextMenuStrip fields; the ToolStripMenuItem and ToolStripSeparator fields
    ''' around them are independent fields, and which strip shows an item is set by adding it to
    ''' that strip's Items, not by the order of these declarations.
    ''' </summary>
    Friend WithEvents InNetMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DoRestoreInNet As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoSaveInNet As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoSaveAsInNet As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator17 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DoRemoveLineNumbers As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoAddLineNumbers As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator16 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DoReOpenInNet As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DoCutTxt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoCopyTxt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoPasteTxt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoUndoTxt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoRedoTxt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DoDeleteTxt As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A second RichTextBox, separate from InNet; both share the same type, so anything done to one
    ''' leaves the other's text and selection as they were.
    ''' </summary>
    Friend WithEvents TmpRTB As System.Windows.Forms.RichTextBox
    Friend WithEvents TBToolSeperator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PartsMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DoModifyComponentInformation As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoRenumberComponents As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoModifyComponentTypeToInstance As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NulMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripSeparator20 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PartsMenu2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DoAddModifyPartName As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoGotoLine As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A plain TextBox rather than a tool-strip item, so it is part of the form's control
    ''' collection, and its Text is a string that holds no number until parsed.
    ''' </summary>
    Friend WithEvents GotoLineNumber As System.Windows.Forms.TextBox
    Friend WithEvents TBUndo As System.Windows.Forms.ToolStripButton
    Friend WithEvents TBRedo As System.Windows.Forms.ToolStripButton
    Friend WithEvents UDRDSep As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DoPartOrNet As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoPartOrNetSep As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' The only ToolStripDropDownButton declared here; the two menu items that follow are of the
    ''' kind such a button lists in its DropDownItems.
    ''' </summary>
    Friend WithEvents TBDisplayErrors As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents TBDisplayErrorsDetailed As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TBDisplayErrorsSimple As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoDisplayErrors As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OutMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DoRemoveOutLineNumbers As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoAddOutLineNumbers As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoGotoOutLineNumber As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoCheckFileFormatPunctuation As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TBCheckFileFormatPunctuation As System.Windows.Forms.ToolStripButton
    Friend WithEvents TBRemoveParts As System.Windows.Forms.ToolStripButton
    Friend WithEvents DoRemoveParts As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoXrefMenuPart As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoXrefMenuPkg As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoXrefMenuLib As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoMenuAutoGenXref As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator27 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DoMenuGenXRefPart As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoMenuGenXRefPkg As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoMenuGenXRefLib As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoMenuGenXRefVal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator29 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DoXrefMenuLoadList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator31 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DoXrefMenuCreateList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoXrefMenu3CreateList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator32 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DoXrefCreateList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator33 As System.Windows.Forms.ToolStripSeparator

    ''' <summary>
    ''' Defaults to False, so the form starts in the unlicensed state until code sets it to True.
    ''' </summary>
    Public Licensed As Boolean ' Is the product fully licensed
    ''' <summary>
    ''' OutPart is a plain Public field, not WithEvents. A Handles clause cannot bind to it, so any
    ''' events it raises must be wired with AddHandler (AddTab5 does, when it puts the box on its
    ''' tab).
    ''' </summary>
    Public OutPart As New RichTextBox

    ''' <summary>
    ''' Public Boolean that defaults to False; being Public, any code holding the form instance can
    ''' read or change it.
    ''' </summary>
    Public IsExe As Boolean
    ''' <summary>
    ''' Declared without bounds, so the array is Nothing, not empty, until ReDim or assignment;
    ''' reading Length or indexing it before then throws a NullReferenceException.
    ''' </summary>
    Public UsedPins() As UsedPin
    ''' <summary>
    ''' Private, so only code of this class reads or writes it; as a String field it starts as
    ''' Nothing.
    ''' </summary>
    Private formatImp As String

End Class

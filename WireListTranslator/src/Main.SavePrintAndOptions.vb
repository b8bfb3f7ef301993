' Keeps the main form's menu and toolbar in step with the loaded data and option flags, and
' handles saving the wire list, printing the selected tab, opening PDF help and regenerating
' output. UpdateEnables decides which commands are enabled from the sizes of the DBA arrays, the
' output text and the error state. UpdateOptions mirrors the DBA option flags onto paired menu
' (Do...) and toolbar (TB...) items as check marks, "Active" images and visibility. Printing runs
' in three stages that share the PDat line array and the TmpsPtr cursor: DoDoPrint checks that the
' selected tab has content and starts PDoc1, BeginPrint fills PDat, and PrintPage draws lines from
' TmpsPtr onward. ReGenOutNet runs CaseRegenOutNet, reloads on success, and then refreshes the
' error display and the enabled states.
Imports System.IO

Partial Public Class Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Recomputes the Enabled state of File, Tools and error commands from current data. It only
    ''' touches Enabled, plus the save icon, so it must be called again after any load, edit or
    ''' regeneration that changes the arrays, OutNet or the error flags.
    ''' </summary>
    Public Sub UpdateEnables()
        'File
        DoPrint.Enabled = False
        ' An upper bound of 0 is treated as "no data". Or does not short-circuit, so UBound runs
        ' on both arrays and both must be allocated.
        If UBound(DBA.Parts) = 0 Or UBound(DBA.Nets) = 0 Then
            DoGenerateWireList.Enabled = False
            DoSaveProject.Enabled = False
            DoSaveProjectAs.Enabled = False
            DoExportCSVFile.Enabled = False
        Else
            DoGenerateWireList.Enabled = True
            DoPrint.Enabled = True
            DoSaveProject.Enabled = True
            DoSaveProjectAs.Enabled = True
            DoExportCSVFile.Enabled = True
        End If
        ' Saving the wire list depends only on generated text being present, so it can be enabled
        ' even when the parts or nets test above disabled everything else.
        If OutNet.Text = "" Then
            DoSaveWireList.Enabled = False
        Else
            DoSaveWireList.Enabled = True
            DoPrint.Enabled = True
        End If
        ' The Tutorial item is enabled only when the PDF exists under Vars.TutorialPath; the check
        ' is repeated on every call.
        If System.IO.File.Exists(Vars.TutorialPath & "WireListTranslatorTutorial.pdf") = True Then
            DoTutorial.Enabled = True
        Else
            DoTutorial.Enabled = False
        End If
        ' A red save icon flags unsaved cross-reference changes on either the input or the output
        ' side.
        If InXrefChanged = True Or OutXrefChanged = True Then
            TBSaveDB.Image = IL1.Images("SAVERed")
        Else
            TBSaveDB.Image = IL1.Images("SAVE")
        End If
        ' The analysis tools need nets only. Parts alone do not enable them.
        If UBound(DBA.Nets) > 0 Then
            DoStats.Enabled = True
            TBStats.Enabled = True
            TBCheckForShorts.Enabled = True
            DoCheckForShorts.Enabled = True
            DoIllegalCharacters.Enabled = True
            TBIllegalCharacters.Enabled = True
            DoCompareNetlists.Enabled = True
            TBCompareNetlists.Enabled = True
        Else
            DoStats.Enabled = False
            TBStats.Enabled = False
            TBCheckForShorts.Enabled = False
            DoCheckForShorts.Enabled = False
            DoIllegalCharacters.Enabled = False
            TBIllegalCharacters.Enabled = False
            DoCompareNetlists.Enabled = False
            TBCompareNetlists.Enabled = False
        End If

        CaseUpdateEnables()

        ' Both menu entries and both toolbar buttons for showing errors follow the single
        ' AreErrors flag.
        If AreErrors = True Then
            DoDisplayErrors.Enabled = True
            DoDisplayErrors2.Enabled = True
            TBDisplayErrors.Enabled = True
            TBDisplayErrors2.Enabled = True
        Else
            DoDisplayErrors.Enabled = False
            DoDisplayErrors2.Enabled = False
            TBDisplayErrors.Enabled = False
            TBDisplayErrors2.Enabled = False
        End If
        'Tools
        If UBound(DBA.PartsNotUsed) = 0 Then
            ' Every remove-unused-parts command, whether in the menu, the toolbar or a context
            ' menu, is disabled together when PartsNotUsed has no entries past slot 0.
            DoToolRemoveUnusedParts.Enabled = False
            TBToolRemoveUnusedParts.Enabled = False
            DoRemoveUnusedParts.Enabled = False
            DoRemoveUnusedParts2.Enabled = False
            DoRemoveUnusedParts3.Enabled = False
        Else
            DoToolRemoveUnusedParts.Enabled = True
            TBToolRemoveUnusedParts.Enabled = True
            DoRemoveUnusedParts.Enabled = True
            DoRemoveUnusedParts2.Enabled = True
            DoRemoveUnusedParts3.Enabled = True
        End If
        ' TotalEmptyNets is a count, so any value other than 0 enables the empty-net removal
        ' commands.
        If TotalEmptyNets = 0 Then
            DoToolRemoveEmptyNets.Enabled = False
            TBToolRemoveEmptyNets.Enabled = False
            DoDeleteEmptyNets.Enabled = False
        Else
            DoToolRemoveEmptyNets.Enabled = True
            TBToolRemoveEmptyNets.Enabled = True
            DoDeleteEmptyNets.Enabled = True
        End If
        ' Sort and Find need only a parts list, so they can stay enabled while the nets array is
        ' empty.
        If UBound(DBA.Parts) = 0 Then
            DoToolSort.Enabled = False
            TBToolSort.Enabled = False
            DoFind.Enabled = False
            TBFind.Enabled = False
        Else
            DoToolSort.Enabled = True
            TBToolSort.Enabled = True
            DoFind.Enabled = True
            TBFind.Enabled = True
        End If
    End Sub
    'File

    'Save Wire List
    Private Sub DoSaveWireList_Click(sender As Object, e As EventArgs) Handles DoSaveWireList.Click
        ' The shared FSave dialog is reconfigured on every use because other handlers may have
        ' changed its extension, filter and title.
        With FSave
            .DefaultExt = "wrl"
            .FileName = "*.wrl"
            .Filter = "Wire List|*.wrl|All files|*.*"
            .Title = "Save Wirelist List"
            ' With no project open, the dialog starts in the Projects folder under BasePath.
            ' Otherwise it starts in the current project folder.
            If ProjectPath = "" Then
                .InitialDirectory = BasePath & "Projects\"
            Else
                .InitialDirectory = ProjectPath
            End If
            ' Cancelling leaves OutNet and the disk untouched.
            If .ShowDialog = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If
            ' CaseRegenOutNet gets the chosen file name and an empty second argument before
            ' anything is written, so the saved text is whatever OutNet holds after that call.
            CaseRegenOutNet(.FileName, "")
            ' The text is written in PlainText mode, so no RTF formatting goes into the .wrl file.
            OutNet.SaveFile(.FileName, RichTextBoxStreamType.PlainText)
        End With
    End Sub
    'Save Wire List

    'Print
    'Print Setup
    Private Sub DoPrintSetup_Click(sender As Object, e As EventArgs) Handles DoPrintSetup.Click
        ' Orientation is locked and only margins are editable. The margins chosen here are stored
        ' on PDoc1 and reach PrintPage through e.MarginBounds.
        With PSetup
            .AllowMargins = True
            .AllowOrientation = False
            .Document = PDoc1
            ' Any exception raised while showing the dialog is swallowed. Execution resumes at End
            ' With, so the handler simply returns.
            On Error Resume Next
            .ShowDialog()
        End With
    End Sub
    'Print Setup
    Private Sub DoPrint_Click(sender As Object, e As EventArgs) Handles DoPrint.Click
        DoDoPrint()
    End Sub
    ''' <summary>
    ''' Prompt defaults to True. Passing False prints straight away with PDialog's existing settings
    ''' and skips the printer dialog.
    ''' </summary>
    Private Sub DoDoPrint(Optional Prompt As Boolean = True)
        ' Each tab index maps to its content: 0 InNet, 1 PL, 2 NL, 3 XL, 4 OutNet, 5 OutPart. An
        ' empty tab exits quietly with no message. An index outside 0 to 5 matches no Case and
        ' goes on to print.
        Select Case SST.SelectedIndex
            Case 0
                If InNet.Text = "" Then
                    Exit Sub
                End If
            Case 1
                If PL.RowCount = 0 Then
                    Exit Sub
                End If
            Case 2
                If NL.RowCount = 0 Then
                    Exit Sub
                End If
            Case 3
                If XL.RowCount = 0 Then
                    Exit Sub
                End If
            Case 4
                If OutNet.Text = "" Then
                    Exit Sub
                End If
            Case 5
                If OutPart.Text = "" Then
                    Exit Sub
                End If
        End Select
        ' Page ranges, selection, current-page and print-to-file are all disabled, so every job
        ' prints the whole content. Copies is reset to 1 on every call.
        With PDialog
            .AllowCurrentPage = False
            .AllowPrintToFile = False
            .AllowSelection = False
            .AllowSomePages = False
            .PrinterSettings.Copies = 1
            .Document = PDoc1
            If Prompt = True Then
                If .ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                    Exit Sub
                End If
            End If
        End With
        ' Print raises BeginPrint once, which fills PDat, and then PrintPage once per page until
        ' HasMorePages is False.
        PDoc1.Print()
    End Sub
    ''' <summary>
    ''' Builds PDat, the array of text lines that PrintPage draws. Grid tabs are formatted by
    ''' PrintDGV. Text tabs are saved to BasePath &amp; "tmp.dat" and read back, which splits their
    ''' text into lines.
    ''' </summary>
    Private Sub PDoc1_BeginPrint(sender As Object, e As Printing.PrintEventArgs) Handles PDoc1.BeginPrint
        Dim st As StreamReader
        Dim myline As String = ""
        Select Case SST.SelectedIndex
            Case 1
                PrintDGV(PL)
            Case 2
                PrintDGV(NL)
            Case 3
                PrintDGV(XL)
            Case 0
                ' tmp.dat is overwritten on every print of a text tab. Only one print job should
                ' use the file at a time.
                InNet.SaveFile(BasePath & "tmp.dat", RichTextBoxStreamType.PlainText)
            Case 4
                OutNet.SaveFile(BasePath & "tmp.dat", RichTextBoxStreamType.PlainText)
            Case 5
                OutPart.SaveFile(BasePath & "tmp.dat", RichTextBoxStreamType.PlainText)
        End Select
        ' The text tabs print their text, read back from tmp.dat. PDat grows one slot past each
        ' line read, so its last element is always empty. An empty file leaves only that slot.
        If SST.SelectedIndex = 0 Or SST.SelectedIndex >= 4 Then
            ' ReDim PDat(0) discards any lines left over from the previous job before reading.
            st = New StreamReader(BasePath & "tmp.dat")
            ReDim PDat(0)
            Do Until st.Peek = -1
                PDat(UBound(PDat)) = st.ReadLine
                ReDim Preserve PDat(UBound(PDat) + 1)
            Loop
            st.Close()
            st.Dispose()
        End If
        ' Rewinds the line cursor so the first page starts at PDat(0). PrintPage advances it
        ' across pages.
        TmpsPtr = 0
    End Sub
    ''' <summary>
    ''' Turns a grid into fixed-width text lines in PDat. The layout is: slot 0 holds the title,
    ''' slot 1 is blank, slot 2 holds the headers, then one line per row, then an empty trailing
    ''' slot.
    ''' </summary>
    Private Sub PrintDGV(ByVal DGV As DataGridView)
        Dim RowCtr As Integer = 0
        Dim ColCtr As Integer = 0
        Dim MaxLen() As Integer
        Dim Data As String = ""
        ' MaxLen has one entry per column and holds the widest text seen in that column, counting
        ' both the header and every cell.
        ReDim MaxLen(DGV.ColumnCount - 1)
        ReDim PDat(0)
        ' RowCtr is used here as the column index. The loop seeds each width from the header
        ' length.
        For RowCtr = 0 To DGV.ColumnCount - 1
            If Len(DGV.Columns(RowCtr).HeaderText) > MaxLen(RowCtr) Then MaxLen(RowCtr) = Len(DGV.Columns(RowCtr).HeaderText)
        Next
        ' A second pass widens each column to its longest cell value. Len returns 0 for a cell
        ' whose Value is Nothing.
        For RowCtr = 0 To DGV.RowCount - 1
            For ColCtr = 0 To DGV.ColumnCount - 1
                If Len(DGV(ColCtr, RowCtr).Value) > MaxLen(ColCtr) Then MaxLen(ColCtr) = Len(DGV(ColCtr, RowCtr).Value)
            Next
        Next
        ' The title comes from the tab, prefixed by InMode. With another tab selected, slot 0
        ' stays empty.
        Select Case SST.SelectedIndex
            Case 1
                PDat(UBound(PDat)) = InMode & " Parts List"
            Case 2
                PDat(UBound(PDat)) = InMode & " Wire List"
            Case 3
                PDat(UBound(PDat)) = InMode & " Xref List"
        End Select
        ' This adds the blank separator line and then opens a new slot for the header line.
        ReDim Preserve PDat(UBound(PDat) + 1)
        PDat(UBound(PDat)) = ""
        ReDim Preserve PDat(UBound(PDat) + 1)
        Data = ""
        For ColCtr = 0 To DGV.ColumnCount - 1
            ' Each field is given the text followed by 32 spaces and a width of MaxLen + 2. For
            ' example, a column whose longest entry is 8 characters gets 10-character fields,
            ' which leaves a two-space gap before the next column.
            Data = Data & Vars.WTF.LeftStr(DGV.Columns(ColCtr).HeaderText & Space(32), MaxLen(ColCtr) + 2)
        Next
        PDat(UBound(PDat)) = Data
        ReDim Preserve PDat(UBound(PDat) + 1)
        For RowCtr = 0 To DGV.RowCount - 1
            Data = ""
            For ColCtr = 0 To DGV.ColumnCount - 1
                ' A Nothing cell would fail on ToString, so it is written as padding only. This
                ' keeps the columns aligned.
                If DGV.Rows(RowCtr).Cells(ColCtr).Value Is Nothing Then
                    Data = Data & Vars.WTF.LeftStr(Space(32), MaxLen(ColCtr) + 2)
                Else
                    Data = Data & Vars.WTF.LeftStr(DGV(ColCtr, RowCtr).Value.ToString & Space(32), MaxLen(ColCtr) + 2)
                End If
            Next
            PDat(UBound(PDat)) = Data
            ReDim Preserve PDat(UBound(PDat) + 1)
        Next
        ' The grid path also rewinds the cursor, and BeginPrint resets it again afterwards.
        TmpsPtr = 0
    End Sub
    ''' <summary>
    ''' Draws the lines for one page from PDat, starting at TmpsPtr. TmpsPtr is a field and is not
    ''' reset here, so each call continues where the previous page ended.
    ''' </summary>
    Private Sub PDoc1_PrintPage(sender As Object, e As Printing.PrintPageEventArgs) Handles PDoc1.PrintPage
        Dim LineCtr As Integer
        Dim yPos As Single
        Dim LeftMargin As Single = 0
        Dim TopMargin As Single
        Dim MyLine As String
        Dim LinesPerPage As Single = 0

        LineCtr = 0
        LeftMargin = e.MarginBounds.Left
        TopMargin = e.MarginBounds.Top
        MyLine = ""
        ' Line capacity is the margin height divided by the line height of OutNet's font, and that
        ' font is used for every tab, including the grids. For example, a 900-unit margin height
        ' with a 15-unit line gives 60 lines per page.
        LinesPerPage = e.MarginBounds.Height / OutNet.Font.GetHeight(e.Graphics)
        ' The UBound limit stops before the trailing empty slot, so that placeholder is never
        ' drawn.
        Do While LineCtr < LinesPerPage And TmpsPtr < UBound(PDat)
            yPos = TopMargin + (LineCtr * OutNet.Font.GetHeight(e.Graphics))
            ' Each line is drawn at the left margin, one font height below the previous one.
            e.Graphics.DrawString(PDat(TmpsPtr), OutNet.Font, System.Drawing.Brushes.Black, LeftMargin, yPos)
            LineCtr += 1
            TmpsPtr += 1
        Loop
        ' More pages are requested only when the slot at TmpsPtr holds text. Reaching the trailing
        ' empty slot ends the job.
        If PDat(TmpsPtr) <> vbNullString Then
            e.HasMorePages = True
        Else
            e.HasMorePages = False
        End If
        Exit Sub
    End Sub
    Private Sub DoExit_Click(sender As Object, e As EventArgs) Handles DoExit.Click
        Me.Close()
    End Sub
    'File

    'Help
    'Tutorial
    Private Sub DoTutorial_Click(sender As Object, e As EventArgs) Handles DoTutorial.Click
        DoDoTutorial()
    End Sub
    ''' <summary>
    ''' Shows a PDF file picker rooted at BasePath &amp; "Documents\". It returns False on cancel
    ''' and True once a viewer has been started for the chosen file.
    ''' </summary>
    Function ViewPDFFile() As Boolean
        ' The FOpen dialog is reached through _Main rather than Me, and its extension, filter and
        ' title are reset on each call.
        With _Main.FOpen
            .DefaultExt = "pdf"
            .FileName = "*.pdf"
            .Filter = "PDF|*.pdf"
            .Title = "View PDF File"
            .InitialDirectory = BasePath & "Documents\"
            If .ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                Return False
            Else
                ' Opens the chosen file with whatever program the system associates with it; Mono
                ' does not hand a document to xdg-open by itself, so there it is asked directly.
                If Type.GetType("Mono.Runtime") Is Nothing Then System.Diagnostics.Process.Start(.FileName) Else System.Diagnostics.Process.Start("xdg-open", Chr(34) & .FileName & Chr(34))
                Return True
            End If
        End With
    End Function
    ''' <summary>
    ''' The result of ViewPDFFile is ignored. UpdateEnables enables the Tutorial item only when the
    ''' tutorial PDF exists, yet clicking it opens the picker rather than that file directly.
    ''' </summary>
    Private Sub DoDoTutorial()
        ViewPDFFile()
    End Sub
    'Tutorial
    'About
    Private Sub DoAbout_Click(sender As Object, e As EventArgs) Handles DoAbout.Click
        ' Any exception raised while showing the About dialog is ignored, and the handler just
        ' returns.
        On Error Resume Next
        _About.ShowDialog()
    End Sub
    'About
    'Help

    Public Function ReGenOutNet() As Boolean
        Dim fname As String
        Dim ProjPath As String
        Dim Suc As Boolean = True
        If GenMode = "" Then
            Exit Function
        End If
        ' The project location passed on is ProjectPath and ProjectName joined with a backslash.
        ' The file name argument stays empty here, which is the reverse of the call in
        ' DoSaveWireList_Click.
        ProjPath = ProjectPath & "\" & ProjectName
        fname = ""

        ' _LM is closed if it is open, before anything is regenerated.
        If _LM.Visible = True Then
            _LM.Close()
        End If

        ' A warning appears only when the nets are sorted by component and DBA.DSO is off. If the
        ' user answers No, regeneration still goes ahead on the sorted nets.
        If _Sort.NetCompSort = True And DBA.DSO = False Then
            Dim Str As String
            Dim ITyp As Microsoft.VisualBasic.MsgBoxStyle
            Dim Ttl As String
            Dim Res As Microsoft.VisualBasic.MsgBoxResult
            Ttl = "Database Sorted"
            Str = "The Netlist has been sorted by component. To prevent issues when generating a netlist you should restore the Netlist." & vbNewLine & "Would you like to restore the Database now?"
            ITyp = MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question
            Res = MsgBox(Str, ITyp, Ttl)
            If Res = MsgBoxResult.Yes Then
                _Sort.RestoreNets()
            End If
        End If

        ' The display is reloaded only after a successful regeneration. On failure, the current
        ' views are left as they were.
        If CaseRegenOutNet(fname, ProjPath) = True Then
            LoadAll(True)
            Suc = True
        Else
            Suc = False
        End If
        ' Errors and enabled states are refreshed whether regeneration succeeded or not, so the UI
        ' reflects any errors raised by a failed run.
        DisplayErrors()
        UpdateEnables()
        Return Suc
    End Function

    Private Sub DoAutoRegenOnEdit_Click(sender As Object, e As EventArgs) Handles DoAutoRegenOnEdit.Click
        DoDoAutoRegenOnEdit()
    End Sub
    ''' <summary>
    ''' Flips the DAR flag and then calls UpdateOptions. Without that call, the check mark and image
    ''' on the menu item and the toolbar button would show the old state.
    ''' </summary>
    Private Sub DoDoAutoRegenOnEdit()
        If DBA.DAR = True Then
            DBA.DAR = False
        Else
            DBA.DAR = True
        End If
        UpdateOptions()
    End Sub
    ''' <summary>
    ''' Pushes every DBA display and option flag onto its menu item and toolbar button, and shows or
    ''' hides toolbar groups. The tab-dependent Xref ID and component-type items are set last,
    ''' followed by UpdateMenus and UpdateStats.
    ''' </summary>
    Public Sub UpdateOptions()
        With DBA
            ' The illegal-character items show as active when any one of the three flags DRNN,
            ' DRCN or DRVN is on.
            If .DRNN = True Or .DRCN = True Or .DRVN = True Then
                DoIllegalCharacters.Image = IL1.Images("ReplaceActive")
                DoIllegalCharacters.Checked = True
                TBIllegalCharacters.Image = IL1.Images("ReplaceActive")
                TBIllegalCharacters.Checked = True
            Else
                DoIllegalCharacters.Image = IL1.Images("Replace")
                DoIllegalCharacters.Checked = False
                TBIllegalCharacters.Image = IL1.Images("Replace")
                TBIllegalCharacters.Checked = False
            End If
        End With
        If DBA.DAR = True Then
            DoAutoRegenOnEdit.Checked = True
            DoAutoRegenOnEdit.Image = IL1.Images("ProcessActive")
            TBAutoRegenOnEdit.Checked = True
            TBAutoRegenOnEdit.Image = IL1.Images("ProcessActive")
        Else
            DoAutoRegenOnEdit.Checked = False
            DoAutoRegenOnEdit.Image = IL1.Images("Process")
            TBAutoRegenOnEdit.Checked = False
            TBAutoRegenOnEdit.Image = IL1.Images("Process")
        End If
        ' When the toolbar is hidden, the submenus that choose its option and tool groups are
        ' disabled, but their DVTBO and DVTBT flags are still applied below.
        If DBA.DVTB = True Then
            TB.Visible = True
            DoViewToolbar.Checked = True
            DoViewToolbar.Image = IL1.Images("ToolbarActive")
            DoViewToolbarOptions.Enabled = True
            DoViewToolbarTools.Enabled = True
        Else
            TB.Visible = False
            DoViewToolbar.Checked = False
            DoViewToolbar.Image = IL1.Images("Toolbar")
            DoViewToolbarOptions.Enabled = False
            DoViewToolbarTools.Enabled = False
        End If
        ' DVTBO controls only whether the option buttons are visible. Their checked state comes
        ' from the individual flags further down.
        If DBA.DVTBO = True Then
            DoViewToolbarOptions.Checked = True
            DoViewToolbarOptions.Image = IL1.Images("OptionsActive")
            TBLoadLast.Visible = True
            TBAutoRegenOnEdit.Visible = True
            TBAutoSaveXrefChanges.Visible = True
            TBDisplayToolTips.Visible = True
            TBListSingleNodeNets.Visible = True
            TBRemoveParts.Visible = True
            TBEmptyNets.Visible = True
            TBCheckFileFormatPunctuation.Visible = True
            TBSortOutput.Visible = True
            TBDisplayErrors.Visible = True
            TBOptSeperator.Visible = True
        Else
            DoViewToolbarOptions.Checked = False
            DoViewToolbarOptions.Image = IL1.Images("Options")
            TBLoadLast.Visible = False
            TBAutoRegenOnEdit.Visible = False
            TBAutoSaveXrefChanges.Visible = False
            TBDisplayToolTips.Visible = False
            TBListSingleNodeNets.Visible = False
            TBRemoveParts.Visible = False
            TBEmptyNets.Visible = False
            TBCheckFileFormatPunctuation.Visible = False
            TBSortOutput.Visible = False
            TBDisplayErrors.Visible = False
            TBOptSeperator.Visible = False
        End If
        ' Visibility is set here, separately from the Enabled state that UpdateEnables gives the
        ' same buttons. A tool can therefore be visible but disabled.
        If DBA.DVTBT = True Then
            DoViewToolbarTools.Checked = True
            DoViewToolbarTools.Image = IL1.Images("ToolsActive")
            TBConfig.Visible = True
            TBToolRemoveEmptyNets.Visible = True
            TBToolRemoveUnusedParts.Visible = True
            TBCheckForShorts.Visible = True
            TBCompareNetlists.Visible = True
            TBToolSort.Visible = True
            TBIllegalCharacters.Visible = True
            TBCompareNetlists.Visible = True
            TBFind.Visible = True
            TBToolSeperator.Visible = True
        Else
            DoViewToolbarTools.Checked = False
            DoViewToolbarTools.Image = IL1.Images("Tools")
            TBConfig.Visible = False
            TBToolRemoveEmptyNets.Visible = False
            TBToolRemoveUnusedParts.Visible = False
            TBCheckForShorts.Visible = False
            TBCompareNetlists.Visible = False
            TBFind.Visible = False
            TBToolSort.Visible = False
            TBIllegalCharacters.Visible = False
            TBCompareNetlists.Visible = False
            TBToolSeperator.Visible = False
        End If
        If DBA.DSNN = True Then
            DoListSingleNodeNets.Checked = True
            TBListSingleNodeNets.Checked = True
            DoListSingleNodeNets.Image = IL1.Images("SNNActive")
            TBListSingleNodeNets.Image = IL1.Images("SNNActive")
        Else
            DoListSingleNodeNets.Checked = False
            TBListSingleNodeNets.Checked = False
            DoListSingleNodeNets.Image = IL1.Images("SNN")
            TBListSingleNodeNets.Image = IL1.Images("SNN")
        End If
        If DBA.DRUP = True Then
            DoRemoveParts.Checked = True
            TBRemoveParts.Checked = True
            DoRemoveParts.Image = IL1.Images("RemovePartActive")
            TBRemoveParts.Image = IL1.Images("RemovePartActive")
        Else
            DoRemoveParts.Checked = False
            TBRemoveParts.Checked = False
            DoRemoveParts.Image = IL1.Images("RemovePart")
            TBRemoveParts.Image = IL1.Images("RemovePart")
        End If
        If DBA.DAS = True Then
            DoAutoSaveXrefChanges.Checked = True
            TBAutoSaveXrefChanges.Checked = True
            DoAutoSaveXrefChanges.Image = IL1.Images("SAVEActive")
            TBAutoSaveXrefChanges.Image = IL1.Images("SAVEActive")
        Else
            DoAutoSaveXrefChanges.Checked = False
            TBAutoSaveXrefChanges.Checked = False
            DoAutoSaveXrefChanges.Image = IL1.Images("SAVE")
            TBAutoSaveXrefChanges.Image = IL1.Images("SAVE")
        End If
        If DBA.DTT = True Then
            DoDisplayToolTips.Checked = True
            TBDisplayToolTips.Checked = True
            DoDisplayToolTips.Image = IL1.Images("HELP2Active")
            TBDisplayToolTips.Image = IL1.Images("HELP2Active")
        Else
            DoDisplayToolTips.Checked = False
            TBDisplayToolTips.Checked = False
            DoDisplayToolTips.Image = IL1.Images("HELP2")
            TBDisplayToolTips.Image = IL1.Images("HELP2")
        End If
        If DBA.DLL = True Then
            DoLoadLast.Checked = True
            TBLoadLast.Checked = True
            DoLoadLast.Image = IL1.Images("ProjectActive")
            TBLoadLast.Image = IL1.Images("ProjectActive")
        Else
            DoLoadLast.Checked = False
            TBLoadLast.Checked = False
            DoLoadLast.Image = IL1.Images("Project")
            TBLoadLast.Image = IL1.Images("Project")
        End If
        If DBA.DDEN = True Then
            DoEmptyNets.Checked = True
            TBEmptyNets.Checked = True
            DoEmptyNets.Image = IL1.Images("EmptyNetsActive")
            TBEmptyNets.Image = IL1.Images("EmptyNetsActive")
        Else
            DoEmptyNets.Checked = False
            TBEmptyNets.Checked = False
            DoEmptyNets.Image = IL1.Images("EmptyNets")
            TBEmptyNets.Image = IL1.Images("EmptyNets")
        End If
        ' Detailed and simple error display are kept mutually exclusive: exactly one of each pair
        ' is checked and carries the Active image.
        If DBA.DDDE = True Then
            DoDisplayErrors.Checked = True
            DoDisplayErrors.Image = IL1.Images("ErrorsActive")
            TBDisplayErrors.Image = IL1.Images("ErrorsActive")
            TBDisplayErrorsDetailed.Checked = True
            TBDisplayErrorsSimple.Checked = False
            TBDisplayErrorsDetailed.Image = IL1.Images("ErrorsActive")
            TBDisplayErrorsSimple.Image = IL1.Images("Errors")
            DoDisplayErrorsDetailed.Checked = True
            DoDisplayErrorsSimple.Checked = False
            DoDisplayErrorsDetailed.Image = IL1.Images("ErrorsActive")
            DoDisplayErrorsSimple.Image = IL1.Images("Errors")
        Else
            DoDisplayErrors.Checked = False
            DoDisplayErrors.Image = IL1.Images("Errors")
            TBDisplayErrors.Image = IL1.Images("Errors")
            TBDisplayErrorsDetailed.Checked = False
            TBDisplayErrorsSimple.Checked = True
            TBDisplayErrorsDetailed.Image = IL1.Images("Errors")
            TBDisplayErrorsSimple.Image = IL1.Images("ErrorsActive")
            DoDisplayErrorsDetailed.Checked = False
            DoDisplayErrorsSimple.Checked = True
            DoDisplayErrorsDetailed.Image = IL1.Images("Errors")
            DoDisplayErrorsSimple.Image = IL1.Images("ErrorsActive")
        End If
        If DBA.DCFP = True Then
            DoCheckFileFormatPunctuation.Checked = True
            TBCheckFileFormatPunctuation.Checked = True
            DoCheckFileFormatPunctuation.Image = IL1.Images("PunctuationActive")
            TBCheckFileFormatPunctuation.Image = IL1.Images("PunctuationActive")
        Else
            DoCheckFileFormatPunctuation.Checked = False
            TBCheckFileFormatPunctuation.Checked = False
            DoCheckFileFormatPunctuation.Image = IL1.Images("Punctuation")
            TBCheckFileFormatPunctuation.Image = IL1.Images("Punctuation")
        End If
        If DBA.DSO = True Then
            DoSortOutput.Checked = True
            TBSortOutput.Checked = True
            DoSortOutput.Image = IL1.Images("SORTASCActive")
            TBSortOutput.Image = IL1.Images("SORTASCActive")
        Else
            DoSortOutput.Checked = False
            TBSortOutput.Checked = False
            DoSortOutput.Image = IL1.Images("SORTASC")
            TBSortOutput.Image = IL1.Images("SORTASC")
        End If
        ' The undo and redo buttons are hidden by default and shown only on the input netlist tab,
        ' because they act on InNet.
        TBUndo.Visible = False
        TBRedo.Visible = False
        UDRDSep.Visible = False
        ' Tabs 1 and 3 relabel the shared Xref ID and component-type items so their text names the
        ' list they affect. Every other tab gets the generic labels.
        Select Case SST.SelectedIndex
            Case 0
                TBUndo.Visible = True
                TBRedo.Visible = True
                UDRDSep.Visible = True
                UpdateTBUndoRedo()
            Case 1
                DoCompType.Text = "Part List - Component Type"
                TBCompType.Text = "Part List - Component Type"
                DoEDWinPart.Text = "Part List - Xref ID"
                TBEDWinPart.Text = "Part List - Xref ID"
            Case 3
                DoCompType.Text = "Xref - Component Type"
                TBCompType.Text = "Xref - Component Type"
                DoEDWinPart.Text = "Xref - Xref ID"
                TBEDWinPart.Text = "Xref - Xref ID"
            Case Else
                DoCompType.Text = "Component Type"
                TBCompType.Text = "Component Type"
                DoEDWinPart.Text = "Xref ID"
                TBEDWinPart.Text = "Xref ID"
        End Select
        ' Xref ID is active when DEPO is set on tab 3 or DEPI is set on tab 1. Component type can
        ' be enabled only in that case. For example, on tab 1 with DEPI on and DCTI off, Component
        ' Type is enabled but unchecked.
        If (DBA.DEPO = True And SST.SelectedIndex = 3) Or (DBA.DEPI = True And SST.SelectedIndex = 1) Then
            DoEDWinPart.Checked = True
            TBEDWinPart.Checked = True
            DoEDWinPart.Image = IL1.Images("PartActive")
            TBEDWinPart.Image = IL1.Images("PartActive")
            DoCompType.Enabled = True
            TBCompType.Enabled = True
        Else
            DoEDWinPart.Checked = False
            TBEDWinPart.Checked = False
            DoEDWinPart.Image = IL1.Images("Part")
            TBEDWinPart.Image = IL1.Images("Part")
            DoCompType.Enabled = False
            TBCompType.Enabled = False
        End If
        If (DBA.DCTO = True And SST.SelectedIndex = 3) Or (DBA.DCTI = True And SST.SelectedIndex = 1) Then
            DoCompType.Checked = True
            TBCompType.Checked = True
            DoCompType.Image = IL1.Images("CompTypeActive")
            TBCompType.Image = IL1.Images("CompTypeActive")
        Else
            DoCompType.Checked = False
            TBCompType.Checked = False
            DoCompType.Image = IL1.Images("CompType")
            TBCompType.Image = IL1.Images("CompType")
        End If
        ' On any tab other than 1 or 3, both items are disabled. On tabs 1 and 3, Xref ID is
        ' always enabled, while Component Type keeps the Enabled state set above.
        If SST.SelectedIndex <> 3 And SST.SelectedIndex <> 1 Then
            DoCompType.Enabled = False
            TBCompType.Enabled = False
            DoEDWinPart.Enabled = False
            TBEDWinPart.Enabled = False
        Else
            DoEDWinPart.Enabled = True
            TBEDWinPart.Enabled = True
        End If
        UpdateMenus()
        UpdateStats()
    End Sub
    ''' <summary>
    ''' Copies InNet's CanUndo and CanRedo onto the toolbar buttons. The values are read only at
    ''' call time, so the buttons stay current only as of the last call.
    ''' </summary>
    Public Sub UpdateTBUndoRedo()
        If InNet.CanRedo = True Then
            TBRedo.Enabled = True
        Else
            TBRedo.Enabled = False
        End If
        If InNet.CanUndo = True Then
            TBUndo.Enabled = True
        Else
            TBUndo.Enabled = False
        End If
    End Sub
End Class

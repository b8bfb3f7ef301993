' Edits the part list and drives navigation and option toggles on the main form. The part commands
' (retype, renumber, convert to instances, rename part) rewrite entries in DBA.Parts and carry
' each component's new name into every matching DBA.Nets entry, then call LoadPL and LoadNL so
' both grids show the change. Part, net and unused-part arrays are walked only up to UBound - 1,
' so their last slot is left out, and an upper bound of 0 means the list is empty. Go-to-line
' handlers pick InNet, OutNet or OutPart from the SST tab and the OpenErrors/DisplayShorts modes.
' DBA.InFilnIsNet and DBA.InFilnIsNetLoaded record whether the input box holds the net file or the
' part file. Option handlers flip a DBA flag and then call UpdateOptions so menus and buttons
' match it.
Option Explicit On
Imports System.IO
Imports WireListTranslator.WTFunctions
Imports WireListTranslator.Vars
Imports WireListTranslator.DBArrays
Partial Public Class Main
    Inherits System.Windows.Forms.Form

#Region " Displays "
#Region " Part List "
    ''' <summary>
    ''' Asks for a new component type and applies it to every part with the same Part, Package and
    ''' Library as the selected row. Each matching component keeps its numeric tail under the new
    ''' prefix. For example, "R12" retyped to "RES" becomes "RES12". A name with no digits is
    ''' reduced to the new type alone.
    ''' </summary>
    Private Sub DoModifyComponentInformation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoModifyComponentInformation.Click
        Dim i, row As Integer
        Dim part, package, library, parti, packagei, libraryi, comp, xcomp, msg, res As String
        row = PL.CurrentRow.Index
        parti = "" : packagei = "" : library = "" : comp = "" : xcomp = ""
        Dim rowi As Integer
        rowi = PL.CurrentRow.Index
        msg = "Component / Instance = " & DBA.Parts(row).Component & vbCrLf
        msg = msg & "Component Type = " & DBA.Parts(row).CompType & vbCrLf
        msg = msg & " Component Part = " & DBA.Parts(row).Part & vbCrLf
        msg = msg & " Component Package = " & DBA.Parts(row).Package & vbCrLf
        msg = msg & " Component Library = " & DBA.Parts(row).Library & vbCrLf
        msg = msg & vbCrLf
        msg = msg & "Enter new Component / Instance Type"
        res = InputBox(msg, "Modify Component Information")
        ' An empty answer, including Cancel, leaves all parts and nets unchanged.
        If res = "" Then Return
        parti = DBA.Parts(row).Part : packagei = DBA.Parts(row).Package : library = DBA.Parts(row).Library
        Dim pi As Integer
        ' Stops at UBound - 1, so the trailing slot of DBA.Parts is never compared or changed.
        For pi = 0 To UBound(DBA.Parts) - 1
            With DBA
                If parti = .Parts(pi).Part _
                        And packagei = .Parts(pi).Package _
                        And library = .Parts(pi).Library Then
                    .Parts(pi).CompType = res
                    comp = .Parts(pi).Component        'pi
                    xcomp = .Parts(pi).Component       'pi
                    ' Drops characters from the left until the first digit is reached or the name
                    ' runs out, leaving only the numeric suffix in comp.
                    Do
                        If comp = "" Then Exit Do
                        ' This is a string comparison on the first character, so only "0" to "9"
                        ' stop the stripping.
                        If WTF.LeftStr(comp, 1) >= "0" And WTF.LeftStr(comp, 1) <= "9" Then Exit Do
                        comp = WTF.RightStr(comp, Len(comp) - 1)
                    Loop
                    .Parts(pi).Component = res & comp
                End If
                ' On a matching iteration, xcomp holds the part's old name, so each net entry
                ' still using it is pointed at the new name and NL stays consistent with PL.
                For i = 0 To UBound(DBA.Nets) - 1
                    If DBA.Nets(i).Component = xcomp Then DBA.Nets(i).Component = .Parts(pi).Component
                Next
            End With
        Next
        LoadPL()
        ' LoadPL rebuilds the grid, so the selection is put back on the row that was active before
        ' the rebuild.
        PL.CurrentCell = PL.Rows(rowi).Cells(0)   '*9-16-10
        LoadNL()
    End Sub
    ''' <summary>
    ''' After a Yes/No confirmation, renumbers components within each type starting at 1, in
    ''' DBA.Parts order. The first pass gathers the distinct CompType values in the order they first
    ''' appear. The second pass renames parts type by type. For example, parts of type R, C, R
    ''' become R1, C1, R2.
    ''' </summary>
    Private Sub DoRenumberComponents_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoRenumberComponents.Click
        Dim i, j, row As Integer
        Dim msgtxt As String
        Dim compt(0) As String
        Dim comp, xcomp, xc As String
        Dim ca As Integer = 0
        msgtxt = "" : comp = "" : xcomp = "" : xc = ""
        row = PL.CurrentRow.Index
        Dim msg, title As String
        Dim style As MsgBoxStyle
        Dim response As MsgBoxResult
        title = "Modify Component Information"
        msg = "This will Renumber all Component Types starting with 1." & vbCrLf
        msg = msg & "Do you want to continue?"
        style = MsgBoxStyle.YesNo Or MsgBoxStyle.Question
        response = MsgBox(msg, style, title)
        ' Answering No leaves all data unchanged.
        If response = MsgBoxResult.No Then Exit Sub
        Dim pi, pn As Integer
        Dim Listed As Boolean
        For pi = 0 To UBound(DBA.Parts) - 1
            Listed = False
            For pn = 0 To UBound(compt) - 1
                If DBA.Parts(pi).CompType = compt(pn) Then
                    Listed = True
                    Exit For
                End If
            Next
            If Listed = False Then
                ' compt always keeps one empty slot at its end; a new type fills that slot and
                ' ReDim Preserve adds a fresh one, so the scan loop above stops at UBound - 1.
                compt(UBound(compt)) = DBA.Parts(pi).CompType
                ReDim Preserve compt(UBound(compt) + 1)
            End If
        Next
        Dim chg As Integer
        chg = 0
        For i = 0 To UBound(compt) - 1
            ' The counter restarts at 1 for each component type.
            j = 1
            For pi = 0 To UBound(DBA.Parts) - 1
                If compt(i) = DBA.Parts(pi).CompType Then
                    xc = DBA.Parts(pi).Component
                    DBA.Parts(pi).Component = DBA.Parts(pi).CompType & Format(j)
                    ' Renamed nets get a "*" marker so a later part whose old name equals a name
                    ' just given out does not match them again. For example, with parts R2 then
                    ' R1, the nets of R2 become "*R1" and are skipped when the old R1 is renamed
                    ' to R2.
                    xcomp = "*" & DBA.Parts(pi).Component
                    j = j + 1
                    For pn = 0 To UBound(DBA.Nets) - 1
                        If DBA.Nets(pn).Component = xc Then DBA.Nets(pn).Component = xcomp
                    Next
                End If
            Next
        Next
        ' Once all types are numbered, the temporary "*" marker is stripped from every net
        ' component.
        With DBA
            For i = 0 To UBound(.Nets) - 1
                If WTF.LeftStr(.Nets(i).Component, 1) = "*" Then .Nets(i).Component = WTF.RightStr(.Nets(i).Component, Len(.Nets(i).Component) - 1)
            Next
        End With
        LoadPL()
        PL.CurrentCell = PL.Rows(row).Cells(0)    '*9-16-10
        LoadNL()
    End Sub
    ''' <summary>
    ''' Renames every part to I1, I2, … in DBA.Parts order, sets its type to "I", and updates the
    ''' nets that used its old name.
    ''' </summary>
    Private Sub DoModifyComponentTypeToInstance_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoModifyComponentTypeToInstance.Click
        Dim row As Integer
        Dim msgtxt, cmp, icmp, xcomp, msg, title As String
        Dim i As Integer = 1
        msgtxt = "" : cmp = "" : icmp = ""
        row = PL.CurrentRow.Index
        Dim style As MsgBoxStyle
        Dim response As MsgBoxResult
        title = "Modify Component Information"
        msg = "This will Modify all Component Types to Instances and Renumber starting with 1." & vbCrLf
        msg = msg & "Do you want to continue?"
        style = MsgBoxStyle.YesNo Or MsgBoxStyle.Question
        response = MsgBox(msg, style, title)
        If response = MsgBoxResult.No Then Exit Sub
        Dim pi, pn As Integer
        ' Sized to UBound(DBA.Nets) + 1 entries. mk marks net entries already renamed, so a new
        ' name such as "I2" is not reapplied when a later part's old name is also "I2".
        Dim mk(UBound(DBA.Nets)) As Boolean
        With DBA
            For pi = 0 To UBound(.Parts) - 1
                cmp = .Parts(pi).Component
                icmp = "I" & Format(i)
                i = i + 1
                .Parts(pi).Component = icmp
                .Parts(pi).CompType = "I"
                For pn = 0 To UBound(.Nets) - 1
                    ' AndAlso skips marked entries, so each net entry is renamed at most once
                    ' during the pass.
                    If Not mk(pn) AndAlso .Nets(pn).Component = cmp Then .Nets(pn).Component = icmp : mk(pn) = True
                Next pn
            Next pi
        End With
        LoadPL()
        PL.CurrentCell = PL.Rows(row).Cells(0)    '*9-16-10
        LoadNL()
    End Sub
#End Region
#Region " Dynamic Menus "
    ''' <summary>
    ''' Sets up the parts context menu each time it opens. Type-to-instance conversion is disabled
    ''' in EDIF instance mode. The copy, move and cross-reference captions are built from the
    ''' current headers of PL columns 2 to 5, so they follow whatever those columns are titled.
    ''' </summary>
    Private Sub PartsMenu_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles PartsMenu.Opening
        If EDIFInstanceMode() Then
            DoModifyComponentTypeToInstance.Enabled = False
        Else
            DoModifyComponentTypeToInstance.Enabled = True
        End If
        DoCopyMenuPartTo.Text = PL.Columns(2).HeaderText & " to Value"
        DoCopyMenuPkgTo.Text = PL.Columns(3).HeaderText & " to Value"
        DoCopyMenuLibTo.Text = PL.Columns(4).HeaderText & " to Value"
        DoMoveMenuPartTo.Text = PL.Columns(2).HeaderText & " to Value"
        DoMoveMenuPkgTo.Text = PL.Columns(3).HeaderText & " to Value"
        DoMoveMenuLibTo.Text = PL.Columns(4).HeaderText & " to Value"
        DoMenuGenXRefPart.Text = "using " & PL.Columns(2).HeaderText
        DoMenuGenXRefPkg.Text = "using " & PL.Columns(3).HeaderText
        DoMenuGenXRefLib.Text = "using " & PL.Columns(4).HeaderText
        DoMenuGenXRefVal.Text = "using " & PL.Columns(5).HeaderText
        ' An upper bound of 0 means only the spare slot exists, so there are no parts to copy,
        ' move or cross-reference.
        If UBound(DBA.Parts) = 0 Then
            DoMenuCopyTo.Enabled = False
            DoMenuMoveTo.Enabled = False
            DoMenuAutoGenXref.Enabled = False
            DoXrefMenuCreateList.Enabled = False
        Else
            DoMenuCopyTo.Enabled = True
            DoMenuMoveTo.Enabled = True
            DoMenuAutoGenXref.Enabled = True
            DoXrefMenuCreateList.Enabled = True
        End If
    End Sub
#End Region
#Region " Goto Line Number "
    Private Sub DoGotoLine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoGotoLine.Click

        DoDoGotoLine()

    End Sub
    ''' <summary>
    ''' Moves the caret to a 1-based line typed by the user in the text box for the selected tab: 0
    ''' is InNet, 4 is OutNet and 5 is OutPart. Input that is non-numeric, below 1, or at or above
    ''' that box's Lines.Count returns without moving. For example, with 36 lines, 1 to 35 are
    ''' accepted.
    ''' </summary>
    Private Sub DoDoGotoLine()
        Dim msg, title, res As String
        Dim lno, ln As Integer

        If Cases._LM.Visible = True Then Cases._LM.Close()        'prevents error if enter key pressed while in dialog
        msg = "Enter Line Number"
        title = "Go To Line"
        res = InputBox(msg, title)
        If res = "" Then Return

        If IsNumeric(res) = False Then Return
        lno = CInt(res)
        If lno < 1 Then Return
        ' When OpenErrors is true, InNet's line count is the limit whichever tab is shown.
        If lno >= InNet.Lines.Count And (OpenErrors = True Or SST.SelectedIndex = 0) Then Return       'if line number is greater than number of lines
        If lno >= OutNet.Lines.Count And OpenErrors = False And SST.SelectedIndex = 4 Then Return           '  in grid, don't process - exit
        If lno >= OutPart.Lines.Count And OpenErrors = False And SST.SelectedIndex = 5 Then Return      '  36 to display 35 lines
        ln = lno - 1
        Select Case SST.SelectedIndex
            Case 0 : InNet.SelectionStart = InNet.GetFirstCharIndexFromLine(ln) : InNet.SelectionLength = 0
            Case 4 : OutNet.SelectionStart = OutNet.GetFirstCharIndexFromLine(ln) : OutNet.SelectionLength = 0
            Case 5 : OutPart.SelectionStart = OutPart.GetFirstCharIndexFromLine(ln) : OutPart.SelectionLength = 0
        End Select
    End Sub
#End Region
#Region "   Config - Files- SST Handlers (Handles DoFiles.Click, GotoLineNumber.TextChanged, XL.MouseDown, NL.MouseDown, PL.MouseDown, T.GotFocus)"
    Private Sub DoFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoFiles.Click
        T.Select()      'place focus in textbox T so dr.currentrow.index will be 0
        If Cases._LM.Visible = True Then Cases._LM.Close()    'if _LM is displayed, error when changing cells 
        UpdateMenus()
    End Sub
    Private Sub GotoLineNumber_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoLineNumber.TextChanged
        ' Any run-time error jumps to the label at the end, so a bad line number or short input
        ' ends the handler quietly.
        On Error GoTo err_GotoLineNumber_TextChanged
        ' Static keeps the last prefix between keystrokes. The prefix is upper-cased, so "wl" and
        ' "WL" act the same.
        Static GotoLineNumber1 As String
        Dim s, msg As String
        Dim lnn As Integer
        s = GotoLineNumber.Text
        msg = ""
        If s = "" Then Return
        Select Case s
            Case "DETAIL" : DoDoDisplayErrorsDetailed()      'display errors detailed
            Case "CODE" : DoDoDisplayErrorsSimple()          'display errors simple
            Case "STATS" : DoDoStats() : Exit Sub            'display stats
            Case Else : GotoLineNumber1 = UCase(WTF.LeftStr(s, 2))     'first 2 characters removed below
        End Select

        ' WL and PL check that the rest is numeric here; for other prefixes it is checked before
        ' the display is changed below.
        s = WTF.RightStr(s, Len(s) - 2)
        Select Case GotoLineNumber1
            Case "WL"
                If IsNumeric(s) = False Then Exit Sub
                ' In error or shorts mode, WL lines refer to the input net file, so tab 0 is shown
                ' and the net file is loaded once, guarded by InFilnIsNetLoaded.
                If SST.SelectedIndex > 0 And (OpenErrors Or DisplayShorts) Then
                    SST.SelectTab(0)
                    DBA.InFilnIsNet = True
                    If DBA.InFilnIsNetLoaded = False Then
                        LoadInNetTxt(DBA.InFilnPath, True)                    'show out error comments
                        DBA.InFilnIsNetLoaded = True
                    End If
                End If
                ' Outside error and shorts mode, WL lines are shown in OutNet on tab 4.
                If Not SST.SelectedIndex = 4 And (OpenErrors = False And DisplayShorts = False) Then
                    SST.SelectTab(4)              'go to outns to show warning comments - also switches tabs to correct tab
                    DBA.InFilnIsNet = True
                End If
            Case "PL"
                If IsNumeric(s) = False Then Exit Sub
                ' Unlike WL, the switch to the input tab here depends only on OpenErrors, not on
                ' DisplayShorts.
                If SST.SelectedIndex > 0 And OpenErrors = True Then
                    SST.SelectTab(0)                           'show in error comments
                    DBA.InFilnIsNet = True
                    If DBA.InFilnIsNetLoaded = False Then
                        LoadInNetTxt(DBA.InFilnPath, True)                    'show out error comments
                        DBA.InFilnIsNetLoaded = True
                    End If
                End If
                If SST.SelectedIndex <> 5 And OpenErrors = False Then
                    SST.SelectTab(5)               'go to outps to show warning comments  - also switches tabs to correct tab
                    DBA.InFilnIsNet = True
                End If
            Case "EC"
                ' Error codes are looked up only when IsEC is set. An empty description shows
                ' nothing.
                If Not IsEC Then Exit Sub
                msg = DBA.GetErrorCode(s)                  'If an error code then display description in _LM
                If msg <> "" Then Cases._LM.SetTT(s & " -> " & msg)
                Exit Sub
        End Select

        If IsNumeric(s) = False Then Exit Sub
        ' Prefixes other than WL refer to the part file, so if the net file is in InNet it is
        ' replaced by the file at DBA.InPartPath and the loaded flag is cleared.
        If GotoLineNumber1 <> "WL" Then
            DBA.InFilnIsNet = False
            If DBA.InFilnIsNetLoaded Then                'if yes, reload netfile
                LoadInNetTxt(DBA.InPartPath, True)        'show out error comments
                DBA.InFilnIsNetLoaded = False
            End If
        End If

        ' Error or shorts mode scrolls InNet. Otherwise WL scrolls OutNet and every other prefix
        ' scrolls OutPart, using the same zero-based conversion as DoDoGotoLine.
        If OpenErrors Or DisplayShorts Then
            InNet.SelectionStart = InNet.GetFirstCharIndexFromLine(CInt(s) - 1)
            InNet.ScrollToCaret()
        Else
            If GotoLineNumber1 = "WL" Then
                OutNet.SelectionStart = OutNet.GetFirstCharIndexFromLine(CInt(s) - 1)
                OutNet.ScrollToCaret()
            Else
                OutPart.SelectionStart = OutPart.GetFirstCharIndexFromLine(CInt(s) - 1)
                OutPart.ScrollToCaret()
            End If
        End If

    err_GotoLineNumber_TextChanged:
    End Sub
    ''' <summary>
    ''' Each grid's mouse-down sets the shared IsMouseDown flag to record that the user clicked a
    ''' grid.
    ''' </summary>
    Private Sub XL_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles XL.MouseDown
        IsMouseDown = True                           'mouse down on grid
    End Sub
    Private Sub NL_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NL.MouseDown
        IsMouseDown = True                           'mouse down on grid
    End Sub
    Private Sub PL_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PL.MouseDown
        IsMouseDown = True                           'mouse down on grid
    End Sub
    ''' <summary>
    ''' Each GoToBegin/GoToEnd flag is consumed once when T gets focus. It is reset, then the
    ''' current cell moves to the first or last row, in column 3 of NL or column 6 of PL.
    ''' </summary>
    Private Sub T_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles T.GotFocus        'on reset cells
        ' Errors are ignored here, so Rows(0) on an empty grid does not stop the handler.
        On Error Resume Next            'must have this line - otherwise does not work
        If GoToBeginNL Then
            GoToBeginNL = False            'comes here from ReturnNL because T.SetFocus                **1005
            NL.CurrentCell = NL.Rows(0).Cells(3)         '   is called just as GoToLineNumber drops
        End If
        If GoToEndNL Then
            GoToEndNL = False
            NL.CurrentCell = NL.Rows(NL.RowCount - 1).Cells(3)
        End If
        If GoToBeginPL Then
            GoToBeginPL = False
            PL.CurrentCell = PL.Rows(0).Cells(6)         '   prevent page from scrolling
        End If
        If GoToEndPL Then
            GoToEndPL = False
            PL.CurrentCell = PL.Rows(PL.RowCount - 1).Cells(6)
        End If
    End Sub
    Private Sub TextBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim xx As Integer
        xx = e.KeyCode
        xx = xx
    End Sub
#End Region
#Region " Undo and Redo"
    Private Sub TBUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TBUndo.Click
        UndoTxt()

    End Sub
    Private Sub TBRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TBRedo.Click
        RedoTxt()
    End Sub

    ''' <summary>
    ''' Switches the input box between the net file and the part file. InNetLeave runs first so any
    ''' edit in progress is handled before the text is replaced. HasLineNumbers is read beforehand
    ''' so the other file loads with the same line-number setting.
    ''' </summary>
    Private Sub DoPartOrNet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoPartOrNet.Click
        Dim hln As Boolean
        Dim tst As Boolean
        InNetLeave()
        hln = HasLineNumbers()
        ' The flags change only when the target path is set. If the file does not exist, the flags
        ' still change but the text is not reloaded.
        If DBA.InFilnIsNetLoaded Then
            If DBA.InPartPath <> "" Then
                tst = File.Exists(DBA.InPartPath)
                If tst Then LoadInNetTxt(DBA.InPartPath, hln)
                DBA.InFilnIsNet = False
                DBA.InFilnIsNetLoaded = False
            End If
        Else
            If DBA.InFilnPath <> "" Then
                tst = File.Exists(DBA.InFilnPath)
                If tst Then LoadInNetTxt(DBA.InFilnPath, hln)
                DBA.InFilnIsNet = True
                DBA.InFilnIsNetLoaded = True
            End If
        End If

    End Sub
#End Region
#Region " Display Errors "
    Private Sub TBDisplayErrorsDetailed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TBDisplayErrorsDetailed.Click
        DoDoDisplayErrorsDetailed()
    End Sub
    ''' <summary>
    ''' Also reached by typing DETAIL into GotoLineNumber. The flag is set before UpdateOptions so
    ''' the menu checks match it.
    ''' </summary>
    Private Sub DoDoDisplayErrorsDetailed()
        DBA.DDDE = True        'display detailed errors=true
        UpdateOptions()           '  hide detailed errors button, set menu checks, and display detailed or simple  errors
        DisplayErrors()           '  errors (in a listbox)
    End Sub

    Private Sub TBDisplayErrorsSimple_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TBDisplayErrorsSimple.Click
        DoDoDisplayErrorsSimple()
    End Sub
    ''' <summary>
    ''' Also reached by typing CODE into GotoLineNumber.
    ''' </summary>
    Private Sub DoDoDisplayErrorsSimple()
        DBA.DDDE = False       'display detailed errors=false
        UpdateOptions()           '  hide detailed errors button, set menu checks, and display detailed or simple  errors
        DisplayErrors()           '  errors (in a listbox)

    End Sub

    Private Sub TBDisplayErrors_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TBDisplayErrors.Click
        DisplayErrors()
    End Sub
    Private Sub DoDisplayErrors_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoDisplayErrors.Click
        DisplayErrors()
    End Sub
#End Region
#Region " Line Numbers "
    Private Sub DoRemoveOutLineNumbers_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DoRemoveOutLineNumbers.Click
        RemoveOutLineNumbers()

    End Sub

    Private Sub DoAddOutLineNumbers_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DoAddOutLineNumbers.Click
        AddOutLineNumbers()

    End Sub

    ''' <summary>
    ''' The line-number items apply to OutNet, so they are enabled only while it has text.
    ''' </summary>
    Private Sub OutMenu_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles OutMenu.Opening

        If OutNet.Text = "" Then                'if outnet is blank
            DoRemoveOutLineNumbers.Enabled = False           'disable menu options
            DoAddOutLineNumbers.Enabled = False
            DoGotoOutLineNumber.Enabled = False
        Else
            DoRemoveOutLineNumbers.Enabled = True
            DoAddOutLineNumbers.Enabled = True
            DoGotoOutLineNumber.Enabled = True
        End If

    End Sub

#End Region
#Region " TextChanged "
    Private Sub DoGotoOutLineNumber_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoGotoOutLineNumber.Click
        DoDoGotoLine()
    End Sub

    Private Sub OutNet_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OutNet.TextChanged
    End Sub
#End Region
#Region "Menu Item Clicked"
    Private Sub MMenu_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles MMenu.ItemClicked
        If InNetTxtChanged Then InNetLeave()        'when menu is clicked instead of the tool bar
    End Sub
    Private Sub TB_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles TB.ItemClicked
        If InNetTxtChanged Then InNetLeave()        'when tool bar is clicked instead of the menu
    End Sub
#End Region
#Region "   ExtraTools - Options (Handles DoCheckFileFormatPunctuation.Click, TBCheckFileFormatPunctuation.Click, DoRemoveParts.Click, TBRemoveParts.Click)"
    Private Sub DoCheckFileFormatPunctuation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoCheckFileFormatPunctuation.Click
        CheckFileFormatPunctuation()
    End Sub
    ''' <summary>
    ''' Shared by the menu item and the toolbar button; both flip the same DCFP flag.
    ''' </summary>
    Private Sub CheckFileFormatPunctuation()
        DBA.DCFP = Not DBA.DCFP      'toggle check file format punctuation
        UpdateOptions()
    End Sub
    Private Sub TBCheckFileFormatPunctuation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TBCheckFileFormatPunctuation.Click
        CheckFileFormatPunctuation()
    End Sub
    Private Sub DoRemoveParts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoRemoveParts.Click
        RemoveParts()
    End Sub
    ''' <summary>
    ''' Flips only the DRUP option. The actual removal is done by RemoveUnusedParts.
    ''' </summary>
    Private Sub RemoveParts()
        DBA.DRUP = Not DBA.DRUP      'toggle remove unused parts
        UpdateOptions()           '  set remove unused parts check
    End Sub
    Private Sub TBRemoveParts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TBRemoveParts.Click
        RemoveParts()
    End Sub
#End Region
#Region " Remove Unused Parts"
    ''' <summary>
    ''' Lists the names in DBA.PartsNotUsed, which CheckUnusedParts fills, and removes them if the
    ''' user agrees. UpdateEnables runs whichever branch is taken.
    ''' </summary>
    Private Sub RemoveUnusedParts()
        If Cases._LM.Visible = True Then Cases._LM.Close()                'so can execute find/replace
        Dim msg, title, response As String
        Dim style As MsgBoxStyle
        Dim but As MsgBoxResult
        If UBound(DBA.PartsNotUsed) > 0 Then      'set in CheckUnusedParts
            msg = "The following Unused Parts were found:" & vbCrLf
            msg = msg & "Do you want to remove them?" & vbCrLf
            title = "Unused Part Removal"
            style = MsgBoxStyle.YesNo Or MsgBoxStyle.Information
            Dim i As Integer
            ' The last slot of PartsNotUsed is left out, matching the other arrays.
            For i = 0 To (UBound(DBA.PartsNotUsed) - 1)
                msg = msg & DBA.PartsNotUsed(i) & vbCrLf
            Next
            but = MsgBox(msg, style, title)
            If but = MsgBoxResult.No Then Exit Sub
            ' DRUP is forced True only for this call so CheckUnusedParts actually removes the
            ' parts, then the user's own setting is restored.
            Dim docr As Boolean = DBA.DRUP   'to set to false so correct message when CheckUnusedParts is run
            DBA.DRUP = True                 'remove unused parts set to true
            CheckUnusedParts()
            DBA.DRUP = docr                 'reset flag
            LoadPL()
            ' Resetting to a single empty slot makes the next call report that there are no unused
            ' parts.
            ReDim DBA.PartsNotUsed(0)
        Else            '  prevent updatemenus from running which displays yellow pl  All unused parts were found, the partsnot used count = 0
            title = "Unused Part Removal"
            response = "There are no Unused Parts:" & vbCrLf
            style = MsgBoxStyle.Information
            MsgBox(response, style, title)
        End If
        UpdateEnables()
    End Sub
    Private Sub DoRemoveUnusedParts2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoRemoveUnusedParts2.Click
        RemoveParts()
    End Sub
    ''' <summary>
    ''' Prompts for a part name row after row, starting at the selected one, until the user enters
    ''' nothing or cancels. Each answer goes to grid columns 2 and 6 and to DBA.Parts, clears
    ''' XRefID, and calls SeedInXref.
    ''' </summary>
    Private Sub DoAddModifyPartName_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DoAddModifyPartName.Click
        Dim rowi As Integer
        Dim res, title As String
        rowi = PL.CurrentRow.Index
        res = "" : title = ""
l_AddModifyPartName:
        title = "Modify Part List"
        res = "Change or Modify Part Name for:" & vbCrLf & vbCrLf _
         & "Component " & PL.Rows(rowi).Cells(0).Value.ToString & vbCrLf
        If DBA.Parts(rowi).Part <> "" Then res = res & vbCrLf _
                                 & "Current Part Name: " & DBA.Parts(rowi).Part
        res = InputBox(res, title)
        If res = "" Then Exit Sub
        PL.Rows(rowi).Cells(2).Value = res
        DBA.Parts(rowi).Part = res
        PL.Rows(rowi).Cells(6).Value = res
        DBA.Parts(rowi).XRefID = ""                'changed part Name - setting to "" causes to be reset
        SeedInXref()
        rowi = rowi + 1
        ' Wraps to the first row at the spare slot. For example, with UBound 3 the rows visited
        ' are 0, 1, 2, 0, and so on.
        If rowi >= UBound(DBA.Parts) Then rowi = 0
        GoTo l_AddModifyPartName
    End Sub

#End Region
#Region " Tool Bar "
    Private Sub DoToolRemoveUnusedParts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoToolRemoveUnusedParts.Click

        RemoveUnusedParts()

    End Sub

    Private Sub DoToolRemoveEmptyNets_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoToolRemoveEmptyNets.Click

        DoDoDeleteEmptyNets()


    End Sub

    Private Sub DoRemoveUnusedParts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles DoRemoveUnusedParts.Click
        RemoveUnusedParts()
    End Sub

    Private Sub DoRemoveUnusedParts3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles DoRemoveUnusedParts3.Click
        RemoveUnusedParts()
    End Sub

    Private Sub DoInputOutputFormatList_Click_1(ByVal sender As System.Object, _
                                                ByVal e As System.EventArgs) _
        Handles DoInputOutputFormatList.Click
        ' Errors from closing _LM or showing the dialog are ignored. _Config opens modally.
        On Error Resume Next
        If Cases._LM.Visible Then Cases._LM.Close()        'hide it so allow find replace, goto line #
        Cases._Config.ShowDialog()
    End Sub

#End Region
#Region " GoTo Menu "
    Private Sub DoResetTabs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoResetTabs.Click
        ResetTabs()

    End Sub
    ''' <summary>
    ''' Clears every entry of PartCol, NetCol and XLCol, up to and including UBound, then calls RS.
    ''' </summary>
    Private Sub ResetTabs()
        Dim i As Integer
        For i = 0 To UBound(PartCol)
            PartCol(i) = 0
        Next
        For i = 0 To UBound(NetCol)
            NetCol(i) = 0
        Next
        For i = 0 To UBound(XLCol)
            XLCol(i) = 0
        Next
        RS()        'reset start at beginning of PL, XL, and/or NL
    End Sub

    ''' <summary>
    ''' Clears only NetCol before RS, leaving the part and cross-reference column arrays unchanged.
    ''' </summary>
    Private Sub ResetNL()
        Dim i As Integer
        For i = 0 To UBound(NetCol)
            NetCol(i) = 0
        Next
        RS()
    End Sub

    Private Sub DoListSingleNodeNets_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoListSingleNodeNets.Click
        DoDoListSingleNodeNets()
    End Sub
    Private Sub TBListSingleNodeNets_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TBListSingleNodeNets.Click
        DoDoListSingleNodeNets()
    End Sub
    Private Sub DoDoListSingleNodeNets()
        ' Shared by the menu item and the toolbar button; both flip DSNN and refresh the option
        ' display.
        DBA.DSNN = Not DBA.DSNN      'toggle list single node nets
        UpdateOptions()
    End Sub

    Private Sub DoCheckForShorts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles DoCheckForShorts.Click
        DoDoCheckForShorts(True)
    End Sub

#End Region
#End Region

End Class

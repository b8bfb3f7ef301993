' Edits the source text box InNet and the net array DBA.Nets: deleting one named net, or every net
' whose entries have no component and no pin, saving and reloading the source file, and a numbered
' view where each line is prefixed with its 1-based number and a tab. The text "1" followed by a
' tab at the very start of InNet is the only marker of the numbered view, and HasLineNumbers, the
' context menu and the add/remove routines all test it. Saving strips the prefixes, writes plain
' text, then ReOpenInNet reloads and renumbers if the view was numbered. InNetTxtLoading is raised
' around programmatic text changes so that TextChanged only records user edits in InNetTxtChanged.
' That flag drives the save prompt on Leave and the state of the context menu.
Imports System.ComponentModel
Imports System.IO
Imports WireListTranslator.Vars

Partial Public Class Main

    Private Sub DoDeleteNet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoDeleteNet.Click

        Dim Style As MsgBoxStyle
        Dim Msg As String
        ' The net name comes from the first cell of row CurNLR. Every entry in DBA.Nets with that
        ' name is removed, not just the selected row.
        Dim Net As String = NL.Rows.Item(CurNLR).Cells(0).Value.ToString
        Msg = "Delete " & Net
        Dim Response As MsgBoxResult
        Dim Title As String = "Delete Net"
        Style = MsgBoxStyle.YesNo Or MsgBoxStyle.Question
        Response = MsgBox(Msg, Style, Title)

        If Response = MsgBoxResult.Yes Then
            ' User chose Yes.
            ReDim DBA.TmpNets(0)
            ' The loop stops one short of UBound, so the last slot of DBA.Nets is treated as an
            ' unused spare. TmpNets is built the same way, writing into its last slot and then
            ' growing by one, so it also ends with an empty slot.
            For A = 0 To UBound(DBA.Nets) - 1
                If DBA.Nets(A).Net <> Net Then
                    DBA.TmpNets(UBound(DBA.TmpNets)) = DBA.Nets(A)
                    ReDim Preserve DBA.TmpNets(UBound(DBA.TmpNets) + 1)
                End If
            Next

            ' DBA.Nets is resized to match TmpNets, spare slot included, before the copy, so
            ' CopyTo always fits. For example, three kept nets give TmpNets a UBound of 3, and
            ' DBA.Nets becomes indices 0 to 3.
            ReDim DBA.Nets(UBound(DBA.TmpNets))
            DBA.TmpNets.CopyTo(DBA.Nets, 0)

            ' The display is rebuilt from the shortened array.
            LoadNL()

        Else
            ' User chose No.
        End If

    End Sub

    Private Sub DoDeleteEmptyNets_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoDeleteEmptyNets.Click

        DoDoDeleteEmptyNets()

    End Sub

    Private Sub DoDoDeleteEmptyNets()

        ' Net names are collected here with the same trailing-spare-slot layout, so
        ' UBound(EmptyNets) is the count found.
        Dim EmptyNets(0) As String
        Dim Style As MsgBoxStyle
        Dim Msg As String = ""
        Dim Response As MsgBoxResult
        Dim Title As String = "Delete Nets"

        If _LM.Visible Then
            _LM.Close()
        End If

        For A = 0 To UBound(DBA.Nets) - 1
            ' An entry counts as empty only when both Component and Pin are empty strings.
            If DBA.Nets(A).Component = "" And DBA.Nets(A).Pin = "" Then
                EmptyNets(UBound(EmptyNets)) = DBA.Nets(A).Net
                ReDim Preserve EmptyNets(UBound(EmptyNets) + 1)
            End If
        Next

        ' With nothing found, the Information style shows only an OK button, so Response can never
        ' be Yes and no deletion happens below.
        If UBound(EmptyNets) > 0 Then
            Msg = "The following Empty Nets were found:" & vbCrLf
            For A = 0 To UBound(EmptyNets) - 1
                Msg = Msg & EmptyNets(A) & vbCrLf
            Next

            Style = (MsgBoxStyle.YesNo Or MsgBoxStyle.Question)

        Else
            Msg = "There are no Empty Nets:" & vbCrLf
            Style = (MsgBoxStyle.Information)
        End If

        Response = MsgBox(Msg, Style, Title)

        If Response = MsgBoxResult.Yes Then
            ' User chose Yes.
            ReDim DBA.TmpNets(0)
            ' Each net is checked against every collected name. Any entry whose Net matches is
            ' skipped, so all entries sharing an empty net's name are dropped, even ones that do
            ' have a component or pin.
            For A = 0 To UBound(DBA.Nets) - 1
                For B = 0 To UBound(EmptyNets) - 1
                    If EmptyNets(B) = DBA.Nets(A).Net Then GoTo SkipNet
                Next
                DBA.TmpNets(UBound(DBA.TmpNets)) = DBA.Nets(A)
                ReDim Preserve DBA.TmpNets(UBound(DBA.TmpNets) + 1)
SkipNet:
            Next

            ' The rebuilt list replaces DBA.Nets, keeping the spare last slot as in
            ' DoDeleteNet_Click.
            ReDim DBA.Nets(UBound(DBA.TmpNets))
            DBA.TmpNets.CopyTo(DBA.Nets, 0)

            LoadNL()

        End If

    End Sub

    Private Sub DoFieFormatRequest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoFieFormatRequest.Click

        ' Any error from showing the dialog is ignored.
        On Error Resume Next

        _Email.ShowDialog()

    End Sub

    Private Sub DoRestoreInNet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoRestoreInNet.Click

        ' The current numbered or plain state is read before reloading, so the restored text comes
        ' back in the same view.
        Dim AddNumbers As Boolean = HasLineNumbers()

        ' InFilnIsNetLoaded chooses between the wire-list path and the part-list path. Nothing
        ' happens if the chosen path is empty or the file is gone.
        If DBA.InFilnIsNetLoaded Then
            If DBA.InFilnPath <> "" Then
                If File.Exists(DBA.InFilnPath) Then
                    LoadInNetTxt(DBA.InFilnPath, AddNumbers)
                End If
            End If
        Else
            If DBA.InPartPath <> "" Then
                If File.Exists(DBA.InPartPath) Then
                    LoadInNetTxt(DBA.InPartPath, AddNumbers)
                End If
            End If
        End If

    End Sub

    Private Sub DoSaveInNet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoSaveInNet.Click
        SaveInNetFile()

    End Sub


    ''' <summary>
    ''' Same choice as the restore handler: the wire-list file is saved through SaveInNet, otherwise
    ''' the part-list file through SaveInPart.
    ''' </summary>
    Private Sub SaveInNetFile()
        If DBA.InFilnIsNetLoaded Then
            If DBA.InFilnPath <> "" Then
                SaveInNet(DBA.InFilnPath)
            End If
        Else
            If DBA.InPartPath <> "" Then
                SaveInPart(DBA.InPartPath)
            End If
        End If

    End Sub


    Public Sub SaveInNet(ByVal filn As String)
        Dim HasNumbers As Boolean
        ' The caret line is captured before the text is rewritten, because removing and re-adding
        ' prefixes resets the selection to the start.
        Dim CurLine As Integer = GetCurrentLine()
        HasNumbers = HasLineNumbers()

        Dim Lines() As String = InNet.Lines
        InputLineCount = Lines.Length

        ' Prefixes are stripped so the file on disk holds only the plain source lines.
        RemoveLineNumbers()

        InNet.SaveFile(filn, RichTextBoxStreamType.PlainText)

        InNetTxtChanged = False

        ' Reopening reloads from disk and re-adds numbers only if the view had them, so the saved
        ' file never contains them.
        ReOpenInNet(HasNumbers)

        DBA.InFilnIsNetLoaded = True
        DBA.InFilnIsNet = True

        GotoLineNumber.Text = ""
        ' The field is cleared first so its text really changes even when the new value equals the
        ' old one. GetCurrentLine is 0-based, so a caret on line index 4 gives "WL5", which
        ' matches the 1-based prefixes.
        GotoLineNumber.Text = "WL" & Format(CurLine + 1)

    End Sub

    ''' <summary>
    ''' Mirrors SaveInNet, except it marks the part list as the loaded source and uses a "PL" prefix
    ''' for the line jump.
    ''' </summary>
    Public Sub SaveInPart(ByVal filn As String)
        Dim HasNumbers As Boolean
        Dim CurLine As Integer = GetCurrentLine()
        HasNumbers = HasLineNumbers()

        Dim Lines() As String = InNet.Lines
        InputLineCount = Lines.Length

        RemoveLineNumbers()

        InNet.SaveFile(filn, RichTextBoxStreamType.PlainText)

        InNetTxtChanged = False

        ReOpenInNet(HasNumbers)

        DBA.InFilnIsNetLoaded = False
        DBA.InFilnIsNet = False

        GotoLineNumber.Text = ""
        GotoLineNumber.Text = "PL" & Format(CurLine + 1)

    End Sub

    Public Sub LoadInNetTxt(ByVal filn As String, ByVal AddNumbers As Boolean)
        ' The flag stays raised for the whole load, so the Clear and Text assignments below do not
        ' mark the text as changed.
        InNetTxtLoading = True
        InNet.Clear()
        TmpRTB.Clear()
        If File.Exists(filn) Then
            Dim Lines() As String
            ' TmpRTB loads the file as Unicode or plain text depending on WTF.IsEncoded. Only its
            ' text is then copied into InNet.
            If WTF.IsEncoded(filn) Then
                TmpRTB.LoadFile(filn, RichTextBoxStreamType.UnicodePlainText)
            Else
                TmpRTB.LoadFile(filn, RichTextBoxStreamType.PlainText)
            End If

            InNet.Text = TmpRTB.Text
            Lines = InNet.Lines
            InputLineCount = Lines.Length

            ' Numbering happens after InputLineCount is set from the unnumbered lines.
            If AddNumbers Then AddLineNumbers()

        End If

        InNetTxtLoading = False

    End Sub

    Public Function AddLineNumbers() As Boolean

        AddLineNumbers = False

        ' InputLineNumbers is set even if the early exit below is taken, because the text is
        ' already numbered.
        InputLineNumbers = True

        If WTF.LeftStr(InNet.Text, 2) = "1" & vbTab Then Exit Function ' Numbers already added

        InNetTxtLoading = True

        Dim Lines() As String = InNet.Lines
        InputLineCount = Lines.Length

        TmpRTB.Clear()

        ' Each line gets its 1-based number and a tab. The last line gets no newline, so no extra
        ' empty line is added. For example, lines "A" and "B" become "1<tab>A", newline,
        ' "2<tab>B".
        For LineNumber As Integer = 0 To InputLineCount - 1
            If LineNumber = InputLineCount - 1 Then
                TmpRTB.AppendText((LineNumber + 1).ToString & vbTab & Lines(LineNumber))
            Else
                TmpRTB.AppendText((LineNumber + 1).ToString & vbTab & Lines(LineNumber) & Environment.NewLine)
            End If
        Next

        Lines = TmpRTB.Lines

        ' The text is replaced in one assignment and the caret is put at the very start.
        InNet.Text = TmpRTB.Text
        InNet.SelectionLength = 0
        InNet.SelectionStart = 0

        InNetTxtLoading = False

        AddLineNumbers = True

        ' Moves the caret from position 0, which is inside the "1" prefix, to just after the first
        ' tab.
        InNetClick()

    End Function

    Public Function AddOutLineNumbers() As Boolean

        AddOutLineNumbers = False

        ' Tab index 4 selects OutNet. Any other index numbers OutPart, using the same algorithm as
        ' AddLineNumbers. OutputLineCount is set from the unnumbered lines.
        If SST.SelectedIndex = 4 Then ' OutNet 
            If WTF.LeftStr(OutNet.Text, 2) = "1" & vbTab Then Exit Function ' Numbers already added

            Dim Lines() As String = OutNet.Lines
            OutputLineCount = Lines.Length

            TmpRTB.Clear()

            For LineNumber As Integer = 0 To OutputLineCount - 1
                If LineNumber = OutputLineCount - 1 Then
                    TmpRTB.AppendText((LineNumber + 1).ToString & vbTab & Lines(LineNumber))
                Else
                    TmpRTB.AppendText((LineNumber + 1).ToString & vbTab & Lines(LineNumber) & Environment.NewLine)
                End If
            Next

            Lines = TmpRTB.Lines

            OutNet.Text = TmpRTB.Text
            OutNet.SelectionLength = 0
            OutNet.SelectionStart = 0

        Else
            If WTF.LeftStr(OutPart.Text, 2) = "1" & vbTab Then Exit Function ' Numbers already added

            Dim Lines() As String = OutPart.Lines
            OutputLineCount = Lines.Length

            TmpRTB.Clear()

            For LineNumber As Integer = 0 To OutputLineCount - 1
                If LineNumber = OutputLineCount - 1 Then
                    TmpRTB.AppendText((LineNumber + 1).ToString & vbTab & Lines(LineNumber))
                Else
                    TmpRTB.AppendText((LineNumber + 1).ToString & vbTab & Lines(LineNumber) & Environment.NewLine)
                End If
            Next

            Lines = TmpRTB.Lines

            OutPart.Text = TmpRTB.Text
            OutPart.SelectionLength = 0
            OutPart.SelectionStart = 0
        End If

        AddOutLineNumbers = True

    End Function

    ''' <summary>
    ''' Returns True when the caret is inside the number prefix of its line, and when the key given
    ''' would edit that prefix. It always returns False when InNet has no numbers.
    ''' </summary>
    Public Function GetCurPos(ByRef rtb As RichTextBox, ByVal Key As Integer) As Boolean
        GetCurPos = False
        If HasLineNumbers() Then
            Dim textLen As Integer = Len(rtb.Text)
            Dim firstCharIndex As Integer = rtb.GetFirstCharIndexOfCurrentLine()
            Dim tempPoint As System.Drawing.Point = rtb.GetPositionFromCharIndex(rtb.SelectionStart)
            Dim currentCharIndex As Integer = rtb.GetCharIndexFromPosition(tempPoint)
            Dim lineCharPos As Integer = currentCharIndex - firstCharIndex
            ' Only the first 10 characters of the line are searched for the tab. If the tab lies
            ' beyond that, TabLoc is 0 and no prefix is protected.
            Dim tmptxt As String = Mid(rtb.Text, 1 + firstCharIndex, 10)
            Dim TabLoc As Integer = InStr(tmptxt, vbTab)

            Select Case Key
                ' Keys 33 to 40 are PageUp, PageDown, End, Home and the four arrow keys.
                ' Navigation is always allowed.
                Case 33 To 40 ' right,left,up, & down arrow keys
                    Exit Function
                Case 8 ' (back space)
                    ' With a prefix "12" plus tab, TabLoc is 3. Backspace is blocked for caret
                    ' offsets 0 to 3, and offset 3 is just after the tab, where backspace would
                    ' delete it. At the last character of the text, backspace is allowed unless
                    ' the 10-character window ends in a tab.
                    If lineCharPos < TabLoc + 1 Then
                        If ((currentCharIndex + 1) = textLen) And (WTF.RightStr(tmptxt, 1) <> vbTab) Then Exit Function
                        GetCurPos = True
                    End If
                Case Else
                    ' Other keys, and the click check that passes 0, are blocked only for offsets
                    ' below TabLoc, that is on the digits or before the tab. They are never
                    ' blocked at the last character of the text.
                    If (currentCharIndex + 1) = textLen Then Exit Function
                    If lineCharPos < TabLoc Then
                        GetCurPos = True
                    End If
            End Select
        End If
    End Function

    Public Function HasLineNumbers() As Boolean

        HasLineNumbers = False
        ' The test looks only at the first line, so text that happens to start with "1" and a tab
        ' also counts as numbered.
        If WTF.LeftStr(InNet.Text, 2) = "1" & vbTab Then ' Line numbers already added
            HasLineNumbers = True
        End If

    End Function

    Public Function RemoveLineNumbers() As Boolean

        Dim TabLoc As Integer = 0

        RemoveLineNumbers = False

        ' InputLineNumbers is cleared even when there are no numbers to remove.
        InputLineNumbers = False

        Dim Lines() As String

        If WTF.LeftStr(InNet.Text, 2) <> "1" & vbTab Then ' No Line numbers
            Exit Function
        End If

        InNetTxtLoading = True

        Lines = InNet.Lines
        InputLineCount = Lines.Length
        TmpRTB.Clear()
        For LineNumber As Integer = 0 To InputLineCount - 1
            ' InStr is 1-based, so TabLoc is also the count of characters up to and including the
            ' tab. For example, "12<tab>R1" gives TabLoc 3, and Remove(0, 3) leaves "R1". A line
            ' with no tab gives 0 and stays unchanged.
            TabLoc = InStr(Lines(LineNumber), vbTab)
            If LineNumber = InputLineCount - 1 Then
                TmpRTB.AppendText(Lines(LineNumber).Remove(0, TabLoc))
            Else
                TmpRTB.AppendText(Lines(LineNumber).Remove(0, TabLoc) & Environment.NewLine)
            End If
        Next

        InNet.Text = TmpRTB.Text
        InNet.SelectionLength = 0
        InNet.SelectionStart = 0

        InNetTxtLoading = False

        RemoveLineNumbers = True

    End Function

    Public Function RemoveOutLineNumbers() As Boolean

        Dim TabLoc As Integer = 0

        RemoveOutLineNumbers = False

        Dim Lines() As String

        ' Only tab indices 4 and 5 are handled. For any other index nothing changes, but the
        ' function still returns True.
        If SST.SelectedIndex = 4 Then ' OutNet
            If WTF.LeftStr(OutNet.Text, 2) <> "1" & vbTab Then ' No Line numbers
                Exit Function
            End If

            Lines = OutNet.Lines
            OutputLineCount = Lines.Length
            TmpRTB.Clear()
            For LineNumber As Integer = 0 To OutputLineCount - 1
                TabLoc = InStr(Lines(LineNumber), vbTab)
                If LineNumber = OutputLineCount - 1 Then
                    TmpRTB.AppendText(Lines(LineNumber).Remove(0, TabLoc))
                Else
                    TmpRTB.AppendText(Lines(LineNumber).Remove(0, TabLoc) & Environment.NewLine)
                End If
            Next

            OutNet.Text = TmpRTB.Text
            OutNet.SelectionLength = 0
            OutNet.SelectionStart = 0

        ElseIf SST.SelectedIndex = 5 Then
            If WTF.LeftStr(OutPart.Text, 2) <> "1" & vbTab Then ' No Line numbers
                Exit Function
            End If

            Lines = OutPart.Lines
            OutputLineCount = Lines.Length
            TmpRTB.Clear()
            For LineNumber As Integer = 0 To OutputLineCount - 1
                TabLoc = InStr(Lines(LineNumber), vbTab)
                If LineNumber = OutputLineCount - 1 Then
                    TmpRTB.AppendText(Lines(LineNumber).Remove(0, TabLoc))
                Else
                    TmpRTB.AppendText(Lines(LineNumber).Remove(0, TabLoc) & Environment.NewLine)
                End If
            Next


            OutPart.Text = TmpRTB.Text
            OutPart.SelectionLength = 0
            OutPart.SelectionStart = 0

        End If

        RemoveOutLineNumbers = True

    End Function

    ''' <summary>
    ''' The menu item is enabled only when InNet starts with the number marker.
    ''' </summary>
    Private Sub DoRemoveLineNumbers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoRemoveLineNumbers.Click

        RemoveLineNumbers()

    End Sub

    Private Sub DoAddLineNumbers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoAddLineNumbers.Click

        AddLineNumbers()

    End Sub

    ''' <summary>
    ''' The chosen path is stored in DBA before saving, so later Save and Restore actions use the
    ''' new file.
    ''' </summary>
    Private Sub DoSaveAsInNet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoSaveAsInNet.Click
        If DBA.InFilnIsNetLoaded Then
            With FSave
                .DefaultExt = "wrl"
                .FileName = "*.wrl"
                .Filter = "Wire List|*.wrl|Net List|*.net|All files|*.*"
                .Title = "Save Wire List"

                ' Without a LastPath, the dialog opens in the Projects folder under BasePath.
                If LastPath = "" Then
                    .InitialDirectory = BasePath & "Projects\"
                Else
                    .InitialDirectory = LastPath
                End If

                If .ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub

                DBA.InFilnPath = .FileName
                SaveInNet(.FileName)
            End With
        Else
            With FSave
                ' The part-list dialog takes its extension, file name, filter and folder from the
                ' Pf settings.
                .DefaultExt = PfDefExt
                .FileName = PfFiln
                .Filter = PfFilter
                .Title = "Save Part List"
                .InitialDirectory = PfDir

                If .ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub

                DBA.InPartPath = .FileName
                SaveInPart(.FileName)
            End With
        End If

    End Sub

    Private Sub InNetMenu_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles InNetMenu.Opening

        ' A UBound of 0 means DBA.Nets holds only its spare slot, so the whole menu is disabled.
        If UBound(DBA.Nets) = 0 Then
            InNetMenu.Enabled = False
        Else
            InNetMenu.Enabled = True
        End If

        ' The part/net switch item is shown only when a part-list path exists. Its caption offers
        ' the view that is not currently shown.
        If DBA.InPartPath <> "" Then
            DoPartOrNetSep.Visible = True
            DoPartOrNet.Visible = True
            If DBA.InFilnIsNet Then
                DoPartOrNet.Text = "Display Part List"
                DoPartOrNet.Image = IL1.Images("PartList")
            Else
                DoPartOrNet.Text = "Display Net List"
                DoPartOrNet.Image = IL1.Images("NetList")
            End If
        Else
            DoPartOrNetSep.Visible = False
            DoPartOrNet.Visible = False
        End If

        'Set Remove Line Numbers Button
        If WTF.LeftStr(InNet.Text, 2) = "1" & vbTab Then ' Enable RemoveLineNumbers
            DoRemoveLineNumbers.Enabled = True
        Else
            DoRemoveLineNumbers.Enabled = False
        End If


        'Set Add Line Numbers Button
        If WTF.LeftStr(InNet.Text, 2) <> "1" & vbTab And InNet.Text <> "" Then ' Enable AddLineNumbers
            DoAddLineNumbers.Enabled = True
        Else
            DoAddLineNumbers.Enabled = False
        End If

        ' The two save items set here are overridden by the InNetTxtChanged block at the end, so
        ' their final state depends only on unsaved edits.
        If InNet.Text <> "" Then 'Enable Saves & ReOpen
            DoSaveInNet.Enabled = True
            DoSaveAsInNet.Enabled = True
            DoRestoreInNet.Enabled = True
            DoReOpenInNet.Enabled = True
        Else
            DoSaveInNet.Enabled = False
            DoSaveAsInNet.Enabled = False
            DoRestoreInNet.Enabled = False
            DoReOpenInNet.Enabled = False
        End If


        'Set Cut, Copy, Paste,Delete Buttons
        If InNet.SelectedText <> "" Then
            DoCutTxt.Enabled = True
            DoCopyTxt.Enabled = True
        Else
            DoCutTxt.Enabled = False
            DoCopyTxt.Enabled = False
        End If

        ' Paste is enabled only when the clipboard holds text, the same test PasteTxt uses.
        Dim iData As IDataObject = Clipboard.GetDataObject()

        If iData IsNot Nothing AndAlso iData.GetDataPresent(DataFormats.Text) Then
            DoPasteTxt.Enabled = True
        Else
            DoPasteTxt.Enabled = False
        End If

        If InNet.CanRedo Then
            DoRedoTxt.Enabled = True
            TBRedo.Enabled = True
        Else
            DoRedoTxt.Enabled = False
            TBRedo.Enabled = False
        End If

        If InNet.CanUndo Then
            DoUndoTxt.Enabled = True
            TBUndo.Enabled = True
        Else
            DoUndoTxt.Enabled = False
            TBUndo.Enabled = False
        End If

        ' can delete only if text is selected
        If InNet.SelectionLength > 0 Then
            DoDeleteTxt.Enabled = True
        Else
            DoDeleteTxt.Enabled = False
        End If

        If InNetTxtChanged Then
            DoSaveInNet.Enabled = True
            DoSaveAsInNet.Enabled = True
        Else
            DoSaveInNet.Enabled = False
            DoSaveAsInNet.Enabled = False
        End If

    End Sub

    Private Sub DoReOpenInNet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoReOpenInNet.Click

        ReOpenInNet(HasLineNumbers())

    End Sub

    Private Sub ReOpenInNet(ByVal HasNumbers As Boolean)
        ' The part-list path is read before OpenWireList runs and is used afterward to reload the
        ' part list.
        Dim NLPath As String = DBA.InPartPath
        If _LM.Visible Then
            _LM.Close()
        End If
        ' The wire list at DBA.InFilnPath is reopened first. If a part list exists, it is then
        ' opened and its text replaces InNet's content.
        OpenWireList(DBA.InFilnPath, HasNumbers, False)

        If NLPath <> "" Then
            If File.Exists(NLPath) Then
                Cases.OpenPartList(NLPath, True)
                LoadInNetTxt(NLPath, HasNumbers)
            End If
        End If

        ' Components are extracted only when DBA.Parts holds nothing but its spare slot.
        If UBound(DBA.Parts) = 0 Then ExtractComponents()

        _Main.OpenEnd()
        UpdateGenMode()

        ' The first tab is shown after a reload.
        If SST.SelectedIndex <> 0 Then SST.SelectedIndex = 0

    End Sub

    Private Function GetCurrentLine() As Integer

        On Error GoTo ErrFint

        GetCurrentLine = 1
        ' The result is the 0-based line of the caret. If the call raises an error, the function
        ' returns the default of 1.
        GetCurrentLine = InNet.GetLineFromCharIndex(InNet.SelectionStart)

ErrFint:

    End Function


    Private Sub CutTxt()

        If InNet.SelectedText <> "" Then
            ' The selection is put on the clipboard before it is cleared from InNet.
            Clipboard.SetText(InNet.SelectedText)
            InNet.SelectedText = ""
        End If

    End Sub

    Private Sub CopyTxt()

        If InNet.SelectedText <> "" Then
            Clipboard.SetText(InNet.SelectedText)
        End If

    End Sub

    Private Sub PasteTxt()

        Dim iData As IDataObject = Clipboard.GetDataObject()
        If iData IsNot Nothing AndAlso iData.GetDataPresent(DataFormats.Text) Then
            ' The clipboard text replaces the current selection, or is inserted at the caret.
            InNet.SelectedText = CType(iData.GetData(DataFormats.Text), String)
        End If

    End Sub

    Private Sub UndoTxt()

        InNet.Undo()

    End Sub

    Private Sub DoCutTxt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoCutTxt.Click

        CutTxt()

    End Sub

    Private Sub DoCopyTxt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoCopyTxt.Click

        CopyTxt()

    End Sub

    Private Sub DoPasteTxt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoPasteTxt.Click

        PasteTxt()

    End Sub

    Private Sub DoUndoTxt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoUndoTxt.Click

        UndoTxt()

    End Sub

    Private Sub RedoTxt()

        InNet.Redo()

    End Sub

    Private Sub DoRedoTxt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoRedoTxt.Click

        RedoTxt()

    End Sub

    Private Sub DoDeleteTxt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoDeleteTxt.Click

        DeleteTxt()

    End Sub

    Private Sub DeleteTxt()

        InNet.SelectedText = ""

    End Sub

    Private Sub InNet_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles InNet.KeyDown

        ' Suppressing the key press keeps typing, deleting and pasting keys from altering the
        ' line-number prefix.
        If GetCurPos(InNet, e.KeyCode) Then e.SuppressKeyPress = True

    End Sub

    Private Sub InNet_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles InNet.KeyPress

    End Sub

    Private Sub InNet_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InNet.Leave

        InNetLeave()

    End Sub

    Private Sub InNetLeave()

        ' Empty text never counts as an unsaved change, so no prompt appears.
        If InNet.Text = "" Then
            InNetTxtChanged = False
            Exit Sub
        End If

        If InNetTxtChanged Then
            If _LM.Visible Then
                _LM.Close()
            End If
        Else
            Exit Sub
        End If

        Dim Style As MsgBoxStyle
        Dim Msg As String
        Dim Response As MsgBoxResult
        Dim Title As String = "Source File Data Changed"

        Msg = "Do you want to save changes?" & vbCrLf & vbCrLf & "Cancel to reload source file."

        ' OkCancel (1) combined with AbortRetryIgnore (2) gives the value 3, which is YesNoCancel,
        ' so the box shows Yes, No and Cancel. This matches the responses checked below.
        Style = MsgBoxStyle.OkCancel Or MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.Question

        Response = MsgBox(Msg, Style, Title)

        ' No keeps the edits unsaved and leaves InNetTxtChanged set. Cancel discards them by
        ' reloading from disk. Yes saves them.
        If Response = MsgBoxResult.No Then
            ' Answered No
            Exit Sub
        ElseIf Response = MsgBoxResult.Cancel Then
            ' Answered Cancel
            ReOpenInNet(HasLineNumbers())
            Exit Sub
        Else
            SaveInNetFile()
            'Answered Yes
        End If

        InNetTxtChanged = False

    End Sub

    Private Sub InNet_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles InNet.MouseClick

        InNetClick()

    End Sub

    Private Sub InNetClick()

        ' GetCurPos with key 0 uses the general check, so the caret is moved only when it sits
        ' before the tab.
        If GetCurPos(InNet, 0) Then
            Dim firstCharIndex As Integer = InNet.GetFirstCharIndexOfCurrentLine()
            Dim tempPoint As System.Drawing.Point = InNet.GetPositionFromCharIndex(InNet.SelectionStart)
            Dim currentCharIndex As Integer = InNet.GetCharIndexFromPosition(tempPoint)
            Dim lineCharPos As Integer = currentCharIndex - firstCharIndex
            Dim tmptxt As String = Mid(InNet.Text, 1 + firstCharIndex, 10)
            Dim TabLoc As Integer = InStr(tmptxt, vbTab)
            ' TabLoc is 1-based, so adding it to the line start puts the caret just after the tab.
            ' For example, a line starting at index 100 with "12" and a tab, TabLoc 3, puts the
            ' caret at 103.
            InNet.SelectionStart = firstCharIndex + TabLoc
            InNet.SelectionLength = 0

        End If

    End Sub

    Private Sub InNet_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InNet.TextChanged

        ' Changes made while InNetTxtLoading is set, and any change that leaves the box empty,
        ' clear the unsaved flag instead of setting it.
        If Not InNetTxtLoading And InNet.Text <> "" Then
            InNetTxtChanged = True
            UpdateTBUndoRedo()
        Else
            InNetTxtChanged = False
        End If

    End Sub

    Private Sub InNet_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles InNet.Validating
        ' Validation never cancels, so focus can always leave InNet, and the save prompt is
        ' handled in InNetLeave.
        e.Cancel = False

    End Sub

End Class

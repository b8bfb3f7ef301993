Imports System.IO

Public Class Script

    ''' <summary>
    ''' Left and right halves produced by the SPLIT command. Scripts read them back through the ~LV
    ''' and ~RV tokens and clear them with CLEAR.
    ''' </summary>
    Dim _LV As String = ""
    Dim _RV As String = ""
    ''' <summary>
    ''' Running totals kept by COUNT, NODECOUNT and NETCOUNT. IFCOUNT-style commands test them, and
    ''' ~COUNT-style tokens append them to the working line.
    ''' </summary>
    Dim _Count As Integer = 0
    Dim _NodeCount As Integer = 0
    Dim _NetCount As Integer = 0
    ''' <summary>
    ''' FOREACH state: ForStart is the FOREACH script line index that NEXTEACH jumps back to, and
    ''' ArrayIndex is the current element, which the "~" argument of PART, NET and the others reads.
    ''' </summary>
    Dim ForStart As Integer = 0
    Public ArrayIndex As Integer = 0
    ''' <summary>
    ''' Snapshot of WTF.Aray taken at FOREACH, so ARRAY or SPLIT inside the loop body do not change
    ''' the items being iterated.
    ''' </summary>
    Dim TmpArray() As String
    ''' <summary>
    ''' Set by SORTPARTS. After it, IF, IFENDOFPART, APPEND and APPENDPARTFORCOMPONENT read
    ''' DBA.SortedParts instead of DBA.Parts.
    ''' </summary>
    Dim PartsSorted As Boolean = False
    ''' <summary>
    ''' Script line index of the last DO. There is only one, so DO blocks cannot nest.
    ''' </summary>
    Dim DoStart As Integer = 0

    Private ScriptPath As String = ""
    ''' <summary>
    ''' Set by DELETEEMPTYNETS and reset at the start of every run. While True, SAVENODE drops nodes
    ''' that have no pin, alt pin or component instead of adding an empty net.
    ''' </summary>
    Private DEN As Boolean = False
    Private OpenTitle As String = ""
    Private OpenExtension As String = ""
    ''' <summary>
    ''' True when the script contains OPENWRITEPARTS. ParseSCR then sets DBA.SubOutFileFormat to
    ''' "MF".
    ''' </summary>
    Private MF As Boolean = False
    ''' <summary>
    ''' Look-up list filled by LUTADD or LUTNETS. Like the other arrays here, the last slot is
    ''' always a spare, so the entry count equals UBound(LUT).
    ''' </summary>
    Private LUT() As String
    ''' <summary>
    ''' One macro from an INCLUDE file. It holds the name after "#", kmd with the body lines, and
    ''' param with the comma-separated values from the definition line.
    ''' </summary>
    Private Structure MC
        Dim name As String
        Dim kmd() As String
        Dim param() As String
    End Structure
    ''' <summary>
    ''' Macro table that ParseSCR rebuilds and ScrInclude fills. It ends with an unused spare entry,
    ''' so lookups scan 0 To UBound(MAC) - 1.
    ''' </summary>
    Private MAC() As MC
    Private ScrPath As String = ""
    ''' <summary>
    ''' True for read mode (OPENREAD and ScrOpenRead) and False for write mode. It chooses which
    ''' stream is closed at the end and whether the section commands scan the input or step through
    ''' DBA arrays.
    ''' </summary>
    Private RW As Boolean = True
    ''' <summary>
    ''' True while inside a part section (BEGINPART) and False inside a net section (BEGINNET).
    ''' APPEND, NEXTDO, WRITELINE and CLEARLINE use it to pick PIndx or NIndx.
    ''' </summary>
    Private PN As Boolean = True
    ''' <summary>
    ''' Zero-based cursors into DBA.Parts, DBA.Nets and LUT. Script arguments are one-based and are
    ''' reduced by one when stored.
    ''' </summary>
    Private PIndx As Integer = 0
    Private NIndx As Integer = 0
    Private LIndx As Integer = 0
    ''' <summary>
    ''' Net name of the node where BEGINNET last ran in write mode. Comparing the next row's Net
    ''' with it tells whether the next node still belongs to the same net.
    ''' </summary>
    Private LastNet As String = ""
    ''' <summary>
    ''' Field names listed by NOCHECK. DoCheck returns False for them, and the result is passed to
    ''' DBA.UpdateComponent as the per-field check flags.
    ''' </summary>
    Private NoCheck() As String
    Private Errs As String = ""
    Private BPS As Integer = 0
    Private BPart As Integer = 0
    Private EPS As Integer = 0
    Private EPart As Integer = 0
    Private BNS As Integer = 0
    Private BNets As Integer = 0
    Private BNodes As Integer = 0
    Private ENS As Integer = 0
    Private ENets As Integer = 0
    Private ENodes As Integer = 0
    ''' <summary>
    ''' Values staged by PART, PACKAGE, LIBRARY and VALUE. SAVEPART hands them, with the SChk*
    ''' flags, to DBA.UpdateComponent.
    ''' </summary>
    Private SPart As String = ""
    Private SPackage As String = ""
    Private SLibrary As String = ""
    Private SValue As String = ""
    Private SChkPart As Boolean = False
    Private SChkPkg As Boolean = False
    Private SChkLib As Boolean = False
    Private SchkVal As Boolean = False
    ''' <summary>
    ''' Node values staged by NET, COMPONENT and PIN. SAVENODE consumes them.
    ''' </summary>
    Private SNet As String = ""
    Private SComponent As String = ""
    Private SPin As String = ""
    Private SAltPin As String = ""
    Private SPinName As String = ""
    Private SAltPinName As String = ""
    ''' <summary>
    ''' Set only when NET takes its value from an array element. SAVENODE clears it, so only the
    ''' first saved node after such a NET is flagged as a new net.
    ''' </summary>
    Private SNewNet As Boolean = False

    Private tfn As String = "" 'Tmp Filn and Path of Script
    Private ts As String = ""

    ''' <summary>
    ''' Checks the script without running it. Each line must have the form Name(args) ending in ")".
    ''' A blank line ends the script, and lines starting with "*" are comments. The pass also
    ''' collects INCLUDE macros, records section bookmarks, sets the ScrUse* flags and read/write
    ''' mode, and counts commands in ln so an Open found after a counted command is reported. On any
    ''' error, the text is shown and False is returned.
    ''' </summary>
    Private Function ParseSCR() As Boolean

        Dim Macro As String = ""
        Dim param As String = ""
        Errs = ""
        Dim ln As Integer = 0
        Dim OpenFlgFnd As Boolean = False

        ' MAC is rebuilt on every parse, so macros come only from INCLUDE lines in the current
        ' script.
        ReDim MAC(0)
        ReDim MAC(0).kmd(0)
        ReDim MAC(0).param(0)
        ScrUsePart = False
        ScrUsePkg = False
        ScrUseLib = False
        Dim OpenCnt As Integer = 0
        MF = False

        For I As Integer = 0 To SCR.Lines.Count - 1
            ts = SCR.Lines(I).Trim(Chr(9), " ")
            ' A blank line stops parsing. ExecuteScript stops at the same place, so lines after a
            ' blank line are never checked or run.
            If ts = "" Then Exit For
            If WTF.LeftStr(ts, 1) = "*" Then Continue For
            ' Splits at the first "(" into the command name and the argument text, which still
            ' ends with ")". A line with no "(" is an error.
            If WTF.GetSplitVals(ts, Macro, param, "(") = False Then
                Errs = Errs + "Error in Line " + Format(I + 1, "") + " " + SCR.Lines(I) + vbCrLf
                Continue For
            End If

            ' Macro calls "#Name(...)" must name an included macro. With no macros loaded the
            ' inner loop does not run, and nothing is reported.
            If WTF.LeftStr(ts, 1) = "#" Then
                ts = ts.TrimStart(WTF.Pound)
                WTF.SplitString(ts, "(")
                ts = WTF.Aray(0)
                For J As Integer = 0 To UBound(MAC) - 1
                    If UCase(ts) = UCase(MAC(J).name) Then Exit For
                    If J = UBound(MAC) - 1 Then
                        Errs = Errs + "Error in Line " + Format(I + 1, "") + SCR.Lines(I) + " " + vbCrLf
                        Continue For
                    End If
                Next
            End If

            Macro = Macro.TrimStart(Chr(9), " ")

            ' Argument tokens such as ~PART, and APPENDPARTFORCOMPONENT, mark which part fields
            ' the script uses. OPENREAD later forces all three flags on.
            If UCase(param).Contains("~PART") Then ScrUsePart = True
            If UCase(Macro).Contains("APPENDPARTFORCOMPONENT") Then ScrUsePart = True
            If UCase(param).Contains("~PACKAGE") Then ScrUsePkg = True
            If UCase(param).Contains("~LIBRARY") Then ScrUseLib = True

            If WTF.RightStr(param, 1) <> ")" Then Errs = Errs + "Error in Line " + Format(I + 1, "") + SCR.Lines(I) + " " + vbCrLf : Continue For

            ' Macro calls are validated above and are not counted as commands.
            If WTF.LeftStr(Macro, 1) = "#" Then Continue For

            ' Commands that take "Continue For" without ln += 1 (CLEARDB, NOCHECK, DEFAULT, CLEAR,
            ' DELETEEMPTYNETS, OPENTITLE, OPENEXTENSION, BEGINNET, INCLUDE) may appear before the
            ' Open command.
            Select Case UCase(Macro)
                Case "PARTINDEX", "NETINDEX" : ln += 1
                Case "LUTINDEX", "LUTNETS" : ln += 1
                Case "LUTADD", "LUTCLEAR" : ln += 1
                Case "CLEARDB" : Continue For
                Case "PADRIGHT" : ln += 1
                Case "PUSHPARTS", "POPPARTS" : ln += 1
                Case "PUSHNETS", "POPNETS" : ln += 1
                Case "EXTRACTCOMPONENTS" : ln += 1
                Case "NOCHECK" : Continue For
                Case "DEFAULT" : Continue For
                Case "CLEAR" : Continue For
                Case "DELETEEMPTYNETS" : Continue For
                Case "GOTO" : ln += 1
                Case "SORTPARTS", "SORTNETS" : ln += 1
                ' INCLUDE is acted on only here. ExecuteScript has no case for it, so at run time
                ' the line is passed over.
                Case "INCLUDE"
                    param = param.TrimEnd(WTF.CloseParenthesis)
                    If ScrInclude(param) Then Continue For
                Case "END" : ln += 1 : Continue For
                Case "DO", "NEXTDO", "REDO", "DOUNTIL", "ENDDO" : ln += 1 : Continue For
                ' Section markers clear the matching output text box and record the current index
                ' as their bookmark. A later duplicate marker overwrites the earlier bookmark.
                Case "BEGINPARTSECTION" : _Main.OutPart.Text = "" : BPS = I : ln += 1 : Continue For
                Case "BEGINPART" : _Main.OutPart.Text = "" : BPart = I : ln += 1 : Continue For
                Case "ENDPARTSECTION" : EPS = I : ln += 1 : Continue For
                Case "ENDPART" : EPart = I : ln += 1 : Continue For
                Case "BEGINNETSECTION" : _Main.OutNet.Text = "" : BNS = I : ln += 1 : Continue For
                Case "BEGINNET" : _Main.OutNet.Text = "" : BNets = I : Continue For
                Case "BEGINNODE" : BNodes = I : ln += 1 : Continue For
                Case "NEXTNODE", "NEXTNET" : ln += 1 : Continue For
                Case "NEXTPART", "NEXTPARTUNTIL" : ln += 1 : Continue For
                Case "ENDNETSECTION" : ENS = I : ln += 1 : Continue For
                Case "ENDNET" : ENets = I : ln += 1 : Continue For
                Case "ENDNODES" : ENodes = I : ln += 1 : Continue For
                ' The APPEND forms of these tests change the working line and open no block.
                ' GoToEndIf does not count them when it matches ENDIF() lines.
                Case "IFENDOFNETAPPEND", "IFNOTENDOFNETAPPEND", "IFLASTAPPEND", "IFCONTAINS", "ENDIF", _
                     "IFENDOFNET", "IFENDOFPART", "IFLEFT", "IFNOTHING", "IFNOTNOTHING", _
                     "IFNOTENDOFNET", "IFENDOFLUT", "IFNOTENDOFLUT"
                    ln += 1 : Continue For
                Case "COUNT", "IFCOUNT", "IFARRAYCOUNT" : ln += 1 : Continue For
                Case "NODECOUNT", "IFNODECOUNT", "NETCOUNT", "IFNETCOUNT" : ln += 1 : Continue For
                Case "IFEMPTYNET", "IFNOTEMPTYNET" : ln += 1 : Continue For

                Case "IF", "IFIS", "IFARRAY", "IFEOF", "IFNOTEOF" : ln += 1 : Continue For
                Case "FOREACH", "NEXTEACH" : ln += 1 : Continue For
                Case "SAVENODE", "SAVEPART" : ln += 1 : Continue For
                Case "TRIM", "TRIMSTART", "TRIMEND", "REMOVE", "ARRAY", "REDIM", "SPLIT" : ln += 1 : Continue For
                Case "NET", "COMPONENT", "PIN" : ln += 1 : Continue For
                Case "PART", "PACKAGE", "LIBRARY", "VALUE" : ln += 1 : Continue For
                Case "OPENTITLE", "OPENEXTENSION" : Continue For
                ' Every Open command sets RW and the mode, so the last Open in the script decides
                ' whether ExecuteScript reads or writes.
                Case "OPENREAD", "OPENWRITE", "OPENWRITEPARTS", "OPENWRITENETS", "OPENREADNETS", "OPENREADPARTS"
                    If UCase(Macro) = "OPENWRITEPARTS" Then MF = True
                    OpenCnt = OpenCnt + 1
                    If UCase(Macro) = "OPENREAD" Then
                        RW = True
                        InMode = "Scripting"
                        ScrUsePart = True
                        ScrUsePkg = True
                        ScrUseLib = True
                    Else
                        RW = False
                        GenMode = "Scripting"
                    End If
                    ' Only the first Open is checked. ln is non-zero when any counted command came
                    ' before it.
                    If ln <> 0 And OpenCnt = 1 Then Errs = Errs + "Open needs to be the first command." + vbCrLf
                    ln += 1 : OpenFlgFnd = True
                    Continue For

                Case "CLOSEREAD", "CLOSEWRITE", "READLINE", "READLINEIFNOTEMPTY"
                    ln += 1 : Continue For

                Case "SAVENODE", "EOF", "LINEIS"
                    ln += 1 : Continue For

                Case "CLEARLINE", "APPENDLINE", "WRITELINE", "WRITELINEIFNOTEMPTY", "APPEND"
                    ln += 1 : Continue For

                Case "APPENDPARTFORCOMPONENT", "PREFIX"
                    ln += 1 : Continue For

                Case Else
                    Errs = Errs + "Unknown Parameter in Line " + Format(I + 1, "") + " " + SCR.Lines(I) + vbCrLf : Continue For

            End Select
        Next I
        ' A script with no Open command is rejected, because RW and the stream choice depend on
        ' it.
        If OpenFlgFnd = False Then Errs = Errs + "The script must contain an Open command." + vbCrLf
        If Errs <> "" Then _LM.SetMsgTxt("Script Parsing Errors", Errs) : _LM.Mode = "" : _Main.ShowLM() : Return False
        ' For write scripts, the output format flag and pin-name handling are set, and the main
        ' form is told the output now comes from scripting.
        If RW = False Then
            If MF = True Then DBA.SubOutFileFormat = "MF" Else DBA.SubOutFileFormat = ""
            DBA.ChangeHasPinName(True, False) : _Main.OutFileChanged("Scripting")
        End If
        Return True

    End Function

    ''' <summary>
    ''' The main toolbar and menu are disabled while the script window is active, and FormClosing
    ''' enables them again.
    ''' </summary>
    Private Sub Script_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        _Main.TB.Enabled = False
        _Main.MMenu.Enabled = False
    End Sub

    ''' <summary>
    ''' Closing only hides the form, after saving its bounds, so the script text and the MAC table
    ''' survive until the next time it is shown.
    ''' </summary>
    Private Sub Script_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        SCRTop = Me.Top : SCRLeft = Me.Left : SCRWidth = Me.Width : SCRHeight = Me.Height
        e.Cancel = True : Me.Hide()
        _Main.TB.Enabled = True
        _Main.MMenu.Enabled = True
    End Sub

    ''' <summary>
    ''' The saved bounds are applied only when SCRTop differs from Nothing, its default before the
    ''' first close.
    ''' </summary>
    Private Sub Script_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        If XACT = True Then Me.Icon = Splash.Icon

        If SCRTop = Nothing Then
        Else
            Me.Top = SCRTop : Me.Left = SCRLeft : Me.Width = SCRWidth : Me.Height = SCRHeight
            UpdateEnables()
            ReDim MAC(0)
        End If

    End Sub

    Private Sub Script_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        RS()
    End Sub

    Private Sub UpdateEnables()

        If SCR.Text <> "" Then ExecuteBton.Enabled = True Else ExecuteBton.Enabled = False

    End Sub

    ''' <summary>
    ''' Lays out the editor and buttons with fixed offsets from the form size. A minimized form is
    ''' skipped because its size would give meaningless positions.
    ''' </summary>
    Private Sub RS()
        If Me.WindowState = FormWindowState.Minimized Then Exit Sub
        SCR.Width = Me.Width - 39 : SCR.Height = Me.Height - 89
        ExecuteBton.Left = Me.Width - 183
        CancelBton.Left = Me.Width - 102
        NewBton.Top = Me.Height - 71
        LoadBton.Top = NewBton.Top
        SaveBton.Top = NewBton.Top
        ExecuteBton.Top = NewBton.Top
        CancelBton.Top = NewBton.Top
    End Sub

    ''' <summary>
    ''' Loading sets tfn, the script's own file, and ScrPath, the folder where INCLUDE
    ''' looks.
    ''' </summary>
    Private Sub LoadBton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadBton.Click

        SCR.Text = ""

        With _Main.FOpen
            .DefaultExt = "wls" : .FileName = "*.wls"
            .Filter = "Wirelist Script|" + "*.wls|All Files|*.*"
            .InitialDirectory = BasePath + "Projects\"
            .Title = "Load Wirelist Script" : .AddExtension = True : .RestoreDirectory = True
            If .ShowDialog <> Windows.Forms.DialogResult.Cancel Then
                SCR.LoadFile(.FileName, RichTextBoxStreamType.PlainText)
                tfn = .FileName
                ' The trailing backslash is needed because ScrInclude builds a fallback path as
                ' ScrPath plus a bare file name.
                ScrPath = System.IO.Path.GetDirectoryName(.FileName) + "\"
                ProjectPath = ScrPath : ProjectName = System.IO.Path.GetFileNameWithoutExtension(.FileName)
            End If
        End With

        UpdateEnables()

    End Sub

    Private Sub SaveBton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveBton.Click

        With _Main.FSave
            .DefaultExt = "wls" : .FileName = "*.wls"
            .Filter = "Wirelist Script|" + "*.wls|All Files|*.*"
            .Title = "Save Wirelis Script" : .InitialDirectory = BasePath + "Projects\"
            .OverwritePrompt = True : .AddExtension = True : .RestoreDirectory = True
            If .ShowDialog <> Windows.Forms.DialogResult.Cancel Then
                SCR.SaveFile(.FileName, RichTextBoxStreamType.PlainText)
            End If
        End With

        UpdateEnables()

    End Sub

    Private Sub NewBton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewBton.Click

        SCR.Text = "" : UpdateEnables()

    End Sub

    Private Sub CancelBton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelBton.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Runs the script in three steps: parse, clear the database (read mode only), then execute. In
    ''' read mode it finishes by loading the collected parts and nets into the main form. In write
    ''' mode it regenerates the output views from the files the script wrote.
    ''' </summary>
    Private Sub ExecuteBton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExecuteBton.Click

        Dim PartHdrPres As Boolean = False
        Dim NetHdrPres As Boolean = False
        Dim FilnPath As String = ""
        Dim PartFilnPath As String = ""

        PartErrors = "" : NetErrors = "" : PartHdr = "" : NetHdr = ""

        ' Stops before touching any data when the parse pass reported errors. The message has
        ' already been shown.
        If ParseSCR() = False Then Exit Sub

        ' Read scripts start from an empty database so the file's contents are not merged into
        ' earlier data. Write scripts keep DBA so it can be written out.
        If RW = True Then ClearAll()

        ' ExecuteScript fills the part and net file paths and the error texts through ByRef, and
        ' returns False when the script was aborted or the write check failed.
        If ExecuteScript(PartFilnPath, FilnPath, PartErrors, NetErrors) = False Then Exit Sub

        If RW = True Then
            ' A section's header is flagged as present only when no errors were collected for that
            ' section.
            If PartErrors = "" Then PartHdrPres = True
            If NetErrors = "" Then NetHdrPres = True

            DBA.LoadEnd(True, "", "", PartHdrPres, PartHdr, PartErrors, True, "", "", NetHdrPres, NetHdr, NetErrors, True, "", "", 0, "", 0, "", WireListFile, FilnPath, True)
            ChkPrtsNets()
            _Main.OpenEnd() : UpdateGenMode() : DBA.InFilnIsNet = True
            DBA.InFilnPath = FilnPath : DBA.InPartPath = PartFilnPath
            _Main.LoadInNetTxt(FilnPath, True)
            UpdateChangePinName()
        Else
            ' The output paths written by the script become the main form's output paths before
            ' the net output is regenerated and the net output tab is selected.
            OutputWireListPath = FilnPath : OutputPartListPath = PartFilnPath : CaseRegenOutNet(FilnPath, "") : LoadAll(True)
            _Main.SST.SelectedIndex = 4 : _Main.OutNet.Select()
        End If

        If _LM.ErrorTxt() = True Then _LM.FocusOK()
        Me.Close()

    End Sub

    ''' <summary>
    ''' Resets the NOCHECK-derived flags and reduces Parts and Nets to the single spare slot, which
    ''' represents an empty list.
    ''' </summary>
    Private Sub ClearAll()

        SChkPart = False : SChkPkg = False : SChkLib = False : SchkVal = False

        ReDim DBA.Parts(0)
        ReDim DBA.Nets(0)

    End Sub

    ''' <summary>
    ''' Runs the body of the named macro against the working line tl, which is passed ByRef so edits
    ''' reach cmd. Only the trim, REMOVE, ARRAY and REDIM commands are acted on, and other body
    ''' lines are ignored.
    ''' </summary>
    Private Sub ExecuteMac(ByVal MName As String, ByRef tl As String)

        Dim cr As String = ""
        Dim param As String = ""
        Dim Macro As String = ""

        For I As Integer = 0 To UBound(MAC) - 1
            If UCase(MName) = UCase(MAC(I).name) Then
                ' kmd ends with a spare empty slot, so the loop stops before it. Empty and "*"
                ' lines inside the body are also skipped.
                For J As Integer = 0 To UBound(MAC(I).kmd) - 1
                    cr = MAC(I).kmd(J)
                    If cr = "" Then Continue For
                    If WTF.LeftStr(cr, 1) = "*" Then Continue For
                    ' TrimEnd removes every trailing ")" rather than just one, so an argument that
                    ' itself ends in ")" loses it too.
                    cr = cr.TrimEnd(WTF.CloseParenthesis)
                    WTF.GetSplitVals(cr, Macro, param, "(", False)
                    Macro = Macro.TrimStart(Chr(9), " ")

                    Select Case UCase(Macro)
                        ' For the backslash forms of TRIM, TRIMSTART and TRIMEND, the argument
                        ' text is used as written. They behave the same as the plain forms.
                        Case "TRIM", "\TRIM" : ScrTrim(tl, param)
                        Case "TRIMSTART", "\TRIMSTART" : ScrTrimStart(tl, param)
                        Case "TRIMEND", "\TRIMEND" : ScrTrimEnd(tl, param)
                        Case "REMOVE" : ScrRemove(tl, param) : Continue For
                        Case "ARRAY" : ScrArray(tl, param) : Continue For
                        Case "REDIM" : ScrRedim(param) : Continue For
                        ' Backslash forms of REMOVE, ARRAY and REDIM treat the argument as a
                        ' one-based position in the macro's definition list. With "#Strip(-,_)",
                        ' "\REMOVE(2)" removes "_". The values come from the definition line, not
                        ' from the line that calls the macro.
                        Case "\REMOVE" : ScrRemove(tl, MAC(I).param(CInt(param) - 1)) : Continue For
                        Case "\ARRAY" : ScrArray(tl, MAC(I).param(CInt(param) - 1)) : Continue For
                        Case "\REDIM" : ScrRedim(MAC(I).param(CInt(param) - 1)) : Continue For
                    End Select
                Next J
                Exit For
            End If
        Next I

    End Sub

    Private Function ExecuteScript(ByRef PFiln As String, ByRef Nfiln As String, ByRef PartErrors As String, ByRef NetErrors As String) As Boolean

        Dim cmd As String = "" : Dim param As String = "" : Dim Macro As String = "" : Dim cr As String = ""
        Dim ln As Integer = 0 : Dim LV As String = "" : Dim value As String = "" : Dim y As String = ""
        ' ibr and obw hold closed streams until an Open command replaces them.
        Dim ibr As StreamReader = StreamReader.Null
        Dim obw As StreamWriter = StreamWriter.Null

        Dim LineNo As Integer = 0 : Dim Msg As String = ""
        Dim Style As MsgBoxStyle = vbCritical
        Dim OnLineFiln As Boolean = False
        Dim AIndx As Integer = 0
        Dim I As Integer = 0
        ' All per-run state is reset here, so a second run does not inherit NOCHECK entries, the
        ' LUT, sorting or staged values from the first.
        DEN = False : PartErrors = "" : NetErrors = ""
        ReDim NoCheck(0)
        SComponent = "" : SPart = "" : SPackage = "" : SLibrary = "" : SValue = ""
        SNet = "" : SPin = "" : ReDim NoCheck(0)
        PartsSorted = False : OpenTitle = "" : OpenExtension = "" : ReDim LUT(0)

        ibr.Close()
        ibr.Dispose()
        obw.Close()
        obw.Dispose()

        ' In write mode the main form's own pre-generation check can cancel the run before any
        ' file is opened.
        If RW = False Then If Cases._Main.GenerateWireListChk() = False Then Return False

        CheckForSave(False)

        For I = 0 To SCR.Lines.Count - 1
            cr = SCR.Lines(I) : cr = cr.Trim(Chr(9), " ")
            ' A blank line ends the run at the same point where ParseSCR stopped checking.
            If cr = "" Then Exit For
            If WTF.LeftStr(cr, 1) = "*" Then GoTo L0
            ' Drops the final character, the ")" that ParseSCR required, before the name and
            ' argument are split at the first "(".
            cr = WTF.LeftStr(cr, Len(cr) - 1)
            WTF.GetSplitVals(cr, Macro, param, "(", False)

            ' Macro calls edit the working line cmd and then go to the common end-of-step check at
            ' L0.
            If WTF.LeftStr(Macro, 1) = "#" Then Macro = Macro.TrimStart(WTF.Pound) : ExecuteMac(Macro, cmd) : GoTo L0

            Select Case UCase(Macro)
                ' PARTINDEX(~3) sets PIndx to 2 directly. Without the "~", the number is a
                ' one-based position in WTF.Aray whose element holds the part number: PARTINDEX(2)
                ' with Aray(1) = "7" gives PIndx 6.
                Case "PARTINDEX"
                    If WTF.LeftStr(param, 1) = "~" Then
                        param = param.Replace("~", "")
                        If IsNumeric(param) Then PIndx = CInt(param) - 1
                    Else
                        If IsNumeric(param) Then AIndx = CInt(param) - 1 : PIndx = CInt(WTF.Aray(AIndx)) - 1
                    End If

                Case "NETINDEX"
                    If WTF.LeftStr(param, 1) = "~" Then
                        param = param.Replace("~", "")
                        If IsNumeric(param) Then NIndx = CInt(param) - 1
                    Else
                        If IsNumeric(param) Then AIndx = CInt(param) - 1 : NIndx = CInt(WTF.Aray(AIndx)) - 1
                    End If

                Case "LUTINDEX"
                    ' A leading sign moves the cursor relatively (LIndx 4 with LUTINDEX(-1) gives
                    ' 3). "~n" sets it to n - 1, and a bare number reads the target from WTF.Aray,
                    ' as PARTINDEX does.
                    If WTF.LeftStr(param, 1) = "+" Or WTF.LeftStr(param, 1) = "-" Then
                        If IsNumeric(param) Then LIndx = LIndx + CInt(param)
                    ElseIf WTF.LeftStr(param, 1) = "~" Then
                        param = param.Replace("~", "")
                        If IsNumeric(param) Then LIndx = CInt(param) - 1
                    Else
                        If IsNumeric(param) Then AIndx = CInt(param) - 1 : LIndx = CInt(WTF.Aray(AIndx)) - 1
                    End If

                Case "LUTCLEAR" : ScrLUTClear(param)

                ' LUTADD(RV) and LUTADD(LV) are written without "~" here. A number is a zero-based
                ' Aray position, used only below UBound, so it never takes the spare slot. With
                ' Aray {"a","b",""}, LUTADD(1) adds "b". Anything else is added as literal text.
                Case "LUTADD"
                    y = param
                    Select Case y
                        Case "RV"
                            param = _RV
                        Case "LV"
                            param = _LV
                        Case Else
                            If IsNumeric(param) Then AIndx = CInt(param) : If AIndx >= 0 And AIndx < UBound(WTF.Aray) Then param = WTF.Aray(AIndx)
                    End Select
                    ScrLUTAdd(param)

                Case "LUTNETS" : ScrLUTNets()
                Case "IFENDOFLUT" : ScrIfEndOfLUT(I)
                Case "IFNOTENDOFLUT" : ScrIfNotEndOfLUT(I)
                Case "PADRIGHT" : ScrPadRight(cmd, param)
                ' PUSHPARTS and PUSHNETS resize TmpParts or TmpNets to match and copy the live
                ' array into them. POPPARTS and POPNETS copy them back, resizing the live array to
                ' the saved length.
                Case "PUSHPARTS" : ReDim DBA.TmpParts(UBound(DBA.Parts)) : DBA.Parts.CopyTo(DBA.TmpParts, 0)
                Case "POPPARTS" : ReDim DBA.Parts(UBound(DBA.TmpParts)) : DBA.TmpParts.CopyTo(DBA.Parts, 0)
                Case "PUSHNETS" : ReDim DBA.TmpNets(UBound(DBA.Nets)) : DBA.Nets.CopyTo(DBA.TmpNets, 0)
                Case "POPNETS" : ReDim DBA.Nets(UBound(DBA.TmpNets)) : DBA.TmpNets.CopyTo(DBA.Nets, 0)
                Case "EXTRACTCOMPONENTS" : _Main.ExtractComponents()
                Case "DELETEEMPTYNETS" : DEN = True
                Case "CLEAR" : ScrClear(Macro, param)
                Case "CLEARDB" : ScrClearDB()
                Case "GOTO" : ScrGoto(param, I)

                Case "DO" : DoStart = I
                Case "NEXTDO"
                    ' NEXTDO steps PIndx in a part section or NIndx in a net section. It repeats
                    ' only while the cursor is below UBound of that array.
                    If PN = True Then
                        If PIndx < UBound(DBA.Parts) Then PIndx = PIndx + 1 : I = DoStart
                    Else
                        If NIndx < UBound(DBA.Nets) Then NIndx = NIndx + 1 : I = DoStart
                    End If

                Case "REDO" : I = DoStart
                ' DOUNTIL repeats the block until the working line equals the argument, ignoring
                ' case.
                Case "DOUNTIL" : If UCase(cmd) <> UCase(param) Then I = DoStart
                ' A DEFAULT that names no known field or finds no "Scripting" entry aborts the
                ' run. NOCHECK always succeeds.
                Case "NOCHECK" : If ScrNoCheck(param) = False Then GoTo L
                Case "DEFAULT" : If ScrDefault(param) = False Then GoTo L

                Case "SORTPARTS" : ScrSortParts(param, False)
                Case "OPENTITLE" : OpenTitle = param
                Case "OPENEXTENSION" : OpenExtension = param

                ' ScrOpenRead may replace param with a path chosen in a dialog, so the reader and
                ' recorded paths use the updated value. Cancelling aborts the run.
                Case "OPENREAD"
                    If ScrOpenRead(param) = False Then GoTo L
                    ' The same file is also loaded by the main form, so its text view matches the
                    ' file the script is reading.
                    ibr = New StreamReader(param) : Nfiln = param : InputWireListPath = Nfiln
                    OnLineFiln = True
                    _Main.OpenWireList(Nfiln, True, True)
                    DBA.InFilnIsNet = True : DBA.InFilnPath = Nfiln : DBA.InPartPath = ""
                    _Main.LoadInNetTxt(Nfiln, True)
                    UpdateChangePinName()

                Case "OPENREADNETS"
                    If ScrOpenRead(param) = False Then GoTo L
                    ibr = New StreamReader(param) : Nfiln = param : InputWireListPath = Nfiln
                    OnLineFiln = True
                    _Main.OpenWireList(Nfiln, True, True)
                    DBA.InFilnIsNet = True : DBA.InFilnPath = Nfiln : DBA.InPartPath = PFiln
                    _Main.LoadInNetTxt(Nfiln, True)
                    UpdateChangePinName()

                Case "OPENREADPARTS"
                    If ScrOpenRead(param) = False Then GoTo L
                    ibr = New StreamReader(param) : PFiln = param : InputPartListPath = PFiln
                    OnLineFiln = True
                    _Main.OpenWireList(PFiln, True, True)
                    DBA.InFilnIsNet = False : DBA.InFilnPath = Nfiln : DBA.InPartPath = PFiln : InputPartListPath = PFiln
                    _Main.LoadInNetTxt(PFiln, True)

                Case "CLOSEREAD"
                    ScrCloseRead(ibr, cmd)
                    OnLineFiln = False

                ' Both write forms fail when DBA.Nets is empty or the save dialog is cancelled. On
                ' success both cursors restart at the first part and net.
                Case "OPENWRITE", "OPENWRITENETS"
                    If ScrOpenWrite(param) = False Then GoTo L
                    obw = New StreamWriter(param) : Nfiln = param : PIndx = 0 : NIndx = 0

                Case "OPENWRITEPARTS"
                    If ScrOpenWrite(param) = False Then GoTo L
                    obw = New StreamWriter(param) : PFiln = param : PIndx = 0 : NIndx = 0

                Case "CLOSEWRITE"
                    ScrCloseWrite(obw)

                ' READLINE at end of input aborts the run. Scripts that loop over a file test
                ' IFEOF or IFNOTEOF first.
                Case "READLINE" : If ScrReadLine(cmd, ibr, LineNo) = False Then GoTo L
                ' IFIS compares the whole working line with the argument, ignoring case, and skips
                ' to the matching ENDIF() when they differ.
                Case "IFIS" : If UCase(cmd) <> UCase(param) Then GoToEndIf(I)
                Case "WRITELINE" : If ScrWriteLine(cmd, obw, param) = False Then GoTo L
                ' The test ignores surrounding tabs and spaces, but the line written is cmd as it
                ' stands.
                Case "WRITELINEIFNOTEMPTY"
                    Dim y2 As String = cmd.Trim(Chr(9), " ")
                    If y2 <> "" Then
                        If ScrWriteLine(cmd, obw, param) = False Then GoTo L
                    End If

                Case "LINEIS" : ScrLineIs(cmd, param)
                Case "CLEARLINE" : If ScrClearLine(cmd, param) = False Then GoTo L
                Case "LINEIS" : cmd = WTF.Aray(param)
                Case "PREFIX" : cmd = param + cmd
                ' APPEND adds a field of the current part or current net row, chosen by PN. An
                ' unknown ~ token aborts the run.
                Case "APPEND"
                    If PN Then
                        If ScrAppend(cmd, param, PN, PIndx) = False Then GoTo L
                    Else
                        If ScrAppend(cmd, param, PN, NIndx) = False Then GoTo L
                    End If

                ' Looks up the part whose component matches the current net row's component and
                ' appends that part's Part value.
                Case "APPENDPARTFORCOMPONENT" : ScrAppendPartForComponent(DBA.Nets(NIndx).Component, cmd)
                Case "IFENDOFNETAPPEND" : ScrIfEndOfNetAppend(param, cmd)
                Case "IFENDOFNET"
                    If ScrIfEndOfNet(param, cmd) = False Then GoToEndIf(I)
                Case "IFNOTENDOFNET"
                    If ScrIfNotEndOfNet(param, cmd) = False Then GoToEndIf(I)
                Case "IFNOTENDOFNETAPPEND" : ScrIfNotEndOfNetAppend(param, cmd)
                Case "IFLASTAPPEND" : ScrIfLastAppend(param, cmd)

                Case "IFCONTAINS" : ScrIfContains(I, param, cmd)
                Case "IFNOTHING" : ScrIfNothing(I, cmd)
                Case "IFNOTNOTHING" : ScrIfNotNothing(I, cmd)

                Case "IFLEFT" : ScrIfLeft(I, param, cmd)

                Case "COUNT" : ScrCount(param)
                Case "NODECOUNT" : ScrNodeCount(param)
                Case "NETCOUNT" : ScrNetCount(param)

                Case "IFCOUNT" : If ScrIfCount(param) = False Then GoToEndIf(I)
                Case "IFNODECOUNT" : If ScrIfNodeCount(param) = False Then GoToEndIf(I)
                Case "IFNETCOUNT" : If ScrIfNetCount(param) = False Then GoToEndIf(I)
                Case "IFARRAYCOUNT" : If ScrIfArrayCount(param) = False Then GoToEndIf(I)

                ' When the marker is not found before the input ends, execution simply continues
                ' with the next line.
                Case "BEGINPARTSECTION" : If ScrBeginPartSection(param, cmd, I, LineNo, ibr) = False Then GoTo L0
                Case "BEGINPART" : If ScrBeginPart(param, cmd, I, LineNo, ibr) = False Then I = EPS - 1
                Case "NEXTPART" : If ScrNextPart(param, cmd, I, LineNo, ibr) = True Then I = BPart - 1
                Case "NEXTPARTUNTIL" : If ScrNextPartUntil(param, cmd, I, LineNo, ibr) = True Then I = BPart - 1
                Case "PART" : ScrPart(param, I, cmd)
                Case "PACKAGE" : ScrPackage(param, I, cmd)
                Case "LIBRARY" : ScrLibrary(param, I, cmd)
                Case "VALUE" : ScrValue(param, I, cmd)
                Case "SAVEPART" : ScrSavePart(LineNo, cmd, PartErrors)
                Case "IF" : ScrIf(I, param, cmd)
                Case "IFARRAY" : ScrIfArray(I, param)
                Case "IFEOF"
                    ScrIfEOF(I, ibr)
                Case "IFNOTEOF"
                    ScrIfNotEOF(I, ibr)
                Case "IFENDOFPART" : If ScrIfEndOfPart(param) = False Then GoToEndIf(I)
                ' ENDPARTSECTION returns to BEGINPART until the section's end marker is seen on
                ' the current or next input line.
                Case "ENDPARTSECTION" : If ScrEndPartSection(param, cmd, I, LineNo, ibr) = False Then I = BPart - 1

                Case "BEGINNETSECTION" : If ScrBeginNetSection(param, cmd, I, LineNo, ibr) = False Then GoTo L0
                Case "BEGINNET" : If ScrBeginNet(param, cmd, I, LineNo, ibr) = False Then GoTo L0
                Case "BEGINNODE" : If ScrBeginNode(param, cmd, I, LineNo, ibr) = False Then GoTo L0

                ' Read mode always returns to BEGINNODE. Write mode returns to BEGINNODE while the
                ' new row has the same Net as LastNet, and otherwise to BEGINNET, which records
                ' the new name. With nets A,A,B, the step from row 0 to 1 stays in net A and the
                ' step to row 2 starts net B.
                Case "NEXTNODE" : If ScrNextNode(param, cmd, I, LineNo, ibr) = True Then If RW = True Then I = BNodes - 1 Else If DBA.Nets(NIndx).Net = LastNet Then I = BNodes - 1 Else I = BNets - 1
                ' In write mode NEXTNET moves to the next row even when it belongs to the same
                ' net.
                Case "NEXTNET" : If ScrNextNet(param, cmd, I, LineNo, ibr) Then I = BNets - 1
                Case "IFNOTEMPTYNET" : ScrIfNotEmptyNet(I, NIndx)
                Case "IFEMPTYNET" : ScrIfEmptyNet(I, NIndx)

                Case "ENDNETSECTION" : If ScrEndNetSection(param, cmd, I, LineNo, ibr) = False Then GoTo L0

                Case "TRIM" : ScrTrim(cmd, param)
                Case "TRIMSTART" : ScrTrimStart(cmd, param)
                Case "TRIMEND" : ScrTrimEnd(cmd, param)
                Case "REMOVE" : ScrRemove(cmd, param)
                Case "ARRAY" : ScrArray(cmd, param)
                Case "SPLIT" : ScrSplit(cmd, param)
                Case "REDIM" : ScrRedim(param)
                Case "NET" : ScrNet(param, I, cmd)
                Case "COMPONENT" : ScrComponent(param, cmd)
                Case "PIN" : ScrPin(param, cmd)
                Case "SAVENODE" : ScrSaveNode(LineNo, cmd, NetErrors)
                Case "FOREACH" : ScrForEach(I, cmd)
                Case "NEXTEACH" : ScrNextEach(I, cmd)
                ' EOF ends the run normally when the working line matches the argument ("~TAB"
                ' means a tab), or at once when the argument is empty.
                Case "EOF" : If ScrEOF(cmd, param) = True Then GoTo L1
                Case "END" : GoTo L1
            End Select
' While an input file is open in read mode, the run ends normally once the reader has no more data
' and the working line is empty.
L0:         If OnLineFiln Then If RW = True And ibr.Peek = -1 Then If cmd = "" Then GoTo L1
        Next I

' Only the stream for the current mode is closed. In read mode the writer is left as it is, and in
' write mode the reader.
L1:     If RW = True Then
            ibr.Close()
            ibr.Dispose()
        Else
            obw.Close()
            obw.Dispose()
        End If

        Return True

' Abort path: restores the cursors, reports the one-based script line in I, closes the active
' stream and returns False, so the caller skips loading results.
L:
        _Main.Cursor = Cursors.Default : SCR.Cursor = Cursors.Default
        Me.Cursor = Cursors.Default
        Msg = "Script Aborted on line " + Format(I + 1, "")
        Style = MsgBoxStyle.Critical
        MsgBox(Msg, Style, "Scripting Error")
        If RW = True Then
            ibr.Close()
            ibr.Dispose()
        Else
            obw.Close()
            obw.Dispose()
        End If
        Return False

    End Function

    ''' <summary>
    ''' Leaves one empty slot, the spare, so UBound(LUT) = 0 means the list is empty.
    ''' </summary>
    Private Function ScrLUTClear(ByVal RV As String) As Boolean
        ReDim LUT(0)
        LUT(0) = ""
        Return True
    End Function

    ''' <summary>
    ''' Writes into the spare slot and then adds a new spare. After two adds LUT is {a, b, ""} and
    ''' UBound is 2.
    ''' </summary>
    Private Function ScrLUTAdd(ByVal RV As String) As Boolean
        LUT(UBound(LUT)) = RV
        ReDim Preserve LUT(UBound(LUT) + 1)
        Return True
    End Function

    ''' <summary>
    ''' Rebuilds the LUT from DBA.Nets, adding a name whenever it differs from the previous row, and
    ''' restarts LIndx at 0. Only consecutive repeats are merged: rows A,A,B,A give {A,B,A}.
    ''' </summary>
    Private Function ScrLUTNets() As Boolean

        ReDim LUT(0) : LIndx = 0
        Dim tn As String = ""

        For I As Integer = 0 To UBound(DBA.Nets) - 1
            If tn <> DBA.Nets(I).Net Then LUT(UBound(LUT)) = DBA.Nets(I).Net : ReDim Preserve LUT(UBound(LUT) + 1) : tn = DBA.Nets(I).Net
        Next I

    End Function

    ''' <summary>
    ''' The end is the spare slot itself. With LUT {A,B,""}, LIndx 2 is the end and LIndx 1 is not.
    ''' </summary>
    Private Function ScrIfEndOfLUT(ByRef x As Integer) As Boolean

        If LIndx = UBound(LUT) Then Return True
        GoToEndIf(x)
        Return False

    End Function

    Private Function ScrIfNotEndOfLUT(ByRef x As Integer) As Boolean

        If LIndx < UBound(LUT) Then Return True
        GoToEndIf(x)
        Return False

    End Function

    ''' <summary>
    ''' Returns True when the argument is empty or equals the working line, ignoring case. "~TAB"
    ''' matches a line that is a single tab.
    ''' </summary>
    Private Function ScrEOF(ByVal tl As String, ByVal RV As String) As Boolean

        If UCase(RV) = "~TAB" Then RV = Chr(9)
        If RV = "" Then Return True
        If UCase(tl) = UCase(RV) Then Return True
        Return False

    End Function

    ''' <summary>
    ''' Closes the reader the caller passed in and clears the working line, so the L0 check does not
    ''' treat leftover text as pending.
    ''' </summary>
    Private Function ScrCloseRead(ByVal obr As StreamReader, ByRef tl As String) As Boolean

        obr.Close()
        obr.Dispose()
        tl = ""

    End Function

    Private Function ScrCloseWrite(ByVal obw As StreamWriter) As Boolean

        obw.Close()
        obw.Dispose()

    End Function
    ''' <summary>
    ''' Peek returning -1 means the reader has no more characters, so the block runs only at end of
    ''' input. IFNOTEOF below tests the opposite.
    ''' </summary>
    Private Function ScrIfEOF(ByRef x As Integer, ByVal obr As StreamReader) As Boolean

        If obr.Peek = -1 Then Return True
        GoToEndIf(x)
        Return False

    End Function

    Private Function ScrIfNotEOF(ByRef x As Integer, ByVal obr As StreamReader) As Boolean

        If obr.Peek <> -1 Then Return True
        GoToEndIf(x)
        Return False

    End Function

    ''' <summary>
    ''' Jumps to a recorded bookmark. Accepted names are BEGINPARTSECTION, ENDPARTSECTION,
    ''' BEGINPART, ENDPART, BEGINNETSECTION, ENDNETSECTION, BEGINNET, ENDNETS, BEGINNODE and
    ''' ENDNODE. Any other name leaves x unchanged, so execution continues on the next line.
    ''' </summary>
    Private Function ScrGoto(ByVal RV As String, ByRef x As Integer) As Boolean

        Select Case UCase(RV)
            Case "BEGINPARTSECTION" : x = BPS - 1
            Case "ENDPARTSECTION" : x = EPS - 1
            Case "BEGINPART" : x = BPart - 1
            Case "ENDPART" : x = EPart - 1
            Case "BEGINNETSECTION" : x = BNS - 1
            Case "ENDNETSECTION" : x = ENS - 1
            Case "BEGINNET" : x = BNets - 1
            Case "ENDNETS" : x = ENets - 1
            Case "BEGINNODE" : x = BNodes - 1
            Case "ENDNODE" : x = ENodes - 1
        End Select

    End Function

    ''' <summary>
    ''' Turns the script's field list into DBA's sort keys: "Part,Value" becomes "Part,Val". Unknown
    ''' names are dropped. The result is passed to DBA.SortParts and sets PartsSorted.
    ''' </summary>
    Private Function ScrSortParts(ByVal rv As String, ByVal Base As Boolean) As Boolean

        Dim SP As String = ""
        WTF.SplitString(rv, ",")

        For I As Integer = 0 To UBound(WTF.Aray) - 1
            Select Case UCase(WTF.Aray(I))
                Case "COMPONENT" : SP = SP + "Comp,"
                Case "PART" : SP = SP + "Part,"
                Case "PACKAGE" : SP = SP + "Pkg,"
                Case "LIBRARY" : SP = SP + "Lib,"
                Case "VALUE" : SP = SP + "Val,"
            End Select
        Next I

        SP = SP.TrimEnd(WTF.Comma)
        DBA.SortParts(SP, Base)
        PartsSorted = True
        Return True

    End Function

    ''' <summary>
    ''' Adds each comma-separated name to NoCheck, keeping the spare last slot. Entries accumulate
    ''' until the next run resets the list.
    ''' </summary>
    Private Function ScrNoCheck(ByVal RV As String) As Boolean

        Dim cnt As Integer = WTF.SplitString(RV, ",")

        For I As Integer = 0 To cnt - 1
            NoCheck(UBound(NoCheck)) = WTF.Aray(I)
            ReDim Preserve NoCheck(UBound(NoCheck) + 1)
        Next I

        Return True

    End Function

    ''' <summary>
    ''' Expects "Field,Value", for example DEFAULT(Package,SOIC). The value is set on the first
    ''' DBA.DefValues entry whose Format is "Scripting". It returns False when there is no comma, no
    ''' such entry, or an unknown field name.
    ''' </summary>
    Private Function ScrDefault(ByVal DV As String) As Boolean

        Dim tc As String = ""
        Dim tv As String = ""

        If WTF.GetSplitVals(DV, tc, tv, ",") Then
            For I As Integer = 0 To UBound(DBA.DefValues) - 1
                If UCase(DBA.DefValues(I).Format) = "SCRIPTING" Then
                    Select Case UCase(tc)
                        Case "PART" : DBA.DefValues(I).Part = tv : Return True
                        Case "PACKAGE" : DBA.DefValues(I).Package = tv : Return True
                        Case "LIBRARY" : DBA.DefValues(I).Library = tv : Return True
                        Case "VALUE" : DBA.DefValues(I).Value = tv : Return True
                        Case "TYPE" : DBA.DefValues(I).Type = tv : Return True
                        Case "DIRECTION" : DBA.DefValues(I).Direction = tv : Return True
                        Case "DEVICE" : DBA.DefValues(I).Device = tv : Return True
                    End Select
                End If
            Next I
        End If

        Return False

    End Function

    ''' <summary>
    ''' Loads a macro file. A line starting with "#" opens a new macro whose name and parameter list
    ''' come from that line. Following lines, except blank and "*" lines, are appended to its body
    ''' until the next "#". A file that does not exist as given is looked for in ScrPath by file
    ''' name alone, and False is returned when neither exists.
    ''' </summary>
    Private Function ScrInclude(ByVal filn As String) As Boolean

        Dim LibEntry As Boolean
        If System.IO.File.Exists(filn) = False Then filn = ScrPath + System.IO.Path.GetFileName(filn) Else GoTo L
        If System.IO.File.Exists(filn) = False Then Return False
L:      Dim br As New StreamReader(filn)
        Dim s As String = ""
        Dim TI As Integer = 0
        Dim TJ As Integer = 0
        LibEntry = True : Dim cr As String = "" : Dim param As String = ""
L1:     s = br.ReadLine
        If s = "" Then GoTo L2
        If WTF.LeftStr(s, 1) = "*" Then GoTo L2
        ' The new macro takes the current spare slot TI, and a fresh spare with empty kmd and
        ' param arrays is appended after it.
        If WTF.LeftStr(s, 1) = "#" Then
            TI = UBound(MAC) : ReDim Preserve MAC(UBound(MAC) + 1)
            ReDim MAC(UBound(MAC)).kmd(0) : ReDim MAC(UBound(MAC)).param(0)
            WTF.GetSplitVals(s, cr, param, "(")
            cr = cr.TrimStart(WTF.Pound) : param = param.TrimEnd(WTF.CloseParenthesis)
            MAC(TI).name = cr
            WTF.SplitString(param, ",", False, False, MAC(TI).param)
            GoTo L2
        End If
        ' Body lines use the same spare-slot rule: each goes into the last kmd slot, which is then
        ' grown by one.
        TJ = UBound(MAC(TI).kmd)
        MAC(TI).kmd(TJ) = s
        ReDim Preserve MAC(TI).kmd(TJ + 1)
' Reading continues while the reader has data. Blank and comment lines jump here without being
' stored.
L2:     If br.Peek <> -1 Then GoTo L1
        br.Close()
        br.Dispose()
        Return True

    End Function

    ''' <summary>
    ''' An existing file path is accepted without a dialog. Otherwise the open dialog suggests the
    ''' given name, filtered by OPENEXTENSION or by the default wirelist and netlist types, with the
    ''' OPENTITLE caption. The chosen path is returned through filn.
    ''' </summary>
    Private Function ScrOpenRead(ByRef filn As String) As Boolean

        If filn <> "" Then If System.IO.File.Exists(filn) Then RW = True : Return True

        With _Main.FOpen

            If OpenExtension = "" Then

                .DefaultExt = "net"
                If filn = "" Then .FileName = "*.net" Else .FileName = filn
                .Filter = "Wrllist|" & "*.wrl|Netlist|*.net|All Files|*.*"
            Else
                .DefaultExt = OpenExtension
                If filn = "" Then .FileName = "*." + OpenExtension Else .FileName = filn
                .Filter = OpenExtension & "|*." & OpenExtension & "|All Files|*.*"
            End If
            .InitialDirectory = ScriptPath
            If OpenTitle = "" Then .Title = "Open Wirelist" Else .Title = OpenTitle
            .AddExtension = True
            .RestoreDirectory = True
            If .ShowDialog = Windows.Forms.DialogResult.Cancel Then Return False
            filn = .FileName : RW = True
            Return True
        End With

    End Function

    ''' <summary>
    ''' Writing is refused when DBA.Nets holds no rows. Unlike reading, the save dialog is always
    ''' shown, with filn as the suggested name and an overwrite prompt.
    ''' </summary>
    Private Function ScrOpenWrite(ByRef filn As String) As Boolean

        If UBound(DBA.Nets) = 0 Then Return False

        With _Main.FSave
            If OpenExtension = "" Then
                .DefaultExt = "net"
                If filn = "" Then .FileName = "*.net" Else .FileName = filn
                .Filter = "Wrllist|" & "*.wrl|Netlist|*.net|All Files|*.*"
            Else
                .DefaultExt = OpenExtension
                If filn = "" Then .FileName = "*." + OpenExtension Else .FileName = filn
                .Filter = OpenExtension & "|*." & OpenExtension & "|All Files|*.*"
            End If
            .InitialDirectory = ScriptPath
            If OpenTitle = "" Then .Title = "Save Wirelist" Else .Title = OpenTitle
            .AddExtension = True

            .OverwritePrompt = True
            .RestoreDirectory = True
            If .ShowDialog = Windows.Forms.DialogResult.Cancel Then Return False
            filn = .FileName : RW = False : Return True
        End With

    End Function

    ''' <summary>
    ''' Reads forward until the current line, with spaces trimmed, starts with the marker. "~TAB"
    ''' means a tab, and since Trim removes spaces only, a tab marker matches tab-indented lines. It
    ''' returns False when input runs out first.
    ''' </summary>
    Private Function ScrBeginPartSection(ByVal RV As String, ByRef tl As String, ByVal ln As Integer, ByRef nfl As Integer, ByVal obr As StreamReader) As Boolean

        If UCase(RV) = "~TAB" Then RV = Chr(9)
        If WTF.LeftStr(Trim(tl), Len(RV)) = RV Then Return True

        Do While obr.Peek <> -1
            If WTF.LeftStr(Trim(tl), Len(RV)) = RV Then Return True
            ScrReadLine(tl, obr, nfl)
        Loop

        Return False

    End Function

    Private Function ScrBeginNetSection(ByVal RV As String, ByRef tl As String, ByVal ln As Integer, ByRef nfl As Integer, ByVal obr As StreamReader) As Boolean

        If UCase(RV) = "~TAB" Then RV = Chr(9)
        If WTF.LeftStr(Trim(tl), Len(RV)) = RV Then Return True

        Do While obr.Peek <> -1
            If WTF.LeftStr(Trim(tl), Len(RV)) = RV Then Return True
            ScrReadLine(tl, obr, nfl)
        Loop

        Return False

    End Function

    ''' <summary>
    ''' Switches to part context. In write mode there is no input to scan, so it succeeds at once.
    ''' </summary>
    Private Function ScrBeginPart(ByVal RV As String, ByRef tl As String, ByVal ln As Integer, ByRef nfl As Integer, ByVal obr As StreamReader) As Boolean

        If UCase(RV) = "~TAB" Then RV = Chr(9)
        PN = True
        If RW = False Then Return True
        If WTF.LeftStr(Trim(tl), Len(RV)) = RV Then Return True

        Do While obr.Peek <> -1
            If WTF.LeftStr(Trim(tl), Len(RV)) = RV Then Return True
            ScrReadLine(tl, obr, nfl)
        Loop

        Return False

    End Function

    ''' <summary>
    ''' Switches to net context. In write mode it records the current row's Net as LastNet, which
    ''' NEXTNODE and the end-of-net tests compare against. An empty marker accepts the current line
    ''' without reading.
    ''' </summary>
    Private Function ScrBeginNet(ByVal RV As String, ByRef tl As String, ByVal ln As Integer, ByRef nfl As Integer, ByVal obr As StreamReader) As Boolean

        If UCase(RV) = "~TAB" Then RV = Chr(9)
        PN = False
        If RW = False Then LastNet = DBA.Nets(NIndx).Net : Return True

        If RV = "" Then Return True
        If WTF.LeftStr(Trim(tl), Len(RV)) = RV Then Return True

        Do While obr.Peek <> -1
            If WTF.LeftStr(Trim(tl), Len(RV)) = RV Then Return True
            ScrReadLine(tl, obr, nfl)
        Loop

        Return False

    End Function

    ''' <summary>
    ''' In read mode it reads forward to the node marker. In write mode each net row is already a
    ''' node, so it succeeds at once.
    ''' </summary>
    Private Function ScrBeginNode(ByVal RV As String, ByRef tl As String, ByVal ln As Integer, ByRef nfl As Integer, ByVal obr As StreamReader) As Boolean

        If UCase(RV) = "~TAB" Then RV = Chr(9)
        If RW = False Then Return True
        If WTF.LeftStr(Trim(tl), Len(RV)) = RV Then Return True

        Do While obr.Peek <> -1
            If WTF.LeftStr(Trim(tl), Len(RV)) = RV Then Return True
            ScrReadLine(tl, obr, nfl)
        Loop

        Return False

    End Function

    ''' <summary>
    ''' Stores one part from the staged fields. The source line number and text let DBA attach them
    ''' to any error it records.
    ''' </summary>
    Private Function ScrSavePart(ByVal nfl As Integer, ByVal tl As String, ByRef Errors As String) As Boolean

        DBA.UpdateComponent(SComponent, SChkPart, SPart, SChkPkg, SPackage, SChkLib, SLibrary, SchkVal, SValue, nfl, tl, True, Errors)

        Return True

    End Function

    ''' <summary>
    ''' A node with no pin, alt pin or component is added as an empty net named SNet, unless
    ''' DELETEEMPTYNETS was given.
    ''' </summary>
    Private Function ScrSaveNode(ByVal ln As Integer, ByVal tl As String, ByRef Errors As String) As Boolean

        If SPin = "" And SAltPin = "" And SComponent = "" Then
            If DEN = True Then Exit Function
            DBA.AddEmptyNet(SNet, ln, tl, Errors)
        Else
            DBA.UpdateNet(SNet, SComponent, False, SPin, SAltPin, SPinName, SAltPinName, ln, ln, tl, tl, SNewNet, Errors)
        End If
        ' Clearing the flag after every save means only the first node after a NET(n) is flagged
        ' new, even if the other staged values are reused.
        SNewNet = False

        Return True

    End Function

    ''' <summary>
    ''' Read mode reads one line and reports True when it starts with the part marker, with no
    ''' "~TAB" conversion here. Write mode advances PIndx and reports True while it is below
    ''' UBound(DBA.Parts).
    ''' </summary>
    Private Function ScrNextPart(ByVal rv As String, ByRef tl As String, ByVal ln As Integer, ByRef nfl As Integer, ByVal obr As StreamReader) As Boolean

        If RW = True Then
            If ScrReadLine(tl, obr, nfl) Then
                If WTF.LeftStr(Trim(tl), Len(rv)) = rv Then Return True
            End If
        Else
            PIndx = PIndx + 1
            If PIndx < UBound(DBA.Parts) Then Return True
        End If

        Return False

    End Function

    ''' <summary>
    ''' The read-mode logic is the opposite of NEXTPART. Empty lines are skipped, and True is
    ''' returned for any line that does not start with the terminator. The part loop therefore
    ''' continues until the terminator line or the end of input is reached.
    ''' </summary>
    Private Function ScrNextPartUntil(ByVal rv As String, ByRef tl As String, ByVal ln As Integer, ByRef nfl As Integer, ByVal obr As StreamReader) As Boolean

        If UCase(rv) = "~TAB" Then rv = Chr(9)
        If RW = True Then
            Do While True
                If ScrReadLine(tl, obr, nfl) Then
                    If tl = "" Then Continue Do
                    If WTF.LeftStr(Trim(tl), Len(rv)) <> rv Then Return True
                End If
                Exit Do
            Loop
        Else
            PIndx = PIndx + 1
            If PIndx < UBound(DBA.Parts) Then Return True
        End If

        Return False

    End Function

    ''' <summary>
    ''' Same pattern as NEXTPART, applied to node lines or to NIndx over DBA.Nets.
    ''' </summary>
    Private Function ScrNextNode(ByVal RV As String, ByRef tl As String, ByVal ln As Integer, ByRef nfl As Integer, ByVal obr As StreamReader) As Boolean

        If RW = True Then
            If ScrReadLine(tl, obr, nfl) Then
                If WTF.LeftStr(Trim(tl), Len(RV)) = RV Then Return True
            End If
        Else
            NIndx = NIndx + 1
            If NIndx < UBound(DBA.Nets) Then Return True
        End If

        Return False

    End Function

    ''' <summary>
    ''' Only a row with both a component and a pin counts as not empty, and only a row with neither
    ''' counts as empty. A row with component "R1" and no pin skips both IFNOTEMPTYNET and
    ''' IFEMPTYNET blocks.
    ''' </summary>
    Private Function ScrIfNotEmptyNet(ByRef x As Integer, ByVal Indx As Integer) As Boolean

        If DBA.Nets(Indx).Component <> "" And DBA.Nets(Indx).Pin <> "" Then Return True
        GoToEndIf(x)

    End Function

    Private Function ScrIfEmptyNet(ByRef x As Integer, ByVal Indx As Integer) As Boolean

        If DBA.Nets(Indx).Component = "" And DBA.Nets(Indx).Pin = "" Then Return True
        GoToEndIf(x)

    End Function

    ''' <summary>
    ''' With no marker it just reads the next line. When the current line already starts with the
    ''' marker it returns True without reading, so a net header already read during the node loop is
    ''' reused rather than skipped.
    ''' </summary>
    Private Function ScrNextNet(ByVal rv As String, ByRef tl As String, ByVal ln As Integer, ByRef nfl As Integer, ByVal obr As StreamReader) As Boolean

        If RW = True Then
            If rv = "" Then Return ScrReadLine(tl, obr, nfl)
            If WTF.LeftStr(Trim(tl), Len(rv)) = rv Then Return True

            If ScrReadLine(tl, obr, nfl) Then If WTF.LeftStr(Trim(tl), Len(rv)) = rv Then Return True Else Return False
        Else
            NIndx = NIndx + 1
            If NIndx < UBound(DBA.Nets) Then Return True
        End If

        Return False

    End Function

    ''' <summary>
    ''' True when the end marker is on the current line or on the next line read. Execution
    ''' otherwise returns to BEGINPART.
    ''' </summary>
    Private Function ScrEndPartSection(ByVal rv As String, ByRef tl As String, ByVal ln As Integer, ByRef nfl As Integer, ByVal obr As StreamReader) As Boolean

        If UCase(rv) = "~TAB" Then rv = Chr(9)
        If WTF.LeftStr(Trim(tl), Len(rv)) = rv Then Return True
        If ScrReadLine(tl, obr, nfl) Then If WTF.LeftStr(Trim(tl), Len(rv)) = rv Then Return True
        Return False

    End Function

    Private Function ScrEndNetSection(ByVal RV As String, ByRef tl As String, ByVal ln As Integer, ByRef nfl As Integer, ByVal obr As StreamReader) As Boolean

        If UCase(RV) = "~TAB" Then RV = Chr(9)
        If WTF.LeftStr(Trim(tl), Len(RV)) = RV Then Return True
        If ScrReadLine(tl, obr, nfl) Then If WTF.LeftStr(Trim(tl), Len(RV)) = RV Then Return True
        Return False

    End Function

    ''' <summary>
    ''' Appends the argument when the next net row has a different Net from LastNet, marking the
    ''' last node of a net, for example a separator after its final pin.
    ''' </summary>
    Private Function ScrIfEndOfNetAppend(ByVal RV As String, ByRef tl As String) As Boolean

        If UCase(RV) = "~TAB" Then RV = Chr(9)
        If DBA.Nets(NIndx + 1).Net <> LastNet Then tl = tl + RV : Return True
        Return False

    End Function
    ''' <summary>
    ''' True on the final row index or when the next row starts another net. The RV and tl
    ''' parameters are not used.
    ''' </summary>
    Private Function ScrIfEndOfNet(ByVal RV As String, ByRef tl As String) As Boolean

        If NIndx = UBound(DBA.Nets) Then Return True
        If DBA.Nets(NIndx + 1).Net <> LastNet Then Return True
        Return False

    End Function

    Private Function ScrIfNotEndOfNet(ByVal RV As String, ByRef tl As String) As Boolean

        If NIndx = UBound(DBA.Nets) Then Return False
        If DBA.Nets(NIndx + 1).Net = LastNet Then Return True
        Return False

    End Function

    Private Function ScrIfNotEndOfNetAppend(ByVal RV As String, ByRef tl As String) As Boolean

        If UCase(RV) = "~TAB" Then RV = Chr(9)
        If DBA.Nets(NIndx + 1).Net = LastNet Then tl = tl + RV : Return True
        Return False

    End Function

    ''' <summary>
    ''' Appends the argument only on the last real part or net row, index UBound - 1. This lets a
    ''' script skip a trailing separator after the last entry.
    ''' </summary>
    Private Function ScrIfLastAppend(ByVal RV As String, ByRef tl As String) As Boolean

        If UCase(RV) = "~TAB" Then RV = Chr(9)
        If PN Then
            If PIndx = UBound(DBA.Parts) - 1 Then tl = tl + RV : Return True
        Else
            If NIndx = UBound(DBA.Nets) - 1 Then tl = tl + RV : Return True
        End If
        Return False

    End Function

    ''' <summary>
    ''' Every character of the argument must appear somewhere in the working line, in any order.
    ''' IFCONTAINS(,;) holds only if both "," and ";" are present. An empty argument always holds.
    ''' </summary>
    Private Function ScrIfContains(ByRef x As Integer, ByVal RV As String, ByVal tl As String) As Boolean

        If UCase(RV) = "~TAB" Then RV = Chr(9)
        Dim rtn As Boolean = True
        For I As Integer = 0 To Len(RV) - 1
            If tl.Contains(RV(I)) Then Continue For
            GoToEndIf(x) : rtn = False : Exit For
        Next
        Return rtn

    End Function

    ''' <summary>
    ''' Trim removes spaces only, so a line holding just a tab is not "nothing".
    ''' </summary>
    Private Function ScrIfNothing(ByRef x As Integer, ByVal tl As String) As Boolean

        If Trim(tl) <> "" Then GoToEndIf(x) : Return False
        Return True

    End Function

    Private Function ScrIfNotNothing(ByRef x As Integer, ByVal tl As String) As Boolean

        If Trim(tl) = "" Then GoToEndIf(x) : Return False
        Return True

    End Function

    ''' <summary>
    ''' Case-insensitive prefix test. IFLEFT(~TAB) tests for a leading tab.
    ''' </summary>
    Private Function ScrIfLeft(ByRef x As Integer, ByVal RV As String, ByVal tl As String) As Boolean

        Dim z As Integer
        If UCase(RV) = "~TAB" Then RV = Chr(9)
        z = Len(RV)
        If UCase(WTF.LeftStr(tl, z)) <> UCase(RV) Then GoToEndIf(x) : Return False
        Return True

    End Function

    ''' <summary>
    ''' Returns False when the field name was listed by NOCHECK, ignoring case.
    ''' </summary>
    Private Function DoCheck(ByVal Param As String) As Boolean

        For I = 0 To UBound(NoCheck) - 1
            If UCase(Param) = UCase(NoCheck(I)) Then Return False
        Next
        Return True

    End Function

    ''' <summary>
    ''' True when any listed field (COMPONENT, PART, PACKAGE, LIBRARY, VALUE) differs between the
    ''' current part and the next one, in sorted order after SORTPARTS. Parts R1/10k and R2/10k
    ''' tested with "COMPONENT,VALUE" return True because the component changes.
    ''' </summary>
    Private Function ScrIfEndOfPart(ByVal RV As String) As Boolean

        Dim Parts() As DBArrays.DBArrays.Part
        Dim Pr() As String = {""}
        Dim y As String = ""

        If PartsSorted Then Parts = DBA.SortedParts Else Parts = DBA.Parts

        WTF.SplitString(RV, ",", True, True, Pr)

        For I As Integer = 0 To UBound(Pr) - 1
            y = Pr(I)
            Select Case y
                Case "COMPONENT" : If Parts(PIndx).Component <> Parts(PIndx + 1).Component Then Return True
                Case "PART" : If Parts(PIndx).Part <> Parts(PIndx + 1).Part Then Return True
                Case "PACKAGE" : If Parts(PIndx).Package <> Parts(PIndx + 1).Package Then Return True
                Case "LIBRARY" : If Parts(PIndx).Library <> Parts(PIndx + 1).Library Then Return True
                Case "VALUE" : If Parts(PIndx).Value <> Parts(PIndx + 1).Value Then Return True
            End Select
        Next I

        Return False

    End Function

    ''' <summary>
    ''' The value is resolved in a fixed order: the current part's Part (~PART), the LUT entry, ~LV
    ''' or ~RV, the current FOREACH element ("~"), a one-based Aray position, or else the whole
    ''' working line. PART(0) gives -1 from ChkAray and so takes the whole line. PART(-1) gives -2
    ''' and fails.
    ''' </summary>
    Private Function ScrPart(ByVal rv As String, ByVal ln As Integer, ByVal tl As String) As Boolean

        Dim cnt As Integer = 0
        SChkPart = DoCheck("PART")

        If UCase(rv) = "~PART" Then SPart = DBA.Parts(PIndx).Part : Return True
        If UCase(rv) = "~LUT" Then SPart = LUT(LIndx) : Return True
        If UCase(rv) = "~LV" Then SPart = _LV : Return True
        If UCase(rv) = "~RV" Then SPart = _RV : Return True
        If rv = "~" Then SPart = WTF.Aray(ArrayIndex) : Return True

        ' ChkAray grows WTF.Aray when the position is past its end, so PART(5) on a shorter array
        ' reads a newly added element rather than failing.
        cnt = ChkAray(rv)

        If cnt < -1 Then Return False
        If cnt = -1 Then
            SPart = tl : Return True
        End If

        SPart = WTF.Aray(cnt)
        Return True

    End Function

    ''' <summary>
    ''' Same resolution order as ScrPart, with ~PACKAGE reading the current part's Package.
    ''' </summary>
    Private Function ScrPackage(ByVal rv As String, ByVal ln As Integer, ByVal tl As String) As Boolean

        Dim cnt As Integer = 0
        SChkPkg = DoCheck("PACKAGE")

        If UCase(rv) = "~PACKAGE" Then SPackage = DBA.Parts(PIndx).Package : Return True
        If UCase(rv) = "~LUT" Then SPackage = LUT(LIndx) : Return True
        If UCase(rv) = "~LV" Then SPackage = _LV : Return True
        If UCase(rv) = "~RV" Then SPackage = _RV : Return True
        If rv = "~" Then SPackage = WTF.Aray(ArrayIndex) : Return True

        cnt = ChkAray(rv)

        If cnt < -1 Then Return False
        If cnt = -1 Then
            SPackage = tl : Return True
        End If

        SPackage = WTF.Aray(cnt)
        Return True

    End Function


    ''' <summary>
    ''' Same resolution order as ScrPart, with ~LIBRARY reading the current part's Library.
    ''' </summary>
    Private Function ScrLibrary(ByVal rv As String, ByVal ln As Integer, ByVal tl As String) As Boolean

        Dim cnt As Integer = 0
        SChkLib = DoCheck("LIBRARY")

        If UCase(rv) = "~LIBRARY" Then SLibrary = DBA.Parts(PIndx).Library : Return True
        If UCase(rv) = "~LUT" Then SLibrary = LUT(LIndx) : Return True
        If UCase(rv) = "~LV" Then SLibrary = _LV : Return True
        If UCase(rv) = "~RV" Then SLibrary = _RV : Return True
        If rv = "~" Then SLibrary = WTF.Aray(ArrayIndex) : Return True

        cnt = ChkAray(rv)

        If cnt < -1 Then Return False
        If cnt = -1 Then
            SLibrary = tl
        Else
            SLibrary = WTF.Aray(cnt) : Return True
        End If

    End Function

    ''' <summary>
    ''' Same resolution order as ScrPart, with ~VALUE reading the current part's Value.
    ''' </summary>
    Private Function ScrValue(ByVal rv As String, ByVal ln As Integer, ByVal tl As String) As Boolean

        Dim cnt As Integer = 0
        SchkVal = DoCheck("VALUE")

        If UCase(rv) = "~VALUE" Then SValue = DBA.Parts(PIndx).Value : Return True
        If UCase(rv) = "~LUT" Then SValue = LUT(LIndx) : Return True
        If UCase(rv) = "~LV" Then SValue = _LV : Return True
        If UCase(rv) = "~RV" Then SValue = _RV : Return True
        If rv = "~" Then SValue = WTF.Aray(ArrayIndex) : Return True

        cnt = ChkAray(rv)
        If cnt < -1 Then Return False
        If cnt = -1 Then
            SValue = tl : Return True
        End If

        SValue = WTF.Aray(cnt) : Return True

    End Function

    ''' <summary>
    ''' Compares UBound(WTF.Aray), which is the item count under the spare-slot rule, with the
    ''' number. A non-numeric argument returns before GoToEndIf, so the block runs.
    ''' </summary>
    Private Function ScrIfArray(ByRef x As Integer, ByVal RV As String) As Boolean

        If IsNumeric(RV) = False Then Return False
        If UBound(WTF.Aray) = Val(RV) Then Return True

        GoToEndIf(x)

    End Function

    ''' <summary>
    ''' Runs the block only when the named field of the current part (~PART, ~PACKAGE, ~LIBRARY or
    ''' ~VALUE) is not empty. Any other argument leaves stl empty and skips the block.
    ''' </summary>
    Private Function ScrIf(ByRef x As Integer, ByVal RV As String, ByVal tl As String) As Boolean

        Dim stl As String = ""

        If PartsSorted Then
            Select Case UCase(RV)
                Case "~PART" : stl = DBA.SortedParts(PIndx).Part
                Case "~PACKAGE" : stl = DBA.SortedParts(PIndx).Package
                Case "~LIBRARY" : stl = DBA.SortedParts(PIndx).Library
                Case "~VALUE" : stl = DBA.SortedParts(PIndx).Value
            End Select
        Else
            Select Case UCase(RV)
                Case "~PART" : stl = DBA.Parts(PIndx).Part
                Case "~PACKAGE" : stl = DBA.Parts(PIndx).Package
                Case "~LIBRARY" : stl = DBA.Parts(PIndx).Library
                Case "~VALUE" : stl = DBA.Parts(PIndx).Value
            End Select
        End If

        If stl = "" Then GoToEndIf(x) Else Return True

    End Function

    Private Function GoToEndIf(ByRef x As Integer) As Boolean
        Dim TC As Integer = 0

        Do
            If x = SCR.Lines.Count - 1 Then Return False
            x = x + 1
            ' Matching is by substring on the upper-cased line, so a command name written inside
            ' another line's argument also counts. The "(" suffix keeps pairs such as IFARRAY and
            ' IFARRAYCOUNT from both matching.
            If UCase(SCR.Lines(x)).Contains("ENDIF(") = False Then
                If UCase(SCR.Lines(x)).Contains("IFENDOFPART(") Then TC = TC + 1
                If UCase(SCR.Lines(x)).Contains("IFENDOFNET(") Then TC = TC + 1
                If UCase(SCR.Lines(x)).Contains("IFNOTENDOFNET(") Then TC = TC + 1
                If UCase(SCR.Lines(x)).Contains("IFCONTAINS(") Then TC = TC + 1
                If UCase(SCR.Lines(x)).Contains("IF(") Then TC = TC + 1
                If UCase(SCR.Lines(x)).Contains("IFIS(") Then TC = TC + 1
                If UCase(SCR.Lines(x)).Contains("IFEOF(") Then TC = TC + 1
                If UCase(SCR.Lines(x)).Contains("IFCOUNT(") Then TC = TC + 1
                If UCase(SCR.Lines(x)).Contains("IFARRAY(") Then TC = TC + 1
                If UCase(SCR.Lines(x)).Contains("IFARRAYCOUNT(") Then TC = TC + 1
                If UCase(SCR.Lines(x)).Contains("IFEMPTYNET(") Then TC = TC + 1
                If UCase(SCR.Lines(x)).Contains("IFNOTEMPTYNET(") Then TC = TC + 1
                If UCase(SCR.Lines(x)).Contains("IFLEFT(") Then TC = TC + 1
                If UCase(SCR.Lines(x)).Contains("IFEMPY(") Then TC = TC + 1
                If UCase(SCR.Lines(x)).Contains("IFENDOFLUT(") Then TC = TC + 1
                If UCase(SCR.Lines(x)).Contains("IFNOTENDOFLUT(") Then TC = TC + 1
                If UCase(SCR.Lines(x)).Contains("IFNOTHING(") Then TC = TC + 1
                If UCase(SCR.Lines(x)).Contains("IFNOTNOTHING(") Then TC = TC + 1
                If UCase(SCR.Lines(x)).Contains("IFNOTEOF(") Then TC = TC + 1
                If UCase(SCR.Lines(x)).Contains("IFNODECOUNT(") Then TC = TC + 1
                If UCase(SCR.Lines(x)).Contains("IFNETCOUNT(") Then TC = TC + 1
            End If
            ' The ENDIF() test runs after the opener counts, so a line holding both an opener and
            ' ENDIF() is judged by the counts above.
            If UCase(SCR.Lines(x)).Contains("ENDIF()") Then
                If TC = 0 Then Return True
                TC = TC - 1
            End If
        Loop Until x = SCR.Lines.Count - 1

        Return False

    End Function

    ''' <summary>
    ''' Same resolution order as ScrPart, without a DBA field token. Only an array-position argument
    ''' sets SNewNet.
    ''' </summary>
    Private Function ScrNet(ByVal rv As String, ByVal ln As Integer, ByVal tl As String) As Boolean

        Dim cnt As Integer = 0

        If UCase(rv) = "~LUT" Then SNet = LUT(LIndx) : Return True
        If UCase(rv) = "~LV" Then SNet = _LV : Return True
        If UCase(rv) = "~RV" Then SNet = _RV : Return True
        If rv = "~" Then SNet = WTF.Aray(ArrayIndex) : Return True

        cnt = ChkAray(rv)
        If cnt < -1 Then Return False
        If cnt = -1 Then
            SNet = tl
        Else
            SNet = WTF.Aray(cnt) : SNewNet = True : Return True
        End If

    End Function

    ''' <summary>
    ''' Same resolution order as ScrPart, with ~COMPONENT reading the current part's Component.
    ''' </summary>
    Private Function ScrComponent(ByVal rv As String, ByVal tl As String) As Boolean

        Dim cnt As Integer = 0

        If UCase(rv) = "~COMPONENT" Then SComponent = DBA.Parts(PIndx).Component : Return True
        If UCase(rv) = "~LUT" Then SComponent = LUT(LIndx) : Return True
        If UCase(rv) = "~LV" Then SComponent = _LV : Return True
        If UCase(rv) = "~RV" Then SComponent = _RV : Return True
        If rv = "~" Then SComponent = WTF.Aray(ArrayIndex) : Return True

        cnt = ChkAray(rv)
        If cnt < -1 Then Return False
        If cnt = -1 Then
            SComponent = tl : Return True
        End If

        SComponent = WTF.Aray(cnt) : Return True

    End Function

    ''' <summary>
    ''' Same resolution order as ScrNet, without the new-net flag.
    ''' </summary>
    Private Function ScrPin(ByVal rv As String, ByVal tl As String) As Boolean

        Dim cnt As Integer = 0

        If UCase(rv) = "~LUT" Then SPin = LUT(LIndx) : Return True
        If UCase(rv) = "~LV" Then SPin = _LV : Return True
        If UCase(rv) = "~RV" Then SPin = _RV : Return True
        If rv = "~" Then SPin = WTF.Aray(ArrayIndex) : Return True

        cnt = ChkAray(rv)
        If cnt < -1 Then Return False
        If cnt = -1 Then
            SPin = tl : Return True
        End If

        SPin = WTF.Aray(cnt) : Return True

    End Function

    ''' <summary>
    ''' Sets the upper bound of WTF.Aray to the number. Negative or non-numeric arguments leave the
    ''' array unchanged.
    ''' </summary>
    Private Function ScrRedim(ByVal rv As String) As Boolean
        Dim ln As Integer

        If IsNumeric(rv) Then
            ln = CInt(rv)
            If ln >= 0 Then WTF.RedimIt(WTF.Aray, CInt(rv)) : Return True
        End If

    End Function

    ''' <summary>
    ''' Replaces WTF.Aray with the working line split at the separator. "~TAB" splits at tabs.
    ''' </summary>
    Private Function ScrArray(ByVal tl As String, ByVal rv As String) As Boolean

        If UCase(rv) = "~TAB" Then rv = Chr(9)
        WTF.SplitString(tl, rv)
        Return True

    End Function

    ''' <summary>
    ''' Splits the working line into _LV and _RV at the separator, returning GetSplitVals' success
    ''' flag.
    ''' </summary>
    Private Function ScrSplit(ByVal tl As String, ByVal rv As String) As Boolean

        If UCase(rv) = "~TAB" Then rv = Chr(9)
        Return WTF.GetSplitVals(tl, _LV, _RV, rv)

    End Function

    ''' <summary>
    ''' Starts a loop over the items in WTF.Aray. The working line becomes the first element and
    ''' ArrayIndex restarts at 0.
    ''' </summary>
    Private Function ScrForEach(ByRef x As Integer, ByRef tl As String) As Boolean

        ForStart = x : ArrayIndex = 0
        ReDim TmpArray(UBound(WTF.Aray))
        WTF.Aray.CopyTo(TmpArray, 0)
        tl = TmpArray(0)

    End Function

    ''' <summary>
    ''' COUNT(~5) sets the count to 5, COUNT(2) then makes it 7, and COUNT(0) resets it to 0.
    ''' NODECOUNT and NETCOUNT below follow the same rules, without the "~" form.
    ''' </summary>
    Private Function ScrCount(ByRef cnt As String) As Boolean

        Dim Num As Integer
        If WTF.LeftStr(cnt, 1) = "~" Then
            cnt = cnt.Replace("~", "")
            If IsNumeric(cnt) Then _Count = CInt(cnt) : Return True
            Return False
        End If

        If IsNumeric(cnt) Then
            Num = CInt(cnt)
            If Num = 0 Then
                _Count = 0
            Else
                _Count = _Count + Num
            End If
            Return True
        End If

        Return False

    End Function

    Private Function ScrNodeCount(ByRef cnt As String) As Boolean

        Dim Num As Integer
        If IsNumeric(cnt) Then
            Num = CInt(cnt)
            If Num = 0 Then
                _NodeCount = 0
            Else
                _NodeCount = _NodeCount + Num
            End If
            Return True
        End If

        Return False

    End Function

    Private Function ScrNetCount(ByRef cnt As String) As Boolean

        Dim Num As Integer
        If IsNumeric(cnt) Then
            Num = CInt(cnt)
            If Num = 0 Then
                _NetCount = 0
            Else
                _NetCount = _NetCount + Num
            End If
            Return True
        End If

        Return False

    End Function

    ''' <summary>
    ''' Holds when the count is at least n - 1. IFCOUNT(3) holds for a count of 2 or more and skips
    ''' at 1. A non-numeric argument skips the block. The node and net forms compare the same way.
    ''' </summary>
    Private Function ScrIfCount(ByVal cnt As String) As Boolean

        If IsNumeric(cnt) Then If _Count < CInt(cnt) - 1 Then Return False Else Return True
        Return False

    End Function

    Private Function ScrIfNetCount(ByVal cnt As String) As Boolean

        If IsNumeric(cnt) Then If _NetCount < CInt(cnt) - 1 Then Return False Else Return True
        Return False

    End Function

    Private Function ScrIfNodeCount(ByVal cnt As String) As Boolean

        If IsNumeric(cnt) Then If _NodeCount < CInt(cnt) - 1 Then Return False Else Return True
        Return False

    End Function

    ''' <summary>
    ''' Holds when the number of array items, UBound under the spare-slot rule, equals n.
    ''' </summary>
    Private Function ScrIfArrayCount(ByVal cnt As String) As Boolean

        If IsNumeric(cnt) Then If UBound(WTF.Aray) = CInt(cnt) Then Return True
        Return False

    End Function

    ''' <summary>
    ''' With Aray {"a","b",""}, FOREACH sets the line to "a". The first NEXTEACH moves to "b" and
    ''' jumps back. The second finds index 2 not below UBound 2 and falls through, so the spare slot
    ''' is never visited.
    ''' </summary>
    Private Function ScrNextEach(ByRef X As Integer, ByRef tl As String) As Boolean

        ArrayIndex = ArrayIndex + 1
        If ArrayIndex < UBound(TmpArray) Then X = ForStart : tl = TmpArray(ArrayIndex) : Return True
        Return False

    End Function

    ''' <summary>
    ''' Removes every occurrence of each argument character. REMOVE(-_) turns "A-B_C" into "ABC".
    ''' </summary>
    Private Function ScrRemove(ByRef tl As String, ByVal RV As String) As Boolean

        If UCase(RV) = "~TAB" Then RV = Chr(9)
        For I As Integer = 0 To Len(RV) - 1
            tl = tl.Replace(RV(I), "")
        Next I
        Return True

    End Function

    ''' <summary>
    ''' With no argument it trims tabs and spaces. Otherwise each character is trimmed in a separate
    ''' pass, so order matters: TRIM(ab) on "ba x ab" leaves it unchanged after the "a" pass and
    ''' gives "a x a" after the "b" pass.
    ''' </summary>
    Private Function ScrTrim(ByRef tl As String, ByVal RV As String) As Boolean

        If UCase(RV) = "~TAB" Then RV = Chr(9)

        If RV = "" Then
            tl = tl.Trim(Chr(9), " ")
            Return True
        End If

        For I As Integer = 0 To Len(RV) - 1
            tl = tl.Trim(RV(I))
        Next I

    End Function

    ''' <summary>
    ''' Same rules as ScrTrim, applied to the start of the line only. ScrTrimEnd below does the same
    ''' for the end.
    ''' </summary>
    Private Function ScrTrimStart(ByRef tl As String, ByVal rv As String) As Boolean

        If UCase(rv) = "~TAB" Then rv = Chr(9)
        If rv = "" Then tl = tl.TrimStart(Chr(9), " ") : Return True
        For I As Integer = 0 To Len(rv) - 1
            tl = tl.TrimStart(rv(I))
        Next

    End Function

    Private Function ScrTrimEnd(ByRef tl As String, ByVal rv As String) As Boolean

        If UCase(rv) = "~TAB" Then rv = Chr(9)
        If rv = "" Then tl = tl.TrimEnd(Chr(9), " ") : Return True
        For I As Integer = 0 To Len(rv) - 1
            tl = tl.TrimEnd(rv(I))
        Next

    End Function

    ''' <summary>
    ''' Returns False with an empty line at end of input or when reading raises an error. The line
    ''' counter advances through WTF.ReadLine.
    ''' </summary>
    Private Function ScrReadLine(ByRef tl As String, ByVal obr As StreamReader, ByRef nfl As Integer) As Boolean
        On Error GoTo L

        If obr.Peek <> -1 Then
            tl = WTF.ReadLine(obr, nfl, False, False)
            Return True
        End If

L:      tl = "" : Return False

    End Function

    ''' <summary>
    ''' A field token replaces the working line with just that field: ~COMPONENT uses the part or
    ''' net context, part fields use PIndx and net fields use NIndx. Any other non-empty argument,
    ''' including an unlisted ~ token, is written literally. An empty argument writes the working
    ''' line unchanged.
    ''' </summary>
    Private Function ScrWriteLine(ByRef tl As String, ByVal obw As StreamWriter, ByVal RV As String) As Boolean

        If UCase(RV) = "~TAB" Then RV = Chr(9)

        Select Case UCase(RV)

            Case "~COMPONENT" : tl = "" : If PN Then ScrAppend(tl, RV, True, PIndx) Else ScrAppend(tl, RV, False, NIndx)
            Case "~PART", "~PACKAGE", "~LIBRARY", "~VALUE" : tl = "" : ScrAppend(tl, RV, True, PIndx)
            Case "~NET", "~PIN", "~ALTPIN", "~PINNAME", "~ALTPINNAME" : tl = "" : ScrAppend(tl, RV, False, NIndx)
            Case Else : If RV <> "" Then tl = RV
        End Select

        obw.WriteLine(tl)

        Return True

    End Function

    ''' <summary>
    ''' Empties the working line and then fills it with a field value for a ~ token, or with the
    ''' literal argument. An unknown token leaves it empty.
    ''' </summary>
    Private Function ScrClearLine(ByRef tl As String, ByVal RV As String) As Boolean

        If UCase(RV) = "~TAB" Then RV = Chr(9)
        tl = ""
        If WTF.LeftStr(RV, 1) = "~" Then
            If PN Then ScrAppend(tl, RV, PN, PIndx) Else ScrAppend(tl, RV, PN, NIndx)
        Else
            tl = RV
        End If
        Return True

    End Function

    ''' <summary>
    ''' Pads with spaces or cuts to exactly n characters: "R1" with 5 gives "R1   ", and "RESISTOR"
    ''' with 3 gives "RES".
    ''' </summary>
    Private Function ScrPadRight(ByRef tl As String, ByVal n As String) As Boolean

        Dim pd As Integer = 0

        If IsNumeric(n) Then
            pd = CInt(n)
            tl = WTF.LeftStr(tl + Space(pd), pd)
            Return True
        End If

        Return False

    End Function

    Private Function ScrClearDB() As Boolean

        _Main.ClearAll()
        _Main.UpdateEnables()

    End Function

    ''' <summary>
    ''' Clears the staged values named in the comma-separated list. ~ALL clears all of them
    ''' together.
    ''' </summary>
    Private Function ScrClear(ByRef LV As String, ByRef RV As String) As Boolean

        Dim cr() As String = {""}
        WTF.SplitString(RV, ",", True, True, cr)

        For I As Integer = 0 To UBound(cr) - 1
            Select Case cr(I)
                Case "~LV" : _LV = ""
                Case "~RV" : _RV = ""
                Case "~COMPONENT" : SComponent = ""
                Case "~PART" : SPart = ""
                Case "~PACKAGE" : SPackage = ""
                Case "~LIBRARY" : SLibrary = ""
                Case "~VALUE" : SValue = ""
                Case "~NET" : SNet = ""
                Case "~PIN" : SPin = ""
                Case "~PINNAME" : SPinName = ""
                Case "~ALL"
                    _LV = ""
                    _RV = ""
                    SComponent = ""
                    SPart = ""
                    SPackage = ""
                    SLibrary = ""
                    SValue = ""
                    SNet = ""
                    SPin = ""
                    SPinName = ""
            End Select
        Next I

    End Function

    ''' <summary>
    ''' ~LV and ~RV copy the split halves. A number n copies Aray(n - 1), growing the array first
    ''' when n is past UBound. LINEIS(4) on an array with UBound 2 grows it to UBound 3 and reads
    ''' the element at index 3.
    ''' </summary>
    Private Function ScrLineIs(ByRef tl As String, ByVal RV As String) As Boolean

        Select Case UCase(RV)
            Case "~LV" : tl = _LV : Return True
            Case "~RV" : tl = _RV : Return True
        End Select

        If Val(RV) > UBound(WTF.Aray) Then WTF.RedimIt(WTF.Aray, Val(RV) - 1)
        tl = WTF.Aray(Val(RV) - 1) : Return True

    End Function

    ''' <summary>
    ''' Finds the first part whose component matches, ignoring case, in sorted order after
    ''' SORTPARTS, and appends its Part value through ScrAppend. Returns False when no part matches.
    ''' </summary>
    Private Function ScrAppendPartForComponent(ByVal comp As String, ByRef tl As String) As Boolean
        Dim I As Integer

        If PartsSorted = True Then
            For I = 0 To UBound(DBA.SortedParts) - 1
                If UCase(comp) = UCase(DBA.SortedParts(I).Component) Then Return ScrAppend(tl, "~Part", True, I)
            Next
        Else
            For I = 0 To UBound(DBA.Parts) - 1
                If UCase(comp) = UCase(DBA.Parts(I).Component) Then Return ScrAppend(tl, "~Part", True, I)
            Next
        End If

        Return False

    End Function

    ''' <summary>
    ''' Appends one value to tl. In part context it first loads the component, the Part, Package and
    ''' Library cross-reference fields and the value for row Indx. Unsorted rows go through the DBA
    ''' cross-reference lookup. Text without "~" is appended literally, and an unknown token returns
    ''' False with tl unchanged.
    ''' </summary>
    Private Function ScrAppend(ByRef tl As String, ByVal RV As String, ByVal PN As Boolean, ByVal Indx As Integer) As Boolean

        Dim Part As String = "" : Dim def As String = "" : Dim Comp As String = "" : Dim Val As String = ""

        If UCase(RV) = "~TAB" Then RV = Chr(9)
        ' Net tokens read DBA.Nets(Indx), so Indx must be a net row index when PN is False and a
        ' part row index when PN is True.
        If PN Then
            If PartsSorted Then
                With DBA
                    Comp = .SortedParts(Indx).Component
                    DBA.XPart = .SortedParts(Indx).Part
                    DBA.XPkg = .SortedParts(Indx).Package
                    DBA.XLib = .SortedParts(Indx).Library
                    Val = .SortedParts(Indx).Value
                End With
            Else
                With DBA
                    Comp = .Parts(Indx).Component
                    DBA.GetXrefFromEDWin(.Parts(Indx).XRefID, .Parts(Indx).Value, .Parts(Indx).CompType)
                    Val = .Parts(Indx).Value
                End With
            End If
        End If
        ' Empty part fields and pin attributes fall back to DBA.GetDefault for the "Scripting"
        ' format. These are the values that DEFAULT sets.
        If WTF.LeftStr(RV, 1) = "~" Then
            Select Case UCase(RV.TrimStart(WTF.Tilda))
                Case "LUT" : tl = tl + LUT(LIndx)
                Case "VERSION" : tl = tl + _Main.GetVersion()
                Case "LUTNETINDEX" : tl = tl + GetLUTNetIndex(LUT(LIndx))
                Case "LUTINDEX" : tl = tl + Format(LIndx + 1, "")
                Case "NODECOMPONENTINDEX" : tl = tl + GetNodeComponentIndex(NIndx)
                Case "LUT" : tl = tl + LUT(LIndx)
                Case "COMPONENT"
                    If PN Then tl = tl + Comp Else tl = tl + DBA.Nets(Indx).Component
                Case "PART"
                    If DBA.XPart = "" Then def = DBA.GetDefault("Scripting", "Part") Else def = DBA.XPart
                    tl = tl + def
                Case "PACKAGE"
                    If DBA.XPkg = "" Then def = DBA.GetDefault("Scripting", "Pkg") Else def = DBA.XPkg
                    tl = tl + def
                Case "LIBRARY"
                    If DBA.XLib = "" Then def = DBA.GetDefault("Scripting", "Lib") Else def = DBA.XLib
                    tl = tl + def
                Case "VALUE"
                    If Val = "" Then def = DBA.GetDefault("Scripting", "Val") Else def = Val
                    tl = tl + def
                Case "TYPE"
                    If DBA.GetPinAttribute(Indx, DBA.Nets) = "" Then def = DBA.GetDefault("Scripting", "Type") Else def = DBA.GetPinAttribute(Indx, DBA.Nets)
                    tl = tl + def
                Case "DIRECTION"
                    If DBA.GetPinAttribute(Indx, DBA.Nets) = "" Then def = DBA.GetDefault("Scripting", "Dir") Else def = DBA.GetPinAttribute(Indx, DBA.Nets)
                    tl = tl + def
                Case "DEVICE"
                    def = DBA.GetDefault("Scripting", "Dev")
                    tl = tl + def
                Case "NET" : tl = tl + DBA.Nets(Indx).Net
                Case "PIN", "~PIN" : tl = tl + DBA.Nets(Indx).Pin
                Case "ALTPIN" : tl = tl + DBA.Nets(Indx).AltPin
                Case "PINNAME" : tl = tl + DBA.Nets(Indx).PinName
                Case "ALTPINNAME" : tl = tl + DBA.Nets(Indx).AltPinName
                Case "COUNT" : tl = tl + Format(_Count, "")
                Case "NODECOUNT" : tl = tl + Format(_NodeCount, "")
                Case "NETCOUNT" : tl = tl + Format(_NetCount, "")
                Case Else : Return False
            End Select

        Else
            tl = tl + RV
        End If

        Return True

    End Function

    ''' <summary>
    ''' Converts a one-based array position to a zero-based index, first growing WTF.Aray to upper
    ''' bound n when it is shorter. "3" on an array with UBound 1 grows it to 3 and returns 2. A
    ''' non-numeric argument returns -1, which callers treat as "use the whole line".
    ''' </summary>
    Private Function ChkAray(ByVal rv As String) As Integer
        Dim ra As Integer = -1
        If IsNumeric(rv) Then
            ra = CInt(rv)
            If UBound(WTF.Aray) < ra Then WTF.RedimIt(WTF.Aray, ra)
            ra = ra - 1
        End If
        Return ra
    End Function

    ''' <summary>
    ''' Returns the one-based row of the first DBA.Nets entry with that name, ignoring case, or ""
    ''' when there is none. Rows A,A,B give "3" for B, because the result is a row position, not a
    ''' net ordinal.
    ''' </summary>
    Private Function GetLUTNetIndex(ByVal Net As String) As String

        For I As Integer = 0 To UBound(DBA.Nets) - 1
            If UCase(DBA.Nets(I).Net) = UCase(Net) Then Return Format(I + 1, "")
        Next I
        Return ""

    End Function

    ''' <summary>
    ''' Returns the one-based position in DBA.Parts of the part whose component matches the
    ''' component of net row Indx, ignoring case, or "" when none matches.
    ''' </summary>
    Private Function GetNodeComponentIndex(ByVal Indx As Integer) As String

        For I As Integer = 0 To UBound(DBA.Parts) - 1
            If UCase(DBA.Nets(Indx).Component) = UCase(DBA.Parts(I).Component) Then Return Format(I + 1, "")
        Next I
        Return ""

    End Function
End Class

''' <summary>
''' Reads and writes a text wire list made of $PACKAGES, $NETS and $END sections, moving data
''' between the file and the DBArrays store and logging problems through DBA.AddToET. SetDB and
''' SetWTF must be called first, because every other method uses the DBA and WTF fields. Saving
''' writes packages from the part array, then nets from the net array, choosing sorted or unsorted
''' arrays by DBA.DSO, then $END, and finishes with DBA.SaveEnd. Loading first scans the whole file
''' with GetFileType to classify it and check punctuation, then rereads it, handing each section to
''' ReadComponents or ReadNets, and finishes with DBA.LoadEnd. The needs field is shared state:
''' GetFileType resets and updates it, and LoadWireList rejects the file if anything is left in it.
''' </summary>
Public Class TelesisF

    Private WTF As WTFunctions.Functions
    Private DBA As DBArrays.DBArrays
    ''' <summary>
    ''' Reset to this same value at the start of every GetFileType scan; after the scan,
    ''' LoadWireList treats any characters still left here as a format error.
    ''' </summary>
    Dim needs As String = Chr(36) & Chr(33) & Chr(59) & Chr(46)

    ''' <summary>
    ''' Returning Nothing from a Boolean function yields False, so callers get no status from either
    ''' setter.
    ''' </summary>
    Public Function SetDB(ByVal DBX As DBArrays.DBArrays) As Boolean
        DBA = DBX
        Return Nothing
    End Function
    Public Function SetWTF(ByVal WTFX As WTFunctions.Functions) As Boolean
        WTF = WTFX
        Return Nothing
    End Function

    ''' <summary>
    ''' The StreamWriter overwrites filn. The line counter ln starts at 1 and is passed by reference
    ''' through both section writers, so any counting carries on across sections.
    ''' </summary>
    Public Sub SaveWireList(ByVal filn As String, ByRef PartHdr As String, ByRef PartErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        Dim tl As String = ""
        Dim ln As Integer = 1
        Dim HasParts, HasNets As Boolean
        HasParts = False
        HasNets = False
        Dim obr As System.IO.StreamWriter = New System.IO.StreamWriter(filn)

        ' DBA.DSO picks the sorted arrays; it also controls where WriteComponents takes each
        ' package from.
        If DBA.DSO Then
            HasParts = WriteComponents(obr, ln, PartErrors, DBA.SortedParts)
            HasNets = WriteNets(obr, ln, NetErrors, DBA.SortedNets)
        Else
            HasParts = WriteComponents(obr, ln, PartErrors, DBA.Parts)
            HasNets = WriteNets(obr, ln, NetErrors, DBA.Nets)
        End If
        ' $END is written after both sections, and the stream is closed before SaveEnd so the file
        ' is complete by then.
        tl = "$END"
        WTF.WriteLine(obr, ln, tl)
        obr.Close()
        obr.Dispose()

        ' HasParts and HasNets are not "section present" flags; they come from WTF.ToBool applied
        ' to each section's collected error text.
        DBA.SaveEnd(HasParts, PartHdr, PartErrors, True, "", "", HasNets, NetHdr, NetErrors, WireListFile, filn, True)
    End Sub

    ''' <summary>
    ''' Expects ARAN to be grouped by net, because a new output line starts only when the Net value
    ''' changes. Each line is built in tl and written only when the next net begins.
    ''' </summary>
    Private Function WriteNets(ByVal obw As IO.StreamWriter, ByRef LineNo As Integer, ByRef NetErrors As String, ByRef ARAN() As DBArrays.DBArrays.Net) As Boolean
        Dim tl As String = ""
        Dim CharCount As Integer = 0
        Dim PrevNet As String = ""
        Dim FirstNet As Boolean = True
        Dim SaveNC As String = ""
        Dim PHA As String = ""
        Dim Py As Boolean = False
        tl = "$NETS"
        WTF.WriteLine(obw, LineNo, tl)
        tl = ""
        For LNX As Integer = 0 To UBound(ARAN)
            Dim LNY As Integer = LNX
            PHA = DBA.GetPin(LNX, ARAN)
            ' A Net equal to the previous one continues the current line; any other value starts a
            ' new net.
            If ARAN(LNY).Net = PrevNet Then
            Else
                PrevNet = ARAN(LNY).Net
                ' With DBA.DDEN set, an empty net skips straight to Cont: nothing is written and
                ' no error is logged. Otherwise Py marks it, so the header is written but no pin
                ' is appended.
                If DBA.IsEmptyNet(ARAN(LNY).Component, PHA, LNX, ARAN) Then
                    If DBA.DDEN Then
                        GoTo Cont
                    End If
                    Py = True
                End If
                ' The first net has no pending line to flush; every later net first writes out the
                ' previous net's line.
                If FirstNet Then
                    FirstNet = False
                    If Py = True Then
                        DBA.AddToET("EN", LineNo, True, "N", "", PrevNet, SaveNC, "I")
                    End If
                Else
                    WTF.WriteLine(obw, LineNo, tl)
                    If Py = True Then
                        DBA.AddToET("EN", LineNo, True, "N", "", PrevNet, SaveNC, "I")
                    End If
                End If
                ' Starts the new line as "Name; " and restarts the per-line pin count.
                tl = PrevNet & "; "
                CharCount = 0
            End If
            If Py = True Then
            Else
                tl = tl & " " & ARAN(LNY).Component & "." & PHA
                ' CheckCP receives the line text and the error text so it can check this
                ' component-pin pair and record problems.
                DBA.CheckCP(ARAN(LNY).Component, PHA, LNX, LineNo, tl, SaveNC, ARAN)
                CharCount = CharCount + 1
                ' Wraps after seven pins, but only if the next entry is in the same net. Example:
                ' a net with 8 pins ends its first line with " ,", and the 8th pin goes on a line
                ' starting with four spaces. A net with exactly 7 pins gets no trailing comma.
                If CharCount = 7 Then
                    If ARAN(LNX + 1).Net = PrevNet Then
                        tl = tl & " ,"
                        WTF.WriteLine(obw, LineNo, tl)
                        tl = "    "
                        CharCount = 0
                    End If
                End If
            End If
' Py is cleared for every entry, including ones skipped by the jump.
Cont:       Py = False
        Next LNX
        NetErrors = NetErrors & SaveNC
        Return WTF.ToBool(SaveNC)
    End Function

    ''' <summary>
    ''' Writes one line per part as "Value! Package; Component". The loop ends at UBound - 1, so the
    ''' last element of ARAP is not written.
    ''' </summary>
    Private Function WriteComponents(ByVal obw As IO.StreamWriter, ByRef LineNo As Integer, ByRef PartErrors As String, ByRef ARAP() As DBArrays.DBArrays.Part) As Boolean
        Dim tl, cmt, sav, nc As String
        tl = ""
        nc = ""
        sav = ""
        cmt = ""
        tl = "$PACKAGES"
        WTF.WriteLine(obw, LineNo, tl)
        For Plc As Integer = 0 To UBound(ARAP) - 1
            ' With DSO set, the part's own Package is used. Otherwise GetXrefFromEDWin is called
            ' with the part's XRefID, Value and CompType, and DBA.XPkg is read afterwards.
            If DBA.DSO Then
                DBA.XPkg = ARAP(Plc).Package
            Else
                DBA.GetXrefFromEDWin(ARAP(Plc).XRefID, ARAP(Plc).Value, ARAP(Plc).CompType)
            End If
            ' An empty package or value is replaced by the Telesis default from DBA.GetDefault.
            If DBA.XPkg = "" Then
                nc = DBA.GetDefault("Telesis", "Pkg")
            Else
                nc = DBA.XPkg
            End If
            If ARAP(Plc).Value = "" Then
                cmt = DBA.GetDefault("Telesis", "Val")
            Else
                cmt = ARAP(Plc).Value
            End If
            ' Example: value 10K, package R0805, component R1 gives "10K! R0805; R1".
            tl = cmt & "! " & nc & "; " & ARAP(Plc).Component
            DBA.ChkOutVal("C", ARAP(Plc).Component, LineNo, True, "C", tl, sav)
            ' Both the raw XPkg and the package actually written (nc) are passed in, so the check
            ' can see when a default was substituted.
            DBA.ChkOutVal("PKG", DBA.XPkg, nc, LineNo, True, "C", tl, sav)
            WTF.WriteLine(obw, LineNo, tl)
        Next Plc
        PartErrors = PartErrors & sav
        Return WTF.ToBool(sav)
    End Function

    Public Sub LoadWireList(ByVal filn As String, ByRef Header As String, ByRef HeaderErrors As String, ByRef PartHdr As String, ByRef PartErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef EndHdr As String, ByRef EndErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        Dim HasEnd As Boolean
        ' A missing file returns with no error logged and without calling LoadEnd.
        If Not IO.File.Exists(filn) Then
            Exit Sub
        End If
        Dim HasPart As Boolean = False
        Dim tl As String = ""
        Dim CharCount As Integer = 0
        Dim ln As Integer = 0
        Dim ut As Integer = 0
        Dim InFr As String = ""
        Dim HasNets, IsComplete, IsSpace As Boolean
        HasNets = False
        IsSpace = False
        Dim ibr As IO.StreamReader = New IO.StreamReader(filn)
        ' GetFileType opens its own reader, so ibr is still at the start. It may set ln to the
        ' line of the first bad punctuation, and that value is used in the messages below.
        InFr = GetFileType(filn, ln)
        ' The file is parsed only if it is classed as Standard, nothing is left in needs and no
        ' punctuation error was found.
        If InFr = "" Or needs <> "" Then
            DBA.AddToET("IFF", 0, True, "F", "", "", HeaderErrors, "C")
            If needs <> "" Then
                DBA.AddToET("IFFN", ln, True, "F", tl, needs, HeaderErrors, "C")
            End If
        Else
            If DBA.PunctuationErr <> "" Then
                DBA.AddToET("IFFP", ln, True, "F", tl, DBA.PunctuationErr, HeaderErrors, "C")
            Else
                ' The second pass counts lines from zero again.
                ln = 0
                While ibr.Peek() <> -1
                    tl = WTF.ReadLine(ibr, ln, True, False)
                    If tl = "" Then
                        GoTo Cont
                    End If
                    If WTF.LeftStr(tl, 1) = "*" Then
                        GoTo Cont
                    End If
                    ' ReadComponents stops at $NETS or $END and leaves that header in tl. The
                    ' checks that follow therefore see it at once: a package section ending at
                    ' $NETS goes straight into ReadNets.
                    If tl = "$PACKAGES" Then
                        HasPart = ReadComponents(ibr, PartErrors, ln, tl)
                    End If
                    If tl = "$NETS" Then
                        HasNets = ReadNets(ibr, NetErrors, ln, tl)
                    End If
                    ' Reached when ReadNets or ReadComponents stopped at $END, or when $END is
                    ' read directly.
                    If tl = "$END" Then
                        HasEnd = True
                    End If
Cont:
                End While
            End If
        End If
        ' Logged whenever $END was never seen, including when the format checks above skipped
        ' parsing.
        If Not HasEnd Then
            DBA.AddToET("EOFM", ln, True, "E", tl, "$END", EndErrors, "E")
        End If
        ibr.Close()
        ibr.Dispose()

        DBA.LoadEnd(True, "", "", HasPart, PartHdr, PartErrors, True, "", "", HasNets, NetHdr, NetErrors, HasEnd, EndHdr, EndErrors, 0, "", 0, "", WireListFile, filn, True)
    End Sub
    ''' <summary>
    ''' Returns "Standard" only when all five markers appear in the file. Its side effects are
    ''' updating needs, restoring DBA.PunctuationErr and possibly setting ln. Lines are upper-cased
    ''' before testing.
    ''' </summary>
    Public Function GetFileType(ByVal filn As String, ByRef ln As Integer) As String
        Dim FileType As String = ""
        Dim tl As String = ""
        Dim LostTl As String = ""
        Dim HasParts As Boolean = False
        Dim HasThreeItems1 As Boolean = False
        Dim HasNets, HasThreeItems2, HasEnd As Boolean
        HasNets = False
        HasThreeItems2 = False
        HasEnd = False
        Dim UTL As Integer = 0
        Dim LostLn As Integer = 0
        needs = Chr(36) & Chr(33) & Chr(59) & Chr(46)
        Dim ibr As IO.StreamReader = New IO.StreamReader(filn)
        While ibr.Peek() <> -1
            tl = UCase(WTF.ReadLine(ibr, ln, False, False))
            If tl = "" Then
            Else
                ' UTL is the token count, and WTF.Aray holds the space-separated tokens read
                ' below.
                UTL = WTF.SplitString(tl, " ")
                If tl = "$PACKAGES" Then
                    HasParts = True
                End If
                ' Tested only between $PACKAGES and $NETS, until one line matches: three tokens,
                ' the first containing "!" and the second ";", as in "10K! R0805; R1".
                If HasParts And Not HasNets And Not HasThreeItems1 Then
                    If UTL = 3 Then
                        If WTF.Aray(0).Contains("!") And WTF.Aray(1).Contains(";") Then
                            HasThreeItems1 = True
                        End If
                    End If
                End If
                If tl = "$NETS" Then
                    HasNets = True
                End If
                ' A net line matches when its first token holds ";" and the periods equal tokens
                ' minus one. Example: "GND; U1.7 C1.2" has 3 tokens and 2 periods.
                If HasNets And Not HasThreeItems2 Then
                    If WTF.Aray(0).Contains(";") And tl.Split(WTF.Period).Length - 1 = UTL - 1 Then
                        HasThreeItems2 = True
                    End If
                End If
                If tl = "$END" Then
                    HasEnd = True
                End If
                ' Only the first offending line is recorded. Its message is saved at once because
                ' later calls may overwrite PunctuationErr; it is restored after the loop.
                If LostLn = 0 And DBA.HasPuncuation(tl, Chr(40) & Chr(123) & Chr(91) & Chr(34) & Chr(39) & Chr(61) & Chr(58) & Chr(35) & Chr(42) & Chr(124) & Chr(94)) Then
                    LostLn = ln
                    LostTl = DBA.PunctuationErr
                End If
                needs = DBA.NeedsPunctuation(tl, needs)
            End If
        End While
        If HasParts And HasThreeItems1 And HasNets And HasThreeItems2 And HasEnd Then
            FileType = "Standard"
        End If
        If LostLn <> 0 Then
            ln = LostLn
            DBA.PunctuationErr = LostTl
        End If
        ibr.Close()
        ibr.Dispose()
        Return FileType
    End Function

    ''' <summary>
    ''' Net headers look like "Name; Comp.Pin ...". A line ending in a comma allows the next line to
    ''' continue with pins only.
    ''' </summary>
    Private Function ReadNets(ByVal obr As IO.StreamReader, ByRef NetErrors As String, ByRef LineNo As Integer, ByRef tl As String) As Boolean
        Dim tmpLoc As String = ""
        Dim DidEmptyNet As Boolean = False
        Dim Empty As Boolean = False
        Dim hdr As String = ""
        Dim nt As String
        Dim uhd As Integer = 0
        Dim hrf As String = ""
        Dim hln As Integer = 0
        Dim ETNet As Boolean = False
        Dim TC, mt, hy As String
        Dim LMP As Boolean = False
        Dim CheckNC As Boolean = False
        Dim HangOver As Integer = 0
        Dim SplitCount, PinCount As Integer
        PinCount = 0
        SplitCount = 0
        While obr.Peek() <> -1
            tl = WTF.ReadLine(obr, LineNo, True, False)
            If tl = "" Then
                Continue While
            End If
            If WTF.LeftStr(tl, 1) = "*" Then
                Continue While
            End If
            If tl = "$END" Then
                GoTo FoundEnd
            End If
            ' LMP notes the trailing comma, which is then removed before splitting.
            LMP = WTF.RightStr(tl, 1) = ","
            If LMP Then
                tl = WTF.TrimItRight(tl, ",")
            End If
            If InStr(tl, ";") > 0 Then
                Call WTF.GetSplitVals(tl, nt, TC, ";")
                ' Checked before hdr and hln are overwritten, so a single-pin warning points at
                ' the previous net's header.
                If PinCount = 1 Then
                    DBA.AddToET("SNN", hln, True, "N", hdr, "", tmpLoc, "I")
                End If
                hdr = tl
                hln = LineNo
                ETNet = True
                PinCount = 0
                tl = TC
                ' A header with no pins becomes an empty net, and no pins are added.
                If Trim(tl) = "" Then
                    DBA.AddEmptyNet(nt, hln, hdr, tmpLoc)
                    Continue While
                End If
            Else
                ' A line without ";" is accepted only as a continuation; otherwise it is logged
                ' and skipped.
                If CheckNC = False Then
                    DBA.AddToET("BLFMM", LineNo, True, "N", tl, ";", tmpLoc, "E")
                    Continue While
                End If
            End If
            HangOver = WTF.SplitString(tl, " ")
            For ln As Integer = 0 To HangOver - 1
                ' A token with no period is logged but still added, using whatever GetSplitVals
                ' returned.
                If Not WTF.GetSplitVals(WTF.Aray(ln), mt, hy, ".") Then
                    DBA.AddToET("CMM", LineNo, True, "N", WTF.Aray(ln), ".", tmpLoc, "E")
                End If
                DBA.AddNet(nt, mt, hy, LineNo, hln, WTF.Aray(ln), hdr, ETNet, tmpLoc)
                ' ETNet is true only for the first pin after a header.
                ETNet = False
                PinCount = PinCount + 1
                CheckNC = LMP
            Next ln
        End While
        ' Reached only when the stream ends without $END; finding $END jumps past this error.
        DBA.AddToET("EOFE", LineNo, True, "N", tl, "", tmpLoc, "E")
FoundEnd:
        ' Repeats the single-pin check for the last net read.
        If PinCount = 1 Then
            DBA.AddToET("SNN", hln, True, "N", hdr, "", tmpLoc, "I")
        End If
        NetErrors = NetErrors & tmpLoc
        Return WTF.ToBool(tmpLoc)
    End Function
    ''' <summary>
    ''' Each line splits on "!" into the value Cmt, then on ";" into the package TC and the
    ''' component Cmts. Reading stops at $NETS or $END, which stays in tl for the caller.
    ''' </summary>
    Private Function ReadComponents(ByVal obr As IO.StreamReader, ByRef PartErrors As String, ByRef LineNo As Integer, ByRef tl As String) As Boolean
        Dim tmpLoc As String = ""
        Dim TC As String = ""
        Dim Cmts As String = ""
        Dim SplitCount As Integer = 0
        Dim Sav As String = ""
        Dim Cmt As String = ""
        Dim gt As String = ""
        While obr.Peek() <> -1
            tl = WTF.ReadLine(obr, LineNo, True, False)
            If tl = "" Then
                Continue While
            End If
            If WTF.LeftStr(tl, 1) = "*" Then
                Continue While
            End If
            ' $END inside the package section is logged as an error, because it means the net
            ' section is missing.
            If tl = "$END" Then
                DBA.AddToET("EOSNF", LineNo, True, "C", tl, "", tmpLoc, "E")
                GoTo Done
            End If
            If tl = "$NETS" Then
                GoTo Done
            End If
            ' A line with no "!" is logged and skipped; a missing ";" is logged, but the component
            ' is still added.
            If Not WTF.GetSplitVals(tl, Cmt, gt, "!") Then
                DBA.AddToET("BLFMM", LineNo, True, "C", tl, "!", tmpLoc, "C")
            Else
                If Not WTF.GetSplitVals(gt, TC, Cmts, ";") Then
                    DBA.AddToET("CMM", LineNo, True, "C", tl, ";", tmpLoc, "E")
                End If
                DBA.AddComponent(Cmts, False, "", True, TC, False, "", False, Cmt, LineNo, tl, True, tmpLoc)
            End If
        End While
        ' Reached only when the stream runs out before either section terminator.
        DBA.AddToET("EOFE", LineNo, True, "C", tl, "", tmpLoc, "E")
Done:
        PartErrors = PartErrors & tmpLoc
        Return WTF.ToBool(tmpLoc)
    End Function

End Class

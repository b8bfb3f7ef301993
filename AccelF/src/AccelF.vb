' Writes and reads a parenthesised netlist text made of a (netlist header,
' (compinst/(patternName/(compvalue component blocks and (net/(node net blocks. It uses the WTF
' helpers for line I/O and splitting, and the DBA store for part and net data and error entries,
' so SetWTF and SetDB must be called before saving or loading. Saving writes the header, then the
' components, then the nets, and passes the change flags to DBA.SaveEnd. Loading first has
' GetFileType scan the whole file, leaving its result in the needs field and DBA.PunctuationErr.
' It then reads the file again, handing the shared reader, line number, current line and
' parenthesis count to ReadParts and then ReadNets, and finishes with DBA.LoadEnd.
Option Explicit On
Imports System.IO

Public Class AccelF
    Private WTF As WTFunctions.Functions
    Private DBA As DBArrays.DBArrays
    ''' <summary>
    ''' Reset by GetFileType to both parentheses and the double quote, then passed through
    ''' DBA.NeedsPunctuation for each line; LoadWireList rejects the file (IFFN) while it is
    ''' non-empty.
    ''' </summary>
    Private needs As String = "()" & Chr(34)

    ''' <summary>
    ''' Stores the helper object that every read and write below goes through.
    ''' </summary>
    Public Function SetWTF(ByVal WTFX As WTFunctions.Functions) As Boolean
        WTF = WTFX
    End Function
    Public Function SetDB(ByVal DBX As DBArrays.DBArrays) As Boolean
        DBA = DBX
    End Function
    Public Sub SaveWireList(ByVal filn As String, ByRef PartHdr As String, ByRef PartErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        Dim LineNo As Integer = 1
        Dim HasChanged As Boolean
        Dim HasNetChanged As Boolean
        Dim t1 As String = ""


        Dim HasCmpChanged As Boolean = False
        HasChanged = False
        Dim obw As New StreamWriter(filn)

        ' Opening header with a quoted blank name, left unclosed here; WriteNets appends the
        ' closing parenthesis on its final entry.
        t1 = "(netlist" & " " & Chr(34) & " " & Chr(34)
        WTF.WriteLine(obw, LineNo, t1)

        ' DSO selects the sorted arrays and also makes WriteComponents take each package straight
        ' from the part instead of the cross-reference lookup.
        If (DBA.DSO) Then
            HasCmpChanged = Me.WriteComponents(obw, LineNo, PartErrors, DBA.SortedParts)
            HasNetChanged = Me.WriteNets(obw, LineNo, NetErrors, DBA.SortedNets)
        Else
            HasCmpChanged = Me.WriteComponents(obw, LineNo, PartErrors, DBA.Parts)
            HasNetChanged = Me.WriteNets(obw, LineNo, NetErrors, DBA.Nets)
        End If

        ' The writer is closed before SaveEnd, which receives the output path, so the file is
        ' complete by then.
        obw.Close()
        obw.Dispose()
        DBA.SaveEnd(HasCmpChanged, PartHdr, PartErrors, True, "", "", HasNetChanged, NetHdr, NetErrors, WireListFile, filn, True)
    End Sub
    ''' <summary>
    ''' Writes one three-line block per part; t2 collects ChkOutVal errors across all parts, is
    ''' appended to PartErrors, and WTF.ToBool(t2) is the return value.
    ''' </summary>
    Private Function WriteComponents(ByVal obw As StreamWriter, ByRef LineNo As Integer, ByRef PartErrors As String, ByRef ARAP() As DBArrays.DBArrays.Part) As Boolean
        Dim t1 As String = ""
        Dim t2 As String = ""

        Dim Cmp As String = ""
        Dim Pkg As String = ""
        Dim Val As String = ""
        Dim Txt As String = ""

        ' Stops at UBound - 1, so the last array slot is never written.
        For I As Integer = 0 To UBound(ARAP) - 1
            If (DBA.DSO) Then
                ' Without DSO, GetXrefFromEDWin is relied on to fill DBA.XPkg from the part's
                ' cross-reference, value and type.
                DBA.XPkg = ARAP(I).Package
            Else
                DBA.GetXrefFromEDWin(ARAP(I).XRefID, ARAP(I).Value, ARAP(I).CompType)
            End If

            ' An empty package or value falls back to the Accel defaults from DBA.GetDefault.
            If (DBA.XPkg = "") Then
                Txt = DBA.GetDefault("Accel", "Pkg")
            Else
                Txt = DBA.XPkg
            End If

            If (ARAP(I).Value = "") Then
                Val = DBA.GetDefault("Accel", "Val")
            Else
                Val = ARAP(I).Value
            End If

            ' The compinst line is left open; the compvalue line below closes both itself and it
            ' with "))".
            t1 = "  " & "(compinst" & " " & Chr(34) & ARAP(I).Component & Chr(34)
            'check for invalid punctuation in component name
            Call DBA.ChkOutVal("C", ARAP(I).Component, LineNo, True, "C", t1, t2)

            WTF.WriteLine(obw, LineNo, t1)

            t1 = "    " & "(patternName" & " " & Chr(34) & Txt & Chr(34) & ")"
            ' Passes both the looked-up package (XPkg) and the text actually written (Txt), so a
            ' defaulted package is checked too.
            Call DBA.ChkOutVal("PKG", DBA.XPkg, Txt, LineNo, True, "C", t1, t2)

            WTF.WriteLine(obw, LineNo, t1)

            t1 = "    " & "(compvalue" & " " & Chr(34) & Val & Chr(34) & ")" & ")"
            WTF.WriteLine(obw, LineNo, t1)


        Next I
        PartErrors = PartErrors & t2
        Return (WTF.ToBool(t2))
    End Function
    ''' <summary>
    ''' Walks net entries grouped by net name, opening a (net line when the name changes and writing
    ''' one (node line per entry; the last node of each group gets the closing parenthesis by
    ''' peeking at the next entry. Empty nets are either dropped when DBA.DDEN is set or written as
    ''' an open/close pair with an EN entry in t2.
    ''' </summary>
    Private Function WriteNets(ByVal obw As StreamWriter, ByRef LineNo As Integer, ByRef NetErrors As String, ByRef ARAN() As DBArrays.DBArrays.Net) As Boolean
        Dim atl As String = "" 'line to write
        Dim LastNet As String = "" 'last net name
        Dim LastPrtNet As String = "" 'Last net name actually printed
        Dim TrueNet As String = ""
        Dim t2 As String = ""
        Dim Pin As String = ""
        Dim PrevEN As Boolean = False


        ' The loop stops one short of UBound, so ARAN(I + 1) below stays in range.
        For I As Integer = 0 To UBound(ARAN) - 1
            Pin = DBA.GetPin(I, ARAN)
            If (LastNet <> ARAN(I).Net) Then
                LastNet = ARAN(I).Net
                If (DBA.IsEmptyNet(ARAN(I).Component, Pin, I, ARAN)) Then
                    PrevEN = True
                    ' With DDEN the empty net is left out entirely; PrevEN must be cleared here
                    ' because Continue For skips the reset at the end of the loop.
                    If (DBA.DDEN) Then
                        PrevEN = False
                        Continue For
                    End If
                    Call DBA.AddToET("EN", LineNo, True, "N", "", LastNet, t2, "I")
                End If

                atl = "  " & "(net" & " " & Chr(34) & LastNet & Chr(34)

                WTF.WriteLine(obw, LineNo, atl)
            End If
            ' For an empty net this entry only closes the header just written, giving a line '(net
            ' "N1"' followed by '  )'.
            If (PrevEN) Then
                atl = "  )"
            Else
                atl = "    " & "(node" & " " & Chr(34) & ARAN(I).Component & Chr(34) & " " & Chr(34) & Pin & Chr(34) & ")"
                'check for invalid punctuation in component name
                Call DBA.ChkOutVal("C", ARAN(I).Component, LineNo, True, "N", atl, t2)
                'check for invalid punctuation in pin name
                Call DBA.ChkOutVal("PIN", Pin, LineNo, True, "N", atl, t2)
                ' Closes the node group when the next entry belongs to another net.
                If (ARAN(I + 1).Net <> LastNet) Then atl = atl & ")"
            End If
            ' On the final iteration one more ")" closes the (netlist header opened by
            ' SaveWireList.
            If (I + 1 = UBound(DBA.Nets, 1)) Then atl = atl & ")"
            WTF.WriteLine(obw, LineNo, atl)
            ' Cleared so that only the entry that opened an empty net is written as a bare close.
            PrevEN = False
        Next I
        NetErrors = NetErrors & t2
        Return (WTF.ToBool(t2))
    End Function
    ''' <summary>
    ''' A missing file returns without calling LoadEnd. Errors from GetFileType stop all parsing;
    ''' otherwise lines are read here until a (COMPINST or (NET line hands the reader, line and
    ''' running counts to ReadParts or ReadNets, which keep reading from the same reader.
    ''' </summary>
    Public Sub LoadWireList(ByVal filn As String, ByRef Header As String, ByRef HeaderErrors As String, ByRef PartHdr As String, ByRef PartErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef EndHdr As String, ByRef EndErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        Dim IsAccel As Boolean
        Dim FType As String
        Dim HasParts As Boolean
        Dim LineNo As Integer
        Dim HasNets As Boolean
        Dim foundnet As Boolean
        Dim tl As String
        Dim Pcount As Integer
        Dim ibr As StreamReader
        Dim netlist As Boolean
        Dim compinst As Boolean
        Dim pe As String
        Dim np As Boolean
        Dim na As Boolean
        Dim nd As Boolean

        If Not File.Exists(filn) Then Return
        IsAccel = False
        tl = ""
        LineNo = 0
        HasParts = False
        netlist = False
        compinst = False
        foundnet = False
        Pcount = 0

        ' This reader is separate from the one GetFileType opens, so the validation pass does not
        ' move its position.
        ibr = New StreamReader(filn)

        ' GetFileType advances LineNo and may set it to the first line with forbidden punctuation;
        ' that is the number the IFFN and IFFP entries report.
        FType = GetFileType(filn, LineNo)
        ' The file is rejected when the keyword check fails or the needs field still holds
        ' characters.
        If (FType = "" Or needs <> "") Then
            DBA.AddToET("IFF", 0, True, "F", "", "", HeaderErrors, "C")
            If (needs <> "") Then
                DBA.AddToET("IFFN", LineNo, True, "F", tl, needs, HeaderErrors, "C")
            End If
        Else
            If DBA.PunctuationErr <> "" Then
                Call DBA.AddToET("IFFP", LineNo, True, "F", tl, DBA.PunctuationErr, HeaderErrors, "C")
            Else
                ' Counting restarts for the real read, since GetFileType counted through the whole
                ' file.
                LineNo = 0
                Do While ibr.Peek <> -1
                    tl = WTF.ReadLine(ibr, LineNo, True, False)
                    If tl = "" Then Continue Do
                    ' Pcount keeps the running "(" / ")" balance over every line read and is
                    ' passed to LoadEnd together with "()".
                    Pcount = WTF.UpdateCount(tl, Pcount, "(", ")")
                    WTF.SplitString(tl, " ")
                    If WTF.LeftStr(tl, 1) = "*" Then
                        'do nothing, its a comment
                    Else
                        If Trim(UCase(WTF.Aray(0))) = "(NETLIST" Or Trim(UCase(WTF.Aray(0))) = "(COMPINST" Then netlist = True
                        If Trim(UCase(WTF.Aray(0))) = "(COMPINST" Then
                            ' ReadParts returns with tl holding the (NET line that ended the
                            ' component block, if it found one.
                            HasParts = ReadParts(ibr, PartErrors, LineNo, tl, Pcount)
                        End If
                        ' Re-split because ReadParts may have replaced tl and WTF.Aray; this lets
                        ' the (NET line it stopped on reach ReadNets in the same pass.
                        WTF.SplitString(tl, " ", False, True, WTF.Aray)
                        If Trim(UCase(WTF.Aray(0))) = "(NET" Then
                            HasNets = ReadNets(ibr, NetErrors, LineNo, tl, Pcount)
                        End If
                    End If
                Loop
            End If
        End If

        ibr.Close()
        ibr.Dispose()
        Call DBA.LoadEnd(netlist, Header, HeaderErrors, HasParts, PartHdr, PartErrors, True, "", "", HasNets, NetHdr, NetErrors, True, EndHdr, EndErrors, Pcount, "()", 0, "", WireListFile, filn, True)
    End Sub
    ''' <summary>
    ''' Reads the whole file in upper case, skipping blank and "*" lines. It returns "Standard" only
    ''' if NETLIST, COMPINST, PATTERNNAME, NET and NODE each begin some line and at least one such
    ''' line for each contains a double quote; otherwise it returns "". ln ends at the last line
    ''' read, or at the first line with forbidden punctuation.
    ''' </summary>
    Public Function GetFileType(ByVal filn As String, ByRef ln As Integer) As String
        Dim tl As String = ""
        Dim Txt As String = ""
        Dim netlist As Boolean = False
        Dim netLb As Boolean = False
        Dim compinst As Boolean = False
        Dim compinstlb As Boolean = False
        Dim netlistnet As Boolean = False
        Dim netNodes As Boolean = False
        Dim netRmBrk As Boolean = False
        Dim nodes As Boolean = False
        Dim comp As Boolean = False
        Dim compval As Boolean = False
        Dim k As Boolean = False
        Dim setl As Integer = 0
        Dim seta As String = ""
        Dim obr As New StreamReader(filn)

        GetFileType = ""
        ' Reset on each call so a previous run's result does not carry over.
        needs = "()" & Chr(34)
        Do While obr.Peek <> -1
            Txt = UCase(WTF.ReadLine(obr, ln, False, False))
            ' "*" comment lines are skipped, as the loader skips them.
            If (Txt = "" Or WTF.LeftStr(Txt, 1) = "*") Then Continue Do
            WTF.SplitString(Txt, " ")
            If (WTF.Aray(0) = "(NETLIST") Then
                netlist = True
                If (InStr(Txt, Chr(34)) > 0) Then netLb = True
            End If
            If (WTF.Aray(0) = "(COMPINST") Then
                compinst = True
                If (InStr(Txt, Chr(34)) > 0) Then compinstlb = True
            End If
            If (WTF.Aray(0) = "(PATTERNNAME") Then
                comp = True
                If (InStr(Txt, Chr(34)) > 0) Then compval = True
            End If
            If (WTF.Aray(0) = "(NET") Then
                netlistnet = True
                If (InStr(Txt, Chr(34)) > 0) Then netRmBrk = True
            End If
            If (WTF.Aray(0) = "(NODE") Then
                nodes = True
                If (InStr(Txt, Chr(34)) > 0) Then k = True
            End If
            ' Only the first line holding one of these characters is recorded, together with the
            ' text HasPuncuation leaves in PunctuationErr.
            If (setl = 0 And DBA.HasPuncuation(Txt, "{['=,:;#*|!^")) Then
                setl = ln
                seta = DBA.PunctuationErr
            End If
            needs = DBA.NeedsPunctuation(Txt, needs)
        Loop
        If (netlist And netLb And compinst And compinstlb And comp And compval And netlistnet And netRmBrk And nodes And k) Then GetFileType = "Standard"
        ' ln and PunctuationErr are set back to that first hit, so the loader reports it.
        If setl <> 0 Then
            ln = setl
            DBA.PunctuationErr = seta
        End If
        obr.Close()
        obr.Dispose()
    End Function
    ''' <summary>
    ''' Parses component blocks starting at the (COMPINST line the caller already read and counted,
    ''' then reads further lines itself, keeping LineNo, tl and Pcount current for the caller.
    ''' Fields are stored through AddComponent and AddComponentValue, and errors collected in t2 are
    ''' appended to PartErrors.
    ''' </summary>
    Private Function ReadParts(ByVal obr As StreamReader, ByRef PartErrors As String, ByRef LineNo As Integer, ByRef tl As String, ByRef Pcount As Integer) As Boolean
        Dim Cmp As String = ""
        Dim Pkg As String = ""
        Dim Val As String = ""
        Dim Txt As String = ""
        Dim PartLine As Integer
        Dim GotPkg As Boolean
        Dim GotVal As Boolean
        Dim PartLine2 As Integer = 0
        Dim tl2 As String = ""
        Dim tf As String = ""
        Dim tf2 As String = ""
        Dim t2 As String = ""
        Dim First As Boolean = True
        Dim HasVal As Boolean = False
        Dim HasPkg As Boolean = False
        Dim Chk As Boolean = False
        Dim Done As Boolean = False
        Dim spaces As Integer = 0

        Do While obr.Peek <> -1
            ' The first pass uses the caller's line, so it is neither read nor counted twice.
            If First = True Then
                First = False
            Else
                tl = WTF.ReadLine(obr, LineNo, True, False)
                Pcount = WTF.UpdateCount(tl, Pcount, "(", ")")
            End If
            If (tl = "") Then Continue Do
            ' tf receives the leading keyword and Txt the rest; Chk is true when GetSplitVals
            ' reports failure and drives the missing-space errors.
            Chk = Not WTF.GetSplitVals(tl, tf, Txt, " ")

            tf = UCase(tf)

            ' Every line except (NET must hold exactly one WTF.Spc separator, as in '(compinst
            ' "U1"'.
            If (tl.Split(WTF.Spc).Length - 1 <> 1) And tf <> "(NET" Then Call DBA.AddToET("PCE", LineNo, True, "C", tl, "", t2, "E")
            If Trim(tf) = "(COMPINST" Or Trim(tf) = "(NET" Then
                ' A new block or the net section closes the previous part, and a missing
                ' patternName or compvalue is reported against that part's first line. HasPkg is
                ' false before the first part, so the first (COMPINST skips this check.
                If (HasPkg) Then
                    If (GotPkg = False) Then Call DBA.AddToET("PKGPM", PartLine, True, "C", tf2, "(patternName", t2, "E")
                    If (GotVal = False) Then Call DBA.AddToET("VALPM", PartLine, True, "C", tf2, "(compvalue", t2, "E")
                    GotPkg = False
                    GotVal = False
                End If
                If Trim(tf) = "(COMPINST" Then

                    If (Chk) Then Call DBA.AddToET("CMM", LineNo, True, "C", tl, "space", t2, "E")
                    tf2 = tl                                        'mark first line of part
                    PartLine = LineNo
                    HasPkg = True
                    Cmp = Txt

                    'chk for qte
                    If (Cmp.Split(WTF.Quote).Length - 1 <> 2) Then Call DBA.AddToET("CBM", LineNo, True, "C", tl, Chr(34), t2, "E")

                    Cmp = WTF.TrimIt(Cmp, Chr(34))
                    Call DBA.AddComponent(Cmp, False, "", False, "", False, "", False, "", LineNo, tl, True, t2)
                ElseIf Trim(tf) = "(NET" Then
                    ' Leaves without reading further, so tl keeps the (NET line for LoadWireList.
                    Done = True
                    Exit Do
                End If
            ElseIf (Trim(tf) = "(PATTERNNAME") Then
                If (WTF.RightStr(Txt, 1) <> ")") Then
                    Call DBA.AddToET("BLFBM", LineNo, True, "C", tl, ")", t2, "E")
                End If
                If (Chk) Then Call DBA.AddToET("PKGMM", LineNo, True, "C", tl, "space", t2, "E")
                GotPkg = True
                ' '"DIP14")' becomes '"DIP14"' after the ")" trim and DIP14 after the quote trim.
                Pkg = WTF.TrimIt(Txt, ")")               'this value is always trimmed for ")"
                    If (Pkg.Split(WTF.Quote).Length - 1 <> 2) Then Call DBA.AddToET("PKGBM", LineNo, True, "C", tl, Chr(34), t2, "E")
                    'Remove a pair of quoates
                    Pkg = WTF.TrimIt(Pkg, Chr(34))
                    Call DBA.AddComponentValue(False, Cmp, "Pkg", True, Pkg, LineNo, True, "C", tl, t2)
            ElseIf (Trim(tf) = "(COMPVALUE") Then
                If (WTF.RightStr(Txt, 1) <> ")") Then
                    Call DBA.AddToET("BLFBM", LineNo, True, "C", tl, ")", t2, "E")
                End If
                If (Chk) Then Call DBA.AddToET("CMM", LineNo, True, "C", tl, "space", t2, "E")
                GotVal = True
                ' As with the package, ")" is removed first and then the pair of quotes, before
                ' AddComponentValue stores the result as Val.
                Val = WTF.TrimIt(Txt, ")")           'this value is always trimmed of ")"
                    If (Val.Split(WTF.Quote).Length - 1 <> 2) Then Call DBA.AddToET("VALBM", LineNo, True, "C", tl, Chr(34), t2, "E")
                    'Remove a pair of quoates
                    Val = WTF.TrimIt(Val, Chr(34))
                    Call DBA.AddComponentValue(False, Cmp, "Val", False, Val, LineNo, True, "C", tl, t2)
            Else
                ' Any other keyword in the component section is reported as BLFIE.
                Call DBA.AddToET("BLFIE", LineNo, True, "C", tl, "", t2, "E")
            End If
        Loop
        ' Reaching end of file without a (NET line is reported as EOFE.
        If Not Done Then Call DBA.AddToET("EOFE", LineNo, True, "C", tl, "", t2, "C")
        PartErrors = PartErrors & t2
        Return (WTF.ToBool(t2))
    End Function
    ''' <summary>
    ''' Parses net blocks from the (NET line passed in to the end of the file; each (NODE line adds
    ''' a net, component and pin entry through AddNet. When a new (NET starts or the file ends, the
    ''' previous net is registered as empty if it had no node and flagged SNN if it had exactly one.
    ''' Errors collected in Txt are appended to NetErrors.
    ''' </summary>
    Private Function ReadNets(ByVal obr As StreamReader, ByRef NetErrors As String, ByRef LineNo As Integer, ByRef tl As String, ByRef Pcount As Integer) As Boolean
        Dim Cmp As String = ""
        Dim NetName As String = ""
        Dim NodeLine As Integer
        Dim NetLine As Integer
        Dim Pin As String
        Dim First As Boolean = True
        Dim NetLine2 As String = ""
        Dim Pin2 As String = ""
        Dim Txt As String = ""
        ' Starts true so the first (NET does not register a nonexistent previous net as empty.
        Dim GotNode As Boolean = True
        Dim spaces As Integer = 0
        ' Counts the nodes of the current net; a value of 1 marks a single-node net.
        Dim MultipleNodeNets As Integer = 0
        Dim Changes As Boolean = True
        Dim spcn As Integer = 0

        Do While obr.Peek <> -1
            If First = True Then
                First = False
            Else
                tl = WTF.ReadLine(obr, LineNo, True, False)
                Pcount = WTF.UpdateCount(tl, Pcount, "(", ")")
            End If
            If (tl = "") Then Continue Do
            'ignore comments
            If WTF.LeftStr(tl, 1) = "*" Then
                Continue Do
            Else
                spaces = WTF.SplitString(tl, " ", False, True, WTF.Aray)

                If UCase(Trim(WTF.Aray(0))) = "(NET" Then
                    If (GotNode = False) Then Call DBA.AddEmptyNet(NetName, NetLine, NetLine2, Txt)
                    If (MultipleNodeNets = 1) Then
                        Call DBA.AddToET("SNN", NetLine, True, "N", NetLine2, "", Txt, "I")
                    End If
                    MultipleNodeNets = 0

                    ' A net line such as '(net "GND"' must yield 2 from SplitString; fewer also
                    ' means a missing space.
                    If (spaces <> 2) Then Call DBA.AddToET("PCE", LineNo, True, "N", tl, "", Txt, "E")
                    If (spaces < 2) Then Call DBA.AddToET("NETMM", LineNo, True, "C", tl, "space", Txt, "E")
                    ' WTF.Aray is sized to 2 entries before Aray(1) is read.
                    spaces = WTF.RedimIt(WTF.Aray, 2)
                    NetName = WTF.Aray(1)
                    NetLine = LineNo
                    NetLine2 = tl
                    ' Changes is true only for the first AddNet call of each net.
                    Changes = True
                    GotNode = False
                    'chk for quotes
                    If (NetName.Split(WTF.Quote).Length - 1 <> 2) Then Call DBA.AddToET("NETBM", LineNo, True, "N", tl, Chr(34), Txt, "E")
                    NetName = WTF.TrimIt(NetName, Chr(34))
                ElseIf UCase(Trim(WTF.Aray(0))) = "(NODE" Then
                    ' Node lines need 3 fields, for example '(node', '"U1"' and '"1")'.
                    If (spaces <> 3) Then Call DBA.AddToET("PCE", LineNo, True, "N", tl, "", Txt, "E")
                    If (WTF.RightStr(Trim(tl), 1) <> ")") Then Call DBA.AddToET("NODEBM", LineNo, True, "N", tl, ")", Txt, "E")
                    If (spaces < 3) Then Call DBA.AddToET("NODEMM", LineNo, True, "N", tl, "space", Txt, "E")
                    spaces = WTF.RedimIt(WTF.Aray, 3)
                    Cmp = WTF.Aray(1)
                    If (Cmp.Split(WTF.Quote).Length - 1 <> 2) Then Call DBA.AddToET("CBM", LineNo, True, "N", tl, Chr(34), Txt, "E")
                    Cmp = WTF.TrimIt(Cmp, Chr(34))
                    Pin2 = WTF.Aray(2)
                    If (Pin2.Split(WTF.Quote).Length - 1 <> 2) Then Call DBA.AddToET("PINBM", LineNo, True, "N", tl, Chr(34), Txt, "E")

                    ' ")" is trimmed before the quotes, so '"1")' becomes '"1"' and then 1.
                    Pin2 = WTF.TrimIt(Pin2, ")")
                    Pin2 = WTF.TrimIt(Pin2, Chr(34))        'trim the both the ) at the end and the quatations
                    Call DBA.AddNet(NetName, Cmp, Pin2, LineNo, NetLine, tl, NetLine2, Changes, Txt)
                    Changes = False
                    GotNode = True
                    MultipleNodeNets = MultipleNodeNets + 1
                End If
            End If
        Loop
        ' The final net is checked here because no later (NET line triggers the check.
        If (MultipleNodeNets = 1) Then Call DBA.AddToET("SNN", NetLine, True, "N", NetLine2, "", Txt, "I")
        If (GotNode = False) Then Call DBA.AddEmptyNet(NetName, NetLine, NetLine2, Txt)
        NetErrors = NetErrors & Txt
        Return (WTF.ToBool(Txt))
    End Function
End Class

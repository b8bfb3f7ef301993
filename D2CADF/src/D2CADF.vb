''' <summary>
''' Writes and reads a brace-delimited wire list: a "$CCF{" header line, a DEFINITION block that
''' lists component references under package names, and a NET block that lists component(pin) pairs
''' under net names. SetDB and SetWTF must be called first, because every other method calls through
''' DBA and WTF. SaveWireList runs WriteComponents and then WriteNets on one StreamWriter, with a
''' single LineNo counter passed by reference, and then hands both section results to DBA.SaveEnd.
''' LoadWireList first has GetFileType scan the whole file and set the shared needs field. Only a
''' recognised file with no punctuation problems reaches ReadCCF, which hands the DEFINITION and NET
''' blocks to ReadComponents and ReadNets on the same reader.
''' </summary>
Public Class D2CADF
    Private WTF As WTFunctions.Functions
    Private DBA As DBArrays.DBArrays
    ''' <summary>
    ''' Holds the punctuation still required by the format. GetFileType resets it to this same set
    ''' and narrows it line by line through DBA.NeedsPunctuation, and LoadWireList rejects the file
    ''' if anything is left.
    ''' </summary>
    Private needs As String = "${}:,;:()"
    Function SetDB(DBX As DBArrays.DBArrays) As Boolean
        DBA = DBX
    End Function
    Function SetWTF(WTFX As WTFunctions.Functions) As Boolean
        WTF = WTFX
    End Function

    ''' <summary>
    ''' Opening the StreamWriter on filn creates the file or overwrites an existing one. Part and
    ''' net error text builds up in the ByRef strings and is passed to DBA.SaveEnd along with each
    ''' section's status.
    ''' </summary>
    Sub SaveWireList(filn As String, ByRef PartHdr As String, ByRef PartErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        Dim tl As String = ""
        Dim hdr As String = ""
        Dim PartsOK As Boolean = False
        Dim NetsOK As Boolean = False
        Dim LineNo As Integer = 1

        Dim obw As New System.IO.StreamWriter(filn)
        hdr = "$CCF{"
        ' LineNo is passed by reference, so the line numbers attached to error records run on from
        ' the DEFINITION block into the NET block.
        PartsOK = WriteComponents(obw, hdr, LineNo, PartErrors)
        tl = "  NET{"
        WTF.WriteLine(obw, LineNo, tl)
        ' DBA.DSO chooses whether nets are written from the sorted array or the unsorted one.
        If DBA.DSO Then
            NetsOK = WriteNets(obw, "CCF", LineNo, NetErrors, DBA.SortedNets)
        Else
            NetsOK = WriteNets(obw, "CCF", LineNo, NetErrors, DBA.Nets)
        End If
        ' This brace closes the whole file, because WriteNets already wrote the "  }" that closes
        ' the NET block.
        tl = "}"
        WTF.WriteLine(obw, LineNo, tl)
        obw.Close()
        obw.Dispose()
        DBA.SaveEnd(PartsOK, PartHdr, PartErrors, True, "", "", NetsOK, NetHdr, NetErrors, WireListFile, filn, True)
    End Sub
    ''' <summary>
    ''' Builds one output line per net and starts a new line whenever Net differs from the previous
    ''' entry, so entries of the same net must sit next to each other in ARAN. The loop stops one
    ''' short of UBound, which keeps the lookahead ARAN(i + 1) in range.
    ''' </summary>
    Private Function WriteNets(obw As System.IO.StreamWriter, FileType As String, ByRef LineNo As Integer, ByRef NetErrors As String, ByRef ARAN() As DBArrays.DBArrays.Net) As Boolean
        Dim Ncount As Integer = 0, tl As String = "", LastNm As String = "", NTest As Boolean = True, AddCmma As String = "", PinRef As String = "", EndErr As String = "", OK As Boolean = False
        For i As Integer = 0 To UBound(ARAN) - 1
            PinRef = DBA.GetPin(i, ARAN)
            If ARAN(i).Net <> LastNm Then
                ' NTest is True only before the first net, so no empty line is flushed at the
                ' start.
                If NTest = False Then
                    If WTF.RightStr(tl, 1) = "," Then
                        tl = WTF.LeftStr(tl, Len(tl) - 1)
                    End If
                    If tl <> "" Then
                        tl = WTF.TrimItRight(tl, ",") & ";"
                        If tl <> "" Then WTF.WriteLine(obw, LineNo, tl)
                    End If
                Else
                    NTest = False
                End If
                LastNm = ARAN(i).Net
                OK = False
                ' For an empty net with DBA.DDEN set, tl is cleared and the net is left out.
                ' Otherwise the net is recorded with "EN" and later flushed as "    Name:;" once
                ' TrimItRight and ";" are applied. Continue For keeps this entry's component out
                ' of the line.
                If DBA.IsEmptyNet(ARAN(i).Component, PinRef, i, ARAN) Then
                    If DBA.DDEN Then
                        tl = ""
                    Else
                        OK = True
                        DBA.AddToET("EN", LineNo, True, "N", tl, LastNm, EndErr, "I")
                        tl = "    " & LastNm & ":"
                    End If
                    Continue For
                Else
                    tl = "    " & LastNm & ":"
                    Ncount = 0
                End If
            End If
            ' A component U1 with pin 3 appends "U1(3)," to the line.
            tl = tl + ARAN(i).Component & "(" + PinRef & "),"
            DBA.ChkOutVal("C", ARAN(i).Component, LineNo, True, "N", tl, EndErr)
            DBA.ChkOutVal("PIN", PinRef, LineNo, True, "N", tl, EndErr)
            Ncount += 1
            ' After six pairs, the line is written with its trailing comma when the next entry
            ' belongs to the same net, and the line that follows starts with nine spaces. For
            ' example, eight pins on net N1 give "    N1:" plus six pairs ending in ",", then an
            ' indented line with two pairs ending in ";".
            If Ncount = 6 And LastNm = ARAN(i + 1).Net Then
                WTF.WriteLine(obw, LineNo, tl)
                tl = "         "
                Ncount = 0
            End If
        Next
        ' Flushes the last net, which no net change ever triggers.
        If tl <> "" Then
            tl = WTF.TrimItRight(tl, ",") & ";"
            WTF.WriteLine(obw, LineNo, tl)
        End If
        tl = "  }"
        WTF.WriteLine(obw, LineNo, tl)
        NetErrors = NetErrors & EndErr
        ' The section status is WTF.ToBool applied to the error text gathered through ChkOutVal
        ' and AddToET.
        Return WTF.ToBool(EndErr)
    End Function
    ''' <summary>
    ''' Starts a group line "    PKG:" whenever either Package or CompType changes between
    ''' neighbouring SortedParts. The "-----" starting values make the first part open a group.
    ''' </summary>
    Private Function WriteComponents(obw As System.IO.StreamWriter, hdr As String, ByRef LineNo As Integer, ByRef PartErrors As String) As Boolean
        Dim tl As String = "", LastPkg As String = "-----", LastComType As String = "-----", pcount As Integer = 0, EndErr As String = "", PackNam As String = ""
        WTF.WriteLine(obw, LineNo, hdr)
        tl = "  DEFINITION{"
        WTF.WriteLine(obw, LineNo, tl)
        tl = ""
        For i As Integer = 0 To UBound(DBA.SortedParts) - 1
            ' A blank package is written with the default from DBA.GetDefault, but grouping still
            ' compares the raw Package value, so blank-package parts group together.
            If DBA.SortedParts(i).Package = "" Then
                PackNam = DBA.GetDefault("D2CAD", "Pkg")
            Else
                PackNam = DBA.SortedParts(i).Package
            End If
            If LastPkg <> DBA.SortedParts(i).Package Or LastComType <> DBA.SortedParts(i).CompType Then
                LastPkg = DBA.SortedParts(i).Package
                LastComType = DBA.SortedParts(i).CompType
                pcount = 0
                If tl <> "" Then
                    If WTF.RightStr(tl, 1) = "," Then tl = WTF.LeftStr(tl, Len(tl) - 1)
                    tl = WTF.TrimItRight(tl, ",") & ";"
                    WTF.WriteLine(obw, LineNo, tl)
                End If
                tl = "    " & PackNam & ":"
                ' ChkOutVal receives both the raw package and the name actually written.
                DBA.ChkOutVal("PKG", DBA.SortedParts(i).Package, PackNam, LineNo, True, "C", tl, EndErr)
            End If

            tl = tl + DBA.SortedParts(i).Component & ","
            DBA.ChkOutVal("C", DBA.SortedParts(i).Component, LineNo, True, "C", tl, EndErr)
            pcount += 1
            ' After seven references the line is written and continued on an eight-space line, but
            ' only if the next part stays in the same Package and CompType group. Otherwise the
            ' group change closes the line with ";".
            If pcount = 7 Then
                If DBA.SortedParts(i + 1).Package = DBA.SortedParts(i).Package And DBA.SortedParts(i + 1).CompType = DBA.SortedParts(i).CompType Then
                    WTF.WriteLine(obw, LineNo, tl)
                    tl = Space(8)
                    pcount = 0
                End If
            End If
        Next
        If tl <> "" Then
            If WTF.RightStr(tl, 1) = "," Then tl = WTF.LeftStr(tl, Len(tl) - 1)
            tl = WTF.TrimItRight(tl, ",") & ";"
            WTF.WriteLine(obw, LineNo, tl)
        End If
        tl = "  }"
        WTF.WriteLine(obw, LineNo, tl)
        PartErrors = PartErrors & EndErr
        Return WTF.ToBool(EndErr)
    End Function

    ''' <summary>
    ''' If the file does not exist, the method returns without calling LoadEnd, and every ByRef
    ''' argument is left unchanged.
    ''' </summary>
    Sub LoadWireList(filn As String, ByRef Header As String, ByRef HeaderErrors As String, ByRef PartHdr As String, ByRef PartErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef EndHdr As String, ByRef EndErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        If Not System.IO.File.Exists(filn) Then Exit Sub
        Dim ImpOk As Boolean = False, tl As String = "", ImpError As Integer = 0, PunctuationErr As Integer = 0, LineNo As Integer = 0, HeaderSectionOK As Boolean = False
        Dim NodeSectionOK As Boolean = False, EndSectionOK As Boolean = False, PartSectionOK As Boolean = False, EndHdrStart As Integer = 0

        ' GetFileType opens a reader of its own, so obr still sits at the start of the file when
        ' ReadCCF uses it.
        Dim obr As New System.IO.StreamReader(filn)
        Dim FType As String = GetFileType(filn, LineNo)
        ' A file is rejected when GetFileType does not return a type or when any required
        ' punctuation was never seen. A stray-punctuation error is checked only after those two
        ' tests pass.
        If FType = "" Or needs <> "" Then
            DBA.AddToET("IFF", 0, True, "F", "", "", HeaderErrors, "C")
            If needs <> "" Then DBA.AddToET("IFFN", LineNo, True, "F", tl, needs, HeaderErrors, "C")
        ElseIf DBA.PunctuationErr <> "" Then
            DBA.AddToET("IFFP", LineNo, True, "F", tl, DBA.PunctuationErr, HeaderErrors, "C")
        Else
            ' GetFileType moved LineNo through its ByRef ln, so the count is reset before the real
            ' parse.
            LineNo = 0
            ReadCCF(filn, obr, HeaderErrors, HeaderSectionOK, PartErrors, PartSectionOK, NetErrors, NodeSectionOK, EndErrors, EndSectionOK, LineNo, EndHdrStart, tl)
        End If
        obr.Close()
        obr.Dispose()
        ' LoadEnd runs for every existing file, including rejected ones, and the section flags
        ' stay False when ReadCCF was skipped.
        DBA.LoadEnd(HeaderSectionOK, Header, HeaderErrors, PartSectionOK, PartHdr, PartErrors, True, "", "", NodeSectionOK, NetHdr, NetErrors, EndSectionOK, EndHdr, EndErrors, EndHdrStart, "()", 0, "", WireListFile, filn, True)
    End Sub
    ''' <summary>
    ''' Reads every non-empty line in upper case and sets flags for the characters it contains.
    ''' "Standard" is returned only if one line is exactly "$CCF{", colon, brace, comma and
    ''' semicolon all occur somewhere, and no quote or dash appears anywhere.
    ''' </summary>
    Function GetFileType(filn As String, ByRef ln As Integer) As String
        Dim ret As String = "", chk As String = "", Header As Boolean = False, Parts As Boolean = False, Nets As Boolean = False, Seperator As Boolean = False, Terminator As Boolean = False, Quote As Boolean = False, Dash As Boolean = False, ErrorFound As Boolean = False, IsStandard As Boolean = False, punctpos As Integer = 0, punctRecError As String = ""
        Dim obr As New System.IO.StreamReader(filn)
        needs = "${}:,;:()"
        Do While obr.Peek <> -1
            chk = UCase(WTF.ReadLine(obr, ln, False, False))
            If chk = "" Then
            Else
                If chk = "$CCF{" Then IsStandard = True
                If InStr(chk, ":") > 0 Then Parts = True
                If InStr(chk, "{") > 0 Then Header = True
                If InStr(chk, ",") > 0 Then Nets = True
                If InStr(chk, ";") > 0 Then Terminator = True
                If InStr(chk, """") > 0 Then Quote = True
                ' Any dash in the file makes the file unrecognised, including one inside a name
                ' such as R-1.
                If InStr(chk, "-") > 0 Then Dash = True
                ' Only the first line with one of these marks is recorded. Its text is put back
                ' into DBA.PunctuationErr at the end so that the message matches ln.
                If punctpos = 0 And DBA.HasPuncuation(chk, "[""'=#*|!^") Then
                    punctpos = ln
                    punctRecError = DBA.PunctuationErr
                End If
                needs = DBA.NeedsPunctuation(chk, needs)
            End If
        Loop
        'Combo 1 - Standard accounting for blank lines. 
        If IsStandard And Not Dash And Parts And Header And Not Quote And Nets And Terminator Then
            ret = "Standard"
        End If
        ' When no such mark was found, ln holds the number of lines read.
        If punctpos <> 0 Then
            ln = punctpos
            DBA.PunctuationErr = punctRecError
        End If
        obr.Close()
        obr.Dispose()
        Return ret
    End Function
    ''' <summary>
    ''' Pcount, which the caller calls EndHdrStart, tracks brace depth through WTF.UpdateCount
    ''' across this loop and both section readers. The function returns True in every case.
    ''' </summary>
    Private Function ReadCCF(filn As String, obr As System.IO.StreamReader, ByRef HeaderErrors As String, ByRef HeaderSectionOK As Boolean, ByRef PartErrors As String, ByRef PartSectionOK As Boolean, ByRef NodeErrors As String, ByRef NodeSectionOK As Boolean, ByRef EndErrors As String, ByRef EndSectionOK As Boolean, ByRef LineNo As Integer, ByRef Pcount As Integer, ByRef tl As String) As Boolean
        Dim cpcount As Integer = Pcount
        Do While obr.Peek <> -1
            tl = WTF.ReadLine(obr, LineNo, True, False)
            Pcount = WTF.UpdateCount(tl, Pcount, "{", "}")
            If tl = "" Then
            Else
                If UCase(tl) = "$CCF{" Or UCase(tl) = "$ECF{" Then
                    HeaderSectionOK = True
                End If
                If Trim(UCase(tl)) = "DEFINITION{" Then
                    ' ReadComponents can stop on a "NET{" line and leave it in tl. The next test
                    ' is a separate If rather than ElseIf, so that same line opens the NET block
                    ' at once.
                    PartSectionOK = ReadComponents(obr, PartErrors, LineNo, Pcount, tl)
                End If
                If Trim(UCase(tl)) = "NET{" Then
                    NodeSectionOK = ReadNets(obr, NodeErrors, LineNo, Pcount, tl)
                End If
            End If
        Loop
        Dim EndtlTest As Integer = Pcount
        ' The end is accepted only if the last line read is "}" and the brace depth is back at its
        ' starting value.
        If tl = "}" And EndtlTest - cpcount = 0 Then
            EndSectionOK = True
        Else
            EndSectionOK = False
            DBA.AddToET("EOFM", LineNo, True, "E", tl, "}", EndErrors, "E")
        End If
        Return True
    End Function
    ''' <summary>
    ''' Parses net lines of the form "Name:comp(pin),comp(pin)" that end in "," or ";". A line
    ''' without a colon is taken as a continuation of the current net.
    ''' </summary>
    Private Function ReadNets(obr As System.IO.StreamReader, ByRef NetErrors As String, ByRef LineNo As Integer, ByRef PCount As Integer, ByRef tl As String) As Boolean
        Dim NetSectionOK As Boolean = False, CCount As Integer, dollarPos As Integer, pos1 As Integer, pos2 As Integer, tempcomppin As String, tmpComp As String = "", tmpPin As String = "", NetError As String = ""
        Dim lastline As String = "", tmpline As String = "", ComponentName As String = "", Commaflag As Boolean = False, Seperator As String = "", SplitCount As Integer = 0, CompPin() As String, PinNo As String = ""
        Dim EndErr As String, LinePos As String = "", LineRef As Integer = 0, TrailingCom As Boolean = False, PosedNodeName As String = ""
        Dim NameCount As Integer = 0
        Do While obr.Peek <> -1
            tl = WTF.ReadLine(obr, LineNo, True, False)
            lastline = tl
            PCount = WTF.UpdateCount(tl, PCount, "{", "}")
            ' Blank lines are skipped, and so are lines whose first non-space character is "*".
            If tl = "" Then
            ElseIf WTF.LeftStr(Trim(tl), 1) = "*" Then
            Else
                If WTF.RightStr(Trim(tl), 1) = ";" Then
                    tl = WTF.LeftStr(Trim(tl), Len(Trim(tl)) - 1)
                End If
                If WTF.LeftStr(Trim(tl), 1) = "}" Then
                    Exit Do
                End If
                ' The separator check uses the raw line before any trimming, so a line must end in
                ' ";" or ",".
                Seperator = WTF.RightStr(lastline, 1)
                If Seperator <> ";" And Seperator <> "," Then
                    DBA.AddToET("BLFMM", LineNo, True, "N", lastline, "; or ,", NetError, "E")
                End If
                dollarPos = InStr(tl, ":")
                ' When a new net starts and the previous net got exactly one pair, "SNN" is
                ' recorded against the line where that previous net was named.
                If dollarPos > 0 Then
                    If NameCount = 1 Then
                        DBA.AddToET("SNN", LineRef, True, "N", PosedNodeName, "", NetError, "I")
                    End If
                    ' GetSplitVals puts the text before ":" into ComponentName, which here holds
                    ' the net name, and leaves the pairs in tl.
                    WTF.GetSplitVals(tl, ComponentName, tl, ":")
                    PosedNodeName = tl
                    LineRef = LineNo
                    ' TrailingCom is True only for the first pair given to AddNet after a net
                    ' name.
                    TrailingCom = True
                    NameCount = 0
                ElseIf Commaflag = False Then
                    DBA.AddToET("NETMM", LineNo, True, "N", tl, ":", NetError, "E")
                End If
                If WTF.RightStr(tl, 1) = "," Then
                    Commaflag = True
                Else
                    Commaflag = False
                End If
                tl = WTF.TrimItRight(tl, ";")
                tl = WTF.TrimItRight(tl, ",")

                ' SplitString fills WTF.Aray. Zero pieces, as in "N1:;", are stored as an empty
                ' net.
                SplitCount = WTF.SplitString(tl, ",")
                If SplitCount = 0 Then
                    DBA.AddEmptyNet(ComponentName, LineNo, tl, NetError)
                Else
                    For j As Integer = 0 To SplitCount - 1
                        ' Each piece must contain "(" and end with ")". "U1(3)" splits into
                        ' tmpComp "U1" and LinePos "3".
                        If Not WTF.GetSplitVals(WTF.Aray(j), tmpComp, LinePos, "(") Then
                            DBA.AddToET("PINBM", LineNo, True, "N", WTF.Aray(j), "(", NetError, "E")
                        End If
                        If WTF.RightStr(WTF.Aray(j), 1) <> ")" Then
                            DBA.AddToET("PINBM", LineNo, True, "N", WTF.Aray(j), ")", NetError, "E")
                        End If
                        ' The split is repeated whether or not the checks failed, so AddNet runs
                        ' even for malformed pieces.
                        WTF.GetSplitVals(WTF.Aray(j), tmpComp, LinePos, "(")
                        LinePos = WTF.TrimIt(LinePos, ")")
                        DBA.AddNet(ComponentName, tmpComp, LinePos, LineNo, LineRef, WTF.Aray(j), PosedNodeName, TrailingCom, NetError)
                        TrailingCom = False
                        NameCount += 1
                    Next
                End If
            End If
        Loop
        ' Checks the last net, since no later net name will trigger the single-pair test for it.
        If NameCount = 1 Then
            DBA.AddToET("SNN", LineRef, True, "N", PosedNodeName, "", NetError, "I")
        End If
        NetErrors = NetErrors & NetError
        Return WTF.ToBool(NetError)
    End Function
    ''' <summary>
    ''' Package keeps its value across lines, so a continuation line without a colon reuses it.
    ''' "SO8:U1,U2," followed by "U3;" puts U3 under SO8. A line that comes before any package is
    ''' recorded as "PRTNM".
    ''' </summary>
    Private Function ReadComponents(obr As System.IO.StreamReader, ByRef PartErrors As String, ByRef LineNo As Integer, ByRef PCount As Integer, ByRef tl As String) As Boolean
        Dim PartSectionOK As Boolean = False, Refdes As String = "", Package As String = "", temppinnos As String = "", dollarpos As Integer = 0, n As Integer = 0, partError As String = ""
        Dim SectionClosed As Boolean = False
        Do While obr.Peek <> -1
            tl = WTF.ReadLine(obr, LineNo, True, False)
            PCount = WTF.UpdateCount(tl, PCount, "{", "}")
            If tl = "" Then

            ElseIf WTF.LeftStr(tl, 1) = "*" Then
            ElseIf WTF.LeftStr(tl, 1) = "}" Then
                SectionClosed = True
                Exit Do
            ElseIf tl = "NET{" Then
                SectionClosed = True
                Exit Do
            Else
                dollarpos = InStr(tl, ":")
                If WTF.RightStr(tl, 1) = ";" Or WTF.RightStr(tl, 1) = "," Then
                    tl = WTF.LeftStr(tl, Len(tl) - 1)
                End If
                If dollarpos > 0 Then
                    Package = WTF.LeftStr(tl, dollarpos - 1)
                    Refdes = WTF.RightStr(tl, Len(tl) - dollarpos)
                Else
                    Refdes = tl
                End If
                If Package = "" Then
                    DBA.AddToET("PRTNM", LineNo, True, "C", tl, "", partError, "C")
                Else
                    n = WTF.SplitString(Refdes, ",", False, True, WTF.Aray)
                    For i As Integer = 0 To n - 1
                        Refdes = WTF.Aray(i)
                        DBA.AddComponent(Refdes, False, "", True, Package, False, "", False, "", LineNo, tl, True, partError)
                    Next
                End If
            End If
        Loop
        ' Reaching the end of the file before "}" or "NET{" records "EOFE".
        If Not SectionClosed Then
            DBA.AddToET("EOFE", LineNo, True, "C", tl, "", partError, "C")
        End If
        PartErrors = PartErrors & partError
        Return WTF.ToBool(partError)
    End Function
End Class

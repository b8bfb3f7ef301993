' Reads and writes a netlist text format made of a header line starting with ZENITPCB, a *Parts*
' section of semicolon-separated part lines, a *Nets* section of Signal lines each followed by
' space-separated component.pin lists, and an *end* marker. SetDB and SetWTF must be called first,
' because every other method goes through DBA and WTF. Saving writes the part and net arrays and
' collects error text. Loading first runs GetFileType over the whole file to check its structure
' and punctuation, then reads it section by section and hands parts and nets to DBA. The results
' go to DBA.SaveEnd or DBA.LoadEnd.
Imports System.IO
Imports WTFunctions
Imports DBArrays

Public Class ZenitPCBF

    Private WTF As Functions
    Private DBA As DBArrays.DBArrays
    ''' <summary>
    ''' GetFileType resets this to the full set and strips away each character it finds. Anything
    ''' still left afterwards is a required character that never appeared, and LoadWireList treats
    ''' that as an invalid file.
    ''' </summary>
    Private needs As String = "*;:." 'these characters will be looked for in an input line
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Must be called before saving or loading; every other method reads DBA.
    ''' </summary>
    Public Function SetDB(ByVal DBX As DBArrays.DBArrays) As Boolean
        DBA = DBX
    End Function

    Public Function SetWTF(ByVal WTFX As Functions) As Boolean
        WTF = WTFX
    End Function
    ''' <summary>
    ''' The same line counter is passed to every writer, so error entries can refer to lines of the
    ''' output file.
    ''' </summary>
    Public Sub SaveWireList(ByVal filn As String, ByRef PartHdr As String, ByRef PartErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        Dim ln As Integer
        Dim pe As Boolean
        Dim obw As StreamWriter
        Dim PartOK As Boolean

        Dim tl As String = ""
        PartOK = False
        pe = False

        ln = 1
        obw = New StreamWriter(filn)

        tl = "ZENITPCB V1.0 NETLIST"
        WTF.WriteLine(obw, ln, tl)

        ' DSO selects the sorted arrays. WriteComponents checks DSO again to decide where each
        ' part name comes from.
        If DBA.DSO = True Then
            PartOK = WriteComponents(obw, ln, PartErrors, DBA.SortedParts)
            pe = WriteNets(obw, ln, NetErrors, DBA.SortedNets)
        Else
            PartOK = WriteComponents(obw, ln, PartErrors, DBA.Parts)
            pe = WriteNets(obw, ln, NetErrors, DBA.Nets)
        End If
        tl = "*end*"
        ' Write rather than WriteLine, so no line break is added after the end marker.
        obw.Write(tl)
        obw.Close()
        obw.Dispose()

        DBA.SaveEnd(PartOK, PartHdr, PartErrors, True, "", "", pe, NetHdr, NetErrors, WireListFile, filn, True)
    End Sub
    ''' <summary>
    ''' ARAN must be grouped by Net, since a change of Net from the previous entry is what starts a
    ''' new Signal line. The loop stops at UBound - 1, which keeps the lookahead ARAN(NODEX + 1)
    ''' below within bounds.
    ''' </summary>
    Private Function WriteNets(ByVal obw As StreamWriter, ByRef LineNo As Integer, ByRef NetErrors As String, ByRef ARAN() As DBArrays.DBArrays.Net) As Boolean
        Dim NODEX As Integer
        Dim ERR As Boolean
        Dim x As String
        Dim inherit As Boolean

        Dim tl As String = ""
        Dim net As String = ""
        Dim NODECNT As Integer = 0
        x = ""
        Dim pn As String = ""
        ERR = False
        inherit = True

        tl = "*Nets*"
        WTF.WriteLine(obw, LineNo, tl)

        tl = ""
        NODECNT = 0

        For NODEX = 0 To UBound(ARAN) - 1
            Dim ND As Integer = NODEX
            pn = DBA.GetPin(NODEX, ARAN)
            If ARAN(ND).Net <> net Then
                net = ARAN(ND).Net
                ' An empty net is skipped entirely when DDEN is set. Otherwise its Signal line is
                ' still written and the entry is flagged as an error.
                If DBA.IsEmptyNet(ARAN(ND).Component, pn, NODEX, ARAN) = True Then
                    If DBA.DDEN = True Then
                        Continue For
                    Else
                        ERR = True
                    End If
                End If
                ' Flushes the pins still pending for the previous signal before the new Signal
                ' line is written.
                If tl <> "" Then
                    WTF.WriteLine(obw, LineNo, Trim(tl))
                End If
                ' For net GND this gives "Signal:GND;class:DEFAULT;maxcurr:0.00;", with three
                ' semicolons and three colons, which is what GetFileType and ReadNets expect.
                tl = "Signal:" & ARAN(ND).Net & ";" & "class:DEFAULT;maxcurr:0.00;"
                WTF.WriteLine(obw, LineNo, tl)
                tl = ""
                NODECNT = 0
            End If
            ' The flagged entry is logged against LineNo - 1, the Signal line just written, and is
            ' not output as a pin. ERR is reset, so only this entry is affected.
            If ERR = True Then
                ERR = False
                DBA.AddToET("EN", LineNo - 1, True, "N", "", net, x, "I")
            Else
                tl = tl & ARAN(ND).Component & "." & pn & " "
                DBA.CheckCP(ARAN(ND).Component, pn, NODEX, LineNo, tl, x, ARAN)
                NODECNT += 1
                ' Pins wrap at five per line, but only when the next entry is in the same net. For
                ' example, seven pins give a line of five and then a line of two. If the fifth pin
                ' ends the net, tl stays pending and is flushed when the next signal starts or
                ' after the loop.
                If NODECNT = 5 Then
                    If ARAN(NODEX + 1).Net = net Then
                        WTF.WriteLine(obw, LineNo, tl)
                        tl = ""
                        NODECNT = 0
                    End If
                End If
            End If
        Next

        ' Writes the pins of the last net, which no later Signal line would flush.
        If tl <> "" Then
            WTF.WriteLine(obw, LineNo, tl)
        End If
        NetErrors = NetErrors & x
        Return WTF.ToBool(x)
    End Function

    ''' <summary>
    ''' Each part line has the form Component;Part;Value;;field;. Its five semicolons are exactly
    ''' the count ReadComponents and GetFileType check for.
    ''' </summary>
    Private Function WriteComponents(ByVal obw As StreamWriter, ByRef LineNo As Integer, ByRef PartErrors As String, ByRef ARAP() As DBArrays.DBArrays.Part) As Boolean
        Dim NODEX As Integer
        Dim pins As String
        Dim DEFPART, p As String

        Dim tl As String = ""
        pins = ""
        Dim cm As String = ""
        p = ""
        DEFPART = ""

        tl = "*Parts*"

        WTF.WriteLine(obw, LineNo, tl)

        For NODEX = 0 To UBound(ARAP) - 1
            Dim ND As Integer = NODEX
            ' In unsorted mode the lookup through DBA is expected to leave the part name in
            ' DBA.XPart, which is read below.
            If DBA.DSO = True Then
                DBA.XPart = ARAP(ND).Part
            Else
                DBA.GetXrefFromEDWin(ARAP(ND).XRefID, ARAP(ND).Value, ARAP(ND).CompType)
            End If
            ' The comparison ignores case. Type R or C gets 0.01 in the fifth field and everything
            ' else gets 0.000.
            If UCase(ARAP(ND).CompType) = "R" Or UCase(ARAP(ND).CompType) = "C" Then
                pins = "0.01"
            Else
                pins = "0.000"
            End If
            ' A blank part name or value is replaced by the ZenitPCB default, so no field is left
            ' empty.
            If DBA.XPart = "" Then
                p = DBA.GetDefault("ZenitPCB", "Part")
            Else
                p = DBA.XPart
            End If
            If ARAP(ND).Value = "" Then
                DEFPART = DBA.GetDefault("ZenitPCB", "Val")
            Else
                DEFPART = ARAP(ND).Value
            End If
            tl = ARAP(ND).Component & ";" & p & ";" & DEFPART & ";;" & pins & ";"
            ' Both checks run on the finished line before it is written. Their findings collect in
            ' cm, which becomes this section's error text.
            DBA.ChkOutVal("C", ARAP(ND).Component, LineNo, True, "N", tl, cm)
            DBA.ChkOutVal("PRT", DBA.XPart, p, LineNo, True, "N", tl, cm)
            WTF.WriteLine(obw, LineNo, tl)
        Next
        PartErrors = PartErrors & cm
        Return WTF.ToBool(cm)
    End Function

    ''' <summary>
    ''' A missing file returns at once without calling LoadEnd. In every other case, including early
    ''' failures, the reader is closed and LoadEnd is called.
    ''' </summary>
    Public Sub LoadWireList(ByVal filn As String, ByRef Header As String, ByRef HeaderErrors As String, ByRef PartHdr As String, ByRef PartErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef EndHdr As String, ByRef EndErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        Dim ERR As Boolean
        Dim tl As String = ""
        Dim tp As String
        Dim hln As Integer = 0
        Dim ln As Integer = 0
        Dim hok As Boolean = False
        Dim pok As Boolean = False
        Dim nok As Boolean = False
        Dim eok As Boolean = False
        Dim ibr As StreamReader

        If Not File.Exists(filn) Then
            Exit Sub
        End If
        ERR = False

        ibr = New StreamReader(filn)
        ' GetFileType must run first: it sets needs and DBA.PunctuationErr, and it leaves in ln
        ' the line of the first bad punctuation.
        tp = GetFileType(filn, ln)

        ' On failure, the jump to EndIt leaves every section flag False when LoadEnd receives
        ' them.
        If tp = "" Or needs <> "" Then
            DBA.AddToET("IFF", 0, True, "F", "", "", HeaderErrors, "C")
            If needs <> "" Then
                'needs holds the characters that were not found
                DBA.AddToET("IFFN", ln, True, "F", tl, needs, HeaderErrors, "C")
            End If
            GoTo EndIt
        End If

        If DBA.PunctuationErr <> "" Then
            DBA.AddToET("IFFP", ln, True, "F", tl, DBA.PunctuationErr, HeaderErrors, "C")
            GoTo EndIt
        End If

        ' ln is reset because GetFileType advanced it while scanning the same file with its own
        ' reader.
        ln = 0
        While ibr.Peek() <> -1
            tl = WTF.ReadLine(ibr, ln, True, False)
            If tl = "" Then
                Continue While
            End If
            ' The header counts only when ZENITPCB appears at the very start of the line (InStr
            ' returns 1).
            hln = InStr(UCase(tl), "ZENITPCB")
            If hln = 1 Then
                hok = True
                Continue While
            End If
            ' ReadComponents stops on *NETS* or *END* and leaves that line in tl. The checks below
            ' therefore see it in the same pass, so *Nets* after the parts goes straight into
            ' ReadNets, and an *end* reached by either reader sets eok.
            If UCase(tl) = "*PARTS*" Then
                pok = ReadComponents(ibr, PartErrors, ln, tl)
            End If
            If UCase(tl) = "*NETS*" Then
                nok = ReadNets(ibr, NetErrors, ln, tl)
            End If
            If UCase(tl) = "*END*" Then
                eok = True
            End If
        End While
        If eok = False Then
            DBA.AddToET("EOFM", ln, True, "E", tl, "*end*", EndErrors, "E")
        End If
EndIt:
        ibr.Close()
        ibr.Dispose()

        DBA.LoadEnd(hok, Header, HeaderErrors, pok, PartHdr, PartErrors, True, "", "", nok, NetHdr, NetErrors, eok, EndHdr, EndErrors, 0, "", 0, "", WireListFile, filn, True)

    End Sub
    ''' <summary>
    ''' Scans the whole file in upper case. It returns "Standard" only if *PARTS* appears, a
    ''' five-field part line ending in ";" follows it before *NETS*, *NETS* appears, a
    ''' Signal/class/maxcurr line follows it, and *END* appears; otherwise it returns "". ln ends at
    ''' the last line read, or at the first bad-punctuation line.
    ''' </summary>
    Public Function GetFileType(ByVal filn As String, ByRef ln As Integer) As String
        Dim tp As String = ""
        Dim tl As String = ""
        Dim cnt As Integer
        Dim hp, np, ep As Boolean
        Dim hn, en As Boolean
        Dim ibr As StreamReader
        Dim ZPCBerr As String = ""
        hn = False
        hp = False : np = False
        en = False
        ep = False
        Dim ln1 As Integer = 0
        cnt = 0
        needs = "*;:."
        ibr = New StreamReader(filn)
        While ibr.Peek() <> -1
            tl = UCase(WTF.ReadLine(ibr, ln, False, False))
            If tl = "" Then
                Continue While
            End If
            ln1 = WTF.SplitString(tl, ";")
            If tl = "*PARTS*" Then
                hp = True
            End If
            If hp = True And np = False And hn = False Then
                If ln1 = 5 And WTF.RightStr(tl, 1) = ";" Then
                    hn = True
                End If
            End If
            If tl = "*NETS*" Then
                np = True
            End If
            If np = True And ep = False Then
                If ln1 = 3 And tl.Contains("SIGNAL:") And tl.Contains("CLASS:") And tl.Contains("MAXCURR:") And WTF.RightStr(tl, 1) = ";" Then 'signal name;class;maxcurr;
                    ep = True
                End If
            End If
            If tl = "*END*" Then
                en = True
            End If
            'keep first bad punctuation
            If cnt = 0 And DBA.HasPuncuation(tl, "({""'=,#|!^") = True Then
                ' The error text is saved here because later HasPuncuation calls can overwrite
                ' DBA.PunctuationErr. It is restored after the scan.
                cnt = ln
                ZPCBerr = DBA.PunctuationErr
            End If
            'the stuff left over after stripping
            needs = DBA.NeedsPunctuation(tl, needs)
        End While
        If hp = True And hn = True And np = True And ep = True And en = True Then
            tp = "Standard"
        End If
        If cnt <> 0 Then
            ln = cnt
            DBA.PunctuationErr = ZPCBerr
        End If
        ibr.Close()
        ibr.Dispose()
        Return tp
    End Function

    ''' <summary>
    ''' terr is False right after a Signal line and True once a pin line has been read. Meeting the
    ''' next Signal, *END* or end of file while it is still False records the previous net as empty.
    ''' gtz counts that signal's pins, and a count of exactly one is reported as SNN.
    ''' </summary>
    Private Function ReadNets(ByVal obr As StreamReader, ByRef NetErrors As String, ByRef LineNo As Integer, ByRef tl As String) As Boolean
        Dim terr As Boolean = True
        Dim nt As String = ""
        Dim scj As Boolean = False
        Dim cj As String = ""
        Dim cjx As Integer
        Dim tn As Integer
        Dim pse As String = ""
        Dim sn As Boolean = False
        Dim ERR As String = ""
        Dim spk As String = ""

        terr = True
        Dim gtz As Integer = 0
        Dim v As Integer = 0
        Dim pc As String = ""

        cjx = 0
        pse = ""
        While obr.Peek() <> -1
            tl = WTF.ReadLine(obr, LineNo, True, False)
            If tl = "" Then
                Continue While
            End If
            If UCase(tl) = "*END*" Then
                If terr = False Then
                    DBA.AddEmptyNet(nt, cjx, cj, ERR)
                End If
                GoTo REND
            End If
            If UCase(WTF.LeftStr(tl, 6)) = "SIGNAL" Then
                If terr = False Then
                    DBA.AddEmptyNet(nt, cjx, cj, ERR)
                End If
                ' Both counts must be three, matching the written form
                ' "Signal:GND;class:DEFAULT;maxcurr:0.00;". A count of zero gets an extra BLFMM
                ' entry naming the missing character.
                tn = tl.Split(WTF.SemiColon).Length - 1
                If tn = 0 Then
                    DBA.AddToET("BLFMM", LineNo, True, "N", tl, ";", ERR, "E")
                End If
                If tn <> 3 Then
                    DBA.AddToET("PCE", LineNo, True, "N", tl, "", ERR, "E")
                    v = WTF.RedimIt(WTF.Aray, 3)
                End If
                tn = tl.Split(WTF.Colon).Length - 1
                If tn = 0 Then
                    DBA.AddToET("BLFMM", LineNo, True, "N", tl, ":", ERR, "E")
                End If
                If tn <> 3 Then
                    DBA.AddToET("PCE", LineNo, True, "N", tl, "", ERR, "E")
                    v = WTF.RedimIt(WTF.Aray, 3)
                End If
                v = WTF.SplitString(tl, ";")
                nt = WTF.Aray(0)
                ' The first field is split at its colon, with the result written back into nt. A
                ' field without a colon is reported as NETMM.
                If Not WTF.GetSplitVals(nt, pse, nt, ":") Then
                    DBA.AddToET("NETMM", LineNo, True, "N", nt, ":", ERR, "E")
                End If
                ' Checks the previous signal before its saved line cj and line number cjx are
                ' overwritten.
                If gtz = 1 Then
                    DBA.AddToET("SNN", cjx, True, "N", cj, "", ERR, "I")
                End If
                cj = tl ' save the signal line
                cjx = LineNo
                terr = False
                gtz = 0
            Else

                ' Each space-separated token such as U1.3 is split at the dot into component and
                ' pin. A token without a dot is still passed to AddNet, after a CMM entry.
                v = WTF.SplitString(tl, " ")
                sn = True
                For y As Integer = 0 To v - 1
                    If Not WTF.GetSplitVals(WTF.Aray(y), pc, spk, ".") Then
                        DBA.AddToET("CMM", LineNo, True, "N", WTF.Aray(y), ".", ERR, "E")
                    End If

                    DBA.AddNet(nt, pc, spk, LineNo, cjx, WTF.Aray(y), cj, sn, ERR)
                    terr = True

                    gtz += 1
                Next
                If UCase(tl) = "*END*" Then
                    If terr = False Then
                        DBA.AddEmptyNet(nt, cjx, cj, ERR)
                    End If
                    GoTo REND
                End If
            End If
        End While
        ' Running out of lines without *END* records any pending empty net and then an EOFE error.
        If terr = False Then
            DBA.AddEmptyNet(nt, cjx, cj, ERR)
        End If
        DBA.AddToET("EOFE", LineNo, True, "N", tl, "", ERR, "E")
REND:
        ' Both the *END* exit and the end-of-file path reach here, so the last signal also gets
        ' the single-pin check.
        If gtz = 1 Then
            DBA.AddToET("SNN", cjx, True, "N", cj, "", ERR, "I")
        End If
        NetErrors = NetErrors & ERR
        Return WTF.ToBool(ERR)
    End Function

    ''' <summary>
    ''' Reads part lines until *NETS* or *END*, leaving that marker in tl for LoadWireList.
    ''' </summary>
    Private Function ReadComponents(ByVal obr As StreamReader, ByRef PartErrors As String, ByRef LineNo As Integer, ByRef tl As String) As Boolean
        Dim ERR As String = ""
        Dim tn As Integer
        Dim cmp As String = ""
        Dim val As String = ""
        Dim ptc As Integer
        Dim xp As String = ""

        tn = 0

        While obr.Peek() <> -1
            tl = WTF.ReadLine(obr, LineNo, True, False)
            If tl = "" Then
                Continue While
            End If
            If UCase(tl) = "*NETS*" Or UCase(tl) = "*END*" Then GoTo REND

            ' Exactly five semicolons are expected. Both zero and any other count give BLFMM.
            tn = tl.Split(WTF.SemiColon).Length - 1
            If tn = 0 Then
                DBA.AddToET("BLFMM", LineNo, True, "C", tl, ";", ERR, "E")
            ElseIf tn <> 5 Then
                DBA.AddToET("BLFMM", LineNo, True, "C", tl, ";", ERR, "E")
            End If
            ptc = WTF.SplitString(tl, ";")
            ' A short line is reported and Aray is padded to five entries, so reading indexes 0 to
            ' 2 below stays in range.
            If ptc < 5 Then
                DBA.AddToET("PCE", LineNo, True, "C", tl, "", ERR, "E")
                ptc = WTF.RedimIt(WTF.Aray, 5)
            End If
            cmp = WTF.Aray(0)
            val = WTF.Aray(1)
            xp = WTF.Aray(2)

            DBA.AddComponent(cmp, True, val, False, "", False, "", False, xp, LineNo, tl, True, ERR)
        End While
        ' The end of the file was reached with no section marker after the parts.
        DBA.AddToET("EOFE", LineNo, True, "C", tl, "", ERR, "C")
REND:
        PartErrors = PartErrors & ERR
        Return WTF.ToBool(ERR)
    End Function

End Class

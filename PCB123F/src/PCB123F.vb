' Reads and writes PCB123 V2 netlist text files against the component and net store held in DBA,
' using WTF for line I/O, string splitting and unit conversion. Saving writes a header, then one
' brace-delimited Comp line per part with padded columns and a converted position, then each net
' as a "{ Net 'name'" block of quoted Part.Pin nodes. Loading first scans the whole file with
' GetFileType to recognise the format and check its punctuation, then rereads it. ReadComponents
' consumes Comp lines until it meets a Net header, which it hands back through tl so ReadNets can
' start on that same line. SetDB and SetWTF must be called before any other member, because every
' method uses both objects, and error text gathered in local ETM strings is appended to the
' caller's error arguments.
Imports System.IO

Public Class PCB123F
Dim WTF As WTFunctions.Functions
Dim DBA As DBArrays.DBArrays
''' <summary>
''' Punctuation characters a valid file must contain; GetFileType resets it to all four and lets
''' DBA.NeedsPunctuation update it line by line, and LoadWireList rejects the file if anything is
''' left.
''' </summary>
Dim needs As String = "{}'."
Public Function SetDB(ByVal DBX As DBArrays.DBArrays) As Boolean
    DBA = DBX
End Function
Public Function SetWTF(ByVal WTFX As WTFunctions.Functions) As Boolean
    WTF = WTFX
End Function
''' <summary>
''' Output order is fixed: three header lines, all components, then all nets, on one writer whose
''' LineNo is threaded through both writers so error entries carry output line numbers.
''' </summary>
Public Sub SaveWireList(ByVal filn As String, ByRef PartHdr As String, ByRef PartErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
    Dim LineNo As Integer
    Dim Line As String = ""
    Dim PartOK As Boolean = False
    Dim NetOK As Boolean = False
    Dim obw As StreamWriter

    LineNo = 1
    obw = New StreamWriter(filn)

    Line = "PCB123 V2 Netlist for Design " & ProjectName
    WTF.WriteLine(obw, LineNo, Line)
    Line = "Generated on " & Format(Now, "MM/dd/yy")
    WTF.WriteLine(obw, LineNo, Line)
    Line = ""
    WTF.WriteLine(obw, LineNo, Line)
    ' DSO selects the sorted copies of the part and net arrays; otherwise the arrays are written
    ' in stored order.
    If DBA.DSO = True Then
        PartOK = WriteComponents(obw, LineNo, PartErrors, DBA.SortedParts)
        NetOK = WriteNets(obw, LineNo, NetErrors, DBA.SortedNets)
    Else
        PartOK = WriteComponents(obw, LineNo, PartErrors, DBA.Parts)
        NetOK = WriteNets(obw, LineNo, NetErrors, DBA.Nets)
    End If
    obw.Close()
    obw.Dispose()
    ' The writer is closed before SaveEnd receives the two section results and the accumulated
    ' error text.
    DBA.SaveEnd(PartOK, PartHdr, PartErrors, True, "", "", NetOK, NetHdr, NetErrors, WireListFile, filn, True)
End Sub
''' <summary>
''' Groups consecutive entries with the same Net value into one brace block, so entries of a net
''' must be adjacent in ARAN or the net is written as several blocks.
''' </summary>
Private Function WriteNets(ByVal obw As StreamWriter, ByRef LineNo As Integer, ByRef NetErrors As String, ByRef ARAN() As DBArrays.DBArrays.Net) As Boolean
    Dim Line As String = ""
    Dim CurNet As String = ""
    Dim Start As Boolean = True
    Dim CurPin As String = ""
    Dim Numpins As Integer
    Dim CompName As String = ""
    Dim ETM As String = ""
    Dim ECP As Boolean = False

    Numpins = 0

    ' Stops one before UBound, so the last element is never written; this also keeps ARAN(idx + 1)
    ' below inside the array.
    For idx As Integer = 0 To UBound(ARAN) - 1
        CurPin = DBA.GetPin(idx, ARAN)
        If ARAN(idx).Net = CurNet Then
        Else
            ' An empty net is dropped entirely when DDEN is set; CurNet is not updated, so each
            ' further entry of that net is tested again and also skipped.
            If DBA.IsEmptyNet(ARAN(idx).Component, CurPin, idx, ARAN) Then
                If DBA.DDEN = True Then
                    Continue For
                Else
                    ECP = True
                End If
            End If
            ' Removes the trailing space left after the last quoted node before the pending line
            ' is flushed.
            Line = WTF.LeftStr(Line, Len(Line) - 1)
            If Trim(Line) = "" Then
            Else
                WTF.WriteLine(obw, LineNo, Line)
            End If
            ' The first block has no earlier block to close, so only later net changes write the
            ' closing brace.
            If Start = True Then
                Start = False
            Else
                Line = "}"
                WTF.WriteLine(obw, LineNo, Line)
            End If
            CurNet = ARAN(idx).Net
            Line = " "
            Numpins = 0
            Line = "{ Net '" & CurNet & "'"
            ' When empty nets are kept they are still written, but reported as an informational
            ' entry in ETM.
            If ECP = True Then
                DBA.AddToET("EN", LineNo, True, "N", "", ARAN(idx).Net, ETM, "I")
                ECP = False
            End If
            WTF.WriteLine(obw, LineNo, Line)
            Line = ""
        End If
        CompName = ARAN(idx).Component
        ' An entry with no component can open a net block but adds no node to it.
        If CompName = "" Then
            Continue For
        End If
        Line = Line & "'" & CompName & "." & CurPin & "' "
        DBA.CheckCP(CompName, CurPin, idx, LineNo, Line, ETM, ARAN)
        Numpins = Numpins + 1
        ' Wraps node lines at eight pins: if the ninth entry belongs to the same net, the eight
        ' are flushed and counting restarts; if the eighth was the net's last, the line waits for
        ' the next net change or the end.
        If Numpins = 8 Then
            If ARAN(idx + 1).Net = CurNet Then
                Line = WTF.LeftStr(Line, Len(Line) - 1)
                WTF.WriteLine(obw, LineNo, Line)
                Line = ""
                Numpins = 0
            Else
            End If
        End If
    Next
    If Line = "" Then
    Else
        WTF.WriteLine(obw, LineNo, Line)
    End If
    ' Closes the final block; this brace goes straight to the stream rather than through
    ' WTF.WriteLine.
    obw.WriteLine("}")
    NetErrors = NetErrors & ETM
    Return WTF.ToBool(ETM)
End Function
''' <summary>
''' Works in two passes: the first finds the widest component, part and package names so the second
''' can pad every Comp line into aligned columns.
''' </summary>
Private Function WriteComponents(ByVal obw As StreamWriter, ByRef LineNo As Integer, ByRef PartErrors As String, ByRef ARAP() As DBArrays.DBArrays.Part) As Boolean
    Dim Line As String = ""
    Dim cmt As String = ""
    Dim ETM As String = ""
    Dim ptn As String = ""
    Dim preftxt As String = ""
    Dim pkgtxt As String = ""
    Dim CompCol As String = ""
    Dim PartCol As String = ""
    Dim ll As Integer = 0
    Dim lp As Integer = 0
    Dim lpk As Integer = 0
    Dim halt As Integer = 0
    Dim CPoint As Integer = 0
    Dim x As String = ""
    Dim y As String = ""
    Dim z As String = ""
    Dim r As String = ""
    Dim t As String = ""
    Dim p1 As Double = 0.0
    Dim p2 As Double = 0.0
    Dim rot As Double = 0.0
    Dim cploc As Integer = 0

    For qq As Integer = 0 To UBound(ARAP) - 1
        ' In DSO mode part and package come from the array itself; otherwise GetXrefFromEDWin
        ' fills DBA.XPart and DBA.XPkg.
        If DBA.DSO = True Then
            DBA.XPart = ARAP(qq).Part
            DBA.XPkg = ARAP(qq).Package
        Else
            DBA.GetXrefFromEDWin(ARAP(qq).XRefID, ARAP(qq).Value, ARAP(qq).CompType)
        End If
        If Len(ARAP(qq).Component) > ll Then
            ll = Len(ARAP(qq).Component)
        End If

        If Len(DBA.XPart) > lp Then
            lp = Len(DBA.XPart)
        End If

        If Len(DBA.XPkg) > lpk Then
            lpk = Len(DBA.XPkg)
        End If
    Next

    ' The default part and package names may be substituted later, so they also widen the columns.
    ptn = DBA.GetDefault("PCB123", "Part")
    If Len(ptn) > lp Then
        lp = Len(ptn)
    End If
    ptn = DBA.GetDefault("PCB123", "Pkg")
    If Len(ptn) > lpk Then
        lpk = Len(ptn)
    End If
    For z3 As Integer = 0 To UBound(ARAP) - 1
        DBA.ChkOutVal("C", ARAP(z3).Component, LineNo, True, "C", Line, ETM)
        ' The lookup runs here in both modes, so XPart and XPkg always come from GetXrefFromEDWin
        ' in this pass.
        DBA.GetXrefFromEDWin(ARAP(z3).XRefID, ARAP(z3).Value, ARAP(z3).CompType)
        If DBA.XPart = "" Then
            cmt = DBA.GetDefault("PCB123", "Part")
        Else
            cmt = DBA.XPart
        End If
        If DBA.XPkg = "" Then
            preftxt = DBA.GetDefault("PCB123", "Pkg")
        Else
            preftxt = DBA.XPkg
        End If
        ' Example: with ll = 4, component "U1" becomes "U1  "; ReadComponents collapses these pad
        ' spaces when the file is read back.
        CompCol = WTF.PadRight(ARAP(z3).Component, ll)
        PartCol = WTF.PadRight(cmt, lp)
        pkgtxt = WTF.PadRight(preftxt, lpk)
        ' With no board datum, every part is placed at zero, zero, rotation zero, on Top, in
        ' inches.
        If DBA.BoardDatum.ID = "" Then
            Line = "{ Comp '" & CompCol & "' '" & PartCol & "' '" & pkgtxt & "' '" & "0.000in" & "' " & "'0.000in" & "' " & "'0.000" & "' '" & "Top" & "' }"
        Else
            Line = "{ Comp '" & CompCol & "' '" & PartCol & "' '" & pkgtxt & "' "
            cploc = DBA.GetCompPosition(ARAP(z3).Component)
            ' A part without a recorded position, or conversion switched off, falls back to zero
            ' coordinates in inches.
            If DBA.BoardDatum.ID = "" Or cploc = -1 Or DBA.DoConvert = False Then
                p1 = 0.0
                p2 = 0.0
                rot = 0.0
                t = "in"
            Else
                With DBA
                    ' And binds tighter than Or, so this reads as (inch datum and INCH output) or
                    ' (MM datum and MM output): the stored values are copied unconverted.
                    If UCase(DBA.BoardDatum.ID) = "I" And UCase(DBA.OutputUnits) = "INCH" Or UCase(DBA.BoardDatum.ID) = "MM" And UCase(DBA.OutputUnits) = "MM" Then
                        p1 = .CompPosition(cploc).x1
                        p2 = .CompPosition(cploc).y1
                        If UCase(DBA.BoardDatum.ID) = "I" Then
                            t = "in"
                        Else
                            t = "mm"
                        End If
                    Else
                        ' Datum "I" means stored positions are in inches, any other datum means
                        ' millimetres; each output unit picks its converter and suffix.
                        If UCase(DBA.BoardDatum.ID) = "I" Then
                            Select Case UCase(.OutputUnits)
                                Case "INCH"
                                    p1 = .CompPosition(cploc).x1
                                    p2 = .CompPosition(cploc).y1
                                    t = "in"
                                Case "MIL"
                                    p1 = WTF.InchToMil(.CompPosition(cploc).x1)
                                    p2 = WTF.InchToMil(.CompPosition(cploc).y1)
                                    t = "mil"
                                Case "CM"
                                    t = "cm"
                                    p1 = WTF.InchToCM(.CompPosition(cploc).x1)
                                    p2 = WTF.InchToCM(.CompPosition(cploc).y1)
                                Case "MM"
                                    p1 = WTF.InchToMM(.CompPosition(cploc).x1)
                                    p2 = WTF.InchToMM(.CompPosition(cploc).y1)
                                    t = "mm"
                            End Select
                        Else
                            Select Case UCase(.OutputUnits)
                                Case "INCH"
                                    p1 = WTF.MMtoInch(.CompPosition(cploc).x1)
                                    p2 = WTF.MMtoInch(.CompPosition(cploc).y1)
                                    t = "in"
                                Case "MIL"
                                    p1 = WTF.MMToMil(.CompPosition(cploc).x1)
                                    p2 = WTF.MMToMil(.CompPosition(cploc).y1)
                                    t = "mil"
                                Case "CM"
                                    p1 = WTF.MMToCM(.CompPosition(cploc).x1)
                                    p2 = WTF.MMToCM(.CompPosition(cploc).y1)
                                    t = "cm"
                                Case "MM"
                                    p1 = .CompPosition(cploc).x1
                                    p2 = .CompPosition(cploc).y1
                                    t = "mm"
                            End Select
                        End If
                    End If
                End With
            End If
            ' Three decimals are written; example: p1 = 1.5 with t = "in" gives the field
            ' '1.500in'.
            x = Format(p1, "0.000")
            y = Format(p2, "0.000")
            If cploc <> -1 Then
                rot = CDbl(DBA.CompPosition(cploc).Rot)
            End If
            z = Format(rot, "0.000")
            If DBA.BoardDatum.ID = "" Or cploc = -1 Or DBA.DoConvert = False Then
                r = "Top"
            Else
                ' ReadComponents stores the side as its first letter, so "T" yields Top and any
                ' other letter Bot.
                If UCase(DBA.CompPosition(cploc).side) = "T" Then
                    r = "Top"
                Else
                    r = "Bot"
                End If
            End If
            Line = Line & "'" & x & t & "' '" & y & t & "' '" & z & "' '" & r & "' }"
        End If
        ' The package is checked against its displayed text before the finished line is written.
        DBA.ChkOutVal("PKG", DBA.XPkg, preftxt, LineNo, True, "C", Line, ETM)
        WTF.WriteLine(obw, LineNo, Line)
    Next
    Line = ""
    WTF.WriteLine(obw, LineNo, Line)
    ' The section result is derived from ETM alone, through WTF.ToBool.
    PartErrors = PartErrors & ETM
    Return WTF.ToBool(ETM)
End Function
''' <summary>
''' Returns without calling LoadEnd when the file does not exist.
''' </summary>
Public Sub LoadWireList(ByVal filn As String, ByRef Header As String, ByRef HeaderErrors As String, ByRef PartHdr As String, ByRef PartErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef EndHdr As String, ByRef EndErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
    If File.Exists(filn) = False Then
        Exit Sub
    End If
    Dim PartsOK As Boolean = False
    Dim tl As String = ""
    Dim ln As Integer = 0
    Dim pc As Integer = 0
    Dim bc As Integer = 0
    Dim lno As Integer = 0
    Dim ftyp As String
    Dim fdhead As Boolean = False
    Dim hnet As Boolean = False
    Dim NetsOK As Boolean = False
    Dim ibr As StreamReader
    ibr = New StreamReader(filn)
    Try
    ' GetFileType opens its own reader and scans the whole file first; lno returns the line count,
    ' or the first line with bad punctuation.
    ftyp = GetFileType(filn, lno)
    ' An unknown format or any punctuation still listed in needs rejects the file before any
    ' record is read.
    If ftyp = "" Or needs <> "" Then
        DBA.AddToET("IFF", 0, True, "F", "", "", HeaderErrors, "C")
        If needs <> "" Then
            DBA.AddToET("IFFN", lno, True, "F", tl, needs, HeaderErrors, "C")
        End If
    Else
        If DBA.PunctuationErr <> "" Then
            DBA.AddToET("IFFP", lno, True, "F", tl, DBA.PunctuationErr, HeaderErrors, "C")
        Else
            lno = 0
            Do Until ibr.Peek = -1
                tl = WTF.ReadLine(ibr, lno, True, False)
                ' pc keeps a running brace balance over every line read, including those read
                ' inside ReadComponents and ReadNets, and is handed to LoadEnd.
                pc = WTF.UpdateCount(tl, pc, "{", "}")

                If tl = "" Then
                    GoTo Skipp
                End If

                If WTF.LeftStr(tl, 1) = "*" Then
                    GoTo Skipp
                End If
                ' A line starting with PCB123 marks the header as found; it is not parsed further.
                If WTF.LeftStr(UCase(tl), 6) = "PCB123" Then
                    fdhead = True
                Else
                    ' Inserting a space after the brace makes "{Comp" split into "{" and "Comp",
                    ' so the keyword is always the second token.
                    If InStr(UCase(tl), "{COMP") > 0 Or InStr(UCase(tl), "{NET") > 0 Then
                        tl = tl.Replace("{", "{ ")
                    End If
                    WTF.SplitString(tl, " ")
                    If UCase(WTF.Aray(2 - 1)) = "COMP" Then
                        ' ReadComponents starts on this same line and returns when it meets a Net
                        ' header, leaving that header in tl for the next split.
                        PartsOK = ReadComponents(ibr, PartErrors, lno, tl, pc)
                    End If
                    WTF.SplitString(tl, " ")
                    If UCase(WTF.Aray(2 - 1)) = "NET" Then
                        ' ReadNets starts on the header line held in tl and reads to the end of
                        ' the file.
                        NetsOK = ReadNets(ibr, NetErrors, lno, tl, pc)
                    End If

                End If
Skipp:
            Loop
        End If
    End If
    Finally
    ' The reader is closed even if parsing throws, before the results go to LoadEnd.
    ibr.Close()
    ibr.Dispose()
    End Try
    DBA.LoadEnd(fdhead, Header, HeaderErrors, PartsOK, PartHdr, PartErrors, True, "", "", NetsOK, NetHdr, NetErrors, True, "", "", pc, "()", 0, "", WireListFile, filn, True)
End Sub
''' <summary>
''' Classifies the file as "Standard" only if three line shapes all appear: a Comp line, a Net
''' header and a node line.
''' </summary>
Public Function GetFileType(ByVal filn As String, ByRef ln As Integer) As String
    Dim sReader As StreamReader
    Dim revfiletype As String = ""
    Dim tline As String = ""
    Dim DCB As Boolean = False
    Dim DNT As Boolean = False
    Dim fih As Integer = 0
    Dim puncerr As String = ""
    sReader = New StreamReader(filn)
    needs = "{}'."

    DCB = False
    DNT = False
    Dim iffpt As Boolean = False
    ' Lines are upper-cased, so keyword tests ignore case, and ln counts every line read.
    While sReader.Peek() <> -1
        tline = UCase(WTF.ReadLine(sReader, ln, False, False))
        If tline = "" Then
            Continue While
        End If
        If DCB = False Then
            ' A Comp line holds seven quoted fields; example: "{ Comp 'U1' 'P' 'K' '1.000in'
            ' '2.000in' '0.000' 'Top' }" has 14 apostrophes, and Split gives 15 pieces.
            If tline.Contains("{") And tline.Contains("COMP") Then
                If tline.Split(WTF.Apostrophe).Length - 1 = 14 Then
                    DCB = True
                End If
            End If
        End If
        If DNT = False Then
            If tline.Contains("{") And tline.Contains("NET") Then
                ' A Net header has exactly one quoted name, so two apostrophes.
                If tline.Split(WTF.Apostrophe).Length - 1 = 2 Then
                    DNT = True
                End If
            End If
        End If
        If iffpt = False Then
            ' A node line has one period per quoted pair; example: "'U1.1' 'R2.2'" has four
            ' apostrophes, two pairs, and two periods.
            If (tline.Split(WTF.Apostrophe).Length - 1) > 0 AndAlso (tline.Split(WTF.Apostrophe).Length - 1) \ 2 = (tline.Split(WTF.Period).Length - 1) Then
                iffpt = True
            End If
        End If
        ' Punctuation checks start with the first recognised line; only the first line with
        ' forbidden punctuation is kept, with its error text.
        If DCB = True Or DNT = True Or iffpt = True Then
            If fih = 0 And DBA.HasPuncuation(tline, "([""=,:;#*|!^") = True Then
                fih = ln
                puncerr = DBA.PunctuationErr
            End If
            needs = DBA.NeedsPunctuation(tline, needs)
        End If
    End While
    If DCB = True And DNT = True And iffpt = True Then
        revfiletype = "Standard"
    End If
    ' The saved error text is restored because later HasPuncuation calls may replace
    ' DBA.PunctuationErr.
    If fih <> 0 Then
        ln = fih
        DBA.PunctuationErr = puncerr
    End If
    sReader.Close()
    sReader.Dispose()
    Return revfiletype

End Function
''' <summary>
''' Reads net headers and their node lines to the end of the file, adding each node to DBA and
''' reporting empty and single-node nets.
''' </summary>
Private Function ReadNets(ByVal obr As StreamReader, ByRef NetErrors As String, ByRef LineNo As Integer, ByRef tl As String, ByRef Pcount As Integer) As Boolean
    Dim cpin As String = ""
    Dim HIT As Boolean
    Dim cpt1 As Integer
    Dim ETM As String = ""
    Dim net As String = ""
    Dim NetLine As String = ""
    Dim retb As Boolean = False
    Dim ontag As Boolean = True
    Dim tagline As Integer = LineNo
    ' The first pass uses the header line already in tl instead of reading a new one.
    Dim skiprl As Boolean = True
    Dim i As Integer = 0
    Dim cti As Integer = 0
    Dim fnm As String = ""
    Dim part As String = ""
    Dim pin As String = ""
    Dim ctl As String = ""
    Dim ctu As Integer = 0
    Dim NewNet As Boolean = False
    Dim strespace As Integer = 0

    net = ""
    Do While obr.Peek <> -1
        If skiprl = False Then
            tl = WTF.ReadLine(obr, LineNo, True, False)
            Pcount = WTF.UpdateCount(tl, Pcount, "{", "}")
        Else
            skiprl = False
        End If
        If tl = "" Then
            Continue Do
        End If
        If WTF.LeftStr(tl, 1) = "*" Then
            Continue Do
        ElseIf Trim(tl) = "}" Then
            Continue Do
        End If
        If InStr(UCase(tl), "{COMP") > 0 Or InStr(UCase(tl), "{NET") > 0 Then
            tl = tl.Replace("{", "{ ")
        End If
        ' Braces are blanked and a space appended so a bare "NET" at the end of a line still
        ' matches at position 1.
        cti = InStr(UCase(Trim(tl.Replace("{", " "))) & " ", "NET ")
        If cti = 1 Then
            If WTF.LeftStr(tl, 1) <> "{" Then
                DBA.AddToET("BLFBM", LineNo, True, "N", tl, "{", ETM, "I")
            Else
                tl = Trim(WTF.TrimIt(tl, "{"))
            End If
        End If
        ' The returned count is the number of tokens in WTF.Aray, used to bound the node loop.
        strespace = WTF.SplitString(tl, " ", False, True, WTF.Aray)
        If UCase(WTF.Aray(0)) = "NET" Then
            ' A new header closes the previous net: with no nodes it is added as empty, with
            ' exactly one node it is reported as a single-node net.
            If ontag = False Then
                DBA.AddEmptyNet(net, tagline, NetLine, ETM)
            End If
            If ctu = 1 Then
                DBA.AddToET("SNN", tagline, True, "N", NetLine, "", ETM, "I")
            End If
            ontag = False
            net = WTF.Aray(1)
            NetLine = tl
            tagline = LineNo
            NewNet = True
            ctu = 0

            ' The net name must be enclosed by exactly one pair of apostrophes.
            cti = net.Split(WTF.Apostrophe).Length - 1
            If cti <> 2 Then
                DBA.AddToET("NETBM", LineNo, True, "N", tl, "'", ETM, "E")
            End If
            net = WTF.TrimIt(net, "'")
            GoTo SkipIt
        End If

        ' Every token on a non-header line is treated as one 'Part.Pin' node.
        For i = 0 To strespace - 1
            cti = WTF.Aray(i).Split(WTF.Apostrophe).Length - 1
            If cti <> 2 Then
                DBA.AddToET("NODEBM", LineNo, True, "N", WTF.Aray(i), "'", ETM, "E")
            End If
            WTF.Aray(i) = WTF.TrimIt(WTF.Aray(i), "'")
            ' A node without a period is reported, but the values in part and pin are still passed
            ' to AddNet.
            If WTF.GetSplitVals(WTF.Aray(i), part, pin, ".") = False Then
                DBA.AddToET("NODEMM", LineNo, True, "N", WTF.Aray(i), ".", ETM, "E")
            End If
            ' NewNet is true only for the first node after a header, so AddNet can tell the net
            ' has just begun.
            DBA.AddNet(net, part, pin, LineNo, tagline, WTF.Aray(i), NetLine, NewNet, ETM)
            NewNet = False
            ontag = True
            ctu = ctu + 1
        Next
SkipIt:
    Loop
    ' The last net has no following header, so the same empty and single-node checks run after the
    ' loop.
    If ctu = 1 Then
        DBA.AddToET("SNN", tagline, True, "N", NetLine, "", ETM, "I")
    End If
    If ontag = False Then
        DBA.AddEmptyNet(net, tagline, NetLine, ETM)
    End If
    NetErrors = NetErrors & ETM
    Return WTF.ToBool(ETM)
End Function
''' <summary>
''' Parses Comp lines into DBA components and CompPosition entries until a Net header or the end of
''' the file.
''' </summary>
Private Function ReadComponents(ByVal obr As StreamReader, ByRef PartErrors As String, ByRef LineNo As Integer, ByRef tl As String, ByRef Pcount As Integer) As Boolean
    Dim comp As String = ""
    Dim pkg As String = ""
    Dim ETM As String = ""
    Dim skiprl As Boolean = True
    Dim cti As Integer = 0
    Dim p2 As Double = 0.0
    Dim p3 As Double = 0.0
    Dim rot As Double = 0.0
    Dim mspace As Integer = 0
    Dim strespace As Integer = 0

    ' The board datum is cleared so the first component with a position sets the input units
    ' again.
    DBA.BoardDatum.ID = ""
    DBA.BoardDatum.x = "0.0000"
    DBA.BoardDatum.y = "0.0000"
    Do While obr.Peek <> -1
        If skiprl = False Then
            tl = WTF.ReadLine(obr, LineNo, True, False)
            Pcount = WTF.UpdateCount(tl, Pcount, "{", "}")
        Else
            skiprl = False
        End If
        If tl = "" Then
            Continue Do
        End If

        If WTF.LeftStr(tl, 1) = "*" Then
            Continue Do
        ElseIf Trim(tl) = "}" Then
            Continue Do
        End If

        If InStr(UCase(tl), "{COMP") > 0 Or InStr(UCase(tl), "{NET") > 0 Then
            tl = tl.Replace("{", "{ ")
        End If

        ' String.Replace makes a single pass, so "    " becomes "  "; the loop repeats until no
        ' double space remains.
        Do Until InStr(tl, "  ") <= 0
            tl = tl.Replace("  ", " ")
        Loop
        ' Removes pad spaces before a closing quote; example: "'U1   ' 'PART'" collapses to "'U1 '
        ' 'PART'", then becomes "'U1' 'PART'", keeping each field one token.
        If InStr(tl, " ' '") > 0 Then
            tl = tl.Replace(" ' '", "' '")
        End If

        strespace = WTF.SplitString(tl, " ")

        ' A Net header ends this section and jumps past the end-of-file error, leaving tl for the
        ' caller.
        If UCase(WTF.Aray(2 - 1)) = "NET" Or UCase(WTF.Aray(1 - 1)) = "{NET" Then
            GoTo NetFound
        End If


        If WTF.LeftStr(tl, 1) <> "{" Then
            DBA.AddToET("BLFBM", LineNo, True, "C", tl, "{", ETM, "E")
        End If
        If WTF.RightStr(tl, 1) <> "}" Then
            DBA.AddToET("BLFBM", LineNo, True, "C", tl, "}", ETM, "E")
        End If

        tl = Trim(WTF.TrimIt(tl, "{"))
        tl = Trim(WTF.TrimIt(tl, "}"))

        strespace = WTF.SplitString(tl, " ")
        ' Fewer than eight tokens means fields are missing; the token array is widened and empty
        ' coordinate and rotation slots default to "0".
        If strespace < 8 Then
            strespace = WTF.RedimIt(WTF.Aray, 10)
            DBA.AddToET("PCE", LineNo, True, "C", tl, "", ETM, "E")
            For k As Integer = 4 To 6
                If WTF.Aray(k) = "" Then
                    WTF.Aray(k) = "0"
                End If
            Next
        End If
        If UCase(WTF.Aray(0)) <> "COMP" Then
            DBA.AddToET("BLFMM", LineNo, True, "C", tl, "Comp", ETM, "C")
            GoTo SkipIt
        End If

        ' Tokens are Comp, component, part, package, x, y, rotation and side; the part token is
        ' not read here.
        comp = WTF.Aray(2 - 1)
        pkg = WTF.Aray(4 - 1)

        cti = comp.Split(WTF.Apostrophe).Length - 1
        If cti <> 2 Then
            DBA.AddToET("CBM", LineNo, True, "C", comp, "'", ETM, "E")
        End If
        comp = WTF.TrimIt(comp, "'")

        cti = pkg.Split(WTF.Apostrophe).Length - 1
        If cti <> 2 Then
            DBA.AddToET("PKGBM", LineNo, True, "C", pkg, "'", ETM, "E")
        End If
        pkg = WTF.TrimIt(pkg, "'")

        DBA.AddComponent(comp, False, "", True, pkg, False, "", False, "", LineNo, tl, True, ETM)
        With DBA
            ' The last CompPosition slot is spare and receives this component; the ReDim below
            ' adds a new spare slot after it.
            mspace = UBound(DBA.CompPosition)
            .CompPosition(mspace).x1 = WTF.Aray(4)
            .CompPosition(mspace).y1 = WTF.Aray(5)
            .CompPosition(mspace).Rot = WTF.Aray(6)
            .CompPosition(mspace).side = WTF.Aray(7)
            .CompPosition(mspace).comp = comp
            .CompPosition(mspace).pin1 = "1"
            .CompPosition(mspace).pinlast = "1"
            .CompPosition(mspace).x1 = .CompPosition(mspace).x1.Replace(CStr(WTF.Apostrophe), "")
            .CompPosition(mspace).y1 = .CompPosition(mspace).y1.Replace(CStr(WTF.Apostrophe), "")
            .CompPosition(mspace).Rot = .CompPosition(mspace).Rot.Replace(CStr(WTF.Apostrophe), "")
            .CompPosition(mspace).side = .CompPosition(mspace).side.Replace(CStr(WTF.Apostrophe), "")
            ' Only the first positioned component decides the units, from the suffix of its x
            ' value; all later positions are read in those units.
            If DBA.BoardDatum.ID = "" Then
                If UCase(.CompPosition(mspace).x1).Contains("IN") = True Then
                    DBA.BoardDatum.ID = "I"
                    DBA.InputUnits = "Inch"
                ElseIf UCase(.CompPosition(mspace).x1).Contains("MIL") = True Then
                    DBA.BoardDatum.ID = "I"
                    DBA.InputUnits = "Mil"
                ElseIf UCase(.CompPosition(mspace).x1).Contains("CM") = True Then
                    DBA.BoardDatum.ID = "MM"
                    DBA.InputUnits = "CM"
                Else
                    DBA.BoardDatum.ID = "MM"
                    DBA.InputUnits = "MM"
                End If
            End If
            .CompPosition(mspace).x1 = WTF.TrimIt(UCase(.CompPosition(mspace).x1), "IN")
            .CompPosition(mspace).y1 = WTF.TrimIt(UCase(.CompPosition(mspace).y1), "IN")
            .CompPosition(mspace).x1 = WTF.TrimIt(UCase(.CompPosition(mspace).x1), "MM")
            .CompPosition(mspace).y1 = WTF.TrimIt(UCase(.CompPosition(mspace).y1), "MM")
            .CompPosition(mspace).x1 = WTF.TrimIt(UCase(.CompPosition(mspace).x1), "CM")
            .CompPosition(mspace).y1 = WTF.TrimIt(UCase(.CompPosition(mspace).y1), "CM")
            .CompPosition(mspace).x1 = WTF.TrimIt(UCase(.CompPosition(mspace).x1), "MIL")
            .CompPosition(mspace).y1 = WTF.TrimIt(UCase(.CompPosition(mspace).y1), "MIL")
            rot = .CompPosition(mspace).Rot
            ' Inch and mil inputs are stored in inches, cm and mm inputs in millimetres, matching
            ' the datum ID that WriteComponents uses.
            Select Case UCase(DBA.InputUnits)
                Case "INCH"
                    p2 = CDbl(.CompPosition(mspace).x1)
                    p3 = CDbl(.CompPosition(mspace).y1)
                    .CompPosition(mspace).x1 = Format(p2, "0.0000")
                    .CompPosition(mspace).y1 = Format(p3, "0.0000")
                Case "MIL"
                    p2 = WTF.MilToInch(.CompPosition(mspace).x1)
                    p3 = WTF.MilToInch(.CompPosition(mspace).y1)
                    .CompPosition(mspace).x1 = Format(p2, "0.0000")
                    .CompPosition(mspace).y1 = Format(p3, "0.0000")
                Case "CM"
                    p2 = WTF.CMToMM(.CompPosition(mspace).x1)
                    p3 = WTF.CMToMM(.CompPosition(mspace).y1)
                    .CompPosition(mspace).x1 = Format(p2, "0.0000")
                    .CompPosition(mspace).y1 = Format(p3, "0.0000")
                Case Else
                    p2 = CDbl(.CompPosition(mspace).x1)
                    p3 = CDbl(.CompPosition(mspace).y1)
                    .CompPosition(mspace).x1 = Format(p2, "0.0000")
                    .CompPosition(mspace).y1 = Format(p3, "0.0000")
            End Select

            .CompPosition(mspace).x2 = .CompPosition(mspace).x1
            .CompPosition(mspace).y2 = .CompPosition(mspace).y1
            .CompPosition(mspace).Rot = Format(rot, "0.0000")
            ' The side is reduced to its upper-cased first letter, so "Top" is stored as "T".
            .CompPosition(mspace).side = UCase(WTF.LeftStr(.CompPosition(mspace).side, 1))

            ReDim Preserve DBA.CompPosition(UBound(DBA.CompPosition) + 1)
        End With
SkipIt:
    Loop
    ' Reaching the end of the file without a Net header is reported as an error.
    DBA.AddToET("EOFE", LineNo, True, "C", tl, "", ETM, "C")
NetFound:
    PartErrors = PartErrors & ETM
    Return WTF.ToBool(ETM)
End Function
End Class

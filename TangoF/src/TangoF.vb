' Reads and writes a netlist text format made of bracketed component blocks followed by
' parenthesised nets. SaveWireList writes every part as a seven-line block through WriteComponents
' and then every net with its pins through WriteNets, taking sorted or unsorted arrays from the
' shared DBArrays object. LoadWireList first calls GetFileType to scan the whole file and choose
' the pin separator, then reads the file again, handing one reader to ReadComponents and then
' ReadNets, which push records and error entries into DBArrays. SetDB and SetWTF must be called
' before either path, since every method works through the DBA and WTF fields.
Imports System.IO

Public Class TangoF
    Private WTF As WTFunctions.Functions
    Private DBA As DBArrays.DBArrays
    ''' <summary>
    ''' Characters the file is expected to contain; GetFileType resets it to this full set and
    ''' narrows it line by line, and LoadWireList rejects the file if any character is still left.
    ''' </summary>
    Dim needs As String = "[](),.-"

    ''' <summary>
    ''' Stores the shared data object that every read and write method takes settings from and adds
    ''' records and errors to.
    ''' </summary>
    Public Function SetDB(ByVal DBX As DBArrays.DBArrays) As Boolean
        DBA = DBX
    End Function
    Public Function SetWTF(ByVal WTFX As WTFunctions.Functions) As Boolean
        WTF = WTFX
    End Function

    Public Sub SaveWireList(ByVal filn As String, ByRef PartHdr As String, ByRef PartErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        Dim obw As StreamWriter
        Dim le As String = ""
        Dim ln As Integer = 1
        Dim b As Boolean = True
        Dim bp As Boolean = True '1.0
        Dim lc As Integer = 0

        obw = New StreamWriter(filn)
        ' DSO selects the sorted part and net arrays; otherwise the arrays are written in stored
        ' order. WriteComponents makes the same choice for where part and package names come from.
        If DBA.DSO Then
            bp = WriteComponents(obw, ln, PartErrors, DBA.SortedParts) '1.0
            ' lc keeps the line counter as it stood after the component blocks, so the check below
            ' can tell whether WriteNets wrote anything.
            lc = ln
            b = WriteNets(obw, ln, NetErrors, DBA.SortedNets)
        Else
            bp = WriteComponents(obw, ln, PartErrors, DBA.Parts) '1.0
            lc = ln
            b = WriteNets(obw, ln, NetErrors, DBA.Nets)
        End If

        ' Closes the last net opened by WriteNets. It is written only when a net was output.
        If Not ln = lc Then
            le = ")"
            WTF.WriteLine(obw, ln, le)
        End If
        obw.Close()
        obw.Dispose()

        'True: Ok to save True: truncates strings
        DBA.SaveEnd(bp, PartHdr, PartErrors, True, "", "", b, NetHdr, NetErrors, WireListFile, filn, True)
    End Sub
    ''' <summary>
    ''' Writes each net as "(", its name and one line per pin, leaving the closing ")" to the next
    ''' net or to SaveWireList. Entries of one net must be adjacent, since a new net is opened
    ''' whenever the name differs from the previous entry's.
    ''' </summary>
    Private Function WriteNets(ByVal obw As StreamWriter, ByRef LineNo As Integer, ByRef NetErrors As String, ByRef ARAN() As DBArrays.DBArrays.Net) As Boolean
        Dim l, n, p As String, en As Boolean
        Dim e As String = "", nn As String = ""
        Dim s As String = "", z As String = ""
        Dim j As Integer
        Dim en2 As Boolean = False
        Dim m As Boolean = True
        Dim q As String = ""
        ' Maps the output format to the pin separator; any other value leaves q empty, so
        ' component and pin are joined with nothing between them.
        Select Case DBA.SubOutFileFormat
            Case "Period" : q = "."
            Case "Comma" : q = ","
            Case "Hyphen" : q = "-"
        End Select
        ' The loop stops at UBound - 1, so the last array slot is not written.
        For i As Integer = 0 To UBound(ARAN) - 1
            nn = DBA.GetPin(i, ARAN)
            If Not (ARAN(i).Net = e) Then 'New Net
                ' An empty net is dropped entirely when DDEN is set; otherwise its header is still
                ' written, without a pin line, and an EN entry is logged.
                If DBA.IsEmptyNet(ARAN(i).Component, nn, i, ARAN) Then
                    If DBA.DDEN Then Continue For
                    en2 = True
                End If
                ' e is empty only before the first net is opened, so no ")" is written ahead of
                ' it.
                If Not e = "" Then
                    p = ")"
                    WTF.WriteLine(obw, LineNo, p)
                End If
                e = ARAN(i).Net
                p = "("
                WTF.WriteLine(obw, LineNo, p)
                p = e
                If en2 Then
                    '13.05
                    'True: Output no repeats 
                    ' False: Do not perform repeat analysis
                    DBA.AddToET("EN", LineNo, True, "N", "", e, z, "I") '1.0
                End If
                WTF.WriteLine(obw, LineNo, p)
            End If
            ' Builds the pin line, e.g. component R1, pin 2 and the Period format give "R1.2".
            ' CheckCP receives the line and the error text before it is written.
            p = ARAN(i).Component & q & nn
            If Not en2 Then '04.05
                DBA.CheckCP(ARAN(i).Component, nn, i, LineNo, p, z, ARAN)
                WTF.WriteLine(obw, LineNo, p)
            End If
            ' Cleared after every entry so the suppressed pin line applies only to the entry that
            ' opened the empty net.
            en2 = False
        Next
        ' Appends this pass's errors to the caller's text; the Boolean result is derived from the
        ' same error text by WTF.ToBool.
        NetErrors = NetErrors & z
        Return WTF.ToBool(z)
    End Function
    ''' <summary>
    ''' Writes one seven-line block per part: "[", designator, package, part name, three blank lines
    ''' and "]", the layout ReadComponents expects.
    ''' </summary>
    Private Function WriteComponents(ByVal obw As StreamWriter, ByRef LineNo As Integer, ByRef PartErrors As String, ByRef ARAP() As DBArrays.DBArrays.Part) As Boolean
        Dim l, n, p, pt As String
        Dim e As String = "", nn As String = ""
        Dim s As String = "", z As String = ""


        For i As Integer = 0 To UBound(ARAP) - 1
            ' With DSO set, names come straight from the array entry; otherwise the
            ' cross-reference lookup is called, and in both cases XPart and XPkg are read from DBA
            ' afterwards.
            If DBA.DSO Then
                DBA.XPart = ARAP(i).Part
                DBA.XPkg = ARAP(i).Package
            Else
                DBA.GetXrefFromEDWin(ARAP(i).XRefID, ARAP(i).Value, ARAP(i).CompType)
            End If
            ' An empty part or package name falls back to the configured default for this format.
            If DBA.XPart = "" Then
                pt = DBA.GetDefault("Tango", "Part")
            Else
                pt = DBA.XPart
            End If
            If DBA.XPkg = "" Then
                p = DBA.GetDefault("Tango", "Pkg")
            Else
                p = DBA.XPkg
            End If

            nn = "["
            WTF.WriteLine(obw, LineNo, nn)


            nn = ARAP(i).Component
            ' ChkOutVal receives the value in nn and the error text s before each line is written.
            DBA.ChkOutVal("C", ARAP(i).Component, LineNo, True, "C", nn, s)
            WTF.WriteLine(obw, LineNo, nn)

            nn = p
            DBA.ChkOutVal("PKG", DBA.XPkg, p, LineNo, True, "C", nn, s)
            WTF.WriteLine(obw, LineNo, nn)

            nn = pt
            DBA.ChkOutVal("PRT", DBA.XPart, pt, LineNo, True, "C", nn, s)
            WTF.WriteLine(obw, LineNo, nn)

            ' Three blank lines fill the unused fields so the block keeps its seven lines.
            nn = ""
            WTF.WriteLine(obw, LineNo, nn)
            WTF.WriteLine(obw, LineNo, nn)
            WTF.WriteLine(obw, LineNo, nn)

            nn = "]"
            WTF.WriteLine(obw, LineNo, nn)
        Next
        PartErrors = PartErrors & s
        Return WTF.ToBool(s)
    End Function

    ''' <summary>
    ''' Checks the format with GetFileType, then reads line by line, dispatching to ReadComponents
    ''' and ReadNets, and finally passes results, errors and bracket counts to LoadEnd.
    ''' </summary>
    Public Sub LoadWireList(ByVal filn As String, ByRef Header As String, ByRef HeaderErrors As String, ByRef PartHdr As String, ByRef PartErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef EndHdr As String, ByRef EndErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        Dim b As Boolean = False
        Dim Cp As Integer
        Dim ssba As Boolean = False '1.0
        Dim l, p, pl, t As String
        Dim oib As Boolean = False
        Dim obr As StreamReader
        Dim i, e, ln As Integer
        Dim DelimParts As Boolean = False

        ' A missing file returns at once, before LoadEnd is called.
        If Not System.IO.File.Exists(filn) Then Exit Sub
        l = ""
        pl = ""
        ln = 0
        oib = False
        ssba = False '1.0
        Dim obln As Boolean = False '9.21
        Dim obe As Boolean = False '9.21
        i = 0
        Cp = 0
        obr = New StreamReader(filn)
        ' GetFileType opens its own reader, so obr is still at the start of the file here. It also
        ' resets needs and may set ln to the first line with bad punctuation.
        p = GetFileType(filn, ln)
        'Line will be set to lineno of problem
        If p = "" Or Not needs = "" Then
            ' An unknown separator or characters still missing from needs reject the whole file,
            ' and no line is parsed.
            DBA.AddToET("IFF", 0, True, "F", "", "", HeaderErrors, "C")
            If Not needs = "" Then DBA.AddToET("IFFN", ln, True, "F", l, needs, HeaderErrors, "C")
        Else
            If Not DBA.PunctuationErr = "" Then '12.6.12
                DBA.AddToET("IFFP", ln, True, "F", l, DBA.PunctuationErr, HeaderErrors, "C")
            Else
                ' ln restarts because GetFileType used it as its line counter.
                ln = 0


                Do While Not obr.Peek = -1 '4.2.25
                    'Get Line
                    l = WTF.ReadLine(obr, ln, True, False)
                    'Update Counts
                    i = WTF.UpdateCount(l, i, "(", ")")
                    ' i and Cp track open round and square brackets across the file; the readers
                    ' receive them by reference so their lines are counted too.
                    Cp = WTF.UpdateCount(l, Cp, "[", "]")
                    If l = "" Then
                    ElseIf WTF.LeftStr(l, 1) = "*" Then 'Skip comments
                    Else
                        ' ReadComponents returns on a "(" line and leaves it in l, so the next
                        ' check passes it straight to ReadNets; this order keeps the first net
                        ' from being skipped.
                        If Trim(l) = "[" Then b = ReadComponents(obr, PartErrors, ln, l, i, Cp) '1.4
                        If l = "(" Then DelimParts = ReadNets(obr, NetErrors, ln, l, i)
                    End If
                Loop
            End If
        End If
        obr.Close()
        obr.Dispose()
        ' Final round and square counts are passed with the bracket pairs they refer to, alongside
        ' the part and net results.
        DBA.LoadEnd(True, "", "", b, PartHdr, PartErrors, True, "", "", DelimParts, NetHdr, NetErrors, True, EndHdr, EndErrors, i, "()", Cp, "[]", WireListFile, filn, True)
    End Sub
    ''' <summary>
    ''' Scans the whole file with its own reader, stopping early at a DESIGNATOR line, to decide
    ''' which pin separator the nets use. Returns "Period", "Comma", "Hyphen", or an empty string
    ''' when no layout is recognised.
    ''' </summary>
    Public Function GetFileType(ByVal filn As String, ByRef ln As Integer) As String
        Dim l As String = "", pl As String = ""
        Dim OpenSq, ClosedSq, BothBracketsOnLine, SeenBracket, SeenParen, ClsRnd, PrvCosed, ssba, SeenHyphen, SeenComma As Boolean
        OpenSq = False
        ClosedSq = False
        BothBracketsOnLine = False
        SeenParen = False
        ssba = False
        SeenHyphen = False
        SeenComma = False
        SeenBracket = False
        ClsRnd = False
        PrvCosed = False
        Dim Lnw As Integer = 0
        Dim tl As String = ""
        Dim SeenDoubleColon As Boolean = False
        Dim obrr As StreamReader

        Dim SeenPeriod As Boolean = False '05 02 2014
        Dim obr2 As Boolean = False '05 02 2014

        needs = "[](),.-"
        obrr = New StreamReader(filn)
        Do Until obrr.Peek = -1 '4.2.25
            ' Lines are upper-cased so the DESIGNATOR test ignores case; ln is passed to each read
            ' as the line counter.
            l = UCase(WTF.ReadLine(obrr, ln, False, False))
            If l = "DESIGNATOR" Then Exit Do
            If InStr(l, "[") > 0 Then OpenSq = True
            If InStr(l, "]") > 0 Then ClosedSq = True


            ' OpenSq and ClosedSq describe only the current line and are cleared below;
            ' BothBracketsOnLine records whether any single line held both.
            If OpenSq And ClosedSq Then BothBracketsOnLine = True  '01 02 2014
            If OpenSq Or ClosedSq Then SeenBracket = True
            OpenSq = False
            ClosedSq = False
            If l.Contains("::") Then SeenDoubleColon = True '01 02 2014
            If InStr(l, "(") > 0 Then SeenParen = True
            ' SeenParen stays set after the first "(", so every later line is searched for a
            ' separator. On the same line "-" is tested before "." and ",".
            If SeenParen Then
                If InStr(l, "-") > 0 Then
                    SeenHyphen = True
                ElseIf InStr(l, ".") > 0 Then
                    SeenPeriod = True '13 02 2014
                ElseIf InStr(l, ",") > 0 Then
                    SeenComma = True
                End If
            End If
            ' Only the first line with forbidden punctuation is recorded. Once a hyphen or period
            ' has been seen, a comma is also forbidden.
            If Lnw = 0 Then
                If SeenParen Or (OpenSq Xor ClosedSq) Then
                    If SeenHyphen Or SeenPeriod Then 'Contains - or .
                        If DBA.HasPuncuation(l, "{""'=,:;#*|!^") Then '+ <> \ () $ &  
                            Lnw = ln
                            tl = DBA.PunctuationErr
                        End If
                    Else
                        If DBA.HasPuncuation(l, "{""'=:;#*|!^") Then
                            Lnw = ln
                            tl = DBA.PunctuationErr
                        End If
                    End If
                End If
            End If
            ' needs goes through NeedsPunctuation for every line, so it reflects the whole scanned
            ' file.
            needs = DBA.NeedsPunctuation(l, needs)
        Loop
        ' A separator is chosen only if square brackets appear, never both on one line, and a "("
        ' was seen. Period wins over comma and comma over hyphen: net name GND-A plus pin R1.2
        ' sets both flags and gives Period. Hyphen is refused when "::" appears anywhere.
        If SeenBracket And Not BothBracketsOnLine And SeenParen Then
            If SeenPeriod Then '13 02 2014
                ' The two separators not chosen go to ReplaceNull with needs, so a file that never
                ' uses them is not reported as missing them.
                needs = WTF.ReplaceNull(needs, ",-") '13 02 2014
                pl = "Period" '13 02 2014
            ElseIf SeenComma Then '13 02 2014
                needs = WTF.ReplaceNull(needs, ".-") '13 02 2014
                pl = "Comma" '13 02 2014
            ElseIf SeenHyphen And Not SeenDoubleColon Then
                needs = WTF.ReplaceNull(needs, ",.")
                pl = "Hyphen" '13 02 2014
            End If
        End If
        ' ln and PunctuationErr are set back to the first offending line and its text, since later
        ' lines may have changed both.
        If Not Lnw = 0 Then
            ln = Lnw
            DBA.PunctuationErr = tl
        End If
        obrr.Close()
        obrr.Dispose()
        Return pl '12.6.12
    End Function
    ''' <summary>
    ''' Reads nets to the end of the file; tl must hold the "(" opening the first net, which is used
    ''' on the first pass without a read. Pins go to AddNet, and mismatched brackets, empty nets and
    ''' single-pin nets are recorded as entries in s.
    ''' </summary>
    Private Function ReadNets(ByVal obr As StreamReader, ByRef NetErrors As String, ByRef LineNo As Integer, ByRef tl As String, ByRef Pcount As Integer) As Boolean
        Dim PartLen, SigLen, ssba As Integer
        Dim k, l As String

        'Read Nets

        Dim nf As Boolean = False

        Dim obfw As Boolean = False
        Dim obf As Boolean = True
        Dim sd As String = ""

        Dim obwd As Boolean = True
        Dim NHDR As String = ""
        Dim N1, N2, N3, N4 As Integer
        Dim Nt As String = ""

        Dim s As String = ""
        Dim obs As Boolean = False '5.0
        Dim stnf As Boolean = False '5.0
        Dim SN As Boolean = False '5.0
        Dim obss As String = ""
        Dim sl As Integer = 0 '5.0
        Dim sb As Boolean = False
        Dim sa As Integer '5.3
        Do While Not obr.Peek = -1
            If Not obwd Then
                tl = WTF.ReadLine(obr, LineNo, True, False)
                Pcount = WTF.UpdateCount(tl, Pcount, "(", ")")
            Else
                obwd = False
            End If
            ' A "(" while the previous net has not been closed by ")" is reported as a missing
            ' ")".
            If tl = "(" Then
                If Not obf Then
                    DBA.AddToET("NETBM", LineNo, True, "N", tl, ")", s, "E")
                End If
                obs = True
                obf = False
            End If
            If tl = "" Then

            ElseIf WTF.LeftStr(tl, 1) = "*" Then 'Skip comments

            Else
                ' The line after "(" is the net name. Before switching to it, a previous net that
                ' ended with exactly one pin gets an SNN entry at its start line.
                If tl = "(" Then
                    tl = WTF.ReadLine(obr, LineNo, True, False) '1.2 strait line to net info
                    Pcount = WTF.UpdateCount(tl, Pcount, "(", ")")
                    If sa = 1 Then
                        DBA.AddToET("SNN", sl, True, "N", obss, "", s, "I") '5.0
                    End If
                    obss = tl
                    sl = LineNo
                    ' sb marks the first pin of the net and is cleared after the first AddNet
                    ' call.
                    sb = True
                    obfw = False
                    NHDR = tl
                    sa = 0 '5.3
                End If
                Do While Not obr.Peek = -1
                    tl = WTF.ReadLine(obr, LineNo, True, False)
                    Pcount = WTF.UpdateCount(tl, Pcount, "(", ")")
                    ' A blank line or a comment is skipped, and reading stays in the same net.
                    If tl = "" Then 'Continue to next line
                        Continue Do
                    ElseIf WTF.LeftStr(tl, 1) = "*" Then 'Skip comments
                        Continue Do
                    ElseIf tl = ")" Then ' End of current net
                        ' obs is set by "(" and cleared here, so a ")" with no matching "(" is
                        ' reported. A net closed without any pin goes to AddEmptyNet.
                        If Not obs Then
                            DBA.AddToET("CBM", LineNo, True, "N", tl, "(", s, "E")
                        End If
                        obf = True
                        obs = False
                        If Not obfw Then DBA.AddEmptyNet(NHDR, sl, obss, s)
                        Exit Do
                    End If

                    ' The separator is fixed from the first pin line and kept for the rest of the
                    ' file: the earliest of ".", "," and "-" wins. For "R1.2" N1 is 3 and the
                    ' others 0, giving "."; in "U3-1,A" the hyphen at 3 precedes the comma at 5,
                    ' giving "-".
                    If sd = "" Then '2.5
                        N1 = InStr(tl, ".") '06 02 2014
                        N2 = InStr(tl, ",") '06 02 2014
                        N3 = InStr(tl, "-") '06 02 2014
                        If N1 > 0 And (N1 < N2 Or N2 = 0) And (N1 < N3 Or N3 = 0) Then sd = "." '06 02 2014
                        If N2 > 0 And (N2 < N1 Or N1 = 0) And (N2 < N3 Or N3 = 0) Then sd = "," ' '06 02 2014
                        If N3 > 0 And (N3 < N1 Or N1 = 0) And (N3 < N2 Or N2 = 0) Then sd = "-" '06 02 2014
                    End If
                    ssba = InStr(tl, sd)  '1.4

                    ' A pin line lacking the separator is logged but is still split and added.
                    If ssba = 0 Or sd = "" Then '1.4
                        DBA.AddToET("NODEMM", LineNo, True, "N", tl, ". , -", s, "E")
                    End If
                    WTF.SplitString(tl, sd)
                    k = WTF.Aray(0)
                    l = WTF.Aray(1)
                    DBA.AddNet(NHDR, k, l, LineNo, sl, tl, obss, sb, s)
                    sb = False
                    obfw = True


                    sa = sa + 1
                Loop
            End If
        Loop

        ' Checks the last net, which has no following "(" to trigger the single-pin check.
        If sa = 1 Then
            DBA.AddToET("SNN", sl, True, "N", obss, "", s, "I") '5.0
        End If
        ' Records the detected separator as the input format; nothing is set when no pin line was
        ' read.
        Select Case sd
            Case "." : DBA.SubInFileFormat = "Period" '06 02 2014
            Case "-" : DBA.SubInFileFormat = "Hyphen" '06 02 2014
            Case "," : DBA.SubInFileFormat = "Comma" '06 02 2014
        End Select

        NetErrors = NetErrors & s
        Return WTF.ToBool(s)
    End Function
    ''' <summary>
    ''' Reads seven-line component blocks, with FS as the position in the block: 0 designator, 1
    ''' package, 2 part, 3 to 5 ignored, 6 the closing "]", 7 no block open. It returns on the first
    ''' "(" line, leaving it in tl for ReadNets.
    ''' </summary>
    Private Function ReadComponents(ByVal obr As StreamReader, ByRef PartErrors As String, ByRef LineNo As Integer, ByRef tl As String, ByRef Pcount As Integer, ByRef Bcount As Integer) As Boolean
        Dim obf As String = ""
        Dim o As String
        Dim BeforeFirstBrkt As Boolean
        Dim Part, Package, k As String
        ' FS starts at 7 so the first "[" is not reported as ending an incomplete block.
        Dim FS As Integer = 7 'Part Structure Value
        Dim GN As Boolean = True
        Dim OpnBkt As Boolean = False
        BeforeFirstBrkt = True
        k = ""
        Do While Not obr.Peek = -1 '4.3
            If Not GN Then
                tl = WTF.ReadLine(obr, LineNo, True, False)  'Read line from file
                Pcount = WTF.UpdateCount(tl, Pcount, "(", ")") 'Update Counts
                Bcount = WTF.UpdateCount(tl, Bcount, "[", "]") 'Update Counts
            Else
                GN = False
            End If
            ' A "[" restarts the block at FS 0; a previous block that did not reach FS 7 is
            ' reported as incomplete, and one never closed also gets a missing "]" entry.
            If tl = "[" Then
                If Not FS = 7 Then DBA.AddToET("PCE", LineNo, True, "C", tl, "", k, "E") '1.0
                If Not BeforeFirstBrkt Then DBA.AddToET("CBM", LineNo, True, "C", tl, "]", k, "E") '14 02 2020
                OpnBkt = True
                BeforeFirstBrkt = False
                FS = 0
            ElseIf WTF.LeftStr(tl, 1) = "*" Then 'Skip comments

            ElseIf Trim(tl) = "(" Then
                GoTo EndParts

            ElseIf OpnBkt = False And tl = "" Then
            Else
                ' Inside an open block blank lines are not skipped; they fill fields 3 to 5. E.g.
                ' "[", "R1", "0805", "10K", three blanks and "]" step FS from 0 to 7, creating R1
                ' with that package and part.
                Select Case FS
                    Case 0
                        obf = tl
                        FS = FS + 1
                        BeforeFirstBrkt = False

                        DBA.AddComponent(obf, False, "", False, "", False, "", False, "", LineNo, tl, True, k) '5.3
                        '08.05
                    Case 1
                        Package = tl
                        FS = FS + 1
                        BeforeFirstBrkt = False
                        '15.2

                        DBA.AddComponentValue(False, obf, "Pkg", True, Package, LineNo, True, "C", tl, k) '1.4
                        '08.05
                    Case 2
                        Part = tl
                        FS = FS + 1
                        BeforeFirstBrkt = False
                        '15.2
                        DBA.AddComponentValue(False, obf, "Prt", False, Part, LineNo, True, "C", tl, k) '1.4

                    Case 3, 4, 5
                        FS = FS + 1
                        BeforeFirstBrkt = False
                    ' Field 6 must be "]" and the block must have been opened by "["; either
                    ' failure is logged, and FS still moves to 7.
                    Case 6
                        If Not (tl = "]") Then DBA.AddToET("CBM", LineNo, True, "C", tl, "]", k, "E") '14 02 2020
                        If Not OpnBkt Then DBA.AddToET("CBM", LineNo, True, "C", tl, "[", k, "E") '14 02 2020
                        BeforeFirstBrkt = True
                        OpnBkt = False
                        FS = FS + 1
                    ' Any further non-blank line after a finished block, before the next "[", is
                    ' reported as a missing bracket.
                    Case Else
                        If Not OpnBkt Then
                            DBA.AddToET("CBM", LineNo, True, "C", tl, "[", k, "E") '14 02 2020
                        Else
                            DBA.AddToET("CBM", LineNo, True, "C", tl, "]", k, "E") '14 02 2020
                        End If
                        '08.05
                End Select
            End If
        Loop
        ' Reaching the end of the file without a "(" means no net section followed, which is
        ' logged; the GoTo above skips this entry.
        DBA.AddToET("EOFE", LineNo, True, "C", tl, "", k, "C")
EndParts:
        PartErrors = PartErrors & k
        Return WTF.ToBool(k)
    End Function
End Class

' Reads and writes a netlist text file made of a $PACKAGES section, a $NETS section and a closing
' $END line, in either a "Long" layout with quoted package, part and value fields or a "Short"
' unquoted one. SaveWireList writes parts and then nets through WriteComponents and WriteNets,
' with one line counter shared by both, and passes the error flags and texts to DBA.SaveEnd.
' LoadWireList first calls GetFileType to classify the whole file and fill the needs field. It
' parses only when a type was found, no required punctuation is missing and no forbidden
' punctuation was seen, handing each section to ReadComponents or ReadNets. SetDB and SetWTF must
' be called first, because all line I/O and record storage go through those two objects.
Imports System.IO
Imports WTFunctions
Imports DBArrays
Imports System.Math

Public Class AllegroF
    Private WTF As Functions
    Private DBA As DBArrays.DBArrays
    ''' <summary>
    ''' Shared between GetFileType and LoadWireList: anything left in it after a scan stops parsing
    ''' and is reported under IFFN.
    ''' </summary>
    Private needs As String
    Public Sub New()
        ' Punctuation every wire list must contain. GetFileType sets it again at the start of
        ' each scan and rewrites it from each scanned line.
        Me.needs = "!;$.'"
    End Sub
    ''' <summary>
    ''' Stores the DBArrays instance that holds the part and net records and collects error text for
    ''' every other method.
    ''' </summary>
    Public Function SetDB(ByVal DBX As DBArrays.DBArrays) As Boolean
        DBA = DBX
    End Function
    Public Function SetWTF(ByVal WTFX As Functions) As Boolean
        WTF = WTFX
    End Function
    ''' <summary>
    ''' LineNo starts at 1 and is passed ByRef, so net lines continue the numbering of the part
    ''' lines. ProjectName is not used here.
    ''' </summary>
    Public Sub SaveWireList(ByVal filn As String, ByRef PartHdr As String, ByRef PartErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        Dim obw As StreamWriter
        Dim LineNo As Integer
        Dim tl As String = ""
        Dim NetsErr As Boolean = False
        Dim PartsErr As Boolean = False
        LineNo = 1
        obw = New StreamWriter(filn)
        ' The Long layout always takes SortedParts because WriteComponents merges only adjacent
        ' records with equal Part, Package and Value. DSO chooses sorted or unsorted input only
        ' for the nets, and in the Short layout also for the parts.
        If DBA.SubOutFileFormat = "Long" Then
            ' * Write components then nets
            PartsErr = WriteComponents(obw, LineNo, PartErrors, DBA.SortedParts)
            If DBA.DSO Then
                NetsErr = WriteNets(obw, LineNo, NetErrors, DBA.SortedNets)
            Else
                NetsErr = WriteNets(obw, LineNo, NetErrors, DBA.Nets)
            End If
        Else
            ' * Write components then nets
            If DBA.DSO Then
                PartsErr = WriteComponents(obw, LineNo, PartErrors, DBA.SortedParts)
                NetsErr = WriteNets(obw, LineNo, NetErrors, DBA.SortedNets)
            Else
                PartsErr = WriteComponents(obw, LineNo, PartErrors, DBA.Parts)
                NetsErr = WriteNets(obw, LineNo, NetErrors, DBA.Nets)
            End If
        End If
        ' LoadWireList accepts $END only as the file's last line.
        tl = "$END"
        WTF.WriteLine(obw, LineNo, tl)
        obw.Close()
        obw.Dispose()
        DBA.SaveEnd(PartsErr, PartHdr, PartErrors, True, "", "", NetsErr, NetHdr, NetErrors, _
                WireListFile, filn, True)
    End Sub
    ''' <summary>
    ''' Writes one line per run of adjacent records with the same Net, for example "GND;  U1.7
    ''' U2.7". The doubled space comes from "; " followed by " " before each pin. The loop stops at
    ''' UBound - 1, so the array's last slot is never written. A net whose records are not adjacent
    ''' is written as two lines.
    ''' </summary>
    Private Function WriteNets(ByVal obw As StreamWriter, ByRef LineNo As Integer, ByRef NetErrors As String, ByRef ARAN As DBArrays.DBArrays.Net()) As Boolean
        Dim ErrorString, tl, LastNet, Pin, ErrText As String
        Dim i, NoOfWires As Integer
        Dim FirstTime As Boolean

        tl = ""
        NoOfWires = 0
        LastNet = ""
        FirstTime = True
        ErrorString = ""
        Pin = ""
        ErrText = ""

        tl = "$NETS"
        WTF.WriteLine(obw, LineNo, tl)
        tl = ""
        For i = 0 To UBound(ARAN) - 1
            Pin = DBA.GetPin(i, ARAN)
            ' A new net flushes the previous net's line, except on the first record, where nothing
            ' has been built yet.
            If ARAN(i).Net <> LastNet Then
                If FirstTime Then
                    FirstTime = False
                Else
                    If tl <> "" Then
                        WTF.WriteLine(obw, LineNo, tl)
                    End If
                End If
                LastNet = ARAN(i).Net
                ' An empty net is either dropped (DDEN set, with tl cleared so nothing is flushed)
                ' or logged as EN and written as a bare "NAME; ". In both cases Continue skips
                ' adding the record's pin.
                If DBA.IsEmptyNet(ARAN(i).Component, Pin, i, ARAN) Then
                    If DBA.DDEN Then
                        tl = ""
                        Continue For
                    End If
                    DBA.AddToET("EN", LineNo, True, "N", tl, LastNet, ErrText, "I")
                    tl = LastNet & "; "
                    Continue For
                Else
                    tl = LastNet & "; "
                End If
                NoOfWires = 0
            End If
            tl = tl & " " & ARAN(i).Component & "." & Pin
            ' Component and pin are checked with the current line number. Any text appended to
            ' ErrText makes the function return an error flag to SaveEnd.
            DBA.ChkOutVal("C", ARAN(i).Component, LineNo, True, "N", tl, ErrText)
            DBA.ChkOutVal("PIN", Pin, LineNo, True, "N", tl, ErrText)
            NoOfWires += 1
            ' Seven pins per line, then " ," and a four-space continuation line if the net goes
            ' on. Example: 15 pins give lines of 7, 7 and 1, and 7 pins give one line.
            If NoOfWires = 7 AndAlso i < UBound(ARAN) - 1 AndAlso ARAN(i + 1).Net = LastNet Then
                tl = tl & " ,"
                WTF.WriteLine(obw, LineNo, tl)
                tl = "    "
                NoOfWires = 0
            End If
        Next
        ' Flushes the last net's line, which the loop only writes when the next net starts.
        If Trim(tl) <> "" Then
            WTF.WriteLine(obw, LineNo, tl)
        End If
        NetErrors = NetErrors & ErrText
        Return WTF.ToBool(ErrText)
    End Function

    ''' <summary>
    ''' Long layout: one header per run of equal Part, Package and Value, then component names. For
    ''' example, package 0805, part RES, value 10K with R1 and R2 gives "'0805' ! 'RES' ! '10K' ; R1
    ''' R2". Short layout: one line per component, "VAL! PKG; R1". Any text collected in ln becomes
    ''' the returned error flag.
    ''' </summary>
    Private Function WriteComponents(ByVal obw As StreamWriter, ByRef LineNo As Integer, ByRef PartErrors As String, ByRef ARAP As DBArrays.DBArrays.Part()) As Boolean
        Dim ln, tl, Pkg, pn, Val, CP, CPL, CPV As String
        Dim PartCt As Integer
        Dim FirstTime As Boolean

        tl = ""
        CP = ""
        CPL = ""
        CPV = ""
        PartCt = 0
        ln = ""
        Pkg = ""
        pn = ""
        Val = ""
        FirstTime = True

        tl = "$PACKAGES"
        WTF.WriteLine(obw, LineNo, tl)
        For PartNo As Integer = 0 To UBound(ARAP) - 1
            If DBA.SubOutFileFormat = "Long" Then
                ' FirstTime forces a header for the first record. After that, a change in any of
                ' the three fields flushes the current line and starts a new header.
                If FirstTime Or (CP <> ARAP(PartNo).Part) Or (CPL <> ARAP(PartNo).Package) Or (CPV <> ARAP(PartNo).Value) Then
                    CP = ARAP(PartNo).Part
                    CPL = ARAP(PartNo).Package
                    CPV = ARAP(PartNo).Value
                    PartCt = 0
                    If FirstTime Then
                        FirstTime = False
                    Else
                        WTF.WriteLine(obw, LineNo, tl)
                        tl = ""
                    End If
                    ' Defaults replace the part and package only when both are empty. The same
                    ' condition guards the ChkOutVal calls below, so only defaulted values are
                    ' checked.
                    If ARAP(PartNo).Part = "" And ARAP(PartNo).Package = "" Then
                        pn = DBA.GetDefault("Allegro", "Part")
                        Pkg = DBA.GetDefault("Allegro", "Pkg")
                    Else
                        pn = ARAP(PartNo).Part
                        Pkg = ARAP(PartNo).Package
                    End If
                    ' An empty package adds no quoted field, so the line begins directly with "!
                    ' ".
                    If Pkg = "" Then
                        tl = ""
                    Else
                        tl = "'" & Pkg & "' "
                    End If
                    If pn = "" Then
                        tl = tl & "! "
                    Else
                        tl = tl & "! '" & pn & "' "
                    End If
                    If ARAP(PartNo).Value = "" Then
                        Val = DBA.GetDefault("Allegro", "Val")
                    Else
                        Val = ARAP(PartNo).Value
                    End If
                    If Val = "" Then
                        tl = tl & "! "
                    Else
                        tl = tl & "! '" & Val & "' "
                    End If
                    tl = tl & ";"
                    If ARAP(PartNo).Part = "" And ARAP(PartNo).Package = "" Then
                        DBA.ChkOutVal("PRT", ARAP(PartNo).Part, pn, LineNo, True, "C", tl, ln)
                        DBA.ChkOutVal("PKG", ARAP(PartNo).Package, Pkg, LineNo, True, "C", tl, ln)
                    End If
                End If
                tl = tl & " " & ARAP(PartNo).Component
                PartCt = PartCt + 1
                ' Reads ARAP(PartNo + 1), which exists because the loop stops one short of UBound.
                ' Example: nine equal parts give eight names, " ,", and then a six-space line
                ' holding the ninth.
                If (PartCt = 8) And (CP = ARAP(PartNo + 1).Part) And (CPL = ARAP(PartNo + 1).Package) And (CPV = ARAP(PartNo + 1).Value) Then
                    tl = tl & " ,"
                    WTF.WriteLine(obw, LineNo, tl)
                    tl = "      "
                    PartCt = 0
                End If
            Else
                ' The Short layout writes the value before the package and uses no quotes. Each
                ' component gets its own line, so tl is cleared after each write.
                If ARAP(PartNo).Package = "" Then
                    Pkg = DBA.GetDefault("Allegro", "Pkg")
                Else
                    Pkg = ARAP(PartNo).Package
                End If
                If ARAP(PartNo).Value = "" Then
                    Val = DBA.GetDefault("Allegro", "Val")
                Else
                    Val = ARAP(PartNo).Value
                End If
                DBA.ChkOutVal("PKG", ARAP(PartNo).Package, Pkg, LineNo, True, "C", tl, ln)
                tl = Val & "! " & Pkg & "; " & ARAP(PartNo).Component
                WTF.WriteLine(obw, LineNo, tl)
                tl = ""
            End If
        Next
        If tl <> "" Then
            WTF.WriteLine(obw, LineNo, tl)
        End If
        PartErrors = PartErrors & ln
        Return WTF.ToBool(ln)
    End Function
    ''' <summary>
    ''' NotFound is reset on each call. A missing file returns at once, without calling LoadEnd and
    ''' without touching the error strings. GetFileType opens its own reader, so the file is read
    ''' twice.
    ''' </summary>
    Public Sub LoadWireList(ByVal filn As String, ByRef Header As String, ByRef HeaderErrors As String, ByRef PartHdr As String, ByRef PartErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef EndHdr As String, ByRef EndErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        Dim FatalError, BadValue, EndReached As Boolean
        Dim tl, ftype As String
        Dim ln, po, FLine As Integer
        Dim Part As Boolean
        Dim ibr As StreamReader

        DBA.NotFound = New String(0) {}
        If File.Exists(filn) = False Then
            Exit Sub
        End If
        FatalError = False
        tl = ""
        FLine = 0
        ln = 0
        po = 0
        Part = False
        BadValue = False
        EndReached = False

        ibr = New StreamReader(filn)
        ftype = GetFileType(filn, po)
        ' An unknown type or missing punctuation is fatal and reported first. Forbidden
        ' punctuation is reported only when the type checks pass, using the line that GetFileType
        ' left in po.
        If (ftype = "") Or (needs <> "") Then
            DBA.AddToET("IFF", 0, True, "F", "", "", HeaderErrors, "C")
            If needs <> "" Then DBA.AddToET("IFFN", po, True, "F", tl, needs, HeaderErrors, "C")
        ElseIf DBA.PunctuationErr <> "" Then
            DBA.AddToET("IFFP", po, True, "F", tl, DBA.PunctuationErr, HeaderErrors, "C")
        Else
            ' po held the line of the first forbidden character and is reset so parsing counts
            ' lines from 1.
            po = 0
            While (ibr.Peek() <> -1)
                tl = WTF.ReadLine(ibr, po, True, False)
                If tl = "" Then Continue While
                If WTF.LeftStr(tl, 1) = "*" Then Continue While
                ' ReadComponents returns the "$NETS" line it stopped on through tl, so the next
                ' test starts ReadNets in the same pass. ReadNets likewise leaves "$END" in tl for
                ' the end check.
                If tl = "$PACKAGES" Then Part = ReadComponents(ibr, PartErrors, po, tl)
                If tl = "$NETS" Then BadValue = ReadNets(ibr, NetErrors, po, tl)
                ' $END counts only when it is the last line read. Matching here is case-sensitive,
                ' while the section readers compare in upper case.
                If ibr.Peek() = -1 Then
                    If tl = "$END" Then
                        EndReached = True
                    Else
                        DBA.AddToET("EOFM", po, True, "E", tl, "$END", EndErrors, "I")
                    End If
                End If
            End While
        End If

        ibr.Close()
        ibr.Dispose()

        DBA.LoadEnd(True, "", "", Part, PartHdr, PartErrors, True, "", "", _
                     BadValue, NetHdr, NetErrors, EndReached, EndHdr, EndErrors, 0, "", _
                     0, "", WireListFile, filn, True)
    End Sub
    ''' <summary>
    ''' Scans the whole file in upper case and returns "Short", "Long" or "". Both types need
    ''' $PACKAGES, a line with "!" and ";" before any net node line, $NETS, and a net line with ";"
    ''' and ".". Long also needs an apostrophe somewhere in the file, and Short needs none. ln ends
    ''' at the last line read, or at the first line with forbidden punctuation.
    ''' </summary>
    Public Function GetFileType(ByVal filn As String, ByRef ln As Integer) As String
        Dim tl, ft, Point As String
        Dim SpecifyPkgLocations, [Long], Part, Net, NetNoPart As Boolean
        Dim LongPointer As Integer
        Dim obr As StreamReader
        tl = ""
        ft = ""
        Part = False
        SpecifyPkgLocations = False
        [Long] = False
        Net = False
        NetNoPart = False
        LongPointer = 0
        Point = ""
        needs = "!;$.'"
        obr = New StreamReader(filn)
        While (obr.Peek() <> -1)
            tl = UCase(WTF.ReadLine(obr, ln, False, False))
            If tl = "" Then Continue While
            If WTF.LeftStr(tl, 1) = "*" Then Continue While
            If tl = "$PACKAGES" Then _
                Part = True
            If Part And (NetNoPart = False) And _
             ((InStr(tl, "!") > 0) And (InStr(tl, ";") > 0)) Then [Long] = True
            If tl = "$NETS" Then _
                Net = True
            If Net And (InStr(tl, ";") > 0) And (InStr(tl, ".") > 0) Then NetNoPart = True
            If InStr(tl, "'") > 0 Then _
                SpecifyPkgLocations = True
            ' Only the first line with a forbidden character is kept. Its PunctuationErr text is
            ' saved in Point and restored after the scan, so the reported text matches the
            ' reported line.
            If (LongPointer = 0) And (DBA.HasPuncuation(tl, "({[""=:#*|^")) Then
                LongPointer = ln
                Point = DBA.PunctuationErr
            End If
            needs = DBA.NeedsPunctuation(tl, needs)
        End While
        ' The Short layout has no quotes, so the apostrophe is dropped from needs and its absence
        ' does not block loading.
        If Part And (SpecifyPkgLocations = False) And [Long] And Net And NetNoPart Then
            ft = "Short"
            needs = needs.Replace("'", "")
        End If
        If Part And SpecifyPkgLocations And [Long] And Net And NetNoPart Then ft = "Long"
        If LongPointer <> 0 Then
            ln = LongPointer
            DBA.PunctuationErr = Point
        End If
        obr.Close()
        obr.Dispose()
        Return ft
    End Function
    ''' <summary>
    ''' Parses "NET; A.1 B.2" lines until any "$" line, which is left in tl. A trailing "," marks a
    ''' continuation, and the next line holds only nodes for the same net. For example, "GND; U1.7
    ''' ," followed by "U2.7" adds both nodes under GND.
    ''' </summary>
    Private Function ReadNets(ByVal obr As StreamReader, ByRef NetErrors As String, ByRef LineNo As Integer, ByRef tl As String) As Boolean
        Dim ln As String
        Dim BadValue, Cont As Boolean
        Dim lcnt, Pv As Integer
        Dim ONet As String
        Dim mline, qualifiers, SE As Boolean
        Dim ResList, Key, CompPn, CompPv, CompPt, CompPVr As String
        Dim SNN As Integer
        CompPVr = "'"
        ln = ""
        Cont = False
        BadValue = False
        qualifiers = False
        ONet = ""
        CompPv = ""
        CompPt = ""
        ResList = ""
        Key = ""
        lcnt = 0
        Pv = 0
        mline = False
        SNN = 0
        SE = False
        CompPn = ""
        While (obr.Peek() <> -1)
            tl = WTF.ReadLine(obr, LineNo, True, False)
            If tl = "" Then Continue While
            If WTF.LeftStr(tl, 1) = "*" Then Continue While
            If UCase(tl) = "$END" Then Exit While
            If WTF.LeftStr(tl, 1) = "$" Then Exit While
            Key = tl
            lcnt = LineNo
            If WTF.RightStr(tl, 1) = "," Then
                tl = Trim(WTF.LeftStr(tl, Len(tl) - 1))
                mline = True
            Else
                mline = False
            End If
            ' Cont comes from the previous line's trailing comma. Only a non-continued line is
            ' split at ";" to set a new net name.
            If Cont Then
                ResList = Trim(tl)
            Else
                If WTF.GetSplitVals(tl, CompPn, ResList, ";") = False Then
                    DBA.AddToET("NETMM", LineNo, True, "N", tl, ";", ln, "C")
                Else
                    ' A header line with no nodes is recorded as an empty net under its name.
                    If ResList = "" Then DBA.AddEmptyNet(CompPn, lcnt, Key, ln)
                End If
                qualifiers = True
            End If
            Pv = WTF.SplitString(ResList, " ", False, True, WTF.Aray)

            For x As Integer = 0 To Pv - 1
                ' A node without "." is logged, but AddNet still receives the full token and the
                ' line key.
                If WTF.GetSplitVals(WTF.Aray(x), CompPt, CompPVr, ".") = False Then DBA.AddToET("NODEMM", LineNo, True, "N", WTF.Aray(x), ".", ln, "E")
                DBA.AddNet(CompPn, CompPt, CompPVr, LineNo, lcnt, _
                           WTF.Aray(x), Key, qualifiers, ln)

                ' qualifiers is True only for the first node of a header line. SNN is logged when
                ' that header line holds exactly one node, even if continuation lines add more.
                If (Pv = 1) And qualifiers Then
                    DBA.AddToET("SNN", lcnt, True, "N", Key, "", ln, "I")
                End If
                qualifiers = False
            Next
            Cont = mline
        End While
        NetErrors = NetErrors & ln
        Return WTF.ToBool(ln)
    End Function
    ''' <summary>
    ''' Parses component lines until $NETS, which is returned in tl, or $END, which is logged as
    ''' EOSNF. Reaching the end of the file logs EOFE. The text left of ";" is split at "!": two
    ''' fields mean Short, three mean Long. The first line fixes the layout, and later lines in the
    ''' other layout are logged as PCE.
    ''' </summary>
    Private Function ReadComponents(ByVal obr As StreamReader, ByRef PartErrors As String, ByRef LineNo As Integer, ByRef tl As String) As Boolean
        Dim ln, Part, CompPL As String
        Dim QuotesUsed As Boolean
        Dim PndLocation, SpaceLocation, PartCount As Integer
        Dim CompPN As String
        Dim CompVal As String
        Dim CompPkgL As String
        Dim CompPkg As String
        CompPkg = ""
        CompPL = ""
        CompVal = ""
        Part = ""
        ln = ""
        PndLocation = 0
        SpaceLocation = 0
        CompPN = ""
        CompPkgL = ""
        QuotesUsed = False
        Dim SkipWrite, FirstTime, SkipFirst As Boolean
        SkipWrite = False
        SkipFirst = False
        FirstTime = True
        PartCount = 0
        While (obr.Peek() <> -1)
            tl = WTF.ReadLine(obr, LineNo, True, False)
            If tl = "" Then Continue While
            ' Lines ending in "," are joined with the next, with the comma turned into a space so
            ' names stay separated. At end of file the joined text is kept as it is.
            While (WTF.RightStr(tl, 1) = ",")
                tl = WTF.LeftStr(tl, Len(tl) - 1) & " "
                If obr.Peek() = -1 Then Exit While
                tl = tl & WTF.ReadLine(obr, LineNo, True, False)
            End While
            If UCase(tl) = "$END" Then
                DBA.AddToET("EOSNF", LineNo, True, "C", tl, "", ln, "E")
                PartErrors = PartErrors & ln
                Return WTF.ToBool(ln)
            End If
            If UCase(tl) = "$NETS" Then
                PartErrors = PartErrors & ln
                Return WTF.ToBool(ln)
            End If
            PndLocation = InStr(tl, "!")
            If PndLocation = 0 Then DBA.AddToET("CMM", LineNo, True, "C", tl, "!", ln, "E")
            SpaceLocation = InStr(tl, ";")
            If SpaceLocation = 0 Then DBA.AddToET("CMM", LineNo, True, "C", tl, ";", ln, "E")
            ' Lines missing either mark are logged once per missing mark and then skipped.
            If (PndLocation = 0) Or (SpaceLocation = 0) Then Continue While
            WTF.GetSplitVals(tl, CompPN, CompPkgL, ";")
            PartCount = WTF.SplitString(CompPN, "!", False, True, WTF.Aray)
            Select Case PartCount
                Case 2
                    CompPkg = WTF.Aray(0)
                    CompVal = WTF.Aray(1)
                    QuotesUsed = False
                    DBA.SubInFileFormat = "Short"
                    If FirstTime Then
                        FirstTime = False
                        SkipFirst = False
                    End If
                    If SkipFirst Then DBA.AddToET("PCE", LineNo, True, "C", tl, "", ln, "E")
                Case 3
                    CompVal = WTF.Aray(0)
                    CompPL = WTF.Aray(1)
                    CompPkg = WTF.Aray(2)
                    CompPkg = WTF.TrimIt(CompPkg, "'")
                    QuotesUsed = True
                    DBA.SubInFileFormat = "Long"
                    If FirstTime Then
                        FirstTime = False
                        SkipFirst = True
                    End If
                    If SkipFirst = False Then DBA.AddToET("PCE", LineNo, True, "C", tl, "", ln, "E")
                Case Else
                    CompVal = ""
                    CompPL = ""
                    DBA.AddToET("PCE", LineNo, True, "C", tl, "", ln, "E")
            End Select
            If QuotesUsed Then
                ' Split length minus one counts apostrophes, so "'RES'" gives three pieces and
                ' passes with two.
                If CompVal.Split(WTF.Apostrophe).Length - 1 <> 2 Then _
                    DBA.AddToET("PKGBM", LineNo, True, "C", tl, "'", ln, "E")
                CompVal = WTF.TrimIt(CompVal, "'")
                If CompPL.Split(WTF.Apostrophe).Length - 1 <> 2 Then _
                    DBA.AddToET("PRTBM", LineNo, True, "C", tl, "'", ln, "E")
                CompPL = WTF.TrimIt(CompPL, "'")
            End If
            ' This overload also fills the shared WTF.Aray, replacing the "!" fields already taken
            ' out above.
            PartCount = WTF.SplitString(CompPkgL, " ")
            SkipWrite = True
            For x As Integer = 0 To PartCount - 1
                Part = WTF.Aray(x)
                ' Only the first component of a line gets SkipWrite True, and in the Long layout
                ' also the quoted flag.
                DBA.AddComponent(Part, QuotesUsed And SkipWrite, CompPL, SkipWrite, CompVal, False, "", False, CompPkg, LineNo, tl, True, ln)
                SkipWrite = False
            Next
        End While
        DBA.AddToET("EOFE", LineNo, True, "C", tl, "", ln, "C")
        PartErrors = PartErrors & ln
        Return WTF.ToBool(ln)
    End Function
End Class

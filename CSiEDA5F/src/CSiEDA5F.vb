' Reads and writes a plain-text netlist in the CSIEDA5 Netlist5 layout of "Key = Value" lines.
' Parts and nets are held in the shared DBArrays instance, and the Functions helper does line I/O,
' splitting and error flags. SetDB and SetWTF must be called first, since every other method goes
' through DBA and WTF. Saving writes a header, a Part List, a Net List and an end marker, then
' hands the collected errors to DBA.SaveEnd. Loading first checks the whole file with GetFileType,
' then makes a second pass in which ReadHeader, ReadComponents and ReadNets each consume lines
' until the next section marker, leaving that line in the caller's variable so the next reader can
' be chosen from it.
Imports System.IO
Public Class CSiEDA5F
    ''' <summary>
    ''' Helper for line reading and writing, string splitting, unit conversion and turning error
    ''' text into a flag; set by SetWTF.
    ''' </summary>
    Private WTF As WTFunctions.Functions
    ''' <summary>
    ''' Shared design store holding parts, nets, component positions, settings and the error table;
    ''' set by SetDB.
    ''' </summary>
    Private DBA As DBArrays.DBArrays
    ''' <summary>
    ''' Punctuation still expected in the file. GetFileType resets it to "*.=" and replaces it with
    ''' DBA.NeedsPunctuation's result for each non-empty line, and LoadWireList refuses the file if
    ''' any text remains.
    ''' </summary>
    Private needs As String = "*.="
    ''' <summary>
    ''' Must be called before saving or loading, since every other method reads DBA.
    ''' </summary>
    Public Function SetDB(ByVal DBX As DBArrays.DBArrays) As Boolean
        DBA = DBX
    End Function
    ''' <summary>
    ''' Must be called before saving or loading, since every line is read or written through WTF.
    ''' </summary>
    Public Function SetWTF(ByVal WTFX As WTFunctions.Functions) As Boolean
        WTF = WTFX
    End Function
    ''' <summary>
    ''' Overwrites filn with a full netlist. LineNo is passed by reference through every writer, so
    ''' it counts output lines across all sections for the error entries.
    ''' </summary>
    Public Sub SaveWireList(ByVal filn As String, ByRef PartHdr As String, ByRef PartErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        Dim rvalu As String = ""
        Dim LineNo As Integer = 1
        Dim IFFW As Boolean = False
        Dim NFFW As Boolean = False
        Dim obw As StreamWriter
        obw = New StreamWriter(filn)

        WriteHeader(obw, LineNo)
        ' With DSO set, the sorted copies are written, and WriteComponents takes package and part
        ' from each record instead of calling the cross-reference lookup.
        If DBA.DSO Then
            IFFW = WriteComponents(obw, LineNo, PartErrors, DBA.SortedParts)
            NFFW = WriteNets(obw, LineNo, NetErrors, DBA.SortedNets)
        Else
            IFFW = WriteComponents(obw, LineNo, PartErrors, DBA.Parts)
            NFFW = WriteNets(obw, LineNo, NetErrors, DBA.Nets)
        End If
        rvalu = "* End of Netlist"
        WTF.WriteLine(obw, LineNo, rvalu)

        ' Closing flushes the StreamWriter, so the file on disk holds every line before
        ' DBA.SaveEnd receives its name.
        obw.Close()
        obw.Dispose()
        DBA.SaveEnd(IFFW, PartHdr, PartErrors, True, "", "", NFFW, NetHdr, NetErrors, WireListFile, filn, True)
    End Sub
    ''' <summary>
    ''' Writes the fixed preamble: format comment, blank line, version, today's date and time from
    ''' Now, the unit line, and a trailing blank line.
    ''' </summary>
    Private Sub WriteHeader(ByVal obw As StreamWriter, ByRef LineNo As Integer)
        Dim rvalu As String = ""

        rvalu = "* CSIEDA5 Netlist5 Format"
        WTF.WriteLine(obw, LineNo, rvalu)
        rvalu = ""
        WTF.WriteLine(obw, LineNo, rvalu)
        rvalu = "Design.Version = 5.0"
        WTF.WriteLine(obw, LineNo, rvalu)
        rvalu = "Design.Date = " & Format(Now, "yyyy-MM-dd")
        WTF.WriteLine(obw, LineNo, rvalu)
        rvalu = "Design.Time = " & Format(Now, "HH:mm:ss")
        WTF.WriteLine(obw, LineNo, rvalu)
        rvalu = "Design.Unit = "
        If UCase(DBA.OutputUnits) = "INCH" Then
            rvalu = rvalu & "I"
        Else
            rvalu = rvalu & "MM"
        End If
        WTF.WriteLine(obw, LineNo, rvalu)
        rvalu = ""
        WTF.WriteLine(obw, LineNo, rvalu)
    End Sub
    ''' <summary>
    ''' Writes one "NET.&lt;net&gt;.Node = &lt;component&gt;.&lt;pin&gt;" line per entry of ARAN in
    ''' array order, with pin text from DBA.GetPin for the entry index. Entries of one net must be
    ''' adjacent for the empty-net check to run once per net. Checks append to rvalu2, which is
    ''' added to NetErrors and turned into the return flag by WTF.ToBool.
    ''' </summary>
    Private Function WriteNets(ByVal obw As StreamWriter, ByRef LineNo As Integer, ByRef NetErrors As String, ByRef ARAN() As DBArrays.DBArrays.Net) As Boolean
        Dim rvalu As String = ""
        Dim rvalu2 As String = ""
        Dim GoodNet As Boolean = True
        Dim PinNo As String = ""
        Dim ln As String = ""
        Dim Empty As Boolean = False

        rvalu = "* Net List"
        WTF.WriteLine(obw, LineNo, rvalu)
        ' The loop stops at UBound - 1, so the highest slot of ARAN is not written;
        ' WriteComponents uses the same bound.
        For i As Integer = 0 To UBound(ARAN) - 1
            PinNo = DBA.GetPin(i, ARAN)
            Empty = False
            ' ln holds the last net name seen, so the empty-net test runs only on the first entry
            ' of each net. With DDEN set, that entry is left out of the file; otherwise an EN
            ' information entry is logged and the line is written with nothing after the equals
            ' sign.
            If ln <> ARAN(i).Net Then
                ln = ARAN(i).Net
                If DBA.IsEmptyNet(ARAN(i).Component, PinNo, i, ARAN) Then
                    If DBA.DDEN Then
                        GoTo nx
                    Else
                        Empty = True
                        DBA.AddToET("EN", LineNo, True, "N", rvalu, ln, rvalu2, "I")
                    End If
                End If
            End If
            If Empty Then
                rvalu = "NET." & ARAN(i).Net & ".Node = "
            Else
                rvalu = "NET." & ARAN(i).Net & ".Node = " & ARAN(i).Component & "." & PinNo
            End If
            ' Only real nodes have their component and pin text checked for output, since an
            ' empty-net line carries neither.
            If Not Empty Then
                DBA.ChkOutVal("C", ARAN(i).Component, LineNo, True, "N", rvalu, rvalu2)
                DBA.ChkOutVal("PIN", PinNo, LineNo, True, "N", rvalu, rvalu2)
            End If
            WTF.WriteLine(obw, LineNo, rvalu)
' nx is the skip target for dropped empty nets; it lands on Next so the loop still advances.
nx:     Next
        rvalu = ""
        WTF.WriteLine(obw, LineNo, rvalu)
        NetErrors = NetErrors & rvalu2
        Return WTF.ToBool(rvalu2)
    End Function
    ''' <summary>
    ''' Writes nine "Part.&lt;ref&gt;.&lt;field&gt;" lines per part in a fixed order: PackageTop,
    ''' PackageBot, Value, PartNumber, Sch, UniqID, Class, X, Y. ReadComponents relies on this
    ''' order, because its Y case closes a position slot. PartNumber, Sch, UniqID and Class are
    ''' always written empty.
    ''' </summary>
    Private Function WriteComponents(ByVal obw As StreamWriter, ByRef LineNo As Integer, ByRef PartErrors As String, ByRef ARAP() As DBArrays.DBArrays.Part) As Boolean
        Dim rvalu As String = ""
        Dim rvalu2 As String = ""
        Dim Val As String = ""
        Dim Pkg As String = ""
        Dim Part As String = ""
        Dim ComponentPosition As Integer = 0
        Dim Oreintation As String = ""
        Dim A1 As Double = 0
        Dim B2 As Double = 0
        rvalu = "* Part List"
        WTF.WriteLine(obw, LineNo, rvalu)

        For i As Integer = 0 To UBound(ARAP) - 1
            ' A result of -1, or DoConvert being off, selects the layout with no side and no
            ' coordinates.
            ComponentPosition = DBA.GetCompPosition(ARAP(i).Component)
            ' DBA.XPart and DBA.XPkg are read below in both modes. In DSO mode they are copied
            ' from the record; otherwise GetXrefFromEDWin is called first with the record's
            ' cross-reference ID, value and type.
            If DBA.DSO Then
                DBA.XPart = ARAP(i).Part
                DBA.XPkg = ARAP(i).Package
            Else
                DBA.GetXrefFromEDWin(ARAP(i).XRefID, ARAP(i).Value, ARAP(i).CompType)
            End If
            If ARAP(i).Value = "" Then
                Val = DBA.GetDefault("Accel", "Val")
            Else
                Val = ARAP(i).Value
            End If
            ' Empty part or package text falls back to the CSiEDA5 defaults from DBA.GetDefault.
            If DBA.XPart = "" Then
                Part = DBA.GetDefault("CSiEDA5", "Part")
            Else
                Part = DBA.XPart
            End If
            If DBA.XPkg = "" Then
                Pkg = DBA.GetDefault("CSiEDA5", "Pkg")
            Else
                Pkg = DBA.XPkg
            End If
            If ComponentPosition = -1 Or Not DBA.DoConvert Then
                rvalu = "Part." & ARAP(i).Component & ".PackageTop = " & Pkg
                DBA.ChkOutVal("PKG", DBA.XPkg, Pkg, LineNo, True, "C", rvalu, rvalu2)
                WTF.WriteLine(obw, LineNo, rvalu)
                rvalu = "Part." & ARAP(i).Component & ".PackageBot ="
                WTF.WriteLine(obw, LineNo, rvalu)
            Else
                ' Side T or empty puts the package on PackageTop, and side B puts it on
                ' PackageBot; any other side text leaves both lines empty after the equals sign.
                ' For a side-B part U1 with package SO8, the lines are "Part.U1.PackageTop =" and
                ' "Part.U1.PackageBot = SO8".
                If DBA.CompPosition(ComponentPosition).side = "T" Or DBA.CompPosition(ComponentPosition).side = "" Then
                    rvalu = "Part." & ARAP(i).Component & ".PackageTop = " & Pkg
                    DBA.ChkOutVal("PKG", DBA.XPkg, Pkg, LineNo, True, "C", rvalu, rvalu2)
                Else
                    rvalu = "Part." & ARAP(i).Component & ".PackageTop ="
                End If
                WTF.WriteLine(obw, LineNo, rvalu)
                If DBA.CompPosition(ComponentPosition).side = "B" Then
                    rvalu = "Part." & ARAP(i).Component & ".PackageBot = " & Pkg
                    DBA.ChkOutVal("PKG", DBA.XPkg, Pkg, LineNo, True, "C", rvalu, rvalu2)
                Else
                    rvalu = "Part." & ARAP(i).Component & ".PackageBot ="
                End If
                WTF.WriteLine(obw, LineNo, rvalu)
            End If
            ' The part name, not the component value, goes in the Value field; ReadComponents
            ' stores this field back as Prt.
            rvalu = "Part." & ARAP(i).Component & ".Value = " & Part
            DBA.ChkOutVal("PRT", DBA.XPart, Part, LineNo, True, "C", rvalu, rvalu2)
            WTF.WriteLine(obw, LineNo, rvalu)
            rvalu = "Part." & ARAP(i).Component & ".PartNumber ="
            WTF.WriteLine(obw, LineNo, rvalu)
            rvalu = "Part." & ARAP(i).Component & ".Sch ="
            WTF.WriteLine(obw, LineNo, rvalu)
            rvalu = "Part." & ARAP(i).Component & ".UniqID ="
            WTF.WriteLine(obw, LineNo, rvalu)
            rvalu = "Part." & ARAP(i).Component & ".Class ="
            WTF.WriteLine(obw, LineNo, rvalu)
            rvalu = "Part." & ARAP(i).Component & ".X ="
            ' Coordinates are filled only for placed parts with DoConvert on. Otherwise X and Y
            ' stay blank, which ReadComponents later reads back as 0.0000.
            If ComponentPosition = -1 Or Not DBA.DoConvert Then
            Else
                If (UCase(DBA.BoardDatum.ID) = "I" And UCase(DBA.OutputUnits) = "INCH") Or _
                    (UCase(DBA.BoardDatum.ID) = "MM" And UCase(DBA.OutputUnits) = "MM") Then
                    A1 = DBA.CompPosition(ComponentPosition).x1
                    B2 = DBA.CompPosition(ComponentPosition).y1
                Else
                    If UCase(DBA.BoardDatum.ID) = "I" Then
                        A1 = WTF.InchToMM(DBA.CompPosition(ComponentPosition).x1)
                        B2 = WTF.InchToMM(DBA.CompPosition(ComponentPosition).y1)
                    Else
                        A1 = WTF.MMtoInch(DBA.CompPosition(ComponentPosition).x1)
                        B2 = WTF.MMtoInch(DBA.CompPosition(ComponentPosition).y1)
                    End If
                End If
                ' Four decimals are always written, so 12.7 becomes "12.7000".
                rvalu = rvalu & " " & Format(A1, "0.0000")
            End If
            WTF.WriteLine(obw, LineNo, rvalu)
            rvalu = "Part." & ARAP(i).Component & ".Y ="
            If ComponentPosition = -1 Or Not DBA.DoConvert Then
            Else
                rvalu = rvalu & " " & Format(B2, "0.0000")
            End If
            WTF.WriteLine(obw, LineNo, rvalu)
        Next
        rvalu = ""
        WTF.WriteLine(obw, LineNo, rvalu)
        PartErrors = PartErrors & rvalu2
        Return WTF.ToBool(rvalu2)
    End Function
    ''' <summary>
    ''' Loads a netlist file into DBA. When the file does not exist nothing happens, and LoadEnd is
    ''' not called either.
    ''' </summary>
    Public Sub LoadWireList(ByVal filn As String, ByRef Header As String, ByRef HeaderErrors As String, ByRef PartHdr As String, ByRef PartErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef EndHdr As String, ByRef EndErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        If Not File.Exists(filn) Then
            Exit Sub
        End If

        Dim IFF As Boolean = False
        Dim rvalu As String = ""
        Dim Beg As Integer = 0
        Dim ln As Integer = 0
        Dim NETF As Boolean = False
        Dim INF As Boolean = False
        Dim savformat As Boolean = False
        Dim EndW As Boolean = False
        Dim ibr As StreamReader
        Dim FileFormat As String
        Dim tmp3 As String
        ' This reader is opened before GetFileType, which reads the same file through its own
        ' reader, so this one still starts at the first line.
        ibr = New StreamReader(filn)

        FileFormat = GetFileType(filn, ln)
        ' The file is refused when GetFileType did not find every standard section and part field,
        ' or when needs still holds text after its scan. The IFFN entry lists that text at the
        ' line number GetFileType left in ln.
        If FileFormat = "" Or Not needs = "" Then
            DBA.AddToET("IFF", 0, True, "F", "", "", HeaderErrors, "C")
            If Not needs = "" Then
                DBA.AddToET("IFFN", ln, True, "F", rvalu, needs, HeaderErrors, "C")
            End If
        ElseIf Not DBA.PunctuationErr = "" Then
            DBA.AddToET("IFFP", ln, True, "F", rvalu, DBA.PunctuationErr, HeaderErrors, "C")
        Else
            ' ln is reset because GetFileType advanced it over the whole file, so this pass
            ' numbers lines from the start again.
            ln = 0
            While Not ibr.Peek = -1
                rvalu = WTF.ReadLine(ibr, ln, True, False)
                If rvalu = "" Then GoTo nx1
                ' Each reader returns with rvalu holding the line that stopped it, and the tests
                ' below run in order on that same text. One loop pass can therefore go from the
                ' header straight into the part list and then the net list.
                Beg = InStr(UCase(rvalu), "CSIEDA5")
                If Beg > 0 Then
                    IFF = ReadHeader(ibr, HeaderErrors, ln, rvalu)
                End If
                If UCase(Trim(rvalu)) = "* PART LIST" Then
                    INF = ReadComponents(ibr, PartErrors, ln, rvalu)
                End If
                ' A part line with no "* Part List" heading before it is logged as SMM and INF is
                ' forced to False, but the components are still read.
                If WTF.LeftStr(Trim(UCase(rvalu)), 5) = "PART." Then
                    DBA.AddToET("SMM", ln, True, "C", rvalu, "* Part List", PartErrors, "E")
                    INF = False
                    ReadComponents(ibr, PartErrors, ln, rvalu)
                End If
                If UCase(Trim(rvalu)) = "* NET LIST" Then
                    NETF = ReadNets(ibr, NetErrors, ln, rvalu)
                End If
                ' EndW records that the end marker was seen; ReadComponents and ReadNets both stop
                ' at it and leave it in rvalu.
                If UCase(Trim(rvalu)) = "* END OF NETLIST" Then
                    EndW = True
                End If
nx1:        End While
        End If

        ibr.Close()
        ibr.Dispose()
        ' LoadEnd receives the section flags and error text for header, parts, nets and end marker
        ' together, along with both file names.
        DBA.LoadEnd(IFF, Header, HeaderErrors, INF, PartHdr, PartErrors, True, "", "", NETF, NetHdr, NetErrors, EndW, EndHdr, EndErrors, 0, "", 0, "", WireListFile, filn, True)
    End Sub
    ''' <summary>
    ''' Scans the whole file once, upper-casing each line, and returns "Standard" only when both the
    ''' Part List and Net List headings appear and every checked part field is found in the part
    ''' section; otherwise it returns an empty string. Along the way it rebuilds needs and records
    ''' the first punctuation error. ln is passed to WTF.ReadLine for each line and is replaced by
    ''' the error line when one was found.
    ''' </summary>
    Public Function GetFileType(ByVal filn As String, ByRef ln As Integer) As String
        Dim tl As String = ""
        Dim cF As Boolean = False
        Dim dF As Boolean = False
        Dim PLF As Boolean = False
        Dim DesF As Boolean = False
        Dim NLF As Boolean = False
        Dim HasX As Boolean = False
        Dim HasY As Boolean = False
        Dim SepF As Boolean = False
        Dim HasPartNumber As Boolean = False
        Dim HasSch As Boolean = False
        Dim HasUniqId As Boolean = False
        Dim HasClass As Boolean = False
        Dim BegF As Boolean = False
        Dim EndF As Boolean = False
        Dim XF As Boolean = False
        Dim YF As Boolean = False
        Dim Typ As String = ""
        Dim compo As String = ""
        Dim TmpErr As String = ""
        Dim TmpLn As Integer = 0
        Dim rvalu As String = ""
        Dim HasPackage As Boolean = False
        Dim HasValue As Boolean = False
        Dim UnitF As Boolean = False

        Dim ibr As StreamReader = New StreamReader(filn)
        ' needs is reset here so a previous load cannot leave characters behind.
        needs = "*.="
        While Not ibr.Peek = -1
            tl = UCase(WTF.ReadLine(ibr, ln, False, False))
            If tl = "" Then

            Else
                WTF.SplitString(tl, ".")
                If tl.Contains("CSIEDA5") Then BegF = True
                If tl.Contains("DESIGN.") Then EndF = True
                If tl.Contains("PART LIST") Then PLF = True
                ' Part fields count only after the Part List heading and before the Net List
                ' heading.
                If PLF And Not NLF Then
                    ' A field line needs exactly two periods, PART first and an equals sign. The
                    ' third piece is cut at "=" and compared, so "PART.U1.VALUE = 10K" sets
                    ' HasValue.
                    If tl.Split(WTF.Period).Length - 1 = 2 And WTF.Aray(0) = "PART" And tl.Contains("=") Then
                        WTF.GetSplitVals(WTF.Aray(2), WTF.Aray(2), compo, "=")
                        If WTF.Aray(2) = "PACKAGETOP" Then HasPackage = True
                        If WTF.Aray(2) = "PACKAGEBOT" Then HasPackage = True
                        If WTF.Aray(2) = "VALUE" Then HasValue = True
                        If WTF.Aray(2) = "PARTNUMBER" Then HasPartNumber = True
                        If WTF.Aray(2) = "SCH" Then HasSch = True
                        If WTF.Aray(2) = "UNIQID" Then HasUniqId = True
                        If WTF.Aray(2) = "CLASS" Then HasClass = True
                        If WTF.Aray(2) = "X" Then HasX = True
                        If WTF.Aray(2) = "Y" Then HasY = True
                    End If
                    ' A value containing a period adds a fourth piece: "PART.U1.X = 1.5" splits
                    ' into PART, U1, "X = 1" and "5". The exact test above then fails, and the X
                    ' is found by Contains on the third piece instead.
                    If UBound(WTF.Aray) > 2 Then
                        If WTF.Aray(2).Contains("X =") Then HasX = True
                        If WTF.Aray(2).Contains("Y =") Then HasY = True
                    End If
                End If
                If tl.Contains("NET LIST") Then NLF = True
                If PLF Or NLF Then
                    ' Only the first line with one of these marks inside the part or net sections
                    ' is kept. Its line and message are saved here and put back into
                    ' DBA.PunctuationErr after the scan.
                    If TmpLn = 0 And DBA.HasPuncuation(tl, "({[""',:;#|!^") Then
                        TmpLn = ln
                        TmpErr = DBA.PunctuationErr
                    End If
                End If
                needs = DBA.NeedsPunctuation(tl, needs)
            End If
        End While
        If PLF And NLF And HasPackage And HasValue And HasPartNumber And HasSch And HasUniqId And HasClass And HasX And HasY Then
            rvalu = "Standard"
        End If
        ' The saved line number replaces the count in ln, so LoadWireList reports the IFFP error
        ' at that line.
        If Not TmpLn = 0 Then
            ln = TmpLn
            DBA.PunctuationErr = TmpErr
        End If
        ibr.Close()
        ibr.Dispose()
        Return rvalu
    End Function

    ''' <summary>
    ''' Reads header lines until a part or net heading or a PART. or NET. line, which is left in tl
    ''' for LoadWireList to dispatch on. Reaching end of file instead logs EOFE and, when no Design.
    ''' line was seen, a missing-Design entry; leaving early via mx1 logs neither.
    ''' </summary>
    Private Function ReadHeader(ByVal obr As StreamReader, ByRef HeaderErrors As String, ByRef LineNo As Integer, ByRef tl As String) As Boolean
        Dim rvalu As String = ""
        Dim UnitF As Boolean = False
        Dim tmp1 As String = ""
        Dim tmp2 As String = ""
        Dim tmp3 As String
        While Not obr.Peek = -1
            tl = WTF.ReadLine(obr, LineNo, True, False)
            If tl = "" Then GoTo nx1
            If UCase(tl) = "* PART LIST" Then GoTo mx1
            If WTF.LeftStr(UCase(tl), 5) = "PART." Then GoTo mx1
            If UCase(tl) = "* NET LIST" Then GoTo mx1
            If WTF.LeftStr(UCase(tl), 4) = "NET." Then GoTo mx1
            If UCase(WTF.LeftStr(tl, 7)) = "DESIGN." Then UnitF = True
            If UCase(tl).Contains("DESIGN.UNIT") Then
                WTF.GetSplitVals(tl, tmp1, tmp2, "=")
                If UCase(WTF.LeftStr(tmp2, 1)) = "I" Then tmp2 = "I"
                If UCase(WTF.LeftStr(tmp2, 1)) = "M" Then tmp2 = "MM"
                DBA.BoardDatum.ID = tmp2
                If UCase(tmp2) = "MM" Then
                    DBA.InputUnits = "MM"
                Else
                    DBA.InputUnits = "Inch"
                End If
                ' The datum origin is set to zero, and BoardVertex and CompPosition are cut to one
                ' empty slot, which ReadComponents fills from its upper bound.
                DBA.BoardDatum.x = "0.0000"
                DBA.BoardDatum.y = "0.0000"
                ReDim DBA.BoardVertex(0)
                ReDim DBA.CompPosition(0)
            End If
nx1:    End While
        DBA.AddToET("EOFE", LineNo, True, "H", tl, "", rvalu, "C")
        If Not UnitF Then
            DBA.AddToET("PM", LineNo, True, "H", tl, "Design.", rvalu, "E")
        End If
mx1:    HeaderErrors = HeaderErrors & rvalu
        Return WTF.ToBool(rvalu)
    End Function
    ''' <summary>
    ''' Reads "NET.&lt;net&gt;.Node = &lt;component&gt;.&lt;pin&gt;" lines into DBA until a line
    ''' starting with "*", which stays in tl. GoodNet tracks whether the last line gave a component
    ''' or pin; an empty node becomes an empty-net entry when the next valid line arrives or at the
    ''' end. BadNets counts nodes added for the current net, so a net with exactly one node gets an
    ''' SNN information entry.
    ''' </summary>
    Private Function ReadNets(ByVal obr As StreamReader, ByRef NetErrors As String, ByRef LineNo As Integer, ByRef tl As String) As Boolean
        Dim lastnet As String = ""
        Dim ln As String = ""
        Dim linenum As Integer = 0
        Dim AA As String = ""
        Dim NA As String = ""
        Dim nn As String = ""
        Dim PinID As String
        Dim rvalu As String = ""
        Dim rvalu2 As String = ""
        Dim GoodNet As Boolean = True
        Dim NetPosition As String = ""
        Dim PinPosition As Integer = 0
        Dim BadNets As Integer = 0
        Dim tmp1 As String
        Dim cnt As Integer = 0
        Dim NetID As Integer = 0
        Dim Node As String = ""
        Dim Comp As String
        Dim tmp2 As String
        Dim hasNodes As Boolean = False

        While Not obr.Peek = -1
            tl = WTF.ReadLine(obr, LineNo, True, False)
            If tl = "" Then GoTo nx1
            If WTF.LeftStr(tl, 1) = "*" Then GoTo mx1
            ' GetSplitVals puts the left side back into tl and the node text into ln; a line with
            ' no equals sign is logged and skipped.
            If WTF.GetSplitVals(tl, tl, ln, "=") = False Then
                DBA.AddToET("BLFMM", LineNo, True, "N", tl, "=", rvalu2, "C")
                GoTo nx1
            End If
            linenum = tl.Split(WTF.Period).Length - 1
            If Not linenum = 2 Then
                DBA.AddToET("BLFMM", LineNo, True, "N", tl, ".", rvalu2, "C")
                GoTo nx1
            End If
            cnt = WTF.SplitString(tl, ".")
            ' A previous line that set no node is recorded as an empty net here, before lastnet,
            ' NetID and Node move on to this line.
            If Not GoodNet Then
                '* This part gets done after we are done with the net
                DBA.AddEmptyNet(lastnet, NetID, Node, rvalu2)
                GoodNet = False
            End If
            ' RedimIt makes sure three slots exist before Aray(0) to Aray(2) are read.
            If Not cnt = 3 Then
                DBA.AddToET("PCE", LineNo, True, "N", tl, "", rvalu2, "E")
                cnt = WTF.RedimIt(WTF.Aray, 3)
            End If
            If Not UCase(WTF.Aray(0)) = "NET" Then DBA.AddToET("PM", LineNo, True, "N", tl, "Net", rvalu2, "E")
            If Not UCase(WTF.Aray(2)) = "NODE" Then DBA.AddToET("PM", LineNo, True, "N", tl, "Node", rvalu2, "E")
            ' This test must run before lastnet, NetID and Node are overwritten, because it
            ' reports the previous net. With "NET.GND.Node = U1.7" followed by "NET.VCC.Node =
            ' U1.14", BadNets is 1 at the VCC line, so GND is reported as a one-node net.
            If BadNets = 1 And Not lastnet = WTF.Aray(1) Then
                DBA.AddToET("SNN", NetID, True, "N", Node, "", rvalu2, "I")
            End If
            If Not lastnet = WTF.Aray(1) Then BadNets = 0
            GoodNet = False
            lastnet = WTF.Aray(1)
            Node = tl
            NetID = LineNo
            ' A node with nothing after the equals sign leaves GoodNet False, so the net is added
            ' through AddEmptyNet when the next valid line or the end is reached.
            If ln = "" Then GoTo nx1
            ' The node text is split at the period into component AA and pin NA, and a missing
            ' period is logged. AddNet is called for every node with text, and the node counts as
            ' real when either piece is non-empty.
            If WTF.GetSplitVals(ln, AA, NA, ".") = False Then DBA.AddToET("NODEMM", LineNo, True, "N", ln, ".", rvalu2, "E")
            If Not AA = "" Or Not NA = "" Then GoodNet = True
            DBA.AddNet(lastnet, AA, NA, LineNo, NetID, tl, Node, True, rvalu2)
            BadNets = BadNets + 1
nx1:    End While
        ' Reached only at end of file, so a net section with no following line starting with "*"
        ' gets an EOFM entry naming the end marker.
        DBA.AddToET("EOFM", LineNo, True, "N", "", "* End of Netlist", rvalu2, "E")
' The last net is never followed by another net name, so its single-node and empty-node checks are
' repeated here.
mx1:    If BadNets = 1 Then
            DBA.AddToET("SNN", NetID, True, "N", Node, "", rvalu2, "I")
        End If
        If Not GoodNet Then
            '* This part get done if the Last net has no nodes.
            DBA.AddEmptyNet(lastnet, NetID, Node, rvalu2)
            GoodNet = False
        End If
        NetErrors = NetErrors & rvalu2
        Return WTF.ToBool(rvalu2)
    End Function
    ''' <summary>
    ''' Reads "Part.&lt;ref&gt;.&lt;field&gt; = &lt;value&gt;" lines until the Net List heading, the
    ''' end marker or a NET. line, which stays in tl. Lines of one component must be adjacent: a new
    ''' reference closes the previous one, reporting any missing PackageTop, PackageBot or Value at
    ''' that component's first line, and then calls DBA.AddComponent. Positions go into the top slot
    ''' of DBA.CompPosition, which only the Y field advances.
    ''' </summary>
    Private Function ReadComponents(ByVal obr As StreamReader, ByRef PartErrors As String, ByRef LineNo As Integer, ByRef tl As String) As Boolean
        Dim rvalu2 As String = ""
        Dim cnt As Integer = 0
        Dim compname As String = ""
        Dim OK As Boolean
        Dim Comp As String = ""
        Dim First As Boolean = True
        Dim GoF As Boolean = True
        Dim GoB As Boolean = True
        Dim GoV As Boolean = True
        Dim tl2 As String = ""
        Dim tl3 As String = ""
        Dim tl4 As String = ""
        Dim ln As Integer = 0
        Dim val As String = ""
        Dim Part As String = ""
        Dim Pkg As String = ""
        Dim GoodPart As Boolean = True
        Dim cont As Integer = 0
        Dim tmp1 As String
        Dim tmp2 As String
        Dim Cnt2 As Integer = 0
        Dim Pkg2 As String = ""
        Dim GoodF As Boolean = False
        Dim compos As Double = 0
        Dim compos2 As Double = 0
        Dim tmp3 As String = ""
        Dim tmp4 As String = ""

        While Not obr.Peek = -1
            tl = WTF.ReadLine(obr, LineNo, True, False)
            If tl = "" Then GoTo nx1
            If UCase(tl) = "* PART LIST" Then GoTo nx1
            If UCase(tl) = "* NET LIST" Then GoTo mx2
            If UCase(tl) = "* END OF NETLIST" Then GoTo mx2
            If WTF.LeftStr(UCase(tl), 4) = "NET." Then GoTo mx2
            ' tl2 receives the key and tl4 the value text.
            If Not WTF.GetSplitVals(tl, tl2, tl4, "=") Then
                DBA.AddToET("BLFMM", LineNo, True, "N", tl, "=", rvalu2, "C")
                GoTo nx1
            End If
            cnt = WTF.SplitString(tl2, ".")
            If Not cnt = 3 Then
                DBA.AddToET("PCE", LineNo, True, "C", tl, "", rvalu2, "E")
                cnt = WTF.RedimIt(WTF.Aray, 3)
            End If
            If WTF.Aray(0) = "" Then DBA.AddToET("PM", LineNo, True, "C", tl, "Part", rvalu2, "E")
            If WTF.Aray(1) = "" Then DBA.AddToET("PM", LineNo, True, "C", tl, "Component name", rvalu2, "E")
            ' A line without a field name is logged and skipped, so it neither starts a component
            ' nor sets a field.
            If WTF.Aray(2) = "" Then
                DBA.AddToET("PM", LineNo, True, "C", tl, "Parameter ID", rvalu2, "C")
                GoTo nx1
            End If
            compname = WTF.Aray(1)
            If Not Comp = compname Then
                If First Then
                    First = False
                    ln = LineNo
                Else
                    If Not GoF Then
                        DBA.AddToET("PM", ln, True, "C", "", "PackageTop", rvalu2, "E")
                    End If
                    If Not GoB Then
                        DBA.AddToET("PM", ln, True, "C", "", "PackageBot", rvalu2, "E")
                    End If
                    If Not GoV Then
                        DBA.AddToET("PM", ln, True, "C", "", "Value", rvalu2, "E")
                    End If
                End If
                GoF = False
                GoB = False
                GoV = False
                DBA.AddComponent(compname, False, "", False, "", False, "", False, "", LineNo, tl, True, rvalu2)
                Comp = compname
                ln = LineNo
            End If
            Select Case UCase(WTF.Aray(2))
                ' A non-empty PackageTop sets both package flags, so a later PackageBot for the
                ' same part is ignored and no missing-bottom error is raised.
                Case "PACKAGETOP"
                    If Not tl4 = "" Then
                        GoF = True
                        GoB = True
                        DBA.AddComponentValue(False, compname, "Pkg", True, tl4, LineNo, True, "C", tl, rvalu2)
                        DBA.CompPosition(UBound(DBA.CompPosition)).comp = tl4
                        DBA.CompPosition(UBound(DBA.CompPosition)).side = "T"
                        DBA.CompPosition(UBound(DBA.CompPosition)).Rot = "0.0"
                    End If
                Case "PACKAGEBOT"
                    ' PackageBot counts only when no package was given yet. An empty "PackageTop
                    ' =", as WriteComponents writes for bottom-side parts, leaves GoB False, so
                    ' this line sets side B.
                    If Not GoB Then
                        If Not tl4 = "" Then
                            GoB = True
                            GoF = True
                            DBA.AddComponentValue(False, compname, "Pkg", True, tl4, LineNo, True, "C", tl, rvalu2)
                            DBA.AddComponentValue(False, compname, "Pkg", True, tl4, LineNo, True, "C", tl, rvalu2)
                            DBA.CompPosition(UBound(DBA.CompPosition)).comp = tl4
                            DBA.CompPosition(UBound(DBA.CompPosition)).side = "B"
                            DBA.CompPosition(UBound(DBA.CompPosition)).Rot = "0.0"
                        End If
                    End If
                ' The Value field is stored as Prt, matching WriteComponents, which writes the
                ' part name there.
                Case "VALUE"
                    DBA.AddComponentValue(False, compname, "Prt", True, tl4, LineNo, True, "C", tl, rvalu2)
                    GoV = True
                ' Conversion.Val reads the leading number, so "1.5" gives "1.5000" and an empty
                ' value gives "0.0000"; x1 and x2 get the same text.
                Case "X"
                    compos = Conversion.Val(tl4)
                    tmp3 = Format(compos, "0.0000")
                    DBA.CompPosition(UBound(DBA.CompPosition)).x1 = tmp3
                    DBA.CompPosition(UBound(DBA.CompPosition)).x2 = tmp3
                    DBA.CompPosition(UBound(DBA.CompPosition)).pin1 = "1"
                    DBA.CompPosition(UBound(DBA.CompPosition)).pinlast = "1"
                Case "Y"
                    compos2 = Conversion.Val(tl4)
                    tmp4 = Format(compos2, "0.0000")
                    DBA.CompPosition(UBound(DBA.CompPosition)).y1 = tmp4
                    DBA.CompPosition(UBound(DBA.CompPosition)).y2 = tmp4
                    DBA.CompPosition(UBound(DBA.CompPosition)).pin1 = "1"
                    DBA.CompPosition(UBound(DBA.CompPosition)).pinlast = "1"
                    ' Y closes the position record by adding a new empty slot, so each part's
                    ' package and X lines must come before its Y line, as WriteComponents writes
                    ' them.
                    ReDim Preserve DBA.CompPosition(UBound(DBA.CompPosition) + 1)
            End Select
nx1:    End While
        ' Reached only at end of file; leaving at a net heading, the end marker or a NET. line
        ' skips this EOFE entry.
        DBA.AddToET("EOFE", LineNo, True, "C", "", "", rvalu2, "C")
mx2:    PartErrors = PartErrors & rvalu2
        Return WTF.ToBool(rvalu2)
    End Function
End Class

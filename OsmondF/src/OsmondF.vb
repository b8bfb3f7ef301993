' Reads and writes a text netlist made of Part lines and Signal blocks, using the DBA store for
' parts, nets, positions and errors and the WTF helpers for line I/O and splitting. SaveWireList
' first has SaveComponents write one line per part, then writes one Signal block for each run of
' same-named net entries, and passes the outcome to DBA.SaveEnd. LoadWireList must call
' GetFileType before reading, because GetFileType sets the PLWL and needs fields and
' DBA.PunctuationErr that LoadWireList checks. It then sends Part lines to ReadPart and Signal
' lines to ReadNet. Both readers depend on the shared WTF.Aray buffer that the previous
' SplitString call filled.
Imports System.IO
Public Class OsmondF
#Region " DBArrays Variables "
    ''' <summary>
    ''' WTF.SplitString leaves its pieces in WTF.Aray, and readers here index that buffer later, so
    ''' any extra SplitString call in between changes what they read.
    ''' </summary>
    Private WTF As New WTFunctions.Functions
    Private DBA As New DBArrays.DBArrays
    ''' <summary>
    ''' Set by GetFileType to "PL" or "WL" and passed as the ReadPart mode by LoadWireList; it stays
    ''' empty until GetFileType has run.
    ''' </summary>
    Private PLWL As String = ""
    ''' <summary>
    ''' GetFileType resets this to these four characters (quote, braces, hyphen) and passes it
    ''' through DBA.NeedsPunctuation for each line; LoadWireList rejects the file whenever anything
    ''' remains.
    ''' </summary>
    Private needs As String = """{}-"
    ''' <summary>
    ''' Replaces the private store so reads and writes go to the caller's instance. No return value
    ''' is assigned, so the result is the Boolean default, False.
    ''' </summary>
    Public Function SetDB(ByVal DBX As DBArrays.DBArrays) As Boolean
        DBA = DBX
    End Function
    Public Function SetWTF(ByVal WTFX As WTFunctions.Functions) As Boolean
        WTF = WTFX
    End Function
#End Region
    ''' <summary>
    ''' The DBA.DSO flag picks the sorted or unsorted arrays for both parts and nets, so both
    ''' sections follow the same order. PartErrors and NetErrors are only assigned when the net
    ''' array has entries.
    ''' </summary>
    Public Sub SaveWireList(ByVal filn As String, ByRef PartHdr As String, ByRef PartErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef PartListFile As String, ByRef WireListFile As String, ByRef ProjectName As String)
        '  The print string variable
        Dim NetList() As DBArrays.DBArrays.Net
        Dim Lin As String = ""
        Dim mVar As String
        Dim CurCom As String = ""
        Dim LineNo As Integer = 1
        Dim PrevNet As String = "#()#"
        Dim I As Integer
        Dim PrevPin As String = ""
        Dim CurPin As String = ""
        Dim compCount As Integer = 0
        Dim PartListErr As String = ""
        Dim NetListErr As String = ""
        Dim IsEmpty As Boolean
        Dim CompsOK As Boolean = False
        Dim NodesOK As Boolean = False
        Dim obw As StreamWriter

        If DBA.DSO Then
            NetList = DBA.SortedNets
        Else
            NetList = DBA.Nets
        End If

        LineNo = 1
        CurPin = ""
        mVar = ""
        compCount = 0
        ' PrevNet holds the name of the net being written. Starting it at "" makes the first
        ' entry open a new Signal block.
        PrevNet = ""
        CompsOK = False
        NodesOK = False
        PartListErr = ""
        NetListErr = ""
        IsEmpty = False ' to begin with there was no net

        ' StreamWriter(path) creates or overwrites filn.
        obw = New StreamWriter(filn)
        ' Loops here run to UBound - 1, so the last array slot is never written. An array whose
        ' upper bound is 0 is treated as holding no entries.
        If UBound(DBA.Parts) > 0 Then
            If DBA.DSO Then
                CompsOK = SaveComponents(obw, LineNo, PartListErr, DBA.SortedParts)
            Else
                CompsOK = SaveComponents(obw, LineNo, PartListErr, DBA.Parts)
            End If
        End If

        If UBound(NetList) > 0 Then
            For I = 0 To UBound(NetList) - 1

                CurPin = DBA.GetPin(I, NetList)
                If NetList(I).Net <> PrevNet Then
                    ' With DBA.DDEN set, an empty net's entry is skipped with no Signal line, and
                    ' PrevNet is not updated. Otherwise the header is written followed by "  {}".
                    If DBA.IsEmptyNet(NetList(I).Component, CurPin, I, NetList) Then
                        If DBA.DDEN Then
                            GoTo goback
                        Else
                            IsEmpty = True
                        End If
                    Else
                        IsEmpty = False
                    End If
                    PrevNet = NetList(I).Net
                    mVar = "Signal """ + PrevNet + """"
                    WTF.WriteLine(obw, LineNo, mVar)
                    mVar = "  {"

                    If IsEmpty Then
                        mVar = mVar + Chr(125)
                        obw.WriteLine(mVar)
                        GoTo goback
                    End If
                End If
                mVar = mVar + " " + NetList(I).Component + "-" + CurPin
                ' CheckCP receives the node just appended and adds any problem text to NetListErr,
                ' which later becomes NodesOK through WTF.ToBool.
                DBA.CheckCP(NetList(I).Component, CurPin, I, LineNo, mVar, NetListErr, NetList)
                If NetList(I + 1).Net <> PrevNet Then
                    mVar = mVar + " " + Chr(125)
                    obw.WriteLine(mVar)
                End If
goback:
            Next
            ' The file is closed before SaveEnd runs. CompsOK is set True here whatever
            ' SaveComponents returned.
            obw.Close()
            obw.Dispose()
            PartErrors = PartListErr
            NetErrors = NetListErr
            NodesOK = WTF.ToBool(NetListErr)
            CompsOK = True
        Else
            obw.Close()
            obw.Dispose()
        End If

        DBA.SaveEnd(CompsOK, PartHdr, PartErrors, True, "", "", NodesOK, NetHdr, NetErrors, WireListFile, filn, True)
    End Sub
    ''' <summary>
    ''' Each part becomes Part &lt;part&gt; { Name &lt;comp&gt; Value "&lt;val&gt;" Loc { x y rot
    ''' side } }, and a blank line follows the whole list. LineNo is shared with the caller so the
    ''' numbering continues into the Signal section.
    ''' </summary>
    Private Function SaveComponents(ByVal obw As StreamWriter, ByRef LineNo As Integer, ByRef PartErrors As String, ByRef ARAP() As DBArrays.DBArrays.Part) As Boolean
        Dim PartErr As String = ""
        Dim CurComp As String = ""
        Dim J As Integer
        Dim mVar1 As String = ""
        Dim CPart As String = ""
        Dim CVal As String = ""
        Dim sx, sy, sa As Double
        Dim h As Integer
        Dim sr As String = ""
        Dim side As String = ""
        Dim xpos As String = ""
        Dim ypos As String = ""
        Dim ra As String = ""
        Dim PartList As String = ""

        CVal = ""


        For J = 0 To UBound(ARAP) - 1
            CurComp = ARAP(J).Component

            ' getting part data
            If DBA.DSO = False Then
                ' Both branches leave the part name in DBA.XPart, which the next step reads.
                DBA.GetXrefFromEDWin(ARAP(J).XRefID, ARAP(J).Value, ARAP(J).CompType)
            Else
                DBA.XPart = ARAP(J).Part
                DBA.XPkg = ARAP(J).Package
            End If
            ' get part
            If DBA.XPart = "" Then
                CPart = DBA.GetDefault("Osmond", "Part")
            Else
                CPart = DBA.XPart
            End If
            ' get value
            If ARAP(J).Value = "" Then
                CVal = DBA.GetDefault("Osmond", "Val")
            Else
                CVal = ARAP(J).Value
            End If

            PartList = "Part " + CPart + " { Name " + CurComp + " Value """ + CVal + """ Loc { "

            ' get component x, y and if rotated
            h = DBA.GetCompPosition(ARAP(J).Component)
            If DBA.BoardDatum.ID = "" Or h = -1 Or DBA.DoConvert = False Then
                ' edwin drawing not loaded or part not yet placed
                PartList = "Part " + CPart + " { Name " + CurComp + " Value """ + CVal + """ Loc { 0 0 0 front } }"
                GoTo NoComp
            End If
            With DBA.CompPosition(h)
                ' Datum "I" means the stored coordinates are inches, and "MM" means millimetres.
                ' Matching units are copied. Inch data goes to mils for MIL output and to mm
                ' otherwise. Other data goes to mils for MIL output and to inches otherwise.
                If (UCase(DBA.BoardDatum.ID) = "I" And UCase(DBA.OutputUnits) = "INCH") Or (UCase(DBA.BoardDatum.ID) = "MM" And UCase(DBA.OutputUnits) = "MM") Then
                    sx = .x1
                    sy = .y1
                ElseIf UCase(DBA.BoardDatum.ID) = "I" Then
                    If UCase(DBA.OutputUnits) = "MIL" Then
                        sx = WTF.InchToMil(.x1)
                        sy = WTF.InchToMil(.y1)
                    Else
                        sx = WTF.InchToMM(.x1)
                        sy = WTF.InchToMM(.y1)
                    End If
                ElseIf UCase(DBA.OutputUnits) = "MIL" Then
                    sx = WTF.MMToMil(.x1)
                    sy = WTF.MMToMil(.y1)
                Else
                    sx = WTF.MMtoInch(.x1)
                    sy = WTF.MMtoInch(.y1)
                End If
                ' Only mm output keeps four decimals and an "mm" suffix, for example 31.75 gives
                ' "31.7500mm". Inch and mil values are rounded to whole numbers, so 1250.4 gives
                ' "1250".
                If UCase(DBA.OutputUnits) = "MM" Then
                    xpos = Format(sx, "0.0000") + "mm "
                    ypos = Format(sy, "0.0000") + "mm "
                Else
                    xpos = Format(sx, "0") + " "
                    ypos = Format(sy, "0") + " "
                End If
                sa = .Rot
                ra = Format(sa, "0") + " "
                If DBA.BoardDatum.ID = "" Or h = -1 Or DBA.DoConvert = False Then
                    side = "front } }"
                ElseIf UCase(DBA.CompPosition(h).side) = "T" Then
                    side = "front } }"
                Else
                    side = "back } }"
                End If
                PartList = PartList + xpos + ypos + ra + side
            End With
NoComp:
            WTF.WriteLine(obw, LineNo, PartList)
        Next
        ' The blank line separates the part lines from the Signal blocks that follow.
        PartList = ""
        WTF.WriteLine(obw, LineNo, PartList)
        PartErrors = PartErrors + PartErr

        Return WTF.ToBool(PartErr)
    End Function
    ''' <summary>
    ''' Reads only Part lines, in "PL" mode, and ignores all other lines. If the file does not exist
    ''' it returns before LoadEnd is called. The Finally block closes the reader even if ReadPart
    ''' throws.
    ''' </summary>
    Public Sub LoadPartList(ByVal filn As String, ByRef Header As String, ByRef HeaderErrors As String, ByRef PartHdr As String, ByRef PartErrors As String, ByRef EndHdr As String, ByRef EndErrors As String, ByRef PartListFile As String)
        Dim tl As String = ""
        Dim CompsOK As Boolean
        Dim PartsOK As Boolean
        Dim LineNo As Integer = 0
        Dim NodesOK As Boolean = False
        Dim NetListCount As Integer = 0
        Dim ibr As StreamReader

        If File.Exists(filn) = False Then Exit Sub
        CompsOK = False
        PartsOK = True
        LineNo = 0
        tl = ""
        NodesOK = False
        NetListCount = 0
        ibr = New StreamReader(filn)
        Try
        LineNo = 0
        While ibr.Peek <> -1
            tl = WTF.ReadLine(ibr, LineNo, True, False)
            If tl = "" Then
            Else
                ' only read part sections
                WTF.SplitString(tl, " ")
                If UCase(WTF.Aray(0)) = "PART" Then
                    If Not ReadPart(ibr, LineNo, tl, "PL", PartErrors) Then PartsOK = False
                End If
            End If
        End While
        Finally
            ibr.Close()
            ibr.Dispose()
        End Try
        ' Create End string variable and write it.
        DBA.LoadEnd(True, "", "", PartsOK, PartHdr, PartErrors, True, "", "", True, "", "", True, "", "", 0, "", 0, "", PartListFile, filn, False)

    End Sub
    ''' <summary>
    ''' ProjectName is taken from the file name without its extension. If the format check fails,
    ''' the GoTo exits through the Finally block, and LoadEnd still runs with PartsOK and NetsOK
    ''' still True.
    ''' </summary>
    Public Sub LoadWireList(ByVal filn As String, ByRef Header As String, ByRef HeaderErrors As String, ByRef PartHdr As String, ByRef PartErrors As String, ByRef NetHdr As String, _
                                ByRef NetErrors As String, ByRef EndHdr As String, ByRef EndErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        Dim tl As String
        Dim PartsOK As Boolean
        Dim CompsOK As Boolean
        Dim ibr As StreamReader
        Dim FileType As String
        Dim LineNo As Integer
        Dim NetListCount As Integer
        Dim NetsOK As Boolean
        Dim HdrOK As Boolean

        If File.Exists(filn) = False Then Exit Sub
        CompsOK = False
        HdrOK = False
        PartsOK = True
        NetsOK = True
        LineNo = 0
        NetListCount = 0
        tl = ""
        ProjectName = Path.GetFileNameWithoutExtension(filn)
        ibr = New StreamReader(filn)
        Try

        ' GetFileType opens its own reader on the same file, so ibr is still at the start when the
        ' main loop begins.
        FileType = GetFileType(filn, NetListCount)
        ' test if filetype is bad
        If FileType = "" Or needs <> "" Then
            DBA.AddToET("IFF", 0, True, "F", "", "", HeaderErrors, "C")
            If needs <> "" Then DBA.AddToET("IFFN", NetListCount, True, "F", tl, needs, HeaderErrors, "C")
            GoTo End_Of_File
        End If
        ' When a forbidden punctuation mark was found, GetFileType has set NetListCount to the
        ' first such line, so the error points there.
        If DBA.PunctuationErr <> "" Then
            DBA.AddToET("IFFP", NetListCount, True, "F", tl, DBA.PunctuationErr, HeaderErrors, "C")
            GoTo End_Of_File
        End If
        ' GetFileType advanced this counter, so it is reset before the real read.
        NetListCount = 0
        While ibr.Peek <> -1
            tl = WTF.ReadLine(ibr, NetListCount, True, False)
            If tl = "" Then
                GoTo goback
            End If
            ' only read part sections
            WTF.SplitString(tl, " ")
            If UCase(WTF.Aray(0)) = "PART" Then
                If Not ReadPart(ibr, NetListCount, tl, PLWL, PartErrors) Then PartsOK = False
            End If
            ' ReadNet returns the last line it consumed in tl. If that line is the next Signal
            ' header, it is re-split and handled here without reading another line. Otherwise the
            ' loop ends.
            While UCase(WTF.Aray(0)) = "SIGNAL"
                'read signal 
                If Not ReadNet(ibr, NetListCount, tl, NetErrors) Then NetsOK = False
                If UCase(tl).Contains("SIGNAL ") Then
                    WTF.SplitString(tl, " ")
                Else
                    Exit While
                End If
            End While
goback:
        End While
End_Of_File:
        Finally
            ibr.Close()
            ibr.Dispose()
        End Try

        ' Create End string  
        DBA.LoadEnd(True, "", "", PartsOK, PartHdr, PartErrors, True, "", "", NetsOK, NetHdr, NetErrors, True, "", "", 0, "", 0, "", WireListFile, filn, True)
    End Sub
    ''' <summary>
    ''' Scans the whole file on a separate reader. It returns "Standard" only when each of four
    ''' conditions held on some line, not necessarily the same line. It also sets PLWL, needs,
    ''' DBA.PunctuationErr and ln.
    ''' </summary>
    Public Function GetFileType(ByVal filn As String, ByRef ln As Integer) As String
        ' These Reads examine the whole file for Needs 
        '  The main reason being is because parts must be read in conjunction with Nets (part linked to pin)
        ' So we have to take all files apart to read them.
        Dim RS As String
        Dim errlineno As Integer
        ' Variables
        Dim tl As String = ""
        Dim tl2 As String = ""
        Dim IFSignal As Boolean
        Dim IFNode As Boolean
        Dim BeginLoc As Boolean
        Dim EndLoc As Boolean
        Dim inp As StreamReader
        GetFileType = ""

        ' State which reading needs the file to pass
        '
        ' *******************************
        inp = New StreamReader(filn)
        ' Reset all variables
        '
        ' "Signal " must be in the file
        ' A node name must be in quotes
        IFSignal = False
        IFNode = False
        ' An opening bracket must be in the file
        BeginLoc = False
        ' The number of nodes must match the number of hyphens
        EndLoc = False
        errlineno = 0
        RS = ""
        needs = """{}-"
        Dim IsPart As Boolean = False
        Dim IsNet As Boolean = False
        ' *******************************
        While inp.Peek <> -1

            ' Lines are upper-cased, so every keyword test below is case-insensitive.
            tl = UCase(WTF.ReadLine(inp, ln, True, False))
            WTF.SplitString(tl, " ")
            If UCase(WTF.Aray(0)) = "PART" Then IsPart = True
            If UCase(WTF.Aray(0)) = "SIGNAL" Then IsNet = True
            If tl = "" Then GoTo goback2

            If UCase(tl).Contains("SIGNAL ") Then IFSignal = True

            ' Split length minus one counts the quote characters, so exactly two quotes on a line
            ' counts as a quoted node name.
            If tl.Split(WTF.Quote).Length - 1 = 2 Then IFNode = True
            If tl.Contains(Chr(123)) Then BeginLoc = True
            tl2 = tl.Replace(Chr(123), "")
            tl2 = tl2.Replace(Chr(125), "")
            tl2 = Trim(tl2)
            ' After the braces are removed, a node line has one more hyphen than spaces. For
            ' example, "R1-1 C2-2" has 1 space and 2 hyphens, and 1 + 1 = 2 sets EndLoc. SIGNAL
            ' "N1" has 1 space and 0 hyphens, so it does not match.
            If tl2.Split(WTF.Spc).Length - 1 + 1 = tl2.Split(WTF.Hyphen).Length - 1 Then
                EndLoc = True
            End If
            ' Only the first line containing one of these characters is recorded, and ln is set to
            ' it at the end.
            If errlineno = 0 Then
                If DBA.HasPuncuation(tl, "(['=:;#|!^") Then
                    errlineno = ln
                    RS = DBA.PunctuationErr
                End If
            End If

            needs = DBA.NeedsPunctuation(tl, needs)
goback2:
        End While
        ' Any Signal line makes the file "WL". A file with Part lines only is "PL". A file with
        ' neither also counts as "WL".
        If IsPart And IsNet Then
            PLWL = "WL"
        ElseIf IsPart Then
            PLWL = "PL"
        Else
            PLWL = "WL"
        End If
        ' we need all below true ******************************************************************
        If IFSignal And IFNode And BeginLoc And EndLoc Then GetFileType = "Standard"
        If errlineno <> 0 Then
            ln = errlineno
            DBA.PunctuationErr = RS
        End If
        needs = DBA.NeedsPunctuation(tl, needs)
        inp.Close()
        inp.Dispose()
    End Function
    ''' <summary>
    ''' Checks a single Part line and registers it. A line needs 1 or 2 of each brace kind and equal
    ''' counts, as in Part X { Name R1 Value "10k" Loc { 100 200 90 front } }. Otherwise PRTBM is
    ''' logged and the component is not added. CPart comes from the caller's split, taken before the
    ''' line is re-split.
    ''' </summary>
    Private Function ReadPart(ByVal obr As StreamReader, ByRef LineNo As Integer, ByRef tl As String, ByVal Mode As String, ByRef PartErrors As String) As Boolean
        Dim CompName As String = ""
        Dim CPart As String = ""
        Dim CompVal As String = ""
        Dim XRef As String = ""
        Dim PartErr As String = ""
        Dim IsWireList As Boolean = False
        Dim ShtVal1 As Boolean = False
        Dim CompOpen As Integer = 0
        Dim CompClose As Integer = 0
        Dim LOC As Integer = 0
        Dim PrevCompx As String
        Dim PrevCompy As String
        Dim PrevCompa As String
        Dim floatx As Double = 0.0
        Dim floaty As Double = 0.0
        Dim floata As Double = 0.0
        Dim sx As String = ""
        Dim sy As String = ""
        Dim TempComp As String = ""


        PrevCompx = ""
        PrevCompy = ""
        PrevCompa = ""
        CompOpen = 0
        CompClose = 0

        IsWireList = False
        If WTF.LeftStr(Mode, 2) = "WL" Then IsWireList = True
        CPart = WTF.Aray(1)
        ShtVal1 = True
        CompOpen = tl.Split(WTF.OpenCurleyBracket).Length - 1
        CompClose = tl.Split(WTF.CloseCurleyBracket).Length - 1
        If CompOpen <> CompClose Or CompOpen < 1 Or CompOpen > 2 Or CompClose < 1 Or CompClose > 2 Then
            DBA.AddToET("PRTBM", LineNo, IsWireList, "C", tl, "", PartErr, "C")
            GoTo goback2
        End If
        tl = tl.Replace(Chr(123), "")
        tl = tl.Replace(Chr(125), "")
        WTF.SplitString(tl, " ")

        ' The fourth word is used as the component name when present. A Value keyword as the fifth
        ' word triggers value extraction.
        If UBound(WTF.Aray) > 3 Then CompName = WTF.Aray(3) ' Name
        If UBound(WTF.Aray) > 5 Then
            If UCase(WTF.Aray(4)) = "VALUE" Then
                ' Exactly two quote characters are required. The two splits on the quote leave the
                ' quoted text in PrevCompx.
                If tl.Split(WTF.Quote).Length - 1 <> 2 Then
                    DBA.AddToET("VALMM", LineNo, IsWireList, "C", tl, """", PartErr, "E")
                Else
                    ' Value is PL: Part Name Value Value String?  Value "Value String" Loc { }               ' GET CompName i.e R45
                    WTF.GetSplitVals(tl, PrevCompx, PrevCompy, """")
                    ' Value is WL: Part Name Loc { } Value Value String?   Value "Value String" Loc { }     ' GET CompName i.e R45
                    WTF.GetSplitVals(PrevCompy, PrevCompx, PrevCompy, """")
                    CompVal = PrevCompx
                End If
            End If
        End If
        ' Now add XY data
        If UCase(tl).Contains("LOC ") Then
            ' find last loc opening
            LOC = InStr(UCase(tl), "LOC ")
            PrevCompy = WTF.RightStr(tl, Len(tl) - LOC - 4)
            WTF.SplitString(PrevCompy, " ")
            WTF.RedimIt(WTF.Aray, 4)
            With DBA
                ' The last CompPosition slot is the one being filled. The ReDim Preserve below
                ' adds a fresh slot, which is why other loops stop at UBound - 1.
                LOC = UBound(.CompPosition)
                .CompPosition(LOC).x1 = WTF.Aray(0)
                .CompPosition(LOC).y1 = WTF.Aray(1)
                ' The first located part fixes the units for the whole load. An x ending in "M"
                ' selects mm, and anything else selects mils with datum "I". The datum origin is
                ' set to 0,0.
                If DBA.BoardDatum.ID = "" Then
                    If UCase(WTF.RightStr(.CompPosition(LOC).x1, 1)) = "M" Then
                        DBA.BoardDatum.ID = "MM"
                        DBA.InputUnits = "MM"
                        .CompPosition(LOC).x1 = WTF.TrimIt(UCase(.CompPosition(LOC).x1), "M")
                    Else
                        DBA.BoardDatum.ID = "I"
                        DBA.InputUnits = "Mil"
                    End If
                    DBA.BoardDatum.x = "0"
                    DBA.BoardDatum.y = "0"
                End If
                If DBA.BoardDatum.ID = "MM" Then
                    .CompPosition(LOC).x1 = WTF.TrimIt(UCase(.CompPosition(LOC).x1), "M")
                    .CompPosition(LOC).y1 = WTF.TrimIt(UCase(.CompPosition(LOC).y1), "M")
                End If
                ' Mil input is stored converted to inches, and every coordinate is stored as text
                ' with four decimals. x2 and y2 copy x1 and y1.
                If DBA.BoardDatum.ID = "I" Then
                    floatx = WTF.MilToInch(.CompPosition(LOC).x1)
                    floaty = WTF.MilToInch(.CompPosition(LOC).y1)
                Else
                    floatx = .CompPosition(LOC).x1
                    floaty = .CompPosition(LOC).y1
                End If

                sx = Format(floatx, "0.0000")
                sy = Format(floaty, "0.0000")
                .CompPosition(LOC).x1 = sx
                .CompPosition(LOC).y1 = sy
                .CompPosition(LOC).x2 = sx
                .CompPosition(LOC).y2 = sy
                .CompPosition(LOC).Rot = WTF.Aray(2)
                ' Front or an empty side field becomes "T"; any other side becomes "B".
                If UCase(WTF.Aray(3)) = "FRONT" Or WTF.Aray(3) = "" Then
                    .CompPosition(LOC).side = "T"
                Else
                    .CompPosition(LOC).side = "B"
                End If

                .CompPosition(LOC).comp = CompName
                .CompPosition(LOC).pin1 = "1"
                .CompPosition(LOC).pinlast = "1"
            End With
            ReDim Preserve DBA.CompPosition(UBound(DBA.CompPosition) + 1)
        End If
        ' Reached whenever the brace check passed, so a part with no Loc is still added.
        DBA.AddComponent(CompName, ShtVal1, CPart, False, "", False, "", False, CompVal, LineNo, tl, IsWireList, PartErr)
goback2:
        PartErrors = PartErrors + PartErr

        Return WTF.ToBool(PartErr)
    End Function
    ''' <summary>
    ''' Reads the node line that follows a Signal header and registers each Component-Pin token. A
    ''' blank or "{}" line, another Signal header, or end of file records an empty net unless DDEN
    ''' is set. The Do loop only repeats for blank lines; after one non-blank line it exits.
    ''' </summary>
    Private Function ReadNet(ByVal obr As StreamReader, ByRef LineNo As Integer, ByRef tl As String, ByRef NetErrors As String) As Boolean
        ' ********
        ' tl is actually the SIGNAL line so we can extract the name
        Dim NetName As String = ""
        Dim NodeCount As Integer = 0
        Dim SigsOpen As Integer = 0
        Dim AddedMissingNet As Boolean
        Dim CRef As String
        Dim CPin As String = "'"
        Dim PinErr As String
        Dim NodeErr As String
        Dim ParentLine As Integer
        Dim NodeError As Boolean
        Dim SigNcount As Integer = 0
        Dim K As Integer

        AddedMissingNet = True
        CRef = ""
        NodeErr = ""
        PinErr = ""
        ParentLine = 0
        NodeError = False
        SigNcount = 0
        ' The net name comes from the caller's split of the Signal line, with its quotes trimmed.
        NetName = WTF.TrimIt(WTF.Aray(1), """")
        ParentLine = LineNo
        Do
            If obr.Peek <> -1 Then
                tl = WTF.ReadLine(obr, LineNo, True, False)
                If Trim(tl) = "" Then
                    Continue Do
                End If
                tl = tl.Replace(Chr(123), "")
                tl = tl.Replace(Chr(125), "")
                tl = Trim(tl)
                If UCase(tl).Contains("SIGNAL ") Or tl = "" Then
                    If DBA.DDEN = False Then
                        DBA.AddEmptyNet(NetName, ParentLine, tl, NodeErr)
                    End If
                    Exit Do
                End If
                WTF.SplitString(tl, " ")
                ' Each token is split at the hyphen into reference and pin. AddNet is called even
                ' when the split fails, after NODEMM is logged. NodeError is cleared before the
                ' next token. The last element of WTF.Aray is not visited.
                For K = 0 To UBound(WTF.Aray) - 1
                    If Not WTF.GetSplitVals(WTF.Aray(K), CRef, CPin, "-") Then
                        DBA.AddToET("NODEMM", ParentLine, True, "N", PinErr, "-", NodeErr, "E")
                    End If
                    DBA.AddNet(NetName, CRef, CPin, LineNo, ParentLine, WTF.Aray(K), PinErr, NodeError, NodeErr)
                    NodeError = False
                    SigNcount = SigNcount + 1

                Next
                ' A signal with exactly one node gets an informational SNN entry.
                If SigNcount = 1 Then
                    DBA.AddToET("SNN", ParentLine, True, "N", PinErr, "", NodeErr, "I")
                End If
            Else
                ' At end of file tl still holds the Signal header, so that net is recorded as
                ' empty and tl is cleared. Clearing tl makes LoadWireList's Signal loop stop.
                If UCase(tl).Contains("SIGNAL ") Then
                    NetName = WTF.TrimIt(WTF.Aray(1), """")
                    If DBA.DDEN = False Then DBA.AddEmptyNet(NetName, LineNo, tl, NodeErr)
                End If
                tl = ""
            End If
            Exit Do
        Loop
        NetErrors = NetErrors + NodeErr
        Return WTF.ToBool(NodeErr)
    End Function
End Class

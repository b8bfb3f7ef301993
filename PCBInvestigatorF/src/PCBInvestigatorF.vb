' Moves parts and nets between the DBA store and text files: it writes a parts CSV and a wire list
' in CSV or IPC form, and reads a parts CSV and either wire-list form back. SetDB and SetWTF must
' run before any save or load, since every one of them calls through DBA and WTF. Each writer
' picks SortedParts or SortedNets over Parts or Nets when DBA.DSO is set. It gathers error text in
' a local string, appends that to the caller's error string, and ends with SaveEnd. On load,
' GetFileType scans the whole file first to choose the reader and to reset the shared needs field
' that LoadWireList then checks. The CSV reader moves nets whose name contains $NONE$ after all
' others before regrouping.
Imports System.IO
Public Class PCBInvestigatorF
    Private WTF As WTFunctions.Functions
    Private DBA As DBArrays.DBArrays
    ''' <summary>
    ''' One alias pair from a "P" line inside the IPC netname alias section: Name is matched against
    ''' a record's net text after its "317" prefix is removed, and Net is the name that replaces it.
    ''' </summary>
    Private Structure AL
        Dim Name As String
        Dim Net As String
    End Structure
    ''' <summary>
    ''' Set to ",-+" here and again at the start of every GetFileType scan. After a scan,
    ''' LoadWireList reports an invalid format whenever it is not empty.
    ''' </summary>
    Private needs As String
    Public Sub New()
        needs = ",-+"
    End Sub
    ''' <summary>
    ''' Stores the reference that every save, load and parse method below calls through.
    ''' </summary>
    Public Function SetDB(ByVal DBX As DBArrays.DBArrays) As Boolean
        DBA = DBX
    End Function
    Public Function SetWTF(ByVal WTFX As WTFunctions.Functions) As Boolean
        WTF = WTFX
    End Function
    ''' <summary>
    ''' Writes the header line first, then one line per part. The stream is closed before SaveEnd,
    ''' so the file is complete when SaveEnd receives its name.
    ''' </summary>
    Public Sub SavePartsList(ByVal filn As String, ByRef PartHdr As String, ByRef PartErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)

        Dim slout As String = ""
        Dim LineNo As Integer = 1
        Dim Header As String
        Dim GoodFile As Boolean = False
        Dim obw As StreamWriter
        obw = New StreamWriter(filn)
        ' The header has 20 fields (19 commas) counting the empty ones, with Value at index 16.
        ' LoadPartList expects exactly this comma count and reads index 16 as the value.
        slout = "_ID,REFERENCE,Package,Pincount,PartName,Rotation,X,Y,Height,CenterpointX,CenterpointY,PlacementpX,,,,,Value,,,"
        WTF.WriteLine(obw, LineNo, slout)
        If DBA.DSO = True Then
            GoodFile = WriteCSVParts(obw, LineNo, PartErrors, DBA.SortedParts)
        Else
            GoodFile = WriteCSVParts(obw, LineNo, PartErrors, DBA.Parts)
        End If
        obw.Close()
        obw.Dispose()
        ' Only the part result and part error slots carry data here. The net slots get True and
        ' empty strings.
        DBA.SaveEnd(GoodFile, PartHdr, PartErrors, True, "", "", True, "", "", WireListFile, filn, True)
    End Sub
    ''' <summary>
    ''' The output format comes from SubOutFileFormat. Any value other than "CSV" or "IPC" leaves
    ''' the newly created file empty and GoodFile False.
    ''' </summary>
    Public Sub SaveWireList(ByVal filn As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        Dim GoodFile As Boolean = False
        Dim LineNo As Integer = 1
        Dim obw As StreamWriter
        obw = New StreamWriter(filn)
        Select Case DBA.SubOutFileFormat
            Case "CSV"
                If DBA.DSO = True Then
                    GoodFile = WriteCSVNets(obw, LineNo, NetErrors, DBA.SortedNets)
                Else
                    GoodFile = WriteCSVNets(obw, LineNo, NetErrors, DBA.Nets)
                End If
            Case "IPC"
                If DBA.DSO = True Then
                    GoodFile = WriteIPCNets(obw, LineNo, NetErrors, DBA.SortedNets)
                Else
                    GoodFile = WriteIPCNets(obw, LineNo, NetErrors, DBA.Nets)
                End If
        End Select
        obw.Close()
        obw.Dispose()
        ' Mirror of SavePartsList: the part slots get True and empty strings, and the net result
        ' goes in the net slots.
        DBA.SaveEnd(True, "", "", True, "", "", GoodFile, NetHdr, NetErrors, WireListFile, filn, True)
    End Sub
    ''' <summary>
    ''' Builds one 20-field line per part and checks the component and package values along the way.
    ''' The Boolean result comes from WTF.ToBool of the error text collected.
    ''' </summary>
    Private Function WriteCSVParts(ByVal obw As StreamWriter, ByRef LineNo As Integer, ByRef PartErrors As String, ByRef ARAP() As DBArrays.DBArrays.Part) As Boolean
        Dim PartsHash As String = ""
        Dim Partskey As String = ""
        Dim Part As String = ""
        Dim Pkg As String = ""
        Dim Line As String = ""
        Dim PinCount As Integer = 0
        Dim ALPC(0) As String
        Dim ALPN(0) As String
        Dim ALPL(0) As String
        Dim ALPP(0) As String
        Dim ET As String = ""
        Dim Obsolete As String
        Dim Rot As String
        ' Stops one short of UBound. Arrays in this file are grown by ReDim Preserve after their
        ' top slot is filled, so that last slot stays empty. An array with UBound 0 writes no part
        ' lines.
        For I = 0 To UBound(ARAP) - 1
            ' With DSO set, part and package come straight from the sorted record. Otherwise
            ' GetXrefFromEDWin is called, and the lines below then read DBA.XPart and DBA.XPkg.
            If DBA.DSO = True Then
                DBA.XPart = ARAP(I).Part
                DBA.XPkg = ARAP(I).Package
            Else
                DBA.GetXrefFromEDWin(ARAP(I).XRefID, ARAP(I).Value, ARAP(I).CompType)
            End If
            ' An empty cross-reference value falls back to the "PCBInvestigator" default for that
            ' field, for both part and package.
            If DBA.XPart = "" Then
                Part = DBA.GetDefault("PCBInvestigator", "Part")
            Else
                Part = DBA.XPart
            End If
            If DBA.XPkg = "" Then
                Pkg = DBA.GetDefault("PCBInvestigator", "Pkg")
            Else
                Pkg = DBA.XPkg
            End If
            Partskey = ARAP(I).Value
            ' The first field is the loop index, so IDs are 0-based in array order; the third part
            ' gets "2".
            Line = Format(I, "") & "," & ARAP(I).Component & ","
            DBA.ChkOutVal("C", ARAP(I).Component, LineNo, False, "C", Line, ET)
            ' The raw DBA.XPkg is checked, not the fallback Pkg, which is passed alongside it.
            DBA.ChkOutVal("PKG", DBA.XPkg, Pkg, LineNo, False, "C", Line, ET)
            DBA.GetPinList(ARAP(I).Component, ALPC, ALPN, ALPL, ALPP)
            ' The pin count written is the upper bound of ALPC after GetPinList has filled it.
            PinCount = UBound(ALPC)
            Line = Line & Pkg & "," & Format(PinCount, "") & "," & Part & ","
            ' The eight zeros fill indexes 5 to 12 (Rotation through the first unnamed column),
            ' and True,False,False fill 13 to 15. Tracing the whole line gives 19 commas, with
            ' Value at index 16 just as in the header.
            Line = Line & "0,0,0,0,0,0,0,0,True,False,False,"
            Line = Line & Partskey & ",,,"
            WTF.WriteLine(obw, LineNo, Line)
            PinCount = PinCount + 1
        Next
        ' All checks for every part accumulate in ET before being appended once to the caller's
        ' text.
        PartErrors = PartErrors & ET
        Return WTF.ToBool(ET)
        ' 0,D1,DO-214AC,2,DO-214AC SMALL OUTLINE PACKAGE,0.0,-5.300000,16.500000,H2,103.345700,125.030500,108.645700,125.030500,,,,,276-004-314,,,
        ' 1,D2,DO-214AC,2,DO-214AC SMALL OUTLINE PACKAGE,0.0,-5.300000,-16.500000,H2,103.345700,141.030500,108.645700,141.030500,,,,,276-004-314,,,
        ' 2,GND1,TH-PADVIAPCB,1,TH-PADVIAPCB SINGLE PIN PACKAGE,0.0,41.850000,-21.700000,H1,146.450000,120.731100,146.450000,120.731100,,,,,GND,,,
        ' 0        ,           1            ,2         ,           3                                               ,4                       ,5,      6,       7,8,         9,           10,         11,          12,13,14,15 ,                16,17
    End Function
    ''' <summary>
    ''' Makes two passes over the nets. The first measures column widths; the second writes the
    ''' fixed-width header and one record per node, then ends with "999". The structure matches what
    ''' GetFileType looks for to recognise IPC.
    ''' </summary>
    Private Function WriteIPCNets(ByVal obw As StreamWriter, ByRef LineNo As Integer, ByRef NetErrors As String, ByRef ARAN() As DBArrays.DBArrays.Net) As Boolean
        Dim Line As String = ""
        Dim Net As String = ""
        Dim Comp As String = ""
        Dim Pin As String = ""
        Dim BottomLine As String = "     UA01X+000000Y+000000X0000Y0000     S0     "
        Dim Default3Line As String = "                                        S0     "
        Dim Middle As String = ""
        Dim ET As String = ""
        Dim MaxLenNet As Integer = 0
        Dim EmptyNet As Boolean = False
        Dim MaxLenComp As Integer = 0
        Dim MaxLenPin As Integer = 0
        ' Measures every node, including ones the writing pass may later skip as empty nets.
        For I = 0 To UBound(ARAN) - 1
            If Len(ARAN(I).Net) > MaxLenNet Then MaxLenNet = Len(ARAN(I).Net)
            If Len(ARAN(I).Component) > MaxLenComp Then MaxLenComp = Len(ARAN(I).Component)
            Pin = DBA.GetPin(I, ARAN)
            If Len(Pin) > MaxLenPin Then MaxLenPin = Len(Pin)
        Next
        ' The net column holds the "317" prefix plus a space. A longest net of 20 characters gives
        ' 20+3+1 = 24; anything under 15 gets a fixed 19. The component column gets longest+1 (or
        ' 7), and the pin column gets longest+2 (or 6).
        If MaxLenNet < 15 Then
            MaxLenNet = 19
        Else
            MaxLenNet = MaxLenNet + 3 + 1
        End If
        If MaxLenComp < 6 Then
            MaxLenComp = 7
        Else
            MaxLenComp = MaxLenComp + 1
        End If
        If MaxLenPin < 4 Then
            MaxLenPin = 6
        Else
            MaxLenPin = MaxLenPin + 1 + 1
        End If
        ' The alias section is written with no entries, so ReadIPCNets finds no aliases when it
        ' reads this file back.
        Line = "C  PCB-Investigator V8.0.0 output"
        WTF.WriteLine(obw, LineNo, Line)
        ' The job name is the input file name without its extension, followed by the current date
        ' and time.
        Line = "P  JOB " & IO.Path.GetFileNameWithoutExtension(DBA.InFilnPath) & ", "
        Line = Line & "DATE: " & Format(Now(), "dddd M d h:mm tt yyyy")
        WTF.WriteLine(obw, LineNo, Line)
        Line = "P  UNITS CUST 0"
        WTF.WriteLine(obw, LineNo, Line)
        Line = "P  DIM N"
        WTF.WriteLine(obw, LineNo, Line)
        Line = "C  netname aliases"
        WTF.WriteLine(obw, LineNo, Line)
        Line = "C  end alias section"
        WTF.WriteLine(obw, LineNo, Line)
        Line = "C"
        WTF.WriteLine(obw, LineNo, Line)
        For I = 0 To UBound(ARAN) - 1
            Net = WTF.PadRight("317" & ARAN(I).Net, MaxLenNet)
            Comp = WTF.PadRight(ARAN(I).Component, MaxLenComp)
            Pin = DBA.GetPin(I, ARAN)
            ' Pins are stored one lower with a leading dash, and pin "1" is left blank: pin "5"
            ' becomes "-4". A non-numeric pin gives Val 0, so it is written as "--1". ReadIPCNets
            ' reverses all three cases.
            If Pin = "1" Then
                Pin = WTF.PadRight("", MaxLenPin)
            Else
                Pin = WTF.PadRight("-" & Format(Val(Pin) - 1, ""), MaxLenPin)
            End If
            ' An empty net is written as an "EN" informational entry with a blank pin and
            ' Default3Line, which has no coordinate block. When DDEN is set, the node is skipped
            ' entirely.
            If DBA.IsEmptyNet(ARAN(I).Component, ARAN(I).Pin, I, ARAN) = True Then
                If DBA.DDEN = False Then
                    DBA.AddToET("EN", LineNo, True, "N", Line, ARAN(I).Net, ET, "I")
                    Pin = WTF.PadRight("", MaxLenPin)
                    EmptyNet = True
                    Middle = Default3Line
                Else
                    Continue For
                End If
            Else
                EmptyNet = False
                Middle = BottomLine
            End If
            Line = Net & Comp & Pin & Middle
            WTF.WriteLine(obw, LineNo, Line)
            ' Pin now holds padded output text, so the raw pin is fetched again for the numeric
            ' check. The error is tagged with LineNo - 1 because the record has already been
            ' written.
            If IsNumeric(DBA.GetPin(I, ARAN)) = False And EmptyNet = False Then
                DBA.AddToET("PINNN", LineNo - 1, True, "N", Line, Pin, ET, "E")
            End If
        Next
        ' This terminator is where ReadIPCNets stops, and GetFileType requires it before calling a
        ' file IPC.
        Line = "999"
        WTF.WriteLine(obw, LineNo, Line)
        NetErrors = NetErrors & ET
        Return WTF.ToBool(ET)
    End Function
    ''' <summary>
    ''' Runs the whole array twice using Firstime. The first pass writes plain net names with
    ''' "COMP-PIN" nodes. The second pass writes each net again with the "fez_panda_" prefix and the
    ''' "_fez_panda_000_M:False_R:0" node suffix, producing nothing for nets containing $NONE$.
    ''' ReadCSVNets strips these prefixes again and skips nodes it already holds.
    ''' </summary>
    Private Function WriteCSVNets(ByVal obw As StreamWriter, ByRef LineNo As Integer, ByRef NetErrors As String, ByRef ARAN() As DBArrays.DBArrays.Net) As Boolean
        'make note these net lists come already sorted by Net name and then by component
        Dim Line As String = ""
        Dim Net As String = ""
        Dim PNET As String = ""
        Dim Comp As String = ""
        Dim Pin As String = ""
        Dim ET As String = ""
        Dim NetCount As Integer = 0
        Dim EmptyNet As Boolean = False
        Dim PNetCt As Integer = 0
        Dim Firstime As Boolean = True
        Dim Part As String = ""
        Do While 1 = 1
            ' Per-pass state is reset so both passes number nets from 1 and never carry a line
            ' over.
            PNetCt = 0
            NetCount = 0
            EmptyNet = False
            PNET = ""
            Line = ""
            For I = 0 To UBound(ARAN) - 1
                Pin = DBA.GetPin(I, ARAN)
                Comp = DBA.GetXrefPartFromComponent(ARAN(I).Component)
                If Comp = "" Then
                    Part = DBA.GetDefault("PCBInvestigator", "Part")
                Else
                    Part = Comp
                End If
                ' A change of net name flushes the pending line and starts a new one. This relies
                ' on the nets being grouped by name, as the note above says.
                If ARAN(I).Net <> PNET Then
                    If Line <> "" Then
                        If Line <> "" Then
                            WTF.WriteLine(obw, LineNo, Line)
                        End If
                    End If
                    PNET = ARAN(I).Net
                    PNetCt = 0
                    EmptyNet = False
                    If DBA.IsEmptyNet(ARAN(I).Component, Pin, I, ARAN) = True Then
                        EmptyNet = True
                        PNetCt = 0
                        If DBA.DDEN = True Then
                            Line = ""
                            ' With DDEN set, an empty net writes nothing: Line is cleared and the
                            ' rest of this node is skipped.
                            GoTo GoOn
                        Else
                            DBA.AddToET("EN", LineNo, True, "N", "", PNET, ET, "I")
                        End If
                    Else
                        PNetCt = 0
                    End If
                    ' Line format is "count,NET, sub1, COMP-PIN". For example, the third non-empty
                    ' net "VCC" with first node U1 pin 4 gives "3,VCC, sub1, U1-4". Empty nets
                    ' reuse the current count without adding to it.
                    If EmptyNet = True Then
                        If Firstime = True Then
                            Line = Format(NetCount, "") & "," & PNET & ", sub1"
                        ElseIf InStr(UCase(PNET), "$NONE$") = 0 Then
                            Line = Format(NetCount, "") & ",fez_panda_" & PNET & ", sub1"
                        Else
                            Line = ""
                        End If
                    Else
                        NetCount = NetCount + 1
                        If Part = "" Then
                            If Firstime = True Then
                                Line = Format(NetCount, "") & "," & PNET & ", sub1, " & ARAN(I).Component & "-" & Pin
                            ElseIf InStr(UCase(PNET), "$NONE$") = 0 Then
                                Line = Format(NetCount, "") & ",fez_panda_" & PNET & ", sub1, " & ARAN(I).Component & "-" & Pin
                            Else
                                Line = ""
                            End If
                        Else
                            If Firstime = True Then
                                Line = Format(NetCount, "") & "," & PNET & ", sub1, " & ARAN(I).Component & "-" & Pin
                            ElseIf InStr(UCase(PNET), "$NONE$") = 0 Then
                                Line = Format(NetCount, "") & ",fez_panda_" & PNET & ", sub1, " & ARAN(I).Component & "-" & Pin
                            Else
                                Line = ""
                            End If
                        End If
                    End If
                Else
                    ' PNetCt counts the nodes added after a net's first one. When it reaches 9,
                    ' the line is flushed and a continuation starts with ",". A 20-node net
                    ' therefore gives lines of 9, 9 and 2 nodes. Continuation lines begin ",,",
                    ' which ReadCSVNets detects.
                    PNetCt = PNetCt + 1
                    If PNetCt = 9 Then
                        PNetCt = 0
                        If Line <> "" Then
                            WTF.WriteLine(obw, LineNo, Line)
                        End If
                        ' The current node always goes on the new continuation line.
                        Line = ","
                    End If
                    ' Component and pin checks run only for nodes of non-empty nets, and only for
                    ' nodes after a net's first one.
                    If EmptyNet = False Then
                        Call DBA.ChkOutVal("C", ARAN(I).Component, LineNo, True, "N", Line, ET)
                        Call DBA.ChkOutVal("PIN", Pin, LineNo, True, "N", Line, ET)
                    End If
                    If Firstime = True Then
                        Line = Line & ", " & ARAN(I).Component & "-" & Pin
                    ElseIf InStr(UCase(PNET), "$NONE$") = 0 Then
                        Line = Line & ", " & ARAN(I).Component & "_fez_panda_000_M:False_R:0-" & Pin
                    Else
                        Line = ""
                    End If
                End If
GoOn:
            Next I
            ' Flushes the last net of the pass. If that net was empty and DDEN is off, its line is
            ' rebuilt as the header-only form.
            If EmptyNet = True Then
                If DBA.DDEN = False Then
                    If Firstime = True Then
                        Line = Format(NetCount, "") & "," & PNET & ", sub1"
                    ElseIf InStr(UCase(PNET), "$NONE$") = 0 Then
                        Line = Format(NetCount, "") & ",fez_panda_" & PNET & ", sub1"
                    Else
                        Line = ""
                    End If
                    If Line <> "" Then
                        WTF.WriteLine(obw, LineNo, Line)
                    End If
                Else
                    Line = ""
                End If
            Else
                If Line <> "" Then
                    WTF.WriteLine(obw, LineNo, Line)
                End If
            End If
            ' Leaves after the second pass; the first pass only clears Firstime.
            If Firstime = False Then Exit Do
            Firstime = False
        Loop
        NetErrors = NetErrors & ET
        Return WTF.ToBool(ET)
    End Function
    ''' <summary>
    ''' A missing file returns at once, without calling LoadEnd. Otherwise the file is read to the
    ''' end, a part is updated for every non-header line, and PartHeader records whether an "_ID"
    ''' header line was seen.
    ''' </summary>
    Public Sub LoadPartList(ByVal filn As String, ByRef Header As String, ByRef HeaderErrors As String, ByRef PartHdr As String, ByRef PartErrors As String, ByRef PartListFile As String)
        If File.Exists(filn) = False Then Exit Sub
        Dim HeaderDone As Boolean = False
        Dim PartHeader As Boolean = False
        Dim GoodPart As Boolean = False
        Dim Line As String = ""
        Dim LineNo As Integer = 0
        Dim Part As String = ""
        Dim Pkg As String = ""
        Dim Value As String = ""
        Dim XrefRev As String = ""
        Dim ET As String = ""
        Dim Items As Integer = 0
        Dim Ibrd As StreamReader
        Ibrd = New StreamReader(filn)
        Do While Ibrd.Peek <> -1
            Line = WTF.ReadLine(Ibrd, LineNo, False, False)
            If Line = "" Then
                'blank line
            Else
                Items = WTF.SplitString(Line, ",")
                If UCase(WTF.Aray(0)) = "_ID" Then
                    PartHeader = True
                Else
                    ' Any line without exactly 19 commas is reported as "PCE". WTF.Aray is then
                    ' resized to 19 before indexes 1, 2 and 16 are read.
                    If Line.Split(WTF.Comma).Length - 1 <> 19 Then
                        DBA.AddToET("PCE", LineNo, False, "C", Line, "", ET, "E")
                        WTF.RedimIt(WTF.Aray, 19)
                    End If
                    Part = WTF.Aray(1)
                    Pkg = WTF.Aray(2)
                    Value = WTF.Aray(16)
                    ' The reference field is split at "-" into the part name and XrefRev, which
                    ' are passed to UpdateComponent separately.
                    WTF.GetSplitVals(Part, Part, XrefRev, "-")
                    Call DBA.UpdateComponent(Part, False, XrefRev, True, Pkg, False, "", False, Value, LineNo, Line, False, ET)
                End If
            End If
        Loop
        Ibrd.Close()
        Ibrd.Dispose()
        PartErrors = PartErrors & ET
        ' The part load counts as good only when this file added no error text at all.
        If ET = "" Then
            GoodPart = True
        Else
            GoodPart = False
        End If
        DBA.LoadEnd(PartHeader, "", "", GoodPart, PartHdr, PartErrors, True, "", "", True, "", "", True, "", "", 0, "()", 0, "", PartListFile, filn, False)
    End Sub
    ''' <summary>
    ''' A missing file returns without calling LoadEnd. Otherwise Nets is cleared and the format is
    ''' detected. The matching reader runs only if the format is known, needs is empty and no
    ''' punctuation error was found.
    ''' </summary>
    Public Sub LoadWireList(ByVal filn As String, ByRef Header As String, ByRef HeaderErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef WireListFile As String, ByRef InputWireListPath As String, ByRef ProjectName As String)
        Dim NetHeader As Boolean = False
        If File.Exists(filn) = False Then Exit Sub
        Dim Line As String = ""
        Dim LineNo As Integer = 0
        Dim Filves As Integer = 0
        Dim NetErrs As String = ""
        Dim Netet As String = ""
        Dim GoodNet As Boolean = False
        ReDim DBA.Nets(0)
        Dim ibr As StreamReader = New StreamReader(filn)
        ' GetFileType opens its own reader, so ibr is still at the start of the file. LineNo comes
        ' back set by the scan and is reset to 0 before reading.
        Dim fft As String = GetFileType(filn, LineNo)
        ' A file counts as invalid when no type was detected or when needs was not reduced to an
        ' empty string. "IFFN" carries the leftover needs text.
        If fft = "" Or needs <> "" Then
            DBA.AddToET("IFF", 0, True, "F", "", "", HeaderErrors, "C") 'invalid file format
            If needs <> "" Then
                DBA.AddToET("IFFN", LineNo, True, "F", Line, needs, HeaderErrors, "C")
            End If
        Else
            ' PunctuationErr and LineNo here are those of the first offending line that
            ' GetFileType recorded.
            If DBA.PunctuationErr <> "" Then
                DBA.AddToET("IFFP", LineNo, True, "F", Line, DBA.PunctuationErr, HeaderErrors, "C") 'invalid file format
            Else
                LineNo = 0
                DBA.SubInFileFormat = fft
                Select Case fft
                    Case "CSV"
                        NetHeader = True
                        GoodNet = ReadCSVNets(ibr, Line, LineNo, NetErrs, ProjectName)
                    Case "IPC"
                        NetHeader = True
                        GoodNet = ReadIPCNets(ibr, Line, LineNo, NetErrs, ProjectName)
                End Select
                ' A read that stored no nets is treated as a failed load, whatever the reader
                ' returned.
                If UBound(DBA.Nets) = 0 Then GoodNet = False
                HeaderErrors = HeaderErrors & Netet
                NetErrors = NetErrors & NetErrs
            End If
        End If
        ibr.Close()
        ibr.Dispose()
        DBA.LoadEnd(NetHeader, Header, HeaderErrors, True, "", "", True, "", "", GoodNet, NetHdr, NetErrors, True, "", "", 0, "", 0, "", WireListFile, filn, True)
    End Sub

    ''' <summary>
    ''' Scans every line in upper case, split on spaces, and sets one flag per feature. IPC needs a
    ''' "C" line, a "P" line, a token such as "317VCC" (Val 317 but not numeric), a trailing "S0"
    ''' once such a token has been seen, and a numeric "999". CSV needs ", " somewhere (CM), a first
    ''' token whose comma is not followed by a space (NS), and a line whose comma count equals its
    ''' space-token count (X). CSV is tested second, so it wins if both match. Otherwise the result
    ''' is "".
    ''' </summary>
    Public Function GetFileType(ByVal filn As String, ByRef ln As Integer) As String
        Dim ibr As StreamReader
        Dim Line As String = ""
        Dim Comma As Boolean = False
        Dim P As Boolean = False
        Dim N As Boolean = False
        Dim S0 As Boolean = False
        Dim S999 As Boolean = False
        Dim NS As Boolean = False
        Dim X As Boolean = False
        Dim CM As Boolean = False
        Dim ItmC As Integer = 0
        Dim Tnc As Integer = 0
        Dim FT As String = ""
        Dim ct As Integer = 0
        Dim NDPK As String = ""
        needs = ",-+"
        ibr = New StreamReader(filn)
        Do While ibr.Peek <> -1
            Line = UCase(WTF.ReadLine(ibr, ln, False, False))
            If Line = "" Then
            Else
                Tnc = WTF.SplitString(Line, " ")
                ' Only the first "C" and first "P" lines jump to the end of the loop. Later ones
                ' go through all the checks.
                If Comma = False Then
                    If UCase(WTF.Aray(0)) = "C" Then
                        Comma = True
                        GoTo JustER
                    End If
                End If
                If P = False Then
                    If UCase(WTF.Aray(0)) = "P" Then
                        P = True
                        GoTo JustER
                    End If
                End If
                If N = False Then
                    If Val(WTF.Aray(0)) = 317 And IsNumeric(WTF.Aray(0)) = False Then N = True
                End If
                If S999 = False Then
                    If Val(WTF.Aray(0)) = 999 And IsNumeric(WTF.Aray(0)) = True Then S999 = True
                End If
                If S0 = False And Tnc > 1 Then
                    If N = True And UCase(WTF.Aray(Tnc - 1)) = "S0" Then
                        S0 = True
                    End If
                End If
                If CM = False Then
                    If InStr(Line, ", ") > 0 Then
                        CM = True
                    End If
                End If
                If NS = False Then
                    ' For "3,VCC, sub1, U1-4", the comma sits at position 2 and the next character
                    ' is "V", so NS is set.
                    ItmC = InStr(WTF.Aray(0), ",")
                    If ItmC > 0 Then
                        If Mid(Line, ItmC + 1, 1) <> " " Then NS = True
                    End If
                End If
                If X = False Then
                    ItmC = Line.Split(WTF.Comma).Length - 1
                    ' The same sample has three commas and three space-separated tokens, which
                    ' satisfies X.
                    If ItmC = Tnc And NS = True And CM = True Then X = True
                End If
                ' Only the first line with disallowed punctuation is recorded. Once ct is set,
                ' neither the punctuation check nor the needs update runs again.
                If ct = 0 Then
                    If Comma = True And P = True Then
                        ' ":" is disallowed only after both a "C" and a "P" line have been seen.
                        ' So the ":" in the node suffix written by WriteCSVNets passes in files
                        ' without those lines.
                        If DBA.HasPuncuation(Line, "({[""'=:;" & "|^") = True Then
                            ct = ln
                            NDPK = DBA.PunctuationErr 'invalid file format
                        End If
                        needs = DBA.NeedsPunctuation(Line, needs)
                    Else
                        If DBA.HasPuncuation(Line, "({[""'=;" & "|^") = True Then
                            ct = ln
                            NDPK = DBA.PunctuationErr 'invalid file format
                        End If
                        needs = DBA.NeedsPunctuation(Line, needs)
                    End If
                End If
            End If
JustER:
        Loop
        If Comma = True And P = True And N = True And S0 = True And S999 = True Then
            needs = WTF.ReplaceNull(needs, ",")
            FT = "IPC"
        End If

        If NS = True And X = True And CM = True Then
            needs = WTF.ReplaceNull(needs, "+")
            FT = "CSV"
        End If
        ' When an offending line was found, ln is moved back to it so the caller reports that
        ' line.
        If ct <> 0 Then
            ln = ct
            DBA.PunctuationErr = NDPK
        End If
        ibr.Close()
        ibr.Dispose()
        Return FT
    End Function
    ''' <summary>
    ''' A line whose first two fields are both non-empty starts a new net. Before switching, the
    ''' previous net is closed using pnm, its node count, which starts at -1 so the first net has
    ''' nothing to close. Zero nodes adds an empty net, unless DDEN is set or the net was a "fez"
    ''' copy. Exactly one node adds an "SNN" entry.
    ''' </summary>
    Private Function ReadCSVNets(ByVal obr As StreamReader, ByRef tl As String, ByRef LineNo As Integer, ByRef NetErrors As String, ByRef ProjectName As String) As Boolean
        Dim Netp As String = ""
        Dim Comp As String = ""
        Dim Dpin As String = ""
        Dim past As String = ""
        Dim Netet As String = ""
        Dim AddNet As Boolean = False
        Dim Lpng As String = ""
        Dim Placetog As String = ""
        Dim Netl As String = ""
        Dim Netln As Integer = 0
        Dim Nmp As Integer = 0
        Dim pnm As Integer = -1
        Dim EN As Boolean = False
        Dim Subk As Integer = 0
        Do While obr.Peek <> -1
            tl = WTF.ReadLine(obr, LineNo, False, False)
            If Trim(tl) = "" Then GoTo skipit
            Nmp = WTF.SplitString(tl, ",")
            If WTF.Aray(0) <> "" And WTF.Aray(1) <> "" Then
                If pnm <> -1 Then
                    If pnm = 0 Then
                        If DBA.DDEN = False And EN = False Then
                            DBA.AddEmptyNet(Netp, Netln, Netl, Netet)
                        End If
                    End If
                    If pnm = 1 Then
                        DBA.AddToET("SNN", Netln, True, "N", Netl, "", Netet, "I")
                    End If
                End If
                Netp = WTF.Aray(1)
                If InStr(WTF.Aray(1), "fez") > 0 Then
                    pnm = pnm
                End If
                ' Net names containing "FEZ" (any case) are the second-pass copies from
                ' WriteCSVNets. The prefix is removed so they merge with the plain net of the same
                ' name.
                If InStr(UCase(Netp), "FEZ") > 0 Then
                    EN = True
                    Netp = Netp.Replace("fez_panda_", "")
                Else
                    EN = False
                End If
                Netl = tl
                Netln = LineNo
                AddNet = True
                pnm = 0
            End If
            ' Continuation lines start ",,", with nodes from field 2. Net lines have the count,
            ' name and "sub1" first, so nodes start at field 3.
            If WTF.LeftStr(tl, 2) = ",," Then
                Subk = 2
            Else
                Subk = 3
            End If
            For I = Subk To Nmp - 1
                ' Each node is split at "-" into component and pin. If that fails, a "NODEMM"
                ' error is added for that node.
                If WTF.GetSplitVals(WTF.Aray(I), Comp, Dpin, "-") = False Then
                    DBA.AddToET("NODEMM", LineNo, True, "N", WTF.Aray(I), "-", Netet, "E")
                End If
                ' For a copied net, "U1_fez_panda_000_M:False_R:0" is cut at "_" and then at "-",
                ' leaving the bare component name.
                If EN = True Then
                    WTF.GetSplitVals(Comp, Comp, Placetog, "_")
                    WTF.GetSplitVals(Comp, Comp, past, "-")
                End If

                ' If the pin part still has an inner dash that is not its last character, the text
                ' before the dash goes to past and the rest becomes the pin.
                If InStr(Dpin, "-") > 1 And WTF.RightStr(Dpin, 1) <> "-" Then
                    WTF.GetSplitVals(Dpin, Lpng, Placetog, "-")
                    If Lpng <> "" Then
                        past = Lpng : Dpin = Placetog
                    End If
                End If
                ' A component is added only when it is not yet in Parts; past is passed as its
                ' third argument.
                If DBA.ComponentIndex(Comp, DBA.Parts) = -1 Then
                    DBA.AddComponent(Comp, False, past, False, "", False, "", False, "", LineNo, tl, True, Netet)
                End If
                ' Nodes already present are skipped, so the second-pass copies add nothing. AddNet
                ' is True only for the first node stored for each net.
                If DBA.NodeExists(Netp, Comp, Dpin) = False Then
                    DBA.AddNet(Netp, Comp, Dpin, LineNo, Netln, tl, Netl, AddNet, Netet)
                    pnm = pnm + 1
                    AddNet = False
                End If
            Next I
skipit:
        Loop
        ' Closes the final net with the same zero-node and one-node rules used when a new net
        ' starts.
        If pnm = 0 Then
            If DBA.DDEN = False And EN = False Then
                DBA.AddEmptyNet(Netp, Netln, Netl, Netet)
            End If
        End If
        If pnm = 1 Then
            DBA.AddToET("SNN", Netln, True, "N", Netl, "", Netet, "I")
        End If
        Call CheckForNone()
        Call DBA.RegroupNets()
        NetErrors = NetErrors & Netet
        Return WTF.ToBool(Netet)
    End Function
    ''' <summary>
    ''' Moves every net whose name contains $NONE$ (any case) after the others, keeping the original
    ''' order within each group. SortedNets ends with the same length as Nets (every node plus one
    ''' empty top slot), so copying it back to index 0 fills Nets exactly.
    ''' </summary>
    Private Sub CheckForNone()
        ReDim DBA.SortedNets(0)
        ReDim DBA.Nets1(0)
        For I = 0 To UBound(DBA.Nets) - 1
            If InStr(UCase(DBA.Nets(I).Net), "$NONE$") > 0 Then
                DBA.Nets1(UBound(DBA.Nets1)) = DBA.Nets(I)
                ReDim Preserve DBA.Nets1(UBound(DBA.Nets1) + 1)
            Else
                DBA.SortedNets(UBound(DBA.SortedNets)) = DBA.Nets(I)
                ReDim Preserve DBA.SortedNets(UBound(DBA.SortedNets) + 1)
            End If
        Next
        For I = 0 To UBound(DBA.Nets1) - 1
            DBA.SortedNets(UBound(DBA.SortedNets)) = DBA.Nets1(I)
            ReDim Preserve DBA.SortedNets(UBound(DBA.SortedNets) + 1)
        Next
        DBA.SortedNets.CopyTo(DBA.Nets, 0)
    End Sub
    ''' <summary>
    ''' "C" lines open and close the alias section; "P" lines inside it register aliases. Each "317"
    ''' record becomes one node, and a "999" line stops reading. Nets are closed with the same
    ''' zero-node and one-node rules as the CSV reader.
    ''' </summary>
    Private Function ReadIPCNets(ByVal obr As StreamReader, ByRef tl As String, ByRef LineNo As Integer, ByRef NetErrors As String, ByRef ProjectName As String) As Boolean
        Dim Net As String = ""
        Dim Comp As String = ""
        Dim Netls As String = ""
        Dim Netline As String = ""
        Dim ib As String = ""
        Dim Pin As String = ""
        Dim Nc As Integer = 0
        Dim Nnm As Integer = 0
        Dim pnm As Integer = -1
        Dim [Continue] As Boolean = False
        Dim ALIA(0) As AL
        Do While obr.Peek <> -1
            tl = WTF.ReadLine(obr, LineNo, False, False)
            If tl = "" Then GoTo GoOn
            Nnm = WTF.SplitString(tl, " ")
            If UCase(WTF.Aray(0)) = "C" Then
                If InStr(UCase(tl), "NETNAME ALIASES") > 0 Then [Continue] = True
                If InStr(UCase(tl), "END ALIAS SECTION") > 0 Or Trim(UCase(tl)) = "C" Then [Continue] = False
            ElseIf UCase(WTF.Aray(0)) = "P" Then
                If [Continue] = True Then
                    Nnm = WTF.SplitString(tl, " ")
                    ' An alias line must have exactly three tokens: "P", the alias and the net.
                    ' Otherwise it is reported as "PCE" and the array is resized to 3 before use.
                    If Nnm <> 3 Then
                        DBA.AddToET("PCE", LineNo, True, "N", tl, "", Netls, "E")
                        WTF.RedimIt(WTF.Aray, 3)
                    End If
                    ALIA(UBound(ALIA)).Name = WTF.Aray(1)
                    ALIA(UBound(ALIA)).Net = WTF.Aray(2)
                    ReDim Preserve ALIA(UBound(ALIA) + 1)
                End If
            ElseIf Trim(tl) = "999" Then
                Exit Do
            ElseIf WTF.LeftStr(WTF.Aray(0), 3) = "317" Then
                If UCase(WTF.Aray(Nnm - 1)) <> "S0" Then
                    DBA.AddToET("BLFMM", LineNo, True, "N", tl, "S0", Netls, "E")
                End If
                ' Strips "317" and then swaps in the first alias whose Name matches what is left.
                WTF.Aray(0) = WTF.RightStr(WTF.Aray(0), Len(WTF.Aray(0)) - 3)
                For I = 0 To UBound(ALIA) - 1
                    If ALIA(I).Name = WTF.Aray(0) Then
                        WTF.Aray(0) = ALIA(I).Net
                        Exit For
                    End If
                Next I
                ' A record whose second token is the coordinate block (or a two-token record) has
                ' no component or pin. The tokens are shifted so Comp comes out empty and the node
                ' is dropped below.
                If Nnm = 3 Then
                    If InStr(WTF.Aray(1), "X+") > 0 And InStr(WTF.Aray(1), "Y+") > 0 Then
                        WTF.RedimIt(WTF.Aray, 5)
                        WTF.Aray(4) = WTF.Aray(2)
                        WTF.Aray(3) = WTF.Aray(1)
                        WTF.Aray(2) = ""
                        WTF.Aray(1) = ""
                    End If
                ElseIf Nnm = 2 Then
                    WTF.RedimIt(WTF.Aray, 5)
                    WTF.Aray(4) = WTF.Aray(1)
                    WTF.Aray(3) = ""
                    WTF.Aray(2) = ""
                    WTF.Aray(1) = ""
                End If
                If Net <> WTF.Aray(0) Then
                    If pnm = 0 Then
                        If DBA.DDEN = False Then
                            DBA.AddEmptyNet(Net, Nc, Netline, Netls)
                        End If
                    End If
                    If pnm = 1 Then
                        DBA.AddToET("SNN", Nc, True, "N", Netline, "", Netls, "I")
                    End If
                    Net = WTF.Aray(0)
                    Netline = tl : Nc = LineNo : pnm = 0
                End If
                WTF.GetSplitVals(WTF.Aray(1), Comp, ib, "-")
                Pin = WTF.Aray(2)
                ' Reverses WriteIPCNets: "-4" becomes "5", "--1" becomes "NONE", other non-numeric
                ' text becomes "1", and plain numbers are kept.
                If IsNumeric(Pin) = False Then
                    If Pin = "--1" Then
                        Pin = "NONE"
                    Else
                        Pin = "1"
                    End If
                Else
                    If WTF.LeftStr(Pin, 1) = "-" Then
                        Pin = WTF.RightStr(Pin, Len(Pin) - 1)
                        Pin = Format(Val(Pin) + 1, "")
                    End If
                End If
                ' Only nodes with both a component and a pin are stored and counted in pnm. A net
                ' made only of dropped records is closed as empty.
                If Comp <> "" And Pin <> "" Then
                    DBA.AddNet(Net, Comp, Pin, LineNo, Nc, tl, Netline, True, Netls)
                    pnm = pnm + 1
                End If
            End If
GoOn:
        Loop
        If pnm = 0 Then
            If DBA.DDEN = False Then
                DBA.AddEmptyNet(Net, Nc, Netline, Netls)
            End If
        End If
        If pnm = 1 Then
            DBA.AddToET("SNN", Nc, True, "N", Netline, "", Netls, "I")
        End If
        NetErrors = NetErrors & Netls
        Return WTF.ToBool(Netls)

    End Function

End Class 'PCBInvestigatorF

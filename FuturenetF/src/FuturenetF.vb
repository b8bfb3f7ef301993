' Converts between the part and net tables held by a DBArrays object and FutureNet-style text wire
' lists. It supports a netlist layout, with a parts section followed by "(SIG" net groups, and a
' pinlist layout, with one "(SYM" group per part listing its pins and nets. SetDB and SetWTF must
' be called first, because every other method reaches data, options, error logging and line I/O
' through those two fields. Saving chooses its writers from DBA.SubOutFileFormat and passes the
' collected error text to DBA.SaveEnd. Loading classifies the file with GetFileType, reads it
' again, and hands the current line from one section reader to the next through a ByRef string
' before calling DBA.LoadEnd.
Option Strict Off
Option Explicit On

Public Class FuturenetF

    ''' <summary>
    ''' SplitString fills the shared WTF.Aray, so a line's fields must be used before the next split
    ''' overwrites them.
    ''' </summary>
    Dim WTF As WTFunctions.Functions
    Dim DBA As DBArrays.DBArrays
    ''' <summary>
    ''' Characters the file must contain. GetFileType resets this to "(),-" and passes it through
    ''' DBA.NeedsPunctuation line by line; LoadWireList rejects the file if any text is left in it
    ''' afterwards.
    ''' </summary>
    Dim needs As String = "(),-"

    ''' <summary>
    ''' Keeps the shared store for the part and net arrays, output options and error table.
    ''' </summary>
    Public Function SetDB(ByVal DBX As DBArrays.DBArrays) As Boolean
        DBA = DBX
    End Function

    Public Function SetWTF(ByVal WTFX As WTFunctions.Functions) As Boolean
        WTF = WTFX
    End Function

    ''' <summary>
    ''' Writes the whole wire list to filn, replacing any existing file, and reports the outcome
    ''' through DBA.SaveEnd. The writers append to PartErrors and NetErrors rather than clearing
    ''' them.
    ''' </summary>
    Public Sub SaveWireList(ByVal filn As String, ByRef PartHdr As String, ByRef PartErrors As String, _
        ByRef NetHdr As String, ByRef NetErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        Dim bw As System.IO.StreamWriter
        Dim tp, wfiln As String
        Dim PartsWritten, NetsWritten As Boolean
        Dim LineNo As Integer

        tp = ""
        bw = New System.IO.StreamWriter(filn)
        wfiln = ""
        PartsWritten = False
        NetsWritten = False
        LineNo = 1

        ' Uses ProjectName first, then the base name of DBA.InFilnPath, then the output file's
        ' base name. For example, with both empty and filn "out\board.net", the result is "board".
        wfiln = filn
        If ProjectName <> "" Then
            wfiln = ProjectName
        ElseIf DBA.InFilnPath <> "" Then
            wfiln = System.IO.Path.GetFileNameWithoutExtension(DBA.InFilnPath)
        Else
            wfiln = System.IO.Path.GetFileNameWithoutExtension(filn)
        End If

        ' The two netlist formats write a header, a parts section and a net section. Every other
        ' value falls to the pinlist layout, where parts and their pins share one section.
        Select Case DBA.SubOutFileFormat
            Case "NetlistPinName", "NetlistPinNumber"
                WriteNetHeader(bw, LineNo, filn)
                ' DBA.DSO selects the sorted arrays. Parts and nets must come from the same pair,
                ' because the net writer numbers each component by its position in the parts array
                ' it receives.
                If DBA.DSO Then
                    PartsWritten = WriteNetParts(bw, LineNo, PartErrors, DBA.SortedParts)
                    NetsWritten = WriteNetNets(bw, LineNo, NetErrors, DBA.SortedParts, DBA.SortedNets)
                Else
                    PartsWritten = WriteNetParts(bw, LineNo, PartErrors, DBA.Parts)
                    NetsWritten = WriteNetNets(bw, LineNo, NetErrors, DBA.Parts, DBA.Nets)
                End If
            Case Else
                WritePinHeader(bw, LineNo, filn)
                ' A pinlist has no separate parts section, so the parts result is reported as
                ' written.
                PartsWritten = True
                If DBA.DSO Then
                    NetsWritten = WritePinNets(bw, LineNo, NetErrors, DBA.SortedParts)
                Else
                    NetsWritten = WritePinNets(bw, LineNo, NetErrors, DBA.Parts)
                End If
        End Select

        ' The writer is closed before SaveEnd, so the file is complete on disk when SaveEnd
        ' receives its name.
        bw.Close()
        bw.Dispose()

        DBA.SaveEnd(PartsWritten, PartHdr, PartErrors, True, "", "", NetsWritten, NetHdr, NetErrors, WireListFile, filn, True)
    End Sub

    ''' <summary>
    ''' Writes "PINLIST,2" and a drawing line named after the output file, so "C:\work\board.pin"
    ''' gives (DRAWING."board.dbf",1-1. No closing ")" follows, so on reload ReadPinHeader stops at
    ''' the first "(SYM," line.
    ''' </summary>
    Private Function WritePinHeader(ByVal obw As System.IO.StreamWriter, ByRef LineNo As Integer, ByVal filn As String) As Boolean
        Dim V As String = ""

        V = "PINLIST,2"
        WTF.WriteLine(obw, LineNo, V)
        V = "(DRAWING.""" & System.IO.Path.GetFileNameWithoutExtension(filn) & ".dbf"",1-1"
        WTF.WriteLine(obw, LineNo, V)
        Return True
    End Function

    ''' <summary>
    ''' Writes one "(SYM,n" group per part, where n is the part's 1-based position in ARAP, holding
    ''' DATA,2, DATA,3 and one PIN line per pin. These two-field "(SYM" lines are what GetFileType
    ''' uses to recognise a pinlist. Errors collect in lne1, are appended to NetErrors, and the
    ''' result is WTF.ToBool of that text.
    ''' </summary>
    Private Function WritePinNets(ByVal obw As System.IO.StreamWriter, ByRef LineNo As Integer, ByRef NetErrors As String, _
        ByRef ARAP() As DBArrays.DBArrays.Part) As Boolean
        Dim tl As String = ""
        Dim lne1, lne2, np As String
        Dim x, y As Integer
        Dim plns As New List(Of String)
        Dim ERC As Integer
        Dim t1 As Integer = 0

        lne1 = ""
        lne2 = ""
        ' The loop stops at UBound - 1, so the array's last slot is never written. Every array
        ' loop in this class uses the same bound.
        For x = t1 To UBound(ARAP) - 1
            ERC = x

            ' DBA.XPart, written on the DATA,3 line below, is read after this call for the current
            ' part. No default part name is substituted when it is empty.
            DBA.GetXrefFromEDWin(ARAP(ERC).XRefID, ARAP(ERC).Value, ARAP(ERC).CompType)

            tl = "(SYM," & Format(ERC + 1, "")
            WTF.WriteLine(obw, LineNo, tl)

            tl = "DATA,2," & ARAP(ERC).Component
            DBA.ChkOutVal("C", ARAP(ERC).Component, LineNo, True, "C", tl, lne1)
            WTF.WriteLine(obw, LineNo, tl)

            tl = "DATA,3," & DBA.XPart
            DBA.ChkOutVal("PRT", DBA.XPart, LineNo, True, "C", tl, lne1)
            WTF.WriteLine(obw, LineNo, tl)

            ' Pins are gathered from DBA.Nets by component name, preferring AltPin over Pin;
            ' entries with both empty are skipped.
            For y = 0 To UBound(DBA.Nets) - 1
                If DBA.Nets(y).Component = ARAP(x).Component Then
                    If DBA.Nets(y).AltPin <> "" Then
                        plns.Add(WTF.PadLeft(DBA.Nets(y).AltPin, 8))
                    ElseIf DBA.Nets(y).Pin <> "" Then
                        plns.Add(WTF.PadLeft(DBA.Nets(y).Pin, 8))
                    End If
                End If
            Next

            ' Pins were left-padded to eight characters so this sort puts pin 2 ahead of pin 10,
            ' which a plain string sort would reverse. Trim removes the padding when the line is
            ' built.
            plns.Sort()
            For Each np In plns
                ' Each line has seven fields, with the net in zero-based field 2 and the pin in
                ' field 6, which is the count ReadPinNets and GetFileType check. For example, pin
                ' 14 on GND gives "PIN,,GND,1-1,5,23,14".
                lne2 = DBA.GetNetName(ARAP(ERC).Component, Trim(np))
                tl = "PIN,,"
                tl = tl & lne2
                tl = tl & ",1-1,5,23,"
                tl = tl & Trim(np)

                DBA.ChkOutVal("NET", lne2, LineNo, True, "N", tl, lne1)
                DBA.ChkOutVal("PIN", np, LineNo, True, "N", tl, lne1)

                ' The pin-number variant requires numeric pins. Any other pin is logged as a PINNN
                ' error, but its line is still written.
                If DBA.SubOutFileFormat = "PinlistPinNumber" And IsNumeric(np) = False Then
                    DBA.AddToET("PINNN", LineNo, True, "N", tl, np, lne1, "E")
                End If

                WTF.WriteLine(obw, LineNo, tl)
            Next
            plns.Clear()

            tl = ")"
            WTF.WriteLine(obw, LineNo, tl)
        Next

        NetErrors = NetErrors & lne1

        Return WTF.ToBool(lne1)
    End Function

    ''' <summary>
    ''' Writes a four-line header closed by ")". On reload, ReadNetHeader stops at that ")", which
    ''' becomes the parts reader's first line.
    ''' </summary>
    Private Function WriteNetHeader(ByVal obw As System.IO.StreamWriter, ByRef LineNo As Integer, ByVal filn As String) As Boolean
        Dim V As String = ""

        V = "NETLIST,2"
        WTF.WriteLine(obw, LineNo, V)

        V = "(DRAWING.""" & System.IO.Path.GetFileNameWithoutExtension(filn) & ".dbf"",1-1"
        WTF.WriteLine(obw, LineNo, V)

        V = "DATA,50,PROCAP Generated FutureNet Netlist"
        WTF.WriteLine(obw, LineNo, V)

        V = ")"
        WTF.WriteLine(obw, LineNo, V)
        Return True
    End Function

    ''' <summary>
    ''' Walks ARAN in order and opens a new "(SIG" group whenever the net name changes, so the array
    ''' must be grouped by net name. Each group's ")" is written just before the next group opens,
    ''' and once more after the loop. Errors collect in en, are appended to NetErrors, and the
    ''' result is WTF.ToBool of that text.
    ''' </summary>
    Private Function WriteNetNets(ByVal obw As System.IO.StreamWriter, ByRef LineNo As Integer, ByRef NetErrors As String, _
        ByRef ARAP() As DBArrays.DBArrays.Part, ByRef ARAN() As DBArrays.DBArrays.Net) As Boolean
        Dim tl As String = ""
        Dim cp As String = ""
        Dim b1 As Boolean = True
        Dim lne1 As String = ""
        Dim ERC As Integer = 0
        Dim ComponentIndex As String = ""
        Dim pin As String = ""
        Dim en As String = ""
        Dim EmptyErr As Boolean = False
        Dim I As Integer

        For I = 0 To UBound(ARAN) - 1
            pin = DBA.GetPin(I, ARAN)
            If ARAN(I).Net <> cp Then
                If b1 = True Then
                    b1 = False
                Else
                    If EmptyErr = False Then
                        tl = ")"
                        WTF.WriteLine(obw, LineNo, tl)
                    End If
                End If
                ' The header has six fields, with the net name in zero-based field 2 and again at
                ' the end; GND gives "(SIG,,GND,1-1,5,GND". The "-" in "1-1" is what lets
                ' GetFileType set NetNameFound.
                tl = "(SIG,," & ARAN(I).Net & ",1-1,5," & ARAN(I).Net
                cp = ARAN(I).Net

                ' When DBA.DDEN is set, an empty net's header is not written, and EmptyErr
                ' suppresses its closing ")". Otherwise the net is logged as an informational EN
                ' entry and written normally.
                If DBA.IsEmptyNet(ARAN(I).Component, pin, I, ARAN) Then
                    'an Empty net
                    If DBA.DDEN Then
                        'Do not delete Empty nets nor output errors
                        EmptyErr = True
                        GoTo GoNext
                    Else
                        DBA.AddToET("EN", LineNo, True, "N", tl, ARAN(I).Net, en, "I")
                    End If
                End If

                EmptyErr = False
                WTF.WriteLine(obw, LineNo, tl)
            End If

            ' The 1-based position in ARAP matches the n that WriteNetParts writes on the
            ' component's "(SYM,1-1,n" line. A component that is not in ARAP gets an empty index.
            ERC = DBA.ComponentIndex(ARAN(I).Component, ARAP)
            If ERC = -1 Then
                ComponentIndex = ""
            Else
                ComponentIndex = Format(ERC + 1, "")
            End If

            ' A line with neither an index nor a pin carries nothing, so it is skipped.
            If ComponentIndex = "" And pin = "" Then
                GoTo GoNext
            End If

            ' Six fields, with the component in zero-based field 3 and the pin in field 5, as
            ' ReadNetNets and GetFileType expect. For example, U3 at position 2 of ARAP with pin
            ' 14 gives "PIN,1-1,3,U3,1,14".
            tl = "PIN,1-1," & ComponentIndex & "," & ARAN(I).Component & ",1," & pin
            If DBA.SubOutFileFormat = "NetlistPinNumber" Then
                If IsNumeric(pin) = False Then
                    DBA.AddToET("PINNN", LineNo, True, "N", tl, pin, en, "E")
                End If
            End If
            DBA.ChkOutVal("C", ARAN(I).Component, LineNo, True, "N", tl, en)
            DBA.ChkOutVal("PIN", pin, LineNo, True, "N", tl, en)
            WTF.WriteLine(obw, LineNo, tl)
GoNext:
        Next

        ' With an empty ARAN the loop writes nothing, and this lone ")" is still output.
        If EmptyErr = False Then
            tl = ")"
            WTF.WriteLine(obw, LineNo, tl)
        End If
        NetErrors = NetErrors & en
        WriteNetNets = WTF.ToBool(en)
    End Function

    ''' <summary>
    ''' Writes one "(SYM,1-1,n" group per part, n being its 1-based position in ARAP, with DATA,2,
    ''' DATA,3 and sorted DATA,23 pin lines. Every line has the three fields that ReadNetParts
    ''' checks. Errors collect in lne1 and are appended to PartErrors.
    ''' </summary>
    Private Function WriteNetParts(ByVal obw As System.IO.StreamWriter, ByRef LineNo As Integer, ByRef PartErrors As String, _
        ByRef ARAP() As DBArrays.DBArrays.Part) As Boolean
        Dim tl As String = ""
        Dim lne1, x As String
        Dim y As Integer
        Dim plns As New List(Of String)
        Dim p, ERC As Integer
        Dim t1 As Integer = 0

        lne1 = ""
        x = ""
        For ERC = t1 To UBound(ARAP) - 1
            p = ERC

            ' DBA.XPart is shared state. In sorted mode it is copied from the part record;
            ' otherwise it is read after GetXrefFromEDWin runs for the part.
            If DBA.DSO Then
                DBA.XPart = ARAP(p).Part
            Else
                DBA.GetXrefFromEDWin(ARAP(p).XRefID, ARAP(p).Value, ARAP(p).CompType)
            End If

            ' An empty part name is replaced by the "Futurenet"/"Part" default, and ChkOutVal
            ' below receives both the original and the substituted value.
            If DBA.XPart = "" Then
                x = DBA.GetDefault("Futurenet", "Part")
            Else
                x = DBA.XPart
            End If

            tl = "(SYM,1-1," & Format(p + 1, "")
            WTF.WriteLine(obw, LineNo, tl)

            tl = "DATA,2," & ARAP(p).Component
            DBA.ChkOutVal("C", ARAP(p).Component, LineNo, True, "C", tl, lne1)
            WTF.WriteLine(obw, LineNo, tl)

            tl = "DATA,3," & x
            DBA.ChkOutVal("PRT", DBA.XPart, x, LineNo, True, "C", tl, lne1)
            WTF.WriteLine(obw, LineNo, tl)

            For y = 0 To UBound(DBA.Nets) - 1
                If DBA.Nets(y).Component = ARAP(ERC).Component Then
                    If DBA.Nets(y).AltPin <> "" Then
                        plns.Add(WTF.PadLeft(DBA.Nets(y).AltPin, 8))
                    ElseIf DBA.Nets(y).Pin <> "" Then
                        plns.Add(WTF.PadLeft(DBA.Nets(y).Pin, 8))
                    End If
                End If
            Next

            plns.Sort()
            For Each en As String In plns
                tl = "DATA,23," & Trim(en)
                DBA.ChkOutVal("PIN", en, LineNo, True, "C", tl, lne1)
                WTF.WriteLine(obw, LineNo, tl)
            Next
            plns.Clear()

            tl = ")"
            WTF.WriteLine(obw, LineNo, tl)
        Next

        PartErrors = PartErrors & lne1
        WriteNetParts = WTF.ToBool(lne1)
    End Function

    ''' <summary>
    ''' Returns without calling LoadEnd when filn does not exist. A file that gets no type, is
    ''' missing a required character or contains a disallowed one is logged as a header error and
    ''' not read further. LoadEnd then receives FileTypeConfirmed as False.
    ''' </summary>
    Public Sub LoadWireList(ByVal filn As String, ByRef Header As String, ByRef HeaderErrors As String, _
        ByRef PartHdr As String, ByRef PartErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, _
        ByRef WireListFile As String, ByRef ProjectName As String)
        Dim t1, GP, NFF As String
        Dim HeaderRead, NetsRead, PartsRead, FileTypeConfirmed As Boolean
        Dim ln As Integer
        Dim b As Boolean
        Dim br As System.IO.StreamReader

        If Not System.IO.File.Exists(filn) Then
            Exit Sub
        End If

        HeaderRead = False
        t1 = ""
        ln = 0
        FileTypeConfirmed = False
        PartsRead = False
        NetsRead = False
        b = False
        ' GetFileType opens the same file with its own reader for the full scan, so this reader
        ' still starts at the top.
        br = New System.IO.StreamReader(filn)
        GP = GetFileType(filn, ln)
        ' IFFN reports whatever text remains in needs after the scan.
        If GP = "" Or needs <> "" Then
            DBA.AddToET("IFF", 0, True, "F", "", "", HeaderErrors, "C")
            If needs <> "" Then
                DBA.AddToET("IFFN", ln, True, "F", t1, needs, HeaderErrors, "C")
            End If
        ElseIf DBA.PunctuationErr <> "" Then
            DBA.AddToET("IFFP", ln, True, "F", t1, DBA.PunctuationErr, HeaderErrors, "C")
        Else
            ' GetFileType changed ln, so the count restarts here for the real read.
            ln = 0
            FileTypeConfirmed = True
            ' The first non-blank line goes to the header reader in t1. Each reader leaves its
            ' stopping line in t1 for the next, and the last reader runs to end of file, so the
            ' dispatch normally happens once.
            Do While br.Peek <> -1
                t1 = WTF.ReadLine(br, ln, True, False)
                If t1 = "" Then
                    GoTo GoNext
                End If

                NFF = GP
                Select Case NFF
                    Case "NetlistPinName", "NetlistPinNumber"
                        ReadNetHeader(br, ln, t1)
                        PartsRead = ReadNetParts(br, ln, PartErrors, t1)
                        NetsRead = ReadNetNets(br, ln, NetErrors, t1)
                    Case "PinlistPinName", "PinlistPinNumber"
                        ReadPinHeader(br, ln, t1)
                        NetsRead = ReadPinNets(br, ln, NetErrors, t1)
                        ' A pinlist holds parts and nets in one section, so both results come from
                        ' the same reader.
                        PartsRead = NetsRead
                End Select
GoNext:
            Loop
        End If
        br.Close()
        br.Dispose()

        DBA.LoadEnd(FileTypeConfirmed, "", "", PartsRead, PartHdr, PartErrors, True, "", "", NetsRead, NetHdr, NetErrors, True, _
            "", "", 0, "", 0, "", WireListFile, filn, True)
    End Sub

    ''' <summary>
    ''' Skips the pinlist header up to ")" or a "(SYM," line and leaves that line, uppercased, in
    ''' tl. Files written by WritePinHeader have no ")", so it stops at the first part group.
    ''' </summary>
    Private Function ReadPinHeader(ByVal obr As System.IO.StreamReader, ByRef LineNo As Integer, ByRef tl As String) As Boolean
        Do While obr.Peek <> -1
            tl = UCase(WTF.ReadLine(obr, LineNo, True, False))
            If tl = "" Then
            ElseIf tl = ")" Then
                Exit Do
            ElseIf InStr(tl, "(SYM,") > 0 Then
                Exit Do
            End If
        Loop
    End Function

    ''' <summary>
    ''' Reads pinlist groups to end of file, starting with the line already in tl. DATA,2 fills Part
    ''' and DATA,3 fills Net. Once both are set, they go to AddComponent and the DATA,2 value
    ''' becomes ln1, the owner of later PIN lines. Each PIN line passes its field 2 and field 6 to
    ''' UpdateNet. Errors are appended to NetErrors.
    ''' </summary>
    Private Function ReadPinNets(ByVal obr As System.IO.StreamReader, ByRef LineNo As Integer, ByRef NetErrors As String, _
        ByRef tl As String) As Boolean
        Dim FirstOne As Boolean = True
        Dim en As String = ""
        Dim XY As Integer = 0
        Dim Part, Net As String
        Dim ln1, nn, p1, pn As String

        Part = ""
        Net = ""
        ln1 = ""
        nn = ""
        p1 = ""
        pn = ""
        Do While obr.Peek <> -1
            If FirstOne = True Then
                FirstOne = False
            Else
                tl = WTF.ReadLine(obr, LineNo, True, False)
            End If

            XY = WTF.SplitString(tl, ",")
            If UCase(WTF.Aray(0)) = "DATA" Then
                If XY <> 3 Then
                    DBA.AddToET("PCE", LineNo, True, "C", tl, "", en, "E")
                    ' A wrong field count is logged as PCE, then WTF.RedimIt is given the expected
                    ' count before the fixed indices are read.
                    WTF.RedimIt(WTF.Aray, 3)
                End If
                If WTF.Aray(1) = "2" Then
                    Part = WTF.Aray(2)
                End If
                If WTF.Aray(1) = "3" Then
                    Net = WTF.Aray(2)
                End If

                ' The pair is added only once both values are set, so their order within a group
                ' does not matter. A value from a group missing its partner carries over into the
                ' next group.
                If Part <> "" And Net <> "" Then 'Component
                    DBA.AddComponent(Part, True, Net, False, "", False, "", False, "", LineNo, tl, True, en)
                    ln1 = Part
                    nn = Net
                    Part = ""
                    Net = ""
                End If
            End If
            If UCase(WTF.Aray(0)) = "PIN" Then
                If XY <> 7 Then
                    DBA.AddToET("PCE", LineNo, True, "C", tl, "", en, "E")
                    WTF.RedimIt(WTF.Aray, 7)
                End If
                p1 = WTF.Aray(2)
                pn = WTF.Aray(6)
                DBA.UpdateNet(p1, ln1, False, pn, LineNo, LineNo, tl, tl, False, en)
            End If
        Loop
        NetErrors = NetErrors & en
        ReadPinNets = WTF.ToBool(en)
    End Function

    ''' <summary>
    ''' Skips the netlist header up to ")", "(SYM," or "(SIG," and leaves that line, uppercased, in
    ''' tl. For files written by WriteNetHeader it stops at the header's own ")".
    ''' </summary>
    Private Function ReadNetHeader(ByVal obr As System.IO.StreamReader, ByRef LineNo As Integer, ByRef tl As String) As Boolean
        Do While obr.Peek <> -1
            tl = UCase(WTF.ReadLine(obr, LineNo, True, False))
            If tl = "" Then
            ElseIf tl = ")" Then
                Exit Do
            ElseIf InStr(tl, "(SYM,") > 0 Then
                Exit Do
            ElseIf InStr(tl, "(SIG,") > 0 Then
                Exit Do
            End If
        Loop
    End Function

    ''' <summary>
    ''' Reads parts from the line in tl until a "(SIG" line, which stays in tl for ReadNetNets.
    ''' Every line except ")" needs exactly three fields. A ")" adds a component only if DATA,2 and
    ''' DATA,3 were both seen, so the header's ")" adds nothing.
    ''' </summary>
    Private Function ReadNetParts(ByVal obr As System.IO.StreamReader, ByRef LineNo As Integer, ByRef PartErrors As String, _
        ByRef tl As String) As Boolean
        Dim FirstOne As Boolean = True
        Dim en As String = ""
        Dim c As Integer = 0
        Dim Component, Part As String

        Component = ""
        Part = ""
        Do While obr.Peek <> -1
            If FirstOne Then
                FirstOne = False
            Else
                tl = WTF.ReadLine(obr, LineNo, True, False)
            End If

            c = WTF.SplitString(tl, ",")
            If UCase(WTF.Aray(0)) = "(SIG" Then Exit Do
            If tl <> ")" Then
                If c <> 3 Then
                    DBA.AddToET("PCE", LineNo, True, "C", tl, "", en, "E")
                    WTF.RedimIt(WTF.Aray, 3)
                End If
                If UCase(WTF.Aray(0)) = "DATA" And WTF.Aray(1) = "2" Then
                    Component = WTF.Aray(2)
                End If
            End If
            If UCase(WTF.Aray(0)) = "DATA" And WTF.Aray(1) = "3" Then
                Part = WTF.Aray(2)
            End If
            If tl = ")" And Component <> "" And Part <> "" Then
                DBA.AddComponent(Component, True, Part, False, "", False, "", False, "", LineNo, tl, True, en)
                Component = ""
                Part = ""
            End If
        Loop

        PartErrors = PartErrors & en
        ReadNetParts = WTF.ToBool(en)
    End Function

    ''' <summary>
    ''' Reads "(SIG" groups to end of file, passing each PIN line to UpdateNet with the current net,
    ''' its header and whether it is the group's first pin. WeAreFirst is False from a "(SIG" until
    ''' a PIN line, so a new "(SIG" or end of file seen while it is False makes AddEmptyNet record
    ''' the previous net. EmptyPins counts pins since the net name last changed.
    ''' </summary>
    Private Function ReadNetNets(ByVal obr As System.IO.StreamReader, ByRef LineNo As Integer, ByRef NetErrors As String, _
        ByRef tl As String) As Boolean
        Dim Component As String = ""
        Dim pin As String = ""
        Dim en, FNet, SigLine As String
        Dim FirstOne, FirstComp, FullComponent, EndPinRead, WeAreFirst As Boolean
        Dim XY, EmptyPins As Integer
        Dim LineNumber As Integer

        en = ""
        FirstOne = True
        FullComponent = False
        FirstComp = True
        FNet = ""
        SigLine = ""
        LineNumber = 0
        EndPinRead = False
        WeAreFirst = True
        XY = 0
        EmptyPins = 0
        Do While obr.Peek <> -1
            If FirstOne = True Then
                FirstOne = False
            Else
                tl = WTF.ReadLine(obr, LineNo, True, False)
            End If

            If tl = "" Then GoTo SkipTheRest
            XY = WTF.SplitString(tl, ",")
            WTF.Aray(0) = UCase(WTF.Aray(0))

            'SIGNAL BEGIN
            If WTF.Aray(0) = "(SIG" Then
                If XY <> 6 Then
                    DBA.AddToET("PCE", LineNo, True, "N", tl, "", en, "E")
                    XY = WTF.RedimIt(WTF.Aray, 6)
                End If
                If Not WeAreFirst Then
                    DBA.AddEmptyNet(FNet, LineNumber, SigLine, en)
                End If

                ' For example, GND with one PIN line followed by "(SIG,,VCC,..." has EmptyPins 1
                ' and a new name, so SNN is logged against GND's header. A repeated GND header
                ' keeps the count going instead.
                If EmptyPins = 1 And FNet <> WTF.Aray(2) Then
                    'A previous Empty Net was detected
                    DBA.AddToET("SNN", LineNumber, True, "N", SigLine, "", en, "I")
                End If
                If FNet <> WTF.Aray(2) Then EmptyPins = 0

                FNet = WTF.Aray(2)
                SigLine = tl
                LineNumber = LineNo
                EndPinRead = True
                WeAreFirst = False
                FullComponent = True
                If XY <> 6 Then
                    DBA.AddToET("PCE", LineNo, True, "N", tl, "", en, "E")
                    XY = WTF.RedimIt(WTF.Aray, 6)
                End If
                ' Only ")" sets FirstComp back to True, so two "(SIG" lines without a ")" between
                ' them log PRTBM naming the missing ")".
                If Not FirstComp Then
                    DBA.AddToET("PRTBM", LineNo, True, "N", tl, ")", en, "E")
                End If
                FirstComp = False
            End If

            'COMPONENT END
            If tl = ")" Then
                ' FullComponent becomes True at the first "(SIG", so a ")" before any net group
                ' logs PRTBM naming "(SYM".
                If Not FullComponent Then
                    DBA.AddToET("PRTBM", LineNo, True, "N", tl, "(SYM", en, "E")
                End If
                FirstComp = True
                Component = ""
            End If

            'EACH PIN
            If WTF.Aray(0) = "PIN" Then
                If XY <> 6 Then
                    DBA.AddToET("PCE", LineNo, True, "N", tl, "", en, "E")
                    XY = WTF.RedimIt(WTF.Aray, 6)
                End If
                Component = WTF.Aray(3)
                pin = WTF.Aray(5)
                DBA.UpdateNet(FNet, Component, True, pin, LineNo, LineNumber, tl, SigLine, EndPinRead, en)
                EndPinRead = False
                WeAreFirst = True
                EmptyPins = EmptyPins + 1
            End If
SkipTheRest:
        Loop

        'An Empty Net
        If EmptyPins = 1 Then
            ' Repeats, for the last net read, the checks made at each "(SIG".
            DBA.AddToET("SNN", LineNumber, True, "N", SigLine, "", en, "I")
        End If
        If Not WeAreFirst Then
            DBA.AddEmptyNet(FNet, LineNumber, SigLine, en)
        End If
        NetErrors = NetErrors & en
        ReadNetNets = WTF.ToBool(en)
    End Function

    ''' <summary>
    ''' Scans the whole file once, uppercased, setting flags from each line's first field and field
    ''' count; PIN lines count only after NETLIST or PINLIST has appeared. Netlists need a
    ''' three-field "(SYM", a six-field "(SIG" containing "-", and a "-" in a six-field PIN line.
    ''' Pinlists need PINLIST without NETLIST, a two-field "(SYM", no "(SIG", and a "-" in a
    ''' seven-field PIN line. If no combination fits, the result is "".
    ''' </summary>
    Public Function GetFileType(ByVal filn As String, ByRef ln As Integer) As String
        Dim NF As String = ""
        Dim V As String = ""
        Dim estr As String
        Dim sr As System.IO.StreamReader
        Dim NetlistF, PinlistF, DataF, PinList, NameFound, NetNameFound, NetlistFF, DividerFound, PartFound As Boolean
        Dim DashFound, BadPin As Boolean
        Dim LineNum, L As Integer

        NetlistF = False
        PinlistF = False
        NetlistFF = False
        DataF = False
        PinList = False
        DividerFound = False
        BadPin = False
        NetNameFound = False
        DashFound = False
        NameFound = False
        PartFound = False
        L = 0
        LineNum = 0
        estr = ""
        sr = New System.IO.StreamReader(filn)
        ' Resetting needs here keeps a previous file's result out of this scan.
        needs = "(),-"
        Do While sr.Peek <> -1
            V = UCase(WTF.ReadLine(sr, ln, False, False))

            If V = "" Then
                GoTo SkipToNext
            End If
            L = WTF.SplitString(V, ",")
            If WTF.Aray(0) = "NETLIST" Then NetlistF = True
            If WTF.Aray(0) = "PINLIST" Then PinlistF = True
            If WTF.Aray(0) = "DATA" Then DataF = True
            If WTF.Aray(0) = "(SYM" Then
                NetlistFF = True
                If L = 2 Then
                    NameFound = True
                End If
                If L = 3 Then
                    PartFound = True
                End If
            End If
            If WTF.Aray(0) = "PIN" Then
                PinList = True
                If NetlistF Then
                    If L = 6 Then
                        If InStr(V, "-") > 0 Then DashFound = True
                        If Not IsNumeric(WTF.Aray(5)) Then BadPin = True
                    End If
                End If
                If PinlistF Then
                    If L = 7 Then
                        If InStr(V, "-") > 0 Then DashFound = True
                        If Not IsNumeric(WTF.Aray(6)) Then BadPin = True
                    End If
                End If
            End If
            If WTF.Aray(0) = "(SIG" Then
                DividerFound = True
                If L = 6 And InStr(V, "-") > 0 Then NetNameFound = True
            End If
            ' Only the first line where DBA.HasPuncuation finds one of these characters is
            ' recorded. Its number and DBA.PunctuationErr are restored after the scan, so the
            ' caller gets that line in ln.
            If LineNum = 0 And DBA.HasPuncuation(V, "{['=:;#*|!^") Then
                LineNum = ln
                estr = DBA.PunctuationErr
            End If
            needs = DBA.NeedsPunctuation(V, needs)
SkipToNext:
        Loop
        ' BadPin alone separates the PinName and PinNumber variants. For example, a netlist whose
        ' PIN lines end in 14 and A3 is NetlistPinName.
        If NetlistF And PartFound And DividerFound And NetNameFound And PinList And DashFound And BadPin Then _
            NF = "NetlistPinName"
        If NetlistF And PinlistF = False And PartFound And DividerFound And NetNameFound And PinList And DashFound And BadPin = False Then _
            NF = "NetlistPinNumber"
        If PinlistF And NetlistF = False And NameFound And DividerFound = False And NetNameFound = False And PinList And DashFound And BadPin Then _
            NF = "PinlistPinName"
        If PinlistF And NetlistF = False And NameFound And DividerFound = False And NetNameFound = False And PinList And DashFound And BadPin = False Then _
            NF = "PinlistPinNumber"
        If LineNum <> 0 Then
            ln = LineNum
            DBA.PunctuationErr = estr
        End If
        sr.Close()
        sr.Dispose()
        Return NF
    End Function
End Class

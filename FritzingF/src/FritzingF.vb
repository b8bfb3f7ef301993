' Converts wire lists between a Fritzing-style XML netlist text file and the net and part tables
' held in a DBArrays object. SetDB and SetWTF must both be called first, because every routine
' uses DBA for lookups and error logging and WTF for line I/O and splitting. SaveWireList writes
' the XML header and hands the chosen net array to WriteNets, which groups consecutive rows with
' the same net name into one net element holding a connector and part entry per row. LoadWireList
' first has GetFileType scan the whole file to check tags and punctuation and to choose Board or
' Schematic. It then reads the file again and hands each netlist element to ReadNets, which
' rebuilds nets and components. Numeric pin and connector numbers are shifted down by one on save
' and back up by one on load.
Imports WTFunctions
Public Class FritzingF
    Dim WTF As Functions
    Dim DBA As DBArrays.DBArrays
    ''' <summary>
    ''' Holds the punctuation characters not yet found; GetFileType resets it to the full set before
    ''' each scan and passes it through DBA.NeedsPunctuation on part and connector lines, and
    ''' LoadWireList reports anything left as a format error.
    ''' </summary>
    Dim needs As String = "=<>""/"
    ''' <summary>
    ''' Must be called before any load or save, since every routine below dereferences DBA.
    ''' </summary>
    Public Function SetDB(ByVal DBX As DBArrays.DBArrays) As Boolean
        DBA = DBX
    End Function
    Public Function SetWTF(ByVal WTFX As Functions) As Boolean
        WTF = WTFX
    End Function
    ''' <summary>
    ''' cnt is the running output line counter; it is handed by reference to every WTF.WriteLine
    ''' call so that line numbers recorded with error entries follow the written file.
    ''' </summary>
    Public Sub SaveWireList(ByVal filn As String, ByRef PartHdr As String, ByRef PartErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        ' Routine created Nov 23, 2009 to write a wirelist in FritZing format.

        Dim tl As String = ""
        Dim cnt As Integer
        Dim ErrorsFound As Boolean
        Dim bnok As Boolean
        Dim obw As System.IO.StreamWriter
        cnt = 1
        ErrorsFound = False
        bnok = False
        obw = New System.IO.StreamWriter(filn)
        tl = "<?xml version=""1.0"" encoding=""utf-8""?>"
        WTF.WriteLine(obw, cnt, tl)
        tl = "<!-- Fritzing netlist -->"
        WTF.WriteLine(obw, cnt, tl)
        ' The date attribute is weekday abbreviation, full month name and day, then 24-hour time,
        ' then year; sketch is the output file name without its directory.
        tl = "<netlist date =""" & Format(Now, "ddd MMMM d") & " " & Format(Now, "HH:mm:ss") & " " & Format(Now, "yyyy") & """ sketch=""" & System.IO.Path.GetFileName(filn) & """>"
        WTF.WriteLine(obw, cnt, tl)
        ' DSO picks whether the sorted or the unsorted net array is written.
        If DBA.DSO = True Then
            bnok = WriteNets(obw, cnt, NetErrors, DBA.SortedNets)
        Else
            bnok = WriteNets(obw, cnt, NetErrors, DBA.Nets)
        End If
        ' The writer is closed before SaveEnd so the file on disk is complete when SaveEnd
        ' receives its name and the WriteNets result.
        obw.Close()
        obw.Dispose()
        DBA.SaveEnd(True, "", "", True, "", "", bnok, NetHdr, NetErrors, WireListFile, filn, True)
    End Sub
    ''' <summary>
    ''' Expects rows with the same Net value to be adjacent; each change of net name closes the
    ''' previous net element and opens a new one. Errors collect in obok, which is appended to
    ''' NetErrors and converted into the Boolean result.
    ''' </summary>
    Private Function WriteNets(ByVal obw As System.IO.StreamWriter, ByRef LineNo As Integer, ByRef NetErrors As String, ByRef ARAN() As DBArrays.DBArrays.Net) As Boolean
        Dim line As String = ""
        Dim Inet As Integer = 0
        Dim TempNet As String = ""
        Dim Firstnet As Boolean = True
        Dim cPin As String = ""
        Dim cPinName As String = ""
        Dim NetIDX As Integer = 0
        Dim obok As String = ""
        Dim tCon As String = ""
        Dim tPin As String = ""
        Dim cNO As Integer = 1000
        Dim cIdx As Integer = 0
        Dim tNO As Boolean = False
        Dim tl As String = ""
        Dim OBL As String = ""
        Dim tType As String = ""
        Dim i As Integer
        ' The loop stops at UBound(ARAN) - 1.
        For i = 0 To UBound(ARAN) - 1
            Dim i2 As Integer = i
            cPin = DBA.GetPin(i, ARAN)
            cPinName = DBA.GetPinName(i, ARAN)
            ' A numeric pin name is shifted down by one and prefixed, so "3" is written as "Pin
            ' 2"; any other name is quoted unchanged.
            If IsNumeric(cPinName) = True Then
                cPinName = Format(Val(cPinName) - 1, "")
                tPin = Chr(34) & "Pin " & cPinName & Chr(34)
            Else
                tPin = Chr(34) & cPinName & Chr(34)
            End If
            ' A numeric pin number becomes a zero-based connector id, so "1" is written as
            ' "connector0"; ReadNets undoes both shifts.
            If IsNumeric(cPin) = True Then
                cPin = Format(Val(cPin) - 1, "")
                tCon = Chr(34) & "connector" & cPin & Chr(34)
            Else
                tCon = Chr(34) & cPin & Chr(34)
            End If

            If TempNet <> ARAN(i2).Net Then
                ' The closing tag of the previous net is left out when that net was suppressed as
                ' empty, because its opening tag was never written.
                If Firstnet = False Then
                    line = " </net>"
                    If tNO = False Then
                        WTF.WriteLine(obw, LineNo, line)
                    End If
                Else
                    Firstnet = False
                End If
                TempNet = ARAN(i2).Net
                tNO = False
                ' For an empty net, DDEN chooses between dropping it entirely (tNO suppresses the
                ' later closing tag) and writing only the opening tag plus an EN error entry;
                ' either way this row's connector is skipped.
                If DBA.IsEmptyNet(ARAN(i2).Component, cPin, i, ARAN) = True Then
                    If DBA.DDEN = True Then
                        tNO = True
                        GoTo SkipIt
                    Else
                        line = " <net>"
                        WTF.WriteLine(obw, LineNo, line)
                        DBA.AddToET("EN", LineNo - 1, True, "N", "", TempNet, obok, "I")
                        GoTo SkipIt
                    End If
                End If
                line = " <net>"
                WTF.WriteLine(obw, LineNo, line)
            End If

            line = vbTab & vbTab & "<net name=""" & TempNet & """ number=""" & Format(Inet, "") & """>"
            line = "  <connector id=" & tCon & " name=" & tPin & ">"
            Inet = Inet + 1
            WTF.WriteLine(obw, LineNo, line)

            ' The connector line is kept so Board output can repeat it with a second part entry.
            OBL = line
            ' The part title comes from the cross-reference for the component's XRefID, value and
            ' type; when the component is not in Parts or no cross-reference part is found, the
            ' Fritzing default part is used.
            cIdx = DBA.ComponentIndex(ARAN(i2).Component, DBA.Parts)
            If cIdx <> -1 Then
                With DBA
                    DBA.GetXrefFromEDWin(.Parts(cIdx).XRefID, .Parts(cIdx).Value, .Parts(cIdx).CompType)
                    If DBA.XPart = "" Then
                        tType = DBA.GetDefault("Fritzing", "Part")
                    Else
                        tType = DBA.XPart
                    End If
                End With
            Else
                tType = DBA.GetDefault("Fritzing", "Part")
            End If
            ' Part ids come from the component's index: index 3 gives 1000 + 30 = 1030, and the
            ' Board copy in tl gets 1032. An unknown component (index -1) gives 990.
            line = "   <part id=""" & Format(cNO + cIdx * 10, "") & """ label=""" & ARAN(i2).Component & """ title=""" & tType & """/>"
            tl = "   <part id=""" & Format(cNO + cIdx * 10 + 2, "") & """ label=""" & ARAN(i2).Component & """ title=""" & tType & """/>"
            ' ChkOutVal receives the line by reference together with obok, so it can record an
            ' output error against the current line number before the line is written.
            DBA.ChkOutVal("PRT", DBA.XPart, tType, LineNo, True, "N", line, obok)
            WTF.WriteLine(obw, LineNo, line)
            line = "  </connector>"
            WTF.WriteLine(obw, LineNo, line)
            ' Board output repeats each connector block with the second part id, so every
            ' connector appears twice; GetFileType and ReadNets rely on this repetition.
            If DBA.SubOutFileFormat = "Board" Then
                WTF.WriteLine(obw, LineNo, OBL)
                WTF.WriteLine(obw, LineNo, tl)
                line = "  </connector>"
                WTF.WriteLine(obw, LineNo, line)
            End If
SkipIt:
        Next

        ' Closes the last net unless it was suppressed as empty.
        line = " </net>"
        If tNO = False Then
            WTF.WriteLine(obw, LineNo, line)
        End If

        line = "</netlist>"
        WTF.WriteLine(obw, LineNo, line)
        NetErrors = NetErrors & obok
        Return WTF.ToBool(obok)
    End Function
    ''' <summary>
    ''' A missing file returns at once, without error entries and without calling LoadEnd.
    ''' </summary>
    Public Sub LoadWireList(ByVal filn As String, ByRef Header As String, ByRef HeaderErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef EndHdr As String, ByRef EndErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        ' Routine created Nov 23, 2009 to load a wirelist in FritZing format.
        Dim BadData As Boolean
        Dim GotSomething As Boolean
        Dim OBR As System.IO.StreamReader
        Dim tl As String
        Dim fl As Integer = 0
        Dim Found As Boolean
        Dim HasNetlistTag As Boolean
        If System.IO.File.Exists(filn) = False Then
            Exit Sub
        End If

        BadData = False
        tl = ""
        Found = False
        Dim LineNo As Integer = 0
        GotSomething = False
        HasNetlistTag = False

        ' This reader starts at the beginning of the file; GetFileType below opens its own reader
        ' and scans the file completely first.
        OBR = New System.IO.StreamReader(filn)
        '--------------------------------------------- Get File Type.
        Dim FN As String = GetFileType(filn, LineNo)
        ' An unknown format or leftover punctuation stops the load. IFFN lists the characters that
        ' were never found; tl is still empty at this point.
        If FN = "" Or needs <> "" Then
            DBA.AddToET("IFF", 0, True, "F", "", "", HeaderErrors, "C")
            If needs <> "" Then
                DBA.AddToET("IFFN", LineNo, True, "F", tl, needs, HeaderErrors, "C")
            End If

        Else
            ' A punctuation error is logged at the line GetFileType moved LineNo to, and nothing
            ' is loaded.
            If DBA.PunctuationErr <> "" Then
                DBA.AddToET("IFFP", LineNo, True, "F", tl, DBA.PunctuationErr, HeaderErrors, "C")
            Else
                ' LineNo is reset because GetFileType advanced it through the whole file.
                LineNo = 0
                DBA.SubInFileFormat = FN
                '--------------------------------------------- Begin loading file.
                Do While OBR.Peek <> -1
                    tl = WTF.ReadLine(OBR, LineNo, True, True)
                    If tl = "" Then
                    Else
                        WTF.SplitString(tl, " ")
                        ' The XML declaration and comment lines are skipped; a netlist line hands
                        ' control to ReadNets, which consumes lines up to the closing netlist tag
                        ' and leaves that line in tl.
                        If UCase(WTF.Aray(0)) = "<?XML" Then
                        ElseIf WTF.LeftStr(tl, 2) = "<!" Then

                        ElseIf UCase(WTF.Aray(0)) = "<NETLIST" Then
                            HasNetlistTag = True
                            Found = ReadNets(OBR, NetErrors, LineNo, tl)
                        End If
                        ' Because ReadNets returns the closing tag in tl, this test sees it, and
                        ' only then is the file counted as complete.
                        If UCase(tl) = "</NETLIST>" Then
                            GotSomething = True
                        End If
                    End If
                Loop
            End If
        End If
        '--------------------------------------------- End of File - Check for Errors
        If GotSomething = False Then
            DBA.AddToET("EOFM", LineNo, True, "E", tl, "</netlist>", EndErrors, "E")
        End If

        OBR.Close()
        OBR.Dispose()

        ' LoadEnd gets the netlist-tag, net and end flags with their error texts; the other
        ' sections are passed as present with no errors.
        DBA.LoadEnd(HasNetlistTag, "", "", True, "", "", True, "", "", Found, NetHdr, NetErrors, GotSomething, EndHdr, EndErrors, 0, "", 0, "", WireListFile, filn, True)

    End Sub
    ''' <summary>
    ''' Scans the whole file in upper case and sets a flag for each required tag and attribute. It
    ''' returns "Board" or "Schematic" only when every flag is set and no punctuation is still
    ''' missing, and an empty string otherwise. ln ends at the last line read, or at the first
    ''' punctuation error.
    ''' </summary>
    Public Function GetFileType(ByVal filn As String, ByRef ln As Integer) As String
        Dim tl As String = ""
        Dim GotConnector As Boolean = False
        Dim GotConnectorID As Boolean = False
        Dim GotConnectorEQ As Boolean = False
        Dim GotConnectorqte As Boolean = False
        Dim GotConnectorNAME As Boolean = False
        Dim GotEndConnector As Boolean = False
        Dim GotPart As Boolean = False
        Dim GotPRTqte As Boolean = False
        Dim GotPRTeq As Boolean = False
        Dim GotPRTID As Boolean = False
        Dim GotPRTLabel As Boolean = False
        Dim GotPRTTitle As Boolean = False
        Dim GotPRTEndLine As Boolean = False
        Dim GotNet As Boolean = False
        Dim GotNetEnd As Boolean = False
        Dim GotNetXML As Boolean = False
        Dim OBR As System.IO.StreamReader
        Dim ErrLn As Integer = 0
        Dim OldSetup As String = ""
        Dim ErrMess As String = ""
        Dim d1 As String = ""
        Dim b1 As String = ""
        Dim t1 As String = ""
        Dim n1 As String = ""
        Dim tii As String = ""
        Dim ttn As String = ""
        Dim tlb As String = ""
        Dim tti As String = ""
        Dim ijk As Integer = 0
        Dim ValueChanged As Boolean = False
        needs = "=<>""/"
        OBR = New System.IO.StreamReader(filn)
        Do While OBR.Peek <> -1
            tl = UCase(WTF.ReadLine(OBR, ln, True, True))
            If tl = "" Then
                GoTo SkipIt
            End If
            ijk = WTF.SplitString(tl, " ")
            ' Lines with fewer than three words are padded through WTF.RedimIt before the
            ' fixed-index reads below.
            If ijk < 3 Then
                WTF.RedimIt(WTF.Aray, 3)
            End If

            If WTF.Aray(0) = "<?XML" Then
                GotNetXML = True
            End If
            If WTF.Aray(0) = "<CONNECTOR" Then
                GotConnector = True
            End If
            If WTF.Aray(0) = "</CONNECTOR>" Then
                GotEndConnector = True
            End If
            ' The connector flag is never cleared, so once a connector has been seen, quotes,
            ' equals signs and NAME= on any later line also count.
            If GotConnector = True Then
                If tl.Contains(Chr(34)) = True Then
                    GotConnectorqte = True
                End If
                If tl.Contains("=") = True Then
                    GotConnectorEQ = True
                End If
                If InStr(tl, " ID=") > 0 And tl.Contains("<CONNECTOR") = True Then
                    GotConnectorID = True
                    ' With the file split on spaces, element 1 is the id attribute and element 2
                    ' the name attribute, for example ID="CONNECTOR0" and NAME="PIN 0".
                    tii = WTF.Aray(1)
                End If
                If InStr(tl, " NAME=") > 0 Then
                    GotConnectorNAME = True
                    ttn = WTF.Aray(2)
                End If
            End If
            If WTF.Aray(0) = "<NET>" Then
                GotNet = True
            End If
            If WTF.Aray(0) = "</NET>" Then
                GotNetEnd = True
            End If
            If WTF.Aray(0) = "<?XML" Then
                GotNetXML = True
            End If
            If WTF.Aray(0) = "<PART" Then
                GotPart = True
            End If
            If GotPart = True Then
                If tl.Contains(Chr(34)) = True Then
                    GotPRTqte = True
                End If
                If tl.Contains("=") = True Then
                    GotPRTeq = True
                End If
                If InStr(tl, " ID=") > 0 And tl.Contains("<PART") = True Then
                    GotPRTID = True
                End If
                If InStr(tl, " LABEL=") > 0 Then
                    GotPRTLabel = True
                    ' On a part line, element 2 is the label and element 3 the title; the part id
                    ' is not captured.
                    tlb = WTF.Aray(2)
                End If
                If InStr(tl, " TITLE=") > 0 Then
                    GotPRTTitle = True
                    tti = WTF.Aray(3)
                    ' When the connector id and name and the part label and title all equal the
                    ' previous set, the file repeats connector blocks as Board output does (parts
                    ' 1030 and 1032 differ only in id), so the file is marked Board.
                    If d1 = tii And b1 = tlb And t1 = ttn And n1 = tti Then
                        ValueChanged = True
                    End If
                    d1 = tii
                    b1 = tlb
                    t1 = ttn
                    n1 = tti
                End If

                If WTF.RightStr(tl, 1) = ">" Then
                    GotPRTEndLine = True
                End If
            End If
            ' Only the first punctuation error is kept. Once a part has been seen, all later lines
            ' use the part set, which forbids an apostrophe but allows '('; until then, connector
            ' lines use the connector set, which forbids '('.
            If ErrLn = 0 Then
                If GotNetXML = True And GotPart = True Then
                    If DBA.HasPuncuation(tl, "{[',:;#*|!^") = True Then
                        ErrLn = ln
                        ErrMess = DBA.PunctuationErr
                    End If
                ElseIf GotNetXML = True And GotConnector = True Then
                    If DBA.HasPuncuation(tl, "({[,:;#*|!^") = True Then
                        ErrLn = ln
                        ErrMess = DBA.PunctuationErr
                    End If
                End If
            End If

            '----------------------------------------------- Punctuation check
            If GotPart = True Or GotConnector = True Then
                needs = DBA.NeedsPunctuation(tl, needs)
            End If
SkipIt:
        Loop
        ' Every structural flag must be set and every required punctuation character must have
        ' been found; otherwise OldSetup stays empty and LoadWireList reports an invalid format.
        If GotConnector = True And GotConnectorqte = True And GotConnectorEQ = True And GotConnectorID = True And GotConnectorNAME = True And GotEndConnector = True And GotPart = True And GotPRTqte = True And GotPRTeq = True And GotPRTID = True And GotPRTLabel = True And GotPRTTitle = True And GotPRTEndLine = True And GotNet = True And GotNetEnd = True And GotNetXML = True And needs = "" Then
            If ValueChanged = True Then
                OldSetup = "Board"
            Else
                OldSetup = "Schematic"
            End If
        End If
        ' The saved message is written back because later HasPuncuation calls may have replaced
        ' DBA.PunctuationErr.
        If ErrLn <> 0 Then
            ln = ErrLn
            DBA.PunctuationErr = ErrMess
        End If
        OBR.Close()
        OBR.Dispose()
        Return OldSetup
    End Function
    ''' <summary>
    ''' Entered with tl holding the netlist line; swNext makes the first pass reuse it instead of
    ''' reading, and that line matches no branch. Nets are numbered Net1, Net2 and so on in the
    ''' order they appear, whatever the file calls them. Errors collect in ot, which is appended to
    ''' NetErrors and converted into the result.
    ''' </summary>
    Private Function ReadNets(ByVal obr As System.IO.StreamReader, ByRef NetErrors As String, ByRef LineNo As Integer, ByRef tl As String) As Boolean
        ' Routine modified/fixed Jan 13, 2010 
        Dim NetName As String = ""
        Dim NetCnt As Integer = 1
        Dim Source As String = ""
        Dim Target As String = ""
        Dim pinR As String = ""
        Dim pinL As String = ""
        Dim ComponentID As String = ""
        Dim cTitle As String = ""
        Dim pinid As String = ""
        Dim cName As String = ""
        Dim [cType] As String = ""
        Dim cTemp As String = ""
        Dim z As Integer = 0
        Dim i3 As Integer = 0
        Dim swNext As Boolean = True
        Dim ot As String = ""
        Dim ONL As Integer = 0
        Dim MNLVal As Boolean = False
        Dim OML As String = ""
        ComponentID = ""
        pinid = ""
        Source = ""
        cTitle = "'"
        Target = ""
        cName = ""
        [cType] = ""
        cTemp = ""
        z = 0
        i3 = 0
        swNext = True
        ot = ""
        OML = ""
        ONL = 0
        MNLVal = False
        Do While obr.Peek <> -1
            If swNext = True Then
                swNext = False
            Else
                tl = WTF.ReadLine(obr, LineNo, True, True)
            End If
            If tl = "" Then
                GoTo SkipIt
            End If

            If UCase(tl) = "</NETLIST>" Then 'if end of net section then return
                Exit Do

            ElseIf UCase(Trim(tl)) = "</NET>" Then
                ' i3 counts the connectors added to the current net, so a net that closes with
                ' none is recorded as empty, together with its opening line and line number.
                If i3 = 0 Then
                    DBA.AddEmptyNet(NetName, ONL, OML, ot)
                End If

            ElseIf UCase(Trim(tl)) = "<NET>" Then
                NetName = "Net" & Format(NetCnt, "")
                NetCnt = NetCnt + 1
                OML = tl
                ONL = LineNo
                ' MNLVal is true only until the first connector of a net is added, so only that
                ' AddNet call carries the net's opening line.
                MNLVal = True
                i3 = 0

            ElseIf UCase(tl) = "</CONNECTOR>" Then
                ' A connector whose id, pin and part label match the one just added is skipped,
                ' which collapses the repeated blocks of Board output.
                If Target = ComponentID And cName = pinid And [cType] = Source Then GoTo SkipIt '  skip duplicates
                Target = ComponentID
                cName = pinid
                [cType] = Source

                ' A part label not yet known is added as a component, with the title taken from
                ' its part line.
                If DBA.ComponentIndex(Source, DBA.Parts) = -1 Then
                    DBA.AddComponent(Source, True, cTitle, False, "", False, "", False, "", LineNo, tl, True, "E")
                End If
                DBA.AddNet(NetName, Source, pinR, "", pinL, LineNo, ONL, tl, OML, MNLVal, ot)
                MNLVal = False
                i3 = i3 + 1

            Else
                If WTF.LeftStr(UCase(tl), 11) = "<CONNECTOR " Then

                    ' Drops "<connector " and splits on quotes; id="connector0" name="Pin 0"> is
                    ' expected to give five pieces, ending in ">".
                    cTemp = WTF.RightStr(tl, Len(tl) - 11)
                    z = WTF.SplitString(cTemp, Chr(34))

                    If z <> 5 Then
                        DBA.AddToET("PCE", LineNo, True, "N", tl, "", ot, "E")
                        WTF.RedimIt(WTF.Aray, 5)
                    End If
                    If UCase(WTF.Aray(0)) = "ID=" Then
                        ComponentID = WTF.Aray(1)
                    ElseIf UCase(WTF.Aray(2)) = "ID=" Then
                        ComponentID = WTF.Aray(3)
                    End If
                    If UCase(WTF.Aray(0)) = "NAME=" Then
                        pinL = WTF.Aray(1)
                    ElseIf UCase(WTF.Aray(2)) = "NAME=" Then
                        pinL = WTF.Aray(3)
                    End If

                    ' A connector id must start with "connector"; the rest becomes the pin number,
                    ' so "connector0" gives "0", which is shifted to "1" below.
                    If WTF.LeftStr(UCase(ComponentID), 9) = "CONNECTOR" Then
                        pinR = WTF.RightStr(ComponentID, Len(ComponentID) - 9)
                    Else
                        DBA.AddToET("PINMM", LineNo, True, "N", tl, "connector", ot, "E")
                        pinR = ""
                    End If


                    ' A "Pin " prefix is dropped, so "Pin 0" becomes "0" and then "1", undoing the
                    ' shift made by WriteNets.
                    If WTF.LeftStr(UCase(pinL), 4) = "PIN " Then
                        pinL = WTF.RightStr(pinL, Len(pinL) - 4)
                    End If

                    If WTF.Aray(4) <> ">" Then
                        DBA.AddToET("PINMM", LineNo, True, "n", tl, "", ot, "E")
                    End If

                    If IsNumeric(pinR) = True Then
                        pinR = Format(Val(pinR) + 1, "")
                    End If
                    If IsNumeric(pinL) = True Then
                        pinL = Format(Val(pinL) + 1, "")
                    End If
                End If
                ' A part line such as id="1030" label="U1" title="T"/> splits on quotes into seven
                ' pieces; the label and title are looked for in the first three name slots, so
                ' attribute order does not matter.
                If WTF.LeftStr(UCase(tl), 6) = "<PART " Then
                    cTemp = WTF.RightStr(tl, Len(tl) - 6)
                    z = WTF.SplitString(cTemp, Chr(34))
                    If z <> 7 Then
                        DBA.AddToET("PCE", LineNo, True, "N", tl, "", ot, "E")
                        WTF.RedimIt(WTF.Aray, 7)
                    End If

                    If UCase(WTF.Aray(0)) = "LABEL=" Then
                        Source = WTF.Aray(1)
                    ElseIf UCase(WTF.Aray(2)) = "LABEL=" Then
                        Source = WTF.Aray(3)
                    ElseIf UCase(WTF.Aray(4)) = "LABEL=" Then
                        Source = WTF.Aray(5)
                    End If
                    If UCase(WTF.Aray(0)) = "TITLE=" Then
                        cTitle = WTF.Aray(1)
                    ElseIf UCase(WTF.Aray(2)) = "TITLE=" Then
                        cTitle = WTF.Aray(3)
                    ElseIf UCase(WTF.Aray(4)) = "TITLE=" Then
                        cTitle = WTF.Aray(5)
                    End If
                    If WTF.Aray(6) <> "/>" Then
                        DBA.AddToET("PINMM", LineNo, True, "N", tl, "/>", ot, "E")
                    End If

                End If
            End If
SkipIt:
        Loop
        NetErrors = NetErrors & ot
        Return WTF.ToBool(ot)
    End Function

End Class

' Writes and reads a comma-separated wire list text format made of a header, a component section
' and a net section. SaveWireList writes the header, then passes one StreamWriter and a running
' line number to WriteComponents and WriteNets, using sorted or unsorted arrays according to
' DBA.DSO. LoadWireList first has GetFileType scan the whole file for section markers, field
' counts and punctuation, then reads it again and sends each section's begin marker to
' ReadComponents or ReadNets. Both paths use DBA and WTF without checking for Nothing, so SetDB
' and SetWTF must be called first.
Imports DBArrays
Imports WTFunctions
Public Class CirCADianDesignerF
    Private WTF As Functions
    Private DBA As DBArrays.DBArrays


    ''' <summary>
    ''' NeedsPunctuation updates this on every line from the component section on. LoadWireList
    ''' rejects the file while it is still non-empty. GetFileType resets it at the start of each
    ''' call.
    ''' </summary>
    Private needs As String = "*,.*"
    ''' <summary>
    ''' Stores the shared DBArrays instance that every save and load step goes through.
    ''' </summary>
    Public Function SetDB(ByVal DBX As DBArrays.DBArrays) As Boolean
        DBA = DBX
    End Function
    Public Function SetWTF(ByVal WTFX As WTFunctions.Functions) As Boolean
        WTF = WTFX
    End Function

    Public Sub SaveWireList(ByVal filn As String, ByRef PartHdr As String, ByRef PartErrors As String, _
    ByRef NetHdr As String, ByRef NetErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        Dim bln2 As Boolean
        Dim bln3 As Boolean
        Dim ErrorsFound As Boolean
        Dim strg As String = ""
        Dim LN As Integer
        Dim obw As System.IO.StreamWriter

        ErrorsFound = False
        bln3 = False
        bln2 = False
        LN = 1

        ' This StreamWriter constructor overwrites any existing file at filn.
        obw = New System.IO.StreamWriter(filn)


        ' The header lines come before the component section, so GetFileType never checks them for
        ' punctuation.
        strg = "(*CirCADian Designer Version 3.5 (" & ProjectName & ")"
        WTF.WriteLine(obw, LN, strg)
        ' "h:mm tt" pads minutes, so five past nine in the evening prints "9:05 PM".
        strg = "*Created: " & Format(Now, "ddMMMyyyy") & "  " & Format(Now, "h:mm tt")
        WTF.WriteLine(obw, LN, strg)
        strg = ""
        WTF.WriteLine(obw, LN, strg)

        ' DSO selects the sorted copies of both arrays, and it also makes WriteComponents take
        ' each part name straight from its record instead of looking it up.
        If DBA.DSO Then
            bln2 = WriteComponents(obw, LN, PartErrors, DBA.SortedParts)
        Else
            bln2 = WriteComponents(obw, LN, PartErrors, DBA.Parts)
        End If

        If DBA.DSO Then
            bln3 = WriteNets(obw, LN, NetErrors, DBA.SortedNets)
        Else
            bln3 = WriteNets(obw, LN, NetErrors, DBA.Nets)
        End If

        ' The writer is closed before SaveEnd, so the file is complete by the time SaveEnd
        ' receives filn.
        obw.Close()
        obw.Dispose()

        DBA.SaveEnd(bln2, PartHdr, PartErrors, ErrorsFound, "", "", bln3, NetHdr, NetErrors, WireListFile, filn, True)
    End Sub

    ''' <summary>
    ''' Writes one "Net,Component.pin," row per array entry between the net section markers; for
    ''' example, net GND with U1 pin 7 gives "GND,U1.7,". Problems collect in Component, which is
    ''' appended to NetErrors and turned into the return value by WTF.ToBool.
    ''' </summary>
    Private Function WriteNets(ByVal obw As System.IO.StreamWriter, ByRef LineNo As Integer, ByRef NetErrors As String, _
        ByRef ARAN() As DBArrays.DBArrays.Net) As Boolean
        Dim TotEmpty As Boolean = False
        Dim Strng As String = ""
        Dim TNet As String = ""
        Dim ind As Integer
        Dim blnOK1 As Boolean = True
        Dim Component As String = ""
        Dim pin As String = ""

        Strng = "*Begin Net Section"
        WTF.WriteLine(obw, LineNo, Strng)

        ' Visits indexes 0 through UBound-1, so an array with UBound 5 writes entries 0 to 4.
        For ind = 0 To UBound(ARAN) - 1
            pin = DBA.GetPin(ind, ARAN)
            ' TNet holds the last net name, so the empty-net test runs only on the first entry of
            ' each run of equal names, and later entries of that net are written without it.
            If ARAN(ind).Net <> TNet Then
                TNet = ARAN(ind).Net
                If DBA.IsEmptyNet(ARAN(ind).Component, pin, ind, ARAN) Then
                    ' With DDEN set, that first entry is dropped without a row; otherwise an EN
                    ' entry is logged and the row is still written.
                    If DBA.DDEN Then
                        TotEmpty = True
                        GoTo NextNet
                    Else
                        DBA.AddToET("EN", LineNo, True, "N", "", ARAN(ind).Net, Component, "I")
                    End If
                End If
            End If
            Strng = ARAN(ind).Net & "," & ARAN(ind).Component & "." & pin & ","
            DBA.ChkOutVal("C", ARAN(ind).Component, LineNo, True, "N", Strng, Component)
            DBA.ChkOutVal("PIN", pin, LineNo, True, "N", Strng, Component)
            ' The row is written only while Strng is non-empty, so a ChkOutVal call that clears it
            ' drops the row.
            If Strng <> "" Then WTF.WriteLine(obw, LineNo, Strng)
NextNet:
        Next
        Strng = "*End Net Section"
        WTF.WriteLine(obw, LineNo, Strng)
        NetErrors = NetErrors & Component
        Return WTF.ToBool(Component)
    End Function

    ''' <summary>
    ''' Writes one "Component,Part,Value," row per part, such as "R1,RES,10K,". The three values
    ''' plus the trailing comma are why GetFileType and ReadComponents expect four fields in a
    ''' component row.
    ''' </summary>
    Private Function WriteComponents(ByVal obw As System.IO.StreamWriter, ByRef LineNo As Integer, ByRef PartErrors As String, _
                                     ByRef ARAP() As DBArrays.DBArrays.Part) As Boolean
        Dim Strng As String = ""
        Dim Component As String = ""
        Dim TPart As String = ""
        Dim ind As Integer

        Strng = "*Begin Component Section"
        WTF.WriteLine(obw, LineNo, Strng)
        For ind = 0 To UBound(ARAP) - 1
            ' Without DSO, GetXrefFromEDWin is relied on to leave the part name in DBA.XPart,
            ' which the next test reads.
            If DBA.DSO Then
                DBA.XPart = ARAP(ind).Part
            Else
                DBA.GetXrefFromEDWin(ARAP(ind).XRefID, ARAP(ind).Value, ARAP(ind).CompType)
            End If

            ' An empty part name falls back to the CirCADianDesigner default, but the PRT check
            ' still receives the raw XPart alongside TPart.
            If DBA.XPart = "" Then
                TPart = DBA.GetDefault("CirCADianDesigner", "Part")
            Else
                TPart = DBA.XPart
            End If
            Strng = ARAP(ind).Component & "," & TPart & "," & ARAP(ind).Value & ","
            DBA.ChkOutVal("C", ARAP(ind).Component, LineNo, True, "C", Strng, Component)
            DBA.ChkOutVal("PRT", DBA.XPart, TPart, LineNo, True, "C", Strng, Component)

            WTF.WriteLine(obw, LineNo, Strng)
        Next
        Strng = "*End Component Section"
        WTF.WriteLine(obw, LineNo, Strng)
        ' A blank line separates the two sections; the readers skip blank lines.
        Strng = ""
        WTF.WriteLine(obw, LineNo, Strng)
        PartErrors = PartErrors & Component
        Return WTF.ToBool(Component)
    End Function
    ''' <summary>
    ''' Loads a wire list only if GetFileType accepts it; a missing file returns before LoadEnd and
    ''' leaves the ByRef strings untouched.
    ''' </summary>
    Public Sub LoadWireList(ByVal filn As String, ByRef Header As String, ByRef HeaderErrors As String, ByRef PartHdr As String, ByRef PartErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        Dim obr As System.IO.StreamReader
        Dim bln As Boolean = False
        Dim Strng As String
        Dim TLN As Integer = 0
        Dim LineNo As Integer
        Dim wasChanged As Boolean
        Dim Dm As Integer
        Dim LoadComponentRan As Boolean = False
        Dim LoadNetRan As Boolean = False
        Dim lcmp As Boolean = False
        Dim x As String
        Dim NeedsERR As Boolean
        Dim StandardFile As Boolean
        Dim pun2 As String
        Dim NeedsErrLn As Integer
        Dim blnNeeds As Boolean
        Dim TotalCmp As String

        If Not System.IO.File.Exists(filn) Then Exit Sub

        Strng = ""
        TLN = 0
        LineNo = 0
        Dm = 0
        wasChanged = False
        NeedsERR = False
        pun2 = ""
        StandardFile = False
        x = ""
        TotalCmp = ""

        ' This reader is opened before GetFileType opens its own reader on the same file, and
        ' every path from here reaches FileTypeIsBad, where it is closed.
        obr = New System.IO.StreamReader(filn)

        'Get FileType returns "" if it is not standard
        x = GetFileType(filn, Dm)
        ' Dm is the line number attached to IFFN and IFFP. GetFileType sets it to the first
        ' punctuation line when one is found; otherwise it holds what WTF.ReadLine left there.
        If x = "" Or needs <> "" Then
            'It is not standard so we give up
            DBA.AddToET("IFF", 0, True, "F", "", "", HeaderErrors, "C")
            If needs <> "" Then
                DBA.AddToET("IFFN", Dm, True, "F", Strng, needs, HeaderErrors, "C")
            End If
            GoTo FileTypeIsBad
        End If
        If DBA.PunctuationErr <> "" Then
            'It has a punctuation error
            DBA.AddToET("IFFP", Dm, True, "F", Strng, DBA.PunctuationErr, HeaderErrors, "C")
            GoTo FileTypeIsBad
        End If
        'Main Read loop
        LineNo = 0
        DBA.SubInFileFormat = ""
        ' Only the two section begin markers are acted on here. The section readers consume lines
        ' up to their end marker from the same reader and advance LineNo, so this loop resumes
        ' after that section.
        While obr.Peek <> -1
            Strng = WTF.ReadLine(obr, LineNo, True, False)
            If Strng = "" Then GoTo LoopBottom
            Select Case UCase(Strng)
                Case "*BEGIN COMPONENT SECTION"
                    LoadComponentRan = ReadComponents(obr, PartErrors, LineNo)
                Case "*BEGIN NET SECTION"
                    LoadNetRan = ReadNets(obr, NetErrors, LineNo)
            End Select
LoopBottom:
        End While
        'Always mark as the last line 
        lcmp = True
        ' lcmp and NeedsERR become True only when the read loop finishes; the jumps to
        ' FileTypeIsBad leave both False for LoadEnd.
        NeedsERR = True

FileTypeIsBad:
        obr.Close()
        obr.Dispose()
        DBA.LoadEnd(bln, "", "", LoadComponentRan, PartHdr, PartErrors, NeedsERR, "", "", LoadNetRan, NetHdr, NetErrors, lcmp, "", "", 0, "", 0, "", WireListFile, filn, True)
    End Sub
    ''' <summary>
    ''' Returns "Standard" only if all four section markers appeared, at least one component row
    ''' split into 4 fields and at least one net row split into 3; otherwise it returns an empty
    ''' string. It also leaves needs, and on a punctuation hit it leaves ln and DBA.PunctuationErr
    ''' for LoadWireList to inspect.
    ''' </summary>
    Public Function GetFileType(ByVal filn As String, ByRef ln As Integer) As String
        Dim Strng As String = ""
        Dim CurrentLine As String = ""
        Dim Work As String = ""
        Dim STD1 As Boolean = False
        Dim STD2 As Boolean = False
        Dim STDF1 As Boolean = False
        Dim STDF2 As Boolean = False
        Dim STDF3 As Boolean = False
        Dim STDF4 As Boolean = False
        Dim STDF5 As Boolean = False
        Dim UserColon As Boolean = False
        Dim PunctLine As Integer = 0
        Dim AddErrs As String = ""
        Dim FileOpen As System.IO.StreamReader

        FileOpen = New System.IO.StreamReader(filn)
        needs = "*,.*"
        While FileOpen.Peek <> -1

            ' Uppercasing makes the marker tests case-insensitive.
            CurrentLine = UCase(WTF.ReadLine(FileOpen, ln, False, False))

            If CurrentLine = "" Then
                GoTo LoopBottom
            End If
            If CurrentLine = "*BEGIN COMPONENT SECTION" Then STD1 = True
            If CurrentLine = "*END COMPONENT SECTION" Then STD2 = True
            If CurrentLine = "*BEGIN NET SECTION" Then STDF1 = True
            If CurrentLine = "*END NET SECTION" Then STDF2 = True
            ' The flags limit the 4-field test to lines inside the component section. The 3-field
            ' test applies only to lines inside the net section, and only after both component
            ' markers. The begin lines split into one field, so they never count.
            If STD1 = True And STD2 = False And STDF1 = False And STDF2 = False Then
                If WTF.SplitString(CurrentLine, ",", False, True, WTF.Aray) = 4 Then STDF3 = True
            End If
            If STD1 = True And STD2 = True And STDF1 = True And STDF2 = False Then
                If WTF.SplitString(CurrentLine, ",", False, True, WTF.Aray) = 3 Then STDF4 = True
            End If
            ' Punctuation is checked only from the component section on, so a header line like
            ' "*Created:", whose colon is in the checked set, is not flagged. Only the first
            ' offending line and its error text are kept.
            If STD1 Then
                If PunctLine = 0 And DBA.HasPuncuation(CurrentLine, "{[" & Chr(34) & "'=:;#|!^") Then
                    PunctLine = ln
                    AddErrs = DBA.PunctuationErr
                End If
                needs = DBA.NeedsPunctuation(CurrentLine, needs)
            End If

LoopBottom:
        End While

        If STD1 = True And STD2 = True And STDF3 = True And STDF1 = True And STDF2 = True And STDF4 = True Then
            Strng = "Standard"
        End If
        ' The first hit's text is written back to DBA.PunctuationErr and ln moves to that line, so
        ' LoadWireList reports the first offending line.
        If PunctLine <> 0 Then
            ln = PunctLine
            DBA.PunctuationErr = AddErrs
        End If
        FileOpen.Close()
        FileOpen.Dispose()
        Return (Strng)
    End Function

    ''' <summary>
    ''' Reads "Net,Component.pin," rows until "*END NET SECTION", grouping consecutive rows with the
    ''' same net name. Errors build up in Strng, which is appended to NetErrors and converted by
    ''' WTF.ToBool.
    ''' </summary>
    Private Function ReadNets(ByVal obr As System.IO.StreamReader, ByRef NetErrors As String, ByRef LineNo As Integer) As Boolean
        'This represents a net

        Dim CurrentCompLine As String = ""
        Dim CLine As String = ""
        Dim Strng As String = ""
        Dim Component As String = ""
        Dim pin As String = ""
        Dim Net As String = ""
        Dim CompLineCount As Integer = 0
        Dim NetLocation As Integer = 0
        Dim blnError As Boolean = True
        Dim pos As Integer = -1
        Dim INetPins As String = ""
        Dim TLN As Integer = 0
        Dim TAray() As String

        While obr.Peek <> -1
            ' CLine and TLN keep the previous line and its line number, so a single-row net can be
            ' reported once the next net has begun.
            CLine = CurrentCompLine
            TLN = LineNo
            CurrentCompLine = WTF.ReadLine(obr, LineNo, True, False)
            If CurrentCompLine = "" Then GoTo NextCompLine
            If UCase(CurrentCompLine) = "*END NET SECTION" Then GoTo SectionEnd
            'CompLineCount contains how many lines parsed in CurrentCompLine
            CompLineCount = WTF.SplitString(CurrentCompLine, ",", False, True, WTF.Aray)


            ' A row without exactly 3 fields is logged as PCE, and WTF.Aray is resized to 3 so the
            ' indexes below stay valid.
            If CompLineCount <> 3 Then
                DBA.AddToET("PCE", LineNo, True, "N", CurrentCompLine, "", Strng, "E")
                WTF.RedimIt(WTF.Aray, 3)
            End If

            ' pos counts rows in the current net, and blnError stays True until a second row
            ' arrives. For example, with rows "N1,U1.1," then "N2,U2.3,", pos is 1 at the N2 row,
            ' so N1 is reported as SNN when DSNN is set.
            If Net <> WTF.Aray(0) Then
                If blnError And (pos = 1) And WTF.Aray(1) <> "" Then
                    ' SplitString overwrites the shared WTF.Aray, so the current row is saved to
                    ' TAray and restored after the previous line is re-split.
                    ReDim TAray(UBound(WTF.Aray))
                    WTF.Aray.CopyTo(TAray, 0)
                    WTF.SplitString(CLine, ",", False, True, WTF.Aray)
                    WTF.GetSplitVals(WTF.Aray(1), Component, pin, ".")
                    TAray.CopyTo(WTF.Aray, 0)
                    If Component <> "" Or pin <> "" Then
                        If DBA.DSNN Then
                            DBA.AddToET("SNN", TLN, True, "N", CLine, "", Strng, "I")
                        End If
                    End If
                End If
                pos = 0
                blnError = True
                'Found new net
                Net = WTF.Aray(0)
                ' NetLocation and INetPins hold the line number and text of the net's first row,
                ' which AddNet receives for every row of that net.
                NetLocation = LineNo
                INetPins = CurrentCompLine
            Else
                blnError = False
            End If

            ' GetSplitVals splits "U1.7" at the dot into U1 and 7. A failed split is reported as
            ' NODEMM only if some part was still found.
            If Not WTF.GetSplitVals(WTF.Aray(1), Component, pin, ".") Then
                If (Component <> "") Or (pin <> "") Then
                    DBA.AddToET("NODEMM", LineNo, True, "N", CurrentCompLine, ".", Strng, "E")
                End If
            End If

            If Component = "" And pin = "" Then
                DBA.AddEmptyNet(Net, LineNo, CurrentCompLine, Strng)
            Else
                DBA.AddNet(Net, Component, pin, LineNo, NetLocation, CurrentCompLine, INetPins, blnError, Strng)
            End If
            pos += 1
NextCompLine:
        End While

        ' Reached only when the stream ends before the end marker, because the marker jumps past
        ' this EOFE entry.
        DBA.AddToET("EOFE", LineNo, True, "C", "", "", Strng, "E")

SectionEnd:
        ' The last net gets the same single-row test, since no following net triggers it inside
        ' the loop.
        If blnError And (pos = 1) And WTF.Aray(1) <> "" Then
            If DBA.DSNN Then
                DBA.AddToET("SNN", TLN, True, "N", CLine, "", Strng, "I")
            End If
        End If

        NetErrors = NetErrors & Strng
        Return WTF.ToBool(Strng)
    End Function

    ''' <summary>
    ''' Reads component rows until "*END COMPONENT SECTION" and hands the first three fields,
    ''' written by WriteComponents as component, part and value, to DBA.AddComponent; the trailing
    ''' fourth field is unused.
    ''' </summary>
    Private Function ReadComponents(ByVal obr As System.IO.StreamReader, ByRef PartErrors As String, ByRef LineNo As Integer) As Boolean
        'This represents a part

        Dim Strng As String = ""
        Dim ModelInstanceA As String = ""
        Dim CompName As String = ""
        Dim SaveCircuitA As String = ""
        Dim SaveModelA As String = ""
        Dim Component As String = ""
        Dim ModelFileName As String = ""
        Dim CurrentCompLine As String = ""
        Dim CompLineCount As Integer = 0

        Strng = ""
        ModelInstanceA = ""
        CompName = ""
        SaveCircuitA = ""
        SaveModelA = ""
        Component = ""
        ModelFileName = ""
        CurrentCompLine = ""
        CompLineCount = 0

        While obr.Peek <> -1
            CurrentCompLine = WTF.ReadLine(obr, LineNo, True, False)
            If CurrentCompLine = "" Then GoTo NextComponent
            If UCase(CurrentCompLine) = "*END COMPONENT SECTION" Then
                GoTo EndFunction
            End If
            ' A net marker before the component end marker closes the section with EOSNF; that
            ' marker line has already been consumed by this read.
            If UCase(CurrentCompLine) = "*BEGIN NET SECTION" Then
                DBA.AddToET("EOSNF", LineNo, True, "C", CurrentCompLine, "", Component, "E")
                GoTo EndFunction
            End If

            'CompLineCount contains How Many Lines Parsed In CurrentCompLine
            CompLineCount = WTF.SplitString(CurrentCompLine, ",", False, True, WTF.Aray)

            ' A malformed row is logged straight to PartErrors rather than Component, and WTF.Aray
            ' is resized to 4 so indexes 0 to 2 exist.
            If CompLineCount <> 4 Then
                DBA.AddToET("PCE", LineNo, True, "C", CurrentCompLine, "", PartErrors, "E")
                WTF.RedimIt(WTF.Aray, 4)
            End If

            ModelInstanceA = WTF.Aray(0)
            CompName = WTF.Aray(1)
            SaveModelA = WTF.Aray(2)
            DBA.AddComponent(ModelInstanceA, True, CompName, False, "", False, "", False, SaveModelA, LineNo, CurrentCompLine, True, Component)
NextComponent:
        End While

        ' EOFE is logged only when the stream runs out before either marker.
        DBA.AddToET("EOFE", LineNo, True, "C", "", "", Component, "C")
EndFunction:
        PartErrors = PartErrors & Component

        Return WTF.ToBool(Component)
    End Function
End Class

Public Class EDWinF
    Private WTF As WTFunctions.Functions
    Private DBA As DBArrays.DBArrays
    ''' <summary>
    ''' The characters a valid file must contain. GetFileType replaces this with the result of
    ''' NeedsPunctuation, and LoadWireList rejects the file if it is not empty afterwards.
    ''' </summary>
    Private needs As String = "(),"

#Region "Initialization"
    ''' <summary>
    ''' Must be called before any read or write, since every method uses DBA. Return Nothing in a
    ''' Boolean function yields False.
    ''' </summary>
    Public Function SetDB(ByVal DBX As DBArrays.DBArrays) As Boolean
        DBA = DBX
        Return Nothing
    End Function

    ''' <summary>
    ''' Must be called before any read or write, since every method uses WTF.
    ''' </summary>
    Public Function SetWTF(ByVal WTFX As WTFunctions.Functions) As Boolean
        WTF = WTFX
        Return Nothing
    End Function
#End Region

#Region "Save Wire List"
#Region "Write"
    Public Sub SaveWireList(ByVal filn As String, _
                            ByRef PartHdr As String, ByRef PartErrors As String, _
                            ByRef ValueHdr As String, ByRef ValueErrors As String, _
                            ByRef NetHdr As String, ByRef NetErrors As String, _
                            ByRef WireListFile As String, _
                            ByRef ProjectName As String, _
                            ByVal Ver As String, _
                            ByVal GenMode As String)
        'Procedure Level Variable Definitions....
        Dim s As String = ""
        ' LineNo starts at 1 and is passed by reference to the section writers, so error line
        ' numbers follow the output file.
        Dim LineNo As Integer
        Dim PartAdded As Boolean = False
        Dim VAdded As Boolean = False
        Dim NdAdded As Boolean = False

        LineNo = 1
        ' The StreamWriter creates or overwrites filn.
        Dim obw = New System.IO.StreamWriter(filn)
        Try
        ' The same shape LoadWireList parses, for example "(PATH,BOARD(MAINHIER)".
        s = "(" & "PATH," & ProjectName & "(" & "MAINHIER)"
        WTF.WriteLine(obw, LineNo, s)

        'Write Part Vaues
        If DBA.DSO Then
            PartAdded = WriteComponents(obw, LineNo, PartErrors, DBA.SortedParts)
        Else
            PartAdded = WriteComponents(obw, LineNo, PartErrors, DBA.Parts)
        End If

        'Write unit values
        If GenMode = "EDWin" Then
            If DBA.DSO Then
                VAdded = WriteValues(obw, LineNo, ValueErrors, DBA.SortedParts)
                NdAdded = WriteNets(obw, LineNo, NetErrors, DBA.SortedNets)
            Else
                VAdded = WriteValues(obw, LineNo, ValueErrors, DBA.Parts)
                NdAdded = WriteNets(obw, LineNo, NetErrors, DBA.Nets)
            End If
        Else
            If DBA.DSO Then
                NdAdded = WriteNets(obw, LineNo, NetErrors, DBA.SortedNets)
            Else
                NdAdded = WriteNets(obw, LineNo, NetErrors, DBA.Nets)
            End If
        End If
        s = ")"
        WTF.WriteLine(obw, LineNo, s)
        ' WriteBoardDatum converts both coordinates with CDbl, so both must be present.
        If DBA.BoardDatum.x <> "" And DBA.BoardDatum.y <> "" Then
            WriteBoardDatum(obw, LineNo)
        End If
        ' Every array built here keeps one empty slot at the end (ReDim(0), then ReDim Preserve +1
        ' after each entry), so UBound equals the entry count and the loops stop at UBound - 1.
        If UBound(DBA.CompPosition) > 0 Then WriteCompPosition(obw, LineNo)
        ' The reader compares the text after this comma with the project name from the PATH
        ' header.
        s = ")" & "," & ProjectName
        WTF.WriteLine(obw, LineNo, s)
        Finally
            obw.Close()
            obw.Dispose()
        End Try

        'Write the Errors and Part values, if requested.
        If GenMode = "EEDesigner" Then VAdded = True
        ' VAdded is set True for EEDesigner because that variant writes no VALUES section.
        DBA.SaveEnd(PartAdded, PartHdr, PartErrors, _
                    VAdded, ValueHdr, ValueErrors, _
                    NdAdded, NetHdr, NetErrors, WireListFile, filn, True)
    End Sub   'end SaveWireList
#End Region 'Write

    'Write out the Component Positions - Write them into the new file...
    Private Sub WriteCompPosition(ByVal obw As System.IO.StreamWriter, ByVal LineNo As Integer)
        Dim s As String = ""
        Dim pos1X As Double = 0
        Dim pos2X As Double = 0
        Dim pos1Y As Double = 0
        Dim pos2Y As Double = 0
        s = "(COMPPOSITION,"
        ' Any OutputUnits other than INCH is tagged MM.
        If UCase(DBA.OutputUnits) = "INCH" Then
            s = s & "I"
        Else
            s = s & "MM"
        End If
        WTF.WriteLine(obw, LineNo, s)
        For i As Integer = 0 To UBound(DBA.CompPosition) - 1
            ' Without a datum unit, or with conversion off, every coordinate is written as 0.0000.
            If DBA.BoardDatum.ID = "" Or Not DBA.DoConvert Then
                s = DBA.CompPosition(i).comp & "," _
                    & DBA.CompPosition(i).side & "," _
                    & DBA.CompPosition(i).pin1 & "," _
                    & Format(0, "0.0000") & "," _
                    & Format(0, "0.0000") & ","
                s = s & DBA.CompPosition(i).pinlast & "," _
                    & Format(0, "0.0000") & "," _
                    & Format(0, "0.0000")
                WTF.WriteLine(obw, LineNo, s)
            Else
                ' BoardDatum.ID holds the units the positions were read in, "I" or "MM". They are
                ' converted only when they differ from OutputUnits. Format "0.0000" writes 1.5 as
                ' "1.5000".
                If (UCase(DBA.BoardDatum.ID) = "I" And UCase(DBA.OutputUnits) = "INCH") Or (UCase(DBA.BoardDatum.ID) = "MM" And UCase(DBA.OutputUnits) = "MM") Then
                    pos1X = DBA.CompPosition(i).x1
                    pos1Y = DBA.CompPosition(i).y1
                    pos2X = DBA.CompPosition(i).x2
                    pos2Y = DBA.CompPosition(i).y2
                Else
                    If UCase(DBA.BoardDatum.ID) = "I" Then
                        pos1X = WTF.InchToMM(DBA.CompPosition(i).x1)
                        pos1Y = WTF.InchToMM(DBA.CompPosition(i).y1)
                        pos2X = WTF.InchToMM(DBA.CompPosition(i).x2)
                        pos2Y = WTF.InchToMM(DBA.CompPosition(i).y2)
                    Else
                        pos1X = WTF.MMtoInch(DBA.CompPosition(i).x1)
                        pos1Y = WTF.MMtoInch(DBA.CompPosition(i).y1)
                        pos2X = WTF.MMtoInch(DBA.CompPosition(i).x2)
                        pos2Y = WTF.MMtoInch(DBA.CompPosition(i).y2)
                    End If
                End If
                s = DBA.CompPosition(i).comp & "," _
                    & DBA.CompPosition(i).side & "," _
                    & DBA.CompPosition(i).pin1 & "," _
                    & Format(pos1X, "0.0000") & "," _
                    & Format(pos1Y, "0.0000") & ","
                s = s & DBA.CompPosition(i).pinlast & "," _
                    & Format(pos2X, "0.0000") & "," _
                    & Format(pos2Y, "0.0000")
                WTF.WriteLine(obw, LineNo, s)
            End If
        Next i
        s = ")"
        WTF.WriteLine(obw, LineNo, s)
    End Sub

    'Write out the Board Datum - Write it into the new file...
    Private Sub WriteBoardDatum(ByVal obw As System.IO.StreamWriter, ByVal LineNo As Integer)
        Dim s As String = "(BOARDDATUM,"
        Dim posX As Double = 0
        Dim posY As Double = 0

        If UCase(DBA.OutputUnits) = "INCH" Then
            s = s & "I"
        Else
            s = s & "MM"
        End If
        WTF.WriteLine(obw, LineNo, s)

        posX = CDbl(DBA.BoardDatum.x)
        posY = CDbl(DBA.BoardDatum.y)
        s = Format(posX, "0.0000") & "," & Format(posY, "0.0000")
        WTF.WriteLine(obw, LineNo, s)

        'Write BoardVertex....
        s = "(BOARDVERTEX X,Y,ID"
        WTF.WriteLine(obw, LineNo, s)
        For k As Integer = 0 To UBound(DBA.BoardVertex) - 1
            With DBA
                If UCase(DBA.BoardDatum.ID) = "I" And UCase(DBA.OutputUnits) = "INCH" Or _
                        UCase(DBA.BoardDatum.ID) = "MM" And UCase(DBA.OutputUnits) = "MM" Then
                    posX = CDbl(.BoardVertex(k).x)
                    posY = CDbl(.BoardVertex(k).y)
                Else
                    If UCase(DBA.BoardDatum.ID) = "I" Then
                        posX = WTF.InchToMM(.BoardVertex(k).x)
                        posY = WTF.InchToMM(.BoardVertex(k).y)
                    Else
                        posX = WTF.MMtoInch(.BoardVertex(k).x)
                        posY = WTF.MMtoInch(.BoardVertex(k).y)
                    End If
                End If
                ' One "x,y,ID" line per vertex, the three fields ReadBoardDatum reads back.
                s = Format(posX, "0.0000") & "," & Format(posY, "0.0000") & "," & .BoardVertex(k).ID
                WTF.WriteLine(obw, LineNo, s)
            End With
        Next

        'Write the end parenthesis to the Board Datum Vertex section.
        s = ")"
        ' The first ")" closes BOARDVERTEX and the second closes BOARDDATUM. ReadBoardDatum ends
        ' on the second.
        WTF.WriteLine(obw, LineNo, s)
        'Write the end parenthesis to the Board Datum section.
        WTF.WriteLine(obw, LineNo, s)

    End Sub

#Region "Write Nets"
    'Write the Nets Array.  Node numbers are not used. Therefore, each Net will be unique and not needed.
    Private Function WriteNets(ByVal obw As System.IO.StreamWriter, _
                               ByRef LineNo As Integer, ByRef NetErrors As String, _
                               ByRef ARAN As DBArrays.DBArrays.Net()) As Boolean
        Dim S As String = ""
        Dim cnet As String = ""
        Dim FirstNet As Boolean = True
        Dim XNet As String = ""
        Dim SkippedNet As Boolean = False
        Dim Errors As String = ""
        Dim PIN As String = ""

        s = "(" & "NODES"
        WTF.WriteLine(obw, LineNo, S)

        'Loop through the array of Nets.....
        For k As Integer = 0 To UBound(ARAN) - 1
            'For getting the correct pin....
            PIN = DBA.GetPin(k, ARAN)

            'Write the Net Name... if different than the current net.
            '  OR the net and component/pin is empty (both node end).
            If ARAN(k).Net <> cnet Then
                ' Close the previous net. A net skipped as empty never had its opening written, so
                ' it gets no ")".
                If Not FirstNet And Not SkippedNet Then
                    S = ")"
                    WTF.WriteLine(obw, LineNo, S)
                End If

                'New net begins here...
                FirstNet = False
                cnet = ARAN(k).Net
                SkippedNet = False
                ' With DDEN set, an empty net is left out entirely, heading included. Otherwise it
                ' is logged as "EN" and written with no members.
                If DBA.IsEmptyNet(ARAN(k).Component, PIN, k, ARAN) Then
                    If DBA.DDEN Then   'Don't output 'empty nets' if this option is true
                        SkippedNet = True
                        GoTo SkipWrite
                    Else    'If false, then check for any empty nets.....
                        DBA.AddToET("EN", LineNo, True, "N", "", cnet, Errors, "I")
                    End If
                End If
                S = "(" & ARAN(k).Net
                WTF.WriteLine(obw, LineNo, S)
            End If

            'Next, add in the components and pin numbers (Line entries)
            If DBA.IsEmptyNet(ARAN(k).Component, PIN, k, ARAN) Then
                S = ""
            Else
                S = ARAN(k).Component & "," & PIN
                ' Check the component and pin separately. Problems are added to this section's
                ' Errors.
                DBA.ChkOutVal("C", ARAN(k).Component, LineNo, True, "N", S, Errors)       'S should not be checked
                DBA.ChkOutVal("PIN", PIN, LineNo, True, "N", S, Errors)
            End If
            If S <> "" Then WTF.WriteLine(obw, LineNo, S)

SkipWrite:
        Next k

        'Add the end parenthesis
        If Not SkippedNet Then
            S = ")"
            WTF.WriteLine(obw, LineNo, S)
        End If

        ' The return value depends only on this call's Errors, not on text already in NetErrors.
        NetErrors = NetErrors & Errors
        Return WTF.ToBool(Errors)
    End Function   'end Write nets
#End Region

#Region "Write Values"
    'Write out the Array of Unit Values
    Private Function WriteValues(ByVal obw As System.IO.StreamWriter, _
                                 ByRef LineNo As Integer, ByRef ValueErrors As String, _
                                 ByRef ARAP As DBArrays.DBArrays.Part()) As Boolean
        Dim s As String = ""
        Dim Errors As String = ""
        Dim Val As String = ""

        s = "(" & "VALUES"
        WTF.WriteLine(obw, LineNo, s)
        For k As Integer = 0 To UBound(ARAP) - 1
            ' An empty value is replaced by the EDWin default. Both the stored and the written
            ' value go to ChkOutVal.
            If ARAP(k).Value = "" Then
                Val = DBA.GetDefault("EDWin", "Val")   'get the default unit value from the array...
            Else
                Val = ARAP(k).Value
            End If
            'First, insert the comma....
            'store into string with the new component entry...
            s = ARAP(k).Component & "," & Val
            DBA.ChkOutVal("C", ARAP(k).Component, LineNo, True, "V", s, Errors)  ' part,value
            DBA.ChkOutVal("VAL", ARAP(k).Value, Val, LineNo, True, "V", s, Errors)

            WTF.WriteLine(obw, LineNo, s)
        Next k

        'Write the end parenthesis to the Values section.
        s = ")"
        WTF.WriteLine(obw, LineNo, s)

        ValueErrors = ValueErrors & Errors
        Return WTF.ToBool(Errors)
    End Function
#End Region

#Region "Write Components"
    'Write out the Array of Part
    Private Function WriteComponents(ByVal obw As System.IO.StreamWriter, _
                                     ByRef LineNo As Integer, _
                                     ByRef PartErrors As String, _
                                     ByRef ARAP As DBArrays.DBArrays.Part()) As Boolean
        Dim S As String = ""
        Dim Errors As String = ""
        Dim PART As String = ""

        S = "(" & "COMPONENTS"
        WTF.WriteLine(obw, LineNo, S)
        For k As Integer = 0 To UBound(ARAP) - 1
            'Get Cross Reference Part from the Database.....
            If DBA.DSO Then
                DBA.XPart = ARAP(k).Part
            Else
                DBA.GetXrefFromEDWin(ARAP(k).XRefID, ARAP(k).Value, ARAP(k).CompType)
            End If

            ' An empty cross-reference part is replaced by the EDWin default.
            If DBA.XPart = "" Then
                PART = DBA.GetDefault("EDWin", "Part")
            Else
                PART = DBA.XPart
            End If

            'First, insert the comma....
            'store into string with the new component entry...
            S = ARAP(k).Component & "," & PART
            DBA.ChkOutVal("C", ARAP(k).Component, LineNo, True, "C", S, Errors)  ' part,value
            DBA.ChkOutVal("PRT", DBA.XPart, PART, LineNo, True, "C", S, Errors)
            WTF.WriteLine(obw, LineNo, S)
        Next k

        'Write the end parenthesis to the Components section.
        S = ")"
        WTF.WriteLine(obw, LineNo, S)

        PartErrors = PartErrors & Errors
        Return WTF.ToBool(Errors)
    End Function
#End Region
#End Region 'Save Wire List

#Region "Read"
#Region "Open File"
    Public Sub LoadWireList(ByVal filn As String, _
                            ByRef Header As String, ByRef HeaderErrors As String, _
                            ByRef PartHdr As String, ByRef PartErrors As String, _
                            ByRef ValueHdr As String, ByRef ValueErrors As String, _
                            ByRef NetHdr As String, ByRef NetErrors As String, _
                            ByRef EndHdr As String, ByRef EndErrors As String, _
                            ByRef WireListFile As String, _
                            ByRef ProjectName As String, _
                            ByVal Mode As String)
        If Not System.IO.File.Exists(filn) Then Exit Sub
        Dim chk As Boolean = False
        Dim tl As String = "" ' t line
        Dim sPOS As Integer = 0 ' startposition
        Dim istartpos As Integer = 0  'line start position
        Dim PCount As Integer = 0
        Dim LineNo As Integer = 0
        Dim HeaderPresent As Boolean = False
        Dim PartsPresent As Boolean = False
        Dim ValuesPresent As Boolean = False
        Dim NetsPresent As Boolean = False
        Dim ProjNFound As Boolean = False
        Dim FileType As String

        'Check for valid list for either format...
        'SEE IF IT IS A VALID WIRELIST.....
        'open the schematic file
        Dim obr = New System.IO.StreamReader(filn)
        ' GetFileType opens and reads the whole file on its own before this reader is used. It
        ' returns in LineNo the first line with bad punctuation, or else the number of lines read.
        FileType = GetFileType(filn, LineNo)

        ' Any of the characters in needs still missing after GetFileType rejects the file. The
        ' jump still reaches LoadEnd, so the errors are reported.
        If FileType = "" Or needs <> "" Then
            DBA.AddToET("IFF", 0, True, "F", "", "", HeaderErrors, "C")
            If needs <> "" Then DBA.AddToET("IFFN", LineNo, True, "F", tl, needs, HeaderErrors, "C")
            GoTo CloseFile
        Else
            If DBA.PunctuationErr <> "" Then
                DBA.AddToET("IFFP", LineNo, True, "F", tl, DBA.PunctuationErr, HeaderErrors, "C")
                GoTo CloseFile
            End If
            ' Restart the count so error line numbers from the main pass start at the top of the
            ' file.
            LineNo = 0
        End If

        DBA.SubInFileFormat = FileType

        'Loop thru list....
        Do While obr.Peek <> -1

            'Check for another open parens
            tl = WTF.ReadLine(obr, LineNo, True, False)
            If tl = "" Then GoTo nextline

            'Update the open parenthesis count
            PCount = WTF.UpdateCount(tl, PCount, "(", ")")

            'Check if comment.... then next line...
            If WTF.LeftStr(tl, 1) = "*" Then GoTo nextline

            'Check if path/project name is correct......
            '(PATH,PROJENAME(MAINHIER)
            istartpos = InStr(tl, "(PATH")
            sPOS = InStr(tl, "(PATH,")
            ' A line with "(PATH" but no comma right after it gives different positions, for
            ' example "(PATHX" (1 and 0), and is reported as "BLFIE".
            If istartpos > 0 Or sPOS > 0 Then
                If istartpos <> sPOS Then
                    DBA.AddToET("BLFIE", LineNo, True, "H", tl, "", HeaderErrors, "E")
                    GoTo nextline
                End If
                'Process only on the first time through, as this is a main header....
                If sPOS = 1 Then
                    sPOS = InStr(sPOS + 1, tl, "(")
                    If sPOS = 0 Then
                        DBA.AddToET("PM", LineNo, True, "H", tl, "(MAINHIER)", HeaderErrors, "E")
                        ' Without "(MAINHIER)" the project name is everything after the first
                        ' comma.
                        sPOS = InStr(tl, ",")
                        If sPOS > 0 Then ProjectName = WTF.RightStr(tl, Len(tl) - sPOS)
                    Else
                        ' "(PATH," is 6 characters, so the name starts at 7 and runs up to the
                        ' next "(". For example, in "(PATH,BOARD(MAINHIER)" the "(" is at 12,
                        ' giving "BOARD".
                        ProjectName = Mid(tl, 7, sPOS - 7)
                    End If
                    If ProjectName = "" Then DBA.AddToET("PM", LineNo, True, "H", tl, "No project name.", HeaderErrors, "E")
                    If WTF.RightStr(tl, 1) <> ")" Then
                        DBA.AddToET("SMM", LineNo, True, "H", tl, ")", HeaderErrors, "E")
                    End If
                    ' HeaderErrors comes in by reference, so any earlier text in it also keeps
                    ' HeaderPresent False.
                    If HeaderErrors = "" Then
                        HeaderPresent = True
                    End If
                    GoTo nextline
                End If
            End If

            'Create a temp array of the components from the wire list...
            ' FIRST, PARTS
            If tl = "(COMPONENTS" Then
                PartsPresent = ReadComponents(obr, PartErrors, LineNo, PCount, tl)
            End If

            'Then Values
            If tl = "(VALUES" Then
                ValuesPresent = ReadValues(obr, ValueErrors, LineNo, PCount, tl)
            End If

            'Then Nets
            If tl = "(NODES" Then
                NetsPresent = ReadNets(obr, NetErrors, LineNo, PCount)
            End If

            'boarddatum, 
            If UCase(tl).Contains("(BOARDDATUM,") Then
                ReadBoardDatum(obr, NetErrors, LineNo, PCount, tl)
            End If

            'compositions
            If UCase(tl).Contains("(COMPPOSITION") Then
                ReadCompPositions(obr, NetErrors, LineNo, PCount)
            End If

            'Check if end.....
            If obr.Peek = -1 Then
                'Check for end proper parenthedis
                If WTF.LeftStr(tl, 1) = ")" Then
                    'Check to see if project name is correct
                    WTF.SplitString(tl, ",", False, True, WTF.Aray)
                    ' The last line must be ")" then "," then the project name, compared without
                    ' regard to case.
                    If UCase(WTF.Aray(1)) = UCase(ProjectName) Then
                        ProjNFound = True
                    Else
                        DBA.AddToET("PE", LineNo, True, "E", tl, "Project name mismatch.", EndErrors, "E")
                    End If
                End If
            End If
nextline:
        Loop    'Loop through the source list loop

CloseFile:
        obr.Close()
        obr.Dispose()

        ' The EEDesigner variant has no VALUES section, so a missing one must not count against
        ' it.
        If FileType = "EEDesigner" Then ValuesPresent = True

        ' PCount is the running parenthesis count over every line read, passed with the pair "()"
        ' for the balance check.
        DBA.LoadEnd(HeaderPresent, Header, HeaderErrors, _
                    PartsPresent, PartHdr, PartErrors, _
                    ValuesPresent, ValueHdr, ValueErrors, _
                    NetsPresent, NetHdr, NetErrors, _
                    ProjNFound, EndHdr, EndErrors, PCount, _
                    "()", 0, "", WireListFile, filn, True)

    End Sub
#End Region

#Region "Verify File Format"
    'May only be able to do this on START files...
    Public Function GetFileType(ByVal filn As String, ByRef ln As Integer) As String
        Dim tl As String = ""   ' Temp line.
        Dim HasPath As Boolean = False
        Dim CompHeaderPresent As Boolean = False
        Dim ValueHeaderPresent As Boolean = False
        Dim NetHeaderPresent As Boolean = False
        Dim CompCommPresent As Boolean = False
        Dim ValueCommPresent As Boolean = False
        Dim NetCommPresent As Boolean = False
        Dim Board As Boolean = False
        Dim Cnt As Integer = 0
        Dim err As String = ""
        needs = "(),"

        'open the schematic file
        Dim obr = New System.IO.StreamReader(filn)
        Do While obr.Peek <> -1
            'Check for another open parens
            tl = UCase(WTF.ReadLine(obr, ln, False, False))
            If tl = "" Then Continue Do
            If tl.Contains("(PATH,") Then HasPath = True
            If tl = "(COMPONENTS" Then CompHeaderPresent = True
            ' A comma line must appear between COMPONENTS and the next header for the components
            ' to count as present.
            If CompHeaderPresent And Not ValueHeaderPresent And Not NetHeaderPresent Then
                If tl.Contains(",") Then CompCommPresent = True
            End If
            If tl = "(VALUES" Then ValueHeaderPresent = True
            If CompHeaderPresent And ValueHeaderPresent And Not NetHeaderPresent Then
                If tl.Contains(",") Then ValueCommPresent = True
            End If
            If tl = "(NODES" Then NetHeaderPresent = True
            If CompHeaderPresent And NetHeaderPresent Then
                If tl.Contains(",") Then NetCommPresent = True
            End If

            If CompHeaderPresent Then
                'need.... it may be mixed and you will still want to see the punctuations....
                If Cnt = 0 And DBA.HasPuncuation(tl, "{[" & Chr(34) & "'=:;#*|!^") Then
                    Cnt = ln
                    err = DBA.PunctuationErr
                End If
                needs = DBA.NeedsPunctuation(tl, needs)
            End If
        Loop

        ' Standard needs all three sections with comma lines. EEDesigner is the same without
        ' VALUES. Anything else gives "".
        GetFileType = ""
        If HasPath And CompHeaderPresent And CompCommPresent _
                   And ValueHeaderPresent And ValueCommPresent _
                   And NetHeaderPresent And NetCommPresent And Not Board Then
            GetFileType = "Standard"
        End If
        If HasPath And CompHeaderPresent And CompCommPresent _
                   And Not ValueHeaderPresent And Not ValueCommPresent _
                   And NetHeaderPresent And NetCommPresent And Not Board Then
            GetFileType = "EEDesigner"
        End If

        If Cnt <> 0 Then
            ln = Cnt
            DBA.PunctuationErr = err
        End If

        obr.Close()
        obr.Dispose()
    End Function
#End Region

#Region "Begin Reads"
    'Read in the BoardDatum Section
    Private Function ReadBoardDatum(ByVal obr As System.IO.StreamReader, _
                                ByRef NetErrors As String, ByRef LineNo As Integer, ByRef PCount As Integer, ByRef tl As String) As Boolean
        Dim FoundVertex As Integer = 0
        Dim x As String = ""
        Dim y As String = ""
        Dim ptrc As Integer = 0

        'initialize arrays
        DBA.BoardDatum.x = ""
        DBA.BoardDatum.y = ""
        DBA.BoardDatum.ID = ""
        ReDim DBA.BoardVertex(0)

        ' From "(BOARDDATUM,I" the second field is "I" for inches. Any other value is taken as MM.
        WTF.GetSplitVals(tl, x, y, ",")
        If UCase(y) = "I" Then
            DBA.BoardDatum.ID = "I"
            DBA.InputUnits = "Inch"
        Else
            DBA.BoardDatum.ID = "MM"
            DBA.InputUnits = "MM"
        End If
        'Read the next line - cont from BOARDDATUM
        If obr.Peek <> -1 Then
            tl = WTF.ReadLine(obr, LineNo, True, False)
            PCount = WTF.UpdateCount(tl, PCount, "(", ")")
            WTF.GetSplitVals(tl, x, y, ",")
            DBA.BoardDatum.x = x
            DBA.BoardDatum.y = y
        End If

        'Read the next line - BOARDVERTEX
        If obr.Peek <> -1 Then
            tl = WTF.ReadLine(obr, LineNo, True, False)
            PCount = WTF.UpdateCount(tl, PCount, "(", ")")
            ' The vertex list is read only when the third line holds "(BOARDVERTEX". Otherwise the
            ' function returns False with no vertices.
            If UCase(tl).Contains("(BOARDVERTEX") Then
                'loop through the Board Vertexs
                Do While obr.Peek <> -1
                    tl = WTF.ReadLine(obr, LineNo, True, False)
                    If tl = "" Then Continue Do
                    PCount = WTF.UpdateCount(tl, PCount, "(", ")")
                    If Trim(tl) = ")" Then
                        FoundVertex = FoundVertex + 1
                        If FoundVertex = 2 Then Return True
                        Continue Do
                    End If
                    ptrc = WTF.SplitString(tl, ",")
                    If ptrc < 2 Then WTF.RedimIt(WTF.Aray, 2)
                    DBA.BoardVertex(UBound(DBA.BoardVertex)).x = WTF.Aray(0)
                    DBA.BoardVertex(UBound(DBA.BoardVertex)).y = WTF.Aray(1)
                    DBA.BoardVertex(UBound(DBA.BoardVertex)).ID = WTF.Aray(2)
                    ' Grow after filling, which leaves the empty last slot that WriteBoardDatum
                    ' skips.
                    ReDim Preserve DBA.BoardVertex(UBound(DBA.BoardVertex) + 1)
                Loop
            End If
        End If
        Return False
    End Function

    'Read in the CompPositions Section
    Private Function ReadCompPositions(ByVal obr As System.IO.StreamReader, _
                                ByRef NetErrors As String, ByRef LineNo As Integer, ByRef PCount As Integer) As Boolean
        Dim tl As String = ""
        Dim ptrc As Integer = 0

        ' Discard positions from an earlier load.
        ReDim DBA.CompPosition(0)
        'loop through the COMPPOSITIONS section - til we see a ")"
        Do While obr.Peek <> -1
            tl = WTF.ReadLine(obr, LineNo, True, False)
            If tl = "" Then Continue Do
            PCount = WTF.UpdateCount(tl, PCount, "(", ")")
            'OK, found the end of the comp positions section...
            If Trim(tl) = ")" Then Return True
            ptrc = WTF.SplitString(tl, ",")
            If ptrc < 8 Then WTF.RedimIt(WTF.Aray, 8)
            With DBA
                'Comp,Side,Pin1,X1,Y1,PinLast,X2,Y2
                .CompPosition(UBound(.CompPosition)).comp = WTF.Aray(0)
                .CompPosition(UBound(.CompPosition)).side = WTF.Aray(1)
                .CompPosition(UBound(.CompPosition)).pin1 = WTF.Aray(2)
                .CompPosition(UBound(.CompPosition)).x1 = WTF.Aray(3)
                .CompPosition(UBound(.CompPosition)).y1 = WTF.Aray(4)
                .CompPosition(UBound(.CompPosition)).pinlast = WTF.Aray(5)
                .CompPosition(UBound(.CompPosition)).x2 = WTF.Aray(6)
                .CompPosition(UBound(.CompPosition)).y2 = WTF.Aray(7)
                ' The file carries no rotation, so every position gets "0.0".
                .CompPosition(UBound(.CompPosition)).Rot = "0.0"
            End With
            ' Grow after filling, which leaves the empty last slot the writers skip.
            ReDim Preserve DBA.CompPosition(UBound(DBA.CompPosition) + 1)
        Loop
        Return False
    End Function

#Region "Read Nets"
    'Load the Nets Data.
    Private Function ReadNets(ByVal obr As System.IO.StreamReader, ByRef NetErrors As String, ByRef LineNo As Integer, ByRef PCount As Integer) As Boolean
        Dim tl As String = ""
        Dim cnet As String = ""
        Dim NetsPresent As Boolean = False
        Dim XnetAdded As Boolean = False
        Dim EmptyNet As Boolean = False
        Dim ENPCount As Integer = 0
        Dim Comp As String = ""
        Dim Pin As String = ""
        Dim Errors As String = ""
        Dim XLine As String = ""
        Dim ln As Integer = 0
        Dim Skip As Boolean = False
        Dim NodeCount As Integer = 0

        'loop through the NODES section - til we see a ")"
        Do While obr.Peek <> -1
            tl = WTF.ReadLine(obr, LineNo, True, False)
            If tl = "" Then Continue Do
            PCount = WTF.UpdateCount(tl, PCount, "(", ")")

            'Occassionally, you'll see a "*" at the begining of a record - treat as comment... skip....
            If WTF.LeftStr(tl, 1) = "*" Then
                GoTo nextloop
            End If

            ' A ")" after a member closes the current net. A second ")" with no "(" between them
            ' ends the NODES section. For example "(GND", "U1,1", ")", ")" ends after the second
            ' ")".
            If tl = ")" Then
                'OK, found the end of a net or of the nodes section...
                XnetAdded = False
                'First, make sure you added in the last net....
                If NetsPresent Then
                    GoTo endnodes
                Else
                    NetsPresent = True
                    If EmptyNet Then
                        DBA.AddEmptyNet(cnet, ln, XLine, Errors)
                    End If
                End If

            ElseIf WTF.LeftStr(tl, 1) = "(" Then
                'If the end of an "empty net", then the next item will be a "net....
                '     next record is a NET... Not an error even though it should have a PIN etc....
                '                     OTHERWISE, comp,pin,net stream has Nets in it...
                'Check to see if the prior net was an empty one....
                If XnetAdded Then DBA.AddToET("EONNNF", LineNo, True, "N", tl, "", Errors, "E")
                ' A net with exactly one member is reported as "SNN" at its heading line when the
                ' next net opens. The last net is checked after the loop.
                If NodeCount = 1 Then DBA.AddToET("SNN", ln, True, "N", XLine, "", Errors, "I")
                XnetAdded = True
                NetsPresent = False
                ' Drop the leading "(", so "(GND" gives the net name "GND".
                cnet = WTF.RightStr(tl, Len(tl) - 1)
                XLine = tl
                ln = LineNo
                ' Skip is True only for the first member passed to AddNet after a heading.
                Skip = True
                ENPCount = LineNo
                EmptyNet = True
                NodeCount = 0
            Else
                ' Split the Record
                If WTF.GetSplitVals(tl, Comp, Pin, ",") = False Then
                    DBA.AddToET("NODEMM", LineNo, True, "N", tl, ",", Errors, "E")
                End If
                DBA.AddNet(cnet, Comp, Pin, LineNo, ln, tl, XLine, Skip, Errors)
                Skip = False
                EmptyNet = False
                NodeCount = NodeCount + 1
            End If
nextloop:
        Loop

        'OK, if there is no closing parens, then somethings wrong....
        DBA.AddToET("EOFE", LineNo, True, "C", "", "", Errors, "E")
endnodes:
        If NodeCount = 1 Then DBA.AddToET("SNN", ln, True, "N", XLine, "", Errors, "I")

        NetErrors = NetErrors & Errors
        Return WTF.ToBool(Errors)

    End Function
#End Region 'Read Nets

#Region "Read Values"
    'Load the Part Values Data.
    Private Function ReadValues(ByVal obr As System.IO.StreamReader, ByRef ValueErrors As String, ByRef LineNo As Integer, ByRef PCount As Integer, ByRef tl As String) As Boolean
        Dim Part As String = ""
        Dim Errors As String = ""
        Dim Value As String = ""

        Do While obr.Peek <> -1  'End of stream
            tl = WTF.ReadLine(obr, LineNo, True, False)
            If Trim(tl) = "" Then
                Continue Do
            End If
            PCount = WTF.UpdateCount(tl, PCount, "(", ")")

            'Occassionally, you'll see a "*" at the begining of a record - treat as comment... skip....
            If WTF.LeftStr(tl, 1) = "*" Then
                GoTo nextrec
            End If

            ' Stop at the next section header but leave it in tl, so LoadWireList starts ReadNets
            ' on this same line.
            If tl = "(NODES" Then     ' cont to nodes....
                DBA.AddToET("EOSNF", LineNo, True, "V", tl, "", Errors, "E")
                GoTo nextloop
            End If

            If WTF.LeftStr(tl, 1) = "(" Then
                DBA.AddToET("EOSNF", LineNo, True, "V", tl, "", Errors, "E")
            End If

            'Add Part Value
            If tl = ")" Then GoTo nextloop
            If WTF.GetSplitVals(tl, Part, Value, ",") = False Then
                DBA.AddToET("VALMM", LineNo, True, "V", tl, ",", Errors, "E")
            End If

            ' A line without a comma is reported as "VALMM" but is still passed to
            ' AddComponentValue.
            DBA.AddComponentValue(False, Part, "Val", True, Value, LineNo, True, "V", tl, Errors)
nextrec:
        Loop

        'OK, if there is no closing parens, then somethings wrong....
        DBA.AddToET("EOFE", LineNo, True, "V", "", "", Errors, "C")
nextloop:
        ValueErrors = ValueErrors & Errors
        Return WTF.ToBool(Errors)

    End Function
#End Region 'Read Values

#Region "Read Part"
    'Load the Part Part Data.
    Private Function ReadComponents(ByVal obr As System.IO.StreamReader, _
                                    ByRef PartErrors As String, _
                                    ByRef LineNo As Integer, ByRef PCount As Integer, ByRef tl As String) As Boolean
        Dim Part As String = ""
        Dim Errors As String = ""
        Dim XRef As String = ""

        Do While obr.Peek <> -1 'End of Stream
            tl = WTF.ReadLine(obr, LineNo, True, False)
            If tl = "" Then
                Continue Do
            End If
            PCount = WTF.UpdateCount(tl, PCount, "(", ")")

            'Occassionally, you'll see a "*" at the begining of a record - treat as comment... skip....
            If WTF.LeftStr(tl, 1) = "*" Then
                GoTo nextrec
            End If

            'Skip to VALUES, NODES, or End Sections if you see it.....
            If tl = "(VALUES" Or tl = "(NODES" Then
                DBA.AddToET("EOSNF", LineNo, True, "C", tl, "", Errors, "E")
                GoTo nextloop
            End If

            'Next line is a open parens?
            If WTF.LeftStr(tl, 1) = "(" Then
                DBA.AddToET("EOSNF", LineNo, True, "C", tl, "", Errors, "E")
                GoTo nextloop
            End If

            If tl = ")" Then
                GoTo nextloop
            End If
            ' A line without a comma is reported as "CMM" but is still passed to AddComponent.
            If WTF.GetSplitVals(tl, Part, XRef, ",") = False Then
                DBA.AddToET("CMM", LineNo, True, "C", tl, ",", Errors, "E")
            End If

            DBA.AddComponent(Part, True, XRef, False, "", False, "", _
                             False, "", LineNo, tl, True, Errors)

nextrec:
        Loop

        'OK, if there is no closing brace, then somethings wrong....
        DBA.AddToET("EOFE", LineNo, True, "C", "", "", Errors, "C")
nextloop:
        PartErrors = PartErrors & Errors
        Return WTF.ToBool(Errors)
    End Function
#End Region
#End Region 'Begin Reads
#End Region 'Read
End Class

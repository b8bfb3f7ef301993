Public Class UnknownF
    Private WTF As WTFunctions.Functions
    Private DBA As DBArrays.DBArrays
    Public needs As String

    Public Sub New()
        ' "$" is the starting value that NeedsPunctuation builds on.
        needs = "$"
    End Sub
    ''' <summary>
    ''' Sets the link between the modules
    ''' </summary>
    ''' <param name="DBX">DBArrays object</param>
    ''' <returns>Always returns FALSE</returns>
    Public Function SetDB(ByVal DBX As DBArrays.DBArrays) As Boolean
        DBA = DBX
    End Function
    ''' <summary>
    ''' Sets the link between the modules
    ''' </summary>
    ''' <param name="WTFX">WTFunctions object</param>
    ''' <returns>Always returns FALSE</returns>
    Public Function SetWTF(ByVal WTFX As WTFunctions.Functions) As Boolean
        WTF = WTFX
    End Function

    ''' <summary>
    ''' Saves the WireList in WirelistFile
    ''' </summary>
    ''' <param name="filn">Optional: File to save the schematic wirelist</param>
    ''' <param name="NetHdr">return of info to show in the net error form</param>
    ''' <param name="NetErrors">return of errors from the net file</param>
    ''' <param name="WireListFile">return of WireListFile name</param>
    ''' <param name="ProjectName">return of ProjectName if any</param>
    ''' <remarks>The contents of the file will be Sorted by Component (if needed)
    ''' Created 20090407: Refereces in the same component will be together
    ''' </remarks>
    Public Sub SaveWireList(ByVal filn As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)

        Dim Nets() As DBArrays.DBArrays.Net
        Dim ps, pin As String
        Dim ln As Integer
        Dim Errors, LstNet As String
        Dim numno As Integer
        Dim NetOK As Boolean
        Dim fils As IO.StreamWriter
        Dim RcdStart, temp1 As String
        Dim i, k As Integer
        Dim ArayVals() As String

        If DBA.DSO Then
            ' DSO selects the sorted copy, which keeps references of the same component together.
            Nets = DBA.SortedNets
        Else
            Nets = DBA.Nets
        End If

        ln = 1
        pin = ""
        ps = ""
        Errors = ""
        RcdStart = ""
        LstNet = ""
        NetOK = False
        numno = 0

        'Make sure that file is created empty
        fils = New IO.StreamWriter(filn)
        RcdStart = "Net  Part  Pad  Pin  Sheet"
        WTF.WriteLine(fils, ln, RcdStart)
        For i = 0 To UBound(Nets) - 1

            'Reset the number of the net
            If LstNet <> Nets(i).Net Then
                numno += 1
                ' Numbers restart at 1 and rise each time the net changes, e.g. nets A, A, B give
                ' N$1, a blank prefix, and N$2.
                RcdStart = "N$" & Format(numno) & " "
            Else
                RcdStart = "  " 'Blank spaces same length as N$
            End If

            pin = DBA.GetPin(i, Nets)
            ps = DBA.GetPinName(i, Nets)
            If ps = "" Then ps = pin

            ' LstNet is updated before the empty-net skip, so the net's number is already used
            ' even when its record is skipped.
            LstNet = Nets(i).Net

            If DBA.IsEmptyNet(Nets(i).Component, pin, i, Nets) Then Continue For

            'INTRODUCE THE NEW RECORD
            RcdStart = RcdStart & Nets(i).Component & " " & ps & " " & pin & " 1"

            'Validate Component (must exist)
            DBA.ChkOutVal("C", Nets(i).Component, ln, True, "N", RcdStart, Errors)
            'Validate Pin (Must exist)
            DBA.ChkOutVal("PIN", pin, ln, True, "N", RcdStart, Errors)
            'Validate PinName (Must exist)
            DBA.ChkOutVal("PINN", ps, ln, True, "N", RcdStart, Errors)

            'Save Records in buffer and in file without closing it
            WTF.WriteLine(fils, ln, RcdStart)
            RcdStart = ""
        Next
        fils.Close()
        fils.Dispose()
        ' Errors are appended, so earlier NetErrors content is kept.
        NetErrors = NetErrors & Errors
        NetOK = WTF.ToBool(Errors)

        DBA.SaveEnd(True, "", "", True, "", "", NetOK, NetHdr, NetErrors, WireListFile, filn, True)
    End Sub

    ''' <summary>
    ''' 
    ''' </summary>
    ''' <param name="filn"></param>
    ''' <param name="Header"></param>
    ''' <param name="HeaderErrors"></param>
    ''' <param name="NetHdr"></param>
    ''' <param name="NetErrors"></param>
    ''' <param name="WireListFile"></param>
    ''' <param name="ProjectName"></param>
    ''' <remarks>Loads the file in the arrays</remarks>
    Public Sub LoadWireList(ByVal filn As String, ByRef Header As String, ByRef HeaderErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        Dim NetsEnd, PartsEnd, AttsEnd As Boolean
        Dim tl, typ As String
        Dim ln As Integer
        Dim obr As IO.StreamReader

        If Not IO.File.Exists(filn) Then
            'File not found

        Else
            NetsEnd = False
            tl = ""
            ln = 0

            obr = New IO.StreamReader(filn)

            ' GetFileType opens its own reader, so obr above still starts at the top of the file.
            typ = GetFileType(filn, ln)
            If typ = "" Then
                'FNF = Not readable (IFF = Error in file)
                DBA.AddToET("IFF", 0, True, "F", tl, "", HeaderErrors, "C")
            Else

                'Punctuation found in WireList
                If DBA.PunctuationErr <> "" Then
                    ' ln here is the first punctuation line reported by GetFileType.
                    DBA.AddToET("IFFP", ln, True, "F", tl, DBA.PunctuationErr, HeaderErrors, "C")
                Else
                    'Process the file contents if there is no punctuation in the script
                    ln = 0
                    ' ReadNets reads until the stream ends, so this loop normally runs once and
                    ' NetsEnd keeps that single result.
                    While obr.Peek <> -1

                        'Load Net File
                        NetsEnd = ReadNets(obr, NetErrors, ln, tl)

                    End While
                End If
            End If

            'Close file
            obr.Close()
            obr.Dispose()

            'END OF EACH FILE REVISION
            DBA.LoadEnd(True, "", "", True, "", "", True, "", "", _
                        NetsEnd, NetHdr, NetErrors, True, "", "", 0, "()", 0, "", _
                        WireListFile, filn, True)
        End If
    End Sub

    Public Function GetFileType(ByVal filn As String, ByRef ln As Integer) As String
        Dim response, tl As String
        Dim bpno As Integer
        Dim Err As String
        Dim SawNet, SawN1 As Boolean
        Dim obr As IO.StreamReader
        Dim ttr As Integer

        response = ""
        tl = ""
        bpno = 0
        Err = ""
        'There must be SawNet because it is the first column heading
        'Must se N$1 because it ALWAYS EXISTS and if not is an error
        SawNet = False
        SawN1 = False
        ttr = 0
        obr = New IO.StreamReader(filn)

        needs = "$"
        While obr.Peek <> -1
            ' Upper-casing first makes the header and N$1 checks case-insensitive.
            tl = UCase(WTF.ReadLine(obr, ln, False, False))
            If tl = "" Then Continue While
            ttr = WTF.SplitString(tl, " ")
            ' Only lines that split into exactly five fields count for the header test and the N$1
            ' test below.
            If ttr = 5 Then
                'NET PART PAD PIN SHEET
                If WTF.Aray(0) = "NET" And WTF.Aray(1) = "PART" And _
                WTF.Aray(2) = "PAD" And WTF.Aray(3) = "PIN" And _
                WTF.Aray(4) = "SHEET" Then
                    SawNet = True
                End If
            End If
            ' Contains also matches longer numbers, so a five-field line holding N$12 sets SawN1
            ' as well.
            If tl.Contains("N$1") And ttr = 5 Then
                'exists first net
                SawN1 = True
            End If
            'Keep the first line with punctuation
            If bpno = 0 And DBA.HasPuncuation(tl, "({[""',=:;#*|!^") Then
                bpno = ln
                'get Punctiation Error
                Err = DBA.PunctuationErr
            End If
            needs = DBA.NeedsPunctuation(tl, needs)
        End While

        ' Both marks are required; otherwise the empty result makes LoadWireList report the file
        ' as unreadable.
        If SawNet And SawN1 Then response = "Standard"

        ' ln is replaced by the first punctuation line only when one was found; otherwise it keeps
        ' the value left by the reads.
        If bpno <> 0 Then
            'Return the Error value (BadPunc)
            ln = bpno
            'Return the error found
            DBA.PunctuationErr = Err
        End If

        'Close file
        obr.Close()
        obr.Dispose()

        Return response
    End Function

    Private Function ReadNets(ByVal obr As IO.StreamReader, ByRef NetErrors As String, ByRef LineNo As Integer, ByRef tl As String) As Boolean
        Dim refv As String = ""
        Dim pin, padno As String
        Dim net, partno As String
        Dim Errors, sTemp As String
        Dim arfld As Integer

        net = ""
        partno = ""
        Errors = ""
        sTemp = ""
        pin = ""
        padno = ""
        'Validation of nonallowed records and their sheets
        Dim arflds As Integer
        arfld = 0
        Dim OmitN As Boolean
        Dim LastValidNetNameLine As Integer
        Dim LastRemInf, LstValNetName As String
        Dim RemX As Boolean

        LastRemInf = ""
        LastValidNetNameLine = 0
        LstValNetName = ""
        RemX = False

        ' The first line is read with a different flag and never parsed as a record, so it is
        ' taken as the column heading.
        If obr.Peek <> -1 Then tl = WTF.ReadLine(obr, LineNo, True, False)

        While obr.Peek <> -1
            tl = WTF.ReadLine(obr, LineNo, False, False)
            If tl = "" Then Continue While
            LastRemInf = tl
            'INTRODUCTION OF NET RECORDS
            If UCase(WTF.LeftStr(tl, 2)) = "N$" Then
                'VALIDATION OF PREVIOUS NET NAME///////////////////
                If arfld = 1 Then
                    'The previous net has only one record
                    DBA.AddToET("SNN", LastValidNetNameLine, True, "N", LstValNetName, "", Errors, "I")
                End If

                'To delete the value of the net in the net line
                WTF.GetSplitVals(tl, refv, sTemp, " ")
                'Builds the net name
                net = "NET" & WTF.RightStr(refv, Len(refv) - 2)
                'Delete the NET Value from the tl
                tl = Trim(sTemp)

                'Flag for LastValidNetName
                LastValidNetNameLine = LineNo
                LstValNetName = LastRemInf
                RemX = True
                arfld = 0
            End If

            ' An empty remainder means the N$ line carried no record.
            If tl = "" Then
                'The record should be held in memory
                'which equals TO NOT CONTINUE (OR ROLLBACK) IN ARRAY"S LOAD
                If DBA.DDEN = True Then
                    Continue While
                Else
                    DBA.AddEmptyNet(net, LastValidNetNameLine, LastRemInf, Errors)
                End If
            Else

                arflds = WTF.SplitString(tl, " ")
                ' Aray is resized to four so that indexes 0 to 2 exist even after a field-count
                ' error.
                If arflds <> 4 Then DBA.AddToET("PCE", LineNo, True, "N", tl, "", Errors, "E") : WTF.RedimIt(WTF.Aray, 4)
                'Load by fields Occupation
                partno = WTF.Aray(0)
                pin = WTF.Aray(1)
                padno = WTF.Aray(2)

                'Introduces the record in the array
                DBA.AddNet(net, partno, padno, "", pin, LineNo, LastValidNetNameLine, tl, LstValNetName, RemX, Errors)
                ' RemX marks only the first record that follows each N$ line.
                RemX = False

                'Counts the validation of valid records
                arfld += 1
            End If
        End While

        ' The last net has no following N$ line to trigger the check, so it is checked here.
        If arfld = 1 Then DBA.AddToET("SNN", LastValidNetNameLine, True, "N", LstValNetName, "", Errors, "I")

        'Returns the values of error in the errors
        NetErrors = NetErrors & Errors
        Return WTF.ToBool(Errors)

    End Function


End Class

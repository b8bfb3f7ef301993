' Reads and writes Applicon-style wire list text files through the shared DBArrays store, in two
' layouts the code calls BRAVO and LEAP. SetWTF and SetDB must be called first, because the other
' methods work through the stored WTF line helpers and the DBA data and error tables. Saving
' writes an optional '### Desig' component section and then '*** NET' blocks of component/pin
' lines, and passes the outcome to DBA.SaveEnd. Loading first pre-scans the file with GetFileType
' to choose the layout and check punctuation. It then walks the file once, with ReadParts and
' ReadNets passing the shared line number and current line by reference, and finishes with
' DBA.LoadEnd.
Imports System.IO

Public Class AppliconF
    ' ***************************************************************************************************************************
    ' THIS IS THE AppliconFFuncts
    ' ***************************************************************************************************************************
    ' ------------------------------------------------- GLOBALS --------------------------------------------------------------
    Private WTF As WTFunctions.Functions
    Private DBA As DBArrays.DBArrays
    ''' <summary>
    ''' Holds the characters still expected in the file; GetFileType resets it to '#*' on each scan
    ''' and narrows it line by line through DBA.NeedsPunctuation, and LoadWireList rejects the file
    ''' if anything is left.
    ''' </summary>
    Private needs As String = "#*" 'the order of these is important, * MUST be after # sign

    Public Function SetWTF(ByVal WTFX As WTFunctions.Functions) As Boolean
        WTF = WTFX ' <== keeps a reference to the object.
    End Function

    Public Function SetDB(ByVal DBX As DBArrays.DBArrays) As Boolean
        DBA = DBX ' <== keeps a reference to the object.
    End Function


#Region "Write Wire List"

    ''' <summary>
    ''' DBA.DSO selects the sorted arrays instead of the raw ones, and only the BRAVO layout gets a
    ''' component section; for other layouts the part result simply counts as passed.
    ''' </summary>
    Public Sub SaveWireList(ByVal filn As String, ByRef PartHdr As String, ByRef PartErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        ' ********************************************* Saving Changes to a wire list file **************************************************************
        'assume part and net errors were checked and clean.
        Dim lineno As Integer = 1
        Dim LastErr = ""
        Dim HasErrors As Boolean = False
        Dim OK As Boolean = False
        Dim obw As New StreamWriter(filn)
        Dim pfok As Boolean
        If DBA.DSO = True Then
            If DBA.SubOutFileFormat = "BRAVO" Then
                pfok = WriteComponents(obw, lineno, PartErrors, DBA.SortedParts)
            Else
                pfok = True
            End If
            OK = WriteNets(obw, lineno, NetErrors, DBA.SortedParts, DBA.SortedNets)
        Else
            If DBA.SubOutFileFormat = "BRAVO" Then
                pfok = WriteComponents(obw, lineno, PartErrors, DBA.Parts)
            Else
                pfok = True
            End If
            OK = WriteNets(obw, lineno, NetErrors, DBA.Parts, DBA.Nets)
        End If
        obw.Close()
        obw.Dispose()

        DBA.SaveEnd(pfok, PartHdr, PartErrors, True, "", "", OK, NetHdr, NetErrors, WireListFile, filn, True)
    End Sub

    ''' <summary>
    ''' Writes two lines per part: '### Desig &lt;part number&gt;' and then the component name
    ''' alone. The part number comes straight from the record when DBA.DSO is set, otherwise from
    ''' GetXrefFromEDWin, and the Applicon default is used when that comes back empty. Check
    ''' messages collect in LastErr, which is appended to PartErrors and also decides the return
    ''' value.
    ''' </summary>
    Private Function WriteComponents(ByVal obw As System.IO.StreamWriter, ByRef LineNo As Integer, ByRef PartErrors As String, ByRef ARAP() As DBArrays.DBArrays.Part) As Boolean
        '******************************************************* Add Components section ******************************************************************
        Dim outline As String = ""
        Dim LastErr As String = ""
        Dim Part As String = ""
        For i As Integer = 0 To UBound(ARAP, 1) - 1
            If DBA.DSO = True Then
                DBA.XPart = ARAP(i).Part
            Else
                DBA.GetXrefFromEDWin(ARAP(i).XRefID, ARAP(i).Value, ARAP(i).CompType)
            End If
            If DBA.XPart = "" Then
                Part = DBA.GetDefault("Applicon", "Part")
            Else
                Part = DBA.XPart
            End If

            ' This checks DBA.XPart, the looked-up value, not the default that may have been
            ' substituted above.
            DBA.ChkOutVal("PRT", DBA.XPart, Part, LineNo, True, "C", outline, LastErr)

            outline = "### Desig " & Part
            WTF.WriteLine(obw, LineNo, outline)

            outline = ARAP(i).Component
            DBA.ChkOutVal("C", ARAP(i).Component, LineNo, True, "C", outline, LastErr)
            WTF.WriteLine(obw, LineNo, outline)
        Next
        PartErrors = PartErrors & LastErr
        Return WTF.ToBool(LastErr)
    End Function

    ''' <summary>
    ''' Rows are one pin each, grouped by net name. A '*** NET &lt;name&gt;' header is written
    ''' whenever the name differs from the previous row's, so rows of one net must be adjacent or
    ''' the header repeats. For example, rows N1/U1, N1/U2, N2/R1 give an N1 header, two pin lines,
    ''' an N2 header and one pin line.
    ''' </summary>
    Private Function WriteNets(ByVal obw As System.IO.StreamWriter, ByRef LineNo As Integer, ByRef NetErrors As String, ByRef ARAP() As DBArrays.DBArrays.Part, ByRef ARAN() As DBArrays.DBArrays.Net) As Boolean
        '******************************************************* Add Nets section ******************************************************************
        Dim outline As String = ""
        Dim Net As String = ""
        Dim Pin As String = ""
        Dim LastErr As String = ""
        Dim NetOK As Boolean = False
        Dim x As Integer = 0
        Dim MyPart As String = ""
        For i As Integer = 0 To UBound(ARAN, 1) - 1
            NetOK = False
            Pin = DBA.GetPin(i, ARAN)
            If Net <> ARAN(i).Net Then
                Net = ARAN(i).Net
                ' An empty net gets its header but no pin line; when DBA.DDEN is set it is dropped
                ' entirely, header included, and otherwise it is logged as EN.
                If DBA.IsEmptyNet(ARAN(i).Component, Pin, i, ARAN) = True Then
                    NetOK = True
                    If DBA.DDEN = True Then Continue For
                    DBA.AddToET("EN", LineNo, True, "N", "", Net, LastErr, "I")
                End If
                outline = "*** NET " & Net
                WTF.WriteLine(obw, LineNo, outline)
                If NetOK = True Then Continue For
            End If

            outline = ARAN(i).Component & " " & Pin
            ' LEAP pin lines carry a third token, the part number, found by locating the component
            ' in DBA.Parts regardless of DBA.DSO; a component that is not found is logged as CNF
            ' and its pin line is skipped.
            If DBA.SubOutFileFormat = "LEAP" Then
                x = DBA.ComponentIndex(ARAN(i).Component, DBA.Parts)
                'get the part number here, and write it on the same command line after the pin number
                If x = -1 Then
                    DBA.AddToET("CNF", LineNo, True, "N", outline, ARAN(i).Component, LastErr, "C")
                    Continue For
                End If
                DBA.GetXrefFromEDWin(DBA.Parts(x).XRefID, DBA.Parts(x).Value, DBA.Parts(x).CompType)
                If DBA.XPart = "" Then
                    MyPart = DBA.GetDefault("Applicon", "Part")
                Else
                    MyPart = DBA.XPart
                End If

                DBA.ChkOutVal("PRT", DBA.XPart, LineNo, True, "N", outline, LastErr)

                outline = outline & " " & MyPart
            End If

            DBA.ChkOutVal("C", ARAN(i).Component, LineNo, True, "N", outline, LastErr)
            DBA.ChkOutVal("PIN", Pin, LineNo, True, "N", outline, LastErr)
            WTF.WriteLine(obw, LineNo, outline)
        Next

        outline = ""
        WTF.WriteLine(obw, LineNo, outline)

        NetErrors = NetErrors & LastErr
        Return WTF.ToBool(LastErr)
    End Function
#End Region

#Region "Read Wire List"
    ''' <summary>
    ''' If the file is missing, this returns without logging anything and without calling LoadEnd.
    ''' </summary>
    Public Sub LoadWireList(ByVal filn As String, ByRef Header As String, ByRef HeaderErrors As String, ByRef PartHdr As String, ByRef PartErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        Dim NewFormat As String
        If File.Exists(filn) = False Then Exit Sub
        Dim PartOK As Boolean = False
        Dim outline As String = ""
        Dim lineno As Integer = 0
        Dim PartsRead As Boolean = False
        Dim NetsRead As Boolean = False
        Dim ibr As New StreamReader(filn)
        ' GetFileType opens its own reader, so ibr is still at the start. On a punctuation error
        ' it leaves lineno at the first offending line for the messages below.
        NewFormat = GetFileType(filn, lineno)
        'Check for no header - multi part wirelists
        If NewFormat = "" Or needs <> "" Then
            DBA.AddToET("IFF", 0, True, "F", "", "", HeaderErrors, "C")
            If needs <> "" Then DBA.AddToET("IFFN", lineno, True, "F", outline, needs, HeaderErrors, "C")
        Else
            If DBA.PunctuationErr <> "" Then
                DBA.AddToET("IFFP", lineno, True, "F", outline, DBA.PunctuationErr, HeaderErrors, "C")
            Else
                ' This reset is needed because the pre-scan advanced lineno to the end of the
                ' file.
                lineno = 0
                DBA.SubInFileFormat = NewFormat
                Do Until ibr.Peek = -1
                    outline = WTF.ReadLine(ibr, lineno, True, False)
                    If outline = "" Then Continue Do
                    WTF.SplitString(outline, " ")
                    If WTF.Aray(0) = "###" Then PartsRead = ReadParts(ibr, PartErrors, lineno, outline)
                    ' ReadParts consumes lines up to a '***' line and returns that line through
                    ' outline, so it is split again here so the nets section starts on it.
                    WTF.SplitString(outline, " ")
                    If Trim(UCase(WTF.Aray(0))) = "***" Then
                        NetsRead = ReadNets(ibr, PartErrors, NetErrors, lineno, outline)
                        ' Parts count as read whenever PartErrors is still empty after the nets
                        ' pass, which covers LEAP files that carry part numbers only on pin lines.
                        If PartErrors = "" Then PartsRead = True
                    End If
                Loop
            End If
        End If
        ibr.Close()
        ibr.Dispose()
        DBA.LoadEnd(True, "", "", PartsRead, PartHdr, PartErrors, True, "", "", NetsRead, NetHdr, NetErrors, True, "", "", 0, "", 0, "", WireListFile, filn, True)
    End Sub

#End Region

    ''' <summary>
    ''' Scans the whole file upper-cased and classifies it. BRAVO needs a '### DESIG' line, a '***
    ''' NET' line and a two-token line at or after the first net header. LEAP needs no parts header,
    ''' a net header and a three-token line from there on, which the three-token net header itself
    ''' already supplies. For example, '*** NET GND' followed by 'U1 3' is LEAP; putting '### DESIG
    ''' 7400' and 'U1' before them makes it BRAVO. Anything else returns an empty string.
    ''' </summary>
    Public Function GetFileType(ByVal filn As String, ByRef ln As Integer) As String
        Dim outline As String = ""
        Dim UOline = ""
        Dim HasParts As Boolean = False
        Dim HasNets As Boolean = False
        Dim pc As Integer = 0
        Dim NetNet = False
        Dim NetOpenW = False
        Dim ErrLine As Integer = 0
        Dim ErrSt As String = ""
        Dim ibr As New StreamReader(filn)
        needs = "#*"
        Do Until ibr.Peek = -1
            UOline = UCase(WTF.ReadLine(ibr, ln, False, False))
            If UOline = "" Then Continue Do
            pc = WTF.SplitString(UOline, " ")
            If pc > 1 Then
                If WTF.Aray(0) = "###" And WTF.Aray(1) = "DESIG" Then HasParts = True
                If WTF.Aray(0) = "***" And WTF.Aray(1) = "NET" Then HasNets = True
            End If
            If HasNets = True And pc = 2 Then NetNet = True
            If HasNets = True And pc = 3 Then NetOpenW = True
            ' Only the first line holding one of these characters is kept; its line number and
            ' message are restored after the loop so that later lines cannot replace them.
            If ErrLine = 0 And DBA.HasPuncuation(UOline, "({[""'=,:;|!^") Then
                ErrLine = ln
                ErrSt = DBA.PunctuationErr
            End If
            needs = DBA.NeedsPunctuation(UOline, needs)
        Loop
        If HasParts And HasNets And NetNet = True Then outline = "BRAVO"
        If HasParts = False And HasNets And NetOpenW = True Then
            ' LEAP has no '###' lines, so '#' is no longer required.
            needs = needs.Replace("#", "") 'right now not worried about $ or %
            outline = "LEAP"
        End If
        If ErrLine <> 0 Then
            ln = ErrLine
            DBA.PunctuationErr = ErrSt
        End If
        ibr.Close()
        ibr.Dispose()
        Return outline
    End Function

    ''' <summary>
    ''' Entered with tl already holding the caller's '###' line, which the PartAvailable flag makes
    ''' the first pass use instead of reading a new one. Each '### Desig &lt;part&gt;' line is
    ''' followed by one component line, and the pair goes to DBA.AddComponent; any other line is
    ''' skipped. A wrong token count logs PCE and resizes the token array so the indexes below still
    ''' exist.
    ''' </summary>
    Private Function ReadParts(ByVal obr As System.IO.StreamReader, ByRef PartErrors As String, ByRef LineNo As Integer, ByRef tl As String) As Boolean
        '******************************************************* Add Components section ******************************************************************
        Dim part As String = ""
        Dim comp As String = ""
        Dim LastErr As String = ""
        Dim PartAvailable = True
        Dim NumParts As Integer = 0
        Do Until obr.Peek = -1
            If PartAvailable = True Then
                PartAvailable = False
            Else
                tl = WTF.ReadLine(obr, LineNo, True, False)
            End If
            If tl = "" Then Continue Do
            NumParts = WTF.SplitString(tl, " ") 'part line token count
            ' This leaves tl holding this '***' line for the caller and jumps past the end-of-file
            ' error.
            If WTF.Aray(0) = "***" Then GoTo PartsDone
            If WTF.Aray(0) = "###" And UCase(WTF.Aray(1)) = "DESIG" Then
                If NumParts <> 3 Then
                    DBA.AddToET("PCE", LineNo, True, "C", tl, "", LastErr, "E")
                    NumParts = WTF.RedimIt(WTF.Aray, 3)
                End If
                part = WTF.Aray(2)
                If obr.Peek <> -1 Then
                    tl = WTF.ReadLine(obr, LineNo, True, False)
                    NumParts = WTF.SplitString(tl, " ")
                    If NumParts <> 1 Then
                        DBA.AddToET("PCE", LineNo, True, "C", tl, "", LastErr, "E")
                        NumParts = WTF.RedimIt(WTF.Aray, 1)
                    End If
                    comp = WTF.Aray(0)

                    DBA.AddComponent(comp, True, part, False, "", False, "", False, "", LineNo, tl, True, LastErr)
                End If
            End If
        Loop
        ' Reached only when the file ends without a net section.
        DBA.AddToET("EOFE", LineNo, True, "C", tl, "", LastErr, "C")
PartsDone:
        PartErrors = PartErrors & LastErr
        Return WTF.ToBool(LastErr)
    End Function

    ''' <summary>
    ''' Entered with tl holding the first '***' line, which is used on the first pass through
    ''' LineRead. Pin lines are 'component pin' or 'component pin part'; the three-token form also
    ''' updates the component, and its errors go to PartErrors. When the next header arrives, a
    ''' pinless net is added as empty unless DBA.DDEN is set, and a net with exactly one pin is
    ''' logged as SNN.
    ''' </summary>
    Private Function ReadNets(ByVal obr As System.IO.StreamReader, ByRef PartErrors As String, ByRef NetErrors As String, ByRef LineNo As Integer, ByRef tl As String) As Boolean
        '******************************************************* Add Nets section ******************************************************************
        Dim comp As String = ""
        Dim part As String = ""
        Dim LineRead As Boolean = True
        Dim Net As String = ""
        Dim LastErr As String = ""
        Dim EmptyNetPart As Boolean = False
        Dim LastNetLine As Integer = 0
        Dim LastLine As String = ""
        Dim NetOK As Boolean = True
        Dim NumParts As Integer = 0
        Dim PartInNet As Integer = 0
        Do Until obr.Peek = -1
            If LineRead = True Then
                LineRead = False
            Else
                tl = WTF.ReadLine(obr, LineNo, True, False)
            End If
            If tl = "" Then Continue Do

            NumParts = WTF.SplitString(tl, " ") 'net line token count
            If WTF.Aray(0) = "***" Then
                If NumParts <> 3 Then
                    DBA.AddToET("PCE", LineNo, True, "N", tl, "", LastErr, "E")
                    NumParts = WTF.RedimIt(WTF.Aray, 3)
                End If

                If UCase(WTF.Aray(1)) = "NET" Then
                    If EmptyNetPart = True Then
                        If DBA.DDEN = False Then DBA.AddEmptyNet(Net, LastNetLine, LastLine, LastErr)
                    End If
                    If PartInNet = 1 Then DBA.AddToET("SNN", LastNetLine, True, "N", LastLine, "", LastErr, "I")
                    Net = WTF.Aray(2)
                    LastLine = tl
                    LastNetLine = LineNo
                    EmptyNetPart = True
                    PartInNet = 0
                Else
                    ' A '***' line whose second token is not NET is logged and does not start a
                    ' new net, so the pins that follow stay with the previous one.
                    DBA.AddToET("BLFMM", LineNo, True, "N", tl, "NET", LastErr, "C")
                End If
                'reading part/pin information
            Else
                Select Case NumParts
                    Case 2 'Part/Pin
                        comp = WTF.Aray(0)
                        part = WTF.Aray(1)
                        DBA.AddNet(Net, comp, part, LineNo, LastNetLine, tl, LastLine, EmptyNetPart, LastErr)
                        EmptyNetPart = False
                        PartInNet = PartInNet + 1
                    Case 3 'Part/Pin/Name
                        comp = WTF.Aray(0)
                        part = WTF.Aray(1)
                        Dim NamePart As String = WTF.Aray(2)
                        DBA.UpdateComponent(comp, True, NamePart, False, "", False, "", False, "", LineNo, tl, True, PartErrors)
                        DBA.AddNet(Net, comp, part, LineNo, LastNetLine, tl, LastLine, EmptyNetPart, LastErr)
                        EmptyNetPart = False
                        PartInNet = PartInNet + 1
                    ' Any other token count is logged as PCE and the line is dropped.
                    Case Else
                        DBA.AddToET("PCE", LineNo, True, "N", tl, "", LastErr, "C")
                End Select
            End If
        Loop
        ' Closes the last net the same way a new header would, since no header follows it.
        If PartInNet = 1 Then DBA.AddToET("SNN", LastNetLine, True, "N", LastLine, "", LastErr, "I")
        If EmptyNetPart = True Then
            If DBA.DDEN = False Then DBA.AddEmptyNet(Net, LastNetLine, LastLine, LastErr)
        End If
        NetErrors = NetErrors & LastErr
        Return WTF.ToBool(LastErr)
    End Function

End Class

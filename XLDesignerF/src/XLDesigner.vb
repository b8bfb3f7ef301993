' Reads and writes a text wire list that has a $PARTS section of ".part" lines followed by a $NETS
' section of ".net" headers, each followed by its component(pin) node lines. SaveWireList writes
' parts and then nets from the DBA arrays. LoadWireList first checks the file with GetFileType,
' then hands each section to ReadParts or ReadNets, which fill DBA and collect error text. SetWTF
' and SetDB must be called first, because every other method dereferences WTF and DBA. The field
' needs is shared state: GetFileType sets it and LoadWireList checks it.
Imports System.IO
Public Class XLDesigner
    Dim WTF As WTFunctions.Functions
    Dim DBA As DBArrays.DBArrays
    ' ******************************************************************************************************************************
    Dim needs As String = "$.()" '               placed here as needs to be saved were 
    '                                       not read we are using for setting up Comp-List with XLDesigner
    ' ******************************************************************************************************************************
    ' ******************************************************************************************************************************
    Public Function SetWTF(ByVal WTFX As WTFunctions.Functions) As Boolean
        ' Stores the helper reference that all reading, writing and splitting calls go through.
        WTF = WTFX
    End Function
    ' ******************************************************************************************************************************
    Public Function SetDB(ByVal DBX As DBArrays.DBArrays) As Boolean
        ' Stores the data object that supplies the part and net arrays, defaults and error
        ' recording.
        DBA = DBX
    End Function
    ' ******************************************************************************************************************************
    Public Sub SaveWireList(ByVal filn As String, _
                            ByRef PartHdr As String, ByRef PartErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, _
                            ByRef WireListFile As String, ByRef ProjectName As String)
        ' ******************************************************************************************************************************
        Dim LineNo As Integer = 1
        ' Each flag comes from the error text that its write routine collected, and is passed to
        ' SaveEnd.
        Dim NetsDone As Boolean
        Dim ComponentsDone As Boolean
        Dim tstr As String = ""

        ComponentsDone = False : NetsDone = False
        ' The StreamWriter constructor creates or overwrites filn.
        Dim obw As StreamWriter = New StreamWriter(filn)
        ' When DSO is set, the sorted copies are written. Otherwise the unsorted arrays are
        ' written, and part and package come from a cross-reference lookup.
        If DBA.DSO Then
            ComponentsDone = WriteComponents(obw, LineNo, PartErrors, DBA.SortedParts)
            NetsDone = WriteNets(obw, LineNo, NetErrors, DBA.SortedNets)
        Else
            ComponentsDone = WriteComponents(obw, LineNo, PartErrors, DBA.Parts)
            NetsDone = WriteNets(obw, LineNo, NetErrors, DBA.Nets)
        End If
        ' The writer is closed before SaveEnd, so the file on disk is complete when SaveEnd runs.
        obw.Close() : obw.Dispose()
        DBA.SaveEnd(ComponentsDone, PartHdr, PartErrors, True, "", "", NetsDone, NetHdr, NetErrors, WireListFile, filn, True)
    End Sub
    ' ******************************************************************************************************************************
    Private Function WriteComponents(ByVal obw As StreamWriter, ByRef LineNo As Integer, ByRef PartErrors As String, ByRef ARAP() As DBArrays.DBArrays.Part) As Boolean
        ' ******************************************************************************************************************************
        Dim CompCnt As Integer
        Dim tstr As String = ""
        Dim tbo As String = ""
        Dim tsp As String = ""
        Dim tsk As String = ""
        Dim tvl As String = ""

        tstr = "$PARTS"
        WTF.WriteLine(obw, LineNo, tstr)
        ' Visits indices 0 through UBound-1, so the top index of ARAP is not written.
        For CompCnt = 0 To UBound(ARAP) - 1
            If DBA.DSO Then
                ' In the sorted case, part and package are copied straight from the record into
                ' DBA.XPart and DBA.XPkg, which the lines below read.
                DBA.XPart = ARAP(CompCnt).Part
                DBA.XPkg = ARAP(CompCnt).Package
            Else
                ' Otherwise GetXrefFromEDWin is expected to leave its result in DBA.XPart and
                ' DBA.XPkg, which the lines below read.
                DBA.GetXrefFromEDWin(ARAP(CompCnt).XRefID, ARAP(CompCnt).Value, ARAP(CompCnt).CompType)
            End If
            ' Blank fields are replaced by XLDesigner defaults so that each line keeps its five
            ' tokens. For example, R1 with no part, package 0805 and value 10k becomes ".part R1
            ' <default part> 10k 0805".
            If DBA.XPart = "" Then tsk = DBA.GetDefault("XLDesigner", "Part") Else tsk = DBA.XPart
            If DBA.XPkg = "" Then tbo = DBA.GetDefault("XLDesigner", "Pkg") Else tbo = DBA.XPkg
            If ARAP(CompCnt).Value = "" Then tvl = DBA.GetDefault("XLDesigner", "Val") Else tvl = ARAP(CompCnt).Value
            tstr = ".part " & ARAP(CompCnt).Component & " " & tsk & " " & tvl & " " & tbo
            ' Each check may change tstr before it is written, and it appends any problem to tsp.
            DBA.ChkOutVal("C", ARAP(CompCnt).Component, LineNo, True, "C", tstr, tsp)
            ' The raw DBA.XPart is passed together with the substituted tsk, so the check can
            ' compare the original value with the output value.
            DBA.ChkOutVal("PRT", DBA.XPart, tsk, LineNo, True, "C", tstr, tsp)
            DBA.ChkOutVal("PKG", DBA.XPkg, tbo, LineNo, True, "C", tstr, tsp)
            WTF.WriteLine(obw, LineNo, tstr)
        Next
        PartErrors = PartErrors & tsp
        ' The result is derived from the accumulated error text in tsp.
        Return WTF.ToBool(tsp)
    End Function
    ' ******************************************************************************************************************************
    Private Function WriteNets(ByVal obw As StreamWriter, ByRef LineNo As Integer, ByRef NetErrors As String, ByRef ARAN() As DBArrays.DBArrays.Net) As Boolean
        ' ******************************************************************************************************************************
        Dim NetCnt As Integer
        Dim tstr As String = "", OCheck As String = ""
        Dim Netnum As Integer
        Dim tbo As String = ""
        Dim tsk As String = ""
        Dim BecomeEmpty As Boolean = False

        tstr = "$NETS"
        WTF.WriteLine(obw, LineNo, tstr)
        ' Rows are single nodes. Consecutive rows with the same Net name form one net, so the
        ' array is expected to be grouped by net name.
        For NetCnt = 0 To UBound(ARAN) - 1
            tsk = DBA.GetPin(NetCnt, ARAN)
            ' A change of net name starts a new net, and its ".net" header is written before that
            ' row's node.
            If OCheck <> ARAN(NetCnt).Net Then
                OCheck = ARAN(NetCnt).Net
                If DBA.IsEmptyNet(ARAN(NetCnt).Component, tsk, NetCnt, ARAN) Then
                    ' With DDEN set, the first row of an empty net is skipped and no header is
                    ' written. Otherwise an EN entry is recorded and the header is still written.
                    BecomeEmpty = True : If DBA.DDEN Then BecomeEmpty = False : Continue For
                    DBA.AddToET("EN", LineNo, True, "N", "", OCheck, tbo, "I")
                End If
                ' Netnum starts at 0 and counts only the headers written. For example, the first
                ' net, GND with 3 nodes, gives ".net 0 3 GND".
                tstr = ".net " + Format(Netnum, "") + " " + Format(DBA.GetNodeCount(NetCnt, ARAN(NetCnt).Net, ARAN), "") + " " + ARAN(NetCnt).Net
                Netnum += 1
                WTF.WriteLine(obw, LineNo, tstr)
                ' For an empty net that still gets a header, the node line of that row is not
                ' written.
                If BecomeEmpty Then BecomeEmpty = False : Continue For
            End If
            ' Node lines take the form "U1(3)", with the component followed by its pin in
            ' parentheses.
            tstr = ARAN(NetCnt).Component & "(" & tsk & ")"
            DBA.ChkOutVal("C", ARAN(NetCnt).Component, LineNo, True, "N", tstr, tbo)
            DBA.ChkOutVal("PIN", tsk, LineNo, True, "N", tstr, tbo)
            WTF.WriteLine(obw, LineNo, tstr)
            BecomeEmpty = False
        Next
        NetErrors = NetErrors & tbo
        Return WTF.ToBool(tbo)
    End Function
    ' ******************************************************************************************************************************
    Sub LoadWireList(ByVal filn As String, _
                     ByRef Header As String, ByRef HeaderErrors As String, ByRef PartHdr As String, ByRef PartErrors As String, _
                     ByRef NetHdr As String, ByRef NetErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        ' ******************************************************************************************************************************
        Dim FType, tsj, tsk As String
        Dim tstr As String = ""
        Dim LineNo As Integer = 0
        ' ******************************************************************************************************************************
        If Not File.Exists(filn) Then Exit Sub
        ' ******************************************************************************************************************************
        Dim EOLN As Boolean = False
        Dim ePart As Boolean = False
        Dim eNetD As Boolean = False
        ' This reader is opened before GetFileType opens and closes its own reader on the same
        ' file, so the main read still starts at the top of the file.
        Dim IBR As StreamReader = New StreamReader(filn)
        FType = GetFileType(filn, LineNo)
        ' ******************************************************************************************************************************
        If FType = "" Or needs <> "" Then
            DBA.AddToET("IFF", 0, True, "F", "", "", HeaderErrors, "C")
            ' LineNo here still holds the value that GetFileType left through its ByRef argument.
            If needs <> "" Then DBA.AddToET("IFFN", LineNo, True, "F", tstr, needs, HeaderErrors, "C")
        ElseIf DBA.PunctuationErr <> "" Then
            DBA.AddToET("IFFP", LineNo, True, "F", tstr, DBA.PunctuationErr, HeaderErrors, "C")
        Else
            ' The line count is reset because GetFileType advanced it during its own scan.
            LineNo = 0
            Do Until IBR.Peek() = -1
                tstr = WTF.ReadLine(IBR, LineNo, True, False)
                ' Blank lines and lines that start with "*" are skipped.
                If tstr = "" Then
                ElseIf WTF.LeftStr(tstr, 1) = "*" Then
                Else
                    ' ReadParts returns with tstr holding the last line it read. When that line is
                    ' "$NETS", the next statement at once hands the same position to ReadNets.
                    If UCase(tstr) = "$PARTS" Then ePart = ReadParts(IBR, PartErrors, LineNo, tstr)
                    If UCase(tstr) = "$NETS" Then eNetD = ReadNets(IBR, NetErrors, LineNo, tstr)
                End If
            Loop
        End If
        IBR.Close() : IBR.Dispose()
        DBA.LoadEnd(True, "", "", ePart, PartHdr, PartErrors, True, "", "", eNetD, NetHdr, NetErrors, True, "", "", 0, "", 0, "", WireListFile, filn, True)
    End Sub
    ' ******************************************************************************************************************************
    Public Function GetFileType(ByVal filn As String, ByRef ln As Integer) As String
        ' ******************************************************************************************************************************
        Dim tstr As String = ""
        Dim tsk As String = ""
        Dim Part, Net, FLine, NLine As Boolean
        Dim tnt As Integer = 0
        Dim ErrFileLN As Integer
        Dim ErrStr As String = ""
        Dim IBR As StreamReader = New StreamReader(filn)

        Part = False : Net = False : FLine = False : NLine = False
        tnt = 0
        ErrFileLN = 0
        ErrStr = ""
        needs = "$.()"
        ' ******************************************************************************************************************************
        Do Until IBR.Peek() = -1
            ' WTF.ReadLine advances ln through ByRef. The text is upper-cased here, so the section
            ' and keyword tests are case-insensitive.
            tsk = UCase(WTF.ReadLine(IBR, ln, False, False))
            If tsk = "" Then Continue Do
            tnt = WTF.SplitString(tsk, " ")
            If tsk = "$PARTS" Then Part = True
            ' A parts line counts only when it has exactly 5 tokens: .PART, component, part, value
            ' and package.
            If Not FLine Then If WTF.Aray(0) = ".PART" And tnt = 5 Then FLine = True
            If tsk = "$NETS" Then Net = True
            ' A net header counts with 3 or 4 tokens when the second and third tokens are numeric,
            ' for example ".NET 0 3 GND".
            If Not NLine Then If WTF.Aray(0) = ".NET" And (tnt = 3 Or tnt = 4) Then If IsNumeric(WTF.Aray(1)) And IsNumeric(WTF.Aray(2)) Then NLine = True
            ' Only the first line that holds one of these characters is kept, along with its
            ' PunctuationErr text.
            If ErrFileLN = 0 And DBA.HasPuncuation(tsk, "{[""',:;#*|!^") Then ErrFileLN = ln : ErrStr = DBA.PunctuationErr
            ' The running needs string is passed through every line, and the caller treats
            ' anything left in it as an error.
            needs = DBA.NeedsPunctuation(tsk, needs)
        Loop
        ' All four conditions must hold. Otherwise an empty string is returned and the caller
        ' reports the file as unrecognised.
        If Part And FLine And Net And NLine Then tstr = "Standard"
        ' On a punctuation error, ln is moved back to that line so the caller reports where it
        ' occurred.
        If ErrFileLN <> 0 Then ln = ErrFileLN : DBA.PunctuationErr = ErrStr
        IBR.Close() : IBR.Dispose()
        Return tstr
    End Function
    ' ******************************************************************************************************************************
    Private Function ReadParts(ByVal obr As StreamReader, ByRef PartErrors As String, ByRef LineNo As Integer, ByRef tl As String) As Boolean
        ' ******************************************************************************************************************************
        Dim Comp As String = ""
        Dim Part As String = ""
        Dim Value As String = ""
        Dim Pack As String = ""
        Dim tsp As String = ""
        Dim RV As Integer = 0
        ' ******************************************************************************************************************************
        Do Until obr.Peek() = -1
            tl = WTF.ReadLine(obr, LineNo, True, False)
            If tl = "" Then Continue Do
            If UCase(tl) = "$NETS" Then Exit Do
            ' A line with other than 5 tokens is reported, and the array is resized to 5 so that
            ' the indexing below still works.
            RV = WTF.SplitString(tl, " ", False, False, WTF.Aray)
            If RV <> 5 Then DBA.AddToET("PCE", LineNo, True, "C", tl, "", tsp, "E") : RV = WTF.RedimIt(WTF.Aray, 5)
            ' A wrong keyword is only reported, and the fields are still added as a component.
            If UCase(WTF.Aray(0)) <> ".PART" Then DBA.AddToET("PRTMM", LineNo, True, "C", tl, ".part", tsp, "E")
            Comp = WTF.Aray(1) : Part = WTF.Aray(2) : Value = WTF.Aray(3) : Pack = WTF.Aray(4)
            DBA.AddComponent(Comp, True, Part, True, Pack, False, "", False, Value, LineNo, tl, True, tsp)
        Loop
        ' Reaching the end of the file without "$NETS" records an EOFE entry.
        If UCase(tl) <> "$NETS" Then DBA.AddToET("EOFE", LineNo, True, "C", tl, "", tsp, "C")
        PartErrors = PartErrors & tsp
        Return WTF.ToBool(tsp)
    End Function
    ' ******************************************************************************************************************************
    Private Function ReadNets(ByVal obr As StreamReader, ByRef NetErrors As String, ByRef LineNo As Integer, ByRef tl As String) As Boolean
        ' ******************************************************************************************************************************
        Dim tstr As String = ""
        Dim Comp As String = ""
        Dim Pin As String = ""
        Dim NPin As String = ""
        Dim tsp As String = ""

        ' InNet is True after a header until its first node arrives. NetLn and NetStr keep that
        ' header for later reports, and pcnt counts the nodes of the current net.
        Dim InNet As Boolean = False, NetLn As Integer = 0, NetStr As String = "", OCheck As String = ""
        Dim RV As Integer = 0
        Dim pcnt As Integer = 0
        ' ******************************************************************************************************************************
        Do Until obr.Peek() = -1
            tl = WTF.ReadLine(obr, LineNo, True, False)
            If tl = "" Then Continue Do
            If WTF.LeftStr(tl, 1) = "*" Then Continue Do
            RV = WTF.SplitString(tl, " ")
            If UCase(Trim(WTF.Aray(0))) = ".NET" Then
                ' A header that arrives while the previous header has no nodes makes that previous
                ' net an empty net.
                If InNet Then DBA.AddEmptyNet(OCheck, NetLn, NetStr, tsp)
                If RV < 3 Then DBA.AddToET("PCE", LineNo, True, "C", tl, "", tsp, "E") : RV = WTF.RedimIt(WTF.Aray, 3)
                ' With 3 tokens the name is built from the number, so ".net 5 2" becomes NET5.
                ' With 4 tokens the fourth token is used, so ".net 5 2 GND" becomes GND.
                If RV = 3 Then OCheck = "NET" & WTF.Aray(1) Else OCheck = WTF.Aray(3)
                ' A previous net with exactly one node is recorded as information, not as an
                ' error.
                If pcnt = 1 Then DBA.AddToET("SNN", NetLn, True, "N", NetStr, "", tsp, "I") ' Single Node Net
                InNet = True
                NetStr = tl : NetLn = LineNo : pcnt = 0
            Else
                If WTF.RightStr(tl, 1) <> ")" Then DBA.AddToET("NODEMM", LineNo, True, "N", tl, ")", tsp, "E")
                ' The ")" is trimmed before splitting on "(", so "U1(3)" gives Comp U1 and Pin 3.
                tl = WTF.TrimIt(tl, ")")
                If Not WTF.GetSplitVals(tl, Comp, Pin, "(") Then DBA.AddToET("NODEMM", LineNo, True, "N", tl, "(", tsp, "E")
                ' InNet is passed so AddNet can tell the first node of a net. It is then cleared.
                DBA.AddNet(OCheck, Comp, Pin, LineNo, NetLn, tl, NetStr, InNet, tsp)
                InNet = False : pcnt += 1
            End If
        Loop
        ' The last net is checked here because no further header follows it to trigger the checks
        ' above.
        If pcnt = 1 Then DBA.AddToET("SNN", NetLn, True, "N", NetStr, "", tsp, "I") 'Single Node Net
        If InNet Then DBA.AddEmptyNet(OCheck, NetLn, NetStr, tsp)
        NetErrors = NetErrors & tsp
        Return WTF.ToBool(tsp)
    End Function
    ' ******************************************************************************************************************************
End Class

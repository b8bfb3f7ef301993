''' <summary>
''' WinQcad wire list (.net): a "%WINQCAD WIRELIST" title line, a "%PARTS" section of
''' "Component,Part,Package,Library,Value" lines, then each net as a "%NET name" line followed by
''' lines of up to eight "Component-Pin" nodes split by commas, and "%END" last.
''' </summary>
Public Class WinQcadF

    Private WTF As WTFunctions.Functions
    Private DBA As DBArrays.DBArrays
    ' Characters the file must hold. GetFileType strikes out each one it finds.
    Private needs As String = ""
    ' Characters a name or value may not hold.
    Private Const Bad As String = "(){}[]""';:=#*|!^%"

    Public Function SetDB(ByVal DBX As DBArrays.DBArrays) As Boolean
        DBA = DBX
    End Function

    Public Function SetWTF(ByVal WTFX As WTFunctions.Functions) As Boolean
        WTF = WTFX
    End Function

    Public Sub SaveWireList(ByVal filn As String, ByRef PartHdr As String, ByRef PartErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        Dim LineNo As Integer = 1
        Dim HasParts, HasNets As Boolean
        Dim obw As New IO.StreamWriter(filn)
        WTF.WriteLine(obw, LineNo, Trim("%WINQCAD WIRELIST " & ProjectName))
        If DBA.DSO Then
            HasParts = WriteComponents(obw, LineNo, PartErrors, DBA.SortedParts)
            HasNets = WriteNets(obw, LineNo, NetErrors, DBA.SortedNets)
        Else
            HasParts = WriteComponents(obw, LineNo, PartErrors, DBA.Parts)
            HasNets = WriteNets(obw, LineNo, NetErrors, DBA.Nets)
        End If
        WTF.WriteLine(obw, LineNo, "%END")
        obw.Close()
        obw.Dispose()
        DBA.SaveEnd(HasParts, PartHdr, PartErrors, True, "", "", HasNets, NetHdr, NetErrors, WireListFile, filn, True)
    End Sub

    ''' <summary>
    ''' With DSO set the part, package and library come from each part, otherwise from its
    ''' cross-reference. An empty one is written as the "WinQcad" default.
    ''' </summary>
    Private Function WriteComponents(ByVal obw As IO.StreamWriter, ByRef LineNo As Integer, ByRef PartErrors As String, ByRef ARAP() As DBArrays.DBArrays.Part) As Boolean
        Dim tl, Prt, Pkg, PLib As String
        Dim Errs As String = ""
        WTF.WriteLine(obw, LineNo, "%PARTS")
        For i As Integer = 0 To UBound(ARAP) - 1
            If DBA.DSO Then
                DBA.XPart = ARAP(i).Part
                DBA.XPkg = ARAP(i).Package
                DBA.XLib = ARAP(i).Library
            Else
                DBA.GetXrefFromEDWin(ARAP(i).XRefID, ARAP(i).Value, ARAP(i).CompType)
            End If
            If DBA.XPart = "" Then Prt = DBA.GetDefault("WinQcad", "Part") Else Prt = DBA.XPart
            If DBA.XPkg = "" Then Pkg = DBA.GetDefault("WinQcad", "Pkg") Else Pkg = DBA.XPkg
            If DBA.XLib = "" Then PLib = DBA.GetDefault("WinQcad", "Lib") Else PLib = DBA.XLib
            tl = ARAP(i).Component & "," & Prt & "," & Pkg & "," & PLib & "," & ARAP(i).Value
            DBA.ChkOutVal("C", ARAP(i).Component, LineNo, True, "C", tl, Errs)
            DBA.ChkOutVal("PRT", DBA.XPart, Prt, LineNo, True, "C", tl, Errs)
            DBA.ChkOutVal("PKG", DBA.XPkg, Pkg, LineNo, True, "C", tl, Errs)
            DBA.ChkOutVal("LIB", DBA.XLib, PLib, LineNo, True, "C", tl, Errs)
            WTF.WriteLine(obw, LineNo, tl)
        Next
        PartErrors = PartErrors & Errs
        Return WTF.ToBool(Errs)
    End Function

    Private Function WriteNets(ByVal obw As IO.StreamWriter, ByRef LineNo As Integer, ByRef NetErrors As String, ByRef ARAN() As DBArrays.DBArrays.Net) As Boolean
        Dim tl As String = ""
        Dim Pin As String
        Dim Cnt As Integer = 0
        Dim Errs As String = ""
        For i As Integer = 0 To UBound(ARAN) - 1
            Pin = DBA.GetPin(i, ARAN)
            ' Entries of one net must sit together: a new %NET line starts when the name changes.
            If i = 0 OrElse ARAN(i).Net <> ARAN(i - 1).Net Then
                If tl <> "" Then WTF.WriteLine(obw, LineNo, tl)
                tl = ""
                Cnt = 0
                If DBA.IsEmptyNet(ARAN(i).Component, Pin, i, ARAN) Then
                    If DBA.DDEN Then Continue For
                    DBA.AddToET("EN", LineNo, True, "N", "", ARAN(i).Net, Errs, "I")
                    WTF.WriteLine(obw, LineNo, "%NET " & ARAN(i).Net)
                    Continue For
                End If
                WTF.WriteLine(obw, LineNo, "%NET " & ARAN(i).Net)
            End If
            If Cnt > 0 Then tl = tl & ","
            tl = tl & ARAN(i).Component & "-" & Pin
            DBA.CheckCP(ARAN(i).Component, Pin, i, LineNo, tl, Errs, ARAN)
            Cnt += 1
            If Cnt = 8 Then
                WTF.WriteLine(obw, LineNo, tl)
                tl = ""
                Cnt = 0
            End If
        Next
        If tl <> "" Then WTF.WriteLine(obw, LineNo, tl)
        NetErrors = NetErrors & Errs
        Return WTF.ToBool(Errs)
    End Function

    Public Sub LoadWireList(ByVal filn As String, ByRef Header As String, ByRef HeaderErrors As String, ByRef PartHdr As String, ByRef PartErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef EndHdr As String, ByRef EndErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        If Not IO.File.Exists(filn) Then Exit Sub
        Dim LineNo As Integer = 0
        Dim tl As String = ""
        Dim HasParts As Boolean = False
        Dim HasNets As Boolean = False
        Dim HasEnd As Boolean = False
        Dim FT As String = GetFileType(filn, LineNo)
        If FT = "" Or needs <> "" Then
            DBA.AddToET("IFF", 0, True, "F", "", "", HeaderErrors, "C")
            If needs <> "" Then DBA.AddToET("IFFN", LineNo, True, "F", "", needs, HeaderErrors, "C")
        ElseIf DBA.PunctuationErr <> "" Then
            DBA.AddToET("IFFP", LineNo, True, "F", "", DBA.PunctuationErr, HeaderErrors, "C")
        Else
            Dim obr As New IO.StreamReader(filn)
            LineNo = 0
            ' Each reader stops on the next "%" line and hands it back in tl.
            While obr.Peek() <> -1
                tl = WTF.ReadLine(obr, LineNo, True, False)
                If UCase(tl) = "%PARTS" Then HasParts = ReadComponents(obr, PartErrors, LineNo, tl)
                If UCase(WTF.LeftStr(tl, 5)) = "%NET " Then HasNets = ReadNets(obr, NetErrors, LineNo, tl)
                If UCase(tl) = "%END" Then
                    HasEnd = True
                    Exit While
                End If
            End While
            obr.Close()
            obr.Dispose()
        End If
        If Not HasEnd Then DBA.AddToET("EOFM", LineNo, True, "E", "", "%END", EndErrors, "E")
        DBA.LoadEnd(True, Header, HeaderErrors, HasParts, PartHdr, PartErrors, True, "", "", HasNets, NetHdr, NetErrors, HasEnd, EndHdr, EndErrors, 0, "", 0, "", WireListFile, filn, True)
    End Sub

    ''' <summary>
    ''' "Standard" when the title, a part line and a %NET line with a node line are found; a missing
    ''' %END is left for the load to report. ln ends on the first part or node line with a
    ''' character from Bad, and DBA.PunctuationErr names it.
    ''' </summary>
    Public Function GetFileType(ByVal filn As String, ByRef ln As Integer) As String
        Dim tl As String
        Dim Title As Boolean = False
        Dim Sec As String = ""
        Dim HasPart As Boolean = False
        Dim HasNet As Boolean = False
        Dim BadLn As Integer = 0
        Dim BadChr As String = ""
        needs = "%,-"
        Dim obr As New IO.StreamReader(filn)
        While obr.Peek() <> -1
            tl = UCase(WTF.ReadLine(obr, ln, True, False))
            If tl = "" Then Continue While
            If WTF.LeftStr(tl, 1) = "%" Then
                needs = DBA.NeedsPunctuation("%", needs)
                If WTF.LeftStr(tl, 17) = "%WINQCAD WIRELIST" Then Title = True
                If tl = "%PARTS" Then Sec = "P"
                If WTF.LeftStr(tl, 5) = "%NET " Then Sec = "N"
                If tl = "%END" Then Sec = ""
                Continue While
            End If
            needs = DBA.NeedsPunctuation(tl, needs)
            If Sec = "P" And InStr(tl, ",") > 1 Then HasPart = True
            If Sec = "N" And InStr(tl, "-") > 1 Then HasNet = True
            If BadLn = 0 AndAlso DBA.HasPuncuation(tl, Bad) Then
                BadLn = ln
                BadChr = DBA.PunctuationErr
            End If
        End While
        obr.Close()
        obr.Dispose()
        ' Punctuation is reported only for a file of this format, so none is left over for the
        ' next reader that Detect asks.
        If Not (Title And HasPart And HasNet) Then DBA.PunctuationErr = "" : Return ""
        If BadLn <> 0 Then ln = BadLn
        DBA.PunctuationErr = BadChr
        Return "Standard"
    End Function

    Private Function ReadComponents(ByVal obr As IO.StreamReader, ByRef PartErrors As String, ByRef LineNo As Integer, ByRef tl As String) As Boolean
        Dim Errs As String = ""
        Dim F() As String
        While obr.Peek() <> -1
            tl = WTF.ReadLine(obr, LineNo, True, False)
            If tl = "" Then Continue While
            If WTF.LeftStr(tl, 1) = "%" Then GoTo Done
            F = tl.Split(","c)
            If F.Length <> 5 Then
                DBA.AddToET("PCE", LineNo, True, "C", tl, "", Errs, "E")
                ReDim Preserve F(4)
            End If
            DBA.AddComponent(F(0), True, F(1), True, F(2), True, F(3), False, F(4), LineNo, tl, True, Errs)
        End While
        DBA.AddToET("EOFE", LineNo, True, "C", tl, "", Errs, "E")
Done:
        PartErrors = PartErrors & Errs
        Return WTF.ToBool(Errs)
    End Function

    ''' <summary>
    ''' Starts on the %NET line handed in through tl and reads nets until %END or another section.
    ''' A net with no nodes is added as an empty net and one with a single node is logged.
    ''' </summary>
    Private Function ReadNets(ByVal obr As IO.StreamReader, ByRef NetErrors As String, ByRef LineNo As Integer, ByRef tl As String) As Boolean
        Dim Errs As String = ""
        Dim Net As String = Trim(Mid(tl, 6))
        Dim NetLine As String = tl
        Dim NetLn As Integer = LineNo
        Dim Nodes As Integer = 0
        Dim NewNet As Boolean = True
        Dim Comp As String = ""
        Dim Pin As String = ""
        While obr.Peek() <> -1
            tl = WTF.ReadLine(obr, LineNo, True, False)
            If tl = "" Then Continue While
            If WTF.LeftStr(tl, 1) = "%" Then
                EndNet(Net, NetLn, NetLine, Nodes, Errs)
                If UCase(WTF.LeftStr(tl, 5)) <> "%NET " Then GoTo Done
                Net = Trim(Mid(tl, 6))
                NetLine = tl
                NetLn = LineNo
                Nodes = 0
                NewNet = True
                Continue While
            End If
            For Each Node As String In tl.Split(","c)
                If Not WTF.GetSplitVals(Node, Comp, Pin, "-") Then DBA.AddToET("CMM", LineNo, True, "N", tl, "-", Errs, "E")
                DBA.AddNet(Net, Comp, Pin, LineNo, NetLn, tl, NetLine, NewNet, Errs)
                Nodes += 1
            Next
        End While
        EndNet(Net, NetLn, NetLine, Nodes, Errs)
        DBA.AddToET("EOFE", LineNo, True, "N", tl, "", Errs, "E")
Done:
        NetErrors = NetErrors & Errs
        Return WTF.ToBool(Errs)
    End Function

    Private Sub EndNet(ByVal Net As String, ByVal NetLn As Integer, ByVal NetLine As String, ByVal Nodes As Integer, ByRef Errs As String)
        If Nodes = 0 Then DBA.AddEmptyNet(Net, NetLn, NetLine, Errs)
        If Nodes = 1 Then DBA.AddToET("SNN", NetLn, True, "N", NetLine, "", Errs, "I")
    End Sub

End Class

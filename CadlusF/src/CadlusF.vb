''' <summary>
''' Cadlus net list (.net): a "*CADLUS NETLIST" title line, then each net as a "NET name" line
''' followed by indented lines of up to eight "Component-Pin" nodes. Lines starting with "*" are
''' comments. Nets only, no end marker.
''' </summary>
Public Class CadlusF

    Private WTF As WTFunctions.Functions
    Private DBA As DBArrays.DBArrays
    ' Characters the file must hold. GetFileType strikes out each one it finds.
    Private needs As String = ""
    ' Characters a net, component or pin name may not hold.
    Private Const Bad As String = "(){}[]""',;:=#*|!^"

    Public Function SetDB(ByVal DBX As DBArrays.DBArrays) As Boolean
        DBA = DBX
    End Function

    Public Function SetWTF(ByVal WTFX As WTFunctions.Functions) As Boolean
        WTF = WTFX
    End Function

    Public Sub SaveWireList(ByVal filn As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        Dim Nts() As DBArrays.DBArrays.Net
        Dim LineNo As Integer = 1
        Dim tl As String = ""
        Dim Errs As String = ""
        Dim Pin As String
        Dim Cnt As Integer = 0
        If DBA.DSO Then Nts = DBA.SortedNets Else Nts = DBA.Nets
        Dim obw As New IO.StreamWriter(filn)
        WTF.WriteLine(obw, LineNo, Trim("*CADLUS NETLIST " & ProjectName))
        For i As Integer = 0 To UBound(Nts) - 1
            Pin = DBA.GetPin(i, Nts)
            ' Entries of one net must sit together: a new NET line starts when the name changes.
            If i = 0 OrElse Nts(i).Net <> Nts(i - 1).Net Then
                If tl <> "" Then WTF.WriteLine(obw, LineNo, tl)
                tl = ""
                Cnt = 0
                If DBA.IsEmptyNet(Nts(i).Component, Pin, i, Nts) Then
                    If DBA.DDEN Then Continue For
                    DBA.AddToET("EN", LineNo, True, "N", "", Nts(i).Net, Errs, "I")
                    WTF.WriteLine(obw, LineNo, "NET " & Nts(i).Net)
                    Continue For
                End If
                WTF.WriteLine(obw, LineNo, "NET " & Nts(i).Net)
            End If
            tl = tl & "  " & Nts(i).Component & "-" & Pin
            DBA.CheckCP(Nts(i).Component, Pin, i, LineNo, tl, Errs, Nts)
            Cnt += 1
            If Cnt = 8 Then
                WTF.WriteLine(obw, LineNo, tl)
                tl = ""
                Cnt = 0
            End If
        Next
        If tl <> "" Then WTF.WriteLine(obw, LineNo, tl)
        obw.Close()
        obw.Dispose()
        NetErrors = NetErrors & Errs
        DBA.SaveEnd(True, "", "", True, "", "", WTF.ToBool(Errs), NetHdr, NetErrors, WireListFile, filn, True)
    End Sub

    Public Sub LoadWireList(ByVal filn As String, ByRef Header As String, ByRef HeaderErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        If Not IO.File.Exists(filn) Then Exit Sub
        Dim LineNo As Integer = 0
        Dim HasNets As Boolean = False
        Dim FT As String = GetFileType(filn, LineNo)
        If FT = "" Or needs <> "" Then
            DBA.AddToET("IFF", 0, True, "F", "", "", HeaderErrors, "C")
            If needs <> "" Then DBA.AddToET("IFFN", LineNo, True, "F", "", needs, HeaderErrors, "C")
        ElseIf DBA.PunctuationErr <> "" Then
            DBA.AddToET("IFFP", LineNo, True, "F", "", DBA.PunctuationErr, HeaderErrors, "C")
        Else
            Dim obr As New IO.StreamReader(filn)
            HasNets = ReadNets(obr, NetErrors)
            obr.Close()
            obr.Dispose()
        End If
        DBA.LoadEnd(True, Header, HeaderErrors, True, "", "", True, "", "", HasNets, NetHdr, NetErrors, True, "", "", 0, "", 0, "", WireListFile, filn, True)
    End Sub

    ''' <summary>
    ''' "Standard" when the title, a NET line and a node line are all found. ln ends on the first
    ''' line with a character from Bad, and DBA.PunctuationErr names that character.
    ''' </summary>
    Public Function GetFileType(ByVal filn As String, ByRef ln As Integer) As String
        Dim tl As String
        Dim Title As Boolean = False
        Dim HasNet As Boolean = False
        Dim HasNode As Boolean = False
        Dim BadLn As Integer = 0
        Dim BadChr As String = ""
        needs = "*-"
        Dim obr As New IO.StreamReader(filn)
        While obr.Peek() <> -1
            tl = UCase(WTF.ReadLine(obr, ln, True, False))
            If tl = "" Then Continue While
            needs = DBA.NeedsPunctuation(tl, needs)
            If WTF.LeftStr(tl, 1) = "*" Then
                If WTF.LeftStr(tl, 15) = "*CADLUS NETLIST" Then Title = True
                Continue While
            End If
            If WTF.LeftStr(tl, 4) = "NET " Then
                HasNet = True
            ElseIf HasNet And InStr(tl, "-") > 1 Then
                HasNode = True
            End If
            If BadLn = 0 AndAlso DBA.HasPuncuation(tl, Bad) Then
                BadLn = ln
                BadChr = DBA.PunctuationErr
            End If
        End While
        obr.Close()
        obr.Dispose()
        ' Punctuation is reported only for a file of this format, so none is left over for the
        ' next reader that Detect asks.
        If Not (Title And HasNet And HasNode) Then DBA.PunctuationErr = "" : Return ""
        If BadLn <> 0 Then ln = BadLn
        DBA.PunctuationErr = BadChr
        Return "Standard"
    End Function

    ''' <summary>
    ''' Nodes before the first NET line are logged and dropped. A net with no nodes is added as an
    ''' empty net and one with a single node is logged as a single node net.
    ''' </summary>
    Private Function ReadNets(ByVal obr As IO.StreamReader, ByRef NetErrors As String) As Boolean
        Dim Errs As String = ""
        Dim LineNo As Integer = 0
        Dim tl As String
        Dim Net As String = ""
        Dim NetLine As String = ""
        Dim NetLn As Integer = 0
        Dim Nodes As Integer = -1
        Dim NewNet As Boolean = False
        Dim Comp As String = ""
        Dim Pin As String = ""
        While obr.Peek() <> -1
            tl = WTF.ReadLine(obr, LineNo, True, False)
            If tl = "" Or WTF.LeftStr(tl, 1) = "*" Then Continue While
            If UCase(WTF.LeftStr(tl, 4)) = "NET " Then
                EndNet(Net, NetLn, NetLine, Nodes, Errs)
                Net = Trim(Mid(tl, 5))
                NetLine = tl
                NetLn = LineNo
                Nodes = 0
                NewNet = True
            ElseIf Nodes < 0 Then
                DBA.AddToET("BLFMM", LineNo, True, "N", tl, "NET", Errs, "E")
            Else
                For n As Integer = 0 To WTF.SplitString(tl, " ") - 1
                    If Not WTF.GetSplitVals(WTF.Aray(n), Comp, Pin, "-") Then DBA.AddToET("CMM", LineNo, True, "N", tl, "-", Errs, "E")
                    DBA.AddNet(Net, Comp, Pin, LineNo, NetLn, tl, NetLine, NewNet, Errs)
                    Nodes += 1
                Next
            End If
        End While
        EndNet(Net, NetLn, NetLine, Nodes, Errs)
        NetErrors = NetErrors & Errs
        Return WTF.ToBool(Errs)
    End Function

    Private Sub EndNet(ByVal Net As String, ByVal NetLn As Integer, ByVal NetLine As String, ByVal Nodes As Integer, ByRef Errs As String)
        If Nodes = 0 Then DBA.AddEmptyNet(Net, NetLn, NetLine, Errs)
        If Nodes = 1 Then DBA.AddToET("SNN", NetLn, True, "N", NetLine, "", Errs, "I")
    End Sub

End Class

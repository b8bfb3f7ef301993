''' <summary>
''' MultiWire net list (.net): a "*MULTIWIRE NET LIST" title line, then one node a line in three
''' columns, net, component and pin, with the net name repeated on every line of the net. A line
''' with only a net name is an empty net. Lines starting with "*" are comments. Nets only.
''' </summary>
Public Class MultiWireF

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
        Dim tl As String
        Dim Errs As String = ""
        Dim Pin As String
        Dim NetW As Integer = 8
        Dim CompW As Integer = 11
        If DBA.DSO Then Nts = DBA.SortedNets Else Nts = DBA.Nets
        ' Columns are two wider than their longest name.
        For i As Integer = 0 To UBound(Nts) - 1
            NetW = Math.Max(NetW, Len(Nts(i).Net) + 2)
            CompW = Math.Max(CompW, Len(Nts(i).Component) + 2)
        Next
        Dim obw As New IO.StreamWriter(filn)
        WTF.WriteLine(obw, LineNo, Trim("*MULTIWIRE NET LIST " & ProjectName))
        WTF.WriteLine(obw, LineNo, WTF.PadRight("*NET", NetW) & WTF.PadRight("COMPONENT", CompW) & "PIN")
        For i As Integer = 0 To UBound(Nts) - 1
            Pin = DBA.GetPin(i, Nts)
            If DBA.IsEmptyNet(Nts(i).Component, Pin, i, Nts) Then
                If DBA.DDEN Then Continue For
                DBA.AddToET("EN", LineNo, True, "N", "", Nts(i).Net, Errs, "I")
                WTF.WriteLine(obw, LineNo, Nts(i).Net)
                Continue For
            End If
            tl = WTF.PadRight(Nts(i).Net, NetW) & WTF.PadRight(Nts(i).Component, CompW) & Pin
            DBA.CheckCP(Nts(i).Component, Pin, i, LineNo, tl, Errs, Nts)
            WTF.WriteLine(obw, LineNo, tl)
        Next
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
    ''' "Standard" when the title and a three column node line are found. ln ends on the first line
    ''' with a character from Bad, and DBA.PunctuationErr names that character.
    ''' </summary>
    Public Function GetFileType(ByVal filn As String, ByRef ln As Integer) As String
        Dim tl As String
        Dim Title As Boolean = False
        Dim HasNode As Boolean = False
        Dim BadLn As Integer = 0
        Dim BadChr As String = ""
        needs = "*"
        Dim obr As New IO.StreamReader(filn)
        While obr.Peek() <> -1
            tl = UCase(WTF.ReadLine(obr, ln, True, False))
            If tl = "" Then Continue While
            needs = DBA.NeedsPunctuation(tl, needs)
            If WTF.LeftStr(tl, 1) = "*" Then
                If WTF.LeftStr(tl, 19) = "*MULTIWIRE NET LIST" Then Title = True
                Continue While
            End If
            If WTF.SplitString(tl, " ") = 3 Then HasNode = True
            If BadLn = 0 AndAlso DBA.HasPuncuation(tl, Bad) Then
                BadLn = ln
                BadChr = DBA.PunctuationErr
            End If
        End While
        obr.Close()
        obr.Dispose()
        ' Punctuation is reported only for a file of this format, so none is left over for the
        ' next reader that Detect asks.
        If Not (Title And HasNode) Then DBA.PunctuationErr = "" : Return ""
        If BadLn <> 0 Then ln = BadLn
        DBA.PunctuationErr = BadChr
        Return "Standard"
    End Function

    ''' <summary>
    ''' A net runs while the first column keeps its name. A net that ends with a single node is
    ''' logged as a single node net.
    ''' </summary>
    Private Function ReadNets(ByVal obr As IO.StreamReader, ByRef NetErrors As String) As Boolean
        Dim Errs As String = ""
        Dim LineNo As Integer = 0
        Dim tl As String
        Dim Net As String = ""
        Dim NetLine As String = ""
        Dim NetLn As Integer = 0
        Dim Nodes As Integer = 0
        Dim NewNet As Boolean = False
        Dim Cnt As Integer
        While obr.Peek() <> -1
            tl = WTF.ReadLine(obr, LineNo, True, False)
            If tl = "" Or WTF.LeftStr(tl, 1) = "*" Then Continue While
            Cnt = WTF.SplitString(tl, " ")
            If WTF.Aray(0) <> Net Or Cnt = 1 Then
                If Nodes = 1 Then DBA.AddToET("SNN", NetLn, True, "N", NetLine, "", Errs, "I")
                Net = WTF.Aray(0)
                NetLine = tl
                NetLn = LineNo
                Nodes = 0
                NewNet = True
            End If
            Select Case Cnt
                Case 1
                    DBA.AddEmptyNet(Net, LineNo, tl, Errs)
                Case 3
                    DBA.AddNet(Net, WTF.Aray(1), WTF.Aray(2), LineNo, NetLn, tl, NetLine, NewNet, Errs)
                    Nodes += 1
                Case Else
                    DBA.AddToET("PCE", LineNo, True, "N", tl, "", Errs, "E")
            End Select
        End While
        If Nodes = 1 Then DBA.AddToET("SNN", NetLn, True, "N", NetLine, "", Errs, "I")
        NetErrors = NetErrors & Errs
        Return WTF.ToBool(Errs)
    End Function

End Class

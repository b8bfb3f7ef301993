''' <summary>
''' Pulsonix net list (.net), a report table: a "Pulsonix Netlist" title line, a "Design:" line,
''' the headings NET, COMPONENT and PIN underlined with dashes, then one node a row. The net name
''' stands only on the first row of its net; the rows after it leave that column blank. A row with
''' only a net name is an empty net. Nets only.
''' </summary>
Public Class PulsonixF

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
        Dim NetW As Integer = 10
        Dim CompW As Integer = 12
        If DBA.DSO Then Nts = DBA.SortedNets Else Nts = DBA.Nets
        ' Columns are two wider than their longest name.
        For i As Integer = 0 To UBound(Nts) - 1
            NetW = Math.Max(NetW, Len(Nts(i).Net) + 2)
            CompW = Math.Max(CompW, Len(Nts(i).Component) + 2)
        Next
        Dim obw As New IO.StreamWriter(filn)
        WTF.WriteLine(obw, LineNo, "Pulsonix Netlist")
        WTF.WriteLine(obw, LineNo, "Design: " & ProjectName)
        WTF.WriteLine(obw, LineNo, "")
        WTF.WriteLine(obw, LineNo, WTF.PadRight("NET", NetW) & WTF.PadRight("COMPONENT", CompW) & "PIN")
        WTF.WriteLine(obw, LineNo, New String("-"c, NetW - 2) & "  " & New String("-"c, CompW - 2) & "  ---")
        For i As Integer = 0 To UBound(Nts) - 1
            Pin = DBA.GetPin(i, Nts)
            ' The net name is written only when it changes, so entries of one net must sit together.
            If i = 0 OrElse Nts(i).Net <> Nts(i - 1).Net Then
                tl = Nts(i).Net
                If DBA.IsEmptyNet(Nts(i).Component, Pin, i, Nts) Then
                    If DBA.DDEN Then Continue For
                    DBA.AddToET("EN", LineNo, True, "N", "", Nts(i).Net, Errs, "I")
                    WTF.WriteLine(obw, LineNo, tl)
                    Continue For
                End If
            Else
                tl = ""
            End If
            tl = WTF.PadRight(tl, NetW) & WTF.PadRight(Nts(i).Component, CompW) & Pin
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
    ''' "Standard" when the title, the headings, the dash line and a first row of a net are found.
    ''' Only rows after the dash line are checked for a character from Bad; ln ends on the first
    ''' such row and DBA.PunctuationErr names the character.
    ''' </summary>
    Public Function GetFileType(ByVal filn As String, ByRef ln As Integer) As String
        Dim tl As String
        Dim Title As Boolean = False
        Dim Heads As Boolean = False
        Dim Rows As Boolean = False
        Dim HasNode As Boolean = False
        Dim BadLn As Integer = 0
        Dim BadChr As String = ""
        needs = ":-"
        Dim obr As New IO.StreamReader(filn)
        While obr.Peek() <> -1
            tl = UCase(WTF.ReadLine(obr, ln, True, False))
            If tl = "" Then Continue While
            needs = DBA.NeedsPunctuation(tl, needs)
            If tl = "PULSONIX NETLIST" Then Title = True
            If Not Rows Then
                If WTF.SplitString(tl, " ") = 3 AndAlso WTF.Aray(0) = "NET" AndAlso WTF.Aray(1) = "COMPONENT" AndAlso WTF.Aray(2) = "PIN" Then Heads = True
                If Heads And WTF.LeftStr(tl, 3) = "---" Then Rows = True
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
    ''' Rows are read after the dash line. Three columns start a net, two add a node to it and one
    ''' is an empty net. A net that ends with a single node is logged as a single node net.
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
        Dim Rows As Boolean = False
        Dim Cnt As Integer
        While obr.Peek() <> -1
            tl = WTF.ReadLine(obr, LineNo, True, False)
            If tl = "" Then Continue While
            If Not Rows Then
                Rows = WTF.LeftStr(tl, 3) = "---"
                Continue While
            End If
            Cnt = WTF.SplitString(tl, " ")
            If Cnt <> 2 Then
                If Nodes = 1 Then DBA.AddToET("SNN", NetLn, True, "N", NetLine, "", Errs, "I")
                Net = WTF.Aray(0)
                NetLine = tl
                NetLn = LineNo
                Nodes = 0
                NewNet = True
                WTF.RedimDown(WTF.Aray, 1)
            End If
            Select Case Cnt
                Case 1
                    DBA.AddEmptyNet(Net, LineNo, tl, Errs)
                Case 2, 3
                    DBA.AddNet(Net, WTF.Aray(0), WTF.Aray(1), LineNo, NetLn, tl, NetLine, NewNet, Errs)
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

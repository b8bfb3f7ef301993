''' <summary>
''' Workview net list (.net): a "| WORKVIEW NETLIST" title line, then one net a line as
''' "Net = Component(Pin) Component(Pin) ...". A net with nothing after "=" is an empty net. Lines
''' starting with "|" are comments. Nets only.
''' </summary>
Public Class WorkviewF

    Private WTF As WTFunctions.Functions
    Private DBA As DBArrays.DBArrays
    ' Characters the file must hold. GetFileType strikes out each one it finds.
    Private needs As String = ""
    ' Characters a net, component or pin name may not hold.
    Private Const Bad As String = "{}[]""',;:#*|!^"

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
        If DBA.DSO Then Nts = DBA.SortedNets Else Nts = DBA.Nets
        Dim obw As New IO.StreamWriter(filn)
        WTF.WriteLine(obw, LineNo, Trim("| WORKVIEW NETLIST " & ProjectName))
        For i As Integer = 0 To UBound(Nts) - 1
            Pin = DBA.GetPin(i, Nts)
            ' A net's line is written when the next net begins, so entries of one net must sit
            ' together.
            If i = 0 OrElse Nts(i).Net <> Nts(i - 1).Net Then
                If tl <> "" Then WTF.WriteLine(obw, LineNo, tl)
                tl = Nts(i).Net & " ="
                If DBA.IsEmptyNet(Nts(i).Component, Pin, i, Nts) Then
                    If DBA.DDEN Then tl = "" Else DBA.AddToET("EN", LineNo, True, "N", "", Nts(i).Net, Errs, "I")
                    Continue For
                End If
            End If
            tl = tl & " " & Nts(i).Component & "(" & Pin & ")"
            DBA.CheckCP(Nts(i).Component, Pin, i, LineNo, tl, Errs, Nts)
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
    ''' "Standard" when the title and a net line with a node are found. ln ends on the first net
    ''' line with a character from Bad, and DBA.PunctuationErr names that character.
    ''' </summary>
    Public Function GetFileType(ByVal filn As String, ByRef ln As Integer) As String
        Dim tl As String
        Dim Title As Boolean = False
        Dim HasNet As Boolean = False
        Dim BadLn As Integer = 0
        Dim BadChr As String = ""
        needs = "|=()"
        Dim obr As New IO.StreamReader(filn)
        While obr.Peek() <> -1
            tl = UCase(WTF.ReadLine(obr, ln, True, False))
            If tl = "" Then Continue While
            needs = DBA.NeedsPunctuation(tl, needs)
            If WTF.LeftStr(tl, 1) = "|" Then
                If WTF.LeftStr(tl, 18) = "| WORKVIEW NETLIST" Then Title = True
                Continue While
            End If
            If InStr(tl, "=") > 1 And InStr(tl, "(") > InStr(tl, "=") Then HasNet = True
            If BadLn = 0 AndAlso DBA.HasPuncuation(tl, Bad) Then
                BadLn = ln
                BadChr = DBA.PunctuationErr
            End If
        End While
        obr.Close()
        obr.Dispose()
        ' Punctuation is reported only for a file of this format, so none is left over for the
        ' next reader that Detect asks.
        If Not (Title And HasNet) Then DBA.PunctuationErr = "" : Return ""
        If BadLn <> 0 Then ln = BadLn
        DBA.PunctuationErr = BadChr
        Return "Standard"
    End Function

    ''' <summary>
    ''' A line without "=" or a node without its brackets is logged; the node is still added. A
    ''' net with no nodes is added as an empty net and one with a single node is logged.
    ''' </summary>
    Private Function ReadNets(ByVal obr As IO.StreamReader, ByRef NetErrors As String) As Boolean
        Dim Errs As String = ""
        Dim LineNo As Integer = 0
        Dim tl As String
        Dim Net As String = ""
        Dim Rest As String = ""
        Dim Comp As String = ""
        Dim Pin As String = ""
        Dim NewNet As Boolean
        Dim Cnt As Integer
        While obr.Peek() <> -1
            tl = WTF.ReadLine(obr, LineNo, True, False)
            If tl = "" Or WTF.LeftStr(tl, 1) = "|" Then Continue While
            If Not WTF.GetSplitVals(tl, Net, Rest, "=") Then
                DBA.AddToET("BLFMM", LineNo, True, "N", tl, "=", Errs, "E")
                Continue While
            End If
            NewNet = True
            Cnt = WTF.SplitString(Rest, " ")
            If Cnt = 0 Then DBA.AddEmptyNet(Net, LineNo, tl, Errs)
            If Cnt = 1 Then DBA.AddToET("SNN", LineNo, True, "N", tl, "", Errs, "I")
            For n As Integer = 0 To Cnt - 1
                If Not WTF.GetSplitVals(WTF.Aray(n), Comp, Pin, "(") Or WTF.RightStr(Pin, 1) <> ")" Then
                    DBA.AddToET("CBM", LineNo, True, "N", tl, "()", Errs, "E")
                End If
                DBA.AddNet(Net, Comp, WTF.TrimItRight(Pin, ")"), LineNo, LineNo, tl, tl, NewNet, Errs)
            Next
        End While
        NetErrors = NetErrors & Errs
        Return WTF.ToBool(Errs)
    End Function

End Class

''' <summary>
''' Target 3001 net list (.net): a "TARGET 3001! NETLIST" title line, a [PARTS] section of
''' "Component;Part;Package;Value" lines, a [NETS] section of "Net;Component.Pin;..." lines, one
''' net a line (a line with only a net name is an empty net), and [END] last. Lines starting with
''' "//" are comments.
''' </summary>
Public Class TargetF

    Private WTF As WTFunctions.Functions
    Private DBA As DBArrays.DBArrays
    ' Characters the file must hold. GetFileType strikes out each one it finds.
    Private needs As String = ""
    ' Characters a name or value may not hold.
    Private Const Bad As String = "(){}[]""',:=#*|!^"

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
        WTF.WriteLine(obw, LineNo, Trim("TARGET 3001! NETLIST " & ProjectName))
        If DBA.DSO Then
            HasParts = WriteComponents(obw, LineNo, PartErrors, DBA.SortedParts)
            HasNets = WriteNets(obw, LineNo, NetErrors, DBA.SortedNets)
        Else
            HasParts = WriteComponents(obw, LineNo, PartErrors, DBA.Parts)
            HasNets = WriteNets(obw, LineNo, NetErrors, DBA.Nets)
        End If
        WTF.WriteLine(obw, LineNo, "[END]")
        obw.Close()
        obw.Dispose()
        DBA.SaveEnd(HasParts, PartHdr, PartErrors, True, "", "", HasNets, NetHdr, NetErrors, WireListFile, filn, True)
    End Sub

    ''' <summary>
    ''' With DSO set the part and package come from each part, otherwise from its cross-reference.
    ''' An empty one is written as the "Target" default.
    ''' </summary>
    Private Function WriteComponents(ByVal obw As IO.StreamWriter, ByRef LineNo As Integer, ByRef PartErrors As String, ByRef ARAP() As DBArrays.DBArrays.Part) As Boolean
        Dim tl, Prt, Pkg As String
        Dim Errs As String = ""
        WTF.WriteLine(obw, LineNo, "[PARTS]")
        For i As Integer = 0 To UBound(ARAP) - 1
            If DBA.DSO Then
                DBA.XPart = ARAP(i).Part
                DBA.XPkg = ARAP(i).Package
            Else
                DBA.GetXrefFromEDWin(ARAP(i).XRefID, ARAP(i).Value, ARAP(i).CompType)
            End If
            If DBA.XPart = "" Then Prt = DBA.GetDefault("Target", "Part") Else Prt = DBA.XPart
            If DBA.XPkg = "" Then Pkg = DBA.GetDefault("Target", "Pkg") Else Pkg = DBA.XPkg
            tl = ARAP(i).Component & ";" & Prt & ";" & Pkg & ";" & ARAP(i).Value
            DBA.ChkOutVal("C", ARAP(i).Component, LineNo, True, "C", tl, Errs)
            DBA.ChkOutVal("PRT", DBA.XPart, Prt, LineNo, True, "C", tl, Errs)
            DBA.ChkOutVal("PKG", DBA.XPkg, Pkg, LineNo, True, "C", tl, Errs)
            WTF.WriteLine(obw, LineNo, tl)
        Next
        PartErrors = PartErrors & Errs
        Return WTF.ToBool(Errs)
    End Function

    Private Function WriteNets(ByVal obw As IO.StreamWriter, ByRef LineNo As Integer, ByRef NetErrors As String, ByRef ARAN() As DBArrays.DBArrays.Net) As Boolean
        Dim tl As String = ""
        Dim Pin As String
        Dim Errs As String = ""
        WTF.WriteLine(obw, LineNo, "[NETS]")
        For i As Integer = 0 To UBound(ARAN) - 1
            Pin = DBA.GetPin(i, ARAN)
            ' A net's line is written when the next net begins, so entries of one net must sit
            ' together.
            If i = 0 OrElse ARAN(i).Net <> ARAN(i - 1).Net Then
                If tl <> "" Then WTF.WriteLine(obw, LineNo, tl)
                tl = ARAN(i).Net
                If DBA.IsEmptyNet(ARAN(i).Component, Pin, i, ARAN) Then
                    If DBA.DDEN Then tl = "" Else DBA.AddToET("EN", LineNo, True, "N", "", ARAN(i).Net, Errs, "I")
                    Continue For
                End If
            End If
            tl = tl & ";" & ARAN(i).Component & "." & Pin
            DBA.CheckCP(ARAN(i).Component, Pin, i, LineNo, tl, Errs, ARAN)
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
            ' Each reader stops on the next section marker and hands it back in tl.
            While obr.Peek() <> -1
                tl = UCase(WTF.ReadLine(obr, LineNo, True, False))
                If tl = "[PARTS]" Then HasParts = ReadComponents(obr, PartErrors, LineNo, tl)
                If tl = "[NETS]" Then HasNets = ReadNets(obr, NetErrors, LineNo, tl)
                If tl = "[END]" Then
                    HasEnd = True
                    Exit While
                End If
            End While
            obr.Close()
            obr.Dispose()
        End If
        If Not HasEnd Then DBA.AddToET("EOFM", LineNo, True, "E", "", "[END]", EndErrors, "E")
        DBA.LoadEnd(True, Header, HeaderErrors, HasParts, PartHdr, PartErrors, True, "", "", HasNets, NetHdr, NetErrors, HasEnd, EndHdr, EndErrors, 0, "", 0, "", WireListFile, filn, True)
    End Sub

    ''' <summary>
    ''' "Standard" when the title and both sections with a line each are found; a missing [END] is
    ''' left for the load to report. ln ends on the first section line with a character from Bad,
    ''' and DBA.PunctuationErr names it.
    ''' </summary>
    Public Function GetFileType(ByVal filn As String, ByRef ln As Integer) As String
        Dim tl As String
        Dim Title As Boolean = False
        Dim Sec As String = ""
        Dim HasPart As Boolean = False
        Dim HasNet As Boolean = False
        Dim BadLn As Integer = 0
        Dim BadChr As String = ""
        needs = "[];."
        Dim obr As New IO.StreamReader(filn)
        While obr.Peek() <> -1
            tl = UCase(WTF.ReadLine(obr, ln, True, False))
            If tl = "" Or WTF.LeftStr(tl, 2) = "//" Then Continue While
            needs = DBA.NeedsPunctuation(tl, needs)
            If WTF.LeftStr(tl, 20) = "TARGET 3001! NETLIST" Then
                Title = True
            ElseIf tl = "[PARTS]" Or tl = "[NETS]" Or tl = "[END]" Then
                Sec = tl
            ElseIf Sec <> "" Then
                If Sec = "[PARTS]" And InStr(tl, ";") > 1 Then HasPart = True
                If Sec = "[NETS]" And InStr(tl, ".") > 1 Then HasNet = True
                If BadLn = 0 AndAlso DBA.HasPuncuation(tl, Bad) Then
                    BadLn = ln
                    BadChr = DBA.PunctuationErr
                End If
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
            If tl = "" Or WTF.LeftStr(tl, 2) = "//" Then Continue While
            If WTF.LeftStr(tl, 1) = "[" Then
                tl = UCase(tl)
                GoTo Done
            End If
            F = tl.Split(";"c)
            If F.Length < 3 Or F.Length > 4 Then
                DBA.AddToET("PCE", LineNo, True, "C", tl, "", Errs, "E")
                ReDim Preserve F(3)
            End If
            DBA.AddComponent(F(0), True, F(1), True, F(2), False, "", False, If(F.Length > 3, F(3), ""), LineNo, tl, True, Errs)
        End While
        DBA.AddToET("EOFE", LineNo, True, "C", tl, "", Errs, "E")
Done:
        PartErrors = PartErrors & Errs
        Return WTF.ToBool(Errs)
    End Function

    ''' <summary>
    ''' A line with no nodes is an empty net; one with a single node is logged as a single node
    ''' net. A node without "." is logged and still added.
    ''' </summary>
    Private Function ReadNets(ByVal obr As IO.StreamReader, ByRef NetErrors As String, ByRef LineNo As Integer, ByRef tl As String) As Boolean
        Dim Errs As String = ""
        Dim F() As String
        Dim Comp As String = ""
        Dim Pin As String = ""
        Dim NewNet As Boolean
        While obr.Peek() <> -1
            tl = WTF.ReadLine(obr, LineNo, True, False)
            If tl = "" Or WTF.LeftStr(tl, 2) = "//" Then Continue While
            If WTF.LeftStr(tl, 1) = "[" Then
                tl = UCase(tl)
                GoTo Done
            End If
            F = tl.Split(";"c)
            NewNet = True
            If F.Length = 1 Then DBA.AddEmptyNet(Trim(F(0)), LineNo, tl, Errs)
            If F.Length = 2 Then DBA.AddToET("SNN", LineNo, True, "N", tl, "", Errs, "I")
            For n As Integer = 1 To F.Length - 1
                If Not WTF.GetSplitVals(F(n), Comp, Pin, ".") Then DBA.AddToET("CMM", LineNo, True, "N", tl, ".", Errs, "E")
                DBA.AddNet(Trim(F(0)), Comp, Pin, LineNo, LineNo, tl, tl, NewNet, Errs)
            Next
        End While
        DBA.AddToET("EOFE", LineNo, True, "N", tl, "", Errs, "E")
Done:
        NetErrors = NetErrors & Errs
        Return WTF.ToBool(Errs)
    End Function

End Class

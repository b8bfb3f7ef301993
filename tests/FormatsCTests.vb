Imports System.IO
Imports Xunit

''' <summary>
''' The eight format modules CadlusF to WorkviewF: through the program's Generate and Open as a user uses
''' them, and called directly for the branches and error paths the program's sample does not reach.
''' </summary>
Public Class FormatsCTests

    ' Fields: what PartsText compares of a part the format carries (P part, K package, V value).
    <Theory>
    <InlineData("Cadlus", "", "net", "Standard", "")>
    <InlineData("MM", "2", "net", "2", "")>
    <InlineData("MM", "Colmo", "net", "Colmo", "")>
    <InlineData("MM", "ColmoNEO", "net", "ColmoNEO", "")>
    <InlineData("MultiWire", "", "net", "Standard", "")>
    <InlineData("ProfiCAD", "", "sxe", "Standard", "")>
    <InlineData("Pulsonix", "", "net", "Standard", "")>
    <InlineData("Target", "", "net", "Standard", "PKV")>
    <InlineData("WinQcad", "", "net", "Standard", "PKV")>
    <InlineData("Workview", "", "net", "Standard", "")>
    Public Sub ProgramWritesDetectsAndReadsBack(ByVal Mode As String, ByVal SubOut As String, ByVal Ext As String, ByVal FileType As String, ByVal Fields As String)
        ProgramHarness.LoadSample()
        Dim Parts = ProgramHarness.PartsText(Fields)
        Dim Nets = ProgramHarness.NetsText()
        Dim kept = ProgramHarness.Kept(ProgramHarness.Save(Mode, SubOut, Ext))
        Assert.Contains(Mode & "." & FileType, ProgramHarness.Detected(kept))
        ProgramHarness.Open(Mode, kept)
        Assert.NotEmpty(ProgramHarness.NetsText())
        If Mode = "MM" Then Assert.Equal(SubOut, WireListTranslator.Vars.DBA.SubInFileFormat)
        Assert.Subset(New HashSet(Of String)(Nets), New HashSet(Of String)(ProgramHarness.NetsText()))
        Assert.Subset(New HashSet(Of String)(Parts), New HashSet(Of String)(ProgramHarness.PartsText(Fields)))
    End Sub

    Private Shared ReadOnly Names() As String = {"Cadlus", "MM", "MultiWire", "ProfiCAD", "Pulsonix", "Target", "WinQcad", "Workview"}
    Private WTF As New WTFunctions.Functions

    Private Function NewDBA() As DBArrays.DBArrays
        Dim D As New DBArrays.DBArrays
        ReDim D.Parts(0) : ReDim D.Nets(0) : ReDim D.NotFound(0) : ReDim D.ShortErrors(0) : ReDim D.NetLog(0)
        ReDim D.DefValues(0) : ReDim D.OutXref(0) : ReDim D.SortedParts(0) : ReDim D.SortedNets(0)
        Return D
    End Function

    Private Function Make(ByVal Fmt As String, ByVal D As DBArrays.DBArrays) As Object
        Dim M As Object = Nothing
        Select Case Fmt
            Case "Cadlus" : M = New CadlusF.CadlusF
            Case "MM" : M = New MMF.MMF
            Case "MultiWire" : M = New MultiwireF.MultiWireF
            Case "ProfiCAD" : M = New ProfiCADF.ProfiCADF
            Case "Pulsonix" : M = New PulsonixF.PulsonixF
            Case "Target" : M = New TargetF.TargetF
            Case "WinQcad" : M = New WinQcadF.WinQcadF
            Case "Workview" : M = New WorkviewF.WorkviewF
        End Select
        M.SetDB(D)
        M.SetWTF(WTF)
        Return M
    End Function

    ' Four parts; a nine node net (past a line of eight), an empty net and two more nets.
    Private Function Sample() As DBArrays.DBArrays
        Dim D = NewDBA()
        Dim e As String = ""
        For Each p As String In {"C1 CAP C0805 PASSIVE 100N", "R1 RES R0603 PASSIVE 10K", "R2 RES R0603 PASSIVE 4K7", "U1 LM358 SO8 LINEAR LM358"}
            Dim f() As String = p.Split(" "c)
            D.AddComponent(f(0), False, f(1), False, f(2), False, f(3), False, f(4), 1, "", True, e)
        Next
        For n As Integer = 1 To 9
            D.AddNet("GND", "U1", CStr(n), 2, 2, "", "", True, e)
        Next
        D.AddEmptyNet("NC", 3, "", e)
        For Each n As String In {"N1 R1.2", "N1 R2.1", "VCC C1.1", "VCC R1.1"}
            Dim f() As String = n.Split(" "c, "."c)
            D.AddNet(f(0), f(1), f(2), 4, 4, "", "", True, e)
        Next
        Return D
    End Function

    ' Nets, then for the formats with parts the parts; the library only where WinQcad writes it.
    Private Function Text(ByVal D As DBArrays.DBArrays, ByVal Fmt As String) As String
        Dim r As New List(Of String)
        For i As Integer = 0 To UBound(D.Nets) - 1
            r.Add(D.Nets(i).Net & " " & D.Nets(i).Component & "." & D.GetPin(i, D.Nets))
        Next
        For i As Integer = 0 To If(Fmt = "Target" Or Fmt = "WinQcad", UBound(D.Parts) - 1, -1)
            With D.Parts(i)
                r.Add(.Component & " " & .Part & " " & .Package & " " & If(Fmt = "WinQcad", .Library, "") & " " & .Value)
            End With
        Next
        r.Sort()
        Return String.Join("|", r)
    End Function

    Private Function Save(ByVal Fmt As String, ByVal SubOut As String, ByVal D As DBArrays.DBArrays) As String
        Dim filn As String = Path.GetTempFileName()
        Dim s(5) As String
        D.SubOutFileFormat = SubOut
        ' Sorted as Cases.RegenOutNet.vb sorts for these modes, with the parts' own values.
        D.SortParts("Pkg, Part, Comp", True)
        D.SortNets("Net, Comp, Pin", D.Nets)
        Dim M = Make(Fmt, D)
        If Fmt = "Target" Or Fmt = "WinQcad" Then
            M.SaveWireList(filn, s(0), s(1), s(2), s(3), s(4), s(5))
        Else
            M.SaveWireList(filn, s(2), s(3), s(4), s(5))
        End If
        Return filn
    End Function

    ' Returns all error text the load logged.
    Private Function Load(ByVal Fmt As String, ByVal filn As String, ByVal D As DBArrays.DBArrays) As String
        Dim s(9) As String
        For i As Integer = 0 To 9 : s(i) = "" : Next
        Dim M = Make(Fmt, D)
        Select Case Fmt
            Case "Target", "WinQcad" : M.LoadWireList(filn, s(0), s(1), s(2), s(3), s(4), s(5), s(6), s(7), s(8), s(9))
            Case "MM" : M.LoadWireList(filn, s(0), s(1), s(4), s(5), s(6), s(7), s(8), s(9))
            Case Else : M.LoadWireList(filn, s(0), s(1), s(4), s(5), s(8), s(9))
        End Select
        Return s(1) & s(3) & s(5) & s(7)
    End Function

    ' An empty net and a nine node net (past a line of eight) come back whole, and no other of the
    ' eight modules claims the file.
    <Theory>
    <InlineData("Cadlus", "Standard")>
    <InlineData("MM", "2")>
    <InlineData("MultiWire", "Standard")>
    <InlineData("ProfiCAD", "Standard")>
    <InlineData("Pulsonix", "Standard")>
    <InlineData("Target", "Standard")>
    <InlineData("WinQcad", "Standard")>
    <InlineData("Workview", "Standard")>
    Public Sub EmptyAndLongNetsReadBackWhole(ByVal Fmt As String, ByVal FileType As String)
        Dim W = Sample()
        Dim filn = Save(Fmt, "2", W)
        Dim R = NewDBA()
        Dim Errs = Load(Fmt, filn, R)
        Assert.DoesNotContain("IFF", Errs)
        Assert.DoesNotContain(" - ", Errs)
        Assert.Equal(Text(W, Fmt), Text(R, Fmt))
        For Each Other As String In Names
            Assert.Equal(If(Other = Fmt, FileType, ""), Make(Other, R).GetFileType(filn, 0))
        Next
        File.Delete(filn)
    End Sub

    ' A file cut short (as the demo edition cuts it) keeps what was read and reports the end
    ' marker missing.
    <Theory>
    <InlineData("MM", "$END")>
    <InlineData("Target", "[END]")>
    <InlineData("WinQcad", "%END")>
    Public Sub MissingEndMarkerIsReported(ByVal Fmt As String, ByVal Marker As String)
        Dim filn = Save(Fmt, "2", Sample())
        Dim Lines = File.ReadAllLines(filn)
        File.WriteAllLines(filn, Lines.Take(Lines.Length - 1))
        Dim R = NewDBA()
        Dim Errs = Load(Fmt, filn, R)
        Assert.Contains("EOFM End of file marker missing [" & Marker & "]", Errs)
        Assert.Equal(9, R.Nets.Count(Function(n) n.Net = "GND"))
        File.Delete(filn)
    End Sub

    <Fact>
    Public Sub ForbiddenPunctuationRefusesTheFile()
        Dim filn As String = Path.GetTempFileName()
        File.WriteAllLines(filn, {"*CADLUS NETLIST", "NET A;B", "  R1-1  R2-1"})
        Dim R = NewDBA()
        Dim Errs = Load("Cadlus", filn, R)
        Assert.Contains("WL ! Line 2: IFFP", Errs)
        Assert.Equal(0, UBound(R.Nets))
        File.Delete(filn)
    End Sub
End Class

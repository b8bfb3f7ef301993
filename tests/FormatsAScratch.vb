Imports Xunit
Imports System.Reflection

Public Class FormatsAScratch

    Private Shared Function NewDBA() As DBArrays.DBArrays
        Dim D As New DBArrays.DBArrays
        ReDim D.Parts(0) : ReDim D.Nets(0) : ReDim D.NotFound(0) : ReDim D.ShortErrors(0) : ReDim D.NetLog(0)
        ReDim D.PartsNotUsed(0) : ReDim D.DefValues(0) : ReDim D.InXref(0) : ReDim D.OutXref(0) : ReDim D.Xrefs(0)
        ReDim D.PinList(0) : ReDim D.AltPins(0) : ReDim D.CompPosition(0) : ReDim D.ShortList(0)
        ReDim D.SortedParts(0) : ReDim D.SortedNets(0) : ReDim D.Nets1(0)
        Return D
    End Function

    Private Shared Sub Seed(D As DBArrays.DBArrays)
        Dim e As String = ""
        Dim P = {"U2|NE555|DIP8|LIN|NE555", "C1|CAP|C0805|DISC|100N", "R2|RES|R0805|DISC|4K7", "C2|CAP|C0805|DISC|10U", "R1|RES|R0805|DISC|10K", "U1|LM358|SO8|LIN|LM358"}
        For Each s In P
            Dim f = s.Split("|"c)
            D.AddComponent(f(0), False, f(1), False, f(2), False, f(3), False, f(4), 0, "", True, e)
            Dim i = UBound(D.Parts) - 1
            D.Parts(i).XRefID = "X" & f(0)
            Dim k = UBound(D.OutXref)
            D.OutXref(k).CompType = D.Parts(i).CompType : D.OutXref(k).XRefID = "X" & f(0) : D.OutXref(k).Value = f(4)
            D.OutXref(k).Part = f(1) : D.OutXref(k).Package = f(2) : D.OutXref(k).Library = f(3)
            ReDim Preserve D.OutXref(k + 1)
        Next
        Dim N = {"VCC:U2.8,C1.1,C2.1,R1.2,R2.2,U1.8,U2.4,U1.5,U1.6,U2.7,U1.1,U1.2,U1.7,U2.3,U2.5,U1.10", "N2:R2.1,U2.2,U2.6", "GND:U2.1,C1.2,C2.2,U1.4", "N1:R1.1,U1.3"}
        For Each s In N
            Dim nn = s.Split(":"c)
            Dim nw As Boolean = True
            For Each cp In nn(1).Split(","c)
                Dim c = cp.Split("."c)
                D.AddNet(nn(0), c(0), c(1), 0, 0, "", "", nw, e)
            Next
        Next
        D.AddEmptyNet("SPARE", 0, "", e)
    End Sub

    Private Shared Function Dump(D As DBArrays.DBArrays) As String
        Dim L As New List(Of String)
        For i = 0 To UBound(D.Parts) - 1
            With D.Parts(i)
                L.Add("P " & .Component & "|" & .Part & "|" & .Package & "|" & .Library & "|" & .Value)
            End With
        Next
        For i = 0 To UBound(D.Nets) - 1
            L.Add("N " & D.Nets(i).Net & "|" & D.Nets(i).Component & "|" & D.Nets(i).Pin)
        Next
        L.Sort()
        Return String.Join(vbLf, L)
    End Function

    Private Shared Function NetsOf(D As DBArrays.DBArrays) As String
        Dim L As New List(Of String)
        For i = 0 To UBound(D.Nets) - 1 : L.Add(D.Nets(i).Net & "|" & D.Nets(i).Component & "|" & D.Nets(i).Pin) : Next
        L.Sort() : Return String.Join(",", L)
    End Function
    Private Shared Function FieldOf(D As DBArrays.DBArrays, k As Integer) As String
        Dim L As New List(Of String)
        For i = 0 To UBound(D.Parts) - 1
            With D.Parts(i)
                L.Add(.Component & "=" & {.Component, .Part, .Package, .Library, .Value}(k))
            End With
        Next
        L.Sort() : Return String.Join(",", L)
    End Function

    Private Shared Function CallIt(m As Object, name As String, filn As String, ByRef errs As String) As Object
        Dim mi = m.GetType().GetMethod(name)
        If mi Is Nothing Then Return Nothing
        Dim a(mi.GetParameters().Length - 1) As Object
        a(0) = filn
        For i = 1 To UBound(a) : a(i) = "" : Next
        If mi.GetParameters()(1).ParameterType Is GetType(Integer).MakeByRefType() Then a(1) = 0
        Dim r = mi.Invoke(m, a)
        For i = 1 To UBound(a) : errs &= CStr(a(i)) & vbLf : Next
        Return r
    End Function

    Public Shared Iterator Function Rows() As IEnumerable(Of Object())
        Dim T = {
            "CirCADianDesigner||CirCADianDesignerF.CirCADianDesignerF|Part,Comp",
            "Pad2Pad||Pad2PadF.Pad2PadF|",
            "FreePCB||FreePCBF.FreePCBF|",
            "D2CAD||D2CADF.D2CADF|!Pkg, Comp",
            "JumboCAD||JumboCADF.JumboCADF|Part, Lib, Comp",
            "McCAD|Name|McCADF.McCADF|Part, Pkg, Comp",
            "McCAD|Number|McCADF.McCADF|Part, Pkg, Comp",
            "Intergraph||IntergraphF.IntergraphF|Part, Comp",
            "EasyPC||EasyPCF.EasyPCF|Part, Pkg, Comp",
            "RealPCB||RealPCBF.RealPCBF|Pkg, Lib, Comp",
            "Algorex||AlgorexF.AlgorexF|",
            "Futurenet|NetlistPinName|FuturenetF.FuturenetF|Part, Comp",
            "Futurenet|NetlistPinNumber|FuturenetF.FuturenetF|Part, Comp",
            "Futurenet|PinlistPinName|FuturenetF.FuturenetF|Part, Comp",
            "Futurenet|PinlistPinNumber|FuturenetF.FuturenetF|Part, Comp",
            "Dash||DashF.DashF|Pkg, Comp",
            "BSch||BSchF.BSchF|Pkg, Comp",
            "DKMagic||DKMagicF.DKMagicF|",
            "ZenitPCB||ZenitPCBF.ZenitPCBF|Part, Val, Comp",
            "gEDA||gEDAF.gEDAF|",
            "Case||CaseF.CaseF|Pkg, Comp",
            "Accel||AccelF.AccelF|Pkg, Val, Comp",
            "BoardMaker||BoardMakerF.BoardMakerF|Pkg, Comp",
            "Fritzing|Board|FritzingF.FritzingF|",
            "Fritzing|Schematic|FritzingF.FritzingF|",
            "Telesis||TelesisF.TelesisF|Pkg, Val, Comp",
            "Layo1PCB||Layo1PCBF.Layo1PCBF|Part, Pkg, Comp",
            "Applicon|BRAVO|AppliconF.AppliconF|Part, Val, Comp",
            "Applicon|LEAP|AppliconF.AppliconF|",
            "Vectron||VectronF.VectronF|Pkg, Comp",
            "ECAD||ECADF.ECADF|",
            "DraftsmanEE||DraftsmanEEF.DraftsmanEEF|",
            "Mentor|Hyphen|MentorF.MentorF|Part, Pkg, Comp",
            "Mentor|Period|MentorF.MentorF|Part, Pkg, Comp",
            "XLDesigner||XLDesignerF.XLDesigner|Part, Pkg, Val, Comp",
            "DesignSpark||DesignSparkF.DesignSparkF|Part, Pkg, Comp",
            "ComputerVision||ComputerVisionF.ComputerVisionF|",
            "Scicards|Formatted|ScicardsF.ScicardsF|Pkg, Part, Comp",
            "Scicards|Standard|ScicardsF.ScicardsF|Pkg, Part, Comp",
            "Unknown||UnknownF.UnknownF|",
            "KiCad||KiCadF.KiCadF|Pkg, Lib, Comp",
            "Tango|Period|TangoF.TangoF|Pkg, Part, Comp",
            "Tango|Comma|TangoF.TangoF|Pkg, Part, Comp",
            "Tango|Hyphen|TangoF.TangoF|Pkg, Part, Comp",
            "GenericPCB||GenericPCBF.GenericPCBF|!Part, Pkg, Val, Comp"}
        For Each r In T
            Yield r.Split("|"c)
        Next
    End Function

    <Theory, MemberData(NameOf(Rows))>
    Public Sub RoundTrip(Fmt As String, SubF As String, TypeName As String, PKey As String)
        Dim asmName = TypeName.Split("."c)(0)
        Dim Ty = Assembly.Load(asmName).GetType(TypeName)
        Dim WTF As New WTFunctions.Functions
        Dim W = NewDBA() : Seed(W) : W.SubOutFileFormat = SubF
        Dim DSO = Environment.GetEnvironmentVariable("FA_DSO") <> "0"
        W.DSO = DSO
        If PKey.StartsWith("!") Then PKey = PKey.Substring(1) : W.SortParts(PKey, False)
        If Not DSO Then W.Nets1 = W.Nets : GoTo Sorted
        If PKey <> "" Then W.SortParts(PKey, False)
        If Fmt = "RealPCB" Then
            ReDim W.Nets1(UBound(W.Nets))
            W.SortNets("Net", W.Nets) : W.SortedNets.CopyTo(W.Nets1, 0) : W.SortNets("Comp, Pin", W.Nets)
        ElseIf Fmt = "KiCad" Then
            W.SortNets("Comp, Pin", W.Nets)
        Else
            W.SortNets("Net, Comp, Pin", W.Nets)
        End If
Sorted:
        Dim m = Activator.CreateInstance(Ty) : m.SetDB(W) : m.SetWTF(WTF)
        Dim f = IO.Path.Combine(IO.Path.GetTempPath(), "fa_" & Fmt & SubF & ".net")
        Dim fp = IO.Path.Combine(IO.Path.GetTempPath(), "fa_" & Fmt & SubF & ".prt")
        Dim se As String = "", le As String = ""
        CallIt(m, "SaveWireList", f, se)
        CallIt(m, "SavePartsList", fp, se)
        Dim R = NewDBA() : R.DSO = DSO
        Dim m2 = Activator.CreateInstance(Ty) : m2.SetDB(R) : m2.SetWTF(WTF)
        Dim dt = CStr(CallIt(m2, "GetFileType", f, le)) & "|" & R.PunctuationErr
        CallIt(m2, "LoadWireList", f, le)
        If IO.File.Exists(fp) Then CallIt(m2, "LoadPartList", fp, le)
        Dim a = Dump(W), b = Dump(R)
        IO.File.WriteAllText("/tmp/fa/" & Fmt & SubF & ".txt", "DETECT=" & dt & " SUBIN=" & R.SubInFileFormat & vbLf & "--W" & vbLf & a & vbLf & "--R" & vbLf & b & vbLf & "--SAVEERR" & vbLf & se & vbLf & "--LOADERR" & vbLf & le)
        Dim sm As String = Fmt & "/" & SubF & " det=" & dt & " nets=" & (NetsOf(W) = NetsOf(R)) & " parts:"
        For k = 0 To 4 : sm &= " " & (FieldOf(W, k) = FieldOf(R, k)) : Next
        IO.File.AppendAllText("/tmp/fa/summary.txt", sm & vbLf)
        Assert.True(dt.StartsWith("|") = False And dt.EndsWith("|"), "detect")
        Assert.Equal(a, b)
    End Sub
End Class

Imports System.IO
Imports WireListTranslator

''' <summary>
''' Drives the program as its menus do, with no window shown: the shared state Main_Load sets up,
''' sample parts and nets, Generate / Save (Cases.CaseRegenOutNet, with the demo cut in force) and
''' Open (Main.OpenWireList through Cases.CaseOpenWireList).
''' </summary>
Public Module ProgramHarness
    Private Started As Boolean = False
    Public WorkDir As String

    ''' <summary>The program's start-up state: the main window loaded as the splash shows it.</summary>
    Public Sub Start()
        If Started Then Exit Sub
        Started = True
        WorkDir = Path.Combine(Path.GetTempPath(), "wlt-tests-" & Process.GetCurrentProcess().Id)
        Directory.CreateDirectory(WorkDir)
        Directory.SetCurrentDirectory(WorkDir)
        Cases._Main.Show()
        Application.DoEvents()
    End Sub

    ''' <summary>No xref edits wait to be saved, so no test is asked about them.</summary>
    Public Sub Saved()
        DBF.InXrefChanged = False
        DBF.OutXrefChanged = False
    End Sub

    ''' <summary>Four parts and three nets, loaded as a reader loads them.</summary>
    Public Sub LoadSample()
        Start()
        Saved()
        Cases._Main.ClearAll()
        Dim DBA = Vars.DBA
        ' As Open does: no board outline or positions from an earlier file.
        DBA.ClearBoardDatum()
        ReDim DBA.CompPosition(0)
        ReDim DBA.NotFound(0)
        Dim e As String = ""
        DBA.AddComponent("C1", False, "CAP", False, "C0805", False, "", False, "100N", 1, "", True, e)
        DBA.AddComponent("R1", False, "RES", False, "R0603", False, "", False, "10K", 2, "", True, e)
        DBA.AddComponent("R2", False, "RES", False, "R0603", False, "", False, "4K7", 3, "", True, e)
        DBA.AddComponent("U1", False, "LM358", False, "SO8", False, "", False, "LM358", 4, "", True, e)
        Dim Nodes() As String = {"GND C1.2", "GND R2.2", "GND U1.4", "N1 R1.2", "N1 R2.1", "N1 U1.3", "VCC C1.1", "VCC R1.1", "VCC U1.8"}
        For Each n As String In Nodes
            Dim p() As String = n.Split(" "c, "."c)
            DBA.AddNet(p(0), p(1), p(2), 5, 5, n, n, True, e)
        Next
        Cases._Main.OpenEnd()
        ' The user's Out Xref rows: each part keeps its own part, package and library.
        ReDim DBA.OutXref(0)
        For i As Integer = 0 To UBound(DBA.Parts) - 1
            DBA.Parts(i).XRefID = DBA.Parts(i).Component
            Dim u As Integer = UBound(DBA.OutXref)
            With DBA.OutXref(u)
                .CompType = DBA.Parts(i).CompType : .XRefID = DBA.Parts(i).XRefID : .Value = DBA.Parts(i).Value
                .Part = DBA.Parts(i).Part : .Package = DBA.Parts(i).Package : .Library = DBA.Parts(i).Library
                ReDim .AltPin(0) : ReDim .AltPinName(0)
            End With
            ReDim Preserve DBA.OutXref(u + 1)
        Next
        ReDim DBA.OutXref(UBound(DBA.OutXref)).AltPin(0) : ReDim DBA.OutXref(UBound(DBA.OutXref)).AltPinName(0)
    End Sub

    ''' <summary>Generate / Save in GenMode and its sub-format, as the Save menu does.</summary>
    Public Function Save(ByVal Mode As String, ByVal SubOut As String, ByVal Ext As String) As String
        Dim filn As String = Path.Combine(WorkDir, Mode & SubOut & "." & Ext)
        Vars.GenMode = Mode
        Vars.DBA.SubOutFileFormat = SubOut
        Cases.CaseRegenOutNet(filn, "")
        Return filn
    End Function

    ''' <summary>The lines the demo cut kept, without its notice.</summary>
    Public Function Kept(ByVal filn As String) As String
        Dim Lines As New List(Of String)(File.ReadAllLines(filn))
        Dim i As Integer = Lines.IndexOf("DEMO VERSION END OF FILE")
        If i >= 2 Then Lines.RemoveRange(i - 2, Lines.Count - i + 2)
        Dim k As String = filn & ".kept"
        File.WriteAllLines(k, Lines)
        Return k
    End Function

    ''' <summary>The sample saved as Dash (the lines the demo cut kept) and opened from that file.</summary>
    Public Function OpenSavedSample() As String
        LoadSample()
        Dim filn As String = Kept(Save("Dash", "", "net"))
        Open("Dash", filn)
        Return filn
    End Function

    ''' <summary>Open in InMode, as the Auto-detect dialog does once the format is chosen.</summary>
    Public Sub Open(ByVal Mode As String, ByVal filn As String)
        Saved()
        Vars.InMode = Mode
        Cases.DTOpen(filn)
    End Sub

    ''' <summary>The formats Detect names for a file, as "Tool.SubFormat".</summary>
    Public Function Detected(ByVal filn As String) As List(Of String)
        Cases.Detect(filn)
        Dim r As New List(Of String)
        For i As Integer = 0 To UBound(Cases.DTList) - 1
            r.Add(Cases.DTList(i).fmat & "." & Cases.DTList(i).subfmat)
        Next
        Return r
    End Function

    ''' <summary>
    ''' The loaded parts as "Comp Part Package Value", with only the fields a format carries
    ''' (Fields holds P, K and V for part, package and value), and nets as "Net Comp.Pin".
    ''' </summary>
    Public Function PartsText(Optional ByVal Fields As String = "PKV") As List(Of String)
        Dim r As New List(Of String)
        For i As Integer = 0 To UBound(Vars.DBA.Parts) - 1
            With Vars.DBA.Parts(i)
                r.Add(.Component & " " & If(Fields.Contains("P"), .Part, "") & " " & If(Fields.Contains("K"), .Package, "") & " " & If(Fields.Contains("V"), .Value, ""))
            End With
        Next
        Return r
    End Function

    Public Function NetsText() As List(Of String)
        Dim r As New List(Of String)
        For i As Integer = 0 To UBound(Vars.DBA.Nets) - 1
            With Vars.DBA.Nets(i)
                If .Component <> "" Then r.Add(.Net & " " & .Component & "." & Vars.DBA.GetPin(i, Vars.DBA.Nets))
            End With
        Next
        Return r
    End Function
End Module

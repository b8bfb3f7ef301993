Imports Xunit
Imports System.IO
Imports System.Reflection
Imports WireListTranslator

Public Class JobsProjectXrefTests
    <Fact>
    Public Sub Probe_Project()
        ProgramHarness.LoadSample()
        Dim kept = ProgramHarness.Kept(ProgramHarness.Save("Dash", "", "net"))
        File.Copy(kept, "/tmp/pxw/sample.net", True)
        ProgramHarness.Open("Dash", kept)
        Console.WriteLine("IWLP=" & DBF.InputWireListPath & " parts=" & String.Join(";", ProgramHarness.PartsText()))
        Vars.DBA.Parts(0).Part = "XYZ"
        Dim prj = Path.Combine(ProgramHarness.WorkDir, "p.prj")
        DBF.SaveProject(prj)
        Console.WriteLine(File.ReadAllText(prj))
        Cases._Main.ClearAll()
        DBF.LoadProject(prj)
        Console.WriteLine("after load parts=" & String.Join(";", ProgramHarness.PartsText()) & " nets=" & String.Join(";", ProgramHarness.NetsText()))
        Console.WriteLine("recent=" & Vars.Projects(0).Name & "|" & Vars.Projects(0).Path)
    End Sub
End Class

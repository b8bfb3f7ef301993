Imports Xunit
Imports System.IO
Imports WireListTranslator

Public Class ProgramTests
    <Fact>
    Public Sub Generate_ThenOpen_TakesBackTheKeptPartsAndNets()
        ProgramHarness.LoadSample()
        Dim Parts = ProgramHarness.PartsText("K")
        Dim Nets = ProgramHarness.NetsText()
        Dim filn = ProgramHarness.Save("Dash", "", "net")
        Assert.Contains("DEMO VERSION END OF FILE", File.ReadAllText(filn))
        Dim kept = ProgramHarness.Kept(filn)
        Assert.Contains("Dash.", String.Join(";", ProgramHarness.Detected(kept)))
        ProgramHarness.Open("Dash", kept)
        Assert.NotEmpty(ProgramHarness.NetsText())
        Assert.Subset(New HashSet(Of String)(Nets), New HashSet(Of String)(ProgramHarness.NetsText()))
        Assert.Subset(New HashSet(Of String)(Parts), New HashSet(Of String)(ProgramHarness.PartsText("K")))
    End Sub
End Class

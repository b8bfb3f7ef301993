Imports Xunit
Imports System.IO
Imports System.Reflection
Imports WireListTranslator

Public Class JobsMainTests
    Private Shared Function Run(ByVal name As String, ParamArray args() As Object) As Object
        Return GetType(Main).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(Cases._Main, args)
    End Function

    <Fact>
    Public Sub SettingsAndMenuOptions_SurviveARestart()
        ProgramHarness.Start()
        Vars.GenMode = "Accel" : Vars.SortTop = 123 : Cases.OpOutputAccel = False
        Cases._Main.SaveIni()
        Vars.GenMode = "" : Vars.SortTop = 0 : Cases.OpOutputAccel = True
        Run("LoadIni")
        Assert.Equal("Accel", Vars.GenMode)
        Assert.Equal(123, Vars.SortTop)
        Assert.False(Cases.OpOutputAccel)
        Cases.OpOutputAccel = True
        Cases._Main.SaveIni()
    End Sub

    <Fact>
    Public Sub EditedDefaults_AreWrittenAndReadBack()
        ProgramHarness.Start()
        Dim fmt As String = Vars.DBA.DefValues(0).Format
        Vars.DBA.DefValues(0).Package = "EDITED"
        Cases._Main.SaveDefaults()
        Vars.DBA.DefValues(0).Package = ""
        Cases.LoadDefaults()
        Assert.Equal("EDITED", Vars.DBA.GetDefault(fmt, "Pkg"))
        File.Delete(Vars.BasePath & "Config\Defaults.dat")
        Cases.LoadDefaults()
        Assert.NotEqual("EDITED", Vars.DBA.GetDefault(fmt, "Pkg"))
    End Sub

    <Fact>
    Public Sub CheckShorts_ListsEachPinThatStandsInTwoNets()
        ProgramHarness.LoadSample()
        Dim e As String = ""
        Vars.DBA.AddNet("N1", "C1", "1", 9, 9, "", "", True, e)
        Dim st As String = Run("DoDoCheckForShorts", False)
        Assert.Contains("SC Short circuit", st)
        Assert.Contains("C1 - 1 - VCC", st)
        Assert.Contains("C1 - 1 - N1", st)
        Assert.DoesNotContain("R1 - 1", st)
    End Sub

    <Fact>
    Public Sub LineNumbers_AddedThenRemoved_GiveBackTheText()
        ProgramHarness.LoadSample()
        Dim filn As String = Path.Combine(ProgramHarness.WorkDir, "lines.txt")
        File.WriteAllLines(filn, {"NET A", "R1 1"})
        Run("LoadInNetTxt", filn, False)
        Cases._Main.AddLineNumbers()
        Assert.StartsWith("1" & vbTab & "NET A", Cases._Main.InNet.Text)
        Cases._Main.RemoveLineNumbers()
        Assert.Equal({"NET A", "R1 1"}, Cases._Main.InNet.Lines)
    End Sub
End Class

Public Class JobsMainDisplayTests
    <Fact>
    Public Sub ErrorDisplay_SwitchesBetweenDetailsAndCodes()
        ProgramHarness.LoadSample()
        Dim kept As String = ProgramHarness.Kept(ProgramHarness.Save("Dash", "", "net"))
        ProgramHarness.Open("Dash", kept)
        Dim Txt = Function() CType(GetType(LongMessage.MsgMain).GetProperty("MsgTxt", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Cases._LM), RichTextBox).Text
        Cases._Main.GotoLineNumber.Text = "DETAIL"
        Assert.Contains("FBM File brackets mismatched", Txt())
        Cases._Main.GotoLineNumber.Text = "CODE"
        Assert.Contains("WL - Line 0 FBM", Txt())
        Assert.DoesNotContain("File brackets mismatched", Txt())
        Cases._Main.GotoLineNumber.Text = "DETAIL"
        Cases._LM.Hide()
    End Sub

    <Fact>
    Public Sub OptionToggle_FlipsTheSettingAndItsMenuCheck()
        ProgramHarness.Start()
        Dim Was As Boolean = Vars.DBA.DDEN
        GetType(Main).GetMethod("DoEmptyNets_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Cases._Main, {Nothing, EventArgs.Empty})
        Assert.Equal(Not Was, Vars.DBA.DDEN)
        Assert.Equal(Vars.DBA.DDEN, Cases._Main.DoEmptyNets.Checked)
        Vars.DBA.DDEN = Was
        Cases._Main.UpdateOptions()
    End Sub
End Class

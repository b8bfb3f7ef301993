Imports Xunit
Imports System.IO
Imports System.Reflection
Imports WireListTranslator

Public Class JobsScriptCsvConfigTests
    Private Shared Function Ctl(f As Form, name As String) As Control
        Return f.Controls.Find(name, True)(0)
    End Function

    ''' <summary>Answers the next file dialog of d with filn, as a user types a name and presses Open/Save.</summary>
    Private Shared Sub Answer(d As FileDialog, filn As String)
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               Dim fm As Form = GetType(FileDialog).GetField("form", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(d)
                               If fm Is Nothing OrElse Not fm.Visible Then Exit Sub
                               t.Stop()
                               CType(GetType(FileDialog).GetField("fileNameComboBox", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(d), ComboBox).Text = filn
                               CType(GetType(FileDialog).GetField("openSaveButton", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(d), Button).PerformClick()
                           End Sub
        t.Start()
    End Sub

    <Fact>
    Public Sub Probe_ScriptRead()
        ProgramHarness.LoadSample()
        Dim inp = Path.Combine(ProgramHarness.WorkDir, "in.txt")
        File.WriteAllLines(inp, {"GND,C1,2", "GND,R2,2", "VCC,C1,1"})
        Dim s = Cases._SCR
        s.Show() : Application.DoEvents()
        CType(Ctl(s, "NewBton"), Button).PerformClick()
        Ctl(s, "SCR").Text = String.Join(vbLf, {"OPENREAD(" & inp & ")", "READLINE()", "BEGINNET()", "ARRAY(,)", "NET(1)", "COMPONENT(2)", "PIN(3)", "SAVENODE()", "NEXTNET()", "CLOSEREAD()"})
        Dim m = GetType(Script).GetMethod("ExecuteBton_Click", BindingFlags.NonPublic Or BindingFlags.Instance)
        m.Invoke(s, {Nothing, EventArgs.Empty})
        Console.WriteLine(String.Join(";", ProgramHarness.NetsText()))
    End Sub

    <Fact>
    Public Sub Probe_ScriptWrite()
        ProgramHarness.LoadSample()
        Dim outp = Path.Combine(ProgramHarness.WorkDir, "out" & Now.Ticks & ".net")
        Dim s = Cases._SCR
        s.Show() : Application.DoEvents()
        Ctl(s, "SCR").Text = String.Join(vbLf, {"OPENWRITE(x.net)", "BEGINNET()", "BEGINNODE()", "CLEARLINE(~NET)", "APPEND(~TAB)", "APPEND(~COMPONENT)", "APPEND(.)", "APPEND(~PIN)", "WRITELINE()", "NEXTNODE()", "CLOSEWRITE()"})
        Answer(Cases._Main.FSave, outp)
        Dim m = GetType(Script).GetMethod("ExecuteBton_Click", BindingFlags.NonPublic Or BindingFlags.Instance)
        m.Invoke(s, {Nothing, EventArgs.Empty})
        Console.WriteLine(File.ReadAllText(outp))
        Console.WriteLine(Vars.GenMode & " " & DBF.OutputWireListPath)
    End Sub

    ''' <summary>Runs act once f shows (modal), then hides f if act left it open.</summary>
    Private Shared Sub Modal(f As Form, act As Action)
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               If Not f.Visible Then Exit Sub
                               t.Stop() : act() : If f.Visible Then f.Hide()
                           End Sub
        t.Start()
    End Sub

    <Fact>
    Public Sub Probe_Csv()
        ProgramHarness.LoadSample()
        Dim Parts = ProgramHarness.PartsText("PV") : Dim Nets = ProgramHarness.NetsText()
        Dim c = Cases._CSVInOut
        Vars.GenMode = "CSV"
        Modal(c, Sub()
                     CType(Ctl(c, "DefaultBton"), Button).PerformClick()
                     c.PH(2).SelectedIndex = 3
                     CType(Ctl(c, "ExecuteBton"), Button).PerformClick()
                     Console.WriteLine("after exec vis=" & c.Visible)
                     CType(Ctl(c, "CancelBton"), Button).PerformClick()
                     Console.WriteLine("after cancel vis=" & c.Visible)
                 End Sub)
        Cases._Main.DoDoExportCSVFile()
        Console.WriteLine("export returned " & DBF.OutputWireListPath & " | " & DBF.OutputPartListPath)
        Console.WriteLine(File.ReadAllText(DBF.OutputWireListPath))
        Console.WriteLine(File.ReadAllText(DBF.OutputPartListPath))
        Dim n = ProgramHarness.Kept(DBF.OutputWireListPath)
        c.ADNfiln = n : c.ADPfiln = DBF.OutputPartListPath
        Modal(c, Sub()
                     Console.WriteLine("import shown " & c.Text & " " & Ctl(c, "ExecuteBton").Text)
                     CType(Ctl(c, "ExecuteBton"), Button).PerformClick()
                 End Sub)
        Cases._Main.DoDoImportCSVFile()
        Console.WriteLine("import returned " & Vars.InMode)
        Console.WriteLine(String.Join(";", ProgramHarness.NetsText()))
        Console.WriteLine(String.Join(";", ProgramHarness.PartsText("PV")))
        Console.WriteLine(String.Join(";", Parts))
    End Sub
End Class

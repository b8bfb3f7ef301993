Imports Xunit
Imports System.IO

Public Class StartTests
    ''' <summary>
    ''' The program as the README starts it: a first start on a clean folder opens the main window
    ''' and writes the settings files that the next start reads.
    ''' </summary>
    <Fact>
    Public Sub FirstStart_StaysUpAndWritesItsSettingsFiles()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "wlt-start-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Dim exe As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "WireListTranslator.exe")
        Dim cfg As String = Path.Combine(dir, "C:\Fenraren\X-ACT\WireListTranslator\Config\")
        Using p As Process = Process.Start(New ProcessStartInfo("mono", """" & exe & """") With {.WorkingDirectory = dir, .UseShellExecute = False})
            Dim t As Date = Now.AddSeconds(60)
            Do Until File.Exists(cfg & "TTips.dat") Or p.HasExited Or Now > t
                Threading.Thread.Sleep(200)
            Loop
            Threading.Thread.Sleep(2000)
            Dim Up As Boolean = Not p.HasExited
            If Up Then p.Kill()
            Assert.True(Up)
        End Using
        Assert.Contains("GENMODE=EDWin", File.ReadAllText(cfg & "WireListTranslator.ini"))
        Assert.True(File.Exists(cfg & "Defaults.dat"))
        Directory.Delete(dir, True)
    End Sub
End Class

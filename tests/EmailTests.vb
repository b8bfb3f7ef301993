Imports Xunit
Imports System.IO
Imports System.Reflection
Imports WireListTranslator

''' <summary>Help > Format request: the Email dialog's send through the stand-in mail server (stubs/mail-server.sh).</summary>
Public Class EmailTests
    Const MailDir As String = "/var/lib/smtp-standin/mail"

    Private Shared Sub StartStandIn()
        Dim D As String = AppDomain.CurrentDomain.BaseDirectory
        Do Until File.Exists(Path.Combine(D, "stubs/mail-server.sh"))
            D = Path.GetDirectoryName(D.TrimEnd("/"c))
        Loop
        Dim P = Process.Start("bash", Path.Combine(D, "stubs/mail-server.sh"))
        P.WaitForExit()
        Assert.Equal(0, P.ExitCode)
    End Sub

    ''' <summary>Runs Act on the UI thread once the modal window opened next is up.</summary>
    Private Shared Sub Later(ByVal Act As Action)
        Dim T As New Timer With {.Interval = 300}
        AddHandler T.Tick, Sub()
                               T.Dispose()
                               Act()
                           End Sub
        T.Start()
    End Sub

    ''' <summary>Reads and closes the message box on top.</summary>
    Private Shared Function Answer() As String
        Dim F As Form = Application.OpenForms(Application.OpenForms.Count - 1)
        Answer = CStr(F.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(F))
        F.Close()
    End Function

    ''' <summary>Help > Format request, with Act done in the open dialog before it is cancelled.</summary>
    Private Shared Sub InDialog(ByVal Act As Action)
        Dim Err As Exception = Nothing
        ProgramHarness.Start()
        Later(Sub()
                  Try
                      Act()
                  Catch ex As Exception
                      Err = ex
                  End Try
                  Cases._Email.ECancel.PerformClick()
              End Sub)
        Cases._Main.DoFieFormatRequest.PerformClick()
        If Err IsNot Nothing Then Throw Err
    End Sub

    <Fact>
    Public Sub Send_ArrivesWithSubjectBodyAndAttachment()
        StartStandIn()
        Dim Att As String = Path.Combine(Path.GetTempPath(), "request.net")
        File.WriteAllText(Att, "NET GND C1.2")
        Dim Before = Directory.GetDirectories(MailDir)
        Dim Said As String = ""
        InDialog(Sub()
                     Dim E = Cases._Email
                     E.EName.Text = "Ann User"
                     E.EAddress.Text = "ann@example.com"
                     E.EMessage.Text = "Please add format X."
                     Later(Sub() SendKeys.SendWait(Att & "{ENTER}"))
                     E.EBrowse.PerformClick()
                     Assert.Contains(Att, E.EAttachments.Text)
                     Later(Sub() Said = Answer())
                     E.ESend.PerformClick()
                 End Sub)
        Assert.Contains("successfully sent", Said)
        Dim Got As String = Directory.GetDirectories(MailDir).Except(Before).Single()
        Assert.Equal("Format Request - WireListTranslator", File.ReadAllText(Path.Combine(Got, "subject.txt")))
        Assert.Equal("Please add format X.", File.ReadAllText(Path.Combine(Got, "body.txt")).Trim())
        Assert.Equal("NET GND C1.2", File.ReadAllText(Path.Combine(Got, "request.net")))
    End Sub

    <Fact>
    Public Sub Send_WithEmptyAddress_IsRefused()
        StartStandIn()
        Dim Before = Directory.GetDirectories(MailDir).Length
        Dim Said As String = ""
        InDialog(Sub()
                     Dim E = Cases._Email
                     E.EName.Text = "Ann User"
                     E.EAddress.Text = ""
                     E.EMessage.Text = "Please add format X."
                     Assert.False(E.ESend.Enabled)
                     Assert.Equal("Email : *", E.Label2.Text)
                     Dim T As New Timer With {.Interval = 2000}
                     AddHandler T.Tick, Sub() Said = Answer()
                     T.Start()
                     E.ESend.PerformClick()
                     T.Dispose()
                 End Sub)
        Assert.Equal("", Said)
        Assert.Equal(Before, Directory.GetDirectories(MailDir).Length)
    End Sub
End Class

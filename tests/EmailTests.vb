Imports Xunit
Imports System.IO
Imports System.Reflection
Imports WireListTranslator

''' <summary>Help > Format request: the Email dialog's send through the stand-in mail server (stubs/mail-server.sh).</summary>
Public Class EmailTests
    ''' <summary>
    ''' Every message received becomes a new subfolder here, holding subject.txt, body.txt and each
    ''' attachment under its own name.
    ''' </summary>
    Const MailDir As String = "/var/lib/smtp-standin/mail"

    ''' <summary>Starts a stand-in of stubs/ (it does nothing when it runs already).</summary>
    Friend Shared Sub StartStandIn(ByVal Script As String)
        ' Climbs from the test output folder up through its parents until a stubs folder holding
        ' the script turns up.
        Dim D As String = AppDomain.CurrentDomain.BaseDirectory
        Do Until File.Exists(Path.Combine(D, "stubs", Script))
            D = Path.GetDirectoryName(D.TrimEnd("/"c))
        Loop
        ' Waits for the script to finish; any non-zero exit fails the calling test.
        Dim P = Process.Start("bash", Path.Combine(D, "stubs", Script))
        P.WaitForExit()
        Assert.Equal(0, P.ExitCode)
    End Sub

    ''' <summary>
    ''' Exceptions thrown inside a timer tick never reach the test method. The first one is kept
    ''' here and rethrown by InDialog.
    ''' </summary>
    Private Shared Failed As Exception

    ''' <summary>Runs Act on the UI thread once the modal window opened next is up.</summary>
    Friend Shared Function Later(ByVal Act As Action) As Timer
        ' The tick is raised by the message loop of whichever modal window is open, so Act runs
        ' inside that window. Disposing the timer first makes it fire only once.
        Dim T As New Timer With {.Interval = 300}
        AddHandler T.Tick, Sub()
                               T.Dispose()
                               Try
                                   Act()
                               Catch ex As Exception
                                   Failed = If(Failed, ex)
                               End Try
                           End Sub
        T.Start()
        Return T
    End Function

    ''' <summary>Reads and closes the message box on top.</summary>
    Private Shared Function Answer() As String
        ' The last open form is taken as the newest one. A form without the msgbox_text field is
        ' left open and gives an empty answer.
        Dim F As Form = Application.OpenForms(Application.OpenForms.Count - 1)
        Dim Text = F.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        If Text Is Nothing Then Return ""
        F.Close()
        Return CStr(Text.GetValue(F))
    End Function

    ''' <summary>Help > Format request, with Act done in the open dialog before it is cancelled.</summary>
    Private Shared Sub InDialog(ByVal Act As Action)
        Failed = Nothing
        Dim Ran As Boolean = False
        ProgramHarness.Start()
        ' The timer has to be started before the click, because PerformClick on the menu item does
        ' not return until the modal dialog closes. The Finally clicks Cancel even when Act
        ' throws, so the dialog always closes.
        Using Later(Sub()
                        Ran = True
                        Try
                            Act()
                        Finally
                            Cases._Email.ECancel.PerformClick()
                        End Try
                    End Sub)
            Cases._Main.DoFieFormatRequest.PerformClick()
        End Using
        ' Forms still owned (the file dialog's) would lay out the disposed dialog when finalized at unload.
        For Each F As Form In Cases._Email.OwnedForms
            F.Owner = Nothing
        Next
        ' Ran still being False means the tick never came while the dialog was open.
        If Failed IsNot Nothing Then Throw Failed
        Assert.True(Ran, "The Format request dialog did not open.")
    End Sub

    <Fact>
    Public Sub Send_ArrivesWithSubjectBodyAndAttachment()
        StartStandIn("mail-server.sh")
        Dim Att As String = Path.Combine(Path.GetTempPath(), "request.net")
        File.WriteAllText(Att, "NET GND C1.2")
        ' A snapshot of the existing folders, so the one new message can be found by set
        ' difference afterwards.
        Dim Before = Directory.GetDirectories(MailDir)
        Dim Said As String = ""
        InDialog(Sub()
                     Dim E = Cases._Email
                     E.EName.Text = "Ann User"
                     E.EAddress.Text = "ann@example.com"
                     E.EMessage.Text = "Please add format X."
                     ' Browse opens a modal file dialog, so a second timer fills its private file
                     ' name box and clicks its private open button through reflection.
                     Later(Sub()
                               Dim Fl = BindingFlags.NonPublic Or BindingFlags.Instance
                               CType(GetType(FileDialog).GetField("fileNameComboBox", Fl).GetValue(E.EFopen), ComboBox).Text = Att
                               CType(GetType(FileDialog).GetField("openSaveButton", Fl).GetValue(E.EFopen), Button).PerformClick()
                           End Sub)
                     E.EBrowse.PerformClick()
                     Assert.Contains(Att, E.EAttachments.Text)
                     ' Reads the text of the message box that Send shows, and closes it.
                     Later(Sub() Said = Answer())
                     E.ESend.PerformClick()
                 End Sub)
        Assert.Contains("successfully sent", Said)
        ' Single fails the test unless exactly one new message folder appeared.
        Dim Got As String = Directory.GetDirectories(MailDir).Except(Before).Single()
        Assert.Equal("Format Request - WireListTranslator", File.ReadAllText(Path.Combine(Got, "subject.txt")))
        Assert.Equal("Please add format X.", File.ReadAllText(Path.Combine(Got, "body.txt")).Trim())
        Assert.Equal("NET GND C1.2", File.ReadAllText(Path.Combine(Got, "request.net")))
    End Sub

    <Fact>
    Public Sub Send_WithEmptyAddress_IsRefused()
        StartStandIn("mail-server.sh")
        Dim Before = Directory.GetDirectories(MailDir).Length
        Dim Said As String = ""
        InDialog(Sub()
                     Dim E = Cases._Email
                     E.EName.Text = "Ann User"
                     E.EAddress.Text = ""
                     E.EMessage.Text = "Please add format X."
                     ' With the address empty, Send stays disabled and the label gains an
                     ' asterisk.
                     Assert.False(E.ESend.Enabled)
                     Assert.Equal("Email : *", E.Label2.Text)
                     ' Said staying empty shows that the click opened no message box. The Using
                     ' disposes the timer so it cannot fire in a later dialog.
                     Using Later(Sub() Said = Answer())
                         E.ESend.PerformClick()
                     End Using
                 End Sub)
        Assert.Equal("", Said)
        ' An unchanged folder count means nothing was delivered.
        Assert.Equal(Before, Directory.GetDirectories(MailDir).Length)
    End Sub
End Class

''' <summary>File > Print through CUPS to the stand-in PDF printer (stubs/printer.sh).</summary>
Public Class PrintTests
    <Fact>
    Public Sub Print_WireList_WritesPdfWithItsLines()
        ' Mono reads the printers when the program starts, so .ci/run starts this stand-in before the tests.
        EmailTests.StartStandIn("printer.sh")
        ProgramHarness.LoadSample()
        Dim M = Cases._Main
        M.SST.SelectedIndex = 2
        Dim Before = Directory.GetFiles("/var/lib/pdf-printer")
        ' Confirms the print dialog through its AcceptButton once it is open.
        Using EmailTests.Later(Sub() Application.OpenForms(Application.OpenForms.Count - 1).AcceptButton.PerformClick())
            M.DoPrint.PerformClick()
        End Using
        Dim Printed As String = ""
        ' Polls up to 100 times, 200 ms apart, for a new PDF. Each one is turned into text with
        ' pdftotext -layout, and runs of spaces are collapsed so that spacing does not matter in
        ' the comparison.
        For i As Integer = 1 To 100
            For Each F In Directory.GetFiles("/var/lib/pdf-printer").Except(Before)
                Dim P = Process.Start(New ProcessStartInfo("pdftotext", "-layout """ & F & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True})
                Printed = System.Text.RegularExpressions.Regex.Replace(P.StandardOutput.ReadToEnd(), " +", " ")
            Next
            If Printed.Contains("Wire List") Then Exit For
            Threading.Thread.Sleep(200)
        Next
        ' Every print line except the last must appear in the PDF text once spaces are collapsed
        ' and trimmed.
        Assert.Equal(M.NL.RowCount + 3, UBound(PDat))
        For i As Integer = 0 To UBound(PDat) - 1
            Assert.Contains(System.Text.RegularExpressions.Regex.Replace(PDat(i), " +", " ").Trim(), Printed)
        Next
        Assert.Contains("Wire List", PDat(0))
    End Sub
End Class

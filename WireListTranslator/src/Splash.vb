''' <summary>
''' Splash form that shows licensing and version details and then opens the main form. Load sets the
''' license mode from IsExe, reads the license data through Lic, fills the labels and starts the
''' Tick timer. Tick then shows the main form and either hides the splash or closes and disposes it.
''' The public functions let other code set Licensed, show the main form and drop the splash,
''' dispose both forms, or clear the main form.
''' </summary>
Public Class Splash
    Public Function SetWLT(ByVal SR As Boolean) As Boolean
        ' No value is returned, so callers always get False.
        Cases._Main.Licensed = SR

    End Function

    Public Function ShowMain() As Boolean
        Cases._Main.Show()
        Me.Close()
        Me.Dispose()
        Return True
    End Function
    Public Function CloseMain() As Boolean
        Cases._LM.Dispose()
        Cases._Main.Dispose()
        Return True
    End Function
    Public Function ClearMain() As Boolean
        Cases._Main.ClearMain()
        Return True
    End Function
    Private Sub Tick_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tick.Tick
        ' Disabling the timer first makes this handler run only once.
        Tick.Enabled = False

        Me.Invalidate()
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        ' Any error while showing the main form jumps to NoShow, so the splash is still hidden or
        ' closed.
        On Error GoTo NoShow
        Cases._Main.Show()
NoShow:
        ' When IsExe is set, the splash is only hidden, so it stays usable for later calls.
        If Cases._Main.IsExe = True Then
            Me.Hide()
        Else
            Me.Close()
            'Fix AllocError
            Me.Dispose()
        End If
    End Sub
    Private Sub Splash_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated

    End Sub

    Private Sub Splash_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Invalidate()
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        ' NoLic is the inverse of IsExe and must be passed to Lic before GetEnableData runs.
        If Cases._Main.IsExe = True Then NoLic = False Else NoLic = True
        Lic.SetNoLic(NoLic)
        Lic.GetEnableData()
        If XACT Then
            Label2.Text = "X-ACT T"
            CopyRight.Text = "Copyright © " & Format(Now, "yyyy")
            Label4.Text = "Lakeside Partner AB"
            PictureBox1.Image = My.Resources.EDWinIcon1
        Else
            Label2.Text = "Bright Harbor - CoilWorks"
            CopyRight.Text = "Copyright © 1976-" & Format(Now, "yyyy")
            Label4.Text = "Northgate Circuits Ltd"
            PictureBox1.Image = My.Resources.LogoXlate
        End If

        SerialNumber.Text = "Serial Number: " & Lic.GetSerialNumber
        Version.Text = "Version: " & Cases._Main.GetVersion()
        Demo = Lic.GetDemo
        ' An empty EnableMode stays empty; otherwise it becomes "DEMO" or "FULL" depending on
        ' Demo.
        If EnableMode <> "" Then
            If Demo = True Then
                EnableMode = "DEMO"
            Else
                EnableMode = "FULL"
            End If
        End If
        DaysRemaining = Lic.GetDaysRemaining
        If NoLic Then
            DemoExpired = False 'Just a marker
            DemoCount.Text = ""
            LicensedTo.Text = ""
        Else
            DemoExpired = Lic.GetDemoExpired
            ' Each "=" becomes a line break, so "a=b" is shown on two lines.
            DemoCount.Text = Lic.GetDemoCount.Replace("=", vbCrLf)
            LicensedTo.Text = Lic.GetLicensedTo
        End If
        ' The timer starts last, so Tick runs only after every label is filled.
        Tick.Enabled = True
    End Sub
End Class

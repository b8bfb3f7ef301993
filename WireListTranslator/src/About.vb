''' <summary>
''' On load, fills the form's labels with the main form's title and version and Lic's serial number,
''' then shows either the demo days remaining or the licensed-to name; OK closes it.
''' </summary>
Public Class About

    Private Sub About_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ProductName.Text = Cases._Main.Text
        Version.Text = "Version: " & Cases._Main.GetVersion()
        SerialNumber.Text = "Serial Number: " & Lic.GetSerialNumber
        If Lic.GetDemo Then
            LicState.Text = "Demo - days remaining: " & Lic.GetDaysRemaining
        Else
            LicState.Text = "Licensed to: " & Lic.GetLicensedTo
        End If
    End Sub

    Private Sub OKBton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKBton.Click
        Me.Close()
    End Sub
End Class

''' <summary>
''' Shows the licence state held in Functions and takes an enable code into Key23, which
''' GetEnableDat reads and judges. SetLoadBton and SetLicMode pick what is offered.
''' </summary>
Public Class License
    Public NoLic As Boolean = False

    Private Sub License_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        If Visible Then ShowState()
    End Sub

    Private Sub ShowState()
        SNLbl.Text = "Serial Number: " & SerialNumber
        HDLbl.Text = "Machine ID: " & HDSN
        If NoLic Then
            ToLbl.Text = ""
            CountLbl.Text = ""
        Else
            ToLbl.Text = LicensedTo
            CountLbl.Text = DemoCount.Replace("=", vbCrLf)
        End If
        ContactLbl.Visible = EnableContact
        CodeLbl.Visible = LoadEnableCode And LicMode
        CodeBox.Visible = CodeLbl.Visible
        EnterBton.Visible = CodeLbl.Visible
        CodeBox.Text = Functions.KeyCode
        LoadBton.Visible = LoadLicFile
    End Sub

    ''' <summary>
    ''' Stores the code as given; GetEnableDat alone decides what it is worth.
    ''' </summary>
    Public Sub EnterCode(ByVal Code As String)
        Functions.KeyCode = Code
        SaveSetting("DalvoLia\AsPacker", "Keys", "Key23", Code)
        GetEnableDat()
        ShowState()
    End Sub

    Private Sub EnterBton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnterBton.Click
        EnterCode(CodeBox.Text)
    End Sub

    Private Sub LoadBton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadBton.Click
        Using D As New OpenFileDialog
            D.Filter = "Licence files (*.lic)|*.lic|All files (*.*)|*.*"
            If D.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            GetLicFile(D.FileName, False)
        End Using
        ShowState()
    End Sub

    Private Sub OKBton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKBton.Click
        Me.Close()
    End Sub
End Class

' Collects a sender name, reply address, message and attached files, and mails them as a format
' request over SMTP. Typing in the name, address or message fields reruns ChkEnable, which enables
' Send only when all three are filled and the address passes EmailAddressCheck. EBrowse_Click adds
' chosen files to EList without duplicates, EClear_Click empties it, and SendMail turns its
' entries into attachments. FormClosing writes the window position, name and address to EMTop,
' EMLeft, EMName and EMAddress, and Load reads them back while resetting EList, the message and
' the attachment text.
Imports System.Text.RegularExpressions
Imports System.Net
Imports System.Net.Mail
Public Class Email
    ''' <summary>
    ''' Holds attachment paths in slots 0 to UBound-1, and the last slot is a spare empty entry, so
    ''' UBound equals the number of files.
    ''' </summary>
    Dim EList() As String

    Private Sub TextBox2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EAddress.TextChanged
        ChkEnable()
    End Sub

    Private Sub EAttachments_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles EAttachments.DragDrop
        Dim x As Integer = 0

    End Sub

    Private Sub EAttachments_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles EAttachments.MouseDown
        ' Moves focus to T, which Load places off-screen.
        T.Select()
    End Sub

    Private Sub Email_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Saves position and field text so the next Load can restore them.
        EMTop = Me.Top
        EMLeft = Me.Left
        EMName = EName.Text
        EMAddress = EAddress.Text
    End Sub

    Private Sub Email_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If XACT Then
            Me.Icon = Splash.Icon
        End If
        Me.Top = EMTop
        Me.Left = EMLeft
        ReDim EList(0)
        EName.Text = EMName
        EAddress.Text = EMAddress
        EMessage.Text = ""
        EAttachments.Text = ""
        ' Parks T off-screen, so it can take focus from the attachment box without being seen.
        T.Left = -1000
        ChkEnable()
    End Sub

    Private Sub EBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EBrowse.Click
        Dim I As Integer
        Dim K As Integer
        Dim Attach() As String
        ReDim Attach(0)
        With EFopen
            .DefaultExt = "net"
            .FileName = "*.net"
            .Filter = "Netlist|*.net|Wirelist|*.wrl|Script|*.scr|All Files|*.*"
            .InitialDirectory = BasePath & "Projects\"
            .Multiselect = True
            .RestoreDirectory = True
            .Title = "Attach File Format"
            Dim U As System.Windows.Forms.DialogResult = .ShowDialog
            If U = System.Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If
            Attach = .FileNames
            For I = 0 To UBound(Attach)
                ' Checks only the filled slots; a file already listed jumps to Skip and is not
                ' added again.
                For K = 0 To UBound(EList) - 1
                    If Attach(I) = EList(K) Then
                        GoTo Skip
                    End If
                Next
                ' Fills the spare slot, then grows the array by one so a spare stays at the end:
                ' with two files (UBound 2) the new path goes into index 2 and UBound becomes 3.
                EList(UBound(EList)) = Attach(I)
                ReDim Preserve EList(UBound(EList) + 1)
Skip:
            Next
            ' Rebuilds the visible list from EList, one path per line.
            EAttachments.Text = ""
            For I = 0 To UBound(EList) - 1
                EAttachments.Text &= EList(I) & vbCrLf
            Next
        End With
    End Sub

    Private Sub ESend_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ESend.Click
        SendMail()
    End Sub
    Public Sub SendMail()
        Dim C As Integer
        Dim A() As Attachment
        Dim I As Long = 64
        Dim AttachList As New ArrayList
        Dim Title As String = ""
        Dim Message As String = ""
        Dim M As New MailMessage
        ' Any failure from here on jumps to SendError, which swaps in the failure message and
        ' falls through to NormalEnd, so attachments, message and client are still disposed and
        ' the cursor is restored.
        On Error GoTo SendError
        M.Subject = "Format Request - WireListTranslator"
        M.To.Clear()
        M.To.Add("formats@vendor.example")
        M.From = New System.Net.Mail.MailAddress("noreply@vendor.example")
        M.ReplyToList.Add(New System.Net.Mail.MailAddress(EAddress.Text, EName.Text))
        M.Body = EMessage.Text
        Message = "Your email was successfully sent to Example Software."
        ' Sizes A to the file count; with no files UBound(EList) is 0, A becomes an empty array
        ' and the loops below do nothing.
        ReDim A(UBound(EList) - 1)
        Dim J As Integer
        For J = 0 To UBound(EList) - 1
            A(J) = New Attachment(EList(J))
        Next
        If (UBound(EList) > 0) Then
            For C = 0 To UBound(A)
                M.Attachments.Add(A(C))
            Next
        End If
        Dim Client As New SmtpClient("smtp.1and1.com")
        Client.EnableSsl = True
        Client.Credentials = New System.Net.NetworkCredential("formats@vendor.example", "YOUR_SMTP_PASSWORD")
        Client.Port = 587
        Me.Cursor = Cursors.WaitCursor
        Client.Send(M)
        GoTo NormalEnd
SendError:
        Message = "There was a problem in sending your email. Try again later."
NormalEnd:
        If (UBound(EList) > 0) Then
            For J = 0 To UBound(EList) - 1
                If A(J) IsNot Nothing Then
                    A(J).Dispose()
                End If
            Next
        End If
        M.Dispose()
        If Client IsNot Nothing Then
            Client.Dispose()
        End If
        Me.Cursor = Cursors.Default
        MsgBox(Message, I, Title)

    End Sub
    Private Sub EClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EClear.Click
        ' Returns EList to the single spare slot that Load also sets up.
        ReDim EList(0)
        EList(0) = ""
        EAttachments.Text = ""
    End Sub

    ''' <summary>
    ''' Marks each empty field's label with an asterisk and enables Send only when name, address and
    ''' message are non-empty and the address passes EmailAddressCheck.
    ''' </summary>
    Private Sub ChkEnable()
        Dim E As Boolean = True
        If EName.Text = "" Then
            E = False
            Label1.Text = "Name : *"
        Else
            Label1.Text = "Name :"
        End If
        If EAddress.Text = "" Then
            E = False
            Label2.Text = "Email : *"
        Else
            Label2.Text = "Email :"
        End If
        If EMessage.Text = "" Then
            E = False
            Label3.Text = "Message : *"
        Else
            Label3.Text = "Message :"
        End If
        If EmailAddressCheck(EAddress.Text) = False Then
            E = False
        End If
        ESend.Enabled = E
    End Sub


    Private Sub EName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EName.TextChanged
        ChkEnable()
    End Sub
    Private Sub EMessage_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles EMessage.TextChanged
        ChkEnable()
    End Sub
    Public Function EmailAddressCheck(ByVal emailAddress As String) As Boolean
        Dim pattern As String = "^[a-zA-Z][\w\.-]*[a-zA-Z0-9]@[a-zA-Z0-9][\w\.-]*[a-zA-Z0-9]\.[a-zA-Z][a-zA-Z\.]*[a-zA-Z]$"
        Dim emailAddressMatch As Match = Regex.Match(emailAddress, pattern)
        Dim returnValue As Boolean = False
        If emailAddressMatch.Success Then
            returnValue = True
        End If
        EmailAddressCheck = returnValue
    End Function

    Private Sub ECancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ECancel.Click
        Me.Close()
    End Sub

    Private Sub EAttachments_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles EAttachments.TextChanged

    End Sub
End Class

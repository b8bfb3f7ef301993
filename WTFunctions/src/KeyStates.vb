''' <summary>
''' Keeps which keys are held, from the key messages of the program's own message loop, so that
''' GetKeyState answers without a Windows DLL.
''' </summary>
Public Class KeyStates
    Implements IMessageFilter

    Private Const WM_KEYDOWN As Integer = &H100
    Private Const WM_KEYUP As Integer = &H101
    Private Const WM_SYSKEYDOWN As Integer = &H104
    Private Const WM_SYSKEYUP As Integer = &H105
    Private Const WM_ACTIVATE As Integer = &H6
    Private Shared Filter As KeyStates
    Private Shared ReadOnly Down As New HashSet(Of Integer)

    Public Shared Sub Start()
        If Filter IsNot Nothing Then Exit Sub
        Filter = New KeyStates
        Application.AddMessageFilter(Filter)
    End Sub

    Public Shared Function IsDown(ByVal Key As Integer) As Boolean
        If Key = Keys.ShiftKey Then Return (Control.ModifierKeys And Keys.Shift) = Keys.Shift
        SyncLock Down
            Return Down.Contains(Key)
        End SyncLock
    End Function

    Public Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
        Dim Key As Integer = CInt(m.WParam.ToInt64 And &HFFFF)
        SyncLock Down
            Select Case m.Msg
                Case WM_KEYDOWN, WM_SYSKEYDOWN : Down.Add(Key)
                Case WM_KEYUP, WM_SYSKEYUP : Down.Remove(Key)
                ' A key released in another window (a closing dialog) is never seen to go up.
                Case WM_ACTIVATE : Down.Clear()
            End Select
        End SyncLock
        Return False
    End Function
End Class

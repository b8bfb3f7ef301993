Imports Xunit
Imports WTFunctions

Public Class WTFunctionsTests
    <Fact>
    Public Sub TabState_FollowsTheKeyMessagesOfTheMessageLoop()
        Dim WTF As New Functions
        Dim Filter As New KeyStates
        Assert.False(WTF.GetTabState())
        Filter.PreFilterMessage(Message.Create(IntPtr.Zero, &H100, New IntPtr(Keys.Tab), IntPtr.Zero))
        Assert.True(WTF.GetTabState())
        Assert.False(WTF.GetCRState())
        Filter.PreFilterMessage(Message.Create(IntPtr.Zero, &H101, New IntPtr(Keys.Tab), IntPtr.Zero))
        Assert.False(WTF.GetTabState())
        ' Return pressed in a dialog that closes before the key comes up: the next window's
        ' activation forgets it.
        Filter.PreFilterMessage(Message.Create(IntPtr.Zero, &H100, New IntPtr(Keys.Return), IntPtr.Zero))
        Assert.True(WTF.GetCRState())
        Filter.PreFilterMessage(Message.Create(IntPtr.Zero, &H6, New IntPtr(1), IntPtr.Zero))
        Assert.False(WTF.GetCRState())
    End Sub
End Class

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
    End Sub
End Class

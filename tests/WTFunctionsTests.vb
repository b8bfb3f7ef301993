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

    ''' <summary>A read at the end of the file, untrimmed with tabs converted, gives Nothing as the reader does.</summary>
    <Fact>
    Public Sub ReadLine_AtTheEnd_UntrimmedWithTabsConverted_GivesNothing()
        Dim WTF As New Functions, ln = 0
        Using r As New IO.StreamReader(New IO.MemoryStream(Text.Encoding.ASCII.GetBytes("A" & vbTab & "B")))
            Assert.Equal("A B", WTF.ReadLine(r, ln, False, True))
            Assert.Null(WTF.ReadLine(r, ln, False, True))
        End Using
    End Sub
End Class

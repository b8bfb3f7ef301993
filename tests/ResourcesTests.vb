Imports Xunit

Public Class ResourcesTests

    <Fact>
    Public Sub MsgMain_LoadsImageListAndMenuImages()
        Using F As New LongMessage.MsgMain
            Dim IL1 = CType(GetType(LongMessage.MsgMain).GetProperty("IL1", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(F), ImageList)
            Assert.Equal(3, IL1.Images.Count)
            Assert.Equal(New Size(16, 16), IL1.Images("ErrorsActive").Size)
            Assert.NotNull(IL1.Images("Sumation"))
        End Using
    End Sub
End Class

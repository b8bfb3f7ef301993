Imports Xunit

Public Class ResourcesTests

    ''' <summary>
    ''' Each row names a form type, one image key its IL1 list must hold at 16x16, and how many
    ''' images that list holds.
    ''' </summary>
    <Theory>
    <InlineData(GetType(LongMessage.MsgMain), "Sumation", 3)>
    <InlineData(GetType(WireListTranslator.Compare), "Blank", 2)>
    Public Sub Form_LoadsItsImageList(FormType As Type, LastKey As String, Count As Integer)
        Using F = CType(Activator.CreateInstance(FormType), Form)
            ' IL1 is not public, so it is read by reflection as a non-public instance property.
            Dim IL1 = CType(FormType.GetProperty("IL1", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(F), ImageList)
            Assert.Equal(Count, IL1.Images.Count)
            Assert.Equal(New Size(16, 16), IL1.Images(LastKey).Size)
        End Using
    End Sub

    <Fact>
    Public Sub MyResources_EveryBitmapLoads()
        Dim R = GetType(WireListTranslator.Compare).Assembly.GetType("WireListTranslator.My.Resources.Resources")
        ' The generated resources class exposes its bitmaps as non-public static properties, and
        ' any that return Nothing are collected by name, so a failure lists exactly which bitmaps
        ' failed to load.
        Dim Missing = From P In R.GetProperties(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static)
                      Where P.PropertyType Is GetType(Bitmap) AndAlso P.GetValue(Nothing) Is Nothing Select P.Name
        Assert.Empty(Missing)
    End Sub
End Class

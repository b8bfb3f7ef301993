Imports Xunit

Public Class LicTests
    Shared ReadOnly Home As String = Scratch()

    ' GetSetting/SaveSetting live in Mono's registry under the HOME read at start-up; point its
    ' store at an empty folder so every run is a fresh install.
    Private Shared Function Scratch() As String
        Dim H As String = IO.Path.Combine(IO.Path.GetTempPath(), "LicTests" & Guid.NewGuid().ToString("N"))
        Dim KH As Type = GetType(Microsoft.Win32.Registry).Assembly.GetType("Microsoft.Win32.KeyHandler")
        Dim F As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static
        KH?.GetField("user_store", F).SetValue(Nothing, H)
        For Each N In {"key_to_handler", "dir_to_handler"}
            CType(KH?.GetField(N, F).GetValue(Nothing), Hashtable)?.Clear()
        Next
        Return H
    End Function

    <Fact>
    Public Sub FreshInstallIsDemoAndWrongEnableCodeKeepsIt()
        Dim L As New Lic.LicFunctions
        L.GetEnableData()
        Assert.True(L.GetDemo)
        Assert.False(L.GetDemoExpired)
        Assert.Equal("30", L.GetDaysRemaining)
        Using F As New Lic.License
            F.EnterCode("WRONG-ENABLE-CODE")
        End Using
        L.GetEnableData()
        Assert.True(L.GetDemo)
        Assert.Equal("DEMO", L.GetLicType)
    End Sub
End Class

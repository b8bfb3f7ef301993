Imports Xunit
Imports DBArrays

Public Class DBArraysTests

    Private Function NewDBA() As DBArrays.DBArrays
        Dim DBA As New DBArrays.DBArrays
        ReDim DBA.Parts(0)
        ReDim DBA.Nets(0)
        ReDim DBA.NotFound(0)
        ReDim DBA.ShortErrors(0)
        ReDim DBA.NetLog(0)
        Return DBA
    End Function

    <Fact>
    Public Sub AddToET_LogsCodeLineAndSeverityMark()
        Dim DBA = NewDBA()
        Dim Errors As String = ""
        DBA.AddToET("CNM", 12, True, "N", "R1.2", "", Errors, "E")
        DBA.AddToET("SNN", 3, False, "N", "", "", Errors, "I")
        Assert.Contains("WL - Line 12: CNM Component name missing", Errors)
        Assert.Contains("PL * Line 3: SNN Single node net", Errors)
        Assert.Equal(2, UBound(DBA.ShortErrors))
        Assert.Equal("WL - Line 12 CNM", DBA.ShortErrors(0).er)
        Assert.Equal("Part name missing, default used", DBA.GetErrorCode(" PRTNMDU"))
    End Sub
End Class

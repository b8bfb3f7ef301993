Imports Xunit
Imports DBArrays

''' <summary>
''' Each test builds its own instance through NewDBA, so logged errors and nets never carry over
''' from one test to the next.
''' </summary>
Public Class DBArraysTests

    ''' <summary>
    ''' Every list starts with one slot. Appends then put the first entry at index 0 and keep a
    ''' spare slot at the end, so three logged errors give a UBound of 3.
    ''' </summary>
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
        DBA.AddToET("IFF", 0, True, "F", "", "", Errors)
        ' The prefix follows the third argument: True gives "WL" and False gives "PL". The mark
        ' after it follows the severity: "E" gives "-", "I" gives "*", and an omitted severity
        ' gives "!".
        Assert.Contains("WL - Line 12: CNM Component name missing", Errors)
        Assert.Contains("PL * Line 3: SNN Single node net", Errors)
        Assert.Contains("WL ! Line 0: IFF", Errors)
        Assert.Equal(3, UBound(DBA.ShortErrors))
        Assert.Equal("WL - Line 12 CNM", DBA.ShortErrors(0).er)
        ' The code is looked up with its leading space. An unknown code returns an empty string
        ' rather than failing.
        Assert.Equal("Part name missing, default used", DBA.GetErrorCode(" PRTNMDU"))
        Assert.Equal("", DBA.GetErrorCode("XYZ"))
    End Sub

    <Fact>
    Public Sub LoadEndAndSaveEnd_HeadOnlyTheSectionsWithErrors()
        Dim DBA = NewDBA()
        Dim H As String = "", HE As String = "", P As String = "", PE As String = "x", N As String = "", NE As String = ""
        Dim E As String = "", EE As String = "", WLF As String = "", filn As String = "/tmp/a/board.net"
        ' A section heading is filled only when that section failed or already has errors. So H
        ' stays empty, P gets one from PE = "x", and N gets one from nok = False. WLF keeps only
        ' the file name from the path.
        DBA.LoadEnd(True, H, HE, True, P, PE, True, "", "", False, N, NE, True, E, EE, 1, "()", 0, "", WLF, filn, True)
        Assert.Equal("", H)
        Assert.NotEqual("", P)
        Assert.NotEqual("", N)
        Assert.Contains("FBM", EE)
        Assert.Equal("board.net", WLF)
        Dim P2 As String = "", N2 As String = "", PLF As String = ""
        ' Saving follows the same rule: no part errors leaves P2 empty, while NetErrors "y" fills
        ' N2.
        DBA.SaveEnd(True, P2, "", True, "", "", True, N2, "y", PLF, filn, False)
        Assert.Equal("", P2)
        Assert.NotEqual("", N2)
        Assert.Equal("board.net", PLF)
    End Sub

    <Fact>
    Public Sub EmptyNetsAndMissingNodes_AreToldApart()
        Dim DBA = NewDBA()
        Dim e As String = ""
        ' Nets starts with one slot, so the empty net lands at index 0 and GND at index 1. The
        ' AltPin set afterwards wins over the pin given to AddNet, and is split at ':' into pin
        ' "A2" and attribute "IN".
        DBA.AddEmptyNet("SPARE", 1, "", e)
        DBA.AddNet("GND", "R1", "2:P", 2, 2, "", "", True, e)
        DBA.Nets(1).AltPin = "A2:IN"
        Assert.True(DBA.IsEmptyNet("", "", 0, DBA.Nets))
        Assert.False(DBA.IsEmptyNet("R1", "2", 1, DBA.Nets))
        Assert.Equal("IN", DBA.GetPinAttribute(1, DBA.Nets))
        Assert.Equal("A2", DBA.GetPin(1, DBA.Nets))
        Dim tl As String = "."
        Dim errs As String = ""
        ' On the empty net, CheckCP logs nothing and leaves tl untouched. With a component but no
        ' pin, it reports PINNM only.
        DBA.CheckCP("", "", 0, 7, tl, errs, DBA.Nets)
        Assert.Equal("", errs)
        Assert.Equal(".", tl)
        DBA.CheckCP("R1", "", 1, 7, tl, errs, DBA.Nets)
        Assert.Contains("PINNM", errs)
        Assert.DoesNotContain("CNM", errs)
    End Sub

    <Fact>
    Public Sub SortXRefs_OrdersByTheNamedColumns()
        Dim DBA = NewDBA()
        ' Four slots with three filled. The sort is by Xref then Type, so the two "A" rows come
        ' before "B", and "C" comes before "U".
        ReDim DBA.Xrefs(3)
        DBA.Xrefs(0).xref = "B" : DBA.Xrefs(0).Type = "R"
        DBA.Xrefs(1).xref = "A" : DBA.Xrefs(1).Type = "U"
        DBA.Xrefs(2).xref = "A" : DBA.Xrefs(2).Type = "C"
        DBA.SortXRefs("Xref,Type")
        Assert.Equal(3, UBound(DBA.SortedXRefs))
        Assert.Equal({"A C", "A U", "B R"}, {DBA.SortedXRefs(0).xref & " " & DBA.SortedXRefs(0).Type, DBA.SortedXRefs(1).xref & " " & DBA.SortedXRefs(1).Type, DBA.SortedXRefs(2).xref & " " & DBA.SortedXRefs(2).Type})
    End Sub
End Class

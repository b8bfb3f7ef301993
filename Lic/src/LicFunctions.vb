''' <summary>
''' Exposes the licensing state and the License dialog through one object. Paired Set and Get
''' functions write and read variables declared outside this class, so every instance sees the same
''' values. Loading, saving and checking a license are passed on to the Functions routines and to
''' PutLicFile. Each instance owns one License form, which ShowLic, HideAll, CloseAll, SetNoLic and
''' SetTT all act on. Most setters store their argument unchecked and report True.
''' </summary>
Public Class LicFunctions
    ''' <summary>
    ''' Created along with the instance; every form call below targets this same object.
    ''' </summary>
    Dim LicFrm As New License
    Public Function GetEnableData() As Boolean
        GetEnableDat()
    End Function

    Public Function SetLoadBton(ByVal Styl As String) As Boolean
        ' Sets three load-mode flags by name. "LicFile" and "EnableCode" each turn one flag on and
        ' the other two off. "EnableContact" only turns EnableContact on and leaves the other two
        ' flags as they were. Any other text clears all three.
        Select Case Styl
            Case "LicFile"
                LoadLicFile = True
                LoadEnableCode = False
                EnableContact = False
            Case "EnableCode"
                LoadLicFile = False
                LoadEnableCode = True
                EnableContact = False
            Case "EnableContact"
                EnableContact = True
            Case Else
                LoadLicFile = False
                LoadEnableCode = False
                EnableContact = False
        End Select
    End Function

    Public Function KillFile(ByVal filn As String) As Boolean
        ' Both readers and writers are closed first so the file is not held open when Kill deletes
        ' it. Kill raises an error if no file matches filn.
        CloseOBW()
        CloseOBR()
        Kill(filn)
    End Function
    Public Function CloseAll() As Boolean
        LicFrm.Close()
        Return True
    End Function
    Public Function HideAll() As Boolean
        LicFrm.Hide()
        Return True
    End Function

    Public Function EC(ByVal S As String) As String
        ' EC and DC share ECDC and differ only in the Boolean passed first.
        Return ECDC(True, S)
    End Function

    Public Function DC(ByVal S As String) As String
        Return ECDC(False, S)
    End Function

    Public Function SetNoLic(ByVal NoLic As Boolean) As Boolean
        ' Writes straight to the owned form rather than to a shared variable, so it affects only
        ' this instance's dialog.
        LicFrm.NoLic = NoLic
        Return True
    End Function
    Public Function SetDateInstalled(ByVal V As String) As Boolean
        DateInstalled = V
        Return True
    End Function
    Public Function SetSerialNumber(ByVal V As String) As Boolean
        SerialNumber = V
        Return True
    End Function

    Public Function SetWLTFeature(ByVal V As String) As Boolean
        WireListFeature = V
        Return True
    End Function

    Public Function SetWBEFeature(ByVal V As String) As Boolean
        WireBondExplorerFeature = V
        Return True
    End Function
    Public Function SetPREFeature(ByVal V As String) As Boolean
        PadRingExplorerFeature = V
        Return True
    End Function

    Public Function SetFGUID(ByVal V As String) As Boolean
        FGUID = V
        Return True
    End Function
    Public Function SetHDSN(ByVal V As String) As Boolean
        HDSN = V
        Return True
    End Function
    Public Function SetLicensedTo(ByVal V As String) As Boolean
        LicensedTo = V
        Return True
    End Function
    ''' <summary>
    ''' DemoCount and DaysRemaining are kept as strings, so callers must convert them to do
    ''' arithmetic.
    ''' </summary>
    Public Function SetDemoCount(ByVal V As String) As Boolean
        DemoCount = V
        Return True
    End Function
    Public Function SetDemo(ByVal V As Boolean) As Boolean
        Demo = V
        Return True
    End Function
    Public Function SetDemoExpired(ByVal V As Boolean) As Boolean
        DemoExpired = V
        Return True
    End Function
    Public Function SetDaysRemaining(ByVal V As String) As Boolean
        DaysRemaining = V
        Return True
    End Function

    Public Function SetLicType(ByVal V As String) As Boolean
        LicType = V
        Return True
    End Function

    Public Function SetWLT(ByVal V As Boolean) As Boolean
        WireListActive = V
        Return True
    End Function

    Public Function SetWBE(ByVal V As Boolean) As Boolean
        WireBondExplorerActive = V
        Return True
    End Function

    Public Function SetPRE(ByVal V As Boolean) As Boolean
        PadRingExplorerActive = V
        Return True
    End Function

    Public Function SetTT(ByVal V As Boolean) As Boolean
        ' Unlike the other setters, this returns the value it was given rather than always True.
        LicFrm.TTip.Active = V
        Return V
    End Function


    Public Function SaveLicFile(ByVal filn As String) As Boolean
        PutLicFile(filn)
        Return True
    End Function
    Public Function GetLicFile(ByVal filn As String, ByVal SkipChk As Boolean) As Boolean
        ' The Functions qualifier is required here and in the two similar calls below.
        ' Unqualified, the call would bind to this same method and recurse without end.
        Return Functions.GetLicFile(filn, SkipChk)
    End Function
    Public Function GetLicDat() As Boolean
        Return Functions.GetLicDat()
    End Function
    Public Function GetInstallDate() As String
        Return DateInstalled
    End Function
    ''' <summary>
    ''' RegDate is only read in this class; no function here sets it.
    ''' </summary>
    Public Function GetRegDate() As String
        Return RegDate
    End Function
    Public Function GetLicType() As String
        Return LicType
    End Function

    Public Function GetWLT() As Boolean
        Return WireListActive
    End Function

    Public Function GetWBE() As Boolean
        Return WireBondExplorerActive
    End Function

    Public Function GetPRE() As Boolean
        Return PadRingExplorerActive
    End Function

    Public Function GetWLTFeature() As String
        Return WireListFeature
    End Function

    Public Function GetWBEFeature() As String
        Return WireBondExplorerFeature
    End Function

    Public Function GetPREFeature() As String
        Return PadRingExplorerFeature
    End Function

    Public Function GetFGUID() As String
        Return FGUID
    End Function
    Public Function GetSerialNumber() As String
        Return SerialNumber
    End Function
    Public Function GetHDSN() As String
        Return HDSN
    End Function
    Public Function GetLicensedTo() As String
        Return LicensedTo
    End Function
    Public Function GetDemoCount() As String
        Return DemoCount
    End Function
    Public Function GetDemo() As Boolean
        Return Demo
    End Function
    Public Function GetDemoExpired() As Boolean
        Return DemoExpired
    End Function
    Public Function GetDaysRemaining() As String
        Return DaysRemaining
    End Function
    Public Function SetLicMode(ByVal Mode As Boolean) As Boolean
        LicMode = Mode
    End Function
    Public Function ShowLic() As Boolean
        ' Shows the dialog modally, so the call blocks until the form is closed or hidden.
        LicFrm.ShowDialog()
    End Function
    Public Function CheckLicense() As Boolean
        Return Functions.CheckLicense()
    End Function
    Public Function GetFeature(ByVal F As Integer) As Boolean
        ' Only indexes 0 through 15 reach FeatureList. Any other index, such as -1 or 16, yields
        ' False instead of raising an index error; for F = 3 the result is FeatureList(3).
        If F < 0 Or F > 15 Then Return False
        Return FeatureList(F)
    End Function
End Class

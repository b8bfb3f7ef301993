' Opens wire-list files in many input formats, with one pair of routines per format. Most DoDoOpen
' handlers have the event-handler signature and forward to their DDOpen routine with detected set
' to False and an empty file name; the DDOpen routines can also be called directly with real
' values. Every DDOpen routine follows the same order: DBF.CheckForSave, then _Main.OpenWireList
' with a format key and an extension, then _Main.OpenEnd, UpdateGenMode and the _LM check, and
' these last three run whether or not the open succeeded. Formats differ only in the extra steps:
' a nets check, a part-list load that falls back to extracting components from the wire list,
' clearing the board datum, or a board-vertex step near the end. PartHdr and PartErrors are
' module-level text that the part-list fallback appends to.
#Region "Imports"
Imports System.Xml
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography
Imports Microsoft.Win32
Imports System.Reflection
Imports System.Windows.Forms
Imports VB = Microsoft.VisualBasic
#End Region
Partial Module Cases

#Region " Open import Wire List Files "
#Region "Accel"
    ''' <summary>
    ''' Has the standard event signature, so it can be attached to a menu item or button. It ignores
    ''' sender and e and always delegates with detected = False and an empty name, leaving any
    ''' handling of those two values to OpenWireList.
    ''' </summary>
    Public Sub DoDoOpenAccel(ByVal sender As Object, ByVal e As System.EventArgs)
        DDOpenAccel(False, "")
    End Sub
    ''' <summary>
    ''' Does the work for the Accel key. Other callers can pass their own detected flag and file
    ''' name, which go to OpenWireList unchanged. Only the two string literals below are specific to
    ''' the format.
    ''' </summary>
    Public Sub DDOpenAccel(ByVal Detected As Boolean, ByVal filn As String)
        ' Runs first, before OpenWireList, so the check sees the data as it was before this open.
        ' Moving it after the open would let OpenWireList act before the check.
        DBF.CheckForSave(False)
        ' OpenWireList returns a Boolean. Only True runs the follow-up inside the If; False goes
        ' straight to OpenEnd.
        If _Main.OpenWireList("Accel", "net", Detected, filn) Then
            ' The Boolean that ChkPrtsNets returns is discarded here, and no part list is read for
            ' this format.
            DBF.ChkPrtsNets()
        End If
        ' OpenEnd, UpdateGenMode and the final check are outside the If, so a failed open still
        ' runs all three, in this order.
        _Main.OpenEnd()
        UpdateGenMode()
        ' Always the last step. FocusOK is called only when ErrorTxt returns True, so it comes
        ' after everything above, including any lines appended to PartHdr or PartErrors by the
        ' part-list fallback in other formats.
        If _LM.ErrorTxt() Then _LM.FocusOK()
    End Sub
#End Region
#Region "Algorex"
    Public Sub DoDoOpenAlgorex(ByVal sender As Object, ByVal e As System.EventArgs)
        DDOpenAlgorex(False, "")
    End Sub
    ''' <summary>
    ''' Same steps as DDOpenAccel with the key "Algorex". The nets check result is ignored and there
    ''' is no part-list step.
    ''' </summary>
    Public Sub DDOpenAlgorex(ByVal detected As Boolean, ByVal filn As String)
        DBF.CheckForSave(False)
        If _Main.OpenWireList("Algorex", "net", detected, filn) Then
            DBF.ChkPrtsNets()
        End If
        _Main.OpenEnd()
        UpdateGenMode()
        If _LM.ErrorTxt() Then _LM.FocusOK()
    End Sub
#End Region
#Region "Allegro"
    Public Sub DoDoOpenAllegro(ByVal sender As Object, ByVal e As System.EventArgs)
        DDOpenAllegro(False, "")
    End Sub
    ''' <summary>
    ''' Same plain sequence. The "wrl" extension here is also used by CADint, Eagle, EDWin, EE
    ''' Designer and PADS.
    ''' </summary>
    Public Sub DDOpenAllegro(ByVal detected As Boolean, ByVal filn As String)
        DBF.CheckForSave(False)
        If _Main.OpenWireList("Allegro", "wrl", detected, filn) Then
            DBF.ChkPrtsNets()
        End If
        _Main.OpenEnd()
        UpdateGenMode()
        If _LM.ErrorTxt() Then _LM.FocusOK()
    End Sub
#End Region
#Region "Altium"
    Public Sub DoDoOpenAltium(ByVal sender As Object, ByVal e As System.EventArgs)
        DDOpenAltium(False, "")
    End Sub
    ''' <summary>
    ''' Adds a part-list stage after the nets check, but only for sub-formats other than "Standard".
    ''' The ChkPrtsNets result is still ignored, so a failed nets check does not stop the part-list
    ''' attempt.
    ''' </summary>
    Public Sub DDOpenAltium(ByVal detected As Boolean, ByVal filn As String)
        DBF.CheckForSave(False)
        If _Main.OpenWireList("Altium", "net", detected, filn) Then
            DBF.ChkPrtsNets()
            ' DBA.SubInFileFormat is read only after a successful open. When it equals "Standard"
            ' the routine skips the part list and goes to OpenEnd.
            If DBA.SubInFileFormat <> "Standard" Then
                ' If OpenPartList returns False, the fallback runs: two message lines are appended
                ' and components are extracted from the wire list.
                If Not _Main.OpenPartList Then
                    ' &= appends, so text already in PartHdr from earlier steps is kept. Each line
                    ' ends with vbNewLine so the next append starts on a new line.
                    PartHdr &= "PL - Errors / Warnings in the [PART] section" & vbNewLine
                    ' This is appended before ExtractComponents runs, so the message is in place
                    ' whatever extraction does afterwards.
                    PartErrors &= "PL - Part file not loaded  [PART] - Components extracted fron wire list" & vbNewLine
                    ' Reached only when OpenWireList succeeded, the sub-format is not "Standard"
                    ' and OpenPartList failed.
                    _Main.ExtractComponents()
                End If
            End If
        End If
        _Main.OpenEnd()
        UpdateGenMode()
        If _LM.ErrorTxt() Then _LM.FocusOK()
    End Sub
#End Region
#Region "Applicon"
    Public Sub DoDoOpenApplicon(ByVal sender As Object, ByVal e As System.EventArgs)
        DDOpenApplicon(False, "")
    End Sub
    ''' <summary>
    ''' Plain sequence. The extension is passed as "Net", with a capital N, exactly as written.
    ''' </summary>
    Public Sub DDOpenApplicon(ByVal detected As Boolean, ByVal filn As String)
        DBF.CheckForSave(False)
        If _Main.OpenWireList("Applicon", "Net", detected, filn) Then
            DBF.ChkPrtsNets()
        End If
        _Main.OpenEnd()
        UpdateGenMode()
        If _LM.ErrorTxt() Then _LM.FocusOK()
    End Sub
#End Region
#Region "AutoTRAX"
    Public Sub DoDoOpenAutoTRAX(ByVal sender As Object, ByVal e As System.EventArgs)
        DDOpenAutoTRAX(False, "")
    End Sub
    ''' <summary>
    ''' Plain sequence with the "xml" extension. This is the only format shown that passes "xml".
    ''' </summary>
    Public Sub DDOpenAutoTRAX(ByVal detected As Boolean, ByVal filn As String)
        DBF.CheckForSave(False)
        If _Main.OpenWireList("AutoTRAX", "xml", detected, filn) Then
            DBF.ChkPrtsNets()
        End If
        _Main.OpenEnd()
        UpdateGenMode()
        If _LM.ErrorTxt() Then _LM.FocusOK()
    End Sub
#End Region
#Region "BAE"
    Public Sub DoDoOpenBAE(ByVal sender As Object, ByVal e As System.EventArgs)
        DDOpenBAE(False, "")
    End Sub
    ''' <summary>
    ''' Plain sequence with the "con" extension. No nets-based branching follows the open.
    ''' </summary>
    Public Sub DDOpenBAE(ByVal detected As Boolean, ByVal filn As String)
        DBF.CheckForSave(False)
        If _Main.OpenWireList("BAE", "con", detected, filn) Then
            DBF.ChkPrtsNets()
        End If
        _Main.OpenEnd()
        UpdateGenMode()
        If _LM.ErrorTxt() Then _LM.FocusOK()
    End Sub
#End Region
#Region "BoardMaker"
    Public Sub DoDoOpenBoardMaker(ByVal sender As Object, ByVal e As System.EventArgs)
        DDOpenBoardMaker(False, "")
    End Sub
    ''' <summary>
    ''' Plain sequence for the BoardMaker key. The nets check result is not used.
    ''' </summary>
    Public Sub DDOpenBoardMaker(ByVal detected As Boolean, ByVal filn As String)
        DBF.CheckForSave(False)
        If _Main.OpenWireList("BoardMaker", "net", detected, filn) Then
            DBF.ChkPrtsNets()
        End If
        _Main.OpenEnd()
        UpdateGenMode()
        If _LM.ErrorTxt() Then _LM.FocusOK()
    End Sub
#End Region
#Region "BSch"
    Public Sub DoDoOpenBSch(ByVal sender As Object, ByVal e As System.EventArgs)
        DDOpenBSch(False, "")
    End Sub
    ''' <summary>
    ''' Plain sequence for the BSch key. The nets check result is not used.
    ''' </summary>
    Public Sub DDOpenBSch(ByVal detected As Boolean, ByVal filn As String)
        DBF.CheckForSave(False)
        If _Main.OpenWireList("BSch", "net", detected, filn) Then
            DBF.ChkPrtsNets()
        End If
        _Main.OpenEnd()
        UpdateGenMode()
        If _LM.ErrorTxt() Then _LM.FocusOK()
    End Sub
#End Region
#Region "CADint"
    Public Sub DoDoOpenCADint(ByVal sender As Object, ByVal e As System.EventArgs)
        DDOpenCADint(False, "")
    End Sub
    ''' <summary>
    ''' Plain sequence with "wrl". Unlike Eagle, which shares this extension, there is no
    ''' board-vertex step afterwards.
    ''' </summary>
    Public Sub DDOpenCADint(ByVal detected As Boolean, ByVal filn As String)
        DBF.CheckForSave(False)
        If _Main.OpenWireList("CADint", "wrl", detected, filn) Then
            DBF.ChkPrtsNets()
        End If
        _Main.OpenEnd()
        UpdateGenMode()
        If _LM.ErrorTxt() Then _LM.FocusOK()
    End Sub
#End Region
#Region "Cadlus"
    Public Sub DoDoOpenCadlus(ByVal sender As Object, ByVal e As System.EventArgs)
        DDOpenCadlus(False, "")
    End Sub
    ''' <summary>
    ''' Plain sequence for the Cadlus key. The nets check result is not used.
    ''' </summary>
    Public Sub DDOpenCadlus(ByVal detected As Boolean, ByVal filn As String)
        DBF.CheckForSave(False)
        If _Main.OpenWireList("Cadlus", "net", detected, filn) Then
            DBF.ChkPrtsNets()
        End If
        _Main.OpenEnd()
        UpdateGenMode()
        If _LM.ErrorTxt() Then _LM.FocusOK()
    End Sub
#End Region
#Region "Cadnetix"
    Public Sub DoDoOpenCadnetix(ByVal sender As Object, ByVal e As System.EventArgs)
        DDOpenCadnetix(False, "")
    End Sub
    ''' <summary>
    ''' Plain sequence with the "cad" extension.
    ''' </summary>
    Public Sub DDOpenCadnetix(ByVal detected As Boolean, ByVal filn As String)
        DBF.CheckForSave(False)
        If _Main.OpenWireList("Cadnetix", "cad", detected, filn) Then
            DBF.ChkPrtsNets()
        End If
        _Main.OpenEnd()
        UpdateGenMode()
        If _LM.ErrorTxt() Then _LM.FocusOK()
    End Sub
#End Region
#Region "CadStar"
    Public Sub DoDoOpenCadStar(ByVal sender As Object, ByVal e As System.EventArgs)
        DDOpenCadStar(False, "")
    End Sub
    ''' <summary>
    ''' The region and method say CadStar, but the key passed is the upper-case "CADSTAR", together
    ''' with "frs". The literal goes to OpenWireList exactly as written.
    ''' </summary>
    Public Sub DDOpenCadStar(ByVal detected As Boolean, ByVal filn As String)
        DBF.CheckForSave(False)
        If _Main.OpenWireList("CADSTAR", "frs", detected, filn) Then
            DBF.ChkPrtsNets()
        End If
        _Main.OpenEnd()
        UpdateGenMode()
        If _LM.ErrorTxt() Then _LM.FocusOK()
    End Sub
#End Region
#Region "Cadvance"
    Public Sub DoDoOpenCadvance(ByVal sender As Object, ByVal e As System.EventArgs)
        DDOpenCadvance(False, "")
    End Sub
    ''' <summary>
    ''' Plain open, plus a board-vertex step after UpdateGenMode.
    ''' </summary>
    Public Sub DDOpenCadvance(ByVal detected As Boolean, ByVal filn As String)
        DBF.CheckForSave(False)
        If _Main.OpenWireList("Cadvance", "net", detected, filn) Then
            DBF.ChkPrtsNets()
        End If
        _Main.OpenEnd()
        UpdateGenMode()
        ' Outside the If, so it runs even when OpenWireList returned False. It runs after
        ' UpdateGenMode and before the final check.
        DBA.GetBoardVertex()
        If _LM.ErrorTxt() Then _LM.FocusOK()
    End Sub
#End Region
#Region "Calay"
    Public Sub DoDoOpenCalay(ByVal sender As Object, ByVal e As System.EventArgs)
        DDOpenCalay(False, "")
    End Sub
    ''' <summary>
    ''' Requires a passing nets check before trying the part list. Mentor, McCAD and Layo1PCB share
    ''' this shape.
    ''' </summary>
    Public Sub DDOpenCalay(ByVal detected As Boolean, ByVal filn As String)
        DBF.CheckForSave(False)
        If _Main.OpenWireList("Calay", "net", detected, filn) Then
            ' The Then branch is empty on purpose. If ChkPrtsNets returns False, nothing more
            ' happens inside the If. Only True reaches the ElseIf that tries OpenPartList.
            ' Example: open succeeds and the nets check fails, so no part list is read and no
            ' components are extracted.
            If Not DBF.ChkPrtsNets() Then
            ElseIf Not _Main.OpenPartList Then
                ' Appended only when the nets check passed and OpenPartList failed. Earlier text
                ' in PartHdr is kept.
                PartHdr &= "PL - Errors / Warnings in the [PART] section" & vbNewLine
                PartErrors &= "PL - Part file not loaded  [PART] - Components extracted fron wire list" & vbNewLine
                ' Components come from the wire list only in this fallback, after both messages
                ' are recorded.
                _Main.ExtractComponents()
            End If
        End If
        _Main.OpenEnd()
        UpdateGenMode()
        If _LM.ErrorTxt() Then _LM.FocusOK()
    End Sub
#End Region
#Region "Case"
    Public Sub DoDoOpenCase(ByVal sender As Object, ByVal e As System.EventArgs)
        DDOpenCase(False, "")
    End Sub
    ''' <summary>
    ''' Plain sequence for the key "Case".
    ''' </summary>
    Public Sub DDOpenCase(ByVal detected As Boolean, ByVal filn As String)
        DBF.CheckForSave(False)
        If _Main.OpenWireList("Case", "net", detected, filn) Then
            DBF.ChkPrtsNets()
        End If
        _Main.OpenEnd()
        UpdateGenMode()
        If _LM.ErrorTxt() Then _LM.FocusOK()
    End Sub
#End Region
#Region "CIRCAD"
    Public Sub DoDoOpenCIRCAD(ByVal sender As Object, ByVal e As System.EventArgs)
        DDOpenCIRCAD(False, "")
    End Sub
    ''' <summary>
    ''' Plain sequence for the CIRCAD key.
    ''' </summary>
    Public Sub DDOpenCIRCAD(ByVal detected As Boolean, ByVal filn As String)
        DBF.CheckForSave(False)
        If _Main.OpenWireList("CIRCAD", "net", detected, filn) Then
            DBF.ChkPrtsNets()
        End If
        _Main.OpenEnd()
        UpdateGenMode()
        If _LM.ErrorTxt() Then _LM.FocusOK()
    End Sub
#End Region
#Region "CirCADian Designer"
    Public Sub DoDoOpenCirCADianDesigner(ByVal sender As Object, ByVal e As System.EventArgs)
        DDOpenCirCADianDesigner(False, "")
    End Sub
    ''' <summary>
    ''' The region name has a space, but the key passed has none: "CirCADianDesigner".
    ''' </summary>
    Public Sub DDOpenCirCADianDesigner(ByVal detected As Boolean, ByVal filn As String)
        DBF.CheckForSave(False)
        If _Main.OpenWireList("CirCADianDesigner", "net", detected, filn) Then
            DBF.ChkPrtsNets()
        End If
        _Main.OpenEnd()
        UpdateGenMode()
        If _LM.ErrorTxt() Then _LM.FocusOK()
    End Sub
#End Region
#Region "ComputerVision"
    Public Sub DoDoOpenComputerVision(ByVal sender As Object, ByVal e As System.EventArgs)
        DDOpenComputerVision(False, "")
    End Sub
    ''' <summary>
    ''' Plain sequence for the ComputerVision key.
    ''' </summary>
    Public Sub DDOpenComputerVision(ByVal detected As Boolean, ByVal filn As String)
        DBF.CheckForSave(False)
        If _Main.OpenWireList("ComputerVision", "net", detected, filn) Then
            DBF.ChkPrtsNets()
        End If
        _Main.OpenEnd()
        UpdateGenMode()
        If _LM.ErrorTxt() Then _LM.FocusOK()
    End Sub
#End Region
#Region "CR"
    Public Sub DoDoOpenCR(ByVal sender As Object, ByVal e As System.EventArgs)
        DDOpenCR(False, "")
    End Sub
    ''' <summary>
    ''' Plain sequence for the CR key.
    ''' </summary>
    Public Sub DDOpenCR(ByVal detected As Boolean, ByVal filn As String)
        DBF.CheckForSave(False)
        If _Main.OpenWireList("CR", "net", detected, filn) Then
            DBF.ChkPrtsNets()
        End If
        _Main.OpenEnd()
        UpdateGenMode()
        If _LM.ErrorTxt() Then _LM.FocusOK()
    End Sub
#End Region
#Region "CSiEDA5"
    Public Sub DoDoOpenCSiEDA5(ByVal sender As Object, ByVal e As System.EventArgs)
        DDOpenCSiEDA5(False, "")
    End Sub
    ''' <summary>
    ''' Same as Cadvance: a plain open followed by a board-vertex step.
    ''' </summary>
    Public Sub DDOpenCSiEDA5(ByVal detected As Boolean, ByVal filn As String)
        DBF.CheckForSave(False)
        If _Main.OpenWireList("CSiEDA5", "net", detected, filn) Then
            DBF.ChkPrtsNets()
        End If
        _Main.OpenEnd()
        UpdateGenMode()
        ' Runs unconditionally after UpdateGenMode, including after a failed open.
        DBA.GetBoardVertex()
        If _LM.ErrorTxt() Then _LM.FocusOK()
    End Sub
#End Region
#Region "CSV"
    ''' <summary>
    ''' Unlike the other handlers, this one does not call DDOpenCSV. It hands control to
    ''' _Main.DoDoImportCSVFile instead, so a menu-driven CSV open takes a different path from a
    ''' detected or named one.
    ''' </summary>
    Public Sub DoDoOpenCSV(ByVal sender As Object, ByVal e As System.EventArgs)
        _Main.DoDoImportCSVFile()
    End Sub
    ''' <summary>
    ''' Entry point for CSV opens that arrive with a detected flag or file name.
    ''' </summary>
    Public Sub DDOpenCSV(ByVal detected As Boolean, ByVal filn As String)
        ' Closes _CSVInOut only if Visible is True. A hidden form is left alone. This runs before
        ' the save check and the open.
        If _CSVInOut.Visible Then _CSVInOut.Close()
        DBF.CheckForSave(False)
        If _Main.OpenWireList("CSV", "csv", detected, filn) Then
            DBF.ChkPrtsNets()
            ' Tried after every successful open, whatever ChkPrtsNets returned. Calay and similar
            ' formats instead stop when the nets check fails.
            If Not _Main.OpenPartList Then
                PartHdr &= "PL - Errors / Warnings in the [PART] section" & vbNewLine
                PartErrors &= "PL - Part file not loaded  [PART] - Components extracted fron wire list" & vbNewLine
                ' Fallback extraction when no part list could be loaded. The two messages above
                ' are already appended.
                _Main.ExtractComponents()
            End If
        End If
        _Main.OpenEnd()
        UpdateGenMode()
        If _LM.ErrorTxt() Then _LM.FocusOK()
    End Sub
#End Region
#Region "D2CAD"
    Public Sub DoDoOpenD2CAD(ByVal sender As Object, ByVal e As System.EventArgs)
        DDOpenD2CAD(False, "")
    End Sub
    ''' <summary>
    ''' Plain sequence for the D2CAD key.
    ''' </summary>
    Public Sub DDOpenD2CAD(ByVal detected As Boolean, ByVal filn As String)
        DBF.CheckForSave(False)
        If _Main.OpenWireList("D2CAD", "net", detected, filn) Then
            DBF.ChkPrtsNets()
        End If
        _Main.OpenEnd()
        UpdateGenMode()
        If _LM.ErrorTxt() Then _LM.FocusOK()
    End Sub
#End Region
#Region "Dash"
    Public Sub DoDoOpenDash(ByVal sender As Object, ByVal e As System.EventArgs)
        DDOpenDash(False, "")
    End Sub
    ''' <summary>
    ''' Plain sequence for the Dash key.
    ''' </summary>
    Public Sub DDOpenDash(ByVal detected As Boolean, ByVal filn As String)
        DBF.CheckForSave(False)
        If _Main.OpenWireList("Dash", "net", detected, filn) Then
            DBF.ChkPrtsNets()
        End If
        _Main.OpenEnd()
        UpdateGenMode()
        If _LM.ErrorTxt() Then _LM.FocusOK()
    End Sub
#End Region
#Region "DesignSpark"
    Public Sub DoDoOpenDesignSpark(ByVal sender As Object, ByVal e As System.EventArgs)
        DDOpenDesignSpark(False, "")
    End Sub
    ''' <summary>
    ''' Plain sequence for the DesignSpark key.
    ''' </summary>
    Public Sub DDOpenDesignSpark(ByVal detected As Boolean, ByVal filn As String)
        DBF.CheckForSave(False)
        If _Main.OpenWireList("DesignSpark", "net", detected, filn) Then
            DBF.ChkPrtsNets()
        End If
        _Main.OpenEnd()
        UpdateGenMode()
        If _LM.ErrorTxt() Then _LM.FocusOK()
    End Sub
#End Region
#Region "DKMagic"
    Public Sub DoDoOpenDKMagic(ByVal sender As Object, ByVal e As System.EventArgs)
        DDOpenDKMagic(False, "")
    End Sub
    ''' <summary>
    ''' Plain sequence for the DKMagic key.
    ''' </summary>
    Public Sub DDOpenDKMagic(ByVal detected As Boolean, ByVal filn As String)
        DBF.CheckForSave(False)
        If _Main.OpenWireList("DKMagic", "net", detected, filn) Then
            DBF.ChkPrtsNets()
        End If
        _Main.OpenEnd()
        UpdateGenMode()
        If _LM.ErrorTxt() Then _LM.FocusOK()
    End Sub
#End Region
#Region "Douglas"
    Public Sub DoDoOpenDouglas(ByVal sender As Object, ByVal e As System.EventArgs)
        DDOpenDouglas(False, "")
    End Sub
    ''' <summary>
    ''' Plain sequence for the Douglas key.
    ''' </summary>
    Public Sub DDOpenDouglas(ByVal detected As Boolean, ByVal filn As String)
        DBF.CheckForSave(False)
        If _Main.OpenWireList("Douglas", "net", detected, filn) Then
            DBF.ChkPrtsNets()
        End If
        _Main.OpenEnd()
        UpdateGenMode()
        If _LM.ErrorTxt() Then _LM.FocusOK()
    End Sub
#End Region
#Region "DraftsmanEE"
    Public Sub DoDoOpenDraftsmanEE(ByVal sender As Object, ByVal e As System.EventArgs)
        DDOpenDraftsmanEE(False, "")
    End Sub
    ''' <summary>
    ''' Plain sequence with the "dee" extension.
    ''' </summary>
    Public Sub DDOpenDraftsmanEE(ByVal detected As Boolean, ByVal filn As String)
        DBF.CheckForSave(False)
        If _Main.OpenWireList("DraftsmanEE", "dee", detected, filn) Then
            DBF.ChkPrtsNets()
        End If
        _Main.OpenEnd()
        UpdateGenMode()
        If _LM.ErrorTxt() Then _LM.FocusOK()
    End Sub
#End Region
#Region "Eagle"
    Public Sub DoDoOpenEagle(ByVal sender As Object, ByVal e As System.EventArgs)
        DDOpenEagle(False, "")
    End Sub
    ''' <summary>
    ''' Has the most branching of the formats shown. A part list is tried only when the nets check
    ''' passes and the sub-format is not "Script". There is also a board-vertex step for the "WRL"
    ''' sub-format.
    ''' </summary>
    Public Sub DDOpenEagle(ByVal detected As Boolean, ByVal filn As String)
        DBF.CheckForSave(False)
        If _Main.OpenWireList("Eagle", "wrl", detected, filn) Then
            ' Three-way chain with two empty branches. A False nets check stops here. Otherwise a
            ' SubInFileFormat of exactly "Script" also stops, with no part-list attempt. Only
            ' after both is OpenPartList tried. Example: nets pass and the sub-format is "Script",
            ' so no part list, no extraction and no datum clear.
            If Not DBF.ChkPrtsNets() Then
            ElseIf DBA.SubInFileFormat = "Script" Then
            ElseIf Not _Main.OpenPartList Then
                ' Appends the same two messages as the other fallbacks, before extraction.
                PartHdr &= "PL - Errors / Warnings in the [PART] section" & vbNewLine
                PartErrors &= "PL - Part file not loaded  [PART] - Components extracted fron wire list" & vbNewLine
                _Main.ExtractComponents()
                ' Clears the board datum after extracting components. Of the routines shown, only
                ' Eagle and Osmond do this.
                DBA.ClearBoardDatum()
            End If
        End If
        _Main.OpenEnd()
        UpdateGenMode()
        ' UCase makes this test case-insensitive, so "wrl" or "Wrl" also match. It sits outside
        ' the If and runs after UpdateGenMode using whatever SubInFileFormat holds then, even
        ' after a failed open.
        If UCase(DBA.SubInFileFormat) = "WRL" Then DBA.GetBoardVertex()
        If _LM.ErrorTxt() Then _LM.FocusOK()
    End Sub
#End Region
#Region "ECAD"
    Public Sub DoDoOpenECAD(ByVal sender As Object, ByVal e As System.EventArgs)
        DDOpenECAD(False, "")
    End Sub
    ''' <summary>
    ''' Plain sequence for the ECAD key.
    ''' </summary>
    Public Sub DDOpenECAD(ByVal detected As Boolean, ByVal filn As String)
        DBF.CheckForSave(False)
        If _Main.OpenWireList("ECAD", "net", detected, filn) Then
            DBF.ChkPrtsNets()
        End If
        _Main.OpenEnd()
        UpdateGenMode()
        If _LM.ErrorTxt() Then _LM.FocusOK()
    End Sub
#End Region
#Region "EasyPC"
    Public Sub DoDoOpenEasyPC(ByVal sender As Object, ByVal e As System.EventArgs)
        DDOpenEasyPC(False, "")
    End Sub
    ''' <summary>
    ''' Plain sequence for the EasyPC key.
    ''' </summary>
    Public Sub DDOpenEasyPC(ByVal detected As Boolean, ByVal filn As String)
        DBF.CheckForSave(False)
        If _Main.OpenWireList("EasyPC", "net", detected, filn) Then
            DBF.ChkPrtsNets()
        End If
        _Main.OpenEnd()
        UpdateGenMode()
        If _LM.ErrorTxt() Then _LM.FocusOK()
    End Sub
#End Region
#Region "EDIF200"
    Public Sub DoDoOpenEDIF200(ByVal sender As Object, ByVal e As System.EventArgs)
        DDOpenEDIF200(False, "")
    End Sub
    ''' <summary>
    ''' Plain sequence with the "edf" extension.
    ''' </summary>
    Public Sub DDOpenEDIF200(ByVal detected As Boolean, ByVal filn As String)
        DBF.CheckForSave(False)
        If _Main.OpenWireList("EDIF200", "edf", detected, filn) Then
            DBF.ChkPrtsNets()
        End If
        _Main.OpenEnd()
        UpdateGenMode()
        If _LM.ErrorTxt() Then _LM.FocusOK()
    End Sub
#End Region
#Region "EDWin"
    Public Sub DoDoOpenEDWin(ByVal sender As Object, ByVal e As System.EventArgs)
        DDOpenEDWin(False, "")
    End Sub
    ''' <summary>
    ''' Plain sequence with the "wrl" extension.
    ''' </summary>
    Public Sub DDOpenEDWin(ByVal detected As Boolean, ByVal filn As String)
        DBF.CheckForSave(False)
        If _Main.OpenWireList("EDWin", "wrl", detected, filn) Then
            DBF.ChkPrtsNets()
        End If
        _Main.OpenEnd()
        UpdateGenMode()
        If _LM.ErrorTxt() Then _LM.FocusOK()
    End Sub
#End Region
#Region "EE Designer"
    Public Sub DoDoOpenEEDesigner(ByVal sender As Object, ByVal e As System.EventArgs)
        DDOpenEEDesigner(False, "")
    End Sub
    ''' <summary>
    ''' The region name has a space, but the key passed is "EEDesigner", with "wrl".
    ''' </summary>
    Public Sub DDOpenEEDesigner(ByVal detected As Boolean, ByVal filn As String)
        DBF.CheckForSave(False)
        If _Main.OpenWireList("EEDesigner", "wrl", detected, filn) Then
            DBF.ChkPrtsNets()
        End If
        _Main.OpenEnd()
        UpdateGenMode()
        If _LM.ErrorTxt() Then _LM.FocusOK()
    End Sub
#End Region
#Region "ExpressPCB"
    Public Sub DoDoOpenExpressPCB(ByVal sender As Object, ByVal e As System.EventArgs)
        DDOpenExpressPCB(False, "")
    End Sub
    ''' <summary>
    ''' Plain sequence for the ExpressPCB key.
    ''' </summary>
    Public Sub DDOpenExpressPCB(ByVal detected As Boolean, ByVal filn As String)
        DBF.CheckForSave(False)
        If _Main.OpenWireList("ExpressPCB", "net", detected, filn) Then
            DBF.ChkPrtsNets()
        End If
        _Main.OpenEnd()
        UpdateGenMode()
        If _LM.ErrorTxt() Then _LM.FocusOK()
    End Sub
#End Region
#Region "FreePCB"
    Public Sub DoDoOpenFreePCB(ByVal sender As Object, ByVal e As System.EventArgs)
        DDOpenFreePCB(False, "")
    End Sub
    ''' <summary>
    ''' Plain sequence for the FreePCB key.
    ''' </summary>
    Public Sub DDOpenFreePCB(ByVal detected As Boolean, ByVal filn As String)
        DBF.CheckForSave(False)
        If _Main.OpenWireList("FreePCB", "net", detected, filn) Then
            DBF.ChkPrtsNets()
        End If
        _Main.OpenEnd()
        UpdateGenMode()
        If _LM.ErrorTxt() Then _LM.FocusOK()
    End Sub
#End Region
#Region "Fritzing"
    Public Sub DoDoOpenFritzing(ByVal sender As Object, ByVal e As System.EventArgs)
        DDOpenFritzing(False, "")
    End Sub
    ''' <summary>
    ''' Plain sequence with the "fzz" extension.
    ''' </summary>
    Public Sub DDOpenFritzing(ByVal detected As Boolean, ByVal filn As String)
        DBF.CheckForSave(False)
        If _Main.OpenWireList("Fritzing", "fzz", detected, filn) Then
            DBF.ChkPrtsNets()
        End If
        _Main.OpenEnd()
        UpdateGenMode()
        If _LM.ErrorTxt() Then _LM.FocusOK()
    End Sub
#End Region
#Region "Futurenet"
    Public Sub DoDoOpenFuturenet(ByVal sender As Object, ByVal e As System.EventArgs)
        DDOpenFuturenet(False, "")
    End Sub
    ''' <summary>
    ''' The extension is upper-case "FNT", passed as written.
    ''' </summary>
    Public Sub DDOpenFuturenet(ByVal detected As Boolean, ByVal filn As String)
        DBF.CheckForSave(False)
        If _Main.OpenWireList("Futurenet", "FNT", detected, filn) Then
            DBF.ChkPrtsNets()
        End If
        _Main.OpenEnd()
        UpdateGenMode()
        If _LM.ErrorTxt() Then _LM.FocusOK()
    End Sub
#End Region
#Region "gEDA"
    Public Sub DoDoOpengEDA(ByVal sender As Object, ByVal e As System.EventArgs)
        DDOpengEDA(False, "")
    End Sub
    ''' <summary>
    ''' Plain sequence for the gEDA key.
    ''' </summary>
    Public Sub DDOpengEDA(ByVal detected As Boolean, ByVal filn As String)
        DBF.CheckForSave(False)
        If _Main.OpenWireList("gEDA", "net", detected, filn) Then
            DBF.ChkPrtsNets()
        End If
        _Main.OpenEnd()
        UpdateGenMode()
        If _LM.ErrorTxt() Then _LM.FocusOK()
    End Sub
#End Region
#Region "GenericPCB"
    Public Sub DoDoOpenGenericPCB(ByVal sender As Object, ByVal e As System.EventArgs)
        DDOpenGenericPCB(False, "")
    End Sub
    ''' <summary>
    ''' Plain sequence for the GenericPCB key.
    ''' </summary>
    Public Sub DDOpenGenericPCB(ByVal detected As Boolean, ByVal filn As String)
        DBF.CheckForSave(False)
        If _Main.OpenWireList("GenericPCB", "net", detected, filn) Then
            DBF.ChkPrtsNets()
        End If
        _Main.OpenEnd()
        UpdateGenMode()
        If _LM.ErrorTxt() Then _LM.FocusOK()
    End Sub
#End Region
#Region "Intergraph"
    Public Sub DoDoOpenIntergraph(ByVal sender As Object, ByVal e As System.EventArgs)
        DDOpenIntergraph(False, "")
    End Sub
    ''' <summary>
    ''' Plain sequence for the Intergraph key.
    ''' </summary>
    Public Sub DDOpenIntergraph(ByVal detected As Boolean, ByVal filn As String)
        DBF.CheckForSave(False)
        If _Main.OpenWireList("Intergraph", "net", detected, filn) Then
            DBF.ChkPrtsNets()
        End If
        _Main.OpenEnd()
        UpdateGenMode()
        If _LM.ErrorTxt() Then _LM.FocusOK()
    End Sub
#End Region
#Region "JumboCAD"
    Public Sub DoDoOpenJumboCAD(ByVal sender As Object, ByVal e As System.EventArgs)
        DDOpenJumboCAD(False, "")
    End Sub
    ''' <summary>
    ''' Plain sequence for the JumboCAD key.
    ''' </summary>
    Public Sub DDOpenJumboCAD(ByVal detected As Boolean, ByVal filn As String)
        DBF.CheckForSave(False)
        If _Main.OpenWireList("JumboCAD", "net", detected, filn) Then
            DBF.ChkPrtsNets()
        End If
        _Main.OpenEnd()
        UpdateGenMode()
        If _LM.ErrorTxt() Then _LM.FocusOK()
    End Sub
#End Region
#Region "KiCad"
    Public Sub DoDoOpenKiCad(ByVal sender As Object, ByVal e As System.EventArgs)
        DDOpenKiCad(False, "")
    End Sub
    ''' <summary>
    ''' Plain sequence for the KiCad key.
    ''' </summary>
    Public Sub DDOpenKiCad(ByVal detected As Boolean, ByVal filn As String)
        DBF.CheckForSave(False)
        If _Main.OpenWireList("KiCad", "net", detected, filn) Then
            DBF.ChkPrtsNets()
        End If
        _Main.OpenEnd()
        UpdateGenMode()
        If _LM.ErrorTxt() Then _LM.FocusOK()
    End Sub
#End Region
#Region "Layo1PCB"
    ''' <summary>
    ''' sender is declared as System.Object, which is the same type as the Object used by the other
    ''' handlers.
    ''' </summary>
    Public Sub DoDoOpenLayo1PCB(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DDOpenLayo1PCB(False, "")
    End Sub
    Public Sub DDOpenLayo1PCB(ByVal detected As Boolean, ByVal filn As String)
        DBF.CheckForSave(False)
        ' Upper-case "NET" is passed. The nets-then-part-list chain below follows the Calay shape.
        If _Main.OpenWireList("Layo1PCB", "NET", detected, filn) Then
            ' An empty Then means a failing nets check skips the part list entirely.
            If Not DBF.ChkPrtsNets() Then
            ElseIf Not _Main.OpenPartList Then
                PartHdr &= "PL - Errors / Warnings in the [PART] section" & vbNewLine
                PartErrors &= "PL - Part file not loaded  [PART] - Components extracted fron wire list" & vbNewLine
                _Main.ExtractComponents()
            End If
        End If
        _Main.OpenEnd()
        UpdateGenMode()
        If _LM.ErrorTxt() Then _LM.FocusOK()
    End Sub
#End Region
#Region "McCAD"
    Public Sub DoDoOpenMcCAD(ByVal sender As Object, ByVal e As System.EventArgs)
        DDOpenMcCAD(False, "")
    End Sub
    Public Sub DDOpenMcCAD(ByVal detected As Boolean, ByVal filn As String)
        DBF.CheckForSave(False)
        If _Main.OpenWireList("McCAD", "net", detected, filn) Then
            ' Same shape as Calay. A False nets check ends the work, and only True leads to
            ' OpenPartList and its fallback.
            If Not DBF.ChkPrtsNets() Then
            ElseIf Not _Main.OpenPartList Then
                PartHdr &= "PL - Errors / Warnings in the [PART] section" & vbNewLine
                PartErrors &= "PL - Part file not loaded  [PART] - Components extracted fron wire list" & vbNewLine
                _Main.ExtractComponents()
            End If
        End If
        _Main.OpenEnd()
        UpdateGenMode()
        If _LM.ErrorTxt() Then _LM.FocusOK()
    End Sub
#End Region
#Region "Mentor"
    Public Sub DoDoOpenMentor(ByVal sender As Object, ByVal e As System.EventArgs)
        DDOpenMentor(False, "")
    End Sub
    Public Sub DDOpenMentor(ByVal detected As Boolean, ByVal filn As String)
        DBF.CheckForSave(False)
        If _Main.OpenWireList("Mentor", "net", detected, filn) Then
            ' Same shape as Calay: the part list is attempted only after a passing nets check.
            If Not DBF.ChkPrtsNets() Then
            ElseIf Not _Main.OpenPartList Then
                PartHdr &= "PL - Errors / Warnings in the [PART] section" & vbNewLine
                PartErrors &= "PL - Part file not loaded  [PART] - Components extracted fron wire list" & vbNewLine
                _Main.ExtractComponents()
            End If
        End If
        _Main.OpenEnd()
        UpdateGenMode()
        If _LM.ErrorTxt() Then _LM.FocusOK()
    End Sub
#End Region
#Region "MicroMate"
    Public Sub DoDoOpenMM(ByVal sender As Object, ByVal e As System.EventArgs)
        DDOpenMM(False, "")
    End Sub
    ''' <summary>
    ''' The region is MicroMate, but the key passed to OpenWireList is "MM".
    ''' </summary>
    Public Sub DDOpenMM(ByVal detected As Boolean, ByVal filn As String)
        DBF.CheckForSave(False)
        If _Main.OpenWireList("MM", "net", detected, filn) Then
            DBF.ChkPrtsNets()
        End If
        _Main.OpenEnd()
        UpdateGenMode()
        If _LM.ErrorTxt() Then _LM.FocusOK()
    End Sub
#End Region
#Region "MultiWire"
    Public Sub DoDoOpenMultiWire(ByVal sender As Object, ByVal e As System.EventArgs)
        DDOpenMultiWire(False, "")
    End Sub
    Public Sub DDOpenMultiWire(ByVal detected As Boolean, ByVal filn As String)
        DBF.CheckForSave(False)
        If _Main.OpenWireList("MultiWire", "net", detected, filn) Then
            DBF.ChkPrtsNets()
        End If
        _Main.OpenEnd()
        UpdateGenMode()
        If _LM.ErrorTxt() Then _LM.FocusOK()
    End Sub
#End Region
#Region "OrCAD"
    Public Sub DoDoOpenOrcad(ByVal sender As Object, ByVal e As System.EventArgs)
        DDOpenOrcad(False, "")
    End Sub
    ''' <summary>
    ''' Plain sequence for the key "OrCAD". VB identifiers are case-insensitive, so the method's
    ''' spelling does not matter to callers.
    ''' </summary>
    Public Sub DDOpenOrcad(ByVal detected As Boolean, ByVal filn As String)
        DBF.CheckForSave(False)
        If _Main.OpenWireList("OrCAD", "net", detected, filn) Then
            DBF.ChkPrtsNets()
        End If
        _Main.OpenEnd()
        UpdateGenMode()
        If _LM.ErrorTxt() Then _LM.FocusOK()
    End Sub
#End Region
#Region "Osmond"
    Public Sub DoDoOpenOsmond(ByVal sender As Object, ByVal e As System.EventArgs)
        DDOpenOsmond(False, "")
    End Sub
    ''' <summary>
    ''' Skips ChkPrtsNets and decides on the part list by the size of DBA.Parts instead.
    ''' </summary>
    Public Sub DDOpenOsmond(ByVal detected As Boolean, ByVal filn As String)
        DBF.CheckForSave(False)
        If _Main.OpenWireList("Osmond", "net", detected, filn) Then
            ' UBound returns the highest index, so this is True only when DBA.Parts ends at index
            ' 0 after the open. Example: Parts ending at index 5 gives UBound 5, so no part list
            ' is loaded and no components are extracted.
            If (UBound(DBA.Parts) = 0) Then
                If Not _Main.OpenPartList Then
                    PartHdr &= "PL - Errors / Warnings in the [PART] section" & vbNewLine
                    PartErrors &= "PL - Part file not loaded  [PART] - Components extracted fron wire list" & vbNewLine
                    _Main.ExtractComponents()
                    ' The board datum is cleared after extraction, as in Eagle. PADS, which uses
                    ' the same gate, does not clear it.
                    DBA.ClearBoardDatum()
                End If
            End If
        End If
        _Main.OpenEnd()
        UpdateGenMode()
        If _LM.ErrorTxt() Then _LM.FocusOK()
    End Sub
#End Region
#Region "Pad2Pad"
    Public Sub DoDoOpenPad2Pad(ByVal sender As Object, ByVal e As System.EventArgs)
        DDOpenPad2Pad(False, "")
    End Sub
    ''' <summary>
    ''' Plain sequence with the "ppn" extension.
    ''' </summary>
    Public Sub DDOpenPad2Pad(ByVal detected As Boolean, ByVal filn As String)
        DBF.CheckForSave(False)
        If _Main.OpenWireList("Pad2Pad", "ppn", detected, filn) Then
            DBF.ChkPrtsNets()
        End If
        _Main.OpenEnd()
        UpdateGenMode()
        If _LM.ErrorTxt() Then _LM.FocusOK()
    End Sub
#End Region
#Region "P-CAD"
    Public Sub DoDoOpenPCAD(ByVal sender As Object, ByVal e As System.EventArgs)
        DDOpenPCAD(False, "")
    End Sub
    ''' <summary>
    ''' The region is written "P-CAD", but the key passed has no hyphen: "PCAD".
    ''' </summary>
    Public Sub DDOpenPCAD(ByVal detected As Boolean, ByVal filn As String)
        DBF.CheckForSave(False)
        If _Main.OpenWireList("PCAD", "net", detected, filn) Then
            DBF.ChkPrtsNets()
        End If
        _Main.OpenEnd()
        UpdateGenMode()
        If _LM.ErrorTxt() Then _LM.FocusOK()
    End Sub
#End Region
#Region "Pads Pcb"
    Public Sub DoDoOpenPadsPcb(ByVal sender As Object, ByVal e As System.EventArgs)
        DDOpenPadsPcb(False, "")
    End Sub
    ''' <summary>
    ''' The flag parameter is named detect here rather than detected, and is passed through
    ''' unchanged.
    ''' </summary>
    Public Sub DDOpenPadsPcb(ByVal detect As Boolean, ByVal filn As String)
        DBF.CheckForSave(False)
        If _Main.OpenWireList("PADS", "wrl", detect, filn) Then
            ' Same UBound gate as Osmond. ChkPrtsNets is never called, and the fallback does not
            ' clear the board datum.
            If (UBound(DBA.Parts) = 0) Then
                If Not _Main.OpenPartList Then
                    PartHdr &= "PL - Errors / Warnings in the [PART] section" & vbNewLine
                    PartErrors &= "PL - Part file not loaded  [PART] - Components extracted fron wire list" & vbNewLine
                    _Main.ExtractComponents()
                End If
            End If
        End If
        _Main.OpenEnd()
        UpdateGenMode()
        If _LM.ErrorTxt() Then _LM.FocusOK()
    End Sub
#End Region
#Region "PCB123"
    Public Sub DoDoOpenPCB123(ByVal sender As Object, ByVal e As System.EventArgs)
        DDOpenPCB123(False, "")
    End Sub
    ''' <summary>
    ''' Plain sequence for the PCB123 key.
    ''' </summary>
    Public Sub DDOpenPCB123(ByVal detected As Boolean, ByVal filn As String)
        DBF.CheckForSave(False)
        If _Main.OpenWireList("PCB123", "net", detected, filn) Then
            DBF.ChkPrtsNets()
        End If
        _Main.OpenEnd()
        UpdateGenMode()
        If _LM.ErrorTxt() Then _LM.FocusOK()
    End Sub
#End Region
#Region "PCBArtist"
    Public Sub DoDoOpenPCBArtist(ByVal sender As Object, ByVal e As System.EventArgs)
        DDOpenPCBArtist(False, "")
    End Sub
    ''' <summary>
    ''' Plain sequence for the PCBArtist key.
    ''' </summary>
    Public Sub DDOpenPCBArtist(ByVal detected As Boolean, ByVal filn As String)
        DBF.CheckForSave(False)
        If _Main.OpenWireList("PCBArtist", "net", detected, filn) Then
            DBF.ChkPrtsNets()
        End If
        _Main.OpenEnd()
        UpdateGenMode()
        If _LM.ErrorTxt() Then _LM.FocusOK()
    End Sub
#End Region
#Region "PCBElegance"
    Public Sub DoDoOpenPCBElegance(ByVal sender As Object, ByVal e As System.EventArgs)
        DDOpenPCBElegance(False, "")
    End Sub
    ''' <summary>
    ''' Plain sequence for the PCBElegance key.
    ''' </summary>
    Public Sub DDOpenPCBElegance(ByVal detected As Boolean, ByVal filn As String)
        DBF.CheckForSave(False)
        If _Main.OpenWireList("PCBElegance", "net", detected, filn) Then
            DBF.ChkPrtsNets()
        End If
        _Main.OpenEnd()
        UpdateGenMode()
        If _LM.ErrorTxt() Then _LM.FocusOK()
    End Sub
#End Region
#Region "PCBInvestigator"
    ''' <summary>
    ''' Follows the usual handler pattern: sender and e are ignored, and DDOpenPCBInvestigator is
    ''' called with False and an empty name.
    ''' </summary>
    Public Sub DoDoOpenPCBInvestigator(ByVal sender As Object, ByVal e As System.EventArgs)
        DDOpenPCBInvestigator(False, "")
    End Sub
#End Region

#End Region

End Module

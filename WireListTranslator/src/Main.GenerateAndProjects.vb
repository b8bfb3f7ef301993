' Builds the status-bar summary, runs the wire-list generation flow and keeps the recent-projects
' menu, while keeping cross-reference IDs and alternate pins in DBA in step with the grids. After
' a file is opened, OpenEnd runs the checks, loads the views and seeds input and output
' cross-references. It then refreshes the status line and may offer to assign the netlist to a
' compare list. Generation passes through GenerateWireListChk, which counts unassigned IDs with
' GetPartXrefCount and GetXrefCount, then DoDoGenerateWireList, which regenerates and shows tab 4.
' Arrays in DBA are walked from 0 to UBound minus one, so an upper bound of 0 means an empty list
' and ReDim to 0 clears one.
Partial Public Class Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds a one-line summary for the selected SST tab and writes it to the first Stats item;
    ''' any index not listed below gets an empty string.
    ''' </summary>
    Public Sub UpdateStats()
        Dim S As String = ""
        Dim L As Integer = 0

        ' If any of the nets, nodes or component-type lists is empty, the status text is blanked
        ' and no tab is examined.
        If UBound(DBF.TotalNets) = 0 Or DBF.TotalNodes = 0 Or UBound(DBF.TotalParts) = 0 Then
            Stats.Items(0).Text = ""
            Exit Sub
        End If

        Select Case SST.SelectedIndex
            Case 1  'Component Links
                ' L counts parts whose XRefID is empty, and is appended only when above zero.
                L = GetPartXrefCount()
                S = "Total Parts = " & Format(UBound(DBA.Parts), "")
                S = S & " - Component Types = " & Format(UBound(DBF.TotalParts), "")
                If L > 0 Then S = S & " - Unassigned Xref IDs = " & Format(L, "")
                If UBound(DBA.PartsNotUsed) > 0 Then
                    If DBA.DRUP Then
                        S = S & " - Unused Parts Removed = " & Format(UBound(DBA.PartsNotUsed), "")
                    Else
                        S = S & " - Parts Not Used = " & Format(UBound(DBA.PartsNotUsed), "")
                    End If
                End If
                If DBA.InputUnits <> "" Then S = S & " - Input Units = " & DBA.InputUnits

            Case 2  'In List
                S = " Total Nets = " & Format(UBound(DBF.TotalNets), "")
                S = S & " - Nodes = " & Format(DBF.TotalNodes, "")
                If DBF.TotalEmptyNets > 0 Then S = S & " - Empty Nets = " & Format(DBF.TotalEmptyNets, "")
                If DBF.TotalSingleNodeNets > 0 Then S = S & " - Single Nodde Nets = " & Format(DBF.TotalSingleNodeNets, "")
                If DBF.TotalAltPads > 0 Then S = S & " - Alt. Pads = " & Format(DBF.TotalAltPads, "")
                If DBF.TotalAltPadsAssigned > 0 Then S = S & " - Alt. Pads Assigned = " & Format(DBF.TotalAltPadsAssigned, "")

            Case 3  'Xref
                L = GetXrefCount()
                S = "Total Reference Parts = " & Format(UBound(DBA.OutXref), "")
                S = S & " - Parts Referenced = " & Format(UBound(DBA.OutXrefParts), "")
                If L > 0 Then S = S & " - Unassigned Xref IDs = " & Format(L, "")

            Case 4
                S = "Output Wire List = " & IO.Path.GetFileName(DBF.OutputWireListPath)
                ' Output units are added here only when SST has exactly five tabs; tab 5 adds them
                ' whenever they are set.
                If SST.TabCount = 5 And DBA.OutputUnits <> "" Then S = S & " - Output Units = " & DBA.OutputUnits

            Case 5
                S = "Output Part List = " & IO.Path.GetFileName(DBF.OutputPartListPath)
                If DBA.OutputUnits <> "" Then S = S & " - Output Units = " & DBA.OutputUnits

            Case Else
                S = ""
        End Select

        Stats.Items(0).Text = S
    End Sub

    ''' <summary>
    ''' Counts DBA.Parts entries with an empty XRefID; with UBound(DBA.Parts) = 4 it checks parts 0
    ''' to 3, so a result of 2 means two of those four have no ID.
    ''' </summary>
    Private Function GetPartXrefCount() As Integer
        Dim C As Integer = 0
        Dim I As Integer = 0

        For I = 0 To UBound(DBA.Parts) - 1
            If DBA.Parts(I).XRefID = "" Then C = C + 1
        Next

        Return C
    End Function

    ''' <summary>
    ''' Counts XL rows that have at least one empty editable cell among columns 1, 2 and 3;
    ''' read-only cells are never counted.
    ''' </summary>
    Private Function GetXrefCount() As Integer
        Dim C As Integer = 0
        Dim I As Integer = 0

        For I = 0 To XL.RowCount - 1
            ' Columns are checked in order 1, 2, 3, and the first empty editable cell counts the
            ' row and jumps to NXL2, so a row with columns 1 and 2 both empty adds 1, not 2.
            If XL.Item(1, I).ReadOnly = False Then
                If XL.Item(1, I).Value Is Nothing Or XL.Item(1, I).Value Is "" Then
                    C = C + 1
                    GoTo NXL2
                End If
            End If
            If XL.Item(2, I).ReadOnly = False Then
                If XL.Item(2, I).Value Is Nothing Or XL.Item(2, I).Value Is "" Then
                    C = C + 1
                    GoTo NXL2
                End If
            End If
            If XL.Item(3, I).ReadOnly = False Then
                If XL.Item(3, I).Value Is Nothing Or XL.Item(3, I).Value Is "" Then
                    C = C + 1
                Else
                End If
            Else
            End If

' Target of the early jumps, so each row adds at most one to C.
NXL2:
        Next

        Return C
    End Function

    ''' <summary>
    ''' Finishes loading an opened file; CheckNotFound may add components before the views are
    ''' loaded, and UpdateStats runs after both seeding steps so the XRefID values it counts are
    ''' current.
    ''' </summary>
    Public Sub OpenEnd()
        CheckUnusedParts()
        CheckComponents()
        CheckNotFound()
        UpdateTabHeadings()

        LoadAll(False)
        GetStats()
        OpenErrors = True

        SeedInXref()
        SeedOutXref(True, True)
        UpdateStats()
        ' Shrinking OrgParts and OrgNets to upper bound 0 leaves them as empty lists once loading
        ' is done.
        ReDim DBA.OrgParts(0)
        ReDim DBA.OrgNets(0)
        If _Sort.Visible Then _Sort.Hide()

        ' The pending flag is cleared so the prompt runs once; if compare list 1 is empty, list 1
        ' is offered first, otherwise list 2 is, declining the first offer asks about the other,
        ' and declining both assigns nothing.
        If UpdateCompare Then
            UpdateCompare = False
            NoTic = True
            Dim Style As MsgBoxStyle = MsgBoxStyle.YesNo Or MsgBoxStyle.Question
            Dim Tit As String = "Compare Load"
            Dim Msg As String
            If UBound(DBA.CNets1) = 0 Then
                Msg = "Assign to Compare List 1."
                Dim MR As MsgBoxResult = MsgBox(Msg, Style, Tit)
                If MR = MsgBoxResult.Yes Then
                    _Main.DoDoNetlist1()
                Else
                    Msg = "Assign to Compare List 2."
                    MR = MsgBox(Msg, Style, Tit)
                    If MR = MsgBoxResult.Yes Then
                        _Main.DoDoNetlist2()
                    Else
                    End If
                End If
            Else
                Msg = "Assign to Compare List 2."
                Dim MR As MsgBoxResult = MsgBox(Msg, Style, Tit)
                If MR = MsgBoxResult.Yes Then
                    _Main.DoDoNetlist2()
                Else
                    Msg = "Assign to Compare List 1."
                    MR = MsgBox(Msg, Style, Tit)
                    If MR = MsgBoxResult.Yes Then
                        _Main.DoDoNetlist1()
                    Else
                    End If
                End If
            End If
        End If

        ' Errors are shown last, after OpenErrors was set and all seeding has run.
        DisplayErrors()
    End Sub

    ''' <summary>
    ''' Lists every name in DBA.NotFound in _MB and asks whether to add them to the part list;
    ''' nothing is shown when the list is empty.
    ''' </summary>
    Private Sub CheckNotFound()
        ' Any runtime error jumps to NXIt, skipping the remaining steps.
        On Error GoTo NXIt
        If UBound(DBA.NotFound) > 0 Then
            Dim S As String = "The following Netlist Components are missing in the Part List." & vbCrLf
            S = S & "Do you want to add them to the Part List?" & vbCrLf & vbCrLf
            For I As Integer = 0 To UBound(DBA.NotFound) - 1
                S = S & DBA.NotFound(I) & vbCrLf
            Next

            Dim Ttl As String = "Missing Components"
            _MB.Text = Ttl
            _MB.MBtxt.Text = S

            ' Accepting adds every missing name to the part list; any other result clears NotFound.
            If _MB.ShowDialog() = DialogResult.OK Then
                For I As Integer = 0 To UBound(DBA.NotFound) - 1
                    DBA.AddComponent(DBA.NotFound(I), False, "", False, "", False, "", False, "", -1, "", True, "")
                Next
            Else
                ReDim DBA.NotFound(0)
            End If
NXIt:
        End If
    End Sub

    ''' <summary>
    ''' Dispatches on GenMode: "CSV" exports directly, "Scripting" shows or raises _SCR, and any
    ''' other mode runs the checked wire-list generation.
    ''' </summary>
    Private Sub DoGenerateWireList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoGenerateWireList.Click
        If GenMode = "CSV" Then
            DoDoExportCSVFile()
        ElseIf GenMode = "Scripting" Then
            If _SCR.Visible = False Then
                _SCR.Show()
            Else
                _SCR.BringToFront()
            End If
        Else
            ' DBA.DAR is held False only while DoDoGenerateWireList runs and is restored
            ' afterwards; if the check is declined the flag is never touched.
            Dim DDAR As Boolean = DBA.DAR
            If GenerateWireListChk() = False Then Exit Sub

            DBA.DAR = False
            DoDoGenerateWireList(True)

            DBA.DAR = DDAR

        End If
    End Sub

    ''' <summary>
    ''' Returns False only when NetOnly is False, unassigned IDs exist and the user answers No,
    ''' which is the default button. With PXrefCnt = 0 and XrefCnt = 2 the message holds only the
    ''' Xref ID line, and No switches SST to tab 3.
    ''' </summary>
    Public Function GenerateWireListChk() As Boolean
        Dim RV As Boolean = True
        T.Select()

        If NetOnly = False Then
            Dim PXrefCnt As Integer = GetPartXrefCount()
            Dim XrefCnt As Integer = GetXrefCount()

            Dim Ttl As String = "Database Error"
            Dim Style As MsgBoxStyle = MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.Critical Or MsgBoxStyle.DefaultButton2
            Dim Msg As String = ""

            If _LM.Visible Then _LM.Close()

            If PXrefCnt <> 0 Then Msg = "Some Parts have not been assigned a Cross-Reference Part" & vbCrLf
            If XrefCnt <> 0 Then Msg = Msg & "Some Xref IDs have not been assigned Values" & vbCrLf
            If PXrefCnt > 0 Or XrefCnt > 0 Then
                Msg = Msg & "If you continue the output Wire List might not be valid." & vbCrLf & vbCrLf & "Do you want to continue?"

                If MsgBox(Msg, Style, Ttl) = MsgBoxResult.No Then
                    RV = False
                    ' Part gaps take precedence, so when both counts are nonzero the user lands on
                    ' tab 1.
                    If PXrefCnt > 0 Then
                        SST.SelectedIndex = 1
                    Else
                        SST.SelectedIndex = 3
                    End If
                Else
                    RV = True
                End If
            End If
        End If

        Return RV
    End Function

    ''' <summary>
    ''' ChkSave decides whether CheckForSave runs first; OutFileChanged passes False because it has
    ''' already called CheckForSave. Tab 4 and OutNet are selected only when ReGenOutNet returns
    ''' True, while the cursor is reset in either case.
    ''' </summary>
    Public Sub DoDoGenerateWireList(ByVal ChkSave As Boolean)
        If _CSVInOut.Visible Then _CSVInOut.Close()
        Me.Cursor = Cursors.WaitCursor

        T.Select()
        If ChkSave Then CheckForSave(False)

        If ReGenOutNet() Then
            SST.SelectedIndex = 4
            OutNet.Select()
        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Recomputes every part's XRefID, copies the IDs into PL and refreshes enables; the view moves
    ''' to PL's last row only while tab 1 is showing.
    ''' </summary>
    Public Sub SeedInXref()
        LoadInXrefDetails()
        UpdateInXrefList()
        UpdateNLEnables()

        If PL.RowCount = 0 Then Return

        If SST.SelectedIndex = 1 Then
            T.Select()
            GoToLast(PL)
        End If
    End Sub

    ''' <summary>
    ''' Writes each part's XRefID into column 6 of PL row P, so PL rows are expected to follow
    ''' DBA.Parts order and count.
    ''' </summary>
    Public Sub UpdateInXrefList()
        If PL.RowCount = 0 Then Exit Sub
        For P As Integer = 0 To UBound(DBA.Parts) - 1
            PL.Item(6, P).Value = DBA.Parts(P).XRefID
        Next
    End Sub

    ''' <summary>
    ''' Each XRefID is recomputed from the part's CompType, Part, Package, Value and Library through
    ''' DBA.GetEDWinPartFormXref, replacing whatever value it held.
    ''' </summary>
    Public Sub LoadInXrefDetails()
        For P As Integer = 0 To UBound(DBA.Parts) - 1
            With DBA
                DBA.Parts(P).XRefID = DBA.GetEDWinPartFormXref(.Parts(P).CompType, .Parts(P).Part, .Parts(P).Package, .Parts(P).Value, .Parts(P).Library)
            End With
        Next
    End Sub

    ''' <summary>
    ''' Nothing happens while GenMode is empty. With ReLoad the xref file for GenMode is read again,
    ''' and with All the output lists are extracted and reloaded before their details are loaded.
    ''' </summary>
    Public Sub SeedOutXref(ByVal ReLoad As Boolean, ByVal All As Boolean)      'ReLoad reads the Xref file -- All re-initializes everything
        If GenMode = "" Then Exit Sub

        If ReLoad Then LoadXref(GenMode, False)
        If All Then
            ExtractOutXref()
            LoadOutXrefParts()
        End If
        LoadOutXrefDetails()
        UpdateOutXrefList()

        ' Alternate pins are copied into DBA.Nets before CheckHasPinNames runs.
        UpdateAltPins()
        CheckHasPinNames()
        If XL.RowCount = 0 Then Return

        If SST.SelectedIndex = 3 Then
            T.Select()
            GoToLast(XL)
        End If
    End Sub

    ''' <summary>
    ''' For each part, takes the first DBA.InXref entry that has alternate pins and matches the
    ''' part's Library, Package and Part, then gives each net entry on that part's Component the
    ''' alternate pin listed for its Pin. Example: U1 matches an entry mapping pin 3 to 5; U1 pin 3
    ''' gets AltPin 5, while U1 pin 4 keeps its previous AltPin.
    ''' </summary>
    Private Sub UpdateAltPins()     'Alt Pin Xref List to InList
        Dim TC As String = ""
        For I As Integer = 0 To UBound(DBA.Parts) - 1
            For XI As Integer = 0 To UBound(DBA.InXref) - 1
                If UBound(DBA.InXref(XI).AltPin) = 0 Then Continue For
                If DBA.InXref(XI).Library <> DBA.Parts(I).Library Then Continue For
                If DBA.InXref(XI).Package <> DBA.Parts(I).Package Then Continue For
                If DBA.InXref(XI).Part <> DBA.Parts(I).Part Then Continue For

                TC = DBA.Parts(I).Component
                For N As Integer = 0 To UBound(DBA.Nets) - 1
                    If DBA.Nets(N).Component = TC Then
                        For P As Integer = 0 To UBound(DBA.InXref(XI).AltPin) - 1
                            If DBA.Nets(N).Pin = DBA.InXref(XI).AltPin(P).Pin Then
                                DBA.Nets(N).AltPin = DBA.InXref(XI).AltPin(P).AltPin
                                ' The first matching pin in the entry's list wins.
                                Exit For
                            End If
                        Next
                    End If
                Next
                ' Only the first matching InXref entry is applied to a part; later matching
                ' entries are skipped.
                Exit For
            Next
        Next
    End Sub

    ''' <summary>
    ''' Same matching as UpdateAltPins, but reads each entry's AltPinName list and writes
    ''' Nets(N).AltPinName.
    ''' </summary>
    Private Sub UpdateAltPinNames()     'Alt Pin Xref List to InList
        Dim TC As String = ""
        For I As Integer = 0 To UBound(DBA.Parts) - 1
            For XI As Integer = 0 To UBound(DBA.InXref) - 1
                If UBound(DBA.InXref(XI).AltPinName) = 0 Then Continue For
                If DBA.InXref(XI).Library <> DBA.Parts(I).Library Then Continue For
                If DBA.InXref(XI).Package <> DBA.Parts(I).Package Then Continue For
                If DBA.InXref(XI).Part <> DBA.Parts(I).Part Then Continue For

                TC = DBA.Parts(I).Component
                For N As Integer = 0 To UBound(DBA.Nets) - 1
                    If DBA.Nets(N).Component = TC Then
                        For P As Integer = 0 To UBound(DBA.InXref(XI).AltPinName) - 1
                            If DBA.Nets(N).Pin = DBA.InXref(XI).AltPinName(P).Pin Then
                                DBA.Nets(N).AltPinName = DBA.InXref(XI).AltPinName(P).AltPin
                                Exit For
                            End If
                        Next
                    End If
                Next
                Exit For
            Next
        Next
    End Sub

    ''' <summary>
    ''' Switches the output format: pending changes are offered for saving while the old GenMode is
    ''' still set, then the output cross-references are fully reloaded and both output text boxes
    ''' are cleared.
    ''' </summary>
    Public Sub OutFileChanged(ByVal GMode As String)
        Dim TW As Integer
        Dim CW As Integer = 0
        CheckForSave(False)
        GenMode = GMode
        SeedOutXref(True, True)
        OutNet.Text = ""
        OutPart.Text = ""

        ' With DBA.DAR set, the output is regenerated at once, without a second save prompt.
        If DBA.DAR Then
            If GenerateWireListChk() Then DoDoGenerateWireList(False) 'Since output file has changed, regen output
        End If

        UpdatePLColor()
        ' NL uses 6 columns when pin names exist on input or output and 4 otherwise; a change of
        ' count resets, resizes and reloads NL and skips the width check.
        If DBA.HasPinNamesIn Or DBA.HasPinNamesOut Then
            If NL.ColumnCount <> 6 Then
                NL.ColumnCount = 6
                ResetNL()
                RSNL()
                LoadNL()
                GoTo NLWsDone
            End If
        End If
        If DBA.HasPinNamesIn = False And DBA.HasPinNamesOut = False Then
            If NL.ColumnCount <> 4 Then
                NL.ColumnCount = 4
                ResetNL()
                RSNL()
                LoadNL()
                GoTo NLWsDone
            End If
        End If

        ' With the count unchanged, NL is resized only if its column widths do not sum to its
        ' width less 23; four 100-wide columns give 400, and a 450-wide NL gives 427, so RSNL
        ' runs.
        For I As Integer = 0 To NL.ColumnCount - 1
            CW = CW + NL.Columns(I).Width
        Next
        TW = NL.Width - 23
        If TW <> CW Then
            ResetNL()
            RSNL()
        End If
NLWsDone:
        UpdateEnables()
    End Sub

    ''' <summary>
    ''' Collapsing the selection on every change keeps text in OutNet from staying highlighted.
    ''' </summary>
    Private Sub OutNet_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OutNet.SelectionChanged
        OutNet.SelectionLength = 0
    End Sub

    Private Sub OutPart_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        OutPart.SelectionLength = 0
    End Sub

    ''' <summary>
    ''' A cancelled dialog saves nothing; after saving, ProjectLoaded is set, which UpdateMenus uses
    ''' to enable Save Project.
    ''' </summary>
    Private Sub DoSaveProjectAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoSaveProjectAs.Click
        With FSave
            .AddExtension = True
            .DefaultExt = "prj"
            .FileName = ProjectName
            .Filter = "Project Files|*.prj|All Files|*.*"
            .InitialDirectory = ProjectPath
            .Title = "Save Project As"
            If (.ShowDialog() = Windows.Forms.DialogResult.Cancel) Then Exit Sub

            SaveProject(.FileName)
            ProjectLoaded = True
        End With
    End Sub

    Private Sub DoOpenProject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoOpenProject.Click
        With FOpen
            .AddExtension = True
            .CheckFileExists = True
            .DefaultExt = "prj"
            .FileName = "*.prj"
            .Filter = "Project Files|*.prj|All Files|*.*"
            ' Without a LastPath the dialog starts in the Projects folder under BasePath.
            If LastPath = "" Then
                .InitialDirectory = BasePath & "Projects\"
            Else
                .InitialDirectory = LastPath
            End If

            If .ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
            ' After loading, the path moves to the top of the recent-projects list.
            LoadProject(.FileName)
            UpdateFileList(.FileName)
        End With
    End Sub

    Private Sub DoAutoSaveXrefChanges_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoAutoSaveXrefChanges.Click
        DoDoAutoSaveXrefChanges()
    End Sub

    Private Sub DoDoAutoSaveXrefChanges()
        ' Toggles auto-save of xref changes; the menu item and the toolbar button share this
        ' routine.
        If DBA.DAS Then DBA.DAS = False Else DBA.DAS = True
        UpdateOptions()
    End Sub

    Private Sub TBAutoRegenOnEdit_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TBAutoRegenOnEdit.Click
        DoDoAutoRegenOnEdit()
    End Sub

    Private Sub TBAutoSaveXrefChanges_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TBAutoSaveXrefChanges.Click
        DoDoAutoSaveXrefChanges()
    End Sub

    Private Sub TBNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TBNew.Click
        DoDoNew()
    End Sub

    ''' <summary>
    ''' Puts FP at the head of the four-slot recent list and keeps up to three other entries in
    ''' their earlier order, dropping any whose name matches FP's name regardless of case. Example:
    ''' with A, B, C, D, opening C gives C, A, B, D; opening a new E gives E, A, B, C and drops D.
    ''' </summary>
    Public Sub UpdateFileList(ByVal FP As String)
        Dim Pr(3) As Pro
        Dim II As Integer = 0
        Dim I As Integer = 1
        Dim Nm As String = IO.Path.GetFileNameWithoutExtension(FP)

        Pr(0).Name = Nm
        Pr(0).Path = FP

        ' Slots the loop below does not fill stay empty, so a list with fewer than three other
        ' projects ends in blank entries that UpdateMenus hides.
        For II = 1 To 3
            Pr(II).Name = ""        'Clear duplicates
            Pr(II).Path = ""
        Next

        For II = 0 To 3
            If UCase(Nm) = UCase(Projects(II).Name) Then Continue For

            Pr(I) = Projects(II)
            If I = 3 Then Exit For
            I = I + 1
        Next

        For II = 0 To 3
            Projects(II).Name = ""  'Clear
            Projects(II).Path = ""
        Next

        For II = 0 To 3
            Projects(II) = Pr(II)
        Next

        UpdateMenus()
    End Sub

    ''' <summary>
    ''' Each of the four project items shows its slot's name and is hidden when the name is empty;
    ''' the path appears as a tooltip only when DBA.DTT is set.
    ''' </summary>
    Private Sub UpdateMenus()
        DoProject1.Text = Projects(0).Name
        If DoProject1.Text <> "" Then
            DoProject1.Visible = True
            If DBA.DTT Then
                DoProject1.ToolTipText = Projects(0).Path
            Else
                DoProject1.ToolTipText = ""
            End If
        Else
            DoProject1.Visible = False
        End If

        DoProject2.Text = Projects(1).Name
        If DoProject2.Text <> "" Then
            DoProject2.Visible = True
            If DBA.DTT Then
                DoProject2.ToolTipText = Projects(1).Path
            Else
                DoProject2.ToolTipText = ""
            End If
        Else
            DoProject2.Visible = False
        End If

        DoProject3.Text = Projects(2).Name
        If DoProject3.Text <> "" Then
            DoProject3.Visible = True
            If DBA.DTT Then
                DoProject3.ToolTipText = Projects(2).Path
            Else
                DoProject3.ToolTipText = ""
            End If
        Else
            DoProject3.Visible = False
        End If

        DoProject4.Text = Projects(3).Name
        If DoProject4.Text <> "" Then
            DoProject4.Visible = True
            If DBA.DTT Then
                DoProject4.ToolTipText = Projects(3).Path
            Else
                DoProject4.ToolTipText = ""
            End If
        Else
            DoProject4.Visible = False
        End If

        UpdateMenuOptions()

        If ProjectLoaded Then
            DoSaveProject.Enabled = True
        Else
            DoSaveProject.Enabled = False
        End If

        ' When NoLic is set the save commands keep the states already set; otherwise DemoExpired
        ' disables all four, and any other case enables them, with Save Project following
        ' ProjectLoaded.
        If NoLic Then
        ElseIf DemoExpired Then
            DoSave.Enabled = False
            DoSaveProject.Enabled = False
            DoSaveProjectAs.Enabled = False
            DoSaveWireList.Enabled = False
        Else
            DoSave.Enabled = True
            DoSaveProject.Enabled = ProjectLoaded
            DoSaveProjectAs.Enabled = True
            DoSaveWireList.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Toggles DBA.DTT and reloads tooltips; the menu item and the toolbar button both call this.
    ''' </summary>
    Private Sub DoDoDisplayToolTips()
        If DBA.DTT Then DBA.DTT = False Else DBA.DTT = True
        UpdateOptions()
        LoadTTips()
    End Sub

    Private Sub DoDisplayToolTips_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoDisplayToolTips.Click
        DoDoDisplayToolTips()
    End Sub

    Private Sub TBDisplayToolTips_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TBDisplayToolTips.Click
        DoDoDisplayToolTips()
    End Sub

    ''' <summary>
    ''' Each recent-project item loads its slot's path, then UpdateFileList moves that path to the
    ''' top and reorders the menu.
    ''' </summary>
    Private Sub DoProject1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoProject1.Click
        LoadProject(Projects(0).Path)
        UpdateFileList(Projects(0).Path)
    End Sub

    Private Sub DoProject2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoProject2.Click
        LoadProject(Projects(1).Path)
        UpdateFileList(Projects(1).Path)
    End Sub

    Private Sub DoProject3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoProject3.Click
        LoadProject(Projects(2).Path)
        UpdateFileList(Projects(2).Path)
    End Sub

    Private Sub DoProject4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoProject4.Click
        LoadProject(Projects(3).Path)
        UpdateFileList(Projects(3).Path)
    End Sub

    ''' <summary>
    ''' On Error Resume Next ignores any failure in this handler. Entering a white cell clears
    ''' IsMouseDown even during loading, while CurRow and CurCol are recorded only when not loading.
    ''' </summary>
    Private Sub XL_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles XL.CellEnter
        On Error Resume Next

        If XL.CurrentCell.Style.BackColor = Drawing.Color.White Then IsMouseDown = False
        If Loading Then Exit Sub

        CurRow = e.RowIndex
        CurCol = e.ColumnIndex

        ' Once some cell has been recorded, a non-white cell only enables Tic; otherwise the cell
        ' becomes the last recorded cell, editing begins and its value is kept in InVal as text,
        ' or as "" when it has none.
        If XL.CurrentCell.Style.BackColor <> Drawing.Color.White And LastCellCol <> -1 And LastCellRow <> -1 Then
            Tic.Enabled = True
        Else
            LastCellRow = XL.CurrentCellAddress.Y
            LastCellCol = XL.CurrentCellAddress.X
            XL.BeginEdit(True)
            If XL.CurrentCell.Value Is Nothing Then
                InVal = ""
            Else
                InVal = XL.CurrentCell.Value.ToString
            End If
        End If
    End Sub

End Class

' Handles the main form's grid and toolbar events. PL, NL and XL are the grids shown on tabs 1, 2
' and 3 of SST. When a cell that may not be edited is entered, the CellEnter handlers start the
' Tic timer. Tic_Tick then calls GoToNext or GoToPrevious, which move the selection to the nearest
' white cell in the direction of travel. Shared fields track the position: CurRow/CurCol,
' LastRow/LastCol, LastCellRow/LastCellCol and NoTic. The remaining handlers toggle DBA option
' flags and refresh the UI through UpdateOptions, or update status-bar text, statistics and column
' width percentages.
Imports System.IO
Imports WireListTranslator.Vars
Imports WireListTranslator.Cases
Imports WireListTranslator.DBF

Partial Public Class Main
    Inherits System.Windows.Forms.Form

#Region "GUI EVENTS"
    ''' <summary>
    ''' Column 6 is the only editable PL column. Entering any other column starts Tic to move on,
    ''' but only once an editable cell has been recorded (LastCell* not -1). Before that, the first
    ''' cell entered is recorded whatever its column.
    ''' </summary>
    Private Sub PL_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles PL.CellEnter
        ' Any runtime error, such as a missing current cell, is skipped and the handler carries on
        ' with the next statement.
        On Error Resume Next
        IsMouseDown = False
        ' While the grid is being filled, cell entry must not move the selection or start edits.
        If Loading Then Exit Sub
        CurRow = e.RowIndex
        CurCol = e.ColumnIndex
        If e.ColumnIndex <> 6 And LastCellCol <> -1 And LastCellRow <> -1 Then
            Tic.Enabled = True
            Exit Sub
        End If
        ' Remembers the last editable cell so that GoToLast can return to it when a move runs off
        ' the grid.
        LastCellRow = PL.CurrentCellAddress.Y
        LastCellCol = PL.CurrentCellAddress.X
        ' BeginEdit(True) opens the editor with its text selected, so typing replaces the value.
        PL.BeginEdit(True)
        If PL.CurrentCell.Value Is Nothing Then
            ' InVal keeps the value from before editing, with an empty cell stored as an empty
            ' string, for comparison when the edit ends.
            InVal = ""
        Else
            InVal = PL.CurrentCell.Value.ToString
        End If
    End Sub
    Private Sub NL_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles NL.CellEnter
        On Error Resume Next
        ' Only NL columns 3 and 5 take part in edit tracking; entering any other column is ignored
        ' here.
        If e.ColumnIndex <> 3 And e.ColumnIndex <> 5 Then Exit Sub
        ' White and LightCyan mark editable NL cells. A pending mouse-down is cleared only when an
        ' editable cell is reached.
        If NL.CurrentCell.Style.BackColor = Color.White Or NL.CurrentCell.Style.BackColor = Color.LightCyan Then IsMouseDown = False
        If Loading Then Exit Sub
        CurRow = e.RowIndex
        CurCol = e.ColumnIndex
        ' An uneditable colour means a skip is wanted. Tic moves the selection once a previous
        ' editable cell is known.
        If NL.CurrentCell.Style.BackColor <> Color.White And NL.CurrentCell.Style.BackColor <> Color.LightCyan And LastCellCol <> -1 And LastCellRow <> -1 Then
            Tic.Enabled = True
            Exit Sub
        End If
        LastCellRow = NL.CurrentCellAddress.Y
        LastCellCol = NL.CurrentCellAddress.X
        NL.BeginEdit(True)
        ' GV and GVCol mark that an NL cell in this column is being edited. NL_CellLeave clears GV
        ' again.
        GV = "NL"
        GVCol = e.ColumnIndex
        If NL.CurrentCell.Value Is Nothing Then
            InVal = ""
        Else
            InVal = NL.CurrentCell.Value.ToString
        End If
    End Sub
    Private Sub TBSaveDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TBSaveDB.Click
        ' Saves the current DBA.DAS value, forces it to True for this CheckForSave call, then
        ' restores it, so the toolbar save never changes the stored setting.
        Dim DAS As Boolean = DBA.DAS
        DBA.DAS = True
        CheckForSave(False)
        DBA.DAS = DAS
    End Sub
    Private Sub DoSaveProject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoSaveProject.Click
        ' Nothing is saved when the first project has no path.
        If Projects(0).Path <> "" Then SaveProject(Projects(0).Path)
    End Sub
    Private Sub TBLoadLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TBLoadLast.Click
        DoDoLoadLast()
    End Sub
    ''' <summary>
    ''' Shared by the toolbar button and the menu item. It flips DBA.DLL, and UpdateOptions
    ''' refreshes the controls that show it.
    ''' </summary>
    Private Sub DoDoLoadLast()
        If DBA.DLL = True Then
            DBA.DLL = False
        Else
            DBA.DLL = True
        End If
        UpdateOptions()
    End Sub
    Private Sub DoLoadLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoLoadLast.Click
        DoDoLoadLast()
    End Sub
    Private Sub PL_CellMouseEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles PL.CellMouseEnter
        SetTT(PL, e.ColumnIndex)
    End Sub
    Private Sub NL_CellLeave(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles NL.CellLeave
        ' LastRow/LastCol hold the cell being left. Tic_Tick compares them with CurRow/CurCol to
        ' tell whether navigation went forward or backward.
        LastRow = e.RowIndex
        LastCol = e.ColumnIndex
        GV = ""
        ' Leaving the last row by Tab or Enter requests a wrap to the start of NL. Leaving row 0
        ' with Shift held requests a wrap to the end. ClearGoTo keeps only one request active.
        If Me.NL.CurrentRow.Index = (Me.NL.RowCount - 1) Then
            If WTF.GetTabState() Or WTF.GetCRState() Then
                ClearGoTo()
                GoToBeginNL = True
            End If
        End If
        If Me.NL.CurrentRow.Index = 0 Then
            If (WTF.GetTabState() Or WTF.GetCRState()) And WTF.GetShiftState() Then
                ClearGoTo()
                GoToEndNL = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Resets all four wrap requests for both grids, so only one can be active at a time.
    ''' </summary>
    Private Sub ClearGoTo()
        GoToBeginNL = False
        GoToBeginPL = False
        GoToEndNL = False
        GoToEndPL = False
    End Sub
    Private Sub NL_CellMouseEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles NL.CellMouseEnter
        SetTT(NL, e.ColumnIndex)
    End Sub
    Private Sub XL_CellLeave(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles XL.CellLeave
        LastRow = e.RowIndex
        LastCol = e.ColumnIndex
    End Sub
    Private Sub XL_CellMouseEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles XL.CellMouseEnter
        SetTT(XL, e.ColumnIndex)
    End Sub
    Private Sub TBPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TBPrint.Click
        DoDoPrint(False)
    End Sub
    Private Sub DoManageLicense_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoManageLicense.Click
        DoDoManageLicense()
        ' After the licence dialog closes, the demo flag and remaining days are read back from
        ' Lic. EnableMode is relabelled only if it already had a value, so an empty mode stays
        ' empty.
        Lic.GetEnableData()
        Demo = Lic.GetDemo
        If EnableMode <> "" Then
            If Demo = True Then
                EnableMode = "DEMO"
            Else
                EnableMode = "FULL"
            End If
        End If
        DaysRemaining = Lic.GetDaysRemaining
    End Sub
    ''' <summary>
    ''' Errors raised while preparing or showing the licence dialog are ignored.
    ''' </summary>
    Private Sub DoDoManageLicense()
        On Error Resume Next
        Lic.SetLoadBton("EnableCode")
        Lic.SetLicMode(True)
        Lic.ShowLic()
    End Sub
    Private Sub DoContact_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoContact.Click
        DoDoContact()
    End Sub
    ''' <summary>
    ''' Opens the same Lic dialog as DoDoManageLicense, but with the contact button and licence mode
    ''' off.
    ''' </summary>
    Private Sub DoDoContact()
        On Error Resume Next
        Lic.SetLoadBton("EnableContact")
        Lic.SetLicMode(False)
        Lic.ShowLic()
    End Sub
    ''' <summary>
    ''' On the parts tab (index 1) this toggles the input flag DEPI; on any other tab it toggles the
    ''' output flag DEPO. Switching either off also clears its companion flag, DCTI or DCTO. The
    ''' headers and both xref tables are then rebuilt so the grids reflect the new setting.
    ''' </summary>
    Private Sub DoDoEDWinPart()
        T.Select()
        If SST.SelectedIndex = 1 Then
            If DBA.DEPI Then
                DBA.DEPI = False
                DBA.DCTI = False
            Else
                DBA.DEPI = True
            End If
        Else
            If DBA.DEPO Then
                DBA.DEPO = False
                DBA.DCTO = False
            Else
                DBA.DEPO = True
            End If
        End If
        UpdateValHeaderColor()
        SeedInXref()
        SeedOutXref(False, True)
        UpdateOptions()
    End Sub
    Private Sub DoEDWinPart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoEDWinPart.Click
        DoDoEDWinPart()
    End Sub
    Private Sub TBEDWinPart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TBEDWinPart.Click
        DoDoEDWinPart()
    End Sub
    Private Sub TBCompType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TBCompType.Click
        DoDoCompType()
    End Sub
    ''' <summary>
    ''' Flips the input-side DCTI on the parts tab and the output-side DCTO otherwise, then
    ''' refreshes the headers, xrefs and options in the same order as DoDoEDWinPart.
    ''' </summary>
    Private Sub DoDoCompType()
        If SST.SelectedIndex = 1 Then
            DBA.DCTI = Not DBA.DCTI
        Else
            DBA.DCTO = Not DBA.DCTO
        End If
        UpdateValHeaderColor()
        SeedInXref()
        SeedOutXref(False, True)
        UpdateOptions()
    End Sub
    Private Sub UpdateValHeaderColor()
        Dim HCS1 As New System.Windows.Forms.DataGridViewCellStyle
        Dim HCS2 As New System.Windows.Forms.DataGridViewCellStyle
        Dim HCS3 As New System.Windows.Forms.DataGridViewCellStyle
        ' Converting SelectedIndex - 1 to Boolean gives False only on tab 1. So on the parts tab
        ' the input flags DEPI/DCTI decide the colour, and on other tabs the output flags
        ' DEPO/DCTO. For example, SelectedIndex 3 gives 2, which converts to True and selects
        ' DEPO.
        Dim FF As Boolean = (SST.SelectedIndex - 1)
        If (DBA.DEPO And FF) Or (DBA.DEPI And Not FF) Then
            HCS3.BackColor = Color.Yellow
        Else
            ' XL column 1's header colour is taken as the normal header colour when a flag is off.
            HCS3.BackColor = XL.Columns(1).HeaderCell.Style.BackColor
        End If
        If (DBA.DCTO And FF) Or (DBA.DCTI And Not FF) Then
            HCS1.BackColor = Color.Yellow
        Else
            HCS1.BackColor = XL.Columns(1).HeaderCell.Style.BackColor
        End If
        ' The DCT flag highlights PL header 1 on the parts tab, otherwise XL header 0. Visual
        ' styles are switched off so the custom back colour is drawn.
        If SST.SelectedIndex = 1 Then
            PL.EnableHeadersVisualStyles = False
            PL.Columns(1).HeaderCell.Style = HCS1
        Else
            XL.EnableHeadersVisualStyles = False
            XL.Columns(0).HeaderCell.Style = HCS1
        End If
        If (DBA.DEPO And FF) Or (DBA.DEPI And Not FF) Then
            HCS2.BackColor = Color.Yellow
        Else
            HCS2.BackColor = XL.Columns(1).HeaderCell.Style.BackColor
        End If
        ' The DEP flag highlights PL header 5 on the parts tab, otherwise XL header 4.
        If SST.SelectedIndex = 1 Then
            PL.EnableHeadersVisualStyles = False
            PL.Columns(5).HeaderCell.Style = HCS2
        Else
            XL.EnableHeadersVisualStyles = False
            XL.Columns(4).HeaderCell.Style = HCS2
        End If
    End Sub
    Private Sub DoCompType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoCompType.Click
        DoDoCompType()
    End Sub
    ''' <summary>
    ''' Runs as a one-shot: the timer disables itself at once, and CellEnter or the GoTo helpers
    ''' re-arm it.
    ''' </summary>
    Private Sub Tic_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tic.Tick
        Dim D As DataGridView
        Dim GoNext As Boolean = False
        Tic.Enabled = False
        ' A set NoTic swallows exactly one tick and is cleared.
        If NoTic Then
            NoTic = False
            Exit Sub
        End If
        Select Case SST.SelectedIndex
            Case 1
                D = PL
                If PL.RowCount = 0 Then Exit Sub
                ' With no mouse-down pending, the column adjustment below is skipped and only the
                ' direction-based move runs.
                If IsMouseDown Then
                    IsMouseDown = False
                Else
                    Exit Select
                End If
                If PL.CurrentCellAddress.X <> 6 Then
                    ' After a mouse click on an uneditable PL cell, the selection moves to the
                    ' last column of the same row.
                    PL.CurrentCell = PL.Rows(PL.CurrentCellAddress.Y).Cells(PL.ColumnCount - 1)
                End If
            Case 2
                D = NL
                If NL.RowCount = 0 Then Exit Sub
                If IsMouseDown Then
                    IsMouseDown = False
                Else
                    Exit Select
                End If
                If NL.CurrentCellAddress.X <> 3 And NL.CurrentCellAddress.X <> 5 Then
                    NL.CurrentCell = NL.Rows(NL.CurrentCellAddress.Y).Cells(NL.ColumnCount - 1)
                End If
            Case 3
                D = XL
                If XL.RowCount = 0 Then Exit Sub
                If IsMouseDown Then
                    IsMouseDown = False
                Else
                    Exit Select
                End If
                ' On the xref tab, a pending click is handed to CaseXL_CellClick with the current
                ' cell position.
                CaseXL_CellClick(XL.CurrentCellAddress.X, XL.CurrentCellAddress.Y)
            Case Else
                Exit Sub
        End Select
        ' GoNext is set when the newly entered cell lies before the one just left, in reading
        ' order, and then the backward search runs. For example, CurRow 4 and LastRow 5 is
        ' backward; so is CurRow 5, LastRow 5, CurCol 2, LastCol 4. Everything else searches
        ' forward.
        If CurRow < LastRow Then GoNext = True
        If CurCol < LastCol And CurRow = LastRow Then GoNext = True
        If GoNext Then
            GoToPrevious(D, Color.White, False, D.CurrentCellAddress.X, D.CurrentCellAddress.Y)
        Else
            GoToNext(D, Color.White, False, D.CurrentCellAddress.X, D.CurrentCellAddress.Y)
        End If
    End Sub
    ''' <summary>
    ''' Scans from (c, r) left to right, then row by row, for the first cell whose back colour
    ''' equals Colr. The starting cell is tested too, so an already matching cell is kept. Running
    ''' past the last row sends XL to its first row and the other grids back to the last editable
    ''' cell.
    ''' </summary>
    Private Sub GoToNext(ByVal CDG As DataGridView, ByVal Colr As Color, ByVal NoData As Boolean, ByVal c As Integer, ByVal r As Integer)
        ' A -1 index means there is no current cell, so nothing is moved.
        If c = -1 Or r = -1 Then Exit Sub
        If r >= CDG.RowCount Then
            GoToLast(CDG)
            Exit Sub
        End If
L2:
        Do While CDG.Item(c, r).Style.BackColor <> Colr
            c = c + 1
            If c >= CDG.ColumnCount Then
                c = 0
                r = r + 1
                If r >= CDG.RowCount Then
                    If CDG.Name = "XL" Then
                        GoToFirstXL()
                    Else
                        GoToLast(CDG)
                    End If
                    Exit Sub
                End If
            End If
        Loop
        ' When NoData is set, a matching cell that holds a value does not count. The search moves
        ' one row down in the same column and scans again.
        If NoData Then
            If CDG.Rows(r).Cells(c).Value IsNot "" And CDG.Rows(r).Cells(c).Value IsNot Nothing Then
                r = r + 1
                If r >= CDG.RowCount Then
                    If CDG.Name = "XL" Then
                        GoToFirstXL()
                    Else
                        GoToLast(CDG)
                    End If
                    Exit Sub
                End If
                GoTo L2
            End If
        End If
        CDG.CurrentCell = CDG.Rows(r).Cells(c)
    End Sub
    ''' <summary>
    ''' Mirror of GoToNext. It scans right to left and up the rows. Running off row 0 sends XL to
    ''' its last row and the other grids back to the last editable cell.
    ''' </summary>
    Private Sub GoToPrevious(ByVal CDG As DataGridView, ByVal Colr As Color, ByVal NoData As Boolean, ByVal c As Integer, ByVal r As Integer)
        If c = -1 Or r = -1 Then Exit Sub
        If r < 0 Then
            GoToLast(CDG)
            Exit Sub
        End If
L2:
        Do While CDG.Item(c, r).Style.BackColor <> Colr
            c = c - 1
            ' Wrapping off column 0 continues at the last column of the row above.
            If c = -1 Then
                c = CDG.ColumnCount - 1
                r = r - 1
                If r < 0 Then
                    If CDG.Name = "XL" Then
                        GoToLasttXL()
                    Else
                        GoToLast(CDG)
                    End If
                    Exit Sub
                End If
            End If
        Loop
        If NoData Then
            If CDG.Rows(r).Cells(c).Value IsNot "" And CDG.Rows(r).Cells(c).Value IsNot Nothing Then
                r = r - 1
                If r < 0 Then
                    If CDG.Name = "XL" Then
                        GoToLasttXL()
                    Else
                        GoToLast(CDG)
                    End If
                    Exit Sub
                End If
                GoTo L2
            End If
        End If
        CDG.CurrentCell = CDG.Rows(r).Cells(c)
    End Sub
    ''' <summary>
    ''' Wrap target for XL when a forward search runs out. An Enter keypress keeps the current
    ''' column in row 0; otherwise it picks the first white cell among columns 1, 2 and 3 of row 0.
    ''' If none is white, the selection stays where it was.
    ''' </summary>
    Private Sub GoToFirstXL()
        Dim c As Integer = XL.CurrentCell.ColumnIndex
        On Error GoTo L0
        ' While CTRL is set, focus goes to T and the timer is re-armed instead of moving.
        If CTRL Then
            T.Select()
            Tic.Enabled = True
            Exit Sub
        End If
        If XL.RowCount = 0 Then
            T.Select()
            Exit Sub
        End If
        ' Any -1 position marker means tracking is not set up yet, so focus just moves to T.
        If LastCellCol = -1 Or LastCellRow = -1 Or LastRow = -1 Or LastCol = -1 Or CurRow = -1 Or CurCol = -1 Then
            T.Select()
            Exit Sub
        End If
        ' NoTic is raised while the cell is set here; Tic_Tick skips one tick and clears it
        ' whenever it finds the flag set.
        NoTic = True
        If WTF.GetCRState() Then
            XL.CurrentCell = XL.Rows(0).Cells(c)
        Else
            If XL.Item(1, 0).Style.BackColor = Color.White Then
                XL.CurrentCell = XL.Rows(0).Cells(1)
            Else
                If XL.Item(2, 0).Style.BackColor = Color.White Then
                    XL.CurrentCell = XL.Rows(0).Cells(2)
                Else
                    If XL.Item(3, 0).Style.BackColor = Color.White Then
                        XL.CurrentCell = XL.Rows(0).Cells(3)
                    End If
                End If
            End If
        End If
        NoTic = False
L0:
    End Sub
    ''' <summary>
    ''' Wrap target for XL when a backward search runs past row 0. It picks the first white cell
    ''' among columns 3, 2 and 1 of the last row, in that order.
    ''' </summary>
    Private Sub GoToLasttXL()
        Dim r As Integer = XL.RowCount - 1
        On Error GoTo L0
        If CTRL Then
            T.Select()
            Tic.Enabled = True
            Exit Sub
        End If
        If XL.RowCount = 0 Then
            T.Select()
            Exit Sub
        End If
        If LastCellCol = -1 Or LastCellRow = -1 Or LastRow = -1 Or LastCol = -1 Or CurRow = -1 Or CurCol = -1 Then
            T.Select()
            Exit Sub
        End If
        NoTic = True
        If XL.Item(3, r).Style.BackColor = Color.White Then
            XL.CurrentCell = XL.Rows(r).Cells(3)
        Else
            If XL.Item(2, r).Style.BackColor = Color.White Then
                XL.CurrentCell = XL.Rows(r).Cells(2)
            Else
                If XL.Item(1, r).Style.BackColor = Color.White Then
                    XL.CurrentCell = XL.Rows(r).Cells(1)
                End If
            End If
        End If
        NoTic = False
L0:
    End Sub
    ''' <summary>
    ''' Returns the grid to the last editable cell recorded by CellEnter. It has the same CTRL,
    ''' empty-grid and -1 guards as the XL wrap helpers.
    ''' </summary>
    Private Sub GoToLast(ByVal CDG As DataGridView)
        On Error GoTo L0
        If CTRL Then
            T.Select()
            Tic.Enabled = True
            Exit Sub
        End If
        If CDG.RowCount = 0 Then
            T.Select()
            Exit Sub
        End If
        If LastCellCol = -1 Or LastCellRow = -1 Or LastRow = -1 Or LastCol = -1 Or CurRow = -1 Or CurCol = -1 Then
            T.Select()
            Exit Sub
        End If
        NoTic = True
        CDG.CurrentCell = CDG.Rows(LastCellRow).Cells(LastCellCol)
        NoTic = False
L0:
    End Sub
    Private Sub PL_CellLeave(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles PL.CellLeave
        LastRow = e.RowIndex
        LastCol = e.ColumnIndex
        ' Same wrap-request logic as NL_CellLeave, but setting the PL flags.
        If Me.PL.CurrentRow.Index = (Me.PL.RowCount - 1) Then
            If WTF.GetTabState() Or WTF.GetCRState() Then
                ClearGoTo()
                GoToBeginPL = True
            End If
        End If
        If Me.PL.CurrentRow.Index = 0 Then
            If (WTF.GetTabState() Or WTF.GetCRState()) And WTF.GetShiftState() Then
                ClearGoTo()
                GoToEndPL = True
            End If
        End If
    End Sub
    Private Sub SST_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SST.SelectedIndexChanged
        ' SST index 0 is input nets, 1 parts (PL), 2 nets (NL), 3 xref (XL), 4 output nets and 5
        ' output parts. Each grid tab selects its first cell and recolours the headers.
        Select Case SST.SelectedIndex
            Case 0
                Me.InNet.Select()
            Case 1
                ' The parts context menu depends on the input mode and on whether parts are
                ' present.
                If InMode = "EDIF200" Then
                    PL.ContextMenuStrip = PartsMenu
                Else
                    If NoParts Then PL.ContextMenuStrip = PartsMenu2 Else PL.ContextMenuStrip = PartsMenu3
                End If
                If PL.RowCount > 0 Then PL.CurrentCell = PL.Rows(0).Cells(0)
                PL.Select()
                UpdateValHeaderColor()
                UpdatePLColor()
            Case 2
                UpdateNLEnables()
                If NL.RowCount > 0 Then NL.CurrentCell = NL.Rows(0).Cells(0)
                NL.Select()
                UpdateValHeaderColor()
            Case 3
                ' The output xref is rebuilt before XL is shown, so it matches the current
                ' options.
                SeedOutXref(False, False)
                If XL.RowCount > 0 Then XL.CurrentCell = XL.Rows(0).Cells(0)
                XL.Select()
                UpdateValHeaderColor()
            Case 4
                Me.OutNet.Select()
            Case 5
                Me.OutPart.Select()
        End Select
        ' Position markers are reset to 0 rather than -1, which lets the guards in the GoTo
        ' helpers pass. Tic is armed once so the new tab gets a navigation check.
        LastRow = 0
        LastCol = 0
        CurRow = 0
        CurCol = 0
        LastCellRow = 0
        LastCellCol = 0
        NoTic = False
        Tic.Enabled = True
        UpdateOptions()
    End Sub
    Private Sub TBStats_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TBStats.Click
        DoDoStats()
    End Sub
    Public Sub DoDoStats()
        GetStats()
        Dim MsgStats As String
        Dim TypeSpc As String = ""
        ' UBound serves as the count, and each loop stops at UBound - 1, so the arrays keep one
        ' slot beyond their last listed entry.
        MsgStats = "Total Parts = " & Format(UBound(DBA.Parts), "") & vbCrLf
        MsgStats = MsgStats & "    Total Components:" & vbCrLf
        For Ind As Integer = 0 To UBound(TotalParts) - 1
            ' Each name gets trailing spaces and is cut to TotalTypeLen characters so the "="
            ' signs line up in columns.
            TypeSpc = WTF.LeftStr(TotalParts(Ind).Type & Space(TotalTypeLen), TotalTypeLen)
            MsgStats = MsgStats & "    " & TypeSpc & " = " & Format(TotalParts(Ind).Count, "") & vbCrLf
        Next
        MsgStats = MsgStats & vbCrLf
        ' The unused-parts section appears only when parts were removed. Its "Removed" heading is
        ' added only when DBA.DRUP is set.
        If TotalPartsRemoved > 0 Then
            MsgStats = MsgStats & "Total Unused Parts = " & Format(UBound(DBA.PartsNotUsed), "") & vbCrLf
            If DBA.DRUP Then
                MsgStats = MsgStats & "    Unused Parts Removed:" & vbCrLf
            End If
            For Ind As Integer = 0 To UBound(DBA.PartsNotUsed) - 1
                MsgStats = MsgStats & "    " & DBA.PartsNotUsed(Ind) & vbCrLf
            Next
            MsgStats = MsgStats & vbCrLf
        End If

        MsgStats = MsgStats & "Total Nets = " & Format(UBound(TotalNets), "") & vbCrLf
        MsgStats = MsgStats & "    Total Nodes:" & vbCrLf
        For Ind As Integer = 0 To UBound(TotalNets) - 1
            TypeSpc = WTF.LeftStr(TotalNets(Ind).Net & Space(TotalNetsLen), TotalNetsLen)
            MsgStats = MsgStats & "    " & TypeSpc & " = " & Format(TotalNets(Ind).Count, "") & vbCrLf
        Next
        ' The alternate-pad, empty-net and single-node sections are added only when their totals
        ' are above zero.
        If TotalAltPads > 0 Then
            MsgStats = MsgStats & vbCrLf
            MsgStats = MsgStats & "Total Alt. Pads = " & Format(TotalAltPads, "") & vbCrLf
            MsgStats = MsgStats & "Total Alt. Pads Assigned = " & Format(TotalAltPadsAssigned, "") & vbCrLf
        End If
        If TotalEmptyNets > 0 Then
            MsgStats = MsgStats & vbCrLf
            MsgStats = MsgStats & "Total Empty Nets = " & Format(TotalEmptyNets, "") & vbCrLf
        End If
        If TotalSingleNodeNets > 0 Then
            MsgStats = MsgStats & vbCrLf
            MsgStats = MsgStats & "Total Single Node Nets = " & Format(TotalSingleNodeNets, "") & vbCrLf
        End If
        On Error Resume Next
        With _LM
            IsEC = False
            ' _LM is shown in "SM" mode when AreErrors is set. The mode is cleared again after the
            ' text is set and before Show.
            If AreErrors Then .Mode = "SM" Else .Mode = ""
            .SetMsgTxt("Statistics", MsgStats)
            .Mode = ""
            .Show()
        End With
    End Sub
    Private Sub TBConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TBConfig.Click
        On Error Resume Next
        ' The message window is closed before the modal configuration dialog opens.
        If _LM.Visible Then _LM.Close()
        _Config.ShowDialog()
    End Sub
#Region "DGV Column Display"
    ''' <summary>
    ''' Each width change stores the columns' widths as percentages in the grid's array. RS then
    ''' applies them.
    ''' </summary>
    Private Sub PL_ColumnWidthChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles PL.ColumnWidthChanged
        CalcPLcol(PL, PartCol)
        RS()
    End Sub
    Private Sub NL_ColumnWidthChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles NL.ColumnWidthChanged
        CalcPLcol(NL, NetCol)
        RS()
    End Sub
    Private Sub XL_ColumnWidthChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles XL.ColumnWidthChanged
        CalcPLcol(XL, XLCol)
        RS()
    End Sub
    ''' <summary>
    ''' Converts each column except the last into a rounded percentage of GV.Width - 22. For
    ''' example, with a width of 522, a column 100 wide gives 20. After the loop, Ind is ColumnCount
    ''' - 1, and the last column gets 100 minus the sum, so the parts always total 100. With one
    ''' column, the loop does not run and that column gets 100.
    ''' </summary>
    Public Sub CalcPLcol(ByVal GV As DataGridView, ByVal CA() As Integer)
        Dim TT As Integer = 0
        Dim Ind As Integer = 0
        ' Skipped while RSing is set, so resizing during an RS pass does not overwrite the stored
        ' percentages.
        If RSing Then Exit Sub
        For Ind = 0 To GV.ColumnCount - 2
            CA(Ind) = CInt(GV.Columns(Ind).Width / (GV.Width - 22) * 100)
            TT = TT + CA(Ind)
        Next
        CA(Ind) = 100 - TT
    End Sub
#End Region
    Private Sub TBOF_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TBOF.MouseEnter
        ' Hovering shows the output format in the first status panel. MouseLeave restores the
        ' normal text through UpdateStats.
        Me.Stats.Items(0).Text = "Output Format = " & GenMode & DBA.SubOutFileFormat
    End Sub
    Private Sub TBOF_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TBOF.MouseLeave
        UpdateStats()
    End Sub
    Private Sub DoOutputFormat_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoOutputFormat.MouseEnter
        Me.Stats.Items(0).Text = "Output Format = " & GenMode & DBA.SubOutFileFormat
    End Sub
    Private Sub DoOutputFormat_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoOutputFormat.MouseLeave
        UpdateStats()
    End Sub
    Private Sub TBOpen_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TBOpen.MouseEnter
        Me.Stats.Items(0).Text = "Input File = " & Path.GetFileName(InputWireListPath)
    End Sub
    Private Sub TBOpen_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TBOpen.MouseLeave
        UpdateStats()
    End Sub
    Private Sub DoFiles_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoFiles.MouseEnter
        Me.Stats.Items(0).Text = "Input File = " & Path.GetFileName(InputWireListPath)
    End Sub
    Private Sub DoFiles_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoFiles.MouseLeave
        UpdateStats()
    End Sub
    Private Sub DoGenerateWireList_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoGenerateWireList.MouseEnter
        Dim FN As String = GenMode & DBA.SubOutFileFormat
        ' Previews the output name from the input file's base name. For example, "board.net" with
        ' format text "XYZ" shows "board_(XYZ)...".
        Me.Stats.Items(0).Text = "Output File = " & Path.GetFileNameWithoutExtension(InputWireListPath) & "_(" & FN & ")..."
    End Sub
    Private Sub DoGenerateWireList_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoGenerateWireList.MouseLeave
        UpdateStats()
    End Sub
    Private Sub DoEmptyNets_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoEmptyNets.Click
        DoDoEmptyNets()
    End Sub
    Private Sub DoDoEmptyNets()
        ' Flips DBA.DDEN; the toolbar and the menu item share this path.
        If DBA.DDEN = True Then DBA.DDEN = False Else DBA.DDEN = True
        UpdateOptions()
    End Sub
    Private Sub TBEmptyNets_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TBEmptyNets.Click
        DoDoEmptyNets()
    End Sub
    ''' <summary>
    ''' A right click on a non-empty net name in column 0 opens NetMenu. It is placed at column 0's
    ''' right edge, at the mouse Y offset by the Top of NL, SSTInNet and SST. Any error, such as a
    ''' missing cell value, ends the handler silently.
    ''' </summary>
    Private Sub NL_CellMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles NL.CellMouseUp
        On Error GoTo L0
        Dim CR As Integer = e.RowIndex
        If e.ColumnIndex = 0 And e.Button = Windows.Forms.MouseButtons.Right Then
            If NL.Rows(CR).Cells(0).Value.ToString = "" Then Exit Sub
            NetMenu.Show(Me, New Point(NL.Columns(0).Width, CInt(CurNLY + NL.Top + SSTInNet.Top + SST.Top)))
        End If
L0:
    End Sub
    Private Sub NL_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NL.MouseMove
        ' Keeps the latest mouse position over NL. CellMouseUp uses the Y value to place the
        ' context menu.
        CurNLX = e.X
        CurNLY = e.Y
    End Sub
    Private Sub DoNetRename_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoNetRename.Click
        ' CurNLR is the row last clicked, set by NL_CellMouseClick. The local T below is the
        ' dialog title, not the form's T control.
        Dim OldName As String = NL.Rows(CurNLR).Cells(0).Value.ToString
        Dim Msg, T, NewName As String
        Msg = "Rename " & OldName & " to:"
        T = "Rename Net"
        NewName = InputBox(Msg, T)
        ' An empty reply, including Cancel, leaves the name unchanged.
        If NewName = "" Then Exit Sub
        NL.Rows(CurNLR).Cells(0).Value = NewName
        ' Every DBA.Nets entry with the old name is renamed, so the grid and the data stay in
        ' step.
        For ind = 0 To UBound(DBA.Nets) - 1
            If DBA.Nets(ind).Net = OldName Then DBA.Nets(ind).Net = NewName
        Next
    End Sub
    Private Sub NL_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles NL.CellMouseClick
        ' Records the clicked cell for the NetMenu commands such as DoNetRename.
        CurNLC = e.ColumnIndex
        CurNLR = e.RowIndex
    End Sub

#End Region
End Class

' Relabels the main form's three tabs with the current input format and loads a part list by
' handing the file to the loader for the format named in InMode. The loader fills the shared
' header, part and error collections. It also keeps clicks on the XL grid inside a row's white
' cells among columns 1 to 3, and refreshes the output when the generation mode changes. InMode,
' DBF and DBA are shared state that these routines read or update.
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports System.IO
Imports System.Drawing
Imports WireListTranslator.General
Imports WireListTranslator.Files
Imports WireListTranslator.Vars


Partial Module Cases



#Region "Translators..."
    ''' <summary>
    ''' Tab 0 holds the source file, tab 1 the part list and tab 2 the wire list, and each heading
    ''' is prefixed with InMode, so "Altium" gives "Altium Wire List".
    ''' </summary>
    Public Sub UpdateTabHeadings()
        With _Main
            .SST.TabPages(0).Text = InMode & " Source File"
            .SST.TabPages(1).Text = InMode & " Part List"
            .SST.TabPages(2).Text = InMode & " Wire List"
            .SST.SelectedIndex = 2      ' must go to Wire List so TR rests where it needs to be
            ' With the wire list tab now showing, keyboard focus is placed on NL.
            .NL.Select()
        End With
    End Sub

    Public Sub OpenPartList(ByVal filn As String, ByVal ShowErr As Boolean)

        ' InMode must match a case name exactly. Any other value loads nothing, but the path below
        ' is still recorded. Only the Osmond and PADS loaders also receive EndHdr and EndErrors.
        Select Case InMode
            Case "Altium"
                ALTIUM_F.LoadCSVPartList(filn, DBF.ProjectName, Header, HeaderErrors, PartHdr, PartErrors, DBF.PartListFile)
            Case "Vectron"
                VECTRON_F.LoadPartList(filn, DBF.ProjectName, PartHdr, PartErrors, DBF.PartListFile)
            Case "Mentor"
                MENTOR_F.LoadPartList(filn, DBF.ProjectName, PartHdr, PartErrors, DBF.PartListFile)
            Case "Redac"
                REDAC_F.LoadPartList(filn, DBF.ProjectName, PartHdr, PartErrors, DBF.PartListFile)
            Case "Calay"
                CALAY_F.LoadPartList(filn, DBF.ProjectName, PartHdr, PartErrors, DBF.PartListFile)
            Case "CSV"
                _CSVInOut.LoadPartList(filn, DBF.ProjectName, PartHdr, PartErrors, DBF.PartListFile)
            Case "Layo1PCB"
                LAYO1PCB_F.LoadPartList(filn, DBF.ProjectName, Header, HeaderErrors, PartHdr, PartErrors, DBF.PartListFile)
            Case "Eagle"
                EAGLE_F.LoadPartList(filn, DBF.ProjectName, Header, HeaderErrors, PartHdr, PartErrors, DBF.PartListFile)
            Case "Osmond"
                OSMOND_F.LoadPartList(filn, Header, HeaderErrors, PartHdr, PartErrors, EndHdr, EndErrors, DBF.PartListFile)
            Case "PADS"
                PADS_F.LoadPartList(filn, Header, HeaderErrors, PartHdr, PartErrors, EndHdr, EndErrors, DBF.PartListFile)
            Case "McCAD"
                MCCAD_F.LoadPartList(filn, Header, HeaderErrors, PartHdr, PartErrors, DBF.PartListFile)
            Case "PCBInvestigator"
                PCBINVESTIGATOR_F.LoadPartList(filn, Header, HeaderErrors, PartHdr, PartErrors, DBF.PartListFile)
            Case "ProCAD"
                PROCAD_F.LoadPartList(filn, Header, HeaderErrors, PartHdr, PartErrors, DBF.PartListFile)
            Case "Ultiboard"
                ULTIBOARD_F.LoadPartList(filn, Header, HeaderErrors, PartHdr, PartErrors, DBF.PartListFile)
            Case "Ultimate"
                ULTIMATE_F.LoadPartList(filn, DBF.ProjectName, Header, HeaderErrors, PartHdr, PartErrors, DBF.PartListFile)
        End Select
        ' The part path is kept only for a non-empty file name, whether or not a loader ran.
        If filn <> "" Then DBA.InPartPath = filn

    End Sub
#End Region

#Region "DataGridViews..."
    ''' <summary>
    ''' White cells are the selectable ones. A click on a non-white cell moves the current cell to
    ''' the nearest white one in columns 1 to 3, and otherwise focus goes to T.
    ''' </summary>
    Public Sub CaseXL_CellClick(ByVal cc As Integer, ByVal Row As Integer)
        Dim BCol As Integer = 0
        Dim ECol As Integer = 0

        With _Main

            If .XL.RowCount = 0 Then Exit Sub
            If .XL.CurrentRow.Index = -1 Then Exit Sub
            ' A click on a white cell is accepted as it is, with no redirect and no change of
            ' focus.
            If .XL.Rows(Row).Cells(cc).Style.BackColor = Color.White Then Exit Sub

            ' BCol is the first white column and ECol the last. Both stay 0 when none of columns 1
            ' to 3 is white.
            If .XL.Rows(Row).Cells(1).Style.BackColor = Color.White Then
                BCol = 1
            ElseIf .XL.Rows(Row).Cells(2).Style.BackColor = Color.White Then
                BCol = 2
            ElseIf .XL.Rows(Row).Cells(3).Style.BackColor = Color.White Then
                BCol = 3
            End If

            If .XL.Rows(Row).Cells(3).Style.BackColor = Color.White Then
                ECol = 3
            ElseIf .XL.Rows(Row).Cells(2).Style.BackColor = Color.White Then
                ECol = 2
            ElseIf .XL.Rows(Row).Cells(1).Style.BackColor = Color.White Then
                ECol = 1
            End If

            ' For example, with only columns 2 and 3 white, a click on column 1 gives 1 < BCol =
            ' 2, so column 2 becomes current. A click on column 4 gives 4 > ECol = 3, so column 3
            ' becomes current.
            If cc < BCol Then

                If .XL.Rows(Row).Cells(1).Style.BackColor = Color.White Then
                    .XL.CurrentCell = .XL.Rows(Row).Cells(1)
                    Exit Sub
                ElseIf .XL.Rows(Row).Cells(2).Style.BackColor = Color.White Then
                    .XL.CurrentCell = .XL.Rows(Row).Cells(2)
                    Exit Sub
                ElseIf .XL.Rows(Row).Cells(3).Style.BackColor = Color.White Then
                    .XL.CurrentCell = .XL.Rows(Row).Cells(3)
                    Exit Sub
                End If

            ElseIf cc > ECol Then

                If .XL.Rows(Row).Cells(3).Style.BackColor = Color.White Then
                    .XL.CurrentCell = .XL.Rows(Row).Cells(3)
                    Exit Sub
                ElseIf .XL.Rows(Row).Cells(2).Style.BackColor = Color.White Then
                    .XL.CurrentCell = .XL.Rows(Row).Cells(2)
                    Exit Sub
                ElseIf .XL.Rows(Row).Cells(1).Style.BackColor = Color.White Then
                    .XL.CurrentCell = .XL.Rows(Row).Cells(1)
                    Exit Sub
                End If

            End If
            ' Reached when the clicked column lies between BCol and ECol, or when no cell in
            ' columns 1 to 3 is white.
            .T.Select()
        End With
    End Sub

#End Region

    ''' <summary>
    ''' Passes the current GenMode to OutFileChanged and then sets the cursor back to the default.
    ''' </summary>
    Public Sub UpdateGenMode()
        _Main.OutFileChanged(GenMode)
        _Main.Cursor = Cursors.Default
    End Sub

End Module

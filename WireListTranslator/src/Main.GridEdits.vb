' Handles edits in the grids PL, XL and NL of the main form and keeps DBA's arrays and the grid
' rows in step. Each CellEndEdit handler compares the new cell text with InVal and acts only on a
' change. It passes the change to DBF, spreads it to every matching row through UpdatePartList,
' UpdateXrefList or UpdateNetList, flags the data as changed, regenerates the output net when
' DBA.DAR (and for XL and NL also GenMode) allows, and refreshes stats and enables. Grid row i is
' taken to match array element i, and DBA's arrays keep one unused element past their last entry,
' so loops stop at UBound - 1.
Imports System.ComponentModel


Partial Public Class Main
    Inherits System.Windows.Forms.Form

#Region "Edit functions"

    ''' <summary>
    ''' Writes the cross-reference id EDWin into column 6 and into Parts(i).XRefID of every PL row
    ''' whose part, package and library match, ignoring case. Component type is compared only when
    ''' DBA.DCTI is off, and value only when DBA.DEPI is off. One edit therefore updates all
    ''' identical parts, e.g. every 10k resistor with the same package. UBound = 0 means only the
    ''' spare slot exists, so there is nothing to match.
    ''' </summary>
    Public Sub UpdatePartList(ByRef comptype As String, ByVal part As String, ByVal package As String, ByVal library As String, ByVal value As String, ByVal EDWin As String)
        If UBound(DBA.Parts) = 0 Then Exit Sub
        For i = 0 To PL.RowCount - 1
            If Not DBA.DCTI Then
                If Not UCase(DBA.Parts(i).CompType) = UCase(comptype) Then Continue For
            End If
            If Not UCase(DBA.Parts(i).Part) = UCase(part) Then Continue For
            If Not UCase(DBA.Parts(i).Package) = UCase(package) Then Continue For
            If Not UCase(DBA.Parts(i).Library) = UCase(library) Then Continue For
            If Not DBA.DEPI Then
                If Not UCase(DBA.Parts(i).Value) = UCase(value) Then Continue For
            End If
            ' Row i and Parts(i) are assumed to be the same part, so grid and array are kept equal
            ' here.
            PL.Rows(i).Cells(6).Value = EDWin
            DBA.Parts(i).XRefID = EDWin
        Next
    End Sub

    ''' <summary>
    ''' With InXR set, gives each part the XRefID of the first InXref entry that matches all five
    ''' key fields exactly (case-sensitive, unlike UpdatePartList).
    ''' </summary>
    Public Sub LoadXL(ByVal InXR As Boolean)

        If InXR Then
            For p = 0 To UBound(DBA.Parts) - 1
                For x = 0 To UBound(DBA.InXref) - 1
                    With DBA
                        If Not .InXref(x).CompType = .Parts(p).CompType Then Continue For
                        If Not .InXref(x).Part = .Parts(p).Part Then Continue For
                        If Not .InXref(x).Package = .Parts(p).Package Then Continue For
                        If Not .InXref(x).Library = .Parts(p).Library Then Continue For
                        If Not .InXref(x).Value = .Parts(p).Value Then Continue For
                        .Parts(p).XRefID = .InXref(x).XRefID
                        ' Leaves only the inner loop, so the first matching InXref entry wins and
                        ' the next part is searched.
                        Exit For
                    End With
                Next
            Next
        Else

        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the NL grid from DBA.Nets. There are six columns when pin names exist on either
    ''' side, otherwise four. Column 3 (and column 5 in the six-column layout) is the only editable
    ''' one.
    ''' </summary>
    Public Sub LoadNL()

        Dim Comp As String = ""
        Dim Y As Integer = 0
        Dim i As Integer = 0

        If DBA.HasPinNamesIn Or DBA.HasPinNamesOut Then
            NL.ColumnCount = 6
            NL.Columns(4).HeaderText = "Pad Name"
            NL.Columns(5).HeaderText = "Alt Pad Name"
        Else
            NL.ColumnCount = 4
        End If

        ' Alternate pins and pin names are recomputed before display except while a project is
        ' loading.
        If Not ProjectLoading Then
            UpdateAltPins()
            If NL.ColumnCount = 6 Then
                UpdateAltPinNames()
            End If
        End If

        ' Focus moves to T before the rows are cleared, so no NL cell is current or in edit while
        ' the grid is emptied.
        T.Select()
        NL.RowCount = 0

        ' Template styles apply only to cells created afterwards, so they must be set before rows
        ' are added below.
        NL.Columns(0).CellTemplate.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        NL.Columns(1).CellTemplate.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        NL.Columns(2).CellTemplate.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        NL.Columns(3).CellTemplate.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        If NL.ColumnCount = 6 Then
            NL.Columns(4).CellTemplate.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            NL.Columns(5).CellTemplate.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        End If

        NL.Columns(0).CellTemplate.Style.BackColor = Color.Cyan
        NL.Columns(1).CellTemplate.Style.BackColor = Color.Cyan
        NL.Columns(2).CellTemplate.Style.BackColor = Color.Cyan
        If NL.ColumnCount = 6 Then
            NL.Columns(4).CellTemplate.Style.BackColor = Color.Cyan
            NL.Columns(5).CellTemplate.Style.BackColor = Color.White
        End If

        NL.Columns(0).CellTemplate.Style.SelectionBackColor = Color.Cyan
        NL.Columns(1).CellTemplate.Style.SelectionBackColor = Color.Cyan
        NL.Columns(2).CellTemplate.Style.SelectionBackColor = Color.Cyan
        NL.Columns(3).CellTemplate.Style.SelectionBackColor = Color.White
        If NL.ColumnCount = 6 Then
            NL.Columns(4).CellTemplate.Style.SelectionBackColor = Color.Cyan
            NL.Columns(5).CellTemplate.Style.SelectionBackColor = Color.White
        End If

        NL.Columns(0).CellTemplate.Style.SelectionForeColor = Color.Black
        NL.Columns(1).CellTemplate.Style.SelectionForeColor = Color.Black
        NL.Columns(2).CellTemplate.Style.SelectionForeColor = Color.Black
        NL.Columns(3).CellTemplate.Style.SelectionForeColor = Color.Black
        If NL.ColumnCount = 6 Then
            NL.Columns(4).CellTemplate.Style.SelectionForeColor = Color.Black
            NL.Columns(5).CellTemplate.Style.SelectionForeColor = Color.Black
        End If

        NL.Columns(0).ReadOnly = True
        NL.Columns(1).ReadOnly = True
        NL.Columns(2).ReadOnly = True
        NL.Columns(3).ReadOnly = False
        If NL.ColumnCount = 6 Then
            NL.Columns(4).ReadOnly = True
            NL.Columns(5).ReadOnly = False
        End If

        ' One row is kept ahead of the data: each pass fills row i and then adds a row, and the
        ' surplus one is removed after the loop. With no nets, RowCount goes 1 to 0.
        NL.RowCount = 1
        For i = 0 To UBound(DBA.Nets) - 1
            ' Consecutive entries of the same net show the name once. For nets GND, GND, VCC the
            ' column reads "GND", "", "VCC".
            If Not DBA.Nets(i).Net = Comp Then
                NL.Rows(i).Cells(0).Value = DBA.Nets(i).Net
                Comp = DBA.Nets(i).Net
            Else
                NL.Rows(i).Cells(0).Value = ""
            End If
            NL.Rows(i).Cells(1).Value = DBA.Nets(i).Component
            NL.Rows(i).Cells(2).Value = DBA.Nets(i).Pin
            NL.Rows(i).Cells(3).Value = DBA.Nets(i).AltPin
            If NL.ColumnCount = 6 Then
                NL.Rows(i).Cells(4).Value = DBA.Nets(i).PinName
                NL.Rows(i).Cells(5).Value = DBA.Nets(i).AltPinName
            End If

            ' Each cell takes its own copy of the template's style (Mono's cells share the
            ' template's one), so the marks below stay on their own row.
            For c As Integer = 0 To NL.ColumnCount - 1 : NL(c, i).Style = New DataGridViewCellStyle(NL(c, i).Style) : Next
            ' A pin that is not numeric on a row with a component is marked Tomato, and all other
            ' pins stay Cyan.
            If Not IsNumeric(DBA.Nets(i).Pin) And Not DBA.Nets(i).Pin = "0" And Not DBA.Nets(i).Component = "" Then
                NL(2, i).Style.BackColor = Color.Tomato
            Else
                NL(2, i).Style.BackColor = Color.Cyan
            End If

            NL.RowCount = NL.RowCount + 1
        Next

        ' Drops the extra trailing row, leaving exactly UBound(DBA.Nets) rows.
        NL.RowCount = NL.RowCount - 1

    End Sub

    ''' <summary>
    ''' Returns the index of the InXref entry whose part, package and library match the first part
    ''' carrying this component name, or -1. CompType and Value are not compared. With UseEdwin set,
    ''' a part with an empty XRefID never matches any entry.
    ''' </summary>
    Private Function HasXref(ByVal Component As String, ByVal UseEdwin As Boolean) As Integer

        For p = 0 To UBound(DBA.Parts) - 1
            ' Only the first part with this component name is examined. A later duplicate name is
            ' never reached, because both branches below return.
            If DBA.Parts(p).Component = Component Then
                For x = 0 To UBound(DBA.InXref) - 1
                    With DBA
                        If Not .Parts(p).Part = .InXref(x).Part Then Continue For
                        If Not .Parts(p).Package = .InXref(x).Package Then Continue For
                        If Not .Parts(p).Library = .InXref(x).Library Then Continue For
                        If UseEdwin Then
                            If .Parts(p).XRefID = "" Then Continue For
                        End If
                        Return x
                    End With
                Next
                Return -1 'Has Component but no InXref
            End If
        Next
        Return -1 'No Component at all

    End Function

    ''' <summary>
    ''' Sets per row whether the alternate pin (and alternate pin name) cells may be edited. Only
    ''' rows whose component has a cross-reference with a non-empty XRefID are editable. Read-only
    ''' cells are painted Cyan.
    ''' </summary>
    Private Sub UpdateNLEnables()

        ' Any runtime error, such as NL having no current cell, jumps to the end and leaves the
        ' method silently.
        On Error GoTo whoa

        For i = 0 To NL.RowCount - 1

            If HasXref(DBA.Nets(i).Component, True) <> -1 Then
                'Component has xreference
                NL(3, i).Style.BackColor = Color.White
                NL(3, i).ReadOnly = False
                NL(3, i).Style.SelectionBackColor = Color.LightCyan
                If NL.ColumnCount = 6 Then
                    ' The editable alternate pin name cell is White when pin names exist on the
                    ' output side and LightCyan otherwise. It is editable in both cases.
                    If DBA.HasPinNamesOut Then
                        NL(5, i).Style.BackColor = Color.White
                    Else
                        NL(5, i).Style.BackColor = Color.LightCyan
                    End If
                    NL(5, i).ReadOnly = False
                End If

            Else
                'Component has no xreference
                NL(3, i).Style.BackColor = Color.Cyan
                NL(3, i).ReadOnly = True
                NL(3, i).Style.SelectionBackColor = Color.Cyan
                If NL.ColumnCount = 6 Then
                    NL(5, i).Style.BackColor = Color.Cyan
                    NL(5, i).ReadOnly = True
                    NL(5, i).Style.SelectionBackColor = Color.Cyan
                End If
            End If

        Next
        ' A selected read-only cell is deselected so the highlight does not suggest it can be
        ' edited.
        If NL.CurrentCell.ReadOnly Then NL.CurrentCell.Selected = False

        Exit Sub
whoa:

    End Sub

    ''' <summary>
    ''' Acts only when the cell text differs from InVal, with Nothing read as "". The keys are taken
    ''' from DBA.Parts(row) and the new id from column 6. DBF.UpdateXref is called twice with both
    ''' flag pairs, the new id is copied to all matching PL rows, and the output cross-reference is
    ''' reseeded before InXrefChanged is set.
    ''' </summary>
    Private Sub PL_CellEndEdit(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles PL.CellEndEdit

        Dim Val As String = ""
        If PL.CurrentCell.Value Is Nothing Then
            Val = ""
        Else
            Val = PL.CurrentCell.Value.ToString
        End If
        If InVal <> Val Then

            Dim i As Integer = PL.CurrentCell.RowIndex

            Dim ComponentType As String = DBA.Parts(i).CompType
            Dim Part As String = DBA.Parts(i).Part
            Dim Package As String = DBA.Parts(i).Package
            Dim Library As String = DBA.Parts(i).Library
            Dim Value As String = DBA.Parts(i).Value
            Dim XRefID As String = ""
            If PL.Rows(i).Cells(6).Value Is Nothing Then
                XRefID = ""
            Else
                XRefID = PL.Rows(i).Cells(6).Value.ToString
            End If

            DBF.UpdateXref(ComponentType, Part, Package, Library, Value, XRefID, True, True)
            DBF.UpdateXref(ComponentType, Part, Package, Library, Value, XRefID, False, False)

            UpdatePartList(ComponentType, Part, Package, Library, Value, XRefID)

            SeedOutXref(False, True)

            DBF.InXrefChanged = True
            If DBA.DAR Then ReGenOutNet()
            ' After an optional regeneration the view returns to tab 1 and PL, so the edit is seen
            ' in place.
            SST.SelectedIndex = 1
            PL.Select()
            UpdateEnables()
            UpdateStats()

        End If

        ' On the last row with WTF.GetCRState() set, focus leaves the grid for T. The
        ' Shift+Tab-style test below does the same from row 0. Both run whether or not the value
        ' changed.
        If PL.CurrentCell.RowIndex = PL.RowCount - 1 And
            WTF.GetCRState() Then T.Select()

        If PL.CurrentCell.RowIndex = 0 And
            WTF.GetTabState() And
            WTF.GetShiftState() Then T.Select()

    End Sub

    ''' <summary>
    ''' Takes CompType, Value and XRefID from DBA.OutXrefParts(row), and Part, Package and Library
    ''' from grid columns 1 to 3. Nothing cells are read as "". Regeneration runs only when GenMode
    ''' is non-empty and DBA.DAR is set.
    ''' </summary>
    Private Sub XL_CellEndEdit(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles XL.CellEndEdit

        Dim Val As String = ""
        If XL.CurrentCell.Value Is Nothing Then
            Val = ""
        Else
            Val = XL.CurrentCell.Value.ToString
        End If
        If InVal <> Val Then

            Dim i As Integer = XL.CurrentCell.RowIndex

            Dim ComponentType As String = DBA.OutXrefParts(i).CompType
            Dim Part As String = ""
            Dim Package As String = ""
            Dim Library As String = ""

            Dim Value As String = DBA.OutXrefParts(i).Value
            Dim XRefID As String = DBA.OutXrefParts(i).XRefID

            If XL.Rows(i).Cells(1).Value Is Nothing Then
                Part = ""
            Else
                Part = XL.Rows(i).Cells(1).Value.ToString
            End If
            If XL.Rows(i).Cells(2).Value Is Nothing Then
                Package = ""
            Else
                Package = XL.Rows(i).Cells(2).Value.ToString
            End If
            If XL.Rows(i).Cells(3).Value Is Nothing Then
                Library = ""
            Else
                Library = XL.Rows(i).Cells(3).Value.ToString
            End If

            DBF.UpdateXref(ComponentType, Part, Package, Library, Value, XRefID, False, True)
            DBF.UpdateXrefPart(ComponentType, Part, Package, Library, Value, XRefID)
            UpdateXrefList(ComponentType, Part, Package, Library, Value, XRefID)

            DBF.OutXrefChanged = True
            If GenMode <> "" And DBA.DAR Then
                ReGenOutNet()
                SST.SelectedIndex = 3
                XL.Select()
            End If
            UpdateEnables()
            UpdateStats()

        End If

        ' Pressing the CR state on the last row wraps to the first XL row through GoToFirstXL,
        ' rather than moving focus out as PL and NL do.
        If WTF.GetCRState() And XL.CurrentRow.Index = XL.RowCount - 1 Then GoToFirstXL()

    End Sub

    ''' <summary>
    ''' Copies part, package and library into every XL row, and its OutXrefParts element, that has
    ''' the same cross-reference id in column 5. Value (column 4) is also compared unless DBA.DEPO
    ''' is set, and type (column 0) unless DBA.DCTO is set. Empty cells count as "" and comparison
    ''' is case-sensitive.
    ''' </summary>
    Private Sub UpdateXrefList(ByVal CompType As String, ByVal Part As String,
                               ByVal Package As String, ByVal Library As String,
                               ByVal Value As String, ByVal EDWinPart As String)

        For x = 0 To XL.RowCount - 1
            'note: "OR" not used because we want to fall through to the next step if either one found.
            If Not DBA.DEPO Then
                If XL.Rows(x).Cells(4).Value Is Nothing Then
                    If Not Value = "" Then Continue For
                Else
                    If Not Value = XL.Rows(x).Cells(4).Value.ToString Then Continue For
                End If
            End If
            If Not DBA.DCTO Then
                If XL.Rows(x).Cells(0).Value Is Nothing Then
                    If Not CompType = "" Then Continue For
                Else
                    If Not CompType = XL.Rows(x).Cells(0).Value.ToString Then Continue For
                End If
            End If
            If XL.Rows(x).Cells(5).Value Is Nothing Then
                If Not EDWinPart = "" Then Continue For
            Else
                If Not EDWinPart = XL.Rows(x).Cells(5).Value.ToString Then Continue For
            End If

            XL.Rows(x).Cells(1).Value = Part
            DBA.OutXrefParts(x).Part = Part
            XL.Rows(x).Cells(2).Value = Package
            DBA.OutXrefParts(x).Package = Package
            XL.Rows(x).Cells(3).Value = Library
            DBA.OutXrefParts(x).Library = Library
        Next

    End Sub

    ''' <summary>
    ''' Collects the row's component, pin, alternate pin and, in the six-column layout, alternate
    ''' pin name, then applies them through UpdateNetList. Stats are recomputed by DBF.GetStats
    ''' before UpdateStats shows them.
    ''' </summary>
    Private Sub NL_CellEndEdit(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles NL.CellEndEdit

        Dim Val As String = ""
        If NL.CurrentCell.Value Is Nothing Then
            Val = ""
        Else
            Val = NL.CurrentCell.Value.ToString
        End If
        If InVal <> Val Then

            Dim i As Integer = NL.CurrentCell.RowIndex

            Dim Component As String = ""
            Dim Pin As String = ""
            Dim PinName As String = ""
            Dim AltPin As String = ""
            Dim AltPinName As String = ""

            If NL.Rows(i).Cells(1).Value Is Nothing Then
                Component = ""
            Else
                Component = NL.Rows(i).Cells(1).Value.ToString
            End If

            If NL.Rows(i).Cells(2).Value Is Nothing Then
                Pin = ""
            Else
                Pin = NL.Rows(i).Cells(2).Value.ToString
            End If

            If NL.Rows(i).Cells(3).Value Is Nothing Then
                AltPin = ""
            Else
                AltPin = NL.Rows(i).Cells(3).Value.ToString
            End If

            If NL.ColumnCount = 6 Then
                If NL.Rows(i).Cells(5).Value Is Nothing Then
                    AltPinName = ""
                Else
                    AltPinName = NL.Rows(i).Cells(5).Value.ToString
                End If
            End If

            UpdateNetList(Component, Pin, AltPin, AltPinName)

            DBF.InXrefChanged = True

            If Not GenMode = "" And DBA.DAR Then
                ReGenOutNet()
                ' After a regeneration the view returns to tab 2 and NL.
                SST.SelectedIndex = 2
                NL.Select()
            End If

            DBF.GetStats()
            UpdateStats()
            UpdateEnables()

        End If

        If NL.CurrentCell.RowIndex = NL.RowCount - 1 And
            WTF.GetCRState() Then T.Select()

        If NL.CurrentCell.RowIndex = 0 And
            WTF.GetTabState() And
            WTF.GetShiftState() Then T.Select()

    End Sub

    ''' <summary>
    ''' Records the alternate pin (and name) for a component pin in that component's InXref entry.
    ''' It then copies the values into every net row whose component is a part of the same type,
    ''' part, library and package at the same pin. Example: if R1 and R2 share one part, setting pin
    ''' 2 of R1 to alternate "B" also sets pin 2 of R2.
    ''' </summary>
    Private Sub UpdateNetList(ByVal Component As String, ByVal Pin As String,
                              ByVal AltPin As String, ByVal AltPinName As String)

        'find component in list
        Dim CompType As String = ""
        Dim Part As String = ""
        Dim Library As String = ""
        Dim Package As String = ""
        Dim i As Integer
        For p = 0 To UBound(DBA.Parts) - 1
            With DBA
                If .Parts(p).Component = Component Then
                    CompType = .Parts(p).CompType
                    Part = .Parts(p).Part
                    Library = .Parts(p).Library
                    Package = .Parts(p).Package
                    GoTo FoundComponent
                End If
            End With
        Next
        ' A component not found among the parts changes nothing.
        Exit Sub

FoundComponent:
        'find component and pin in xref list
        i = HasXref(Component, False)
        For a = 0 To UBound(DBA.InXref(i).AltPin) - 1
            With DBA.InXref(i)
                ' An empty pin never matches, so it is always added as a new entry.
                If .AltPin(a).Pin = Pin And Not Pin = "" Then
                    .AltPin(a).AltPin = AltPin
                    GoTo FoundPin
                End If
            End With
        Next
        With DBA
            ' An unknown pin is written into the spare last slot and the array then grows by one,
            ' which keeps a fresh spare slot at the end.
            .InXref(i).AltPin(UBound(.InXref(i).AltPin)).Pin = Pin
            .InXref(i).AltPin(UBound(.InXref(i).AltPin)).AltPin = AltPin
        End With
        ReDim Preserve DBA.InXref(i).AltPin(UBound(DBA.InXref(i).AltPin) + 1)
FoundPin:
        ' The cleaned array is passed to DBA.UpdateInXrefAltPins together with the part, package
        ' and library of the edited component.
        DBA.CleanAltPin(i)
        DBA.UpdateInXrefAltPins(Part, Package, Library, DBA.InXref(i).AltPin)

        If NL.ColumnCount = 6 Then
            For a = 0 To UBound(DBA.InXref(i).AltPinName) - 1
                With DBA.InXref(i)
                    If .AltPinName(a).Pin = Pin And Not Pin = "" Then
                        .AltPinName(a).AltPin = AltPinName
                        GoTo FoundPinName
                    End If
                End With
            Next
            With DBA
                .InXref(i).AltPinName(UBound(.InXref(i).AltPinName)).Pin = Pin
                .InXref(i).AltPinName(UBound(.InXref(i).AltPinName)).AltPin = AltPinName
            End With
            ReDim Preserve DBA.InXref(i).AltPinName(UBound(DBA.InXref(i).AltPinName) + 1)
FoundPinName:
            DBA.CleanAltPinName(i)
            DBA.UpdateInXrefAltPinNames(Part, Package, Library, DBA.InXref(i).AltPinName)

        End If

        ' Value is not part of this match, so parts that differ only in value also receive the new
        ' alternate pin.
        For p = 0 To UBound(DBA.Parts) - 1
            With DBA
                If Not .Parts(p).CompType = CompType Then Continue For
                If Not .Parts(p).Part = Part Then Continue For
                If Not .Parts(p).Library = Library Then Continue For
                If Not .Parts(p).Package = Package Then Continue For
                Component = .Parts(p).Component
                For n = 0 To UBound(DBA.Nets) - 1
                    If Component = DBA.Nets(n).Component And Pin = DBA.Nets(n).Pin Then
                        DBA.Nets(n).AltPin = AltPin
                        ' Row n is assumed to show Nets(n), so the grid cell is set with the
                        ' array.
                        NL.Rows(n).Cells(3).Value = AltPin
                        If NL.ColumnCount = 6 Then
                            DBA.Nets(n).AltPinName = AltPinName
                            NL.Rows(n).Cells(5).Value = AltPinName
                        End If
                    End If
                Next
            End With
        Next

    End Sub

#End Region

    ''' <summary>
    ''' The New command goes through DoDoNew, which checks for saving and asks for confirmation
    ''' first.
    ''' </summary>
    Private Sub DoNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles DoNew.Click

        DoDoNew()

    End Sub

    ''' <summary>
    ''' Clears without asking or checking for saving, unlike DoDoNew.
    ''' </summary>
    Public Sub ClearMain()

        ClearAll()
        UpdateEnables()

    End Sub

    Private Sub DoDoNew()

        ' The save check runs first, before any confirmation and before anything is cleared.
        DBF.CheckForSave(False)

        ' UBound > 0 means at least one real net or part exists beyond the spare slot. Only then
        ' is confirmation asked, and an empty database is cleared directly.
        If UBound(DBA.Nets) > 0 Or UBound(DBA.Parts) > 0 Then

            Dim prompt As String = "This will clear the current database." & vbCrLf & "Do you want to continue?"
            Dim title As String = "New"
            ' Define the message box style.
            Dim Style As MsgBoxStyle = _
                MsgBoxStyle.YesNo Or _
                MsgBoxStyle.Question
            ' Display the message box.
            Dim Response As MsgBoxResult = _
                MsgBox(prompt, Style, title)
            ' Take action based on user's response.
            If Response = vbNo Then
                ' Answering No leaves all data and grids untouched.
                Exit Sub
            End If

        End If

        ' UpdateEnables follows ClearAll so the controls reflect the emptied data.
        ClearAll()
        UpdateEnables()

    End Sub


#Region "Designer"

#End Region

End Class

Option Explicit On

Imports System.IO

Imports DBArrays

Partial Public Class Main
    Inherits System.Windows.Forms.Form

#Region "Methods"
	''' <summary>
	''' Fills columns 1 to 3 of the cross-reference grid from DBA.OutXrefParts. Column 0 is left as
	''' it is, and XL must already have at least as many rows as there are entries.
	''' </summary>
	Public Sub UpdateOutXrefList()
		' With no nets loaded there is nothing to cross-reference, so the grid keeps its contents.
		If NL.RowCount = 0 Then 'Update Crosreference window
			Exit Sub
		End If

		Dim CompCount As Integer = 0
		' Arrays here keep one empty slot at the end, so UBound - 1 is the last real entry. For
		' example, three parts give UBound 3 and rows 0 to 2.
		For CompCount = 0 To UBound(DBA.OutXrefParts) - 1
			XL.Item(1, CompCount).Value = DBA.OutXrefParts(CompCount).Part
			XL.Item(2, CompCount).Value = DBA.OutXrefParts(CompCount).Package
			XL.Item(3, CompCount).Value = DBA.OutXrefParts(CompCount).Library
		Next CompCount

	End Sub
	''' <summary>
	''' Lists every part whose component name appears in no net, ignoring case. When DRUP is set,
	''' those parts are also removed from DBA.Parts.
	''' </summary>
	Public Sub CheckUnusedParts()
		Dim i As Integer = 0
		Dim j As Integer = 0

		With DBA
			' ReDim to (0) leaves one empty slot, which means an empty list.
			ReDim DBA.PartsNotUsed(0)
			For i = 0 To UBound(.Parts) - 1
				For j = 0 To UBound(.Nets) - 1
					If UCase(.Parts(i).Component) = UCase(.Nets(j).Component) Then
						GoTo Next200
					End If
				Next j
				' Appending writes into the empty last slot and then grows the array by one, so
				' there is always a free slot at the end.
				.PartsNotUsed(UBound(.PartsNotUsed)) = .Parts(i).Component
				ReDim Preserve .PartsNotUsed(UBound(DBA.PartsNotUsed) + 1)
				'Erase the components from the parts list if delete rename used
				'parts is checked.
				If .DRUP = True Then
					'Remove part from part list
					.Parts(i).Component = ""
				End If
' Jumping here skips the append for a part that was found in some net.
Next200:
			Next i
			If .DRUP = True Then
				'Remove leftover 'empty' entries in the parts array
				If UBound(.PartsNotUsed) > 0 Then
					ReDim .TmpParts(UBound(.Parts))
					.Parts.CopyTo(.TmpParts, 0)
					ReDim .Parts(0)
					'Check Parts array for empty entries and add valid entries
					'back into the parts list
					For i = 0 To UBound(.TmpParts) - 1
						If .TmpParts(i).Component <> "" Then
							.Parts(UBound(.Parts)) = .TmpParts(i)
							ReDim Preserve .Parts(UBound(.Parts) + 1)
						End If
					Next i
				End If
			End If
		End With

	End Sub
	''' <summary>
	''' Reports each net component with no matching part, ignoring case. The header and messages are
	''' added to PostCheckHdr and PostCheckErrors rather than replacing them.
	''' </summary>
	Public Sub CheckComponents() 'check for components missing from parts list
		Dim AnyMissing As Boolean = False
		Dim i As Integer = 0
		Dim j As Integer = 0
		Dim k As Integer = 0

		For i = 0 To UBound(DBA.Nets) - 1
			' This loop runs up to UBound, not UBound - 1, so the empty end slot of DBA.Parts is
			' compared too.
			For j = 0 To UBound(DBA.Parts)
				If UCase(DBA.Nets(i).Component) = UCase(DBA.Parts(j).Component) Then GoTo Next100
			Next j
			'Parts entry not found
			AnyMissing = True
			' A component used in several nets reaches this call once for each unmatched net
			' entry.
			DBA.AddNotFound(DBA.Nets(i).Component)
Next100:
		Next i

		' The header is written only when at least one component was missing.
		If AnyMissing = True Then
			PostCheckHdr &= "Post process component check errors - Missing Components" & vbCrLf
			For k = 0 To UBound(DBA.NotFound) - 1
				PostCheckErrors &= DBA.NotFound(k) & vbCrLf
			Next k
			PostCheckErrors &= vbCrLf
		End If

	End Sub
	''' <summary>
	''' Rebuilds DBA.Parts from the nets, one entry per distinct component name. The comparison here
	''' is case-sensitive, unlike the checks above, so "r1" and "R1" become two parts.
	''' </summary>
	Public Sub ExtractComponents()
		Dim bCompTypeError As Boolean = False
		Dim sCompType As String = ""
		Dim i As Integer = 0
		Dim j As Integer = 0

		NoParts = True
		ReDim DBA.Parts(0)

		For i = 0 To UBound(DBA.Nets) - 1
			For j = 0 To UBound(DBA.Parts) - 1
				If DBA.Nets(i).Component = DBA.Parts(j).Component Then GoTo Next100
			Next j
			' Nets with no component name add no part.
			If DBA.Nets(i).Component = "" Then
				'Do nothing
			Else
				With DBA.Parts(UBound(DBA.Parts))
					.Component = DBA.Nets(i).Component
					.CompType = DBA.GetComponentType(.Component)
					ReDim Preserve DBA.Parts(UBound(DBA.Parts) + 1)
					' The first type seen is recorded, and any later type that differs from it
					' marks the set as mixed.
					If sCompType = "" And bCompTypeError = False Then
						sCompType = .CompType
					ElseIf sCompType <> .CompType Then
						bCompTypeError = True
					End If
				End With
			End If
Next100:
		Next i


		With DBA
			'If component names do not match then check if they can be
			'used as the component type i.e.  Board Maker always returns a
			'component type for EAGLE 3.5
			If bCompTypeError = False Then
				For i = 0 To UBound(.Parts) - 1
					.Parts(i).CompType = .Parts(i).Component
				Next i
			End If

		End With

	End Sub

    Public Function OpenPartList() As Boolean

        With FOpen
            ' If SubInFileFormat matches none of the cases, the filter from the previous use of
            ' FOpen stays in place.
            If InMode = "Eagle" Then
                .DefaultExt = "pl"  'default in window display
                .FileName = "*.pl"  'default in window display
                Select Case DBA.SubInFileFormat
                    Case "Net"
                        .Filter = "Part List|*.pl|Part List|*.schpl|Part List|*.part|Part List|*.schpart|All files|*.*"
                    Case "Wrl"
                        .Filter = "Part List|*.pl|Part List|*.wrlpl|Part List|*.part|Part List|*.laypart|All files|*.*"
                    Case "Script"
                        .Filter = "Part List|*.pl|Part List|*.scrpl|Part List|*.part|Part List|*.scrpart|All files|*.*"
                End Select
            ElseIf InMode = "CSV" Then
                ' When a CSV part list file name is already known, the dialog is skipped and that
                ' file is loaded directly. The initial directory, title and filter are then
                ' whatever FOpen last held, and those values are what the Pf fields below record.
                If Cases._CSVInOut.ADPfiln <> "" Then
                    .FileName = Cases._CSVInOut.ADPfiln
                    GoTo Again
                Else
                    .DefaultExt = "csv"  'default in window display
                    .FileName = "*.csv"  'default in window display
                    .Filter = "Part List|*.csv|All files|*.*"
                End If

            ElseIf InMode = "PCBInvestigator" Then
                .DefaultExt = "csv"  'default in window display
                .FileName = "*.csv"  'default in window display
                Select Case DBA.SubInFileFormat
                    Case "CSV"
                        .Filter = "Part List|*.csv|All files|*.*"
                    Case "IPC"
                        .Filter = "Part List|*.csv|Part List|*.schpl|All files|*.*"
                End Select
            ElseIf InMode = "Osmond" Then
                .DefaultExt = "part"  'default in window display
                .FileName = "*.part"  'default in window display
                .Filter = "Part List|*.part|Part List|*.CMP|All files|*.*"
            ElseIf InMode = "Ultimate" Then
                .DefaultExt = "plc"  'default in window display
                .FileName = "*.plc"  'default in window display
                .Filter = "Part List|*.plc|Part List|*.CMP|All files|*.*"
            ElseIf InMode = "ProCAD" Then
                .DefaultExt = "PKG"  'default in window display
                .FileName = "*.PKG"  'default in window display
                .Filter = "Part List|*.PKG|Part List|*.prt|All files|*.*"
            ElseIf InMode = "Layo1PCB" Then
                .DefaultExt = "CMP"  'default in window display
                .FileName = "*.CMP"  'default in window display
                .Filter = "Part List|*.CMP|All files|*.*"
            ElseIf InMode = "Mentor" Then
                .DefaultExt = "prt"  'default in window display
                .FileName = "*.prt"  'default in window display
                .Filter = "Part List|*.prt|Part List|*.part|Part List|*.pl|All files|*.*"
            ElseIf InMode = "Redac" Then
                .DefaultExt = "prt"  'default in window display
                .FileName = "*.prt"  'default in window display
                .Filter = "Part List|*.prt|Part List|*.part|Part List|*.pl|All files|*.*"
            ElseIf InMode = "Ultiboard" Then
                .DefaultExt = "plc"  'default in window display
                .FileName = "*.plc"  'default in window display
                .Filter = "Part List|*.plc|All files|*.*"
            ElseIf InMode = "Altium" Then
                .DefaultExt = "csv"  'default in window display
                .FileName = "*.csv"  'default in window display
                .Filter = "Part List|*.csv|All files|*.*"
            Else
                .DefaultExt = "prt"  'default in window display
                .FileName = "*.prt"  'default in window display 
                .Filter = "Part List|*.prt|Part List|*.part|Part List|*.parts|Part List|*.pl|All files|*.*"
            End If
            .Title = "Open Part List"

            'Check the current project path for the last used path
            'location if this is set then use it as the initial path display setting

            If DBF.ProjectPath = "" Then 'DBF.ProjectPath Is the path currently used
                'for the open dialogs
                'Set default project path
                .InitialDirectory = BasePath & "Projects\"
            Else
                .InitialDirectory = DBF.ProjectPath
            End If

            'Display the open part list dialog

            'Check the state of the dialog on return
            If .ShowDialog = Windows.Forms.DialogResult.Cancel Then
                ' On cancel no part list is loaded and the Pf fields keep their earlier values.
                Return False
            End If


Again:
            ' The dialog settings are stored in the Pf fields before loading the part list.
            DBF.InputPartListPath = .FileName
            PfDefExt = .DefaultExt
            PfDir = .InitialDirectory
            PfFiln = .FileName
            PfFilter = .Filter
            Cases.OpenPartList(.FileName, True)
        End With 'FileOpen

        Return True
    End Function
    Public Function OpenWireList(ByVal Mode As String, ByVal Ext As String) As Boolean

        If _LM.Visible Then _LM.Close()
        SetUpTabs(Mode)
        ' Clears any part list path from an earlier load before a new wire list is chosen.
        DBA.InPartPath = ""

        With FOpen

            ' FilterIndex is 1-based, and 0 selects the first filter like 1 does.
            .FilterIndex = 0

            If LastPath = "" Then
                .InitialDirectory = BasePath & "Projects\"
            Else
                .InitialDirectory = LastPath
            End If

            ' If Ext matches no case, FOpen keeps its previous extension, file name, filter and
            ' title.
            Select Case UCase(Ext)
                Case "EWNET"
                    .DefaultExt = "ewnet"  'default in window display
                    ' A pattern like "*.*ewnet" matches any name with a dot followed by text
                    ' ending in "ewnet", for example "a.ewnet" and "a.bewnet".
                    .FileName = "*.*ewnet"  'default in window display
                    .Filter = "Netlist 6-14|*.*ewnet|Netlist 5|*.*net|All files|*.*"
                    .Title = "Open " & InMode & " Net List"
                Case "CSV"
                    .DefaultExt = "csv"  'default in window display
                    .FileName = "*.*csv"  'default in window display
                    .Filter = "Netlist|*.*csv|Netlist|*.*ipc|All files|*.*"
                    .Title = "Open " & InMode & " Net List"
                Case "FZZ"
                    .DefaultExt = "fzz"  'default in window display
                    .FileName = "*.*fzz"  'default in window display
                    .Filter = "Netlist|*.*fzz|Netlist|*.*xml|All files|*.*"
                    .Title = "Open " & InMode & " Net List"
                Case "FNT"
                    .DefaultExt = "FNT"  'default in window display
                    .FileName = "*.*FNT"  'default in window display
                    .Filter = "FNet List|*.*FNT|Pin List|*.*PIN|Net List|*.*net|All files|*.*"
                    .Title = "Open " & InMode & " Net List"
                Case "CON"
                    If InMode = "BAE" Then
                        .DefaultExt = "con"  'default in window display
                        .FileName = "*.*con"  'default in window display
                        .Filter = "Connections|*.*con|Net List|*.*net|All files|*.*"
                    Else
                        .DefaultExt = "wir"  'default in window display
                        .FileName = "*.*wir"  'default in window display
                        .Filter = "Rats Nest|*.*wir|Pin List|*.*con|All files|*.*"
                    End If
                    .Title = "Open " & InMode & " Net List"
                Case "WIR"
                    .DefaultExt = "wir"  'default in window display
                    .FileName = "*.*wir"  'default in window display
                    .Filter = "Net List|*.*wir|All files|*.*"
                    .Title = "Open " & InMode & " Net List"
                Case "WRL"
                    .DefaultExt = "wrl"  'default in window display
                    .FileName = "*.*wrl"  'default in window display
                    If InMode = "Eagle" Then
                        .Filter = "Wire List|*.*wrl|Script|*.*scr|Net List|*.*net|All files|*.*"
                    ElseIf InMode = "PADS" Then
                        .Filter = "Wire List|*.*wrl|Net List|*.*net|ASCII List|*.*asc|All files|*.*"
                    Else
                        .Filter = "Wire List|*.*wrl|Net List|*.*net|All files|*.*"
                    End If
                    .Title = "Open " & InMode & " Wire List"
                Case "FRS"
                    .DefaultExt = "net"  'default in window display
                    .FileName = "*.*net"  'default in window display
                    .Filter = "Net List|*.*net|Net List|*.*frs|xml List|*.*xml|All files|*.*"
                    .Title = "Open " & InMode & " Net List"
                Case "NET"
                    .DefaultExt = "net"  'default in window display
                    .FileName = "*.*net"  'default in window display
                    ' The filter is chosen by the Mode argument, while the title uses InMode.
                    Select Case Mode
                        Case "ProCAD"
                            .Filter = "Net List|*.*net|Ratsnest|*.*con|Wire List|*.*wir|All files|*.*"
                        Case "TinyCAD", "AutoTRAX"
                            .Filter = "Net List|*.*net|xml List|*.*xml|All files|*.*"
                        Case "CR", "Mentor", "PCAD", "Tango"
                            .Filter = "Net List|*.*net|All files|*.*"
                        Case "McCAD"
                            .Filter = "Net List|*.*net|Net List|*.*prt|All files|*.*"
                        Case "OrCAD"
                            .Filter = "Net List|*.*net|Net List|*.*asc|Net List|*.*iscf|All files|*.*"
                        Case "Layo1PCB"
                            .Filter = "Net List|*.*net|All files|*.*"
                        Case Else
                            .Filter = "Net List|*.*net|Wire List|*.*wrl|ASCII List|*.*asc|All files|*.*"
                    End Select
                    .Title = "Open " & InMode & " Net List"
                Case "PPN"
                    .DefaultExt = "ppn"  'default in window display
                    .FileName = "*.*ppn"  'default in window display
                    .Filter = "Net List|*.*ppn|Net List|*.*net|Wire List|*.*wrl|All files|*.*"
                    .Title = "Open " & InMode & " Net List"
                Case "EDF"
                    .DefaultExt = "edf"  'default in window display
                    .FileName = "*.*edf"  'default in window display
                    .Filter = "Net List|*.edf|Net List|*.edif|Net List|*.*net|All files|*.*"
                    .Title = "Open " & InMode & " Net List"
                Case "DEE"
                    .DefaultExt = "dee"  'default in window display
                    .FileName = "*.*dee"  'default in window display
                    .Filter = "Net List|*.dee|Net List|*.*net|All files|*.*"
                    .Title = "Open " & InMode & " Net List"
                Case "CAD"
                    .DefaultExt = "cad"  'default in window display
                    .FileName = "*.*cad"  'default in window display
                    .Filter = "Net List|*.cad|Net List|*.*net|All files|*.*"
                    .Title = "Open " & InMode & " Net List"
                Case "XML"
                    .DefaultExt = "xml"  'default in window display
                    .FileName = "*.*xml"  'default in window display
                    .Filter = "Net List|*.xml|Net List|*.*net|All files|*.*"
                    .Title = "Open " & InMode & " Net List"
            End Select

            If .ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                UpdateCompare = False
                Return False
            End If


            DBF.ProjectName = Path.GetFileNameWithoutExtension(.FileName)
            ' This folder becomes the initial directory for the part list dialog in OpenPartList.
            DBF.ProjectPath = Path.GetDirectoryName(.FileName)

            DBF.InputWireListPath = .FileName


            LastPath = Path.GetDirectoryName(.FileName)

            ' This calls the OpenWireList overload that takes a file name and two flags, not this
            ' method again.
            OpenWireList(.FileName, True, False)
        End With  'FileOpen

        Return True
    End Function
#End Region

End Class

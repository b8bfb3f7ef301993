' Loads the current DBA settings into the _CompLoc form: output-unit choices, board datum and the
' board outline vertex grid. All four unit options start cleared and disabled. The GenMode case
' then enables only the options valid for that generator and checks a default based on the input
' units.
Option Strict Off
Option Explicit On

Partial Module Cases
    ''' <summary>
    ''' Groups a format name, a format variation and a file name.
    ''' </summary>
    Public Structure DT
        Dim fmat As String 'osmond, PCB123
        Dim subfmat As String 'variations of PCB123
        Dim filn As String
    End Structure

    Sub LoadVList()
        With _CompLoc
            .IU.Text = DBA.InputUnits
            .OUInch.Checked = False : .OUInch.Enabled = False
            .OUMil.Checked = False : .OUMil.Enabled = False
            .OUCM.Checked = False : .OUCM.Enabled = False
            .OUMM.Checked = False : .OUMM.Enabled = False
            ' GenMode is compared case-insensitively. A mode with no matching case leaves every
            ' unit option disabled and unchecked.
            Select Case UCase(GenMode)
                Case "CADVANCE", "CSIEDA5", "EDWIN"
                    .OUInch.Enabled = True : .OUMM.Enabled = True
                    ' Only "INCH" or "MIL", in any case, select inch. Any other value, including
                    ' an empty one, selects millimetres.
                    If UCase(DBA.InputUnits) = "INCH" Or UCase(DBA.InputUnits) = "MIL" Then
                        .OUInch.Checked = True
                    Else
                        .OUMM.Checked = True
                    End If
                Case "EAGLE"
                    ' Eagle offers mil only for the WRL sub-format. Any other sub-format leaves no
                    ' unit available.
                    If UCase(DBA.SubOutFileFormat) = "WRL" Then
                        .OUMil.Enabled = True : .OUMil.Checked = True
                    End If
                Case "OSMOND"
                    .OUMM.Enabled = True : .OUMil.Enabled = True
                    ' Input units "Inch" or "Mil" select mil. Any other value selects millimetres.
                    If UCase(DBA.InputUnits) = "INCH" Or UCase(DBA.InputUnits) = "MIL" Then
                        .OUMil.Checked = True
                    Else
                        .OUMM.Checked = True
                    End If
                ' All four units are offered here, but inch or mil input still defaults to mil
                ' rather than inch.
                Case "PCB123"
                    .OUInch.Enabled = True : .OUMil.Enabled = True
                    .OUCM.Enabled = True : .OUMM.Enabled = True
                    If UCase(DBA.InputUnits) = "INCH" Or UCase(DBA.InputUnits) = "MIL" Then
                        .OUMil.Checked = True
                    Else
                        .OUMM.Checked = True
                    End If
                Case "PROCAD"
                    If UCase(DBA.SubOutFileFormat) = "GENERIC" Then
                        .OUMil.Enabled = True : .OUMil.Checked = True
                    End If
                Case "ULTIBOARD"
                    If UCase(DBA.SubOutFileFormat) = "5" Then
                        .OUMil.Enabled = True : .OUMil.Checked = True
                    End If
                Case "ULTIMATE"
                    .OUMil.Enabled = True : .OUMil.Checked = True
            End Select

            .BDX.Text = DBA.BoardDatum.x
            .BDY.Text = DBA.BoardDatum.y

            ' Resetting to zero rows first discards rows left over from an earlier load.
            .VList.RowCount = 0
            ' The row count equals UBound, so an array indexed 0 to 4 gives four rows holding
            ' vertices 0 to 3.
            .VList.RowCount = UBound(DBA.BoardVertex)
            For i = 0 To UBound(DBA.BoardVertex) - 1
                .VList.Item(0, i).Style.Alignment = DataGridViewContentAlignment.MiddleRight
                .VList.Item(1, i).Style.Alignment = DataGridViewContentAlignment.MiddleRight
                .VList.Item(0, i).Value = DBA.BoardVertex(i).x
                .VList.Item(1, i).Value = DBA.BoardVertex(i).y
            Next

            ' P2 is enabled only for EDWIN.
            If UCase(GenMode) = "EDWIN" Then
                .P2.Enabled = True
            Else
                .P2.Enabled = False
            End If
            .T.Select()
        End With
    End Sub
End Module

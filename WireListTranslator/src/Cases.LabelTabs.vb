' Sets the column header captions of three grids on the main form (PL, NL, XL) and the captions of
' the output tabs in SST. The captions depend on the current input mode, the current generator
' mode and their sub file formats. The input mode decides the PL and NL captions, either copied
' from the label entries in _CSVInOut or set as fixed text for each format. The generator mode
' then sets the XL captions or column 3 of NL, which can replace what the input step wrote there.
' A last pass chooses whether a fifth tab is added or cleared and names tabs 3 to 5 after the
' generator mode. Everything is read from shared state in Vars, Vars.DBA and _CSVInOut; nothing is
' returned.
Partial Module Cases

    Public Sub LabelTabs()

        Dim L As Integer = 0
        Dim M As Integer
        Dim N As Integer

        ' This is called before any caption is set, because the CSV generator branch further down
        ' reads _CSVInOut.PLXOut.
        _CSVInOut.LoadPLXOut()

        With _Main
            Select Case Vars.InMode
                Case Is = "CSV"
                    L = 0
                    ' The test is UBound > 0, so a label array whose highest index is 0 is not
                    ' scanned, and neither is an array holding a single entry.
                    If UBound(_CSVInOut.PLXIn) > 0 Then
                        For M = 0 To UBound(_CSVInOut.PLXIn)
                            ' Each label entry's Indx picks the target column. An Indx of 0 means
                            ' the entry is unassigned and is skipped. An empty Txt leaves the
                            ' caption as it was.
                            L = _CSVInOut.PLXIn(M).Indx
                            If L <> 0 Then
                                If _CSVInOut.PLXIn(M).Txt <> "" Then
                                    ' For PL, Indx 1 maps to column 0 and Indx 2 to 5 map to the
                                    ' column of the same number, so PL column 1 is never
                                    ' relabelled from CSV. For example, Indx 3 with Txt "Value"
                                    ' sets PL column 3 to "Value". Case 0 cannot be reached
                                    ' because of the test above, and Indx values above 5 have no
                                    ' effect.
                                    Select Case L
                                        Case Is = 0
                                        Case Is = 1
                                            _Main.PL.Columns(0).HeaderText = _CSVInOut.PLXIn(M).Txt
                                        Case Is = 2
                                            _Main.PL.Columns(2).HeaderText = _CSVInOut.PLXIn(M).Txt
                                        Case Is = 3
                                            _Main.PL.Columns(3).HeaderText = _CSVInOut.PLXIn(M).Txt
                                        Case Is = 4
                                            _Main.PL.Columns(4).HeaderText = _CSVInOut.PLXIn(M).Txt
                                        Case Is = 5
                                            _Main.PL.Columns(5).HeaderText = _CSVInOut.PLXIn(M).Txt
                                    End Select
                                End If
                            End If
                        Next
                    End If
                    If UBound(_CSVInOut.NLXIn) > 0 Then
                        For M = 0 To UBound(_CSVInOut.NLXIn)
                            ' For NL the mapping is shifted by one: Indx n sets column n-1. For
                            ' example, Indx 2 sets NL column 1.
                            L = _CSVInOut.NLXIn(M).Indx
                            If L <> 0 Then
                                If _CSVInOut.NLXIn(M).Txt <> "" Then
                                    Select Case L
                                        Case Is = 0
                                        Case Is = 1
                                            _Main.NL.Columns(0).HeaderText = _CSVInOut.NLXIn(M).Txt
                                        Case Is = 2
                                            _Main.NL.Columns(1).HeaderText = _CSVInOut.NLXIn(M).Txt
                                        Case Is = 3
                                            _Main.NL.Columns(2).HeaderText = _CSVInOut.NLXIn(M).Txt
                                        Case Is = 4
                                            _Main.NL.Columns(3).HeaderText = _CSVInOut.NLXIn(M).Txt
                                        Case Is = 5
                                            ' Column 4 is relabelled only when the pad name flag
                                            ' is set; otherwise an Indx 5 label is ignored.
                                            If Vars.DBA.HasPadName = True Then _Main.NL.Columns(4).HeaderText = _CSVInOut.NLXIn(M).Txt
                                    End Select
                                End If
                            End If
                        Next
                    End If
                ' The non-CSV input modes write fixed captions. Only the columns named in a branch
                ' change, and every other column keeps the caption it already had. Any input mode
                ' not listed falls to the Library / Alt Pad defaults at the end.
                Case Is = "Altium"
                    _Main.PL.Columns(2).HeaderText = "Sch Ref"
                    _Main.PL.Columns(3).HeaderText = "Lay Ref"
                Case Is = "CIRCAD"
                    _Main.PL.Columns(4).HeaderText = "Value:Modifier"
                Case Is = "OrCAD"
                    ' For OrCAD, a sub format other than "iscf" or "Wirelist" changes no caption.
                    Select Case Vars.DBA.SubInFileFormat
                        Case Is = "iscf", "Wirelist"
                            _Main.NL.Columns(3).HeaderText = "Alt Pad:Type"
                    End Select
                Case Is = "ProCAD"
                    If Vars.DBA.SubInFileFormat = "Generic" Then
                        _Main.NL.Columns(3).HeaderText = "Alt Pad:Direction"
                    Else
                        _Main.NL.Columns(3).HeaderText = "Alt Pad"
                    End If
                Case Is = "RealPCB"
                    _Main.NL.Columns(3).HeaderText = "Alt Pad:Type"
                Case Is = "TinyCAD"
                    If Vars.DBA.SubInFileFormat = "xml" Then
                        _Main.NL.Columns(3).HeaderText = "Alt Pad:Type"
                    Else
                        _Main.NL.Columns(3).HeaderText = "Alt Pad"
                    End If
                Case Is = "Ultiboard"
                    Select Case Vars.DBA.SubInFileFormat
                        Case Is = "6-10", "11-14"
                            _Main.PL.Columns(4).HeaderText = "Manufacturer"
                            _Main.NL.Columns(3).HeaderText = "Alt Pad:Type"
                        Case Else
                            _Main.NL.Columns(3).HeaderText = "Alt Pad"
                            _Main.PL.Columns(4).HeaderText = "Library"
                    End Select
                Case Else
                    _Main.PL.Columns(4).HeaderText = "Library"
                    _Main.NL.Columns(3).HeaderText = "Alt Pad"
            End Select
            ' XL columns 1 and 2 are reset to their defaults on every call. This stops captions
            ' from an earlier CSV or Altium output from lingering, and the branches below may
            ' still overwrite them.
            _Main.XL.Columns(1).HeaderText = "Part"
            _Main.XL.Columns(2).HeaderText = "Pkg / Symbol"
            Select Case Vars.GenMode
                Case Is = "CSV"
                    ' For XL, Indx 2 to 5 map to column Indx-1, and Indx 1 is ignored. For
                    ' example, Indx 4 with Txt "Qty" sets XL column 3 to "Qty". The UBound > 0
                    ' rule applies here too.
                    M = 0
                    If UBound(_CSVInOut.PLXOut) > 0 Then
                        For N = 0 To UBound(_CSVInOut.PLXOut)
                            M = _CSVInOut.PLXOut(N).Indx
                            If M <> 0 Then
                                If _CSVInOut.PLXOut(N).Txt <> "" Then
                                    Select Case M
                                        Case Is = 0
                                        Case Is = 1
                                        Case Is = 2
                                            _Main.XL.Columns(1).HeaderText = _CSVInOut.PLXOut(N).Txt
                                        Case Is = 3
                                            _Main.XL.Columns(2).HeaderText = _CSVInOut.PLXOut(N).Txt
                                        Case Is = 4
                                            _Main.XL.Columns(3).HeaderText = _CSVInOut.PLXOut(N).Txt
                                        Case Is = 5
                                            _Main.XL.Columns(4).HeaderText = _CSVInOut.PLXOut(N).Txt
                                    End Select
                                End If
                            End If
                        Next
                    End If
                Case Is = "Altium"
                    _Main.XL.Columns(1).HeaderText = "Sch Ref"
                    _Main.XL.Columns(2).HeaderText = "Lay Ref"
                ' BoardMaker and CADint share one branch and only rename XL column 3.
                Case Is = "BoardMaker", "CADint"
                    _Main.XL.Columns(3).HeaderText = "New Value"
                Case Is = "CIRCAD"
                    _Main.XL.Columns(3).HeaderText = "Value:Modifier"
                Case Is = "OrCAD"
                    ' This runs after the input step, so for these output modes the NL column 3
                    ' caption from GetHeadText replaces the "Alt Pad" text set earlier. The CSV,
                    ' Altium, BoardMaker, CADint and CIRCAD outputs keep the caption that the
                    ' input step gave NL column 3.
                    _Main.NL.Columns(3).HeaderText = GetHeadText()
                Case Is = "ProCAD"
                    _Main.NL.Columns(3).HeaderText = GetHeadText()
                Case Is = "RealPCB"
                    _Main.NL.Columns(3).HeaderText = GetHeadText()
                Case Is = "TinyCAD"
                    _Main.NL.Columns(3).HeaderText = GetHeadText()
                Case Is = "Ultiboard"
                    _Main.NL.Columns(3).HeaderText = GetHeadText()
                    ' Exactly "6-10" or "11-14" gives "Manufacturer"; any other Ultiboard output
                    ' sub format gives "Library".
                    If Vars.DBA.SubOutFileFormat = "6-10" Or Vars.DBA.SubOutFileFormat = "11-14" Then
                        _Main.XL.Columns(3).HeaderText = "Manufacturer"
                    Else
                        _Main.XL.Columns(3).HeaderText = "Library"
                    End If
                Case Else
                    _Main.NL.Columns(3).HeaderText = GetHeadText()
            End Select

            ' Tab captions are the generator mode name plus a suffix; for example, GenMode "McCAD"
            ' gives "McCAD Xref" and "McCAD Net List". Where a third output tab is wanted, AddTab5
            ' is called before TabPages(5) is indexed. Otherwise ClearTab5 is called and only tabs
            ' 3 and 4 are named.
            Select Case Vars.GenMode
                Case Is = "Scripting"
                    ' For Scripting, only the "MF" sub format gets the part list tab; every other
                    ' sub format is cleared back to two tabs.
                    Select Case Vars.DBA.SubOutFileFormat
                        Case Is = "MF"
                            .SST.TabPages(3).Text = Vars.GenMode & " Xref"
                            .SST.TabPages(4).Text = Vars.GenMode & " Net List"
                            .AddTab5()
                            .SST.TabPages(5).Text = Vars.GenMode & " Part List"
                        Case Else
                            .ClearTab5()
                            .SST.TabPages(3).Text = Vars.GenMode & " Xref"
                            .SST.TabPages(4).Text = Vars.GenMode & " Net List"
                    End Select

                Case Is = "CSV"
                    .SST.TabPages(3).Text = Vars.GenMode & " Xref"
                    .SST.TabPages(4).Text = Vars.GenMode & " Net List"
                    .AddTab5()
                    .SST.TabPages(5).Text = Vars.GenMode & " Part List"

                Case Is = "Eagle"
                    .SST.TabPages(3).Text = Vars.GenMode & " Xref"
                    If Vars.DBA.SubOutFileFormat = "Net" Then
                        .SST.TabPages(4).Text = Vars.GenMode & " Net List"
                    ElseIf Vars.DBA.SubOutFileFormat = "Wrl" Or Vars.DBA.SubOutFileFormat = "" Then
                        .SST.TabPages(4).Text = Vars.GenMode & " Wire List"
                    Else
                        .SST.TabPages(4).Text = Vars.GenMode & " Script"
                    End If
                    If Vars.DBA.SubOutFileFormat = "Script" Then
                        .ClearTab5()
                    Else
                        .AddTab5()
                        .SST.TabPages(5).Text = Vars.GenMode & " Part List"
                    End If

                Case Is = "McCAD"
                    .SST.TabPages(3).Text = Vars.GenMode & " Xref"
                    .SST.TabPages(4).Text = Vars.GenMode & " Net List"
                    .AddTab5()
                    .SST.TabPages(5).Text = Vars.GenMode & " Part List"

                Case Is = "Redac"
                    ' A Redac sub format other than "Recal" or "HEA" matches no case, so no tab
                    ' caption changes and tab 5 stays as it was. The PCBInvestigator and Ultiboard
                    ' branches below behave the same way for sub formats they do not list.
                    Select Case Vars.DBA.SubOutFileFormat
                        Case Is = "Recal"
                            .SST.TabPages(3).Text = Vars.GenMode & " Xref"
                            .SST.TabPages(4).Text = Vars.GenMode & " Net List"
                            .AddTab5()
                            .SST.TabPages(5).Text = Vars.GenMode & " Part List"
                        Case Is = "HEA"
                            .ClearTab5()
                            .SST.TabPages(3).Text = Vars.GenMode & " Xref"
                            .SST.TabPages(4).Text = Vars.GenMode & " Net List"
                    End Select

                Case Is = "Altium"
                    .ClearTab5()
                    .SST.TabPages(3).Text = Vars.GenMode & " Xref"
                    .SST.TabPages(4).Text = Vars.GenMode & " Net List"

                Case Is = "PCBInvestigator"
                    Select Case Vars.DBA.SubOutFileFormat
                        Case Is = "CSV"
                            .SST.TabPages(3).Text = Vars.GenMode & " Xref"
                            .SST.TabPages(4).Text = Vars.GenMode & " Net List"
                            .AddTab5()
                            .SST.TabPages(5).Text = Vars.GenMode & " Part List"
                        Case Is = "IPC"
                            .ClearTab5()
                            .SST.TabPages(3).Text = Vars.GenMode & " Xref"
                            .SST.TabPages(4).Text = Vars.GenMode & " Net List"
                    End Select

                Case Is = "PADS"
                    ' For PADS, only the "PCB" sub format adds the part list tab; any other value,
                    ' including empty, leaves two tabs.
                    If Vars.DBA.SubOutFileFormat = "PCB" Then
                        .SST.TabPages(3).Text = Vars.GenMode & " Xref"
                        .SST.TabPages(4).Text = Vars.GenMode & " Net List"
                        .AddTab5()
                        .SST.TabPages(5).Text = Vars.GenMode & " Part List"
                    Else
                        .ClearTab5()
                        .SST.TabPages(3).Text = Vars.GenMode & " Xref"
                        .SST.TabPages(4).Text = Vars.GenMode & " Net List"
                    End If

                Case Is = "Ultiboard"
                    Select Case Vars.DBA.SubOutFileFormat
                        Case Is = "5"
                            .SST.TabPages(3).Text = Vars.GenMode & " Xref"
                            .SST.TabPages(4).Text = Vars.GenMode & " Net List"
                            .AddTab5()
                            .SST.TabPages(5).Text = Vars.GenMode & " Part List"
                        Case Is = "6-10", "11-14"
                            .ClearTab5()
                            .SST.TabPages(3).Text = Vars.GenMode & " Xref"
                            .SST.TabPages(4).Text = Vars.GenMode & " Net List"
                    End Select

                ' These five output modes always get three tabs, whatever their sub format.
                Case Is = "Layo1PCB", "Calay", "Mentor", "Vectron", "Ultimate"
                    .SST.TabPages(3).Text = Vars.GenMode & " Xref"
                    .SST.TabPages(4).Text = Vars.GenMode & " Net List"
                    .AddTab5()
                    .SST.TabPages(5).Text = Vars.GenMode & " Part List"

                Case Is = "ProCAD"
                    ' For ProCAD, "Ratsnest" gets three tabs with a Net List. Any other sub format
                    ' gets two tabs, with tab 4 named Wire List.
                    If Vars.DBA.SubOutFileFormat = "Ratsnest" Then
                        .SST.TabPages(3).Text = Vars.GenMode & " Xref"
                        .SST.TabPages(4).Text = Vars.GenMode & " Net List"
                        .AddTab5()
                        .SST.TabPages(5).Text = Vars.GenMode & " Part List"
                    Else
                        .ClearTab5()
                        .SST.TabPages(3).Text = Vars.GenMode & " Xref"
                        .SST.TabPages(4).Text = Vars.GenMode & " Wire List"
                    End If

                ' These modes always get two tabs, with tab 4 named Net List.
                Case Is = "Case", "MultiWire", "VeeCAD", "Unknown"
                    .ClearTab5()
                    .SST.TabPages(3).Text = Vars.GenMode & " Xref"
                    .SST.TabPages(4).Text = Vars.GenMode & " Net List"
                ' Any generator mode not listed gets two tabs, with tab 4 named Wire List rather
                ' than Net List.
                Case Else
                    .ClearTab5()
                    .SST.TabPages(3).Text = Vars.GenMode & " Xref"
                    .SST.TabPages(4).Text = Vars.GenMode & " Wire List"
            End Select
        End With

    End Sub


End Module

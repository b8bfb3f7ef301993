' Handles the menu commands that open a wire list in one named input format and the commands that
' pick an output netlist format. Each DDOpen routine runs the same sequence: DBF.CheckForSave,
' then _Main.OpenWireList with a format name and default extension, and on success DBF.ChkPrtsNets
' plus, for some formats, loading a part list or extracting components from the wire list. Whether
' or not opening succeeds, each one then calls _Main.OpenEnd and UpdateGenMode, and focuses the
' message window when _LM.ErrorTxt is set. Each DoDoOF handler sets DBA.SubOutFileFormat, calls
' DBA.ChangeHasPinName, and then calls _Main.OutFileChanged with a format family name, so the
' sub-format is already assigned when the family change is reported. Shared state lives in DBA and
' in the PartHdr and PartErrors message strings, which are only appended to here.
Imports WireListTranslator.LongMessage
Imports WireListTranslator.WTFunctions
Imports WireListTranslator.DBArrays


Partial Module Cases
	
	''' <summary>
	''' Called with detected and filn passed unchanged to OpenWireList. Nothing in this file wraps
	''' it in a DoDoOpen event handler, unlike the other input formats.
	''' </summary>
	Public Sub DDOpenPCBInvestigator(ByVal detected As Boolean, ByVal filn As String)
		' Runs before OpenWireList so the save check sees the data that is loaded now, not the new
		' file.
		DBF.CheckForSave(False)
		If _Main.OpenWireList("PCBInvestigator", "csv", detected, filn) = True Then
			' A False result jumps to Fail, which skips the part-list step but still reaches
			' OpenEnd, UpdateGenMode and the focus check.
			If DBF.ChkPrtsNets() = False Then GoTo Fail
			' Only the CSV sub-format tries to load a separate part list. Every other sub-format
			' goes straight to extracting components from the wire list.
			If DBA.SubInFileFormat = "CSV" Then
				If _Main.OpenPartList = False Then
					' Extraction happens only when the Parts array's upper bound is 0 after a
					' failed part-list load. If OpenPartList returns False but Parts has more
					' entries, nothing is extracted and no warning is added.
					If UBound(DBA.Parts) = 0 Then
						' PartHdr and PartErrors are appended with &=, so earlier text is kept.
						' The header line is added again each time this branch runs.
						PartHdr &= "PL - Errors / Warnings in the [PART] section" & vbNewLine
						PartErrors &= "PL - Part file not loaded  [PART] - Components extracted fron wire list" & vbNewLine
						_Main.ExtractComponents()
					End If
				End If
			Else
				_Main.ExtractComponents()
			End If
		End If
' Reached both by falling out of the If block and by the GoTo after a failed ChkPrtsNets.
Fail:
		_Main.OpenEnd()
		UpdateGenMode()
		' The message window gets focus only when ErrorTxt is True. Otherwise the wire list is
		' opened silently apart from what OpenEnd does.
		If _LM.ErrorTxt = True Then _LM.FocusOK()
	End Sub
	''' <summary>
	''' Menu event handler. It passes False and an empty file name, so the choice of file is left to
	''' OpenWireList.
	''' </summary>
	Public Sub DoDoOpenProCAD(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DDOpenProCAD(False, "")
	End Sub
	Public Sub DDOpenProCAD(ByVal detected As Boolean, ByVal filn As String)
		DBF.CheckForSave(False)
		If _Main.OpenWireList("ProCAD", "net", detected, filn) = True Then
			' Only the Ratsnest sub-format tries a part list. Other ProCAD sub-formats keep
			' whatever parts OpenWireList produced.
			If DBA.SubInFileFormat = "Ratsnest" Then
				If _Main.OpenPartList = False Then
					PartHdr &= "PL - Errors / Warnings in the [PART] section" & vbNewLine
					PartErrors &= "PL - Part file not loaded  [PART] - Components extracted fron wire list" & vbNewLine
					_Main.ExtractComponents()
					' After components are extracted, the board datum is cleared. This happens
					' only on the failed part-list path.
					DBA.ClearBoardDatum()
				End If
			End If
			' Unlike PCBInvestigator, ChkPrtsNets runs after the part-list handling, and its
			' result is discarded, so a failure does not skip anything.
			DBF.ChkPrtsNets()
		End If
		_Main.OpenEnd()
		UpdateGenMode()
		If _LM.ErrorTxt = True Then _LM.FocusOK()
	End Sub
	Public Sub DoDoOpenProfiCAD(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DDOpenProfiCAD(False, "")
	End Sub
	''' <summary>
	''' ProfiCAD uses the default extension "sxe". Otherwise it follows the plain open sequence with
	''' no part-list step.
	''' </summary>
	Public Sub DDOpenProfiCAD(ByVal detected As Boolean, ByVal filn As String)
		DBF.CheckForSave(False)
		If _Main.OpenWireList("ProfiCAD", "sxe", detected, filn) = True Then
			DBF.ChkPrtsNets()
		End If
		_Main.OpenEnd()
		UpdateGenMode()
		If _LM.ErrorTxt = True Then _LM.FocusOK()
	End Sub
	Public Sub DoDoOpenProtel(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DDOpenProtel(False, "")
	End Sub
	''' <summary>
	''' Plain open sequence with the "net" extension. The result of ChkPrtsNets is ignored.
	''' </summary>
	Public Sub DDOpenProtel(ByVal detected As Boolean, ByVal filn As String)
		DBF.CheckForSave(False)
		If _Main.OpenWireList("Protel", "net", detected, filn) = True Then
			DBF.ChkPrtsNets()
		End If
		_Main.OpenEnd()
		UpdateGenMode()
		If _LM.ErrorTxt Then _LM.FocusOK()
	End Sub
	Public Sub DoDoOpenPulsonix(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DDOpenPulsonix(False, "")
	End Sub
	''' <summary>
	''' Plain open sequence. Pulsonix has no part-list or sub-format handling.
	''' </summary>
	Public Sub DDOpenPulsonix(ByVal detected As Boolean, ByVal filn As String)
		DBF.CheckForSave(False)
		If _Main.OpenWireList("Pulsonix", "net", detected, filn) = True Then
			DBF.ChkPrtsNets()
		End If
		_Main.OpenEnd()
		UpdateGenMode()
		If _LM.ErrorTxt = True Then _LM.FocusOK()
	End Sub
	Public Sub DoDoOpenRealPCB(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DDOpenRealPCB(False, "")
	End Sub
	''' <summary>
	''' Plain open sequence for RealPCB with the "net" extension.
	''' </summary>
	Public Sub DDOpenRealPCB(ByVal detected As Boolean, ByVal filn As String)
		DBF.CheckForSave(False)
		If _Main.OpenWireList("RealPCB", "net", detected, filn) = True Then
			DBF.ChkPrtsNets()
		End If
		_Main.OpenEnd()
		UpdateGenMode()
		If _LM.ErrorTxt Then _LM.FocusOK()
	End Sub
	Public Sub DoDoOpenRedac(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DDOpenRedac(False, "")
	End Sub
	Public Sub DDOpenRedac(ByVal detected As Boolean, ByVal filn As String)
		DBF.CheckForSave(False)
		If _Main.OpenWireList("Redac", "net", detected, filn) = True Then
			' On a False result, the jump to Fail skips the Recal part-list handling. Fail sits
			' inside the outer If, so the code then falls through to OpenEnd.
			If DBF.ChkPrtsNets() = False Then GoTo Fail
            If DBA.SubInFileFormat = "Recal" Then
                ' ReDim without Preserve discards every existing element and leaves a single
                ' default element at index 0. Parts taken from the wire list are thrown away
                ' before the part list is tried.
                ReDim DBA.Parts(0)
                If _Main.OpenPartList = False Then
                    PartHdr &= "PL - Errors / Warnings in the [PART] section" & vbNewLine
                    PartErrors &= "PL - Part file not loaded  [PART] - Components extracted fron wire list" & vbNewLine
                    ' Reached only when OpenPartList fails. Components are then rebuilt from the
                    ' wire list into the Parts array emptied above.
                    _Main.ExtractComponents()
                End If
            End If
            ' Target of the GoTo above. It is placed before End If so the jump stays within the
            ' same block.
            Fail:
		End If
		_Main.OpenEnd()
		UpdateGenMode()
		If _LM.ErrorTxt Then _LM.FocusOK()
	End Sub
	Public Sub DoDoOpenScicards(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DDOpenScicards(False, "")
	End Sub
	''' <summary>
	''' Plain open sequence for Scicards with the "net" extension.
	''' </summary>
	Public Sub DDOpenScicards(ByVal detected As Boolean, ByVal filn As String)
		DBF.CheckForSave(False)
		If _Main.OpenWireList("Scicards", "net", detected, filn) = True Then
			DBF.ChkPrtsNets()
		End If
		_Main.OpenEnd()
		UpdateGenMode()
		If _LM.ErrorTxt Then _LM.FocusOK()
	End Sub
	''' <summary>
	''' Opens no file and skips CheckForSave and OpenEnd. It only shows the _SCR window when hidden,
	''' or brings it to the front when already visible.
	''' </summary>
	Public Sub DoDoOpenScripting(ByVal sender As System.Object, ByVal e As System.EventArgs)
		If _SCR.Visible = False Then
			_SCR.Show()
		Else
			_SCR.BringToFront()
		End If
	End Sub
	Public Sub DoDoOpenTango(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DDOpenTango(False, "")
	End Sub
	''' <summary>
	''' Plain open sequence for Tango.
	''' </summary>
	Public Sub DDOpenTango(ByVal detected As Boolean, ByVal filn As String)
		DBF.CheckForSave(False)
		If _Main.OpenWireList("Tango", "net", detected, filn) = True Then
			DBF.ChkPrtsNets()
		End If
		_Main.OpenEnd()
		UpdateGenMode()
		If _LM.ErrorTxt Then _LM.FocusOK()
	End Sub
	Public Sub DoDoOpenTarget(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DDOpenTarget(False, "")
	End Sub
	''' <summary>
	''' Plain open sequence for Target.
	''' </summary>
	Public Sub DDOpenTarget(ByVal detected As Boolean, ByVal filn As String)
		DBF.CheckForSave(False)
		If _Main.OpenWireList("Target", "net", detected, filn) = True Then
			DBF.ChkPrtsNets()
		End If
		_Main.OpenEnd()
		UpdateGenMode()
		If _LM.ErrorTxt Then _LM.FocusOK()
	End Sub
	Public Sub DoDoOpenTelesis(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DDOpenTelesis(False, "")
	End Sub
	''' <summary>
	''' Plain open sequence for Telesis.
	''' </summary>
	Public Sub DDOpenTelesis(ByVal detected As Boolean, ByVal filn As String)
		DBF.CheckForSave(False)
		If _Main.OpenWireList("Telesis", "net", detected, filn) = True Then
			DBF.ChkPrtsNets()
		End If
		_Main.OpenEnd()
		UpdateGenMode()
		If _LM.ErrorTxt Then _LM.FocusOK()
	End Sub
	Public Sub DoDoOpenTinyCAD(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DDOpenTinyCAD(False, "")
	End Sub
	''' <summary>
	''' Plain open sequence for TinyCAD.
	''' </summary>
	Public Sub DDOpenTinyCAD(ByVal detected As Boolean, ByVal filn As String)
		DBF.CheckForSave(False)
		If _Main.OpenWireList("TinyCAD", "net", detected, filn) = True Then
			DBF.ChkPrtsNets()
		End If
		_Main.OpenEnd()
		UpdateGenMode()
		If _LM.ErrorTxt Then _LM.FocusOK()
	End Sub
	Public Sub DoDoOpenUltiboard(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DDOpenUltiboard(False, "")
	End Sub
	Public Sub DDOpenUltiboard(ByVal detected As Boolean, ByVal filn As String)
		DBF.CheckForSave(False)
		' Ultiboard uses the default extension "ewnet", unlike most formats here.
		If _Main.OpenWireList("Ultiboard", "ewnet", detected, filn) = True Then
			' Only sub-formats 5, 6-10 and 11-14 are checked. Any other value skips ChkPrtsNets and
			' the part list but still runs OpenEnd.
			Select Case DBA.SubInFileFormat
				Case "5"
					' Only for sub-format 5 does a failed ChkPrtsNets skip the part-list step
					' through Fail.
					If DBF.ChkPrtsNets() = False Then GoTo Fail
					If _Main.OpenPartList = False Then
						PartHdr &= "PL - Errors / Warnings in the [PART] section" & vbNewLine
						PartErrors &= "PL - Part file not loaded  [PART] - Components extracted fron wire list" & vbNewLine
						_Main.ExtractComponents()
						' As with ProCAD Ratsnest, the board datum is cleared after components are
						' extracted from the wire list.
						DBA.ClearBoardDatum()
					End If
				Case "6-10", "11-14"
					' These sub-formats run the check but ignore its result and never try a part
					' list.
					DBF.ChkPrtsNets()
			End Select
		End If
' The Fail label shares its line with OpenEnd, so the jump lands directly on the closing sequence.
Fail:		_Main.OpenEnd()
		UpdateGenMode()
		If _LM.ErrorTxt Then _LM.FocusOK()
	End Sub
	Public Sub DoDoOpenUltimate(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DDOpenUltimate(False, "")
	End Sub
	''' <summary>
	''' Ultimate always tries a part list after a successful ChkPrtsNets, whatever the sub-format.
	''' </summary>
	Public Sub DDOpenUltimate(ByVal detected As Boolean, ByVal filn As String)
		DBF.CheckForSave(False)
		If _Main.OpenWireList("Ultimate", "net", detected, filn) = True Then
			If DBF.ChkPrtsNets() = False Then GoTo Fail
			If _Main.OpenPartList = False Then
				PartHdr &= "PL - Errors / Warnings in the [PART] section" & vbNewLine
				PartErrors &= "PL - Part file not loaded  [PART] - Components extracted fron wire list" & vbNewLine
				_Main.ExtractComponents()
				' Clears the board datum only on the extraction path, matching Ultiboard
				' sub-format 5.
				DBA.ClearBoardDatum()
			End If
		End If
Fail:
		_Main.OpenEnd()
		UpdateGenMode()
		If _LM.ErrorTxt Then _LM.FocusOK()
	End Sub
	Public Sub DoDoOpenUnknown(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DDOpenUnknown(False, "")
	End Sub
	''' <summary>
	''' Passes the literal format name "Unknown" to OpenWireList with the "net" extension. The rest
	''' is the plain open sequence.
	''' </summary>
	Public Sub DDOpenUnknown(ByVal detected As Boolean, ByVal filn As String)
		DBF.CheckForSave(False)
		If _Main.OpenWireList("Unknown", "net", detected, filn) = True Then
			DBF.ChkPrtsNets()
		End If
		_Main.OpenEnd()
		UpdateGenMode()
		If _LM.ErrorTxt Then _LM.FocusOK()
	End Sub
	Public Sub DoDoOpenVectron(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DDOpenVectron(False, "")
	End Sub
	''' <summary>
	''' Same flow as Ultimate, but the board datum is left in place after extraction.
	''' </summary>
	Public Sub DDOpenVectron(ByVal detected As Boolean, ByVal filn As String)
		DBF.CheckForSave(False)
		If _Main.OpenWireList("Vectron", "net", detected, filn) = True Then
			If DBF.ChkPrtsNets() = False Then GoTo Fail
			If _Main.OpenPartList = False Then
				PartHdr &= "PL - Errors / Warnings in the [PART] section" & vbNewLine
				PartErrors &= "PL - Part file not loaded  [PART] - Components extracted fron wire list" & vbNewLine
				_Main.ExtractComponents()
			End If
		End If
Fail:
		_Main.OpenEnd()
		UpdateGenMode()
		If _LM.ErrorTxt Then _LM.FocusOK()
	End Sub
	Public Sub DoDoOpenVeeCAD(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DDOpenVeeCAD(False, "")
	End Sub
	''' <summary>
	''' Plain open sequence for VeeCAD.
	''' </summary>
	Public Sub DDOpenVeeCAD(ByVal detected As Boolean, ByVal filn As String)
		DBF.CheckForSave(False)
		If _Main.OpenWireList("VeeCAD", "net", detected, filn) = True Then
			DBF.ChkPrtsNets()
		End If
		_Main.OpenEnd()
		UpdateGenMode()
		If _LM.ErrorTxt Then _LM.FocusOK()
	End Sub
	Public Sub DoDoOpenVisula(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DDOpenVisula(False, "")
	End Sub
	''' <summary>
	''' Plain open sequence for Visula.
	''' </summary>
	Public Sub DDOpenVisula(ByVal detected As Boolean, ByVal filn As String)
		DBF.CheckForSave(False)
		If _Main.OpenWireList("Visula", "net", detected, filn) = True Then
			DBF.ChkPrtsNets()
		End If
		_Main.OpenEnd()
		UpdateGenMode()
		If _LM.ErrorTxt Then _LM.FocusOK()
	End Sub
	Public Sub DoDoOpenVutrax(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DDOpenVutrax(False, "")
	End Sub
	Public Sub DDOpenVutrax(ByVal detected As Boolean, ByVal filn As String)
		DBF.CheckForSave(False)
		' Vutrax uses the default extension "con".
		If _Main.OpenWireList("Vutrax", "con", detected, filn) = True Then
			DBF.ChkPrtsNets()
		End If
		_Main.OpenEnd()
		UpdateGenMode()
		If _LM.ErrorTxt Then _LM.FocusOK()
	End Sub
	Public Sub DoDoOpenWinQcad(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DDOpenWinQcad(False, "")
	End Sub
	''' <summary>
	''' Plain open sequence for WinQcad.
	''' </summary>
	Public Sub DDOpenWinQcad(ByVal detected As Boolean, ByVal filn As String)
		DBF.CheckForSave(False)
		If _Main.OpenWireList("WinQcad", "net", detected, filn) = True Then
			DBF.ChkPrtsNets()
		End If
		_Main.OpenEnd()
		UpdateGenMode()
		If _LM.ErrorTxt Then _LM.FocusOK()
	End Sub
	Public Sub DoDoOpenWorkview(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DDOpenWorkview(False, "")
	End Sub
	''' <summary>
	''' Plain open sequence for Workview.
	''' </summary>
	Public Sub DDOpenWorkview(ByVal detected As Boolean, ByVal filn As String)
		DBF.CheckForSave(False)
		If _Main.OpenWireList("Workview", "net", detected, filn) = True Then
			DBF.ChkPrtsNets()
		End If
		_Main.OpenEnd()
		UpdateGenMode()
		If _LM.ErrorTxt Then _LM.FocusOK()
	End Sub
	Public Sub DoDoOpenXLDesigner(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DDOpenXLDesigner(False, "")
	End Sub
	''' <summary>
	''' Plain open sequence for XLDesigner.
	''' </summary>
	Public Sub DDOpenXLDesigner(ByVal detected As Boolean, ByVal filn As String)
		DBF.CheckForSave(False)
		If _Main.OpenWireList("XLDesigner", "net", detected, filn) = True Then
			DBF.ChkPrtsNets()
		End If
		_Main.OpenEnd()
		UpdateGenMode()
		If _LM.ErrorTxt Then _LM.FocusOK()
	End Sub
	Public Sub DoDoOpenXpedition(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DDOpenXpedition(False, "")
	End Sub
	''' <summary>
	''' Plain open sequence for Xpedition.
	''' </summary>
	Public Sub DDOpenXpedition(ByVal detected As Boolean, ByVal filn As String)
		DBF.CheckForSave(False)
		If _Main.OpenWireList("Xpedition", "net", detected, filn) = True Then
			DBF.ChkPrtsNets()
		End If
		_Main.OpenEnd()
		UpdateGenMode()
		If _LM.ErrorTxt Then _LM.FocusOK()
	End Sub
	Public Sub DoDoOpenZenitPCB(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DDOpenZenitPCB(False, "")
	End Sub
	''' <summary>
	''' Plain open sequence for ZenitPCB. It closes the list of input handlers.
	''' </summary>
	Public Sub DDOpenZenitPCB(ByVal detected As Boolean, ByVal filn As String)
		DBF.CheckForSave(False)
		If _Main.OpenWireList("ZenitPCB", "net", detected, filn) = True Then
			DBF.ChkPrtsNets()
		End If
		_Main.OpenEnd()
		UpdateGenMode()
		If _LM.ErrorTxt Then _LM.FocusOK()
	End Sub
	Public Sub DoDoOFAccel(ByVal sender As System.Object, ByVal e As System.EventArgs)
		' An empty string marks a format family with no sub-format. It is assigned before
		' OutFileChanged, so anything reading SubOutFileFormat during that call sees the new
		' value.
		DBA.SubOutFileFormat = ""
		' Every output handler here passes False as the second argument. The first argument is
		' True only for CSV, Eagle Net, EDIF200 and both Fritzing variants.
		DBA.ChangeHasPinName(False, False)
		_Main.OutFileChanged("Accel")
	End Sub
	Public Sub DoDoOFAlgorex(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DBA.SubOutFileFormat = ""
		DBA.ChangeHasPinName(False, False)
		_Main.OutFileChanged("Algorex")
	End Sub
	''' <summary>
	''' Allegro Long and Short both report the family "Allegro" and differ only in SubOutFileFormat.
	''' </summary>
	Public Sub DoDoOFAllegroLong(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DBA.SubOutFileFormat = "Long"
		DBA.ChangeHasPinName(False, False)
		_Main.OutFileChanged("Allegro")
	End Sub
	Public Sub DoDoOFAllegroShort(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DBA.SubOutFileFormat = "Short"
		DBA.ChangeHasPinName(False, False)
		_Main.OutFileChanged("Allegro")
	End Sub
	Public Sub DoDoOFAltium(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DBA.SubOutFileFormat = ""
		DBA.ChangeHasPinName(False, False)
		_Main.OutFileChanged("Altium")
	End Sub
	''' <summary>
	''' BRAVO and LEAP share the family "Applicon".
	''' </summary>
	Public Sub DoDoOFAppliconBRAVO(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DBA.SubOutFileFormat = "BRAVO"
		DBA.ChangeHasPinName(False, False)
		_Main.OutFileChanged("Applicon")
	End Sub
	Public Sub DoDoOFAppliconLEAP(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DBA.SubOutFileFormat = "LEAP"
		DBA.ChangeHasPinName(False, False)
		_Main.OutFileChanged("Applicon")
	End Sub
	''' <summary>
	''' AutoTRAX has four variants sharing one family: NetOnly, NetOnlyColon, DEX and EDA.
	''' </summary>
	Public Sub DoDoOFAutoTRAX(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DBA.SubOutFileFormat = "NetOnly"
		DBA.ChangeHasPinName(False, False)
		_Main.OutFileChanged("AutoTRAX")
	End Sub
	Public Sub DoDoOFAutoTRAXColon(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DBA.SubOutFileFormat = "NetOnlyColon"
		DBA.ChangeHasPinName(False, False)
		_Main.OutFileChanged("AutoTRAX")
	End Sub
	Public Sub DoDoOFAutoTRAXDEX(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DBA.SubOutFileFormat = "DEX"
		DBA.ChangeHasPinName(False, False)
		_Main.OutFileChanged("AutoTRAX")
	End Sub
	Public Sub DoDoOFAutoTRAXEDA(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DBA.SubOutFileFormat = "EDA"
		DBA.ChangeHasPinName(False, False)
		_Main.OutFileChanged("AutoTRAX")
	End Sub
	Public Sub DoDoOFBAE(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DBA.SubOutFileFormat = ""
		DBA.ChangeHasPinName(False, False)
		_Main.OutFileChanged("BAE")
	End Sub
	Public Sub DoDoOFBoardMaker(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DBA.SubOutFileFormat = ""
		DBA.ChangeHasPinName(False, False)
		_Main.OutFileChanged("BoardMaker")
	End Sub
	Public Sub DoDoOFBSch(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DBA.SubOutFileFormat = ""
		DBA.ChangeHasPinName(False, False)
		_Main.OutFileChanged("BSch")
	End Sub
	''' <summary>
	''' CADint has two variants, set to "Part" and "Package".
	''' </summary>
	Public Sub DoDoOFCADintPart(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DBA.SubOutFileFormat = "Part"
		DBA.ChangeHasPinName(False, False)
		_Main.OutFileChanged("CADint")
	End Sub
	Public Sub DoDoOFCADintPkg(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DBA.SubOutFileFormat = "Package"
		DBA.ChangeHasPinName(False, False)
		_Main.OutFileChanged("CADint")
	End Sub
	Public Sub DoDoOFCadlus(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DBA.SubOutFileFormat = ""
		DBA.ChangeHasPinName(False, False)
		_Main.OutFileChanged("Cadlus")
	End Sub
	''' <summary>
	''' Cadnetix uses "Nets" here and "Nodes" in the next handler.
	''' </summary>
	Public Sub DoDoOFCadnetix(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DBA.SubOutFileFormat = "Nets"
		DBA.ChangeHasPinName(False, False)
		_Main.OutFileChanged("Cadnetix")
	End Sub
	Public Sub DoDoOFCadnetixNODES(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DBA.SubOutFileFormat = "Nodes"
		DBA.ChangeHasPinName(False, False)
		_Main.OutFileChanged("Cadnetix")
	End Sub
	''' <summary>
	''' The family string is the upper-case "CADSTAR", not the spelling in the handler name. The
	''' three CADSTAR handlers set CSP, HEA and HEAQ.
	''' </summary>
	Public Sub DoDoOFCadStarCSP(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DBA.SubOutFileFormat = "CSP"
		DBA.ChangeHasPinName(False, False)
		_Main.OutFileChanged("CADSTAR")
	End Sub
	Public Sub DoDoOFCadStarHEA(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DBA.SubOutFileFormat = "HEA"
		DBA.ChangeHasPinName(False, False)
		_Main.OutFileChanged("CADSTAR")
	End Sub
	Public Sub DoDoOFCadStarHEAQ(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DBA.SubOutFileFormat = "HEAQ"
		DBA.ChangeHasPinName(False, False)
		_Main.OutFileChanged("CADSTAR")
	End Sub
	Public Sub DoDoOFCadvance(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DBA.SubOutFileFormat = ""
		DBA.ChangeHasPinName(False, False)
		_Main.OutFileChanged("Cadvance")
	End Sub
	''' <summary>
	''' Calay has four variants: "90", "NetName#", "NetName" and "NetNumber".
	''' </summary>
	Public Sub DoDoOFCalay90(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DBA.SubOutFileFormat = "90"
		DBA.ChangeHasPinName(False, False)
		_Main.OutFileChanged("Calay")
	End Sub
	''' <summary>
	''' The trailing underscore in the handler name goes with the sub-format "NetName#".
	''' </summary>
	Public Sub DoDoOFCalayName_(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DBA.SubOutFileFormat = "NetName#"
		DBA.ChangeHasPinName(False, False)
		_Main.OutFileChanged("Calay")
	End Sub
	Public Sub DoDoOFCalayName(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DBA.SubOutFileFormat = "NetName"
		DBA.ChangeHasPinName(False, False)
		_Main.OutFileChanged("Calay")
	End Sub
	Public Sub DoDoOFCalayNumber(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DBA.SubOutFileFormat = "NetNumber"
		DBA.ChangeHasPinName(False, False)
		_Main.OutFileChanged("Calay")
	End Sub
	Public Sub DoDoOFCase(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DBA.SubOutFileFormat = ""
		DBA.ChangeHasPinName(False, False)
		_Main.OutFileChanged("Case")
	End Sub
	''' <summary>
	''' CIRCAD has two variants, "Lay" and "Sch".
	''' </summary>
	Public Sub DoDoOFCIRCADLay(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DBA.SubOutFileFormat = "Lay"
		DBA.ChangeHasPinName(False, False)
		_Main.OutFileChanged("CIRCAD")
	End Sub
	Public Sub DoDoOFCIRCADSch(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DBA.SubOutFileFormat = "Sch"
		DBA.ChangeHasPinName(False, False)
		_Main.OutFileChanged("CIRCAD")
	End Sub
	Public Sub DoDoOFCirCADianDesigner(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DBA.SubOutFileFormat = ""
		DBA.ChangeHasPinName(False, False)
		_Main.OutFileChanged("CirCADianDesigner")
	End Sub
	Public Sub DoDoOFComputerVision(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DBA.SubOutFileFormat = ""
		DBA.ChangeHasPinName(False, False)
		_Main.OutFileChanged("ComputerVision")
	End Sub
	''' <summary>
	''' Seven handlers share the family "CR": 2000, 3000, 5000BD, 5000CCF, 5000ECF, 8000CCF and
	''' 8000NDF.
	''' </summary>
	Public Sub DoDoOFCR2000(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DBA.SubOutFileFormat = "2000"
		DBA.ChangeHasPinName(False, False)
		_Main.OutFileChanged("CR")
	End Sub
	Public Sub DoDoOFCR3000(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DBA.SubOutFileFormat = "3000"
		DBA.ChangeHasPinName(False, False)
		_Main.OutFileChanged("CR")
	End Sub
	Public Sub DoDoOFCR5000BD(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DBA.SubOutFileFormat = "5000BD"
		DBA.ChangeHasPinName(False, False)
		_Main.OutFileChanged("CR")
	End Sub
	Public Sub DoDoOFCR5000CCF(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DBA.SubOutFileFormat = "5000CCF"
		DBA.ChangeHasPinName(False, False)
		_Main.OutFileChanged("CR")
	End Sub
	Public Sub DoDoOFCR5000ECF(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DBA.SubOutFileFormat = "5000ECF"
		DBA.ChangeHasPinName(False, False)
		_Main.OutFileChanged("CR")
	End Sub
	Public Sub DoDoOFCR8000CCF(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DBA.SubOutFileFormat = "8000CCF"
		DBA.ChangeHasPinName(False, False)
		_Main.OutFileChanged("CR")
	End Sub
	Public Sub DoDoOFCR8000NDF(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DBA.SubOutFileFormat = "8000NDF"
		DBA.ChangeHasPinName(False, False)
		_Main.OutFileChanged("CR")
	End Sub
	Public Sub DoDoOFCSiEDA5(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DBA.SubOutFileFormat = ""
		DBA.ChangeHasPinName(False, False)
		_Main.OutFileChanged("CSiEDA5")
	End Sub
	''' <summary>
	''' CSV is one of the few outputs that passes True as the first ChangeHasPinName argument.
	''' </summary>
	Public Sub DoDoOFCSV(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DBA.SubOutFileFormat = ""
		DBA.ChangeHasPinName(True, False)
		_Main.OutFileChanged("CSV")
	End Sub
	Public Sub DoDoOFD2CAD(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DBA.SubOutFileFormat = ""
		DBA.ChangeHasPinName(False, False)
		_Main.OutFileChanged("D2CAD")
	End Sub
	Public Sub DoDoOFDash(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DBA.SubOutFileFormat = ""
		DBA.ChangeHasPinName(False, False)
		_Main.OutFileChanged("Dash")
	End Sub
	Public Sub DoDoOFDesignSpark(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DBA.SubOutFileFormat = ""
		DBA.ChangeHasPinName(False, False)
		_Main.OutFileChanged("DesignSpark")
	End Sub
	Public Sub DoDoOFDKMagic(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DBA.SubOutFileFormat = ""
		DBA.ChangeHasPinName(False, False)
		_Main.OutFileChanged("DKMagic")
	End Sub
	Public Sub DoDoOFDouglas(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DBA.SubOutFileFormat = ""
		DBA.ChangeHasPinName(False, False)
		_Main.OutFileChanged("Douglas")
	End Sub
	Public Sub DoDoOFDraftsmanEE(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DBA.SubOutFileFormat = ""
		DBA.ChangeHasPinName(False, False)
		_Main.OutFileChanged("DraftsmanEE")
	End Sub
	''' <summary>
	''' Of the three Eagle variants, only Net passes True. Wrl and Script pass False.
	''' </summary>
	Public Sub DoDoOFEagleNet(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DBA.SubOutFileFormat = "Net"
		DBA.ChangeHasPinName(True, False)
		_Main.OutFileChanged("Eagle")
	End Sub
	Public Sub DoDoOFEagleWrl(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DBA.SubOutFileFormat = "Wrl"
		DBA.ChangeHasPinName(False, False)
		_Main.OutFileChanged("Eagle")
	End Sub
    Public Sub DoDoOFEagleScript(ByVal sender As Object, ByVal e As System.EventArgs)
        DBA.SubOutFileFormat = "Script"
		DBA.ChangeHasPinName(False, False)
		_Main.OutFileChanged("Eagle")
	End Sub
	Public Sub DoDoOFEasyPC(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DBA.SubOutFileFormat = ""
		DBA.ChangeHasPinName(False, False)
		_Main.OutFileChanged("EasyPC")
	End Sub
	Public Sub DoDoOFECAD(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DBA.SubOutFileFormat = ""
		DBA.ChangeHasPinName(False, False)
		_Main.OutFileChanged("ECAD")
	End Sub
	''' <summary>
	''' EDIF200 has no sub-format but passes True to ChangeHasPinName.
	''' </summary>
	Public Sub DoDoOFEDIF200(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DBA.SubOutFileFormat = ""
		DBA.ChangeHasPinName(True, False)
		_Main.OutFileChanged("EDIF200")
	End Sub
	''' <summary>
	''' The family string is "EDWin", with a different capitalisation from the handler name. An
	''' exact string match on the family would depend on that spelling.
	''' </summary>
	Public Sub DoDoOFEdWin(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DBA.SubOutFileFormat = ""
		DBA.ChangeHasPinName(False, False)
		_Main.OutFileChanged("EDWin")
	End Sub
	Public Sub DoDoOFEEDesigner(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DBA.SubOutFileFormat = ""
		DBA.ChangeHasPinName(False, False)
		_Main.OutFileChanged("EEDesigner")
	End Sub
	Public Sub DoDoOFExpressPCB(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DBA.SubOutFileFormat = ""
		DBA.ChangeHasPinName(False, False)
		_Main.OutFileChanged("ExpressPCB")
	End Sub
	Public Sub DoDoOFFreePCB(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DBA.SubOutFileFormat = ""
		DBA.ChangeHasPinName(False, False)
		_Main.OutFileChanged("FreePCB")
	End Sub
	''' <summary>
	''' The handler named NetName sets "NetlistPinName". NetNumber sets "NetlistPinNumber", and the
	''' PinName and PinNumber handlers set the Pinlist forms.
	''' </summary>
	Public Sub DoDoOFFuturenetNetName(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DBA.SubOutFileFormat = "NetlistPinName"
		DBA.ChangeHasPinName(False, False)
		_Main.OutFileChanged("Futurenet")
	End Sub
	Public Sub DoDoOFFuturenetNetNumber(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DBA.SubOutFileFormat = "NetlistPinNumber"
		DBA.ChangeHasPinName(False, False)
		_Main.OutFileChanged("Futurenet")
	End Sub
	Public Sub DoDoOFFuturenetPinName(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DBA.SubOutFileFormat = "PinlistPinName"
		DBA.ChangeHasPinName(False, False)
		_Main.OutFileChanged("Futurenet")
	End Sub
	Public Sub DoDoOFFuturenetPinNumber(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DBA.SubOutFileFormat = "PinlistPinNumber"
		DBA.ChangeHasPinName(False, False)
		_Main.OutFileChanged("Futurenet")
	End Sub
	''' <summary>
	''' Both Fritzing variants, Board and Schematic, pass True to ChangeHasPinName.
	''' </summary>
	Public Sub DoDoOFFritzingBoard(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DBA.SubOutFileFormat = "Board"
		DBA.ChangeHasPinName(True, False)
		_Main.OutFileChanged("Fritzing")
	End Sub
	Public Sub DoDoOFFritzingSch(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DBA.SubOutFileFormat = "Schematic"
		DBA.ChangeHasPinName(True, False)
		_Main.OutFileChanged("Fritzing")
	End Sub
	''' <summary>
	''' gEDA takes an empty sub-format and False for pin names, like most single-variant families.
	''' </summary>
	Public Sub DoDoOFgEDA(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DBA.SubOutFileFormat = ""
		DBA.ChangeHasPinName(False, False)
		_Main.OutFileChanged("gEDA")
	End Sub
	Public Sub DoDoOFGenericPCB(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DBA.SubOutFileFormat = ""
		DBA.ChangeHasPinName(False, False)
		_Main.OutFileChanged("GenericPCB")
	End Sub
	''' <summary>
	''' Last output handler. Intergraph follows the single-variant pattern.
	''' </summary>
	Public Sub DoDoOFIntergraph(ByVal sender As System.Object, ByVal e As System.EventArgs)
		DBA.SubOutFileFormat = ""
		DBA.ChangeHasPinName(False, False)
		_Main.OutFileChanged("Intergraph")
	End Sub
End Module

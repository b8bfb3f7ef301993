' Translates between a three-section netlist text file (part IDs, net names, net connections) and
' the part and net arrays held by the DBArrays object. SetDB and SetWTF must be called first,
' because every other method works through DBA and WTF. SaveWireList writes a fixed header and
' then the three tables in order. WriteNetTable fills NetNames, which WriteNets uses to turn net
' names into 1-based net numbers. LoadWireList first has GetFileType scan the whole file on its
' own reader to check layout and punctuation. It then reads the file again, passing the current
' line between ReadHeader, ReadParts and ReadNets as each section ends.
Imports System.IO
Imports WTFunctions

Public Class ExpressPCBF

	Dim WTF As Functions
	Dim DBA As DBArrays.DBArrays
	''' <summary>
	''' Net names in the order WriteNetTable wrote their rows, plus one empty trailing slot, so
	''' UBound equals the name count.
	''' </summary>
	Dim NetNames() As String
	''' <summary>
	''' Reset at the start of each GetFileType pass. GetFileType passes it through NeedsPunctuation for
	''' every line after the part table header, and LoadWireList rejects the file while it is
	''' non-empty. It starts as one double-quote character.
	''' </summary>
	Dim needs As String = """"

	''' <summary>
	''' Must run before saving or loading, since every other method reads or writes through this
	''' object.
	''' </summary>
	Public Function SetDB(ByVal DBX As DBArrays.DBArrays) As Boolean
		DBA = DBX
	End Function

	Public Function SetWTF(ByVal WTFX As WTFunctions.Functions) As Boolean
		WTF = WTFX
	End Function

	Public Sub SaveWireList(ByVal filn As String, ByRef PartHdr As String, _
	  ByRef PartErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, _
	  ByRef WireListFile As String, ByRef ProjectName As String, ByVal Ver As String)

		Dim h As String = ""
		Dim NetsOK As Boolean = False
		Dim PrtCont As Boolean = False
		Dim NetCont As Boolean = False
		Dim LineNo As Integer = 1
		Dim obw As New StreamWriter(filn)

		' Fixed header: the title, the translator line, "1", a warning count of 0, an error count
		' of 0, and three lines of two double quotes each. ReadHeader checks these same fields in
		' this order.
		h = """ExpressPCB Netlist"""
		WTF.WriteLine(obw, LineNo, h)
		h = """X-ACT T Wirelist Translator version " & Ver & """"
		WTF.WriteLine(obw, LineNo, h)
		h = "1"
		WTF.WriteLine(obw, LineNo, h)
		h = "0"
		WTF.WriteLine(obw, LineNo, h)
		WTF.WriteLine(obw, LineNo, h)
		h = """"""
		WTF.WriteLine(obw, LineNo, h)
		WTF.WriteLine(obw, LineNo, h)
		WTF.WriteLine(obw, LineNo, h)

		' The same part and net pair must go to all three writers, because WriteNets looks up
		' components in the part array it gets and net numbers through names built from the net
		' array.
		If DBA.DSO Then
			PrtCont = WriteParts(obw, LineNo, PartErrors, DBA.SortedParts)
			NetCont = WriteNetTable(obw, LineNo, NetErrors, DBA.SortedNets)
			' WriteNetTable must run before WriteNets, because it rebuilds the NetNames that
			' WriteNets searches.
			NetsOK = WriteNets(obw, LineNo, NetErrors, DBA.SortedParts, DBA.SortedNets)
		Else
			PrtCont = WriteParts(obw, LineNo, PartErrors, DBA.Parts)
			NetCont = WriteNetTable(obw, LineNo, NetErrors, DBA.Nets)
			NetsOK = WriteNets(obw, LineNo, NetErrors, DBA.Parts, DBA.Nets)
		End If

		obw.Close()
		obw.Dispose()
		' The writer is closed before SaveEnd, so the file is complete. The net result combines
		' the outcomes of the net names and connections tables.
		NetsOK = NetCont And NetsOK

		Call DBA.SaveEnd(PrtCont, PartHdr, PartErrors, True, "", "", NetsOK, NetHdr, NetErrors, WireListFile, filn, True)

	End Sub

	Private Function WriteNetTable(ByVal obw As StreamWriter, ByRef LineNo As Integer,
	  ByRef NetErrors As String, ByRef ARAN() As DBArrays.DBArrays.Net) As Boolean

		Dim h As String = ""
		Dim Netnm As String = ""
		Dim ErrMsg As String = ""
		Dim kntr As Integer = 0

		ReDim NetNames(0)
		WTF.WriteLine(obw, LineNo, h)
		h = """Net Names Table"""
		WTF.WriteLine(obw, LineNo, h)

		' Stopping one short of UBound keeps ARAN(i + 1) in range. A net's entries must be
		' adjacent, because a name row is written only when the net differs from the previous
		' entry.
		For i As Integer = 0 To UBound(ARAN) - 1
			If ARAN(i).Net <> Netnm Then
				' With DDEN set, a net whose only entry has neither pin nor component gets no
				' name row and no net number.
				If DBA.GetPin(i, ARAN) = "" And ARAN(i).Component = "" And DBA.DDEN _
				  And ARAN(i + 1).Net <> ARAN(i).Net Then
					Continue For
				End If
				Netnm = ARAN(i).Net
				NetNames(UBound(NetNames)) = Netnm
				ReDim Preserve NetNames(UBound(NetNames) + 1)
				' The number after the name is kntr + 1, the row its first connection gets in
				' WriteNets. Example: net A with two entries followed by net B gives "A" 1 and "B"
				' 3.
				h = """" & ARAN(i).Net & """ " & Format(kntr + 1, "")
				WTF.WriteLine(obw, LineNo, h)
			End If
			' Skipped entries bypass this increment, so kntr counts only entries that got through.
			kntr = kntr + 1
		Next i

		NetErrors = NetErrors & ErrMsg

		Return WTF.ToBool(ErrMsg)

	End Function

	Private Function WriteParts(ByVal obw As StreamWriter, ByRef LineNo As Integer,
	  ByRef PartErrors As String, ByRef ARAP() As DBArrays.DBArrays.Part) As Boolean

		Dim h As String = """Part IDs Table"""
		Dim ErrMsg As String = ""
		Dim Xpart As String = ""
		Dim Xpkg As String = ""

		WTF.WriteLine(obw, LineNo, h)
		For i As Integer = 0 To UBound(ARAP) - 1
			' Both branches leave the part and package in DBA.XPart and DBA.XPkg, which the lines
			' below read. Outside DSO mode, the code relies on GetXrefFromEDWin to set them from
			' the cross-reference ID, value and type.
			If DBA.DSO Then
				DBA.XPart = ARAP(i).Part
				DBA.XPkg = ARAP(i).Package
			Else
				DBA.GetXrefFromEDWin(ARAP(i).XRefID, ARAP(i).Value, ARAP(i).CompType)
			End If
			' An empty value falls back to the format's default from GetDefault.
			If DBA.XPart = "" Then
				Xpart = DBA.GetDefault("ExpressPCB", "Part")
			Else
				Xpart = DBA.XPart
			End If
			If DBA.XPkg = "" Then
				Xpkg = DBA.GetDefault("ExpressPCB", "Pkg")
			Else
				Xpkg = DBA.XPkg
			End If
			' Row form: component, part and package, each quoted and separated by single spaces,
			' e.g. "R1" "1K" "0805".
			h = """" & ARAP(i).Component & """ """ & Xpart & """ """ & Xpkg & """"
			' ChkOutVal receives both the raw value and the one actually written, together with
			' the row, before the row reaches the file.
			Call DBA.ChkOutVal("PRT", DBA.XPart, Xpart, LineNo, True, "C", h, ErrMsg)
			Call DBA.ChkOutVal("PKG", DBA.XPkg, Xpkg, LineNo, True, "C", h, ErrMsg)
			WTF.WriteLine(obw, LineNo, h)
		Next i

		PartErrors = PartErrors & ErrMsg
		Return WTF.ToBool(ErrMsg)

	End Function

	Private Function WriteNets(ByVal obw As StreamWriter, ByRef LineNo As Integer,
	  ByRef NetErrors As String, ByRef ARAP() As DBArrays.DBArrays.Part, ByRef ARAN() As DBArrays.DBArrays.Net) As Boolean
		Dim h As String = ""
		Dim Netnum As String = ""
		Dim CompNo As String = ""
		Dim PinNo As String = ""
		Dim Connnum As String = ""
		Dim ErrMsg As String = ""
		Dim kntr As Integer = 0
		Dim j As Integer
		Dim i As Integer

		With DBA
			h = ""
			WTF.WriteLine(obw, LineNo, h)
			h = """Net Connections Table"""
			WTF.WriteLine(obw, LineNo, h)

			' Writes one row per net entry: net number, 1-based component index, pin, and the
			' number of the next row in the same net, or 0 for the net's last entry.
			For i = 0 To UBound(ARAN) - 1
				' A linear search of NetNames; a name that WriteNetTable did not write yields 0.
				For j = 0 To UBound(NetNames) - 1
					If NetNames(j) = ARAN(i).Net Then
						Netnum = Format(j + 1, "")
						Exit For
					Else
						Netnum = "0"
					End If
				Next j
				CompNo = Format(.ComponentIndex(ARAN(i).Component, ARAP) + 1, "")
				PinNo = DBA.GetPin(i, ARAN)
				' The current row is kntr + 1, so kntr + 2 links to the next entry's row. Example:
				' with kntr 4, this row is 5 and links to 6.
				If ARAN(i + 1).Net = ARAN(i).Net Then
					Connnum = Format(kntr + 2, "")
				Else
					Connnum = "0"
				End If
				If PinNo = "" Then
					PinNo = "0"
				End If
				h = Netnum & " " & CompNo & " " & PinNo & " " & Connnum
				' When component, pin and link are all 0, the row is dropped under DDEN without
				' advancing kntr; otherwise it is written and reported under its net's name.
				If CompNo = "0" And PinNo = "0" And Connnum = "0" Then
					If DBA.DDEN Then
						Continue For
					End If
					Call DBA.AddToET("EN", LineNo, True, "N", "", NetNames(CInt(Netnum) - 1), ErrMsg, "I")
				End If
				WTF.WriteLine(obw, LineNo, h)
				kntr = kntr + 1
			Next i
		End With

		NetErrors = NetErrors & ErrMsg
		Return WTF.ToBool(ErrMsg)

	End Function

	Public Sub LoadWireList(ByVal filn As String, ByRef Header As String,
	  ByRef HeaderErrors As String, ByRef PartHdr As String, ByRef PartErrors As String,
	  ByRef NetHdr As String, ByRef NetErrors As String,
	  ByRef WireListFile As String, ByRef ProjectName As String)

		Dim HdrCont As Boolean = False
		Dim PrtCont As Boolean = False
		Dim NetCont As Boolean = False
		Dim NewLine As String = ""
		Dim NType As String = ""
		Dim LineNo As Integer = 0
		Dim CharCnt As Integer = 0
		Dim ibr As StreamReader

		' A missing file returns at once, with no error entry and no call to LoadEnd.
		If Not File.Exists(filn) Then
			Exit Sub
		End If

		ibr = New StreamReader(filn)

		' GetFileType uses its own reader and sets LineNo to the first line with forbidden
		' punctuation, or to the number of lines read when there is none.
		NType = GetFileType(filn, LineNo)
		' An unrecognized layout, unbalanced punctuation left in needs, or a forbidden character
		' stops the read. LoadEnd still runs, with all section results False.
		If NType = "" Or needs <> "" Then
			Call DBA.AddToET("IFF", 0, True, "F", "", "", HeaderErrors, "C")
			If needs <> "" Then
				Call DBA.AddToET("IFFN", LineNo, True, "F", NewLine, needs, HeaderErrors, "C")
			End If
		ElseIf DBA.PunctuationErr <> "" Then
			Call DBA.AddToET("IFFP", LineNo, True, "F", NewLine, DBA.PunctuationErr, HeaderErrors, "C")
		Else
			' The count restarts because this reader begins again at the first line.
			LineNo = 0
			Do While ibr.Peek() <> -1
				NewLine = WTF.ReadLine(ibr, LineNo, True, False)
				If NewLine = "" Then
					Continue Do
				End If
				If WTF.LeftStr(NewLine, 1) = "*" Then
					Continue Do
				End If
				CharCnt = InStr(UCase(NewLine), "")
				' The section readers take NewLine ByRef and leave in it the line that ended them,
				' so these checks must keep this order. ReadHeader stops on the part header, which
				' the next check hands to ReadParts, and ReadParts stops on the net names header
				' for ReadNets.
				If Trim(UCase(NewLine)) = """EXPRESSPCB NETLIST""" Then
					HdrCont = ReadHeader(ibr, NewLine, LineNo, HeaderErrors)
				End If
				If Trim(UCase(NewLine)) = """PART IDS TABLE""" Then
					PrtCont = ReadParts(ibr, NewLine, LineNo, PartErrors)
				End If
				If Trim(UCase(NewLine)) = """NET NAMES TABLE""" Then
					' ReadNets reads to end of file and covers both the net names and the
					' connections tables.
					NetCont = ReadNets(ibr, NetErrors, LineNo, NewLine)
				End If
			Loop
		End If

		ibr.Close()
		ibr.Dispose()

		Call DBA.LoadEnd(HdrCont, Header, HeaderErrors, PrtCont, PartHdr, PartErrors, True,
		  "", "", NetCont, NetHdr, NetErrors, True, "", "", 0, "", 0, "",
		  WireListFile, filn, True)

	End Sub

	Public Function GetFileType(ByVal filn As String, ByRef ln As Integer) As String

		Dim tl As String = ""
		Dim FTP As Integer = 0
		Dim ErrLn As Integer = 0
		Dim ErrMsg As String = ""

		Dim SawHeader As Boolean = False
		Dim SawParts As Boolean = False
		Dim SawBraces As Boolean = False
		Dim SawNets As Boolean = False
		Dim SawConn As Boolean = False
		Dim SawConnLine As Boolean = False
		Dim iBr As StreamReader

		GetFileType = ""
		needs = """"

		iBr = New StreamReader(filn)
		Do While iBr.Peek() <> -1
			tl = UCase(WTF.ReadLine(iBr, ln, False, False))
			' FTP is the field count; the checks below read the fields from WTF.Aray.
			FTP = WTF.SplitString(tl, " ")

			If tl = "" Then
				Continue Do
			End If

			If tl = """PART IDS TABLE""" Then
				SawHeader = True
			End If
			' A part row counts only before the net names header: three fields holding six double
			' quotes, one pair per field.
			If SawHeader = True And SawParts = False _
			  And SawNets = False And SawConn = False Then
				If FTP = 3 Then
					If tl.Split(WTF.Quote).Length - 1 = 6 Then
						SawParts = True
					End If
				End If
			End If

			If tl = """NET NAMES TABLE""" Then
				SawNets = True
			End If
			' A net name row has two fields, one quoted pair and a numeric second field.
			If SawHeader = True And SawNets = True _
			  And SawBraces = False And SawConn = False Then
				If FTP = 2 Then
					If tl.Split(WTF.Quote).Length - 1 = 2 And IsNumeric(WTF.Aray(1)) Then
						SawBraces = True
					End If
				End If
			End If

			If tl = """NET CONNECTIONS TABLE""" Then
				SawConn = True
			End If
			If SawHeader = True And SawNets = True And SawConnLine = False Then
				If FTP = 4 Then
					If IsNumeric(WTF.Aray(0)) And IsNumeric(WTF.Aray(1)) _
					  And IsNumeric(WTF.Aray(2)) And IsNumeric(WTF.Aray(3)) Then
						SawConnLine = True
					End If
				End If
			End If

			If SawHeader Then
				' VB's And evaluates both sides, so HasPuncuation runs on every line from the part
				' header on, but only the first match is recorded.
				If ErrLn = 0 And DBA.HasPuncuation(tl, "({['=,:;#*|!^") Then
					ErrLn = ln
					ErrMsg = DBA.PunctuationErr
				End If
				' Each call's result feeds the next, so needs reflects every line from the part
				' header to end of file.
				needs = DBA.NeedsPunctuation(tl, needs)
			End If

		Loop

		' The result is "Standard" only when all six features were seen; an empty result makes
		' LoadWireList reject the file.
		If SawHeader = True And SawParts = True And SawNets = True _
		  And SawBraces = True And SawConn = True And SawConnLine = True Then
			GetFileType = "Standard"
		End If

		' Restores the message captured at the first offending line, in place of whatever later
		' calls left in PunctuationErr, and reports that line through ln.
		If ErrLn <> 0 Then
			ln = ErrLn
			DBA.PunctuationErr = ErrMsg
		End If

		iBr.Close()
		iBr.Dispose()

	End Function

	Private Function ReadParts(ByVal obr As StreamReader, ByRef tl As String,
	  ByRef LineNo As Integer, ByRef PartErrors As String) As Boolean

		Dim Comp As String = ""
		Dim PartName As String = ""
		Dim Pkg As String = ""
		Dim CharCnt As Integer = 0
		Dim Errors As String = ""
		Dim NameOK As Boolean = False
		Dim NewItem As Integer = 0

		Do While obr.Peek() <> -1
			tl = WTF.ReadLine(obr, LineNo, False, False)
			If tl = "" Then
				Continue Do
			End If
			' Stops on the net names header and leaves it in tl for the caller to pass to
			' ReadNets.
			If Trim(UCase(tl)) = """NET NAMES TABLE""" Then
				Exit Do
			End If
			NewItem = WTF.SplitString(tl, " ", False, False, WTF.Aray)
			' A row without exactly three fields is reported. WTF.Aray is then resized so that
			' indices 0 to 3 exist and unset slots hold empty strings, letting the row still be
			' added.
			If NewItem <> 3 Then
				Call DBA.AddToET("PCE", LineNo, True, "C", tl, "", Errors, "E")
				NewItem = WTF.RedimIt(WTF.Aray, 3)
				For i As Integer = 0 To 3
					If WTF.Aray(i) = Nothing Then
						WTF.Aray(i) = ""
					End If
				Next i
			End If
			Comp = WTF.Aray(0)
			PartName = WTF.Aray(1)
			Pkg = WTF.Aray(2)
			' The number of split pieces minus one is the quote count, which must be 2. Example:
			' "R1" splits into three pieces, giving 2.
			CharCnt = Comp.Split(WTF.Quote).Length - 1
			If CharCnt <> 2 Then
				Call DBA.AddToET("CBM", LineNo, True, "C", Comp, """", Errors, "E")
			End If
			Comp = WTF.TrimIt(Comp, """")
			CharCnt = PartName.Split(WTF.Quote).Length - 1
			If CharCnt <> 2 Then
				Call DBA.AddToET("PRTBM", LineNo, True, "C", PartName, """", Errors, "E")
			End If
			PartName = WTF.TrimIt(PartName, """")
			CharCnt = Pkg.Split(WTF.Quote).Length - 1
			If CharCnt <> 2 Then
				Call DBA.AddToET("PKGBM", LineNo, True, "C", Pkg, """", Errors, "E")
			End If
			Pkg = WTF.TrimIt(Pkg, """")
			Call DBA.AddComponent(Comp, True, PartName, True, Pkg, False, "", False,
			  "", LineNo, tl, True, Errors)
		Loop

		PartErrors = PartErrors & Errors
		Return WTF.ToBool(Errors)

	End Function

	Private Function ReadHeader(ByVal obr As StreamReader, ByRef tl As String,
	  ByRef LineNo As Integer, ByRef HdrErrors As String) As Boolean

		Dim TestCond As Integer = 0
		Dim Errors As String = ""
		Dim NOFields As Integer = 0

		Do While obr.Peek() <> -1
			tl = WTF.ReadLine(obr, LineNo, True, False)
			' Quoted lines count only after the first unquoted line, so the quoted translator line
			' after the title stays at field 0 and goes unchecked.
			If WTF.LeftStr(tl, 1) = """" Then
				If NOFields <> 0 Then
					NOFields = NOFields + 1
				End If
			Else
				NOFields = NOFields + 1
			End If
			' This test comes after counting, so the part header ends the loop even though it has
			' raised NOFields. Example: a header from SaveWireList puts "1" at 1, the zeros at 2
			' and 3, and the quoted lines at 4 to 6.
			If Trim(UCase(tl)) = """PART IDS TABLE""" Then
				Exit Do
			End If
			Select Case NOFields
			  Case 0
			  Case 1
				If tl <> "1" Then
					Call DBA.AddToET("PE", LineNo, True, "H", tl, "Should be 1.",
					  Errors, "E")
				End If
			  Case 2
				If Not IsNumeric(tl) Then
					Call DBA.AddToET("PE", LineNo, True, "H", tl,
					  "Netlist warning count is invalid.", Errors, "E")
				End If
			  Case 3
				If Not IsNumeric(tl) Then
					Call DBA.AddToET("PE", LineNo, True, "H", tl,
					  "Netlist error count is invalid.", Errors, "E")
				End If
			  Case 4, 5, 6
				If WTF.LeftStr(tl, 1) <> """" Then
					Call DBA.AddToET("PM", LineNo, True, "N", tl,
					  "Optional parameter", Errors, "E")
				End If
			  ' A seventh field stops reading on that line, and the caller keeps scanning for the
			  ' part header.
			  Case Else
				Call DBA.AddToET("PCE", LineNo, True, "H", "", "", Errors, "E")
				Exit Do
			End Select
		Loop

		HdrErrors = HdrErrors & Errors
		Return WTF.ToBool(Errors)

	End Function

	Private Function ReadNets(ByVal obr As StreamReader, ByRef NetErrors As String,
	  ByRef LineNo As Integer, ByRef tl As String) As Boolean

		Dim Errors As String = ""
		Dim Component As String = ""
		Dim Netts As String = ""
		Dim LastNetts As Integer = 0
		Dim Compt As Integer = 0
		Dim Connpt As Integer = 0
		Dim NTCnt As Integer = 0
		Dim Connt As Integer = 0
		Dim EndPt As Integer = 0
		Dim LineX As String = ""
		Dim NwNets As Boolean = False
		Dim CmPt As Integer = 0
		Dim LastNet As Integer = 0
		Dim NetsCt As Integer = 0
		Dim bolCmpErr As Boolean = False

		' Net names in table order plus an empty trailing slot, so a 1-based net number n maps to
		' ArgH(n - 1).
		Dim ArgH(0) As String

		Do While obr.Peek() <> -1
			tl = WTF.ReadLine(obr, LineNo, True, False)
			If tl = "" Then
				Continue Do
			End If
			If Trim(UCase(tl)) = """NET CONNECTIONS TABLE""" Then
				Exit Do
			End If
			If WTF.LeftStr(tl, 1) = "*" Then
				Continue Do
			End If
			' Only the quoted name is kept; the number after it is not used.
			Connt = WTF.SplitString(tl, " ")
			If Connt <> 2 Then
				Call DBA.AddToET("PCE", LineNo, True, "N", tl, "", Errors, "E")
				Connt = WTF.RedimIt(WTF.Aray, 2)
			End If
			Netts = WTF.Aray(0)
			EndPt = Netts.Split(WTF.Quote).Length - 1
			If EndPt <> 2 Then
				Call DBA.AddToET("NETBM", LineNo, True, "N", Netts, """", Errors, "E")
			End If
			Netts = WTF.TrimIt(Netts, """")
			If Netts = "" Then
				Call DBA.AddToET("NETNM", LineNo, True, "N", tl, "", Errors, "C")
				Continue Do
			End If
			ArgH(UBound(ArgH)) = Netts
			ReDim Preserve ArgH(UBound(ArgH) + 1)
		Loop

		' Without the connections header the first loop reached end of file, so the connections
		' pass is skipped.
		If Trim(UCase(tl)) <> """NET CONNECTIONS TABLE""" Then
			Call DBA.AddToET("EOFE", LineNo, True, "N", tl, "", Errors, "E")
		Else
			Netts = ""
			Do While obr.Peek() <> -1
				bolCmpErr = False
				tl = WTF.ReadLine(obr, LineNo, False, False)
				If tl = "" Then
					Continue Do
				End If
				Connt = WTF.SplitString(tl, " ")
				If Connt <> 4 Then
					Call DBA.AddToET("PCE", LineNo, True, "N", tl, "", Errors, "E")
					Connt = WTF.RedimIt(WTF.Aray, 4)
				End If
				If Not IsNumeric(WTF.Aray(0)) Or Not IsNumeric(WTF.Aray(1)) _
				  Or Not IsNumeric(WTF.Aray(2)) Or Not IsNumeric(WTF.Aray(3)) Then
					Call DBA.AddToET("BLFIE", LineNo, True, "N", tl, "", Errors, "E")
					Continue Do
				End If

				' Net and part numbers become zero-based indexes into ArgH and DBA.Parts. Field 2
				' is the pin and field 3 the link to the next row.
				NetsCt = Val(WTF.Aray(0)) - 1
				Compt = WTF.Aray(3)
				If NetsCt > LastNet Then
					LastNet = NetsCt
				End If
				If NetsCt < 0 Or NetsCt > UBound(ArgH) Then
					Call DBA.AddToET("NETIE", LineNo, True, "N", tl, Format(NetsCt, ""), Errors, "E")
					Netts = ""
					Continue Do
				End If

				Connpt = Val(WTF.Aray(1)) - 1
				LineX = WTF.Aray(2)

				' A new net name starts a net. If the previous net got exactly one connection, an
				' info entry is logged at the line where that net began.
				If Netts <> ArgH(NetsCt) Then
					If NTCnt = 1 Then
						Call DBA.AddToET("SNN", LastNetts, True, "N", Netts, "", Errors, "I")
					End If
					NTCnt = 0
					LastNetts = LineNo

					' A net whose first row is "n 0 0 0" is added as empty, and bolCmpErr skips
					' the part check and UpdateNet for that row.
					If Compt = 0 And Connpt = -1 And LineX = "0" Then
						Call DBA.AddEmptyNet(ArgH(NetsCt), LineNo, tl, Errors)
						bolCmpErr = True
					End If
				End If

				If NetsCt < 0 Or NetsCt > UBound(ArgH) - 1 Then
					Call DBA.AddToET("NETIE", LineNo, True, "N",
					  tl, Format(NetsCt, ""), Errors, "E")
				Else
					Netts = ArgH(NetsCt)
				End If

				' CmPt and LastNet keep the highest part and net indexes seen, for the count
				' checks after the loop.
				If Connpt > CmPt Then
					CmPt = Connpt
				End If
				If Connpt < 0 Or Connpt > UBound(DBA.Parts) - 1 Then
					If bolCmpErr = False Then
						Call DBA.AddToET("CIE", LineNo, True, "N",
						  tl, Format(Connpt, ""), Errors, "E")
					End If
				Else
					Component = DBA.Parts(Connpt).Component
				End If

				If bolCmpErr = False Then
					Call DBA.UpdateNet(Netts, Component, False, LineX, LineNo, LineNo,
					  tl, tl, True, Errors)
					NTCnt = NTCnt + 1
				End If
			Loop

			' The last net is checked here, because no later name change triggers the check.
			If NTCnt = 1 Then
				Call DBA.AddToET("SNN", LastNetts, True, "N", Netts, "", Errors, "I")
			End If

			' The highest part number used must equal UBound(DBA.Parts), and then the highest net
			' number must equal the name count. Example: with UBound 5, some row must reference
			' part 5. Only the first mismatch is reported.
			If CmPt <> UBound(DBA.Parts) - 1 Then
				NwNets = True
				Call DBA.AddToET("GE", LineNo, True, "N", "", "Net Connections Table (Parts) " &
				  Format(CmPt + 1, "") & " and Part IDs Table " & Format(UBound(DBA.Parts), "") _
				  & " Count mismatch - Invalid Netlist", Errors, "E")
			ElseIf LastNet <> UBound(ArgH) - 1 Then
				Call DBA.AddToET("GE", LineNo, True, "N", "", "Net Connections Table (Nets) " &
				Format(LastNet + 1, "") & " and Net Names Table " & Format(UBound(ArgH), "") _
				& " Count mismatch - Invalid Netlist", Errors, "E")
			End If
		End If

		NetErrors = NetErrors & Errors
		Return WTF.ToBool(Errors)

	End Function

End Class

Partial Module Cases
    ''' <summary>
    ''' Applies or clears the hover text of every open-file menu entry in one pass, depending on
    ''' DBA.DTT. A new open-file entry needs both a Case below and a matching clear line in the Else
    ''' branch. Without the clear line, it keeps its old text after DBA.DTT turns False.
    ''' </summary>
    Public Sub LoadTT()

        ' When this is True, TTips must already be allocated, because UBound throws on an array
        ' that is Nothing. A zero-length TTips gives UBound -1, so the loop runs no times and
        ' every entry keeps the text it already had.
        If DBA.DTT = True Then
            ' Entries are applied in array order. If a key appears twice, the later entry's text
            ' overwrites the earlier one on the same menu entry.
            For i As Integer = 0 To UBound(TTips) - 1
                ' Keys are matched as whole strings against the literals below. A key not listed
                ' here is skipped without error. A menu entry whose key never occurs in TTips is
                ' not reset, so it keeps whatever text an earlier call or the designer gave it.
                Select Case TTips(i).Key
                    ' Select Case tries the labels from top to bottom and takes the first one that
                    ' is equal. No two labels here share a string, so each key reaches at most one
                    ' menu entry, and moving a Case line up or down changes nothing.
                    Case "TT_ACCEL"
                        ' The text comes from field TT of the entry. Key only selects which menu
                        ' entry receives it.
                        DoOpenAccel.ToolTipText = TTips(i).TT
                    ' Apart from TT_PADSPCB, each key is TT_ followed by the menu entry's name
                    ' without DoOpen, in upper case. For example, DoOpenAutoTRAX takes TT_AUTOTRAX
                    ' and DoOpengEDA takes TT_GEDA. So a key written to match the control name's
                    ' mixed case, such as TT_gEDA, is not the listed string.
                    Case "TT_ALGOREX"
                        ' The assignment replaces the entry's previous text outright rather than
                        ' adding to it. So a TTips entry whose TT is an empty string clears that
                        ' entry's hover text even while DBA.DTT is True.
                        DoOpenAlgorex.ToolTipText = TTips(i).TT
                    Case "TT_ALLEGRO"
                        DoOpenAllegro.ToolTipText = TTips(i).TT
                    Case "TT_ALTIUM"
                        DoOpenAltium.ToolTipText = TTips(i).TT
                    Case "TT_APPLICON"
                        DoOpenApplicon.ToolTipText = TTips(i).TT
                    Case "TT_AUTOTRAX"
                        DoOpenAutoTRAX.ToolTipText = TTips(i).TT
                    Case "TT_BAE"
                        DoOpenBAE.ToolTipText = TTips(i).TT
                    Case "TT_BOARDMAKER"
                        DoOpenBoardMaker.ToolTipText = TTips(i).TT
                    Case "TT_BSCH"
                        DoOpenBSch.ToolTipText = TTips(i).TT
                    Case "TT_CADINT"
                        DoOpenCADint.ToolTipText = TTips(i).TT
                    Case "TT_CADLUS"
                        DoOpenCadlus.ToolTipText = TTips(i).TT
                    Case "TT_CADNETIX"
                        DoOpenCadnetix.ToolTipText = TTips(i).TT
                    Case "TT_CADSTAR"
                        DoOpenCadStar.ToolTipText = TTips(i).TT
                    Case "TT_CADVANCE"
                        DoOpenCadvance.ToolTipText = TTips(i).TT
                    Case "TT_CALAY"
                        DoOpenCalay.ToolTipText = TTips(i).TT
                    Case "TT_CASE"
                        DoOpenCase.ToolTipText = TTips(i).TT
                    Case "TT_CIRCAD"
                        DoOpenCIRCAD.ToolTipText = TTips(i).TT
                    Case "TT_CIRCADIANDESIGNER"
                        DoOpenCirCADianDesigner.ToolTipText = TTips(i).TT
                    Case "TT_COMPUTERVISION"
                        DoOpenComputerVision.ToolTipText = TTips(i).TT
                    Case "TT_CR"
                        DoOpenCR.ToolTipText = TTips(i).TT
                    Case "TT_CSIEDA5"
                        DoOpenCSiEDA5.ToolTipText = TTips(i).TT
                    Case "TT_CSV"
                        DoOpenCSV.ToolTipText = TTips(i).TT
                    Case "TT_D2CAD"
                        DoOpenD2CAD.ToolTipText = TTips(i).TT
                    Case "TT_DASH"
                        DoOpenDash.ToolTipText = TTips(i).TT
                    Case "TT_DESIGNSPARK"
                        DoOpenDesignSpark.ToolTipText = TTips(i).TT
                    Case "TT_DKMAGIC"
                        DoOpenDKMagic.ToolTipText = TTips(i).TT
                    Case "TT_DOUGLAS"
                        DoOpenDouglas.ToolTipText = TTips(i).TT
                    Case "TT_DRAFTSMANEE"
                        DoOpenDraftsmanEE.ToolTipText = TTips(i).TT
                    Case "TT_EAGLE"
                        DoOpenEagle.ToolTipText = TTips(i).TT
                    Case "TT_EASYPC"
                        DoOpenEasyPC.ToolTipText = TTips(i).TT
                    Case "TT_ECAD"
                        DoOpenECAD.ToolTipText = TTips(i).TT
                    Case "TT_EDIF200"
                        DoOpenEDIF200.ToolTipText = TTips(i).TT
                    Case "TT_EDWIN"
                        DoOpenEDWin.ToolTipText = TTips(i).TT
                    Case "TT_EEDESIGNER"
                        DoOpenEEDesigner.ToolTipText = TTips(i).TT
                    Case "TT_EXPRESSPCB"
                        DoOpenExpressPCB.ToolTipText = TTips(i).TT
                    Case "TT_FREEPCB"
                        DoOpenFreePCB.ToolTipText = TTips(i).TT
                    Case "TT_FUTURENET"
                        DoOpenFuturenet.ToolTipText = TTips(i).TT
                    ' TT_FRITZING comes after TT_FUTURENET, out of alphabetical order. Because
                    ' every label is distinct, this order has no effect on which entry a key
                    ' reaches.
                    Case "TT_FRITZING"
                        DoOpenFritzing.ToolTipText = TTips(i).TT
                    Case "TT_GEDA"
                        DoOpengEDA.ToolTipText = TTips(i).TT
                    Case "TT_GENERICPCB"
                        DoOpenGenericPCB.ToolTipText = TTips(i).TT
                    Case "TT_INTERGRAPH"
                        DoOpenIntergraph.ToolTipText = TTips(i).TT
                    Case "TT_JUMBOCAD"
                        DoOpenJumboCAD.ToolTipText = TTips(i).TT
                    Case "TT_KICAD"
                        DoOpenKiCad.ToolTipText = TTips(i).TT
                    Case "TT_LAYO1PCB"
                        DoOpenLayo1PCB.ToolTipText = TTips(i).TT
                    Case "TT_MCCAD"
                        DoOpenMcCAD.ToolTipText = TTips(i).TT
                    Case "TT_MENTOR"
                        DoOpenMentor.ToolTipText = TTips(i).TT
                    Case "TT_MM"
                        DoOpenMM.ToolTipText = TTips(i).TT
                    Case "TT_MULTIWIRE"
                        DoOpenMultiWire.ToolTipText = TTips(i).TT
                    Case "TT_ORCAD"
                        DoOpenOrCAD.ToolTipText = TTips(i).TT
                    Case "TT_OSMOND"
                        DoOpenOsmond.ToolTipText = TTips(i).TT
                    Case "TT_PAD2PAD"
                        DoOpenPad2Pad.ToolTipText = TTips(i).TT
                    ' The key and the menu entry name differ here: the TT_PADSPCB key sets
                    ' DoOpenPADS. Renaming either side breaks the link without any error.
                    Case "TT_PADSPCB"
                        DoOpenPADS.ToolTipText = TTips(i).TT
                    ' From here on, the keys follow the upper-case naming pattern again.
                    Case "TT_PCAD"
                        DoOpenPCAD.ToolTipText = TTips(i).TT
                    Case "TT_PCB123"
                        DoOpenPCB123.ToolTipText = TTips(i).TT
                    Case "TT_PCBARTIST"
                        DoOpenPCBArtist.ToolTipText = TTips(i).TT
                    Case "TT_PCBELEGANCE"
                        DoOpenPCBElegance.ToolTipText = TTips(i).TT
                    Case "TT_PCBINVESTIGATOR"
                        DoOpenPCBInvestigator.ToolTipText = TTips(i).TT
                    Case "TT_PROCAD"
                        DoOpenProCAD.ToolTipText = TTips(i).TT
                    Case "TT_PROFICAD"
                        DoOpenProfiCAD.ToolTipText = TTips(i).TT
                    Case "TT_PROTEL"
                        DoOpenProtel.ToolTipText = TTips(i).TT
                    Case "TT_PULSONIX"
                        DoOpenPulsonix.ToolTipText = TTips(i).TT
                    Case "TT_REALPCB"
                        DoOpenRealPCB.ToolTipText = TTips(i).TT
                    Case "TT_REDAC"
                        DoOpenRedac.ToolTipText = TTips(i).TT
                    Case "TT_SCICARDS"
                        DoOpenScicards.ToolTipText = TTips(i).TT
                    Case "TT_SCRIPTING"
                        DoOpenScripting.ToolTipText = TTips(i).TT
                    Case "TT_TANGO"
                        DoOpenTango.ToolTipText = TTips(i).TT
                    Case "TT_TARGET"
                        DoOpenTarget.ToolTipText = TTips(i).TT
                    Case "TT_TELESIS"
                        DoOpenTelesis.ToolTipText = TTips(i).TT
                    Case "TT_TINYCAD"
                        DoOpenTinyCAD.ToolTipText = TTips(i).TT
                    Case "TT_ULTIBOARD"
                        DoOpenUltiboard.ToolTipText = TTips(i).TT
                    Case "TT_ULTIMATE"
                        DoOpenUltimate.ToolTipText = TTips(i).TT
                    ' TT_UNKNOWN is an ordinary key for the DoOpenUnknown entry. It is not a
                    ' catch-all: a key that matches none of these labels still sets no entry.
                    Case "TT_UNKNOWN"
                        DoOpenUnknown.ToolTipText = TTips(i).TT
                    Case "TT_VECTRON"
                        DoOpenVectron.ToolTipText = TTips(i).TT
                    Case "TT_VEECAD"
                        DoOpenVeeCAD.ToolTipText = TTips(i).TT
                    Case "TT_VISULA"
                        DoOpenVisula.ToolTipText = TTips(i).TT
                    Case "TT_WORKVIEW"
                        DoOpenWorkview.ToolTipText = TTips(i).TT
                    Case "TT_XLDESIGNER"
                        DoOpenXLDesigner.ToolTipText = TTips(i).TT
                    Case "TT_XPEDITION"
                        DoOpenXpedition.ToolTipText = TTips(i).TT
                    Case "TT_ZENITPCB"
                        DoOpenZenitPCB.ToolTipText = TTips(i).TT
                End Select
            Next
        Else
            ' This branch never reads TTips, so it also runs when TTips has not been loaded. It
            ' must name the same set of menu entries as the Case list above, or any entry left out
            ' keeps its text while help texts are off.
            DoOpenAccel.ToolTipText = ""
            ' Each line writes the same empty string, and none depends on another. They can run in
            ' any order, and none of them reads DBA or TTips.
            DoOpenAlgorex.ToolTipText = ""
            DoOpenAllegro.ToolTipText = ""
            DoOpenAltium.ToolTipText = ""
            DoOpenApplicon.ToolTipText = ""
            DoOpenAutoTRAX.ToolTipText = ""
            DoOpenBAE.ToolTipText = ""
            DoOpenBoardMaker.ToolTipText = ""
            DoOpenBSch.ToolTipText = ""
            DoOpenCADint.ToolTipText = ""
            DoOpenCadlus.ToolTipText = ""
            DoOpenCadnetix.ToolTipText = ""
            DoOpenCadStar.ToolTipText = ""
            DoOpenCadvance.ToolTipText = ""
            DoOpenCalay.ToolTipText = ""
            DoOpenCase.ToolTipText = ""
            DoOpenCIRCAD.ToolTipText = ""
            DoOpenCirCADianDesigner.ToolTipText = ""
            DoOpenComputerVision.ToolTipText = ""
            DoOpenCR.ToolTipText = ""
            DoOpenCSiEDA5.ToolTipText = ""
            DoOpenCSV.ToolTipText = ""
            DoOpenD2CAD.ToolTipText = ""
            DoOpenDash.ToolTipText = ""
            DoOpenDesignSpark.ToolTipText = ""
            DoOpenDKMagic.ToolTipText = ""
            DoOpenDouglas.ToolTipText = ""
            DoOpenDraftsmanEE.ToolTipText = ""
            DoOpenEagle.ToolTipText = ""
            DoOpenEasyPC.ToolTipText = ""
            DoOpenECAD.ToolTipText = ""
            DoOpenEDIF200.ToolTipText = ""
            DoOpenEDWin.ToolTipText = ""
            DoOpenEEDesigner.ToolTipText = ""
            DoOpenExpressPCB.ToolTipText = ""
            DoOpenFreePCB.ToolTipText = ""
            DoOpenFuturenet.ToolTipText = ""
            ' Fritzing follows Futurenet here as it does in the Case list, so the two lists still
            ' line up when compared side by side.
            DoOpenFritzing.ToolTipText = ""
            DoOpengEDA.ToolTipText = ""
            DoOpenGenericPCB.ToolTipText = ""
            DoOpenIntergraph.ToolTipText = ""
            DoOpenJumboCAD.ToolTipText = ""
            DoOpenKiCad.ToolTipText = ""
            DoOpenLayo1PCB.ToolTipText = ""
            DoOpenMcCAD.ToolTipText = ""
            DoOpenMentor.ToolTipText = ""
            DoOpenMM.ToolTipText = ""
            DoOpenMultiWire.ToolTipText = ""
            DoOpenOrCAD.ToolTipText = ""
            DoOpenOsmond.ToolTipText = ""
            DoOpenPad2Pad.ToolTipText = ""
            ' DoOpenPADS is cleared under its control name. If the TT_PADSPCB key is renamed, only
            ' the Case label changes, not this line.
            DoOpenPADS.ToolTipText = ""
            DoOpenPCAD.ToolTipText = ""
            DoOpenPCB123.ToolTipText = ""
            DoOpenPCBArtist.ToolTipText = ""
            DoOpenPCBElegance.ToolTipText = ""
            DoOpenPCBInvestigator.ToolTipText = ""
            DoOpenProCAD.ToolTipText = ""
            DoOpenProfiCAD.ToolTipText = ""
            DoOpenProtel.ToolTipText = ""
            DoOpenPulsonix.ToolTipText = ""
            DoOpenRealPCB.ToolTipText = ""
            DoOpenRedac.ToolTipText = ""
            DoOpenScicards.ToolTipText = ""
            DoOpenScripting.ToolTipText = ""
            DoOpenTango.ToolTipText = ""
            DoOpenTarget.ToolTipText = ""
            DoOpenTelesis.ToolTipText = ""
            DoOpenTinyCAD.ToolTipText = ""
            DoOpenUltiboard.ToolTipText = ""
            DoOpenUltimate.ToolTipText = ""
            DoOpenUnknown.ToolTipText = ""
            DoOpenVectron.ToolTipText = ""
            DoOpenVeeCAD.ToolTipText = ""
            DoOpenVisula.ToolTipText = ""
            DoOpenWorkview.ToolTipText = ""
            DoOpenXLDesigner.ToolTipText = ""
            DoOpenXpedition.ToolTipText = ""
            ' With DoOpenZenitPCB, this branch has cleared 79 entries, the same number as the Case
            ' labels in the True branch. After a format is added or removed, comparing the two
            ' counts catches a missing clear line or a missing Case.
            DoOpenZenitPCB.ToolTipText = ""
        End If
    End Sub
End Module

Partial Module Cases

    ''' <summary>
    ''' Fills every open drop-down and both output-format drop-downs with one entry per supported
    ''' package, and wires each entry's Click to that package's handler. The open entries go to
    ''' three places: the compare window's COpen, and _Main's DoOpen and TBOpen. The output entries
    ''' go only to _Main's DoOutputFormat and TBOF. Run this once per set of forms. AddHandler does
    ''' not check for an existing subscription, so a second run would attach every handler again and
    ''' one click would then run it twice. Entries show in each drop-down in the same order as the
    ''' Add calls below, so where a block sits decides where its entry appears.
    ''' </summary>
    Sub BuildMenu()

        ' With evaluates _Main once at this point, and every dotted member below belongs to that
        ' form. _Compare.COpen sits outside the With target and refers to the compare window. Both
        ' forms must already exist before this runs. If _Compare is Nothing, the very first line
        ' throws and nothing is built. If _Main is Nothing, the first dotted access throws after
        ' the compare window has already received its first entry. No step is undone on failure,
        ' so an exception partway through leaves the earlier entries added and wired and the later
        ' ones missing.
        With _Main

            ' Open
            _Compare.COpen.DropDownItems.Add(COpenAccel)
            'Perform the Open
            AddHandler COpenAccel.Click, AddressOf DoDoOpenAccel
            ' A ToolStripItem has a single owner, and adding it to a second
            ' ToolStripItemCollection takes it out of the first. That is why each package has
            ' three separate items (COpenAccel, DoOpenAccel, TBOpenAccel) and not one shared item.
            ' Adding COpenAccel here as well would remove it from the compare window's list. Each
            ' item must already exist before this point, because adding or wiring an item that is
            ' Nothing throws.
            .DoOpen.DropDownItems.Add(DoOpenAccel)
            'Perform the Open
            AddHandler DoOpenAccel.Click, AddressOf DoDoOpenAccel
            ' All three Accel entries point to the same DoDoOpenAccel. A change to that handler
            ' therefore changes what the compare window's open does as well as what both open
            ' lists on _Main do. Inside the handler, only the sender argument tells the three
            ' entries apart.
            .TBOpen.DropDownItems.Add(TBOpenAccel)
            'Perform the Open
            AddHandler TBOpenAccel.Click, AddressOf DoDoOpenAccel

            ' Every package after this repeats the same three pairs: add to _Compare.COpen, add to
            ' DoOpen, add to TBOpen, each followed by its AddHandler. Within a pair the order does
            ' not matter, since a handler may be attached before or after the item is placed. What
            ' matters is that each item gets exactly one AddHandler. Keeping the three pairs
            ' together in one block keeps a package at the same position in all three lists.
            _Compare.COpen.DropDownItems.Add(COpenAlgorex)
            'Perform the Open
            AddHandler COpenAlgorex.Click, AddressOf DoDoOpenAlgorex
            .DoOpen.DropDownItems.Add(DoOpenAlgorex)
            'Perform the Open
            AddHandler DoOpenAlgorex.Click, AddressOf DoDoOpenAlgorex
            .TBOpen.DropDownItems.Add(TBOpenAlgorex)
            'Perform the Open
            AddHandler TBOpenAlgorex.Click, AddressOf DoDoOpenAlgorex

            ' COpenAllegro, DoOpenAllegro and TBOpenAllegro share one DoDoOpenAllegro. There is a
            ' single open entry per package here, while the output section further down gives some
            ' packages several entries. Open and output lists are not matched one to one, so
            ' adding a package to one list does not add it to the other.
            _Compare.COpen.DropDownItems.Add(COpenAllegro)
            'Perform the Open
            AddHandler COpenAllegro.Click, AddressOf DoDoOpenAllegro
            .DoOpen.DropDownItems.Add(DoOpenAllegro)
            'Perform the Open
            AddHandler DoOpenAllegro.Click, AddressOf DoDoOpenAllegro
            .TBOpen.DropDownItems.Add(TBOpenAllegro)
            'Perform the Open
            AddHandler TBOpenAllegro.Click, AddressOf DoDoOpenAllegro

            ' Same three-way wiring as the blocks above. DoDoOpenAltium serves the compare window,
            ' DoOpen and TBOpen alike.
            _Compare.COpen.DropDownItems.Add(COpenAltium)
            'Perform the Open
            AddHandler COpenAltium.Click, AddressOf DoDoOpenAltium
            .DoOpen.DropDownItems.Add(DoOpenAltium)
            'Perform the Open
            AddHandler DoOpenAltium.Click, AddressOf DoDoOpenAltium
            .TBOpen.DropDownItems.Add(TBOpenAltium)
            'Perform the Open
            AddHandler TBOpenAltium.Click, AddressOf DoDoOpenAltium

            ' Only one open entry exists for Applicon. The output section splits it into
            ' DoOFAppliconBRAVO and DoOFAppliconLEAP, each with its own handler.
            _Compare.COpen.DropDownItems.Add(COpenApplicon)
            'Perform the Open
            AddHandler COpenApplicon.Click, AddressOf DoDoOpenApplicon
            .DoOpen.DropDownItems.Add(DoOpenApplicon)
            'Perform the Open
            AddHandler DoOpenApplicon.Click, AddressOf DoDoOpenApplicon
            .TBOpen.DropDownItems.Add(TBOpenApplicon)
            'Perform the Open
            AddHandler TBOpenApplicon.Click, AddressOf DoDoOpenApplicon

            ' Only one open entry exists for AutoTRAX. The output section has four AutoTRAX
            ' variants, each wired to its own handler.
            _Compare.COpen.DropDownItems.Add(COpenAutoTRAX)
            'Perform the Open
            AddHandler COpenAutoTRAX.Click, AddressOf DoDoOpenAutoTRAX
            .DoOpen.DropDownItems.Add(DoOpenAutoTRAX)
            'Perform the Open
            AddHandler DoOpenAutoTRAX.Click, AddressOf DoDoOpenAutoTRAX
            .TBOpen.DropDownItems.Add(TBOpenAutoTRAX)
            'Perform the Open
            AddHandler TBOpenAutoTRAX.Click, AddressOf DoDoOpenAutoTRAX

            _Compare.COpen.DropDownItems.Add(COpenBAE)
            'Perform the Open
            AddHandler COpenBAE.Click, AddressOf DoDoOpenBAE
            .DoOpen.DropDownItems.Add(DoOpenBAE)
            'Perform the Open
            AddHandler DoOpenBAE.Click, AddressOf DoDoOpenBAE
            .TBOpen.DropDownItems.Add(TBOpenBAE)
            'Perform the Open
            AddHandler TBOpenBAE.Click, AddressOf DoDoOpenBAE

            _Compare.COpen.DropDownItems.Add(COpenBoardMaker)
            'Perform the Open
            AddHandler COpenBoardMaker.Click, AddressOf DoDoOpenBoardMaker
            .DoOpen.DropDownItems.Add(DoOpenBoardMaker)
            'Perform the Open
            AddHandler DoOpenBoardMaker.Click, AddressOf DoDoOpenBoardMaker
            .TBOpen.DropDownItems.Add(TBOpenBoardMaker)
            'Perform the Open
            AddHandler TBOpenBoardMaker.Click, AddressOf DoDoOpenBoardMaker

            _Compare.COpen.DropDownItems.Add(COpenBSch)
            'Perform the Open
            AddHandler COpenBSch.Click, AddressOf DoDoOpenBSch
            .DoOpen.DropDownItems.Add(DoOpenBSch)
            'Perform the Open
            AddHandler DoOpenBSch.Click, AddressOf DoDoOpenBSch
            .TBOpen.DropDownItems.Add(TBOpenBSch)
            'Perform the Open
            AddHandler TBOpenBSch.Click, AddressOf DoDoOpenBSch

            ' One open entry for CADint. Output offers two variants, DoOFCADintPkg and
            ' DoOFCADintPart.
            _Compare.COpen.DropDownItems.Add(COpenCADint)
            'Perform the Open
            AddHandler COpenCADint.Click, AddressOf DoDoOpenCADint
            .DoOpen.DropDownItems.Add(DoOpenCADint)
            'Perform the Open
            AddHandler DoOpenCADint.Click, AddressOf DoDoOpenCADint
            .TBOpen.DropDownItems.Add(TBOpenCADint)
            'Perform the Open
            AddHandler TBOpenCADint.Click, AddressOf DoDoOpenCADint

            _Compare.COpen.DropDownItems.Add(COpenCadlus)
            'Perform the Open
            AddHandler COpenCadlus.Click, AddressOf DoDoOpenCadlus
            .DoOpen.DropDownItems.Add(DoOpenCadlus)
            'Perform the Open
            AddHandler DoOpenCadlus.Click, AddressOf DoDoOpenCadlus
            .TBOpen.DropDownItems.Add(TBOpenCadlus)
            'Perform the Open
            AddHandler TBOpenCadlus.Click, AddressOf DoDoOpenCadlus

            _Compare.COpen.DropDownItems.Add(COpenCadnetix)
            'Perform the Open
            AddHandler COpenCadnetix.Click, AddressOf DoDoOpenCadnetix
            .DoOpen.DropDownItems.Add(DoOpenCadnetix)
            'Perform the Open
            AddHandler DoOpenCadnetix.Click, AddressOf DoDoOpenCadnetix
            .TBOpen.DropDownItems.Add(TBOpenCadnetix)
            'Perform the Open
            AddHandler TBOpenCadnetix.Click, AddressOf DoDoOpenCadnetix

            ' One open entry for CadStar. Output offers DoOFCadStarCSP, DoOFCadStarHEA and
            ' DoOFCadStarHEAQ.
            _Compare.COpen.DropDownItems.Add(COpenCadStar)
            'Perform the Open
            AddHandler COpenCadStar.Click, AddressOf DoDoOpenCadStar
            .DoOpen.DropDownItems.Add(DoOpenCadStar)
            'Perform the Open
            AddHandler DoOpenCadStar.Click, AddressOf DoDoOpenCadStar
            .TBOpen.DropDownItems.Add(TBOpenCadStar)
            'Perform the Open
            AddHandler TBOpenCadStar.Click, AddressOf DoDoOpenCadStar

            _Compare.COpen.DropDownItems.Add(COpenCadvance)
            'Perform the Open
            AddHandler COpenCadvance.Click, AddressOf DoDoOpenCadvance
            .DoOpen.DropDownItems.Add(DoOpenCadvance)
            'Perform the Open
            AddHandler DoOpenCadvance.Click, AddressOf DoDoOpenCadvance
            .TBOpen.DropDownItems.Add(TBOpenCadvance)
            'Perform the Open
            AddHandler TBOpenCadvance.Click, AddressOf DoDoOpenCadvance

            _Compare.COpen.DropDownItems.Add(COpenCalay)
            'Perform the Open
            AddHandler COpenCalay.Click, AddressOf DoDoOpenCalay
            .DoOpen.DropDownItems.Add(DoOpenCalay)
            'Perform the Open
            AddHandler DoOpenCalay.Click, AddressOf DoDoOpenCalay
            .TBOpen.DropDownItems.Add(TBOpenCalay)
            'Perform the Open
            AddHandler TBOpenCalay.Click, AddressOf DoDoOpenCalay

            _Compare.COpen.DropDownItems.Add(COpenCase)
            'Perform the Open
            AddHandler COpenCase.Click, AddressOf DoDoOpenCase
            .DoOpen.DropDownItems.Add(DoOpenCase)
            'Perform the Open
            AddHandler DoOpenCase.Click, AddressOf DoDoOpenCase
            .TBOpen.DropDownItems.Add(TBOpenCase)
            'Perform the Open
            AddHandler TBOpenCase.Click, AddressOf DoDoOpenCase

            _Compare.COpen.DropDownItems.Add(COpenCIRCAD)
            'Perform the Open
            AddHandler COpenCIRCAD.Click, AddressOf DoDoOpenCIRCAD
            .DoOpen.DropDownItems.Add(DoOpenCIRCAD)
            'Perform the Open
            AddHandler DoOpenCIRCAD.Click, AddressOf DoDoOpenCIRCAD
            .TBOpen.DropDownItems.Add(TBOpenCIRCAD)
            'Perform the Open
            AddHandler TBOpenCIRCAD.Click, AddressOf DoDoOpenCIRCAD

            _Compare.COpen.DropDownItems.Add(COpenCirCADianDesigner)
            'Perform the Open
            AddHandler COpenCirCADianDesigner.Click, AddressOf DoDoOpenCirCADianDesigner
            .DoOpen.DropDownItems.Add(DoOpenCirCADianDesigner)
            'Perform the Open
            AddHandler DoOpenCirCADianDesigner.Click, AddressOf DoDoOpenCirCADianDesigner
            .TBOpen.DropDownItems.Add(TBOpenCirCADianDesigner)
            'Perform the Open
            AddHandler TBOpenCirCADianDesigner.Click, AddressOf DoDoOpenCirCADianDesigner

            _Compare.COpen.DropDownItems.Add(COpenComputerVision)
            'Perform the Open
            AddHandler COpenComputerVision.Click, AddressOf DoDoOpenComputerVision
            .DoOpen.DropDownItems.Add(DoOpenComputerVision)
            'Perform the Open
            AddHandler DoOpenComputerVision.Click, AddressOf DoDoOpenComputerVision
            .TBOpen.DropDownItems.Add(TBOpenComputerVision)
            'Perform the Open
            AddHandler TBOpenComputerVision.Click, AddressOf DoDoOpenComputerVision

            ' The open entry is plain CR. Output lists seven CR entries, from DoOFCR2000 to
            ' DoOFCR8000NDF, each with its own handler.
            _Compare.COpen.DropDownItems.Add(COpenCR)
            'Perform the Open
            AddHandler COpenCR.Click, AddressOf DoDoOpenCR
            .DoOpen.DropDownItems.Add(DoOpenCR)
            'Perform the Open
            AddHandler DoOpenCR.Click, AddressOf DoDoOpenCR
            .TBOpen.DropDownItems.Add(TBOpenCR)
            'Perform the Open
            AddHandler TBOpenCR.Click, AddressOf DoDoOpenCR

            _Compare.COpen.DropDownItems.Add(COpenCSiEDA5)
            'Perform the Open
            AddHandler COpenCSiEDA5.Click, AddressOf DoDoOpenCSiEDA5
            .DoOpen.DropDownItems.Add(DoOpenCSiEDA5)
            'Perform the Open
            AddHandler DoOpenCSiEDA5.Click, AddressOf DoDoOpenCSiEDA5
            .TBOpen.DropDownItems.Add(TBOpenCSiEDA5)
            'Perform the Open
            AddHandler TBOpenCSiEDA5.Click, AddressOf DoDoOpenCSiEDA5

            _Compare.COpen.DropDownItems.Add(COpenCSV)
            'Perform the Open
            AddHandler COpenCSV.Click, AddressOf DoDoOpenCSV
            .DoOpen.DropDownItems.Add(DoOpenCSV)
            'Perform the Open
            AddHandler DoOpenCSV.Click, AddressOf DoDoOpenCSV
            .TBOpen.DropDownItems.Add(TBOpenCSV)
            'Perform the Open
            AddHandler TBOpenCSV.Click, AddressOf DoDoOpenCSV

            _Compare.COpen.DropDownItems.Add(COpenD2CAD)
            'Perform the Open
            AddHandler COpenD2CAD.Click, AddressOf DoDoOpenD2CAD
            .DoOpen.DropDownItems.Add(DoOpenD2CAD)
            'Perform the Open
            AddHandler DoOpenD2CAD.Click, AddressOf DoDoOpenD2CAD
            .TBOpen.DropDownItems.Add(TBOpenD2CAD)
            'Perform the Open
            AddHandler TBOpenD2CAD.Click, AddressOf DoDoOpenD2CAD

            _Compare.COpen.DropDownItems.Add(COpenDash)
            'Perform the Open
            AddHandler COpenDash.Click, AddressOf DoDoOpenDash
            .DoOpen.DropDownItems.Add(DoOpenDash)
            'Perform the Open
            AddHandler DoOpenDash.Click, AddressOf DoDoOpenDash
            .TBOpen.DropDownItems.Add(TBOpenDash)
            'Perform the Open
            AddHandler TBOpenDash.Click, AddressOf DoDoOpenDash

            _Compare.COpen.DropDownItems.Add(COpenDesignSpark)
            'Perform the Open
            AddHandler COpenDesignSpark.Click, AddressOf DoDoOpenDesignSpark
            .DoOpen.DropDownItems.Add(DoOpenDesignSpark)
            'Perform the Open
            AddHandler DoOpenDesignSpark.Click, AddressOf DoDoOpenDesignSpark
            .TBOpen.DropDownItems.Add(TBOpenDesignSpark)
            'Perform the Open
            AddHandler TBOpenDesignSpark.Click, AddressOf DoDoOpenDesignSpark

            _Compare.COpen.DropDownItems.Add(COpenDKMagic)
            'Perform the Open
            AddHandler COpenDKMagic.Click, AddressOf DoDoOpenDKMagic
            .DoOpen.DropDownItems.Add(DoOpenDKMagic)
            'Perform the Open
            AddHandler DoOpenDKMagic.Click, AddressOf DoDoOpenDKMagic
            .TBOpen.DropDownItems.Add(TBOpenDKMagic)
            'Perform the Open
            AddHandler TBOpenDKMagic.Click, AddressOf DoDoOpenDKMagic

            _Compare.COpen.DropDownItems.Add(COpenDouglas)
            'Perform the Open
            AddHandler COpenDouglas.Click, AddressOf DoDoOpenDouglas
            .DoOpen.DropDownItems.Add(DoOpenDouglas)
            'Perform the Open
            AddHandler DoOpenDouglas.Click, AddressOf DoDoOpenDouglas
            .TBOpen.DropDownItems.Add(TBOpenDouglas)
            'Perform the Open
            AddHandler TBOpenDouglas.Click, AddressOf DoDoOpenDouglas

            _Compare.COpen.DropDownItems.Add(COpenDraftsmanEE)
            'Perform the Open
            AddHandler COpenDraftsmanEE.Click, AddressOf DoDoOpenDraftsmanEE
            .DoOpen.DropDownItems.Add(DoOpenDraftsmanEE)
            'Perform the Open
            AddHandler DoOpenDraftsmanEE.Click, AddressOf DoDoOpenDraftsmanEE
            .TBOpen.DropDownItems.Add(TBOpenDraftsmanEE)
            'Perform the Open
            AddHandler TBOpenDraftsmanEE.Click, AddressOf DoDoOpenDraftsmanEE

            ' One open entry for Eagle. Output has three: DoOFEagleNet, DoOFEagleWrl and
            ' DoOFEagleScript.
            _Compare.COpen.DropDownItems.Add(COpenEagle)
            'Perform the Open
            AddHandler COpenEagle.Click, AddressOf DoDoOpenEagle
            .DoOpen.DropDownItems.Add(DoOpenEagle)
            'Perform the Open
            AddHandler DoOpenEagle.Click, AddressOf DoDoOpenEagle
            .TBOpen.DropDownItems.Add(TBOpenEagle)
            'Perform the Open
            AddHandler TBOpenEagle.Click, AddressOf DoDoOpenEagle

            _Compare.COpen.DropDownItems.Add(COpenEasyPC)
            'Perform the Open
            AddHandler COpenEasyPC.Click, AddressOf DoDoOpenEasyPC
            .DoOpen.DropDownItems.Add(DoOpenEasyPC)
            'Perform the Open
            AddHandler DoOpenEasyPC.Click, AddressOf DoDoOpenEasyPC
            .TBOpen.DropDownItems.Add(TBOpenEasyPC)
            'Perform the Open
            AddHandler TBOpenEasyPC.Click, AddressOf DoDoOpenEasyPC

            _Compare.COpen.DropDownItems.Add(COpenECAD)
            'Perform the Open
            AddHandler COpenECAD.Click, AddressOf DoDoOpenECAD
            .DoOpen.DropDownItems.Add(DoOpenECAD)
            'Perform the Open
            AddHandler DoOpenECAD.Click, AddressOf DoDoOpenECAD
            .TBOpen.DropDownItems.Add(TBOpenECAD)
            'Perform the Open
            AddHandler TBOpenECAD.Click, AddressOf DoDoOpenECAD

            _Compare.COpen.DropDownItems.Add(COpenEDIF200)
            'Perform the Open
            AddHandler COpenEDIF200.Click, AddressOf DoDoOpenEDIF200
            .DoOpen.DropDownItems.Add(DoOpenEDIF200)
            'Perform the Open
            AddHandler DoOpenEDIF200.Click, AddressOf DoDoOpenEDIF200
            .TBOpen.DropDownItems.Add(TBOpenEDIF200)
            'Perform the Open
            AddHandler TBOpenEDIF200.Click, AddressOf DoDoOpenEDIF200

            _Compare.COpen.DropDownItems.Add(COpenEDWin)
            'Perform the Open
            AddHandler COpenEDWin.Click, AddressOf DoDoOpenEDWin
            .DoOpen.DropDownItems.Add(DoOpenEDWin)
            'Perform the Open
            AddHandler DoOpenEDWin.Click, AddressOf DoDoOpenEDWin
            .TBOpen.DropDownItems.Add(TBOpenEDWin)
            'Perform the Open
            AddHandler TBOpenEDWin.Click, AddressOf DoDoOpenEDWin

            _Compare.COpen.DropDownItems.Add(COpenEEDesigner)
            'Perform the Open
            AddHandler COpenEEDesigner.Click, AddressOf DoDoOpenEEDesigner
            .DoOpen.DropDownItems.Add(DoOpenEEDesigner)
            'Perform the Open
            AddHandler DoOpenEEDesigner.Click, AddressOf DoDoOpenEEDesigner
            .TBOpen.DropDownItems.Add(TBOpenEEDesigner)
            'Perform the Open
            AddHandler TBOpenEEDesigner.Click, AddressOf DoDoOpenEEDesigner

            _Compare.COpen.DropDownItems.Add(COpenExpressPCB)
            'Perform the Open
            AddHandler COpenExpressPCB.Click, AddressOf DoDoOpenExpressPCB
            .DoOpen.DropDownItems.Add(DoOpenExpressPCB)
            'Perform the Open
            AddHandler DoOpenExpressPCB.Click, AddressOf DoDoOpenExpressPCB
            .TBOpen.DropDownItems.Add(TBOpenExpressPCB)
            'Perform the Open
            AddHandler TBOpenExpressPCB.Click, AddressOf DoDoOpenExpressPCB

            _Compare.COpen.DropDownItems.Add(COpenFreePCB)
            'Perform the Open
            AddHandler COpenFreePCB.Click, AddressOf DoDoOpenFreePCB
            .DoOpen.DropDownItems.Add(DoOpenFreePCB)
            'Perform the Open
            AddHandler DoOpenFreePCB.Click, AddressOf DoDoOpenFreePCB
            .TBOpen.DropDownItems.Add(TBOpenFreePCB)
            'Perform the Open
            AddHandler TBOpenFreePCB.Click, AddressOf DoDoOpenFreePCB

            ' One open entry for Fritzing. Output has DoOFFritzingBoard and DoOFFritzingSch.
            _Compare.COpen.DropDownItems.Add(COpenFritzing)
            'Perform the Open
            AddHandler COpenFritzing.Click, AddressOf DoDoOpenFritzing
            .DoOpen.DropDownItems.Add(DoOpenFritzing)
            'Perform the Open
            AddHandler DoOpenFritzing.Click, AddressOf DoDoOpenFritzing
            .TBOpen.DropDownItems.Add(TBOpenFritzing)
            'Perform the Open
            AddHandler TBOpenFritzing.Click, AddressOf DoDoOpenFritzing


            ' One open entry for Futurenet. Output has four entries, NetName, NetNumber, PinName
            ' and PinNumber.
            _Compare.COpen.DropDownItems.Add(COpenFuturenet)
            'Perform the Open
            AddHandler COpenFuturenet.Click, AddressOf DoDoOpenFuturenet
            .DoOpen.DropDownItems.Add(DoOpenFuturenet)
            'Perform the Open
            AddHandler DoOpenFuturenet.Click, AddressOf DoDoOpenFuturenet
            .TBOpen.DropDownItems.Add(TBOpenFuturenet)
            'Perform the Open
            AddHandler TBOpenFuturenet.Click, AddressOf DoDoOpenFuturenet

            ' The identifiers here start with a lower-case g after the Open or OF prefix
            ' (COpengEDA, DoDoOpengEDA, DoOFgEDA). VB identifiers ignore case, so the spelling is
            ' kept only for readability. The names still resolve regardless.
            _Compare.COpen.DropDownItems.Add(COpengEDA)
            'Perform the Open
            AddHandler COpengEDA.Click, AddressOf DoDoOpengEDA
            .DoOpen.DropDownItems.Add(DoOpengEDA)
            'Perform the Open
            AddHandler DoOpengEDA.Click, AddressOf DoDoOpengEDA
            .TBOpen.DropDownItems.Add(TBOpengEDA)
            'Perform the Open
            AddHandler TBOpengEDA.Click, AddressOf DoDoOpengEDA

            _Compare.COpen.DropDownItems.Add(COpenGenericPCB)
            'Perform the Open
            AddHandler COpenGenericPCB.Click, AddressOf DoDoOpenGenericPCB
            .DoOpen.DropDownItems.Add(DoOpenGenericPCB)
            'Perform the Open
            AddHandler DoOpenGenericPCB.Click, AddressOf DoDoOpenGenericPCB
            .TBOpen.DropDownItems.Add(TBOpenGenericPCB)
            'Perform the Open
            AddHandler TBOpenGenericPCB.Click, AddressOf DoDoOpenGenericPCB

            _Compare.COpen.DropDownItems.Add(COpenIntergraph)
            'Perform the Open
            AddHandler COpenIntergraph.Click, AddressOf DoDoOpenIntergraph
            .DoOpen.DropDownItems.Add(DoOpenIntergraph)
            'Perform the Open
            AddHandler DoOpenIntergraph.Click, AddressOf DoDoOpenIntergraph
            .TBOpen.DropDownItems.Add(TBOpenIntergraph)
            'Perform the Open
            AddHandler TBOpenIntergraph.Click, AddressOf DoDoOpenIntergraph

            _Compare.COpen.DropDownItems.Add(COpenJumboCAD)
            'Perform the Open
            AddHandler COpenJumboCAD.Click, AddressOf DoDoOpenJumboCAD
            .DoOpen.DropDownItems.Add(DoOpenJumboCAD)
            'Perform the Open
            AddHandler DoOpenJumboCAD.Click, AddressOf DoDoOpenJumboCAD
            .TBOpen.DropDownItems.Add(TBOpenJumboCAD)
            'Perform the Open
            AddHandler TBOpenJumboCAD.Click, AddressOf DoDoOpenJumboCAD

            _Compare.COpen.DropDownItems.Add(COpenKiCad)
            'Perform the Open
            AddHandler COpenKiCad.Click, AddressOf DoDoOpenKiCad
            .DoOpen.DropDownItems.Add(DoOpenKiCad)
            'Perform the Open
            AddHandler DoOpenKiCad.Click, AddressOf DoDoOpenKiCad
            .TBOpen.DropDownItems.Add(TBOpenKiCad)
            'Perform the Open
            AddHandler TBOpenKiCad.Click, AddressOf DoDoOpenKiCad

            _Compare.COpen.DropDownItems.Add(COpenLayo1PCB)
            'Perform the Open
            AddHandler COpenLayo1PCB.Click, AddressOf DoDoOpenLayo1PCB
            .DoOpen.DropDownItems.Add(DoOpenLayo1PCB)
            'Perform the Open
            AddHandler DoOpenLayo1PCB.Click, AddressOf DoDoOpenLayo1PCB
            .TBOpen.DropDownItems.Add(TBOpenLayo1PCB)
            'Perform the Open
            AddHandler TBOpenLayo1PCB.Click, AddressOf DoDoOpenLayo1PCB

            ' One open entry for McCAD. Output has DoOFMcCADName and DoOFMcCADNumber.
            _Compare.COpen.DropDownItems.Add(COpenMcCAD)
            'Perform the Open
            AddHandler COpenMcCAD.Click, AddressOf DoDoOpenMcCAD
            .DoOpen.DropDownItems.Add(DoOpenMcCAD)
            'Perform the Open
            AddHandler DoOpenMcCAD.Click, AddressOf DoDoOpenMcCAD
            .TBOpen.DropDownItems.Add(TBOpenMcCAD)
            'Perform the Open
            AddHandler TBOpenMcCAD.Click, AddressOf DoDoOpenMcCAD

            ' One open entry for Mentor. Output has DoOFMentorHyphen and DoOFMentorPeriod.
            _Compare.COpen.DropDownItems.Add(COpenMentor)
            'Perform the Open
            AddHandler COpenMentor.Click, AddressOf DoDoOpenMentor
            .DoOpen.DropDownItems.Add(DoOpenMentor)
            'Perform the Open
            AddHandler DoOpenMentor.Click, AddressOf DoDoOpenMentor
            .TBOpen.DropDownItems.Add(TBOpenMentor)
            'Perform the Open
            AddHandler TBOpenMentor.Click, AddressOf DoDoOpenMentor

            ' One open entry for MM. Output has DoOFMM2, DoOFMMColmo and DoOFMMColmoNEO.
            _Compare.COpen.DropDownItems.Add(COpenMM)
            'Perform the Open
            AddHandler COpenMM.Click, AddressOf DoDoOpenMM
            .DoOpen.DropDownItems.Add(DoOpenMM)
            'Perform the Open
            AddHandler DoOpenMM.Click, AddressOf DoDoOpenMM
            .TBOpen.DropDownItems.Add(TBOpenMM)
            'Perform the Open
            AddHandler TBOpenMM.Click, AddressOf DoDoOpenMM

            _Compare.COpen.DropDownItems.Add(COpenMultiWire)
            'Perform the Open
            AddHandler COpenMultiWire.Click, AddressOf DoDoOpenMultiWire
            .DoOpen.DropDownItems.Add(DoOpenMultiWire)
            'Perform the Open
            AddHandler DoOpenMultiWire.Click, AddressOf DoDoOpenMultiWire
            .TBOpen.DropDownItems.Add(TBOpenMultiWire)
            'Perform the Open
            AddHandler TBOpenMultiWire.Click, AddressOf DoDoOpenMultiWire

            ' The handler is written DoDoOpenOrcad, while the items use OrCAD. VB identifiers
            ' ignore case, so this binds to the same method however it is capitalised. A
            ' case-sensitive text search for one spelling will miss the other. Output for this
            ' package is split into six entries, from DoOFOrCadCapture to DoOFOrCadWirelist.
            _Compare.COpen.DropDownItems.Add(COpenOrCAD)
            'Perform the Open
            AddHandler COpenOrCAD.Click, AddressOf DoDoOpenOrcad
            .DoOpen.DropDownItems.Add(DoOpenOrCAD)
            'Perform the Open
            AddHandler DoOpenOrCAD.Click, AddressOf DoDoOpenOrcad
            .TBOpen.DropDownItems.Add(TBOpenOrCAD)
            'Perform the Open
            AddHandler TBOpenOrCAD.Click, AddressOf DoDoOpenOrcad

            ' PCB123 is placed between OrCAD and Osmond. Because the drop-downs keep the order of
            ' the Add calls, the entry shows in that position in all three open lists.
            _Compare.COpen.DropDownItems.Add(COpenPCB123)
            'Perform the Open
            AddHandler COpenPCB123.Click, AddressOf DoDoOpenPCB123
            .DoOpen.DropDownItems.Add(DoOpenPCB123)
            'Perform the Open
            AddHandler DoOpenPCB123.Click, AddressOf DoDoOpenPCB123
            .TBOpen.DropDownItems.Add(TBOpenPCB123)
            'Perform the Open
            AddHandler TBOpenPCB123.Click, AddressOf DoDoOpenPCB123

            _Compare.COpen.DropDownItems.Add(COpenOsmond)
            'Perform the Open
            AddHandler COpenOsmond.Click, AddressOf DoDoOpenOsmond
            .DoOpen.DropDownItems.Add(DoOpenOsmond)
            'Perform the Open
            AddHandler DoOpenOsmond.Click, AddressOf DoDoOpenOsmond
            .TBOpen.DropDownItems.Add(TBOpenOsmond)
            'Perform the Open
            AddHandler TBOpenOsmond.Click, AddressOf DoDoOpenOsmond

            _Compare.COpen.DropDownItems.Add(COpenPad2Pad)
            'Perform the Open
            AddHandler COpenPad2Pad.Click, AddressOf DoDoOpenPad2Pad
            .DoOpen.DropDownItems.Add(DoOpenPad2Pad)
            'Perform the Open
            AddHandler DoOpenPad2Pad.Click, AddressOf DoDoOpenPad2Pad
            .TBOpen.DropDownItems.Add(TBOpenPad2Pad)
            'Perform the Open
            AddHandler TBOpenPad2Pad.Click, AddressOf DoDoOpenPad2Pad

            ' The PADS entries are wired to DoDoOpenPadsPcb, not to a name built from the item
            ' name the way the other blocks are. Trace this package by the handler name. Output
            ' has six PADS variants, starting at DoOFPADSPCB.
            _Compare.COpen.DropDownItems.Add(COpenPADS)
            'Perform the Open
            AddHandler COpenPADS.Click, AddressOf DoDoOpenPadsPcb
            .DoOpen.DropDownItems.Add(DoOpenPADS)
            'Perform the Open
            AddHandler DoOpenPADS.Click, AddressOf DoDoOpenPadsPcb
            .TBOpen.DropDownItems.Add(TBOpenPADS)
            'Perform the Open
            AddHandler TBOpenPADS.Click, AddressOf DoDoOpenPadsPcb

            ' One open entry for PCAD. Output has four: DoOFPCADALT, DoOFPCADASCII, DoOFPCADNLT
            ' and DoOFPCADWRL.
            _Compare.COpen.DropDownItems.Add(COpenPCAD)
            'Perform the Open
            AddHandler COpenPCAD.Click, AddressOf DoDoOpenPCAD
            .DoOpen.DropDownItems.Add(DoOpenPCAD)
            'Perform the Open
            AddHandler DoOpenPCAD.Click, AddressOf DoDoOpenPCAD
            .TBOpen.DropDownItems.Add(TBOpenPCAD)
            'Perform the Open
            AddHandler TBOpenPCAD.Click, AddressOf DoDoOpenPCAD

            _Compare.COpen.DropDownItems.Add(COpenPCBArtist)
            'Perform the Open
            AddHandler COpenPCBArtist.Click, AddressOf DoDoOpenPCBArtist
            .DoOpen.DropDownItems.Add(DoOpenPCBArtist)
            'Perform the Open
            AddHandler DoOpenPCBArtist.Click, AddressOf DoDoOpenPCBArtist
            .TBOpen.DropDownItems.Add(TBOpenPCBArtist)
            'Perform the Open
            AddHandler TBOpenPCBArtist.Click, AddressOf DoDoOpenPCBArtist

            _Compare.COpen.DropDownItems.Add(COpenPCBElegance)
            'Perform the Open
            AddHandler COpenPCBElegance.Click, AddressOf DoDoOpenPCBElegance
            .DoOpen.DropDownItems.Add(DoOpenPCBElegance)
            'Perform the Open
            AddHandler DoOpenPCBElegance.Click, AddressOf DoDoOpenPCBElegance
            .TBOpen.DropDownItems.Add(TBOpenPCBElegance)
            'Perform the Open
            AddHandler TBOpenPCBElegance.Click, AddressOf DoDoOpenPCBElegance

            ' One open entry for PCBInvestigator. Output has a CSV and an IPC variant.
            _Compare.COpen.DropDownItems.Add(COpenPCBInvestigator)
            'Perform the Open
            AddHandler COpenPCBInvestigator.Click, AddressOf DoDoOpenPCBInvestigator
            .DoOpen.DropDownItems.Add(DoOpenPCBInvestigator)
            'Perform the Open
            AddHandler DoOpenPCBInvestigator.Click, AddressOf DoDoOpenPCBInvestigator
            .TBOpen.DropDownItems.Add(TBOpenPCBInvestigator)
            'Perform the Open
            AddHandler TBOpenPCBInvestigator.Click, AddressOf DoDoOpenPCBInvestigator

            ' One open entry for ProCAD. Output has Generic, Ratsnest and Wirelist variants.
            _Compare.COpen.DropDownItems.Add(COpenProCAD)
            'Perform the Open
            AddHandler COpenProCAD.Click, AddressOf DoDoOpenProCAD
            .DoOpen.DropDownItems.Add(DoOpenProCAD)
            'Perform the Open
            AddHandler DoOpenProCAD.Click, AddressOf DoDoOpenProCAD
            .TBOpen.DropDownItems.Add(TBOpenProCAD)
            'Perform the Open
            AddHandler TBOpenProCAD.Click, AddressOf DoDoOpenProCAD

            _Compare.COpen.DropDownItems.Add(COpenProfiCAD)
            'Perform the Open
            AddHandler COpenProfiCAD.Click, AddressOf DoDoOpenProfiCAD
            .DoOpen.DropDownItems.Add(DoOpenProfiCAD)
            'Perform the Open
            AddHandler DoOpenProfiCAD.Click, AddressOf DoDoOpenProfiCAD
            .TBOpen.DropDownItems.Add(TBOpenProfiCAD)
            'Perform the Open
            AddHandler TBOpenProfiCAD.Click, AddressOf DoDoOpenProfiCAD

            ' One open entry for Protel. Output has DoOFProtelLong and DoOFProtelShort.
            _Compare.COpen.DropDownItems.Add(COpenProtel)
            'Perform the Open
            AddHandler COpenProtel.Click, AddressOf DoDoOpenProtel
            .DoOpen.DropDownItems.Add(DoOpenProtel)
            'Perform the Open
            AddHandler DoOpenProtel.Click, AddressOf DoDoOpenProtel
            .TBOpen.DropDownItems.Add(TBOpenProtel)
            'Perform the Open
            AddHandler TBOpenProtel.Click, AddressOf DoDoOpenProtel

            _Compare.COpen.DropDownItems.Add(COpenPulsonix)
            'Perform the Open
            AddHandler COpenPulsonix.Click, AddressOf DoDoOpenPulsonix
            .DoOpen.DropDownItems.Add(DoOpenPulsonix)
            'Perform the Open
            AddHandler DoOpenPulsonix.Click, AddressOf DoDoOpenPulsonix
            .TBOpen.DropDownItems.Add(TBOpenPulsonix)
            'Perform the Open
            AddHandler TBOpenPulsonix.Click, AddressOf DoDoOpenPulsonix

            _Compare.COpen.DropDownItems.Add(COpenRealPCB)
            'Perform the Open
            AddHandler COpenRealPCB.Click, AddressOf DoDoOpenRealPCB
            .DoOpen.DropDownItems.Add(DoOpenRealPCB)
            'Perform the Open
            AddHandler DoOpenRealPCB.Click, AddressOf DoDoOpenRealPCB
            .TBOpen.DropDownItems.Add(TBOpenRealPCB)
            'Perform the Open
            AddHandler TBOpenRealPCB.Click, AddressOf DoDoOpenRealPCB

            ' One open entry for Redac. Output has DoOFRedacHEA and DoOFRedacRecal.
            _Compare.COpen.DropDownItems.Add(COpenRedac)
            'Perform the Open
            AddHandler COpenRedac.Click, AddressOf DoDoOpenRedac
            .DoOpen.DropDownItems.Add(DoOpenRedac)
            'Perform the Open
            AddHandler DoOpenRedac.Click, AddressOf DoDoOpenRedac
            .TBOpen.DropDownItems.Add(TBOpenRedac)
            'Perform the Open
            AddHandler TBOpenRedac.Click, AddressOf DoDoOpenRedac

            ' One open entry for Scicards. Output has Spaced and Standard variants.
            _Compare.COpen.DropDownItems.Add(COpenScicards)
            'Perform the Open
            AddHandler COpenScicards.Click, AddressOf DoDoOpenScicards
            .DoOpen.DropDownItems.Add(DoOpenScicards)
            'Perform the Open
            AddHandler DoOpenScicards.Click, AddressOf DoDoOpenScicards
            .TBOpen.DropDownItems.Add(TBOpenScicards)
            'Perform the Open
            AddHandler TBOpenScicards.Click, AddressOf DoDoOpenScicards

            _Compare.COpen.DropDownItems.Add(COpenScripting)
            'Perform the Open
            AddHandler COpenScripting.Click, AddressOf DoDoOpenScripting
            .DoOpen.DropDownItems.Add(DoOpenScripting)
            'Perform the Open
            AddHandler DoOpenScripting.Click, AddressOf DoDoOpenScripting
            .TBOpen.DropDownItems.Add(TBOpenScripting)
            'Perform the Open
            AddHandler TBOpenScripting.Click, AddressOf DoDoOpenScripting

            ' One open entry for Tango. Output has three variants, Comma, Hyphen and Period.
            _Compare.COpen.DropDownItems.Add(COpenTango)
            'Perform the Open
            AddHandler COpenTango.Click, AddressOf DoDoOpenTango
            .DoOpen.DropDownItems.Add(DoOpenTango)
            'Perform the Open
            AddHandler DoOpenTango.Click, AddressOf DoDoOpenTango
            .TBOpen.DropDownItems.Add(TBOpenTango)
            'Perform the Open
            AddHandler TBOpenTango.Click, AddressOf DoDoOpenTango

            _Compare.COpen.DropDownItems.Add(COpenTarget)
            'Perform the Open
            AddHandler COpenTarget.Click, AddressOf DoDoOpenTarget
            .DoOpen.DropDownItems.Add(DoOpenTarget)
            'Perform the Open
            AddHandler DoOpenTarget.Click, AddressOf DoDoOpenTarget
            .TBOpen.DropDownItems.Add(TBOpenTarget)
            'Perform the Open
            AddHandler TBOpenTarget.Click, AddressOf DoDoOpenTarget

            _Compare.COpen.DropDownItems.Add(COpenTelesis)
            'Perform the Open
            AddHandler COpenTelesis.Click, AddressOf DoDoOpenTelesis
            .DoOpen.DropDownItems.Add(DoOpenTelesis)
            'Perform the Open
            AddHandler DoOpenTelesis.Click, AddressOf DoDoOpenTelesis
            .TBOpen.DropDownItems.Add(TBOpenTelesis)
            'Perform the Open
            AddHandler TBOpenTelesis.Click, AddressOf DoDoOpenTelesis

            ' One open entry for TinyCAD. Output has DoOFTinyCAD and DoOFTinyCADxml.
            _Compare.COpen.DropDownItems.Add(COpenTinyCAD)
            'Perform the Open
            AddHandler COpenTinyCAD.Click, AddressOf DoDoOpenTinyCAD
            .DoOpen.DropDownItems.Add(DoOpenTinyCAD)
            'Perform the Open
            AddHandler DoOpenTinyCAD.Click, AddressOf DoDoOpenTinyCAD
            .TBOpen.DropDownItems.Add(TBOpenTinyCAD)
            'Perform the Open
            AddHandler TBOpenTinyCAD.Click, AddressOf DoDoOpenTinyCAD

            ' One open entry for Ultiboard. Output has three numbered variants, 5, 10 and 14.
            _Compare.COpen.DropDownItems.Add(COpenUltiboard)
            'Perform the Open
            AddHandler COpenUltiboard.Click, AddressOf DoDoOpenUltiboard
            .DoOpen.DropDownItems.Add(DoOpenUltiboard)
            'Perform the Open
            AddHandler DoOpenUltiboard.Click, AddressOf DoDoOpenUltiboard
            .TBOpen.DropDownItems.Add(TBOpenUltiboard)
            'Perform the Open
            AddHandler TBOpenUltiboard.Click, AddressOf DoDoOpenUltiboard

            _Compare.COpen.DropDownItems.Add(COpenUltimate)
            'Perform the Open
            AddHandler COpenUltimate.Click, AddressOf DoDoOpenUltimate
            .DoOpen.DropDownItems.Add(DoOpenUltimate)
            'Perform the Open
            AddHandler DoOpenUltimate.Click, AddressOf DoDoOpenUltimate
            .TBOpen.DropDownItems.Add(TBOpenUltimate)
            'Perform the Open
            AddHandler TBOpenUltimate.Click, AddressOf DoDoOpenUltimate

            ' The Unknown entries are wired the same way as a named package and are placed among
            ' the U names, not at the end. Their position in the lists follows from where this
            ' block sits.
            _Compare.COpen.DropDownItems.Add(COpenUnknown)
            'Perform the Open
            AddHandler COpenUnknown.Click, AddressOf DoDoOpenUnknown
            .DoOpen.DropDownItems.Add(DoOpenUnknown)
            'Perform the Open
            AddHandler DoOpenUnknown.Click, AddressOf DoDoOpenUnknown
            .TBOpen.DropDownItems.Add(TBOpenUnknown)
            'Perform the Open
            AddHandler TBOpenUnknown.Click, AddressOf DoDoOpenUnknown

            _Compare.COpen.DropDownItems.Add(COpenVectron)
            'Perform the Open
            AddHandler COpenVectron.Click, AddressOf DoDoOpenVectron
            .DoOpen.DropDownItems.Add(DoOpenVectron)
            'Perform the Open
            AddHandler DoOpenVectron.Click, AddressOf DoDoOpenVectron
            .TBOpen.DropDownItems.Add(TBOpenVectron)
            'Perform the Open
            AddHandler TBOpenVectron.Click, AddressOf DoDoOpenVectron

            ' One open entry for VeeCAD. Output has DoOFVeeCADCompPins and DoOFVeeCADNodes.
            _Compare.COpen.DropDownItems.Add(COpenVeeCAD)
            'Perform the Open
            AddHandler COpenVeeCAD.Click, AddressOf DoDoOpenVeeCAD
            .DoOpen.DropDownItems.Add(DoOpenVeeCAD)
            'Perform the Open
            AddHandler DoOpenVeeCAD.Click, AddressOf DoDoOpenVeeCAD
            .TBOpen.DropDownItems.Add(TBOpenVeeCAD)
            'Perform the Open
            AddHandler TBOpenVeeCAD.Click, AddressOf DoDoOpenVeeCAD

            _Compare.COpen.DropDownItems.Add(COpenVisula)
            'Perform the Open
            AddHandler COpenVisula.Click, AddressOf DoDoOpenVisula
            .DoOpen.DropDownItems.Add(DoOpenVisula)
            'Perform the Open
            AddHandler DoOpenVisula.Click, AddressOf DoDoOpenVisula
            .TBOpen.DropDownItems.Add(TBOpenVisula)
            'Perform the Open
            AddHandler TBOpenVisula.Click, AddressOf DoDoOpenVisula

            ' One open entry for Vutrax. Output has DoOFVutraxPinList and DoOFVutraxRatsNest.
            _Compare.COpen.DropDownItems.Add(COpenVutrax)
            'Perform the Open
            AddHandler COpenVutrax.Click, AddressOf DoDoOpenVutrax
            .DoOpen.DropDownItems.Add(DoOpenVutrax)
            'Perform the Open
            AddHandler DoOpenVutrax.Click, AddressOf DoDoOpenVutrax
            .TBOpen.DropDownItems.Add(TBOpenVutrax)
            'Perform the Open
            AddHandler TBOpenVutrax.Click, AddressOf DoDoOpenVutrax

            _Compare.COpen.DropDownItems.Add(COpenWinQcad)
            'Perform the Open
            AddHandler COpenWinQcad.Click, AddressOf DoDoOpenWinQcad
            .DoOpen.DropDownItems.Add(DoOpenWinQcad)
            'Perform the Open
            AddHandler DoOpenWinQcad.Click, AddressOf DoDoOpenWinQcad
            .TBOpen.DropDownItems.Add(TBOpenWinQcad)
            'Perform the Open
            AddHandler TBOpenWinQcad.Click, AddressOf DoDoOpenWinQcad

            _Compare.COpen.DropDownItems.Add(COpenWorkview)
            'Perform the Open
            AddHandler COpenWorkview.Click, AddressOf DoDoOpenWorkview
            .DoOpen.DropDownItems.Add(DoOpenWorkview)
            'Perform the Open
            AddHandler DoOpenWorkview.Click, AddressOf DoDoOpenWorkview
            .TBOpen.DropDownItems.Add(TBOpenWorkview)
            'Perform the Open
            AddHandler TBOpenWorkview.Click, AddressOf DoDoOpenWorkview

            _Compare.COpen.DropDownItems.Add(COpenXLDesigner)
            'Perform the Open
            AddHandler COpenXLDesigner.Click, AddressOf DoDoOpenXLDesigner
            .DoOpen.DropDownItems.Add(DoOpenXLDesigner)
            'Perform the Open
            AddHandler DoOpenXLDesigner.Click, AddressOf DoDoOpenXLDesigner
            .TBOpen.DropDownItems.Add(TBOpenXLDesigner)
            'Perform the Open
            AddHandler TBOpenXLDesigner.Click, AddressOf DoDoOpenXLDesigner

            _Compare.COpen.DropDownItems.Add(COpenXpedition)
            'Perform the Open
            AddHandler COpenXpedition.Click, AddressOf DoDoOpenXpedition
            .DoOpen.DropDownItems.Add(DoOpenXpedition)
            'Perform the Open
            AddHandler DoOpenXpedition.Click, AddressOf DoDoOpenXpedition
            .TBOpen.DropDownItems.Add(TBOpenXpedition)
            'Perform the Open
            AddHandler TBOpenXpedition.Click, AddressOf DoDoOpenXpedition

            ' This is the last open block, so ZenitPCB appears last in all three open lists. A
            ' package added below this block shows after it in every open list.
            _Compare.COpen.DropDownItems.Add(COpenZenitPCB)
            'Perform the Open
            AddHandler COpenZenitPCB.Click, AddressOf DoDoOpenZenitPCB
            .DoOpen.DropDownItems.Add(DoOpenZenitPCB)
            'Perform the Open
            AddHandler DoOpenZenitPCB.Click, AddressOf DoDoOpenZenitPCB
            .TBOpen.DropDownItems.Add(TBOpenZenitPCB)
            'Perform the Open
            AddHandler TBOpenZenitPCB.Click, AddressOf DoDoOpenZenitPCB

            ' Output
            .DoOutputFormat.DropDownItems.Add(DoOFAccel)
            'Perform the Output
            AddHandler DoOFAccel.Click, AddressOf DoDoOFAccel
            ' Output entries get two items each, one for DoOutputFormat and one for TBOF, because
            ' of the same single-owner rule as the open items. The compare window receives no
            ' output entries in this method. Both items of a pair share one handler, so the two
            ' drop-downs always run the same output code.
            .TBOF.DropDownItems.Add(TBOFAccel)
            'Perform the Output
            AddHandler TBOFAccel.Click, AddressOf DoDoOFAccel

            .DoOutputFormat.DropDownItems.Add(DoOFAlgorex)
            'Perform the Output
            AddHandler DoOFAlgorex.Click, AddressOf DoDoOFAlgorex
            .TBOF.DropDownItems.Add(TBOFAlgorex)
            'Perform the Output
            AddHandler TBOFAlgorex.Click, AddressOf DoDoOFAlgorex

            ' DoOFAllegroLong and DoOFAllegroShort are separate entries with separate handlers.
            ' Both come from the one DoDoOpenAllegro input, so each output variant stands on its
            ' own and is not tied to a matching open entry.
            .DoOutputFormat.DropDownItems.Add(DoOFAllegroLong)
            'Perform the Output
            AddHandler DoOFAllegroLong.Click, AddressOf DoDoOFAllegroLong
            .TBOF.DropDownItems.Add(TBOFAllegroLong)
            'Perform the Output
            AddHandler TBOFAllegroLong.Click, AddressOf DoDoOFAllegroLong

            .DoOutputFormat.DropDownItems.Add(DoOFAllegroShort)
            'Perform the Output
            AddHandler DoOFAllegroShort.Click, AddressOf DoDoOFAllegroShort
            .TBOF.DropDownItems.Add(TBOFAllegroShort)
            'Perform the Output
            AddHandler TBOFAllegroShort.Click, AddressOf DoDoOFAllegroShort

            .DoOutputFormat.DropDownItems.Add(DoOFAltium)
            'Perform the Output
            AddHandler DoOFAltium.Click, AddressOf DoDoOFAltium
            .TBOF.DropDownItems.Add(TBOFAltium)
            'Perform the Output
            AddHandler TBOFAltium.Click, AddressOf DoDoOFAltium

            ' DoOFAppliconBRAVO and the DoOFAppliconLEAP block that follows are the two Applicon
            ' output variants. Each pair of items is bound to its own handler.
            .DoOutputFormat.DropDownItems.Add(DoOFAppliconBRAVO)
            'Perform the Output
            AddHandler DoOFAppliconBRAVO.Click, AddressOf DoDoOFAppliconBRAVO
            .TBOF.DropDownItems.Add(TBOFAppliconBRAVO)
            'Perform the Output
            AddHandler TBOFAppliconBRAVO.Click, AddressOf DoDoOFAppliconBRAVO

            .DoOutputFormat.DropDownItems.Add(DoOFAppliconLEAP)
            'Perform the Output
            AddHandler DoOFAppliconLEAP.Click, AddressOf DoDoOFAppliconLEAP
            .TBOF.DropDownItems.Add(TBOFAppliconLEAP)
            'Perform the Output
            AddHandler TBOFAppliconLEAP.Click, AddressOf DoDoOFAppliconLEAP

            ' This is the first of four AutoTRAX output variants. The other three are Colon, DEX
            ' and EDA, and each pair is wired separately below.
            .DoOutputFormat.DropDownItems.Add(DoOFAutoTRAX)
            'Perform the Output
            AddHandler DoOFAutoTRAX.Click, AddressOf DoDoOFAutoTRAX
            .TBOF.DropDownItems.Add(TBOFAutoTRAX)
            'Perform the Output
            AddHandler TBOFAutoTRAX.Click, AddressOf DoDoOFAutoTRAX

            .DoOutputFormat.DropDownItems.Add(DoOFAutoTRAXColon)
            'Perform the Output
            AddHandler DoOFAutoTRAXColon.Click, AddressOf DoDoOFAutoTRAXColon
            .TBOF.DropDownItems.Add(TBOFAutoTRAXColon)
            'Perform the Output
            AddHandler TBOFAutoTRAXColon.Click, AddressOf DoDoOFAutoTRAXColon

            .DoOutputFormat.DropDownItems.Add(DoOFAutoTRAXDEX)
            'Perform the Output
            AddHandler DoOFAutoTRAXDEX.Click, AddressOf DoDoOFAutoTRAXDEX
            .TBOF.DropDownItems.Add(TBOFAutoTRAXDEX)
            'Perform the Output
            AddHandler TBOFAutoTRAXDEX.Click, AddressOf DoDoOFAutoTRAXDEX

            .DoOutputFormat.DropDownItems.Add(DoOFAutoTRAXEDA)
            'Perform the Output
            AddHandler DoOFAutoTRAXEDA.Click, AddressOf DoDoOFAutoTRAXEDA
            .TBOF.DropDownItems.Add(TBOFAutoTRAXEDA)
            'Perform the Output
            AddHandler TBOFAutoTRAXEDA.Click, AddressOf DoDoOFAutoTRAXEDA

            .DoOutputFormat.DropDownItems.Add(DoOFBAE)
            'Perform the Output
            AddHandler DoOFBAE.Click, AddressOf DoDoOFBAE
            .TBOF.DropDownItems.Add(TBOFBAE)
            'Perform the Output
            AddHandler TBOFBAE.Click, AddressOf DoDoOFBAE

            .DoOutputFormat.DropDownItems.Add(DoOFBoardMaker)
            'Perform the Output
            AddHandler DoOFBoardMaker.Click, AddressOf DoDoOFBoardMaker
            .TBOF.DropDownItems.Add(TBOFBoardMaker)
            'Perform the Output
            AddHandler TBOFBoardMaker.Click, AddressOf DoDoOFBoardMaker

            .DoOutputFormat.DropDownItems.Add(DoOFBSch)
            'Perform the Output
            AddHandler DoOFBSch.Click, AddressOf DoDoOFBSch
            .TBOF.DropDownItems.Add(TBOFBSch)
            'Perform the Output
            AddHandler TBOFBSch.Click, AddressOf DoDoOFBSch

            ' This is the first of two CADint variants, the Pkg and Part handlers. Each one is
            ' wired separately.
            .DoOutputFormat.DropDownItems.Add(DoOFCADintPkg)
            'Perform the Output
            AddHandler DoOFCADintPkg.Click, AddressOf DoDoOFCADintPkg
            .TBOF.DropDownItems.Add(TBOFCADintPkg)
            'Perform the Output
            AddHandler TBOFCADintPkg.Click, AddressOf DoDoOFCADintPkg

            .DoOutputFormat.DropDownItems.Add(DoOFCADintPart)
            'Perform the Output
            AddHandler DoOFCADintPart.Click, AddressOf DoDoOFCADintPart
            .TBOF.DropDownItems.Add(TBOFCADintPart)
            'Perform the Output
            AddHandler TBOFCADintPart.Click, AddressOf DoDoOFCADintPart

            .DoOutputFormat.DropDownItems.Add(DoOFCadlus)
            'Perform the Output
            AddHandler DoOFCadlus.Click, AddressOf DoDoOFCadlus
            .TBOF.DropDownItems.Add(TBOFCadlus)
            'Perform the Output
            AddHandler TBOFCadlus.Click, AddressOf DoDoOFCadlus

            .DoOutputFormat.DropDownItems.Add(DoOFCadnetix)
            'Perform the Output
            AddHandler DoOFCadnetix.Click, AddressOf DoDoOFCadnetix
            .TBOF.DropDownItems.Add(TBOFCadnetix)
            'Perform the Output
            AddHandler TBOFCadnetix.Click, AddressOf DoDoOFCadnetix

            .DoOutputFormat.DropDownItems.Add(DoOFCadnetixNODES)
            'Perform the Output
            AddHandler DoOFCadnetixNODES.Click, AddressOf DoDoOFCadnetixNODES
            .TBOF.DropDownItems.Add(TBOFCadnetixNODES)
            'Perform the Output
            AddHandler TBOFCadnetixNODES.Click, AddressOf DoDoOFCadnetixNODES

            .DoOutputFormat.DropDownItems.Add(DoOFCadStarCSP)
            'Perform the Output
            AddHandler DoOFCadStarCSP.Click, AddressOf DoDoOFCadStarCSP
            .TBOF.DropDownItems.Add(TBOFCadStarCSP)
            'Perform the Output
            AddHandler TBOFCadStarCSP.Click, AddressOf DoDoOFCadStarCSP

            .DoOutputFormat.DropDownItems.Add(DoOFCadStarHEA)
            'Perform the Output
            AddHandler DoOFCadStarHEA.Click, AddressOf DoDoOFCadStarHEA
            .TBOF.DropDownItems.Add(TBOFCadStarHEA)
            'Perform the Output
            AddHandler TBOFCadStarHEA.Click, AddressOf DoDoOFCadStarHEA

            .DoOutputFormat.DropDownItems.Add(DoOFCadStarHEAQ)
            'Perform the Output
            AddHandler DoOFCadStarHEAQ.Click, AddressOf DoDoOFCadStarHEAQ
            .TBOF.DropDownItems.Add(TBOFCadStarHEAQ)
            'Perform the Output
            AddHandler TBOFCadStarHEAQ.Click, AddressOf DoDoOFCadStarHEAQ

            .DoOutputFormat.DropDownItems.Add(DoOFCadvance)
            'Perform the Output
            AddHandler DoOFCadvance.Click, AddressOf DoDoOFCadvance
            .TBOF.DropDownItems.Add(TBOFCadvance)
            'Perform the Output
            AddHandler TBOFCadvance.Click, AddressOf DoDoOFCadvance

            ' There are four Calay output variants: 90, Name, Name_ and Number. DoOFCalayName_ is
            ' a separate identifier from DoOFCalayName because of the trailing underscore, and it
            ' has its own handler.
            .DoOutputFormat.DropDownItems.Add(DoOFCalay90)
            'Perform the Output
            AddHandler DoOFCalay90.Click, AddressOf DoDoOFCalay90
            .TBOF.DropDownItems.Add(TBOFCalay90)
            'Perform the Output
            AddHandler TBOFCalay90.Click, AddressOf DoDoOFCalay90

            .DoOutputFormat.DropDownItems.Add(DoOFCalayName)
            'Perform the Output
            AddHandler DoOFCalayName.Click, AddressOf DoDoOFCalayName
            .TBOF.DropDownItems.Add(TBOFCalayName)
            'Perform the Output
            AddHandler TBOFCalayName.Click, AddressOf DoDoOFCalayName

            .DoOutputFormat.DropDownItems.Add(DoOFCalayName_)
            'Perform the Output
            AddHandler DoOFCalayName_.Click, AddressOf DoDoOFCalayName_
            .TBOF.DropDownItems.Add(TBOFCalayName_)
            'Perform the Output
            AddHandler TBOFCalayName_.Click, AddressOf DoDoOFCalayName_

            .DoOutputFormat.DropDownItems.Add(DoOFCalayNumber)
            'Perform the Output
            AddHandler DoOFCalayNumber.Click, AddressOf DoDoOFCalayNumber
            .TBOF.DropDownItems.Add(TBOFCalayNumber)
            'Perform the Output
            AddHandler TBOFCalayNumber.Click, AddressOf DoDoOFCalayNumber

            .DoOutputFormat.DropDownItems.Add(DoOFCase)
            'Perform the Output
            AddHandler DoOFCase.Click, AddressOf DoDoOFCase
            .TBOF.DropDownItems.Add(TBOFCase)
            'Perform the Output
            AddHandler TBOFCase.Click, AddressOf DoDoOFCase

            .DoOutputFormat.DropDownItems.Add(DoOFCIRCADLay)
            'Perform the Output
            AddHandler DoOFCIRCADLay.Click, AddressOf DoDoOFCIRCADLay
            .TBOF.DropDownItems.Add(TBOFCIRCADLay)
            'Perform the Output
            AddHandler TBOFCIRCADLay.Click, AddressOf DoDoOFCIRCADLay

            .DoOutputFormat.DropDownItems.Add(DoOFCIRCADSch)
            'Perform the Output
            AddHandler DoOFCIRCADSch.Click, AddressOf DoDoOFCIRCADSch
            .TBOF.DropDownItems.Add(TBOFCIRCADSch)
            'Perform the Output
            AddHandler TBOFCIRCADSch.Click, AddressOf DoDoOFCIRCADSch

            .DoOutputFormat.DropDownItems.Add(DoOFCirCADianDesigner)
            'Perform the Output
            AddHandler DoOFCirCADianDesigner.Click, AddressOf DoDoOFCirCADianDesigner
            .TBOF.DropDownItems.Add(TBOFCirCADianDesigner)
            'Perform the Output
            AddHandler TBOFCirCADianDesigner.Click, AddressOf DoDoOFCirCADianDesigner

            .DoOutputFormat.DropDownItems.Add(DoOFComputerVision)
            'Perform the Output
            AddHandler DoOFComputerVision.Click, AddressOf DoDoOFComputerVision
            .TBOF.DropDownItems.Add(TBOFComputerVision)
            'Perform the Output
            AddHandler TBOFComputerVision.Click, AddressOf DoDoOFComputerVision

            ' This is the first of seven CR output entries, up to DoOFCR8000NDF. Each item pair is
            ' wired to its own handler.
            .DoOutputFormat.DropDownItems.Add(DoOFCR2000)
            'Perform the Output
            AddHandler DoOFCR2000.Click, AddressOf DoDoOFCR2000
            .TBOF.DropDownItems.Add(TBOFCR2000)
            'Perform the Output
            AddHandler TBOFCR2000.Click, AddressOf DoDoOFCR2000

            .DoOutputFormat.DropDownItems.Add(DoOFCR3000)
            'Perform the Output
            AddHandler DoOFCR3000.Click, AddressOf DoDoOFCR3000
            .TBOF.DropDownItems.Add(TBOFCR3000)
            'Perform the Output
            AddHandler TBOFCR3000.Click, AddressOf DoDoOFCR3000

            .DoOutputFormat.DropDownItems.Add(DoOFCR5000BD)
            'Perform the Output
            AddHandler DoOFCR5000BD.Click, AddressOf DoDoOFCR5000BD
            .TBOF.DropDownItems.Add(TBOFCR5000BD)
            'Perform the Output
            AddHandler TBOFCR5000BD.Click, AddressOf DoDoOFCR5000BD

            .DoOutputFormat.DropDownItems.Add(DoOFCR5000CCF)
            'Perform the Output
            AddHandler DoOFCR5000CCF.Click, AddressOf DoDoOFCR5000CCF
            .TBOF.DropDownItems.Add(TBOFCR5000CCF)
            'Perform the Output
            AddHandler TBOFCR5000CCF.Click, AddressOf DoDoOFCR5000CCF

            .DoOutputFormat.DropDownItems.Add(DoOFCR5000ECF)
            'Perform the Output
            AddHandler DoOFCR5000ECF.Click, AddressOf DoDoOFCR5000ECF
            .TBOF.DropDownItems.Add(TBOFCR5000ECF)
            'Perform the Output
            AddHandler TBOFCR5000ECF.Click, AddressOf DoDoOFCR5000ECF

            .DoOutputFormat.DropDownItems.Add(DoOFCR8000CCF)
            'Perform the Output
            AddHandler DoOFCR8000CCF.Click, AddressOf DoDoOFCR8000CCF
            .TBOF.DropDownItems.Add(TBOFCR8000CCF)
            'Perform the Output
            AddHandler TBOFCR8000CCF.Click, AddressOf DoDoOFCR8000CCF

            .DoOutputFormat.DropDownItems.Add(DoOFCR8000NDF)
            'Perform the Output
            AddHandler DoOFCR8000NDF.Click, AddressOf DoDoOFCR8000NDF
            .TBOF.DropDownItems.Add(TBOFCR8000NDF)
            'Perform the Output
            AddHandler TBOFCR8000NDF.Click, AddressOf DoDoOFCR8000NDF

            .DoOutputFormat.DropDownItems.Add(DoOFCSiEDA5)
            'Perform the Output
            AddHandler DoOFCSiEDA5.Click, AddressOf DoDoOFCSiEDA5
            .TBOF.DropDownItems.Add(TBOFCSiEDA5)
            'Perform the Output
            AddHandler TBOFCSiEDA5.Click, AddressOf DoDoOFCSiEDA5

            .DoOutputFormat.DropDownItems.Add(DoOFCSV)
            'Perform the Output
            AddHandler DoOFCSV.Click, AddressOf DoDoOFCSV
            .TBOF.DropDownItems.Add(TBOFCSV)
            'Perform the Output
            AddHandler TBOFCSV.Click, AddressOf DoDoOFCSV

            .DoOutputFormat.DropDownItems.Add(DoOFD2CAD)
            'Perform the Output
            AddHandler DoOFD2CAD.Click, AddressOf DoDoOFD2CAD
            .TBOF.DropDownItems.Add(TBOFD2CAD)
            'Perform the Output
            AddHandler TBOFD2CAD.Click, AddressOf DoDoOFD2CAD

            .DoOutputFormat.DropDownItems.Add(DoOFDash)
            'Perform the Output
            AddHandler DoOFDash.Click, AddressOf DoDoOFDash
            .TBOF.DropDownItems.Add(TBOFDash)
            'Perform the Output
            AddHandler TBOFDash.Click, AddressOf DoDoOFDash

            .DoOutputFormat.DropDownItems.Add(DoOFDesignSpark)
            'Perform the Output
            AddHandler DoOFDesignSpark.Click, AddressOf DoDoOFDesignSpark
            .TBOF.DropDownItems.Add(TBOFDesignSpark)
            'Perform the Output
            AddHandler TBOFDesignSpark.Click, AddressOf DoDoOFDesignSpark

            .DoOutputFormat.DropDownItems.Add(DoOFDKMagic)
            'Perform the Output
            AddHandler DoOFDKMagic.Click, AddressOf DoDoOFDKMagic
            .TBOF.DropDownItems.Add(TBOFDKMagic)
            'Perform the Output
            AddHandler TBOFDKMagic.Click, AddressOf DoDoOFDKMagic

            .DoOutputFormat.DropDownItems.Add(DoOFDouglas)
            'Perform the Output
            AddHandler DoOFDouglas.Click, AddressOf DoDoOFDouglas
            .TBOF.DropDownItems.Add(TBOFDouglas)
            'Perform the Output
            AddHandler TBOFDouglas.Click, AddressOf DoDoOFDouglas

            .DoOutputFormat.DropDownItems.Add(DoOFDraftsmanEE)
            'Perform the Output
            AddHandler DoOFDraftsmanEE.Click, AddressOf DoDoOFDraftsmanEE
            .TBOF.DropDownItems.Add(TBOFDraftsmanEE)
            'Perform the Output
            AddHandler TBOFDraftsmanEE.Click, AddressOf DoDoOFDraftsmanEE

            ' This is the first of three Eagle output variants, Net, Wrl and Script, each with its
            ' own handler.
            .DoOutputFormat.DropDownItems.Add(DoOFEagleNet)
            'Perform the Output
            AddHandler DoOFEagleNet.Click, AddressOf DoDoOFEagleNet
            .TBOF.DropDownItems.Add(TBOFEagleNet)
            'Perform the Output
            AddHandler TBOFEagleNet.Click, AddressOf DoDoOFEagleNet

            .DoOutputFormat.DropDownItems.Add(DoOFEagleWrl)
            'Perform the Output
            AddHandler DoOFEagleWrl.Click, AddressOf DoDoOFEagleWrl
            .TBOF.DropDownItems.Add(TBOFEagleWrl)
            'Perform the Output
            AddHandler TBOFEagleWrl.Click, AddressOf DoDoOFEagleWrl

            .DoOutputFormat.DropDownItems.Add(DoOFEagleScript)
            'Perform the Output
            AddHandler DoOFEagleScript.Click, AddressOf DoDoOFEagleScript
            .TBOF.DropDownItems.Add(TBOFEagleScript)
            'Perform the Output
            AddHandler TBOFEagleScript.Click, AddressOf DoDoOFEagleScript

            .DoOutputFormat.DropDownItems.Add(DoOFEasyPC)
            'Perform the Output
            AddHandler DoOFEasyPC.Click, AddressOf DoDoOFEasyPC
            .TBOF.DropDownItems.Add(TBOFEasyPC)
            'Perform the Output
            AddHandler TBOFEasyPC.Click, AddressOf DoDoOFEasyPC

            .DoOutputFormat.DropDownItems.Add(DoOFECAD)
            'Perform the Output
            AddHandler DoOFECAD.Click, AddressOf DoDoOFECAD
            .TBOF.DropDownItems.Add(TBOFECAD)
            'Perform the Output
            AddHandler TBOFECAD.Click, AddressOf DoDoOFECAD

            .DoOutputFormat.DropDownItems.Add(DoOFEDIF200)
            'Perform the Output
            AddHandler DoOFEDIF200.Click, AddressOf DoDoOFEDIF200
            .TBOF.DropDownItems.Add(TBOFEDIF200)
            'Perform the Output
            AddHandler TBOFEDIF200.Click, AddressOf DoDoOFEDIF200

            ' The handler is written DoDoOFEdWin, while the items use EDWin. VB ignores case in
            ' identifiers, so the spelling does not affect which method is bound. A case-sensitive
            ' search will miss one of the two spellings.
            .DoOutputFormat.DropDownItems.Add(DoOFEDWin)
            'Perform the Output
            AddHandler DoOFEDWin.Click, AddressOf DoDoOFEdWin
            .TBOF.DropDownItems.Add(TBOFEDWin)
            'Perform the Output
            AddHandler TBOFEDWin.Click, AddressOf DoDoOFEdWin

            .DoOutputFormat.DropDownItems.Add(DoOFEEDesigner)
            'Perform the Output
            AddHandler DoOFEEDesigner.Click, AddressOf DoDoOFEEDesigner
            .TBOF.DropDownItems.Add(TBOFEEDesigner)
            'Perform the Output
            AddHandler TBOFEEDesigner.Click, AddressOf DoDoOFEEDesigner

            .DoOutputFormat.DropDownItems.Add(DoOFExpressPCB)
            'Perform the Output
            AddHandler DoOFExpressPCB.Click, AddressOf DoDoOFExpressPCB
            .TBOF.DropDownItems.Add(TBOFExpressPCB)
            'Perform the Output
            AddHandler TBOFExpressPCB.Click, AddressOf DoDoOFExpressPCB

            .DoOutputFormat.DropDownItems.Add(DoOFFreePCB)
            'Perform the Output
            AddHandler DoOFFreePCB.Click, AddressOf DoDoOFFreePCB
            .TBOF.DropDownItems.Add(TBOFFreePCB)
            'Perform the Output
            AddHandler TBOFFreePCB.Click, AddressOf DoDoOFFreePCB


            .DoOutputFormat.DropDownItems.Add(DoOFFritzingBoard)
            'Perform the Output
            AddHandler DoOFFritzingBoard.Click, AddressOf DoDoOFFritzingBoard
            .TBOF.DropDownItems.Add(TBOFFritzingBoard)
            'Perform the Output
            AddHandler TBOFFritzingBoard.Click, AddressOf DoDoOFFritzingBoard

            .DoOutputFormat.DropDownItems.Add(DoOFFritzingSch)
            'Perform the Output
            AddHandler DoOFFritzingSch.Click, AddressOf DoDoOFFritzingSch
            .TBOF.DropDownItems.Add(TBOFFritzingSch)
            'Perform the Output
            AddHandler TBOFFritzingSch.Click, AddressOf DoDoOFFritzingSch

            ' This is the first of four Futurenet output variants, NetName, NetNumber, PinName and
            ' PinNumber. Each has its own handler.
            .DoOutputFormat.DropDownItems.Add(DoOFFuturenetNetName)
            'Perform the Output
            AddHandler DoOFFuturenetNetName.Click, AddressOf DoDoOFFuturenetNetName
            .TBOF.DropDownItems.Add(TBOFFuturenetNetName)
            'Perform the Output
            AddHandler TBOFFuturenetNetName.Click, AddressOf DoDoOFFuturenetNetName

            .DoOutputFormat.DropDownItems.Add(DoOFFuturenetNetNumber)
            'Perform the Output
            AddHandler DoOFFuturenetNetNumber.Click, AddressOf DoDoOFFuturenetNetNumber
            .TBOF.DropDownItems.Add(TBOFFuturenetNetNumber)
            'Perform the Output
            AddHandler TBOFFuturenetNetNumber.Click, AddressOf DoDoOFFuturenetNetNumber

            .DoOutputFormat.DropDownItems.Add(DoOFFuturenetPinName)
            'Perform the Output
            AddHandler DoOFFuturenetPinName.Click, AddressOf DoDoOFFuturenetPinName
            .TBOF.DropDownItems.Add(TBOFFuturenetPinName)
            'Perform the Output
            AddHandler TBOFFuturenetPinName.Click, AddressOf DoDoOFFuturenetPinName

            .DoOutputFormat.DropDownItems.Add(DoOFFuturenetPinNumber)
            'Perform the Output
            AddHandler DoOFFuturenetPinNumber.Click, AddressOf DoDoOFFuturenetPinNumber
            .TBOF.DropDownItems.Add(TBOFFuturenetPinNumber)
            'Perform the Output
            AddHandler TBOFFuturenetPinNumber.Click, AddressOf DoDoOFFuturenetPinNumber

            .DoOutputFormat.DropDownItems.Add(DoOFgEDA)
            'Perform the Output
            AddHandler DoOFgEDA.Click, AddressOf DoDoOFgEDA
            .TBOF.DropDownItems.Add(TBOFgEDA)
            'Perform the Output
            AddHandler TBOFgEDA.Click, AddressOf DoDoOFgEDA

            .DoOutputFormat.DropDownItems.Add(DoOFGenericPCB)
            'Perform the Output
            AddHandler DoOFGenericPCB.Click, AddressOf DoDoOFGenericPCB
            .TBOF.DropDownItems.Add(TBOFGenericPCB)
            'Perform the Output
            AddHandler TBOFGenericPCB.Click, AddressOf DoDoOFGenericPCB


            .DoOutputFormat.DropDownItems.Add(DoOFIntergraph)
            'Perform the Output
            AddHandler DoOFIntergraph.Click, AddressOf DoDoOFIntergraph
            .TBOF.DropDownItems.Add(TBOFIntergraph)
            'Perform the Output
            AddHandler TBOFIntergraph.Click, AddressOf DoDoOFIntergraph

            .DoOutputFormat.DropDownItems.Add(DoOFJumboCAD)
            'Perform the Output
            AddHandler DoOFJumboCAD.Click, AddressOf DoDoOFJumboCAD
            .TBOF.DropDownItems.Add(TBOFJumboCAD)
            'Perform the Output
            AddHandler TBOFJumboCAD.Click, AddressOf DoDoOFJumboCAD

            .DoOutputFormat.DropDownItems.Add(DoOFKiCad)
            'Perform the Output
            AddHandler DoOFKiCad.Click, AddressOf DoDoOFKiCad
            .TBOF.DropDownItems.Add(TBOFKiCad)
            'Perform the Output
            AddHandler TBOFKiCad.Click, AddressOf DoDoOFKiCad

            .DoOutputFormat.DropDownItems.Add(DoOFLayo1PCB)
            'Perform the Output
            AddHandler DoOFLayo1PCB.Click, AddressOf DoDoOFLayo1PCB
            .TBOF.DropDownItems.Add(TBOFLayo1PCB)
            'Perform the Output
            AddHandler TBOFLayo1PCB.Click, AddressOf DoDoOFLayo1PCB

            .DoOutputFormat.DropDownItems.Add(DoOFMcCADName)
            'Perform the Output
            AddHandler DoOFMcCADName.Click, AddressOf DoDoOFMcCADName
            .TBOF.DropDownItems.Add(TBOFMcCADName)
            'Perform the Output
            AddHandler TBOFMcCADName.Click, AddressOf DoDoOFMcCADName

            .DoOutputFormat.DropDownItems.Add(DoOFMcCADNumber)
            'Perform the Output
            AddHandler DoOFMcCADNumber.Click, AddressOf DoDoOFMcCADNumber
            .TBOF.DropDownItems.Add(TBOFMcCADNumber)
            'Perform the Output
            AddHandler TBOFMcCADNumber.Click, AddressOf DoDoOFMcCADNumber

            .DoOutputFormat.DropDownItems.Add(DoOFMentorHyphen)
            'Perform the Output
            AddHandler DoOFMentorHyphen.Click, AddressOf DoDoOFMentorHyphen
            .TBOF.DropDownItems.Add(TBOFMentorHyphen)
            'Perform the Output
            AddHandler TBOFMentorHyphen.Click, AddressOf DoDoOFMentorHyphen

            .DoOutputFormat.DropDownItems.Add(DoOFMentorPeriod)
            'Perform the Output
            AddHandler DoOFMentorPeriod.Click, AddressOf DoDoOFMentorPeriod
            .TBOF.DropDownItems.Add(TBOFMentorPeriod)
            'Perform the Output
            AddHandler TBOFMentorPeriod.Click, AddressOf DoDoOFMentorPeriod

            .DoOutputFormat.DropDownItems.Add(DoOFMM2)
            'Perform the Output
            AddHandler DoOFMM2.Click, AddressOf DoDoOFMM2
            .TBOF.DropDownItems.Add(TBOFMM2)
            'Perform the Output
            AddHandler TBOFMM2.Click, AddressOf DoDoOFMM2

            ' The TBOF item is spelled TBOFMmColmo here and TBOFMmColmoNEO in the next block.
            ' Because of VB's case-insensitive rules, these are the same identifiers as
            ' TBOFMMColmo and TBOFMMColmoNEO.
            .DoOutputFormat.DropDownItems.Add(DoOFMMColmo)
            'Perform the Output
            AddHandler DoOFMMColmo.Click, AddressOf DoDoOFMMColmo
            .TBOF.DropDownItems.Add(TBOFMmColmo)
            'Perform the Output
            AddHandler TBOFMmColmo.Click, AddressOf DoDoOFMMColmo

            .DoOutputFormat.DropDownItems.Add(DoOFMMColmoNEO)
            'Perform the Output
            AddHandler DoOFMMColmoNEO.Click, AddressOf DoDoOFMMColmoNEO
            .TBOF.DropDownItems.Add(TBOFMmColmoNEO)
            'Perform the Output
            AddHandler TBOFMmColmoNEO.Click, AddressOf DoDoOFMMColmoNEO

            .DoOutputFormat.DropDownItems.Add(DoOFMultiWire)
            'Perform the Output
            AddHandler DoOFMultiWire.Click, AddressOf DoDoOFMultiWire
            .TBOF.DropDownItems.Add(TBOFMultiWire)
            'Perform the Output
            AddHandler TBOFMultiWire.Click, AddressOf DoDoOFMultiWire

            ' This is the first of six OrCad output variants, down to DoOFOrCadWirelist. Each item
            ' pair is wired to its own handler.
            .DoOutputFormat.DropDownItems.Add(DoOFOrCadCapture)
            'Perform the Output
            AddHandler DoOFOrCadCapture.Click, AddressOf DoDoOFOrCadCapture
            .TBOF.DropDownItems.Add(TBOFOrCadCapture)
            'Perform the Output
            AddHandler TBOFOrCadCapture.Click, AddressOf DoDoOFOrCadCapture

            .DoOutputFormat.DropDownItems.Add(DoOFOrCadiscf)
            'Perform the Output
            AddHandler DoOFOrCadiscf.Click, AddressOf DoDoOFOrCadiscf
            .TBOF.DropDownItems.Add(TBOFOrCadiscf)
            'Perform the Output
            AddHandler TBOFOrCadiscf.Click, AddressOf DoDoOFOrCadiscf

            .DoOutputFormat.DropDownItems.Add(DoOFOrCadMAX)
            'Perform the Output
            AddHandler DoOFOrCadMAX.Click, AddressOf DoDoOFOrCadMAX
            .TBOF.DropDownItems.Add(TBOFOrCadMAX)
            'Perform the Output
            AddHandler TBOFOrCadMAX.Click, AddressOf DoDoOFOrCadMAX

            .DoOutputFormat.DropDownItems.Add(DoOFOrCadNetlist)
            'Perform the Output
            AddHandler DoOFOrCadNetlist.Click, AddressOf DoDoOFOrCadNetlist
            .TBOF.DropDownItems.Add(TBOFOrCadNetlist)
            'Perform the Output
            AddHandler TBOFOrCadNetlist.Click, AddressOf DoDoOFOrCadNetlist

            .DoOutputFormat.DropDownItems.Add(DoOFOrCadPCBII)
            'Perform the Output
            AddHandler DoOFOrCadPCBII.Click, AddressOf DoDoOFOrCadPCBII
            .TBOF.DropDownItems.Add(TBOFOrCadPCBII)
            'Perform the Output
            AddHandler TBOFOrCadPCBII.Click, AddressOf DoDoOFOrCadPCBII

            .DoOutputFormat.DropDownItems.Add(DoOFOrCadWirelist)
            'Perform the Output
            AddHandler DoOFOrCadWirelist.Click, AddressOf DoDoOFOrCadWirelist
            .TBOF.DropDownItems.Add(TBOFOrCadWirelist)
            'Perform the Output
            AddHandler TBOFOrCadWirelist.Click, AddressOf DoDoOFOrCadWirelist

            .DoOutputFormat.DropDownItems.Add(DoOFOsmond)
            'Perform the Output
            AddHandler DoOFOsmond.Click, AddressOf DoDoOFOsmond
            .TBOF.DropDownItems.Add(TBOFOsmond)
            'Perform the Output
            AddHandler TBOFOsmond.Click, AddressOf DoDoOFOsmond

            .DoOutputFormat.DropDownItems.Add(DoOFPad2Pad)
            'Perform the Output
            AddHandler DoOFPad2Pad.Click, AddressOf DoDoOFPad2Pad
            .TBOF.DropDownItems.Add(TBOFPad2Pad)
            'Perform the Output
            AddHandler TBOFPad2Pad.Click, AddressOf DoDoOFPad2Pad

            ' This is the first of six PADS output variants: PCB, Basic, Extended, 2000, 23 and
            ' 45. Each has its own handler.
            .DoOutputFormat.DropDownItems.Add(DoOFPADSPCB)
            'Perform the Output
            AddHandler DoOFPADSPCB.Click, AddressOf DoDoOFPADSPCB
            .TBOF.DropDownItems.Add(TBOFPADSPCB)
            'Perform the Output
            AddHandler TBOFPADSPCB.Click, AddressOf DoDoOFPADSPCB

            .DoOutputFormat.DropDownItems.Add(DoOFPADSPCBBasic)
            'Perform the Output
            AddHandler DoOFPADSPCBBasic.Click, AddressOf DoDoOFPADSPCBBasic
            .TBOF.DropDownItems.Add(TBOFPADSPCBBasic)
            'Perform the Output
            AddHandler TBOFPADSPCBBasic.Click, AddressOf DoDoOFPADSPCBBasic

            .DoOutputFormat.DropDownItems.Add(DoOFPADSPCBExtended)
            'Perform the Output
            AddHandler DoOFPADSPCBExtended.Click, AddressOf DoDoOFPADSPCBExtended
            ' The TBOF item for the Extended variant is spelled with a lower-case tb. VB ignores
            ' case in identifiers, so it is the same member as TBOFPADSPCBExtended.
            .TBOF.DropDownItems.Add(tbOFPADSPCBExtended)
            'Perform the Output
            AddHandler tbOFPADSPCBExtended.Click, AddressOf DoDoOFPADSPCBExtended

            .DoOutputFormat.DropDownItems.Add(DoOFPADSPCB2000)
            'Perform the Output
            AddHandler DoOFPADSPCB2000.Click, AddressOf DoDoOFPADSPCB2000
            .TBOF.DropDownItems.Add(TBOFPADSPCB2000)
            'Perform the Output
            AddHandler TBOFPADSPCB2000.Click, AddressOf DoDoOFPADSPCB2000

            .DoOutputFormat.DropDownItems.Add(DoOFPADSPCB23)
            'Perform the Output
            AddHandler DoOFPADSPCB23.Click, AddressOf DoDoOFPADSPCB23
            .TBOF.DropDownItems.Add(TBOFPADSPCB23)
            'Perform the Output
            AddHandler TBOFPADSPCB23.Click, AddressOf DoDoOFPADSPCB23

            .DoOutputFormat.DropDownItems.Add(DoOFPADSPCB45)
            'Perform the Output
            AddHandler DoOFPADSPCB45.Click, AddressOf DoDoOFPADSPCB45
            .TBOF.DropDownItems.Add(TBOFPADSPCB45)
            'Perform the Output
            AddHandler TBOFPADSPCB45.Click, AddressOf DoDoOFPADSPCB45

            ' This is the first of four PCAD output variants, ALT, ASCII, NLT and WRL. Each has
            ' its own handler.
            .DoOutputFormat.DropDownItems.Add(DoOFPCADALT)
            'Perform the Output
            AddHandler DoOFPCADALT.Click, AddressOf DoDoOFPCADALT
            .TBOF.DropDownItems.Add(TBOFPCADALT)
            'Perform the Output
            AddHandler TBOFPCADALT.Click, AddressOf DoDoOFPCADALT

            .DoOutputFormat.DropDownItems.Add(DoOFPCADASCII)
            'Perform the Output
            AddHandler DoOFPCADASCII.Click, AddressOf DoDoOFPCADASCII
            .TBOF.DropDownItems.Add(TBOFPCADASCII)
            'Perform the Output
            AddHandler TBOFPCADASCII.Click, AddressOf DoDoOFPCADASCII

            .DoOutputFormat.DropDownItems.Add(DoOFPCADNLT)
            'Perform the Output
            AddHandler DoOFPCADNLT.Click, AddressOf DoDoOFPCADNLT
            .TBOF.DropDownItems.Add(TBOFPCADNLT)
            'Perform the Output
            AddHandler TBOFPCADNLT.Click, AddressOf DoDoOFPCADNLT

            .DoOutputFormat.DropDownItems.Add(DoOFPCADWRL)
            'Perform the Output
            AddHandler DoOFPCADWRL.Click, AddressOf DoDoOFPCADWRL
            .TBOF.DropDownItems.Add(TBOFPCADWRL)
            'Perform the Output
            AddHandler TBOFPCADWRL.Click, AddressOf DoDoOFPCADWRL

            .DoOutputFormat.DropDownItems.Add(DoOFPCB123)
            'Perform the Output
            AddHandler DoOFPCB123.Click, AddressOf DoDoOFPCB123
            .TBOF.DropDownItems.Add(TBOFPCB123)
            'Perform the Output
            AddHandler TBOFPCB123.Click, AddressOf DoDoOFPCB123

            .DoOutputFormat.DropDownItems.Add(DoOFPCBArtist)
            'Perform the Output
            AddHandler DoOFPCBArtist.Click, AddressOf DoDoOFPCBArtist
            .TBOF.DropDownItems.Add(TBOFPCBArtist)
            'Perform the Output
            AddHandler TBOFPCBArtist.Click, AddressOf DoDoOFPCBArtist

            .DoOutputFormat.DropDownItems.Add(DoOFPCBElegance)
            'Perform the Output
            AddHandler DoOFPCBElegance.Click, AddressOf DoDoOFPCBElegance
            .TBOF.DropDownItems.Add(TBOFPCBElegance)
            'Perform the Output
            AddHandler TBOFPCBElegance.Click, AddressOf DoDoOFPCBElegance

            .DoOutputFormat.DropDownItems.Add(DoOFPCBInvestigatorCSV)
            'Perform the Output
            AddHandler DoOFPCBInvestigatorCSV.Click, AddressOf DoDoOFPCBInvestigatorCSV
            .TBOF.DropDownItems.Add(TBOFPCBInvestigatorCSV)
            'Perform the Output
            AddHandler TBOFPCBInvestigatorCSV.Click, AddressOf DoDoOFPCBInvestigatorCSV

            .DoOutputFormat.DropDownItems.Add(DoOFPCBInvestigatorIPC)
            'Perform the Output
            AddHandler DoOFPCBInvestigatorIPC.Click, AddressOf DoDoOFPCBInvestigatorIPC
            .TBOF.DropDownItems.Add(TBOFPCBInvestigatorIPC)
            'Perform the Output
            AddHandler TBOFPCBInvestigatorIPC.Click, AddressOf DoDoOFPCBInvestigatorIPC

            .DoOutputFormat.DropDownItems.Add(DoOFProCADGeneric)
            'Perform the Output
            AddHandler DoOFProCADGeneric.Click, AddressOf DoDoOFProCADGeneric
            .TBOF.DropDownItems.Add(TBOFProCADGeneric)
            'Perform the Output
            AddHandler TBOFProCADGeneric.Click, AddressOf DoDoOFProCADGeneric

            .DoOutputFormat.DropDownItems.Add(DoOFProCADRatsnest)
            'Perform the Output
            AddHandler DoOFProCADRatsnest.Click, AddressOf DoDoOFProCADRatsnest
            .TBOF.DropDownItems.Add(TBOFProCADRatsnest)
            'Perform the Output
            AddHandler TBOFProCADRatsnest.Click, AddressOf DoDoOFProCADRatsnest

            .DoOutputFormat.DropDownItems.Add(DoOFProCADWirelist)
            'Perform the Output
            AddHandler DoOFProCADWirelist.Click, AddressOf DoDoOFProCADWirelist
            .TBOF.DropDownItems.Add(TBOFProCADWirelist)
            'Perform the Output
            AddHandler TBOFProCADWirelist.Click, AddressOf DoDoOFProCADWirelist

            .DoOutputFormat.DropDownItems.Add(DoOFProfiCAD)
            'Perform the Output
            AddHandler DoOFProfiCAD.Click, AddressOf DoDoOFProfiCAD
            .TBOF.DropDownItems.Add(TBOFProfiCAD)
            'Perform the Output
            AddHandler TBOFProfiCAD.Click, AddressOf DoDoOFProfiCAD

            ' DoOFProtelLong and DoOFProtelShort are two separate output entries. They have no
            ' shared handler.
            .DoOutputFormat.DropDownItems.Add(DoOFProtelLong)
            'Perform the Output
            AddHandler DoOFProtelLong.Click, AddressOf DoDoOFProtelLong
            .TBOF.DropDownItems.Add(TBOFProtelLong)
            'Perform the Output
            AddHandler TBOFProtelLong.Click, AddressOf DoDoOFProtelLong

            .DoOutputFormat.DropDownItems.Add(DoOFProtelShort)
            'Perform the Output
            AddHandler DoOFProtelShort.Click, AddressOf DoDoOFProtelShort
            .TBOF.DropDownItems.Add(TBOFProtelShort)
            'Perform the Output
            AddHandler TBOFProtelShort.Click, AddressOf DoDoOFProtelShort

            .DoOutputFormat.DropDownItems.Add(DoOFPulsonix)
            'Perform the Output
            AddHandler DoOFPulsonix.Click, AddressOf DoDoOFPulsonix
            .TBOF.DropDownItems.Add(TBOFPulsonix)
            'Perform the Output
            AddHandler TBOFPulsonix.Click, AddressOf DoDoOFPulsonix

            .DoOutputFormat.DropDownItems.Add(DoOFRealPCB)
            'Perform the Output
            AddHandler DoOFRealPCB.Click, AddressOf DoDoOFRealPCB
            .TBOF.DropDownItems.Add(TBOFRealPCB)
            'Perform the Output
            AddHandler TBOFRealPCB.Click, AddressOf DoDoOFRealPCB

            .DoOutputFormat.DropDownItems.Add(DoOFRedacHEA)
            'Perform the Output
            AddHandler DoOFRedacHEA.Click, AddressOf DoDoOFRedacHEA
            .TBOF.DropDownItems.Add(TBOFRedacHEA)
            'Perform the Output
            AddHandler TBOFRedacHEA.Click, AddressOf DoDoOFRedacHEA

            .DoOutputFormat.DropDownItems.Add(DoOFRedacRecal)
            'Perform the Output
            AddHandler DoOFRedacRecal.Click, AddressOf DoDoOFRedacRecal
            .TBOF.DropDownItems.Add(TBOFRedacRecal)
            'Perform the Output
            AddHandler TBOFRedacRecal.Click, AddressOf DoDoOFRedacRecal

            .DoOutputFormat.DropDownItems.Add(DoOFScicardsSpaced)
            'Perform the Output
            AddHandler DoOFScicardsSpaced.Click, AddressOf DoDoOFScicardsSpaced
            .TBOF.DropDownItems.Add(TBOFScicardsSpaced)
            'Perform the Output
            AddHandler TBOFScicardsSpaced.Click, AddressOf DoDoOFScicardsSpaced

            .DoOutputFormat.DropDownItems.Add(DoOFScicardsStandard)
            'Perform the Output
            AddHandler DoOFScicardsStandard.Click, AddressOf DoDoOFScicardsStandard
            .TBOF.DropDownItems.Add(TBOFScicardsStandard)
            'Perform the Output
            AddHandler TBOFScicardsStandard.Click, AddressOf DoDoOFScicardsStandard

            .DoOutputFormat.DropDownItems.Add(DoOFScripting)
            'Perform the Output
            AddHandler DoOFScripting.Click, AddressOf DoDoOFScripting
            .TBOF.DropDownItems.Add(TBOFScripting)
            'Perform the Output
            AddHandler TBOFScripting.Click, AddressOf DoDoOFScripting

            ' This is the first of three Tango output variants, Comma, Hyphen and Period, each
            ' with its own handler.
            .DoOutputFormat.DropDownItems.Add(DoOFTangoComma)
            'Perform the Output
            AddHandler DoOFTangoComma.Click, AddressOf DoDoOFTangoComma
            .TBOF.DropDownItems.Add(TBOFTangoComma)
            'Perform the Output
            AddHandler TBOFTangoComma.Click, AddressOf DoDoOFTangoComma

            .DoOutputFormat.DropDownItems.Add(DoOFTangoHyphen)
            'Perform the Output
            AddHandler DoOFTangoHyphen.Click, AddressOf DoDoOFTangoHyphen
            .TBOF.DropDownItems.Add(TBOFTangoHyphen)
            'Perform the Output
            AddHandler TBOFTangoHyphen.Click, AddressOf DoDoOFTangoHyphen

            .DoOutputFormat.DropDownItems.Add(DoOFTangoPeriod)
            'Perform the Output
            AddHandler DoOFTangoPeriod.Click, AddressOf DoDoOFTangoPeriod
            .TBOF.DropDownItems.Add(TBOFTangoPeriod)
            'Perform the Output
            AddHandler TBOFTangoPeriod.Click, AddressOf DoDoOFTangoPeriod

            .DoOutputFormat.DropDownItems.Add(DoOFTarget)
            'Perform the Output
            AddHandler DoOFTarget.Click, AddressOf DoDoOFTarget
            .TBOF.DropDownItems.Add(TBOFTarget)
            'Perform the Output
            AddHandler TBOFTarget.Click, AddressOf DoDoOFTarget

            .DoOutputFormat.DropDownItems.Add(DoOFTelesis)
            'Perform the Output
            AddHandler DoOFTelesis.Click, AddressOf DoDoOFTelesis
            .TBOF.DropDownItems.Add(TBOFTelesis)
            'Perform the Output
            AddHandler TBOFTelesis.Click, AddressOf DoDoOFTelesis

            .DoOutputFormat.DropDownItems.Add(DoOFTinyCAD)
            'Perform the Output
            AddHandler DoOFTinyCAD.Click, AddressOf DoDoOFTinyCAD
            .TBOF.DropDownItems.Add(TBOFTinyCAD)
            'Perform the Output
            AddHandler TBOFTinyCAD.Click, AddressOf DoDoOFTinyCAD

            .DoOutputFormat.DropDownItems.Add(DoOFTinyCADxml)
            'Perform the Output
            AddHandler DoOFTinyCADxml.Click, AddressOf DoDoOFTinyCADxml
            .TBOF.DropDownItems.Add(TBOFTinyCADxml)
            'Perform the Output
            AddHandler TBOFTinyCADxml.Click, AddressOf DoDoOFTinyCADxml

            ' This is the first of three Ultiboard output variants, numbered 5, 10 and 14. Each
            ' has its own handler.
            .DoOutputFormat.DropDownItems.Add(DoOFUltiboard5)
            'Perform the Output
            AddHandler DoOFUltiboard5.Click, AddressOf DoDoOFUltiboard5
            .TBOF.DropDownItems.Add(TBOFUltiboard5)
            'Perform the Output
            AddHandler TBOFUltiboard5.Click, AddressOf DoDoOFUltiboard5

            .DoOutputFormat.DropDownItems.Add(DoOFUltiboard10)
            'Perform the Output
            AddHandler DoOFUltiboard10.Click, AddressOf DoDoOFUltiboard10
            .TBOF.DropDownItems.Add(TBOFUltiboard10)
            'Perform the Output
            AddHandler TBOFUltiboard10.Click, AddressOf DoDoOFUltiboard10

            .DoOutputFormat.DropDownItems.Add(DoOFUltiboard14)
            'Perform the Output
            AddHandler DoOFUltiboard14.Click, AddressOf DoDoOFUltiboard14
            .TBOF.DropDownItems.Add(TBOFUltiboard14)
            'Perform the Output
            AddHandler TBOFUltiboard14.Click, AddressOf DoDoOFUltiboard14

            .DoOutputFormat.DropDownItems.Add(DoOFUltimate)
            'Perform the Output
            AddHandler DoOFUltimate.Click, AddressOf DoDoOFUltimate
            .TBOF.DropDownItems.Add(TBOFUltimate)
            'Perform the Output
            AddHandler TBOFUltimate.Click, AddressOf DoDoOFUltimate

            ' The Unknown output entry is wired like any named format and sits among the U names.
            ' Its position in both drop-downs follows from this block's place in the sequence.
            .DoOutputFormat.DropDownItems.Add(DoOFUnknown)
            'Perform the Output
            AddHandler DoOFUnknown.Click, AddressOf DoDoOFUnknown
            .TBOF.DropDownItems.Add(TBOFUnknown)
            'Perform the Output
            AddHandler TBOFUnknown.Click, AddressOf DoDoOFUnknown

            .DoOutputFormat.DropDownItems.Add(DoOFVectron)
            'Perform the Output
            AddHandler DoOFVectron.Click, AddressOf DoDoOFVectron
            .TBOF.DropDownItems.Add(TBOFVectron)
            'Perform the Output
            AddHandler TBOFVectron.Click, AddressOf DoDoOFVectron

            .DoOutputFormat.DropDownItems.Add(DoOFVeeCADCompPins)
            'Perform the Output
            AddHandler DoOFVeeCADCompPins.Click, AddressOf DoDoOFVeeCADCompPins
            .TBOF.DropDownItems.Add(TBOFVeeCADCompPins)
            'Perform the Output
            AddHandler TBOFVeeCADCompPins.Click, AddressOf DoDoOFVeeCADCompPins

            .DoOutputFormat.DropDownItems.Add(DoOFVeeCADNodes)
            'Perform the Output
            AddHandler DoOFVeeCADNodes.Click, AddressOf DoDoOFVeeCADNodes
            .TBOF.DropDownItems.Add(TBOFVeeCADNodes)
            'Perform the Output
            AddHandler TBOFVeeCADNodes.Click, AddressOf DoDoOFVeeCADNodes

            .DoOutputFormat.DropDownItems.Add(DoOFVisula)
            'Perform the Output
            AddHandler DoOFVisula.Click, AddressOf DoDoOFVisula
            .TBOF.DropDownItems.Add(TBOFVisula)
            'Perform the Output
            AddHandler TBOFVisula.Click, AddressOf DoDoOFVisula

            .DoOutputFormat.DropDownItems.Add(DoOFVutraxPinList)
            'Perform the Output
            AddHandler DoOFVutraxPinList.Click, AddressOf DoDoOFVutraxPinList
            .TBOF.DropDownItems.Add(TBOFVutraxPinList)
            'Perform the Output
            AddHandler TBOFVutraxPinList.Click, AddressOf DoDoOFVutraxPinList

            .DoOutputFormat.DropDownItems.Add(DoOFVutraxRatsNest)
            'Perform the Output
            AddHandler DoOFVutraxRatsNest.Click, AddressOf DoDoOFVutraxRatsNest
            .TBOF.DropDownItems.Add(TBOFVutraxRatsNest)
            'Perform the Output
            AddHandler TBOFVutraxRatsNest.Click, AddressOf DoDoOFVutraxRatsNest

            .DoOutputFormat.DropDownItems.Add(DoOFWinQcad)
            'Perform the Output
            AddHandler DoOFWinQcad.Click, AddressOf DoDoOFWinQcad
            .TBOF.DropDownItems.Add(TBOFWinQcad)
            'Perform the Output
            AddHandler TBOFWinQcad.Click, AddressOf DoDoOFWinQcad

            .DoOutputFormat.DropDownItems.Add(DoOFWorkview)
            'Perform the Output
            AddHandler DoOFWorkview.Click, AddressOf DoDoOFWorkview
            .TBOF.DropDownItems.Add(TBOFWorkview)
            'Perform the Output
            AddHandler TBOFWorkview.Click, AddressOf DoDoOFWorkview

            .DoOutputFormat.DropDownItems.Add(DoOFXLDesigner)
            'Perform the Output
            AddHandler DoOFXLDesigner.Click, AddressOf DoDoOFXLDesigner
            .TBOF.DropDownItems.Add(TBOFXLDesigner)
            'Perform the Output
            AddHandler TBOFXLDesigner.Click, AddressOf DoDoOFXLDesigner

            .DoOutputFormat.DropDownItems.Add(DoOFXpedition)
            'Perform the Output
            AddHandler DoOFXpedition.Click, AddressOf DoDoOFXpedition
            .TBOF.DropDownItems.Add(TBOFXpedition)
            'Perform the Output
            AddHandler TBOFXpedition.Click, AddressOf DoDoOFXpedition

            .DoOutputFormat.DropDownItems.Add(DoOFZenitPCB)
            'Perform the Output
            AddHandler DoOFZenitPCB.Click, AddressOf DoDoOFZenitPCB
            ' This is the last output pair, so ZenitPCB appears last in both output drop-downs. A
            ' new format added before End With appears after it.
            .TBOF.DropDownItems.Add(TBOFZenitPCB)
            'Perform the Output
            AddHandler TBOFZenitPCB.Click, AddressOf DoDoOFZenitPCB


        End With

    End Sub

End Module

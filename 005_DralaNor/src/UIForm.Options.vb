Option Strict Off
Option Explicit On

' The option buttons, the material and weight lists and the thread-transfer boxes of the fastener
' form: each keeps its choice in the Current*Data of its fastener, which UIHelper.ClickOK builds.
Partial Friend Class UIForm

#Region "Option buttons"

    ' Bolt body
    Private Sub optBBodyReduced_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optBBodyReduced.CheckedChanged
        ' CheckedChanged is raised for the button that becomes checked and for the one that loses
        ' the check. It is also raised when code sets Checked. This guard lets only the newly
        ' checked button act, so one change of body type calls UIHelper.SetBoltBodyType once, with
        ' the new type. Body choices go through that helper, while the head choices below are
        ' written straight into CurrentBoltData.
        If optBBodyReduced.Checked Then UIHelper.SetBoltBodyType(Fastener.BoltBodyTypes.Reduced)
    End Sub
    Private Sub optBBodyShoulder_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optBBodyShoulder.CheckedChanged
        ' Shoulder and Reduced reach the same helper as Standard. The screw body group has a
        ' matching helper, SetScrewBodyType, with one more choice.
        If optBBodyShoulder.Checked Then UIHelper.SetBoltBodyType(Fastener.BoltBodyTypes.Shoulder)
    End Sub
    Private Sub optBBodyStandard_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optBBodyStandard.CheckedChanged
        ' If no body button is checked, no call is made, and the body type the fastener data
        ' already holds stays as it is.
        If optBBodyStandard.Checked Then UIHelper.SetBoltBodyType(Fastener.BoltBodyTypes.Standard)
    End Sub

    ' Bolt head
    Private Sub optBHeadCounterSunk_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optBHeadCounterSunk.CheckedChanged
        ' Head choices are stored directly in CurrentBoltData.lngHeadType, with no helper in
        ' between. Fastener.HeadTypes is shared with the screw head group, so Countersunk, Hex and
        ' Round can be stored in either record, but the two records stay separate.
        If optBHeadCounterSunk.Checked Then CurrentBoltData.lngHeadType = Fastener.HeadTypes.Countersunk
    End Sub
    Private Sub optBHeadHex_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optBHeadHex.CheckedChanged
        ' Setting Checked from code, for example to show saved data, also runs this line and
        ' writes back the same value.
        If optBHeadHex.Checked Then CurrentBoltData.lngHeadType = Fastener.HeadTypes.Hex
    End Sub
    Private Sub optBHeadHexStruct_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optBHeadHexStruct.CheckedChanged
        ' HexStruct is its own member of HeadTypes, apart from Hex. Each button maps to exactly
        ' one member.
        If optBHeadHexStruct.Checked Then CurrentBoltData.lngHeadType = Fastener.HeadTypes.HexStruct
    End Sub
    Private Sub optBHeadRound_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optBHeadRound.CheckedChanged
        If optBHeadRound.Checked Then CurrentBoltData.lngHeadType = Fastener.HeadTypes.Round
    End Sub
    Private Sub optBHeadRoundFin_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optBHeadRoundFin.CheckedChanged
        ' RoundFin and RoundSquare are chosen only in this bolt group. No screw head button writes
        ' them.
        If optBHeadRoundFin.Checked Then CurrentBoltData.lngHeadType = Fastener.HeadTypes.RoundFin
    End Sub
    Private Sub optBHeadRoundSquare_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optBHeadRoundSquare.CheckedChanged
        If optBHeadRoundSquare.Checked Then CurrentBoltData.lngHeadType = Fastener.HeadTypes.RoundSquare
    End Sub
    Private Sub optBHeadSquare_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optBHeadSquare.CheckedChanged
        If optBHeadSquare.Checked Then CurrentBoltData.lngHeadType = Fastener.HeadTypes.Square
    End Sub
    Private Sub optBHeadTHead_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optBHeadTHead.CheckedChanged
        ' THead is the last bolt head choice. A new head button needs its own handler with the
        ' same Checked guard.
        If optBHeadTHead.Checked Then CurrentBoltData.lngHeadType = Fastener.HeadTypes.THead
    End Sub

    ' Bolt weight
    Private Sub optBParamHeavy_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optBParamHeavy.CheckedChanged
        ' The bolt weight is stored as a Boolean, not an enum, so heavy means blnStandard = False.
        ' cboBParamWeight writes the same field, so whichever of these controls changed last
        ' decides the value.
        If optBParamHeavy.Checked Then CurrentBoltData.blnStandard = False
    End Sub
    Private Sub optBParamStandard_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optBParamStandard.CheckedChanged
        ' Standard is the True case. There is no third value, so any further weight choice would
        ' need a different field.
        If optBParamStandard.Checked Then CurrentBoltData.blnStandard = True
    End Sub

    ' Nut size
    Private Sub optNSizeHeavy_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optNSizeHeavy.CheckedChanged
        ' Nut size goes to lngNutSize and nut type to lngNutType, so size and type are chosen
        ' independently and neither resets the other.
        If optNSizeHeavy.Checked Then CurrentNutData.lngNutSize = Fastener.NutSizes.Heavy
    End Sub
    Private Sub optNSizeJam_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optNSizeJam.CheckedChanged
        ' The Jam size is stored the same way. Only the checked button in the size group writes.
        If optNSizeJam.Checked Then CurrentNutData.lngNutSize = Fastener.NutSizes.Jam
    End Sub
    Private Sub optNSizeStandard_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optNSizeStandard.CheckedChanged
        If optNSizeStandard.Checked Then CurrentNutData.lngNutSize = Fastener.NutSizes.Standard
    End Sub

    ' Nut type
    Private Sub optNTypesCastle_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optNTypesCastle.CheckedChanged
        ' The Castle button stores the SlottedCastle member. Button names and enum names do not
        ' always match, so check the enum member when adding or moving a button.
        If optNTypesCastle.Checked Then CurrentNutData.lngNutType = Fastener.NutTypes.SlottedCastle
    End Sub
    Private Sub optNTypesDome_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optNTypesDome.CheckedChanged
        If optNTypesDome.Checked Then CurrentNutData.lngNutType = Fastener.NutTypes.Dome
    End Sub
    Private Sub optNTypesInsertLocking_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optNTypesInsertLocking.CheckedChanged
        ' InsertLocking and SelfLocking are separate members, each set only by its own button.
        If optNTypesInsertLocking.Checked Then CurrentNutData.lngNutType = Fastener.NutTypes.InsertLocking
    End Sub
    Private Sub optNTypesSelfLocking_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optNTypesSelfLocking.CheckedChanged
        If optNTypesSelfLocking.Checked Then CurrentNutData.lngNutType = Fastener.NutTypes.SelfLocking
    End Sub
    Private Sub optNTypesSquare_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optNTypesSquare.CheckedChanged
        If optNTypesSquare.Checked Then CurrentNutData.lngNutType = Fastener.NutTypes.Square
    End Sub
    Private Sub optNTypesStandard_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optNTypesStandard.CheckedChanged
        If optNTypesStandard.Checked Then CurrentNutData.lngNutType = Fastener.NutTypes.Standard
    End Sub
    Private Sub optNTypesWasherFace_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optNTypesWasherFace.CheckedChanged
        ' WasherFace is a nut type here. It does not touch CurrentWasherData.
        If optNTypesWasherFace.Checked Then CurrentNutData.lngNutType = Fastener.NutTypes.WasherFace
    End Sub
    Private Sub optNTypesWing_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optNTypesWing.CheckedChanged
        If optNTypesWing.Checked Then CurrentNutData.lngNutType = Fastener.NutTypes.Wing
    End Sub

    ' Pin type
    Private Sub optPTypesCotter_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optPTypesCotter.CheckedChanged
        ' Pin types are stored in CurrentPinData.lngPinType, the only pin field written in this
        ' file.
        If optPTypesCotter.Checked Then CurrentPinData.lngPinType = Fastener.PinTypes.Cotter
    End Sub
    Private Sub optPTypesGrooved_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optPTypesGrooved.CheckedChanged
        If optPTypesGrooved.Checked Then CurrentPinData.lngPinType = Fastener.PinTypes.Grooved
    End Sub
    Private Sub optPTypesParallel_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optPTypesParallel.CheckedChanged
        If optPTypesParallel.Checked Then CurrentPinData.lngPinType = Fastener.PinTypes.Parallel
    End Sub
    Private Sub optPTypesSpring_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optPTypesSpring.CheckedChanged
        ' The Spring button stores the SpringTension member.
        If optPTypesSpring.Checked Then CurrentPinData.lngPinType = Fastener.PinTypes.SpringTension
    End Sub
    Private Sub optPTypesTaper_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optPTypesTaper.CheckedChanged
        ' Taper is the last pin choice. Pin sizes come from the size fields, not from these
        ' buttons.
        If optPTypesTaper.Checked Then CurrentPinData.lngPinType = Fastener.PinTypes.Taper
    End Sub

    ' Ring type
    Private Sub optRTypesERing_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optRTypesERing.CheckedChanged
        ' Ring types are stored in CurrentRingData.lngRingType. ERing is its own member, apart
        ' from External.
        If optRTypesERing.Checked Then CurrentRingData.lngRingType = Fastener.RingTypes.ERing
    End Sub
    Private Sub optRTypesESL_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optRTypesESL.CheckedChanged
        ' The ESL button stores ExternalSelfLock.
        If optRTypesESL.Checked Then CurrentRingData.lngRingType = Fastener.RingTypes.ExternalSelfLock
    End Sub
    Private Sub optRTypesExternal_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optRTypesExternal.CheckedChanged
        If optRTypesExternal.Checked Then CurrentRingData.lngRingType = Fastener.RingTypes.External
    End Sub
    Private Sub optRTypesISL_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optRTypesISL.CheckedChanged
        ' The ISL button stores InternalSelfLock.
        If optRTypesISL.Checked Then CurrentRingData.lngRingType = Fastener.RingTypes.InternalSelfLock
    End Sub
    Private Sub optRTypesInternal_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optRTypesInternal.CheckedChanged
        If optRTypesInternal.Checked Then CurrentRingData.lngRingType = Fastener.RingTypes.Internal
    End Sub
    Private Sub optRTypesLugExternal_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optRTypesLugExternal.CheckedChanged
        ' LugExternal is separate from External, so the two lug and plain external choices never
        ' share a value.
        If optRTypesLugExternal.Checked Then CurrentRingData.lngRingType = Fastener.RingTypes.LugExternal
    End Sub

    ' Screw body
    Private Sub optSBodyNoBody_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optSBodyNoBody.CheckedChanged
        ' Screw bodies go through UIHelper.SetScrewBodyType, the screw counterpart of the bolt
        ' body helper. NoBody appears only in this screw group, not among the bolt bodies.
        If optSBodyNoBody.Checked Then UIHelper.SetScrewBodyType(Fastener.ScrewBodyTypes.NoBody)
    End Sub
    Private Sub optSBodyReduced_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optSBodyReduced.CheckedChanged
        If optSBodyReduced.Checked Then UIHelper.SetScrewBodyType(Fastener.ScrewBodyTypes.Reduced)
    End Sub
    Private Sub optSBodyShoulder_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optSBodyShoulder.CheckedChanged
        If optSBodyShoulder.Checked Then UIHelper.SetScrewBodyType(Fastener.ScrewBodyTypes.Shoulder)
    End Sub
    Private Sub optSBodyStandard_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optSBodyStandard.CheckedChanged
        ' Standard is routed through the same helper as the other screw bodies, so body handling
        ' stays in one place.
        If optSBodyStandard.Checked Then UIHelper.SetScrewBodyType(Fastener.ScrewBodyTypes.Standard)
    End Sub

    ' Screw recess
    Private Sub optSCrossHex_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optSCrossHex.CheckedChanged
        ' The recess type is kept in lngRecessType, apart from lngHeadType, so a recess that has
        ' been chosen is kept when the head changes.
        If optSCrossHex.Checked Then CurrentScrewData.lngRecessType = Fastener.CrossRecesses.Hex
    End Sub
    Private Sub optSCrossSlot_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optSCrossSlot.CheckedChanged
        If optSCrossSlot.Checked Then CurrentScrewData.lngRecessType = Fastener.CrossRecesses.Slot
    End Sub
    Private Sub optSCrossType1_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optSCrossType1.CheckedChanged
        ' Type1, Type1A, Type2 and Type3 are four distinct members, each written by its own
        ' button.
        If optSCrossType1.Checked Then CurrentScrewData.lngRecessType = Fastener.CrossRecesses.Type1
    End Sub
    Private Sub optSCrossType1A_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optSCrossType1A.CheckedChanged
        If optSCrossType1A.Checked Then CurrentScrewData.lngRecessType = Fastener.CrossRecesses.Type1A
    End Sub
    Private Sub optSCrossType2_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optSCrossType2.CheckedChanged
        If optSCrossType2.Checked Then CurrentScrewData.lngRecessType = Fastener.CrossRecesses.Type2
    End Sub
    Private Sub optSCrossType3_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optSCrossType3.CheckedChanged
        If optSCrossType3.Checked Then CurrentScrewData.lngRecessType = Fastener.CrossRecesses.Type3
    End Sub

    ' Screw head
    Private Sub optSHeadCheese_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optSHeadCheese.CheckedChanged
        ' Screw heads are written to CurrentScrewData.lngHeadType, using the same HeadTypes enum
        ' as the bolt heads.
        If optSHeadCheese.Checked Then CurrentScrewData.lngHeadType = Fastener.HeadTypes.Cheese
    End Sub
    Private Sub optSHeadCountersunk_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optSHeadCountersunk.CheckedChanged
        If optSHeadCountersunk.Checked Then CurrentScrewData.lngHeadType = Fastener.HeadTypes.Countersunk
    End Sub
    Private Sub optSHeadFillister_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optSHeadFillister.CheckedChanged
        If optSHeadFillister.Checked Then CurrentScrewData.lngHeadType = Fastener.HeadTypes.Fillister
    End Sub
    Private Sub optSHeadFlange_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optSHeadFlange.CheckedChanged
        ' The Flange button stores HexFlange.
        If optSHeadFlange.Checked Then CurrentScrewData.lngHeadType = Fastener.HeadTypes.HexFlange
    End Sub
    Private Sub optSHeadHex_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optSHeadHex.CheckedChanged
        If optSHeadHex.Checked Then CurrentScrewData.lngHeadType = Fastener.HeadTypes.Hex
    End Sub
    Private Sub optSHeadNone_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optSHeadNone.CheckedChanged
        ' None is a member of HeadTypes that is written like any other. It does not clear or reset
        ' the field.
        If optSHeadNone.Checked Then CurrentScrewData.lngHeadType = Fastener.HeadTypes.None
    End Sub
    Private Sub optSHeadOval_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optSHeadOval.CheckedChanged
        If optSHeadOval.Checked Then CurrentScrewData.lngHeadType = Fastener.HeadTypes.Oval
    End Sub
    Private Sub optSHeadPan_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optSHeadPan.CheckedChanged
        If optSHeadPan.Checked Then CurrentScrewData.lngHeadType = Fastener.HeadTypes.Pan
    End Sub
    Private Sub optSHeadRound_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optSHeadRound.CheckedChanged
        If optSHeadRound.Checked Then CurrentScrewData.lngHeadType = Fastener.HeadTypes.Round
    End Sub
    Private Sub optSHeadSocket_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optSHeadSocket.CheckedChanged
        If optSHeadSocket.Checked Then CurrentScrewData.lngHeadType = Fastener.HeadTypes.Socket
    End Sub
    Private Sub optSHeadThumb_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optSHeadThumb.CheckedChanged
        If optSHeadThumb.Checked Then CurrentScrewData.lngHeadType = Fastener.HeadTypes.Thumb
    End Sub
    Private Sub optSHeadWasher_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optSHeadWasher.CheckedChanged
        ' The Washer head button stores HexWasher. It changes the screw record, not
        ' CurrentWasherData.
        If optSHeadWasher.Checked Then CurrentScrewData.lngHeadType = Fastener.HeadTypes.HexWasher
    End Sub
    Private Sub optSHeadWing_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optSHeadWing.CheckedChanged
        If optSHeadWing.Checked Then CurrentScrewData.lngHeadType = Fastener.HeadTypes.Wing
    End Sub

    ' Washer size
    Private Sub optWSizeNarrow_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optWSizeNarrow.CheckedChanged
        ' Washer size goes to lngWasherSize and washer type to lngWasherType, so the two groups
        ' are independent.
        If optWSizeNarrow.Checked Then CurrentWasherData.lngWasherSize = Fastener.WasherSizes.Narrow
    End Sub
    Private Sub optWSizeRegular_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optWSizeRegular.CheckedChanged
        If optWSizeRegular.Checked Then CurrentWasherData.lngWasherSize = Fastener.WasherSizes.Regular
    End Sub
    Private Sub optWSizeWide_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optWSizeWide.CheckedChanged
        If optWSizeWide.Checked Then CurrentWasherData.lngWasherSize = Fastener.WasherSizes.Wide
    End Sub

    ' Washer type
    Private Sub optWTypesChamfered_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optWTypesChamfered.CheckedChanged
        If optWTypesChamfered.Checked Then CurrentWasherData.lngWasherType = Fastener.WasherTypes.Chamfered
    End Sub
    Private Sub optWTypesCrinkle_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optWTypesCrinkle.CheckedChanged
        If optWTypesCrinkle.Checked Then CurrentWasherData.lngWasherType = Fastener.WasherTypes.Crinkle
    End Sub
    Private Sub optWTypesDoubleCoil_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optWTypesDoubleCoil.CheckedChanged
        If optWTypesDoubleCoil.Checked Then CurrentWasherData.lngWasherType = Fastener.WasherTypes.DoubleCoil
    End Sub
    Private Sub optWTypesETeeth_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optWTypesETeeth.CheckedChanged
        ' The ETeeth button stores ExternalTeeth.
        If optWTypesETeeth.Checked Then CurrentWasherData.lngWasherType = Fastener.WasherTypes.ExternalTeeth
    End Sub
    Private Sub optWTypesITeeth_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optWTypesITeeth.CheckedChanged
        ' The ITeeth button stores InternalTeeth.
        If optWTypesITeeth.Checked Then CurrentWasherData.lngWasherType = Fastener.WasherTypes.InternalTeeth
    End Sub
    Private Sub optWTypesPlain_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optWTypesPlain.CheckedChanged
        If optWTypesPlain.Checked Then CurrentWasherData.lngWasherType = Fastener.WasherTypes.Plain
    End Sub
    Private Sub optWTypesRoundTaper_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optWTypesRoundTaper.CheckedChanged
        If optWTypesRoundTaper.Checked Then CurrentWasherData.lngWasherType = Fastener.WasherTypes.RoundTaper
    End Sub
    Private Sub optWTypesSingleCoil_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optWTypesSingleCoil.CheckedChanged
        If optWTypesSingleCoil.Checked Then CurrentWasherData.lngWasherType = Fastener.WasherTypes.SingleCoil
    End Sub
    Private Sub optWTypesSquare_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optWTypesSquare.CheckedChanged
        ' Square is also a member name in NutTypes, but this line writes the WasherTypes member to
        ' the washer record.
        If optWTypesSquare.Checked Then CurrentWasherData.lngWasherType = Fastener.WasherTypes.Square
    End Sub

    ' Units: SetUnits checks these itself (bSettingUnits); a click by the user sets the units.
    Private Sub optEnglish_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optEnglish.CheckedChanged
        ' When the user switches from metric to English, both buttons raise the event, but only
        ' the one now checked passes the Checked test, so SetUnits runs once. VB's And evaluates
        ' both operands here, and both are plain reads.
        If optEnglish.Checked And Not UIHelper.bSettingUnits Then UIHelper.SetUnits(EnumUnitSystems.UNIT_ENGLISH, False)
    End Sub
    Private Sub optMetric_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optMetric.CheckedChanged
        ' Metric passes UNIT_METRIC with the same False second argument as the English case. The
        ' two handlers differ only in the unit system they pass.
        If optMetric.Checked And Not UIHelper.bSettingUnits Then UIHelper.SetUnits(EnumUnitSystems.UNIT_METRIC, False)
    End Sub
#End Region

    ' The material goes to the fastener of the tab shown.
    Private Sub cboMaterial_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboMaterial.SelectedIndexChanged
        ' The shown tab's index is passed as both arguments of SetFormData. This handler has no
        ' initialization guard, so filling or selecting the list from code also runs SetFormData
        ' for whatever tab is shown at that moment.
        UIHelper.SetFormData(ctlTabs.SelectedIndex, ctlTabs.SelectedIndex)
    End Sub

    ' The bolt's weight list: the first entry standard, the next heavy (as optBParamStandard/Heavy).
    Private Sub cboBParamWeight_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboBParamWeight.SelectedIndexChanged
        ' SelectedIndex -1 (nothing selected) or 0 gives True, and 1 gives False. Any index of 2
        ' or more would also give False. For example, picking the second entry sets blnStandard to
        ' False, as optBParamHeavy does.
        CurrentBoltData.blnStandard = (cboBParamWeight.SelectedIndex <= 0)
    End Sub

    ' Transfer the cosmetic threads to the drawing (Fastener.TransferToDrawingFlags).
    Private Sub chkBTransferThread_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkBTransferThread.CheckStateChanged
        ' The handler listens to CheckStateChanged but reads Checked, which is True for both the
        ' Checked and the Indeterminate state, so an indeterminate box turns thread transfer on.
        ' Only the cosmetic-thread bit changes, and the other bits of lDwgTransferFlags are kept.
        CurrentBoltData.lDwgTransferFlags = SetTransferThread(CurrentBoltData.lDwgTransferFlags, chkBTransferThread.Checked)
    End Sub
    Private Sub chkSTransferThread_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkSTransferThread.CheckStateChanged
        ' Each fastener has its own lDwgTransferFlags, so the bolt, screw and nut boxes never
        ' change each other's record.
        CurrentScrewData.lDwgTransferFlags = SetTransferThread(CurrentScrewData.lDwgTransferFlags, chkSTransferThread.Checked)
    End Sub
    Private Sub chkNTransferThread_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkNTransferThread.CheckStateChanged
        ' The nut box follows the same rule. The result replaces the stored flags only after the
        ' helper returns.
        CurrentNutData.lDwgTransferFlags = SetTransferThread(CurrentNutData.lDwgTransferFlags, chkNTransferThread.Checked)
    End Sub
    ''' <summary>
    ''' This helper is shared by the three thread-transfer handlers. It takes the current flags and
    ''' returns the new value, and the caller stores the result. It reads no form state, so it
    ''' depends only on its two arguments.
    ''' </summary>
    Private Function SetTransferThread(ByVal lFlags As Integer, ByVal bChecked As Boolean) As Integer
        ' Or sets the bit without touching the others, and setting it again changes nothing. For
        ' example, with flags 5 and a flag bit of 2, the result is 7, and running it again still
        ' gives 7.
        If bChecked Then Return lFlags Or Fastener.TransferToDrawingFlags.TransferCosmeticThreads
        ' And Not clears only that bit. With the same example values, 7 gives 5, and 5 stays 5, so
        ' clearing a flag that is already off does no harm.
        Return lFlags And Not Fastener.TransferToDrawingFlags.TransferCosmeticThreads
    End Function

End Class

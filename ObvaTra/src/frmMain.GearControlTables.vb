Imports GpFirmwareInfo
Imports HmHidV4

Partial Public Class frmMain
	Inherits System.Windows.Forms.Form

#Region "Upgradable firmware"

	' Prepare array of structures containing references to controls that show AFR to ratio correspondence


	' Prepare array of structures containing references to controls that show operating conditions for shift,
	' one for each gear used by GPQS (total seven gears)


	' Prepare array of structures containing references to controls that show operating conditions for blip,
	' one for each gear used by GPQS (total seven gears)


	' Prepare array of structures containing references to controls that specify HMSS kill time conditions


	' Prepare array of structures containing references to controls that specify operating conditions for shift,
	' one for each gear used by GPQS (total seven gears)
	Private Sub PrepareForControlVisibilityBasedOnGearCount()

		' This method only records references to controls already on the form and changes no
		' visibility itself. It must run after the control fields below have been assigned. Each
		' slot keeps whatever reference a field holds at the moment of the call, so an earlier
		' call would leave Nothing in every slot. ReDim without Preserve drops any earlier
		' contents, so calling it again rebuilds all four tables from scratch. ReDim takes the
		' upper bound, not the length: (6) gives seven slots, 0 to 6.
		ReDim iaRatioDisplayControls(6)
		' In this table slot 0 is first gear and slot 6 is seventh gear, one below the gear
		' number. The criteria tables below use slot n for gear n and slot 0 for the unknown-gear
		' row, so one loop index does not address the same gear in both kinds of table.
		iaRatioDisplayControls(0).irefGearLabel = lbl1stGearRatio
		iaRatioDisplayControls(1).irefGearLabel = lbl2ndGearRatio
		iaRatioDisplayControls(2).irefGearLabel = lbl3rdGearRatio
		iaRatioDisplayControls(3).irefGearLabel = lbl4thGearRatio
		iaRatioDisplayControls(4).irefGearLabel = lbl5thGearRatio
		iaRatioDisplayControls(5).irefGearLabel = lbl6thGearRatio
		iaRatioDisplayControls(6).irefGearLabel = lbl7thGearRatio

		' All five fields of a slot name controls of the same gear, because showing or hiding a
		' gear acts on one slot at a time.
		iaRatioDisplayControls(0).irefRatioTextbox = txtGear1Ratio
		iaRatioDisplayControls(1).irefRatioTextbox = txtGear2Ratio
		iaRatioDisplayControls(2).irefRatioTextbox = txtGear3Ratio
		iaRatioDisplayControls(3).irefRatioTextbox = txtGear4Ratio
		iaRatioDisplayControls(4).irefRatioTextbox = txtGear5Ratio
		iaRatioDisplayControls(5).irefRatioTextbox = txtGear6Ratio
		iaRatioDisplayControls(6).irefRatioTextbox = txtGear7Ratio

		iaRatioDisplayControls(0).irefSampleCountTextbox = txtGear1SampleCount
		iaRatioDisplayControls(1).irefSampleCountTextbox = txtGear2SampleCount
		iaRatioDisplayControls(2).irefSampleCountTextbox = txtGear3SampleCount
		iaRatioDisplayControls(3).irefSampleCountTextbox = txtGear4SampleCount
		iaRatioDisplayControls(4).irefSampleCountTextbox = txtGear5SampleCount
		iaRatioDisplayControls(5).irefSampleCountTextbox = txtGear6SampleCount
		iaRatioDisplayControls(6).irefSampleCountTextbox = txtGear7SampleCount

		iaRatioDisplayControls(0).irefSampleCountLabel = lblSampleCountGear1
		iaRatioDisplayControls(1).irefSampleCountLabel = lblSampleCountGear2
		iaRatioDisplayControls(2).irefSampleCountLabel = lblSampleCountGear3
		iaRatioDisplayControls(3).irefSampleCountLabel = lblSampleCountGear4
		iaRatioDisplayControls(4).irefSampleCountLabel = lblSampleCountGear5
		iaRatioDisplayControls(5).irefSampleCountLabel = lblSampleCountGear6
		iaRatioDisplayControls(6).irefSampleCountLabel = lblSampleCountGear7

		iaRatioDisplayControls(0).irefSampleColorIndicator = lblSampleColorIndicator1
		iaRatioDisplayControls(1).irefSampleColorIndicator = lblSampleColorIndicator2
		iaRatioDisplayControls(2).irefSampleColorIndicator = lblSampleColorIndicator3
		iaRatioDisplayControls(3).irefSampleColorIndicator = lblSampleColorIndicator4
		iaRatioDisplayControls(4).irefSampleColorIndicator = lblSampleColorIndicator5
		iaRatioDisplayControls(5).irefSampleColorIndicator = lblSampleColorIndicator6
		iaRatioDisplayControls(6).irefSampleColorIndicator = lblSampleColorIndicator7

		' Number of gears that GPQS supports is six but the array is sized so that there is always one
		' extra structure that points to a non-existing gear: this extra structure represents all
		' operating conditions that are always used in the control.
		ReDim iaShiftCriteriaControls(7)
		' Slot 0 holds the controls for an unknown gear. Slots 1 to 6 follow the gear the upshift
		' starts from, so slot 1 holds the 1-to-2 controls and slot 6 the 6-to-7 controls.
		iaShiftCriteriaControls(0).irefGearLabel = lblShiftCriterionFromUnknownGear
		iaShiftCriteriaControls(1).irefGearLabel = lblShiftCriterionGear1
		iaShiftCriteriaControls(2).irefGearLabel = lblShiftCriterionGear2
		iaShiftCriteriaControls(3).irefGearLabel = lblShiftCriterionGear3
		iaShiftCriteriaControls(4).irefGearLabel = lblShiftCriterionGear4
		iaShiftCriteriaControls(5).irefGearLabel = lblShiftCriterionGear5
		iaShiftCriteriaControls(6).irefGearLabel = lblShiftCriterionGear6
		' The form declares no upshift controls starting from seventh gear, so slot 7 reuses the
		' gear-6 controls of slot 6. Anything done to slot 7, such as hiding it, also acts on the
		' 6-to-7 row.
		iaShiftCriteriaControls(7).irefGearLabel = lblShiftCriterionGear6

		' The force and duration controls of a slot name the same gear pair: slot 3 gets
		' updShiftForce34 and updShiftTime34.
		iaShiftCriteriaControls(0).irefForceUpDown = updShiftForceFromUnknownGear
		iaShiftCriteriaControls(1).irefForceUpDown = updShiftForce12
		iaShiftCriteriaControls(2).irefForceUpDown = updShiftForce23
		iaShiftCriteriaControls(3).irefForceUpDown = updShiftForce34
		iaShiftCriteriaControls(4).irefForceUpDown = updShiftForce45
		iaShiftCriteriaControls(5).irefForceUpDown = updShiftForce56
		iaShiftCriteriaControls(6).irefForceUpDown = updShiftForce67
		iaShiftCriteriaControls(7).irefForceUpDown = updShiftForce67
		' Each unit label sits in the same slot as its value control so that the two are shown and
		' hidden together.
		iaShiftCriteriaControls(0).irefKgLabel = lblShiftCriterionKgFromUnknownGear
		iaShiftCriteriaControls(1).irefKgLabel = lblShiftCriterionKg1
		iaShiftCriteriaControls(2).irefKgLabel = lblShiftCriterionKg2
		iaShiftCriteriaControls(3).irefKgLabel = lblShiftCriterionKg3
		iaShiftCriteriaControls(4).irefKgLabel = lblShiftCriterionKg4
		iaShiftCriteriaControls(5).irefKgLabel = lblShiftCriterionKg5
		iaShiftCriteriaControls(6).irefKgLabel = lblShiftCriterionKg6
		iaShiftCriteriaControls(7).irefKgLabel = lblShiftCriterionKg6

		iaShiftCriteriaControls(0).irefDurationUpDown = updShiftTimeFromUnknownGear
		iaShiftCriteriaControls(1).irefDurationUpDown = updShiftTime12
		iaShiftCriteriaControls(2).irefDurationUpDown = updShiftTime23
		iaShiftCriteriaControls(3).irefDurationUpDown = updShiftTime34
		iaShiftCriteriaControls(4).irefDurationUpDown = updShiftTime45
		iaShiftCriteriaControls(5).irefDurationUpDown = updShiftTime56
		iaShiftCriteriaControls(6).irefDurationUpDown = updShiftTime67
		iaShiftCriteriaControls(7).irefDurationUpDown = updShiftTime67
		iaShiftCriteriaControls(0).irefMsLabel = lblShiftCriterionMsFromUnknownGear
		iaShiftCriteriaControls(1).irefMsLabel = lblShiftCriterionMs1
		iaShiftCriteriaControls(2).irefMsLabel = lblShiftCriterionMs2
		iaShiftCriteriaControls(3).irefMsLabel = lblShiftCriterionMs3
		iaShiftCriteriaControls(4).irefMsLabel = lblShiftCriterionMs4
		iaShiftCriteriaControls(5).irefMsLabel = lblShiftCriterionMs5
		iaShiftCriteriaControls(6).irefMsLabel = lblShiftCriterionMs6
		iaShiftCriteriaControls(7).irefMsLabel = lblShiftCriterionMs6

		' Number of gears that GPQS supports is six but the array is sized so that there is always one
		' extra structure that points to a non-existing gear: this extra structure represents all
		' operating conditions that are always used in the control.
		ReDim iaBlipCriteriaControls(7)
		' Blip slots follow the gear the downshift starts from: slot 3 holds the 3-to-2 controls
		' and slot 7 the 7-to-6 controls. No downshift starts from first gear, so slot 1 reuses
		' the from-second-gear controls of slot 2. Acting on slot 1 therefore also acts on the
		' 2-to-1 row.
		iaBlipCriteriaControls(0).irefGearLabel = lblBlipCriterionFromUnknownGear
		iaBlipCriteriaControls(1).irefGearLabel = lblBlipCriterionFromGear2
		iaBlipCriteriaControls(2).irefGearLabel = lblBlipCriterionFromGear2
		iaBlipCriteriaControls(3).irefGearLabel = lblBlipCriterionFromGear3
		iaBlipCriteriaControls(4).irefGearLabel = lblBlipCriterionFromGear4
		iaBlipCriteriaControls(5).irefGearLabel = lblBlipCriterionFromGear5
		iaBlipCriteriaControls(6).irefGearLabel = lblBlipCriterionFromGear6
		iaBlipCriteriaControls(7).irefGearLabel = lblBlipCriterionFromGear7

		' Blip controls are named by gear pair with the higher gear first: updBlipForce21 and
		' updBlipTime21 are the 2-to-1 downshift, held by both slot 1 and slot 2.
		iaBlipCriteriaControls(0).irefForceUpDown = updBlipForceFromUnknownGear
		iaBlipCriteriaControls(1).irefForceUpDown = updBlipForce21
		iaBlipCriteriaControls(2).irefForceUpDown = updBlipForce21
		iaBlipCriteriaControls(3).irefForceUpDown = updBlipForce32
		iaBlipCriteriaControls(4).irefForceUpDown = updBlipForce43
		iaBlipCriteriaControls(5).irefForceUpDown = updBlipForce54
		iaBlipCriteriaControls(6).irefForceUpDown = updBlipForce65
		iaBlipCriteriaControls(7).irefForceUpDown = updBlipForce76
		iaBlipCriteriaControls(0).irefKgLabel = lblBlipCriterionKgFromUnknownGear
		iaBlipCriteriaControls(1).irefKgLabel = lblBlipCriterionKgFromGear2
		iaBlipCriteriaControls(2).irefKgLabel = lblBlipCriterionKgFromGear2
		iaBlipCriteriaControls(3).irefKgLabel = lblBlipCriterionKgFromGear3
		iaBlipCriteriaControls(4).irefKgLabel = lblBlipCriterionKgFromGear4
		iaBlipCriteriaControls(5).irefKgLabel = lblBlipCriterionKgFromGear5
		iaBlipCriteriaControls(6).irefKgLabel = lblBlipCriterionKgFromGear6
		iaBlipCriteriaControls(7).irefKgLabel = lblBlipCriterionKgFromGear7

		iaBlipCriteriaControls(0).irefDurationUpDown = updBlipTimeFromUnknownGear
		iaBlipCriteriaControls(1).irefDurationUpDown = updBlipTime21
		iaBlipCriteriaControls(2).irefDurationUpDown = updBlipTime21
		iaBlipCriteriaControls(3).irefDurationUpDown = updBlipTime32
		iaBlipCriteriaControls(4).irefDurationUpDown = updBlipTime43
		iaBlipCriteriaControls(5).irefDurationUpDown = updBlipTime54
		iaBlipCriteriaControls(6).irefDurationUpDown = updBlipTime65
		iaBlipCriteriaControls(7).irefDurationUpDown = updBlipTime76
		iaBlipCriteriaControls(0).irefMsLabel = lblBlipCriterionMsFromUnknownGear
		iaBlipCriteriaControls(1).irefMsLabel = lblBlipCriterionMsFromGear2
		iaBlipCriteriaControls(2).irefMsLabel = lblBlipCriterionMsFromGear2
		iaBlipCriteriaControls(3).irefMsLabel = lblBlipCriterionMsFromGear3
		iaBlipCriteriaControls(4).irefMsLabel = lblBlipCriterionMsFromGear4
		iaBlipCriteriaControls(5).irefMsLabel = lblBlipCriterionMsFromGear5
		iaBlipCriteriaControls(6).irefMsLabel = lblBlipCriterionMsFromGear6
		iaBlipCriteriaControls(7).irefMsLabel = lblBlipCriterionMsFromGear7

		' Number of gears that GPQS supports is six but the array is sized so that there is always one
		' extra structure that points to a non-existing gear: this extra structure represents all
		' operating conditions that are always used in the control.
		ReDim iaHmssCriteriaControls(7)
		' Slot 0 holds the kill-time controls for an unknown gear. Slots 1 to 6 follow the gear
		' the upshift starts from, matching the shift table above.
		iaHmssCriteriaControls(0).irefGearLabel = lblHmssCriterionFromUnknownGear
		iaHmssCriteriaControls(1).irefGearLabel = lblHmssCriterionGear1
		iaHmssCriteriaControls(2).irefGearLabel = lblHmssCriterionGear2
		iaHmssCriteriaControls(3).irefGearLabel = lblHmssCriterionGear3
		iaHmssCriteriaControls(4).irefGearLabel = lblHmssCriterionGear4
		iaHmssCriteriaControls(5).irefGearLabel = lblHmssCriterionGear5
		iaHmssCriteriaControls(6).irefGearLabel = lblHmssCriterionGear6
		' As in the shift table, slot 7 reuses the gear-6 controls of slot 6, because the form
		' declares no kill-time controls for an upshift from seventh gear. Hiding slot 7 also
		' hides the 6-to-7 row.
		iaHmssCriteriaControls(7).irefGearLabel = lblHmssCriterionGear6

		' The unknown-gear row has no use check box of its own (its tab order leaves no place for
		' one), so slot 0 shares the first gear's, as slot 7 shares the sixth gear's.
		iaHmssCriteriaControls(0).irefUseCheckbox = chkUseHmssGear1
		iaHmssCriteriaControls(1).irefUseCheckbox = chkUseHmssGear1
		iaHmssCriteriaControls(2).irefUseCheckbox = chkUseHmssGear2
		iaHmssCriteriaControls(3).irefUseCheckbox = chkUseHmssGear3
		iaHmssCriteriaControls(4).irefUseCheckbox = chkUseHmssGear4
		iaHmssCriteriaControls(5).irefUseCheckbox = chkUseHmssGear5
		iaHmssCriteriaControls(6).irefUseCheckbox = chkUseHmssGear6
		iaHmssCriteriaControls(7).irefUseCheckbox = chkUseHmssGear6

		' Each slot pairs a minimum kill time with an additional kill time for the same gear pair,
		' both shown with a millisecond label, so slot 2 holds updHmssMinKillTime23 and
		' updHmssAddKillTime23.
		iaHmssCriteriaControls(0).irefHmssMinKillTimeUpDown = updHmssMinKillTimeFromUnknownGear
		iaHmssCriteriaControls(1).irefHmssMinKillTimeUpDown = updHmssMinKillTime12
		iaHmssCriteriaControls(2).irefHmssMinKillTimeUpDown = updHmssMinKillTime23
		iaHmssCriteriaControls(3).irefHmssMinKillTimeUpDown = updHmssMinKillTime34
		iaHmssCriteriaControls(4).irefHmssMinKillTimeUpDown = updHmssMinKillTime45
		iaHmssCriteriaControls(5).irefHmssMinKillTimeUpDown = updHmssMinKillTime56
		iaHmssCriteriaControls(6).irefHmssMinKillTimeUpDown = updHmssMinKillTime67
		iaHmssCriteriaControls(7).irefHmssMinKillTimeUpDown = updHmssMinKillTime67
		iaHmssCriteriaControls(0).irefMinMsLabel = lblHmssMinKillTimeMsUnkGear
		iaHmssCriteriaControls(1).irefMinMsLabel = lblHmssMinKillTimeMs1
		iaHmssCriteriaControls(2).irefMinMsLabel = lblHmssMinKillTimeMs2
		iaHmssCriteriaControls(3).irefMinMsLabel = lblHmssMinKillTimeMs3
		iaHmssCriteriaControls(4).irefMinMsLabel = lblHmssMinKillTimeMs4
		iaHmssCriteriaControls(5).irefMinMsLabel = lblHmssMinKillTimeMs5
		iaHmssCriteriaControls(6).irefMinMsLabel = lblHmssMinKillTimeMs6
		iaHmssCriteriaControls(7).irefMinMsLabel = lblHmssMinKillTimeMs6

		iaHmssCriteriaControls(0).irefHmssAdditionalKillTimeUpDown = updHmssAddKillTimeForUnknownGear
		iaHmssCriteriaControls(1).irefHmssAdditionalKillTimeUpDown = updHmssAddKillTime12
		iaHmssCriteriaControls(2).irefHmssAdditionalKillTimeUpDown = updHmssAddKillTime23
		iaHmssCriteriaControls(3).irefHmssAdditionalKillTimeUpDown = updHmssAddKillTime34
		iaHmssCriteriaControls(4).irefHmssAdditionalKillTimeUpDown = updHmssAddKillTime45
		iaHmssCriteriaControls(5).irefHmssAdditionalKillTimeUpDown = updHmssAddKillTime56
		iaHmssCriteriaControls(6).irefHmssAdditionalKillTimeUpDown = updHmssAddKillTime67
		iaHmssCriteriaControls(7).irefHmssAdditionalKillTimeUpDown = updHmssAddKillTime67
		iaHmssCriteriaControls(0).irefAddlMsLabel = lblHmssAddKillTimeMsUnkGear
		iaHmssCriteriaControls(1).irefAddlMsLabel = lblHmssAddKillTimeMs1
		iaHmssCriteriaControls(2).irefAddlMsLabel = lblHmssAddKillTimeMs2
		iaHmssCriteriaControls(3).irefAddlMsLabel = lblHmssAddKillTimeMs3
		iaHmssCriteriaControls(4).irefAddlMsLabel = lblHmssAddKillTimeMs4
		iaHmssCriteriaControls(5).irefAddlMsLabel = lblHmssAddKillTimeMs5
		iaHmssCriteriaControls(6).irefAddlMsLabel = lblHmssAddKillTimeMs6
		iaHmssCriteriaControls(7).irefAddlMsLabel = lblHmssAddKillTimeMs6

	End Sub

#End Region

End Class

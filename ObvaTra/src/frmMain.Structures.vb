' Declares the value types the form uses to group related controls and device data. They cover
' bundles of controls for operation criteria and ratio display, function and output type pairs for
' two outputs, the record of one shift or blip operation, failsafe flags, and parc fermé rider
' data. Because these are Structures, assigning one or reading it from a collection yields a copy.
' Control fields in the copy still refer to the same controls, but changing a plain field such as
' a count in the copy leaves the original unchanged.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Enumerations and nested Structure"

    Public Structure structDeviceOpCriterionControls
        Public irefGearLabel As Label
        Public irefDurationUpDown As NumericUpDown
        Public irefMsLabel As Label
        Public irefForceUpDown As NumericUpDown
        Public irefKgLabel As Label
        Public irefUseCheckbox As CheckBox
    End Structure

    Public Structure structRatioDisplayControls
        Public irefGearLabel As Label
        Public irefRatioTextbox As TextBox
        Public irefSampleCountTextbox As TextBox
        Public irefSampleCountLabel As Label
        Public irefSampleColorIndicator As Label

        Public iui32SampleCount As UInt32
    End Structure

    Public Structure structLinBusOutputConfig
        Public iuiFunction As ienumLinBusFunctions
        Public iuiOutputType As ienumLinBusOutputTypes
    End Structure

    Public Structure structOutput1Config
        Public iuiFunction As ienumOutput1Functions
        Public iuiOutputType As ienumOutput1OutputTypes
    End Structure

    Public Structure structOperationData
        Public iboolActionWasAShift As Boolean
        Public iboolActionWasABlip As Boolean
        Public iboolOutput1UsedForShiftOrBlip As Boolean
        Public iboolOutput2UsedForShiftOrBlip As Boolean
        Public iuiStartingGear As UInt32
        Public iuiOutput1OutputType As ienumOutput1OutputTypes
        Public iuiOutput2OutputType As ienumLinBusOutputTypes
        Public iuiRpmAtOperationStart As UInt32
        ''' <summary>
        ''' Force is in dekagrams, tens of grams, so a value of 250 means 2.5 kg.
        ''' </summary>
        Public iuiTriggeringForceInDekagrams As UInt32
        Public iuiOperationMaxMilliseconds As UInt32
        Public iuiMaxForceDuringShiftInDekagrams As UInt32
        ' Used by Hmss.
        Public iboolWasHmssShift As Boolean
        Public iboolWasHmssShiftTypeA As Boolean
        Public iuiHmssActualShiftDurationInMilliseconds As UInt32
        Public iuiHmssMillisecondsSaved As UInt32
        Public iuiHmssMillisecondsSavedThisSession As UInt32
    End Structure

    Public Structure structFailsafes
        Public iboolUnexpectedReset As Boolean
        Public iboolTooManyShifts As Boolean
        Public iboolTooManyBlips As Boolean
        Public iboolDeviceInternalError As Boolean
    End Structure

    Public Structure structParcFermeInfo
        ''' <summary>
        ''' UInt16 limits the rider number to 0 through 65535, and the machine type fits in one
        ''' byte, 0 through 255.
        ''' </summary>
        Public iui16RiderNumber As UInt16
        Public iui8MachineTypeID As Byte
    End Structure
#End Region

End Class

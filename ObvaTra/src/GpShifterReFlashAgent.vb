Option Explicit On
Imports System.Text
Imports System.Threading


''' <summary>
''' Shared base for reflash agents. Subclasses do the page reads and the reflash itself, and
''' report through the Invoke helpers, since events can only be raised in this class.
''' </summary>
Public MustInherit Class GpShifterReFlashAgent
  Inherits BitAndByteManipulator


#Region "Public Events"
  Event ReFlashProgressBarUpdate(ByVal aui32BytesWritten As UInt32, ByVal aui32PercentComplete As UInt32)
  Event ReFlashInfo(ByRef asDescription As String)
  Event ReFlashError(ByVal aiCode As Integer, ByRef asDescription As String)
  Event ReFlashCurrentActionUpdate(ByRef asDescription As String)
  Event ReFlashSucceeded()
  Event ReFlashFailed()
#End Region


#Region "Abstract Methods"
  Public MustOverride Function AttemptPageRead(ByRef aForm As frmMain, ByVal aShifterUsb As GpShifterUSB, ByVal auiDevicePhysAddr As UInt32, ByRef abaTargetBytes() As Byte, ByRef aHexFile As GpShifterHexFile) As Boolean

  Public MustOverride Sub ReFlash(ByRef aForm As frmMain, ByVal aShifterUsb As GpShifterUSB, ByVal aHexFile As GpShifterHexFile, ByVal aboolConfirm As Boolean)
#End Region


#Region "Protected Events Integral Invoke Methods"
  Protected Sub InvokeEventReFlashProgressBarUpdate(ByVal aui32BytesWritten As UInt32, ByVal aui32PercentComplete As UInt32)
    RaiseEvent ReFlashProgressBarUpdate(aui32BytesWritten, aui32PercentComplete)
  End Sub

  Protected Sub InvokeEventReFlashInfo(ByRef asDescription As String)
    RaiseEvent ReFlashInfo(asDescription)
  End Sub

  Protected Sub InvokeEventReFlashError(ByVal aiCode As Integer, ByRef asDescription As String)
    RaiseEvent ReFlashError(aiCode, asDescription)
  End Sub

  Protected Sub InvokeEventReFlashCurrentActionUpdate(ByRef asDescription As String)
    RaiseEvent ReFlashCurrentActionUpdate(asDescription)
  End Sub

  Protected Sub InvokeEventReFlashSucceeded()
    RaiseEvent ReFlashSucceeded()
  End Sub

  Protected Sub InvokeEventReFlashFailed()
    RaiseEvent ReFlashFailed()
  End Sub
#End Region


  Public Overridable Sub TestEvents()
    RaiseEvent ReFlashInfo("ReFlashAgent parent hello world!")
  End Sub


#Region "Shared Helper Methods"
  Public Overridable Sub PauseForAMoment()
    ' 21 passes of 10 ms give about 210 ms, with window messages pumped so the form stays
    ' responsive.
    For i As Integer = 0 To 20
      Thread.Sleep(10)
      Application.DoEvents()
    Next
  End Sub


  '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
  Public Overridable Sub PauseForMilliseconds(ByVal auMilliseconds As UInt32)
    Dim lduCount As Double

    lduCount = auMilliseconds / 10

    ' This first sleep does not pump messages. Only the loop sleeps call DoEvents.
    Thread.Sleep(10)
    ' The limit is ms/10 rounded to a whole count, and one 10 ms sleep already ran above. For
    ' 100 ms that gives 1 + 9 sleeps, about 100 ms. Below 20 ms the loop never runs, so even 0
    ' ms waits 10 ms.
    For i As UInt32 = 2 To lduCount
      Thread.Sleep(10)
      Application.DoEvents()
    Next
  End Sub


  '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
  ' Return true if pretty sure this a proper application HEX file for the device attached.
  Protected Function qboolTechnicallyOkToReflash(ByVal aShifterUsb As GpShifterUSB, ByVal aHexFile As GpShifterHexFile) As Boolean
    Dim lboolOkToContinue As Boolean = False       'Assume not...


    ' Checks run device first, then file, then boot loader restriction. Only the first failing
    ' check raises an error, and the result stays False.
    If aShifterUsb.iFirmwareInfo.qboolFirmwareTargetDeviceIsGpShifter Then
      If aHexFile.iFirmwareInfo.qboolFirmwareTargetDeviceIsGpShifter Then
        '
        ' Target appears reasonable for a GP quickshifter; parse the type of Boot Loader to ensure just the
        '   range of application firmware is specified.  (It is also possible to have a full HEX file with
        '   Boot Loader and Application firmware that will also be accepted.)
        Dim lboolBootLoaderRestrictionOk As Boolean = True

        ' A loader limited to application firmware rejects any HEX file whose type is not
        ' Application. Other loaders also take full files.
        If (aShifterUsb.ibBootLoaderWillAcceptFirmwareType = GpShifterUSB.eBootLoaderAppFirmwareRestriction.ApplicationFirmwareOnly) And (aHexFile.iFirmwareInfo.iFirmwareType.ID <> GpFirmwareInfo.FirmwareInfo.ceFirmwareInApplicableType.Application) Then
          lboolBootLoaderRestrictionOk = False
        End If

        If lboolBootLoaderRestrictionOk Then
          lboolOkToContinue = True

          If aHexFile.iFirmwareInfo.qboolFirmwareApplicationIsGpShifter Then
            'Fine;  nothing special extra to do if firmware application is the GP Shifter.
          Else
            'The devices "claims it IS" but we can never be absolutely sure;  strive to be Quote extra assured Unquote!
            InvokeEventReFlashInfo("Caution:  HEX file contains firmware not in known list of ELBELIA Quickshifter GP applications.")
          End If
        Else
          InvokeEventReFlashError(23, "HEX file type does not meet Boot Loader type restriction.")
        End If
      Else
        ' Code 12 is shared by the device check and the file check. Only the text tells them
        ' apart.
        InvokeEventReFlashError(12, "HEX file not for ELBELIA Quickshifter GP.")
      End If
    Else
      InvokeEventReFlashError(12, "Device attached not a ELBELIA Quickshifter GP.")
    End If

    Return lboolOkToContinue
  End Function


  '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
  Protected Function PreFirmwareUpdateConfirmationMessage(ByVal aShifterUsb As GpShifterUSB, ByVal aHexFile As GpShifterHexFile) As String
    Dim lsbMessage As New StringBuilder(256)

    lsbMessage.Append("You are about to load firmware version [")
    lsbMessage.Append(aHexFile.iFirmwareInfo.ToString)
    lsbMessage.AppendLine("],")
    ' A device firmware type ID of 0 leaves out the overwriting line and the type mismatch
    ' caution below.
    If aShifterUsb.iFirmwareInfo.iFirmwareType.ID <> 0UL Then
      lsbMessage.Append("overwriting firmware version [")
      lsbMessage.Append(aShifterUsb.iFirmwareInfo.ToString)
      lsbMessage.AppendLine("].")
    End If

    lsbMessage.AppendLine("")
    ' This downgrade caution compares versions even when the device type ID is 0.
    If aHexFile.iFirmwareInfo.iFirmwareVersion.VersionInfo < aShifterUsb.iFirmwareInfo.iFirmwareVersion.VersionInfo Then
      lsbMessage.AppendLine("Caution:   a later version of firmware in ELBELIA Quickshifter GP will be overwritten.")
      lsbMessage.AppendLine("")
    End If

    If (aShifterUsb.iFirmwareInfo.iFirmwareType.ID) <> 0UL AndAlso (aHexFile.iFirmwareInfo.iFirmwareType.ID <> (aShifterUsb.iFirmwareInfo.iFirmwareType.ID)) Then  '<-- Related to the above message, but only warn on a mismatch of a valid type which will be overwritten.
      lsbMessage.AppendLine("Caution:   firmware type [" & aHexFile.iFirmwareInfo.iFirmwareType.Name & "] will overwrite type [" & aShifterUsb.iFirmwareInfo.iFirmwareType.Name & "].")
      lsbMessage.AppendLine("")
    End If

    lsbMessage.Append("Continue?")

    Return lsbMessage.ToString
  End Function


  '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
  Public Function JumpToApplicationEntryPoint(ByRef aForm As frmMain, ByVal aShifterUsb As GpShifterUSB) As Boolean
    Dim baTxReport(0) As Byte
    Dim baRxReport(63) As Byte


    InvokeEventReFlashInfo("Telling Boot Loader to give control to ELBELIA Quickshifter GP Application.")

    baTxReport(0) = GpShifterVocabulary.BOOT_LOADER_USB_COMMAND__JUMP_TO_APPLICATION_ENTRY_POINT   'The Boot Loader hasn't the smarts to do a "VendorGetCommand" right now (v3.0.1);  just fire up the Application code block already!

    ' Write gets a 64-byte receive buffer. Its result is not examined before True is returned.
    aForm.iHidDevice.Write(baTxReport, baRxReport)

    Return True
  End Function
#End Region


End Class

Imports System.IO

''' <summary>Firmware updates through the simulated shifter's boot loader.</summary>
Public Class FirmwareJobTests
    ''' <summary>
    ''' This version word reads as 2.4R. ShifterFolder's default flash holds &amp;H20380 (2.3R), so
    ''' each successful update is visible as a version change.
    ''' </summary>
    Private Const NEW_VERSION As UInteger = &H20480UI

    Private Shared Function Log(ByVal ui As UiDriver) As String
        Return ui.Form.rtxLogDisplay.Text
    End Function

    ''' <summary>
    ''' flash.bin is the device flash starting at &amp;H1D000000: byte offset = address −
    ''' &amp;H1D000000. The word is read in BitConverter's byte order, the same order HexFiles.Words
    ''' writes.
    ''' </summary>
    Private Shared Function FlashWord(ByVal sh As ShifterFolder, ByVal aOffset As Integer) As UInteger
        Return BitConverter.ToUInt32(File.ReadAllBytes(sh.Path("flash.bin")), aOffset)
    End Function

    ''' <summary>Loads a HEX file on the Firmware tab and presses Update, answering its dialogs.</summary>
    Private Shared Sub Update(ByVal ui As UiDriver, ByVal aType As UInteger, ParamArray aAnswers() As Action(Of Form))
        Dim f = ui.Form
        f.tcMainTabControl.SelectedTab = f.tabFirmware
        ' The file dialog is answered with a freshly written HEX file for device &HF48 with the
        ' given type and NEW_VERSION. Update must be enabled before it is pressed.
        ui.Run(Sub() f.btnOpenHex.PerformClick(), UiDriver.ChooseFile(WriteHex(ShifterHexLines(&HF48UI, aType, NEW_VERSION))))
        Assert.True(f.btnUpdateFirmware.Enabled)
        ui.Run(Sub() f.btnUpdateFirmware.PerformClick(), aAnswers)
    End Sub

    Private Shared Sub WaitForApplication(ByVal ui As UiDriver, ByVal asVersion As String)
        ' The label alone is not enough, because Read Config is only enabled once the application
        ' is talking to the program again after the update.
        UiDriver.WaitFor(Function() ui.Form.lblFirmwareVersion.Text = "Firmware Version:  " & asVersion AndAlso ui.Form.btnReadConfig.Enabled)
    End Sub

    <Fact>
    Public Sub UpdateWritesValidatesAndComesBackRunningTheNewFirmware()
        Using sh As New ShifterFolder(""), ui As New UiDriver()
            WaitForApplication(ui, "2.3R")
            ' The only dialog expected is the overwrite confirmation, answered Yes.
            Update(ui, 1UI, UiDriver.Press("Yes"))
            Assert.Equal("Success.", ui.Form.lblStatus.Text)
            Assert.Contains("> Telling ELBELIA Quickshifter GP Application to give control to Boot Loader.", Log(ui))
            Assert.Equal("Device Found:   ELBELIA Quickshifter GP.", ui.Form.lblDeviceFound.Text)
            Assert.Equal("Boot Loader Version:   1.0.", ui.Form.lblBootLoaderVersion.Text)
            Assert.Contains("Version 2.4", ui.Form.lblApplicationInDevice.Text)
            Assert.Matches("You are about to load firmware version \[.*Version 2\.4.*\],\s+overwriting firmware version \[.*Version 2\.3", ui.Messages.Single())
            Assert.Contains("Section 0 valid.", Log(ui))
            ' The first data word of the HEX file lies at &H1D004C00 and the last word of its
            ' first segment at &H1D00FFFC. Each word holds its own low address, so reading them
            ' back proves both ends of the segment were written. The version word at offset
            ' &H1FFE8 is the third word of the info block.
            Assert.Equal(&H4C00UI, FlashWord(sh, &H4C00))
            Assert.Equal(&HFFFCUI, FlashWord(sh, &HFFFC))
            Assert.Equal(NEW_VERSION, FlashWord(sh, &H1FFE8))
            Assert.Contains("validated 1", File.ReadAllText(sh.Path("state.txt")))
            WaitForApplication(ui, "2.4R")
        End Using
    End Sub

    <Fact>
    Public Sub NoAtTheConfirmationWritesNothingAndGoesBackToTheApplication()
        Using sh As New ShifterFolder(""), ui As New UiDriver()
            WaitForApplication(ui, "2.3R")
            Dim lFlash = File.ReadAllBytes(sh.Path("flash.bin"))
            Update(ui, 1UI, UiDriver.Press("No"))
            ' Answering No must leave flash byte-for-byte unchanged and hand control back to the
            ' application.
            Assert.Equal(lFlash, File.ReadAllBytes(sh.Path("flash.bin")))
            Assert.Contains("Telling Boot Loader to give control to ELBELIA Quickshifter GP Application.", Log(ui))
            WaitForApplication(ui, "2.3R")
        End Using
    End Sub

    <Fact>
    Public Sub BootLoaderRestrictionRlFileOnUnrestrictedLoaderAndFailedReadBack()
        Using sh As New ShifterFolder("firmware_type_restriction 2"), ui As New UiDriver()
            WaitForApplication(ui, "2.3R")
            Dim lFlash = File.ReadAllBytes(sh.Path("flash.bin"))
            ' No answers are given. The restricted loader refuses the type-1 file with Error 23,
            ' and flash stays as it was.
            Update(ui, 1UI)
            Assert.Contains("Error 23: HEX file type does not meet Boot Loader type restriction.", Log(ui))
            Assert.Equal(lFlash, File.ReadAllBytes(sh.Path("flash.bin")))
        End Using
        Using sh As New ShifterFolder(""), ui As New UiDriver()
            WaitForApplication(ui, "2.3R")
            Update(ui, 2UI, UiDriver.Press("Yes"))
            Assert.Equal("Success.", ui.Form.lblStatus.Text)
            Assert.Equal(1UI, FlashWord(sh, &H1FFE4))
            WaitForApplication(ui, "2.4R")
        End Using
        ' The shifter's state marks the page at &H1D005000 as failing its read-back. That page
        ' falls in the second section written, so section 1 fails and the job aborts with status
        ' Failed.
        Using sh As New ShifterFolder("worn_page 0x1D005000"), ui As New UiDriver()
            WaitForApplication(ui, "2.3R")
            Update(ui, 1UI, UiDriver.Press("Yes"))
            Assert.Contains("Error 8: Section 1 failed.  Aborting...", Log(ui))
            Assert.Equal("Failed.", ui.Form.lblStatus.Text)
        End Using
    End Sub

    <Fact>
    Public Sub StartingInTheBootLoaderWithoutApplicationThenUpdating()
        ' An all-ones type word in flash makes the shifter start in its boot loader with no
        ' application. The program then opens on the Firmware tab and keeps Read Config disabled.
        Using sh As New ShifterFolder("", &HFFFFFFFFUI), ui As New UiDriver()
            UiDriver.WaitFor(Function() Log(ui).Contains("Connected to Boot Loader version 1.0."))
            Assert.Contains("DalteRex GP Application NOT present.", Log(ui))
            Assert.Same(ui.Form.tabFirmware, ui.Form.tcMainTabControl.SelectedTab)
            Assert.False(ui.Form.btnReadConfig.Enabled)
            Update(ui, 1UI, UiDriver.Press("Yes"))
            Assert.Equal("Success.", ui.Form.lblStatus.Text)
            WaitForApplication(ui, "2.4R")
        End Using
    End Sub

    <Fact>
    Public Sub ForcedBootLoaderIsKeptAndAtStartTheApplicationIsLaunched()
        Using sh As New ShifterFolder("")
            Using ui As New UiDriver()
                WaitForApplication(ui, "2.3R")
                ui.Form.tcMainTabControl.SelectedTab = ui.Form.tabFirmware
                ui.Form.chkForceBootLoaderControl.Checked = True
                ' Moving the shifter folder away unplugs it and moving it back plugs it in again.
                ' With Force Boot Loader checked, the reconnect asks the application to yield and
                ' the loader to wait, and state.txt records boot_loader 1.
                Directory.Move(sh.Dir, sh.Dir & ".away")
                UiDriver.WaitFor(Function() ui.Form.tslblUsbStatus.Text = "NOT CONNECTED")
                Directory.Move(sh.Dir & ".away", sh.Dir)
                UiDriver.WaitFor(Function() Log(ui).Contains("Requesting Boot Loader await pending firmware update."))
                Assert.Contains("Requesting DalteRex GP Application give control to Boot Loader.", Log(ui))
                Assert.False(ui.Form.btnReadConfig.Enabled)
                Assert.Contains("boot_loader 1", File.ReadAllText(sh.Path("state.txt")))
            End Using
            ' A new program instance, with the shifter still in its boot loader, asks the loader
            ' to start the application and ends up at 2.3R again.
            Using ui As New UiDriver()
                WaitForApplication(ui, "2.3R")
                Assert.Contains("Requesting Boot Loader give control to DalteRex GP Application.", Log(ui))
            End Using
        End Using
    End Sub

    ' Rules the jobs rest on.

    <Fact>
    Public Sub PagesAreFramedWithTheUsualCrc32()
        Dim lAgent As New ObvaTra.GpShifterReFlashAgent_For_BootLoader1()
        ' The lookup table must be generated before any CRC is computed. "123456789" is the
        ' standard check input for CRC-32, whose result is &HCBF43926.
        lAgent.GenerateCrc32LookupTable()
        Assert.Equal(&HCBF43926UI, lAgent.GetCRC32FromByteArray(Text.Encoding.ASCII.GetBytes("123456789")))
    End Sub

    <Fact>
    Public Sub UnknownProcessorOrBootLoaderVersionStopsTheUpdate()
        Using sh As New ShifterFolder("processor_id 0x14D00054"), ui As New UiDriver()
            WaitForApplication(ui, "2.3R")
            Update(ui, 1UI)
            ' The error text prints the ID without its top four bits: 0x14D00054 appears as
            ' 4D00054.
            Assert.Contains("Error 18: Unrecognized Processor ID: 4D00054", Log(ui))
        End Using
        Using sh As New ShifterFolder("boot_loader_major 2"), ui As New UiDriver()
            WaitForApplication(ui, "2.3R")
            Update(ui, 1UI)
            ' Only boot loader major version 1 is recognized. Major 2 stops the update and the
            ' label shows Unknown.
            Assert.Contains("Error 15: Firmware Loader version [2] not recognized.", Log(ui))
            Assert.Equal("Boot Loader Version:   Unknown.", ui.Form.lblBootLoaderVersion.Text)
        End Using
    End Sub
End Class

' Stand-in for HmHidV4.hmHidDevice, the USB HID library the program talks through. No registry
' serves it. Behind it is the simulated shifter (SimulatedShifter.vb), plugged in while the
' environment variable SHIFTER_STANDIN_DIR names an existing folder; without it no shifter is
' attached, nothing can communicate and every write fails.
Public Class hmHidDevice
    Public iboolLastWriteSucceeded As Boolean
    Public iboolLastReadSucceeded As Boolean
    Protected iui16VendorID As UInt16
    Protected iui16ProductID As UInt16

    Public Sub New(ByVal aui16VendorID As UInt16, ByVal aui16ProductID As UInt16)
        iui16VendorID = aui16VendorID
        iui16ProductID = aui16ProductID
        SimulatedShifter.Sync()
    End Sub

    Public ReadOnly Property CanCommunicate() As Boolean
        Get
            Return IsDevicePathNameOfDeviceWeAreSeeking(SimulatedShifter.DEVICE_PATH) AndAlso SimulatedShifter.OnBus
        End Get
    End Property

    ' Windows device paths carry "vid_XXXX&pid_XXXX" of the device.
    Public Function IsDevicePathNameOfDeviceWeAreSeeking(ByVal asDevicePath As String) As Boolean
        Dim lsPath As String = asDevicePath.ToLowerInvariant()
        Return lsPath.Contains("vid_" & iui16VendorID.ToString("x4") & "&pid_" & iui16ProductID.ToString("x4"))
    End Function

    Public Sub OnUsbConnected(ByVal asDevicePath As String)
    End Sub

    Public Sub OnUsbDisconnected()
    End Sub

    ' One request report, one reply report: as much of the shifter's 64-byte reply as the buffer holds.
    Public Sub Write(ByVal abaRequest() As Byte, ByVal abaReply() As Byte)
        iboolLastWriteSucceeded = CanCommunicate
        iboolLastReadSucceeded = iboolLastWriteSucceeded
        If Not iboolLastWriteSucceeded Then Return
        Try
            Dim lbaAnswer() As Byte = SimulatedShifter.Answer(abaRequest)
            Array.Copy(lbaAnswer, abaReply, Math.Min(lbaAnswer.Length, abaReply.Length))
        Catch ex As IO.IOException
            ' The shifter's folder went while it answered: the device is gone.
            iboolLastWriteSucceeded = False
            iboolLastReadSucceeded = False
        End Try
    End Sub

    Public Sub WriteWithDelayBeforeRead(ByVal abaRequest() As Byte, ByVal abaReply() As Byte, ByVal aiDelayMilliseconds As Integer)
        Write(abaRequest, abaReply)
    End Sub

    ' The shifter sends only in reply to a request, so no report is ever waiting.
    Public Function ReadWithTimeout(ByVal abaBuffer() As Byte, ByVal aiTimeoutMilliseconds As Integer) As Boolean
        iboolLastReadSucceeded = False
        Return False
    End Function
End Class

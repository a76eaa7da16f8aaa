' Stand-in for HmHidV4.hmHidDevice, the USB HID library the program talks through. No registry
' serves it. It stands for a machine with no shifter plugged in: nothing can communicate and every
' write fails.
Public Class hmHidDevice
    Public iboolLastWriteSucceeded As Boolean
    Public iboolLastReadSucceeded As Boolean
    Protected iui16VendorID As UInt16
    Protected iui16ProductID As UInt16

    Public Sub New(ByVal aui16VendorID As UInt16, ByVal aui16ProductID As UInt16)
        iui16VendorID = aui16VendorID
        iui16ProductID = aui16ProductID
    End Sub

    Public ReadOnly Property CanCommunicate() As Boolean
        Get
            Return False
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

    Public Sub Write(ByVal abaRequest() As Byte, ByVal abaReply() As Byte)
        iboolLastWriteSucceeded = False
        iboolLastReadSucceeded = False
    End Sub

    Public Sub WriteWithDelayBeforeRead(ByVal abaRequest() As Byte, ByVal abaReply() As Byte, ByVal aiDelayMilliseconds As Integer)
        Write(abaRequest, abaReply)
    End Sub

    Public Function ReadWithTimeout(ByVal abaBuffer() As Byte, ByVal aiTimeoutMilliseconds As Integer) As Boolean
        iboolLastReadSucceeded = False
        Return False
    End Function
End Class

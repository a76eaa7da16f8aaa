Public Class StartTests
    <Fact>
    Public Sub MainWindowOpensWithAllTabsNotConnectedAndCaption()
        Using ui As New UiDriver()
            Assert.Equal(13, ui.Form.tcMainTabControl.TabCount)
            Assert.Equal("NOT CONNECTED", ui.Form.tslblUsbStatus.Text)
            Assert.Equal("ObvaTra v1.0.0", ui.Form.Text)
            Assert.False(ui.Form.btnReadConfig.Enabled)
        End Using
    End Sub
End Class

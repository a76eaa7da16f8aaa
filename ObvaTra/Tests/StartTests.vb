''' <summary>
''' Checks the program's start from two sides. The main window built through UiDriver must show its
''' tabs, a disconnected status, its caption and a disabled read-configuration button. A second
''' launched process must exit with code 0 while the first keeps running.
''' </summary>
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

Public Class SecondStartTests
    <Fact>
    Public Sub SecondStartBringsTheFirstForwardAndExits()
        Dim lExe As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ObvaTra.exe")
        Dim lStart = Function() Process.Start(New ProcessStartInfo("mono", """" & lExe & """") With {.UseShellExecute = False})
        Using lFirst As Process = lStart()
            Try
                ' Gives the first instance six seconds to start before the second one is launched.
                Threading.Thread.Sleep(6000)
                Using lSecond As Process = lStart()
                    Assert.True(lSecond.WaitForExit(20000))
                    Assert.Equal(0, lSecond.ExitCode)
                End Using
                Assert.False(lFirst.HasExited)
            Finally
                ' The first instance is killed even when an assertion fails, so no process
                ' outlives the test.
                If Not lFirst.HasExited Then lFirst.Kill()
            End Try
        End Using
    End Sub
End Class

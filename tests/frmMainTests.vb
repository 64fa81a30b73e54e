''' <summary>
''' Exercises the main window under xUnit by showing it, changing its controls or calling it
''' directly, then reading back which requests reached ExitWindowsEx through a log file. The
''' constructor names a fresh log in an environment variable before showing the form, so each test
''' instance starts with an empty log, and Dispose closes the form and deletes that log.
''' </summary>
Public Class frmMainTests
    Implements IDisposable

    ' The stand-in in stubs/ appends each request that ExitWindowsEx accepts to this file.
    Private ReadOnly requestLog As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".log")
    ' The window as Sub Main hands it to Application.Run.
    Private ReadOnly form As frmMain = Global.Solsavik.My.MyProject.Forms.frmMain

    Public Sub New()
        Environment.SetEnvironmentVariable("EXITWINDOWSEX_LOG", requestLog)
        form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Dispose()
        File.Delete(requestLog)
    End Sub

    Private Function Requests() As String()
        ' A missing log means no request was accepted, so an empty array comes back instead of an
        ' exception.
        Return If(File.Exists(requestLog), File.ReadAllLines(requestLog), New String() {})
    End Function

    <Fact>
    Public Sub WindowOpensWithItsOptionsIconAndImage()
        Assert.True(form.Visible)
        Assert.Equal("Solsavik ComputerControl", form.Text)
        Assert.Equal({"Reboot this PC", "Log me Off", "Shutdown this PC", "Immediately"},
                     {form.optReboot.Text, form.optLogOff.Text, form.optShutdown.Text, form.chkForce.Text})
        Assert.NotNull(form.Icon)
        Assert.NotNull(form.cmdExecute.BackgroundImage)
    End Sub

    <Fact>
    Public Sub ButtonAsksWindowsForTheCheckedOptionForcedWhenImmediately()
        For Each [option] As RadioButton In {form.optReboot, form.optShutdown, form.optLogOff}
            [option].Checked = True
            For Each immediately As Boolean In {False, True}
                form.chkForce.Checked = immediately
                form.cmdExecute.PerformClick()
            Next
        Next
        ' Loop order gives reboot, shutdown, then log off, each unforced then forced, and
        ' Immediately adds 4 to the code, so 2 becomes 6.
        Assert.Equal({"2", "6", "1", "5", "0", "4"}, Requests())
    End Sub

    <Fact>
    Public Sub ButtonAsksNothingWhenNoOptionIsChecked()
        form.chkForce.Checked = True
        form.cmdExecute.PerformClick()
        Assert.Empty(Requests())
    End Sub

    <Fact>
    Public Sub ShutdownWindowsOSEnablesThePrivilegeAndHandsBackTheAnswer()
        Assert.Equal(1S, form.shutdownWindowsOS(frmMain.shutdownTypes.Reboot))
        ' This is the same code an unforced reboot click logs.
        Assert.Equal({"2"}, Requests())
    End Sub
End Class

''' <summary>
''' Drives the tray menu and the Exit controls. Off and On switch pausemain, the balloon and the On
''' item's image, and the strict item toggles strict mode and its registry value. Exit is checked on
''' No here and on Yes in a child process.
''' </summary>
Public Class TrayTests
    Inherits Behind

    <Fact>
    Public Sub TrayMenuTurnsTheFirewallAndStrictRulesOnAndOff()
        StartUp()
        Invoke("Cmenu_MouseUp", f.NotifyIcon1, New MouseEventArgs(MouseButtons.Right, 1, 0, 0, 0))
        Assert.True(f.ContextMenuStrip1.Visible)
        ' Closes the menu that the right click opened before the menu items are clicked directly.
        f.ContextMenuStrip1.Close()
        Click(f.OffToolStripMenuItem1)
        Assert.True(f.offBtn.Checked)
        Assert.True(f.pausemain)
        Assert.Equal("Application Firewall is OFF.", f.NotifyIcon1.BalloonTipText)
        Assert.Null(f.OnToolStripMenuItem1.Image)
        Click(f.OnToolStripMenuItem1)
        Assert.True(f.onBtn.Checked)
        Assert.False(f.pausemain)
        Assert.Equal("Application Firewall is ON.", f.NotifyIcon1.BalloonTipText)
        Assert.NotNull(f.OnToolStripMenuItem1.Image)
        Click(f.StrictRulesOnOffToolStripMenuItem1)
        Assert.True(f.strictBox.Checked AndAlso f.strictmode)
        Assert.NotNull(Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\" & Settings, "StrictMode", Nothing))
        Click(f.StrictRulesOnOffToolStripMenuItem1)
        Assert.False(f.strictBox.Checked OrElse f.strictmode)
    End Sub

    <Fact>
    Public Sub ExitAsksAndStaysOnNo()
        StartUp()
        ' Both the tray menu's exit item and the form's Exit button ask first; No must leave
        ' exitme false and the firewall on.
        For Each exitControl As Object In {f.exititem, f.exitBtn}
            ClickWhenShown("No")
            Click(exitControl)
            Assert.False(f.exitme)
            Assert.False(f.offBtn.Checked)
        Next
    End Sub

    <Fact>
    Public Sub ExitQuitsOnYes()
        Assert.Equal(0, RunChild("exit"))
    End Sub
End Class

Imports Microsoft.Win32

''' <summary>
''' Checks that the seven option boxes write their registry values as they change, that a fresh
''' StartUp reads them back, and that unchecking removes every value and the Run entry.
''' </summary>
Public Class SettingsTests
    Inherits Behind

    Private Function Boxes() As CheckBox()
        Return {f.strictBox, f.startwBox, f.soundBox, f.startminBox, f.LaunchBox, f.browseBox, f.emailBox}
    End Function

    <Fact>
    Public Sub SettingsAreKeptAndReadBackAtTheNextStart()
        StartUp()
        For Each box In Boxes()
            box.Checked = True
        Next
        For Each name In {"StrictMode", "AudioMode", "StartMinMode", "relaunchmode", "browsemode", "emailmode"}
            ' Each setting is stored as the string "1" including its quotes; startwBox writes the
            ' executable's quoted path under the Run key instead.
            Assert.Equal("""1""", Registry.GetValue("HKEY_CURRENT_USER\" & Settings, name, Nothing))
        Next
        Assert.Equal("""" & Application.ExecutablePath & """", Registry.GetValue("HKEY_CURRENT_USER\" & RunKey, "Application Firewall", Nothing))
        StartUp()
        Assert.True(Boxes().All(Function(box) box.Checked))
        Assert.True(f.strictmode)
        RemoveHandler f.Load, DirectCast([Delegate].CreateDelegate(GetType(EventHandler), f, "Form1_Load"), EventHandler) 'Load has run, behind the check.
        f.Show() 'as the program shows it after Load: Minimize on Start hides it 5 s later, and the tray's left click shows it again.
        ' DoEvents pumps messages on the test thread, which has no loop of its own, so the delayed
        ' hide can take effect.
        Assert.True(Within(Function()
                               Application.DoEvents()
                               Return Not f.Visible
                           End Function), "not hidden")
        Invoke("Cmenu_MouseUp", f.NotifyIcon1, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        Assert.True(f.Visible)
        For Each box In Boxes()
            box.Checked = False
        Next
        ' Unchecking deletes the values rather than writing a zero, so the key is left with no
        ' names at all.
        Assert.Empty(Registry.CurrentUser.OpenSubKey(Settings).GetValueNames())
        Assert.Null(Registry.GetValue("HKEY_CURRENT_USER\" & RunKey, "Application Firewall", Nothing))
        StartUp()
        Assert.True(Boxes().All(Function(box) Not box.Checked))
    End Sub
End Class

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Checks the program's start. A child run through the real start path must end at the expiry check
''' with exit code 0. StartUp must restore the lists, log, settings and monitor, and on a first run
''' must fill the lists from what is running.
''' </summary>
Public Class StartTests
    Inherits Behind

    <Fact>
    Public Sub StartShowsTheExpiryMessageAndEnds()
        ' Child returns 2 if the program is still running; 0 means the expiry message was answered
        ' and the program ended itself.
        Assert.Equal(0, RunChild("start"))
    End Sub

    <Fact>
    Public Sub StartUpReadsTheListsAndSettingsBack()
        IO.File.WriteAllLines(Folder & "processes.txt", {"editor", "player"})
        IO.File.WriteAllLines(Folder & "windowsnames.txt", {"Editor", "player.exe"})
        IO.File.WriteAllLines(Folder & "paths.txt", {"/usr/bin/editor", "/usr/bin/player"})
        IO.File.WriteAllText(Folder & "denied.txt", "1/2/2011 intruder attempted to run.(Killed)" & vbNewLine)
        Microsoft.Win32.Registry.SetValue("HKEY_CURRENT_USER\" & Settings, "AudioMode", """1""")
        StartUp(withThreads:=True)
        Assert.Equal({"editor", "player"}, f.AcceptListView.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
        ' SubItems(2) is the path column, so the second row carries the second line of paths.txt.
        Assert.Equal("/usr/bin/player", f.AcceptListView.Items(1).SubItems(2).Text)
        Assert.Equal("1/2/2011 intruder attempted to run.(Killed)", f.denylistView.Items(0).Text)
        Assert.True(f.soundBox.Checked)
        Assert.False(f.strictBox.Checked)
        Assert.True(f.onBtn.Checked)
        Assert.NotNull(f.OnToolStripMenuItem1.Image)
        Assert.True(f.reeper.IsAlive)
    End Sub

    <Fact>
    Public Sub FirstRunOkAcceptsEveryRunningProgram()
        Dim p = Run("afwfirstrun")
        ' The files must hold exactly this one name, so nothing else that is running gets written
        ' to them.
        StartUp(DialogResult.OK)
        Assert.Equal({"afwfirstrun"}, IO.File.ReadAllLines(Folder & "processes.txt"))
        Dim title As String = p.MainWindowTitle 'Mono 6.8 reads "null" here.
        Assert.Equal({If(title = "", "afwfirstrun.exe", title)}, IO.File.ReadAllLines(Folder & "windowsnames.txt"))
        Assert.Equal({p.StartInfo.FileName}, IO.File.ReadAllLines(Folder & "paths.txt"))
        Assert.Equal("afwfirstrun", f.AcceptListView.Items(0).Text)
    End Sub

    <Fact>
    Public Sub FirstRunCancelLeavesTheListEmpty()
        Run("afwfirstrun")
        StartUp(DialogResult.Cancel)
        Assert.Empty(IO.File.ReadAllLines(Folder & "processes.txt"))
        Assert.Equal(0, f.AcceptListView.Items.Count)
    End Sub
End Class

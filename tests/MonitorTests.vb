''' <summary>
''' Runs Form1 with its monitor threads on a message-loop thread and starts renamed copies of sleep,
''' then checks how the monitor warns, kills, logs, allows and relaunches. Answer finds the visible
''' warning and lets a test act while it is open. It then waits for the named process to be gone and
''' clicks Allow or Deny on the warning's own thread. Read shares the program's files for both
''' reading and writing, so checking a log does not stop the program from adding to it.
''' </summary>
Public Class MonitorTests
    Inherits Behind

    'Waits for the monitor's warning (Form3, over Form2) and answers it as a user would.
    Private Sub Answer(ByVal allow As Boolean, Optional ByVal beforeAnswer As Action(Of Form3) = Nothing)
        Dim warning As Form3 = Nothing
        Assert.True(Within(Function()
                               warning = Application.OpenForms.OfType(Of Form3)().FirstOrDefault(Function(w) w.Visible)
                               Return warning IsNot Nothing
                           End Function), "no warning")
        Assert.True(Application.OpenForms.OfType(Of Form2)().Any())
        If beforeAnswer IsNot Nothing Then beforeAnswer(warning)
        ' Matches children by file name against the name the warning shows; the result of Within
        ' is not asserted, so a process still alive after ten seconds does not fail the test at
        ' this point.
        Within(Function() Not Children.Any(Function(c) IO.Path.GetFileName(c.StartInfo.FileName) = warning.varpass.Text AndAlso Not c.HasExited)) 'a user answers after the killed process is gone
        Dim button As Button = If(allow, warning.allowBtn, warning.denyBtn)
        ' PerformClick runs through Invoke on the warning's thread, because the form belongs to
        ' the loop thread that StartUp began.
        warning.Invoke(Sub() button.PerformClick())
    End Sub

    'Reads a file of the program's while it runs. A reader that shares the file for reading alone
    'makes the program's writer fail to open it, and its line is lost.
    Private Shared Function Read(ByVal name As String) As String
        Using reader As New IO.StreamReader(New IO.FileStream(Folder & name, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite))
            Return reader.ReadToEnd()
        End Using
    End Function

    Private Function Denied() As String
        Return Read("denied.txt")
    End Function

    <Fact>
    Public Sub DenyKillsAndLogsTheNewProcess()
        StartUp(withThreads:=True)
        Dim p = Run("afwdenied")
        Dim shown As String = Nothing
        ' Joins the id, process name and window label as the warning shows them, so that one
        ' comparison can be made after the answer.
        Answer(False, Sub(w) shown = w.idLabel.Text & " " & w.varpass.Text & " " & w.windowLabel.Text)
        Dim title As String = p.MainWindowTitle 'Mono 6.8 reads "null" here.
        Assert.Equal(p.Id & " afwdenied " & If(title = "", "afwdenied.exe", title), shown)
        Assert.True(Within(Function() Denied().Contains(" afwdenied attempted to run.(Killed)")))
        Assert.True(p.WaitForExit(5000))
        Assert.True(Within(Function() f.denylistView.Items.Count = 1))
        Assert.DoesNotContain("afwdenied", IO.File.ReadAllText(Folder & "processes.txt"))
    End Sub

    <Fact>
    Public Sub AllowAddsTheProcessAndRelaunchesIt()
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "afwallowed")
        Dim relaunched As String = path & ".relaunched"
        IO.File.Delete(relaunched)
        ' The script touches a marker file; it replaces the sleep copy at the same path while the
        ' warning is open, so a relaunch from the stored path runs the script and leaves the
        ' marker.
        IO.File.WriteAllText(path & ".sh", "#!/bin/sh" & vbLf & "touch " & relaunched & vbLf)
        System.Diagnostics.Process.Start("chmod", "+x " & path & ".sh").WaitForExit()
        StartUp(withThreads:=True)
        ' Checking LaunchBox turns on relaunch after Allow; the change goes through Form1's thread
        ' because its controls belong to that thread.
        f.Invoke(Sub() f.LaunchBox.Checked = True)
        Dim p = Run("afwallowed")
        Answer(True, Sub(w) 'the program that runs again at that path leaves a mark.
                         IO.File.Delete(path)
                         IO.File.Move(path & ".sh", path)
                     End Sub)
        Assert.True(Within(Function() Read("processes.txt").Contains("afwallowed")))
        Assert.True(Within(Function() f.AcceptListView.Items.Cast(Of ListViewItem).Any(Function(i) i.Text = "afwallowed")))
        Assert.Contains(path, IO.File.ReadAllLines(Folder & "paths.txt"))
        Assert.Equal("Process afwallowed added to Accepts List.", f.NotifyIcon1.BalloonTipText)
        ' Allow does not spare the first instance: it was killed before the question, and only the
        ' marker shows the relaunch.
        Assert.True(p.HasExited, "killed before asking")
        Assert.True(Within(Function() IO.File.Exists(relaunched)), "relaunched")
        IO.File.Delete(path)
    End Sub

    <Fact>
    Public Sub WhileWarningOthersAreKilledAndTheWarningAlerts()
        Dim sound As String = IO.Path.Combine(IO.Path.GetTempPath(), "afwsound.raw")
        Dim recorder As String = sound & ".conf" 'ALSA's null device, noting each time the sound is played.
        ' Sends the default sound device into a file, so a played sound shows up as that file
        ' appearing again after it is deleted.
        IO.File.WriteAllText(recorder, "pcm.!default { type file; slave.pcm ""null""; file """ & sound & """; format ""raw"" }" & vbLf & "pcm.null { type null }" & vbLf)
        Dim alsa As String = Environment.GetEnvironmentVariable("ALSA_CONFIG_PATH")
        ' The variable is set before StartUp so that sound played during the test uses this
        ' configuration; it is put back at the end.
        Environment.SetEnvironmentVariable("ALSA_CONFIG_PATH", recorder)
        ' Accepting sh, dash and sleep keeps the flood's shell and its pauses from being treated
        ' as new programs; only the renamed sleep copies are new.
        IO.File.WriteAllLines(Folder & "processes.txt", {"sh", "dash", "sleep"})
        Dim flooder As String = IO.Path.Combine(IO.Path.GetTempPath(), "afwflood")
        IO.File.Copy("/bin/sleep", flooder, True)
        IO.File.Delete(flooder & ".stop")
        Dim flood As System.Diagnostics.Process = Nothing
        StartUp(withThreads:=True)
        Run("afwfirst")
        Answer(False, Sub(w)
                          Dim other = Run("afwsecond")
                          Assert.True(Within(Function() Denied().Contains(" afwsecond attempted to run.(Killed)")))
                          Assert.True(other.WaitForExit(5000))
                          Assert.True(f.Timer1.Enabled)
                          ' Expects freecount to reach 1 and then 0, each within ten seconds,
                          ' which is taken as the blink toggling while the warning is open.
                          Assert.True(Within(Function() f.freecount = 1) AndAlso Within(Function() f.freecount = 0), "no blinking")
                          ' Deleting the file and waiting for it to come back proves the alert
                          ' sound is still playing.
                          IO.File.Delete(sound)
                          Assert.True(Within(Function() IO.File.Exists(sound)), "no sound")
                          ' Checking soundBox silences the alert; the 1.5 s pause lets a sound
                          ' already under way finish before the file is removed and 2.5 s of
                          ' silence are checked.
                          f.Invoke(Sub() f.soundBox.Checked = True)
                          Threading.Thread.Sleep(1500)
                          IO.File.Delete(sound)
                          Threading.Thread.Sleep(2500)
                          Assert.False(IO.File.Exists(sound), "sound while disabled")
                          'new programs, one after another, that the alerting thread kills and logs while Deny logs
                          flood = System.Diagnostics.Process.Start("sh", "-c 'while [ ! -e " & flooder & ".stop ]; do " & flooder & " 0.5 & " & flooder & " 0.5 & sleep 0.01; done; wait'")
                          Children.Add(flood)
                          Threading.Thread.Sleep(2000)
                      End Sub)
        Assert.True(Within(Function() Denied().Contains(" afwfirst attempted to run.(Killed)")))
        IO.File.WriteAllText(flooder & ".stop", "") 'its programs end before the monitor looks again
        flood.WaitForExit()
        ' At least one flood process must have been killed and logged while the warning was open
        ' or being answered.
        Assert.Contains(" afwflood attempted to run.(Killed)", Denied())
        Environment.SetEnvironmentVariable("ALSA_CONFIG_PATH", alsa)
    End Sub

    <Fact>
    Public Sub StrictRulesKillAtOnceUntilTurnedOff()
        StartUp(withThreads:=True)
        f.Invoke(Sub() f.strictBox.Checked = True)
        Dim p = Run("afwstrict")
        Assert.True(Within(Function() Denied().Contains(" afwstrict attempted to run.(Killed)")))
        Assert.True(p.WaitForExit(5000))
        Assert.Equal("Process afwstrict attempted to run.", f.NotifyIcon1.BalloonTipText)
        Assert.True(Within(Function() f.denylistView.Items.Count = 1))
        Assert.EndsWith(" afwstrict attempted to run.(Killed)", f.denylistView.Items(0).Text)
        Assert.False(Application.OpenForms.OfType(Of Form3)().Any(Function(w) w.Visible))
        f.Invoke(Sub() f.strictBox.Checked = False)
        f.Invoke(Sub() f.offBtn.Checked = True) 'Off and On: Form1's thread shows their balloons in place of the strict kill's
        f.Invoke(Sub() f.onBtn.Checked = True)
        Run("afwafterstrict")
        Answer(False)
        Assert.True(Within(Function() Denied().Contains(" afwafterstrict attempted to run.(Killed)")))
    End Sub

    <Fact>
    Public Sub ProcessesThatEndWhileScannedArePassedOver()
        ' true is accepted along with the shells and sleep, so the short-lived loop below only
        ' adds and removes names the monitor knows.
        IO.File.WriteAllLines(Folder & "processes.txt", {"sh", "dash", "true", "sleep"})
        StartUp(withThreads:=True)
        'Accepted programs that start and end while the monitor reads the names of what runs.
        Dim shortLived = Sub() System.Diagnostics.Process.Start("sh", "-c 'i=0; while [ $i -lt 800 ]; do /bin/true; /bin/sleep 0.003; i=$((i+1)); done'").WaitForExit()
        shortLived()
        Run("afwwarned")
        Answer(False, Sub(w) shortLived()) 'the alerting thread scans while the warning is open
        Assert.True(Within(Function() Denied().Contains(" afwwarned attempted to run.(Killed)")))
        Assert.True(f.reeper.IsAlive)
    End Sub

    <Fact>
    Public Sub BrowsingTurnsStrictModeOnAndOff()
        IO.File.WriteAllLines(Folder & "processes.txt", {"firefox"})
        StartUp(withThreads:=True)
        f.webnemail.Add("firefox") 'as Load lists it
        f.Invoke(Sub() f.browseBox.Checked = True)
        Dim browser = Run("firefox")
        ' Strict mode comes on while a process named in webnemail runs and goes off once it is
        ' killed, as both the balloon and strictmode show.
        Assert.True(Within(Function() f.NotifyIcon1.BalloonTipText = "Auto Entering Strict Mode"))
        Assert.True(f.strictmode)
        browser.Kill()
        Assert.True(Within(Function() f.NotifyIcon1.BalloonTipText = "Auto Exiting Strict Mode"))
        Assert.False(f.strictmode)
    End Sub

    <Fact>
    Public Sub OffLeavesNewProcessesAloneUntilOn()
        StartUp(withThreads:=True)
        f.Invoke(Sub() f.offBtn.Checked = True)
        Assert.Equal("Application Firewall is OFF.", f.NotifyIcon1.BalloonTipText)
        Dim p = Run("afwwhileoff")
        ' Three seconds give a running monitor time to act; the process must still be alive and no
        ' warning may show.
        Threading.Thread.Sleep(3000)
        Assert.False(p.HasExited)
        Assert.False(Application.OpenForms.OfType(Of Form3)().Any(Function(w) w.Visible))
        f.Invoke(Sub() f.onBtn.Checked = True)
        Assert.Equal("Application Firewall is ON.", f.NotifyIcon1.BalloonTipText)
        ' After On, the same process draws the warning and is killed on Deny.
        Answer(False)
        Assert.True(Within(Function() Denied().Contains(" afwwhileoff attempted to run.(Killed)")))
    End Sub
End Class

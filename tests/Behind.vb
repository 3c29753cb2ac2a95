Imports System.Reflection

'Form1_Load ends the program at its expiry check (Checkdate). The tests build Form1, never show it
'or raise Load, and run what Load runs after that check, in Load's order, through Form1's members.
Public MustInherit Class Behind
    Implements IDisposable
    Protected Shared ReadOnly Folder As String = AppDomain.CurrentDomain.BaseDirectory
    Protected Const Settings As String = "SOFTWARE\APPLICATION FIREWALL"
    Protected Const RunKey As String = "SOFTWARE\Microsoft\Windows\CurrentVersion\Run"
    Protected f As Form1
    Protected FirstRunAnswer As DialogResult
    Protected ReadOnly Children As New List(Of System.Diagnostics.Process)
    Private ReadOnly threads As New List(Of Threading.Thread)
    Private ReadOnly looping As New ApplicationContext 'Form1's thread runs it as Application.Run runs the program
    Private loopThread As Threading.Thread

    Public Sub New()
        For Each name In {"processes.txt", "windowsnames.txt", "paths.txt", "denied.txt"}
            IO.File.Delete(Folder & name)
        Next
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree(Settings, False)
        Microsoft.Win32.Registry.CurrentUser.CreateSubKey(RunKey).DeleteValue("Application Firewall", False)
    End Sub

    Protected Sub Invoke(ByVal name As String, ParamArray args() As Object)
        GetType(Form1).GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(f, args)
    End Sub

    'Clicks a button or menu item of Form1, which is never shown, through its Click event.
    Protected Shared Sub Click(ByVal target As Object)
        target.GetType().GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(target, {EventArgs.Empty})
    End Sub

    'Clicks, as a user would, the button with this text on the next window that shows it.
    Protected Shared Sub ClickWhenShown(ByVal text As String)
        Dim t As New Threading.Thread(Sub()
                                          Dim button As Button = Nothing
                                          Within(Function()
                                                     Try
                                                         button = Application.OpenForms.Cast(Of Form)().Where(Function(w) w.Visible).SelectMany(Function(w) w.Controls.OfType(Of Button)()).FirstOrDefault(Function(b) b.Text.Replace("&", "") = text)
                                                     Catch ex As InvalidOperationException 'the open forms changed meanwhile
                                                     End Try
                                                     Return button IsNot Nothing
                                                 End Function)
                                          If button IsNot Nothing Then button.FindForm().Invoke(Sub() button.PerformClick())
                                      End Sub)
        t.IsBackground = True
        t.Start()
    End Sub

    'What Form1_Load does after Checkdate; the threads only when the test asks for them. With the
    'threads, Form1 runs as in the program: a thread that handles its messages as Application.Run does
    'makes it and its window while the monitor runs, and the test acts on it through its Invoke.
    'The window stays hidden, as after Minimize on Start.
    Protected Sub StartUp(Optional ByVal firstRun As DialogResult = DialogResult.Cancel, Optional ByVal withThreads As Boolean = False)
        Shut()
        If Not withThreads Then
            Begin(firstRun, False)
            Return
        End If
        loopThread = New Threading.Thread(Sub()
                                              Begin(firstRun, True)
                                              Application.Run(looping)
                                          End Sub)
        loopThread.IsBackground = True
        loopThread.Start()
        Assert.True(Within(Function() f IsNot Nothing AndAlso f.readyforalertmode)) 'the monitor has seen what runs now.
    End Sub

    Private Sub Begin(ByVal firstRun As DialogResult, ByVal withThreads As Boolean)
        My.Forms.Form1 = Nothing
        My.Forms.Dialog1 = Nothing
        f = Form1 'the default instance, which Form3 reaches
        FirstRunAnswer = firstRun
        AddHandler Dialog1.Shown, Sub() If FirstRunAnswer = DialogResult.OK Then Dialog1.OK_Button.PerformClick() Else Dialog1.Cancel_Button.PerformClick()
        f.completepathname = "Empty"
        f.processWriter = New IO.StreamWriter(Folder & "processes.txt", True)
        f.windowsWriter = New IO.StreamWriter(Folder & "windowsnames.txt", True)
        f.pathsWriter = New IO.StreamWriter(Folder & "paths.txt", True)
        f.logwriter = New IO.StreamWriter(Folder & "denied.txt", True)
        f.processWriter.Close()
        f.windowsWriter.Close()
        f.pathsWriter.Close()
        f.logwriter.Close()
        AddHandler f.AcceptListView.ColumnClick, DirectCast([Delegate].CreateDelegate(GetType(ColumnClickEventHandler), f, "AcceptListView_ColumnClick"), ColumnClickEventHandler)
        f.systemaccepts.Add(System.Diagnostics.Process.GetCurrentProcess.ProcessName)
        Invoke("syser")
        f.pb1.Image = My.Resources.ApplicationFirewallNewLaunching.ToBitmap
        f.procount()
        Invoke("CheckSettings")
        f.simple()
        If withThreads Then
            For Each name In {"warning", "alerting"}
                threads.Add(New Threading.Thread(DirectCast([Delegate].CreateDelegate(GetType(Threading.ThreadStart), f, name), Threading.ThreadStart)))
            Next
            threads.Add(f.reeper)
            f.Handle.ToString() 'its window, before its threads run
        End If
        Invoke("CheckRun")
        For Each t In threads
            t.IsBackground = True
            t.Start()
        Next
    End Sub

    'Starts a copy of sleep under a name of the test's own, as a new program the user runs.
    Protected Function Run(ByVal name As String) As System.Diagnostics.Process
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), name) 'Mono names the process after the file.
        IO.File.Copy("/bin/sleep", path, True)
        Dim p = System.Diagnostics.Process.Start(path, "300")
        Children.Add(p)
        Return p
    End Function

    'Runs this test program again as a child (see Child) and returns its exit code.
    Protected Shared Function RunChild(ByVal mode As String) As Integer
        Dim child = System.Diagnostics.Process.Start("mono", """" & IO.Path.Combine(Folder, "ApplicationFirewall.Tests.exe") & """ " & mode)
        Assert.True(child.WaitForExit(30000), mode & " did not end")
        Return child.ExitCode
    End Function

    'Waits up to ten seconds for a condition that another thread makes true.
    Protected Shared Function Within(ByVal condition As Func(Of Boolean)) As Boolean
        For i = 1 To 100
            If condition() Then Return True
            Threading.Thread.Sleep(100)
        Next
        Return condition()
    End Function

    'Stops the threads and closes the form, as quitting the program would.
    Private Sub Shut()
        If f Is Nothing Then Return
        f.exitme = True
        For Each t In threads
            t.Abort()
            t.Join(5000) 'before the test's processes end: the monitor reads the names of what runs
        Next
        threads.Clear()
        Dim close As MethodInvoker = Sub()
                                         f.NotifyIcon1.Dispose() 'Mono's NotifyIcon does not join the form's components.
                                         f.Dispose()
                                     End Sub
        If loopThread Is Nothing Then
            close()
        Else
            f.Invoke(Sub()
                         looping.MainForm = f 'Mono ends the loop through its main form's window.
                         looping.ExitThread()
                         close()
                     End Sub)
            loopThread.Join(5000)
            loopThread = Nothing
        End If
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Shut()
        For Each p In Children
            If Not p.HasExited Then p.Kill()
        Next
    End Sub
End Class

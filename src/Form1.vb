''' <summary>
''' Keeps an allow list of process names and kills or questions any other process that starts, from
''' a tray-resident form. The allow list lives in three line-aligned text files beside the
''' executable: process names, window titles and paths. processesBook holds those names in memory. A
''' background loop (reepershome) snapshots running processes every pass and skips any name in
''' systemaccepts or processesBook. In strict mode it kills and logs any other name at once;
''' otherwise it may kill the process first and then ask the user in a modal dialog, and approval
''' appends one line to each file. Shared Boolean flags, mainly pausemain, readyforalertmode,
''' alertingme, strictmode and exitme, coordinate the UI thread with the scanning, warning and
''' alerting threads. Settings are string values under a per-user registry key: CheckSettings reads
''' them at load, and each checkbox's CheckedChanged handler writes them.
''' </summary>
Public Class Form1
    ''' <summary>
    ''' Orders two ListViewItems by the text of one sub-item column using String.Compare, and
    ''' negates the result for Descending so one comparer serves both directions; for example,
    ''' column 0 with "cmd" against "notepad" gives a negative value ascending and a positive one
    ''' descending.
    ''' </summary>
    Class ListViewItemComparer
        Implements IComparer
        ''' <summary>
        ''' Sub-item index to compare: 0 is the item's own text (process name), and
        ''' refreshAcceptList adds 1 as window title and 2 as path.
        ''' </summary>
        Private col As Integer = 0
        Private order As SortOrder = SortOrder.Ascending
        Public Sub New()
            col = 0
            order = SortOrder.Ascending
        End Sub 'New
        Public Sub New(ByVal column As Integer, ByVal order As SortOrder)
            col = column
            Me.order = order
        End Sub 'New
        ''' <summary>
        ''' Both arguments must be ListViewItems with at least col+1 sub-items; DirectCast throws
        ''' for other types and SubItems(col) throws for a row that is too short.
        ''' </summary>
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
            Dim returnVal As Integer = -1
            returnVal = [String].Compare(DirectCast(x, ListViewItem).SubItems(col).Text, DirectCast(y, ListViewItem).SubItems(col).Text)
            ' Any order other than Descending, including None, keeps the ascending result.
            If order = SortOrder.Descending Then
                returnVal *= -1
            End If
            Return returnVal
        End Function
    End Class
    ''' <summary>
    ''' -1 matches no real column, so the first click on any column is treated as a new column and
    ''' sorts ascending.
    ''' </summary>
    Private sortColumn As Integer = -1
    Private sortSense As SortOrder = SortOrder.None 'the last click's order; the list itself goes back to None.
    ''' <summary>
    ''' Filled by refreshAcceptList from processes.txt plus this program's own name; the scanner
    ''' tests it with ArrayList.Contains, which for strings is an exact, case-sensitive match.
    ''' </summary>
    Friend processesBook = New ArrayList 'keep record of running processes.
    ''' <summary>
    ''' Names the scanner never kills or asks about, filled in Form1_Load; like processesBook it is
    ''' matched exactly against Process.ProcessName, which carries no ".exe" extension.
    ''' </summary>
    Friend systemaccepts = New ArrayList 'always accept system processes.
    ''' <summary>
    ''' When browseBox or emailBox is checked, any of these names in a pass's snapshot forces strict
    ''' mode for that pass.
    ''' </summary>
    Friend webnemail = New ArrayList 'web and email app
    Friend Myobjects As New System.Management.ManagementObjectSearcher("Select * from Win32_Service")
    Friend processReader As System.IO.StreamReader
    Friend processWriter As System.IO.StreamWriter
    Friend pathsReader As System.IO.StreamReader
    Friend pathsWriter As System.IO.StreamWriter
    Friend windowsReader As System.IO.StreamReader
    Friend windowsWriter As System.IO.StreamWriter
    Friend logReader As System.IO.StreamReader
    Friend logwriter As System.IO.StreamWriter
    ''' <summary>
    ''' Taken around denied.txt writes in the refusal branch and the alerting thread, and around the
    ''' read in refreshdeniedlog.
    ''' </summary>
    Friend loglock As New Object 'one thread at a time opens denied.txt.
    Friend mainthreadid As Integer 'monitor the id for the main thread.
    ''' <summary>
    ''' The scanner polls this at several points and sleeps in one-second steps while it is set;
    ''' each method that rewrites the list or files sets it first and clears it at the end.
    ''' </summary>
    Friend pausemain As Boolean 'used to pause the main thread while changes are being made.
    Friend refreshing As Boolean 'is the list being refreshed.
    Friend warnem As Boolean 'are we warning the user.
    Friend exitme As Boolean 'exit dialog opened on the systray.
    Friend alertmode As Boolean 'checks to make sure only one process generates a warning to the user.
    Friend counter As Integer 'counts the running processes
    ''' <summary>
    ''' Set by the scanner once the matched count reaches the number of running processes; only
    ''' resetBtn_Click sets it back to False.
    ''' </summary>
    Friend readyforalertmode As Boolean 'starts the system running.
    ''' <summary>
    ''' Computed once in syser at load, with one count for each running instance of a system name.
    ''' </summary>
    Friend syscount As Integer 'counting processes equal counter from system accepts array for comparison.
    ''' <summary>
    ''' While True, the alerting thread kills any unlisted process once a second; the scanner raises
    ''' it for the duration of a prompt.
    ''' </summary>
    Friend alertingme As Boolean 'for the app to be ready to start alerting.
    ''' <summary>
    ''' The alerting thread stores here the path of the last process it killed; the scanner reuses
    ''' it when it contains the name being asked about, because an already killed process's
    ''' MainModule can no longer be read.
    ''' </summary>
    Friend completepathname As String 'gets full path name by detecting the process ID instead of pathname.
    Friend strictmode As Boolean 'only processes previously allowed to run will run, all others will be killed. (recommended)
    Friend resetcount As Integer 'count of fresh new processes
    Friend total As Integer 'total processes
    Friend resetted As Boolean 'has the reset button been pressed
    Friend passname As String
    Friend BothMayHaveItem = New ArrayList
    ''' <summary>
    ''' Toggled between 0 and 1 by Timer1_Tick to pick which of two tray icons to show.
    ''' </summary>
    Friend freecount As Integer
    ''' <summary>
    ''' True while strict mode was forced by a running browser or mail program, so the enter and
    ''' exit balloons appear once per change rather than on every pass.
    ''' </summary>
    Friend autostrict As Boolean
    Friend webnemailrunning As Boolean
    ''' <summary>
    ''' Thread running reepershome, started last in Form1_Load; it is a foreground thread, so the
    ''' exit handlers end the process with Environment.Exit rather than relying on the form closing.
    ''' </summary>
    Friend reeper As New Threading.Thread(AddressOf reepershome)
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CheckForIllegalCrossThreadCalls = False 'must be first!
        ' Ends the whole process when the current time is past a fixed cutoff; the return value is
        ' ignored.
        Checkdate(DateTime.Now.ToString()) 'set a time period when you'd like the program not to work.
        completepathname = "Empty"
        ' Opening each file in append mode and closing it at once creates any missing file without
        ' changing existing contents, so the StreamReaders in refreshAcceptList and
        ' refreshdeniedlog find all four files.
        processWriter = New IO.StreamWriter(AppDomain.CurrentDomain.BaseDirectory & "processes.txt", True)
        windowsWriter = New IO.StreamWriter(AppDomain.CurrentDomain.BaseDirectory & "windowsnames.txt", True)
        pathsWriter = New IO.StreamWriter(AppDomain.CurrentDomain.BaseDirectory & "paths.txt", True)
        logwriter = New IO.StreamWriter(AppDomain.CurrentDomain.BaseDirectory & "denied.txt", True)
        processWriter.Close()
        windowsWriter.Close()
        pathsWriter.Close()
        logwriter.Close()
        ' Wired by AddHandler because AcceptListView_ColumnClick has no Handles clause.
        AddHandler Me.AcceptListView.ColumnClick, AddressOf AcceptListView_ColumnClick
        ' These two threads run loops that end only when exitme becomes True.
        Dim warnthread As New Threading.Thread(AddressOf warning)
        Dim alertthread As New Threading.Thread(AddressOf alerting)
        readyforalertmode = False
        exitme = False
        alertmode = False
        ' Entries are bare process names compared exactly and case-sensitively, so "System" and
        ' "Idle" must keep their capitals.
        systemaccepts.add("svchost")
        systemaccepts.add("wmiprvse")
        systemaccepts.add("explorer")
        systemaccepts.add("smss")
        systemaccepts.add("csrss")
        systemaccepts.add("inetinfo")
        systemaccepts.add("winlogon")
        systemaccepts.add("System")
        systemaccepts.add("Idle")
        systemaccepts.add("lsass")
        systemaccepts.add("rundll32")
        systemaccepts.add("services")
        systemaccepts.add("rdpclip")
        systemaccepts.add("trayIcon")
        systemaccepts.add("vbexpress")
        systemaccepts.add("wuauclt")
        systemaccepts.add("msiexec")
        systemaccepts.add("taskkill")
        systemaccepts.add("LogonUI")
        systemaccepts.add("conhost")
        systemaccepts.add("cmd")
        systemaccepts.add("taskhost")
        systemaccepts.add("Application Firewall.vshost")
        webnemail.add("iexplore")
        webnemail.add("firefox")
        webnemail.add("opera")
        webnemail.add("safari")
        webnemail.add("mozilla")
        webnemail.add("OUTLOOK")
        webnemail.add("msimn")
        webnemail.add("fcc32")
        ' The running executable's own name is added so the scanner never treats this program as
        ' unlisted, whatever its file is called.
        systemaccepts.add(System.Diagnostics.Process.GetCurrentProcess.ProcessName)
        ' Runs before simple and the worker threads because it sets syscount, and it also loads
        ' both list views.
        syser()
        pb1.Image = My.Resources.ApplicationFirewallNewLaunching.ToBitmap
        pb2.Image = SystemIcons.Warning.ToBitmap
        ContextMenuStrip1.AllowTransparency = True
        exititem.Image = SystemIcons.Error.ToBitmap
        autostrict = False
        procount()
        ' Checking a box here fires its CheckedChanged handler, which writes the same registry
        ' value back; the method ends by reloading the accept list.
        CheckSettings()
        ' On return protection is on and pausemain is False; if the accept list is empty the user
        ' may first be asked whether to seed it.
        simple()
        warnthread.Start()
        alertthread.Start()
        ' Checks onBtn again only when the run-at-logon value exists; simple has already checked
        ' it in any case.
        CheckRun()   'run at start?
        ' Brings the tray menu's on/off images into line with whichever button the steps above
        ' left checked.
        If onBtn.Checked = True Then
            OnToolStripMenuItem1.Image = ImageList1.Images(0)
            OffToolStripMenuItem1.Image = Nothing
        End If
        If offBtn.Checked = True Then
            OffToolStripMenuItem1.Image = SystemIcons.Exclamation.ToBitmap
            OnToolStripMenuItem1.Image = Nothing
        End If
        ' Started last, once the lists, counts and flags the scanner reads are in place.
        reeper.Start()
    End Sub
    ''' <summary>
    ''' Counts running instances of system names into syscount, then reloads the deny log and the
    ''' accept list.
    ''' </summary>
    Private Sub syser()
        syscount = 0
        For Each p As System.Diagnostics.Process In System.Diagnostics.Process.GetProcesses
            Try
                ' Reading ProcessName of a process that exited after GetProcesses throws, so the
                ' bare read inside Try filters such entries out before the real test.
                p.ProcessName.ToString()
            Catch 'it has ended since the snapshot.
                Continue For
            End Try
            ' Each instance counts, so twelve running svchost processes add twelve.
            If systemaccepts.contains(p.ProcessName) Then
                syscount += 1
            End If
        Next
        refreshdeniedlog()
        refreshAcceptList()
    End Sub
    Private Sub okBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles okBtn.Click
        Me.Hide()
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Hide()
    End Sub
    ''' <summary>
    ''' A right click opens the tray menu at the cursor; a left click restores the window on the
    ''' main tab and shows it in the taskbar.
    ''' </summary>
    Private Sub Cmenu_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ContextMenuStrip1.Show(Cursor.Position)
        End If
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Me.WindowState = FormWindowState.Normal
            ' Uses the page's TabIndex as a tab position, which selects mainTab only while its
            ' TabIndex equals its index in tabs.
            tabs.SelectedIndex = mainTab.TabIndex : Me.ShowInTaskbar = True
            Me.Activate()
            Me.Show()
        End If
    End Sub
    ''' <summary>
    ''' Asks for confirmation first; No returns without changing anything.
    ''' </summary>
    Private Sub exititem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles exititem.Click
        If MessageBox.Show("Are you sure you want to" & vbNewLine & "quit Application Firewall?", "Exit?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            NotifyIcon1.Dispose()
            ' exitme ends the worker loops and checking offBtn pauses the scanner before
            ' Environment.Exit ends the process and every thread in it.
            exitme = True
            offBtn.Checked = True
            Environment.Exit(0)
            Application.Exit()
            Me.Close()
        Else
            Return
        End If
    End Sub
    ''' <summary>
    ''' Scanner loop: waits while paused, works out whether the system is ready for alerts, handles
    ''' each unlisted process, sleeps two seconds and then updates strict mode from the browser and
    ''' mail settings.
    ''' </summary>
    Private Sub reepershome()
        ' CheckForIllegalCrossThreadCalls is a shared Control property; with it False this thread
        ' reads checkboxes and ListView items and sets tray properties directly, and it uses
        ' Invoke only for balloons and list reloads.
        CheckForIllegalCrossThreadCalls = False
        Dim p() As System.Diagnostics.Process
        ' Names from this pass's first snapshot, used after the kill loop to look for browser and
        ' mail programs.
        Dim processbookbeforefind As New ArrayList
        Dim poutput As System.Diagnostics.Process
        Dim relaunch As System.Diagnostics.Process
        Dim waitsecs = 0
        ' One Process object is reused for every relaunch; Start with a new FileName starts the
        ' approved program again after it was killed before the prompt.
        relaunch = New System.Diagnostics.Process()
        relaunch.StartInfo.UseShellExecute = False
        relaunch.StartInfo.RedirectStandardOutput = False
        relaunch.StartInfo.CreateNoWindow = False
        relaunch.StartInfo.RedirectStandardError = False
        ' Never ends by its condition; only the Exit While taken when exitme is seen in the
        ' counting loop leaves it.
        While 1
refresh:
            ' While paused, sleep in one-second steps and jump back here without taking a new
            ' snapshot.
            If pausemain = True Then
                Threading.Thread.Sleep(1000)
                GoTo refresh
            End If
            ' This snapshot feeds both the name list and the per-process loop below.
            p = System.Diagnostics.Process.GetProcesses()
            processbookbeforefind.Clear()
            For Each poutput In p
                Try
                processbookbeforefind.Add(poutput.ProcessName) 'get running processes.
                Catch 'it has ended since the snapshot.
                End Try
            Next
            ' processesBook is empty only before the first refreshAcceptList, which always adds
            ' this program's own name, so the first-run exit below applies only to that window.
            Dim totalprocs As Integer = processesBook.count 'get total from legal file.
            total = totalprocs + syscount
            resetted = False
            BothMayHaveItem.Clear()
            Dim listcountsets As Integer = 0
            Dim syscountsets As Integer = 0
            Dim duplicates As Integer = 0
            ' Readiness count from a second snapshot: add one if the name is a system name, plus
            ' one for each accept-list row whose text contains the name as a substring, so process
            ' "note" also matches row "notepad".
            For Each proc As System.Diagnostics.Process In System.Diagnostics.Process.GetProcesses 'GET NEWLY RUNNING PROCESSESS.
                If pausemain = True Then Exit For
                ' Leaving the outer loop here ends the thread for good.
                If exitme = True Then Exit While
                Try
                If systemaccepts.Contains(proc.ProcessName) Then syscountsets += 1 'reduce # of checks in processesbook from total.
                Catch 'it has ended since the snapshot.
                    Continue For
                End Try
                For Each ITEM As ListViewItem In AcceptListView.Items
                    If pausemain = True Then Exit For
                    If exitme = True Then Exit While
                    If ITEM.Text.Contains(proc.ProcessName) Then
                        If BothMayHaveItem.Contains(proc.ProcessName) Then duplicates += 1
                        listcountsets += 1 'reduce# of checks in listview from total.
                    End If
                Next
            Next
            ' A third snapshot gives the running count; for example 60 running, 40 system
            ' instances and 20 row matches gives 60 ≥ 60 and sets readyforalertmode. A process
            ' counts once as a system name and again for each row containing its name.
            If syscountsets + listcountsets >= System.Diagnostics.Process.GetProcesses().Length Then readyforalertmode = True Else resetted = False
            ' Handles each process from the first snapshot; a process started since then waits for
            ' the next pass.
            For Each poutput In p
                If pausemain = True Then Exit For
                ' Skips all checks while processesBook is empty.
                If totalprocs = 0 Then Exit For 'first time logins.
                waitsecs += 1
waiting:
                If pausemain = True Then
                    System.Threading.Thread.Sleep(1000)
                    GoTo waiting
                End If
' While offBtn is checked the scanner stalls here mid-pass and resumes with the same process when
' protection is turned back on.
offwait:
                If offBtn.Checked = True Then
                    System.Threading.Thread.Sleep(1000)
                    GoTo offwait
                End If
                ' Once the system is ready, alertmode is raised for each process visited, and the
                ' relaunch step later depends on it.
                If readyforalertmode = True Then alertmode = True
                Try
                    poutput.ProcessName.ToString()
                Catch 'it has ended since the snapshot.
                    Continue For
                End Try
                ' Only names on neither list go further; this test is exact, unlike the substring
                ' count used for readiness.
                If systemaccepts.Contains(poutput.ProcessName) = False Then
                    If processesBook.Contains(poutput.ProcessName) = False Then
                        ' Timer1 blinks the tray icon while an unlisted process is being handled;
                        ' each branch below stops it and restores a fixed icon.
                        Timer1.Enabled = True
                        ' Strict mode kills without asking, logs the attempt and skips to the next
                        ' process with Continue For, so the name is never added to the list.
                        If strictmode = True Then 'automatically deny to run.
                            If pausemain = True Then Exit For
                            NotifyIcon1.BalloonTipIcon = ToolTipIcon.Info
                            NotifyIcon1.BalloonTipTitle = poutput.MainWindowTitle
                            NotifyIcon1.BalloonTipText = "Process " & poutput.ProcessName & " attempted to run."
                            ' Invoke runs ShowBalloonTip on the UI thread; its argument is a
                            ' timeout in milliseconds, and Windows applies its own display
                            ' minimum.
                            Me.Invoke(New Action(Of Integer)(AddressOf NotifyIcon1.ShowBalloonTip), 2)
                            Application.DoEvents()
                            ' denied.txt is opened in append mode for each entry and closed right
                            ' after, so refreshdeniedlog can read it between entries.
                            logwriter = New IO.StreamWriter(AppDomain.CurrentDomain.BaseDirectory & "denied.txt", True)
                            Try
                                ' Kill is tried first; if it throws, taskkill /F /T ends every
                                ' process with that image name together with its child processes,
                                ' and the log marks that the fallback ran.
                                poutput.Kill()
                                logwriter.WriteLine(DateTime.Now & " " & poutput.ProcessName & " attempted to run.(Killed)")
                            Catch ex As Exception
                                Try
                                    Shell("taskkill /F /IM """ & poutput.ProcessName & ".exe"" /T", AppWinStyle.Hide)
                                    logwriter.WriteLine(DateTime.Now & " " & poutput.ProcessName & " attempted to run.(UNABLE TO KILL!)")
                                Catch
                                End Try
                            End Try
                            logwriter.Close()
                            Me.Invoke(New MethodInvoker(AddressOf refreshdeniedlog))
                            Timer1.Enabled = False
                            ' Timer1 is stopped before the fixed icon is set so a pending tick
                            ' does not replace it.
                            Dim b As New Bitmap(ImageList1.Images(2))
                            NotifyIcon1.Icon = Drawing.Icon.FromHandle(b.GetHicon)
                            Continue For
                        End If
                        ' While the prompt is open, the alerting thread kills any other unlisted
                        ' process that appears.
                        If readyforalertmode = True Then alertingme = True
                        Application.DoEvents()
                        warnem = True
                        Dim windowTitle As String = poutput.MainWindowTitle
                        ' Title shown to the user: the window title, or else the name plus ".exe",
                        ' except names containing "logon.scr", which are kept as they are; the
                        ' same rule is used for windowsnames.txt below.
                        If windowTitle = "" Then
                            If poutput.ProcessName.Contains("logon.scr") Then windowTitle = poutput.ProcessName Else windowTitle = poutput.ProcessName & ".exe"
                        End If
                        Dim ID As Integer = poutput.Id
                        Dim proname As String = poutput.ProcessName
                        Dim winname As String = poutput.MainWindowTitle
                        Dim pathname As String
                        Try
                            ' Reuses the alerting thread's stored path when it contains this name;
                            ' for example, a stored path ending in \foo.exe serves process "foo",
                            ' whose module may already be unreadable after the kill.
                            If completepathname.Contains(proname) Then
                                pathname = completepathname
                            Else
                                pathname = poutput.MainModule.FileName
                            End If
                        Catch
                            ' MainModule throws for protected or exited processes; this fallback
                            ' text contains "Unable", which the relaunch step tests so it never
                            ' tries to start it.
                            pathname = "Unable to Query, Access Denied."
                        End Try
                        ' When the system is ready, the process is killed before the question so
                        ' it is not running while the user decides; approval can restart it from
                        ' pathname.
                        If readyforalertmode = True Then
                            'RELIABLE KILLMETHOD BEFORE ASK
                            alertmode = True
                            Try
                                poutput.Kill()
                            Catch
                                Try
                                    Shell("taskkill /F /IM """ & poutput.ProcessName & ".exe"" /T", AppWinStyle.Hide)
                                Catch
                                End Try
                            End Try
                        End If
                        ' ShowDialog below blocks this thread until the user answers;
                        ' DialogResult.Yes approves the process and any other result refuses it.
                        Form3.idLabel.Text = ID : passname = proname
                        Application.DoEvents() 'form3 textchanged
                        Form3.varpass.Text = passname
                        Form3.windowLabel.Text = windowTitle
                        Form2.Show()
                        If Form3.ShowDialog() = DialogResult.Yes Then
                            Form2.Dispose()
                            Form3.Dispose()
                            Timer1.Enabled = False
                            Dim b As New Bitmap(ImageList1.Images(2))
                            NotifyIcon1.Icon = Drawing.Icon.FromHandle(b.GetHicon)
                            ' The program is restarted only when alertmode is still set, LaunchBox
                            ' is checked and a real path was found.
                            If alertmode = False Then
                            Else
                                If LaunchBox.Checked = True Then
                                    Try
                                        If pathname.Contains("Unable") = False Then
                                            relaunch.StartInfo.FileName = pathname
                                            relaunch.Start()
                                        End If
                                    Catch
                                    End Try
                                End If
                            End If
                            warnem = False
                            alertmode = False
                            ' Approval adds one line to each of the three files, so line n of
                            ' every file describes the same process; refreshAcceptList,
                            ' removeBtn_Click and the column sort all rely on that alignment.
                            processesBook.add(proname)
                            processWriter = New IO.StreamWriter(AppDomain.CurrentDomain.BaseDirectory & "processes.txt", True)
                            windowsWriter = New IO.StreamWriter(AppDomain.CurrentDomain.BaseDirectory & "windowsnames.txt", True)
                            pathsWriter = New IO.StreamWriter(AppDomain.CurrentDomain.BaseDirectory & "paths.txt", True)
                            processWriter.WriteLine(proname)
                            processWriter.Close()
                            ' Same title fallback as the prompt, so the title column matches what
                            ' the user saw.
                            If Not winname = "" Then
                                windowsWriter.WriteLine(winname)
                                windowsWriter.Close()
                            ElseIf proname.Contains("logon.scr") Then
                                windowsWriter.WriteLine(proname)
                                windowsWriter.Close()
                            Else
                                windowsWriter.WriteLine(proname & ".exe")
                                windowsWriter.Close()
                            End If
                            ' A path line is written even when the query failed, keeping the paths
                            ' file at one line per name.
                            Try
                                pathsWriter.WriteLine(pathname)
                                pathsWriter.Close()
                            Catch ex As Exception
                                pathsWriter.WriteLine("Unable to Query")
                                pathsWriter.Close()
                            End Try
                            NotifyIcon1.BalloonTipIcon = ToolTipIcon.Info
                            NotifyIcon1.BalloonTipTitle = winname
                            NotifyIcon1.BalloonTipText = "Process " & proname & " added to Accepts List."
                            Me.Invoke(New Action(Of Integer)(AddressOf NotifyIcon1.ShowBalloonTip), 2)
                            Application.DoEvents()
                            windowsWriter.Close()
                            pathsWriter.Close()
                            Form3.idLabel.Text = Nothing
                            passname = Nothing
                            Application.DoEvents()
                            Form3.varpass.Text = Nothing
                            Form3.windowLabel.Text = Nothing
                            Form3.Dispose()
                            ' Reloads the list on the UI thread; refreshAcceptList sets pausemain
                            ' while it rebuilds processesBook and clears it when done.
                            Me.Invoke(New MethodInvoker(AddressOf refreshAcceptList))
                            refreshing = True
                        Else
                            Form2.Dispose()
                            alertmode = False
                            Timer1.Enabled = False
                            Dim b As New Bitmap(ImageList1.Images(2))
                            NotifyIcon1.Icon = Drawing.Icon.FromHandle(b.GetHicon)
                            warnem = False
                            alertmode = False
                            ' Serialised with the alerting thread, which also opens denied.txt in
                            ' append mode.
                            SyncLock loglock
                            Try
                                ' A process that has already exited, for example one killed before
                                ' the prompt, is not killed again but is still logged as killed.
                                If poutput.HasExited Then
                                Else : poutput.Kill()
                                End If
                                logwriter = New IO.StreamWriter(AppDomain.CurrentDomain.BaseDirectory & "denied.txt", True)
                                logwriter.WriteLine(DateTime.Now & " " & proname & " attempted to run.(Killed)")
                            Catch ex As Exception
                                Try
                                    ' If Kill throws, taskkill ends every process with that image
                                    ' name, and the entry is logged as a problem kill.
                                    Shell("taskkill /F /IM """ & proname & ".exe"" /T", AppWinStyle.Hide)
                                    logwriter = New IO.StreamWriter(AppDomain.CurrentDomain.BaseDirectory & "denied.txt", True)
                                    logwriter.WriteLine(DateTime.Now & " " & proname & " attempted to run.(PROBLEM KILLING!)")
                                Catch
                                End Try
                            End Try
                            logwriter.Close()
                            End SyncLock
                            Me.Invoke(New MethodInvoker(AddressOf refreshdeniedlog))
                        End If
                        ' Cleared once the answer is handled, so the alerting thread stops killing
                        ' until the next unlisted process.
                        alertingme = False
                    End If
                End If
            Next
            ' Two seconds between passes, not counting any time spent waiting while paused or off.
            System.Threading.Thread.Sleep(2000)
            ' Either box reacts to the whole webnemail list, so browsers and mail programs trigger
            ' strict mode alike when either box is checked.
            If browseBox.Checked = True Or emailBox.Checked = True Then
                For Each web As String In webnemail
                    If processbookbeforefind.Contains(web) Then webnemailrunning = True
                Next
                ' Strict mode stays forced for as long as any listed program shows up in a pass;
                ' the balloon appears only when autostrict changes from False to True.
                If webnemailrunning = True Then
                    strictmode = True
                    If autostrict = False Then
                        NotifyIcon1.BalloonTipIcon = ToolTipIcon.Info
                        NotifyIcon1.BalloonTipTitle = "You are protected."
                        NotifyIcon1.BalloonTipText = "Auto Entering Strict Mode"
                        Me.Invoke(New Action(Of Integer)(AddressOf NotifyIcon1.ShowBalloonTip), 2)
                    End If
                    autostrict = True
                    Application.DoEvents()
                Else
                    ' Outside forced mode, strictmode is set back from strictBox on every pass, so
                    ' any other change to it lasts at most one pass.
                    If strictBox.Checked = False Then strictmode = False Else strictmode = True
                    If autostrict = True Then
                        NotifyIcon1.BalloonTipIcon = ToolTipIcon.Info
                        NotifyIcon1.BalloonTipTitle = "Protection you can trust."
                        NotifyIcon1.BalloonTipText = "Auto Exiting Strict Mode"
                        Me.Invoke(New Action(Of Integer)(AddressOf NotifyIcon1.ShowBalloonTip), 2)
                    End If
                    autostrict = False
                    Application.DoEvents()
                End If
            Else
                If strictBox.Checked = False Then strictmode = False Else strictmode = True
            End If
            ' Reset each pass so a browser that has closed is noticed on the next pass.
            webnemailrunning = False
        End While
    End Sub
    Private Sub OnToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        onBtn.Checked = True
    End Sub
    ''' <summary>
    ''' Runs on every change to onBtn.Checked without testing the new value; clearing pausemain lets
    ''' the scanner resume.
    ''' </summary>
    Private Sub onBtn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles onBtn.CheckedChanged
        pausemain = False
        OnToolStripMenuItem1.Image = ImageList1.Images(0)
        OffToolStripMenuItem1.Image = Nothing
        NotifyIcon1.BalloonTipIcon = ToolTipIcon.Info
        NotifyIcon1.BalloonTipTitle = "Started"
        NotifyIcon1.BalloonTipText = "Application Firewall is ON."
        NotifyIcon1.ShowBalloonTip(2)
        Application.DoEvents()
    End Sub
    Private Sub OffToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        offBtn.Checked = True
    End Sub
    Private Sub exitBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles exitBtn.Click
        If MessageBox.Show("Are you sure you want to" & vbNewLine & "quit Application Firewall?", "Exit?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            NotifyIcon1.Dispose()
            exitme = True
            offBtn.Checked = True
            Environment.Exit(0)
            Application.Exit()
            Me.Close()
        Else
            Return
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds processesBook and AcceptListView from the three files, attaching line n of
    ''' windowsnames.txt and paths.txt as sub-items of row n.
    ''' </summary>
    Private Sub refreshAcceptList()
        Dim row As Integer = 0
        ' Set so the scanner does not test against a half-filled processesBook during the rebuild.
        pausemain = True
        refreshing = True
        CheckForIllegalCrossThreadCalls = False
        processesBook.Clear()
        Try
            AcceptListView.Items.Clear()
        Catch
        End Try
        ' This program's own name is added first, so it is always allowed but never shown as a
        ' list row.
        processesBook.add(System.Diagnostics.Process.GetCurrentProcess.ProcessName)
        processReader = New System.IO.StreamReader(AppDomain.CurrentDomain.BaseDirectory & "processes.txt")
        Dim processesprocess As String
        Dim windowsprocess As String
        Dim pathprocess As String
        ' Do...Loop Until reads once before testing Peek, so an empty file yields one ReadLine of
        ' Nothing, which the check below skips.
        Do
            processesprocess = processReader.ReadLine()
            ' In VB, = Nothing is also True for an empty string, so blank lines are skipped here
            ' and in the two files below.
            If Not processesprocess = Nothing Then
                processesBook.add(processesprocess)
                AcceptListView.Items.Add(processesprocess)
            End If
        Loop Until processReader.Peek = -1
        processReader.Close()
        windowsReader = New System.IO.StreamReader(AppDomain.CurrentDomain.BaseDirectory & "windowsnames.txt")
        row = 0
        Do
            windowsprocess = windowsReader.ReadLine()
            If Not windowsprocess = Nothing Then
                ' Items(row) throws if windowsnames.txt has more non-blank lines than
                ' processes.txt.
                AcceptListView.Items(row).SubItems.Add(windowsprocess)
                row = row + 1
            End If
        Loop Until windowsReader.Peek = -1
        windowsReader.Close()
        pathsReader = New System.IO.StreamReader(AppDomain.CurrentDomain.BaseDirectory & "paths.txt")
        row = 0
        Do
            pathprocess = pathsReader.ReadLine()
            If Not pathprocess = Nothing Then
                AcceptListView.Items(row).SubItems.Add(pathprocess)
                row = row + 1
            End If
        Loop Until pathsReader.Peek = -1
        pathsReader.Close()
        refreshing = False
        pausemain = False
    End Sub
    ''' <summary>
    ''' Runs on every change to offBtn.Checked without testing the new value; setting pausemain
    ''' makes the scanner wait.
    ''' </summary>
    Private Sub offBtn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles offBtn.CheckedChanged
        pausemain = True
        OnToolStripMenuItem1.Image = Nothing
        OffToolStripMenuItem1.Image = SystemIcons.Exclamation.ToBitmap
        NotifyIcon1.BalloonTipIcon = ToolTipIcon.Warning
        NotifyIcon1.BalloonTipTitle = "Stopped"
        NotifyIcon1.BalloonTipText = "Application Firewall is OFF."
        NotifyIcon1.ShowBalloonTip(2)
        Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Only ticks or clears the row checkboxes; removeBtn_Click does the removal.
    ''' </summary>
    Private Sub selectallBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles selectallBtn.Click
        If MessageBox.Show("Are you sure you want to remove all exceptions?" & vbNewLine & "We only recommend doing this if you are trying to recover from a virus, trojan, or spyware.", "All running processes except those required to run windows will be killed!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
            For Each ITEM As ListViewItem In AcceptListView.Items
                ITEM.Checked = True
            Next
        Else
            For Each ITEM As ListViewItem In AcceptListView.Items
                ITEM.Checked = False
            Next
        End If
    End Sub
    ''' <summary>
    ''' Truncates the three files, removes the checked rows, then writes every remaining row back
    ''' and rebuilds processesBook from them.
    ''' </summary>
    Private Sub removeBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles removeBtn.Click
        pausemain = True
        ' Opening with append False empties each file before the rows are written back.
        processWriter = New IO.StreamWriter(AppDomain.CurrentDomain.BaseDirectory & "processes.txt", False)
        windowsWriter = New IO.StreamWriter(AppDomain.CurrentDomain.BaseDirectory & "windowsnames.txt", False)
        pathsWriter = New IO.StreamWriter(AppDomain.CurrentDomain.BaseDirectory & "paths.txt", False)
        processWriter.Close()
        windowsWriter.Close()
        pathsWriter.Close()
        processesBook.Clear()
        ' Iterates over a copy, because removing rows from Items during enumeration would disturb
        ' the loop.
        For Each itemTitle As System.Windows.Forms.ListViewItem In New ArrayList(Me.AcceptListView.Items)
            If itemTitle.Checked = True Then
                itemTitle.Remove()
            End If
        Next
        processWriter = New IO.StreamWriter(AppDomain.CurrentDomain.BaseDirectory & "processes.txt", True)
        windowsWriter = New IO.StreamWriter(AppDomain.CurrentDomain.BaseDirectory & "windowsnames.txt", True)
        pathsWriter = New IO.StreamWriter(AppDomain.CurrentDomain.BaseDirectory & "paths.txt", True)
        For Each itemTitle As System.Windows.Forms.ListViewItem In Me.AcceptListView.Items
            processWriter.WriteLine(itemTitle.Text)
            processesBook.add(itemTitle.Text)
            ' Each row must already have both sub-items; a row loaded without a title or path
            ' makes SubItems(1) or SubItems(2) throw.
            windowsWriter.WriteLine(itemTitle.SubItems(1).Text)
            pathsWriter.WriteLine(itemTitle.SubItems(2).Text)
        Next
        processWriter.Close()
        windowsWriter.Close()
        pathsWriter.Close()
        pausemain = False
    End Sub
    Private Sub AddToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddToolStripMenuItem.Click
        tabs.SelectedIndex = acceptsTab.TabIndex : Me.Show()
    End Sub
    Private Sub DenyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DenyToolStripMenuItem.Click
        tabs.SelectedIndex = denyTab.TabIndex : Me.Show()
    End Sub
    Private Sub StrictRulesOnOffToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If strictmode = True Then
            strictmode = False
            NotifyIcon1.BalloonTipIcon = ToolTipIcon.Warning
            NotifyIcon1.BalloonTipTitle = "Strict Rules OFF"
            NotifyIcon1.BalloonTipText = "Application Firewall Strict Rules is OFF."
            NotifyIcon1.ShowBalloonTip(2)
        ElseIf strictmode = False Then
            strictmode = True
            NotifyIcon1.BalloonTipIcon = ToolTipIcon.Info
            NotifyIcon1.BalloonTipTitle = "Strict Rules ON"
            NotifyIcon1.BalloonTipText = "Application Firewall Strict Rules is On."
            NotifyIcon1.ShowBalloonTip(2)
        End If
        Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Reloads denylistView from denied.txt, one row per line, under loglock so no writer is
    ''' appending meanwhile.
    ''' </summary>
    Private Sub refreshdeniedlog()
        pausemain = True
        CheckForIllegalCrossThreadCalls = False
        denylistView.Items.Clear()
        SyncLock loglock
        logReader = New System.IO.StreamReader(AppDomain.CurrentDomain.BaseDirectory & "denied.txt")
        Dim logprocess As String
        Dim row As Integer = 0
        ' Peek is tested before reading, so an empty log gives no rows.
        Do Until logReader.Peek < 0
            logprocess = logReader.ReadLine()
            denylistView.Items.Add(logprocess)
            row = row + 1
        Loop
        logReader.Close()
        End SyncLock
        pausemain = False
    End Sub
    Private Sub clearlogBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles clearlogBtn.Click
        ' Opening with append False truncates the log to zero length before it is reloaded.
        logwriter = New IO.StreamWriter(AppDomain.CurrentDomain.BaseDirectory & "denied.txt", False)
        logwriter.Close()
        refreshdeniedlog()
    End Sub
    ''' <summary>
    ''' Writes the quoted executable path to the per-user Run key so Windows starts the program at
    ''' logon; unchecking deletes the value and ignores the error when it is absent.
    ''' </summary>
    Private Sub startwBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles startwBox.CheckedChanged
        Dim WshShell As Object
        Dim temp As String
        WshShell = CreateObject("WScript.Shell")
        temp = Application.ExecutablePath
        If startwBox.Checked = True Then
            WshShell.RegWrite("HKEY_CURRENT_USER\SOFTWARE\Microsoft\Windows\CurrentVersion\Run\Application Firewall", """" & temp & """", "REG_SZ")
        ElseIf startwBox.Checked = False Then
            Try
                WshShell.RegDelete("HKEY_CURRENT_USER\SOFTWARE\Microsoft\Windows\CurrentVersion\Run\Application Firewall")
            Catch ex As Exception
            End Try
        End If
    End Sub
    ''' <summary>
    ''' RegRead throws when the Run value is missing, which leaves onBtn as it was; a non-empty
    ''' value turns protection on.
    ''' </summary>
    Private Sub CheckRun()
        Dim autochecker, val As Object
        autochecker = CreateObject("WScript.Shell")
        Try
            val = autochecker.regread("HKEY_CURRENT_USER\SOFTWARE\Microsoft\Windows\CurrentVersion\Run\Application Firewall")
            If val = "" Then Exit Try Else onBtn.Checked = True
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Restores each checkbox from its registry value. The handlers store """" &amp; "1" &amp;
    ''' """", so RegRead returns the three-character text "1" with quotes, which is not equal to
    ''' "1", and the Else branch checks the box; a missing value throws and leaves the box
    ''' unchecked.
    ''' </summary>
    Private Sub CheckSettings()
        ' Started only when StartMinMode exists; it hides the form five seconds later.
        Dim hiderthread As New Threading.Thread(AddressOf Hider)
        Dim autochecker, val As Object
        autochecker = CreateObject("WScript.Shell")
        Try
            val = autochecker.regread("HKEY_CURRENT_USER\SOFTWARE\APPLICATION FIREWALL\StrictMode")
            If val = "1" Then Exit Try Else strictBox.Checked = True : Exit Try
        Catch ex As Exception
        End Try
        Try
            val = autochecker.regread("HKEY_CURRENT_USER\SOFTWARE\Microsoft\Windows\CurrentVersion\Run\Application Firewall")
            If val = "" Then Exit Try Else startwBox.Checked = True : Exit Try
        Catch ex As Exception
        End Try
        Try
            val = autochecker.regread("HKEY_CURRENT_USER\SOFTWARE\APPLICATION FIREWALL\AudioMode")
            If val = "1" Then Exit Try Else soundBox.Checked = True : Exit Try
        Catch ex As Exception
        End Try
        Try
            val = autochecker.regread("HKEY_CURRENT_USER\SOFTWARE\APPLICATION FIREWALL\relaunchmode")
            If val = "1" Then Exit Try Else LaunchBox.Checked = True : Exit Try
        Catch ex As Exception
        End Try
        Try
            val = autochecker.regread("HKEY_CURRENT_USER\SOFTWARE\APPLICATION FIREWALL\StartMinMode")
            If val = "" Then Exit Try Else startminBox.Checked = True : hiderthread.Start() : Exit Try
        Catch ex As Exception
        End Try
        Try
            val = autochecker.regread("HKEY_CURRENT_USER\SOFTWARE\APPLICATION FIREWALL\browsemode")
            If val = "1" Then Exit Try Else browseBox.Checked = True : Exit Try
        Catch ex As Exception
        End Try
        Try
            val = autochecker.regread("HKEY_CURRENT_USER\SOFTWARE\APPLICATION FIREWALL\emailmode")
            If val = "1" Then Exit Try Else emailBox.Checked = True : Exit Try
        Catch ex As Exception
        End Try
        ' Reloads the accept list after the settings are applied.
        refreshAcceptList()
    End Sub
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Process.Start("www.renravio.net") : Return
    End Sub
    ''' <summary>
    ''' Once a second tries to bring a window with the warning caption to the front; AppActivate
    ''' throws when none exists, so the sound plays only while such a window is open.
    ''' </summary>
    Private Sub warning()
        Do
            Try
                AppActivate("Application Firewall Warning!")
                ' A checked soundBox means silence; WaitToComplete blocks this thread for the
                ' whole sound before the one-second sleep.
                If Not soundBox.Checked = True Then My.Computer.Audio.Play(My.Resources.warnsound, AudioPlayMode.WaitToComplete)
                System.Threading.Thread.Sleep(1000)
            Catch ex As Exception
                System.Threading.Thread.Sleep(1000)
            End Try
        Loop Until exitme = True
    End Sub
    ''' <summary>
    ''' Checking stores the value and sets strictmode; unchecking deletes it and clears strictmode
    ''' even if the delete fails.
    ''' </summary>
    Private Sub strictBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles strictBox.CheckedChanged
        Dim WshShell As Object
        Dim temp As String
        WshShell = CreateObject("WScript.Shell")
        temp = "1"
        If strictBox.Checked = True Then
            strictmode = True
            WshShell.RegWrite("HKEY_CURRENT_USER\SOFTWARE\APPLICATION FIREWALL\StrictMode", """" & temp & """", "REG_SZ")
        End If
        If strictBox.Checked = False Then
            strictmode = False
            Try
                WshShell.RegDelete("HKEY_CURRENT_USER\SOFTWARE\APPLICATION FIREWALL\StrictMode")
            Catch ex As Exception
                strictmode = False
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Once a second, while readyforalertmode and alertingme are both True, kills each running
    ''' process on neither list and logs it under loglock.
    ''' </summary>
    Private Sub alerting()
        Dim p() As System.Diagnostics.Process = System.Diagnostics.Process.GetProcesses()
        CheckForIllegalCrossThreadCalls = False
        Do
            If readyforalertmode = True Then
                If alertingme = True Then
                    p = System.Diagnostics.Process.GetProcesses()
                    For Each i In p
                        ' resetBtn_Click sets resetted to stop a pass already in progress.
                        If resetted = True Then Exit For
                        Try
                            i.ProcessName.ToString()
                        Catch 'it has ended since the snapshot.
                            Continue For
                        End Try
                        If systemaccepts.contains(i.ProcessName) = False Then
                            If processesBook.Contains(i.ProcessName) = False Then
                                Try
                                    ' Overwritten for each process killed, so the last one wins;
                                    ' the scanner uses it only when it contains the name it is
                                    ' asking about.
                                    completepathname = i.MainModule.FileName
                                Catch
                                    completepathname = "Unable to Query, Access Denied."
                                End Try
                                SyncLock loglock
                                logwriter = New IO.StreamWriter(AppDomain.CurrentDomain.BaseDirectory & "denied.txt", True)
                                Try
                                    i.Kill()
                                    logwriter.WriteLine(DateTime.Now & " " & i.ProcessName & " attempted to run.(Killed)")
                                Catch ex As Exception
                                    Try
                                        Shell("taskkill /F /IM """ & i.ProcessName & ".exe"" /T", AppWinStyle.Hide)
                                        logwriter.WriteLine(DateTime.Now & " " & i.ProcessName & " attempted to run.(UNABLE TO KILL!)")
                                    Catch
                                    End Try
                                End Try
                                logwriter.Close()
                                End SyncLock
                            End If
                        End If
                    Next
                Else : Threading.Thread.Sleep(1000)
                End If
            End If
            Threading.Thread.Sleep(1000)
        Loop Until exitme = True
    End Sub
    ''' <summary>
    ''' A checked box stores AudioMode, which the warning thread reads through soundBox to stay
    ''' silent.
    ''' </summary>
    Private Sub soundBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles soundBox.CheckedChanged
        Dim WshShell As Object
        Dim temp As String
        WshShell = CreateObject("WScript.Shell")
        temp = "1"
        If soundBox.Checked = True Then WshShell.RegWrite("HKEY_CURRENT_USER\SOFTWARE\APPLICATION FIREWALL\AudioMode", """" & temp & """", "REG_SZ")
        If soundBox.Checked = False Then
            Try
                WshShell.RegDelete("HKEY_CURRENT_USER\SOFTWARE\APPLICATION FIREWALL\AudioMode")
            Catch ex As Exception
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Sets counter to the number of processes in one snapshot, the same as the array's Length.
    ''' </summary>
    Sub procount()
        Dim p() As System.Diagnostics.Process = System.Diagnostics.Process.GetProcesses()
        CheckForIllegalCrossThreadCalls = False
        counter = 0
        For Each i In p
            counter += 1
        Next
    End Sub
    Private Sub createfilesforio()
        If Not IO.File.Exists(AppDomain.CurrentDomain.BaseDirectory & "processes.txt") Then IO.File.Create(AppDomain.CurrentDomain.BaseDirectory & "processes.txt")
        If Not IO.File.Exists(AppDomain.CurrentDomain.BaseDirectory & "windowsnames.txt") Then IO.File.Create(AppDomain.CurrentDomain.BaseDirectory & "windowsnames.txt")
        If Not IO.File.Exists(AppDomain.CurrentDomain.BaseDirectory & "paths.txt") Then IO.File.Create(AppDomain.CurrentDomain.BaseDirectory & "paths.txt")
        If Not IO.File.Exists(AppDomain.CurrentDomain.BaseDirectory & "denied.txt") Then IO.File.Create(AppDomain.CurrentDomain.BaseDirectory & "denied.txt")
    End Sub
    ''' <summary>
    ''' Loads the three allow-list files and denied.txt into processesBook and both list views,
    ''' aligning sub-items by row as refreshAcceptList does, but it keeps blank lines and clears
    ''' nothing first.
    ''' </summary>
    Private Sub populatearraylists()
        processReader = New System.IO.StreamReader(AppDomain.CurrentDomain.BaseDirectory & "processes.txt")
        Dim processesprocess As String
        Dim windowsprocess As String
        Dim pathprocess As String
        Dim row As Integer
        Dim logfileprocess As String
        Do Until processReader.Peek = -1
            processesprocess = processReader.ReadLine()
            processesBook.Add(processesprocess)
            AcceptListView.Items.Add(processesprocess)
        Loop
        processReader.Close()
        windowsReader = New System.IO.StreamReader(AppDomain.CurrentDomain.BaseDirectory & "windowsnames.txt")
        row = 0
        Do Until windowsReader.Peek = -1
            windowsprocess = windowsReader.ReadLine()
            AcceptListView.Items(row).SubItems.Add(windowsprocess)
            row = row + 1
        Loop
        windowsReader.Close()
        pathsReader = New System.IO.StreamReader(AppDomain.CurrentDomain.BaseDirectory & "paths.txt")
        row = 0
        Do Until pathsReader.Peek = -1
            pathprocess = pathsReader.ReadLine()
            AcceptListView.Items(row).SubItems.Add(pathprocess)
            row = row + 1
        Loop
        pathsReader.Close()
        logReader = New System.IO.StreamReader(AppDomain.CurrentDomain.BaseDirectory & "denied.txt")
        row = 0
        Do Until logReader.Peek = -1
            logfileprocess = logReader.ReadLine()
            denylistView.Items.Add(logfileprocess)
            row = row + 1
        Loop
        logReader.Close()
    End Sub
    ''' <summary>
    ''' A stored StartMinMode value makes CheckSettings start the Hider thread at the next launch.
    ''' </summary>
    Private Sub startminBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles startminBox.CheckedChanged
        Dim WshShell As Object
        Dim temp As String
        WshShell = CreateObject("WScript.Shell")
        temp = "1"
        If startminBox.Checked = True Then
            WshShell.RegWrite("HKEY_CURRENT_USER\SOFTWARE\APPLICATION FIREWALL\StartMinMode", """" & temp & """", "REG_SZ")
        End If
        If startminBox.Checked = False Then
            Try
                WshShell.RegDelete("HKEY_CURRENT_USER\SOFTWARE\APPLICATION FIREWALL\StartMinMode")
            Catch ex As Exception
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Waits five seconds so load has finished and the form is shown, then hides it through Invoke
    ''' on the UI thread.
    ''' </summary>
    Private Sub Hider()
        System.Threading.Thread.Sleep(5000)
        Me.Invoke(New MethodInvoker(AddressOf Me.Hide))
    End Sub
    Private Sub AcceptListView_ColumnClick(ByVal sender As Object, ByVal e As ColumnClickEventArgs)
        Dim lviCurrent As ListViewItem
        pausemain = True
        ' A click on a new column always starts ascending; a second click on the same column flips
        ' the direction kept in sortSense.
        If e.Column <> sortColumn Then
            sortColumn = e.Column
            AcceptListView.Sorting = SortOrder.Ascending
        Else
            If sortSense = SortOrder.Ascending Then
                AcceptListView.Sorting = SortOrder.Descending
            Else
                AcceptListView.Sorting = SortOrder.Ascending
            End If
        End If
        ' sortSense keeps the direction because Sorting is set back to None at the end of this
        ' method.
        sortSense = AcceptListView.Sorting
        AcceptListView.Sort()
        ' Assigning ListViewItemSorter re-sorts the items with the new comparer, so the final
        ' order follows the clicked column and direction.
        AcceptListView.ListViewItemSorter = New ListViewItemComparer(e.Column, AcceptListView.Sorting)
        ' The files are deleted and rewritten in the new row order so that line n of each file
        ' still matches row n; each row needs both sub-items here.
        My.Computer.FileSystem.DeleteFile(AppDomain.CurrentDomain.BaseDirectory & "processes.txt") : My.Computer.FileSystem.DeleteFile(AppDomain.CurrentDomain.BaseDirectory & "windowsnames.txt") : My.Computer.FileSystem.DeleteFile(AppDomain.CurrentDomain.BaseDirectory & "paths.txt")
        processWriter = New IO.StreamWriter(AppDomain.CurrentDomain.BaseDirectory & "processes.txt", True)
        windowsWriter = New IO.StreamWriter(AppDomain.CurrentDomain.BaseDirectory & "windowsnames.txt", True)
        pathsWriter = New IO.StreamWriter(AppDomain.CurrentDomain.BaseDirectory & "paths.txt", True)
        For Each lviCurrent In AcceptListView.Items
            processWriter.WriteLine(lviCurrent.Text)
            windowsWriter.WriteLine(lviCurrent.SubItems(1).Text)
            pathsWriter.WriteLine(lviCurrent.SubItems(2).Text)
        Next
        processWriter.Close()
        windowsWriter.Close()
        pathsWriter.Close()
        AcceptListView.Sorting = SortOrder.None
        pausemain = False
    End Sub
    ''' <summary>
    ''' A stored relaunchmode checks LaunchBox at load, and the scanner then restarts approved
    ''' programs it killed before asking.
    ''' </summary>
    Private Sub launchBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LaunchBox.CheckedChanged
        Dim WshShell As Object
        Dim temp As String
        WshShell = CreateObject("WScript.Shell")
        temp = "1"
        If LaunchBox.Checked = True Then
            WshShell.RegWrite("HKEY_CURRENT_USER\SOFTWARE\APPLICATION FIREWALL\relaunchmode", """" & temp & """", "REG_SZ")
        End If
        If LaunchBox.Checked = False Then
            Try
                WshShell.RegDelete("HKEY_CURRENT_USER\SOFTWARE\APPLICATION FIREWALL\relaunchmode")
            Catch ex As Exception
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Unchecking clears strictmode at once, and the scanner sets it again from strictBox on its
    ''' next pass; the exit balloon appears only when emailBox is also unchecked.
    ''' </summary>
    Private Sub browseBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles browseBox.CheckedChanged
        Dim WshShell As Object
        Dim temp As String
        WshShell = CreateObject("WScript.Shell")
        temp = "1"
        If browseBox.Checked = True Then
            WshShell.RegWrite("HKEY_CURRENT_USER\SOFTWARE\APPLICATION FIREWALL\browsemode", """" & temp & """", "REG_SZ")
        End If
        If browseBox.Checked = False Then
            strictmode = False
            Try
                WshShell.RegDelete("HKEY_CURRENT_USER\SOFTWARE\APPLICATION FIREWALL\browsemode")
            Catch ex As Exception
            End Try
            If emailBox.Checked = False Then
                NotifyIcon1.BalloonTipIcon = ToolTipIcon.Info
                NotifyIcon1.BalloonTipTitle = "Protection you can trust."
                NotifyIcon1.BalloonTipText = "Auto Exiting Strict Mode"
                NotifyIcon1.ShowBalloonTip(2)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Clears readiness and the whole allow list, then lets simple ask again whether to seed the
    ''' list from the processes now running.
    ''' </summary>
    Private Sub resetBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles resetBtn.Click
        readyforalertmode = False
        alertmode = False
        pausemain = True
        resetcount = 0
        resetted = True
        procount()
        ' DeleteFile throws if any of the three files is missing.
        My.Computer.FileSystem.DeleteFile(AppDomain.CurrentDomain.BaseDirectory & "processes.txt") : My.Computer.FileSystem.DeleteFile(AppDomain.CurrentDomain.BaseDirectory & "windowsnames.txt") : My.Computer.FileSystem.DeleteFile(AppDomain.CurrentDomain.BaseDirectory & "paths.txt")
        ' The two-second pause matches the scanner's sleep between passes, giving it time to reach
        ' a point where it checks pausemain.
        System.Threading.Thread.Sleep(2000)
        resetcount = processesBook.Count
        processesBook.Clear()
        For Each itemTitle As System.Windows.Forms.ListViewItem In New ArrayList(Me.AcceptListView.Items)
            itemTitle.Remove()
        Next
        ' Empty files are recreated so the readers in refreshAcceptList find them.
        processWriter = New IO.StreamWriter(AppDomain.CurrentDomain.BaseDirectory & "processes.txt", True)
        windowsWriter = New IO.StreamWriter(AppDomain.CurrentDomain.BaseDirectory & "windowsnames.txt", True)
        pathsWriter = New IO.StreamWriter(AppDomain.CurrentDomain.BaseDirectory & "paths.txt", True)
        processWriter.Close()
        windowsWriter.Close()
        pathsWriter.Close()
        simple()
        pausemain = False
    End Sub
    ''' <summary>
    ''' Returns False when RunCount equals 1 after VB's late-bound conversion, or when the value is
    ''' missing, in which case it also shows a message; any other value gives True.
    ''' </summary>
    Private Function Red() As Boolean
        Dim WshShell As Object = CreateObject("WScript.Shell")
        Try
            Dim zx = WshShell.regread("HKEY_CURRENT_USER\SOFTWARE\APPLICATION FIREWALL\RunCount")
            If zx = 1 Then Return False Else Return True
        Catch ex As Exception
            MessageBox.Show("Exception Exist Yet.")
            Return False
        End Try
    End Function
    Sub searchinfo(ByVal gohere As String)
    End Sub
    ''' <summary>
    ''' Disposes the tray icon on every text change, then, unless the text is "Changed", starts a
    ''' thread that opens a Google search for the text.
    ''' </summary>
    Sub passvar_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles passvar.TextChanged
        Dim searchthread As New Threading.Thread(AddressOf search)
        CheckForIllegalCrossThreadCalls = False
        NotifyIcon1.Dispose()
        If Me.passvar.Text = "Changed" Then Exit Sub
        searchthread.Start()
    End Sub
    Private Sub search()
        Process.Start("http://www.google.com/#hl=en&q=" & passvar.Text & ".exe process")
    End Sub
    ''' <summary>
    ''' Acts only while protection is off, so repeated clicks do not fire onBtn's balloon again.
    ''' </summary>
    Private Sub OnToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OnToolStripMenuItem1.Click
        If onBtn.Checked = False Then
            onBtn.Checked = True
            OnToolStripMenuItem1.Image = ImageList1.Images(0)
            OffToolStripMenuItem1.Image = Nothing
        End If
    End Sub
    Private Sub OffToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OffToolStripMenuItem1.Click
        If offBtn.Checked = False Then
            offBtn.Checked = True
            OffToolStripMenuItem1.Image = SystemIcons.Exclamation.ToBitmap
            OnToolStripMenuItem1.Image = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Toggles strictBox, whose handler stores the setting and sets strictmode; the shield image
    ''' shows the current state.
    ''' </summary>
    Private Sub StrictRulesOnOffToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StrictRulesOnOffToolStripMenuItem1.Click
        If strictBox.Checked = True Then
            strictBox.Checked = False
            StrictRulesOnOffToolStripMenuItem1.Image = Nothing
        Else
            strictBox.Checked = True
            StrictRulesOnOffToolStripMenuItem1.Image = SystemIcons.Shield.ToBitmap
        End If
    End Sub
    Private Sub SettingsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SettingsToolStripMenuItem.Click
        tabs.SelectedIndex = aboutTab.TabIndex : Me.Show()
    End Sub
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Threading.Thread.CurrentThread.IsBackground = True
        ' Alternates two tray icons on each tick to make the icon blink while Timer1 is enabled.
        If freecount = 1 Then
            NotifyIcon1.Icon = My.Resources.ApplicationFirewallNew
            freecount = 0
        Else
            NotifyIcon1.Icon = My.Resources.ApplicationFirewallNewLaunching
            freecount = 1
        End If
    End Sub
    ''' <summary>
    ''' Compares the current time with a fixed cutoff and ends the process after showing a message
    ''' once it has passed; the argument is not read.
    ''' </summary>
    Function Checkdate(ByVal nowdate As Object) As Object
        Dim thewhen As New DateTime(2011, 10, 1, 9, 2, 0)
        Dim now As DateTime = DateTime.Now
        If DateTime.Compare(now, thewhen) > 0 Then
            MessageBox.Show("Sorry your evaluation period has ended.")
            Environment.Exit(0)
        End If
        Return False
    End Function
    ''' <summary>
    ''' Pauses the scanner and shows protection as off while the list may be seeded, then reloads
    ''' both lists and turns protection back on.
    ''' </summary>
    Sub simple()
        pausemain = True
        onBtn.Checked = False
        offBtn.Checked = True
        ' The question is asked only when the accept list is empty, for example on first run or
        ' after a reset.
        If AcceptListView.Items.Count = 0 Then
            If Dialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dialog1.Simple = True
            Else : Dialog1.Simple = False
            End If
        End If
        If Dialog1.Simple = True Then
            ' Each running non-system instance is appended with a name, title and path line, so
            ' two notepad instances give two identical rows.
            For Each p As System.Diagnostics.Process In System.Diagnostics.Process.GetProcesses
                Try
                    p.ProcessName.ToString()
                Catch 'it has ended since the snapshot.
                    Continue For
                End Try
                If systemaccepts.contains(p.ProcessName) Then
                Else
                    processWriter = New IO.StreamWriter(AppDomain.CurrentDomain.BaseDirectory & "processes.txt", True)
                    windowsWriter = New IO.StreamWriter(AppDomain.CurrentDomain.BaseDirectory & "windowsnames.txt", True)
                    pathsWriter = New IO.StreamWriter(AppDomain.CurrentDomain.BaseDirectory & "paths.txt", True)
                    processWriter.WriteLine(p.ProcessName)
                    processWriter.Close()
                    Dim proname, pathname, winname
                    proname = p.ProcessName
                    winname = p.MainWindowTitle
                    If Not winname = "" Then
                        windowsWriter.WriteLine(winname)
                        windowsWriter.Close()
                    ElseIf proname.Contains("logon.scr") Then
                        windowsWriter.WriteLine(proname)
                        windowsWriter.Close()
                    Else
                        windowsWriter.WriteLine(proname & ".exe")
                        windowsWriter.Close()
                    End If
                    Try
                        pathname = p.MainModule.FileName
                    Catch
                        pathname = "Access Denied."
                    End Try
                    Try
                        pathsWriter.WriteLine(pathname)
                        pathsWriter.Close()
                    Catch ex As Exception
                        pathsWriter.WriteLine("Unable to Query")
                        pathsWriter.Close()
                    End Try
                End If
            Next
        End If
        refreshAcceptList()
        refreshdeniedlog()
        ' Cleared so that a later call seeds the list only after a fresh answer.
        Dialog1.Simple = False
        ' Setting the buttons fires their CheckedChanged handlers, which show the ON balloon, and
        ' pausemain is then cleared explicitly.
        onBtn.Checked = True
        offBtn.Checked = False
        OnToolStripMenuItem1.Image = ImageList1.Images(0)
        OffToolStripMenuItem1.Image = Nothing
        pausemain = False
    End Sub
    ''' <summary>
    ''' Mirrors browseBox_CheckedChanged: unchecking clears strictmode until the scanner's next
    ''' pass, and the exit balloon appears only when browseBox is also unchecked.
    ''' </summary>
    Private Sub emailBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles emailBox.CheckedChanged
        Dim WshShell As Object
        Dim temp As String
        WshShell = CreateObject("WScript.Shell")
        temp = "1"
        If emailBox.Checked = True Then
            WshShell.RegWrite("HKEY_CURRENT_USER\SOFTWARE\APPLICATION FIREWALL\emailmode", """" & temp & """", "REG_SZ")
        End If
        If emailBox.Checked = False Then
            strictmode = False
            Try
                WshShell.RegDelete("HKEY_CURRENT_USER\SOFTWARE\APPLICATION FIREWALL\emailmode")
            Catch ex As Exception
            End Try
            If browseBox.Checked = False Then
                NotifyIcon1.BalloonTipIcon = ToolTipIcon.Info
                NotifyIcon1.BalloonTipTitle = "Protection you can trust."
                NotifyIcon1.BalloonTipText = "Auto Exiting Strict Mode"
                NotifyIcon1.ShowBalloonTip(2)
            End If
        End If
    End Sub
End Class

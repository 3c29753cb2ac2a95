''' <summary>
''' Exercises the Accepts and deny lists on a Form1 started without its threads. Most tests first
''' write the three list files, whose lines match by position. They then start up, act through
''' Form1's buttons, dialogs or column clicks, and check both the files and the list views.
''' </summary>
Public Class ListTests
    Inherits Behind

    ''' <summary>
    ''' Writes one line per name to each file so entries line up by index; upper-case window names
    ''' and /opt paths let the assertions tell the three files apart.
    ''' </summary>
    Private Sub Accepts(ParamArray names() As String)
        IO.File.WriteAllLines(Folder & "processes.txt", names)
        IO.File.WriteAllLines(Folder & "windowsnames.txt", names.Select(Function(n) n.ToUpper()))
        IO.File.WriteAllLines(Folder & "paths.txt", names.Select(Function(n) "/opt/" & n))
    End Sub

    <Fact>
    Public Sub RemoveDeletesTheCheckedEntries()
        Accepts("editor", "player", "viewer")
        StartUp()
        ' Checking items 0 and 1 marks editor and player, so viewer must be all that is left in
        ' every file and in the list.
        f.AcceptListView.Items(0).Checked = True
        f.AcceptListView.Items(1).Checked = True
        Click(f.removeBtn)
        Assert.Equal({"viewer"}, IO.File.ReadAllLines(Folder & "processes.txt"))
        Assert.Equal({"VIEWER"}, IO.File.ReadAllLines(Folder & "windowsnames.txt"))
        Assert.Equal({"/opt/viewer"}, IO.File.ReadAllLines(Folder & "paths.txt"))
        Assert.Equal({"viewer"}, f.AcceptListView.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
        Assert.DoesNotContain("editor", DirectCast(f.processesBook, ArrayList).Cast(Of String))
        Click(f.removeBtn) 'nothing checked
        Assert.Equal({"viewer"}, IO.File.ReadAllLines(Folder & "processes.txt"))
    End Sub

    <Fact>
    Public Sub ResetEmptiesTheListAndAsksAgain()
        Accepts("editor", "player", "viewer", "writer")
        StartUp()
        Dim asked As Integer = 0
        ' Counts each time the first-run dialog appears; Begin's own handler still answers it with
        ' Cancel, so the emptied list is not filled again.
        AddHandler Dialog1.Shown, Sub() asked += 1
        Click(f.resetBtn)
        Assert.Equal(1, asked)
        Assert.Equal(0, f.AcceptListView.Items.Count)
        Assert.Empty(IO.File.ReadAllLines(Folder & "processes.txt"))
        Assert.Empty(IO.File.ReadAllLines(Folder & "paths.txt"))
    End Sub

    <Fact>
    Public Sub SelectAllAsksThenChecksOrUnchecksAll()
        Accepts("editor", "player")
        StartUp()
        ' The answering thread waits for the question's window to appear, so it has to start
        ' before the click that shows it; Yes checks every item and No unchecks them.
        ClickWhenShown("Yes")
        Click(f.selectallBtn)
        Assert.True(f.AcceptListView.Items.Cast(Of ListViewItem).All(Function(i) i.Checked))
        ClickWhenShown("No")
        Click(f.selectallBtn)
        Assert.True(f.AcceptListView.Items.Cast(Of ListViewItem).All(Function(i) Not i.Checked))
    End Sub

    <Fact>
    Public Sub ColumnClickSortsAndSavesTheOrder()
        IO.File.WriteAllLines(Folder & "processes.txt", {"player", "editor", "viewer"})
        IO.File.WriteAllLines(Folder & "windowsnames.txt", {"Music", "Text", "Images"})
        IO.File.WriteAllLines(Folder & "paths.txt", {"/opt/player", "/opt/editor", "/opt/viewer"})
        StartUp()
        f.AcceptListView.Handle.ToString() 'Mono's ListView sorts only once it has a window, as it has in the shown program.
        Dim columnClick = GetType(ListView).GetMethod("OnColumnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        ' Column 0 sorts by process name, so player, editor, viewer becomes editor, player,
        ' viewer, and the paths file follows the same order.
        columnClick.Invoke(f.AcceptListView, {New ColumnClickEventArgs(0)})
        Assert.Equal({"editor", "player", "viewer"}, IO.File.ReadAllLines(Folder & "processes.txt"))
        Assert.Equal({"/opt/editor", "/opt/player", "/opt/viewer"}, IO.File.ReadAllLines(Folder & "paths.txt"))
        ' Column 1 sorts by window name (Images, Music, Text), which carries the processes along
        ' as viewer, player, editor.
        columnClick.Invoke(f.AcceptListView, {New ColumnClickEventArgs(1)})
        Assert.Equal({"Images", "Music", "Text"}, IO.File.ReadAllLines(Folder & "windowsnames.txt"))
        Assert.Equal({"viewer", "player", "editor"}, IO.File.ReadAllLines(Folder & "processes.txt"))
        Assert.Equal("viewer", f.AcceptListView.Items(0).Text)
    End Sub

    <Fact>
    Public Sub ClearAllEmptiesTheDenyLog()
        IO.File.WriteAllText(Folder & "denied.txt", "1/2/2011 intruder attempted to run.(Killed)" & vbNewLine)
        StartUp()
        Click(f.clearlogBtn)
        Assert.Equal("", IO.File.ReadAllText(Folder & "denied.txt"))
        Assert.Equal(0, f.denylistView.Items.Count)
    End Sub
End Class

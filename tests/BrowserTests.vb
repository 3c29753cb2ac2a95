''' <summary>
''' Checks that Form1's link and Form3's search each send one address to the shell's opener, reading
''' back the addresses that were opened from a temporary file.
''' </summary>
Public Class BrowserTests
    Inherits Behind
    Private ReadOnly opened As String = IO.Path.Combine(IO.Path.GetTempPath(), "xdg-open.txt")

    Private Function Addresses() As String()
        ' Waits up to ten seconds for the file; if it never appears, ReadAllLines throws and the
        ' test fails.
        Within(Function() IO.File.Exists(opened))
        Return IO.File.ReadAllLines(opened)
    End Function

    <Fact>
    Public Sub AboutLinkOpensTheSite()
        ' Deleting the file first keeps an earlier test's addresses out of the comparison.
        IO.File.Delete(opened)
        StartUp()
        Dim click = GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        click.Invoke(f.LinkLabel1, {New LinkLabelLinkClickedEventArgs(f.LinkLabel1.Links(0))})
        Assert.Equal({"www.renravio.net"}, Addresses())
    End Sub

    <Fact>
    Public Sub WarningSearchLooksTheProcessUp()
        IO.File.Delete(opened)
        StartUp()
        Form3.varpass.Text = "afwsearch"
        Form3.Show()
        Form3.searchBtn.PerformClick()
        Form3.Dispose()
        Assert.Equal("afwsearch", f.passvar.Text)
        Assert.Equal({"http://www.google.com/#hl=en&q=afwsearch.exe process"}, Addresses())
    End Sub
End Class

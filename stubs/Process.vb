'Stand-in for the desktop's shell-execute of an address: Mono 6.8's Process.Start cannot open a
'URL, so Form1's two unqualified Process.Start(address) calls bind here (the root namespace comes
'before System.Diagnostics) and hand the address to xdg-open, as a desktop would.
Public Class Process
    Public Shared Sub Start(ByVal address As String)
        System.Diagnostics.Process.Start("xdg-open", """" & address & """")
    End Sub
End Class

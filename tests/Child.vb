'The tests of the program's start and of Exit run this test program again as a child process, as
'"ApplicationFirewall.Tests.exe start" or "... exit": it answers the message box that follows as a
'user would, and returns 2 unless the program has ended.
Public Class Child
    Inherits Behind

    Public Shared Function Main(ByVal args() As String) As Integer
        If args(0) = "start" Then
            ClickWhenShown("OK")
            My.Application.Run(args) 'the program's own start: Form1, its Load and the expiry check
        Else
            Dim child As New Child()
            child.StartUp()
            ClickWhenShown("Yes")
            Click(child.f.exitBtn)
        End If
        Return 2
    End Function
End Class

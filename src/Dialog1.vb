Public Class Dialog1
    Public Simple As Boolean 'accept every program running now.
End Class

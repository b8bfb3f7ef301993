Public Class MMF
End Class

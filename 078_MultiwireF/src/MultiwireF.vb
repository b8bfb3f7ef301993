Public Class MultiwireF
End Class

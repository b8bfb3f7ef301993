Public Class ProfiCADF
End Class

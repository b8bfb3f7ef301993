Public Class PulsonixF
End Class

Public Class WorkviewF
End Class

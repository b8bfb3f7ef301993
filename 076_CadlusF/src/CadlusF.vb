Public Class CadlusF
End Class

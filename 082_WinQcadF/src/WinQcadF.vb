Public Class WinQcadF
End Class

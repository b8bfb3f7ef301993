Public Class TargetF
End Class

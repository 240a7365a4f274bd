Public Class Vstavi

End Class

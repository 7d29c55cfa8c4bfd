Public Class dlgTokutyuu

End Class

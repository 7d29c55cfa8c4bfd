Public Class dlgLogin

End Class

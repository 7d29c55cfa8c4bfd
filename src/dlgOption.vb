Public Class dlgOption

End Class

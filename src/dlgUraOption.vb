Public Class dlgUraOption

End Class

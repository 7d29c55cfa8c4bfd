Public Class dlgSelectPrinter

End Class

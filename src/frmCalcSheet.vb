Public Class frmCalcSheet

End Class

Module mdlMSExcel

    Public Sub Excel_Out()

    End Sub

End Module

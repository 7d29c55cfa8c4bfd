' Stand-in for pivocrypt.dll / pivocrypt64.dll, the licence check, which can't be had here.
' It always refuses: every check answers 0 (not licensed). It makes and accepts no key.
Module PivoCrypt

    Public Function pivoCryptCheck_CU(ByVal Section As String, ByVal Header As String) As Integer
        Return 0
    End Function

    Public Function pivoCryptCheck_CU64(ByVal Section As String, ByVal Header As String) As Integer
        Return 0
    End Function

    ' Checks a serial number and release key: refuses every pair (0, not licensed).
    Public Function pivoCryptCheckValue(ByVal Serial As String, ByVal ReleaseKey As String, ByVal Header As String) As Integer
        Return 0
    End Function

    Public Function pivoCryptCheckValue64(ByVal Serial As String, ByVal ReleaseKey As String, ByVal Header As String) As Integer
        Return 0
    End Function

End Module

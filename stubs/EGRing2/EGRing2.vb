' Stand-in for EGRing2.exe, the earlier EG ring program (NS type) that EGRing3 hands over to
' with the batch argument v/1 (all arguments passed on) and with the NS choice of dlgNSorZ (no
' arguments). That program can't be had here. This one only records, in EGRing2_args.txt beside
' itself (Shift-JIS, overwritten), the time it started and the arguments it was given, one a line.
Module EGRing2

    Sub Main(ByVal args As String())
        Dim lines As New List(Of String)
        lines.Add("EGRing2 " & DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss"))
        lines.AddRange(args)
        File.WriteAllLines(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "EGRing2_args.txt"), lines.ToArray(), Text.Encoding.GetEncoding(932))
    End Sub

End Module

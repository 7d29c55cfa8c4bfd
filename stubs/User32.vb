' Stand-in for user32.dll's GetClientRect and ClientToScreen, which Mono does not have: the
' same answers taken from the Windows Forms control that owns the handle.
Module User32

    Public Function GetClientRect(ByVal hwnd As Integer, ByRef lpRect As RECT) As Integer
        Dim c As Control = Control.FromHandle(New IntPtr(hwnd))
        If c Is Nothing Then Return 0
        lpRect.Left = 0 : lpRect.Top = 0
        lpRect.Right = c.ClientSize.Width : lpRect.Bottom = c.ClientSize.Height
        Return 1
    End Function

    Public Function ClientToScreen(ByVal hwnd As Integer, ByRef lpPoint As POINTAPI) As Integer
        Dim c As Control = Control.FromHandle(New IntPtr(hwnd))
        If c Is Nothing Then Return 0
        Dim p As Point = c.PointToScreen(New Point(lpPoint.X, lpPoint.Y))
        lpPoint.X = p.X : lpPoint.Y = p.Y
        Return 1
    End Function

End Module

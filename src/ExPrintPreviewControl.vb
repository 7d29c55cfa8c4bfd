Imports System.Windows.Forms

Public Class ExPrintPreviewControl : Inherits PrintPreviewControl
    Private _oldposition As Drawing.Point
    Private _currentposition As Drawing.Point
    Private _type As Type
    Private _minfo As System.Reflection.MethodInfo
    Private _finfo As System.Reflection.FieldInfo

    Sub New()
        ' Keeps the wheel-set zoom from being recomputed.
        Me.AutoZoom = False

        Me._type = GetType(PrintPreviewControl)
        ' Both lookups return Nothing if no such non-public member exists, and the mouse handlers
        ' would then throw.
        Me._finfo = _
            Me._type.GetField("position", _
        System.Reflection.BindingFlags.NonPublic Or _
Reflection.BindingFlags.Instance Or _
Reflection.BindingFlags.ExactBinding)
        Me._minfo = _
            Me._type.GetMethod("SetPositionNoInvalidate", _
        System.Reflection.BindingFlags.NonPublic Or _
Reflection.BindingFlags.Instance Or _
Reflection.BindingFlags.ExactBinding)
    End Sub

    Protected Overrides Sub OnMouseMove(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseMove(e)
        If e.Button = MouseButtons.Left Then
            ' Drag start position plus start point minus cursor: start (100,100), cursor (90,120)
            ' shifts the page by (10,-20).
            Me._minfo.Invoke(Me, New Object() {Me._currentposition + CType(Me._oldposition - New System.Drawing.Point(e.X, e.Y), System.Drawing.Size)})
        Else
            Me._oldposition = New System.Drawing.Point(e.X, e.Y)
            Me._currentposition = CType(Me._finfo.GetValue(Me), System.Drawing.Point)
        End If
    End Sub


    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseDown(e)
        ' Focus lets wheel events reach this control.
        Me.Select()
    End Sub

    Protected Overrides Sub OnMouseWheel(ByVal e As System.Windows.Forms.MouseEventArgs)
        If Me.Zoom < 1 / 32 Or 128 < Me.Zoom Then
            Return
        End If
        MyBase.OnMouseWheel(e)
        Dim pos As Drawing.Point = Me._finfo.GetValue(Me)
        ' Page point under the cursor at the old zoom; the new position keeps it under the cursor.
        Dim x As Integer = (pos.X + e.X) / Me.Zoom
        Dim y As Integer = (pos.Y + e.Y) / Me.Zoom

        If e.Delta < 0 Then
            ' Fourth root of 2, so four notches halve or double the zoom.
            Me.Zoom /= Math.Sqrt(Math.Sqrt(2))
            If Me.Zoom < 1 / 32 Then
                Me.Zoom = 1 / 32
            End If
            pos.X = x * Me.Zoom - e.X
            pos.Y = y * Me.Zoom - e.Y
            Me._minfo.Invoke(Me, New Object() {pos})
        Else
            Me.Zoom *= Math.Sqrt(Math.Sqrt(2))
            If Me.Zoom > 128 Then
                Me.Zoom = 128
            End If
            pos.X = x * Me.Zoom - e.X
            pos.Y = y * Me.Zoom - e.Y
            Me._minfo.Invoke(Me, New Object() {pos})
        End If
    End Sub

End Class

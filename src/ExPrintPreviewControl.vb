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
        ' Both lookups return Nothing if no such non-public member exists.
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
        ' Mono's PrintPreviewControl has neither: its position is the values of its scroll bars
        ' hbar and vbar, and its preview sheet ignores Landscape, so a turning controller takes
        ' the place of its own.
        If Me._finfo Is Nothing Then
            Me._hbar = Me._type.GetField("hbar", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            Me._vbar = Me._type.GetField("vbar", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            Me._type.GetField("controller", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(Me, New TurnedPreviewController)
        End If
    End Sub

    Private _hbar As System.Reflection.FieldInfo
    Private _vbar As System.Reflection.FieldInfo

    Private Function GetPosition() As Drawing.Point
        If Me._finfo IsNot Nothing Then Return CType(Me._finfo.GetValue(Me), Drawing.Point)
        Return New Drawing.Point(CType(Me._hbar.GetValue(Me), ScrollBar).Value, CType(Me._vbar.GetValue(Me), ScrollBar).Value)
    End Function

    Private Sub SetPosition(ByVal pos As Drawing.Point)
        If Me._finfo IsNot Nothing Then
            Me._minfo.Invoke(Me, New Object() {pos})
        Else
            SetBar(CType(Me._hbar.GetValue(Me), ScrollBar), pos.X)
            SetBar(CType(Me._vbar.GetValue(Me), ScrollBar), pos.Y)
        End If
    End Sub

    ' A scroll bar takes values from Minimum to Maximum - LargeChange + 1 only.
    Private Sub SetBar(ByVal bar As ScrollBar, ByVal v As Integer)
        bar.Value = Math.Max(bar.Minimum, Math.Min(v, bar.Maximum - bar.LargeChange + 1))
    End Sub

    ' Mono's control prints the document from OnPaint, and the page routine's DoEvents paints
    ' again meanwhile, which would start the print a second time inside the first. It also leaves
    ' its preview controller on the document, so printing it afterwards would only preview again.
    Private _painting As Boolean

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        If Me._painting Then Return
        Me._painting = True
        Dim pc As Drawing.Printing.PrintController = If(Me.Document Is Nothing, Nothing, Me.Document.PrintController)
        Try
            MyBase.OnPaint(e)
        Finally
            If Me.Document IsNot Nothing Then Me.Document.PrintController = pc
            Me._painting = False
        End Try
    End Sub

    ' Draws a landscape page on a turned sheet, as the preview on Windows does.
    Private Class TurnedPreviewController : Inherits Drawing.Printing.PreviewPrintController
        Public Overrides Function OnStartPage(ByVal document As Drawing.Printing.PrintDocument, ByVal e As Drawing.Printing.PrintPageEventArgs) As Drawing.Graphics
            With e.PageSettings
                If .Landscape Then .PaperSize = New Drawing.Printing.PaperSize(.PaperSize.PaperName, .PaperSize.Height, .PaperSize.Width)
            End With
            Return MyBase.OnStartPage(document, e)
        End Function
    End Class

    Protected Overrides Sub OnMouseMove(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseMove(e)
        If e.Button = MouseButtons.Left Then
            ' Drag start position plus start point minus cursor: start (100,100), cursor (90,120)
            ' shifts the page by (10,-20).
            SetPosition(Me._currentposition + CType(Me._oldposition - New System.Drawing.Point(e.X, e.Y), System.Drawing.Size))
        Else
            Me._oldposition = New System.Drawing.Point(e.X, e.Y)
            Me._currentposition = GetPosition()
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
        Dim pos As Drawing.Point = GetPosition()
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
            SetPosition(pos)
        Else
            Me.Zoom *= Math.Sqrt(Math.Sqrt(2))
            If Me.Zoom > 128 Then
                Me.Zoom = 128
            End If
            pos.X = x * Me.Zoom - e.X
            pos.Y = y * Me.Zoom - e.Y
            SetPosition(pos)
        End If
    End Sub

End Class

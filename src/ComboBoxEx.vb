''' <summary>
''' Combo box that draws a configurable border over itself after each normal paint. WndProc lets the
''' base control paint first and, on WM_PAINT, draws the border from the three fields. The property
''' setters only store values, so a change appears at the next paint.
''' </summary>
Public Class ComboBoxEx
    Inherits System.Windows.Forms.ComboBox

    Private Const WM_PAINT As Integer = 15

    Private _BorderColor As Color = SystemColors.ControlText
    Private _BorderStyle As ButtonBorderStyle = ButtonBorderStyle.None
    Private _BorderWidth As Integer = 1

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' The base handling runs first so the border lands on top of the finished control instead
        ' of being painted over.
        MyBase.WndProc(m)

        Select Case m.Msg
            Case WM_PAINT
                DrawRectangle()
        End Select
    End Sub

    Private Sub DrawRectangle()
        ' Any exception while drawing is discarded, so painting carries on without a border.
        Try
            Using g As System.Drawing.Graphics = Me.CreateGraphics()
                ' The same color, width and style are passed for all four sides of the client
                ' rectangle.
                ControlPaint.DrawBorder(g, Me.ClientRectangle, Me.BorderColor, Me.BorderWidth, Me.BorderStyle, Me.BorderColor, Me.BorderWidth, Me.BorderStyle, Me.BorderColor, Me.BorderWidth, Me.BorderStyle, Me.BorderColor, Me.BorderWidth, Me.BorderStyle)
            End Using
        Catch
        End Try
    End Sub

    Public Property BorderColor() As Color
        Get
            Return Me._BorderColor
        End Get
        Set(ByVal value As Color)
            Me._BorderColor = value
        End Set
    End Property

    Public Property BorderStyle() As ButtonBorderStyle
        Get
            Return Me._BorderStyle
        End Get
        Set(ByVal value As ButtonBorderStyle)
            Me._BorderStyle = value
        End Set
    End Property

    Public Property BorderWidth() As Integer
        Get
            Return Me._BorderWidth
        End Get
        Set(ByVal value As Integer)
            ' Width is limited to 0 to 3: -4 becomes 1, 0 stays 0 and 7 becomes 3.
            If value < 0 Then value = 1
            If value > 3 Then value = 3
            Me._BorderWidth = value
        End Set
    End Property

End Class

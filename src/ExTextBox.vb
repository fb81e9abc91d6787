''' <summary>
''' A TextBox whose single-line border is drawn in BorderColor. TextPadding is the space the
''' designers ask for between the border and the text.
''' </summary>
Public Class ExTextBox
    Inherits TextBox

    Private Const WM_PAINT As Integer = &HF
    Private MyBorderColor As Color = SystemColors.WindowFrame

    Public Property BorderColor As Color
        Get
            Return MyBorderColor
        End Get
        Set(value As Color)
            MyBorderColor = value
            Invalidate()
        End Set
    End Property

    Public Property TextPadding As Padding

    Protected Overrides Sub WndProc(ByRef m As Message)
        MyBase.WndProc(m)
        If m.Msg = WM_PAINT AndAlso BorderStyle = BorderStyle.FixedSingle Then
            Using g As Graphics = Graphics.FromHwnd(Handle)
                ControlPaint.DrawBorder(g, ClientRectangle, MyBorderColor, ButtonBorderStyle.Solid)
            End Using
        End If
    End Sub

End Class

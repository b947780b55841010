''' <summary>
''' A label for the graph whose background is painted as a gradient from BackColor to BackColor2.
''' </summary>
Public Class RichLabel
    Inherits Label

    Private _backColor2 As Color = Color.White
    Private _stretch As Boolean = False

    Public Sub New()
        ' Mono draws no text in an AutoSize label with a FixedSingle border through TextRenderer.
        UseCompatibleTextRendering = True
    End Sub

    Public Property BackColor2() As Color
        Get
            Return _backColor2
        End Get
        Set(ByVal value As Color)
            _backColor2 = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' True scales the text to fill the label; False draws it at its font size, so a label with
    ''' AutoSize keeps the size of its text.
    ''' </summary>
    Public Property Stretch() As Boolean
        Get
            Return _stretch
        End Get
        Set(ByVal value As Boolean)
            _stretch = value
            Invalidate()
        End Set
    End Property

    Protected Overrides Sub OnPaintBackground(ByVal e As PaintEventArgs)
        If ClientRectangle.Width = 0 OrElse ClientRectangle.Height = 0 Then Exit Sub
        Using brush As New Drawing2D.LinearGradientBrush(ClientRectangle, BackColor, BackColor2, Drawing2D.LinearGradientMode.Horizontal)
            e.Graphics.FillRectangle(brush, ClientRectangle)
        End Using
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        If Not Stretch Then
            MyBase.OnPaint(e)
            Exit Sub
        End If
        Dim textSize As SizeF = e.Graphics.MeasureString(Text, Font)
        If textSize.Width > 0 AndAlso textSize.Height > 0 Then
            e.Graphics.ScaleTransform(ClientSize.Width / textSize.Width, ClientSize.Height / textSize.Height)
        End If
        Using brush As New SolidBrush(ForeColor)
            e.Graphics.DrawString(Text, Font, brush, 0, 0)
        End Using
    End Sub

End Class

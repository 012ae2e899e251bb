' Stand-in for TransControl_src.TransparentControl (a see-through container).
Namespace TransControl_src

    Public Class TransparentControl
        Inherits Panel
        Private _Opacity As Double = 0.5
        Private _Transparent As Boolean = True
        Private _TransparentColor As Color = Color.Transparent

        Public Sub New()
            SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.OptimizedDoubleBuffer Or
                     ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.ResizeRedraw, True)
            BackColor = Color.Transparent
        End Sub

        Public Property Opacity As Double
            Get
                Return _Opacity
            End Get
            Set(v As Double)
                _Opacity = Math.Max(0, Math.Min(1, v))
                Invalidate()
            End Set
        End Property

        Public Property Transparent As Boolean
            Get
                Return _Transparent
            End Get
            Set(v As Boolean)
                _Transparent = v
                Invalidate()
            End Set
        End Property

        Public Property TransparentColor As Color
            Get
                Return _TransparentColor
            End Get
            Set(v As Color)
                _TransparentColor = v
                Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnPaintBackground(e As PaintEventArgs)
            If Not _Transparent Then
                e.Graphics.Clear(If(BackColor.A = 0, SystemColors.Control, BackColor))
                Return
            End If
            If Parent IsNot Nothing AndAlso Parent.BackgroundImage IsNot Nothing Then
                e.Graphics.DrawImage(Parent.BackgroundImage, New Rectangle(-Left, -Top, Parent.ClientSize.Width, Parent.ClientSize.Height))
            ElseIf Parent IsNot Nothing Then
                e.Graphics.Clear(Parent.BackColor)
            End If
            Dim c As Color = If(_TransparentColor.A = 0, BackColor, _TransparentColor)
            Using b As New SolidBrush(Color.FromArgb(CInt(_Opacity * 255), c.R, c.G, c.B))
                e.Graphics.FillRectangle(b, ClientRectangle)
            End Using
        End Sub
    End Class

End Namespace

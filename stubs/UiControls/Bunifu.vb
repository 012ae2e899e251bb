' Stand-in for the Bunifu.Framework.UI controls (iOS switch, thin button, ellipse).
Imports System.ComponentModel

Namespace Bunifu.Framework.UI

    Module Dibujo
        Function Redondeado(r As Rectangle, radio As Integer) As GraphicsPath
            Dim g As New GraphicsPath()
            Dim d As Integer = Math.Max(1, Math.Min(radio * 2, Math.Min(r.Width, r.Height)))
            g.AddArc(r.X, r.Y, d, d, 180, 90)
            g.AddArc(r.Right - d, r.Y, d, d, 270, 90)
            g.AddArc(r.Right - d, r.Bottom - d, d, d, 0, 90)
            g.AddArc(r.X, r.Bottom - d, d, d, 90, 90)
            g.CloseFigure()
            Return g
        End Function
    End Module

    Public Class BunifuiOSSwitch
        Inherits Control
        Private _Value As Boolean
        Public Property OnColor As Color = Color.SeaGreen
        Public Property OffColor As Color = Color.Gray
        Public Event OnValueChange As EventHandler

        Public Sub New()
            SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.OptimizedDoubleBuffer Or
                     ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.ResizeRedraw, True)
            Size = New Size(35, 20)
        End Sub

        Public Property Value As Boolean
            Get
                Return _Value
            End Get
            Set(v As Boolean)
                If v = _Value Then Return
                _Value = v
                Invalidate()
                RaiseEvent OnValueChange(Me, EventArgs.Empty)
            End Set
        End Property

        Protected Overrides Sub OnMouseClick(e As MouseEventArgs)
            If e.Button = MouseButtons.Left Then Value = Not Value
            MyBase.OnMouseClick(e)
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim g = e.Graphics
            g.SmoothingMode = SmoothingMode.AntiAlias
            Dim r As New Rectangle(0, 0, Width - 1, Height - 1)
            Using p = Redondeado(r, Height \ 2), b As New SolidBrush(If(_Value, OnColor, OffColor))
                g.FillPath(b, p)
            End Using
            Dim d As Integer = Height - 4
            Dim x As Integer = If(_Value, Width - d - 2, 2)
            g.FillEllipse(Brushes.White, x, 2, d, d)
        End Sub
    End Class

    Public Class BunifuThinButton2
        Inherits Control
        Private _Texto As String = ""
        Private _Activo As Boolean
        Public Property ActiveBorderThickness As Integer = 1
        Public Property ActiveCornerRadius As Integer = 20
        Public Property ActiveFillColor As Color = Color.SeaGreen
        Public Property ActiveForecolor As Color = Color.White
        Public Property ActiveLineColor As Color = Color.SeaGreen
        Public Property IdleBorderThickness As Integer = 1
        Public Property IdleCornerRadius As Integer = 20
        Public Property IdleFillColor As Color = Color.White
        Public Property IdleForecolor As Color = Color.SeaGreen
        Public Property IdleLineColor As Color = Color.SeaGreen
        Public Property TextAlign As ContentAlignment = ContentAlignment.MiddleCenter

        Public Sub New()
            SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.OptimizedDoubleBuffer Or
                     ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.ResizeRedraw, True)
            Size = New Size(180, 45)
        End Sub

        Public Property ButtonText As String
            Get
                Return _Texto
            End Get
            Set(v As String)
                _Texto = v
                Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnMouseEnter(e As EventArgs)
            _Activo = True : Invalidate() : MyBase.OnMouseEnter(e)
        End Sub

        Protected Overrides Sub OnMouseLeave(e As EventArgs)
            _Activo = False : Invalidate() : MyBase.OnMouseLeave(e)
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim g = e.Graphics
            g.SmoothingMode = SmoothingMode.AntiAlias
            Dim grosor As Integer = Math.Max(1, If(_Activo, ActiveBorderThickness, IdleBorderThickness))
            Dim r As New Rectangle(grosor \ 2, grosor \ 2, Width - grosor - 1, Height - grosor - 1)
            Using p = Redondeado(r, If(_Activo, ActiveCornerRadius, IdleCornerRadius)),
                  b As New SolidBrush(If(_Activo, ActiveFillColor, IdleFillColor)),
                  l As New Pen(If(_Activo, ActiveLineColor, IdleLineColor), grosor)
                g.FillPath(b, p)
                g.DrawPath(l, p)
            End Using
            Dim c As Color = If(_Activo, ActiveForecolor, IdleForecolor)
            If c.A = 0 Then c = ForeColor
            ' Only the horizontal part of TextAlign is honoured; top and bottom alignments are
            ' still drawn vertically centred, unlike what the ContentAlignment value names.
            Dim f As TextFormatFlags = TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter
            Select Case TextAlign
                Case ContentAlignment.MiddleLeft, ContentAlignment.TopLeft, ContentAlignment.BottomLeft
                    f = TextFormatFlags.Left Or TextFormatFlags.VerticalCenter
                Case ContentAlignment.MiddleRight, ContentAlignment.TopRight, ContentAlignment.BottomRight
                    f = TextFormatFlags.Right Or TextFormatFlags.VerticalCenter
            End Select
            TextRenderer.DrawText(g, _Texto, Font, ClientRectangle, c, f)
        End Sub
    End Class

    Public Class BunifuElipse
        Inherits Component
        Private _Radio As Integer = 5
        Private _Destino As Control

        Public Sub New()
        End Sub

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Public Property ElipseRadius As Integer
            Get
                Return _Radio
            End Get
            Set(v As Integer)
                _Radio = v
                Aplicar(_Destino, EventArgs.Empty)
            End Set
        End Property

        Public Property TargetControl As Control
            Get
                Return _Destino
            End Get
            Set(v As Control)
                If _Destino IsNot Nothing Then RemoveHandler _Destino.SizeChanged, AddressOf Aplicar
                _Destino = v
                If v Is Nothing Then Return
                AddHandler v.SizeChanged, AddressOf Aplicar
                Aplicar(v, EventArgs.Empty)
            End Set
        End Property

        Private Sub Aplicar(sender As Object, e As EventArgs)
            If _Destino Is Nothing OrElse _Destino.Width < 1 OrElse _Destino.Height < 1 Then Return
            Using p = Redondeado(New Rectangle(0, 0, _Destino.Width, _Destino.Height), _Radio)
                _Destino.Region = New Region(p)
            End Using
        End Sub
    End Class

End Namespace

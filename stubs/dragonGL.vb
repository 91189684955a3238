' Stand-in for the dragonGL gradient label control library, which cannot be had here: a label
' that paints a gradient and its text, and can take the focus.
Namespace dragonGL
    Public Class dragonGL
        Inherits Control

        Private _labelText As String = ""
        Private _labelFont As Font
        Private _labelGradientColor1 As Color = Color.White
        Private _labelGradientColor2 As Color = Color.LightGray
        Private _labelTextAlignment As ContentAlignment = ContentAlignment.MiddleCenter

        Public Sub New()
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
        End Sub

        Public Property LabelText As String
            Get
                Return _labelText
            End Get
            Set(value As String)
                _labelText = value
                Invalidate()
            End Set
        End Property

        Public Property LabelFont As Font
            Get
                Return If(_labelFont, Font)
            End Get
            Set(value As Font)
                _labelFont = value
                Invalidate()
            End Set
        End Property

        Public Property LabelGradientColor1 As Color
            Get
                Return _labelGradientColor1
            End Get
            Set(value As Color)
                _labelGradientColor1 = value
                Invalidate()
            End Set
        End Property

        Public Property LabelGradientColor2 As Color
            Get
                Return _labelGradientColor2
            End Get
            Set(value As Color)
                _labelGradientColor2 = value
                Invalidate()
            End Set
        End Property

        Public Property LabelTextAlignment As ContentAlignment
            Get
                Return _labelTextAlignment
            End Get
            Set(value As ContentAlignment)
                _labelTextAlignment = value
                Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            PaintGradient(e.Graphics, ClientRectangle, _labelGradientColor1, _labelGradientColor2, Nothing,
                          ContentAlignment.MiddleCenter, _labelText, LabelFont, _labelTextAlignment, ForeColor)
        End Sub
    End Class
End Namespace

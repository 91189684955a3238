' Stand-in for the dragonGB gradient button control library, which cannot be had here: a button
' that paints a gradient, an image and its text, shows when it is pressed, and raises Click.
Namespace dragonGB
    Public Class dragonGB
        Inherits Control

        Public Enum States
            Up
            Down
        End Enum

        Private _buttonText As String = ""
        Private _buttonFont As Font
        Private _buttonGradientColor1 As Color = Color.White
        Private _buttonGradientColor2 As Color = Color.LightGray
        Private _buttonImage As Image
        Private _buttonImageAlignment As ContentAlignment = ContentAlignment.MiddleCenter
        Private _buttonTextAlignment As ContentAlignment = ContentAlignment.MiddleCenter
        Private _buttonState As States = States.Up

        Public Sub New()
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
        End Sub

        Public Property ButtonText As String
            Get
                Return _buttonText
            End Get
            Set(value As String)
                _buttonText = value
                Invalidate()
            End Set
        End Property

        Public Property ButtonFont As Font
            Get
                Return If(_buttonFont, Font)
            End Get
            Set(value As Font)
                _buttonFont = value
                Invalidate()
            End Set
        End Property

        Public Property ButtonGradientColor1 As Color
            Get
                Return _buttonGradientColor1
            End Get
            Set(value As Color)
                _buttonGradientColor1 = value
                Invalidate()
            End Set
        End Property

        Public Property ButtonGradientColor2 As Color
            Get
                Return _buttonGradientColor2
            End Get
            Set(value As Color)
                _buttonGradientColor2 = value
                Invalidate()
            End Set
        End Property

        Public Property ButtonImage As Image
            Get
                Return _buttonImage
            End Get
            Set(value As Image)
                _buttonImage = value
                Invalidate()
            End Set
        End Property

        Public Property ButtonImageAlignment As ContentAlignment
            Get
                Return _buttonImageAlignment
            End Get
            Set(value As ContentAlignment)
                _buttonImageAlignment = value
                Invalidate()
            End Set
        End Property

        Public Property ButtonTextAlignment As ContentAlignment
            Get
                Return _buttonTextAlignment
            End Get
            Set(value As ContentAlignment)
                _buttonTextAlignment = value
                Invalidate()
            End Set
        End Property

        Public Property ButtonState As States
            Get
                Return _buttonState
            End Get
            Set(value As States)
                _buttonState = value
                Invalidate()
            End Set
        End Property

        ''' <summary>While set, pressing and releasing leave ButtonState as it is.</summary>
        Public Property ButtonStateLock As Boolean

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            If Not ButtonStateLock Then ButtonState = States.Down
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            If Not ButtonStateLock Then ButtonState = States.Up
            MyBase.OnMouseUp(e)
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            ' A pressed button shows its gradient upside down.
            Dim down As Boolean = _buttonState = States.Down
            PaintGradient(e.Graphics, ClientRectangle,
                          If(down, _buttonGradientColor2, _buttonGradientColor1),
                          If(down, _buttonGradientColor1, _buttonGradientColor2),
                          _buttonImage, _buttonImageAlignment, _buttonText, ButtonFont, _buttonTextAlignment, ForeColor)
        End Sub
    End Class
End Namespace

' Holds a CMYK color with each component clamped to 0..1 and converts to and from
' System.Drawing.Color. Building from RGB sets cyan, magenta and yellow from the inverted channels
' and sets black to their smallest value. Converting back uses only cyan, magenta and yellow.
Option Explicit On 
Public Class CMYKColor

    Private m_Cyan As Double
    Private m_Magenta As Double
    Private m_Yellow As Double
    Private m_Black As Double

    Public Sub New(ByVal Cyan As Double, ByVal Magenta As Double, ByVal Yellow As Double, ByVal Black As Double)
        m_Cyan = MinMax(Cyan)
        m_Magenta = MinMax(Magenta)
        m_Yellow = MinMax(Yellow)
        m_Black = MinMax(Black)
    End Sub

    Public Sub New(ByVal Col As Color)
        m_Black = 1
        ' Each channel is inverted and scaled, e.g. RGB (255,128,0) gives cyan 0, magenta 127/255
        ' ≈ 0.498 and yellow 1.
        m_Cyan = (255 - Col.R) / 255
        m_Magenta = (255 - Col.G) / 255
        m_Yellow = (255 - Col.B) / 255

        ' Black becomes the minimum of the three, 0 in the example above, and the other components
        ' are left unreduced by it.
        If m_Black > m_Cyan Then m_Black = m_Cyan
        If m_Black > m_Magenta Then m_Black = m_Magenta
        If m_Black > m_Yellow Then m_Black = m_Yellow

    End Sub

    Public Property Cyan() As Double
        Get
            Return m_Cyan
        End Get
        Set(ByVal Value As Double)
            m_Cyan = MinMax(Value)
        End Set
    End Property

    Public Property Magenta() As Double
        Get
            Return m_Magenta
        End Get
        Set(ByVal Value As Double)
            m_Magenta = MinMax(Value)
        End Set
    End Property

    Public Property Yellow() As Double
        Get
            Return m_Yellow
        End Get
        Set(ByVal Value As Double)
            m_Yellow = MinMax(Value)
        End Set
    End Property

    Public Property Black() As Double
        Get
            Return m_Black
        End Get
        Set(ByVal Value As Double)
            m_Black = MinMax(Value)
        End Set
    End Property

    Private Function MinMax(ByVal Val As Double) As Double
        ' Clamps to [0,1], e.g. 1.5 becomes 1 and -0.2 becomes 0.
        Return Math.Max(Math.Min(Val, 1), 0)
    End Function

    Public Function ToRGB() As Color
        Dim R As Integer
        Dim G As Integer
        Dim B As Integer

        ' Black is not used, so the example gives back R 255, G round(255 × 0.502) = 128, B 0.
        R = Math.Round(255 * (1 - m_Cyan))
        G = Math.Round(255 * (1 - m_Magenta))
        B = Math.Round(255 * (1 - m_Yellow))

        Return Color.FromArgb(R, G, B)

    End Function
End Class

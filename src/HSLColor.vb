''' <summary>
''' Holds a color as hue, saturation and lightness fractions and converts to and from
''' System.Drawing.Color. The Color constructor derives the fractions from the channels, the
''' property setters clamp each to 0..1, and ToRGB rebuilds the channels by placing the hue in one
''' of six sixths of the color wheel.
''' </summary>
Public Class HSLColor
    Private m_Hue As Double
    Private m_Saturation As Double
    ''' <summary>
    ''' Each is a fraction from 0 to 1; a hue of 1 stands for 360°.
    ''' </summary>
    Private m_Lightness As Double

    ''' <summary>
    ''' Stores the values as given; only the property setters clamp.
    ''' </summary>
    Public Sub New(ByVal Hue As Double, ByVal Saturation As Double, ByVal Lightness As Double)
        m_Hue = Hue
        m_Saturation = Saturation
        m_Lightness = Lightness
    End Sub
    ''' <summary>
    ''' If Original is Nothing, the caught exception leaves all three components at zero.
    ''' </summary>
    Public Sub New(ByVal Original As HSLColor)
        Try
            m_Hue = Original.Hue
            m_Saturation = Original.Saturation
            m_Lightness = Original.Lightness
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Lightness is the largest channel over 255 and Saturation the channel spread over the
    ''' largest; ties for largest go to red, then green. A gray has spread 0, so AnglePerDelta and
    ''' Hue stay 0, and for black Saturation stays 0. Example (255,255,0): spread 255, hue 60/360.
    ''' </summary>
    Public Sub New(ByVal Col As Color)
        Dim HiVal As Integer
        Dim LoVal As Integer
        If Col.R > Col.G Then
            HiVal = Col.R
            LoVal = Col.G
        Else
            HiVal = Col.G
            LoVal = Col.R
        End If
        If Col.B > HiVal Then
            HiVal = Col.B
        ElseIf Col.B < LoVal Then
            LoVal = Col.B
        End If
        Dim colDelta As Integer = HiVal - LoVal
        Dim AnglePerDelta As Double
        Me.Lightness = HiVal / 255
        If HiVal <> 0 Then Me.Saturation = colDelta / HiVal
        If colDelta <> 0 Then AnglePerDelta = 60 / colDelta
        If HiVal = Col.R Then
            ' Adding 360 keeps the hue positive when blue exceeds green in the red sector.
            If Col.G < Col.B Then
                Me.Hue = (360 + AnglePerDelta * (CDbl(Col.G) - CDbl(Col.B))) / 360
            Else
                Me.Hue = AnglePerDelta * (CDbl(Col.G) - CDbl(Col.B)) / 360
            End If
        ElseIf HiVal = Col.G Then
            Me.Hue = (120 + AnglePerDelta * (CDbl(Col.B) - CDbl(Col.R))) / 360
        ElseIf HiVal = Col.B Then
            Me.Hue = (240 + AnglePerDelta * (CDbl(Col.R) - CDbl(Col.G))) / 360
        End If
    End Sub

    Public Property Hue() As Double
        Get
            Return m_Hue
        End Get
        Set(ByVal Value As Double)
            m_Hue = MinMax(Value)
        End Set
    End Property
    Public Property Saturation() As Double
        Get
            Return m_Saturation
        End Get
        Set(ByVal Value As Double)
            m_Saturation = MinMax(Value)
        End Set
    End Property
    Public Property Lightness() As Double
        Get
            Return m_Lightness
        End Get
        Set(ByVal Value As Double)
            m_Lightness = MinMax(Value)
        End Set
    End Property

    Private Function MinMax(ByVal Val As Double) As Double
        Return Math.Max(Math.Min(Val, 1), 0)
    End Function
    Private Function RoundColValue(ByVal Val As Double) As Integer
        Return CInt(Math.Max(Math.Min(Val, 255), 0))
    End Function

    Public Function ToRGB() As Color
        ' Val1 is the largest channel and Val2 the smallest; 1530 is 6*255, so each sixth of hue
        ' sweeps the middle channel across the full range. Example: hue 1/6, saturation 1,
        ' lightness 1 give Val1 255, Val2 0 and Val3 255, so (255,255,0).
        Dim Val1 As Double = RoundColValue(m_Lightness * 255)
        Dim Val2 As Double = RoundColValue((1 - m_Saturation) * (m_Lightness / 1) * 255)
        Dim Val3 As Double
        Dim HueVal As Double = (Val1 - Val2) / 255
        Dim r As Integer
        Dim g As Integer
        Dim b As Integer
        If m_Hue >= 0 AndAlso m_Hue <= 1 / 6 Then
            Val3 = RoundColValue(m_Hue * HueVal * 1530 + Val2)
            r = CInt(Val1)
            g = CInt(Val3)
            b = CInt(Val2)
        ElseIf m_Hue <= 2 / 6 Then
            Val3 = RoundColValue(-((m_Hue - 1 / 6) * HueVal) * 1530 + Val1)
            r = CInt(Val3)
            g = CInt(Val1)
            b = CInt(Val2)
        ElseIf m_Hue <= 3 / 6 Then
            Val3 = RoundColValue((m_Hue - 2 / 6) * HueVal * 1530 + Val2)
            r = CInt(Val2)
            g = CInt(Val1)
            b = CInt(Val3)
        ElseIf m_Hue <= 4 / 6 Then
            Val3 = RoundColValue(-((m_Hue - 3 / 6) * HueVal) * 1530 + Val1)
            r = CInt(Val2)
            g = CInt(Val3)
            b = CInt(Val1)
        ElseIf m_Hue <= 5 / 6 Then
            Val3 = RoundColValue((m_Hue - 4 / 6) * HueVal * 1530 + Val2)
            r = CInt(Val3)
            g = CInt(Val2)
            b = CInt(Val1)
        ElseIf m_Hue <= 6 / 6 Then
            Val3 = RoundColValue(-((m_Hue - 5 / 6) * HueVal) * 1530 + Val1)
            r = CInt(Val1)
            g = CInt(Val2)
            b = CInt(Val3)
        End If
        Return Color.FromArgb(r, g, b)
    End Function

End Class

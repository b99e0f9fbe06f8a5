' Combines a two-dimensional color box, a vertical color slider and six radio buttons into one
' picker control. m_Color is the shared current color. An outside set of Color pushes the new
' value into both children. A change reported by either child is copied into the other child's
' BaseColor and raised again as this control's ColorChanged. The radio buttons and the DrawStyle
' property both pick the style that both children draw with. m_Init mutes the radio handler while
' the code checks buttons itself.
Option Explicit On 
Imports System.ComponentModel

Public Class AdobeColorPicker
    Implements IColorControl

    Private m_Color As Color
    Private m_DrawStyle As DrawStyles
    ''' <summary>
    ''' Starts True so that the CheckedChanged raised when the constructor checks RadioButtonHue is
    ''' ignored; it is cleared once setup is done.
    ''' </summary>
    Private m_Init As Boolean = True

    Public Event ColorChanged(ByVal Sender As IColorControl) Implements IColorControl.ColorChanged

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Me.SetStyle(ControlStyles.UserPaint Or _
                ControlStyles.AllPaintingInWmPaint Or _
                ControlStyles.DoubleBuffer, True)
        m_DrawStyle = DrawStyles.Hue
        m_Color = Color.Red
        Color2DBox1.Color = m_Color
        Color2DBox1.DrawStyle = m_DrawStyle
        VerticalColorSlider1.Color = m_Color
        VerticalColorSlider1.DrawStyle = m_DrawStyle
        RadioButtonHue.Checked = True
        m_Init = False

    End Sub

    <CategoryAttribute("ColorControl"), _
  DescriptionAttribute("Die ausgewählte Farbe")> _
    Public Property Color() As Color Implements IColorControl.Color
        Get
            Return m_Color
        End Get
        Set(ByVal Value As Color)
            ' Only R, G and B are compared, so a value that differs only in alpha is dropped. The
            ' setter itself never raises ColorChanged.
            If m_Color.R <> Value.R _
            OrElse m_Color.G <> Value.G _
            OrElse m_Color.B <> Value.B Then
                m_Color = Value
                Color2DBox1.Color = m_Color
                VerticalColorSlider1.Color = m_Color
            End If
        End Set
    End Property

    <CategoryAttribute("ColorControl"), _
   DescriptionAttribute("Der ausgewählte Anzeige-Stil")> _
    Public Property DrawStyle() As DrawStyles
        Get
            Return m_DrawStyle
        End Get
        Set(ByVal Value As DrawStyles)
            If m_DrawStyle <> Value Then
                ' Suppresses the radio handler while the matching button is checked here, so the
                ' style is applied once, by the lines below, rather than again from the event.
                m_Init = True
                Select Case Value
                    Case DrawStyles.Hue
                        RadioButtonHue.Checked = True
                    Case DrawStyles.Saturation
                        RadioButtonSat.Checked = True
                    Case DrawStyles.Brightness
                        RadioButtonBrightness.Checked = True
                    Case DrawStyles.Red
                        RadioButtonRed.Checked = True
                    Case DrawStyles.Green
                        RadioButtonGreen.Checked = True
                    Case DrawStyles.Blue
                        RadioButtonBlue.Checked = True
                End Select
                m_Init = False
                m_DrawStyle = Value
                Color2DBox1.DrawStyle = m_DrawStyle
                VerticalColorSlider1.DrawStyle = m_DrawStyle
            End If
        End Set
    End Property

    Private Sub Color2DBox1_ColorChanged(ByVal Sender As IColorControl) Handles Color2DBox1.ColorChanged
        ' The RGB check stops the handler when the box reports the color already held, so an echo
        ' from a child adds no extra event. The slider gets the value as BaseColor, not Color.
        If m_Color.R <> Color2DBox1.Color.R _
        OrElse m_Color.G <> Color2DBox1.Color.G _
        OrElse m_Color.B <> Color2DBox1.Color.B Then
            m_Color = Color2DBox1.Color
            VerticalColorSlider1.BaseColor = m_Color

            RaiseEvent ColorChanged(Me)
        End If
    End Sub

    Private Sub VerticalColorSlider1_ColorChanged(ByVal Sender As IColorControl) Handles VerticalColorSlider1.ColorChanged
        ' Same guard as the box handler; the box receives the slider's color as its BaseColor.
        If m_Color.R <> VerticalColorSlider1.Color.R _
        OrElse m_Color.G <> VerticalColorSlider1.Color.G _
        OrElse m_Color.B <> VerticalColorSlider1.Color.B Then
            m_Color = VerticalColorSlider1.Color
            Color2DBox1.BaseColor = m_Color

            RaiseEvent ColorChanged(Me)
        End If
    End Sub

    ''' <summary>
    ''' One handler serves all six buttons. A change of selection can fire it for both the unchecked
    ''' and the newly checked button.
    ''' </summary>
    Private Sub RadioButton_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonBrightness.CheckedChanged, RadioButtonBlue.CheckedChanged, RadioButtonGreen.CheckedChanged, RadioButtonHue.CheckedChanged, RadioButtonRed.CheckedChanged, RadioButtonSat.CheckedChanged
        Dim DS As DrawStyles
        If m_Init Then Exit Sub

        If RadioButtonHue.Checked Then
            DS = DrawStyles.Hue
        ElseIf RadioButtonSat.Checked Then
            DS = DrawStyles.Saturation
        ElseIf RadioButtonBrightness.Checked Then
            DS = DrawStyles.Brightness
        ElseIf RadioButtonRed.Checked Then
            DS = DrawStyles.Red
        ElseIf RadioButtonGreen.Checked Then
            DS = DrawStyles.Green
        ElseIf RadioButtonBlue.Checked Then
            DS = DrawStyles.Blue
        End If

        ' Repeated calls for the same selection end here, so the children get each new style once.
        If m_DrawStyle <> DS Then
            m_DrawStyle = DS
            Color2DBox1.DrawStyle = m_DrawStyle
            VerticalColorSlider1.DrawStyle = m_DrawStyle

        End If
    End Sub

End Class

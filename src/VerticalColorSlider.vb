' Vertical colour slider that paints a gradient for one colour component, chosen by the draw
' style, and lets the user pick a value by dragging a marker along it. The gradient is rendered
' once into a cached bitmap; setters and resizing clear that cache so OnPaint rebuilds it.
' SetMarkerPosByColor turns the current colour into a marker position. Mouse input runs the other
' way, through MoveMarkerTo and GetColor, to produce a new colour and raise ColorChanged. The hue,
' saturation and brightness styles build the picked colour from the m_OriginHSL snapshot, so a
' drag changes one HSL component only, while the RGB styles keep the other two channels of the
' current colour.
Partial Public Class VerticalColorSlider
    Inherits Control
    Implements IColorControl

    ''' <summary>
    ''' Cached gradient background; Nothing means OnPaint must render it again at the current size
    ''' and style.
    ''' </summary>
    Private m_BMP As Bitmap
    ''' <summary>
    ''' Marker offset from the top of the gradient strip, kept between 0 and Height - 9.
    ''' </summary>
    Private m_MarkerY As Int32 = 0
    ''' <summary>
    ''' True only while the left button is held, so plain hovering does not move the marker.
    ''' </summary>
    Private m_Dragging As Boolean = False
    Private m_DrawStyle As DrawStyles
    Private m_Color As Color
    ''' <summary>
    ''' HSL snapshot that the HSL styles vary; the RGB styles leave it unchanged.
    ''' </summary>
    Private m_OriginHSL As HSLColor
    Private m_SliderPen As Pen
    Private m_SliderBrush As SolidBrush

    Public Event ColorChanged As IColorControl.ColorChangedEventHandler Implements IColorControl.ColorChanged

    Public Sub New()
        MyBase.New()
        Me.MinimumSize = New Size(20, 20)
        Me.Size = New Size(40, 264)
        m_SliderPen = New Pen(Color.FromArgb(&H74, &H72, &H6A))
        m_SliderBrush = CType(Brushes.White, SolidBrush)
        m_Color = Color.Red
        m_DrawStyle = DrawStyles.Hue
        ' The HSL styles pick colours from m_OriginHSL, so it starts from the default colour.
        SetOriginHSL(m_Color, m_DrawStyle)
        ' Runs after Size is set because the marker position scales with Height.
        SetMarkerPosByColor()
        ' User painting with double buffering keeps the partial invalidations made during a drag
        ' from flickering.
        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.DoubleBuffer, True)
    End Sub

    Public WriteOnly Property DrawStyle() As DrawStyles
        Set(ByVal value As DrawStyles)
            ' Skipping an unchanged style keeps the cached bitmap.
            If m_DrawStyle <> value Then
                m_DrawStyle = value
                SetOriginHSL(m_Color, m_DrawStyle)
                m_BMP = Nothing
                SetMarkerPosByColor()
                Invalidate()
            End If
        End Set
    End Property

    <System.ComponentModel.Category("ColorControl"), System.ComponentModel.Description("Die ausgewählte Farbe")>
    Public Property Color() As Color Implements IColorControl.Color
        Get
            Return m_Color
        End Get
        Set(ByVal Value As Color)
            ' Setting the colour from outside refreshes the snapshot, background and marker but
            ' raises no ColorChanged; only MoveMarkerTo raises it.
            If m_Color <> Value Then
                m_Color = Value
                SetOriginHSL(Value, m_DrawStyle)
                m_BMP = Nothing
                SetMarkerPosByColor()
                Invalidate()
            End If
        End Set
    End Property

    Public WriteOnly Property BaseColor() As Color
        Set(ByVal value As Color)
            SetOriginHSL(value, m_DrawStyle)
            m_Color = value
            ' The hue strip sets saturation, lightness and hue itself, so it does not depend on
            ' the colour and its bitmap can be kept.
            If m_DrawStyle <> DrawStyles.Hue Then
                m_BMP = Nothing
            End If
            Invalidate()
        End Set
    End Property

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)
        'Background
        If m_BMP Is Nothing Then
            m_BMP = New Bitmap(Me.Width, Me.Height, System.Drawing.Imaging.PixelFormat.Format32bppArgb)
            Dim g As Graphics = Graphics.FromImage(m_BMP)
            DrawBackGround(g)
            g.Dispose()
        End If
        e.Graphics.DrawImage(m_BMP, New Rectangle(0, 0, Me.Width, Me.Height))
        ' The border sits one pixel outside the gradient area at (11, 4, Width - 22, Height - 8).
        ControlPaint.DrawVisualStyleBorder(e.Graphics, New Rectangle(10, 3, Me.Width - 21, Me.Height - 7))
        'Marker
        DrawSlider(e.Graphics)
    End Sub

    Protected Overrides Sub OnResize(ByVal e As System.EventArgs)
        MyBase.OnResize(e)
        ' A new size makes both the bitmap and the marker position stale.
        m_BMP = Nothing
        SetMarkerPosByColor()
        Invalidate()
    End Sub

#Region "Draw-Styles"
    Private Sub DrawBackGround(ByVal g As Graphics)
        Select Case m_DrawStyle
            Case DrawStyles.Hue : Draw_Style_Hue(g)
            Case DrawStyles.Saturation : Draw_Style_Saturation(g)
            Case DrawStyles.Brightness : Draw_Style_Luminance(g)
            Case DrawStyles.Red : Draw_Style_Red(g)
            Case DrawStyles.Green : Draw_Style_Green(g)
            Case DrawStyles.Blue : Draw_Style_Blue(g)
        End Select
    End Sub

    ''' <summary>
    ''' Draws one line per row, starting 4 pixels down. With Height 264, rows 0 to 255 get hue
    ''' values from 1.0 down to 1/256, so high hues are at the top.
    ''' </summary>
    Private Sub Draw_Style_Hue(ByVal g As Graphics)
        Dim HSL As New HSLColor(m_Color)
        HSL.Saturation = 1.0
        HSL.Lightness = 1.0
        For y As Int32 = 0 To Me.Height - 9
            HSL.Hue = 1.0 - ((y) / (Me.Height - 8))
            Dim P As New Pen(HSL.ToRGB)
            g.DrawLine(P, 11, y + 4, Me.Width - 11, y + 4)
            P.Dispose()
        Next
    End Sub

    ''' <summary>
    ''' Runs from full saturation at the top to none at the bottom and keeps the colour's hue and
    ''' lightness.
    ''' </summary>
    Private Sub Draw_Style_Saturation(ByVal g As Graphics)
        Dim HSL As New HSLColor(m_Color)
        HSL.Saturation = 1.0
        Dim Color1 As Color = HSL.ToRGB
        HSL.Saturation = 0.0
        Dim Color2 As Color = HSL.ToRGB
        Dim R1 As New Rectangle(11, 4, Me.Width - 22, Me.Height - 8)
        Dim LGB As New System.Drawing.Drawing2D.LinearGradientBrush(R1, Color1, Color2, Drawing2D.LinearGradientMode.Vertical)
        g.FillRectangle(LGB, R1)
        LGB.Dispose()
    End Sub

    Private Sub Draw_Style_Luminance(ByVal g As Graphics)
        Dim HSL As New HSLColor(m_Color)
        HSL.Lightness = 1.0
        Dim Color1 As Color = HSL.ToRGB
        HSL.Lightness = 0.0
        Dim Color2 As Color = HSL.ToRGB
        Dim R1 As New Rectangle(11, 4, Me.Width - 22, Me.Height - 8)
        Dim LGB As New System.Drawing.Drawing2D.LinearGradientBrush(R1, Color1, Color2, Drawing2D.LinearGradientMode.Vertical)
        g.FillRectangle(LGB, R1)
        LGB.Dispose()
    End Sub

    ''' <summary>
    ''' The RGB styles run from channel value 255 at the top to 0 at the bottom and take the other
    ''' two channels from the current colour.
    ''' </summary>
    Private Sub Draw_Style_Red(ByVal g As Graphics)
        Dim Color1 As Color = Color.FromArgb(255, m_Color.G, m_Color.B)
        Dim Color2 As Color = Color.FromArgb(0, m_Color.G, m_Color.B)
        Dim R1 As New Rectangle(11, 4, Me.Width - 22, Me.Height - 8)
        Dim LGB As New System.Drawing.Drawing2D.LinearGradientBrush(R1, Color1, Color2, Drawing2D.LinearGradientMode.Vertical)
        g.FillRectangle(LGB, R1)
        LGB.Dispose()
    End Sub

    Private Sub Draw_Style_Green(ByVal g As Graphics)
        Dim Color1 As Color = Color.FromArgb(m_Color.R, 255, m_Color.B)
        Dim Color2 As Color = Color.FromArgb(m_Color.R, 0, m_Color.B)
        Dim R1 As New Rectangle(11, 4, Me.Width - 22, Me.Height - 8)
        Dim LGB As New System.Drawing.Drawing2D.LinearGradientBrush(R1, Color1, Color2, Drawing2D.LinearGradientMode.Vertical)
        g.FillRectangle(LGB, R1)
        LGB.Dispose()
    End Sub

    Private Sub Draw_Style_Blue(ByVal g As Graphics)
        Dim Color1 As Color = Color.FromArgb(m_Color.R, m_Color.G, 255)
        Dim Color2 As Color = Color.FromArgb(m_Color.R, m_Color.G, 0)
        Dim R1 As New Rectangle(11, 4, Me.Width - 22, Me.Height - 8)
        Dim LGB As New System.Drawing.Drawing2D.LinearGradientBrush(R1, Color1, Color2, Drawing2D.LinearGradientMode.Vertical)
        g.FillRectangle(LGB, R1)
        LGB.Dispose()
    End Sub
#End Region

    ''' <summary>
    ''' Larger values sit higher. With Height 264, Red style and R = 128, the result is 256 -
    ''' round(128.50) = 127.
    ''' </summary>
    Private Sub SetMarkerPosByColor()
        Dim HSL As HSLColor
        Select Case m_DrawStyle
            Case DrawStyles.Hue
                HSL = New HSLColor(m_Color)
                m_MarkerY = Me.Height - 8 - CInt(Math.Round((Me.Height - 8) * HSL.Hue))
            Case DrawStyles.Saturation
                HSL = New HSLColor(m_Color)
                m_MarkerY = Me.Height - 8 - CInt(Math.Round((Me.Height - 8) * HSL.Saturation))
            Case DrawStyles.Brightness
                HSL = New HSLColor(m_Color)
                m_MarkerY = Me.Height - 8 - CInt(Math.Round((Me.Height - 8) * HSL.Lightness))
            Case DrawStyles.Red
                m_MarkerY = Me.Height - 8 - CInt(Math.Round(((Me.Height - 8) * m_Color.R) / 255))
            Case DrawStyles.Green
                m_MarkerY = Me.Height - 8 - CInt(Math.Round(((Me.Height - 8) * m_Color.G) / 255))
            Case DrawStyles.Blue
                m_MarkerY = Me.Height - 8 - CInt(Math.Round(((Me.Height - 8) * m_Color.B) / 255))
        End Select
        ' The formula gives Height - 8 for a zero value, one past the last row, so the clamp pulls
        ' it back to Height - 9.
        If m_MarkerY < 0 Then m_MarkerY = 0
        If m_MarkerY > Me.Height - 9 Then m_MarkerY = Me.Height - 9
    End Sub

    ''' <summary>
    ''' Reads m_MarkerY, which MoveMarkerTo sets before calling. Row 0 maps to the maximum and row
    ''' Height - 9 to zero. With Height 264, Red style and marker 127, red is 255 - 127 = 128.
    ''' </summary>
    Private Function GetColor(ByVal y As Integer) As Color
        Dim C As Color
        Select Case m_DrawStyle
            Case DrawStyles.Hue
                ' Works on a copy so the snapshot stays the same across every step of a drag.
                Dim HSL As New HSLColor(m_OriginHSL)
                HSL.Hue = 1.0 - (m_MarkerY / (Me.Height - 9))
                C = HSL.ToRGB
            Case DrawStyles.Saturation
                Dim HSL As New HSLColor(m_OriginHSL)
                HSL.Saturation = 1.0 - (m_MarkerY / (Me.Height - 9))
                C = HSL.ToRGB
            Case DrawStyles.Brightness
                Dim HSL As New HSLColor(m_OriginHSL)
                HSL.Lightness = 1.0 - (m_MarkerY / (Me.Height - 9))
                C = HSL.ToRGB
            Case DrawStyles.Red : C = Color.FromArgb(255 - CInt(Math.Round((255 * m_MarkerY) / (Me.Height - 9))), m_Color.G, m_Color.B)
            Case DrawStyles.Green : C = Color.FromArgb(m_Color.R, 255 - CInt(Math.Round((255 * m_MarkerY) / (Me.Height - 9))), m_Color.B)
            Case DrawStyles.Blue : C = Color.FromArgb(m_Color.R, m_Color.G, 255 - CInt(Math.Round((255 * m_MarkerY) / (Me.Height - 9))))
        End Select
        Return C
    End Function

#Region "Mouse"
    Private Sub VerticalColorSlider_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        ' Only the left button starts a drag.
        If e.Button <> Windows.Forms.MouseButtons.Left Then Exit Sub
        m_Dragging = True
        MoveMarkerTo(e.Y)
    End Sub

    Private Sub VerticalColorSlider_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        If Not m_Dragging Then Exit Sub
        MoveMarkerTo(e.Y)
    End Sub

    Private Sub VerticalColorSlider_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        If e.Button <> Windows.Forms.MouseButtons.Left Then Exit Sub
        m_Dragging = False
        ' Release also applies the final pointer position.
        MoveMarkerTo(e.Y)
    End Sub

    Private Sub MoveMarkerTo(ByVal MouseY As Integer)
        ' Removes the 4-pixel top inset so pointer rows line up with gradient rows.
        Dim Y As Integer = MouseY - 4
        Y = Math.Min(Math.Max(Y, 0), Me.Height - 9)
        ' No change in position means no colour recalculation, event or repaint.
        If Y = m_MarkerY Then Exit Sub
        ' The 20-pixel bands around the old and new marker rows are unioned, so the old marker is
        ' erased and the new one drawn in a single invalidation.
        Dim RectOld As New Rectangle(0, m_MarkerY - 10, Me.Width, 20)
        m_MarkerY = Y
        Dim RectNew As New Rectangle(0, m_MarkerY - 10, Me.Width, 20)
        Dim NewColor As Color = GetColor(Y)
        ' Neighbouring rows can round to the same value, so the event fires only on a real change.
        If NewColor <> m_Color Then
            m_Color = NewColor
            RaiseEvent ColorChanged(Me)
        End If
        Me.Invalidate(Rectangle.Union(RectOld, RectNew))
    End Sub
#End Region


    Private Sub SetOriginHSL(ByVal Col As Color, ByVal DrawStyle As DrawStyles)
        ' The RGB styles never read the snapshot, so it keeps the last HSL-style value.
        If (DrawStyle = DrawStyles.Red) OrElse (DrawStyle = DrawStyles.Green) OrElse (DrawStyle = DrawStyles.Blue) Then Exit Sub
        m_OriginHSL = New HSLColor(Col)
    End Sub

End Class

' Paints a two-dimensional color field whose axes depend on the selected DrawStyle, and lets the
' user pick a color by dragging a marker across it. The field is rendered once into m_BMP and
' reused on each paint. Changing the style, the color or the size drops that cache, so OnPaint
' rebuilds it through DrawBackGround. Setting Color or BaseColor records an HSL origin for the
' hue, saturation and brightness styles, updates the marker pen through SetInternColor and
' repaints without raising ColorChanged. Left-button presses and drags go to MoveMarkerTo, and
' GetColor maps a field position back to a color.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Windows.Forms

Partial Public Class Color2DBox
    Inherits Control
    Implements IColorControl

#Region "Attribute"
    ''' <summary>
    ''' Cached rendering of the field at the control's current size; set to Nothing whenever style,
    ''' color or size changes so the next OnPaint redraws it.
    ''' </summary>
    Private m_BMP As Bitmap
    ''' <summary>
    ''' True from a left-button press until its release; MouseMove moves the marker only while this
    ''' is set.
    ''' </summary>
    Private m_Dragging As Boolean
    Private m_DrawStyle As DrawStyles
    Private m_Color As Color
    ''' <summary>
    ''' HSL form of the color last given through Color, BaseColor or a style change; for the three
    ''' HSL styles GetColor starts from this value instead of m_Color.
    ''' </summary>
    Private m_OriginHSL As HSLColor
    Private m_MarkerPosition As Point
    ''' <summary>
    ''' Pen for the marker circle; SetInternColor swaps it between white and black to contrast with
    ''' the current color.
    ''' </summary>
    Private m_MarkerPen As Pen
#End Region

#Region "Events"
    Public Event ColorChanged As IColorControl.ColorChangedEventHandler Implements IColorControl.ColorChanged
#End Region

#Region "Properties"
    Public WriteOnly Property DrawStyle() As DrawStyles
        Set(ByVal value As DrawStyles)
            If m_DrawStyle <> value Then
                m_DrawStyle = value
                ' The origin is refreshed first because the new style may be an HSL one that
                ' GetColor reads it for; then the field is dropped and the marker placed for the
                ' unchanged color.
                SetOriginHSL(m_Color, m_DrawStyle)
                'Farb-Muster löschen
                m_BMP = Nothing
                SetMarkerPosByColor()
                Invalidate()
            End If
        End Set
    End Property
    <System.ComponentModel.Description("Die ausgewählte Farbe")> _
    <System.ComponentModel.Category("ColorControl")> _
    Public Property Color() As Color Implements IColorControl.Color
        Get
            Return m_Color
        End Get
        Set(ByVal value As Color)
            ' Only the RGB channels are compared, so a value that differs just in alpha is
            ' ignored.
            If m_Color.R = value.R AndAlso m_Color.G = value.G AndAlso m_Color.B = value.B Then Exit Property
            SetOriginHSL(value, m_DrawStyle)
            ' Passing False means assigning the property from code raises no ColorChanged.
            SetInternColor(value, False)
            'Farb-Muster löschen
            If m_BMP IsNot Nothing Then m_BMP.Dispose()
            m_BMP = Nothing
            ' The marker is moved to where the new color lies on the field.
            SetMarkerPosByColor()
            Invalidate()
        End Set
    End Property
    ''' <summary>
    ''' Works like Color but has no equality check and does not move the marker, so the marker keeps
    ''' its place on the redrawn field.
    ''' </summary>
    Public WriteOnly Property BaseColor() As Color
        Set(ByVal value As Color)
            SetOriginHSL(value, m_DrawStyle)
            SetInternColor(value, False)
            'Farb-Muster löschen
            If m_BMP IsNot Nothing Then m_BMP.Dispose()
            m_BMP = Nothing
            Invalidate()
        End Set
    End Property
#End Region

#Region "Funktionen"
    Private Sub SetInternColor(ByVal NewValue As Color, ByVal EventsEnabled As Boolean)
        If m_Color <> NewValue Then
            m_Color = NewValue
            Dim ColHSL As New HSLColor(m_Color)
            Dim invCol As Color
            ' White marker when lightness is below 200/255, or when hue is below 26° or above 200°
            ' with saturation over 70/255; black otherwise. Example: yellow (255,255,0) has
            ' lightness 1 and hue 60°, so it gets black, while blue (0,0,255) at 240° with full
            ' saturation gets white.
            If ColHSL.Lightness < 200.0 / 255.0 OrElse ((ColHSL.Hue < 26.0 / 360.0 OrElse ColHSL.Hue > 200.0 / 360.0) AndAlso ColHSL.Saturation > 70.0 / 255.0) Then
                invCol = Color.White
            Else
                invCol = Color.Black
            End If
            ' The old pen is disposed before it is replaced, and an unchanged contrast color keeps
            ' the existing pen; m_MarkerPen must already exist here.
            If m_MarkerPen.Color <> invCol Then m_MarkerPen.Dispose() : m_MarkerPen = New Pen(invCol)
            If EventsEnabled Then RaiseEvent ColorChanged(Me)
        End If
    End Sub
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        ' The field is built lazily at the current Width and Height and kept until something sets
        ' m_BMP to Nothing.
        If m_BMP Is Nothing Then
            'Farb-Muster erzeugen
            m_BMP = New Bitmap(Width, Height, PixelFormat.Format32bppArgb)
            Dim g As Graphics = Graphics.FromImage(m_BMP)
            DrawBackGround(g)
            g.Dispose()
        End If
        '2D-Farbbox zeichnen
        e.Graphics.DrawImage(m_BMP, New Rectangle(0, 0, Width, Height))
        'Position-Marker zeichnen
        DrawMarker(e.Graphics)
        '3D-Rand zeichnen
        ControlPaint.DrawVisualStyleBorder(e.Graphics, New Rectangle(0, 0, Width - 1, Height - 1))
    End Sub

    Private Sub DrawMarker(ByVal g As Graphics)
        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        ' Draws a circle of diameter 10 centered on m_MarkerPosition; antialiasing is on only for
        ' this circle.
        g.DrawEllipse(m_MarkerPen, m_MarkerPosition.X - 5, m_MarkerPosition.Y - 5, 10, 10)
        g.SmoothingMode = Drawing2D.SmoothingMode.Default
    End Sub
    ''' <summary>
    ''' A style outside the six cases leaves the new bitmap unpainted.
    ''' </summary>
    Private Sub DrawBackGround(ByVal g As Graphics)
        Select Case m_DrawStyle
            Case DrawStyles.Hue
                Draw_Style_Hue(g)
            Case DrawStyles.Saturation
                Draw_Style_Saturation(g)
            Case DrawStyles.Brightness
                Draw_Style_Luminance(g)
            Case DrawStyles.Red
                Draw_Style_Red(g)
            Case DrawStyles.Green
                Draw_Style_Green(g)
            Case DrawStyles.Blue
                Draw_Style_Blue(g)
        End Select
    End Sub

    ''' <summary>
    ''' Keeps the hue of m_Color and fills one horizontal gradient per row, from saturation 0 at the
    ''' left to 1 at the right, with lightness falling from the top. Painting is inset by one pixel,
    ''' covering Width-2 by Height-2 inside the border. Example with Height 102: y runs 0..99, drawn
    ''' on pixel rows 1..100 with lightness 1 - y/100.
    ''' </summary>
    Private Sub Draw_Style_Hue(ByVal g As Graphics) 'Stil: Farbton
        Dim colHSLs As New HSLColor(m_Color)
        Dim colHSLe As New HSLColor(m_Color)
        colHSLs.Saturation = 0
        colHSLe.Saturation = 1
        Dim Gradient As LinearGradientBrush
        For y As Integer = 0 To Height - 3
            colHSLs.Lightness = 1 - (y / (Height - 2))
            colHSLe.Lightness = colHSLs.Lightness
            Gradient = New LinearGradientBrush( _
                                        New Rectangle(1, 1, Width - 2, 1), _
                                        colHSLs.ToRGB, _
                                        colHSLe.ToRGB, _
                                        0, False)
            g.FillRectangle(Gradient, New Rectangle(1, y + 1, Width - 2, 1))
            Gradient.Dispose()
        Next
    End Sub
    ''' <summary>
    ''' Keeps the saturation of m_Color and fills one vertical gradient per column; hue is
    ''' x/(Width-2) across, and angle 90 runs lightness from 1 at the top to 0 at the bottom.
    ''' </summary>
    Private Sub Draw_Style_Saturation(ByVal g As Graphics)  'Stil: : Sättigung
        Dim colHSLs As New HSLColor(m_Color)
        Dim colHSLe As New HSLColor(m_Color)
        colHSLs.Lightness = 1
        colHSLe.Lightness = 0
        Dim Gradient As LinearGradientBrush
        For x As Integer = 0 To Width - 3
            colHSLs.Hue = x / (Width - 2)
            colHSLe.Hue = colHSLs.Hue
            Gradient = New LinearGradientBrush( _
                                        New Rectangle(1, 1, 1, Height - 2), _
                                        colHSLs.ToRGB, _
                                        colHSLe.ToRGB, _
                                        90, False)
            g.FillRectangle(Gradient, New Rectangle(x + 1, 1, 1, Height - 2))
            Gradient.Dispose()
        Next
    End Sub
    ''' <summary>
    ''' Like the saturation style, but keeps the lightness of m_Color and runs saturation from 1 at
    ''' the top to 0 at the bottom.
    ''' </summary>
    Private Sub Draw_Style_Luminance(ByVal g As Graphics)   'Stil: : Helligkeit
        Dim colHSLs As New HSLColor(m_Color)
        Dim colHSLe As New HSLColor(m_Color)
        colHSLs.Saturation = 1
        colHSLe.Saturation = 0
        Dim Gradient As LinearGradientBrush
        For x As Integer = 0 To Width - 3
            colHSLs.Hue = x / (Width - 2)
            colHSLe.Hue = colHSLs.Hue
            Gradient = New LinearGradientBrush( _
                                        New Rectangle(1, 1, 1, Height - 2), _
                                        colHSLs.ToRGB, _
                                        colHSLe.ToRGB, _
                                        90, False)
            g.FillRectangle(Gradient, New Rectangle(x + 1, 1, 1, Height - 2))
            Gradient.Dispose()
        Next
    End Sub
    ''' <summary>
    ''' Red stays at m_Color.R, green falls row by row from 255, and blue rises from 0 to 255 across
    ''' each row. Example with Height 102: row i=99 gets green CInt(255 - 252.45) = 3.
    ''' </summary>
    Private Sub Draw_Style_Red(ByVal g As Graphics) 'Stil: : Rot
        Dim green As Integer
        Dim Gradient As LinearGradientBrush
        Dim red As Integer = m_Color.R
        For i As Integer = 0 To Height - 3
            green = CInt(255 - 255 * i / (Height - 2))
            Gradient = New LinearGradientBrush(New Rectangle(1, 1, Width - 2, 1), _
                                               Color.FromArgb(red, green, 0), Color.FromArgb(red, green, 255), _
                                                                            0, False)
            g.FillRectangle(Gradient, New Rectangle(1, i + 1, Width - 2, 1))
            Gradient.Dispose()
        Next
    End Sub
    ''' <summary>
    ''' Green stays at m_Color.G, red falls row by row, and blue rises across each row.
    ''' </summary>
    Private Sub Draw_Style_Green(ByVal g As Graphics)   'Stil: : Grün
        Dim red As Integer
        Dim Gradient As LinearGradientBrush
        Dim green As Integer = m_Color.G
        For i As Integer = 0 To Height - 3
            red = CInt(255 - 255 * i / (Height - 2))
            Gradient = New LinearGradientBrush(New Rectangle(1, 1, Width - 2, 1), _
                                               Color.FromArgb(red, green, 0), Color.FromArgb(red, green, 255), _
                                                                            0, False)
            g.FillRectangle(Gradient, New Rectangle(1, i + 1, Width - 2, 1))
            Gradient.Dispose()
        Next
    End Sub
    ''' <summary>
    ''' Blue stays at m_Color.B, green falls row by row, and red rises across each row.
    ''' </summary>
    Private Sub Draw_Style_Blue(ByVal g As Graphics)    'Stil: : Blau
        Dim green As Integer
        Dim Gradient As LinearGradientBrush
        Dim blue As Integer = m_Color.B
        For i As Integer = 0 To Height - 3
            green = CInt(255 - 255 * i / (Height - 2))
            Gradient = New LinearGradientBrush(New Rectangle(1, 1, Width - 2, 1), _
                                               Color.FromArgb(0, green, blue), Color.FromArgb(255, green, blue), _
                                                                            0, False)
            g.FillRectangle(Gradient, New Rectangle(1, i + 1, Width - 2, 1))
            Gradient.Dispose()
        Next
    End Sub

    ''' <summary>
    ''' Inverts the drawing: x becomes a fraction of Width-2, and y an inverted fraction of
    ''' Height-2. HSL styles start from m_OriginHSL, and their setters clamp fractions to 0..1. RGB
    ''' styles keep the fixed channel from m_Color, so x must stay in 0..Width-2 and y in
    ''' 0..Height-2, or Color.FromArgb gets a component outside 0..255. Example, Red style, 102x102,
    ''' point (50,25): green CInt(191.25)=191, blue CInt(127.5)=128.
    ''' </summary>
    Private Function GetColor(ByVal x As Integer, ByVal y As Integer) As Color
        Dim col As New Color
        Select Case m_DrawStyle
            Case DrawStyles.Hue, DrawStyles.Saturation, DrawStyles.Brightness
                Dim ColHSL As New HSLColor(m_OriginHSL)
                If m_DrawStyle = DrawStyles.Hue Then
                    ColHSL.Saturation = x / (Width - 2)
                    ColHSL.Lightness = 1 - (y / (Height - 2))
                ElseIf m_DrawStyle = DrawStyles.Saturation Then
                    ColHSL.Hue = x / (Width - 2)
                    ColHSL.Lightness = 1 - (y / (Height - 2))
                ElseIf m_DrawStyle = DrawStyles.Brightness Then
                    ColHSL.Hue = x / (Width - 2)
                    ColHSL.Saturation = 1 - (y / (Height - 2))
                End If
                col = ColHSL.ToRGB
            Case Else
                If m_DrawStyle = DrawStyles.Red Then
                    col = Color.FromArgb(m_Color.R, CInt(255 * (1 - (y / (Height - 2)))), CInt(255 * x / (Width - 2)))
                ElseIf m_DrawStyle = DrawStyles.Green Then
                    col = Color.FromArgb(CInt(255 * (1 - (y / (Height - 2)))), m_Color.G, CInt(255 * x / (Width - 2)))
                ElseIf m_DrawStyle = DrawStyles.Blue Then
                    col = Color.FromArgb(CInt(255 * x / (Width - 2)), CInt(255 * (1 - (y / (Height - 2)))), m_Color.B)
                End If
        End Select
        Return col
    End Function
    Protected Overrides Sub OnResize(ByVal e As System.EventArgs)
        MyBase.OnResize(e)
        'Farb-Muster löschen
        m_BMP = Nothing
        ' The marker is placed again because its position depends on the new dimensions.
        SetMarkerPosByColor()
        Invalidate()
    End Sub
    Private Sub Color2DBox_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        ' Only the left button starts a drag, and the press point is applied at once.
        If e.Button <> MouseButtons.Left Then Exit Sub
        m_Dragging = True
        MoveMarkerTo(e.Location)
    End Sub
    Private Sub Color2DBox_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        If Not m_Dragging Then Exit Sub
        MoveMarkerTo(e.Location)
    End Sub
    Private Sub Color2DBox_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        If e.Button <> MouseButtons.Left Then Exit Sub
        ' A release with no drag in progress is ignored; otherwise the release point is applied
        ' before the flag is cleared.
        If Not m_Dragging Then Exit Sub
        MoveMarkerTo(e.Location)
        m_Dragging = False
    End Sub

    Private Sub SetOriginHSL(ByVal Col As Color, ByVal DrawStyle As DrawStyles)
        ' RGB styles read m_Color directly, so m_OriginHSL keeps the last HSL origin.
        If DrawStyle = DrawStyles.Blue OrElse DrawStyle = DrawStyles.Green OrElse DrawStyle = DrawStyles.Red Then Exit Sub
        m_OriginHSL = New HSLColor(Col)
    End Sub
#End Region

End Class

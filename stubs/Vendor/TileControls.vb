' Stands in for the CG.Controls.Grid.Container tile controls (the coloured tiles with which the
' key-message screen picks senders, stakeholder groups and topic groups): TileFlowLayoutPanel,
' StackPanelItem, TextImageTile and EnTileColor.
Imports System.Drawing.Drawing2D

Namespace CG.Controls.Grid.Container

    Public Enum EnTileColor
        Blue
    End Enum

    ''' <summary>Lays its tiles out in rows, left to right, wrapping at its width.</summary>
    Public Class TileFlowLayoutPanel
        Inherits FlowLayoutPanel

        Public Property SuspendAutoArrange As Boolean
    End Class

    ''' <summary>A panel with a caption drawn at CaptionLocation in its Font and ForeColor.</summary>
    Public Class StackPanelItem
        Inherits Panel

        Private m_Caption As String = ""

        Public Sub New()
            SetStyle(ControlStyles.ResizeRedraw, True)
        End Sub

        Public Property CaptionLocation As Point
        Public Property FitParentSize As Boolean

        Public Property Caption As String
            Get
                Return m_Caption
            End Get
            Set(value As String)
                m_Caption = value
                Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            TextRenderer.DrawText(e.Graphics, m_Caption, Font, CaptionLocation, ForeColor)
        End Sub
    End Class

    ''' <summary>A tile: Description on a gradient from BackColorFrom to BackColorTo, framed in SelectionColor while Selected.</summary>
    Public Class TextImageTile
        Inherits Control

        Private m_Selected As Boolean

        Public Sub New()
            SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or
                     ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
            Size = New Size(100, 50)
        End Sub

        ' Set by the designer; the tile draws only its gradient, description and frame.
        Public Property AnimateParts As Boolean
        Public Property AnimationInterval As Integer
        Public Property AnimationSpeed As Integer
        Public Property DockImage As Boolean
        Public Property FixedTitle As Boolean
        Public Property FontText As Font
        Public Property FontTitle As Font
        Public Property Icon As Image
        Public Property IconicText As String
        Public Property Image As Image
        Public Property ImageSize As Size
        Public Property IsHtmlDescription As Boolean
        Public Property MarginImageLeftTop As Point
        Public Property MarginImageRightBottom As Point
        Public Property MarginTitleLeftBottom As Point
        Public Property OffSet As Integer
        Public Property ShowCloseButton As Boolean
        Public Property ShowHelpButton As Boolean
        Public Property ShowHover As Boolean
        Public Property ShowSettingsButton As Boolean
        Public Property TileColor As EnTileColor
        Public Property Title As String

        Public Property BackColorFrom As Color = Color.SteelBlue
        Public Property BackColorTo As Color = Color.LightSteelBlue
        Public Property GradientAngle As Integer
        Public Property Description As String = ""
        Public Property MarginDescriptionLeftTop As New Point(10, 10)
        Public Property SelectionColor As Color = Color.Blue

        Public Property Selected As Boolean
            Get
                Return m_Selected
            End Get
            Set(value As Boolean)
                m_Selected = value
                Invalidate()
            End Set
        End Property

        ''' <summary>Screens attach handlers taking MouseEventArgs to Click, so Click always carries one.</summary>
        Protected Overrides Sub OnClick(e As EventArgs)
            MyBase.OnClick(If(TryCast(e, MouseEventArgs), New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)))
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            If Width < 1 OrElse Height < 1 Then Return
            Using brush As New LinearGradientBrush(ClientRectangle, BackColorFrom, BackColorTo, GradientAngle)
                e.Graphics.FillRectangle(brush, ClientRectangle)
            End Using
            Dim margin = MarginDescriptionLeftTop
            TextRenderer.DrawText(e.Graphics, Description, Font, New Rectangle(margin.X, margin.Y, Width - 2 * margin.X, Height - 2 * margin.Y), ForeColor, TextFormatFlags.WordBreak)
            If m_Selected Then
                Using pen As New Pen(SelectionColor, 4)
                    e.Graphics.DrawRectangle(pen, 2, 2, Width - 4, Height - 4)
                End Using
            End If
        End Sub
    End Class

End Namespace

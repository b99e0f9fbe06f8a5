' Stands in for the printing part of ComponentOne's C1.Win.C1TrueDBGrid (PrintInfo, PreviewInfo): the
' grid's shown rows, under a page header and the column headers, with a page footer, in a print preview.
Imports System.Drawing.Printing

Namespace C1.Win.C1TrueDBGrid

    ''' <summary>Where and how large the preview opens (the designers set it).</summary>
    Public Class PreviewInfo
        Public Property Location As Point
        Public Property Size As Size
        Public Property ZoomFactor As Double = 100
    End Class

    Public Class PrintInfo
        Public Enum RowHeightEnum
            StretchToFit
            LikeGrid
        End Enum

        Public Enum WrapTextEnum
            NoWrap
            Wrap
        End Enum

        Public Enum PageBreaksEnum
            ClipInArea
            FitIntoArea = 3
        End Enum

        Public Enum FillEmptyEnum
            None
            ExtendAll
        End Enum

        Private ReadOnly grid As C1TrueDBGrid
        Private m_PageSettings As PageSettings
        Private rows As List(Of DataGridViewRow)
        Private columns As List(Of DataGridViewColumn)
        Private pageStarts As List(Of Integer)
        Private page As Integer

        ' Set by the screens; every page is laid out the same whatever they hold.
        Public Property ShowProgressForm As Boolean
        Public Property UseGridColors As Boolean
        Public Property VarRowHeight As RowHeightEnum
        Public Property PageBreak As PageBreaksEnum
        Public Property FillAreaWidth As FillEmptyEnum

        Public Property PageHeader As String = ""
        ''' <summary>\p stands for the page number, \P for the page count.</summary>
        Public Property PageFooter As String = ""
        Public ReadOnly Property PageHeaderStyle As New Style
        Public Property RepeatColumnHeaders As Boolean
        Public Property WrapText As WrapTextEnum = WrapTextEnum.Wrap

        Friend Sub New(grid As C1TrueDBGrid)
            Me.grid = grid
        End Sub

        Public Property PageSettings As PageSettings
            Get
                If m_PageSettings Is Nothing Then m_PageSettings = New PageSettings
                Return m_PageSettings
            End Get
            Set(value As PageSettings)
                m_PageSettings = value
            End Set
        End Property

        Public Sub PrintPreview()
            ShowPreview(grid.FindForm(), PageHeader)
        End Sub

        Friend Sub ShowPreview(owner As Form, title As String)
            Using document As New PrintDocument
                document.DefaultPageSettings = CType(PageSettings.Clone(), PageSettings)
                If PageSettings.Landscape Then
                    ' Mono's preview draws landscape pages on upright paper, so the paper is turned instead.
                    document.DefaultPageSettings.PaperSize = New PaperSize("Quer", PageSettings.PaperSize.Height, PageSettings.PaperSize.Width)
                    document.DefaultPageSettings.Landscape = False
                End If
                AddHandler document.BeginPrint, Sub() pageStarts = Nothing
                AddHandler document.PrintPage, AddressOf PrintPage
                ' The preview dialog always fills the primary screen's working area, and
                ' PreviewInfo.Location and Size are never read. The grid itself opens its print
                ' preview at the location and size that PreviewInfo holds.
                Using dialog As New PrintPreviewDialog With {.Document = document, .Text = title, .Size = Screen.PrimaryScreen.WorkingArea.Size}
                    dialog.PrintPreviewControl.Zoom = grid.PreviewInfo.ZoomFactor / 100
                    dialog.ShowDialog(owner)
                End Using
            End Using
        End Sub

        Private Sub PrintPage(sender As Object, e As PrintPageEventArgs)
            Dim area = e.MarginBounds
            Dim headerFont = If(PageHeaderStyle.Font, grid.Font)
            Dim top = area.Top + CInt(e.Graphics.MeasureString(PageHeader, headerFont, area.Width).Height) + 8
            Dim bottom = area.Bottom - CInt(e.Graphics.MeasureString(PageFooter, grid.Font, area.Width).Height) - 8
            If pageStarts Is Nothing Then
                ' The column widths are scaled to the page width; the rows are split into pages once.
                rows = grid.Rows.Cast(Of DataGridViewRow)().Where(Function(r) r.Visible).ToList()
                columns = grid.Columns.Select(Function(c) c.GridColumn).Where(Function(c) c.Visible).OrderBy(Function(c) c.DisplayIndex).ToList()
                pageStarts = New List(Of Integer) From {0}
                page = 0
                Dim y = top + HeaderHeight(e.Graphics, area)
                For i = 0 To rows.Count - 1
                    Dim height = RowHeight(e.Graphics, rows(i), area)
                    If y + height > bottom AndAlso i > pageStarts.Last() Then
                        pageStarts.Add(i)
                        y = top + If(RepeatColumnHeaders, HeaderHeight(e.Graphics, area), 0)
                    End If
                    y += height
                Next
            End If

            ' The page header is always drawn in black, so any PageHeaderStyle.ForeColor is
            ' ignored here. Only PageHeaderStyle.Font takes effect. The grid applies the style's
            ' colour as well.
            e.Graphics.DrawString(PageHeader, headerFont, Brushes.Black, area.Left, area.Top)
            Dim top2 = top
            If page = 0 OrElse RepeatColumnHeaders Then
                Using bold As New Font(grid.Font, FontStyle.Bold)
                    top2 += DrawCells(e.Graphics, area, top, columns.Select(Function(c) c.HeaderText).ToArray(), bold, Color.Black)
                End Using
            End If
            Dim last = If(page + 1 < pageStarts.Count, pageStarts(page + 1), rows.Count) - 1
            For i = pageStarts(page) To last
                Dim group = TryCast(rows(i).Tag, GroupRow)
                If group IsNot Nothing Then
                    top2 += DrawCells(e.Graphics, area, top2, {New String(" "c, 4 * group.Level) & group.Text}, group.Style.Font, group.Style.ForeColor, True)
                Else
                    top2 += DrawCells(e.Graphics, area, top2, CellTexts(rows(i)), If(rows(i).DefaultCellStyle.Font, grid.Font), If(rows(i).DefaultCellStyle.ForeColor.IsEmpty, Color.Black, rows(i).DefaultCellStyle.ForeColor))
                End If
            Next
            Dim footer = PageFooter.Replace("\p", CStr(page + 1)).Replace("\P", CStr(pageStarts.Count))
            e.Graphics.DrawString(footer, grid.Font, Brushes.Black, New RectangleF(area.Left, bottom + 8, area.Width, area.Bottom - bottom), New StringFormat With {.Alignment = StringAlignment.Center})
            page += 1
            e.HasMorePages = page < pageStarts.Count
        End Sub

        Private Function CellTexts(row As DataGridViewRow) As String()
            Return columns.Select(Function(c) Convert.ToString(row.Cells(c.Index).Value)).ToArray()
        End Function

        Private Function Widths(area As Rectangle, count As Integer) As Single()
            If count = 1 Then Return {area.Width}
            Dim scale = area.Width / Math.Max(1, columns.Sum(Function(c) c.Width))
            Return columns.Select(Function(c) CSng(c.Width * scale)).ToArray()
        End Function

        Private Function HeaderHeight(graphics As Graphics, area As Rectangle) As Integer
            Return TextHeight(graphics, area, columns.Select(Function(c) c.HeaderText).ToArray(), grid.Font)
        End Function

        Private Function RowHeight(graphics As Graphics, row As DataGridViewRow, area As Rectangle) As Integer
            Dim group = TryCast(row.Tag, GroupRow)
            If group IsNot Nothing Then Return TextHeight(graphics, area, {group.Text}, group.Style.Font)
            Return TextHeight(graphics, area, CellTexts(row), If(row.DefaultCellStyle.Font, grid.Font))
        End Function

        Private Function TextHeight(graphics As Graphics, area As Rectangle, texts As String(), font As Font) As Integer
            If WrapText = WrapTextEnum.NoWrap Then Return font.Height + 4
            Dim widths = Me.Widths(area, texts.Length)
            Return CInt(Enumerable.Range(0, texts.Length).Max(Function(i) graphics.MeasureString(texts(i), font, CInt(widths(i)) - 4).Height)) + 4
        End Function

        ''' <summary>Draws one line of cells (one cell across the page for a group row) and returns its height.</summary>
        Private Function DrawCells(graphics As Graphics, area As Rectangle, y As Integer, texts As String(), font As Font, color As Color, Optional band As Boolean = False) As Integer
            Dim height = TextHeight(graphics, area, texts, font)
            Dim widths = Me.Widths(area, texts.Length)
            If band Then graphics.FillRectangle(Brushes.Gainsboro, area.Left, y, area.Width, height)
            Dim x As Single = area.Left
            For i = 0 To texts.Length - 1
                graphics.DrawRectangle(Pens.Gray, x, y, widths(i), height)
                C1TrueDBGrid.DrawText(graphics, texts(i), font, color, New RectangleF(x + 2, y + 2, widths(i) - 4, height - 2))
                x += widths(i)
            Next
            Return height
        End Function
    End Class

End Namespace

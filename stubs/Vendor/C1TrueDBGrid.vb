' Stands in for ComponentOne's C1.Win.C1TrueDBGrid (the TrueDBGrid control in which the topic, search,
' task, journal and key-message screens show their tables). A DataGridView underneath: the rows of the
' bound DataTable, as the filter bar and the grouped columns order and narrow them, are copied into
' unbound rows, with a group row before every new value of a grouped column.
Imports DocumentFormat.OpenXml.Packaging
Imports Xlsx = DocumentFormat.OpenXml.Spreadsheet

Namespace C1.Win.C1TrueDBGrid

    Public Enum DataViewEnum
        Normal
        GroupBy
    End Enum

    Public Enum CellTipEnum
        NoCellTips
        Floating
    End Enum

    Public Enum TabActionEnum
        ControlNavigation
        ColumnNavigation
    End Enum

    Public Enum VisualStyle
        Custom
        Office2010Silver
    End Enum

    ''' <summary>How a row, a group row or the page header is drawn.</summary>
    Public Class Style
        Public Property Font As Font
        Public Property ForeColor As Color
    End Class

    Public Class FetchRowStyleEventArgs
        Inherits EventArgs
        ''' <summary>The row's index in the shown rows, as CellValue takes it.</summary>
        Public Property Row As Integer
        Public Property CellStyle As Style
    End Class

    Public Class FetchCellStyleEventArgs
        Inherits EventArgs
        Public Property CellStyle As Style
    End Class

    Public Class FetchCellTipsEventArgs
        Inherits EventArgs
        Public Property CellTip As String
    End Class

    Public Class FormatTextEventArgs
        Inherits EventArgs
        Public Property Column As C1DataColumn
        Public Property Value As String
    End Class

    Public Class FilterEventArgs
        Inherits EventArgs
    End Class

    ''' <summary>One column of the bound table, with its filter bar box.</summary>
    Public Class C1DataColumn
        Private ReadOnly grid As C1TrueDBGrid
        Private m_FilterText As String = ""
        Friend ReadOnly DataColumn As DataColumn
        Friend ReadOnly GridColumn As DataGridViewColumn
        Friend ReadOnly Display As C1DisplayColumn
        Friend ReadOnly FilterBox As New TextBox With {.AutoSize = False, .BorderStyle = BorderStyle.FixedSingle}

        Friend Sub New(grid As C1TrueDBGrid, dataColumn As DataColumn, gridColumn As DataGridViewColumn)
            Me.grid = grid
            Me.DataColumn = dataColumn
            Me.GridColumn = gridColumn
            Display = New C1DisplayColumn(gridColumn)
            AddHandler FilterBox.TextChanged, Sub() FilterText = FilterBox.Text
        End Sub

        Public Property Caption As String
            Get
                Return GridColumn.HeaderText
            End Get
            Set(value As String)
                GridColumn.HeaderText = value
            End Set
        End Property

        Public ReadOnly Property DataType As Type
            Get
                Return DataColumn.DataType
            End Get
        End Property

        ''' <summary>The cell of the current row (Bookmark); Nothing when there is none.</summary>
        Public ReadOnly Property Value As Object
            Get
                If grid.Bookmark < 0 Then Return Nothing
                Return CellValue(grid.Bookmark)
            End Get
        End Property

        Public Function CellValue(row As Integer) As Object
            Return grid.View(row)(DataColumn.ColumnName)
        End Function

        ''' <summary>With the filter bar on, only rows whose text in this column contains it are shown.</summary>
        Public Property FilterText As String
            Get
                Return m_FilterText
            End Get
            Set(value As String)
                If value = m_FilterText Then Return
                m_FilterText = value
                FilterBox.Text = value
                grid.ApplyFilter()
            End Set
        End Property
    End Class

    Public Class C1DataColumnCollection
        Inherits List(Of C1DataColumn)

        ''' <summary>The column of that name, or else of that caption, in any case.</summary>
        Default Public Overloads ReadOnly Property Item(name As String) As C1DataColumn
            Get
                Dim column = If(Find(Function(c) String.Equals(c.DataColumn.ColumnName, name, StringComparison.OrdinalIgnoreCase)),
                                Find(Function(c) String.Equals(c.Caption, name, StringComparison.OrdinalIgnoreCase)))
                If column Is Nothing Then Throw New ArgumentException("No column " & name)
                Return column
            End Get
        End Property
    End Class

    ''' <summary>How a column is shown. Width 0 hides it, as in the search list.</summary>
    Public Class C1DisplayColumn
        Private ReadOnly column As DataGridViewColumn
        Private m_Visible As Boolean = True
        Private zeroWidth As Boolean

        Friend Sub New(column As DataGridViewColumn)
            Me.column = column
        End Sub

        ''' <summary>
        ''' This value is stored but never read, and this stub raises no per-cell style event. The
        ''' grid raises FetchCellStyle for the cells of a column whose FetchStyle is True.
        ''' </summary>
        Public Property FetchStyle As Boolean

        Public Property Width As Integer
            Get
                Return If(zeroWidth, 0, column.Width)
            End Get
            Set(value As Integer)
                zeroWidth = value <= 0
                If Not zeroWidth Then column.Width = Math.Max(value, column.MinimumWidth)
                Apply()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return m_Visible
            End Get
            Set(value As Boolean)
                m_Visible = value
                Apply()
            End Set
        End Property

        Private Sub Apply()
            column.Visible = m_Visible AndAlso Not zeroWidth
            CType(column.DataGridView, C1TrueDBGrid).LayoutFilterBar()
        End Sub
    End Class

    Public Class DisplayColumnCollection
        Private ReadOnly grid As C1TrueDBGrid

        Friend Sub New(grid As C1TrueDBGrid)
            Me.grid = grid
        End Sub

        Default Public ReadOnly Property Item(index As Integer) As C1DisplayColumn
            Get
                Return grid.Columns(index).Display
            End Get
        End Property

        Default Public ReadOnly Property Item(name As String) As C1DisplayColumn
            Get
                Return grid.Columns(name).Display
            End Get
        End Property
    End Class

    ''' <summary>A shown row, group rows included.</summary>
    Public Class SplitRow
        Private ReadOnly grid As C1TrueDBGrid
        Private ReadOnly index As Integer

        Friend Sub New(grid As C1TrueDBGrid, index As Integer)
            Me.grid = grid
            Me.index = index
        End Sub

        ''' <summary>Makes the row as high as its wrapped text needs.</summary>
        Public Sub AutoSize()
            grid.AutoSizeRow(index)
        End Sub
    End Class

    Public Class SplitRowCollection
        Private ReadOnly grid As C1TrueDBGrid

        Friend Sub New(grid As C1TrueDBGrid)
            Me.grid = grid
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return grid.Rows.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As SplitRow
            Get
                Return New SplitRow(grid, index)
            End Get
        End Property
    End Class

    ''' <summary>The grid's one split: all its columns and rows.</summary>
    Public Class Split
        Public ReadOnly Property DisplayColumns As DisplayColumnCollection
        Public ReadOnly Property Rows As SplitRowCollection

        Friend Sub New(grid As C1TrueDBGrid)
            DisplayColumns = New DisplayColumnCollection(grid)
            Rows = New SplitRowCollection(grid)
        End Sub
    End Class

    Public Class GroupedColumnCollection
        Private ReadOnly grid As C1TrueDBGrid
        Friend ReadOnly Columns As New List(Of C1DataColumn)

        Friend Sub New(grid As C1TrueDBGrid)
            Me.grid = grid
        End Sub

        ''' <summary>Groups by one more column; a column already grouped stays where it is.</summary>
        Public Sub Add(column As C1DataColumn)
            If Columns.Contains(column) Then Return
            Columns.Add(column)
            grid.Fill()
        End Sub
    End Class

    Friend Class GroupRow
        Public Level As Integer
        Public Text As String
        Public Style As Style
    End Class

    ''' <summary>
    ''' This stub inherits DataGridView, unlike ComponentOne's C1TrueDBGrid, which is not a
    ''' DataGridView. Any DataGridView member reached through this class exists only in this stub.
    ''' </summary>
    Public Class C1TrueDBGrid
        Inherits DataGridView

        Public Event AfterFilter As EventHandler(Of FilterEventArgs)
        Public Event FetchCellTips As EventHandler(Of FetchCellTipsEventArgs)
        Public Event FetchGroupCellStyle As EventHandler(Of FetchCellStyleEventArgs)
        Public Event FetchRowStyle As EventHandler(Of FetchRowStyleEventArgs)
        Public Event FormatText As EventHandler(Of FormatTextEventArgs)

        ' Set by the designers; the stand-in draws a plain grid whatever they hold.
        Public Property AllowDrag As Boolean
        Public Property AllowUpdate As Boolean = True
        Public Property CaptionHeight As Integer
        Public Property EmptyRows As Boolean
        Public Property GroupByAreaVisible As Boolean = True
        Public Property GroupByCaption As String
        Public Property PropBag As String
        Public Property TabAction As TabActionEnum
        Public Property VisualStyle As VisualStyle
        Public ReadOnly Property Images As New List(Of Image)
        Public ReadOnly Property PreviewInfo As New PreviewInfo

        Public Property CellTips As CellTipEnum
        Public ReadOnly Property PrintInfo As PrintInfo
        Public Shadows ReadOnly Property Columns As New C1DataColumnCollection
        Public ReadOnly Property GroupedColumns As GroupedColumnCollection
        Public ReadOnly Property Splits As Split()

        Private m_DataSource As Object
        Private m_DataView As DataViewEnum
        Private m_FetchRowStyles As Boolean
        Private m_FilterBar As Boolean
        Private expanded As Boolean
        Private ReadOnly tip As New ToolTip
        ''' <summary>The shown data rows in their order; row numbers (Bookmark, CellValue) index it.</summary>
        Friend View As DataView

        Public Sub New()
            PrintInfo = New PrintInfo(Me)
            GroupedColumns = New GroupedColumnCollection(Me)
            Splits = {New Split(Me)}
            AllowUserToAddRows = False
            AllowUserToDeleteRows = False
            ' The cells stay read-only whatever AllowUpdate holds. The grid lets the user edit
            ' cells while AllowUpdate is True.
            MyBase.ReadOnly = True
            SelectionMode = DataGridViewSelectionMode.FullRowSelect
            MultiSelect = False
            ShowCellToolTips = False
            RowHeadersWidth = 24
        End Sub

        Public Sub BeginInit()
            SuspendLayout()
        End Sub

        Public Sub EndInit()
            ResumeLayout()
        End Sub

        Public Property AlternatingRows As Boolean
            Get
                Return Not AlternatingRowsDefaultCellStyle.BackColor.IsEmpty
            End Get
            Set(value As Boolean)
                AlternatingRowsDefaultCellStyle.BackColor = If(value, Color.AliceBlue, Color.Empty)
            End Set
        End Property

        Public Property ColumnHeaders As Boolean
            Get
                Return ColumnHeadersVisible
            End Get
            Set(value As Boolean)
                ColumnHeadersVisible = value
            End Set
        End Property

        Public Property RowHeight As Integer
            Get
                Return RowTemplate.Height
            End Get
            Set(value As Integer)
                RowTemplate.Height = value
            End Set
        End Property

        ''' <summary>The DataTable shown; setting it builds the columns anew.</summary>
        Public Shadows Property DataSource As Object
            Get
                Return m_DataSource
            End Get
            Set(value As Object)
                m_DataSource = value
                Bind()
            End Set
        End Property

        Public Shadows Property DataMember As String = ""

        Public Property DataView As DataViewEnum
            Get
                Return m_DataView
            End Get
            Set(value As DataViewEnum)
                m_DataView = value
                If value = DataViewEnum.Normal Then GroupedColumns.Columns.Clear()
                Fill()
            End Set
        End Property

        Public Property FetchRowStyles As Boolean
            Get
                Return m_FetchRowStyles
            End Get
            Set(value As Boolean)
                m_FetchRowStyles = value
                Fill()
            End Set
        End Property

        Public Property FilterBar As Boolean
            Get
                Return m_FilterBar
            End Get
            Set(value As Boolean)
                m_FilterBar = value
                LayoutFilterBar()
                ApplyFilter()
            End Set
        End Property

        ''' <summary>The current row's number in the shown rows; -1 on a group row or with none.</summary>
        Public Property Bookmark As Integer
            Get
                If CurrentRow Is Nothing OrElse Not TypeOf CurrentRow.Tag Is Integer Then Return -1
                Return CurrentRow.Tag
            End Get
            Set(value As Integer)
                For Each row As DataGridViewRow In Rows
                    If TypeOf row.Tag Is Integer AndAlso row.Tag = value AndAlso row.Visible Then
                        CurrentCell = row.Cells.Cast(Of DataGridViewCell)().FirstOrDefault(Function(c) c.Visible)
                        Exit For
                    End If
                Next
            End Set
        End Property

        ''' <summary>The number of the data row at height y of the control; -1 if none is there.</summary>
        Public Function RowContaining(y As Integer) As Integer
            Dim hit = HitTest(1, y)
            If hit.RowIndex < 0 OrElse Not TypeOf Rows(hit.RowIndex).Tag Is Integer Then Return -1
            Return Rows(hit.RowIndex).Tag
        End Function

        ''' <summary>Shows (expand True) or hides the data rows of the group row at that index, or of all groups for -1.</summary>
        Public Sub ExpandGroupRow(row As Integer, expand As Boolean)
            Dim level = -1
            If row < 0 Then expanded = expand Else level = CType(Rows(row).Tag, GroupRow).Level
            For i = row + 1 To Rows.Count - 1
                Dim group = TryCast(Rows(i).Tag, GroupRow)
                If group IsNot Nothing AndAlso group.Level <= level Then Exit For
                If group Is Nothing Then Rows(i).Visible = expand
            Next
        End Sub

        ''' <summary>Writes the shown data rows, under the captions of the shown columns, to an .xlsx file.</summary>
        Public Sub ExportTo(path As String)
            Dim shown = Columns.Where(Function(c) c.GridColumn.Visible).ToList()
            Using document = SpreadsheetDocument.Create(path, DocumentFormat.OpenXml.SpreadsheetDocumentType.Workbook)
                Dim workbook = document.AddWorkbookPart()
                Dim sheet = workbook.AddNewPart(Of WorksheetPart)()
                Dim data As New Xlsx.SheetData
                sheet.Worksheet = New Xlsx.Worksheet(data)
                workbook.Workbook = New Xlsx.Workbook(New Xlsx.Sheets(New Xlsx.Sheet With {.Id = workbook.GetIdOfPart(sheet), .SheetId = 1, .Name = "Tabelle1"}))
                data.AppendChild(SheetRow(shown.Select(Function(c) CObj(c.Caption))))
                For Each row As DataGridViewRow In Rows
                    If TypeOf row.Tag Is Integer Then
                        data.AppendChild(SheetRow(shown.Select(Function(c) If(IsNumber(c.DataType), View(row.Tag)(c.DataColumn.ColumnName), row.Cells(c.GridColumn.Index).Value))))
                    End If
                Next
            End Using
        End Sub

        Private Shared Function IsNumber(dataType As Type) As Boolean
            Dim code = Type.GetTypeCode(dataType)
            Return code >= TypeCode.SByte AndAlso code <= TypeCode.Decimal
        End Function

        Private Shared Function SheetRow(values As IEnumerable(Of Object)) As Xlsx.Row
            Dim row As New Xlsx.Row
            For Each value In values
                If value IsNot Nothing AndAlso IsNumber(value.GetType()) Then
                    row.AppendChild(New Xlsx.Cell With {.DataType = Xlsx.CellValues.Number, .CellValue = New Xlsx.CellValue(Convert.ToString(value, Globalization.CultureInfo.InvariantCulture))})
                Else
                    row.AppendChild(New Xlsx.Cell With {.DataType = Xlsx.CellValues.InlineString, .InlineString = New Xlsx.InlineString(New Xlsx.Text(Convert.ToString(value)))})
                End If
            Next
            Return row
        End Function

        Private Sub Bind()
            For Each column In Columns
                Controls.Remove(column.FilterBox)
                column.FilterBox.Dispose()
            Next
            Columns.Clear()
            GroupedColumns.Columns.Clear()
            Rows.Clear()
            MyBase.Columns.Clear()
            ' Only a DataTable binds here, and DataMember is never read. Any other source, such as
            ' a DataSet with a DataMember or a DataView, leaves the grid without columns or rows.
            ' The grid binds those sources as well.
            Dim table = TryCast(m_DataSource, DataTable)
            View = If(table Is Nothing, Nothing, New DataView(table))
            If table Is Nothing Then Return
            For Each dataColumn As DataColumn In table.Columns
                Dim gridColumn As DataGridViewColumn = If(dataColumn.DataType Is GetType(Boolean), New DataGridViewCheckBoxColumn, New DataGridViewTextBoxColumn)
                gridColumn.Name = dataColumn.ColumnName
                gridColumn.HeaderText = dataColumn.Caption
                gridColumn.SortMode = DataGridViewColumnSortMode.NotSortable
                MyBase.Columns.Add(gridColumn)
                Dim column As New C1DataColumn(Me, dataColumn, gridColumn)
                Columns.Add(column)
                Controls.Add(column.FilterBox)
            Next
            LayoutFilterBar()
            Fill()
        End Sub

        Friend Sub ApplyFilter()
            If View Is Nothing Then Return
            Dim filters As New List(Of String)
            For Each column In Columns.Where(Function(c) m_FilterBar AndAlso c.FilterText <> "")
                Dim text = column.FilterText.Replace("'", "''").Replace("[", "[[]").Replace("*", "[*]").Replace("%", "[%]")
                filters.Add("Convert([" & column.DataColumn.ColumnName.Replace("]", "\]") & "], 'System.String') LIKE '%" & text & "%'")
            Next
            View.RowFilter = String.Join(" AND ", filters)
            Fill()
            RaiseEvent AfterFilter(Me, New FilterEventArgs)
        End Sub

        ''' <summary>Copies the rows of View into the grid, sorted by the grouped columns, with their group rows.</summary>
        Friend Sub Fill()
            Rows.Clear()
            If View Is Nothing Then Return
            Dim groups = If(m_DataView = DataViewEnum.GroupBy, GroupedColumns.Columns, New List(Of C1DataColumn))
            View.Sort = String.Join(", ", groups.Select(Function(c) "[" & c.DataColumn.ColumnName.Replace("]", "\]") & "]"))
            Dim previous As DataRowView = Nothing
            For i = 0 To View.Count - 1
                Dim changed = previous Is Nothing
                For level = 0 To groups.Count - 1
                    Dim name = groups(level).DataColumn.ColumnName
                    changed = changed OrElse Not Equals(previous(name), View(i)(name))
                    If changed Then AddGroupRow(level, groups(level).Caption & ": " & Convert.ToString(View(i)(name)))
                Next
                previous = View(i)
                Dim values(Columns.Count - 1) As Object
                For c = 0 To Columns.Count - 1
                    Dim value = View(i)(Columns(c).DataColumn.ColumnName)
                    If TypeOf Columns(c).GridColumn Is DataGridViewCheckBoxColumn Then
                        values(c) = If(IsDBNull(value), False, value)
                    Else
                        ' FormatText is raised for every non-checkbox cell of every row. The grid
                        ' raises it only for columns whose NumberFormat is set to "FormatText
                        ' Event".
                        Dim e As New FormatTextEventArgs With {.Column = Columns(c), .Value = Convert.ToString(value)}
                        RaiseEvent FormatText(Me, e)
                        values(c) = e.Value
                    End If
                Next
                Dim row As New DataGridViewRow With {.Tag = i, .Visible = groups.Count = 0 OrElse expanded}
                row.CreateCells(Me, values)
                If m_FetchRowStyles Then
                    Dim e As New FetchRowStyleEventArgs With {.Row = i, .CellStyle = New Style With {.Font = Font, .ForeColor = ForeColor}}
                    RaiseEvent FetchRowStyle(Me, e)
                    row.DefaultCellStyle.Font = e.CellStyle.Font
                    row.DefaultCellStyle.ForeColor = e.CellStyle.ForeColor
                End If
                Rows.Add(row)
            Next
        End Sub

        Private Sub AddGroupRow(level As Integer, text As String)
            Dim e As New FetchCellStyleEventArgs With {.CellStyle = New Style With {.Font = Font, .ForeColor = ForeColor}}
            RaiseEvent FetchGroupCellStyle(Me, e)
            Dim row As New DataGridViewRow With {.Tag = New GroupRow With {.Level = level, .Text = text, .Style = e.CellStyle}}
            row.CreateCells(Me)
            Rows.Add(row)
        End Sub

        ''' <summary>A group row is drawn as one band with its text, indented by its level.</summary>
        Protected Overrides Sub OnRowPrePaint(e As DataGridViewRowPrePaintEventArgs)
            Dim group = TryCast(Rows(e.RowIndex).Tag, GroupRow)
            If group Is Nothing Then
                MyBase.OnRowPrePaint(e)
                Return
            End If
            e.Graphics.FillRectangle(SystemBrushes.ControlLight, e.RowBounds)
            Using brush As New SolidBrush(group.Style.ForeColor)
                e.Graphics.DrawString(group.Text, group.Style.Font, brush, e.RowBounds.X + 4 + 16 * group.Level, e.RowBounds.Y + 2)
            End Using
            e.Handled = True
        End Sub

        Friend Sub AutoSizeRow(index As Integer)
            Dim row = Rows(index)
            If TypeOf row.Tag Is GroupRow Then Return
            Dim font = If(row.DefaultCellStyle.Font, Me.Font)
            Using graphics = CreateGraphics()
                Dim heights = MyBase.Columns.Cast(Of DataGridViewColumn)().Where(Function(c) c.Visible).Select(Function(c) graphics.MeasureString(Convert.ToString(row.Cells(c.Index).Value), font, c.Width - 4).Height)
                row.Height = Math.Max(RowTemplate.Height, 5 + CInt(heights.DefaultIfEmpty(0).Max()))
            End Using
        End Sub

        ''' <summary>Header and text cells are drawn here: Mono's grid neither wraps cell text nor keeps the header text above the filter boxes.</summary>
        Protected Overrides Sub OnCellPainting(e As DataGridViewCellPaintingEventArgs)
            MyBase.OnCellPainting(e)
            If e.Handled OrElse e.ColumnIndex < 0 OrElse (e.RowIndex >= 0 AndAlso TypeOf MyBase.Columns(e.ColumnIndex) Is DataGridViewCheckBoxColumn) Then Return
            Dim selected = e.RowIndex >= 0 AndAlso (e.State And DataGridViewElementStates.Selected) <> 0
            e.Paint(e.ClipBounds, DataGridViewPaintParts.All And Not DataGridViewPaintParts.ContentForeground)
            Dim height = If(e.RowIndex < 0 AndAlso m_FilterBar, Font.Height + 4, e.CellBounds.Height - 4)
            DrawText(e.Graphics, Convert.ToString(e.Value), e.CellStyle.Font, If(selected, e.CellStyle.SelectionForeColor, e.CellStyle.ForeColor), New RectangleF(e.CellBounds.X + 2, e.CellBounds.Y + 2, e.CellBounds.Width - 4, height))
            e.Handled = True
        End Sub

        ''' <summary>Draws wrapped text; libgdiplus draws no strikeout, so a struck-through font gets a line through every text line.</summary>
        Friend Shared Sub DrawText(graphics As Graphics, text As String, font As Font, color As Color, bounds As RectangleF)
            Using brush As New SolidBrush(color), pen As New Pen(color)
                graphics.DrawString(text, font, brush, bounds)
                If Not font.Strikeout OrElse text = "" Then Return
                Dim size = graphics.MeasureString(text, font, CInt(bounds.Width))
                Dim lineHeight = font.GetHeight(graphics)
                For y As Single = bounds.Top + lineHeight * 0.6F To bounds.Top + Math.Min(size.Height, bounds.Height) - 1 Step lineHeight
                    graphics.DrawLine(pen, bounds.Left, y, bounds.Left + size.Width, y)
                Next
            End Using
        End Sub

        ''' <summary>With the filter bar on, the headers are twice as high and the lower half holds one filter box per column.</summary>
        Friend Sub LayoutFilterBar()
            Dim height = Font.Height + 8
            ColumnHeadersHeight = If(m_FilterBar, 2 * height, height)
            Dim x = If(RowHeadersVisible, RowHeadersWidth, 0) - HorizontalScrollingOffset
            For Each column In Columns
                column.FilterBox.Visible = m_FilterBar AndAlso column.GridColumn.Visible AndAlso ColumnHeadersVisible
                If column.GridColumn.Visible Then
                    column.FilterBox.SetBounds(x + 1, height, column.GridColumn.Width - 2, height - 2)
                    x += column.GridColumn.Width
                End If
            Next
        End Sub

        Protected Overrides Sub OnColumnWidthChanged(e As DataGridViewColumnEventArgs)
            MyBase.OnColumnWidthChanged(e)
            LayoutFilterBar()
        End Sub

        Protected Overrides Sub OnScroll(e As ScrollEventArgs)
            MyBase.OnScroll(e)
            LayoutFilterBar()
        End Sub

        Protected Overrides Sub OnFontChanged(e As EventArgs)
            MyBase.OnFontChanged(e)
            LayoutFilterBar()
        End Sub

        Protected Overrides Sub OnCellMouseEnter(e As DataGridViewCellEventArgs)
            MyBase.OnCellMouseEnter(e)
            If CellTips = CellTipEnum.NoCellTips OrElse e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Return
            ' The event arguments carry only the cell's shown text as the tip. The grid's
            ' FetchCellTips arguments also identify the row and column under the mouse.
            Dim args As New FetchCellTipsEventArgs With {.CellTip = Convert.ToString(Rows(e.RowIndex).Cells(e.ColumnIndex).Value)}
            RaiseEvent FetchCellTips(Me, args)
            tip.SetToolTip(Me, args.CellTip)
        End Sub
    End Class

End Namespace

' Stand-in for DevExpress.XtraPivotGrid and DevExpress.Data.PivotGrid (the commercial WinForms suite's pivot
' grid): a self-painted pivot table over a DataTable that does the real pivot work, written from SoftKuB2's calls only.
Imports System.Collections.ObjectModel
Imports System.Globalization

Namespace DevExpress.Data.PivotGrid

    ''' <summary>
    ''' Pivots the rows of a DataTable and paints the result itself, imitating the DevExpress pivot
    ''' grid types. RefreshData keeps the rows that pass every field's filter, builds the column
    ''' axis and then the row axis by grouping recursively with subtotal and grand-total entries,
    ''' and summarizes each cell's rows per data field. It then refills the chart table exposed
    ''' through IListSource and lays out headers and field buttons. Field, option and collection
    ''' changes call LayoutChanged, which reruns RefreshData unless a BeginUpdate/EndUpdate pair is
    ''' open. Clicks on field buttons open a value filter dialog or an area menu, and
    ''' double-clicking a cell raises CellDoubleClick with that cell's source rows.
    ''' </summary>
    Public Enum PivotSummaryType
        Count = 0
        Sum = 1
        Min = 2
        Max = 3
        Average = 4
    End Enum

End Namespace

Namespace DevExpress.XtraPivotGrid

    Public Enum PivotArea
        RowArea = 0
        ColumnArea = 1
        FilterArea = 2
        DataArea = 3
    End Enum

    ''' <summary>
    ''' Only these intervals exist here; the DevExpress enum also has others, such as DateDay and
    ''' DateDayOfWeek.
    ''' </summary>
    Public Enum PivotGroupInterval
        [Default] = 0
        [Date] = 1
        DateYear = 2
        DateQuarter = 3
        DateMonth = 4
        DateWeekOfYear = 5
    End Enum

    Public Enum PivotFilterType
        Included = 0
        Excluded = 1
    End Enum

    Public Class PivotFieldEventArgs
        Inherits EventArgs
        Public ReadOnly Property Field As PivotGridField

        Friend Sub New(ByVal field As PivotGridField)
            Me.Field = field
        End Sub
    End Class

    ''' <summary>A data cell that was double-clicked: its rectangle (client coordinates) and its source rows.</summary>
    Public Class PivotCellEventArgs
        Inherits EventArgs
        Private ReadOnly _table As DataTable
        Private ReadOnly _rows As List(Of DataRow)
        Public ReadOnly Property Bounds As Rectangle

        Friend Sub New(ByVal table As DataTable, ByVal rows As List(Of DataRow), ByVal bounds As Rectangle)
            _table = table
            _rows = rows
            Me.Bounds = bounds
        End Sub

        Public Function CreateDrillDownDataSource() As PivotDrillDownDataSource
            Return New PivotDrillDownDataSource(_table, _rows)
        End Function
    End Class

    ''' <summary>The source rows under one cell, as a view over a copy of them.</summary>
    Public Class PivotDrillDownDataSource
        Inherits DataView

        Friend Sub New(ByVal table As DataTable, ByVal rows As List(Of DataRow))
            MyBase.New(CopyRows(table, rows))
        End Sub

        Private Shared Function CopyRows(ByVal table As DataTable, ByVal rows As List(Of DataRow)) As DataTable
            Dim t = If(table Is Nothing, New DataTable, table.Clone())
            For Each r In rows
                t.ImportRow(r)
            Next
            Return t
        End Function

        Public ReadOnly Property RowCount As Integer
            Get
                Return Count
            End Get
        End Property
    End Class

    ''' <summary>The values a field keeps. Values restored from documents come back as strings, so a value matches
    ''' an entry that equals it or has the same string form.</summary>
    Public Class PivotGridFieldFilterValues
        Private ReadOnly _field As PivotGridField
        Private _values As Object()
        Private _showBlanks As Boolean = True
        ''' <summary>
        ''' This is read-only here and changes only through SetValues; in DevExpress FilterType can
        ''' also be assigned directly.
        ''' </summary>
        Public ReadOnly Property FilterType As PivotFilterType = PivotFilterType.Included

        Friend Sub New(ByVal field As PivotGridField)
            _field = field
        End Sub

        Public ReadOnly Property HasFilter As Boolean
            Get
                Return _values IsNot Nothing AndAlso (_FilterType = PivotFilterType.Included OrElse _values.Length > 0)
            End Get
        End Property

        Public ReadOnly Property ValuesIncluded As Object()
            Get
                If _values Is Nothing Then Return New Object() {}
                If _FilterType = PivotFilterType.Included Then Return CType(_values.Clone(), Object())
                If _field.Owner Is Nothing Then Return New Object() {}
                Return _field.Owner.DistinctValues(_field).Where(Function(v) Not InList(v)).ToArray()
            End Get
        End Property

        Public Sub SetValues(ByVal values As Object(), ByVal filterType As PivotFilterType, ByVal showBlanks As Boolean)
            _values = If(values, New Object() {}).Select(Function(v) If(v, DBNull.Value)).ToArray()
            _FilterType = filterType
            _showBlanks = showBlanks
            If _field.Owner IsNot Nothing Then _field.Owner.OnFieldFilterChanged(_field)
        End Sub

        Friend Sub ClearFilter()
            _values = Nothing
            If _field.Owner IsNot Nothing Then _field.Owner.OnFieldFilterChanged(_field)
        End Sub

        Private Function InList(ByVal v As Object) As Boolean
            Dim s = Convert.ToString(v)
            Return _values.Any(Function(x) Object.Equals(x, v) OrElse Convert.ToString(x) = s)
        End Function

        ''' <summary>Whether a row whose (grouped) value is v passes this filter.</summary>
        Friend Function Keeps(ByVal v As Object) As Boolean
            If Not HasFilter Then Return True
            Dim blank = IsDBNull(v)
            If _FilterType = PivotFilterType.Included Then Return InList(v) OrElse (blank AndAlso _showBlanks)
            Return Not InList(v) AndAlso Not (blank AndAlso Not _showBlanks)
        End Function
    End Class

    Public Class PivotGridField
        Friend Owner As PivotGridControl
        Private _fieldName As String = ""
        Private _caption As String = ""
        Private _area As PivotArea
        Private _areaIndex As Integer = -1
        Private _groupInterval As PivotGroupInterval
        Private _summaryType As DevExpress.Data.PivotGrid.PivotSummaryType = DevExpress.Data.PivotGrid.PivotSummaryType.Sum
        Public ReadOnly Property CellFormat As New DevExpress.Utils.FormatInfo
        Public ReadOnly Property ValueFormat As New DevExpress.Utils.FormatInfo
        Public ReadOnly Property FilterValues As PivotGridFieldFilterValues

        Public Sub New()
            FilterValues = New PivotGridFieldFilterValues(Me)
        End Sub

        Public Sub New(ByVal fieldName As String, ByVal area As PivotArea)
            Me.New()
            _fieldName = fieldName
            _area = area
        End Sub

        Private Sub Changed()
            If Owner IsNot Nothing Then Owner.LayoutChanged()
        End Sub

        Public Property FieldName As String
            Get
                Return _fieldName
            End Get
            Set(ByVal value As String)
                _fieldName = value : Changed()
            End Set
        End Property

        ''' <summary>The header text; the field name when no caption is set.</summary>
        Public Property Caption As String
            Get
                Return If(String.IsNullOrEmpty(_caption), _fieldName, _caption)
            End Get
            Set(ByVal value As String)
                _caption = value : Changed()
            End Set
        End Property

        ''' <summary>Setting another area raises the grid's FieldAreaChanged.</summary>
        Public Property Area As PivotArea
            Get
                Return _area
            End Get
            Set(ByVal value As PivotArea)
                If value = _area Then Exit Property
                _area = value
                If Owner IsNot Nothing Then Owner.OnFieldAreaChanged(Me)
            End Set
        End Property

        Friend Sub SetPlace(ByVal area As PivotArea, ByVal index As Integer)
            _area = area
            _areaIndex = index
        End Sub

        Public Property AreaIndex As Integer
            Get
                Return _areaIndex
            End Get
            Set(ByVal value As Integer)
                _areaIndex = value : Changed()
            End Set
        End Property

        Public Property GroupInterval As PivotGroupInterval
            Get
                Return _groupInterval
            End Get
            Set(ByVal value As PivotGroupInterval)
                _groupInterval = value : Changed()
            End Set
        End Property

        Public Property SummaryType As DevExpress.Data.PivotGrid.PivotSummaryType
            Get
                Return _summaryType
            End Get
            Set(ByVal value As DevExpress.Data.PivotGrid.PivotSummaryType)
                _summaryType = value : Changed()
            End Set
        End Property

        ''' <summary>The type of the data column named FieldName in the grid's DataSource.</summary>
        Public ReadOnly Property DataType As Type
            Get
                Dim t = If(Owner Is Nothing, Nothing, TryCast(Owner.DataSource, DataTable))
                If t Is Nothing OrElse Not t.Columns.Contains(_fieldName) Then Return GetType(Object)
                Return t.Columns(_fieldName).DataType
            End Get
        End Property
    End Class

    Public Class PivotGridFieldCollection
        Inherits Collection(Of PivotGridField)
        Private ReadOnly _owner As PivotGridControl

        Friend Sub New(ByVal owner As PivotGridControl)
            _owner = owner
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As PivotGridField)
            If item.AreaIndex < 0 Then item.SetPlace(item.Area, Items.Where(Function(f) f.Area = item.Area).Count())
            item.Owner = _owner
            MyBase.InsertItem(index, item)
            _owner.LayoutChanged()
        End Sub

        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            Items(index).Owner = Nothing
            MyBase.RemoveItem(index)
            _owner.LayoutChanged()
        End Sub

        Protected Overrides Sub ClearItems()
            For Each f In Items
                f.Owner = Nothing
            Next
            MyBase.ClearItems()
            _owner.LayoutChanged()
        End Sub
    End Class

    Public Class PivotGridOptionsView
        Private ReadOnly _owner As PivotGridControl
        Private _grand As Boolean = True, _single As Boolean = True, _totals As Boolean = True

        Friend Sub New(ByVal owner As PivotGridControl)
            _owner = owner
        End Sub

        ''' <summary>The grand total column at the right.</summary>
        Public Property ShowColumnGrandTotals As Boolean
            Get
                Return _grand
            End Get
            Set(ByVal value As Boolean)
                _grand = value : _owner.LayoutChanged()
            End Set
        End Property

        ''' <summary>Grand totals (column and row) also when their axis lists a single value.</summary>
        Public Property ShowGrandTotalsForSingleValues As Boolean
            Get
                Return _single
            End Get
            Set(ByVal value As Boolean)
                _single = value : _owner.LayoutChanged()
            End Set
        End Property

        ''' <summary>Subtotal columns for the outer column fields.</summary>
        Public Property ShowColumnTotals As Boolean
            Get
                Return _totals
            End Get
            Set(ByVal value As Boolean)
                _totals = value : _owner.LayoutChanged()
            End Set
        End Property

        Public Sub BeginUpdate()
            _owner.BeginUpdate()
        End Sub

        Public Sub EndUpdate()
            _owner.EndUpdate()
        End Sub
    End Class

    Public Class PivotGridOptionsChartDataSource
        Private ReadOnly _owner As PivotGridControl
        Private _byColumns As Boolean = True, _totals As Boolean, _grand As Boolean

        Friend Sub New(ByVal owner As PivotGridControl)
            _owner = owner
        End Sub

        ''' <summary>True: a series per column and an argument per row; False: the other way round.</summary>
        Public Property ProvideDataByColumns As Boolean
            Get
                Return _byColumns
            End Get
            Set(ByVal value As Boolean)
                _byColumns = value : _owner.ChartOptionsChanged()
            End Set
        End Property

        Public Property ProvideColumnTotals As Boolean
            Get
                Return _totals
            End Get
            Set(ByVal value As Boolean)
                _totals = value : _owner.ChartOptionsChanged()
            End Set
        End Property

        Public Property ProvideColumnGrandTotals As Boolean
            Get
                Return _grand
            End Get
            Set(ByVal value As Boolean)
                _grand = value : _owner.ChartOptionsChanged()
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Row and column fields (by AreaIndex) give nested headers, data fields the cells; filter values keep rows.
    ''' Field headers sit above the table: a click on one opens its value filter, a right-click moves it to another
    ''' area. As an IListSource it gives a chart the rows Series, Arguments, Values.
    ''' </summary>
    Public Class PivotGridControl
        Inherits ScrollableControl
        Implements ISupportInitialize, IListSource

        Public Event FieldAreaChanged As EventHandler(Of PivotFieldEventArgs)
        Public Event FieldFilterChanged As EventHandler(Of PivotFieldEventArgs)
        Public Event CellDoubleClick As EventHandler(Of PivotCellEventArgs)

        Public ReadOnly Property Fields As PivotGridFieldCollection
        Public ReadOnly Property OptionsView As PivotGridOptionsView
        Public ReadOnly Property OptionsChartDataSource As PivotGridOptionsChartDataSource
        Public Property BorderStyle As DevExpress.XtraEditors.Controls.BorderStyles
        ''' <summary>
        ''' This is always True here; in DevExpress the property reports whether the printing
        ''' library is available.
        ''' </summary>
        Public ReadOnly Property IsPrintingAvailable As Boolean = True

        Private Class AxisItem
            Public Text As String          ' full header path, as the chart rows name it
            Public Rows As List(Of Integer) ' indexes into _rows
            Public Lo, Hi As Integer       ' the column leaves it covers
            Public Kind As Integer         ' 0 value, 1 subtotal, 2 grand total
        End Class

        Private Class HeaderBlock
            Public Pos, Span, Level, Depth, Kind As Integer
            Public Text As String
        End Class

        Private _table As DataTable
        Private _updating As Integer
        Private _rows As DataRow() = {}
        Private _colLeaf As Integer() = {}
        Private _leafCount As Integer
        Private _rowFields, _colFields, _dataFields As New List(Of PivotGridField)
        Private _rowItems, _colItems As New List(Of AxisItem)
        Private _rowBlocks, _colBlocks As New List(Of HeaderBlock)
        Private _cells As Object(,) = New Object(-1, -1) {}
        Private ReadOnly _chartTable As New DataTable("Chart")
        Private ReadOnly _chartView As DataView
        ' Layout (content coordinates).
        Private _colX As Integer() = {0}
        Private _rowH, _tableTop, _nRowHdr, _nColHdr As Integer
        Private _content As Size
        Private ReadOnly _buttons As New List(Of KeyValuePair(Of Rectangle, PivotGridField))
        Private ReadOnly _hints As New List(Of KeyValuePair(Of Rectangle, String))
        Private ReadOnly _menu As New ContextMenuStrip

        Public Sub New()
            Fields = New PivotGridFieldCollection(Me)
            OptionsView = New PivotGridOptionsView(Me)
            OptionsChartDataSource = New PivotGridOptionsChartDataSource(Me)
            _chartTable.Columns.Add("Series", GetType(String))
            _chartTable.Columns.Add("Arguments", GetType(String))
            _chartTable.Columns.Add("Values", GetType(Double))
            _chartView = New DataView(_chartTable)
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.Selectable, True)
            BackColor = Color.White
            AutoScroll = True
            RefreshData()
        End Sub

        ''' <summary>The DataTable (or a DataView's table) whose rows are pivoted.</summary>
        Public Property DataSource As Object
            Get
                Return _table
            End Get
            Set(ByVal value As Object)
                ' Only a DataView's Table is kept, so the view's RowFilter and Sort do not limit
                ' or order the pivoted rows, as they do when DevExpress binds to the view. Any
                ' source that is neither a DataTable nor a DataView leaves no table and an empty
                ' grid, whereas DevExpress also accepts other list sources.
                _table = If(TypeOf value Is DataView, CType(value, DataView).Table, TryCast(value, DataTable))
                LayoutChanged()
            End Set
        End Property

        Public Sub BeginUpdate()
            _updating += 1
        End Sub

        Public Sub EndUpdate()
            _updating = Math.Max(0, _updating - 1)
            If _updating = 0 Then RefreshData()
        End Sub

        Private Sub BeginInit() Implements ISupportInitialize.BeginInit
            BeginUpdate()
        End Sub

        Private Sub EndInit() Implements ISupportInitialize.EndInit
            EndUpdate()
        End Sub

        Private ReadOnly Property ContainsListCollection As Boolean Implements IListSource.ContainsListCollection
            Get
                Return False
            End Get
        End Property

        ''' <summary>The chart rows: one view over one table, refilled on every refresh.</summary>
        Private Function GetList() As IList Implements IListSource.GetList
            Return _chartView
        End Function

        Public Overrides Function GetPreferredSize(ByVal proposedSize As Size) As Size
            Return _content
        End Function

        Friend Sub LayoutChanged()
            If _updating = 0 Then RefreshData()
        End Sub

        Friend Sub ChartOptionsChanged()
            If _updating = 0 Then FillChart()
        End Sub

        Friend Sub OnFieldAreaChanged(ByVal f As PivotGridField)
            LayoutChanged()
            RaiseEvent FieldAreaChanged(Me, New PivotFieldEventArgs(f))
        End Sub

        Friend Sub OnFieldFilterChanged(ByVal f As PivotGridField)
            LayoutChanged()
            RaiseEvent FieldFilterChanged(Me, New PivotFieldEventArgs(f))
        End Sub

#Region "Computation"

        Private Function InArea(ByVal area As PivotArea) As List(Of PivotGridField)
            Return Fields.Where(Function(f) f.Area = area).OrderBy(Function(f) f.AreaIndex).ThenBy(Function(f) Fields.IndexOf(f)).ToList()
        End Function

        ''' <summary>A row's value for a field: the date part its GroupInterval names, or the plain value.</summary>
        Private Shared Function GroupValue(ByVal f As PivotGridField, ByVal r As DataRow) As Object
            If Not r.Table.Columns.Contains(f.FieldName) Then Return DBNull.Value
            Dim v = r(f.FieldName)
            If v Is Nothing Then Return DBNull.Value
            If TypeOf v Is DateTime Then
                Dim d = CDate(v), fi = CultureInfo.CurrentCulture.DateTimeFormat
                Select Case f.GroupInterval
                    Case PivotGroupInterval.DateYear : Return d.Year
                    Case PivotGroupInterval.DateQuarter : Return (d.Month - 1) \ 3 + 1
                    Case PivotGroupInterval.DateMonth : Return d.Month
                    Case PivotGroupInterval.DateWeekOfYear : Return fi.Calendar.GetWeekOfYear(d, fi.CalendarWeekRule, fi.FirstDayOfWeek)
                    Case PivotGroupInterval.Date : Return d.Date
                End Select
            End If
            Return v
        End Function

        Private Shared Function CompareKeys(ByVal a As Object, ByVal b As Object) As Integer
            If IsDBNull(a) OrElse IsDBNull(b) Then Return If(IsDBNull(a), 0, 1) - If(IsDBNull(b), 0, 1)
            If a.GetType() Is b.GetType() AndAlso TypeOf a Is IComparable Then Return CType(a, IComparable).CompareTo(b)
            Return String.Compare(Convert.ToString(a), Convert.ToString(b), StringComparison.CurrentCulture)
        End Function

        Private Shared Function ValueText(ByVal f As PivotGridField, ByVal v As Object) As String
            If IsDBNull(v) Then Return ""
            If f.GroupInterval = PivotGroupInterval.DateMonth AndAlso TypeOf v Is Integer Then Return CultureInfo.CurrentCulture.DateTimeFormat.GetMonthName(CInt(v))
            Dim plain = f.GroupInterval = PivotGroupInterval.Default OrElse f.GroupInterval = PivotGroupInterval.Date
            If plain AndAlso f.ValueFormat.FormatString <> "" Then Return f.ValueFormat.GetDisplayText(v)
            If TypeOf v Is DateTime AndAlso f.GroupInterval = PivotGroupInterval.Date Then Return CDate(v).ToShortDateString()
            Return Convert.ToString(v)
        End Function

        Private Shared Function CellText(ByVal f As PivotGridField, ByVal v As Object) As String
            If v Is Nothing OrElse IsDBNull(v) Then Return ""
            If f.CellFormat.FormatString <> "" Then Return f.CellFormat.GetDisplayText(v)
            If TypeOf v Is Double OrElse TypeOf v Is Single OrElse TypeOf v Is Decimal Then Return CDbl(v).ToString("0.##")
            Return Convert.ToString(v)
        End Function

        Private Shared Function IsNumber(ByVal v As Object) As Boolean
            If v Is Nothing Then Return False
            Dim tc = Type.GetTypeCode(v.GetType())
            Return tc >= TypeCode.SByte AndAlso tc <= TypeCode.Decimal
        End Function

        ''' <summary>The field's summary over the rows' non-empty values; Nothing for no rows.</summary>
        Private Shared Function Summarize(ByVal f As PivotGridField, ByVal rows As List(Of DataRow)) As Object
            If rows.Count = 0 Then Return Nothing
            Dim vals As New List(Of Object)
            If rows(0).Table.Columns.Contains(f.FieldName) Then
                For Each r In rows
                    If Not IsDBNull(r(f.FieldName)) Then vals.Add(r(f.FieldName))
                Next
            End If
            If f.SummaryType = DevExpress.Data.PivotGrid.PivotSummaryType.Count Then Return vals.Count
            If vals.Count = 0 Then Return Nothing
            Select Case f.SummaryType
                Case DevExpress.Data.PivotGrid.PivotSummaryType.Min : Return vals.Aggregate(Function(a, b) If(CompareKeys(b, a) < 0, b, a))
                Case DevExpress.Data.PivotGrid.PivotSummaryType.Max : Return vals.Aggregate(Function(a, b) If(CompareKeys(b, a) > 0, b, a))
            End Select
            Try
                If TypeOf vals(0) Is Double OrElse TypeOf vals(0) Is Single Then
                    Dim s = vals.Sum(Function(v) Convert.ToDouble(v))
                    Return If(f.SummaryType = DevExpress.Data.PivotGrid.PivotSummaryType.Average, s / vals.Count, s)
                End If
                Dim m = vals.Sum(Function(v) Convert.ToDecimal(v))
                Return If(f.SummaryType = DevExpress.Data.PivotGrid.PivotSummaryType.Average, m / vals.Count, m)
            Catch ex As Exception When TypeOf ex Is FormatException OrElse TypeOf ex Is InvalidCastException OrElse TypeOf ex Is OverflowException
                Return Nothing
            End Try
        End Function

        ''' <summary>The distinct (grouped) values of a field over all source rows, sorted.</summary>
        Friend Function DistinctValues(ByVal f As PivotGridField) As List(Of Object)
            Dim l As New List(Of Object)
            If _table IsNot Nothing Then
                l = _table.Rows.Cast(Of DataRow)().Where(Function(r) r.RowState <> DataRowState.Deleted).Select(Function(r) GroupValue(f, r)).Distinct().ToList()
            End If
            l.Sort(AddressOf CompareKeys)
            Return l
        End Function

        ''' <summary>Groups the rows idx by the field at this level, adding value, subtotal and header entries in order.</summary>
        Private Sub BuildAxis(ByVal flds As List(Of PivotGridField), ByVal idx As List(Of Integer), ByVal level As Integer, ByVal path As String,
                              ByVal items As List(Of AxisItem), ByVal blocks As List(Of HeaderBlock), ByVal totals As Boolean, ByVal isCol As Boolean)
            Dim f = flds(level), groups As New Dictionary(Of Object, List(Of Integer))
            For Each i In idx
                Dim v = GroupValue(f, _rows(i)), l As List(Of Integer) = Nothing
                If Not groups.TryGetValue(v, l) Then l = New List(Of Integer) : groups.Add(v, l)
                l.Add(i)
            Next
            Dim keys = groups.Keys.ToList()
            keys.Sort(AddressOf CompareKeys)
            For Each k In keys
                Dim t = ValueText(f, k), p = If(level = 0, t, path & " | " & t), start = items.Count, lo = _leafCount
                If level = flds.Count - 1 Then
                    items.Add(New AxisItem With {.Text = p, .Rows = groups(k), .Lo = _leafCount, .Hi = _leafCount})
                    If isCol Then groups(k).ForEach(Sub(i) _colLeaf(i) = _leafCount)
                    _leafCount += 1
                Else
                    BuildAxis(flds, groups(k), level + 1, p, items, blocks, totals, isCol)
                End If
                blocks.Add(New HeaderBlock With {.Pos = start, .Span = items.Count - start, .Level = level, .Depth = 1, .Text = t})
                If totals AndAlso level < flds.Count - 1 Then
                    items.Add(New AxisItem With {.Text = p & " Total", .Rows = groups(k), .Lo = lo, .Hi = _leafCount - 1, .Kind = 1})
                    blocks.Add(New HeaderBlock With {.Pos = items.Count - 1, .Span = 1, .Level = level, .Depth = flds.Count - level, .Text = t & " Total", .Kind = 1})
                End If
            Next
        End Sub

        Private Function MakeAxis(ByVal flds As List(Of PivotGridField), ByVal totals As Boolean, ByVal grand As Boolean, ByVal isCol As Boolean, ByRef blocks As List(Of HeaderBlock)) As List(Of AxisItem)
            Dim items As New List(Of AxisItem), all = Enumerable.Range(0, _rows.Length).ToList()
            blocks = New List(Of HeaderBlock)
            _leafCount = 0
            If flds.Count > 0 Then BuildAxis(flds, all, 0, "", items, blocks, totals, isCol)
            Dim tops = blocks.Where(Function(b) b.Level = 0 AndAlso b.Kind = 0).Count()
            If flds.Count = 0 OrElse (grand AndAlso (tops > 1 OrElse OptionsView.ShowGrandTotalsForSingleValues)) Then
                ' The "Grand Total" text and the area hint texts are fixed English strings here;
                ' DevExpress takes such texts from its localizer.
                items.Add(New AxisItem With {.Text = "Grand Total", .Rows = all, .Lo = 0, .Hi = Math.Max(0, _leafCount - 1), .Kind = 2})
                blocks.Add(New HeaderBlock With {.Pos = items.Count - 1, .Span = 1, .Level = 0, .Depth = Math.Max(1, flds.Count), .Text = "Grand Total", .Kind = 2})
            End If
            Return items
        End Function

        Private Function CellRows(ByVal r As AxisItem, ByVal c As AxisItem) As List(Of DataRow)
            Return r.Rows.Where(Function(i) _colLeaf(i) >= c.Lo AndAlso _colLeaf(i) <= c.Hi).Select(Function(i) _rows(i)).ToList()
        End Function

        ''' <summary>Filters the source rows, builds both axes and the cells, then the chart rows and the layout.</summary>
        Private Sub RefreshData()
            _rowFields = InArea(PivotArea.RowArea)
            _colFields = InArea(PivotArea.ColumnArea)
            _dataFields = InArea(PivotArea.DataArea)
            Dim kept As New List(Of DataRow)
            If _table IsNot Nothing Then
                Dim active = Fields.Where(Function(f) f.FilterValues.HasFilter).ToList()
                For Each r As DataRow In _table.Rows
                    If r.RowState <> DataRowState.Deleted AndAlso active.All(Function(f) f.FilterValues.Keeps(GroupValue(f, r))) Then kept.Add(r)
                Next
            End If
            _rows = kept.ToArray()
            _colLeaf = New Integer(_rows.Length - 1) {}
            _colItems = MakeAxis(_colFields, OptionsView.ShowColumnTotals, OptionsView.ShowColumnGrandTotals, True, _colBlocks)
            _rowItems = MakeAxis(_rowFields, True, True, False, _rowBlocks)
            Dim nd = Math.Max(1, _dataFields.Count)
            _cells = New Object(_rowItems.Count - 1, _colItems.Count * nd - 1) {}
            For ri = 0 To _rowItems.Count - 1
                For ci = 0 To _colItems.Count - 1
                    Dim rows = CellRows(_rowItems(ri), _colItems(ci))
                    For d = 0 To _dataFields.Count - 1
                        _cells(ri, ci * nd + d) = Summarize(_dataFields(d), rows)
                    Next
                Next
            Next
            FillChart()
            DoLayout()
            Invalidate()
        End Sub

        ''' <summary>Refills the chart table; row totals never, column (grand) totals as OptionsChartDataSource says.</summary>
        Private Sub FillChart()
            _chartTable.Rows.Clear()
            Dim oc = OptionsChartDataSource, nd = Math.Max(1, _dataFields.Count), byCols = oc.ProvideDataByColumns
            ' The argument axis is the outer loop, so the arguments come in header order.
            For a = 0 To If(byCols, _rowItems.Count, _colItems.Count) - 1
                For b = 0 To If(byCols, _colItems.Count, _rowItems.Count) - 1
                    Dim ri = If(byCols, a, b), ci = If(byCols, b, a), r = _rowItems(ri), c = _colItems(ci)
                    If r.Kind <> 0 AndAlso _rowFields.Count > 0 Then Continue For
                    If _colFields.Count > 0 AndAlso ((c.Kind = 1 AndAlso Not oc.ProvideColumnTotals) OrElse (c.Kind = 2 AndAlso Not oc.ProvideColumnGrandTotals)) Then Continue For
                    For d = 0 To _dataFields.Count - 1
                        Dim v = _cells(ri, ci * nd + d)
                        If Not IsNumber(v) Then Continue For
                        Dim suffix = If(_dataFields.Count > 1, " | " & _dataFields(d).Caption, "")
                        If byCols Then
                            _chartTable.Rows.Add(c.Text & suffix, r.Text, Convert.ToDouble(v))
                        Else
                            _chartTable.Rows.Add(r.Text & suffix, c.Text, Convert.ToDouble(v))
                        End If
                    Next
                Next
            Next
        End Sub

#End Region

#Region "Layout and painting"

        Private Function ButtonWidth(ByVal g As Graphics, ByVal f As PivotGridField) As Integer
            Return CInt(g.MeasureString(f.Caption, Font).Width) + 26
        End Function

        ''' <summary>Column widths from the texts, the field header buttons and the content size.</summary>
        Private Sub DoLayout()
            Dim nd = Math.Max(1, _dataFields.Count)
            _rowH = Font.Height + 8
            _nRowHdr = Math.Max(1, _rowFields.Count)
            _nColHdr = Math.Max(1, _colFields.Count) + If(_dataFields.Count > 1, 1, 0)
            Dim w = Enumerable.Repeat(48, _nRowHdr + _colItems.Count * nd).ToArray()
            Dim fits As New List(Of Tuple(Of Integer, Integer, Integer))
            _buttons.Clear()
            _hints.Clear()
            Using bmp As New Bitmap(1, 1), g = Graphics.FromImage(bmp)
                Dim fit = Sub(col As Integer, span As Integer, text As String) fits.Add(Tuple.Create(col, span, CInt(g.MeasureString(text, Font).Width) + 14))
                For Each b In _rowBlocks
                    fit(b.Level, b.Depth, b.Text)
                Next
                For Each b In _colBlocks
                    fit(_nRowHdr + b.Pos * nd, b.Span * nd, b.Text)
                Next
                For i = 0 To _rowFields.Count - 1
                    fits.Add(Tuple.Create(i, 1, ButtonWidth(g, _rowFields(i)) + 4))
                Next
                For ci = 0 To _colItems.Count - 1
                    For d = 0 To _dataFields.Count - 1
                        If _dataFields.Count > 1 Then fit(_nRowHdr + ci * nd + d, 1, _dataFields(d).Caption)
                        Dim longest = ""  ' measuring the longest text of a column is enough for digits
                        For ri = 0 To _rowItems.Count - 1
                            Dim t = CellText(_dataFields(d), _cells(ri, ci * nd + d))
                            If t.Length > longest.Length Then longest = t
                        Next
                        fit(_nRowHdr + ci * nd + d, 1, longest)
                    Next
                Next
                For Each t In fits.OrderBy(Function(x) x.Item2)
                    Dim have = Enumerable.Range(t.Item1, t.Item2).Sum(Function(i) w(i))
                    If have < t.Item3 Then w(t.Item1 + t.Item2 - 1) += t.Item3 - have
                Next
                _colX = New Integer(w.Length) {}
                For i = 0 To w.Length - 1
                    _colX(i + 1) = _colX(i) + w(i)
                Next
                ' Field headers: filter fields on the first line, data and column fields on the second, row fields
                ' in the table's corner above the row headers.
                Dim lineH = _rowH + 4, y1 = 3, y2 = y1 + lineH
                _tableTop = y2 + lineH + 2
                Dim place = Function(x As Integer, y As Integer, flds As List(Of PivotGridField), hint As String) As Integer
                                If flds.Count = 0 Then
                                    _hints.Add(New KeyValuePair(Of Rectangle, String)(New Rectangle(x, y, CInt(g.MeasureString(hint, Font).Width) + 10, _rowH), hint))
                                    Return _hints.Last().Key.Right + 8
                                End If
                                For Each f In flds
                                    _buttons.Add(New KeyValuePair(Of Rectangle, PivotGridField)(New Rectangle(x, y, ButtonWidth(g, f), _rowH), f))
                                    x += ButtonWidth(g, f) + 4
                                Next
                                Return x + 4
                            End Function
                Dim right = place(3, y1, InArea(PivotArea.FilterArea), "Filter Area")
                Dim x2 = place(3, y2, _dataFields, "Data Area")
                right = Math.Max(right, place(Math.Max(x2, _colX(_nRowHdr) + 2), y2, _colFields, "Column Area"))
                Dim yc = _tableTop + (_nColHdr - 1) * _rowH
                If _rowFields.Count = 0 Then _hints.Add(New KeyValuePair(Of Rectangle, String)(New Rectangle(2, yc, _colX(1) - 4, _rowH), "Row Area"))
                For i = 0 To _rowFields.Count - 1
                    _buttons.Add(New KeyValuePair(Of Rectangle, PivotGridField)(New Rectangle(_colX(i) + 2, yc + 2, _colX(i + 1) - _colX(i) - 4, _rowH - 4), _rowFields(i)))
                Next
                _content = New Size(Math.Max(right, _colX.Last()) + 2, _tableTop + (_nColHdr + _rowItems.Count) * _rowH + 2)
            End Using
            AutoScrollMinSize = _content
        End Sub

        Private Function CellRect(ByVal col As Integer, ByVal row As Integer, ByVal cols As Integer, ByVal rows As Integer) As Rectangle
            Return New Rectangle(_colX(col), _tableTop + row * _rowH, _colX(col + cols) - _colX(col), rows * _rowH)
        End Function

        Private Sub Box(ByVal g As Graphics, ByVal r As Rectangle, ByVal text As String, ByVal back As Color, ByVal align As StringAlignment, Optional ByVal border As Color = Nothing)
            Using b As New SolidBrush(back), p As New Pen(If(border.IsEmpty, Color.FromArgb(208, 208, 208), border)),
                  sf As New StringFormat With {.Alignment = align, .LineAlignment = StringAlignment.Center, .Trimming = StringTrimming.EllipsisCharacter, .FormatFlags = StringFormatFlags.NoWrap}
                g.FillRectangle(b, r)
                g.DrawRectangle(p, r.X, r.Y, r.Width - 1, r.Height - 1)
                g.DrawString(text, Font, Brushes.Black, New RectangleF(r.X + 5, r.Y, r.Width - 10, r.Height), sf)
            End Using
        End Sub

        ''' <summary>Paints the whole content (translated by the scroll position), so DrawToBitmap shows it all.</summary>
        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g = e.Graphics, nd = Math.Max(1, _dataFields.Count)
            g.TranslateTransform(AutoScrollPosition.X, AutoScrollPosition.Y)
            Dim clip = e.ClipRectangle
            clip.Offset(-AutoScrollPosition.X, -AutoScrollPosition.Y)
            Dim hdr = Color.FromArgb(238, 240, 244), tot = Color.FromArgb(250, 247, 228), grand = Color.FromArgb(240, 234, 200)
            For Each h In _hints
                Using p As New Pen(Color.Silver) With {.DashStyle = Drawing2D.DashStyle.Dot}
                    g.DrawRectangle(p, h.Key.X, h.Key.Y, h.Key.Width - 1, h.Key.Height - 1)
                End Using
                Using sf As New StringFormat With {.LineAlignment = StringAlignment.Center, .Alignment = StringAlignment.Center}
                    g.DrawString(h.Value, Font, Brushes.Gray, h.Key, sf)
                End Using
            Next
            Box(g, CellRect(0, 0, _nRowHdr, _nColHdr), "", hdr, StringAlignment.Near)
            For Each b In _colBlocks
                Box(g, CellRect(_nRowHdr + b.Pos * nd, b.Level, b.Span * nd, b.Depth), b.Text, If(b.Kind = 0, hdr, If(b.Kind = 1, tot, grand)), StringAlignment.Near)
            Next
            If _dataFields.Count > 1 Then
                For ci = 0 To _colItems.Count - 1
                    For d = 0 To nd - 1
                        Box(g, CellRect(_nRowHdr + ci * nd + d, _nColHdr - 1, 1, 1), _dataFields(d).Caption, hdr, StringAlignment.Near)
                    Next
                Next
            End If
            Dim first = Math.Max(0, (clip.Top - _tableTop) \ _rowH - _nColHdr), last = Math.Min(_rowItems.Count - 1, (clip.Bottom - _tableTop) \ _rowH - _nColHdr + 1)
            For Each b In _rowBlocks.Where(Function(x) x.Pos <= last AndAlso x.Pos + x.Span > first)
                Box(g, CellRect(b.Level, _nColHdr + b.Pos, b.Depth, b.Span), b.Text, If(b.Kind = 0, hdr, If(b.Kind = 1, tot, grand)), StringAlignment.Near)
            Next
            For ri = first To last
                For ci = 0 To _colItems.Count - 1
                    Dim k = Math.Max(_rowItems(ri).Kind, _colItems(ci).Kind)
                    For d = 0 To nd - 1
                        Dim t = If(_dataFields.Count = 0, "", CellText(_dataFields(Math.Min(d, _dataFields.Count - 1)), _cells(ri, ci * nd + d)))
                        Box(g, CellRect(_nRowHdr + ci * nd + d, _nColHdr + ri, 1, 1), t, If(k = 0, Color.White, If(k = 1, tot, grand)), StringAlignment.Far)
                    Next
                Next
            Next
            For Each b In _buttons
                Box(g, b.Key, b.Value.Caption, Color.FromArgb(222, 230, 244), StringAlignment.Near, Color.FromArgb(140, 155, 185))
                If b.Value.Area <> PivotArea.DataArea Then
                    Dim x = b.Key.Right - 13, y = b.Key.Top + b.Key.Height \ 2 - 2
                    g.FillPolygon(If(b.Value.FilterValues.HasFilter, Brushes.RoyalBlue, Brushes.DimGray), {New Point(x, y), New Point(x + 8, y), New Point(x + 4, y + 5)})
                End If
            Next
            ' Every style other than NoBorder gives the same one-pixel gray frame, drawn after
            ' resetting the scroll transform; DevExpress draws each border style differently.
            If BorderStyle <> DevExpress.XtraEditors.Controls.BorderStyles.NoBorder Then
                g.ResetTransform()
                g.DrawRectangle(Pens.Gray, 0, 0, ClientSize.Width - 1, ClientSize.Height - 1)
            End If
        End Sub

        Protected Overrides Sub OnScroll(ByVal se As ScrollEventArgs)
            MyBase.OnScroll(se)
            Invalidate()
        End Sub

        Protected Overrides Sub OnFontChanged(ByVal e As EventArgs)
            MyBase.OnFontChanged(e)
            DoLayout()
            Invalidate()
        End Sub

#End Region

#Region "User actions"

        Private Function ContentPoint(ByVal p As Point) As Point
            Return New Point(p.X - AutoScrollPosition.X, p.Y - AutoScrollPosition.Y)
        End Function

        Private Function ButtonAt(ByVal p As Point) As PivotGridField
            Dim c = ContentPoint(p)
            Return _buttons.Where(Function(b) b.Key.Contains(c)).Select(Function(b) b.Value).FirstOrDefault()
        End Function

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            Focus()
        End Sub

        ''' <summary>A click on a field header opens its filter; a right-click its area menu.</summary>
        Protected Overrides Sub OnMouseClick(ByVal e As MouseEventArgs)
            MyBase.OnMouseClick(e)
            Dim f = ButtonAt(e.Location)
            If f Is Nothing Then Exit Sub
            If e.Button = MouseButtons.Right Then
                _menu.Items.Clear()
                For Each a In {PivotArea.RowArea, PivotArea.ColumnArea, PivotArea.FilterArea, PivotArea.DataArea}
                    Dim target = a
                    Dim it As New ToolStripMenuItem({"Row Area", "Column Area", "Filter Area", "Data Area"}(a)) With {.Checked = f.Area = a}
                    AddHandler it.Click, Sub() MoveField(f, target)
                    _menu.Items.Add(it)
                Next
                _menu.Items.Add(New ToolStripSeparator)
                AddHandler _menu.Items.Add("Filter...").Click, Sub() ShowFilterDialog(f)
                _menu.Show(Me, e.Location)
            ElseIf e.Button = MouseButtons.Left AndAlso f.Area <> PivotArea.DataArea Then
                ShowFilterDialog(f)
            End If
        End Sub

        ''' <summary>Puts the field last in the target area, renumbers both areas and raises FieldAreaChanged.</summary>
        Private Sub MoveField(ByVal f As PivotGridField, ByVal area As PivotArea)
            If f.Area = area Then Exit Sub
            Dim old = f.Area
            f.SetPlace(area, Integer.MaxValue)
            For Each a In {old, area}
                Dim l = InArea(a)
                For i = 0 To l.Count - 1
                    l(i).SetPlace(a, i)
                Next
            Next
            OnFieldAreaChanged(f)
        End Sub

        ''' <summary>A list of the field's values to tick; OK sets its FilterValues (all ticked: no filter).</summary>
        Private Sub ShowFilterDialog(ByVal f As PivotGridField)
            Dim vals = DistinctValues(f)
            Using dlg As New Form, lst As New CheckedListBox, all As New CheckBox, pnl As New Panel, ok As New Button, cancel As New Button
                dlg.Text = "Filter: " & f.Caption
                dlg.FormBorderStyle = FormBorderStyle.SizableToolWindow
                dlg.StartPosition = FormStartPosition.Manual
                dlg.Size = New Size(260, 340)
                dlg.Location = PointToScreen(Point.Add(PointToClient(MousePosition), New Size(0, 12)))
                lst.Dock = DockStyle.Fill
                lst.CheckOnClick = True
                For Each v In vals
                    lst.Items.Add(If(IsDBNull(v), "(Blank)", ValueText(f, v)), f.FilterValues.Keeps(v))
                Next
                all.Text = "(Show All)"
                all.Dock = DockStyle.Top
                all.Checked = lst.CheckedIndices.Count = vals.Count
                AddHandler all.Click, Sub()
                                          For i = 0 To lst.Items.Count - 1
                                              lst.SetItemChecked(i, all.Checked)
                                          Next
                                      End Sub
                pnl.Dock = DockStyle.Bottom
                pnl.Height = 34
                ok.Text = "OK"
                ok.DialogResult = DialogResult.OK
                ok.SetBounds(70, 5, 80, 24)
                cancel.Text = "Cancel"
                cancel.DialogResult = DialogResult.Cancel
                cancel.SetBounds(160, 5, 80, 24)
                pnl.Controls.AddRange({ok, cancel})
                dlg.Controls.AddRange({lst, pnl, all})
                dlg.AcceptButton = ok
                dlg.CancelButton = cancel
                If dlg.ShowDialog(FindForm()) <> DialogResult.OK Then Exit Sub
                Dim picked = lst.CheckedIndices.Cast(Of Integer)().Select(Function(i) vals(i)).ToArray()
                If Enumerable.Range(0, vals.Count).All(Function(i) lst.GetItemChecked(i) = f.FilterValues.Keeps(vals(i))) Then Exit Sub
                If picked.Length = vals.Count Then
                    f.FilterValues.ClearFilter()
                Else
                    f.FilterValues.SetValues(picked, PivotFilterType.Included, picked.Any(Function(v) IsDBNull(v)))
                End If
            End Using
        End Sub

        ''' <summary>A double-click on a data cell raises CellDoubleClick with that cell's rows.</summary>
        Protected Overrides Sub OnMouseDoubleClick(ByVal e As MouseEventArgs)
            MyBase.OnMouseDoubleClick(e)
            Dim p = ContentPoint(e.Location), nd = Math.Max(1, _dataFields.Count)
            If p.Y < _tableTop Then Exit Sub
            Dim row = (p.Y - _tableTop) \ _rowH - _nColHdr, col = Array.FindLastIndex(_colX, Function(x) x <= p.X)
            If row < 0 OrElse row >= _rowItems.Count OrElse col < _nRowHdr OrElse col >= _colX.Length - 1 Then Exit Sub
            Dim r = CellRect(col, _nColHdr + row, 1, 1)
            r.Offset(AutoScrollPosition)
            RaiseEvent CellDoubleClick(Me, New PivotCellEventArgs(_table, CellRows(_rowItems(row), _colItems((col - _nRowHdr) \ nd)), r))
        End Sub

#End Region

    End Class

End Namespace

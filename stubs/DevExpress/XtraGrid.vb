' Stand-in for DevExpress.XtraGrid (the commercial WinForms suite's data grid): a GridControl
' over a System.Windows.Forms.DataGridView, written from SoftKuB2's calls only.
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid

Namespace DevExpress.XtraGrid

    Public Class ViewCollection
        Inherits List(Of BaseView)
    End Class

    ''' <summary>Settings of the grid's record navigator (kept as given).</summary>
    Public Class GridControlNavigator
        Public Property ToolTipIconType As DevExpress.Utils.ToolTipIconType
        Public Property AllowHtmlTextInToolTip As DevExpress.Utils.DefaultBoolean = DevExpress.Utils.DefaultBoolean.Default
        Public Property Anchor As AnchorStyles = AnchorStyles.Top Or AnchorStyles.Left
        Public Property BackgroundImageLayout As ImageLayout
        Public Property ImeMode As ImeMode
        Public Property TextLocation As DevExpress.XtraEditors.NavigatorButtonsTextLocation
    End Class

    ''' <summary>
    ''' Shows DataSource (a DataTable, a DataView or a list) through its MainView in a DataGridView.
    ''' A view without columns gets one per data field. A DataTable is shown through a DataView of
    ''' its own, so the table's DefaultView filters do not hide rows here. Edits go to the bound rows
    ''' and are ended at once, so a DataTable sees them as modified.
    ''' </summary>
    Public Class GridControl
        Inherits UserControl
        Implements ISupportInitialize

        Private WithEvents Grid As New DataGridView
        Private ReadOnly _filterBar As New Panel With {.Dock = DockStyle.Top, .Visible = False}
        Private ReadOnly _filterBoxes As New Dictionary(Of DataGridViewColumn, TextBox)
        Private ReadOnly _navigator As New ToolStrip With {.Dock = DockStyle.Bottom, .GripStyle = ToolStripGripStyle.Hidden, .Visible = False}
        Private ReadOnly _position As New ToolStripLabel
        Private _dataSource As Object
        Private _list As Object
        Private _mainView As BaseView
        Private _useNavigator As Boolean
        Private _initializing As Boolean

        Public ReadOnly Property ViewCollection As New ViewCollection
        Public ReadOnly Property RepositoryItems As New RepositoryItemCollection
        Public ReadOnly Property EmbeddedNavigator As New GridControlNavigator

        Public Sub New()
            Grid.Dock = DockStyle.Fill
            Grid.AutoGenerateColumns = False
            Grid.AllowUserToAddRows = False
            Grid.AllowUserToDeleteRows = False
            Grid.AllowUserToResizeRows = False
            Grid.BackgroundColor = SystemColors.Window
            _filterBar.Height = New TextBox().PreferredHeight
            Controls.Add(Grid)
            Controls.Add(_filterBar)
            Controls.Add(_navigator)
            _navigator.Items.Add("|<", Nothing, Sub() MoveTo(0))
            _navigator.Items.Add("<", Nothing, Sub() MoveTo(CurrentRow() - 1))
            _navigator.Items.Add(_position)
            _navigator.Items.Add(">", Nothing, Sub() MoveTo(CurrentRow() + 1))
            _navigator.Items.Add(">|", Nothing, Sub() MoveTo(Grid.Rows.Count - 1))
        End Sub

        Public Property DataSource As Object
            Get
                Return _dataSource
            End Get
            Set(ByVal value As Object)
                If TypeOf _list Is IBindingList Then RemoveHandler CType(_list, IBindingList).ListChanged, AddressOf List_Changed
                If OwnView IsNot Nothing Then OwnView.Dispose()
                _dataSource = value
                _list = If(TypeOf value Is DataTable, New DataView(CType(value, DataTable)), value)
                If TypeOf _list Is IBindingList Then AddHandler CType(_list, IBindingList).ListChanged, AddressOf List_Changed
                RefreshGrid()
            End Set
        End Property

        Public Property MainView As BaseView
            Get
                Return _mainView
            End Get
            Set(ByVal value As BaseView)
                _mainView = value
                If value IsNot Nothing Then
                    If Not ViewCollection.Contains(value) Then ViewCollection.Add(value)
                    If value.GridControl IsNot Me Then value.GridControl = Me
                End If
                RefreshGrid()
            End Set
        End Property

        Public Property UseEmbeddedNavigator As Boolean
            Get
                Return _useNavigator
            End Get
            Set(ByVal value As Boolean)
                _useNavigator = value
                ApplyOptions()
            End Set
        End Property

        ''' <summary>The DataView this grid made over a DataTable data source, or Nothing.</summary>
        Private ReadOnly Property OwnView As DataView
            Get
                Return If(_list IsNot _dataSource, TryCast(_list, DataView), Nothing)
            End Get
        End Property

        Private ReadOnly Property View As GridView
            Get
                Return TryCast(_mainView, GridView)
            End Get
        End Property

        ''' <summary>
        ''' Builds the grid's columns from the view's columns and binds the data. A view left without
        ''' columns gets the data's fields unless its columns were just changed (cleared): then they
        ''' come from the next data source.
        ''' </summary>
        Friend Sub RefreshGrid(Optional ByVal populate As Boolean = True)
            If _initializing Then Return
            If Grid.IsCurrentCellInEditMode Then Grid.CancelEdit()
            If Grid.CurrentCell IsNot Nothing Then Grid.CurrentCell = Nothing
            Grid.DataSource = Nothing
            Grid.Columns.Clear()
            Dim v = View
            If v Is Nothing Then Return
            Dim props As PropertyDescriptorCollection = Nothing
            If _list IsNot Nothing Then props = ListBindingHelper.GetListItemProperties(_list)
            If populate AndAlso props IsNot Nothing AndAlso v.Columns.Count = 0 Then v.Columns.Populate(props)
            For Each c As GridColumn In v.Columns
                Grid.Columns.Add(MakeColumn(c, props))
            Next
            If OwnView IsNot Nothing Then OwnView.RowFilter = ""
            Grid.DataSource = _list
            ApplyOptions()
            RebuildFilterBar()
        End Sub

        Private Function MakeColumn(ByVal c As GridColumn, ByVal props As PropertyDescriptorCollection) As DataGridViewColumn
            Dim prop = If(props Is Nothing OrElse c.FieldName = "", Nothing, props.Find(c.FieldName, True))
            Dim col As DataGridViewColumn
            If TypeOf c.ColumnEdit Is RepositoryItemLookUpEdit Then
                col = New DataGridViewComboBoxColumn With {.CellTemplate = New LookupCell, .DisplayMember = "Value", .ValueMember = "Key",
                                                           .DisplayStyle = DataGridViewComboBoxDisplayStyle.DropDownButton}
            ElseIf prop IsNot Nothing AndAlso prop.PropertyType Is GetType(Boolean) Then
                col = New DataGridViewCheckBoxColumn
            Else
                col = New DataGridViewTextBoxColumn With {.CellTemplate = New TextCell}
            End If
            col.DataPropertyName = c.FieldName
            col.Name = c.FieldName
            col.Tag = prop
            c.GridViewColumn = col
            UpdateColumn(c)
            UpdateLookup(c)
            Return col
        End Function

        ''' <summary>Shows a column's caption, visibility and editability.</summary>
        Friend Sub UpdateColumn(ByVal c As GridColumn)
            Dim col = c.GridViewColumn
            If col Is Nothing OrElse col.DataGridView IsNot Nothing AndAlso col.DataGridView IsNot Grid Then Return
            col.HeaderText = If(String.IsNullOrEmpty(c.Caption), c.FieldName, c.Caption)
            col.Visible = c.Visible
            col.Width = Math.Max(col.MinimumWidth, c.Width)
            col.ReadOnly = Not c.OptionsColumn.AllowEdit OrElse c.OptionsColumn.ReadOnly OrElse col.Tag Is Nothing
            _filterBar.Invalidate()
            LayoutFilterBar()
        End Sub

        ''' <summary>
        ''' Fills a lookup column's list from its RepositoryItemLookUpEdit: values converted to the
        ''' bound field's type, and any value in the data that the list lacks shown as itself.
        ''' </summary>
        Friend Sub UpdateLookup(ByVal c As GridColumn)
            Dim combo = TryCast(c.GridViewColumn, DataGridViewComboBoxColumn)
            Dim lookup = TryCast(c.ColumnEdit, RepositoryItemLookUpEdit)
            If combo Is Nothing OrElse lookup Is Nothing Then Return
            Dim prop = TryCast(combo.Tag, PropertyDescriptor)
            Dim items = lookup.GetItems(If(prop Is Nothing, Nothing, prop.PropertyType))
            If prop IsNot Nothing AndAlso TypeOf _list Is IEnumerable Then
                For Each row In CType(_list, IEnumerable)
                    Dim value = prop.GetValue(row)
                    If value Is Nothing OrElse IsDBNull(value) Then Continue For
                    If Not items.Any(Function(it) TextCell.SameValue(it.Key, value)) Then
                        items.Add(New KeyValuePair(Of Object, String)(value, Convert.ToString(value)))
                    End If
                Next
            End If
            combo.DataSource = items
            Grid.Invalidate()
        End Sub

        Private Sub ApplyOptions()
            Dim v = View
            _navigator.Visible = _useNavigator
            If v Is Nothing Then Return
            Grid.MultiSelect = v.OptionsSelection.MultiSelect
            Grid.SelectionMode = If(v.OptionsSelection.MultiSelect, DataGridViewSelectionMode.FullRowSelect, DataGridViewSelectionMode.CellSelect)
            Grid.EditMode = If(v.OptionsSelection.MultiSelect, DataGridViewEditMode.EditOnKeystrokeOrF2, DataGridViewEditMode.EditOnEnter)
            Grid.AllowUserToResizeRows = v.OptionsCustomization.AllowRowSizing
            _filterBar.Visible = v.OptionsView.ShowAutoFilterRow
            UpdatePosition()
        End Sub

        Friend Sub OnViewChanged(ByVal v As BaseView)
            If v Is _mainView Then ApplyOptions()
        End Sub

        ' --- editing: a drop-down choice is committed at once, and every edit ends the row's edit.

        Private Sub Grid_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Grid.CurrentCellDirtyStateChanged
            If Grid.IsCurrentCellDirty AndAlso TypeOf Grid.CurrentCell Is DataGridViewComboBoxCell Then
                Grid.CommitEdit(DataGridViewDataErrorContexts.Commit)
            End If
        End Sub

        ' The drop-down's choice is committed as soon as the user makes it.
        Private Sub Grid_EditingControlShowing(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs) Handles Grid.EditingControlShowing
            Dim combo = TryCast(e.Control, ComboBox)
            If combo Is Nothing Then Return
            RemoveHandler combo.SelectionChangeCommitted, AddressOf Combo_SelectionChangeCommitted
            AddHandler combo.SelectionChangeCommitted, AddressOf Combo_SelectionChangeCommitted
        End Sub

        Private Sub Grid_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles Grid.CellClick
            Dim combo = TryCast(Grid.EditingControl, ComboBox)
            If combo Is Nothing OrElse e.RowIndex < 0 OrElse Not TypeOf Grid(e.ColumnIndex, e.RowIndex) Is LookupCell Then Return
            BeginInvoke(New MethodInvoker(Sub() If Grid.EditingControl Is combo Then combo.DroppedDown = True))
        End Sub

        Private Sub Combo_SelectionChangeCommitted(ByVal sender As Object, ByVal e As EventArgs)
            If Grid.EditingControl Is sender Then Grid.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End Sub

        Private Sub Grid_CellValueChanged(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles Grid.CellValueChanged
            If e.RowIndex < 0 OrElse e.RowIndex >= Grid.Rows.Count Then Return
            Dim drv = TryCast(Grid.Rows(e.RowIndex).DataBoundItem, IEditableObject)
            If drv IsNot Nothing Then drv.EndEdit()
        End Sub

        Private Sub Grid_DataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs) Handles Grid.DataError
            e.ThrowException = False
        End Sub

        ' A column that does not allow focus passes the focus on to the next one that does.
        Private Sub Grid_CellEnter(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles Grid.CellEnter
            Dim c = ColumnOf(e.ColumnIndex)
            If c Is Nothing OrElse c.OptionsColumn.AllowFocus OrElse Not IsHandleCreated Then Return
            Dim target = -1
            For Each col As DataGridViewColumn In Grid.Columns
                Dim gc = ColumnOf(col.Index)
                If col.Visible AndAlso gc IsNot Nothing AndAlso gc.OptionsColumn.AllowFocus Then
                    If target < 0 OrElse col.Index > e.ColumnIndex AndAlso target < e.ColumnIndex Then target = col.Index
                End If
            Next
            If target < 0 Then Return
            Dim row = e.RowIndex
            BeginInvoke(New MethodInvoker(Sub()
                                              If row < Grid.Rows.Count AndAlso target < Grid.Columns.Count Then Grid.CurrentCell = Grid(target, row)
                                          End Sub))
        End Sub

        Private Function ColumnOf(ByVal index As Integer) As GridColumn
            Dim v = View
            If v Is Nothing OrElse index < 0 Then Return Nothing
            Return v.Columns.FirstOrDefault(Function(c) c.GridViewColumn Is Grid.Columns(index))
        End Function

        ' Rows are about to be removed: the edit in progress is dropped first (the DataGridView would
        ' otherwise keep a current cell in a row that is gone and lose later rows).
        Private Sub List_Changed(ByVal sender As Object, ByVal e As ListChangedEventArgs)
            If Grid.DataSource IsNot _list OrElse Grid.CurrentCell Is Nothing Then Return
            If e.ListChangedType = ListChangedType.Reset OrElse e.ListChangedType = ListChangedType.ItemDeleted Then
                If Grid.IsCurrentCellInEditMode Then Grid.CancelEdit()
                Grid.CurrentCell = Nothing
            End If
        End Sub

        ' --- the record navigator

        Private Function CurrentRow() As Integer
            Return If(Grid.CurrentCell Is Nothing, -1, Grid.CurrentCell.RowIndex)
        End Function

        Private Sub MoveTo(ByVal row As Integer)
            If Grid.Rows.Count = 0 Then Return
            row = Math.Max(0, Math.Min(row, Grid.Rows.Count - 1))
            Dim col = Grid.Columns.Cast(Of DataGridViewColumn)().FirstOrDefault(Function(c) c.Visible)
            If col IsNot Nothing Then Grid.CurrentCell = Grid(col.Index, row)
        End Sub

        Private Sub UpdatePosition() Handles Grid.CurrentCellChanged, Grid.DataBindingComplete
            _position.Text = String.Format("Record {0} of {1}", CurrentRow() + 1, Grid.Rows.Count)
        End Sub

        ' --- the auto filter row: one text box over each column; rows whose text starts with it stay.

        Private Sub RebuildFilterBar()
            _filterBar.Controls.Clear()
            _filterBoxes.Clear()
            ' In this stub the filter boxes exist only when DataSource is a DataTable. With any
            ' other source, the bar stays empty and nothing is filtered, unlike the DevExpress
            ' auto filter row, which filters whatever source the grid shows.
            If OwnView Is Nothing Then Return
            For Each col As DataGridViewColumn In Grid.Columns
                Dim box As New TextBox
                AddHandler box.TextChanged, AddressOf ApplyFilter
                _filterBoxes(col) = box
                _filterBar.Controls.Add(box)
            Next
            LayoutFilterBar()
        End Sub

        Private Sub LayoutFilterBar() Handles Grid.ColumnWidthChanged, Grid.Scroll, Grid.RowHeadersWidthChanged, Grid.ColumnStateChanged, Grid.Resize
            If _filterBoxes.Count = 0 Then Return
            Dim x = If(Grid.RowHeadersVisible, Grid.RowHeadersWidth, 0) - Grid.HorizontalScrollingOffset
            For Each col In Grid.Columns.Cast(Of DataGridViewColumn)().OrderBy(Function(c) c.DisplayIndex)
                Dim box As TextBox = Nothing
                If Not _filterBoxes.TryGetValue(col, box) Then Continue For
                box.Visible = col.Visible
                If col.Visible Then
                    box.SetBounds(x, 0, col.Width, _filterBar.Height)
                    x += col.Width
                End If
            Next
        End Sub

        Private Sub ApplyFilter(ByVal sender As Object, ByVal e As EventArgs)
            Dim dv = OwnView
            If dv Is Nothing Then Return
            Dim parts As New List(Of String)
            For Each pair In _filterBoxes
                If pair.Value.Text = "" OrElse pair.Key.DataPropertyName = "" Then Continue For
                Dim pattern = pair.Value.Text.Replace("'", "''").Replace("[", "[[]").Replace("*", "[*]").Replace("%", "[%]")
                parts.Add(String.Format("Convert([{0}], 'System.String') LIKE '{1}*'",
                                        pair.Key.DataPropertyName.Replace("\", "\\").Replace("]", "\]"), pattern))
            Next
            Try
                dv.RowFilter = String.Join(" AND ", parts)
            Catch ex As Exception
                dv.RowFilter = ""
            End Try
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            _initializing = True
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            _initializing = False
            RefreshGrid()
        End Sub
    End Class

    ''' <summary>A text cell that leaves its row untouched when an edit did not change the value.</summary>
    Friend Class TextCell
        Inherits DataGridViewTextBoxCell

        Protected Overrides Function SetValue(ByVal rowIndex As Integer, ByVal value As Object) As Boolean
            If SameValue(GetValue(rowIndex), value) Then Return True
            Return MyBase.SetValue(rowIndex, value)
        End Function

        Friend Shared Function SameValue(ByVal a As Object, ByVal b As Object) As Boolean
            Dim aEmpty = a Is Nothing OrElse IsDBNull(a) OrElse TypeOf a Is String AndAlso CStr(a) = ""
            Dim bEmpty = b Is Nothing OrElse IsDBNull(b) OrElse TypeOf b Is String AndAlso CStr(b) = ""
            If aEmpty OrElse bEmpty Then Return aEmpty AndAlso bEmpty
            Return Object.Equals(a, b) OrElse a.GetType() IsNot b.GetType() AndAlso Convert.ToString(a) = Convert.ToString(b)
        End Function
    End Class

    ''' <summary>
    ''' A drop-down cell over (value, text) pairs: it shows the text of its value and stores the value
    ''' of the chosen text.
    ''' </summary>
    Friend Class LookupCell
        Inherits DataGridViewComboBoxCell

        Private Function Pairs() As IEnumerable(Of KeyValuePair(Of Object, String))
            Dim col = TryCast(OwningColumn, DataGridViewComboBoxColumn)
            Dim list = If(col Is Nothing, Nothing, TryCast(col.DataSource, List(Of KeyValuePair(Of Object, String))))
            Return If(list, New List(Of KeyValuePair(Of Object, String)))
        End Function

        Protected Overrides Function GetFormattedValue(ByVal value As Object, ByVal rowIndex As Integer, ByRef cellStyle As DataGridViewCellStyle,
                                                       ByVal valueTypeConverter As TypeConverter, ByVal formattedValueTypeConverter As TypeConverter,
                                                       ByVal context As DataGridViewDataErrorContexts) As Object
            If value Is Nothing OrElse IsDBNull(value) Then Return ""
            For Each it In Pairs()
                If TextCell.SameValue(it.Key, value) Then Return it.Value
            Next
            Return Convert.ToString(value)
        End Function

        Public Overrides Function ParseFormattedValue(ByVal formattedValue As Object, ByVal cellStyle As DataGridViewCellStyle,
                                                      ByVal formattedValueTypeConverter As TypeConverter, ByVal valueTypeConverter As TypeConverter) As Object
            Dim text = Convert.ToString(formattedValue)
            For Each it In Pairs()
                If it.Value = text Then Return it.Key
            Next
            Return If(RowIndex >= 0, GetValue(RowIndex), Nothing)
        End Function

        Protected Overrides Function SetValue(ByVal rowIndex As Integer, ByVal value As Object) As Boolean
            If TextCell.SameValue(GetValue(rowIndex), value) Then Return True
            Return MyBase.SetValue(rowIndex, value)
        End Function

        Public Overrides Sub InitializeEditingControl(ByVal rowIndex As Integer, ByVal initialFormattedValue As Object, ByVal dataGridViewCellStyle As DataGridViewCellStyle)
            MyBase.InitializeEditingControl(rowIndex, initialFormattedValue, dataGridViewCellStyle)
            Dim combo = TryCast(DataGridView.EditingControl, ComboBox)
            If combo Is Nothing Then Return
            Dim i = 0
            For Each it In Pairs()
                If it.Value = Convert.ToString(initialFormattedValue) Then combo.SelectedIndex = i : Exit For
                i += 1
            Next
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraGrid.Views.Base

    ''' <summary>A way of showing a GridControl's data.</summary>
    Public MustInherit Class BaseView
        Inherits Component
        Implements ISupportInitialize

        Private _grid As GridControl

        Public Property Name As String

        Public Property GridControl As GridControl
            Get
                Return _grid
            End Get
            Set(ByVal value As GridControl)
                _grid = value
                If value IsNot Nothing AndAlso value.MainView Is Me Then value.RefreshGrid()
            End Set
        End Property

        ''' <summary>The grid that shows this view now, or Nothing.</summary>
        Friend ReadOnly Property ShownBy As GridControl
            Get
                Return If(_grid IsNot Nothing AndAlso _grid.MainView Is Me, _grid, Nothing)
            End Get
        End Property

        ''' <summary>
        ''' BeginInit and EndInit have empty bodies in this stub, so nothing is deferred between
        ''' them, unlike DevExpress views, which hold back their updates until EndInit.
        ''' </summary>
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraGrid.Views.Grid

    Public Enum DrawFocusRectStyle
        CellFocus
        RowFocus
    End Enum

    Public Class GridOptionsSelection
        Friend Owner As GridView
        Private _multiSelect As Boolean
        Private _focusedCell As Boolean = True

        Public Property MultiSelect As Boolean
            Get
                Return _multiSelect
            End Get
            Set(ByVal value As Boolean)
                _multiSelect = value
                Owner.OnOptionsChanged()
            End Set
        End Property

        ''' <summary>
        ''' The value is only stored in this stub and never reaches the DataGridView, so the focused
        ''' cell looks the same either way, unlike DevExpress, where turning this off drops the
        ''' focused cell's own appearance.
        ''' </summary>
        Public Property EnableAppearanceFocusedCell As Boolean
            Get
                Return _focusedCell
            End Get
            Set(ByVal value As Boolean)
                _focusedCell = value
            End Set
        End Property
    End Class

    Public Class GridOptionsView
        Friend Owner As GridView
        Private _autoFilterRow As Boolean

        ''' <summary>
        ''' The value is only stored in this stub, and no group panel is ever shown, whereas a
        ''' DevExpress GridView shows its group panel above the column headers by default.
        ''' </summary>
        Public Property ShowGroupPanel As Boolean = True

        Public Property ShowAutoFilterRow As Boolean
            Get
                Return _autoFilterRow
            End Get
            Set(ByVal value As Boolean)
                _autoFilterRow = value
                Owner.OnOptionsChanged()
            End Set
        End Property
    End Class

    Public Class GridOptionsCustomization
        Friend Owner As GridView
        Private _rowSizing As Boolean

        Public Property AllowRowSizing As Boolean
            Get
                Return _rowSizing
            End Get
            Set(ByVal value As Boolean)
                _rowSizing = value
                Owner.OnOptionsChanged()
            End Set
        End Property
    End Class

    ''' <summary>The table view: its Columns show the data's fields, one grid column each.</summary>
    Public Class GridView
        Inherits BaseView

        Public ReadOnly Property Columns As GridColumnCollection
        Public ReadOnly Property OptionsSelection As New GridOptionsSelection
        Public ReadOnly Property OptionsView As New GridOptionsView
        Public ReadOnly Property OptionsCustomization As New GridOptionsCustomization
        ''' <summary>
        ''' The value is only stored in this stub and does not change how focus is drawn, unlike
        ''' DevExpress, where it chooses between a rectangle around the focused cell and one around
        ''' the whole row.
        ''' </summary>
        Public Property FocusRectStyle As DrawFocusRectStyle

        Public Sub New()
            Columns = New GridColumnCollection(Me)
            OptionsSelection.Owner = Me
            OptionsView.Owner = Me
            OptionsCustomization.Owner = Me
        End Sub

        Friend Sub OnOptionsChanged()
            If ShownBy IsNot Nothing Then ShownBy.OnViewChanged(Me)
        End Sub
    End Class

    Public Class GridColumnCollection
        Inherits System.Collections.ObjectModel.Collection(Of GridColumn)

        Private ReadOnly _view As GridView
        Private _populating As Boolean

        Friend Sub New(ByVal view As GridView)
            _view = view
        End Sub

        Public Sub AddRange(ByVal columns As GridColumn())
            _populating = True
            Try
                For Each c In columns
                    Add(c)
                Next
            Finally
                _populating = False
            End Try
            Changed()
        End Sub

        ''' <summary>One column per data field, named, captioned and bound after it.</summary>
        Friend Sub Populate(ByVal props As PropertyDescriptorCollection)
            _populating = True
            Try
                For Each p As PropertyDescriptor In props
                    Add(New GridColumn With {.FieldName = p.Name, .Caption = p.Name, .Name = "col" & p.Name})
                Next
            Finally
                _populating = False
            End Try
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As GridColumn)
            MyBase.InsertItem(index, item)
            item.View = _view
            Changed()
        End Sub

        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            Me(index).View = Nothing
            MyBase.RemoveItem(index)
            Changed()
        End Sub

        Protected Overrides Sub ClearItems()
            For Each c In Me
                c.View = Nothing
            Next
            MyBase.ClearItems()
            Changed()
        End Sub

        Private Sub Changed()
            If Not _populating AndAlso _view.ShownBy IsNot Nothing Then _view.ShownBy.RefreshGrid(False)
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraGrid.Columns

    Public Class OptionsColumn
        Friend Owner As GridColumn
        Private _allowEdit As Boolean = True
        Private _allowFocus As Boolean = True
        Private _readOnly As Boolean

        Public Property AllowEdit As Boolean
            Get
                Return _allowEdit
            End Get
            Set(ByVal value As Boolean)
                _allowEdit = value
                Owner.OnChanged()
            End Set
        End Property

        Public Property AllowFocus As Boolean
            Get
                Return _allowFocus
            End Get
            Set(ByVal value As Boolean)
                _allowFocus = value
            End Set
        End Property

        Public Property [ReadOnly] As Boolean
            Get
                Return _readOnly
            End Get
            Set(ByVal value As Boolean)
                _readOnly = value
                Owner.OnChanged()
            End Set
        End Property
    End Class

    ''' <summary>A grid column bound to the data field FieldName.</summary>
    Public Class GridColumn
        Inherits Component

        Private _fieldName As String = ""
        Private _caption As String = ""
        Private _visible As Boolean = True
        Private _columnEdit As RepositoryItem

        ''' <summary>The view this column belongs to, and the DataGridView column that shows it.</summary>
        Friend View As GridView
        Friend GridViewColumn As DataGridViewColumn

        Private _width As Integer = 75

        Public Property Name As String
        Public ReadOnly Property OptionsColumn As New OptionsColumn

        ''' <summary>The designer's position among the shown columns (columns show in collection order).</summary>
        Public Property VisibleIndex As Integer

        Public Property Width As Integer
            Get
                Return _width
            End Get
            Set(ByVal value As Integer)
                _width = value
                OnChanged()
            End Set
        End Property

        Public Sub New()
            OptionsColumn.Owner = Me
        End Sub

        Public Property FieldName As String
            Get
                Return _fieldName
            End Get
            Set(ByVal value As String)
                _fieldName = If(value, "")
                Rebuild()
            End Set
        End Property

        Public Property Caption As String
            Get
                Return _caption
            End Get
            Set(ByVal value As String)
                _caption = If(value, "")
                OnChanged()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(ByVal value As Boolean)
                _visible = value
                OnChanged()
            End Set
        End Property

        ''' <summary>The editor of the column's cells; a RepositoryItemLookUpEdit makes them drop-downs.</summary>
        Public Property ColumnEdit As RepositoryItem
            Get
                Return _columnEdit
            End Get
            Set(ByVal value As RepositoryItem)
                If _columnEdit IsNot Nothing Then RemoveHandler _columnEdit.PropertiesChanged, AddressOf ColumnEdit_Changed
                _columnEdit = value
                If value IsNot Nothing Then AddHandler value.PropertiesChanged, AddressOf ColumnEdit_Changed
                Rebuild()
            End Set
        End Property

        Private ReadOnly Property Grid As GridControl
            Get
                Return If(View Is Nothing, Nothing, View.ShownBy)
            End Get
        End Property

        Friend Sub OnChanged()
            If Grid IsNot Nothing Then Grid.UpdateColumn(Me)
        End Sub

        Private Sub Rebuild()
            If Grid IsNot Nothing Then Grid.RefreshGrid()
        End Sub

        Private Sub ColumnEdit_Changed(ByVal sender As Object, ByVal e As EventArgs)
            If Grid IsNot Nothing Then Grid.UpdateLookup(Me)
        End Sub
    End Class

End Namespace

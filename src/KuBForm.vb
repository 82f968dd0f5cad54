' Edits one cube document, a DataSet of parameter, column, filter and instruction tables that is
' read from and written to XML, and shows it as a query result, a pivot grid and a chart. Work
' moves through the tab pages. A connection and SQL text are set up with the query builder,
' ExecuteQuery fills KuBData and regenerates ColumnsSettings, BuildKuB lays the pivot fields out
' from ColumnsSettings and FilterSettings, and ChangeChartType binds the chart to the pivot grid.
' Pivot area and filter events write the user's changes back into those tables. The dirty state
' comes from row states since the last AcceptChanges, which LoadDocument, CreateNewDocument and
' Save call. Settings are key/value rows handled by ReadParameter and WriteParameter, and every
' tab change goes through TabChange, which can refuse it.
Imports System.IO
Imports ActiveDatabaseSoftware.ActiveQueryBuilder

Imports DevExpress.Data.PivotGrid
Imports DevExpress.Utils
Imports DevExpress.XtraCharts
Imports DevExpress.XtraCharts.Printing
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid
Imports DevExpress.XtraPivotGrid
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraPrinting.Preview
Imports SoftKuB2.Utils


Partial Public Class KuBForm
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    ''' <summary> Database </summary>
    Private TemplateConnection As ADODB.Connection

    ''' <summary> My Connection string </summary>
    Public MyConn As OleDb.OleDbConnection
    ''' <summary>
    ''' At most one of MyConn and ODBCConn is set at a time, because CreateConnection and
    ''' ConnectionRefresh close and clear both before opening either one. ExecuteQuery and
    ''' RefreshQueryBuilder test both, and the OLE DB one is tried first.
    ''' </summary>
    Public ODBCConn As Odbc.OdbcConnection

    ''' <summary> Parameters of document </summary>
    Public KuBSettings As DataTable
    ''' <summary> Data </summary>
    Public KuBSet As New DataSet
    ''' <summary> Columns in data </summary>
    Public ColumnsSettings As DataTable
    ''' <summary>buffer Columns in data </summary>
    Public ColumnsSettingsOld As DataTable

    ''' <summary>
    ''' Holds one row per included filter value, as field_name (the pivot field caption) plus
    ''' filter_value. KuB_FieldFilterChanged writes these rows and BuildKuB turns them back into
    ''' field filters.
    ''' </summary>
    Public FilterSettings As DataTable
    ''' <summary> Instructions of document </summary>
    Public InstructionSettings As DataTable


    ''' <summary>
    ''' Query result. ExecuteQuery replaces it on every run, and it is bound both to the result grid
    ''' and to the pivot grid.
    ''' </summary>
    Public KuBData As New DataTable
    ''' <summary> OleDbDataAdapter </summary>
    Public DA As OleDb.OleDbDataAdapter
    ''' <summary>
    ''' Used only when the connection is ODBC. It is disposed at the start of each ExecuteQuery and
    ''' then recreated.
    ''' </summary>
    Public ODBC_DA As Odbc.OdbcDataAdapter
    ''' <summary> OleDbDataReader </summary>
    Public DR As System.Data.OleDb.OleDbDataReader



    ''' <summary>
    ''' Lookup editor for the area column of the column settings grid. ExecuteQuery binds it to
    ''' ComboTableArea.
    ''' </summary>
    Private ComboArea As New RepositoryItemLookUpEdit
    ''' <summary>
    ''' Lookup editor for the summary type column, bound to the rows from SummaryTypeRow.GetRows.
    ''' </summary>
    Private ComboSummaryType As New RepositoryItemLookUpEdit
    ''' <summary>
    ''' Two columns, AreaIndex and AreaName, with one row per pivot area. ExecuteQuery clears and
    ''' refills it on each run.
    ''' </summary>
    Private ComboTableArea As New DataTable

    ''' <summary>
    ''' True while BuildKuB is adding fields, so that KuB_FieldAreaChanged does not rebuild
    ''' ColumnsSettings from a half-built grid.
    ''' </summary>
    Private DontAreaChange As Boolean
    ''' <summary>
    ''' True while BuildKuB restores saved filters, so that KuB_FieldFilterChanged does not delete
    ''' and rewrite the FilterSettings rows it is reading.
    ''' </summary>
    Private DontFilterChange As Boolean

    ''' <summary> Visibility of chart </summary>
    Private MyChartVisible As Boolean
    ''' <summary> Chart Type </summary>
    Private MyChartType As DevExpress.XtraCharts.ViewType
    ''' <summary> Chart Orientation </summary>
    Private MyChartOrient As Boolean
    ''' <summary> Chart DataLabels </summary>
    Private MyChartHelpLabels As Boolean
    ''' <summary> Chart Show Totals </summary>
    Private MyChartShowTotals As Boolean
    ''' <summary> Path to document </summary>
    Private MyKubPath As String
    ''' <summary> Chart Printer </summary>
    Private ChartPrinter As ChartPrinter

    ''' <summary>
    ''' The getter reads the legend options. The setter writes both the legend and the point
    ''' options, so labels and legend keep the same precision.
    ''' </summary>
    Public Property ChartPrecision() As Integer
        Get
            Return Me.DE_Chart.SeriesTemplate.LegendPointOptions.ValueNumericOptions.Precision
        End Get

        Set(ByVal value As Integer)
            Me.DE_Chart.SeriesTemplate.LegendPointOptions.ValueNumericOptions.Precision = value
            Me.DE_Chart.SeriesTemplate.PointOptions.ValueNumericOptions.Precision = value
        End Set
    End Property

    ''' <summary> Chart Format </summary>
    Public Property ChartFormat() As NumericFormat
        Get
            Return Me.DE_Chart.SeriesTemplate.LegendPointOptions.ValueNumericOptions.Format
        End Get

        Set(ByVal value As NumericFormat)
            ' The old value is taken before writing so that ChartFormatChanged fires only on a
            ' real change; setting the current format again raises nothing.
            Dim oldValue = Me.DE_Chart.SeriesTemplate.LegendPointOptions.ValueNumericOptions.Format

            Me.DE_Chart.SeriesTemplate.LegendPointOptions.ValueNumericOptions.Format = value
            Me.DE_Chart.SeriesTemplate.PointOptions.ValueNumericOptions.Format = value
            If oldValue <> value Then
                RaiseEvent ChartFormatChanged()
            End If
        End Set
    End Property

    ''' <summary> Chart format changed event </summary>
    Public Event ChartFormatChanged()

    ''' <summary>
    ''' Returns the first open form whose type is MDIForm, or Nothing when there is none.
    ''' KuB_CellDoubleClick uses it to place the drill-down window.
    ''' </summary>
    Public Shared Function GetMdiForm() As MDIForm
        Return (From qr In Application.OpenForms
                Where TypeOf qr Is MDIForm).
               FirstOrDefault()
    End Function

    Private _ConnectionString As String
    ''' <summary>
    ''' The stored value keeps the password, which ConnectionRefresh and CreateConnection need. Only
    ''' the text shown in MyBasePath has it removed.
    ''' </summary>
    Public Property ConnectionString() As String
        Get
            Return _ConnectionString
        End Get
        Set(ByVal value As String)
            _ConnectionString = value

            MyBasePath.Text = removePassword(_ConnectionString)
        End Set
    End Property

    ''' <summary>
    ''' InStr is 1-based and ignores case. For "Provider=X;Password=abc;User=u", pwdPos is 12 and
    ''' the next ";" is at 24. Substring(11, 13) gives "Password=abc;", and removing it leaves
    ''' "Provider=X;User=u".
    ''' </summary>
    Private Function removePassword(ByVal connString As String) As String

        Dim pwdPos As Integer = InStr(connString, "Password", CompareMethod.Text)
        If pwdPos <= 0 Then
            Return connString
        End If

        ' A Password entry is stripped through the ";" that follows it, or to the end of the string.
        Dim pwdEnd As Integer = InStr(pwdPos, connString, ";", CompareMethod.Text)
        If pwdEnd <= 0 Then
            pwdEnd = connString.Length
        End If

        ' Subtracting 1 turns the 1-based InStr position into a 0-based Substring start. Replace
        ' then removes every occurrence of exactly that text.
        Dim pwdVal As String = connString.Substring(pwdPos - 1, pwdEnd - pwdPos + 1)
        Return connString.Replace(pwdVal, "")
    End Function

    ''' <summary> Document changed </summary>
    Public ReadOnly Property IsDirty() As Boolean
        Get
            Return IsKuBSetDirty()
        End Get
    End Property

    ''' <summary>
    ''' The setter clamps its value into the range of existing pages: -2 becomes 0, and 7 with four
    ''' pages becomes 3. A page change goes through the SelectedPageChanging handler, where
    ''' TabChange can refuse it.
    ''' </summary>
    Public Property ActiveTab() As Integer
        Get
            Return Me.XtraTabControl1.SelectedTabPageIndex
        End Get
        Set(ByVal value As Integer)
            If value < 0 Then value = 0
            If value > Me.XtraTabControl1.TabPages.Count - 1 Then value = Me.XtraTabControl1.TabPages.Count - 1
            Me.XtraTabControl1.SelectedTabPageIndex = value
        End Set
    End Property

    ''' <summary> Move Next </summary>
    ''' <remarks> MoveNext method </remarks>
    Public Sub MoveNext()
        ' Does nothing on the last page. Otherwise the step passes through TabChange like any
        ' other page change, so the selection may stay where it is.
        If Me.XtraTabControl1.SelectedTabPageIndex < Me.XtraTabControl1.TabPages.Count - 1 Then
            Me.XtraTabControl1.SelectedTabPageIndex = Me.XtraTabControl1.SelectedTabPageIndex + 1
        End If
    End Sub

    ''' <summary> Move Previous </summary>
    ''' <remarks> MovePrevious method </remarks>
    Public Sub MovePrevious()
        ' Does nothing on the first page. Moving back never reaches the branches in TabChange that
        ' run a query or a build.
        If Me.XtraTabControl1.SelectedTabPageIndex > 0 Then
            Me.XtraTabControl1.SelectedTabPageIndex = Me.XtraTabControl1.SelectedTabPageIndex - 1
        End If
    End Sub

    ''' <summary> Chart Type </summary>
    Public Property ChartType() As ViewType
        Get
            Return MyChartType
        End Get
        Set(ByVal value As ViewType)
            ' Each chart setter stores its value and then calls ChangeChartType. That call
            ' reapplies every chart option and writes all chart parameters, not just the one that
            ' changed.
            MyChartType = value
            ChangeChartType()
        End Set
    End Property

    ''' <summary> Chart Visible </summary>
    Public Property ChartVisible() As Boolean
        Get
            Return MyChartVisible
        End Get
        Set(ByVal value As Boolean)
            MyChartVisible = value
            ChangeChartType()
        End Set
    End Property

    ''' <summary> Orientation </summary>
    Public Property ChartOrient() As Boolean
        Get
            Return MyChartOrient
        End Get
        Set(ByVal value As Boolean)
            MyChartOrient = value
            ChangeChartType()
        End Set
    End Property

    ''' <summary> Numeric Labels </summary>
    Public Property ChartHelpLabels() As Boolean
        Get
            Return MyChartHelpLabels
        End Get
        Set(ByVal value As Boolean)
            MyChartHelpLabels = value
            ChangeChartType()
        End Set
    End Property

    ''' <summary> Show Totals </summary>
    Public Property ChartShowTotals() As Boolean
        Get
            Return MyChartShowTotals
        End Get
        Set(ByVal value As Boolean)
            MyChartShowTotals = value
            ChangeChartType()
        End Set
    End Property

    ''' <summary> Show Column Grand Totails </summary>
    Public Property ShowColumnGrandTotals As Boolean
        Get
            ' The getter reports only ShowColumnGrandTotals, while the setter also changes
            ' ShowGrandTotalsForSingleValues. BeginUpdate and EndUpdate make the grid redraw once
            ' for both.
            Return Me.KuB.OptionsView.ShowColumnGrandTotals
        End Get
        Set(ByVal value As Boolean)
            Me.KuB.OptionsView.BeginUpdate()
            Me.KuB.OptionsView.ShowGrandTotalsForSingleValues = value
            Me.KuB.OptionsView.ShowColumnGrandTotals = value
            Me.KuB.OptionsView.EndUpdate()
            ' Written to the document only when it differs, so an unchanged value leaves it clean.
            If ReadParameter("ShowColumnGrandTotals", "") <> value.ToString() Then WriteParameter("ShowColumnGrandTotals", value.ToString())
        End Set
    End Property

    ''' <summary> Show Column Totails </summary>
    Public Property ShowColumnTotals() As Boolean
        Get
            Return Me.KuB.OptionsView.ShowColumnTotals
        End Get
        Set(ByVal value As Boolean)
            Me.KuB.OptionsView.BeginUpdate()
            Me.KuB.OptionsView.ShowColumnTotals = value
            Me.KuB.OptionsView.EndUpdate()
            ' Same rule as the grand total setter: the parameter is written only when its text
            ' differs from the stored one.
            If ReadParameter("ShowColumnTotals", "") <> value.ToString() Then WriteParameter("ShowColumnTotals", value.ToString())
        End Set
    End Property

    ''' <summary>
    ''' While hidden, only the panel visibility changes. When visible, the chart takes its series,
    ''' arguments and values from the pivot grid's chart data source, and the options come from the
    ''' My* fields. Afterwards all chart and total settings are written to KuBSettings, in both
    ''' cases.
    ''' </summary>
    Public Sub ChangeChartType()
        Try
            If MyChartVisible = False Then
                Me.DE_SpCCntrl.PanelVisibility = DevExpress.XtraEditors.SplitPanelVisibility.Panel1
            Else
                ' "Series", "Arguments" and "Values" are the member names used with the pivot grid
                ' as the chart's data source.
                Me.DE_Chart.DataSource = Me.KuB
                Me.DE_Chart.SeriesDataMember = "Series"
                Me.DE_Chart.SeriesTemplate.ArgumentDataMember = "Arguments"
                Me.DE_Chart.SeriesTemplate.ValueDataMembers.AddRange(New String() {"Values"})
                Me.DE_Chart.HardwareAcceleration = True

                Me.DE_SpCCntrl.PanelVisibility = DevExpress.XtraEditors.SplitPanelVisibility.Both
                ' Pie and doughnut types label each point with its argument and value and switch
                ' the format to Percent. Every other type shows only the value.
                If MyChartType = ViewType.Pie Or MyChartType = ViewType.Pie3D Or MyChartType = ViewType.Doughnut Or MyChartType = ViewType.Doughnut3D Then
                    Me.DE_Chart.SeriesTemplate.LegendPointOptions.Pattern = "{A}; {V}"
                    Me.DE_Chart.SeriesTemplate.PointOptions.Pattern = "{A}; {V}"
                    Me.ChartFormat = NumericFormat.Percent
                Else
                    Me.DE_Chart.SeriesTemplate.LegendPointOptions.Pattern = "{V}"
                    Me.DE_Chart.SeriesTemplate.PointOptions.Pattern = "{V}"
                    Me.ChartFormat = NumericFormat.General
                    ' Each data-area field resets format to General and precision to 8, and the
                    ' formats "0.00" and "0" map to Number/2 and FixedPoint/0. With several data
                    ' fields, the last one sets both.
                    For Each ff As PivotGridField In Me.KuB.Fields
                        If ff.Area = PivotArea.DataArea Then
                            Me.ChartFormat = NumericFormat.General
                            Me.ChartPrecision = 8
                            Select Case ff.ValueFormat.FormatType
                                Case DevExpress.Utils.FormatType.Custom
                                    If ff.CellFormat.FormatString = "0.00" Then
                                        Me.ChartFormat = NumericFormat.Number
                                        Me.ChartPrecision = 2
                                    End If
                                    If ff.CellFormat.FormatString = "0" Then
                                        Me.ChartFormat = NumericFormat.FixedPoint
                                        Me.ChartPrecision = 0
                                    End If
                            End Select
                        End If
                    Next
                End If

                ' One flag controls both grand totals and ordinary column totals in the chart
                ' data.
                Me.KuB.OptionsChartDataSource.ProvideColumnGrandTotals = MyChartShowTotals
                Me.KuB.OptionsChartDataSource.ProvideColumnTotals = MyChartShowTotals

                ' True makes the pivot grid supply chart data by columns, as set through
                ' ChartOrient.
                Me.KuB.OptionsChartDataSource.ProvideDataByColumns = MyChartOrient

                ' ChangeView comes after all the options above. The 3D check below then sees the
                ' diagram that belongs to the new view type.
                Me.DE_Chart.SeriesTemplate.ChangeView(MyChartType)
                If TypeOf (Me.DE_Chart.Diagram) Is Diagram3D Then
                    Dim d3 As Diagram3D = Me.DE_Chart.Diagram
                    ' 3D diagrams are made rotatable, zoomable and scrollable with the mouse.
                    d3.RuntimeRotation = True
                    d3.RuntimeZooming = True
                    d3.RuntimeScrolling = True
                End If
                If MyChartHelpLabels Then
                    Me.DE_Chart.SeriesTemplate.LabelsVisibility = DefaultBoolean.True
                Else
                    Me.DE_Chart.SeriesTemplate.LabelsVisibility = DefaultBoolean.False
                End If
            End If

            ' The parameters are written even when the chart is hidden, so a saved document always
            ' has the current chart state.
            WriteParameter("DiagramVisible", MyChartVisible.ToString())
            WriteParameter("ChartShowTotals", MyChartShowTotals.ToString())
            WriteParameter("NumericLabels", MyChartHelpLabels.ToString())
            WriteParameter("ChartViewType", CInt(MyChartType).ToString())
            WriteParameter("ChartDataOrientation", MyChartOrient.ToString())

            ' The format and the view type are stored as the integer values of their enums, and
            ' LoadDocument reads the view type back with CInt.
            WriteParameter("ChartFormat", CInt(Me.ChartFormat).ToString())
            WriteParameter("ShowColumnTotals", Me.ShowColumnTotals.ToString())
            WriteParameter("ShowColumnGrandTotals", Me.ShowColumnGrandTotals.ToString())

        Catch ex As Exception
            ExceptionMessageBox.Show(ex)
        End Try
    End Sub


    ''' <summary>
    ''' Returns True once the file has been read, the tables prepared and the connection refreshed.
    ''' A failed XML read shows a message and returns False, and so does a failed connection. The
    ''' chart fields are only stored here and take effect when BuildKuB calls ChangeChartType.
    ''' </summary>
    Public Function LoadDocument(ByVal LoadPath As String, ByVal autoRun As Boolean) As Boolean
        Dim FlagLoaded As Boolean = False
        Try
            ' The window title and form name come from the file name without its extension, so
            ' "C:\docs\Sales.sfcb" becomes "Sales".
            Me.Text = Path.GetFileNameWithoutExtension(LoadPath)
            Me.Name = Me.Text
            ' With an empty path nothing is read, and the tables already in KuBSet are used.
            If LoadPath <> "" Then
                Try
                    KuBSet.ReadXml(LoadPath)
                Catch objException As Exception
                    MsgBox(objException.Message)
                    Exit Function
                End Try
            End If
            MyKubPath = LoadPath
            ' A document must contain CubeSettings and ColumnsSettings. If either is missing, the
            ' field is Nothing, the next access throws, and the outer Catch makes the function
            ' return False.
            KuBSettings = KuBSet.Tables("CubeSettings")
            ColumnsSettings = KuBSet.Tables("ColumnsSettings")

            Dim FilterFound As Boolean = False
            Dim InstructionFound As Boolean = False
            ' FilterSettings and InstructionSettings are optional in a file, so the table names
            ' are scanned for them.
            For i As Integer = 0 To KuBSet.Tables.Count - 1
                If KuBSet.Tables(i).TableName = "FilterSettings" Then
                    FilterFound = True
                End If

                If KuBSet.Tables(i).TableName = "InstructionSettings" Then
                    InstructionFound = True
                End If

            Next

            ' Missing optional tables are created with the same columns that CreateNewDocument
            ' gives them.
            If Not FilterFound Then
                FilterSettings = KuBSet.Tables.Add("FilterSettings")
                FilterSettings.Columns.Add("field_name", Type.GetType("System.String"))
                FilterSettings.Columns.Add("filter_value", Type.GetType("System.String"))
            Else
                FilterSettings = KuBSet.Tables("FilterSettings")
            End If

            If Not InstructionFound Then
                InstructionSettings = KuBSet.Tables.Add("InstructionSettings")
                InstructionSettings.Columns.Add("PictureContent", Type.GetType("System.String"))
                InstructionSettings.Columns.Add("InstructionText", Type.GetType("System.String"))
            Else
                InstructionSettings = KuBSet.Tables("InstructionSettings")
            End If

            ' A trailing field_absolute_index column is dropped before the count checks below. A
            ' five-column file that ends with it is then treated as the four-column layout and
            ' upgraded.
            If ColumnsSettings.Columns(ColumnsSettings.Columns.Count - 1).ColumnName = "field_absolute_index" Then
                ColumnsSettings.Columns.Remove("field_absolute_index")
            End If
            ' Upgrades older files. Positions 4 and 5 assume exactly four columns existed before.
            ' Alias defaults to the field name and the group interval to Default.
            If ColumnsSettings.Columns.Count < 6 Then
                ColumnsSettings.Columns.Add("Alias Name", Type.GetType("System.String"))
                ColumnsSettings.Columns.Add("Group Interval", Type.GetType("System.Int32"))
                For i As Integer = 0 To ColumnsSettings.Rows.Count - 1
                    ColumnsSettings.Rows(i).Item(4) = ColumnsSettings.Rows(i).Item(0)
                    ColumnsSettings.Rows(i).Item(5) = PivotGroupInterval.Default
                Next
            End If
            ' A file with six columns gains CellFormatType, with every row set to
            ' FormatTypeEnum.None.
            If ColumnsSettings.Columns.Count < 7 Then
                ColumnsSettings.Columns.Add("CellFormatType", Type.GetType("System.Int32"))

                For i As Integer = 0 To ColumnsSettings.Rows.Count - 1
                    ColumnsSettings.Rows(i).Item(6) = FormatTypeEnum.None
                Next
            End If
            ' A file with seven columns gains SummaryType, with every row set to Sum.
            If ColumnsSettings.Columns.Count < 8 Then
                ColumnsSettings.Columns.Add("SummaryType", Type.GetType("System.Int32"))
                For i As Integer = 0 To ColumnsSettings.Rows.Count - 1
                    ColumnsSettings.Rows(i).Item("SummaryType") = PivotSummaryType.Sum
                Next
            End If

            ' Covers files that reached seven or eight columns without a column named
            ' CellFormatType.
            If Not ColumnsSettings.Columns.Contains("CellFormatType") Then
                ColumnsSettings.Columns.Add("CellFormatType", Type.GetType("System.Int32"))
                For i As Integer = 0 To ColumnsSettings.Rows.Count - 1
                    ColumnsSettings.Rows(i).Item("CellFormatType") = FormatTypeEnum.None
                Next
            End If


            ' Going through the property also updates MyBasePath. A failed ConnectionRefresh ends
            ' the load with False, which includes a document with no stored connection string.
            ConnectionString = ReadParameter("Connection String", "")
            If ConnectionRefresh() = False Then Exit Function
            MySql.Text = ReadParameter("SQL String", "")
            ' The query builder gets the stored SQL, so the designer shows the document's query.
            QB.SQL = MySql.Text

            ' The snapshot lets the next ExecuteQuery carry per-field settings over into the
            ' regenerated rows.
            ColumnsSettingsOld = ColumnsSettings.Copy

            ' From here the result is True, even if the optional query run below fails.
            FlagLoaded = True

            ' Missing parameters fall back to the default strings: no DiagramVisible gives
            ' CBool("true") = True, and no ChartViewType gives CInt("6").
            MyChartVisible = CBool(ReadParameter("DiagramVisible", "true"))
            MyChartHelpLabels = CBool(ReadParameter("NumericLabels", "false"))
            MyChartShowTotals = CBool(ReadParameter("ChartShowTotals", "false"))
            MyChartType = CInt(ReadParameter("ChartViewType", "6"))
            MyChartOrient = CBool(ReadParameter("ChartDataOrientation", "false"))

            ' These go through the property setters, which write a parameter only when its text
            ' differs from the stored value.
            Me.ShowColumnTotals = CBool(ReadParameter("ShowColumnTotals", "true"))
            Me.ShowColumnGrandTotals = CBool(ReadParameter("ShowColumnGrandTotals", "true"))

            ' With autoRun, a failed query returns True at once and skips AcceptChanges. The
            ' upgrades and parameter writes from this load then stay pending, and the document
            ' counts as changed.
            If autoRun Then
                If Not ExecuteQuery() Then Return FlagLoaded
                ' Page 3 is reached through SelectedPageChanging, where TabChange(3) builds the
                ' cube when the current page is lower.
                Me.ActiveTab = 3
            End If

            ' Everything loaded, upgraded or defaulted above is marked unchanged, so a freshly
            ' opened document is not dirty.
            KuBSet.AcceptChanges()
        Catch ex As Exception
            ExceptionMessageBox.Show(ex)
        End Try
        Return FlagLoaded
    End Function

 
    ''' <summary>
    ''' Nothing or an empty name returns False before anything changes. The four tables are added to
    ''' KuBSet, so a second call on the same form fails on duplicate table names and returns False.
    ''' </summary>
    Public Function CreateNewDocument(ByVal NewName As String) As Boolean
        Dim FlagCreated As Boolean = False
        Try
            If NewName Is Nothing Then Exit Function
            If NewName = "" Then Exit Function
            Me.Text = NewName
            Me.Name = NewName
            MyKubPath = ""

            ' Create Settings table
            KuBSettings = KuBSet.Tables.Add("CubeSettings")
            ' These tables are the same objects that the fields point to. Later edits through the
            ' fields are therefore saved by KuBSet.WriteXml.
            ColumnsSettings = KuBSet.Tables.Add("ColumnsSettings")
            FilterSettings = KuBSet.Tables.Add("FilterSettings")
            InstructionSettings = KuBSet.Tables.Add("InstructionSettings")

            KuBSettings.Columns.Add("ParameterName", Type.GetType("System.String"))
            KuBSettings.Columns.Add("ParameterValue", Type.GetType("System.String"))

            ' Other code reads these columns by position: 0 is the name, 1 the type, 2 the area, 3
            ' the area index, 4 the alias, 5 the group interval and 7 the summary type. Their
            ' order must stay as it is.
            ColumnsSettings.Columns.Add("Field Name", Type.GetType("System.String"))
            ColumnsSettings.Columns.Add("Field Type", Type.GetType("System.String"))
            ColumnsSettings.Columns.Add("Field Cube Destinition", Type.GetType("System.Byte"))
            ColumnsSettings.Columns.Add("Field Area Index", Type.GetType("System.Byte"))
            ColumnsSettings.Columns.Add("Alias Name", Type.GetType("System.String"))
            ColumnsSettings.Columns.Add("Group Interval", Type.GetType("System.Int32"))
            ColumnsSettings.Columns.Add("CellFormatType", Type.GetType("System.Int32"))
            ColumnsSettings.Columns.Add("SummaryType", Type.GetType("System.Int32"))
            ' Fast copy column settings
            ColumnsSettingsOld = ColumnsSettings.Copy

            ' Same two columns that LoadDocument creates when a file has no filter table.
            FilterSettings.Columns.Add("field_name", Type.GetType("System.String"))
            FilterSettings.Columns.Add("filter_value", Type.GetType("System.String"))

            ' Same two columns that LoadDocument creates when a file has no instruction table.
            InstructionSettings.Columns.Add("PictureContent", Type.GetType("System.String"))
            InstructionSettings.Columns.Add("InstructionText", Type.GetType("System.String"))

            ' Start Wizard
            KubWizardGroupUpdate(0)

            ' Set Parameters
            MyChartVisible = True
            MyChartHelpLabels = False
            MyChartType = ViewType.Line
            MyChartOrient = False
            MyChartShowTotals = False

            ' ChangeChartType writes the chart parameters into KuBSettings. AcceptChanges right
            ' after it makes the new document start out clean.
            ChangeChartType()

            KuBSet.AcceptChanges()
            FlagCreated = True

        Catch ex As Exception
            ExceptionMessageBox.Show(ex)
        End Try
        Return FlagCreated
    End Function


    ''' <summary>
    ''' Opens the standard Data Link dialog, filled with the current connection string. Cancelling
    ''' returns False and leaves the existing connections open. On OK both connections are closed
    ''' and one new one opens: ODBC when the chosen string contains "MSDA", as the OLE DB provider
    ''' for ODBC (MSDASQL) does, and OLE DB otherwise.
    ''' </summary>
    Public Function CreateConnection() As Boolean
        Dim FlagConn As Boolean = False
        Try
            Dim dl As New MSDASC.DataLinks
            TemplateConnection = New ADODB.Connection

            TemplateConnection.ConnectionString = ConnectionString

            If Not dl.PromptEdit(TemplateConnection) Then Exit Function

            If Not MyConn Is Nothing Then MyConn.Close()
            If Not ODBCConn Is Nothing Then ODBCConn.Close()
            MyConn = Nothing
            ODBCConn = Nothing


            MDIForm.ProgressBar.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
            MDIForm.ProgressBar.Caption = "Making Connection..."
            ' DoEvents lets the progress caption paint before the blocking Open call.
            Application.DoEvents()
            If InStr(TemplateConnection.ConnectionString, "MSDA", CompareMethod.Binary) > 0 Then
                Dim str As String = ""

                If InStr(TemplateConnection.ConnectionString, "Data Source=", CompareMethod.Binary) > 0 Then
                    ' "Data Source=" is 12 characters long. For "Provider=MSDASQL.1;Data
                    ' Source=Sales", Mid starts just after it, str becomes "Sales" and then
                    ' "DSN=Sales". Any entries after the data source are kept in the string.
                    str = Mid(TemplateConnection.ConnectionString, InStr(TemplateConnection.ConnectionString, "Data Source=", CompareMethod.Binary) + 12)
                    str = "DSN=" & str
                Else
                    If InStr(TemplateConnection.ConnectionString, "Extended Properties=", CompareMethod.Binary) > 0 Then
                        ' The extra 1 skips the opening quote, and the Mid that follows drops the
                        ' last character. So Extended Properties="DSN=x;UID=y" at the end of the
                        ' string yields DSN=x;UID=y.
                        str = Trim(Mid(TemplateConnection.ConnectionString, InStr(TemplateConnection.ConnectionString, "Extended Properties=", CompareMethod.Binary) + Len("Extended Properties=") + 1))
                        str = Mid(str, 1, Len(str) - 1)
                    End If
                End If


                ODBCConn = New Odbc.OdbcConnection
                ' If neither entry is present, str stays empty, and Open fails into the Catch.
                ODBCConn.ConnectionString = str
                ODBCConn.ConnectionTimeout = 200
                ODBCConn.Open()
                ' The stored string becomes the ODBC form. ConnectionRefresh recognises it later
                ' by "DSN=" and opens it as ODBC.
                ConnectionString = str
            Else
                MyConn = New OleDb.OleDbConnection
                MyConn.ConnectionString = TemplateConnection.ConnectionString
                MyConn.Open()
                ConnectionString = MyConn.ConnectionString
            End If

            ' The string is written to the document so that LoadDocument can reconnect.
            WriteParameter("Connection String", ConnectionString)


            TemplateConnection = Nothing

            FlagConn = True
            ' The query builder is pointed at the new connection and its metadata is reloaded.
            RefreshQueryBuilder()

        Catch ex As Exception
            ExceptionMessageBox.Show(ex)
        End Try
        ' These run after the Try block, so the progress item and the cursor are reset on every
        ' path, cancel included.
        MDIForm.ProgressBar.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        Me.Cursor = Cursors.Arrow
        Return FlagConn
    End Function

    ''' <summary>
    ''' Points the query builder at whichever connection is open, with the matching metadata
    ''' provider, and reloads the schema. When both are open the ODBC one is applied last and wins.
    ''' When neither is open, nothing changes.
    ''' </summary>
    Public Sub RefreshQueryBuilder()
        Try
            Me.Cursor = Cursors.WaitCursor
            If Not MyConn Is Nothing Then
                If MyConn.State = ConnectionState.Open Then
                    OledbMetadataProvider1.Connection = MyConn
                    Me.QB.MetadataProvider = OledbMetadataProvider1
                    Me.QB.SyntaxProvider = UniversalSyntaxProvider1
                    Me.PlainTextSQLBuilder1.QueryBuilder = Me.QB
                    QB.RefreshMetadata()
                End If
            End If

            If ODBCConn IsNot Nothing Then
                If ODBCConn.State = ConnectionState.Open Then
                    OdbcMetadataProvider1.Connection = ODBCConn
                    Me.QB.MetadataProvider = OdbcMetadataProvider1
                    Me.QB.SyntaxProvider = UniversalSyntaxProvider1
                    Me.PlainTextSQLBuilder1.QueryBuilder = Me.QB
                    QB.RefreshMetadata()
                End If
            End If

            Me.Cursor = Cursors.Arrow

        Catch ex As Exception
            ExceptionMessageBox.Show(ex)
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    ''' <summary> Write Parameter </summary>
    ''' <param name="ParameterName">Parameter Name</param>
    ''' <param name="ParameterValue">Parameter Value</param>
    ''' <remarks> Write parameters to KubSettings table </remarks>

    Public Sub WriteParameter(ByVal ParameterName As String, ByVal ParameterValue As String)
        ' Inserts or updates one name/value row in KuBSettings. Item(0) and Item(1) are
        ' ParameterName and ParameterValue by position. If several rows share a name, only the
        ' first one in the view is updated.
        Try
            'Check if record is allready exists
            Dim DV As New DataView(KuBSettings)
            Dim DRV As DataRowView = Nothing

            ' The filtered view finds an existing row. A new row made by AddNew is added to the
            ' table when EndEdit runs.
            DV.RowFilter = "ParameterName='" & ParameterName & "'"
            If DV.Count <= 0 Then
                'if record not exists create new one
                DRV = DV.AddNew()
            Else
                'else use it
                DRV = DV.Item(0)
                DRV.BeginEdit()
            End If
            DRV.Item(0) = ParameterName
            DRV.Item(1) = ParameterValue
            DRV.EndEdit()
            DV.RowFilter = ""
            DV.Dispose()
        Catch ex As Exception
            ExceptionMessageBox.Show(ex)
        End Try
    End Sub

    ''' <summary> Read Parameter </summary>
    ''' <param name="DefaultValue">Value returned if paramet not exists</param>
    ''' <returns>Parameter value</returns>
    ''' <remarks> Read parameter from KubSettings table </remarks>

    Public Function ReadParameter(ByVal ParameterName As String, ByVal DefaultValue As String) As String
        ' Returns the value of the first row whose name matches, or DefaultValue when there is
        ' none. If an exception occurs, the result is "", not DefaultValue.
        Dim Ret As String = ""
        Try
            Dim DV As New DataView(KuBSettings)
            DV.RowFilter = "ParameterName='" & ParameterName & "'"
            If DV.Count <= 0 Then
                Ret = DefaultValue
            Else
                ' Item(1) is the ParameterValue column of the matching row.
                Ret = DV.Item(0)(1)
            End If
            DV.RowFilter = ""
            DV.Dispose()
        Catch ex As Exception
            ExceptionMessageBox.Show(ex)
        End Try
        Return Ret
    End Function

    ''' <summary>
    ''' When the document has changes, the user is asked whether to save. Only a save that leaves
    ''' the document clean lets the form close.
    ''' </summary>
    Private Sub KuBForm_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Document was changed. Save the document?
        Try
            If IsKuBSetDirty() Then
                ' Yes saves and closes, No closes without saving, and Cancel keeps the form open, as
                ' does a save that was cancelled or failed.
                Select Case MsgBox("Document was changed. Save the document?", MsgBoxStyle.YesNoCancel)
                    Case MsgBoxResult.Yes
                        Me.Save()
                        ' Save may hand over to SaveAs. If that dialog is cancelled, the changes
                        ' are still pending, so IsKuBSetDirty is True and the close is cancelled.
                        e.Cancel = IsKuBSetDirty()
                    Case MsgBoxResult.Cancel
                        e.Cancel = True
                        Exit Sub
                End Select
            End If

        Catch ex As Exception
            ExceptionMessageBox.Show(ex)
        End Try
    End Sub


    ''' <summary>
    ''' Items for the format combo box, plus two shared maps from a stored FormatTypeEnum id to a
    ''' DevExpress format type and format string. IntegerOnly and Standard both map to Custom and
    ''' differ only in "0" or "0.00", which KuB_FieldAreaChanged reads to tell them apart.
    ''' </summary>
    Private Class FormatTypeCustom
        Public Property Id As Integer

        Public Property FormatName As String

        ''' <summary>
        ''' An id outside the five cases has no Return, so the function yields the default value of
        ''' the enum.
        ''' </summary>
        Public Shared Function FormatTypeConversion(ByVal formatType As FormatTypeEnum) As DevExpress.Utils.FormatType
            Select Case formatType
                Case FormatTypeEnum.None
                    Return DevExpress.Utils.FormatType.None
                Case FormatTypeEnum.DateTime
                    Return DevExpress.Utils.FormatType.DateTime
                Case FormatTypeEnum.IntegerOnly
                    Return DevExpress.Utils.FormatType.Custom
                Case FormatTypeEnum.Numeric
                    Return DevExpress.Utils.FormatType.Numeric
                Case FormatTypeEnum.Standard
                    Return DevExpress.Utils.FormatType.Custom
            End Select
        End Function

        ''' <summary>
        ''' Only the two Custom kinds get a pattern: IntegerOnly gives "0" and Standard gives
        ''' "0.00". Every other id gives "".
        ''' </summary>
        Public Shared Function FormatString(ByVal formatType As FormatTypeEnum) As String
            Select Case formatType
                Case FormatTypeEnum.None
                    Return ""
                Case FormatTypeEnum.DateTime
                    Return ""
                Case FormatTypeEnum.IntegerOnly
                    Return "0"
                Case FormatTypeEnum.Numeric
                    Return ""
                Case FormatTypeEnum.Standard
                    Return "0.00"
                Case Else
                    Return ""
            End Select
        End Function
    End Class

    ''' <summary>
    ''' Rows for the summary type lookup. SummaryType is the integer value stored in
    ''' ColumnsSettings, and the description is the translated resource name, or "" for any other
    ''' type.
    ''' </summary>
    Private Class SummaryTypeRow
        Public Property SummaryType As Integer

        Public ReadOnly Property SummaryTypeDescription As String
            Get
                Select Case SummaryType
                    Case PivotSummaryType.Sum
                        Return My.Resources.CommonTranslator.Sum
                    Case PivotSummaryType.Average
                        Return My.Resources.CommonTranslator.Average
                    Case PivotSummaryType.Count
                        Return My.Resources.CommonTranslator.Count
                    Case PivotSummaryType.Max
                        Return My.Resources.CommonTranslator.Max
                    Case PivotSummaryType.Min
                        Return My.Resources.CommonTranslator.Min
                    Case Else
                        Return ""
                End Select
            End Get
        End Property

        ''' <summary>
        ''' The order of the list is the order the lookup shows, with Average first and Sum second.
        ''' </summary>
        Public Shared Function GetRows() As List(Of SummaryTypeRow)
            Dim rows As New List(Of SummaryTypeRow)
            With rows
                .Add(New SummaryTypeRow() With {.SummaryType = PivotSummaryType.Average})
                .Add(New SummaryTypeRow() With {.SummaryType = PivotSummaryType.Sum})
                .Add(New SummaryTypeRow() With {.SummaryType = PivotSummaryType.Count})
                .Add(New SummaryTypeRow() With {.SummaryType = PivotSummaryType.Max})
                .Add(New SummaryTypeRow() With {.SummaryType = PivotSummaryType.Min})
            End With
            Return rows
        End Function
    End Class

    ''' <summary>
    ''' These integers are saved in the CellFormatType column of documents, so existing values must
    ''' keep their numbers.
    ''' </summary>
    Private Enum FormatTypeEnum
        Numeric = 1
        DateTime = 2
        None = 0
        Standard = 3
        IntegerOnly = 4
    End Enum

    ''' <summary> Input form load </summary>

#Region "Form Load Events"

    Private Sub KuBForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The Id values are FormatTypeEnum integers, so cmbFormatType works with the same ids that
        ' ColumnsSettings stores.
        Dim dataList As New List(Of FormatTypeCustom)
        With dataList
            .Add(New FormatTypeCustom() With {.Id = FormatTypeEnum.None, .FormatName = "None"})
            .Add(New FormatTypeCustom() With {.Id = FormatTypeEnum.DateTime, .FormatName = "DateTime"})
            .Add(New FormatTypeCustom() With {.Id = FormatTypeEnum.Numeric, .FormatName = "Numeric"})
            .Add(New FormatTypeCustom() With {.Id = FormatTypeEnum.Standard, .FormatName = "Numeric Standard"})
            .Add(New FormatTypeCustom() With {.Id = FormatTypeEnum.IntegerOnly, .FormatName = "Integer"})
        End With

        Me.cmbFormatType.DataSource = dataList

        ' After LoadDocument, MySql may already hold the stored SQL, which is passed on to the
        ' query builder here.
        If Not String.IsNullOrEmpty(Me.MySql.Text) Then
            Me.QB.SQL = Me.MySql.Text
        End If

    End Sub

#End Region

#Region "Kub Form Events"

    Private Sub KuBForm_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Every resize of the form reapplies the manual layout below.
        KuBResize()
    End Sub


    ''' <summary> Change Form size </summary>
    ''' <remarks> Change form size </remarks>

    Public Sub KuBResize()
        ' Fixed pixel offsets. With the tab control 600 high and 1000 wide, the split container
        ' gets Top 30, Height 600 - 31 - 30 = 539 and Width 991, and the chart splitter sits at
        ' 300. With the form 1000 wide, MyBasePath is 707 wide and the refresh button's Left is
        ' 864.
        Me.SplitContainerControl1.Top = 30
        Me.SplitContainerControl1.Height = Me.XtraTabControl1.Height - 31 - Me.SplitContainerControl1.Top
        Me.XtraTabPage1.Refresh()
        Me.SplitContainerControl1.Width = Me.XtraTabControl1.Width - 9
        Me.MyBasePath.Width = Me.Width - 293
        Me.btnConnectionRefresh.Left = Me.Width - 136

        Me.DE_SpCCntrl.SplitterPosition = Me.XtraTabControl1.Height / 2
    End Sub


#Region "Data Function"

    ''' <summary> Execute Query </summary>
    ''' <returns>True if execute </returns>
    ''' <remarks> Execute Sql Query </remarks>

    Public Function ExecuteQuery() As Boolean

        ' Runs MySql.Text on the open connection into a new KuBData. An OLE DB connection gets a
        ' schema-only read for typed columns and then a row-by-row read; an ODBC connection gets
        ' an adapter fill. On success the SQL is stored and ColumnsSettings is regenerated from
        ' the result columns. Returns True only when every step finished.
        Dim k As Integer
        Dim iColumn As Integer = 0
        Dim FlagRet As Boolean = False
        Dim QuerySucceeded As Boolean = False
        Try
            Me.Cursor = Cursors.WaitCursor
            Call OpenLoadingDataDialog()
            ' The old table is replaced at once. A run that fails leaves KuBData with no columns,
            ' so BuildKuB runs the query again next time.
            KuBData.Dispose()
            KuBData = New DataTable
            If Not DA Is Nothing Then DA.Dispose()
            If Not ODBC_DA Is Nothing Then ODBC_DA.Dispose()

            MDIForm.ProgressBar.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
            MDIForm.ProgressBar.Caption = "Execute Query..."

            ' GoTo OutSub jumps to the label at the end of the Try block, and the Finally block
            ' still runs.
            If MyConn Is Nothing And ODBCConn Is Nothing Then
                MsgBox("Connection does not exist. Please, check Connection String and press 'Refresh Connection' button.")
                GoTo OutSub
            End If

            If Not MyConn Is Nothing Then
                If MyConn.State = ConnectionState.Open Then

                    Application.DoEvents()
                    ' The text "Select *" on its own counts as an empty query.
                    If Trim(MySql.Text) = "Select *" Then
                        MsgBox("Your SQL Query is empty. Please, create SQL Query by SQL designer")
                        GoTo OutSub
                    End If
                    Dim MyCommand As New OleDb.OleDbCommand(MySql.Text, MyConn)
                    MyCommand.CommandTimeout = 300
                    ' The first read returns only the schema, so the columns can be created with
                    ' the provider's .NET types before any rows arrive.
                    DR = MyCommand.ExecuteReader(CommandBehavior.SchemaOnly)

                    If DR.GetSchemaTable Is Nothing Then
                        MsgBox("Can't execute this query. Please, check your SQL Query.")
                        GoTo OutSub
                    End If

                    For k = 0 To DR.GetSchemaTable.Rows.Count - 1
                        ' Each schema row gives a column name and a DataType. For example, a date
                        ' column yields a DateTime column, which later gets the date group rows.
                        KuBData.Columns.Add(CType(DR.GetSchemaTable.DefaultView(k).Item("ColumnName"), String), CType(DR.GetSchemaTable.DefaultView(k).Item("DataType"), Type))
                    Next
                    DR.Close()
                    ' The second read on the same command returns the data itself.
                    DR = MyCommand.ExecuteReader(CommandBehavior.Default)
                    Dim i As Long = 0
                    While (DR.Read())
                        Dim DVi As DataRowView = KuBData.DefaultView.AddNew
                        For k = 0 To DR.FieldCount - 1
                            Try
                                ' A value that cannot be stored in its column is skipped by the
                                ' empty Catch, and that cell stays empty.
                                DVi.Item(k) = DR.Item(k)
                            Catch
                            End Try
                        Next
                        Call DVi.EndEdit()

                        'UnButtoned message
                        i += 1
                        ' The test holds only for multiples of 1000: for 2000, Int(2) * 1000 =
                        ' 2000, but for 2500 it gives 2000. The caption then shows the padded
                        ' count, and DoEvents repaints the window.
                        If i = Int(i / 1000) * 1000 Then
                            MDIForm.ProgressBar.Caption = "Обработано записей " & Microsoft.VisualBasic.Left(Format(i, "### ### #00").PadLeft(11), 11)
                            System.Windows.Forms.Application.DoEvents()
                        End If
                    End While
                    System.Windows.Forms.Application.DoEvents()
                    DR.Close()
                    FlagRet = True
                    ' When the OLE DB read succeeds, the jump skips the ODBC branch.
                    GoTo OutFromExecuteFunct
                Else
                    MsgBox("Connection was broken. Please, check Connection String and press 'Refresh Connection' button.")
                    GoTo OutSub
                End If
            End If
            If Not ODBCConn Is Nothing Then
                If ODBCConn.State = ConnectionState.Open Then
                    ODBC_DA = New Odbc.OdbcDataAdapter(MySql.Text, ODBCConn)
                    ODBC_DA.SelectCommand.CommandTimeout = 300
                    ' Fill creates the columns from the ODBC result, so this path needs no schema
                    ' pass.
                    ODBC_DA.Fill(KuBData)
                    FlagRet = True
                Else
                    MsgBox("Connection was broken. Please, check Connection String and press 'Refresh Connection' button.")
                    GoTo OutSub
                End If
            End If
OutFromExecuteFunct:

            If Not FlagRet Then GoTo OutSub

            MDIForm.ProgressBar.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            ' The SQL is stored only after a successful run. BuildKuB compares MySql with it to
            ' decide whether to run the query again.
            WriteParameter("SQL String", MySql.Text)
            ' Clearing the columns lets the grid create new ones for the new table.
            Me.GridView1.Columns.Clear()
            QueryResultGrid.DataSource = KuBData
            '' Save Column settings in document
            ColumnsSettingsOld.Dispose()
            ColumnsSettingsOld = ColumnsSettings.Copy()
            ColumnsSettings.Clear()
            Dim DV_ As DataRowView
            Dim DefaultAreaIndex As Integer = 0
            Dim DefaultArea As PivotArea = PivotArea.RowArea
            ' A DateTime column yields five rows: Year, Quarter, Month and Week groups, then the
            ' plain date. Every row first looks for an old row with the same field name and group
            ' interval, and copies its area, area index, alias, interval and summary type when one
            ' is found.
            For k = 0 To KuBData.Columns.Count - 1
                If KuBData.Columns(k).DataType Is Type.GetType("System.DateTime") Then
                    DV_ = ColumnsSettings.DefaultView.AddNew()

                    DV_.Item(0) = KuBData.Columns(k).ColumnName

                    ' Quotes in the column name are doubled so that the filter expression stays
                    ' valid.
                    ColumnsSettingsOld.DefaultView.RowFilter = "([Field Name] = '" + KuBData.Columns(k).ColumnName.Replace("'", "''") + "')and([Group Interval]=" + CStr(PivotGroupInterval.DateYear) + ")"

                    If ColumnsSettingsOld.DefaultView.Count > 0 Then
                        DV_.Item(2) = ColumnsSettingsOld.DefaultView(0).Row(2)
                        DV_.Item(3) = ColumnsSettingsOld.DefaultView(0).Row(3)
                        DV_.Item(4) = ColumnsSettingsOld.DefaultView(0).Row(4)
                        DV_.Item(5) = ColumnsSettingsOld.DefaultView(0).Row(5)
                        DV_.Item("SummaryType") = ColumnsSettingsOld.DefaultView(0).Row("SummaryType")
                    Else
                        ' Default date layout, with n = DefaultAreaIndex: Year goes to the column
                        ' area at n, Quarter to the filter area at n, Month to the column area at
                        ' n+1, and Week to the filter area at n+1.
                        DV_.Item(2) = PivotArea.ColumnArea
                        DV_.Item(3) = DefaultAreaIndex + 0
                        DV_.Item(4) = "Year of " + KuBData.Columns(k).ColumnName
                        DV_.Item(5) = PivotGroupInterval.DateYear
                        DV_.Item("SummaryType") = PivotSummaryType.Sum

                    End If
                    ' Date group rows always get the None format, whether or not an old row was
                    ' found.
                    DV_.Item("CellFormatType") = DevExpress.Utils.FormatType.None
                    DV_.Item(1) = KuBData.Columns(k).DataType
                    DV_.EndEdit()
                    DV_ = ColumnsSettings.DefaultView.AddNew()

                    DV_.Item(0) = KuBData.Columns(k).ColumnName


                    ColumnsSettingsOld.DefaultView.RowFilter = "([Field Name] = '" + KuBData.Columns(k).ColumnName.Replace("'", "''") + "')and([Group Interval]=" + CStr(PivotGroupInterval.DateQuarter) + ")"
                    If ColumnsSettingsOld.DefaultView.Count > 0 Then
                        DV_.Item(2) = ColumnsSettingsOld.DefaultView(0).Row(2)
                        DV_.Item(3) = ColumnsSettingsOld.DefaultView(0).Row(3)
                        DV_.Item(4) = ColumnsSettingsOld.DefaultView(0).Row(4)
                        DV_.Item(5) = ColumnsSettingsOld.DefaultView(0).Row(5)
                        DV_.Item("SummaryType") = ColumnsSettingsOld.DefaultView(0).Row("SummaryType")
                    Else
                        DV_.Item(2) = PivotArea.FilterArea
                        DV_.Item(3) = DefaultAreaIndex + 0
                        DV_.Item(4) = "Quarter of " + KuBData.Columns(k).ColumnName
                        DV_.Item(5) = PivotGroupInterval.DateQuarter
                        DV_.Item("SummaryType") = PivotSummaryType.Sum
                    End If
                    DV_.Item("CellFormatType") = DevExpress.Utils.FormatType.None
                    DV_.Item(1) = KuBData.Columns(k).DataType
                    DV_.EndEdit()
                    DV_ = ColumnsSettings.DefaultView.AddNew()

                    DV_.Item(0) = KuBData.Columns(k).ColumnName
                    ColumnsSettingsOld.DefaultView.RowFilter = "([Field Name] = '" + KuBData.Columns(k).ColumnName.Replace("'", "''") + "')and([Group Interval]=" + CStr(PivotGroupInterval.DateMonth) + ")"
                    If ColumnsSettingsOld.DefaultView.Count > 0 Then
                        DV_.Item(2) = ColumnsSettingsOld.DefaultView(0).Row(2)
                        DV_.Item(3) = ColumnsSettingsOld.DefaultView(0).Row(3)
                        DV_.Item(4) = ColumnsSettingsOld.DefaultView(0).Row(4)
                        DV_.Item(5) = ColumnsSettingsOld.DefaultView(0).Row(5)
                        DV_.Item("SummaryType") = ColumnsSettingsOld.DefaultView(0).Row("SummaryType")
                    Else
                        DV_.Item(2) = PivotArea.ColumnArea
                        DV_.Item(3) = DefaultAreaIndex + 1
                        DV_.Item(4) = "Month of " + KuBData.Columns(k).ColumnName
                        DV_.Item(5) = PivotGroupInterval.DateMonth
                        DV_.Item("SummaryType") = PivotSummaryType.Sum

                    End If
                    DV_.Item("CellFormatType") = DevExpress.Utils.FormatType.None
                    DV_.Item(1) = KuBData.Columns(k).DataType
                    DV_.EndEdit()
                    DV_ = ColumnsSettings.DefaultView.AddNew()

                    DV_.Item(0) = KuBData.Columns(k).ColumnName
                    ColumnsSettingsOld.DefaultView.RowFilter = "([Field Name] = '" + KuBData.Columns(k).ColumnName.Replace("'", "''") + "')and([Group Interval]=" + CStr(PivotGroupInterval.DateWeekOfYear) + ")"
                    If ColumnsSettingsOld.DefaultView.Count > 0 Then
                        DV_.Item(2) = ColumnsSettingsOld.DefaultView(0).Row(2)
                        DV_.Item(3) = ColumnsSettingsOld.DefaultView(0).Row(3)
                        DV_.Item(4) = ColumnsSettingsOld.DefaultView(0).Row(4)
                        DV_.Item(5) = ColumnsSettingsOld.DefaultView(0).Row(5)
                        DV_.Item("SummaryType") = ColumnsSettingsOld.DefaultView(0).Row("SummaryType")
                    Else
                        DV_.Item(2) = PivotArea.FilterArea
                        DV_.Item(3) = DefaultAreaIndex + 1
                        DV_.Item(4) = "Week of " + KuBData.Columns(k).ColumnName
                        DV_.Item(5) = PivotGroupInterval.DateWeekOfYear
                        DV_.Item("SummaryType") = PivotSummaryType.Sum
                    End If
                    DV_.Item("CellFormatType") = DevExpress.Utils.FormatType.None

                    DV_.Item(1) = KuBData.Columns(k).DataType
                    DV_.EndEdit()
                    ' For example, if the first column is a date, n is 0, the plain date row gets
                    ' filter index 4, and the next column gets row index 5.
                    DefaultAreaIndex += 4
                    ' The raw date row that follows goes to the filter area; every other new row
                    ' goes to the row area.
                    DefaultArea = PivotArea.FilterArea
                End If
                DV_ = ColumnsSettings.DefaultView.AddNew()
                DV_.Item(0) = KuBData.Columns(k).ColumnName

                ColumnsSettingsOld.DefaultView.RowFilter = "([Field Name] = '" + KuBData.Columns(k).ColumnName.Replace("'", "''") + "')and([Group Interval]=" + CStr(PivotGroupInterval.Default) + ")"

                If ColumnsSettingsOld.DefaultView.Count > 0 Then
                    DV_.Item(2) = ColumnsSettingsOld.DefaultView(0).Row(2)
                    DV_.Item(3) = ColumnsSettingsOld.DefaultView(0).Row(3)
                    DV_.Item(4) = ColumnsSettingsOld.DefaultView(0).Row(4)
                    DV_.Item(5) = ColumnsSettingsOld.DefaultView(0).Row(5)
                    ' Only the plain field row carries its old cell format forward.
                    DV_.Item("CellFormatType") = ColumnsSettingsOld.DefaultView(0).Row("CellFormatType")
                    DV_.Item("SummaryType") = ColumnsSettingsOld.DefaultView(0).Row("SummaryType")
                Else
                    ' A new plain field takes the area in DefaultArea, the running area index, and
                    ' its own name as alias, summed by default.
                    DV_.Item(2) = DefaultArea
                    DV_.Item(3) = DefaultAreaIndex
                    DV_.Item(4) = DV_.Item(0)
                    DV_.Item(5) = PivotGroupInterval.Default
                    DV_.Item("CellFormatType") = DevExpress.Utils.FormatType.None
                    DV_.Item("SummaryType") = PivotSummaryType.Sum
                End If
                DV_.Item(1) = KuBData.Columns(k).DataType.ToString
                DV_.EndEdit()
                DefaultAreaIndex += 1
                DefaultArea = PivotArea.RowArea

            Next k
            Dim i_ As Integer = 0
            ' The query result grid is made read-only.
            For i_ = 0 To Me.GridView1.Columns.Count - 1
                Me.GridView1.Columns(i_).OptionsColumn.AllowEdit = False
            Next
            ' The settings grid shows the regenerated rows. Columns 5 and 3 (group interval and
            ' area index) are hidden by position, which depends on the column order from
            ' CreateNewDocument.
            Me.ColumnsSettingsGrid.DataSource = ColumnsSettings
            Me.GridView2.Columns(5).Visible = False
            Me.GridView2.Columns(3).Visible = False

            ' The rows and the columns are both cleared, so running the query again does not add a
            ' second set of columns.
            ComboTableArea.Clear()
            ComboTableArea.Columns.Clear()
            ComboTableArea.Columns.Add("AreaIndex", Type.GetType("System.Byte"))
            ComboTableArea.Columns.Add("AreaName", Type.GetType("System.String"))
            Dim DRec As DataRow = ComboTableArea.NewRow
            DRec.Item(0) = PivotArea.ColumnArea
            DRec.Item(1) = "Column Area"
            ComboTableArea.Rows.Add(DRec)
            DRec = ComboTableArea.NewRow
            DRec.Item(0) = PivotArea.RowArea
            DRec.Item(1) = "Row Area"
            ComboTableArea.Rows.Add(DRec)
            DRec = ComboTableArea.NewRow
            DRec.Item(0) = PivotArea.DataArea
            DRec.Item(1) = "Data Area"
            ComboTableArea.Rows.Add(DRec)
            DRec = ComboTableArea.NewRow
            DRec.Item(0) = PivotArea.FilterArea
            DRec.Item(1) = "Filter Area"
            ComboTableArea.Rows.Add(DRec)

            ComboArea.Name = "ComboArea"
            ComboArea.Columns.Clear()
            ComboArea.DataSource = ComboTableArea
            ComboArea.ValueMember = "AreaIndex"
            ComboArea.DisplayMember = "AreaName"
            ' The value column has width 0 and is hidden. AutoSearchColumnIndex 1 makes typing
            ' search by area name.
            ComboArea.Columns.Add(New DevExpress.XtraEditors.Controls.LookUpColumnInfo("AreaIndex", "Area Index", 0))
            ComboArea.Columns.Add(New DevExpress.XtraEditors.Controls.LookUpColumnInfo("AreaName", "Area Name", 50))
            ComboArea.Columns(0).Visible = False

            ' Column 2 of the settings grid is the area column, so it gets the lookup editor.
            Me.GridView2.Columns(2).ColumnEdit = ComboArea

            ComboArea.AutoSearchColumnIndex = 1
            ComboArea.SearchMode = DevExpress.XtraEditors.Controls.SearchMode.AutoComplete


            ComboSummaryType.Columns.Clear()
            ComboSummaryType.DataSource = SummaryTypeRow.GetRows()
            ComboSummaryType.ValueMember = "SummaryType"
            ComboSummaryType.DisplayMember = "SummaryTypeDescription"
            ComboSummaryType.Columns.Add(New DevExpress.XtraEditors.Controls.LookUpColumnInfo("SummaryType", "Summary Type", 0))
            ComboSummaryType.Columns.Add(New DevExpress.XtraEditors.Controls.LookUpColumnInfo("SummaryTypeDescription", "Description", 50))
            ComboSummaryType.Columns(0).Visible = False


            Me.colSummaryType.ColumnEdit = ComboSummaryType
            ComboSummaryType.AutoSearchColumnIndex = 1
            ComboSummaryType.SearchMode = DevExpress.XtraEditors.Controls.SearchMode.AutoComplete


            ' Set only at the very end. Every GoTo OutSub and every exception leaves the result
            ' False.
            QuerySucceeded = True

' The Finally block below closes the reader, hides the progress item, closes the wait dialog and
' restores the cursor on every path, including exceptions.
OutSub:
        Catch ex As Exception
            ExceptionMessageBox.Show(ex)
        Finally
            ' DR may already be closed or left over from an earlier run; closing it again here is
            ' harmless.
            If Not DR Is Nothing Then DR.Close()
            MDIForm.ProgressBar.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            CloseWaitDialog()
            Me.Cursor = Cursors.Arrow
        End Try

        Return QuerySucceeded
    End Function

    ''' <summary> Build KuB </summary>
    ''' <returns>True if the cube is built</returns>
    ''' <remarks> Lays the pivot fields out from ColumnsSettings and FilterSettings </remarks>

    Public Function BuildKuB() As Boolean
        ' Builds the pivot grid from scratch: one field for each ColumnsSettings row, with the
        ' row's area, index, alias, grouping, summary and format. Then saved filters are applied
        ' by caption. The flags suppress the area and filter handlers during the build, and the
        ' chart is rebound at the end.
        Dim FlagBuild As Boolean = False
        ' Without a query result, or when the SQL differs from the one the result came from, the
        ' query runs first; its failure stops the build.
        If KuBData.Columns.Count = 0 OrElse MySql.Text <> ReadParameter("SQL String", "") Then
            If Not ExecuteQuery() Then Return False
        End If
        Try
            Me.Cursor = Cursors.WaitCursor
            Call OpenBuildCubeDialog()
            DontAreaChange = True
            DontFilterChange = True
            ' BeginUpdate holds back redraws until every field has been added.
            Me.KuB.BeginUpdate()
            Me.KuB.Fields.Clear()
            Me.KuB.DataSource = KuBData
            ' Saved filters are keyed by caption and hold the included values.
            Dim Filters As New DataView(FilterSettings)
            For Each Dr As DataRow In ColumnsSettings.Rows
                ' Item(0) is the source column name and Item(2) the stored area value.
                Dim Fld As New PivotGridField(CStr(Dr.Item(0)), CType(Dr.Item(2), PivotArea))
                Fld.AreaIndex = CInt(Dr.Item(3))
                Fld.Caption = CStr(Dr.Item(4))
                Fld.GroupInterval = CType(Dr.Item(5), PivotGroupInterval)
                Fld.SummaryType = CType(Dr.Item("SummaryType"), PivotSummaryType)
                ' The stored id goes through FormatTypeCustom, and the same type and string are
                ' applied to cell values and to field values.
                Dim FormatId As FormatTypeEnum = CType(Dr.Item("CellFormatType"), FormatTypeEnum)
                Fld.CellFormat.FormatType = FormatTypeCustom.FormatTypeConversion(FormatId)
                Fld.CellFormat.FormatString = FormatTypeCustom.FormatString(FormatId)
                Fld.ValueFormat.FormatType = Fld.CellFormat.FormatType
                Fld.ValueFormat.FormatString = Fld.CellFormat.FormatString
                Me.KuB.Fields.Add(Fld)

                Filters.RowFilter = "field_name='" & Fld.Caption.Replace("'", "''") & "'"
                If Filters.Count > 0 Then
                    ' Three matching filter rows, for example, give a three-element array, set as
                    ' Included values, so only those values stay visible.
                    Dim Values(Filters.Count - 1) As Object
                    For i As Integer = 0 To Filters.Count - 1
                        Values(i) = Filters(i).Item("filter_value")
                    Next
                    Fld.FilterValues.SetValues(Values, PivotFilterType.Included, False)
                End If
            Next
            Filters.Dispose()
            Me.KuB.EndUpdate()
            ' Runs after EndUpdate, so the chart's number format follows the data-area fields that
            ' were just built.
            ChangeChartType()
            FlagBuild = True
        Catch ex As Exception
            ExceptionMessageBox.Show(ex)
        Finally
            ' The flags are cleared in Finally, so user edits are recorded again even after a
            ' failed build.
            DontAreaChange = False
            DontFilterChange = False
            CloseWaitDialog()
            Me.Cursor = Cursors.Arrow
        End Try
        Return FlagBuild
    End Function

#End Region

#Region "Connection String"


#Region "Button in MyBasePath"

    Private Sub MyBasePath_ButtonPressed(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles MyBasePath.ButtonPressed
        ' Pressing the button on the connection text field opens the Data Link dialog through
        ' CreateConnection.
        CreateConnection()
    End Sub


#End Region


    Private Sub PlainTextSQLBuilder1_SQLUpdated(ByVal sender As Object, ByVal e As System.EventArgs) Handles PlainTextSQLBuilder1.SQLUpdated
        Try
            ' The SQL text box follows every change made in the query designer.
            MySql.Text = PlainTextSQLBuilder1.SQL
        Catch ex As Exception
            ExceptionMessageBox.Show(ex)
        End Try
    End Sub
#End Region

#End Region


#Region "Refresh Connection"

    '*** Refresh Connection ***
    Public Function ConnectionRefresh() As Boolean
        ' Reopens the stored connection string. An empty string returns False before anything is
        ' touched. A string with "MSDA" or "DSN=" opens as ODBC, and any other as OLE DB. A failed
        ' Open shows the message and falls back to the Data Link dialog.
        Dim FlagConnRef As Boolean = False

        Try
            If ConnectionString = "" Then
                Exit Function
            End If

            Me.Cursor = Cursors.WaitCursor

            ' Both connections are closed and cleared first, so only the kind chosen below is
            ' left.
            If Not MyConn Is Nothing Then MyConn.Close()
            If Not ODBCConn Is Nothing Then ODBCConn.Close()
            MyConn = Nothing
            ODBCConn = Nothing

            MDIForm.ProgressBar.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
            MDIForm.ProgressBar.Caption = "Connection Refresh..."
            Application.DoEvents()

            If InStr(ConnectionString, "MSDA", CompareMethod.Binary) > 0 _
            Or InStr(ConnectionString, "DSN=", CompareMethod.Binary) > 0 Then
                ODBCConn = New Odbc.OdbcConnection
                ODBCConn.ConnectionString = ConnectionString
                Try
                    ODBCConn.Open()
                Catch ex As Odbc.OdbcException
                    MsgBox(ex.Message)
                    ' CreateConnection may replace the connection and the ConnectionString
                    ' property. The WriteParameter below then stores whatever string is current.
                    CreateConnection()
                End Try
            Else
                MyConn = New OleDb.OleDbConnection
                MyConn.ConnectionString = ConnectionString
                Try
                    MyConn.Open()
                Catch ex As OleDb.OleDbException
                    MsgBox(ex.Message)
                    CreateConnection()
                End Try
            End If

            WriteParameter("Connection String", ConnectionString)

            ' True means these steps ran, not that a connection is open. ExecuteQuery and
            ' RefreshQueryBuilder check the connection State themselves.
            FlagConnRef = True

            RefreshQueryBuilder()

            MDIForm.ProgressBar.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            Me.Cursor = Cursors.Arrow

        Catch ex As Exception
            ExceptionMessageBox.Show(ex)
            MDIForm.ProgressBar.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            Me.Cursor = Cursors.Arrow
        End Try
        Return FlagConnRef
    End Function
#End Region

#Region "Drill Down"

    ''' <summary>
    ''' Declared WithEvents so that the handlers below follow whichever drill-down form was created
    ''' last. Each double click replaces it.
    ''' </summary>
    Private WithEvents _FrmDrillDown As XtraForm


    Private Sub KuB_CellDoubleClick(sender As Object, e As DevExpress.XtraPivotGrid.PivotCellEventArgs) Handles KuB.CellDoubleClick
        ' A cell with no underlying records opens no window.
        If e.CreateDrillDownDataSource.RowCount < 1 Then
            Exit Sub
        End If

        ''Define Drill Form
        _FrmDrillDown = New XtraForm
        _FrmDrillDown.Text = "Drill Down Form"
        _FrmDrillDown.KeyPreview = True
        _FrmDrillDown.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
        _FrmDrillDown.FormBorderEffect = FormBorderEffect.Shadow
        _FrmDrillDown.AutoSize = False
        _FrmDrillDown.ShowIcon = False
        _FrmDrillDown.ShowInTaskbar = False
        _FrmDrillDown.MaximizeBox = False
        _FrmDrillDown.MinimizeBox = False

        ' The window size comes from user settings, and the FormClosing handler below writes it
        ' back.
        _FrmDrillDown.Size = My.Settings.frmDrillDownSize
        'Define Drill form GridControl
        Dim DrillGridControl As New GridControl
        DrillGridControl.Parent = _FrmDrillDown
        ' The grid is bound while undocked and then set to fill the form.
        DrillGridControl.Dock = DockStyle.None
        ''Grid Event Binding
        DrillGridControl.DataSource = e.CreateDrillDownDataSource()
        DrillGridControl.Dock = DockStyle.Fill

        Dim DrillGridView As New Views.Grid.GridView
        DrillGridView.GridControl = DrillGridControl
        DrillGridControl.MainView = DrillGridView

        DrillGridView.OptionsSelection.MultiSelect = True
        Dim i As Integer
        For i = 0 To DrillGridView.Columns.Count - 1
            ' Columns whose caption starts with "UnboundColumn" (13 characters) are hidden, and
            ' every column is read-only and cannot take focus.
            If Microsoft.VisualBasic.Left(DrillGridView.Columns(i).Caption, 13) = "UnboundColumn" Then
                DrillGridView.Columns(i).Visible = False
            End If
            DrillGridView.Columns(i).OptionsColumn.AllowEdit = False
            DrillGridView.Columns(i).OptionsColumn.AllowFocus = False
        Next

        _FrmDrillDown.StartPosition = Windows.Forms.FormStartPosition.Manual

        'Work by form not children of mdi form
        Dim mdi As MDIForm = GetMdiForm()
        ' The window goes just under the cell. Y adds this form's Top, the MDI form's Top and the
        ' ribbon height: a cell bottom of 100 with Tops of 0 and 50 and a ribbon of 140 gives 288.
        Dim pp As New Point(e.Bounds.Left + 8, e.Bounds.Bottom + Me.Top + mdi.Top + mdi.Ribbon.Height - 2)


        ' The window is pushed back inside the primary screen's working area. With a width of
        ' 1920, a form 600 wide and X = 1500, X becomes 1320; the same applies vertically.
        If pp.X + _FrmDrillDown.Width > Screen.PrimaryScreen.WorkingArea.Width Then
            pp.X = Screen.PrimaryScreen.WorkingArea.Width - _FrmDrillDown.Width
        End If
        If pp.Y + _FrmDrillDown.Height > Screen.PrimaryScreen.WorkingArea.Height Then
            pp.Y = Screen.PrimaryScreen.WorkingArea.Height - _FrmDrillDown.Height
        End If

        _FrmDrillDown.Location = pp
        _FrmDrillDown.Show()
    End Sub


    Private Sub _FrmDrillDown_FormClosing(sender As Object, e As FormClosingEventArgs) Handles _FrmDrillDown.FormClosing
        ' The size is saved on every close, including the close triggered by Escape.
        My.Settings.frmDrillDownSize = _FrmDrillDown.Size
    End Sub

    Private Sub DrillForm_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles _FrmDrillDown.KeyUp
        Try
            If e.KeyCode = Keys.Escape Then
                ' Escape closes the drill form, so that FormClosing saves its size; losing focus disposes it.
                CType(sender, XtraForm).Close()
            End If
        Catch ex As Exception
            ExceptionMessageBox.Show(ex)
        End Try
    End Sub

    Private Sub DrillForm_Leave(sender As System.Object, e As EventArgs) Handles _FrmDrillDown.Leave
        Try
            ' Losing focus disposes the form, which does not raise FormClosing, so the size is not
            ' saved on this path.
            CType(sender, XtraForm).Dispose()
        Catch ex As Exception
            ExceptionMessageBox.Show(ex)
        End Try
    End Sub

    Public Sub DrillForm_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles _FrmDrillDown.Resize
        Try
            ' The first child control, the grid, is sized to the form's outer width and height.
            If CType(sender, XtraForm).Controls.Count > 0 Then
                CType(sender, XtraForm).Controls(0).Width = CType(sender, XtraForm).Width
                CType(sender, XtraForm).Controls(0).Height = CType(sender, XtraForm).Height
            End If
        Catch ex As Exception
            ExceptionMessageBox.Show(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Replaces every FilterSettings row for the changed field's caption with the field's current
    ''' included values. Rows are matched by caption, not by field name, as BuildKuB does. Nothing
    ''' happens during BuildKuB.
    ''' </summary>
    Private Sub KuB_FieldFilterChanged(sender As Object, e As DevExpress.XtraPivotGrid.PivotFieldEventArgs) Handles KuB.FieldFilterChanged

        If DontFilterChange Then
            Exit Sub
        End If
        Try
            Dim Ct As PivotGridField = e.Field

            ' The table's shared DefaultView is filtered here. Its filter is cleared again before
            ' the deletes.
            FilterSettings.DefaultView.RowFilter = "field_name='" + Ct.Caption.Replace("'", "''") + "'"

            'Delete filters using filters
            Dim ci As Integer

            ' Rows are collected first and deleted only after the RowFilter is cleared, so the
            ' view is not iterated while it shrinks. Deleted rows count as a change until the save.
            Dim start As Integer = FilterSettings.DefaultView.Count - 1
            Dim toDelete As New List(Of DataRow)()
            For ci = start To 0 Step -1
                Dim DVr As DataRow = FilterSettings.DefaultView(ci).Row
                toDelete.Add(DVr)
            Next
            FilterSettings.DefaultView.RowFilter = ""

            For Each delRow In toDelete
                delRow.Delete()
            Next

            'Write all included values to DataSet
            If e.Field.FilterValues.HasFilter Then
                For ci = 0 To e.Field.FilterValues.ValuesIncluded.Length - 1
                    Dim Dr As DataRow = FilterSettings.NewRow
                    Dr.Item(0) = Ct.Caption
                    ' Each included value gets its own row. Three checked values give three rows
                    ' with the same caption.
                    Dr.Item(1) = Ct.FilterValues.ValuesIncluded.GetValue(ci)
                    FilterSettings.Rows.Add(Dr)
                Next
            End If
            'KuBSetDirty - set by Table Rows Add

        Catch ex As Exception
            ExceptionMessageBox.Show(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds all of ColumnsSettings from the pivot fields in their order. After a drag, the
    ''' saved area, index, caption, grouping, format and summary match the grid. Nothing happens
    ''' during BuildKuB.
    ''' </summary>
    Private Sub KuB_FieldAreaChanged(ByVal sender As System.Object, ByVal e As DevExpress.XtraPivotGrid.PivotFieldEventArgs) Handles KuB.FieldAreaChanged
        Dim ind As Integer
        If DontAreaChange Then
            Exit Sub
        End If
        Try
            ColumnsSettings.Clear()
            For ind = 0 To Me.KuB.Fields.Count - 1
                Dim DV_ As DataRowView = ColumnsSettings.DefaultView.AddNew()
                DV_.Item(0) = Me.KuB.Fields(ind).FieldName
                ' Column 1 gets the field's DataType, and column 7 below gets its summary type.
                DV_.Item(1) = Me.KuB.Fields(ind).DataType
                DV_.Item(2) = Me.KuB.Fields(ind).Area
                DV_.Item(3) = Me.KuB.Fields(ind).AreaIndex
                DV_.Item(4) = Me.KuB.Fields(ind).Caption
                DV_.Item(5) = Me.KuB.Fields(ind).GroupInterval
                ' Column-area fields take their format from ValueFormat; all others take it from
                ' CellFormat. The column holds FormatTypeEnum ids: Custom is "0" (IntegerOnly) or "0.00" (Standard).
                Dim Fmt As DevExpress.Utils.FormatInfo = Me.KuB.Fields(ind).CellFormat
                If Me.KuB.Fields(ind).Area = PivotArea.ColumnArea Then
                    Fmt = Me.KuB.Fields(ind).ValueFormat
                End If
                DV_.Item("CellFormatType") = Fmt.FormatType
                If Fmt.FormatType = DevExpress.Utils.FormatType.Custom Then
                    DV_.Item("CellFormatType") = If(Fmt.FormatString = "0", FormatTypeEnum.IntegerOnly, FormatTypeEnum.Standard)
                End If

                DV_.Item(7) = Me.KuB.Fields(ind).SummaryType
                DV_.EndEdit()
            Next
        Catch ex As Exception
            ExceptionMessageBox.Show(ex)
        End Try
    End Sub

    Private Sub btnConnectionRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConnectionRefresh.Click
        ' Reconnects with the stored string, which may open the Data Link dialog if the connection
        ' fails.
        ConnectionRefresh()
    End Sub

#End Region

#Region "Document tabs"

    ''' <summary> Mysql Leave </summary>
    ''' <remarks> Mysql Leave </remarks>

    Private Sub MySql_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MySql.Leave
        Try
            ' When the SQL box loses focus, hand edits are pushed into the query designer.
            QB.SQL = MySql.Text
        Catch ex As Exception
            ExceptionMessageBox.Show(ex)
        End Try
    End Sub


    ''' <summary>
    ''' Called with the target page before the selection changes, so SelectedTabPageIndex is still
    ''' the current page. False cancels the change. Moving forward to page 1 runs the query, a jump
    ''' of two or more onto page 2 (from 0) runs it too, and moving forward to page 3 builds the
    ''' cube. Backward moves are allowed. Page 3 as a non-forward target and any index above 3 give
    ''' False.
    ''' </summary>
    Public Function TabChange(ByVal TabIndex As Integer) As Boolean
        Dim ReturnOperation As Boolean = False
        Try
            Select Case TabIndex
                Case 0 ' Data Source Selection
                    KuBResize()
                    ' Returning to the first page syncs the designer with the text box, unless the
                    ' text box is empty.
                    If Me.QB.SQL <> Me.MySql.Text Then
                        If Me.MySql.Text <> "" Then
                            QB.SQL = Me.MySql.Text
                        End If
                    End If
                    ReturnOperation = True
                Case 1 ' Columns Settings
                    If TabIndex > Me.XtraTabControl1.SelectedTabPageIndex Then
                        ReturnOperation = ExecuteQuery()
                    Else
                        ReturnOperation = True
                    End If
                Case 2 ' Column Parameters
                    If (TabIndex - Me.XtraTabControl1.SelectedTabPageIndex) > 1 Then
                        ReturnOperation = ExecuteQuery()
                    Else
                        ReturnOperation = True
                    End If
                Case 3 ' Kub Build and Format 
                    If TabIndex > Me.XtraTabControl1.SelectedTabPageIndex Then
                        ReturnOperation = BuildKuB()
                    End If
            End Select
            If ReturnOperation Then
                ' The wizard buttons and the help topic change only when the page change succeeds.
                KubWizardGroupUpdate(TabIndex)
            End If
        Catch ex As Exception
            ExceptionMessageBox.Show(ex)
        End Try
        Return ReturnOperation
    End Function

    Public Sub KubWizardGroupUpdate(ByVal TabIndex As Integer)
        Try
            ' Next is enabled below the last page and Previous above the first.
            MDIForm.btnMoveNext.Enabled = (TabIndex) < Me.XtraTabControl1.TabPages.Count - 1
            MDIForm.btnMovePrev.Enabled = TabIndex > 0

            ' The help keyword is "10" plus TabIndex + 5 plus "00": page 0 gives "10500" and page
            ' 3 gives "10800".
            MDIForm.HelpPrvdr.SetHelpKeyword(Me, "10" + CStr(TabIndex + 5) + "00")
            MDIForm.HelpPrvdr.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.TopicId)
            MDIForm.HelpPrvdr.SetShowHelp(Me, True)
        Catch ex As Exception
            ExceptionMessageBox.Show(ex)
        End Try
    End Sub

#End Region

#Region "Save Document"

    ''' <summary>
    ''' Returns False while any of the three tables is missing, as before a document is created or
    ''' loaded. Otherwise it returns True when KuBSettings, ColumnsSettings or FilterSettings has
    ''' added, modified or deleted rows. InstructionSettings is not checked.
    ''' </summary>
    Private Function IsKuBSetDirty() As Boolean

        Dim fg As Boolean = False
        If KuBSet Is Nothing Then Return False
        If KuBSettings Is Nothing Then Return False
        If ColumnsSettings Is Nothing Then Return False
        If FilterSettings Is Nothing Then Return False

        ' An empty filter and sort with a row state mask selects every row whose state is in the
        ' mask.
        If KuBSettings.Select("", "", DataViewRowState.Added Or DataViewRowState.ModifiedCurrent Or DataViewRowState.Deleted).Length > 0 Then
            fg = True
        Else
            If ColumnsSettings.Select("", "", DataViewRowState.Added Or DataViewRowState.ModifiedCurrent Or DataViewRowState.Deleted).Length > 0 Then
                fg = True
            Else
                If FilterSettings.Select("", "", DataViewRowState.Added Or DataViewRowState.ModifiedCurrent Or DataViewRowState.Deleted).Length > 0 Then
                    fg = True
                End If
            End If
        End If
        Return fg
    End Function

    ''' <summary> Save Document </summary>
    ''' <remarks> Save document with new name</remarks>

    Public Sub Save(ByVal SavePath As String)
        ' With Nothing, the document's own path is used. A document without a path goes to SaveAs,
        ' which calls back here with the chosen path. Column types are written with the schema, so
        ' ReadXml in LoadDocument gets them back.
        Try
            If SavePath Is Nothing Then
                If MyKubPath <> "" Then
                    SavePath = MyKubPath
                Else
                    Me.SaveAs()
                    Exit Sub
                End If

            End If
            KuBSet.WriteXml(SavePath, XmlWriteMode.WriteSchema)
            ' AcceptChanges runs after writing, so only a written document counts as clean.
            KuBSet.AcceptChanges()
            ' The folder is kept so that the next SaveAs dialog opens there.
            My.Settings.DefaultSavePath = System.IO.Path.GetDirectoryName(SavePath)
            My.Settings.Save()
        Catch ex As Exception
            ExceptionMessageBox.Show(ex)
        End Try
    End Sub

    ''' <summary> Save Document </summary>
    ''' <remarks> Save document</remarks>

    Public Sub Save()
        ' Saves to the document's own path, or asks for one when it has none.
        Save(Nothing)
    End Sub

#End Region

    Private Sub MyBasePath_EditValueChanged(sender As Object, e As EventArgs) Handles MyBasePath.EditValueChanged

    End Sub


#Region "Save file"

    ''' <summary> Save Document </summary>
    ''' <remarks> Save document with new name </remarks>

    Public Sub SaveAs()
        ' The dialog opens in the last save folder, or in My Documents when none is stored, with
        ' the window title as file name. Cancelling changes nothing. OK renames the window to the
        ' new file name before saving.
        Try
            Dim SName As String = Me.Text
            Dim DPath As String = My.Settings.DefaultSavePath
            If String.IsNullOrEmpty(DPath) Then DPath = WorkFunctions.getPathToMyDocuments
            SFDialog.InitialDirectory = DPath
            SFDialog.FileName = SName
            SFDialog.Filter = "SoftKuB Documents (*.sfcb)|*.sfcb"
            SFDialog.FilterIndex = 1
            SFDialog.RestoreDirectory = True
            If SFDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                MyKubPath = SFDialog.FileName
                Me.Text = Path.GetFileNameWithoutExtension(MyKubPath)
                Me.Name = Path.GetFileNameWithoutExtension(MyKubPath)
                Save(MyKubPath)
            End If
        Catch ex As Exception
            ExceptionMessageBox.Show(ex)
        End Try
    End Sub
#End Region

#Region "Print"

    ''' <summary>
    ''' Prints only when the pivot grid reports that printing is available. The grid is rendered
    ''' through a component link and shown in a non-modal preview window with help keyword "10900",
    ''' matching the MDI form's window state.
    ''' </summary>
    Public Sub PrintKuB()
        Try
            If KuB.IsPrintingAvailable Then
                Me.Cursor = Cursors.WaitCursor

                ' Create a new link using PivotGridControl.
                Dim link1 As New PrintableComponentLink(New PrintingSystem())
                link1.Component = KuB
                ' Create internal links.
                link1.CreateDocument()

                ' The preview does not save its own window state.
                link1.PrintingSystem.PreviewFormEx.SaveState = False

                ' A4 landscape with margins of 40 on every side.
                link1.PrintingSystem.PageSettings.PaperKind = Drawing.Printing.PaperKind.A4
                link1.PrintingSystem.PageSettings.Landscape = True
                link1.PrintingSystem.PageSettings.Margins.Left = 40
                link1.PrintingSystem.PageSettings.Margins.Top = 40
                link1.PrintingSystem.PageSettings.Margins.Right = 40
                link1.PrintingSystem.PageSettings.Margins.Bottom = 40

                Dim pPreview As New PrintKuBPreview
                pPreview.PrintControl1.PrintingSystem = link1.PrintingSystem
                MDIForm.HelpPrvdr.SetHelpKeyword(pPreview, "10900")
                MDIForm.HelpPrvdr.SetHelpNavigator(pPreview, System.Windows.Forms.HelpNavigator.TopicId)
                MDIForm.HelpPrvdr.SetShowHelp(pPreview, True)
                pPreview.Show()
                pPreview.WindowState = MDIForm.WindowState
                Me.Cursor = Cursors.Arrow
            End If
        Catch ex As Exception
            ExceptionMessageBox.Show(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The chart is printed through a plain Link whose detail area is drawn by ChartPrinter. The
    ''' handler is attached before CreateDocument and removed after it, and ChartPrinter is disposed
    ''' once the document is built.
    ''' </summary>
    Public Sub PrintChart()
        Try
            If DE_Chart.IsPrintingAvailable Then

                Dim link1 As New Link(New PrintingSystem())

                link1.PaperKind = Drawing.Printing.PaperKind.A4
                link1.Landscape = True
                link1.Margins.Left = 40
                link1.Margins.Top = 40
                link1.Margins.Right = 40
                link1.Margins.Bottom = 40

                ' The shared ChartPrinter field is how l_CreateDetailArea reaches the printer
                ' created here.
                ChartPrinter = New ChartPrinter(DE_Chart)
                ChartPrinter.Initialize(link1.PrintingSystem, link1)
                ' Stretch scales the chart to the printable area.
                ChartPrinter.SizeMode = PrintSizeMode.Stretch

                AddHandler link1.CreateDetailArea, AddressOf l_CreateDetailArea
                link1.CreateDocument()
                Dim pForm As New PrintKuBPreview
                pForm.PrintControl1.PrintingSystem = link1.PrintingSystem
                MDIForm.HelpPrvdr.SetHelpKeyword(pForm, "11000")
                MDIForm.HelpPrvdr.SetHelpNavigator(pForm, System.Windows.Forms.HelpNavigator.TopicId)
                MDIForm.HelpPrvdr.SetShowHelp(pForm, True)
                pForm.Show()
                pForm.WindowState = MDIForm.WindowState
                ChartPrinter.Dispose()
                RemoveHandler link1.CreateDetailArea, AddressOf l_CreateDetailArea
            Else
                MessageBox.Show("Can't Printing without Program Components.", "Warning!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception
            ExceptionMessageBox.Show(ex)
        End Try
    End Sub

    ' Print an external chart.
    Private Sub l_CreateDetailArea(ByVal sender As Object, ByVal e As CreateAreaEventArgs)
        ' Draws the chart into the graphics of the detail area while the link builds its document.
        ChartPrinter.CreateDetail(e.Graph)
    End Sub

#End Region

    Private Sub XtraTabControl1_SelectedPageChanging(sender As Object, e As DevExpress.XtraTab.TabPageChangingEventArgs) Handles XtraTabControl1.SelectedPageChanging
        ' Finds the index of the target page. When TabChange returns False, the change is
        ' cancelled and the current page stays selected.
        For i = 0 To Me.XtraTabControl1.TabPages.Count - 1
            If e.Page Is Me.XtraTabControl1.TabPages(i) Then
                If TabChange(i) Then Exit For
                e.Cancel = True
                Exit For
            End If
        Next
    End Sub

    Private Sub XtraTabControl1_Click(sender As Object, e As EventArgs) Handles XtraTabControl1.Click
        ' On the first page a click syncs the designer with the text box, unless the text is empty
        ' or just "Select *".
        If Me.XtraTabControl1.SelectedTabPageIndex = 0 Then
            If Me.QB.SQL <> Me.MySql.Text Then
                If Me.MySql.Text <> "" Then
                    If Me.MySql.Text <> "Select *" Then
                        QB.SQL = Me.MySql.Text
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub MySql_TextChanged(sender As Object, e As EventArgs) Handles MySql.TextChanged
    End Sub
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class KuBForm
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    'Форма переопределяет dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(KuBForm))
        Dim SideBySideBarSeriesLabel1 As DevExpress.XtraCharts.SideBySideBarSeriesLabel = New DevExpress.XtraCharts.SideBySideBarSeriesLabel()
        Me.SplitContainerControl1 = New DevExpress.XtraEditors.SplitContainerControl()
        Me.QB = New ActiveDatabaseSoftware.ActiveQueryBuilder.QueryBuilder()
        Me.MySql = New System.Windows.Forms.TextBox()
        Me.DE_SpCCntrl = New DevExpress.XtraEditors.SplitContainerControl()
        Me.KuB = New DevExpress.XtraPivotGrid.PivotGridControl()
        Me.DE_Chart = New DevExpress.XtraCharts.ChartControl()
        Me.XtraTabControl1 = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPage1 = New DevExpress.XtraTab.XtraTabPage()
        Me.btnConnectionRefresh = New DevExpress.XtraEditors.SimpleButton()
        Me.MyBasePath = New DevExpress.XtraEditors.ButtonEdit()
        Me.ConnStrLabel = New System.Windows.Forms.Label()
        Me.XtraTabPage2 = New DevExpress.XtraTab.XtraTabPage()
        Me.QueryResultGrid = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.XtraTabPage3 = New DevExpress.XtraTab.XtraTabPage()
        Me.ColumnsSettingsGrid = New DevExpress.XtraGrid.GridControl()
        Me.GridView2 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.FieldName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.FieldType = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.FieldCubeDestinition = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.FieldAreaIndex = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.AliasName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GroupInterval = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CellFormatType = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.cmbFormatType = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.colSummaryType = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemGridLookUpEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit()
        Me.RepositoryItemGridLookUpEdit1View = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.XtraTabPage4 = New DevExpress.XtraTab.XtraTabPage()
        Me.SFDialog = New System.Windows.Forms.SaveFileDialog()
        Me.UniversalSyntaxProvider1 = New ActiveDatabaseSoftware.ActiveQueryBuilder.UniversalSyntaxProvider()
        Me.PlainTextSQLBuilder1 = New ActiveDatabaseSoftware.ActiveQueryBuilder.PlainTextSQLBuilder()
        Me.OdbcMetadataProvider1 = New ActiveDatabaseSoftware.ActiveQueryBuilder.ODBCMetadataProvider()
        Me.OledbMetadataProvider1 = New ActiveDatabaseSoftware.ActiveQueryBuilder.OLEDBMetadataProvider()
        CType(Me.SplitContainerControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerControl1.SuspendLayout()
        CType(Me.DE_SpCCntrl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DE_SpCCntrl.SuspendLayout()
        CType(Me.KuB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DE_Chart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(SideBySideBarSeriesLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl1.SuspendLayout()
        Me.XtraTabPage1.SuspendLayout()
        CType(Me.MyBasePath.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabPage2.SuspendLayout()
        CType(Me.QueryResultGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabPage3.SuspendLayout()
        CType(Me.ColumnsSettingsGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbFormatType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemGridLookUpEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemGridLookUpEdit1View, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabPage4.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainerControl1
        '
        Me.SplitContainerControl1.Horizontal = False
        resources.ApplyResources(Me.SplitContainerControl1, "SplitContainerControl1")
        Me.SplitContainerControl1.Name = "SplitContainerControl1"
        Me.SplitContainerControl1.Panel1.Controls.Add(Me.QB)
        resources.ApplyResources(Me.SplitContainerControl1.Panel1, "SplitContainerControl1.Panel1")
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.MySql)
        resources.ApplyResources(Me.SplitContainerControl1.Panel2, "SplitContainerControl1.Panel2")
        Me.SplitContainerControl1.SplitterPosition = 340
        '
        'QB
        '
        Me.QB.AddObjectFormOptions.Height = 342
        Me.QB.AddObjectFormOptions.MinimumSize = New System.Drawing.Size(430, 430)
        Me.QB.AddObjectFormOptions.Width = 294
        Me.QB.CriteriaListOptions.CriteriaListFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.QB.DiagramObjectColor = System.Drawing.SystemColors.Window
        Me.QB.DiagramObjectFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        resources.ApplyResources(Me.QB, "QB")
        Me.QB.FieldListOptions.DescriptionColumnOptions.Color = System.Drawing.Color.LightBlue
        Me.QB.FieldListOptions.MarkColumnOptions.PKIcon = CType(resources.GetObject("resource.PKIcon"), System.Drawing.Image)
        Me.QB.FieldListOptions.NameColumnOptions.Color = System.Drawing.SystemColors.WindowText
        Me.QB.FieldListOptions.NameColumnOptions.PKColor = System.Drawing.SystemColors.WindowText
        Me.QB.FieldListOptions.TypeColumnOptions.Color = System.Drawing.SystemColors.GrayText
        Me.QB.MetadataProvider = Nothing
        Me.QB.MetadataTreeOptions.ImageList = Nothing
        Me.QB.MetadataTreeOptions.ProceduresNodeText = Nothing
        Me.QB.MetadataTreeOptions.SynonymsNodeText = Nothing
        Me.QB.MetadataTreeOptions.TablesNodeText = Nothing
        Me.QB.MetadataTreeOptions.ViewsNodeText = Nothing
        Me.QB.Name = "QB"
        Me.QB.QueryStructureTreeOptions.ImageList = Nothing
        Me.QB.QueryStructureTreeOptions.TreeVisible = False
        Me.QB.SleepModeText = Nothing
        Me.QB.SnapSize = New System.Drawing.Size(5, 5)
        Me.QB.SyntaxProvider = Nothing
        Me.QB.TreeFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.QB.UseAltNames = False
        '
        'MySql
        '
        resources.ApplyResources(Me.MySql, "MySql")
        Me.MySql.Name = "MySql"
        '
        'DE_SpCCntrl
        '
        resources.ApplyResources(Me.DE_SpCCntrl, "DE_SpCCntrl")
        Me.DE_SpCCntrl.FixedPanel = DevExpress.XtraEditors.SplitFixedPanel.Panel2
        Me.DE_SpCCntrl.Horizontal = False
        Me.DE_SpCCntrl.Name = "DE_SpCCntrl"
        '
        'DE_SpCCntrl.Panel1
        '
        Me.DE_SpCCntrl.Panel1.Controls.Add(Me.KuB)
        resources.ApplyResources(Me.DE_SpCCntrl.Panel1, "DE_SpCCntrl.Panel1")
        Me.DE_SpCCntrl.Panel2.Controls.Add(Me.DE_Chart)
        Me.DE_SpCCntrl.SplitterPosition = 213
        '
        'KuB
        '
        Me.KuB.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.KuB.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.KuB, "KuB")
        Me.KuB.Name = "KuB"
        '
        'DE_Chart
        '
        resources.ApplyResources(Me.DE_Chart, "DE_Chart")
        Me.DE_Chart.Name = "DE_Chart"
        Me.DE_Chart.PaletteName = "Metro"
        Me.DE_Chart.SeriesSerializable = New DevExpress.XtraCharts.Series(-1) {}
        SideBySideBarSeriesLabel1.LineVisibility = DevExpress.Utils.DefaultBoolean.[True]
        Me.DE_Chart.SeriesTemplate.Label = SideBySideBarSeriesLabel1
        '
        'XtraTabControl1
        '
        resources.ApplyResources(Me.XtraTabControl1, "XtraTabControl1")
        Me.XtraTabControl1.Name = "XtraTabControl1"
        Me.XtraTabControl1.SelectedTabPage = Me.XtraTabPage1
        Me.XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage1, Me.XtraTabPage2, Me.XtraTabPage3, Me.XtraTabPage4})
        '
        'XtraTabPage1
        '
        Me.XtraTabPage1.Controls.Add(Me.btnConnectionRefresh)
        Me.XtraTabPage1.Controls.Add(Me.MyBasePath)
        Me.XtraTabPage1.Controls.Add(Me.ConnStrLabel)
        Me.XtraTabPage1.Controls.Add(Me.SplitContainerControl1)
        Me.XtraTabPage1.Name = "XtraTabPage1"
        resources.ApplyResources(Me.XtraTabPage1, "XtraTabPage1")
        '
        'btnConnectionRefresh
        '
        resources.ApplyResources(Me.btnConnectionRefresh, "btnConnectionRefresh")
        Me.btnConnectionRefresh.Name = "btnConnectionRefresh"
        '
        'MyBasePath
        '
        resources.ApplyResources(Me.MyBasePath, "MyBasePath")
        Me.MyBasePath.Name = "MyBasePath"
        Me.MyBasePath.Properties.AutoHeight = CType(resources.GetObject("MyBasePath.Properties.AutoHeight"), Boolean)
        Me.MyBasePath.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.MyBasePath.Properties.Mask.EditMask = resources.GetString("MyBasePath.Properties.Mask.EditMask")
        Me.MyBasePath.Properties.Mask.IgnoreMaskBlank = CType(resources.GetObject("MyBasePath.Properties.Mask.IgnoreMaskBlank"), Boolean)
        Me.MyBasePath.Properties.Mask.SaveLiteral = CType(resources.GetObject("MyBasePath.Properties.Mask.SaveLiteral"), Boolean)
        Me.MyBasePath.Properties.Mask.ShowPlaceHolders = CType(resources.GetObject("MyBasePath.Properties.Mask.ShowPlaceHolders"), Boolean)
        '
        'ConnStrLabel
        '
        resources.ApplyResources(Me.ConnStrLabel, "ConnStrLabel")
        Me.ConnStrLabel.Name = "ConnStrLabel"
        '
        'XtraTabPage2
        '
        Me.XtraTabPage2.Controls.Add(Me.QueryResultGrid)
        Me.XtraTabPage2.Name = "XtraTabPage2"
        resources.ApplyResources(Me.XtraTabPage2, "XtraTabPage2")
        '
        'QueryResultGrid
        '
        resources.ApplyResources(Me.QueryResultGrid, "QueryResultGrid")
        Me.QueryResultGrid.EmbeddedNavigator.ToolTipIconType = CType(resources.GetObject("QueryResultGrid.EmbeddedNavigator.ToolTipIconType"), DevExpress.Utils.ToolTipIconType)
        Me.QueryResultGrid.MainView = Me.GridView1
        Me.QueryResultGrid.Name = "QueryResultGrid"
        Me.QueryResultGrid.UseEmbeddedNavigator = True
        Me.QueryResultGrid.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'GridView1
        '
        Me.GridView1.GridControl = Me.QueryResultGrid
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsCustomization.AllowRowSizing = True
        Me.GridView1.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.GridView1.OptionsSelection.MultiSelect = True
        Me.GridView1.OptionsView.ShowAutoFilterRow = True
        Me.GridView1.OptionsView.ShowGroupPanel = False
        '
        'XtraTabPage3
        '
        Me.XtraTabPage3.Controls.Add(Me.ColumnsSettingsGrid)
        Me.XtraTabPage3.Name = "XtraTabPage3"
        resources.ApplyResources(Me.XtraTabPage3, "XtraTabPage3")
        '
        'ColumnsSettingsGrid
        '
        resources.ApplyResources(Me.ColumnsSettingsGrid, "ColumnsSettingsGrid")
        Me.ColumnsSettingsGrid.EmbeddedNavigator.AllowHtmlTextInToolTip = CType(resources.GetObject("ColumnsSettingsGrid.EmbeddedNavigator.AllowHtmlTextInToolTip"), DevExpress.Utils.DefaultBoolean)
        Me.ColumnsSettingsGrid.EmbeddedNavigator.Anchor = CType(resources.GetObject("ColumnsSettingsGrid.EmbeddedNavigator.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.ColumnsSettingsGrid.EmbeddedNavigator.BackgroundImageLayout = CType(resources.GetObject("ColumnsSettingsGrid.EmbeddedNavigator.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.ColumnsSettingsGrid.EmbeddedNavigator.ImeMode = CType(resources.GetObject("ColumnsSettingsGrid.EmbeddedNavigator.ImeMode"), System.Windows.Forms.ImeMode)
        Me.ColumnsSettingsGrid.EmbeddedNavigator.TextLocation = CType(resources.GetObject("ColumnsSettingsGrid.EmbeddedNavigator.TextLocation"), DevExpress.XtraEditors.NavigatorButtonsTextLocation)
        Me.ColumnsSettingsGrid.EmbeddedNavigator.ToolTipIconType = CType(resources.GetObject("ColumnsSettingsGrid.EmbeddedNavigator.ToolTipIconType"), DevExpress.Utils.ToolTipIconType)
        Me.ColumnsSettingsGrid.MainView = Me.GridView2
        Me.ColumnsSettingsGrid.Name = "ColumnsSettingsGrid"
        Me.ColumnsSettingsGrid.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemGridLookUpEdit1, Me.cmbFormatType})
        Me.ColumnsSettingsGrid.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView2})
        '
        'GridView2
        '
        Me.GridView2.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.FieldName, Me.FieldType, Me.FieldCubeDestinition, Me.FieldAreaIndex, Me.AliasName, Me.GroupInterval, Me.CellFormatType, Me.colSummaryType})
        Me.GridView2.GridControl = Me.ColumnsSettingsGrid
        Me.GridView2.Name = "GridView2"
        '
        'FieldName
        '
        resources.ApplyResources(Me.FieldName, "FieldName")
        Me.FieldName.FieldName = "Field Name"
        Me.FieldName.Name = "FieldName"
        Me.FieldName.OptionsColumn.AllowEdit = False
        Me.FieldName.OptionsColumn.AllowFocus = False
        Me.FieldName.OptionsColumn.ReadOnly = True
        '
        'FieldType
        '
        resources.ApplyResources(Me.FieldType, "FieldType")
        Me.FieldType.FieldName = "Field Type"
        Me.FieldType.Name = "FieldType"
        Me.FieldType.OptionsColumn.AllowEdit = False
        Me.FieldType.OptionsColumn.AllowFocus = False
        Me.FieldType.OptionsColumn.ReadOnly = True
        '
        'FieldCubeDestinition
        '
        resources.ApplyResources(Me.FieldCubeDestinition, "FieldCubeDestinition")
        Me.FieldCubeDestinition.FieldName = "Field Cube Destinition"
        Me.FieldCubeDestinition.Name = "FieldCubeDestinition"
        '
        'FieldAreaIndex
        '
        resources.ApplyResources(Me.FieldAreaIndex, "FieldAreaIndex")
        Me.FieldAreaIndex.FieldName = "Field Area Index"
        Me.FieldAreaIndex.Name = "FieldAreaIndex"
        '
        'AliasName
        '
        resources.ApplyResources(Me.AliasName, "AliasName")
        Me.AliasName.FieldName = "Alias Name"
        Me.AliasName.Name = "AliasName"
        '
        'GroupInterval
        '
        resources.ApplyResources(Me.GroupInterval, "GroupInterval")
        Me.GroupInterval.FieldName = "Group Interval"
        Me.GroupInterval.Name = "GroupInterval"
        '
        'CellFormatType
        '
        resources.ApplyResources(Me.CellFormatType, "CellFormatType")
        Me.CellFormatType.ColumnEdit = Me.cmbFormatType
        Me.CellFormatType.FieldName = "CellFormatType"
        Me.CellFormatType.Name = "CellFormatType"
        '
        'cmbFormatType
        '
        resources.ApplyResources(Me.cmbFormatType, "cmbFormatType")
        Me.cmbFormatType.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("cmbFormatType.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.cmbFormatType.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo(resources.GetString("cmbFormatType.Columns"), resources.GetString("cmbFormatType.Columns1"), CType(resources.GetObject("cmbFormatType.Columns2"), Integer), CType(resources.GetObject("cmbFormatType.Columns3"), DevExpress.Utils.FormatType), resources.GetString("cmbFormatType.Columns4"), CType(resources.GetObject("cmbFormatType.Columns5"), Boolean), CType(resources.GetObject("cmbFormatType.Columns6"), DevExpress.Utils.HorzAlignment)), New DevExpress.XtraEditors.Controls.LookUpColumnInfo(resources.GetString("cmbFormatType.Columns7"), resources.GetString("cmbFormatType.Columns8"))})
        Me.cmbFormatType.DisplayMember = "FormatName"
        Me.cmbFormatType.Name = "cmbFormatType"
        Me.cmbFormatType.ShowFooter = False
        Me.cmbFormatType.ShowHeader = False
        Me.cmbFormatType.ValueMember = "Id"
        '
        'colSummaryType
        '
        resources.ApplyResources(Me.colSummaryType, "colSummaryType")
        Me.colSummaryType.FieldName = "SummaryType"
        Me.colSummaryType.Name = "colSummaryType"
        '
        'RepositoryItemGridLookUpEdit1
        '
        resources.ApplyResources(Me.RepositoryItemGridLookUpEdit1, "RepositoryItemGridLookUpEdit1")
        Me.RepositoryItemGridLookUpEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("RepositoryItemGridLookUpEdit1.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.RepositoryItemGridLookUpEdit1.Name = "RepositoryItemGridLookUpEdit1"
        Me.RepositoryItemGridLookUpEdit1.View = Me.RepositoryItemGridLookUpEdit1View
        '
        'RepositoryItemGridLookUpEdit1View
        '
        Me.RepositoryItemGridLookUpEdit1View.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.RepositoryItemGridLookUpEdit1View.Name = "RepositoryItemGridLookUpEdit1View"
        Me.RepositoryItemGridLookUpEdit1View.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.RepositoryItemGridLookUpEdit1View.OptionsView.ShowGroupPanel = False
        '
        'XtraTabPage4
        '
        Me.XtraTabPage4.Controls.Add(Me.DE_SpCCntrl)
        Me.XtraTabPage4.Name = "XtraTabPage4"
        resources.ApplyResources(Me.XtraTabPage4, "XtraTabPage4")
        '
        'UniversalSyntaxProvider1
        '
        Me.UniversalSyntaxProvider1.BuiltinFunctionNames = CType(resources.GetObject("UniversalSyntaxProvider1.BuiltinFunctionNames"), System.Collections.Generic.List(Of String))
        '
        'PlainTextSQLBuilder1
        '
        Me.PlainTextSQLBuilder1.UseAltNames = False
        '
        'OdbcMetadataProvider1
        '
        Me.OdbcMetadataProvider1.Connection = Nothing
        '
        'OledbMetadataProvider1
        '
        Me.OledbMetadataProvider1.Connection = Nothing
        '
        'KuBForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.XtraTabControl1)
        Me.Name = "KuBForm"
        CType(Me.SplitContainerControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerControl1.ResumeLayout(False)
        CType(Me.DE_SpCCntrl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DE_SpCCntrl.ResumeLayout(False)
        CType(Me.KuB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(SideBySideBarSeriesLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DE_Chart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl1.ResumeLayout(False)
        Me.XtraTabPage1.ResumeLayout(False)
        CType(Me.MyBasePath.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPage2.ResumeLayout(False)
        CType(Me.QueryResultGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPage3.ResumeLayout(False)
        CType(Me.ColumnsSettingsGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbFormatType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemGridLookUpEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemGridLookUpEdit1View, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPage4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents XtraTabControl1 As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents XtraTabPage1 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents XtraTabPage2 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents XtraTabPage3 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents XtraTabPage4 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents DE_SpCCntrl As DevExpress.XtraEditors.SplitContainerControl
    Friend WithEvents KuB As DevExpress.XtraPivotGrid.PivotGridControl
    Friend WithEvents DE_Chart As DevExpress.XtraCharts.ChartControl
    Friend WithEvents SplitContainerControl1 As DevExpress.XtraEditors.SplitContainerControl
    Friend WithEvents SFDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents QB As ActiveDatabaseSoftware.ActiveQueryBuilder.QueryBuilder
    Friend WithEvents MySql As System.Windows.Forms.TextBox
    Friend WithEvents UniversalSyntaxProvider1 As ActiveDatabaseSoftware.ActiveQueryBuilder.UniversalSyntaxProvider
    Friend WithEvents PlainTextSQLBuilder1 As ActiveDatabaseSoftware.ActiveQueryBuilder.PlainTextSQLBuilder
    Friend WithEvents OdbcMetadataProvider1 As ActiveDatabaseSoftware.ActiveQueryBuilder.ODBCMetadataProvider
    Friend WithEvents OledbMetadataProvider1 As ActiveDatabaseSoftware.ActiveQueryBuilder.OLEDBMetadataProvider
    Friend WithEvents ConnStrLabel As System.Windows.Forms.Label
    Friend WithEvents MyBasePath As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents btnConnectionRefresh As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents QueryResultGrid As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents ColumnsSettingsGrid As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView2 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents RepositoryItemGridLookUpEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit
    Friend WithEvents RepositoryItemGridLookUpEdit1View As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents FieldName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents FieldType As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents FieldCubeDestinition As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents FieldAreaIndex As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents AliasName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GroupInterval As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents cmbFormatType As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents CellFormatType As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colSummaryType As DevExpress.XtraGrid.Columns.GridColumn
End Class

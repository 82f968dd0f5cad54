Imports DevExpress.XtraEditors
Imports DevExpress.XtraPrinting

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MDIForm
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MDIForm))
        Dim GalleryItemGroup1 As DevExpress.XtraBars.Ribbon.GalleryItemGroup = New DevExpress.XtraBars.Ribbon.GalleryItemGroup()
        Dim GalleryItemGroup2 As DevExpress.XtraBars.Ribbon.GalleryItemGroup = New DevExpress.XtraBars.Ribbon.GalleryItemGroup()
        Dim GalleryItemGroup3 As DevExpress.XtraBars.Ribbon.GalleryItemGroup = New DevExpress.XtraBars.Ribbon.GalleryItemGroup()
        Dim GalleryItemGroup4 As DevExpress.XtraBars.Ribbon.GalleryItemGroup = New DevExpress.XtraBars.Ribbon.GalleryItemGroup()
        Dim GalleryItemGroup5 As DevExpress.XtraBars.Ribbon.GalleryItemGroup = New DevExpress.XtraBars.Ribbon.GalleryItemGroup()
        Dim GalleryItemGroup6 As DevExpress.XtraBars.Ribbon.GalleryItemGroup = New DevExpress.XtraBars.Ribbon.GalleryItemGroup()
        Me.RibbonStatusBar1 = New DevExpress.XtraBars.Ribbon.RibbonStatusBar()
        Me.ProgressBar = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemMarqueeProgressBar1 = New DevExpress.XtraEditors.Repository.RepositoryItemMarqueeProgressBar()
        Me.RibbonControl1 = New DevExpress.XtraBars.Ribbon.RibbonControl()
        Me.ApplicationMenu1 = New DevExpress.XtraBars.Ribbon.ApplicationMenu(Me.components)
        Me.AppMenuButtons = New DevExpress.XtraBars.PopupControlContainer(Me.components)
        Me.btnRegistration = New DevExpress.XtraEditors.SimpleButton()
        Me.btnNew = New DevExpress.XtraBars.BarButtonItem()
        Me.btnOpen = New DevExpress.XtraBars.BarButtonItem()
        Me.subSave = New DevExpress.XtraBars.BarSubItem()
        Me.btnSave = New DevExpress.XtraBars.BarButtonItem()
        Me.btnSaveAs = New DevExpress.XtraBars.BarButtonItem()
        Me.btnPrint = New DevExpress.XtraBars.BarButtonItem()
        Me.btnClose = New DevExpress.XtraBars.BarButtonItem()
        Me.btnExit = New DevExpress.XtraBars.BarButtonItem()
        Me.pccAppMenu = New DevExpress.XtraBars.PopupControlContainer(Me.components)
        Me.pcAppMenuFileLabels = New DevExpress.XtraEditors.PanelControl()
        Me.labelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.panelControl1 = New DevExpress.XtraEditors.PanelControl()
        Me.imageCollection2 = New DevExpress.Utils.ImageCollection(Me.components)
        Me.btnNewConnection = New DevExpress.XtraBars.BarButtonItem()
        Me.btnConnectionRefresh = New DevExpress.XtraBars.BarButtonItem()
        Me.btnMoveNext = New DevExpress.XtraBars.BarButtonItem()
        Me.btnMovePrev = New DevExpress.XtraBars.BarButtonItem()
        Me.btnBuild = New DevExpress.XtraBars.BarButtonItem()
        Me.btnChartView = New DevExpress.XtraBars.BarCheckItem()
        Me.chartStackedBar = New DevExpress.XtraBars.BarButtonItem()
        Me.chartBar = New DevExpress.XtraBars.BarButtonItem()
        Me.chartFullStackedBar = New DevExpress.XtraBars.BarButtonItem()
        Me.chartPie = New DevExpress.XtraBars.BarButtonItem()
        Me.chartDoughNut = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem2 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem3 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem4 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem5 = New DevExpress.XtraBars.BarButtonItem()
        Me.btnChartLabels = New DevExpress.XtraBars.BarCheckItem()
        Me.btnPrintChart = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem6 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem7 = New DevExpress.XtraBars.BarButtonItem()
        Me.btnHelp = New DevExpress.XtraBars.BarButtonItem()
        Me.SubTheme = New DevExpress.XtraBars.BarSubItem()
        Me.btnCaramel = New DevExpress.XtraBars.BarCheckItem()
        Me.btnMoneyTwins = New DevExpress.XtraBars.BarCheckItem()
        Me.btnLilian = New DevExpress.XtraBars.BarCheckItem()
        Me.btnAsphalt = New DevExpress.XtraBars.BarCheckItem()
        Me.btniMaginary = New DevExpress.XtraBars.BarCheckItem()
        Me.btnBlack = New DevExpress.XtraBars.BarCheckItem()
        Me.btnBlue = New DevExpress.XtraBars.BarCheckItem()
        Me.btnOfficeBlue = New DevExpress.XtraBars.BarCheckItem()
        Me.btnOfficeBlack = New DevExpress.XtraBars.BarCheckItem()
        Me.btnOfficeSilver = New DevExpress.XtraBars.BarCheckItem()
        Me.btnOfficeGreen = New DevExpress.XtraBars.BarCheckItem()
        Me.btnOfficePink = New DevExpress.XtraBars.BarCheckItem()
        Me.btnChartType = New DevExpress.XtraBars.BarButtonItem()
        Me.galChart = New DevExpress.XtraBars.Ribbon.GalleryDropDown(Me.components)
        Me.ImageCollection3 = New DevExpress.Utils.ImageCollection(Me.components)
        Me.BarButtonItem8 = New DevExpress.XtraBars.BarButtonItem()
        Me.mnuOrient = New DevExpress.XtraBars.BarSubItem()
        Me.btnOrientH = New DevExpress.XtraBars.BarCheckItem()
        Me.btnOrientV = New DevExpress.XtraBars.BarCheckItem()
        Me.btnSample1 = New DevExpress.XtraBars.BarButtonItem()
        Me.btnSample2 = New DevExpress.XtraBars.BarButtonItem()
        Me.btnSample3 = New DevExpress.XtraBars.BarButtonItem()
        Me.btnSample4 = New DevExpress.XtraBars.BarButtonItem()
        Me.btnSample5 = New DevExpress.XtraBars.BarButtonItem()
        Me.btnShowTotals = New DevExpress.XtraBars.BarCheckItem()
        Me.chkShowGrandTotals = New DevExpress.XtraBars.BarCheckItem()
        Me.chkShowColumnTotals = New DevExpress.XtraBars.BarCheckItem()
        Me.btnOpenAndRun = New DevExpress.XtraBars.BarButtonItem()
        Me.imageCollection1 = New DevExpress.Utils.ImageCollection(Me.components)
        Me.MainTab = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.FileGrp = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.ConnectionGrp = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.KuBWizard = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.grpCubeSettings = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.ChartSettingsGrp = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.PrintKuBGrp = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.FavTab = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.grpSamples = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RepositoryItemZoomTrackBar1 = New DevExpress.XtraEditors.Repository.RepositoryItemZoomTrackBar()
        Me.RepositoryItemZoomTrackBar2 = New DevExpress.XtraEditors.Repository.RepositoryItemZoomTrackBar()
        Me.RepositoryItemZoomTrackBar3 = New DevExpress.XtraEditors.Repository.RepositoryItemZoomTrackBar()
        Me.defaultLookAndFeel1 = New DevExpress.LookAndFeel.DefaultLookAndFeel(Me.components)
        Me.xtraTabbedMdiManager1 = New DevExpress.XtraTabbedMdi.XtraTabbedMdiManager(Me.components)
        Me.sbiSave = New DevExpress.XtraBars.BarSubItem()
        Me.BarSubItem1 = New DevExpress.XtraBars.BarSubItem()
        Me.HelpPrvdr = New System.Windows.Forms.HelpProvider()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        CType(Me.RepositoryItemMarqueeProgressBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ApplicationMenu1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AppMenuButtons, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.AppMenuButtons.SuspendLayout()
        CType(Me.pccAppMenu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pccAppMenu.SuspendLayout()
        CType(Me.pcAppMenuFileLabels, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.panelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imageCollection2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.galChart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImageCollection3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imageCollection1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemZoomTrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemZoomTrackBar2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemZoomTrackBar3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.xtraTabbedMdiManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RibbonStatusBar1
        '
        Me.RibbonStatusBar1.ItemLinks.Add(Me.ProgressBar, True)
        resources.ApplyResources(Me.RibbonStatusBar1, "RibbonStatusBar1")
        Me.RibbonStatusBar1.Name = "RibbonStatusBar1"
        Me.RibbonStatusBar1.Ribbon = Me.RibbonControl1
        Me.HelpPrvdr.SetShowHelp(Me.RibbonStatusBar1, CType(resources.GetObject("RibbonStatusBar1.ShowHelp"), Boolean))
        '
        'ProgressBar
        '
        Me.ProgressBar.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        resources.ApplyResources(Me.ProgressBar, "ProgressBar")
        Me.ProgressBar.Edit = Me.RepositoryItemMarqueeProgressBar1
        Me.ProgressBar.Id = 29
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        Me.ProgressBar.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'RepositoryItemMarqueeProgressBar1
        '
        Me.RepositoryItemMarqueeProgressBar1.Name = "RepositoryItemMarqueeProgressBar1"
        '
        'RibbonControl1
        '
        Me.RibbonControl1.ApplicationButtonDropDownControl = Me.ApplicationMenu1
        Me.RibbonControl1.ExpandCollapseItem.Id = 0
        Me.RibbonControl1.Images = Me.imageCollection2
        Me.RibbonControl1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.RibbonControl1.ExpandCollapseItem, Me.btnNew, Me.btnOpen, Me.btnNewConnection, Me.btnConnectionRefresh, Me.btnMoveNext, Me.btnMovePrev, Me.btnBuild, Me.btnChartView, Me.chartStackedBar, Me.chartBar, Me.chartFullStackedBar, Me.chartPie, Me.chartDoughNut, Me.BarButtonItem1, Me.BarButtonItem2, Me.BarButtonItem3, Me.BarButtonItem4, Me.BarButtonItem5, Me.btnChartLabels, Me.btnPrintChart, Me.ProgressBar, Me.btnClose, Me.subSave, Me.btnSave, Me.btnSaveAs, Me.BarButtonItem6, Me.btnPrint, Me.BarButtonItem7, Me.btnHelp, Me.btnExit, Me.SubTheme, Me.btnCaramel, Me.btnMoneyTwins, Me.btnLilian, Me.btnAsphalt, Me.btniMaginary, Me.btnBlack, Me.btnBlue, Me.btnOfficeBlue, Me.btnOfficeBlack, Me.btnOfficeSilver, Me.btnOfficeGreen, Me.btnOfficePink, Me.btnChartType, Me.BarButtonItem8, Me.mnuOrient, Me.btnOrientH, Me.btnOrientV, Me.btnSample1, Me.btnSample2, Me.btnSample3, Me.btnSample4, Me.btnSample5, Me.btnShowTotals, Me.chkShowGrandTotals, Me.chkShowColumnTotals, Me.btnOpenAndRun})
        Me.RibbonControl1.LargeImages = Me.imageCollection1
        resources.ApplyResources(Me.RibbonControl1, "RibbonControl1")
        Me.RibbonControl1.MaxItemId = 81
        Me.RibbonControl1.Name = "RibbonControl1"
        Me.RibbonControl1.PageHeaderItemLinks.Add(Me.SubTheme)
        Me.RibbonControl1.PageHeaderItemLinks.Add(Me.btnHelp)
        Me.RibbonControl1.PageHeaderItemLinks.Add(Me.btnClose)
        Me.RibbonControl1.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.MainTab, Me.FavTab})
        Me.RibbonControl1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemMarqueeProgressBar1, Me.RepositoryItemZoomTrackBar1, Me.RepositoryItemZoomTrackBar2, Me.RepositoryItemZoomTrackBar3})
        Me.RibbonControl1.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonControlStyle.Office2010
        Me.HelpPrvdr.SetShowHelp(Me.RibbonControl1, CType(resources.GetObject("RibbonControl1.ShowHelp"), Boolean))
        Me.RibbonControl1.StatusBar = Me.RibbonStatusBar1
        Me.RibbonControl1.Toolbar.ItemLinks.Add(Me.btnSave)
        Me.RibbonControl1.Toolbar.ItemLinks.Add(Me.btnMovePrev)
        Me.RibbonControl1.Toolbar.ItemLinks.Add(Me.btnMoveNext)
        Me.RibbonControl1.Toolbar.ItemLinks.Add(Me.btnPrint)
        Me.RibbonControl1.Toolbar.ItemLinks.Add(Me.btnNew)
        Me.RibbonControl1.Toolbar.ItemLinks.Add(Me.btnOpen)
        '
        'ApplicationMenu1
        '
        Me.ApplicationMenu1.BottomPaneControlContainer = Me.AppMenuButtons
        Me.ApplicationMenu1.ItemLinks.Add(Me.btnNew)
        Me.ApplicationMenu1.ItemLinks.Add(Me.btnOpen)
        Me.ApplicationMenu1.ItemLinks.Add(Me.subSave, True)
        Me.ApplicationMenu1.ItemLinks.Add(Me.btnPrint)
        Me.ApplicationMenu1.ItemLinks.Add(Me.btnClose, True)
        Me.ApplicationMenu1.ItemLinks.Add(Me.btnExit)
        Me.ApplicationMenu1.Name = "ApplicationMenu1"
        Me.ApplicationMenu1.Ribbon = Me.RibbonControl1
        Me.ApplicationMenu1.RightPaneControlContainer = Me.pccAppMenu
        Me.ApplicationMenu1.ShowRightPane = True
        '
        'AppMenuButtons
        '
        Me.AppMenuButtons.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.AppMenuButtons.Controls.Add(Me.btnRegistration)
        resources.ApplyResources(Me.AppMenuButtons, "AppMenuButtons")
        Me.AppMenuButtons.Name = "AppMenuButtons"
        Me.AppMenuButtons.Ribbon = Me.RibbonControl1
        Me.HelpPrvdr.SetShowHelp(Me.AppMenuButtons, CType(resources.GetObject("AppMenuButtons.ShowHelp"), Boolean))
        '
        'btnRegistration
        '
        resources.ApplyResources(Me.btnRegistration, "btnRegistration")
        Me.btnRegistration.Name = "btnRegistration"
        Me.HelpPrvdr.SetShowHelp(Me.btnRegistration, CType(resources.GetObject("btnRegistration.ShowHelp"), Boolean))
        '
        'btnNew
        '
        resources.ApplyResources(Me.btnNew, "btnNew")
        Me.btnNew.Id = 0
        Me.btnNew.ImageIndex = 6
        Me.btnNew.LargeImageIndex = 0
        Me.btnNew.Name = "btnNew"
        '
        'btnOpen
        '
        resources.ApplyResources(Me.btnOpen, "btnOpen")
        Me.btnOpen.Id = 1
        Me.btnOpen.ImageIndex = 7
        Me.btnOpen.LargeImageIndex = 9
        Me.btnOpen.Name = "btnOpen"
        '
        'subSave
        '
        resources.ApplyResources(Me.subSave, "subSave")
        Me.subSave.Id = 38
        Me.subSave.ImageIndex = 10
        Me.subSave.LargeImageIndex = 2
        Me.subSave.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.btnSave), New DevExpress.XtraBars.LinkPersistInfo(Me.btnSaveAs)})
        Me.subSave.Name = "subSave"
        '
        'btnSave
        '
        resources.ApplyResources(Me.btnSave, "btnSave")
        Me.btnSave.Id = 39
        Me.btnSave.ImageIndex = 10
        Me.btnSave.LargeImageIndex = 7
        Me.btnSave.Name = "btnSave"
        Me.btnSave.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        '
        'btnSaveAs
        '
        resources.ApplyResources(Me.btnSaveAs, "btnSaveAs")
        Me.btnSaveAs.Id = 40
        Me.btnSaveAs.ImageIndex = 21
        Me.btnSaveAs.LargeImageIndex = 2
        Me.btnSaveAs.Name = "btnSaveAs"
        '
        'btnPrint
        '
        resources.ApplyResources(Me.btnPrint, "btnPrint")
        Me.btnPrint.Id = 42
        Me.btnPrint.ImageIndex = 9
        Me.btnPrint.LargeImageIndex = 25
        Me.btnPrint.Name = "btnPrint"
        '
        'btnClose
        '
        resources.ApplyResources(Me.btnClose, "btnClose")
        Me.btnClose.Id = 34
        Me.btnClose.ImageIndex = 33
        Me.btnClose.LargeImageIndex = 8
        Me.btnClose.Name = "btnClose"
        '
        'btnExit
        '
        resources.ApplyResources(Me.btnExit, "btnExit")
        Me.btnExit.Id = 45
        Me.btnExit.ImageIndex = 22
        Me.btnExit.LargeImageIndex = 1
        Me.btnExit.Name = "btnExit"
        '
        'pccAppMenu
        '
        Me.pccAppMenu.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pccAppMenu.Controls.Add(Me.pcAppMenuFileLabels)
        Me.pccAppMenu.Controls.Add(Me.labelControl1)
        Me.pccAppMenu.Controls.Add(Me.panelControl1)
        resources.ApplyResources(Me.pccAppMenu, "pccAppMenu")
        Me.pccAppMenu.Name = "pccAppMenu"
        Me.pccAppMenu.Ribbon = Me.RibbonControl1
        Me.HelpPrvdr.SetShowHelp(Me.pccAppMenu, CType(resources.GetObject("pccAppMenu.ShowHelp"), Boolean))
        '
        'pcAppMenuFileLabels
        '
        Me.pcAppMenuFileLabels.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        resources.ApplyResources(Me.pcAppMenuFileLabels, "pcAppMenuFileLabels")
        Me.pcAppMenuFileLabels.Name = "pcAppMenuFileLabels"
        Me.HelpPrvdr.SetShowHelp(Me.pcAppMenuFileLabels, CType(resources.GetObject("pcAppMenuFileLabels.ShowHelp"), Boolean))
        '
        'labelControl1
        '
        Me.labelControl1.Appearance.Font = CType(resources.GetObject("labelControl1.Appearance.Font"), System.Drawing.Font)
        resources.ApplyResources(Me.labelControl1, "labelControl1")
        Me.labelControl1.LineLocation = DevExpress.XtraEditors.LineLocation.Bottom
        Me.labelControl1.LineVisible = True
        Me.labelControl1.Name = "labelControl1"
        Me.HelpPrvdr.SetShowHelp(Me.labelControl1, CType(resources.GetObject("labelControl1.ShowHelp"), Boolean))
        '
        'panelControl1
        '
        Me.panelControl1.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        resources.ApplyResources(Me.panelControl1, "panelControl1")
        Me.panelControl1.Name = "panelControl1"
        Me.HelpPrvdr.SetShowHelp(Me.panelControl1, CType(resources.GetObject("panelControl1.ShowHelp"), Boolean))
        '
        'imageCollection2
        '
        Me.imageCollection2.ImageStream = CType(resources.GetObject("imageCollection2.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.imageCollection2.Images.SetKeyName(46, "Pivot_16x16.png")
        Me.imageCollection2.Images.SetKeyName(47, "Summary_16x16.png")
        '
        'btnNewConnection
        '
        resources.ApplyResources(Me.btnNewConnection, "btnNewConnection")
        Me.btnNewConnection.Id = 4
        Me.btnNewConnection.LargeImageIndex = 13
        Me.btnNewConnection.Name = "btnNewConnection"
        '
        'btnConnectionRefresh
        '
        resources.ApplyResources(Me.btnConnectionRefresh, "btnConnectionRefresh")
        Me.btnConnectionRefresh.Id = 5
        Me.btnConnectionRefresh.LargeImageIndex = 26
        Me.btnConnectionRefresh.Name = "btnConnectionRefresh"
        '
        'btnMoveNext
        '
        resources.ApplyResources(Me.btnMoveNext, "btnMoveNext")
        Me.btnMoveNext.Id = 6
        Me.btnMoveNext.ImageIndex = 45
        Me.btnMoveNext.LargeImageIndex = 28
        Me.btnMoveNext.Name = "btnMoveNext"
        '
        'btnMovePrev
        '
        resources.ApplyResources(Me.btnMovePrev, "btnMovePrev")
        Me.btnMovePrev.Id = 7
        Me.btnMovePrev.ImageIndex = 44
        Me.btnMovePrev.LargeImageIndex = 29
        Me.btnMovePrev.Name = "btnMovePrev"
        '
        'btnBuild
        '
        resources.ApplyResources(Me.btnBuild, "btnBuild")
        Me.btnBuild.Id = 8
        Me.btnBuild.LargeImageIndex = 14
        Me.btnBuild.Name = "btnBuild"
        '
        'btnChartView
        '
        resources.ApplyResources(Me.btnChartView, "btnChartView")
        Me.btnChartView.Id = 10
        Me.btnChartView.LargeImageIndex = 11
        Me.btnChartView.Name = "btnChartView"
        '
        'chartStackedBar
        '
        resources.ApplyResources(Me.chartStackedBar, "chartStackedBar")
        Me.chartStackedBar.Id = 14
        Me.chartStackedBar.Name = "chartStackedBar"
        '
        'chartBar
        '
        resources.ApplyResources(Me.chartBar, "chartBar")
        Me.chartBar.Id = 15
        Me.chartBar.Name = "chartBar"
        '
        'chartFullStackedBar
        '
        resources.ApplyResources(Me.chartFullStackedBar, "chartFullStackedBar")
        Me.chartFullStackedBar.Id = 16
        Me.chartFullStackedBar.Name = "chartFullStackedBar"
        '
        'chartPie
        '
        resources.ApplyResources(Me.chartPie, "chartPie")
        Me.chartPie.Id = 17
        Me.chartPie.Name = "chartPie"
        '
        'chartDoughNut
        '
        resources.ApplyResources(Me.chartDoughNut, "chartDoughNut")
        Me.chartDoughNut.Id = 18
        Me.chartDoughNut.Name = "chartDoughNut"
        '
        'BarButtonItem1
        '
        resources.ApplyResources(Me.BarButtonItem1, "BarButtonItem1")
        Me.BarButtonItem1.Id = 19
        Me.BarButtonItem1.Name = "BarButtonItem1"
        '
        'BarButtonItem2
        '
        resources.ApplyResources(Me.BarButtonItem2, "BarButtonItem2")
        Me.BarButtonItem2.Id = 20
        Me.BarButtonItem2.Name = "BarButtonItem2"
        '
        'BarButtonItem3
        '
        resources.ApplyResources(Me.BarButtonItem3, "BarButtonItem3")
        Me.BarButtonItem3.Id = 21
        Me.BarButtonItem3.Name = "BarButtonItem3"
        '
        'BarButtonItem4
        '
        resources.ApplyResources(Me.BarButtonItem4, "BarButtonItem4")
        Me.BarButtonItem4.Id = 22
        Me.BarButtonItem4.Name = "BarButtonItem4"
        '
        'BarButtonItem5
        '
        resources.ApplyResources(Me.BarButtonItem5, "BarButtonItem5")
        Me.BarButtonItem5.Id = 23
        Me.BarButtonItem5.Name = "BarButtonItem5"
        '
        'btnChartLabels
        '
        resources.ApplyResources(Me.btnChartLabels, "btnChartLabels")
        Me.btnChartLabels.Id = 27
        Me.btnChartLabels.ImageIndex = 31
        Me.btnChartLabels.Name = "btnChartLabels"
        '
        'btnPrintChart
        '
        resources.ApplyResources(Me.btnPrintChart, "btnPrintChart")
        Me.btnPrintChart.Id = 28
        Me.btnPrintChart.LargeImageIndex = 16
        Me.btnPrintChart.Name = "btnPrintChart"
        '
        'BarButtonItem6
        '
        resources.ApplyResources(Me.BarButtonItem6, "BarButtonItem6")
        Me.BarButtonItem6.Id = 41
        Me.BarButtonItem6.Name = "BarButtonItem6"
        '
        'BarButtonItem7
        '
        resources.ApplyResources(Me.BarButtonItem7, "BarButtonItem7")
        Me.BarButtonItem7.Id = 43
        Me.BarButtonItem7.Name = "BarButtonItem7"
        '
        'btnHelp
        '
        resources.ApplyResources(Me.btnHelp, "btnHelp")
        Me.btnHelp.Id = 44
        Me.btnHelp.ImageIndex = 25
        Me.btnHelp.Name = "btnHelp"
        '
        'SubTheme
        '
        resources.ApplyResources(Me.SubTheme, "SubTheme")
        Me.SubTheme.Id = 46
        Me.SubTheme.ImageIndex = 41
        Me.SubTheme.Name = "SubTheme"
        '
        'btnCaramel
        '
        resources.ApplyResources(Me.btnCaramel, "btnCaramel")
        Me.btnCaramel.Id = 47
        Me.btnCaramel.Name = "btnCaramel"
        '
        'btnMoneyTwins
        '
        resources.ApplyResources(Me.btnMoneyTwins, "btnMoneyTwins")
        Me.btnMoneyTwins.Id = 48
        Me.btnMoneyTwins.Name = "btnMoneyTwins"
        '
        'btnLilian
        '
        resources.ApplyResources(Me.btnLilian, "btnLilian")
        Me.btnLilian.Id = 49
        Me.btnLilian.Name = "btnLilian"
        '
        'btnAsphalt
        '
        resources.ApplyResources(Me.btnAsphalt, "btnAsphalt")
        Me.btnAsphalt.Id = 50
        Me.btnAsphalt.Name = "btnAsphalt"
        '
        'btniMaginary
        '
        resources.ApplyResources(Me.btniMaginary, "btniMaginary")
        Me.btniMaginary.Id = 51
        Me.btniMaginary.Name = "btniMaginary"
        '
        'btnBlack
        '
        resources.ApplyResources(Me.btnBlack, "btnBlack")
        Me.btnBlack.Id = 52
        Me.btnBlack.Name = "btnBlack"
        '
        'btnBlue
        '
        resources.ApplyResources(Me.btnBlue, "btnBlue")
        Me.btnBlue.Id = 53
        Me.btnBlue.Name = "btnBlue"
        '
        'btnOfficeBlue
        '
        resources.ApplyResources(Me.btnOfficeBlue, "btnOfficeBlue")
        Me.btnOfficeBlue.Id = 54
        Me.btnOfficeBlue.Name = "btnOfficeBlue"
        '
        'btnOfficeBlack
        '
        resources.ApplyResources(Me.btnOfficeBlack, "btnOfficeBlack")
        Me.btnOfficeBlack.Id = 55
        Me.btnOfficeBlack.Name = "btnOfficeBlack"
        '
        'btnOfficeSilver
        '
        resources.ApplyResources(Me.btnOfficeSilver, "btnOfficeSilver")
        Me.btnOfficeSilver.Id = 56
        Me.btnOfficeSilver.Name = "btnOfficeSilver"
        '
        'btnOfficeGreen
        '
        resources.ApplyResources(Me.btnOfficeGreen, "btnOfficeGreen")
        Me.btnOfficeGreen.Id = 57
        Me.btnOfficeGreen.Name = "btnOfficeGreen"
        '
        'btnOfficePink
        '
        resources.ApplyResources(Me.btnOfficePink, "btnOfficePink")
        Me.btnOfficePink.Id = 58
        Me.btnOfficePink.Name = "btnOfficePink"
        '
        'btnChartType
        '
        Me.btnChartType.ActAsDropDown = True
        Me.btnChartType.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        resources.ApplyResources(Me.btnChartType, "btnChartType")
        Me.btnChartType.DropDownControl = Me.galChart
        Me.btnChartType.Id = 24
        Me.btnChartType.ImageIndex = 32
        Me.btnChartType.LargeImageIndex = 19
        Me.btnChartType.Name = "btnChartType"
        '
        'galChart
        '
        Me.galChart.Gallery.Appearance.ItemCaptionAppearance.Normal.Font = CType(resources.GetObject("galChart.Gallery.Appearance.ItemCaptionAppearance.Normal.Font"), System.Drawing.Font)
        Me.galChart.Gallery.AutoSize = DevExpress.XtraBars.Ribbon.GallerySizeMode.Both
        Me.galChart.Gallery.ColumnCount = 8
        Me.galChart.Gallery.DrawImageBackground = False
        Me.galChart.Gallery.FixedImageSize = False
        Me.galChart.Gallery.Groups.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItemGroup() {GalleryItemGroup1, GalleryItemGroup2, GalleryItemGroup3, GalleryItemGroup4, GalleryItemGroup5, GalleryItemGroup6})
        Me.galChart.Gallery.Images = Me.ImageCollection3
        Me.galChart.Gallery.ImageSize = New System.Drawing.Size(24, 23)
        Me.galChart.Gallery.ItemImageLocation = DevExpress.Utils.Locations.Left
        Me.galChart.Gallery.RowCount = 4
        Me.galChart.Name = "galChart"
        Me.galChart.Ribbon = Me.RibbonControl1
        '
        'ImageCollection3
        '
        resources.ApplyResources(Me.ImageCollection3, "ImageCollection3")
        Me.ImageCollection3.ImageStream = CType(resources.GetObject("ImageCollection3.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        '
        'BarButtonItem8
        '
        resources.ApplyResources(Me.BarButtonItem8, "BarButtonItem8")
        Me.BarButtonItem8.Id = 61
        Me.BarButtonItem8.Name = "BarButtonItem8"
        '
        'mnuOrient
        '
        resources.ApplyResources(Me.mnuOrient, "mnuOrient")
        Me.mnuOrient.Id = 62
        Me.mnuOrient.ImageIndex = 39
        Me.mnuOrient.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.btnOrientH), New DevExpress.XtraBars.LinkPersistInfo(Me.btnOrientV)})
        Me.mnuOrient.Name = "mnuOrient"
        '
        'btnOrientH
        '
        resources.ApplyResources(Me.btnOrientH, "btnOrientH")
        Me.btnOrientH.Id = 64
        Me.btnOrientH.Name = "btnOrientH"
        '
        'btnOrientV
        '
        resources.ApplyResources(Me.btnOrientV, "btnOrientV")
        Me.btnOrientV.Id = 65
        Me.btnOrientV.Name = "btnOrientV"
        '
        'btnSample1
        '
        resources.ApplyResources(Me.btnSample1, "btnSample1")
        Me.btnSample1.Id = 67
        Me.btnSample1.LargeImageIndex = 27
        Me.btnSample1.Name = "btnSample1"
        '
        'btnSample2
        '
        resources.ApplyResources(Me.btnSample2, "btnSample2")
        Me.btnSample2.Id = 68
        Me.btnSample2.LargeImageIndex = 27
        Me.btnSample2.Name = "btnSample2"
        '
        'btnSample3
        '
        resources.ApplyResources(Me.btnSample3, "btnSample3")
        Me.btnSample3.Id = 69
        Me.btnSample3.LargeImageIndex = 27
        Me.btnSample3.Name = "btnSample3"
        '
        'btnSample4
        '
        resources.ApplyResources(Me.btnSample4, "btnSample4")
        Me.btnSample4.Id = 70
        Me.btnSample4.LargeImageIndex = 27
        Me.btnSample4.Name = "btnSample4"
        '
        'btnSample5
        '
        resources.ApplyResources(Me.btnSample5, "btnSample5")
        Me.btnSample5.Id = 71
        Me.btnSample5.LargeImageIndex = 27
        Me.btnSample5.Name = "btnSample5"
        '
        'btnShowTotals
        '
        resources.ApplyResources(Me.btnShowTotals, "btnShowTotals")
        Me.btnShowTotals.Id = 76
        Me.btnShowTotals.Name = "btnShowTotals"
        '
        'chkShowGrandTotals
        '
        resources.ApplyResources(Me.chkShowGrandTotals, "chkShowGrandTotals")
        Me.chkShowGrandTotals.Id = 78
        Me.chkShowGrandTotals.ImageIndex = 47
        Me.chkShowGrandTotals.Name = "chkShowGrandTotals"
        '
        'chkShowColumnTotals
        '
        resources.ApplyResources(Me.chkShowColumnTotals, "chkShowColumnTotals")
        Me.chkShowColumnTotals.Id = 79
        Me.chkShowColumnTotals.ImageIndex = 46
        Me.chkShowColumnTotals.Name = "chkShowColumnTotals"
        '
        'btnOpenAndRun
        '
        resources.ApplyResources(Me.btnOpenAndRun, "btnOpenAndRun")
        Me.btnOpenAndRun.Id = 80
        Me.btnOpenAndRun.LargeImageIndex = 30
        Me.btnOpenAndRun.Name = "btnOpenAndRun"
        '
        'imageCollection1
        '
        resources.ApplyResources(Me.imageCollection1, "imageCollection1")
        Me.imageCollection1.ImageStream = CType(resources.GetObject("imageCollection1.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.imageCollection1.Images.SetKeyName(0, "document_color_blue-add2.png")
        Me.imageCollection1.Images.SetKeyName(2, "save.png")
        Me.imageCollection1.Images.SetKeyName(9, "folder_open.png")
        Me.imageCollection1.Images.SetKeyName(13, "database-add2.png")
        Me.imageCollection1.Images.SetKeyName(26, "database-update.png")
        Me.imageCollection1.Images.SetKeyName(28, "arrow_right.png")
        Me.imageCollection1.Images.SetKeyName(29, "arrow_left.png")
        Me.imageCollection1.Images.SetKeyName(30, "folder_open-arrow_right.png")
        '
        'MainTab
        '
        Me.MainTab.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.FileGrp, Me.ConnectionGrp, Me.KuBWizard, Me.grpCubeSettings, Me.ChartSettingsGrp, Me.PrintKuBGrp})
        Me.MainTab.Name = "MainTab"
        resources.ApplyResources(Me.MainTab, "MainTab")
        '
        'FileGrp
        '
        Me.FileGrp.ItemLinks.Add(Me.btnNew)
        Me.FileGrp.ItemLinks.Add(Me.btnOpen)
        Me.FileGrp.ItemLinks.Add(Me.btnOpenAndRun)
        Me.FileGrp.ItemLinks.Add(Me.subSave)
        Me.FileGrp.Name = "FileGrp"
        resources.ApplyResources(Me.FileGrp, "FileGrp")
        '
        'ConnectionGrp
        '
        Me.ConnectionGrp.ItemLinks.Add(Me.btnNewConnection)
        Me.ConnectionGrp.ItemLinks.Add(Me.btnConnectionRefresh)
        Me.ConnectionGrp.Name = "ConnectionGrp"
        resources.ApplyResources(Me.ConnectionGrp, "ConnectionGrp")
        '
        'KuBWizard
        '
        Me.KuBWizard.ItemLinks.Add(Me.btnMovePrev)
        Me.KuBWizard.ItemLinks.Add(Me.btnMoveNext)
        Me.KuBWizard.ItemLinks.Add(Me.btnBuild, True)
        Me.KuBWizard.ItemLinks.Add(Me.btnChartView)
        Me.KuBWizard.Name = "KuBWizard"
        resources.ApplyResources(Me.KuBWizard, "KuBWizard")
        '
        'grpCubeSettings
        '
        Me.grpCubeSettings.AllowTextClipping = False
        Me.grpCubeSettings.ItemLinks.Add(Me.chkShowGrandTotals)
        Me.grpCubeSettings.ItemLinks.Add(Me.chkShowColumnTotals)
        Me.grpCubeSettings.Name = "grpCubeSettings"
        resources.ApplyResources(Me.grpCubeSettings, "grpCubeSettings")
        '
        'ChartSettingsGrp
        '
        Me.ChartSettingsGrp.ItemLinks.Add(Me.btnChartType)
        Me.ChartSettingsGrp.ItemLinks.Add(Me.mnuOrient)
        Me.ChartSettingsGrp.ItemLinks.Add(Me.btnChartLabels)
        Me.ChartSettingsGrp.ItemLinks.Add(Me.btnShowTotals)
        Me.ChartSettingsGrp.Name = "ChartSettingsGrp"
        resources.ApplyResources(Me.ChartSettingsGrp, "ChartSettingsGrp")
        '
        'PrintKuBGrp
        '
        Me.PrintKuBGrp.ItemLinks.Add(Me.btnPrint)
        Me.PrintKuBGrp.ItemLinks.Add(Me.btnPrintChart)
        Me.PrintKuBGrp.Name = "PrintKuBGrp"
        resources.ApplyResources(Me.PrintKuBGrp, "PrintKuBGrp")
        '
        'FavTab
        '
        Me.FavTab.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.grpSamples})
        Me.FavTab.Name = "FavTab"
        resources.ApplyResources(Me.FavTab, "FavTab")
        '
        'grpSamples
        '
        Me.grpSamples.ItemLinks.Add(Me.btnSample1)
        Me.grpSamples.ItemLinks.Add(Me.btnSample2)
        Me.grpSamples.ItemLinks.Add(Me.btnSample3)
        Me.grpSamples.ItemLinks.Add(Me.btnSample4)
        Me.grpSamples.ItemLinks.Add(Me.btnSample5)
        Me.grpSamples.Name = "grpSamples"
        resources.ApplyResources(Me.grpSamples, "grpSamples")
        '
        'RepositoryItemZoomTrackBar1
        '
        Me.RepositoryItemZoomTrackBar1.Middle = 5
        Me.RepositoryItemZoomTrackBar1.Name = "RepositoryItemZoomTrackBar1"
        Me.RepositoryItemZoomTrackBar1.ScrollThumbStyle = DevExpress.XtraEditors.Repository.ScrollThumbStyle.ArrowDownRight
        '
        'RepositoryItemZoomTrackBar2
        '
        Me.RepositoryItemZoomTrackBar2.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.RepositoryItemZoomTrackBar2.Middle = 5
        Me.RepositoryItemZoomTrackBar2.Name = "RepositoryItemZoomTrackBar2"
        Me.RepositoryItemZoomTrackBar2.ReadOnly = True
        Me.RepositoryItemZoomTrackBar2.ScrollThumbStyle = DevExpress.XtraEditors.Repository.ScrollThumbStyle.ArrowDownRight
        '
        'RepositoryItemZoomTrackBar3
        '
        Me.RepositoryItemZoomTrackBar3.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.RepositoryItemZoomTrackBar3.Middle = 5
        Me.RepositoryItemZoomTrackBar3.Name = "RepositoryItemZoomTrackBar3"
        Me.RepositoryItemZoomTrackBar3.ScrollThumbStyle = DevExpress.XtraEditors.Repository.ScrollThumbStyle.ArrowDownRight
        '
        'xtraTabbedMdiManager1
        '
        Me.xtraTabbedMdiManager1.ClosePageButtonShowMode = DevExpress.XtraTab.ClosePageButtonShowMode.InAllTabPageHeaders
        Me.xtraTabbedMdiManager1.HeaderLocation = DevExpress.XtraTab.TabHeaderLocation.Bottom
        Me.xtraTabbedMdiManager1.MdiParent = Me
        '
        'sbiSave
        '
        resources.ApplyResources(Me.sbiSave, "sbiSave")
        Me.sbiSave.CategoryGuid = New System.Guid("4b511317-d784-42ba-b4ed-0d2a746d6c1f")
        Me.sbiSave.Id = 0
        Me.sbiSave.ImageIndex = 10
        Me.sbiSave.LargeImageIndex = 2
        Me.sbiSave.Name = "sbiSave"
        '
        'BarSubItem1
        '
        resources.ApplyResources(Me.BarSubItem1, "BarSubItem1")
        Me.BarSubItem1.CategoryGuid = New System.Guid("4b511317-d784-42ba-b4ed-0d2a746d6c1f")
        Me.BarSubItem1.Id = 0
        Me.BarSubItem1.ImageIndex = 10
        Me.BarSubItem1.LargeImageIndex = 2
        Me.BarSubItem1.Name = "BarSubItem1"
        '
        'Timer1
        '
        '
        'MDIForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.AppMenuButtons)
        Me.Controls.Add(Me.pccAppMenu)
        Me.Controls.Add(Me.RibbonStatusBar1)
        Me.Controls.Add(Me.RibbonControl1)
        Me.IsMdiContainer = True
        Me.Name = "MDIForm"
        Me.Ribbon = Me.RibbonControl1
        Me.HelpPrvdr.SetShowHelp(Me, CType(resources.GetObject("$this.ShowHelp"), Boolean))
        Me.StatusBar = Me.RibbonStatusBar1
        CType(Me.RepositoryItemMarqueeProgressBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ApplicationMenu1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AppMenuButtons, System.ComponentModel.ISupportInitialize).EndInit()
        Me.AppMenuButtons.ResumeLayout(False)
        CType(Me.pccAppMenu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pccAppMenu.ResumeLayout(False)
        CType(Me.pcAppMenuFileLabels, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.panelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imageCollection2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.galChart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageCollection3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imageCollection1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemZoomTrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemZoomTrackBar2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemZoomTrackBar3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.xtraTabbedMdiManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents RibbonStatusBar1 As DevExpress.XtraBars.Ribbon.RibbonStatusBar
    Friend WithEvents RibbonControl1 As DevExpress.XtraBars.Ribbon.RibbonControl
    Friend WithEvents btnNew As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnOpen As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents MainTab As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents FileGrp As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents btnNewConnection As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnConnectionRefresh As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ConnectionGrp As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents btnMoveNext As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents KuBWizard As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents btnMovePrev As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnBuild As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ChartSettingsGrp As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Private WithEvents xtraTabbedMdiManager1 As DevExpress.XtraTabbedMdi.XtraTabbedMdiManager
    Friend WithEvents btnChartView As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents chartBar As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents chartStackedBar As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents chartFullStackedBar As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents chartPie As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents chartDoughNut As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem1 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem2 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem3 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem4 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem5 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnChartLabels As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents btnPrintChart As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ProgressBar As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemMarqueeProgressBar1 As DevExpress.XtraEditors.Repository.RepositoryItemMarqueeProgressBar
    Friend WithEvents RepositoryItemZoomTrackBar1 As DevExpress.XtraEditors.Repository.RepositoryItemZoomTrackBar
    Friend WithEvents RepositoryItemZoomTrackBar2 As DevExpress.XtraEditors.Repository.RepositoryItemZoomTrackBar
    Friend WithEvents RepositoryItemZoomTrackBar3 As DevExpress.XtraEditors.Repository.RepositoryItemZoomTrackBar
    Friend WithEvents btnSave As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnSaveAs As DevExpress.XtraBars.BarButtonItem
    Private WithEvents sbiSave As DevExpress.XtraBars.BarSubItem
    Private WithEvents BarSubItem1 As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BarButtonItem6 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnPrint As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PrintKuBGrp As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BarButtonItem7 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnHelp As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnExit As DevExpress.XtraBars.BarButtonItem
    Private WithEvents btnClose As DevExpress.XtraBars.BarButtonItem
    Private WithEvents subSave As DevExpress.XtraBars.BarSubItem
    Private WithEvents pccAppMenu As DevExpress.XtraBars.PopupControlContainer
    Private WithEvents pcAppMenuFileLabels As DevExpress.XtraEditors.PanelControl
    Private WithEvents labelControl1 As DevExpress.XtraEditors.LabelControl
    Private WithEvents panelControl1 As DevExpress.XtraEditors.PanelControl
    Private WithEvents ApplicationMenu1 As DevExpress.XtraBars.Ribbon.ApplicationMenu
    Friend WithEvents FavTab As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents AppMenuButtons As DevExpress.XtraBars.PopupControlContainer
    Friend WithEvents btnRegistration As DevExpress.XtraEditors.SimpleButton
    Public WithEvents imageCollection2 As DevExpress.Utils.ImageCollection
    Public WithEvents imageCollection1 As DevExpress.Utils.ImageCollection
    Friend WithEvents SubTheme As DevExpress.XtraBars.BarSubItem
    Friend WithEvents btnCaramel As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents btnMoneyTwins As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents btnLilian As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents btnAsphalt As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents btniMaginary As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents btnBlack As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents btnBlue As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents btnOfficeBlue As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents btnOfficeBlack As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents btnOfficeSilver As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents btnOfficeGreen As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents btnOfficePink As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents btnChartType As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ImageCollection3 As DevExpress.Utils.ImageCollection
    Friend WithEvents BarButtonItem8 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents mnuOrient As DevExpress.XtraBars.BarSubItem
    Friend WithEvents btnOrientH As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents btnOrientV As DevExpress.XtraBars.BarCheckItem
    Public WithEvents defaultLookAndFeel1 As DevExpress.LookAndFeel.DefaultLookAndFeel
    Friend WithEvents btnSample1 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents grpSamples As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents btnSample2 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnSample3 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnSample4 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnSample5 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents HelpPrvdr As System.Windows.Forms.HelpProvider
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Private WithEvents galChart As DevExpress.XtraBars.Ribbon.GalleryDropDown
    Friend WithEvents btnShowTotals As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents chkShowGrandTotals As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents grpCubeSettings As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents chkShowColumnTotals As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents btnOpenAndRun As DevExpress.XtraBars.BarButtonItem
End Class

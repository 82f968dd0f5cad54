<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PrintKuBPreview
  Inherits DevExpress.XtraBars.Ribbon.RibbonForm

  'Form overrides dispose to clean up the component list.
  <System.Diagnostics.DebuggerNonUserCode()> _
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    If disposing AndAlso components IsNot Nothing Then
      components.Dispose()
    End If
    MyBase.Dispose(disposing)
  End Sub

  'Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PrintKuBPreview))
    Me.PrintRibbonController1 = New DevExpress.XtraPrinting.Preview.PrintRibbonController(Me.components)
    Me.PrintControl1 = New DevExpress.XtraPrinting.Control.PrintControl()
    Me.RibbonControl1 = New DevExpress.XtraBars.Ribbon.RibbonControl()
    Me.PrintPreviewBarItem1 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
    Me.PrintPreviewBarItem2 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
    Me.PrintPreviewBarItem3 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
    Me.PrintPreviewBarItem4 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
    Me.PrintPreviewBarItem5 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
    Me.PrintPreviewBarItem6 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
    Me.PrintPreviewBarItem7 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
    Me.PrintPreviewBarItem8 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
    Me.PrintPreviewBarItem9 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
    Me.PrintPreviewBarItem10 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
    Me.PrintPreviewBarItem11 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
    Me.PrintPreviewBarItem12 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
    Me.PrintPreviewBarItem13 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
    Me.PrintPreviewBarItem14 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
    Me.PrintPreviewBarItem15 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
    Me.PrintPreviewBarItem16 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
    Me.PrintPreviewBarItem17 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
    Me.PrintPreviewBarItem18 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
    Me.PrintPreviewBarItem19 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
    Me.PrintPreviewBarItem20 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
    Me.PrintPreviewBarItem21 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
    Me.PrintPreviewBarItem22 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
    Me.PrintPreviewBarItem23 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
    Me.PrintPreviewBarItem24 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
    Me.PrintPreviewBarItem25 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
    Me.PrintPreviewBarItem26 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
    Me.PrintPreviewBarItem27 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
    Me.PrintPreviewBarItem28 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
    Me.PrintPreviewBarItem29 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
    Me.PrintPreviewBarItem30 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
    Me.PrintPreviewBarItem31 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
    Me.PrintPreviewBarItem32 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
    Me.PrintPreviewBarItem33 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
    Me.PrintPreviewBarItem34 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
    Me.PrintPreviewBarItem35 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
    Me.PrintPreviewBarItem36 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
    Me.PrintPreviewBarItem37 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
    Me.PrintPreviewBarItem38 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
    Me.PrintPreviewBarItem39 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
    Me.PrintPreviewBarItem40 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
    Me.PrintPreviewBarItem41 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
    Me.PrintPreviewBarItem42 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
    Me.PrintPreviewBarItem43 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
    Me.PrintPreviewBarItem44 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
    Me.PrintPreviewBarItem45 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
    Me.PrintPreviewStaticItem1 = New DevExpress.XtraPrinting.Preview.PrintPreviewStaticItem()
    Me.BarStaticItem1 = New DevExpress.XtraBars.BarStaticItem()
    Me.ProgressBarEditItem1 = New DevExpress.XtraPrinting.Preview.ProgressBarEditItem()
    Me.RepositoryItemProgressBar1 = New DevExpress.XtraEditors.Repository.RepositoryItemProgressBar()
    Me.PrintPreviewBarItem46 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
    Me.BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem()
    Me.PrintPreviewStaticItem2 = New DevExpress.XtraPrinting.Preview.PrintPreviewStaticItem()
    Me.ZoomTrackBarEditItem1 = New DevExpress.XtraPrinting.Preview.ZoomTrackBarEditItem()
    Me.RepositoryItemZoomTrackBar1 = New DevExpress.XtraEditors.Repository.RepositoryItemZoomTrackBar()
    Me.PrintPreviewRibbonPage1 = New DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPage()
    Me.PrintPreviewRibbonPageGroup1 = New DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroup()
    Me.PrintPreviewRibbonPageGroup2 = New DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroup()
    Me.PrintPreviewRibbonPageGroup3 = New DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroup()
    Me.PrintPreviewRibbonPageGroup4 = New DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroup()
    Me.PrintPreviewRibbonPageGroup5 = New DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroup()
    Me.PrintPreviewRibbonPageGroup6 = New DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroup()
    Me.PrintPreviewRibbonPageGroup7 = New DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroup()
    Me.RibbonStatusBar1 = New DevExpress.XtraBars.Ribbon.RibbonStatusBar()
    CType(Me.PrintRibbonController1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.RepositoryItemZoomTrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'PrintRibbonController1
    '
    Me.PrintRibbonController1.PrintControl = Me.PrintControl1
    Me.PrintRibbonController1.RibbonControl = Me.RibbonControl1
    Me.PrintRibbonController1.RibbonStatusBar = Me.RibbonStatusBar1
    '
    'PrintControl1
    '
    resources.ApplyResources(Me.PrintControl1, "PrintControl1")
    Me.PrintControl1.Name = "PrintControl1"
    '
    'RibbonControl1
    '
    Me.RibbonControl1.ExpandCollapseItem.Id = 0
    Me.RibbonControl1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.RibbonControl1.ExpandCollapseItem, Me.PrintPreviewBarItem1, Me.PrintPreviewBarItem2, Me.PrintPreviewBarItem3, Me.PrintPreviewBarItem4, Me.PrintPreviewBarItem5, Me.PrintPreviewBarItem6, Me.PrintPreviewBarItem7, Me.PrintPreviewBarItem8, Me.PrintPreviewBarItem9, Me.PrintPreviewBarItem10, Me.PrintPreviewBarItem11, Me.PrintPreviewBarItem12, Me.PrintPreviewBarItem13, Me.PrintPreviewBarItem14, Me.PrintPreviewBarItem15, Me.PrintPreviewBarItem16, Me.PrintPreviewBarItem17, Me.PrintPreviewBarItem18, Me.PrintPreviewBarItem19, Me.PrintPreviewBarItem20, Me.PrintPreviewBarItem21, Me.PrintPreviewBarItem22, Me.PrintPreviewBarItem23, Me.PrintPreviewBarItem24, Me.PrintPreviewBarItem25, Me.PrintPreviewBarItem26, Me.PrintPreviewBarItem27, Me.PrintPreviewBarItem28, Me.PrintPreviewBarItem29, Me.PrintPreviewBarItem30, Me.PrintPreviewBarItem31, Me.PrintPreviewBarItem32, Me.PrintPreviewBarItem33, Me.PrintPreviewBarItem34, Me.PrintPreviewBarItem35, Me.PrintPreviewBarItem36, Me.PrintPreviewBarItem37, Me.PrintPreviewBarItem38, Me.PrintPreviewBarItem39, Me.PrintPreviewBarItem40, Me.PrintPreviewBarItem41, Me.PrintPreviewBarItem42, Me.PrintPreviewBarItem43, Me.PrintPreviewBarItem44, Me.PrintPreviewBarItem45, Me.PrintPreviewStaticItem1, Me.BarStaticItem1, Me.ProgressBarEditItem1, Me.PrintPreviewBarItem46, Me.BarButtonItem1, Me.PrintPreviewStaticItem2, Me.ZoomTrackBarEditItem1})
    resources.ApplyResources(Me.RibbonControl1, "RibbonControl1")
    Me.RibbonControl1.MaxItemId = 52
    Me.RibbonControl1.Name = "RibbonControl1"
    Me.RibbonControl1.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.PrintPreviewRibbonPage1})
    Me.RibbonControl1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemProgressBar1, Me.RepositoryItemZoomTrackBar1})
    Me.RibbonControl1.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonControlStyle.Office2010
    Me.RibbonControl1.StatusBar = Me.RibbonStatusBar1
    Me.RibbonControl1.TransparentEditors = True
    '
    'PrintPreviewBarItem1
    '
    Me.PrintPreviewBarItem1.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
    resources.ApplyResources(Me.PrintPreviewBarItem1, "PrintPreviewBarItem1")
    Me.PrintPreviewBarItem1.Command = DevExpress.XtraPrinting.PrintingSystemCommand.DocumentMap
    Me.PrintPreviewBarItem1.ContextSpecifier = Me.PrintRibbonController1
    Me.PrintPreviewBarItem1.Enabled = False
    Me.PrintPreviewBarItem1.Glyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_DocumentMap
    Me.PrintPreviewBarItem1.Id = 0
    Me.PrintPreviewBarItem1.LargeGlyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_DocumentMapLarge
    Me.PrintPreviewBarItem1.Name = "PrintPreviewBarItem1"
    '
    'PrintPreviewBarItem2
    '
    Me.PrintPreviewBarItem2.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
    resources.ApplyResources(Me.PrintPreviewBarItem2, "PrintPreviewBarItem2")
    Me.PrintPreviewBarItem2.Command = DevExpress.XtraPrinting.PrintingSystemCommand.Parameters
    Me.PrintPreviewBarItem2.ContextSpecifier = Me.PrintRibbonController1
    Me.PrintPreviewBarItem2.Enabled = False
    Me.PrintPreviewBarItem2.Glyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_Parameters
    Me.PrintPreviewBarItem2.Id = 1
    Me.PrintPreviewBarItem2.LargeGlyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_ParametersLarge
    Me.PrintPreviewBarItem2.Name = "PrintPreviewBarItem2"
    '
    'PrintPreviewBarItem3
    '
    resources.ApplyResources(Me.PrintPreviewBarItem3, "PrintPreviewBarItem3")
    Me.PrintPreviewBarItem3.Command = DevExpress.XtraPrinting.PrintingSystemCommand.Find
    Me.PrintPreviewBarItem3.ContextSpecifier = Me.PrintRibbonController1
    Me.PrintPreviewBarItem3.Enabled = False
    Me.PrintPreviewBarItem3.Glyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_Find
    Me.PrintPreviewBarItem3.Id = 2
    Me.PrintPreviewBarItem3.LargeGlyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_FindLarge
    Me.PrintPreviewBarItem3.Name = "PrintPreviewBarItem3"
    '
    'PrintPreviewBarItem4
    '
    Me.PrintPreviewBarItem4.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
    resources.ApplyResources(Me.PrintPreviewBarItem4, "PrintPreviewBarItem4")
    Me.PrintPreviewBarItem4.Command = DevExpress.XtraPrinting.PrintingSystemCommand.Customize
    Me.PrintPreviewBarItem4.ContextSpecifier = Me.PrintRibbonController1
    Me.PrintPreviewBarItem4.Enabled = False
    Me.PrintPreviewBarItem4.Glyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_Customize
    Me.PrintPreviewBarItem4.Id = 3
    Me.PrintPreviewBarItem4.LargeGlyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_CustomizeLarge
    Me.PrintPreviewBarItem4.Name = "PrintPreviewBarItem4"
    '
    'PrintPreviewBarItem5
    '
    resources.ApplyResources(Me.PrintPreviewBarItem5, "PrintPreviewBarItem5")
    Me.PrintPreviewBarItem5.Command = DevExpress.XtraPrinting.PrintingSystemCommand.Print
    Me.PrintPreviewBarItem5.ContextSpecifier = Me.PrintRibbonController1
    Me.PrintPreviewBarItem5.Enabled = False
    Me.PrintPreviewBarItem5.Glyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_Print
    Me.PrintPreviewBarItem5.Id = 4
    Me.PrintPreviewBarItem5.LargeGlyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_PrintLarge
    Me.PrintPreviewBarItem5.Name = "PrintPreviewBarItem5"
    '
    'PrintPreviewBarItem6
    '
    resources.ApplyResources(Me.PrintPreviewBarItem6, "PrintPreviewBarItem6")
    Me.PrintPreviewBarItem6.Command = DevExpress.XtraPrinting.PrintingSystemCommand.PrintDirect
    Me.PrintPreviewBarItem6.ContextSpecifier = Me.PrintRibbonController1
    Me.PrintPreviewBarItem6.Enabled = False
    Me.PrintPreviewBarItem6.Glyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_PrintDirect
    Me.PrintPreviewBarItem6.Id = 5
    Me.PrintPreviewBarItem6.LargeGlyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_PrintDirectLarge
    Me.PrintPreviewBarItem6.Name = "PrintPreviewBarItem6"
    '
    'PrintPreviewBarItem7
    '
    Me.PrintPreviewBarItem7.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
    resources.ApplyResources(Me.PrintPreviewBarItem7, "PrintPreviewBarItem7")
    Me.PrintPreviewBarItem7.Command = DevExpress.XtraPrinting.PrintingSystemCommand.PageSetup
    Me.PrintPreviewBarItem7.ContextSpecifier = Me.PrintRibbonController1
    Me.PrintPreviewBarItem7.Enabled = False
    Me.PrintPreviewBarItem7.Id = 6
    Me.PrintPreviewBarItem7.Name = "PrintPreviewBarItem7"
    '
    'PrintPreviewBarItem8
    '
    resources.ApplyResources(Me.PrintPreviewBarItem8, "PrintPreviewBarItem8")
    Me.PrintPreviewBarItem8.Command = DevExpress.XtraPrinting.PrintingSystemCommand.EditPageHF
    Me.PrintPreviewBarItem8.ContextSpecifier = Me.PrintRibbonController1
    Me.PrintPreviewBarItem8.Enabled = False
    Me.PrintPreviewBarItem8.Glyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_EditPageHF
    Me.PrintPreviewBarItem8.Id = 7
    Me.PrintPreviewBarItem8.LargeGlyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_EditPageHFLarge
    Me.PrintPreviewBarItem8.Name = "PrintPreviewBarItem8"
    '
    'PrintPreviewBarItem9
    '
    Me.PrintPreviewBarItem9.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
    resources.ApplyResources(Me.PrintPreviewBarItem9, "PrintPreviewBarItem9")
    Me.PrintPreviewBarItem9.Command = DevExpress.XtraPrinting.PrintingSystemCommand.Scale
    Me.PrintPreviewBarItem9.ContextSpecifier = Me.PrintRibbonController1
    Me.PrintPreviewBarItem9.Enabled = False
    Me.PrintPreviewBarItem9.Glyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_Scale
    Me.PrintPreviewBarItem9.Id = 8
    Me.PrintPreviewBarItem9.LargeGlyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_ScaleLarge
    Me.PrintPreviewBarItem9.Name = "PrintPreviewBarItem9"
    '
    'PrintPreviewBarItem10
    '
    Me.PrintPreviewBarItem10.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
    resources.ApplyResources(Me.PrintPreviewBarItem10, "PrintPreviewBarItem10")
    Me.PrintPreviewBarItem10.Command = DevExpress.XtraPrinting.PrintingSystemCommand.Pointer
    Me.PrintPreviewBarItem10.ContextSpecifier = Me.PrintRibbonController1
    Me.PrintPreviewBarItem10.Down = True
    Me.PrintPreviewBarItem10.Enabled = False
    Me.PrintPreviewBarItem10.Glyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_Pointer
    Me.PrintPreviewBarItem10.GroupIndex = 1
    Me.PrintPreviewBarItem10.Id = 9
    Me.PrintPreviewBarItem10.Name = "PrintPreviewBarItem10"
    Me.PrintPreviewBarItem10.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithoutText
    '
    'PrintPreviewBarItem11
    '
    Me.PrintPreviewBarItem11.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
    resources.ApplyResources(Me.PrintPreviewBarItem11, "PrintPreviewBarItem11")
    Me.PrintPreviewBarItem11.Command = DevExpress.XtraPrinting.PrintingSystemCommand.HandTool
    Me.PrintPreviewBarItem11.ContextSpecifier = Me.PrintRibbonController1
    Me.PrintPreviewBarItem11.Enabled = False
    Me.PrintPreviewBarItem11.Glyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_HandTool
    Me.PrintPreviewBarItem11.GroupIndex = 1
    Me.PrintPreviewBarItem11.Id = 10
    Me.PrintPreviewBarItem11.Name = "PrintPreviewBarItem11"
    Me.PrintPreviewBarItem11.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithoutText
    '
    'PrintPreviewBarItem12
    '
    Me.PrintPreviewBarItem12.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
    resources.ApplyResources(Me.PrintPreviewBarItem12, "PrintPreviewBarItem12")
    Me.PrintPreviewBarItem12.Command = DevExpress.XtraPrinting.PrintingSystemCommand.Magnifier
    Me.PrintPreviewBarItem12.ContextSpecifier = Me.PrintRibbonController1
    Me.PrintPreviewBarItem12.Enabled = False
    Me.PrintPreviewBarItem12.Glyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_Magnifier
    Me.PrintPreviewBarItem12.GroupIndex = 1
    Me.PrintPreviewBarItem12.Id = 11
    Me.PrintPreviewBarItem12.Name = "PrintPreviewBarItem12"
    Me.PrintPreviewBarItem12.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithoutText
    '
    'PrintPreviewBarItem13
    '
    resources.ApplyResources(Me.PrintPreviewBarItem13, "PrintPreviewBarItem13")
    Me.PrintPreviewBarItem13.Command = DevExpress.XtraPrinting.PrintingSystemCommand.ZoomOut
    Me.PrintPreviewBarItem13.ContextSpecifier = Me.PrintRibbonController1
    Me.PrintPreviewBarItem13.Enabled = False
    Me.PrintPreviewBarItem13.Glyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_ZoomOut
    Me.PrintPreviewBarItem13.Id = 12
    Me.PrintPreviewBarItem13.LargeGlyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_ZoomOutLarge
    Me.PrintPreviewBarItem13.Name = "PrintPreviewBarItem13"
    '
    'PrintPreviewBarItem14
    '
    resources.ApplyResources(Me.PrintPreviewBarItem14, "PrintPreviewBarItem14")
    Me.PrintPreviewBarItem14.Command = DevExpress.XtraPrinting.PrintingSystemCommand.ZoomIn
    Me.PrintPreviewBarItem14.ContextSpecifier = Me.PrintRibbonController1
    Me.PrintPreviewBarItem14.Enabled = False
    Me.PrintPreviewBarItem14.Glyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_ZoomIn
    Me.PrintPreviewBarItem14.Id = 13
    Me.PrintPreviewBarItem14.LargeGlyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_ZoomInLarge
    Me.PrintPreviewBarItem14.Name = "PrintPreviewBarItem14"
    '
    'PrintPreviewBarItem15
    '
    Me.PrintPreviewBarItem15.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
    resources.ApplyResources(Me.PrintPreviewBarItem15, "PrintPreviewBarItem15")
    Me.PrintPreviewBarItem15.Command = DevExpress.XtraPrinting.PrintingSystemCommand.Zoom
    Me.PrintPreviewBarItem15.ContextSpecifier = Me.PrintRibbonController1
    Me.PrintPreviewBarItem15.Enabled = False
    Me.PrintPreviewBarItem15.Glyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_Zoom
    Me.PrintPreviewBarItem15.Id = 14
    Me.PrintPreviewBarItem15.LargeGlyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_ZoomLarge
    Me.PrintPreviewBarItem15.Name = "PrintPreviewBarItem15"
    '
    'PrintPreviewBarItem16
    '
    resources.ApplyResources(Me.PrintPreviewBarItem16, "PrintPreviewBarItem16")
    Me.PrintPreviewBarItem16.Command = DevExpress.XtraPrinting.PrintingSystemCommand.ShowFirstPage
    Me.PrintPreviewBarItem16.ContextSpecifier = Me.PrintRibbonController1
    Me.PrintPreviewBarItem16.Enabled = False
    Me.PrintPreviewBarItem16.Glyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_ShowFirstPage
    Me.PrintPreviewBarItem16.Id = 15
    Me.PrintPreviewBarItem16.LargeGlyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_ShowFirstPageLarge
    Me.PrintPreviewBarItem16.Name = "PrintPreviewBarItem16"
    '
    'PrintPreviewBarItem17
    '
    resources.ApplyResources(Me.PrintPreviewBarItem17, "PrintPreviewBarItem17")
    Me.PrintPreviewBarItem17.Command = DevExpress.XtraPrinting.PrintingSystemCommand.ShowPrevPage
    Me.PrintPreviewBarItem17.ContextSpecifier = Me.PrintRibbonController1
    Me.PrintPreviewBarItem17.Enabled = False
    Me.PrintPreviewBarItem17.Glyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_ShowPrevPage
    Me.PrintPreviewBarItem17.Id = 16
    Me.PrintPreviewBarItem17.LargeGlyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_ShowPrevPageLarge
    Me.PrintPreviewBarItem17.Name = "PrintPreviewBarItem17"
    '
    'PrintPreviewBarItem18
    '
    resources.ApplyResources(Me.PrintPreviewBarItem18, "PrintPreviewBarItem18")
    Me.PrintPreviewBarItem18.Command = DevExpress.XtraPrinting.PrintingSystemCommand.ShowNextPage
    Me.PrintPreviewBarItem18.ContextSpecifier = Me.PrintRibbonController1
    Me.PrintPreviewBarItem18.Enabled = False
    Me.PrintPreviewBarItem18.Glyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_ShowNextPage
    Me.PrintPreviewBarItem18.Id = 17
    Me.PrintPreviewBarItem18.LargeGlyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_ShowNextPageLarge
    Me.PrintPreviewBarItem18.Name = "PrintPreviewBarItem18"
    '
    'PrintPreviewBarItem19
    '
    resources.ApplyResources(Me.PrintPreviewBarItem19, "PrintPreviewBarItem19")
    Me.PrintPreviewBarItem19.Command = DevExpress.XtraPrinting.PrintingSystemCommand.ShowLastPage
    Me.PrintPreviewBarItem19.ContextSpecifier = Me.PrintRibbonController1
    Me.PrintPreviewBarItem19.Enabled = False
    Me.PrintPreviewBarItem19.Glyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_ShowLastPage
    Me.PrintPreviewBarItem19.Id = 18
    Me.PrintPreviewBarItem19.LargeGlyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_ShowLastPageLarge
    Me.PrintPreviewBarItem19.Name = "PrintPreviewBarItem19"
    '
    'PrintPreviewBarItem20
    '
    Me.PrintPreviewBarItem20.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
    resources.ApplyResources(Me.PrintPreviewBarItem20, "PrintPreviewBarItem20")
    Me.PrintPreviewBarItem20.Command = DevExpress.XtraPrinting.PrintingSystemCommand.MultiplePages
    Me.PrintPreviewBarItem20.ContextSpecifier = Me.PrintRibbonController1
    Me.PrintPreviewBarItem20.Enabled = False
    Me.PrintPreviewBarItem20.Glyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_MultiplePages
    Me.PrintPreviewBarItem20.Id = 19
    Me.PrintPreviewBarItem20.LargeGlyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_MultiplePagesLarge
    Me.PrintPreviewBarItem20.Name = "PrintPreviewBarItem20"
    '
    'PrintPreviewBarItem21
    '
    Me.PrintPreviewBarItem21.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
    resources.ApplyResources(Me.PrintPreviewBarItem21, "PrintPreviewBarItem21")
    Me.PrintPreviewBarItem21.Command = DevExpress.XtraPrinting.PrintingSystemCommand.FillBackground
    Me.PrintPreviewBarItem21.ContextSpecifier = Me.PrintRibbonController1
    Me.PrintPreviewBarItem21.Enabled = False
    Me.PrintPreviewBarItem21.Glyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_FillBackground
    Me.PrintPreviewBarItem21.Id = 20
    Me.PrintPreviewBarItem21.LargeGlyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_FillBackgroundLarge
    Me.PrintPreviewBarItem21.Name = "PrintPreviewBarItem21"
    '
    'PrintPreviewBarItem22
    '
    resources.ApplyResources(Me.PrintPreviewBarItem22, "PrintPreviewBarItem22")
    Me.PrintPreviewBarItem22.Command = DevExpress.XtraPrinting.PrintingSystemCommand.Watermark
    Me.PrintPreviewBarItem22.ContextSpecifier = Me.PrintRibbonController1
    Me.PrintPreviewBarItem22.Enabled = False
    Me.PrintPreviewBarItem22.Glyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_Watermark
    Me.PrintPreviewBarItem22.Id = 21
    Me.PrintPreviewBarItem22.LargeGlyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_WatermarkLarge
    Me.PrintPreviewBarItem22.Name = "PrintPreviewBarItem22"
    '
    'PrintPreviewBarItem23
    '
    Me.PrintPreviewBarItem23.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
    resources.ApplyResources(Me.PrintPreviewBarItem23, "PrintPreviewBarItem23")
    Me.PrintPreviewBarItem23.Command = DevExpress.XtraPrinting.PrintingSystemCommand.ExportFile
    Me.PrintPreviewBarItem23.ContextSpecifier = Me.PrintRibbonController1
    Me.PrintPreviewBarItem23.Enabled = False
    Me.PrintPreviewBarItem23.Glyph = CType(resources.GetObject("PrintPreviewBarItem23.Glyph"), System.Drawing.Image)
    Me.PrintPreviewBarItem23.Id = 22
    Me.PrintPreviewBarItem23.LargeGlyph = CType(resources.GetObject("PrintPreviewBarItem23.LargeGlyph"), System.Drawing.Image)
    Me.PrintPreviewBarItem23.Name = "PrintPreviewBarItem23"
    '
    'PrintPreviewBarItem24
    '
    Me.PrintPreviewBarItem24.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
    resources.ApplyResources(Me.PrintPreviewBarItem24, "PrintPreviewBarItem24")
    Me.PrintPreviewBarItem24.Command = DevExpress.XtraPrinting.PrintingSystemCommand.SendFile
    Me.PrintPreviewBarItem24.ContextSpecifier = Me.PrintRibbonController1
    Me.PrintPreviewBarItem24.Enabled = False
    Me.PrintPreviewBarItem24.Glyph = CType(resources.GetObject("PrintPreviewBarItem24.Glyph"), System.Drawing.Image)
    Me.PrintPreviewBarItem24.Id = 23
    Me.PrintPreviewBarItem24.LargeGlyph = CType(resources.GetObject("PrintPreviewBarItem24.LargeGlyph"), System.Drawing.Image)
    Me.PrintPreviewBarItem24.Name = "PrintPreviewBarItem24"
    '
    'PrintPreviewBarItem25
    '
    resources.ApplyResources(Me.PrintPreviewBarItem25, "PrintPreviewBarItem25")
    Me.PrintPreviewBarItem25.Command = DevExpress.XtraPrinting.PrintingSystemCommand.ClosePreview
    Me.PrintPreviewBarItem25.ContextSpecifier = Me.PrintRibbonController1
    Me.PrintPreviewBarItem25.Enabled = False
    Me.PrintPreviewBarItem25.Glyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_ClosePreview
    Me.PrintPreviewBarItem25.Id = 24
    Me.PrintPreviewBarItem25.LargeGlyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_ClosePreviewLarge
    Me.PrintPreviewBarItem25.Name = "PrintPreviewBarItem25"
    '
    'PrintPreviewBarItem26
    '
    Me.PrintPreviewBarItem26.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
    resources.ApplyResources(Me.PrintPreviewBarItem26, "PrintPreviewBarItem26")
    Me.PrintPreviewBarItem26.Command = DevExpress.XtraPrinting.PrintingSystemCommand.PageOrientation
    Me.PrintPreviewBarItem26.ContextSpecifier = Me.PrintRibbonController1
    Me.PrintPreviewBarItem26.Enabled = False
    Me.PrintPreviewBarItem26.Glyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_PageOrientation
    Me.PrintPreviewBarItem26.Id = 25
    Me.PrintPreviewBarItem26.LargeGlyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_PageOrientationLarge
    Me.PrintPreviewBarItem26.Name = "PrintPreviewBarItem26"
    '
    'PrintPreviewBarItem27
    '
    Me.PrintPreviewBarItem27.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
    resources.ApplyResources(Me.PrintPreviewBarItem27, "PrintPreviewBarItem27")
    Me.PrintPreviewBarItem27.Command = DevExpress.XtraPrinting.PrintingSystemCommand.PaperSize
    Me.PrintPreviewBarItem27.ContextSpecifier = Me.PrintRibbonController1
    Me.PrintPreviewBarItem27.Enabled = False
    Me.PrintPreviewBarItem27.Glyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_PaperSize
    Me.PrintPreviewBarItem27.Id = 26
    Me.PrintPreviewBarItem27.LargeGlyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_PaperSizeLarge
    Me.PrintPreviewBarItem27.Name = "PrintPreviewBarItem27"
    '
    'PrintPreviewBarItem28
    '
    Me.PrintPreviewBarItem28.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
    resources.ApplyResources(Me.PrintPreviewBarItem28, "PrintPreviewBarItem28")
    Me.PrintPreviewBarItem28.Command = DevExpress.XtraPrinting.PrintingSystemCommand.PageMargins
    Me.PrintPreviewBarItem28.ContextSpecifier = Me.PrintRibbonController1
    Me.PrintPreviewBarItem28.Enabled = False
    Me.PrintPreviewBarItem28.Glyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_PageMargins
    Me.PrintPreviewBarItem28.Id = 27
    Me.PrintPreviewBarItem28.LargeGlyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_PageMarginsLarge
    Me.PrintPreviewBarItem28.Name = "PrintPreviewBarItem28"
    '
    'PrintPreviewBarItem29
    '
    resources.ApplyResources(Me.PrintPreviewBarItem29, "PrintPreviewBarItem29")
    Me.PrintPreviewBarItem29.Command = DevExpress.XtraPrinting.PrintingSystemCommand.SendPdf
    Me.PrintPreviewBarItem29.ContextSpecifier = Me.PrintRibbonController1
    Me.PrintPreviewBarItem29.Enabled = False
    Me.PrintPreviewBarItem29.Glyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_SendPdf
    Me.PrintPreviewBarItem29.Id = 28
    Me.PrintPreviewBarItem29.LargeGlyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_SendPdfLarge
    Me.PrintPreviewBarItem29.Name = "PrintPreviewBarItem29"
    '
    'PrintPreviewBarItem30
    '
    resources.ApplyResources(Me.PrintPreviewBarItem30, "PrintPreviewBarItem30")
    Me.PrintPreviewBarItem30.Command = DevExpress.XtraPrinting.PrintingSystemCommand.SendTxt
    Me.PrintPreviewBarItem30.ContextSpecifier = Me.PrintRibbonController1
    Me.PrintPreviewBarItem30.Enabled = False
    Me.PrintPreviewBarItem30.Glyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_SendTxt
    Me.PrintPreviewBarItem30.Id = 29
    Me.PrintPreviewBarItem30.LargeGlyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_SendTxtLarge
    Me.PrintPreviewBarItem30.Name = "PrintPreviewBarItem30"
    '
    'PrintPreviewBarItem31
    '
    resources.ApplyResources(Me.PrintPreviewBarItem31, "PrintPreviewBarItem31")
    Me.PrintPreviewBarItem31.Command = DevExpress.XtraPrinting.PrintingSystemCommand.SendCsv
    Me.PrintPreviewBarItem31.ContextSpecifier = Me.PrintRibbonController1
    Me.PrintPreviewBarItem31.Enabled = False
    Me.PrintPreviewBarItem31.Glyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_SendCsv
    Me.PrintPreviewBarItem31.Id = 30
    Me.PrintPreviewBarItem31.LargeGlyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_SendCsvLarge
    Me.PrintPreviewBarItem31.Name = "PrintPreviewBarItem31"
    '
    'PrintPreviewBarItem32
    '
    resources.ApplyResources(Me.PrintPreviewBarItem32, "PrintPreviewBarItem32")
    Me.PrintPreviewBarItem32.Command = DevExpress.XtraPrinting.PrintingSystemCommand.SendMht
    Me.PrintPreviewBarItem32.ContextSpecifier = Me.PrintRibbonController1
    Me.PrintPreviewBarItem32.Enabled = False
    Me.PrintPreviewBarItem32.Glyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_SendMht
    Me.PrintPreviewBarItem32.Id = 31
    Me.PrintPreviewBarItem32.LargeGlyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_SendMhtLarge
    Me.PrintPreviewBarItem32.Name = "PrintPreviewBarItem32"
    '
    'PrintPreviewBarItem33
    '
    resources.ApplyResources(Me.PrintPreviewBarItem33, "PrintPreviewBarItem33")
    Me.PrintPreviewBarItem33.Command = DevExpress.XtraPrinting.PrintingSystemCommand.SendXls
    Me.PrintPreviewBarItem33.ContextSpecifier = Me.PrintRibbonController1
    Me.PrintPreviewBarItem33.Enabled = False
    Me.PrintPreviewBarItem33.Glyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_SendXls
    Me.PrintPreviewBarItem33.Id = 32
    Me.PrintPreviewBarItem33.LargeGlyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_SendXlsLarge
    Me.PrintPreviewBarItem33.Name = "PrintPreviewBarItem33"
    '
    'PrintPreviewBarItem34
    '
    resources.ApplyResources(Me.PrintPreviewBarItem34, "PrintPreviewBarItem34")
    Me.PrintPreviewBarItem34.Command = DevExpress.XtraPrinting.PrintingSystemCommand.SendRtf
    Me.PrintPreviewBarItem34.ContextSpecifier = Me.PrintRibbonController1
    Me.PrintPreviewBarItem34.Enabled = False
    Me.PrintPreviewBarItem34.Glyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_SendRtf
    Me.PrintPreviewBarItem34.Id = 33
    Me.PrintPreviewBarItem34.LargeGlyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_SendRtfLarge
    Me.PrintPreviewBarItem34.Name = "PrintPreviewBarItem34"
    '
    'PrintPreviewBarItem35
    '
    resources.ApplyResources(Me.PrintPreviewBarItem35, "PrintPreviewBarItem35")
    Me.PrintPreviewBarItem35.Command = DevExpress.XtraPrinting.PrintingSystemCommand.SendGraphic
    Me.PrintPreviewBarItem35.ContextSpecifier = Me.PrintRibbonController1
    Me.PrintPreviewBarItem35.Enabled = False
    Me.PrintPreviewBarItem35.Glyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_SendGraphic
    Me.PrintPreviewBarItem35.Id = 34
    Me.PrintPreviewBarItem35.LargeGlyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_SendGraphicLarge
    Me.PrintPreviewBarItem35.Name = "PrintPreviewBarItem35"
    '
    'PrintPreviewBarItem36
    '
    resources.ApplyResources(Me.PrintPreviewBarItem36, "PrintPreviewBarItem36")
    Me.PrintPreviewBarItem36.Command = DevExpress.XtraPrinting.PrintingSystemCommand.ExportPdf
    Me.PrintPreviewBarItem36.ContextSpecifier = Me.PrintRibbonController1
    Me.PrintPreviewBarItem36.Enabled = False
    Me.PrintPreviewBarItem36.Glyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_ExportPdf
    Me.PrintPreviewBarItem36.Id = 35
    Me.PrintPreviewBarItem36.LargeGlyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_ExportPdfLarge
    Me.PrintPreviewBarItem36.Name = "PrintPreviewBarItem36"
    '
    'PrintPreviewBarItem37
    '
    resources.ApplyResources(Me.PrintPreviewBarItem37, "PrintPreviewBarItem37")
    Me.PrintPreviewBarItem37.Command = DevExpress.XtraPrinting.PrintingSystemCommand.ExportHtm
    Me.PrintPreviewBarItem37.ContextSpecifier = Me.PrintRibbonController1
    Me.PrintPreviewBarItem37.Enabled = False
    Me.PrintPreviewBarItem37.Glyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_ExportHtm
    Me.PrintPreviewBarItem37.Id = 36
    Me.PrintPreviewBarItem37.LargeGlyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_ExportHtmLarge
    Me.PrintPreviewBarItem37.Name = "PrintPreviewBarItem37"
    '
    'PrintPreviewBarItem38
    '
    resources.ApplyResources(Me.PrintPreviewBarItem38, "PrintPreviewBarItem38")
    Me.PrintPreviewBarItem38.Command = DevExpress.XtraPrinting.PrintingSystemCommand.ExportTxt
    Me.PrintPreviewBarItem38.ContextSpecifier = Me.PrintRibbonController1
    Me.PrintPreviewBarItem38.Enabled = False
    Me.PrintPreviewBarItem38.Glyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_ExportTxt
    Me.PrintPreviewBarItem38.Id = 37
    Me.PrintPreviewBarItem38.LargeGlyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_ExportTxtLarge
    Me.PrintPreviewBarItem38.Name = "PrintPreviewBarItem38"
    '
    'PrintPreviewBarItem39
    '
    resources.ApplyResources(Me.PrintPreviewBarItem39, "PrintPreviewBarItem39")
    Me.PrintPreviewBarItem39.Command = DevExpress.XtraPrinting.PrintingSystemCommand.ExportCsv
    Me.PrintPreviewBarItem39.ContextSpecifier = Me.PrintRibbonController1
    Me.PrintPreviewBarItem39.Enabled = False
    Me.PrintPreviewBarItem39.Glyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_ExportCsv
    Me.PrintPreviewBarItem39.Id = 38
    Me.PrintPreviewBarItem39.LargeGlyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_ExportCsvLarge
    Me.PrintPreviewBarItem39.Name = "PrintPreviewBarItem39"
    '
    'PrintPreviewBarItem40
    '
    resources.ApplyResources(Me.PrintPreviewBarItem40, "PrintPreviewBarItem40")
    Me.PrintPreviewBarItem40.Command = DevExpress.XtraPrinting.PrintingSystemCommand.ExportMht
    Me.PrintPreviewBarItem40.ContextSpecifier = Me.PrintRibbonController1
    Me.PrintPreviewBarItem40.Enabled = False
    Me.PrintPreviewBarItem40.Glyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_ExportMht
    Me.PrintPreviewBarItem40.Id = 39
    Me.PrintPreviewBarItem40.LargeGlyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_ExportMhtLarge
    Me.PrintPreviewBarItem40.Name = "PrintPreviewBarItem40"
    '
    'PrintPreviewBarItem41
    '
    resources.ApplyResources(Me.PrintPreviewBarItem41, "PrintPreviewBarItem41")
    Me.PrintPreviewBarItem41.Command = DevExpress.XtraPrinting.PrintingSystemCommand.ExportXls
    Me.PrintPreviewBarItem41.ContextSpecifier = Me.PrintRibbonController1
    Me.PrintPreviewBarItem41.Enabled = False
    Me.PrintPreviewBarItem41.Glyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_ExportXls
    Me.PrintPreviewBarItem41.Id = 40
    Me.PrintPreviewBarItem41.LargeGlyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_ExportXlsLarge
    Me.PrintPreviewBarItem41.Name = "PrintPreviewBarItem41"
    '
    'PrintPreviewBarItem42
    '
    resources.ApplyResources(Me.PrintPreviewBarItem42, "PrintPreviewBarItem42")
    Me.PrintPreviewBarItem42.Command = DevExpress.XtraPrinting.PrintingSystemCommand.ExportRtf
    Me.PrintPreviewBarItem42.ContextSpecifier = Me.PrintRibbonController1
    Me.PrintPreviewBarItem42.Enabled = False
    Me.PrintPreviewBarItem42.Glyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_ExportRtf
    Me.PrintPreviewBarItem42.Id = 41
    Me.PrintPreviewBarItem42.LargeGlyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_ExportRtfLarge
    Me.PrintPreviewBarItem42.Name = "PrintPreviewBarItem42"
    '
    'PrintPreviewBarItem43
    '
    resources.ApplyResources(Me.PrintPreviewBarItem43, "PrintPreviewBarItem43")
    Me.PrintPreviewBarItem43.Command = DevExpress.XtraPrinting.PrintingSystemCommand.ExportGraphic
    Me.PrintPreviewBarItem43.ContextSpecifier = Me.PrintRibbonController1
    Me.PrintPreviewBarItem43.Enabled = False
    Me.PrintPreviewBarItem43.Glyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_ExportGraphic
    Me.PrintPreviewBarItem43.Id = 42
    Me.PrintPreviewBarItem43.LargeGlyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_ExportGraphicLarge
    Me.PrintPreviewBarItem43.Name = "PrintPreviewBarItem43"
    '
    'PrintPreviewBarItem44
    '
    resources.ApplyResources(Me.PrintPreviewBarItem44, "PrintPreviewBarItem44")
    Me.PrintPreviewBarItem44.Command = DevExpress.XtraPrinting.PrintingSystemCommand.Open
    Me.PrintPreviewBarItem44.ContextSpecifier = Me.PrintRibbonController1
    Me.PrintPreviewBarItem44.Enabled = False
    Me.PrintPreviewBarItem44.Glyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_Open
    Me.PrintPreviewBarItem44.Id = 43
    Me.PrintPreviewBarItem44.LargeGlyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_OpenLarge
    Me.PrintPreviewBarItem44.Name = "PrintPreviewBarItem44"
    '
    'PrintPreviewBarItem45
    '
    resources.ApplyResources(Me.PrintPreviewBarItem45, "PrintPreviewBarItem45")
    Me.PrintPreviewBarItem45.Command = DevExpress.XtraPrinting.PrintingSystemCommand.Save
    Me.PrintPreviewBarItem45.ContextSpecifier = Me.PrintRibbonController1
    Me.PrintPreviewBarItem45.Enabled = False
    Me.PrintPreviewBarItem45.Glyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_Save
    Me.PrintPreviewBarItem45.Id = 44
    Me.PrintPreviewBarItem45.LargeGlyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_SaveLarge
    Me.PrintPreviewBarItem45.Name = "PrintPreviewBarItem45"
    '
    'PrintPreviewStaticItem1
    '
    resources.ApplyResources(Me.PrintPreviewStaticItem1, "PrintPreviewStaticItem1")
    Me.PrintPreviewStaticItem1.Id = 45
    Me.PrintPreviewStaticItem1.LeftIndent = 1
    Me.PrintPreviewStaticItem1.Name = "PrintPreviewStaticItem1"
    Me.PrintPreviewStaticItem1.RightIndent = 1
    Me.PrintPreviewStaticItem1.TextAlignment = System.Drawing.StringAlignment.Near
    Me.PrintPreviewStaticItem1.Type = "PageOfPages"
    '
    'BarStaticItem1
    '
    Me.BarStaticItem1.Id = 46
    Me.BarStaticItem1.Name = "BarStaticItem1"
    Me.BarStaticItem1.TextAlignment = System.Drawing.StringAlignment.Near
    '
    'ProgressBarEditItem1
    '
    Me.ProgressBarEditItem1.ContextSpecifier = Me.PrintRibbonController1
    Me.ProgressBarEditItem1.Edit = Me.RepositoryItemProgressBar1
    Me.ProgressBarEditItem1.EditHeight = 12
    Me.ProgressBarEditItem1.Id = 47
    Me.ProgressBarEditItem1.Name = "ProgressBarEditItem1"
    Me.ProgressBarEditItem1.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
    resources.ApplyResources(Me.ProgressBarEditItem1, "ProgressBarEditItem1")
    '
    'RepositoryItemProgressBar1
    '
    Me.RepositoryItemProgressBar1.Name = "RepositoryItemProgressBar1"
    '
    'PrintPreviewBarItem46
    '
    resources.ApplyResources(Me.PrintPreviewBarItem46, "PrintPreviewBarItem46")
    Me.PrintPreviewBarItem46.Command = DevExpress.XtraPrinting.PrintingSystemCommand.StopPageBuilding
    Me.PrintPreviewBarItem46.ContextSpecifier = Me.PrintRibbonController1
    Me.PrintPreviewBarItem46.Enabled = False
    Me.PrintPreviewBarItem46.Id = 48
    Me.PrintPreviewBarItem46.Name = "PrintPreviewBarItem46"
    Me.PrintPreviewBarItem46.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
    '
    'BarButtonItem1
    '
    Me.BarButtonItem1.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Left
    Me.BarButtonItem1.Enabled = False
    Me.BarButtonItem1.Id = 49
    Me.BarButtonItem1.Name = "BarButtonItem1"
    '
    'PrintPreviewStaticItem2
    '
    Me.PrintPreviewStaticItem2.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
    resources.ApplyResources(Me.PrintPreviewStaticItem2, "PrintPreviewStaticItem2")
    Me.PrintPreviewStaticItem2.Id = 50
    Me.PrintPreviewStaticItem2.Name = "PrintPreviewStaticItem2"
    Me.PrintPreviewStaticItem2.TextAlignment = System.Drawing.StringAlignment.Near
    Me.PrintPreviewStaticItem2.Type = "ZoomFactorText"
    '
    'ZoomTrackBarEditItem1
    '
    Me.ZoomTrackBarEditItem1.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
    Me.ZoomTrackBarEditItem1.ContextSpecifier = Me.PrintRibbonController1
    Me.ZoomTrackBarEditItem1.Edit = Me.RepositoryItemZoomTrackBar1
    Me.ZoomTrackBarEditItem1.EditValue = 90
    Me.ZoomTrackBarEditItem1.Enabled = False
    Me.ZoomTrackBarEditItem1.Id = 51
    Me.ZoomTrackBarEditItem1.Name = "ZoomTrackBarEditItem1"
    Me.ZoomTrackBarEditItem1.Range = New Integer() {10, 500}
    resources.ApplyResources(Me.ZoomTrackBarEditItem1, "ZoomTrackBarEditItem1")
    '
    'RepositoryItemZoomTrackBar1
    '
    Me.RepositoryItemZoomTrackBar1.AllowFocused = False
    Me.RepositoryItemZoomTrackBar1.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
    Me.RepositoryItemZoomTrackBar1.Maximum = 180
    Me.RepositoryItemZoomTrackBar1.Middle = 5
    Me.RepositoryItemZoomTrackBar1.Name = "RepositoryItemZoomTrackBar1"
    Me.RepositoryItemZoomTrackBar1.ScrollThumbStyle = DevExpress.XtraEditors.Repository.ScrollThumbStyle.ArrowDownRight
    '
    'PrintPreviewRibbonPage1
    '
    Me.PrintPreviewRibbonPage1.ContextSpecifier = Me.PrintRibbonController1
    Me.PrintPreviewRibbonPage1.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.PrintPreviewRibbonPageGroup1, Me.PrintPreviewRibbonPageGroup2, Me.PrintPreviewRibbonPageGroup3, Me.PrintPreviewRibbonPageGroup4, Me.PrintPreviewRibbonPageGroup5, Me.PrintPreviewRibbonPageGroup6, Me.PrintPreviewRibbonPageGroup7})
    Me.PrintPreviewRibbonPage1.Name = "PrintPreviewRibbonPage1"
    resources.ApplyResources(Me.PrintPreviewRibbonPage1, "PrintPreviewRibbonPage1")
    '
    'PrintPreviewRibbonPageGroup1
    '
    Me.PrintPreviewRibbonPageGroup1.ContextSpecifier = Me.PrintRibbonController1
    Me.PrintPreviewRibbonPageGroup1.Glyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_Document
    Me.PrintPreviewRibbonPageGroup1.ItemLinks.Add(Me.PrintPreviewBarItem44)
    Me.PrintPreviewRibbonPageGroup1.ItemLinks.Add(Me.PrintPreviewBarItem45)
    Me.PrintPreviewRibbonPageGroup1.Kind = DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroupKind.Document
    Me.PrintPreviewRibbonPageGroup1.Name = "PrintPreviewRibbonPageGroup1"
    Me.PrintPreviewRibbonPageGroup1.ShowCaptionButton = False
    resources.ApplyResources(Me.PrintPreviewRibbonPageGroup1, "PrintPreviewRibbonPageGroup1")
    '
    'PrintPreviewRibbonPageGroup2
    '
    Me.PrintPreviewRibbonPageGroup2.ContextSpecifier = Me.PrintRibbonController1
    Me.PrintPreviewRibbonPageGroup2.Glyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_PrintDirect
    Me.PrintPreviewRibbonPageGroup2.ItemLinks.Add(Me.PrintPreviewBarItem5)
    Me.PrintPreviewRibbonPageGroup2.ItemLinks.Add(Me.PrintPreviewBarItem6)
    Me.PrintPreviewRibbonPageGroup2.ItemLinks.Add(Me.PrintPreviewBarItem4)
    Me.PrintPreviewRibbonPageGroup2.ItemLinks.Add(Me.PrintPreviewBarItem2)
    Me.PrintPreviewRibbonPageGroup2.Kind = DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroupKind.Print
    Me.PrintPreviewRibbonPageGroup2.Name = "PrintPreviewRibbonPageGroup2"
    Me.PrintPreviewRibbonPageGroup2.ShowCaptionButton = False
    resources.ApplyResources(Me.PrintPreviewRibbonPageGroup2, "PrintPreviewRibbonPageGroup2")
    '
    'PrintPreviewRibbonPageGroup3
    '
    Me.PrintPreviewRibbonPageGroup3.ContextSpecifier = Me.PrintRibbonController1
    Me.PrintPreviewRibbonPageGroup3.Glyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_PageMargins
    Me.PrintPreviewRibbonPageGroup3.ItemLinks.Add(Me.PrintPreviewBarItem8)
    Me.PrintPreviewRibbonPageGroup3.ItemLinks.Add(Me.PrintPreviewBarItem9)
    Me.PrintPreviewRibbonPageGroup3.ItemLinks.Add(Me.PrintPreviewBarItem28)
    Me.PrintPreviewRibbonPageGroup3.ItemLinks.Add(Me.PrintPreviewBarItem26)
    Me.PrintPreviewRibbonPageGroup3.ItemLinks.Add(Me.PrintPreviewBarItem27)
    Me.PrintPreviewRibbonPageGroup3.Kind = DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroupKind.PageSetup
    Me.PrintPreviewRibbonPageGroup3.Name = "PrintPreviewRibbonPageGroup3"
    resources.ApplyResources(Me.PrintPreviewRibbonPageGroup3, "PrintPreviewRibbonPageGroup3")
    '
    'PrintPreviewRibbonPageGroup4
    '
    Me.PrintPreviewRibbonPageGroup4.ContextSpecifier = Me.PrintRibbonController1
    Me.PrintPreviewRibbonPageGroup4.Glyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_Find
    Me.PrintPreviewRibbonPageGroup4.ItemLinks.Add(Me.PrintPreviewBarItem3)
    Me.PrintPreviewRibbonPageGroup4.ItemLinks.Add(Me.PrintPreviewBarItem1)
    Me.PrintPreviewRibbonPageGroup4.ItemLinks.Add(Me.PrintPreviewBarItem16, True)
    Me.PrintPreviewRibbonPageGroup4.ItemLinks.Add(Me.PrintPreviewBarItem17)
    Me.PrintPreviewRibbonPageGroup4.ItemLinks.Add(Me.PrintPreviewBarItem18)
    Me.PrintPreviewRibbonPageGroup4.ItemLinks.Add(Me.PrintPreviewBarItem19)
    Me.PrintPreviewRibbonPageGroup4.Kind = DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroupKind.Navigation
    Me.PrintPreviewRibbonPageGroup4.Name = "PrintPreviewRibbonPageGroup4"
    Me.PrintPreviewRibbonPageGroup4.ShowCaptionButton = False
    resources.ApplyResources(Me.PrintPreviewRibbonPageGroup4, "PrintPreviewRibbonPageGroup4")
    '
    'PrintPreviewRibbonPageGroup5
    '
    Me.PrintPreviewRibbonPageGroup5.ContextSpecifier = Me.PrintRibbonController1
    Me.PrintPreviewRibbonPageGroup5.Glyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_Zoom
    Me.PrintPreviewRibbonPageGroup5.ItemLinks.Add(Me.PrintPreviewBarItem10)
    Me.PrintPreviewRibbonPageGroup5.ItemLinks.Add(Me.PrintPreviewBarItem11)
    Me.PrintPreviewRibbonPageGroup5.ItemLinks.Add(Me.PrintPreviewBarItem12)
    Me.PrintPreviewRibbonPageGroup5.ItemLinks.Add(Me.PrintPreviewBarItem20)
    Me.PrintPreviewRibbonPageGroup5.ItemLinks.Add(Me.PrintPreviewBarItem13)
    Me.PrintPreviewRibbonPageGroup5.ItemLinks.Add(Me.PrintPreviewBarItem15)
    Me.PrintPreviewRibbonPageGroup5.ItemLinks.Add(Me.PrintPreviewBarItem14)
    Me.PrintPreviewRibbonPageGroup5.Kind = DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroupKind.Zoom
    Me.PrintPreviewRibbonPageGroup5.Name = "PrintPreviewRibbonPageGroup5"
    Me.PrintPreviewRibbonPageGroup5.ShowCaptionButton = False
    resources.ApplyResources(Me.PrintPreviewRibbonPageGroup5, "PrintPreviewRibbonPageGroup5")
    '
    'PrintPreviewRibbonPageGroup6
    '
    Me.PrintPreviewRibbonPageGroup6.ContextSpecifier = Me.PrintRibbonController1
    Me.PrintPreviewRibbonPageGroup6.Glyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_Watermark
    Me.PrintPreviewRibbonPageGroup6.ItemLinks.Add(Me.PrintPreviewBarItem21)
    Me.PrintPreviewRibbonPageGroup6.ItemLinks.Add(Me.PrintPreviewBarItem22)
    Me.PrintPreviewRibbonPageGroup6.Kind = DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroupKind.Background
    Me.PrintPreviewRibbonPageGroup6.Name = "PrintPreviewRibbonPageGroup6"
    Me.PrintPreviewRibbonPageGroup6.ShowCaptionButton = False
    resources.ApplyResources(Me.PrintPreviewRibbonPageGroup6, "PrintPreviewRibbonPageGroup6")
    '
    'PrintPreviewRibbonPageGroup7
    '
    Me.PrintPreviewRibbonPageGroup7.ContextSpecifier = Me.PrintRibbonController1
    Me.PrintPreviewRibbonPageGroup7.Glyph = Global.DevExpress.XtraPrinting.Preview.PrintRibbonControllerResources.RibbonPrintPreview_ExportFile
    Me.PrintPreviewRibbonPageGroup7.ItemLinks.Add(Me.PrintPreviewBarItem23)
    Me.PrintPreviewRibbonPageGroup7.ItemLinks.Add(Me.PrintPreviewBarItem24)
    Me.PrintPreviewRibbonPageGroup7.ItemLinks.Add(Me.PrintPreviewBarItem25, True)
    Me.PrintPreviewRibbonPageGroup7.Kind = DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroupKind.Export
    Me.PrintPreviewRibbonPageGroup7.Name = "PrintPreviewRibbonPageGroup7"
    Me.PrintPreviewRibbonPageGroup7.ShowCaptionButton = False
    resources.ApplyResources(Me.PrintPreviewRibbonPageGroup7, "PrintPreviewRibbonPageGroup7")
    '
    'RibbonStatusBar1
    '
    Me.RibbonStatusBar1.ItemLinks.Add(Me.PrintPreviewStaticItem1)
    Me.RibbonStatusBar1.ItemLinks.Add(Me.BarStaticItem1, True)
    Me.RibbonStatusBar1.ItemLinks.Add(Me.ProgressBarEditItem1)
    Me.RibbonStatusBar1.ItemLinks.Add(Me.PrintPreviewBarItem46)
    Me.RibbonStatusBar1.ItemLinks.Add(Me.BarButtonItem1)
    Me.RibbonStatusBar1.ItemLinks.Add(Me.PrintPreviewStaticItem2)
    Me.RibbonStatusBar1.ItemLinks.Add(Me.ZoomTrackBarEditItem1)
    resources.ApplyResources(Me.RibbonStatusBar1, "RibbonStatusBar1")
    Me.RibbonStatusBar1.Name = "RibbonStatusBar1"
    Me.RibbonStatusBar1.Ribbon = Me.RibbonControl1
    '
    'PrintKuBPreview
    '
    resources.ApplyResources(Me, "$this")
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.Controls.Add(Me.PrintControl1)
    Me.Controls.Add(Me.RibbonStatusBar1)
    Me.Controls.Add(Me.RibbonControl1)
    Me.Name = "PrintKuBPreview"
    Me.Ribbon = Me.RibbonControl1
    Me.StatusBar = Me.RibbonStatusBar1
    CType(Me.PrintRibbonController1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.RepositoryItemZoomTrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents PrintRibbonController1 As DevExpress.XtraPrinting.Preview.PrintRibbonController
  Friend WithEvents PrintControl1 As DevExpress.XtraPrinting.Control.PrintControl
  Friend WithEvents RibbonControl1 As DevExpress.XtraBars.Ribbon.RibbonControl
  Friend WithEvents PrintPreviewBarItem1 As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
  Friend WithEvents PrintPreviewBarItem2 As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
  Friend WithEvents PrintPreviewBarItem3 As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
  Friend WithEvents PrintPreviewBarItem4 As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
  Friend WithEvents PrintPreviewBarItem5 As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
  Friend WithEvents PrintPreviewBarItem6 As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
  Friend WithEvents PrintPreviewBarItem7 As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
  Friend WithEvents PrintPreviewBarItem8 As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
  Friend WithEvents PrintPreviewBarItem9 As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
  Friend WithEvents PrintPreviewBarItem10 As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
  Friend WithEvents PrintPreviewBarItem11 As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
  Friend WithEvents PrintPreviewBarItem12 As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
  Friend WithEvents PrintPreviewBarItem13 As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
  Friend WithEvents PrintPreviewBarItem14 As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
  Friend WithEvents PrintPreviewBarItem15 As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
  Friend WithEvents PrintPreviewBarItem16 As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
  Friend WithEvents PrintPreviewBarItem17 As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
  Friend WithEvents PrintPreviewBarItem18 As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
  Friend WithEvents PrintPreviewBarItem19 As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
  Friend WithEvents PrintPreviewBarItem20 As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
  Friend WithEvents PrintPreviewBarItem21 As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
  Friend WithEvents PrintPreviewBarItem22 As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
  Friend WithEvents PrintPreviewBarItem23 As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
  Friend WithEvents PrintPreviewBarItem24 As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
  Friend WithEvents PrintPreviewBarItem25 As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
  Friend WithEvents PrintPreviewBarItem26 As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
  Friend WithEvents PrintPreviewBarItem27 As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
  Friend WithEvents PrintPreviewBarItem28 As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
  Friend WithEvents PrintPreviewBarItem29 As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
  Friend WithEvents PrintPreviewBarItem30 As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
  Friend WithEvents PrintPreviewBarItem31 As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
  Friend WithEvents PrintPreviewBarItem32 As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
  Friend WithEvents PrintPreviewBarItem33 As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
  Friend WithEvents PrintPreviewBarItem34 As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
  Friend WithEvents PrintPreviewBarItem35 As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
  Friend WithEvents PrintPreviewBarItem36 As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
  Friend WithEvents PrintPreviewBarItem37 As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
  Friend WithEvents PrintPreviewBarItem38 As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
  Friend WithEvents PrintPreviewBarItem39 As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
  Friend WithEvents PrintPreviewBarItem40 As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
  Friend WithEvents PrintPreviewBarItem41 As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
  Friend WithEvents PrintPreviewBarItem42 As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
  Friend WithEvents PrintPreviewBarItem43 As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
  Friend WithEvents PrintPreviewBarItem44 As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
  Friend WithEvents PrintPreviewBarItem45 As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
  Friend WithEvents PrintPreviewStaticItem1 As DevExpress.XtraPrinting.Preview.PrintPreviewStaticItem
  Friend WithEvents BarStaticItem1 As DevExpress.XtraBars.BarStaticItem
  Friend WithEvents ProgressBarEditItem1 As DevExpress.XtraPrinting.Preview.ProgressBarEditItem
  Friend WithEvents RepositoryItemProgressBar1 As DevExpress.XtraEditors.Repository.RepositoryItemProgressBar
  Friend WithEvents PrintPreviewBarItem46 As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
  Friend WithEvents BarButtonItem1 As DevExpress.XtraBars.BarButtonItem
  Friend WithEvents PrintPreviewStaticItem2 As DevExpress.XtraPrinting.Preview.PrintPreviewStaticItem
  Friend WithEvents ZoomTrackBarEditItem1 As DevExpress.XtraPrinting.Preview.ZoomTrackBarEditItem
  Friend WithEvents RepositoryItemZoomTrackBar1 As DevExpress.XtraEditors.Repository.RepositoryItemZoomTrackBar
  Friend WithEvents PrintPreviewRibbonPage1 As DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPage
  Friend WithEvents PrintPreviewRibbonPageGroup1 As DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroup
  Friend WithEvents PrintPreviewRibbonPageGroup2 As DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroup
  Friend WithEvents PrintPreviewRibbonPageGroup3 As DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroup
  Friend WithEvents PrintPreviewRibbonPageGroup4 As DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroup
  Friend WithEvents PrintPreviewRibbonPageGroup5 As DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroup
  Friend WithEvents PrintPreviewRibbonPageGroup6 As DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroup
  Friend WithEvents PrintPreviewRibbonPageGroup7 As DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroup
  Friend WithEvents RibbonStatusBar1 As DevExpress.XtraBars.Ribbon.RibbonStatusBar
End Class

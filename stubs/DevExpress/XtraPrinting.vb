' Stand-in for DevExpress.XtraPrinting (the commercial WinForms suite's printing system and print preview): links
' draw their content onto page images that a PrintControl shows. Written from SoftKuB2's calls only.
Namespace DevExpress.XtraPrinting

    Public Enum PrintingSystemCommand
        ClosePreview
        Customize
        DocumentMap
        EditPageHF
        ExportCsv
        ExportFile
        ExportGraphic
        ExportHtm
        ExportMht
        ExportPdf
        ExportRtf
        ExportTxt
        ExportXls
        FillBackground
        Find
        HandTool
        Magnifier
        MultiplePages
        Open
        PageMargins
        PageOrientation
        PageSetup
        PaperSize
        Parameters
        Pointer
        Print
        PrintDirect
        Save
        Scale
        SendCsv
        SendFile
        SendGraphic
        SendMht
        SendPdf
        SendRtf
        SendTxt
        SendXls
        ShowFirstPage
        ShowLastPage
        ShowNextPage
        ShowPrevPage
        StopPageBuilding
        Watermark
        Zoom
        ZoomIn
        ZoomOut
    End Enum

    ''' <summary>Paper, orientation and margins; all sizes in hundredths of an inch, drawn as one pixel each.</summary>
    Public Class XtraPageSettings
        Public Property PaperKind As Drawing.Printing.PaperKind = Drawing.Printing.PaperKind.A4
        Public Property Landscape As Boolean
        Public Property Margins As New Drawing.Printing.Margins(100, 100, 100, 100)

        Friend ReadOnly Property PageSize As Size
            Get
                Dim s As Size
                Select Case PaperKind
                    Case Drawing.Printing.PaperKind.Letter : s = New Size(850, 1100)
                    Case Drawing.Printing.PaperKind.Legal : s = New Size(850, 1400)
                    Case Drawing.Printing.PaperKind.A3 : s = New Size(1169, 1654)
                    Case Drawing.Printing.PaperKind.A5 : s = New Size(583, 827)
                    ' Every paper kind other than Letter, Legal, A3 and A5 falls to the A4 size of
                    ' 827 by 1169 hundredths of an inch here, whereas DevExpress sizes each paper
                    ' kind by its own dimensions.
                    Case Else : s = New Size(827, 1169)
                End Select
                Return If(Landscape, New Size(s.Height, s.Width), s)
            End Get
        End Property

        ''' <summary>The printable part of a page.</summary>
        Friend ReadOnly Property ClientBounds As Rectangle
            Get
                Dim s = PageSize
                Return Rectangle.FromLTRB(Margins.Left, Margins.Top, Math.Max(Margins.Left + 10, s.Width - Margins.Right), Math.Max(Margins.Top + 10, s.Height - Margins.Bottom))
            End Get
        End Property

        Friend ReadOnly Property Key As String
            Get
                Return String.Join(",", PaperKind, Landscape, Margins.Left, Margins.Top, Margins.Right, Margins.Bottom)
            End Get
        End Property
    End Class

    Public Class PrintPreviewFormEx
        Public Property SaveState As Boolean = True
    End Class

    ''' <summary>Holds the document: the pages the last link created, made again when the page settings change.</summary>
    Public Class PrintingSystem
        Inherits Component

        Private _link As Link
        Private _builtWith As String
        Private _pages As New List(Of Image)

        Public ReadOnly Property PageSettings As New XtraPageSettings

        Public ReadOnly Property PreviewFormEx As New PrintPreviewFormEx

        Friend Event DocumentChanged As EventHandler

        Friend Sub Build(ByVal link As Link)
            _link = link
            _builtWith = PageSettings.Key
            For Each p In _pages
                p.Dispose()
            Next
            _pages = link.CreatePages(PageSettings)
            RaiseEvent DocumentChanged(Me, EventArgs.Empty)
        End Sub

        Friend ReadOnly Property Pages As List(Of Image)
            Get
                If _link IsNot Nothing AndAlso _builtWith <> PageSettings.Key Then Build(_link)
                Return _pages
            End Get
        End Property
    End Class

    ''' <summary>The part of a page a link draws into: a Graphics and the printable rectangle.</summary>
    Public Class BrickGraphics
        Friend Sub New(ByVal g As Graphics, ByVal bounds As Rectangle)
            Graphics = g
            Me.Bounds = bounds
        End Sub

        Friend ReadOnly Property Graphics As Graphics
        Friend ReadOnly Property Bounds As Rectangle
    End Class

    Public Class CreateAreaEventArgs
        Inherits EventArgs

        Friend Sub New(ByVal graph As BrickGraphics)
            Me.Graph = graph
        End Sub

        Public ReadOnly Property Graph As BrickGraphics
    End Class

    ''' <summary>A document of one page whose detail area its CreateDetailArea handlers draw.</summary>
    Public Class Link
        Public Sub New(ByVal ps As PrintingSystem)
            PrintingSystem = ps
        End Sub

        Public ReadOnly Property PrintingSystem As PrintingSystem
        Public Property PaperKind As Drawing.Printing.PaperKind = Drawing.Printing.PaperKind.A4
        Public Property Landscape As Boolean
        Public Property Margins As New Drawing.Printing.Margins(100, 100, 100, 100)

        Public Event CreateDetailArea(ByVal sender As Object, ByVal e As CreateAreaEventArgs)

        ''' <summary>Gives the printing system this link's page settings and makes the pages.</summary>
        Public Sub CreateDocument()
            With PrintingSystem.PageSettings
                .PaperKind = PaperKind
                .Landscape = Landscape
                .Margins = New Drawing.Printing.Margins(Margins.Left, Margins.Right, Margins.Top, Margins.Bottom)
            End With
            PrintingSystem.Build(Me)
        End Sub

        Friend Shared Function NewPage(ByVal settings As XtraPageSettings) As Bitmap
            Dim s = settings.PageSize
            Dim page As New Bitmap(s.Width, s.Height)
            Using g = Graphics.FromImage(page)
                g.Clear(Color.White)
            End Using
            Return page
        End Function

        Friend Overridable Function CreatePages(ByVal settings As XtraPageSettings) As List(Of Image)
            Dim page = NewPage(settings)
            Using g = Graphics.FromImage(page)
                ' Handlers draw onto this one page bitmap only, so anything drawn past its edges
                ' is lost, whereas the DevExpress Link spreads detail-area content over as many
                ' pages as it needs.
                RaiseEvent CreateDetailArea(Me, New CreateAreaEventArgs(New BrickGraphics(g, settings.ClientBounds)))
            End Using
            Return New List(Of Image) From {page}
        End Function
    End Class

    ''' <summary>A document showing a control (the pivot grid) at its full size, cut into as many pages as it needs.</summary>
    Public Class PrintableComponentLink
        Inherits Link

        Public Sub New(ByVal ps As PrintingSystem)
            MyBase.New(ps)
        End Sub

        Public Property Component As Object

        ''' <summary>
        ''' The control is pictured here as a screen bitmap cut into page-sized tiles, not through
        ''' the printed output the component gives DevExpress through IPrintable, so pages hold a
        ''' raster image of the control rather than its print layout.
        ''' </summary>
        Friend Overrides Function CreatePages(ByVal settings As XtraPageSettings) As List(Of Image)
            Dim pages As New List(Of Image)
            Dim c = TryCast(Component, System.Windows.Forms.Control)
            Dim client = settings.ClientBounds
            If c Is Nothing Then Return New List(Of Image) From {NewPage(settings)}
            Using shot = Snapshot(c)
                For y = 0 To Math.Max(0, shot.Height - 1) Step client.Height
                    For x = 0 To Math.Max(0, shot.Width - 1) Step client.Width
                        Dim page = NewPage(settings)
                        Using g = Graphics.FromImage(page)
                            Dim w = Math.Min(client.Width, shot.Width - x), h = Math.Min(client.Height, shot.Height - y)
                            g.DrawImage(shot, New Rectangle(client.X, client.Y, w, h), New Rectangle(x, y, w, h), GraphicsUnit.Pixel)
                        End Using
                        pages.Add(page)
                    Next
                Next
            End Using
            Return pages
        End Function

        ''' <summary>The control drawn whole: at its preferred (content) size when it gives one, else at its size.</summary>
        Private Shared Function Snapshot(ByVal c As System.Windows.Forms.Control) As Bitmap
            Dim pref = c.GetPreferredSize(Size.Empty)
            Dim target As New Size(Math.Max(c.Width, pref.Width), Math.Max(c.Height, pref.Height))
            If target.Width < 1 OrElse target.Height < 1 Then Return New Bitmap(1, 1)
            Dim shot As Bitmap
            If target = c.Size Then
                shot = Draw(c)
            Else
                Dim parent = c.Parent, dock = c.Dock, bounds = c.Bounds
                Dim sc = TryCast(c, ScrollableControl), scroll = If(sc Is Nothing, Point.Empty, sc.AutoScrollPosition)
                If parent IsNot Nothing Then parent.SuspendLayout()
                Try
                    c.Dock = DockStyle.None
                    c.Size = target
                    If sc IsNot Nothing Then sc.AutoScrollPosition = Point.Empty
                    shot = Draw(c)
                Finally
                    c.Dock = dock
                    c.Bounds = bounds
                    If parent IsNot Nothing Then parent.ResumeLayout(True)
                    If sc IsNot Nothing Then sc.AutoScrollPosition = New Point(-scroll.X, -scroll.Y)
                End Try
            End If
            If pref.Width < 1 OrElse pref.Height < 1 OrElse pref = target Then Return shot
            Using shot
                Return shot.Clone(New Rectangle(Point.Empty, pref), shot.PixelFormat)
            End Using
        End Function

        ''' <summary>DrawToBitmap of the control, then of each child over it (some runtimes leave children out).</summary>
        Private Shared Function Draw(ByVal c As System.Windows.Forms.Control) As Bitmap
            Dim bmp As New Bitmap(Math.Max(1, c.Width), Math.Max(1, c.Height))
            c.DrawToBitmap(bmp, New Rectangle(0, 0, bmp.Width, bmp.Height))
            Dim border = (c.Width - c.ClientSize.Width) \ 2
            Using g = Graphics.FromImage(bmp)
                For i = c.Controls.Count - 1 To 0 Step -1
                    Dim child = c.Controls(i)
                    If Not child.Visible OrElse child.Width <= 0 OrElse child.Height <= 0 Then Continue For
                    Using img = Draw(child)
                        g.DrawImage(img, child.Left + border, child.Top + border)
                    End Using
                Next
            End Using
            Return bmp
        End Function
    End Class

End Namespace

Namespace DevExpress.XtraPrinting.Control

    ''' <summary>Shows the pages of its PrintingSystem one below the other, each scaled to fit whole, scrollable.</summary>
    Public Class PrintControl
        Inherits System.Windows.Forms.ScrollableControl

        Private _ps As PrintingSystem
        Private Const Gap As Integer = 16

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or
                     ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
            BackColor = Color.FromArgb(128, 128, 128)
            AutoScroll = True
        End Sub

        Public Property PrintingSystem As PrintingSystem
            Get
                Return _ps
            End Get
            Set(ByVal value As PrintingSystem)
                If _ps IsNot Nothing Then RemoveHandler _ps.DocumentChanged, AddressOf OnDocumentChanged
                _ps = value
                If _ps IsNot Nothing Then AddHandler _ps.DocumentChanged, AddressOf OnDocumentChanged
                OnDocumentChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Private Function Pages() As List(Of Image)
            Return If(_ps Is Nothing, New List(Of Image), _ps.Pages)
        End Function

        ''' <summary>
        ''' The zoom is always the one that fits the largest page whole, clamped to 0.1 through 1,
        ''' and nothing here changes it, unlike the DevExpress PrintControl, whose zoom the user and
        ''' code can set.
        ''' </summary>
        Private Function Zoom(ByVal pages As List(Of Image)) As Single
            If pages.Count = 0 Then Return 1
            Dim w = pages.Max(Function(p) p.Width), h = pages.Max(Function(p) p.Height)
            Dim fit = Math.Min(CSng(ClientSize.Width - 2 * Gap - SystemInformation.VerticalScrollBarWidth) / w, CSng(ClientSize.Height - 2 * Gap) / h)
            Return Math.Max(0.1F, Math.Min(1.0F, fit))
        End Function

        Private Sub OnDocumentChanged(ByVal sender As Object, ByVal e As EventArgs)
            UpdateScrollSize()
            Invalidate()
        End Sub

        Private Sub UpdateScrollSize()
            Dim ps = Pages()
            Dim z = Zoom(ps)
            Dim h = Gap + ps.Sum(Function(p) CInt(p.Height * z) + Gap)
            Dim w = If(ps.Count = 0, 0, CInt(ps.Max(Function(p) p.Width) * z) + 2 * Gap)
            AutoScrollMinSize = New Size(w, h)
        End Sub

        Protected Overrides Sub OnResize(ByVal e As EventArgs)
            MyBase.OnResize(e)
            UpdateScrollSize()
            Invalidate()
        End Sub

        Protected Overrides Sub OnScroll(ByVal se As ScrollEventArgs)
            MyBase.OnScroll(se)
            Invalidate()
        End Sub

        Protected Overrides Sub OnMouseWheel(ByVal e As MouseEventArgs)
            MyBase.OnMouseWheel(e)
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            e.Graphics.Clear(BackColor)
            Dim ps = Pages()
            Dim z = Zoom(ps)
            Dim y = Gap + AutoScrollPosition.Y
            e.Graphics.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            For Each p In ps
                Dim w = CInt(p.Width * z), h = CInt(p.Height * z)
                Dim x = Math.Max(Gap, (ClientSize.Width - w) \ 2) + AutoScrollPosition.X
                e.Graphics.FillRectangle(Brushes.DimGray, x + 4, y + 4, w, h)
                e.Graphics.DrawImage(p, x, y, w, h)
                e.Graphics.DrawRectangle(Pens.Black, x, y, w - 1, h - 1)
                y += h + Gap
            Next
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraPrinting.Preview

    Public Enum PrintPreviewRibbonPageGroupKind
        Document
        Print
        PageSetup
        Navigation
        Zoom
        Background
        Export
    End Enum

    ''' <summary>Joins a print control to the ribbon and status bar of a preview form; the items only show.</summary>
    Public Class PrintRibbonController
        Inherits Component
        Implements ISupportInitialize

        Public Sub New(ByVal container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        ''' <summary>
        ''' The controller here only keeps these references and wires no item to anything, so the
        ''' ribbon's preview commands do nothing; the DevExpress controller carries out each item's
        ''' Command on the print control.
        ''' </summary>
        Public Property PrintControl As DevExpress.XtraPrinting.Control.PrintControl
        Public Property RibbonControl As DevExpress.XtraBars.Ribbon.RibbonControl
        Public Property RibbonStatusBar As DevExpress.XtraBars.Ribbon.RibbonStatusBar

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class PrintPreviewBarItem
        Inherits DevExpress.XtraBars.BarButtonItem
        Public Property Command As PrintingSystemCommand
        Public Property ContextSpecifier As Object
    End Class

    Public Class PrintPreviewStaticItem
        Inherits DevExpress.XtraBars.BarStaticItem
        Public Property Type As String
    End Class

    Public Class ProgressBarEditItem
        Inherits DevExpress.XtraBars.BarEditItem
        Public Property ContextSpecifier As Object
    End Class

    Public Class ZoomTrackBarEditItem
        Inherits DevExpress.XtraBars.BarEditItem
        Public Property ContextSpecifier As Object
        Public Property Range As Integer()
    End Class

    Public Class PrintPreviewRibbonPage
        Inherits DevExpress.XtraBars.Ribbon.RibbonPage
        Public Property ContextSpecifier As Object
    End Class

    Public Class PrintPreviewRibbonPageGroup
        Inherits DevExpress.XtraBars.Ribbon.RibbonPageGroup
        Public Property ContextSpecifier As Object
        Public Property Kind As PrintPreviewRibbonPageGroupKind
    End Class

    ''' <summary>The preview items' images: blank placeholders.</summary>
    Public NotInheritable Class PrintRibbonControllerResources
        ''' <summary>
        ''' All the preview images below share these two blank bitmaps, the 16 by 16 one for the
        ''' small images and the 32 by 32 one for the Large images, where DevExpress supplies drawn
        ''' icons.
        ''' </summary>
        Private Shared ReadOnly Small As Image = New Bitmap(16, 16)
        Private Shared ReadOnly Large As Image = New Bitmap(32, 32)
        Public Shared ReadOnly RibbonPrintPreview_ClosePreview As Image = Small
        Public Shared ReadOnly RibbonPrintPreview_ClosePreviewLarge As Image = Large
        Public Shared ReadOnly RibbonPrintPreview_Customize As Image = Small
        Public Shared ReadOnly RibbonPrintPreview_CustomizeLarge As Image = Large
        Public Shared ReadOnly RibbonPrintPreview_Document As Image = Small
        Public Shared ReadOnly RibbonPrintPreview_DocumentMap As Image = Small
        Public Shared ReadOnly RibbonPrintPreview_DocumentMapLarge As Image = Large
        Public Shared ReadOnly RibbonPrintPreview_EditPageHF As Image = Small
        Public Shared ReadOnly RibbonPrintPreview_EditPageHFLarge As Image = Large
        Public Shared ReadOnly RibbonPrintPreview_ExportCsv As Image = Small
        Public Shared ReadOnly RibbonPrintPreview_ExportCsvLarge As Image = Large
        Public Shared ReadOnly RibbonPrintPreview_ExportFile As Image = Small
        Public Shared ReadOnly RibbonPrintPreview_ExportGraphic As Image = Small
        Public Shared ReadOnly RibbonPrintPreview_ExportGraphicLarge As Image = Large
        Public Shared ReadOnly RibbonPrintPreview_ExportHtm As Image = Small
        Public Shared ReadOnly RibbonPrintPreview_ExportHtmLarge As Image = Large
        Public Shared ReadOnly RibbonPrintPreview_ExportMht As Image = Small
        Public Shared ReadOnly RibbonPrintPreview_ExportMhtLarge As Image = Large
        Public Shared ReadOnly RibbonPrintPreview_ExportPdf As Image = Small
        Public Shared ReadOnly RibbonPrintPreview_ExportPdfLarge As Image = Large
        Public Shared ReadOnly RibbonPrintPreview_ExportRtf As Image = Small
        Public Shared ReadOnly RibbonPrintPreview_ExportRtfLarge As Image = Large
        Public Shared ReadOnly RibbonPrintPreview_ExportTxt As Image = Small
        Public Shared ReadOnly RibbonPrintPreview_ExportTxtLarge As Image = Large
        Public Shared ReadOnly RibbonPrintPreview_ExportXls As Image = Small
        Public Shared ReadOnly RibbonPrintPreview_ExportXlsLarge As Image = Large
        Public Shared ReadOnly RibbonPrintPreview_FillBackground As Image = Small
        Public Shared ReadOnly RibbonPrintPreview_FillBackgroundLarge As Image = Large
        Public Shared ReadOnly RibbonPrintPreview_Find As Image = Small
        Public Shared ReadOnly RibbonPrintPreview_FindLarge As Image = Large
        Public Shared ReadOnly RibbonPrintPreview_HandTool As Image = Small
        Public Shared ReadOnly RibbonPrintPreview_Magnifier As Image = Small
        Public Shared ReadOnly RibbonPrintPreview_MultiplePages As Image = Small
        Public Shared ReadOnly RibbonPrintPreview_MultiplePagesLarge As Image = Large
        Public Shared ReadOnly RibbonPrintPreview_Open As Image = Small
        Public Shared ReadOnly RibbonPrintPreview_OpenLarge As Image = Large
        Public Shared ReadOnly RibbonPrintPreview_PageMargins As Image = Small
        Public Shared ReadOnly RibbonPrintPreview_PageMarginsLarge As Image = Large
        Public Shared ReadOnly RibbonPrintPreview_PageOrientation As Image = Small
        Public Shared ReadOnly RibbonPrintPreview_PageOrientationLarge As Image = Large
        Public Shared ReadOnly RibbonPrintPreview_PaperSize As Image = Small
        Public Shared ReadOnly RibbonPrintPreview_PaperSizeLarge As Image = Large
        Public Shared ReadOnly RibbonPrintPreview_Parameters As Image = Small
        Public Shared ReadOnly RibbonPrintPreview_ParametersLarge As Image = Large
        Public Shared ReadOnly RibbonPrintPreview_Pointer As Image = Small
        Public Shared ReadOnly RibbonPrintPreview_Print As Image = Small
        Public Shared ReadOnly RibbonPrintPreview_PrintDirect As Image = Small
        Public Shared ReadOnly RibbonPrintPreview_PrintDirectLarge As Image = Large
        Public Shared ReadOnly RibbonPrintPreview_PrintLarge As Image = Large
        Public Shared ReadOnly RibbonPrintPreview_Save As Image = Small
        Public Shared ReadOnly RibbonPrintPreview_SaveLarge As Image = Large
        Public Shared ReadOnly RibbonPrintPreview_Scale As Image = Small
        Public Shared ReadOnly RibbonPrintPreview_ScaleLarge As Image = Large
        Public Shared ReadOnly RibbonPrintPreview_SendCsv As Image = Small
        Public Shared ReadOnly RibbonPrintPreview_SendCsvLarge As Image = Large
        Public Shared ReadOnly RibbonPrintPreview_SendGraphic As Image = Small
        Public Shared ReadOnly RibbonPrintPreview_SendGraphicLarge As Image = Large
        Public Shared ReadOnly RibbonPrintPreview_SendMht As Image = Small
        Public Shared ReadOnly RibbonPrintPreview_SendMhtLarge As Image = Large
        Public Shared ReadOnly RibbonPrintPreview_SendPdf As Image = Small
        Public Shared ReadOnly RibbonPrintPreview_SendPdfLarge As Image = Large
        Public Shared ReadOnly RibbonPrintPreview_SendRtf As Image = Small
        Public Shared ReadOnly RibbonPrintPreview_SendRtfLarge As Image = Large
        Public Shared ReadOnly RibbonPrintPreview_SendTxt As Image = Small
        Public Shared ReadOnly RibbonPrintPreview_SendTxtLarge As Image = Large
        Public Shared ReadOnly RibbonPrintPreview_SendXls As Image = Small
        Public Shared ReadOnly RibbonPrintPreview_SendXlsLarge As Image = Large
        Public Shared ReadOnly RibbonPrintPreview_ShowFirstPage As Image = Small
        Public Shared ReadOnly RibbonPrintPreview_ShowFirstPageLarge As Image = Large
        Public Shared ReadOnly RibbonPrintPreview_ShowLastPage As Image = Small
        Public Shared ReadOnly RibbonPrintPreview_ShowLastPageLarge As Image = Large
        Public Shared ReadOnly RibbonPrintPreview_ShowNextPage As Image = Small
        Public Shared ReadOnly RibbonPrintPreview_ShowNextPageLarge As Image = Large
        Public Shared ReadOnly RibbonPrintPreview_ShowPrevPage As Image = Small
        Public Shared ReadOnly RibbonPrintPreview_ShowPrevPageLarge As Image = Large
        Public Shared ReadOnly RibbonPrintPreview_Watermark As Image = Small
        Public Shared ReadOnly RibbonPrintPreview_WatermarkLarge As Image = Large
        Public Shared ReadOnly RibbonPrintPreview_Zoom As Image = Small
        Public Shared ReadOnly RibbonPrintPreview_ZoomIn As Image = Small
        Public Shared ReadOnly RibbonPrintPreview_ZoomInLarge As Image = Large
        Public Shared ReadOnly RibbonPrintPreview_ZoomLarge As Image = Large
        Public Shared ReadOnly RibbonPrintPreview_ZoomOut As Image = Small
        Public Shared ReadOnly RibbonPrintPreview_ZoomOutLarge As Image = Large
    End Class

End Namespace

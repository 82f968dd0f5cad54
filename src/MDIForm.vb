' Acts as the main multiple-document window: it creates KuBForm child documents and forwards
' nearly every ribbon command to the active child. Alongside that it manages look-and-feel skins,
' a chart-type gallery, up to five example-file buttons, a most-recent-files list stored in an ini
' file, and the window size and state kept in My.Settings. Load runs a fixed sequence: it shows
' the Start form, hides this form, sets up skins, the recent-files list, the ribbon and examples,
' restores size, checks evaluation, syncs the ribbon, builds the gallery, and starts a timer. Each
' time the tabbed MDI page changes, the ribbon's enabled and checked states are pulled from the
' newly active child.
Imports System.IO
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraCharts
Imports DevExpress.Skins
Imports DevExpress.UserSkins
Imports System.ComponentModel
Imports DevExpress.XtraBars

''' <summary>
''' Child windows are KuBForm instances made only through CreateNewDocument. Most handlers below
''' assign ActiveMdiChild straight to a KuBForm variable and call into it inside a Try, so any
''' failure is reported through ExceptionMessageBox.
''' </summary>
Public Class MDIForm

    Private KubNumber As Integer
    ''' <summary>
    ''' Raised before every document is created, whether it is new, loaded, or fails. Blank
    ''' documents are therefore numbered from 1, and numbers can be skipped: New gives "New Document
    ''' 1", a load then uses 2, and the next New gives "New Document 3".
    ''' </summary>
    Private DocumentIndex As Integer = 0
    ''' <summary>
    ''' Filled from the command line in MDIForm_Load and read once by Timer1_Tick, one second later.
    ''' </summary>
    Private startParam As System.Collections.ObjectModel.ReadOnlyCollection(Of String)
    ''' <summary>
    ''' The six group fields are taken from galChart's existing groups 0 to 5 in CreateChartGallery;
    ''' the item fields are created with the form and only get their settings there.
    ''' </summary>
    Dim GalleryItemGroup1 As DevExpress.XtraBars.Ribbon.GalleryItemGroup
    Dim GalleryItem1 As New DevExpress.XtraBars.Ribbon.GalleryItem
    ''' <summary>
    ''' The tooltip objects are used only by GalleryItem1, the "Bar" entry.
    ''' </summary>
    Dim SuperToolTip1 As New DevExpress.Utils.SuperToolTip
    Dim ToolTipTitleItem1 As New DevExpress.Utils.ToolTipTitleItem
    Dim ToolTipItem1 As New DevExpress.Utils.ToolTipItem
    Dim GalleryItem2 As New DevExpress.XtraBars.Ribbon.GalleryItem
    Dim GalleryItem3 As New DevExpress.XtraBars.Ribbon.GalleryItem
    Dim GalleryItem4 As New DevExpress.XtraBars.Ribbon.GalleryItem
    Dim GalleryItem5 As New DevExpress.XtraBars.Ribbon.GalleryItem
    Dim GalleryItem6 As New DevExpress.XtraBars.Ribbon.GalleryItem
    Dim GalleryItem7 As New DevExpress.XtraBars.Ribbon.GalleryItem
    Dim GalleryItemGroup2 As DevExpress.XtraBars.Ribbon.GalleryItemGroup
    Dim GalleryItem8 As New DevExpress.XtraBars.Ribbon.GalleryItem
    Dim GalleryItem9 As New DevExpress.XtraBars.Ribbon.GalleryItem
    Dim GalleryItem10 As New DevExpress.XtraBars.Ribbon.GalleryItem
    Dim GalleryItem11 As New DevExpress.XtraBars.Ribbon.GalleryItem
    Dim GalleryItem12 As New DevExpress.XtraBars.Ribbon.GalleryItem
    Dim GalleryItem13 As New DevExpress.XtraBars.Ribbon.GalleryItem
    Dim GalleryItem14 As New DevExpress.XtraBars.Ribbon.GalleryItem
    Dim GalleryItem15 As New DevExpress.XtraBars.Ribbon.GalleryItem
    Dim GalleryItemGroup3 As DevExpress.XtraBars.Ribbon.GalleryItemGroup
    Dim GalleryItem16 As New DevExpress.XtraBars.Ribbon.GalleryItem
    Dim GalleryItem17 As New DevExpress.XtraBars.Ribbon.GalleryItem
    Dim GalleryItem18 As New DevExpress.XtraBars.Ribbon.GalleryItem
    Dim GalleryItem19 As New DevExpress.XtraBars.Ribbon.GalleryItem
    Dim GalleryItem20 As New DevExpress.XtraBars.Ribbon.GalleryItem
    Dim GalleryItem21 As New DevExpress.XtraBars.Ribbon.GalleryItem
    Dim GalleryItem22 As New DevExpress.XtraBars.Ribbon.GalleryItem
    Dim GalleryItem23 As New DevExpress.XtraBars.Ribbon.GalleryItem
    Dim GalleryItem24 As New DevExpress.XtraBars.Ribbon.GalleryItem
    Dim GalleryItem25 As New DevExpress.XtraBars.Ribbon.GalleryItem
    Dim GalleryItem26 As New DevExpress.XtraBars.Ribbon.GalleryItem
    Dim GalleryItem27 As New DevExpress.XtraBars.Ribbon.GalleryItem
    Dim GalleryItemGroup4 As DevExpress.XtraBars.Ribbon.GalleryItemGroup
    Dim GalleryItem28 As New DevExpress.XtraBars.Ribbon.GalleryItem
    Dim GalleryItem29 As New DevExpress.XtraBars.Ribbon.GalleryItem
    Dim GalleryItem30 As New DevExpress.XtraBars.Ribbon.GalleryItem
    Dim GalleryItem31 As New DevExpress.XtraBars.Ribbon.GalleryItem
    Dim GalleryItemGroup5 As DevExpress.XtraBars.Ribbon.GalleryItemGroup
    Dim GalleryItem32 As New DevExpress.XtraBars.Ribbon.GalleryItem
    Dim GalleryItem33 As New DevExpress.XtraBars.Ribbon.GalleryItem
    Dim GalleryItem34 As New DevExpress.XtraBars.Ribbon.GalleryItem
    Dim GalleryItem35 As New DevExpress.XtraBars.Ribbon.GalleryItem
    Dim GalleryItem36 As New DevExpress.XtraBars.Ribbon.GalleryItem
    Dim GalleryItem37 As New DevExpress.XtraBars.Ribbon.GalleryItem
    Dim GalleryItemGroup6 As DevExpress.XtraBars.Ribbon.GalleryItemGroup
    Dim GalleryItem38 As New DevExpress.XtraBars.Ribbon.GalleryItem
    Dim GalleryItem39 As New DevExpress.XtraBars.Ribbon.GalleryItem
    Dim GalleryItem40 As New DevExpress.XtraBars.Ribbon.GalleryItem
    Dim GalleryItem41 As New DevExpress.XtraBars.Ribbon.GalleryItem


    ''' <summary>
    ''' TryCast yields Nothing for an active child that is not a KuBForm, where the direct
    ''' assignments in other handlers would raise an exception.
    ''' </summary>
    Private ReadOnly Property CurrentForm() As KuBForm
        Get
            If Me.ActiveMdiChild Is Nothing Then
                Return Nothing
            Else
                Return TryCast(Me.ActiveMdiChild, KuBForm)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Reads DocumentIndex as it is at that moment, so CreateNewDocument must increment the counter
    ''' before reading this.
    ''' </summary>
    Private ReadOnly Property NewDocumentName() As String
        Get
            Return String.Format("New Document {0}", DocumentIndex)
        End Get
    End Property

    ''' <summary>
    ''' Creates a blank document: a Nothing file name selects the CreateNewDocument branch of the
    ''' overload below.
    ''' </summary>
    Private Sub CreateNewDocument()
        CreateNewDocument(Nothing, False)
    End Sub
    ''' <summary>
    ''' A non-Nothing FileName is loaded through KuBForm.LoadDocument, and autoRun is passed on to
    ''' it. Otherwise a blank document is created under NewDocumentName. Either call returns whether
    ''' the form is worth keeping.
    ''' </summary>
    Private Sub CreateNewDocument(ByVal FileName As String, ByVal autoRun As Boolean)
        Dim created As Boolean = False
        Dim frmKub As KuBForm
        ' The increment must come before NewDocumentName is read, so the first blank document is
        ' numbered 1, not 0.
        DocumentIndex += 1
        frmKub = New KuBForm()
        If (Not FileName Is Nothing) Then
            created = frmKub.LoadDocument(FileName, autoRun)
        Else
            created = frmKub.CreateNewDocument(NewDocumentName)
        End If
        ' The form gets its MDI parent in both cases but is shown only if loading or creating
        ' succeeded; otherwise it is disposed.
        frmKub.MdiParent = Me
        If created Then
            frmKub.Show()
        Else
            frmKub.Dispose()
        End If
    End Sub



    ''' <summary>
    ''' Each activation re-registers the help keyword and TopicId navigation for this form. Pressing
    ''' F1 then opens that topic in HelpPrvdr.HelpNamespace, which Load sets only when the help file
    ''' exists.
    ''' </summary>
    Private Sub MDIForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        HelpPrvdr.SetHelpKeyword(Me, "10300")
        HelpPrvdr.SetHelpNavigator(Me, HelpNavigator.TopicId)
        HelpPrvdr.SetShowHelp(Me, True)
    End Sub

    Private Sub MDIForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
    End Sub

    ''' <summary>
    ''' The order matters. Skins are registered before a skin name is applied, the recent-files list
    ''' exists before it is filled, and the ribbon is initialised before InitExamples touches its
    ''' links. The form stays hidden until setup is done, and command-line files are deferred to the
    ''' timer.
    ''' </summary>
    Private Sub MDIForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' Start is shown, and DoEvents lets it paint before the long setup. This form is
            ' hidden until it is made visible again further down.
            Me.Cursor = Cursors.WaitCursor
            Start.Show()
            Application.DoEvents()
            Me.Visible = False
            ' Bonus skins are registered before SkinName is assigned from settings, so a saved
            ' bonus skin name can be resolved.
            DevExpress.UserSkins.BonusSkins.Register()
            DevExpress.Skins.SkinManager.EnableFormSkins()
            defaultLookAndFeel1.LookAndFeel.SkinName = My.Settings.Theme
            Dim skin As SkinContainer
            Dim barItem As BarCheckItem
            ' Adds one BarCheckItem to SubTheme for each registered skin, checked when its caption
            ' equals the current skin name, and routes each click to ThemeChanged.
            For Each skin In SkinManager.Default.Skins
                barItem = New BarCheckItem
                barItem.Caption = skin.SkinName
                barItem.Checked = barItem.Caption = defaultLookAndFeel1.LookAndFeel.SkinName
                SubTheme.AddItem(barItem)
                AddHandler barItem.ItemClick, AddressOf ThemeChanged
            Next
            ' MenuThemeUpdate casts every SubTheme link to BarCheckItem, so the submenu may hold
            ' only check items.
            MenuThemeUpdate()
            ' The list must exist before InitMostRecentFiles fills it from the ini file. The same
            ' image, index 40 of imageCollection2, is used for both the checked and unchecked
            ' label images.
            arMRUList = New MRUArrayList(pcAppMenuFileLabels, imageCollection2.Images(40), imageCollection2.Images(40))
            ' A click on a recent-file label reaches OnLabelClicked with the file path as sender,
            ' and that opens the file.
            AddHandler arMRUList.LabelClicked, AddressOf Me.OnLabelClicked
            InitMostRecentFiles(arMRUList)
            ' Initialises the ribbon before InitExamples indexes grpSamples.ItemLinks and toggles
            ' page visibility.
            Me.RibbonControl1.ForceInitialize()
            InitExamples()
            ' Arguments are only stored here. Timer1_Tick opens them after the form is shown.
            startParam = My.Application.CommandLineArgs
            ' HelpNamespace is left unset when helpkub.chm is not in the startup folder.
            If File.Exists(Application.StartupPath & "\helpkub.chm") Then HelpPrvdr.HelpNamespace = Application.StartupPath & "\helpkub.chm"
            ' Width and Height are applied before WindowState. The state value is the Integer
            ' written by MDIForm_FormClosing and cast back to FormWindowState.
            Me.Width = My.Settings.MDIWidth
            Me.Height = My.Settings.MDIHeight
            ' The size is applied first so it becomes the restore size when the saved state is
            ' Maximized. The state is stored as an Integer by MDIForm_FormClosing.
            Me.WindowState = CType(My.Settings.MDIWindowsState, System.Windows.Forms.FormWindowState)
            Me.Visible = True
            ' When data_demo returns False, a message and the modal Registration dialog follow.
            ' data_demo is then asked again, and the whole ribbon is disabled if it still returns
            ' False.
            If Not data_demo() Then
                MsgBox("Sorry. Evaluation period has expired.")
                Registration.StartPosition = FormStartPosition.CenterScreen
                Registration.ShowDialog()
                If Not data_demo() Then RibbonControl1.Enabled = False
            End If
            ' Called directly because no page change has happened yet. With no child open, it
            ' disables the document commands and clears the toggles.
            xtraTabbedMdiManager1_SelectedPageChanged(sender, e)
            CreateChartGallery()
            ' With a 1000 ms interval, the first tick comes about a second after Load, when
            ' command-line documents are opened.
            Timer1.Interval = 1000
            Timer1.Enabled = True

        Catch ex As Exception
            ' Any exception skips every remaining step of Load after the failing one, including
            ' making the form visible and starting the timer if they had not yet run.
            ExceptionMessageBox.Show(ex)
        End Try
        ' Outside the Try, so the cursor is restored even after an exception.
        Me.Cursor = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' The clicked item's caption is used as the skin name. It is saved to the Theme setting at
    ''' once, the same setting Load reads, and MenuThemeUpdate then moves the check mark to the new
    ''' skin.
    ''' </summary>
    Sub ThemeChanged(ByVal Sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        defaultLookAndFeel1.LookAndFeel.SkinName = e.Item.Caption
        My.Settings.Theme = defaultLookAndFeel1.LookAndFeel.SkinName
        My.Settings.Save()
        MenuThemeUpdate()
    End Sub

    ''' <summary>
    ''' Fills the six existing groups of galChart, in order: bars, point and line, area, pie and
    ''' doughnut, radar and polar, range and Gantt. Each caption must be spelled exactly as a
    ''' DevExpress ViewType member, because ChartGalleryCheckItem matches captions against ViewType
    ''' names. ImageIndex values select images from the gallery's image list.
    ''' </summary>
    Public Sub CreateChartGallery()
        ' Groups(0) to Groups(5) must already exist. A missing group throws, and Load's Catch
        ' reports it.
        GalleryItemGroup1 = galChart.Gallery.Groups(0)
        ' Only this first item gets a Description, a SuperTip and a Tag; the others have just a
        ' caption and an image.
        With GalleryItem1
            .Caption = "Bar"
            .Description = "Bar Chart"
            .ImageIndex = 0
            'ToolTip
            ToolTipTitleItem1.Text = "Bar"
            ' The text line is indented six pixels under the title line, and both are added in
            ' title-then-text order.
            ToolTipItem1.LeftIndent = 6
            ToolTipItem1.Text = "Compare values using vertical bars"
            SuperToolTip1.Items.Add(ToolTipTitleItem1)
            SuperToolTip1.Items.Add(ToolTipItem1)
            GalleryItem1.SuperTip = SuperToolTip1
            GalleryItem1.Tag = 0
        End With
        With GalleryItem2
            .Caption = "StackedBar"
            .ImageIndex = 1
        End With
        With GalleryItem3
            .Caption = "FullStackedBar"
            .ImageIndex = 2
        End With
        With GalleryItem4
            .Caption = "Bar3D"
            .ImageIndex = 18
        End With
        With GalleryItem5
            .Caption = "StackedBar3D"
            .ImageIndex = 42
        End With
        With GalleryItem6
            .Caption = "FullStackedBar3D"
            .ImageIndex = 41
        End With
        With GalleryItem7
            .Caption = "ManhattanBar"
            .ImageIndex = 43
        End With
        ' The AddRange order is the order the items appear in the group.
        GalleryItemGroup1.Items.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItem() {GalleryItem1, GalleryItem2, GalleryItem3, GalleryItem4, GalleryItem5, GalleryItem6, GalleryItem7})

        GalleryItemGroup2 = galChart.Gallery.Groups(1)
        With GalleryItem8
            .Caption = "Bubble"
            .ImageIndex = 69
        End With
        With GalleryItem9
            .Caption = "Point"
            .ImageIndex = 4
        End With
        With GalleryItem10
            .Caption = "Line"
            .ImageIndex = 5
        End With
        With GalleryItem11
            .Caption = "StepLine"
            .ImageIndex = 6
        End With
        With GalleryItem12
            .Caption = "Spline"
            .ImageIndex = 48
        End With
        With GalleryItem13
            .Caption = "Line3D"
            .ImageIndex = 24
        End With
        With GalleryItem14
            .Caption = "StepLine3D"
            .ImageIndex = 25
        End With
        With GalleryItem15
            .Caption = "Spline3D"
            .ImageIndex = 52
        End With
        ' The captions here, such as "StepLine" and "Spline3D", resolve to ViewType.StepLine and
        ' ViewType.Spline3D when clicked.
        GalleryItemGroup2.Items.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItem() {GalleryItem8, GalleryItem9, GalleryItem10, GalleryItem11, _
            GalleryItem12, GalleryItem13, GalleryItem14, GalleryItem15})

        GalleryItemGroup3 = galChart.Gallery.Groups(2)
        With GalleryItem16
            .Caption = "Area"
            .ImageIndex = 20
        End With
        With GalleryItem17
            .Caption = "StackedArea"
            .ImageIndex = 21
        End With
        With GalleryItem18
            .Caption = "FullStackedArea"
            .ImageIndex = 22
        End With
        With GalleryItem19
            .Caption = "SplineArea"
            .ImageIndex = 49
        End With
        With GalleryItem20
            .Caption = "StackedSplineArea"
            .ImageIndex = 50
        End With
        With GalleryItem21
            .Caption = "FullStackedSplineArea"
            .ImageIndex = 51
        End With
        With GalleryItem22
            .Caption = "Area3D"
            .ImageIndex = 30
        End With
        With GalleryItem23
            .Caption = "StackedArea3D"
            .ImageIndex = 31
        End With
        With GalleryItem24
            .Caption = "FullStackedArea3D"
            .ImageIndex = 32
        End With
        With GalleryItem25
            .Caption = "SplineArea3D"
            .ImageIndex = 53
        End With
        With GalleryItem26
            .Caption = "StackedSplineArea3D"
            .ImageIndex = 54
        End With
        With GalleryItem27
            .Caption = "FullStackedSplineArea3D"
            .ImageIndex = 55
        End With

        ' Twelve area variants, flat and 3D, make up the third group.
        GalleryItemGroup3.Items.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItem() {GalleryItem16, GalleryItem17, GalleryItem18, GalleryItem19, _
            GalleryItem20, GalleryItem21, GalleryItem22, GalleryItem23, GalleryItem24, _
            GalleryItem25, GalleryItem26, GalleryItem27})

        GalleryItemGroup4 = galChart.Gallery.Groups(3)
        With GalleryItem28
            .Caption = "Pie"
            .ImageIndex = 3
        End With
        With GalleryItem29
            .Caption = "Doughnut"
            .ImageIndex = 40
        End With
        With GalleryItem30
            .Caption = "Pie3D"
            .ImageIndex = 19
        End With
        With GalleryItem31
            .Caption = "Doughnut3D"
            .ImageIndex = 39
        End With
        GalleryItemGroup4.Items.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItem() {GalleryItem28, GalleryItem29, GalleryItem30, GalleryItem31})

        GalleryItemGroup5 = galChart.Gallery.Groups(4)
        With GalleryItem32
            .Caption = "RadarPoint"
            .ImageIndex = 33
        End With
        With GalleryItem33
            .Caption = "RadarLine"
            .ImageIndex = 34
        End With
        With GalleryItem34
            .Caption = "RadarArea"
            .ImageIndex = 35
        End With
        With GalleryItem35
            .Caption = "PolarPoint"
            .ImageIndex = 36
        End With
        With GalleryItem36
            .Caption = "PolarLine"
            .ImageIndex = 37
        End With
        With GalleryItem37
            .Caption = "PolarArea"
            .ImageIndex = 38
        End With
        GalleryItemGroup5.Items.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItem() {GalleryItem32, GalleryItem33, GalleryItem34, _
            GalleryItem35, GalleryItem36, GalleryItem37})

        ' Gantt and range bars form the last group. Their captions still have to match ViewType
        ' names for a click to change the chart.
        GalleryItemGroup6 = galChart.Gallery.Groups(5)
        With GalleryItem38
            .Caption = "RangeBar"
            .ImageIndex = 15
        End With
        With GalleryItem39
            .Caption = "SideBySideRangeBar"
            .ImageIndex = 17
        End With
        With GalleryItem40
            .Caption = "Gantt"
            .ImageIndex = 14
        End With
        With GalleryItem41
            .Caption = "SideBySideGantt"
            .ImageIndex = 16
        End With
        GalleryItemGroup6.Items.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItem() {GalleryItem38, GalleryItem39, GalleryItem40, GalleryItem41})
    End Sub

    ''' <summary>
    ''' Hides the Examples ribbon page and all five sample buttons, makes sure StartupPath\Examples
    ''' exists, and lists its *.sfcb files. Up to five buttons are then shown, each captioned with a
    ''' file name, and the page appears only when at least one file was found. With seven files,
    ''' iMax becomes 4 and two files get no button. The order is the order Directory.GetFiles
    ''' returns, which is not guaranteed to be sorted.
    ''' </summary>
    Private Sub InitExamples()
        Dim i As Integer
        Dim ex As Exception
        Dim Examples() As String
        Dim iMin, iMax As Integer
        Try
            'Turn Ribbon page "Examples" off, make buttons invisible
            FavTab.Visible = False
            ' grpSamples must hold at least five item links, or indexing throws into the Catch.
            For i = 0 To 4
                grpSamples.ItemLinks(i).Item.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            Next i

            ' Creating the folder on first run means GetFiles never fails on a missing directory;
            ' an empty folder simply leaves the page hidden.
            If Not Directory.Exists(Application.StartupPath & "\Examples") Then Directory.CreateDirectory(Application.StartupPath & "\Examples")
            Examples = Directory.GetFiles(Application.StartupPath & "\Examples", "*.sfcb")
            If Examples.Length > 0 Then
                iMin = 0
                iMax = Examples.Length - 1
                'Button maximum 5
                If Examples.Length > 5 Then iMax = 4
                For i = iMin To iMax
                    grpSamples.ItemLinks(i).Item.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
                    ' The caption is the file name without extension. btnSample_ItemClick
                    ' rebuilds the path from it, so "Sales.sfcb" shows as "Sales" and opens
                    ' StartupPath\Examples\Sales.sfcb.
                    grpSamples.ItemLinks(i).Item.Caption = System.IO.Path.GetFileNameWithoutExtension(Examples(i))
                Next
                FavTab.Visible = True
            End If
        Catch ex
            ExceptionMessageBox.Show(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Finally restores the cursor whether or not creating the document throws.
    ''' </summary>
    Private Sub btnNew_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnNew.ItemClick
        Try
            Me.Cursor = Cursors.WaitCursor
            CreateNewDocument()
        Catch ex As Exception
            ExceptionMessageBox.Show(ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    ''' <summary>
    ''' Closes the active document; any prompting on close is left to KuBForm's own closing
    ''' handling.
    ''' </summary>
    Private Sub btnClose_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnClose.ItemClick
        If (Not Me.CurrentForm Is Nothing) Then
            Me.CurrentForm.Close()
        End If
    End Sub

    ''' <summary>
    ''' The start folder comes from the DefaultSavePath setting, or from getPathToMyDocuments when
    ''' that setting is empty. It is used only if its trimmed length exceeds three characters and
    ''' the folder exists. A bare drive root such as "C:\" (length 3) therefore falls back to
    ''' StartupPath. Cancelling the dialog does nothing.
    ''' </summary>
    Private Sub OpenFile(ByVal autoRun As Boolean)
        Dim ofd = New OpenFileDialog()
        Dim defaultSavePath As String = My.Settings.DefaultSavePath
        If String.IsNullOrEmpty(defaultSavePath) Then defaultSavePath = getPathToMyDocuments()
        If Len(Trim(defaultSavePath)) > 3 AndAlso Directory.Exists(defaultSavePath) Then
            ofd.InitialDirectory = defaultSavePath
        Else
            ofd.InitialDirectory = Application.StartupPath
        End If

        ofd.Filter = "SoftKub Files (*.sfcb)|*.sfcb"
        ofd.Title = "Open"
        If ofd.ShowDialog() = DialogResult.OK Then
            OpenFile(ofd.FileName, autoRun)
        End If
    End Sub
    ''' <summary>
    ''' The path is added to the recent-files list after CreateNewDocument, and whether the load
    ''' succeeded is not known here, so a file that failed to load is still listed.
    ''' </summary>
    Private Sub OpenFile(ByVal KuBName As String, ByVal autoRun As Boolean)
        CreateNewDocument(KuBName, autoRun)
        AddToMostRecentFiles(KuBName, arMRUList)
    End Sub
    ''' <summary>
    ''' Opens a document without running it. btnOpenAndRun differs only in passing autoRun True.
    ''' </summary>
    Private Sub btnOpen_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnOpen.ItemClick
        Try
            Me.Cursor = Cursors.WaitCursor
            OpenFile(False)
        Catch ex As Exception
            ExceptionMessageBox.Show(ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub
    ''' <summary>
    ''' Same flow as btnOpen, but the loaded document runs at once because autoRun is True.
    ''' </summary>
    Private Sub btnOpenAndRun_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnOpenAndRun.ItemClick
        Try
            Me.Cursor = Cursors.WaitCursor
            OpenFile(True)
        Catch ex As Exception
            ExceptionMessageBox.Show(ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try

    End Sub

    ''' <summary>
    ''' The print itself is done by the child's PrintKuB.
    ''' </summary>
    Private Sub btnPrint_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnPrint.ItemClick
        Try
            If (Not Me.ActiveMdiChild Is Nothing) Then
                Dim frmKub As KuBForm = Me.ActiveMdiChild
                frmKub.PrintKuB()
            End If

        Catch ex As Exception
            ExceptionMessageBox.Show(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Leaving early when there is no child happens before the cursor changes. The cursor reset
    ''' after the Try covers both success and exceptions.
    ''' </summary>
    Private Sub btnSave_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnSave.ItemClick
        Try
            If Me.ActiveMdiChild Is Nothing Then Exit Sub
            Me.Cursor = Cursors.WaitCursor
            Dim frmKub As KuBForm = Me.ActiveMdiChild
            frmKub.Save()
        Catch ex As Exception
            ExceptionMessageBox.Show(ex)
        End Try
        Me.Cursor = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' SaveAs on the child, with the same guard and cursor handling as btnSave.
    ''' </summary>
    Private Sub btnSaveAs_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnSaveAs.ItemClick
        Try
            If Me.ActiveMdiChild Is Nothing Then Exit Sub
            Me.Cursor = Cursors.WaitCursor
            Dim frmKub As KuBForm = Me.ActiveMdiChild
            frmKub.SaveAs()
        Catch ex As Exception
            ExceptionMessageBox.Show(ex)
        End Try
        Me.Cursor = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Close raises MDIForm_FormClosing, which persists the recent files and window settings.
    ''' </summary>
    Private Sub btnExit_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnExit.ItemClick
        Me.Close()
    End Sub

    Private Sub MDIForm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing


    End Sub

    ''' <summary>
    ''' The recent-files list is written first. WindowState is stored as an Integer, which Load
    ''' casts back. Everything reaches disk in the single Save call at the end.
    ''' </summary>
    Private Sub MDIForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        SaveMostRecentFiles(arMRUList)
        My.Settings.MDIWindowsState = CType(Me.WindowState, Integer)
        My.Settings.MDIWidth = Me.Width
        My.Settings.MDIHeight = Me.Height
        My.Settings.SkinName = defaultLookAndFeel1.LookAndFeel.SkinName
        My.Settings.Save()

    End Sub

    #Region "Most Recent Files"

    ' MRU File Items
    Private arMRUList As MRUArrayList = Nothing

    ' MRU File that stores path of recently accessed files
    Private mrfFileName As String = "RibbonMRUFiles.ini"

    '---------------------------------------------------------------
    ' File MRU - Methods for tracking and handling MRU documents
    '---------------------------------------------------------------

    'Inner Class for tracking recent files for the app menu.
    Private Class MRUArrayList
        Inherits ArrayList

        ' Private members
        Private container As DevExpress.XtraEditors.PanelControl
        ''' <summary>
        ''' Once the list reaches nine entries, one unpinned entry is dropped before a new one is
        ''' added.
        ''' </summary>
        Private maxRecentFiles As Integer = 9
        Dim imgChecked As System.Drawing.Image
        Dim imgUnchecked As System.Drawing.Image

        'Events
        Public Event LabelClicked As EventHandler

        ' Constructor - stores the label container and the images for later use
        Public Sub New(ByVal cont As DevExpress.XtraEditors.PanelControl, ByVal iChecked As System.Drawing.Image, ByVal iUnchecked As System.Drawing.Image)
            ' The panel passed in becomes the parent of every label this list creates and
            ' disposes.
            MyBase.New()
            imgChecked = iChecked
            imgUnchecked = iUnchecked
            container = cont
        End Sub

        ' Inserts the element at the start (bottom) of the list 
        Public Sub InsertElement(ByVal value As Object)
            ' Accepts both plain paths from OpenFile and "path,checked" lines from the ini file.
            ' The text after the last comma is used as the checked state only if it parses as a
            ' Boolean.
            Dim currentName As String = value.ToString()
            ' A line of the MRU file is "path,checked"; the path itself may hold commas.
            Dim cut As Integer = currentName.LastIndexOf(","c)
            Dim name As String = currentName

            Dim found As Boolean = False

            Dim checked As Boolean = False
            ' "C:\Data\Sales.sfcb,True" gives the name C:\Data\Sales.sfcb with checked True.
            ' "C:\a,b.sfcb" fails to parse "b.sfcb", so the whole string is the name and TryParse
            ' leaves checked False.
            If cut >= 0 AndAlso Boolean.TryParse(currentName.Substring(cut + 1), checked) Then
                name = currentName.Substring(0, cut)
            End If

            ' A path already listed keeps its label's checked state, overriding any value from the
            ' line. Its list entry and label are removed so it can be re-added at index 0.
            ' Tag.Equals is an ordinal, case-sensitive string comparison, so paths differing only
            ' in case count as different files.
            For Each currentLabel As DevExpress.XtraBars.Ribbon.AppMenuFileLabel In container.Controls
                If currentLabel.Tag.Equals(name) Then
                    checked = currentLabel.Checked
                    ' mark as found. Do not return as we want to move this item to the start of the list, hence we will delete the item in this  
                    ' loop and insert it again outside the loop. 
                    MyBase.Remove(name)
                    RemoveHandler currentLabel.LabelClick, AddressOf OnLabelClick
                    currentLabel.Dispose()
                    found = True
                    ' Leaving the loop right after Dispose avoids continuing over a Controls
                    ' collection that disposing the label has just changed.
                    Exit For
                End If
            Next

            Dim insert As Boolean = True

            ' Delete if a file limit has been reached
            If MyBase.Count >= maxRecentFiles Then insert = RemoveLastElement()

            If insert Then
                ' Add the new element to top of list
                MyBase.Insert(0, name)

                ' Add a label control to the Application Menu recent folders collection
                Dim label As New DevExpress.XtraBars.Ribbon.AppMenuFileLabel()
                ' Controls.Add appends, so the collection runs from the oldest surviving label to
                ' this newest one. RemoveLastElement and SetElementsRange depend on that order.
                container.Controls.Add(label)
                label.Tag = name
                ' Text shows only the file name, while Tag keeps the full path used for matching,
                ' saving and opening.
                label.Text = GetFileName(name)
                label.Checked = checked
                label.AutoHeight = True
                label.Dock = DockStyle.Top
                label.Image = imgUnchecked
                label.SelectedImage = imgChecked

                ' Handle the LabelClick event for each label
                AddHandler label.LabelClick, AddressOf OnLabelClick

                ' Change the Range of the labels so that the most recently
                ' used file has the Range 1 and the next has Range 2 etc.
                SetElementsRange()
            End If
        End Sub
        ''' <summary>
        ''' Raises LabelClicked with the path string as sender, not the label. OnLabelClicked relies
        ''' on that and calls sender.ToString().
        ''' </summary>
        Private Sub OnLabelClick(ByVal sender As Object, ByVal e As System.EventArgs)
            RaiseEvent LabelClicked(DirectCast(sender, DevExpress.XtraBars.Ribbon.AppMenuFileLabel).Tag.ToString(), e)
        End Sub

        ' Removes the last element
        Public Function RemoveLastElement() As Boolean
            For i As Integer = 0 To container.Controls.Count - 1
                Dim label As DevExpress.XtraBars.Ribbon.AppMenuFileLabel = TryCast(container.Controls(i), DevExpress.XtraBars.Ribbon.AppMenuFileLabel)
                If Not label.Checked Then
                    MyBase.Remove(label.Tag)
                    RemoveHandler label.LabelClick, AddressOf OnLabelClick
                    label.Dispose()
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' Only the last path segment is kept: C:\Data\Sales.sfcb shows as Sales.sfcb.
        ''' </summary>
        Private Function GetFileName(ByVal obj As Object) As String
            Dim fileInfo As New System.IO.FileInfo(obj.ToString())
            Return fileInfo.Name
        End Function

        ' Sets the label Ranges
        Private Sub SetElementsRange()
            ' Each label's caption is "&N", where N is the label count minus its position. With
            ' three labels, the collection order gets &3, &2 and &1, so the newest label has 1.
            ' The ampersand makes the digit an access key.
            Dim range As Integer = 0
            For Each label As DevExpress.XtraBars.Ribbon.AppMenuFileLabel In container.Controls
                label.Caption = String.Format("&{0}", container.Controls.Count - range)
                range += 1
            Next
        End Sub

        ''' <summary>
        ''' Returns False for a path with no label, so an unknown name is saved as unpinned.
        ''' </summary>
        Public Function GetLabelChecked(ByVal name As String) As Boolean

            For Each fileLabel As DevExpress.XtraBars.Ribbon.AppMenuFileLabel In container.Controls
                If fileLabel.Tag.Equals(name) Then
                    Return fileLabel.Checked
                End If
            Next

            Return False

        End Function
        Private Sub MRUArrayList_LabelClicked(ByVal sender As Object, ByVal e As EventArgs) Handles Me.LabelClicked

        End Sub

    End Class  ' end MRUArrayList

    ''' <summary>
    ''' Creates an empty file on first run. Otherwise every line goes through InsertElement in file
    ''' order. Each insert goes to index 0, so the file's last line ends up as the newest entry,
    ''' which matches the oldest-first order SaveMostRecentFiles writes.
    ''' </summary>
    Private Sub InitMostRecentFiles(ByVal arList As MRUArrayList)
        ' Path of the MRU file in the application data folder
        Dim FileName As String = getPathToAppData() & "\" & mrfFileName

        If Not File.Exists(FileName) Then
            ' File.Create returns an open stream, and it is closed at once so the file is not held
            ' open.
            System.IO.File.Create(FileName).Close()
        Else

            Dim oFile As StreamReader = File.OpenText(FileName)

            Dim oLine As String = oFile.ReadLine

            While oLine IsNot Nothing
                ' If there is a line read it.
                ' Store the strings from the file into the MRU array
                AddToMostRecentFiles(oLine, arList)
                oLine = oFile.ReadLine()
            End While

            oFile.Close()

        End If
    End Sub
    ''' <summary>
    ''' Overwrites the ini file, writing from the last index down to 0, so the oldest entry comes
    ''' first and the newest last. Reading it back through InitMostRecentFiles rebuilds the same
    ''' order and pinned states.
    ''' </summary>
    Private Sub SaveMostRecentFiles(ByVal arList As MRUArrayList)
        Dim oStream As StreamWriter
        Try

            ' CreateText replaces any previous contents, so entries removed from the list vanish
            ' from the file too.
            oStream = File.CreateText(getPathToAppData() & "\" & mrfFileName)
            For i As Integer = arList.Count - 1 To 0 Step -1

                ' Each line is "path,checked", for example "C:\Data\Sales.sfcb,True".
                ' InsertElement splits on the last comma to read it back.
                oStream.WriteLine(String.Format("{0},{1}", arList(i).ToString(), arList.GetLabelChecked(arList(i).ToString())))

            Next

            oStream.Close()
        Catch
            ' Do nothing. Not worried if file cannot be written for some reason
        End Try

    End Sub
    ''' <summary>
    ''' Each added path goes through InsertElement, which handles duplicates, pinning and the
    ''' nine-entry limit.
    ''' </summary>
    Private Sub AddToMostRecentFiles(ByVal name As String, ByVal arList As MRUArrayList)
        arList.InsertElement(name)
    End Sub
    ''' <summary>
    ''' Hides the application menu and repaints before a possibly long load. sender is the path
    ''' string raised by MRUArrayList.OnLabelClick. Opening through OpenFile moves the path to the
    ''' top of the list.
    ''' </summary>
    Private Sub OnLabelClicked(ByVal sender As Object, ByVal e As EventArgs)
        ' Open the file here as it was maybe clicked from the Recent Files in the menu
        ApplicationMenu1.HidePopup()
        Me.Refresh()
        OpenFile(sender.ToString(), False)
    End Sub


#End Region


    ''' <summary>
    ''' Moving forward is delegated to the child's MoveNext; the cursor is changed only when a child
    ''' exists.
    ''' </summary>
    Private Sub btnMoveNext_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnMoveNext.ItemClick
        Try
            If (Not Me.ActiveMdiChild Is Nothing) Then
                Me.Cursor = Cursors.WaitCursor
                Dim frmKub As KuBForm = Me.ActiveMdiChild
                frmKub.MoveNext()
            End If

        Catch ex As Exception
            ExceptionMessageBox.Show(ex)
        End Try
        Me.Cursor = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Refreshing the connection is delegated to the child's ConnectionRefresh.
    ''' </summary>
    Private Sub btnConnectionRefresh_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnConnectionRefresh.ItemClick
        Try
            If Me.ActiveMdiChild Is Nothing Then Exit Sub
            Me.Cursor = Cursors.WaitCursor
            Dim frmKub As KuBForm = Me.ActiveMdiChild
            frmKub.ConnectionRefresh()
        Catch ex As Exception
            ExceptionMessageBox.Show(ex)
        End Try
        Me.Cursor = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' The child's CreateConnection does the work; nothing happens with no document open.
    ''' </summary>
    Private Sub btnNewConnection_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnNewConnection.ItemClick
        Try

            If (Not Me.ActiveMdiChild Is Nothing) Then
                Dim frmKub As KuBForm = Me.ActiveMdiChild
                frmKub.CreateConnection()
            End If
        Catch ex As Exception
            ExceptionMessageBox.Show(ex)
        End Try
    End Sub

    ''' <summary>
    ''' These fixed buttons apply their caption as the skin name, so each caption must equal a
    ''' registered skin name. They persist it to the Theme setting and resync SubTheme, the same way
    ''' ThemeChanged does.
    ''' </summary>
    Private Sub btnTheme_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnBlue.ItemClick, btnCaramel.ItemClick, btnOfficeBlue.ItemClick, btnOfficeBlack.ItemClick, btnOfficeSilver.ItemClick, btnOfficePink.ItemClick, btnMoneyTwins.ItemClick, btnLilian.ItemClick, btnOfficeGreen.ItemClick, btnBlack.ItemClick, btniMaginary.ItemClick, btnAsphalt.ItemClick
        defaultLookAndFeel1.LookAndFeel.SkinName = e.Item.Caption
        My.Settings.Theme = defaultLookAndFeel1.LookAndFeel.SkinName
        My.Settings.Save()
        MenuThemeUpdate()
    End Sub

    ''' <summary>
    ''' Pushes the toggle's new checked state to the active child.
    ''' xtraTabbedMdiManager1_SelectedPageChanged pulls it back when the page changes.
    ''' </summary>
    Private Sub btnChartLabels_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnChartLabels.ItemClick
        Try
            If Me.ActiveMdiChild Is Nothing Then Exit Sub
            Me.Cursor = Cursors.WaitCursor
            Dim frmKub As KuBForm = Me.ActiveMdiChild
            frmKub.ChartHelpLabels = btnChartLabels.Checked
        Catch ex As Exception
            ExceptionMessageBox.Show(ex)
        End Try
        Me.Cursor = Cursors.Arrow

    End Sub

    ''' <summary>
    ''' Keeps the two orientation buttons as opposites. ChartOrient True means the vertical button
    ''' is checked.
    ''' </summary>
    Private Sub btnOrientV_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnOrientV.ItemClick
        Try

            If Me.ActiveMdiChild Is Nothing Then Exit Sub
            Me.Cursor = Cursors.WaitCursor
            Dim frmKub As KuBForm = Me.ActiveMdiChild
            btnOrientH.Checked = Not btnOrientV.Checked
            frmKub.ChartOrient = btnOrientV.Checked
        Catch ex As Exception
            ExceptionMessageBox.Show(ex)
        End Try
        Me.Cursor = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' After mirroring, ChartOrient is still written from btnOrientV, so True keeps meaning
    ''' vertical no matter which button was clicked.
    ''' </summary>
    Private Sub btnOrientH_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnOrientH.ItemClick
        Try
            If Me.ActiveMdiChild Is Nothing Then Exit Sub
            Me.Cursor = Cursors.WaitCursor
            Dim frmKub As KuBForm = Me.ActiveMdiChild
            btnOrientV.Checked = Not btnOrientH.Checked
            frmKub.ChartOrient = btnOrientV.Checked
        Catch ex As Exception
            ExceptionMessageBox.Show(ex)
        End Try
        Me.Cursor = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Shows or hides the child's chart to match the toggle.
    ''' </summary>
    Private Sub btnChartView_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnChartView.ItemClick
        Try
            If Me.ActiveMdiChild Is Nothing Then Exit Sub
            Me.Cursor = Cursors.WaitCursor
            Dim frmKub As KuBForm = Me.ActiveMdiChild
            frmKub.ChartVisible = btnChartView.Checked
        Catch ex As Exception
            ExceptionMessageBox.Show(ex)
        End Try
        Me.Cursor = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' A gallery click both checks the item and changes the active child's chart, because
    ''' ChangeChart is True.
    ''' </summary>
    Private Sub galChart_GalleryItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.Ribbon.GalleryItemClickEventArgs) Handles galChart.GalleryItemClick
        Try
            ChartGalleryCheckItem(e.Item.Caption, True)


        Catch ex As Exception
            ExceptionMessageBox.Show(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Clears the check on every gallery item. For an item whose caption equals ItemCaption, it
    ''' looks for a ViewType whose name matches; if one does, it checks that item and, when
    ''' ChangeChart is True, sets the child's ChartType. "Bar3D" resolves to ViewType.Bar3D. A
    ''' caption with no matching ViewType leaves every item unchecked and the chart unchanged. With
    ''' no active child it returns before clearing anything.
    ''' </summary>
    Public Sub ChartGalleryCheckItem(ByVal ItemCaption As String, ByVal ChangeChart As Boolean)
        Dim Group As Long
        Dim Item As Long
        Dim KubFormCurrent As KuBForm
        Dim vType As DevExpress.XtraCharts.ViewType
        Dim ex As Exception


        Try
            If Me.ActiveMdiChild Is Nothing Then Exit Sub
            KubFormCurrent = Me.ActiveMdiChild
            Me.Cursor = Cursors.WaitCursor
            For Group = 0 To galChart.Gallery.Groups.Count - 1
                For Item = 0 To galChart.Gallery.Groups(Group).Items.Count - 1
                    galChart.Gallery.Groups(Group).Items(Item).Checked = False
                    If (galChart.Gallery.Groups(Group).Items(Item).Caption = ItemCaption) Then
                        ' Exit For leaves only this enum loop, so the outer loops still clear the
                        ' remaining items.
                        For Each vType In System.Enum.GetValues(GetType(DevExpress.XtraCharts.ViewType))
                            If (ItemCaption = vType.ToString()) Then
                                If (ChangeChart) Then KubFormCurrent.ChartType = vType
                                galChart.Gallery.Groups(Group).Items(Item).Checked = True
                                Exit For
                            End If
                        Next
                    End If
                Next
            Next
            Me.Cursor = Cursors.Arrow


        Catch ex
            ExceptionMessageBox.Show(ex)
        End Try
        Me.Cursor = Cursors.Arrow

    End Sub

    Private Sub btnMovePrev_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnMovePrev.ItemClick
        Try
            If (Not Me.ActiveMdiChild Is Nothing) Then
                Me.Cursor = Cursors.WaitCursor
                Dim frmKub As KuBForm = Me.ActiveMdiChild
                frmKub.MovePrevious()
            End If
        Catch ex As Exception
            ExceptionMessageBox.Show(ex)
        End Try
        Me.Cursor = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Also called directly from Load. Every document command is enabled only while a child is
    ''' active. With a child, its tab index, totals, chart labels, orientation, visibility and chart
    ''' type are copied into the ribbon. ChartGalleryCheckItem is called with False, so only the
    ''' gallery check moves. Without a child, all the toggles are cleared.
    ''' </summary>
    Private Sub xtraTabbedMdiManager1_SelectedPageChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles xtraTabbedMdiManager1.SelectedPageChanged
        Try
            Dim IsKuB As Boolean = Not Me.ActiveMdiChild Is Nothing
            Me.subSave.Enabled = IsKuB
            Me.btnSave.Enabled = IsKuB
            Me.btnSaveAs.Enabled = IsKuB
            Me.btnNewConnection.Enabled = IsKuB
            Me.btnConnectionRefresh.Enabled = IsKuB
            Me.btnMovePrev.Enabled = IsKuB
            Me.btnMoveNext.Enabled = IsKuB
            Me.btnBuild.Enabled = IsKuB
            Me.btnChartView.Enabled = IsKuB
            Me.btnChartType.Enabled = IsKuB
            Me.mnuOrient.Enabled = IsKuB
            Me.btnChartLabels.Enabled = IsKuB
            Me.btnPrint.Enabled = IsKuB
            Me.btnPrintChart.Enabled = IsKuB
            Me.btnShowTotals.Enabled = IsKuB
            Me.chkShowGrandTotals.Enabled = IsKuB
            Me.chkShowColumnTotals.Enabled = IsKuB
            If IsKuB Then
                Me.Cursor = Cursors.WaitCursor
                Dim frmKub As KuBForm = Me.ActiveMdiChild
                ' Passes the child's selected tab index so the child can update its wizard group
                ' for that tab.
                frmKub.KubWizardGroupUpdate(frmKub.XtraTabControl1.SelectedTabPageIndex)
                chkShowGrandTotals.Checked = frmKub.ShowColumnGrandTotals
                chkShowColumnTotals.Checked = frmKub.ShowColumnTotals
                btnChartLabels.Checked = frmKub.ChartHelpLabels
                btnOrientV.Checked = frmKub.ChartOrient
                ' Orientation is stored as a single flag, so the horizontal button is always its
                ' opposite.
                btnOrientH.Checked = Not btnOrientV.Checked
                btnChartView.Checked = frmKub.ChartVisible
                btnShowTotals.Checked = frmKub.ChartShowTotals

                ChartGalleryCheckItem(frmKub.ChartType.ToString(), False)
            Else
                btnChartLabels.Checked = False
                btnOrientH.Checked = False
                btnOrientV.Checked = False
                btnChartView.Checked = False
                btnShowTotals.Checked = False
                chkShowGrandTotals.Checked = False
                chkShowColumnTotals.Checked = False
            End If

        Catch ex As Exception
            ExceptionMessageBox.Show(ex)
        End Try
        Me.Cursor = Cursors.Arrow


    End Sub

    ''' <summary>
    ''' Jumps the child to its last tab: with four tab pages, ActiveTab becomes 3.
    ''' </summary>
    Private Sub btnBuild_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnBuild.ItemClick
        Try
            If (Not Me.ActiveMdiChild Is Nothing) Then
                Me.Cursor = Cursors.WaitCursor
                Dim frmKub As KuBForm = Me.ActiveMdiChild
                frmKub.ActiveTab = frmKub.XtraTabControl1.TabPages.Count - 1
            End If
        Catch ex As Exception
            ExceptionMessageBox.Show(ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    ''' <summary>
    ''' Chart printing is done by the child's PrintChart.
    ''' </summary>
    Private Sub btnPrintChart_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnPrintChart.ItemClick
        Try
            If (Not Me.ActiveMdiChild Is Nothing) Then
                Dim frmKub As KuBForm = Me.ActiveMdiChild
                frmKub.PrintChart()
            End If
        Catch ex As Exception
            ExceptionMessageBox.Show(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Checks only the SubTheme item whose caption equals the current skin name and unchecks the
    ''' rest. Every link must be a BarCheckItem, or the CType throws.
    ''' </summary>
    Public Sub MenuThemeUpdate()
        Dim i As Integer
        Dim barItem As BarCheckItem
        For i = 0 To SubTheme.ItemLinks.Count - 1
            barItem = CType(SubTheme.ItemLinks(i).Item, BarCheckItem)
            barItem.Checked = barItem.Caption = defaultLookAndFeel1.LookAndFeel.SkinName
        Next
    End Sub

    ''' <summary>
    ''' Unlike OpenFile, this path does not add the example to the recent-files list.
    ''' </summary>
    Private Sub btnSample_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnSample5.ItemClick, btnSample4.ItemClick, btnSample3.ItemClick, btnSample2.ItemClick, btnSample1.ItemClick
        ' Rebuilds the example path from the button caption set in InitExamples, and runs the
        ' document at once (autoRun True).
        CreateNewDocument(Application.StartupPath & "\Examples\" & e.Item.Caption & ".sfcb", True)
    End Sub
    ''' <summary>
    ''' Shown non-modally with this form as owner, unlike the modal ShowDialog used during the
    ''' evaluation check in Load.
    ''' </summary>
    Private Sub btnRegistration_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRegistration.Click
        ApplicationMenu1.HidePopup()
        Registration.StartPosition = FormStartPosition.CenterScreen
        Registration.Show(Me)
    End Sub
    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        Dim i As Integer
        Timer1.Enabled = False
        ' Command-line arguments are opened one second after Load, on the first tick, with autoRun
        ' True. The timer is disabled first so this runs only once. Any argument ending in ".sfcb",
        ' in any case, is a document.
        For i = 0 To startParam.Count - 1
            If startParam.Item(i).EndsWith(".sfcb", StringComparison.OrdinalIgnoreCase) Then
                ' An empty argument list leaves the loop with nothing to do. Files opened here are
                ' not added to the recent-files list.
                CreateNewDocument(startParam.Item(i), True)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Start, shown at the beginning of Load, stays up until this form is first displayed.
    ''' </summary>
    Private Sub MDIForm_Shown(sender As System.Object, e As System.EventArgs) Handles Me.Shown
        Start.Close()
    End Sub

    ''' <summary>
    ''' Copies the totals toggle into the child's ChartShowTotals.
    ''' </summary>
    Private Sub btnShowTotals_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnShowTotals.ItemClick
        Try
            If Me.ActiveMdiChild Is Nothing Then Exit Sub
            Me.Cursor = Cursors.WaitCursor
            Dim frmKub As KuBForm = Me.ActiveMdiChild
            frmKub.ChartShowTotals = btnShowTotals.Checked
        Catch ex As Exception
            ExceptionMessageBox.Show(ex)
        End Try
        Me.Cursor = Cursors.Arrow
    End Sub
   
    Private Sub btnOrientH_CheckedChanged(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnOrientH.CheckedChanged

    End Sub

    ''' <summary>
    ''' Sends an F1 keystroke to the focused control, so HelpPrvdr opens the topic registered in
    ''' MDIForm_Activated.
    ''' </summary>
    Private Sub btnHelp_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnHelp.ItemClick
        SendKeys.Send("{F1}")

    End Sub

    ''' <summary>
    ''' The upgrade runs before InitializeComponent and before Load reads any setting. The cleared
    ''' flag stays in memory until a later My.Settings.Save, such as the one in ThemeChanged or
    ''' MDIForm_FormClosing.
    ''' </summary>
    Public Sub New()
        ' Check for updates
        If My.Settings.ShouldUpgrade = True Then
            ' Migrate user settings to the new version
            My.Settings.Upgrade()
            My.Settings.ShouldUpgrade = False
        End If
        InitializeComponent()
    End Sub

    Private Sub btnChartView_CheckedChanged(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnChartView.CheckedChanged

    End Sub

    ''' <summary>
    ''' Writes the grand-totals state to the child. It is skipped when no child is active, for
    ''' example when the page-change sync clears the box.
    ''' </summary>
    Private Sub chkShowGrandTotals_CheckedChanged(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles chkShowGrandTotals.CheckedChanged
        Try
            If Me.ActiveMdiChild Is Nothing Then Exit Sub
            Me.Cursor = Cursors.WaitCursor
            Dim frmKub As KuBForm = Me.ActiveMdiChild
            frmKub.ShowColumnGrandTotals = chkShowGrandTotals.Checked
        Catch ex As Exception
            ExceptionMessageBox.Show(ex)
        End Try
        Me.Cursor = Cursors.Arrow

    End Sub

    ''' <summary>
    ''' Writes the column-totals state to the child, with the same no-child guard as the
    ''' grand-totals box.
    ''' </summary>
    Private Sub chkShowColumnTotals_CheckedChanged(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles chkShowColumnTotals.CheckedChanged
        Try
            If Me.ActiveMdiChild Is Nothing Then Exit Sub
            Me.Cursor = Cursors.WaitCursor
            Dim frmKub As KuBForm = Me.ActiveMdiChild
            frmKub.ShowColumnTotals = chkShowColumnTotals.Checked
        Catch ex As Exception
            ExceptionMessageBox.Show(ex)
        End Try
        Me.Cursor = Cursors.Arrow
    End Sub


End Class

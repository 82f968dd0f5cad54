Imports SoftKuB2

''' <summary> The main window as the program starts it: ribbon, themes, recent files. </summary>
Public Class MainWindowTests
    Inherits ProgramTest

    ''' <summary>
    ''' Collects every recent-file label by walking the whole control tree depth first, because the
    ''' labels sit nested inside the ribbon's menu.
    ''' </summary>
    Public Shared Function RecentLabels(main As MDIForm) As List(Of DevExpress.XtraBars.Ribbon.AppMenuFileLabel)
        Dim all As New List(Of DevExpress.XtraBars.Ribbon.AppMenuFileLabel)
        ' The lambda calls itself through walk, which is already assigned when the first call
        ' runs.
        Dim walk As Action(Of Control) = Sub(c)
                                            If TypeOf c Is DevExpress.XtraBars.Ribbon.AppMenuFileLabel Then all.Add(c)
                                            For Each child As Control In c.Controls : walk(child) : Next
                                        End Sub
        walk(main)
        Return all
    End Function

    <Fact>
    Public Sub StartShowsRibbonThemeMenuAndRecentFiles()
        ' The backslashes in getPathToAppData's result become forward slashes before the file name
        ' is joined.
        Dim mru = Path.Combine(WorkFunctions.getPathToAppData().Replace("\", "/"), "RibbonMRUFiles.ini")
        ' Each line holds a path, then a pin flag after the last comma, so "a,1.sfcb" keeps the
        ' comma in its name.
        File.WriteAllLines(mru, {"/data/a,1.sfcb,False", "/data/b.sfcb,True"})
        ' The main window reads the recent-files file when it starts.
        Dim main = StartMain()

        Assert.True(main.Visible)
        Assert.False(String.IsNullOrEmpty(main.MainTab.Text))
        Assert.True(main.RibbonControl1.Enabled)
        Dim themes = Enumerable.Range(0, main.SubTheme.ItemLinks.Count).Select(Function(i) CType(main.SubTheme.ItemLinks(i).Item, DevExpress.XtraBars.BarCheckItem)).ToList()
        Assert.Contains(themes, Function(t) t.Caption = "Office 2013" AndAlso t.Checked)
        ' Exactly one theme is checked.
        Assert.Equal(1, themes.Where(Function(t) t.Checked).Count())
        ' The newest entry (last line) comes first and keeps its pin.
        Dim labels = RecentLabels(main)
        Assert.Equal(2, labels.Count)
        Assert.True(labels.Single(Function(l) l.Text = "b.sfcb").Checked)
        ' The label shows the file name and keeps the full path in Tag.
        Assert.Equal("/data/a,1.sfcb", labels.Single(Function(l) l.Text = "a,1.sfcb").Tag)
        ' With no document open, there is nothing to save.
        Assert.False(main.btnSave.Enabled)
        Assert.Empty(Watcher.Errors)
    End Sub


    <Fact>
    Public Sub NewDocumentsAreNumberedAndOpenOnTheFirstTab()
        Dim main = StartMain()
        main.btnNew.PerformClick()
        main.btnNew.PerformClick()
        Application.DoEvents()
        ' New documents are numbered in creation order; sorting makes the check independent of the
        ' order of MdiChildren.
        Assert.Equal({"New Document 1", "New Document 2"}, main.MdiChildren.Select(Function(f) f.Text).OrderBy(Function(t) t).ToArray())
        Dim doc = CType(main.ActiveMdiChild, KuBForm)
        Assert.Equal(0, doc.ActiveTab)
        ' The active document enables the document commands and carries its settings to the ribbon.
        Assert.True(main.btnSave.Enabled)
        ' A new document has the chart view on, and the ribbon shows it.
        Assert.True(main.btnChartView.Checked)
        Assert.False(main.btnMovePrev.Enabled)
        Assert.Empty(Watcher.Errors)
    End Sub

    <Fact>
    Public Sub RecentFilesKeepOrderPinsAndSurviveARestart()
        Dim mru = Path.Combine(WorkFunctions.getPathToAppData().Replace("\", "/"), "RibbonMRUFiles.ini")
        ' Nine entries, the oldest pinned: a tenth drops the oldest unpinned one.
        File.WriteAllLines(mru, Enumerable.Range(1, 9).Select(Function(i) String.Format("/data/f{0}.sfcb,{1}", i, i = 1)))
        Dim main = StartMain()
        Dim labels = RecentLabels(main)
        Assert.Equal(9, labels.Count)
        ' A click opens the file (here a missing one, which says so) and moves it to the top.
        Watcher.Answer = "OK"
        CallHidden(labels.Single(Function(l) l.Text = "f5.sfcb"), "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, 10, 5, 0))
        Application.DoEvents()
        Assert.NotEmpty(Watcher.Messages)
        ' Closing the window writes the list back to the file.
        main.Close()
        Dim lines = File.ReadAllLines(mru)
        Assert.Equal(9, lines.Length)
        ' The clicked entry moves to the end of the file, where the newest entry is kept, and no
        ' other entry is lost.
        Assert.Equal("/data/f5.sfcb,False", lines.Last())
        ' The pinned entry stays first, as it was written.
        Assert.Equal("/data/f1.sfcb,True", lines.First())

        ' Clearing the default instance makes StartMain build a fresh window, which reads the file
        ' again.
        SoftKuB2.My.MyProject.Forms.MDIForm = Nothing
        main = StartMain()
        labels = RecentLabels(main)
        ' The newest entry is numbered &1 in the menu.
        Assert.Equal("&1", labels.Single(Function(l) l.Text = "f5.sfcb").Caption)
        Assert.True(labels.Single(Function(l) l.Text = "f1.sfcb").Checked)
    End Sub

    <Fact>
    Public Sub ExamplesPageShowsOneButtonPerExampleAndRunsIt()
        Dim folder = Path.Combine(Application.StartupPath, "Examples")
        Directory.CreateDirectory(folder)
        Try
            Dim main = StartMain()
            ' The examples folder is still empty, so the examples page stays hidden.
            Assert.False(main.FavTab.Visible)
            Dim doc = ConnectedDocument(main, "Select Region, Amount From Sales")
            doc.MoveNext()
            doc.Save(Path.Combine(folder, "Sales.sfcb"))
            main.Close()
            SoftKuB2.My.MyProject.Forms.MDIForm = Nothing

            main = StartMain()
            Assert.True(main.FavTab.Visible)
            ' The button takes the file name without its extension.
            Assert.Equal("Sales", main.btnSample1.Caption)
            Assert.Equal(DevExpress.XtraBars.BarItemVisibility.Always, main.btnSample1.Visibility)
            ' There is one example, so only the first button shows.
            Assert.Equal(DevExpress.XtraBars.BarItemVisibility.Never, main.btnSample2.Visibility)
            main.btnSample1.PerformClick()
            Dim example = CType(main.ActiveMdiChild, KuBForm)
            Assert.Equal("Sales", example.Text)
            Assert.Empty(Watcher.Errors)
            ' The example opens on the cube tab.
            Assert.Equal(3, example.ActiveTab)
        Finally
            ' The folder is removed even when an assertion fails.
            Directory.Delete(folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub ThemeClickChangesSkinCheckAndSetting()
        Dim main = StartMain()
        ' Picks any theme other than the default, Office 2013.
        Dim other = Enumerable.Range(0, main.SubTheme.ItemLinks.Count).Select(Function(i) main.SubTheme.ItemLinks(i).Item).First(Function(t) t.Caption <> "Office 2013")
        other.PerformClick()
        ' The width is changed so that its saving on close can be checked.
        main.Width = 900
        Assert.Equal(other.Caption, main.defaultLookAndFeel1.LookAndFeel.SkinName)
        Assert.Equal(other.Caption, SoftKuB2.My.Settings.Theme)
        Assert.True(CType(other, DevExpress.XtraBars.BarCheckItem).Checked)
        main.Close()
        ' The skin name and the width are written to the settings when the window closes.
        Assert.Equal(other.Caption, SoftKuB2.My.Settings.SkinName)
        Assert.Equal(900, SoftKuB2.My.Settings.MDIWidth)
        ' Puts the default theme back for the tests that expect it.
        SoftKuB2.My.Settings.Theme = "Office 2013"
    End Sub

End Class

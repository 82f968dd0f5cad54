Imports SoftKuB2

''' <summary> The main window as the program starts it: ribbon, themes, recent files (J1). </summary>
Public Class MainWindowTests
    Implements IDisposable

    Private ReadOnly Watcher As New DialogWatcher

    Public Shared Function StartMain() As MDIForm
        Dim main = SoftKuB2.My.MyProject.Forms.MDIForm
        main.Show()
        Application.DoEvents()
        Return main
    End Function

    Public Shared Function RecentLabels(main As MDIForm) As List(Of DevExpress.XtraBars.Ribbon.AppMenuFileLabel)
        Dim all As New List(Of DevExpress.XtraBars.Ribbon.AppMenuFileLabel)
        Dim walk As Action(Of Control) = Sub(c)
                                            If TypeOf c Is DevExpress.XtraBars.Ribbon.AppMenuFileLabel Then all.Add(c)
                                            For Each child As Control In c.Controls : walk(child) : Next
                                        End Sub
        walk(main)
        Return all
    End Function

    <Fact>
    Public Sub StartShowsRibbonThemeMenuAndRecentFiles()
        Dim mru = Path.Combine(WorkFunctions.getPathToAppData().Replace("\", "/"), "RibbonMRUFiles.ini")
        File.WriteAllLines(mru, {"/data/a.sfcb,False", "/data/b.sfcb,True"})
        Dim main = StartMain()

        Assert.True(main.Visible)
        Assert.False(String.IsNullOrEmpty(main.MainTab.Text))
        Assert.True(main.RibbonControl1.Enabled)
        Dim themes = Enumerable.Range(0, main.SubTheme.ItemLinks.Count).Select(Function(i) CType(main.SubTheme.ItemLinks(i).Item, DevExpress.XtraBars.BarCheckItem)).ToList()
        Assert.Contains(themes, Function(t) t.Caption = "Office 2013" AndAlso t.Checked)
        Assert.Equal(1, themes.Where(Function(t) t.Checked).Count())
        ' The newest entry (last line) comes first and keeps its pin.
        Dim labels = RecentLabels(main)
        Assert.Equal(2, labels.Count)
        Assert.True(labels.Single(Function(l) l.Text = "b.sfcb").Checked)
        Assert.False(main.btnSave.Enabled)
        Assert.Empty(Watcher.Errors)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Watcher.Dispose()
        SoftKuB2.My.MyProject.Forms.MDIForm.Close()
        SoftKuB2.My.MyProject.Forms.MDIForm = Nothing
    End Sub
End Class

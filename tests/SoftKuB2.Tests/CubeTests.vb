Imports System.ComponentModel
Imports System.Drawing
Imports System.Reflection
Imports DevExpress.Data.PivotGrid
Imports DevExpress.XtraPivotGrid
Imports SoftKuB2

''' <summary> The cube: BuildKuB's layout, summaries, date groups, filters, field moves, drill-down, totals. </summary>
Public Class CubeTests
    Inherits ProgramTest

    ''' <summary>
    ''' Runs the query, places Region in the rows, Year of SaleDate in the columns and Amount in the
    ''' data area with the given summary, the other fields in the filter area, and builds the cube.
    ''' </summary>
    Private Function BuiltCube(main As MDIForm, summary As PivotSummaryType, Optional filters As String() = Nothing) As KuBForm
        ' Select * yields the date parts of SaleDate as separate settings rows, besides the plain
        ' fields.
        Dim doc = ConnectedDocument(main, "Select * From Sales")
        doc.MoveNext()
        For Each r As DataRow In doc.ColumnsSettings.Rows
            ' Column 4 of a settings row holds its caption; column 2 holds its pivot area.
            Select Case CStr(r(4))
                Case "Region" : r(2) = PivotArea.RowArea
                Case "Year of SaleDate" : r(2) = PivotArea.ColumnArea
                Case "Amount" : r(2) = PivotArea.DataArea : r("SummaryType") = summary
                Case Else : r(2) = PivotArea.FilterArea
            End Select
        Next
        ' If turns a missing filter list into an empty one, so the loop then runs zero times.
        For Each v In If(filters, {})
            ' Each filter row pairs a field with a value to keep, and the build applies these
            ' rows, so only those values stay in the cube.
            doc.FilterSettings.Rows.Add("Region", v)
        Next
        main.btnBuild.PerformClick()
        Assert.Equal(3, doc.ActiveTab)
        Return doc
    End Function

    ''' <summary> The cells as the chart reads them: "series/argument" to value. </summary>
    Private Shared Function Cells(doc As KuBForm) As Dictionary(Of String, Double)
        ' The pivot is an IListSource whose rows carry Series, Arguments and Values; ToDictionary
        ' throws if two rows share a series/argument key.
        Return CType(doc.KuB, IListSource).GetList().Cast(Of DataRowView) _
            .ToDictionary(Function(r) CStr(r("Series")) & "/" & CStr(r("Arguments")), Function(r) CDbl(r("Values")))
    End Function

    Private Shared Function Field(doc As KuBForm, caption As String) As PivotGridField
        ' Single throws when no field, or more than one field, has the caption.
        Return doc.KuB.Fields.Cast(Of PivotGridField).Single(Function(f) f.Caption = caption)
    End Function

    Private Shared Function Private_(target As Object, name As String) As Object
        ' Reads a non-public instance field; a wrong name makes GetField return Nothing, and the
        ' call then throws.
        Return target.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(target)
    End Function

    <Fact>
    Public Sub EachSummaryTypeGivesItsValueByYear()
        Dim main = StartMain()
        ' All values are for North in 2023, which holds three sales: their sum of 420 divided by
        ' the count of 3 gives the average of 140.
        Dim expected As New Dictionary(Of PivotSummaryType, Double) From {
            {PivotSummaryType.Sum, 420}, {PivotSummaryType.Average, 140}, {PivotSummaryType.Count, 3},
            {PivotSummaryType.Max, 200}, {PivotSummaryType.Min, 100}}
        For Each kv In expected
            Dim doc = BuiltCube(main, kv.Key)
            Dim values = Cells(doc)
            Assert.Equal(kv.Value, values("North/2023"))
            ' The cube has four series/argument cells whatever the summary type.
            Assert.Equal(4, values.Count)
            ' Accepting the changes leaves the document clean, so closing it asks no save question
            ' and the next summary starts in a fresh document.
            doc.KuBSet.AcceptChanges()
            doc.Close()
        Next
        Assert.Empty(Watcher.Errors)
    End Sub

    <Fact>
    Public Sub SavedFilterIsRestoredByTheBuild()
        Dim main = StartMain()
        Dim doc = BuiltCube(main, PivotSummaryType.Sum, {"North"})
        ' The stored North filter leaves only North's two years.
        Assert.Equal({"North/2023", "North/2024"}, Cells(doc).Keys.OrderBy(Function(k) k).ToArray())
        Assert.Equal(280, Cells(doc)("North/2024"))
    End Sub

    <Fact>
    Public Sub MovingAFieldRewritesTheColumnSettings()
        Dim main = StartMain()
        Dim doc = BuiltCube(main, PivotSummaryType.Sum)
        ' Amount as Integer (FormatTypeEnum 4) keeps that format through the rewrite.
        doc.ColumnsSettings.Rows.Cast(Of DataRow).Single(Function(r) CStr(r(4)) = "Amount")("CellFormatType") = 4
        ' Rebuilding after the format edit makes the pivot's fields carry that format before the
        ' move.
        doc.BuildKuB()
        ' MoveField is not public; calling it acts as a field drag in the pivot would.
        CallHidden(doc.KuB, "MoveField", Field(doc, "Product"), PivotArea.RowArea)
        Dim product = doc.ColumnsSettings.Rows.Cast(Of DataRow).Single(Function(r) CStr(r(4)) = "Product")
        Assert.Equal(CInt(PivotArea.RowArea), CInt(product(2)))
        ' Column 3 holds the position within the area; Product lands at 1, after Region at 0.
        Assert.Equal(1, CInt(product(3)))
        ' The rewrite keeps one settings row per pivot field, with none lost or doubled.
        Assert.Equal(doc.KuB.Fields.Count, doc.ColumnsSettings.Rows.Count)
        Assert.Equal(4, CInt(doc.ColumnsSettings.Rows.Cast(Of DataRow).Single(Function(r) CStr(r(4)) = "Amount")("CellFormatType")))
    End Sub

    <Fact>
    Public Sub TickingFilterValuesRewritesTheFilterSettings()
        Dim main = StartMain()
        Dim doc = BuiltCube(main, PivotSummaryType.Sum)
        ' The lambda reads this variable when the dialog opens, so setting it later changes what
        ' the second dialog ticks.
        Dim southTicked = False
        Watcher.OnForm = Sub(f)
                             ' The filter dialog must hold exactly one checked list, and an OK
                             ' button on its single panel.
                             Dim list = f.Controls.OfType(Of CheckedListBox)().Single()
                             list.SetItemChecked(list.Items.IndexOf("South"), southTicked)
                             f.Controls.OfType(Of Panel)().Single().Controls.OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
                         End Sub
        ' The dialog is modal, so the watcher's timer answers it while this call waits.
        CallHidden(doc.KuB, "ShowFilterDialog", Field(doc, "Region"))
        ' With South unticked, the filter settings keep only the ticked value, North.
        Assert.Equal({"Region|North"}, doc.FilterSettings.Rows.Cast(Of DataRow).Select(Function(r) r(0) & "|" & r(1)).ToArray())
        Assert.DoesNotContain("South/2023", Cells(doc).Keys)
        ' Once saved and checked for changes, clearing the filter drops the saved row and is a change.
        doc.KuBSet.AcceptChanges()
        Assert.False(doc.IsDirty)
        southTicked = True
        CallHidden(doc.KuB, "ShowFilterDialog", Field(doc, "Region"))
        ' Select() returns only current rows, so a saved row that is marked deleted rather than
        ' removed does not count.
        Assert.Empty(doc.FilterSettings.Select())
        Assert.True(doc.IsDirty)
    End Sub

    <Fact>
    Public Sub DoubleClickOnACellOpensItsRows()
        Dim main = StartMain()
        Dim doc = BuiltCube(main, PivotSummaryType.Sum)
        Dim pivot = doc.KuB
        ' The test reads the pivot's private layout fields to find where the first data cell is
        ' drawn.
        Dim colX = CType(Private_(pivot, "_colX"), Integer()), firstData = CInt(Private_(pivot, "_nRowHdr"))
        ' The table top, plus the column header rows times the row height, reaches the first data
        ' row; adding 3 pixels puts the point inside that row.
        Dim y = CInt(Private_(pivot, "_tableTop")) + CInt(Private_(pivot, "_nColHdr")) * CInt(Private_(pivot, "_rowH")) + 3
        ' AutoScrollPosition is zero or negative, so adding it turns content positions into client
        ' coordinates when the pivot is scrolled.
        CallHidden(pivot, "OnMouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, colX(firstData) + 3 + pivot.AutoScrollPosition.X, y + pivot.AutoScrollPosition.Y, 0))
        Dim drill = Application.OpenForms.Cast(Of Form).Single(Function(f) f.Text = "Drill Down Form")
        Dim rows = CType(drill.Controls.OfType(Of DevExpress.XtraGrid.GridControl)().Single().DataSource, PivotDrillDownDataSource)
        ' North in 2023: three sales.
        Assert.Equal(3, rows.RowCount)
        ' The three drilled rows add up to the 420 that the Sum cube shows for North in 2023.
        Assert.Equal(420, rows.Cast(Of DataRowView).Sum(Function(r) CDbl(r("Amount"))))
        ' Esc closes it and its size is remembered.
        drill.Size = New Size(510, 310)
        ' Escape on key-up closes the form and stores its size in the settings.
        CallHidden(drill, "OnKeyUp", New KeyEventArgs(Keys.Escape))
        Assert.True(drill.IsDisposed)
        Assert.Equal(New Size(510, 310), SoftKuB2.My.Settings.frmDrillDownSize)
    End Sub

    <Fact>
    Public Sub TotalsFollowTheRibbonChecks()
        Dim main = StartMain()
        Dim doc = BuiltCube(main, PivotSummaryType.Sum)
        ' The chart takes the grand total column as an argument while the pivot shows it.
        main.btnShowTotals.PerformClick()
        Assert.True(doc.ChartShowTotals)
        ' North's grand total is 700: 420 for 2023 plus 280 for 2024.
        Assert.Equal(700, Cells(doc)("North/Grand Total"))
        ' The same value leaves the document clean; a new one is written to it.
        doc.KuBSet.AcceptChanges()
        ' Writing the current value back must not count as a change.
        doc.ShowColumnTotals = doc.ShowColumnTotals
        Assert.False(doc.IsDirty)
        main.chkShowGrandTotals.Checked = False
        Assert.False(doc.ShowColumnGrandTotals)
        ' The setting is stored in the document as the text of the Boolean.
        Assert.Equal("False", doc.ReadParameter("ShowColumnGrandTotals", ""))
        Assert.DoesNotContain("North/Grand Total", Cells(doc).Keys)
        main.chkShowGrandTotals.Checked = True
        Assert.Contains("North/Grand Total", Cells(doc).Keys)
    End Sub
End Class

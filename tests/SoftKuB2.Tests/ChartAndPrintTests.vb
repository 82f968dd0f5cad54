Imports System.Reflection
Imports DevExpress.XtraCharts
Imports SoftKuB2

''' <summary> The chart settings of a document and the two print previews. </summary>
Public Class ChartAndPrintTests
    Inherits ProgramTest

    ''' <summary>
    ''' Gives a document on the chart tab built from Region and Amount, with Amount as its only data
    ''' field; the gallery, ribbon and print tests all start from it.
    ''' </summary>
    Private Function BuiltDocument(main As MDIForm) As KuBForm
        Dim doc = ConnectedDocument(main, "Select Region, Amount From Sales")
        ' Running the query fills the column settings; before it there is no row 1 to edit.
        doc.MoveNext()
        ' Row 1 is Amount, because the settings rows follow the query's columns; column 2 of a
        ' settings row holds its pivot area.
        doc.ColumnsSettings.Rows(1)(2) = CByte(DevExpress.XtraPivotGrid.PivotArea.DataArea)
        doc.ActiveTab = 3
        ' Fails early if the switch to tab 3 was refused, so the chart checks never run on the
        ' wrong tab.
        Assert.Equal(3, doc.ActiveTab)
        Return doc
    End Function

    <Fact>
    Public Sub GalleryChoiceChangesTheChartAndItsStoredType()
        Dim main = StartMain()
        Dim doc = BuiltDocument(main)
        ' A new document's chart starts as a line.
        Assert.Equal(ViewType.Line, doc.ChartType)
        main.ChartGalleryCheckItem("Bar3D", True)
        Assert.Equal(ViewType.Bar3D, doc.ChartType)
        ' The chart type is stored in the document as the enum's integer, written as text.
        Assert.Equal(CInt(ViewType.Bar3D).ToString(), doc.ReadParameter("ChartViewType", ""))
        Assert.IsType(Of Diagram3D)(doc.DE_Chart.Diagram)
        ' Pies show argument and value as a percent.
        main.ChartGalleryCheckItem("Pie", True)
        Assert.Equal(NumericFormat.Percent, doc.ChartFormat)
        Assert.Equal("{A}; {V}", doc.DE_Chart.SeriesTemplate.PointOptions.Pattern)
        Assert.Equal(CInt(NumericFormat.Percent).ToString(), doc.ReadParameter("ChartFormat", ""))
        ' A caption that is no chart type changes nothing.
        main.ChartGalleryCheckItem("NoSuchChart", True)
        Assert.Equal(ViewType.Pie, doc.ChartType)
        ' Other types go back to plain values.
        main.ChartGalleryCheckItem("Line", True)
        Assert.Equal(NumericFormat.General, doc.ChartFormat)
        Assert.Equal(CInt(NumericFormat.General).ToString(), doc.ReadParameter("ChartFormat", ""))
    End Sub

    <Fact>
    Public Sub LastDataFieldSetsBothLabelFormatAndPrecision()
        Dim main = StartMain()
        ' Amount is selected twice, the second time under the alias Twice, so two data fields read
        ' the same column.
        Dim doc = ConnectedDocument(main, "Select Region, Amount, Amount As Twice From Sales")
        doc.MoveNext()
        ' Amount as Integer, then Twice with no format: the chart labels take Twice's General.
        doc.ColumnsSettings.Rows(1)(2) = CByte(DevExpress.XtraPivotGrid.PivotArea.DataArea)
        doc.ColumnsSettings.Rows(1)("CellFormatType") = 4
        ' Twice goes to the data area after Amount and keeps no format; being the last data field,
        ' it decides the labels.
        doc.ColumnsSettings.Rows(2)(2) = CByte(DevExpress.XtraPivotGrid.PivotArea.DataArea)
        doc.ActiveTab = 3
        main.ChartGalleryCheckItem("Bar", True)
        Assert.Equal(NumericFormat.General, doc.ChartFormat)
        ' The precision is taken from the same last data field as the format, not from Amount's
        ' Integer setting.
        Assert.Equal(8, doc.ChartPrecision)
    End Sub

    <Fact>
    Public Sub RibbonChartOptionsReachTheDocumentAndSurviveAReload()
        Dim main = StartMain()
        Dim doc = BuiltDocument(main)
        main.btnChartLabels.PerformClick()
        main.btnOrientV.PerformClick()
        ' A new document has the chart view checked, so this click hides the chart.
        main.btnChartView.PerformClick()
        Assert.True(doc.ChartHelpLabels)
        Assert.True(doc.ChartOrient)
        ' The two orientation buttons exclude each other, so checking V clears H.
        Assert.False(main.btnOrientH.Checked)
        Assert.False(doc.ChartVisible)
        Assert.Equal(DevExpress.Utils.DefaultBoolean.True, doc.DE_Chart.SeriesTemplate.LabelsVisibility)
        ' A unique temporary name, so repeated or parallel runs never share a file.
        Dim file = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".sfcb")
        doc.Save(file)
        Dim reopened = SaveAndOpenTests.Open(main, file, False)
        ' The file can be deleted once reopened, because the reopened document already holds its
        ' settings.
        IO.File.Delete(file)
        Assert.True(reopened.ChartHelpLabels)
        Assert.True(reopened.ChartOrient)
        Assert.False(reopened.ChartVisible)
        ' Activating the reopened document carries its options to the ribbon.
        Assert.True(main.btnOrientV.Checked)
        Assert.False(main.btnChartView.Checked)
    End Sub

    Private Shared Function PreviewPages(preview As PrintKuBPreview) As IList
        Dim ps = preview.PrintControl1.PrintingSystem
        ' PrintingSystem keeps its page list in a non-public Pages property, read here by
        ' reflection; if that property were missing, GetProperty would return Nothing and the call
        ' would throw.
        Return CType(ps.GetType().GetProperty("Pages", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(ps), IList)
    End Function

    <Fact>
    Public Sub PrintsOpenPreviewsWithPages()
        Dim main = StartMain()
        Dim doc = BuiltDocument(main)
        main.btnPrint.PerformClick()
        main.btnPrintChart.PerformClick()
        ' Each print button opens its own preview form, and both are found among the open forms by
        ' their type.
        Dim previews = Application.OpenForms.OfType(Of PrintKuBPreview)().ToList()
        Assert.Equal(2, previews.Count)
        For Each p In previews
            ' A preview with no pages would mean that nothing was rendered.
            Assert.NotEmpty(PreviewPages(p))
            p.Close()
        Next
        Assert.True(doc.KuB.IsPrintingAvailable)
        ' The watcher records every error box it closed, and none may have appeared.
        Assert.Empty(Watcher.Errors)
    End Sub
End Class

Imports SoftKuB2

''' <summary> The document wizard against the test database: connection, SQL, query, column settings. </summary>
Public Class DocumentTests
    Inherits ProgramTest

    Private Shared Function SettingsRow(doc As KuBForm, caption As String) As DataRow
        ' Column 4 holds the caption; Single throws if no row, or more than one row, has it.
        Return doc.ColumnsSettings.Rows.Cast(Of DataRow).Single(Function(r) CStr(r(4)) = caption)
    End Function

    <Fact>
    Public Sub NewConnectionGoesThroughDataLinkDialogToOdbc()
        Dim main = StartMain()
        Dim doc = NewDocument(main)
        Dim typed = "Provider=SQLOLEDB;Data Source=x"
        ' The data link dialog is modal, and the handler types the string and presses OK; typed is
        ' read when the dialog opens, so the second click gets the string set further down.
        Watcher.OnForm = Sub(f)
                             f.Controls("ConnectionStringBox").Text = typed
                             CType(f.Controls("OKButton"), Button).PerformClick()
                         End Sub
        ' A string that fails to open says why and leaves no "Making Connection..." behind.
        main.btnNewConnection.PerformClick()
        ' The SQLOLEDB string fails to open, which shows exactly one error box.
        Assert.Single(Watcher.Errors)
        Assert.Equal(DevExpress.XtraBars.BarItemVisibility.Never, main.ProgressBar.Visibility)
        ' An MSDASQL provider string that names a data source ends up as the plain ODBC DSN
        ' string.
        typed = "Provider=MSDASQL.1;Data Source=SoftKuB2Test"
        main.btnNewConnection.PerformClick()
        Assert.Equal(TestDsn, doc.ConnectionString)
        Assert.Equal(ConnectionState.Open, doc.ODBCConn.State)
        ' No OLE DB connection is kept once the ODBC connection is open.
        Assert.Null(doc.MyConn)
        Assert.Equal(TestDsn, doc.ReadParameter("Connection String", ""))
        ' The only error is still the one from the first attempt.
        Assert.Single(Watcher.Errors)
    End Sub

    <Fact>
    Public Sub RefreshReopensTheStoredStringAndTheBoxHidesThePassword()
        Dim main = StartMain()
        Dim doc = NewDocument(main)
        doc.ConnectionString = "Password=secret;" & TestDsn
        ' The path box shows the string without its Password entry.
        Assert.Equal(TestDsn, doc.MyBasePath.Text)
        doc.btnConnectionRefresh.PerformClick()
        Assert.Equal(ConnectionState.Open, doc.ODBCConn.State)
        ' The document keeps the full string, password included, and the refresh opens the
        ' connection with it.
        Assert.Equal("Password=secret;" & TestDsn, doc.ReadParameter("Connection String", ""))
        ' A trailing Password entry is hidden too.
        doc.ConnectionString = TestDsn & ";Password=secret"
        ' Removing a trailing Password entry leaves the semicolon before it, so the box shows the
        ' DSN followed by ";".
        Assert.Equal(TestDsn & ";", doc.MyBasePath.Text)
    End Sub

    <Fact>
    Public Sub FailedRefreshSaysWhyThenOffersTheDataLinkDialog()
        Dim main = StartMain()
        Dim doc = NewDocument(main)
        Dim offered As Boolean = False
        ' Records whether the dialog offered after the failure is the data link form, then cancels
        ' it.
        Watcher.OnForm = Sub(f)
                             offered = f.Name = "DataLinksForm"
                             CType(f.Controls("CancelButton"), Button).PerformClick()
                         End Sub
        doc.ConnectionString = "DSN=NoSuchSource"
        main.btnConnectionRefresh.PerformClick()
        ' The failed DSN gives a message box rather than the error box.
        Assert.Single(Watcher.Messages)
        Assert.True(offered)
        ' An OLE DB string that cannot open gives the error box and clears the status.
        doc.ConnectionString = "Provider=SQLOLEDB;Data Source=x"
        main.btnConnectionRefresh.PerformClick()
        Assert.Single(Watcher.Errors)
        Assert.Equal(DevExpress.XtraBars.BarItemVisibility.Never, main.ProgressBar.Visibility)
    End Sub

    <Fact>
    Public Sub QueryBuilderAndSqlPaneStayInStep()
        Dim main = StartMain()
        ' The SQL starts empty, so the builder's double-click is what writes the query.
        Dim doc = ConnectedDocument(main, "")
        ' A double-click on a table the builder lists (read through ODBC's SQLTables) writes its query.
        Dim tables = CType(doc.QB.Controls("Tables"), ListBox)
        tables.SelectedItem = "Sales"
        ' OnDoubleClick is protected; calling it acts as a user's double-click on the selected
        ' table.
        CallHidden(tables, "OnDoubleClick", EventArgs.Empty)
        Assert.Equal("Select * From Sales", doc.MySql.Text)
        doc.MySql.Text = "Select Product From Sales"
        ' Leaving the SQL pane copies its text back to the builder.
        CallHidden(doc.MySql, "OnLeave", EventArgs.Empty)
        Assert.Equal("Select Product From Sales", doc.QB.SQL)
    End Sub

    <Fact>
    Public Sub QueryFillsResultAndColumnSettingsWithDateParts()
        Dim main = StartMain()
        Dim doc = ConnectedDocument(main, "Select * From Sales")
        ' Moving on from tab 0 runs the query.
        main.btnMoveNext.PerformClick()
        Assert.Equal(1, doc.ActiveTab)
        ' The test table Sales holds twelve rows.
        Assert.Equal(12, doc.KuBData.Rows.Count)
        Assert.Same(doc.KuBData, doc.QueryResultGrid.DataSource)
        ' Year, Quarter, Month and Week rows come before the date itself; the date row goes to the
        ' filter area, every other field to the row area.
        Dim expected = {
            ({"Year of SaleDate", 1, 0, 1}), ({"Quarter of SaleDate", 2, 0, 2}), ({"Month of SaleDate", 1, 1, 3}),
            ({"Week of SaleDate", 2, 1, 4}), ({"SaleDate", 2, 4, 0}), ({"Region", 0, 5, 0}), ({"Product", 0, 6, 0}), ({"Amount", 0, 7, 0})}
        ' There are eight rows: the four date parts, the date itself, and the three other fields.
        Assert.Equal(expected.Length, doc.ColumnsSettings.Rows.Count)
        For i As Integer = 0 To expected.Length - 1
            Dim row = doc.ColumnsSettings.Rows(i)
            ' Columns 4, 2 and 3 hold the caption, pivot area and position; Year and Month take
            ' column-area positions 0 and 1, while Quarter and Week take filter positions 0 and 1.
            Assert.Equal(expected(i)(0), row(4))
            Assert.Equal(CInt(expected(i)(1)), CInt(row(2)))
            Assert.Equal(CInt(expected(i)(2)), CInt(row(3)))
        Next
        ' Column 5 holds the group interval, and the first row, Year, groups SaleDate by year.
        Assert.Equal(CInt(DevExpress.XtraPivotGrid.PivotGroupInterval.DateYear), CInt(doc.ColumnsSettings.Rows(0)(5)))
        Assert.Equal("Select * From Sales", doc.ReadParameter("SQL String", ""))
    End Sub

    <Fact>
    Public Sub QueryWithoutConnectionOrWithBrokenSqlKeepsTheFirstTab()
        Dim main = StartMain()
        Dim doc = NewDocument(main)
        doc.MySql.Text = "Select * From Sales"
        doc.MoveNext()
        ' Without a connection, the query is refused with a message rather than an error box.
        Assert.StartsWith("Connection does not exist.", Watcher.Messages.Single())
        Assert.Equal(0, doc.ActiveTab)

        ' A SELECT with no FROM clause fails in the database and shows the error box.
        doc = ConnectedDocument(main, "Select *")
        doc.MoveNext()
        Assert.Single(Watcher.Errors)
        Assert.Equal(0, doc.ActiveTab)
        Assert.Equal(DevExpress.XtraBars.BarItemVisibility.Never, main.ProgressBar.Visibility)
    End Sub

    <Fact>
    Public Sub ColumnSettingEditReachesTheDocumentAndMakesItDirty()
        Dim main = StartMain()
        Dim doc = ConnectedDocument(main, "Select Region, Amount From Sales")
        doc.MoveNext()
        doc.MoveNext()
        ' Two steps forward reach the column settings tab.
        Assert.Equal(2, doc.ActiveTab)
        ' As after a save: the query's own changes are accepted.
        doc.KuBSet.AcceptChanges()
        Assert.False(doc.IsDirty)
        Dim grid = doc.ColumnsSettingsGrid.Controls.OfType(Of DataGridView)().First()
        ' The grid's rows are addressed by the index of the matching row in the settings table.
        Dim amount = doc.ColumnsSettings.Rows.IndexOf(SettingsRow(doc, "Amount"))
        ' Grid column 2 edits the area and grid column 7 the summary type, as a user's edits
        ' would.
        grid(2, amount).Value = CByte(DevExpress.XtraPivotGrid.PivotArea.DataArea)
        grid(7, amount).Value = CInt(DevExpress.Data.PivotGrid.PivotSummaryType.Max)
        Assert.Equal(CInt(DevExpress.XtraPivotGrid.PivotArea.DataArea), CInt(SettingsRow(doc, "Amount")(2)))
        Assert.Equal(CInt(DevExpress.Data.PivotGrid.PivotSummaryType.Max), CInt(SettingsRow(doc, "Amount")("SummaryType")))
        ' The edits count as changes against the accepted state.
        Assert.True(doc.IsDirty)
    End Sub

    <Fact>
    Public Sub TabsRunTheQueryOnlyForward()
        Dim main = StartMain()
        Dim doc = ConnectedDocument(main, "Select * From Sales")
        ' Jumping straight to tab 2 runs the query on the way.
        doc.ActiveTab = 2
        Dim firstRun = doc.KuBData
        Assert.Equal(12, firstRun.Rows.Count)
        main.btnMovePrev.PerformClick()
        Assert.Equal(1, doc.ActiveTab)
        ' Stepping back does not run the query again, so the table is the same object.
        Assert.Same(firstRun, doc.KuBData)
        Assert.True(main.btnMovePrev.Enabled)
        main.btnBuild.PerformClick()
        Assert.Equal(3, doc.ActiveTab)
        ' Tab 3 is the last tab, so there is no next step.
        Assert.False(main.btnMoveNext.Enabled)
        doc.ActiveTab = 0
        doc.MySql.Text = "Select Region, Amount From Sales"
        doc.ActiveTab = 1
        ' After the SQL changed, moving forward runs the query again and gives a new table.
        Assert.NotSame(firstRun, doc.KuBData)
        ' The result grid shows the new query's columns.
        Assert.Equal({"Region", "Amount"}, doc.GridView1.Columns.Select(Function(c) c.FieldName))
        ' Build after the SQL was changed runs the new query first.
        doc.ActiveTab = 0
        doc.MySql.Text = "Select * From Sales Where Region = 'North'"
        main.btnBuild.PerformClick()
        Assert.Equal(3, doc.ActiveTab)
        Assert.Equal(doc.MySql.Text, doc.ReadParameter("SQL String", ""))
        ' Every row is North, so the build used the new WHERE clause.
        Assert.True(doc.KuBData.Rows.Cast(Of DataRow).All(Function(r) CStr(r("Region")) = "North"))
    End Sub

    <Fact>
    Public Sub RegistrationRefusesEmptyNameAndWrongKey()
        Dim reg = SoftKuB2.My.MyProject.Forms.Registration
        reg.Show()
        ' The registration key box is filled when the form shows.
        Assert.False(String.IsNullOrEmpty(reg.txtRegKey.Text))
        reg.RegFirstName.Text = ""
        reg.btnRegister.PerformClick()
        reg.RegFirstName.Text = "Ann"
        reg.txtAnswerKey.Text = "123"
        reg.btnRegister.PerformClick()
        ' The empty name and the wrong key each give one message, in that order.
        Assert.Equal({"Invalid First Name", "Sorry. Your answer key is wrong."}, Watcher.Messages.ToArray())
        ' The typed answer key is written to the settings even though it was refused.
        Assert.Equal("123", SoftKuB2.My.Settings.RegKey)
        Assert.False(WorkFunctions.text_out())
        reg.Close()
    End Sub

    <Fact>
    Public Sub ErrorBoxCarriesTheExceptionAsXml()
        Dim thrown As Exception = Nothing
        Try
            Dim t As New DataTable
            t.Columns.Add("a")
            ' Adding a second column with the same name throws from DataColumnCollection.
            t.Columns.Add("a")
        Catch ex As Exception
            thrown = ex
        End Try
        ' The box is created but never shown, and Using disposes it.
        Using box As New frmExceptionMessageBox(thrown)
            Assert.Equal(thrown.Message, box.lblMessageText.Text)
            Dim xml = XDocument.Parse(box.Exception.ToXML())
            Assert.Equal(thrown.Message, xml.Root.Element("Message").Value)
            ' ClassName names the type that threw.
            Assert.Equal("System.Data.DataColumnCollection", xml.Root.Element("ClassName").Value)
        End Using
    End Sub
End Class

' Stand-in for Active Query Builder (the commercial visual SQL query designer): a plain control that holds the
' SQL text and lists the tables of its metadata provider's connection.
Imports System.Data.Common

Namespace ActiveDatabaseSoftware.ActiveQueryBuilder

    ' Holds the query text; lists the connection's tables (a double-click selects all rows of one).
    Public Class QueryBuilder
        Inherits Control

        Private _sql As String = ""
        Private ReadOnly _status As New Label With {.Name = "Status", .Dock = DockStyle.Top, .Height = 36, .Text = "Tables"}
        Private ReadOnly _tables As New ListBox With {.Name = "Tables", .Dock = DockStyle.Fill, .IntegralHeight = False}
        Friend ReadOnly Builders As New List(Of PlainTextSQLBuilder)

        Public ReadOnly Property AddObjectFormOptions As New AddObjectFormOptions
        Public ReadOnly Property CriteriaListOptions As New CriteriaListOptions
        Public ReadOnly Property FieldListOptions As New FieldListOptions
        Public ReadOnly Property MetadataTreeOptions As New MetadataTreeOptions
        Public ReadOnly Property QueryStructureTreeOptions As New QueryStructureTreeOptions
        ''' <summary>
        ''' These appearance and behaviour settings are only stored here; the control draws no
        ''' diagram or tree, so none of them changes what is shown.
        ''' </summary>
        Public Property DiagramObjectColor As Color = SystemColors.Window
        Public Property DiagramObjectFont As Font
        Public Property TreeFont As Font
        Public Property SleepModeText As String
        Public Property SnapSize As Size
        Public Property UseAltNames As Boolean
        Public Property MetadataProvider As Component
        Public Property SyntaxProvider As UniversalSyntaxProvider

        Public Sub New()
            Controls.Add(_tables)
            Controls.Add(_status)
            AddHandler _tables.DoubleClick, Sub()
                                                If _tables.SelectedItem IsNot Nothing Then SQL = "Select * From " & CStr(_tables.SelectedItem)
                                            End Sub
        End Sub

        ' Setting the text makes every PlainTextSQLBuilder bound to this builder raise SQLUpdated.
        Public Property SQL As String
            Get
                Return _sql
            End Get
            Set(value As String)
                ' Any text is kept as given, with null becoming empty, and is never parsed; the
                ' real QueryBuilder parses assigned SQL into its visual query model.
                _sql = If(value, "")
                For Each b In Builders.ToArray()
                    b.RaiseSQLUpdated()
                Next
            End Set
        End Property

        ' Lists the table names that the metadata provider's connection reports, or why they could not be read.
        Public Sub RefreshMetadata()
            _tables.Items.Clear()
            _status.Text = "Tables"
            Dim conn As DbConnection = Nothing
            If TypeOf MetadataProvider Is ODBCMetadataProvider Then conn = DirectCast(MetadataProvider, ODBCMetadataProvider).Connection
            If TypeOf MetadataProvider Is OLEDBMetadataProvider Then conn = DirectCast(MetadataProvider, OLEDBMetadataProvider).Connection
            If conn Is Nothing OrElse conn.State <> ConnectionState.Open Then
                _status.Text = "Tables: no open connection"
                Return
            End If
            Try
                Dim t As DataTable
                Try
                    t = conn.GetSchema("Tables")
                Catch ex As Exception When TypeOf conn Is Odbc.OdbcConnection
                    ' Mono's OdbcConnection.GetSchema lacks its metadata resource; ask the driver manager instead.
                    t = OdbcTables(conn.ConnectionString)
                End Try
                For Each r As DataRow In t.Rows
                    If Not t.Columns.Contains("TABLE_TYPE") OrElse Not r("TABLE_TYPE").ToString().StartsWith("SYSTEM", StringComparison.OrdinalIgnoreCase) Then
                        _tables.Items.Add(CStr(r("TABLE_NAME")))
                    End If
                Next
            Catch ex As Exception
                _status.Text = "Tables could not be read: " & ex.Message
            End Try
        End Sub

        ' ODBC's driver manager (odbc32.dll, which Mono maps to unixODBC's libodbc.so.2). Handle types 1 environment,
        ' 2 connection, 3 statement; 200 is SQL_ATTR_ODBC_VERSION, -3 SQL_NTS, 1 SQL_C_CHAR.
        Private Declare Function SQLAllocHandle Lib "odbc32.dll" (type As Short, input As IntPtr, ByRef output As IntPtr) As Short
        Private Declare Function SQLSetEnvAttr Lib "odbc32.dll" (env As IntPtr, attribute As Integer, value As IntPtr, length As Integer) As Short
        Private Declare Function SQLDriverConnect Lib "odbc32.dll" (dbc As IntPtr, window As IntPtr, inString As String, inLength As Short, outString As IntPtr, outSize As Short, outLength As IntPtr, completion As UShort) As Short
        Private Declare Function SQLTables Lib "odbc32.dll" (stmt As IntPtr, catalog As IntPtr, catalogLength As Short, schema As IntPtr, schemaLength As Short, table As IntPtr, tableLength As Short, type As String, typeLength As Short) As Short
        Private Declare Function SQLFetch Lib "odbc32.dll" (stmt As IntPtr) As Short
        Private Declare Function SQLGetData Lib "odbc32.dll" (stmt As IntPtr, column As UShort, targetType As Short, buffer As Text.StringBuilder, size As IntPtr, ByRef length As IntPtr) As Short
        Private Declare Function SQLDisconnect Lib "odbc32.dll" (dbc As IntPtr) As Short
        Private Declare Function SQLFreeHandle Lib "odbc32.dll" (type As Short, handle As IntPtr) As Short

        ' The names of the tables (TABLE_NAME, column 3 of SQLTables) on a second connection with the same string.
        Private Shared Function OdbcTables(connectionString As String) As DataTable
            Dim t As New DataTable, env, dbc, stmt, length As IntPtr, name As New Text.StringBuilder(256)
            t.Columns.Add("TABLE_NAME")
            Try
                SQLAllocHandle(1, IntPtr.Zero, env)
                SQLSetEnvAttr(env, 200, New IntPtr(3), 0)
                SQLAllocHandle(2, env, dbc)
                If SQLDriverConnect(dbc, IntPtr.Zero, connectionString, -3, IntPtr.Zero, 0, IntPtr.Zero, 0) < 0 Then Throw New Exception("ODBC could not connect with " & connectionString)
                SQLAllocHandle(3, dbc, stmt)
                If SQLTables(stmt, IntPtr.Zero, 0, IntPtr.Zero, 0, IntPtr.Zero, 0, "TABLE", -3) < 0 Then Throw New Exception("ODBC could not list the tables")
                Do While SQLFetch(stmt) = 0
                    SQLGetData(stmt, 3, 1, name, New IntPtr(name.Capacity), length)
                    t.Rows.Add(name.ToString())
                Loop
            Finally
                SQLFreeHandle(3, stmt)
                SQLDisconnect(dbc)
                SQLFreeHandle(2, dbc)
                SQLFreeHandle(1, env)
            End Try
            Return t
        End Function
    End Class

    Public Class AddObjectFormOptions
        Public Property Height As Integer
        Public Property Width As Integer
        Public Property MinimumSize As Size
    End Class

    Public Class CriteriaListOptions
        Public Property CriteriaListFont As Font
    End Class

    Public Class FieldListOptions
        Public ReadOnly Property DescriptionColumnOptions As New ColumnOptions
        Public ReadOnly Property MarkColumnOptions As New MarkColumnOptions
        Public ReadOnly Property NameColumnOptions As New ColumnOptions
        Public ReadOnly Property TypeColumnOptions As New ColumnOptions
    End Class

    Public Class ColumnOptions
        Public Property Color As Color
        Public Property PKColor As Color
    End Class

    Public Class MarkColumnOptions
        Public Property PKIcon As Image
    End Class

    Public Class MetadataTreeOptions
        Public Property ImageList As ImageList
        Public Property ProceduresNodeText As String
        Public Property SynonymsNodeText As String
        Public Property TablesNodeText As String
        Public Property ViewsNodeText As String
    End Class

    Public Class QueryStructureTreeOptions
        Public Property ImageList As ImageList
        Public Property TreeVisible As Boolean
    End Class

    ' Gives the text of the QueryBuilder it is bound to and raises SQLUpdated whenever that text is set.
    Public Class PlainTextSQLBuilder
        Inherits Component

        Private _qb As QueryBuilder
        Public Event SQLUpdated As EventHandler
        Public Property UseAltNames As Boolean

        Public Property QueryBuilder As QueryBuilder
            Get
                Return _qb
            End Get
            Set(value As QueryBuilder)
                If _qb IsNot Nothing Then _qb.Builders.Remove(Me)
                _qb = value
                If _qb IsNot Nothing AndAlso Not _qb.Builders.Contains(Me) Then _qb.Builders.Add(Me)
            End Set
        End Property

        Public ReadOnly Property SQL As String
            Get
                ' Gives the builder's text unchanged, so UseAltNames has no effect here; the real
                ' PlainTextSQLBuilder generates formatted SQL from the query model.
                Return If(_qb Is Nothing, "", _qb.SQL)
            End Get
        End Property

        Friend Sub RaiseSQLUpdated()
            RaiseEvent SQLUpdated(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Class UniversalSyntaxProvider
        Inherits Component
        Public Property BuiltinFunctionNames As New List(Of String)
    End Class

    Public Class ODBCMetadataProvider
        Inherits Component
        Public Property Connection As Odbc.OdbcConnection
    End Class

    Public Class OLEDBMetadataProvider
        Inherits Component
        Public Property Connection As OleDb.OleDbConnection
    End Class

End Namespace

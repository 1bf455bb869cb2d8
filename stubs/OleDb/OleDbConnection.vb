' Stand-in for System.Data.OleDb.OleDbConnection and the Access database behind it, for Mono,
' whose OLE DB throws on every call and has no Access engine. The connection string's Data Source
' names an SQLite database file, reached through the provider factory that Mono registers; its
' Provider is ignored. Only the members that DynamicDatatable calls are here.
Imports System.Data.Common

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Implements IDisposable

        Friend Shared ReadOnly Factory As DbProviderFactory = DbProviderFactories.GetFactory("Mono.Data.Sqlite")
        Friend ReadOnly Inner As DbConnection = Factory.CreateConnection()

        Public Sub New(ByVal connectionString As String)
            Dim given As New DbConnectionStringBuilder()
            given.ConnectionString = connectionString
            Dim target As DbConnectionStringBuilder = Factory.CreateConnectionStringBuilder()
            target("Data Source") = given("Data Source")
            Inner.ConnectionString = target.ConnectionString
        End Sub

        Public ReadOnly Property State() As ConnectionState
            Get
                Return Inner.State
            End Get
        End Property

        Public Sub Open()
            Inner.Open()
        End Sub

        Public Sub Close()
            Inner.Close()
        End Sub

        Public Function BeginTransaction() As OleDbTransaction
            Return New OleDbTransaction(Inner.BeginTransaction())
        End Function

        ''' <summary>
        ''' Only the Columns collection, restricted to the table named in restrictionValues(2), as an
        ''' OLE DB provider reports it: a table that does not exist gives no rows.
        ''' </summary>
        Public Function GetSchema(ByVal collectionName As String, ByVal restrictionValues() As String) As DataTable
            Dim schema As New DataTable(collectionName)
            schema.Columns.Add("COLUMN_NAME", GetType(String))
            schema.Columns.Add("DATA_TYPE", GetType(Integer))
            schema.Columns.Add("CHARACTER_MAXIMUM_LENGTH", GetType(Long))
            schema.Columns.Add("ORDINAL_POSITION", GetType(Long))
            Using com As DbCommand = Inner.CreateCommand()
                com.CommandText = "SELECT name, type FROM pragma_table_info(?) ORDER BY cid"
                Dim table As DbParameter = com.CreateParameter()
                table.Value = restrictionValues(2)
                com.Parameters.Add(table)
                Using reader As DbDataReader = com.ExecuteReader()
                    While reader.Read()
                        ' A declared type such as "TEXT (40)" carries its length in brackets.
                        Dim declared() As String = reader.GetString(1).Split("("c)
                        Dim length As Object = DBNull.Value
                        If declared.Length > 1 Then length = CLng(declared(1).TrimEnd(")"c, " "c))
                        schema.Rows.Add(reader.GetString(0), OleDbTypeCode(declared(0).Trim()), length, schema.Rows.Count + 1)
                    End While
                End Using
            End Using
            Return schema
        End Function

        ''' <summary>
        ''' The OLE DB type code (the value of the OleDbType member) of a type that
        ''' TableInfo.GetCreateTableCommand writes; 0 for any other.
        ''' </summary>
        Private Shared Function OleDbTypeCode(ByVal declared As String) As Integer
            Select Case declared.ToUpperInvariant()
                Case "GUID" : Return OleDbType.Guid
                Case "INT" : Return OleDbType.Integer
                Case "TINYINT" : Return OleDbType.UnsignedTinyInt
                Case "BIT" : Return OleDbType.Boolean
                Case "SMALLINT" : Return OleDbType.SmallInt
                Case "DATETIME" : Return OleDbType.Date
                Case "DOUBLE" : Return OleDbType.Double
                Case "SINGLE" : Return OleDbType.Single
                Case "DECIMAL" : Return OleDbType.Decimal
                Case "TEXT" : Return OleDbType.WChar
                Case Else : Return 0
            End Select
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Inner.Dispose()
        End Sub
    End Class

End Namespace

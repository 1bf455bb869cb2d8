' Stand-in for System.Data.OleDb.OleDbDataAdapter, for Mono (see OleDbConnection.vb): Fill and
' FillSchema read through its SelectCommand with the SQLite provider's adapter.
Imports System.Data.Common

Namespace Global.System.Data.OleDb

    Public Class OleDbDataAdapter
        Implements IDisposable

        Public Property SelectCommand() As OleDbCommand

        Public Function Fill(ByVal dataTable As DataTable) As Integer
            Using com As DbCommand = SelectCommand.CreateDbCommand(), adapter As DbDataAdapter = OleDbConnection.Factory.CreateDataAdapter()
                adapter.SelectCommand = com
                Return adapter.Fill(dataTable)
            End Using
        End Function

        Public Function FillSchema(ByVal dataTable As DataTable, ByVal schemaType As SchemaType) As DataTable
            Using com As DbCommand = SelectCommand.CreateDbCommand(), adapter As DbDataAdapter = OleDbConnection.Factory.CreateDataAdapter()
                adapter.SelectCommand = com
                Return adapter.FillSchema(dataTable, schemaType)
            End Using
        End Function

        ''' <summary>
        ''' This is empty here, unlike the public class, which disposes as a Component.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

End Namespace

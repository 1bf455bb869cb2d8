' Stand-in for System.Data.OleDb.OleDbCommand, for Mono (see OleDbConnection.vb): it runs its text
' as given on the SQLite connection, with its ? markers bound in the order of its Parameters.
Imports System.Data.Common

Namespace Global.System.Data.OleDb

    Public Class OleDbCommand
        Implements IDisposable

        Public Property CommandText() As String
        Public Property Connection() As OleDbConnection
        Public Property Transaction() As OleDbTransaction
        Public ReadOnly Property Parameters() As New OleDbParameterCollection()

        Public Function ExecuteNonQuery() As Integer
            Using com As DbCommand = CreateDbCommand()
                Return com.ExecuteNonQuery()
            End Using
        End Function

        Friend Function CreateDbCommand() As DbCommand
            Dim com As DbCommand = Connection.Inner.CreateCommand()
            com.CommandText = CommandText
            If Transaction IsNot Nothing Then com.Transaction = Transaction.Inner
            For Each param As OleDbParameter In Parameters
                Dim bound As DbParameter = com.CreateParameter()
                bound.Value = If(param.Value, DBNull.Value)
                com.Parameters.Add(bound)
            Next
            Return com
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

End Namespace

' Stand-in for System.Data.OleDb.OleDbTransaction, for Mono (see OleDbConnection.vb): a transaction
' of the SQLite connection, which the commands given it run in.
Imports System.Data.Common

Namespace Global.System.Data.OleDb

    Public Class OleDbTransaction
        Friend ReadOnly Inner As DbTransaction

        Friend Sub New(ByVal inner As DbTransaction)
            Me.Inner = inner
        End Sub

        Public Sub Commit()
            Inner.Commit()
        End Sub

        Public Sub Rollback()
            Inner.Rollback()
        End Sub
    End Class

End Namespace

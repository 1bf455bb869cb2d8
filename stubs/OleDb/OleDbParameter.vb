' Stand-in for System.Data.OleDb.OleDbParameter and OleDbParameterCollection, for Mono (see
' OleDbConnection.vb). SQLite takes the values as they are, so the OleDbType and size are not kept.
Namespace Global.System.Data.OleDb

    Public Class OleDbParameter
        Public Sub New(ByVal name As String)
            ParameterName = name
        End Sub

        Public Property ParameterName() As String
        Public Property Value() As Object
        Public Property IsNullable() As Boolean
    End Class

    Public Class OleDbParameterCollection
        Inherits Collections.ObjectModel.Collection(Of OleDbParameter)

        Public Overloads Function Add(ByVal name As String, ByVal type As OleDbType) As OleDbParameter
            Dim param As New OleDbParameter(name)
            Add(param)
            Return param
        End Function

        Public Overloads Function Add(ByVal name As String, ByVal type As OleDbType, ByVal size As Integer) As OleDbParameter
            Return Add(name, type)
        End Function
    End Class

End Namespace

''' <summary>
''' Read-only access to a transaction: a row count, named fields and row stepping, with ITxnLine
''' giving per-line fields.
''' </summary>
Public Interface ITxn
    ReadOnly Property Count() As Integer
    Delegate Function GetCF(ByVal ItemID As String, ByVal CFName As String) As String
    Delegate Function ItemTest(ByVal ItemID As String) As Boolean

    ''' <summary>
    ''' IsTxnLevel is ByRef, so the implementation can set it alongside the returned value.
    ''' </summary>
    Function GetField(ByVal Name As String, ByRef IsTxnLevel As Boolean) As Object
    Function NextRow() As Boolean
End Interface
Public Interface ITxnLine
    Function GetField(ByVal Name As String) As Object
End Interface

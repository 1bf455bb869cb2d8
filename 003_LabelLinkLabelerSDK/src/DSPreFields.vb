' Rebuilds the fields table from a label template: Fill clears the old rows, normalizes each
' field's type through GetDefault, and adds rows through the short AddFieldsRow overload, while
' IsSelected looks up a field's selection by name.
Partial Class DSPreFields
    Partial Public Class FieldsDataTable
        Public Sub Fill(ByVal t As ILabeler.LabelTemplateFile)
            ' Going from the last index down keeps the remaining indexes valid when a deleted row
            ' leaves the collection.
            For i As Integer = Rows.Count - 1 To 0 Step -1
                Rows(i).Delete()
            Next

            If t Is Nothing Then Return

            ' The transaction fields first, then the item fields; each starts required and selected.
            For Each isTxn As Boolean In New Boolean() {True, False}
                For Each field As ILabeler.Field In t(isTxn)
                    Dim type As String = field.Type
                    ' GetDefault takes type ByRef and rewrites it, so " DATE " becomes "Date" and
                    ' any unknown type becomes "Any" with an empty default.
                    Dim defaultValue As String = GetDefault(type)
                    AddFieldsRow(field.Name, Not isTxn, field.Name, field.MaxLen, defaultValue, type, True)
                Next
            Next
        End Sub

        Private Function GetDefault(ByRef t As String) As String
            Select Case t.Trim.ToLower
                Case "number" : t = "Number" : Return CStr(0)
                Case "date" : t = "Date" : Return CStr(New Date)
                Case "boolean" : t = "Boolean" : Return CStr(False)
                Case Else : t = "Any" : Return String.Empty
            End Select
        End Function

        Public Overloads Function AddFieldsRow(ByVal Name As String, ByVal IsItem As Boolean, ByVal FormulaName As String, ByVal MaxLength As Integer, ByVal DefaultValue As String, ByVal Type As String, ByVal IsRequired As Boolean) As FieldsRow
            ' IsRequired is passed again as the selected flag, so a new row is selected exactly
            ' when it is required.
            Return AddFieldsRow(Name, IsItem, FormulaName, MaxLength, DefaultValue, Type, IsRequired, IsRequired)
        End Function

        Public ReadOnly Property IsSelected(ByVal name As String)
            Get
                Dim t As FieldsRow = FindByName(name)
                ' An unknown name reads as not selected instead of raising an error.
                If t Is Nothing Then Return False
                Return t.IsSelected
            End Get
        End Property


    End Class
End Class

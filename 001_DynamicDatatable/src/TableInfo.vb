Partial Class TableInfo

    Partial Class FieldsDataTable

        ''' <summary>
        ''' Get an array of grid columns for this fields
        ''' definition
        ''' </summary>
        ReadOnly Property GridColumns() As DataGridViewColumn()
            Get
                ' Sorted by Index so the grid columns appear in field order; with no rows the
                ' array below is empty, since its upper bound is -1.
                Dim fieldRows As DataRow() = Me.Select("", "Index")
                Dim gridCols(fieldRows.Length - 1) As DataGridViewColumn
                Dim x As Integer = 0
                For Each row As FieldsRow In fieldRows
                    gridCols(x) = row.GridColumn
                    x += 1
                Next
                Return gridCols
            End Get
        End Property

        ''' <summary>
        ''' Retrieve the names of all of the columns
        ''' in this table.
        ''' </summary>
        ReadOnly Property ColumnNames() As String()
            Get
                ' Sized by the rows Select returns, so deleted field rows leave no empty entries.
                Dim names(Me.Select("").Length - 1) As String

                Dim x As Integer = 0
                ' Names come in Index order, matching GridColumns and the generated SQL
                ' statements.
                For Each row As FieldsRow In Me.Select("", "Index")
                    names(x) = row.Name
                    x += 1
                Next
                Return names
            End Get
        End Property

    End Class
End Class

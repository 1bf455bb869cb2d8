<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Opens IDTables on a database file in a temporary folder. Off Windows, Table.Connection's type is
''' the stand-in of stubs/OleDb, which shares its full name with System.Data's, so the connection is
''' made from that property's type.
''' </summary>
Public Class TestDatabase
    Implements IDisposable

    Public ReadOnly Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString())

    Public Sub New()
        IO.Directory.CreateDirectory(Folder)
    End Sub

    Public Function Open(ByVal tableName As String) As IDTable
        Dim table As New IDTable()
        table.TableName = tableName
        table.Connection = Activator.CreateInstance(GetType(Table).GetProperty("Connection").PropertyType, _
            "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & IO.Path.Combine(Folder, "test.mdb"))
        Return table
    End Function

    ''' <summary>The table Items with the fields of DefineFields, created in the file.</summary>
    Public Function CreateItems() As IDTable
        Dim table As IDTable = Open("Items")
        DefineFields(table)
        table.UpdateSchema()
        Return table
    End Function

    ''' <summary>One field of each kind that FieldsRow.GridColumn knows, and a list of two.</summary>
    Public Shared Sub DefineFields(ByVal table As IDTable)
        table.BeginUpdateFields()
        table.UpdateField("Title", CByte(40))
        table.UpdateField("Qty", "Integer")
        table.UpdateField("Small", "Byte")
        table.UpdateField("Shortish", "Short")
        table.UpdateField("Done", "Boolean")
        table.UpdateField("Stamp", "DateTime")
        table.UpdateField("Ratio", "Double")
        table.UpdateField("Weight", "Single")
        table.UpdateField("Price", "Decimal")
        table.UpdateFields("Tag", CByte(20), 2)
        table.EndUpdateFields()
    End Sub

    Public Shared Function AddRow(ByVal table As IDTable, ByVal id As Guid, ByVal title As String) As IDRow
        Dim row As IDRow = table.NewIDRow()
        row.ID = id
        row.Item("Title") = title
        row.Item("Qty") = 1234
        row.Item("Stamp") = New Date(2026, 12, 15, 15, 30, 0)
        row.Item("Price") = 12.5D
        table.AddIDRow(row)
        Return row
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        IO.Directory.Delete(Folder, True)
    End Sub
End Class

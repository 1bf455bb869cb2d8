''' <summary>
''' These tests exercise IDTable against a database file in a temporary folder. They cover filling,
''' defining fields and creating the table with UpdateSchema, saving with Update, and reading the
''' rows back into a second IDTable on the same file. Each test writes through one instance and
''' checks through another opened with the same name, so every check reads what was stored rather
''' than what is held in memory. Other tests cover a failed Update, the ID filter and the clearing
''' methods, keyword names, and reading a comma list out of an item.
''' </summary>
Public Class TableTests
    Implements IDisposable

    Private ReadOnly db As New TestDatabase()

    <Fact>
    Public Sub FillOnANewFileFindsNothingAndUpdateSchemaCreatesTheTable()
        ' Open only names the table and sets the connection. Nothing exists in the file yet.
        Dim table As IDTable = db.Open("Items")
        table.Fill()
        Assert.Equal(0, table.Count)
        ' With no stored table, the schema counts as changed, so a program's "If HasSchemaChanged
        ' Then UpdateSchema" creates it.
        Assert.True(table.HasSchemaChanged)

        TestDatabase.DefineFields(table)
        Assert.True(table.HasSchemaChanged)
        table.UpdateSchema()
        Assert.False(table.HasSchemaChanged)

        Dim other As IDTable = db.Open("Items")
        other.Fill()
        ' Eleven names in definition order. UpdateFields("Tag", 20, 2) gives Tag_1 and Tag_2.
        Assert.Equal({"Title", "Qty", "Small", "Shortish", "Done", "Stamp", "Ratio", "Weight", "Price", "Tag_1", "Tag_2"}, other.Fields())
        ' A table that is not in the file is not loaded, whatever else the file holds.
        Dim missing As IDTable = db.Open("Missing")
        missing.Fill()
        Assert.Equal(0, missing.Count)
        Assert.True(missing.HasSchemaChanged)

        ' Fields left out of a new definition are gone from the names at once.
        other.BeginUpdateFields()
        other.UpdateField("Title", CByte(40))
        other.UpdateField("Qty", "Integer")
        other.EndUpdateFields()
        ' Only the two fields given between Begin and EndUpdateFields remain.
        Assert.Equal({"Title", "Qty"}, other.Fields())
    End Sub

    <Fact>
    Public Sub KeywordNamesAndATextFieldOfNoLengthRoundTrip()
        ' "Date" is a keyword, so the table name has to go through FixDBName's brackets to
        ' round-trip.
        Dim table As IDTable = db.Open("Date")
        table.BeginUpdateFields()
        table.UpdateField("When", "DateTime")
        table.UpdateField("Note", "String")
        table.EndUpdateFields()
        table.UpdateSchema()
        Dim row As IDRow = table.NewIDRow()
        row.ID = Guid.NewGuid()
        row.Item("When") = New Date(2026, 12, 15)
        row.Item("Note") = "kept"
        table.AddIDRow(row)
        table.Update()

        Dim other As IDTable = db.Open("Date")
        other.Fill()
        Assert.Equal(1, other.Count)
        Assert.Equal("kept", other(0).Item("Note"))
        ' The same definitions change nothing, so a program's UpdateSchema keeps the rows.
        other.BeginUpdateFields()
        other.UpdateField("When", "DateTime")
        other.UpdateField("Note", "String")
        other.EndUpdateFields()
        ' Repeating the stored definitions leaves HasSchemaChanged False, so UpdateSchema is not
        ' needed and the rows stay.
        Assert.False(other.HasSchemaChanged)
    End Sub

    <Fact>
    Public Sub AFailingUpdateKeepsTheStoredRowsAndClosesTheConnection()
        Dim table As IDTable = db.CreateItems()
        TestDatabase.AddRow(table, Guid.NewGuid(), "first")
        TestDatabase.AddRow(table, Guid.NewGuid(), "second")
        table.Update()

        ' A field defined but not yet created by UpdateSchema fails the insert after the delete.
        table.UpdateField("Note", CByte(10))
        ' Any exception type is accepted. The test only needs the Update to fail.
        Assert.ThrowsAny(Of Exception)(Sub() table.Update())
        ' The connection is closed even though Update threw.
        Assert.Equal(ConnectionState.Closed, table.Connection.State)

        Dim other As IDTable = db.Open("Items")
        other.Fill()
        ' Both rows written by the first Update are still there after the failed one.
        Assert.Equal(2, other.Count)
    End Sub

    <Fact>
    Public Sub RowsSavedByUpdateComeBackInASecondTable()
        Dim table As IDTable = db.CreateItems()
        Dim id As Guid = Guid.NewGuid()
        TestDatabase.AddRow(table, id, "first")
        TestDatabase.AddRow(table, Guid.NewGuid(), "second")
        table.Update()
        ' After a successful Update, no pending changes remain.
        Assert.False(table.HasChanged)

        Dim other As IDTable = db.Open("Items")
        other.Fill()
        Assert.Equal(2, other.Count)
        ' Rows come back in the order they were added.
        Assert.Equal(id, other(0).ID)
        Assert.Equal("first", other(0).Item("Title"))
        ' The values set by AddRow come back with their types: Integer 1234 and Decimal 12.5.
        Assert.Equal(1234, other(0).Item("Qty"))
        Assert.Equal(New Date(2026, 12, 15, 15, 30, 0), other(0).Item("Stamp"))
        Assert.Equal(12.5D, other(0).Item("Price"))
        ' The same types and lengths came back, so the same definitions change nothing.
        TestDatabase.DefineFields(other)
        Assert.False(other.HasSchemaChanged)

        Dim schemaOnly As IDTable = db.Open("Items")
        schemaOnly.FillSchema()
        Assert.Equal(0, schemaOnly.Count)
        ' FillSchema loads columns without rows: twelve columns, one more than the eleven names
        ' that Fields returns.
        Assert.Equal(12, schemaOnly.Columns.Count)
    End Sub

    <Fact>
    Public Sub RowsOfOneIDAreFilteredSelectedAndCleared()
        Dim table As IDTable = db.CreateItems()
        Dim id As Guid = Guid.NewGuid()
        TestDatabase.AddRow(table, id, "one")
        TestDatabase.AddRow(table, id, "two")
        TestDatabase.AddRow(table, Guid.NewGuid(), "other")
        table.Update()

        Using grid As New DataGridView()
            grid.AllowUserToAddRows = False
            ' The grid is on no form, so it is given a BindingContext of its own for the binding
            ' to work.
            grid.BindingContext = New BindingContext()
            ' A Filter set before binding limits the grid to the two rows of that ID. Guid.Empty
            ' shows all three rows.
            table.Filter = id
            table.DataGridView = grid
            Assert.Equal(2, grid.Rows.Count)
            table.Filter = Guid.Empty
            Assert.Equal(3, grid.Rows.Count)
        End Using
        ' SelectRows returns the rows of one ID in the order they were added.
        Assert.Equal({"one", "two"}, table.SelectRows(id).Select(Function(r) r.Item("Title")))

        ' ClearIndex removes that ID's rows from the file, and a fresh table reads back only the
        ' third row.
        table.ClearIndex(id)
        Dim other As IDTable = db.Open("Items")
        other.Fill()
        Assert.Equal(1, other.Count)
        Assert.Equal("other", other(0).Item("Title"))

        ' ClearAll empties the stored table, so filling the first instance again finds nothing.
        other.ClearAll()
        table.Fill()
        Assert.Equal(0, table.Count)
    End Sub

    <Fact>
    Public Sub FixDBNameBracketsKeywordsAndItemValueReadsACommaList()
        ' Only the keyword is bracketed. An ordinary name comes back unchanged.
        Assert.Equal("[Date]", Table.FixDBName("Date"))
        Assert.Equal("Stamp", Table.FixDBName("Stamp"))

        Dim row As IDRow = TestDatabase.AddRow(db.CreateItems(), Guid.NewGuid(), "a, b ,c")
        ' With True the value is read as a comma list. Index 1 of "a, b ,c" is " b " trimmed to
        ' "b", and index 3 is past the end and gives an empty string.
        Assert.Equal("b", row("Title", True, 1))
        ' With False the whole value is returned and the index is ignored.
        Assert.Equal("a, b ,c", row("Title", False, 1))
        Assert.Equal(String.Empty, row("Title", True, 3))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Deleting the folder removes the database file written by the test.
        db.Dispose()
    End Sub
End Class

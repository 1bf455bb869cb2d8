''' <summary>
''' These tests drive a DataGridView bound to an IDTable on a shown form. They check that each field
''' type gets its own column kind with fitting limits, and that edits made through the hosted
''' editing controls reach the bound row. They also check the twelve-hour DateTimeControl, the date
''' editor's key handling, and that a grid with a new-row line paints. Every test builds on
''' BoundTable, which makes the Items table in a TestDatabase file with one row and binds it to the
''' shared grid. Dispose closes the form before the database folder is deleted.
''' </summary>
Public Class GridTests
    Implements IDisposable

    Private ReadOnly db As New TestDatabase()
    Private ReadOnly form As New Form()
    Private ReadOnly grid As New DataGridView()

    Public Sub New()
        ' The grid fills the form so that it has a size to paint in AGridWithTheNewRowLinePaints.
        grid.Dock = DockStyle.Fill
        form.Controls.Add(grid)
        ' Showing the form creates the handles and gives the grid the form's BindingContext, which
        ' BeginEdit and data binding rely on.
        form.Show()
    End Sub

    ''' <summary>
    ''' The search goes down through nested children and takes the first match. A missing name
    ''' throws IndexOutOfRangeException, and a wrong type throws InvalidCastException.
    ''' </summary>
    Private Shared Function Field(Of T As Control)(ByVal control As DateTimeControl, ByVal name As String) As T
        Return CType(control.Controls.Find(name, True)(0), T)
    End Function

    <Fact>
    Public Sub DateTimeControlShowsAndWritesBackTheTwelveHourClock()
        Using control As New DateTimeControl()
            Dim hour As NumericUpDown = Field(Of NumericUpDown)(control, "NHour")
            Dim minute As NumericUpDown = Field(Of NumericUpDown)(control, "NMin")
            Dim half As ComboBox = Field(Of ComboBox)(control, "CmbAMPM")

            ' 0:05 shows as 12:05 AM: hour 12, minute 5 and half index 0.
            control.Value = New Date(2026, 12, 15, 0, 5, 0)
            Assert.Equal({12D, 5D, 0D}, {hour.Value, minute.Value, CDec(half.SelectedIndex)})
            ' 15:30 shows as 3:30 PM, with half index 1.
            control.Value = New Date(2026, 12, 15, 15, 30, 0)
            Assert.Equal({3D, 30D, 1D}, {hour.Value, minute.Value, CDec(half.SelectedIndex)})

            control.Value = New Date(2026, 12, 15, 10, 0, 0)
            ' Switching 10:00 to the PM half adds twelve hours, giving 22:00.
            half.SelectedIndex = 1
            Assert.Equal(New Date(2026, 12, 15, 22, 0, 0), control.Value)
            ' Hour 12 in the PM half is noon, not midnight.
            hour.Value = 12
            Assert.Equal(New Date(2026, 12, 15, 12, 0, 0), control.Value)

            ' Stepping the minutes past 59 rolls the hour on.
            control.Value = New Date(2026, 12, 15, 10, 59, 0)
            minute.UpButton()
            Assert.Equal(New Date(2026, 12, 15, 11, 0, 0), control.Value)
            Assert.Equal({11D, 0D}, {hour.Value, minute.Value})
        End Using

        ' The date cell's editor leaves the grid the keys it wants, such as Tab.
        Using editor As New DataGridViewDateTimeColumn.DataGridViewDateTimeCell.DataViewDateTimeEditingControl()
            ' The editor gives Tab up when the grid asks for it.
            Assert.False(editor.EditingControlWantsInputKey(Keys.Tab, True))
        End Using
    End Sub

    Private Function BoundTable() As IDTable
        Dim table As IDTable = db.CreateItems()
        ' One stored row gives grid row 0 for the edit tests to use.
        TestDatabase.AddRow(table, Guid.NewGuid(), "first")
        ' Mono's DataGridView cannot add auto-sized columns beside its new-row line, so the line
        ' comes once the columns are in.
        grid.AllowUserToAddRows = False
        table.DataGridView = grid
        grid.AllowUserToAddRows = True
        Return table
    End Function

    <Fact>
    Public Sub NumericFieldsGetNumericColumnsThatEditTheBoundRow()
        Dim table As IDTable = BoundTable()
        ' The column order follows DefineFields: 0 Title, 1 Qty, 2 Small, 3 Shortish, 5 Stamp, 6
        ' Ratio, 7 Weight and 8 Price. Qty is an Integer field, so its limits are those of Int32.
        Dim qty As DataViewNumericUpDownColumn = grid.Columns(1)
        Assert.Equal(2147483647D, qty.Maximum)
        Assert.Equal(-2147483648D, qty.Minimum)
        Dim small As DataViewNumericUpDownColumn = grid.Columns(2)
        ' A Byte field is limited to 0 to 255.
        Assert.Equal(255D, small.Maximum)
        Assert.Equal(0D, small.Minimum)
        Assert.False(small.ThousandsSeparator)
        Dim ratio As DataViewNumericUpDownColumn = grid.Columns(6)
        ' A Double field edits with four decimals and displays with the matching N4 format.
        Assert.Equal(4, ratio.DecimalPlaces)
        Assert.Equal("N4", ratio.DefaultCellStyle.Format)
        Assert.IsType(Of DataViewNumericUpDownColumn)(grid.Columns(3))
        Assert.IsType(Of DataViewNumericUpDownColumn)(grid.Columns(7))
        Assert.IsType(Of DataViewNumericUpDownColumn)(grid.Columns(8))

        grid.CurrentCell = grid(1, 0)
        Assert.True(grid.BeginEdit(True))
        ' The text typed into the hosted editor is committed by EndEdit and reaches the DataRow as
        ' an Integer.
        grid.EditingControl.Text = "4321"
        Assert.True(grid.EndEdit())
        Assert.Equal(4321, table(0).Item("Qty"))

        ' A setting made on the column reaches the cells of the rows already there.
        small.Maximum = 100
        ' The cell read back belongs to a row that existed before the setting, so this checks the
        ' SetCells path rather than only the template.
        Assert.Equal(100D, CType(grid(2, 0), DataViewNumericUpDownColumn.DataViewNumericUpDownCell).Maximum)
    End Sub

    <Fact>
    Public Sub ADateEditedInTheGridReachesTheBoundRow()
        Dim table As IDTable = BoundTable()
        Dim stamp As New Date(2027, 1, 2, 8, 15, 0)
        Assert.IsType(Of DataGridViewDateTimeColumn)(grid.Columns(5))
        grid.CurrentCell = grid(5, 0)
        Assert.True(grid.BeginEdit(True))
        ' The stamp is written in the current culture's format and parsed back in the same
        ' culture.
        grid.EditingControl.Text = stamp.ToString()
        Assert.True(grid.EndEdit())
        Assert.Equal(stamp, table(0).Item("Stamp"))

        ' A format set while another column's cell is in edit leaves that editor alone.
        grid.CurrentCell = grid(0, 0)
        Assert.True(grid.BeginEdit(True))
        ' Column 0 is in edit while the date column's format changes. The new format still reaches
        ' the date cell's Format.
        CType(grid.Columns(5), DataGridViewDateTimeColumn).Format = "d"
        Assert.Equal("d", CType(grid(5, 0), DataGridViewDateTimeColumn.DataGridViewDateTimeCell).Format)
    End Sub

    <Fact>
    Public Sub AGridWithTheNewRowLinePaints()
        BoundTable()
        ' Two rows: the stored one and the new-row line.
        Assert.Equal(2, grid.Rows.Count)
        Using picture As New Bitmap(grid.Width, grid.Height)
            ' The test passes as long as painting a grid with the new-row line does not throw.
            grid.DrawToBitmap(picture, New Rectangle(Point.Empty, grid.Size))
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The form is disposed before the database, which deletes the folder holding the file.
        form.Dispose()
        db.Dispose()
    End Sub
End Class

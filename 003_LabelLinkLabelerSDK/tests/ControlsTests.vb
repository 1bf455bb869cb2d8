''' <summary>
''' Checks two control extensions by how they behave. A check-box cell becomes read-only once it is
''' disabled, Clone keeps both values, and its column makes such cells for new grid rows. An
''' ErrorProviderEx is followed through its error count, its HasErrorChanged event and the widths it
''' changes as errors are set and cleared.
''' </summary>
Public Class ControlsTests

    <Fact>
    Public Sub ADisabledCheckBoxCellIsReadOnlyAndItsCloneToo()
        Dim cell As New DataGridViewCheckBoxCellEx()
        Assert.False(cell.ReadOnly)
        cell.Enabled = False
        Assert.True(cell.ReadOnly)
        Dim copy As DataGridViewCheckBoxCellEx = cell.Clone()
        Assert.False(copy.Enabled)
        Assert.True(copy.ReadOnly)

        Using grid As New DataGridView()
            grid.Columns.Add(New DataGridViewCheckBoxColumnEx())
            grid.Rows.Add(2)
            Assert.IsType(Of DataGridViewCheckBoxCellEx)(grid(0, 1))
        End Using
    End Sub

    <Fact>
    Public Sub ErrorProviderExCountsControlsInErrorAndShrinksThem()
        Dim errors As New ErrorProviderEx()
        Assert.Equal(ErrorBlinkStyle.NeverBlink, errors.BlinkStyle)
        errors.Offset = 16
        Dim changes As Integer = 0
        AddHandler errors.HasErrorChanged, Sub(sender, e) changes += 1
        Using name As New TextBox(), code As New TextBox()
            name.Width = 120
            errors.SetError(name, "Needed", True)
            ' The True argument shrinks the box by Offset, so 120 becomes 104.
            Assert.Equal({1, 1, 104}, {errors.ErrorCount, changes, name.Width})
            errors(name) = "Still needed"
            errors.SetError(code, "Needed")
            Assert.Equal({2, 1, 104}, {errors.ErrorCount, changes, name.Width})

            errors.SetError(name, "")
            errors.SetError(code, "")
            ' HasErrorChanged fired once on the first error and once when the last error was
            ' cleared. The second error, the changed text and the repeated error on name raised
            ' nothing and did not shrink the box again.
            Assert.Equal({0, 2, 120}, {errors.ErrorCount, changes, name.Width})
            Assert.False(errors.HasErrors)
        End Using
    End Sub
End Class

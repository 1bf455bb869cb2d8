''' <summary>
''' These tests drive a SplitButton with two menu items on a shown form, pressing it the way the
''' pointer would. A press on the arrow part opens the drop-down and a press on the text part does
''' not. A click on an item, made through the menu's own mouse handlers, is raised as
''' DropDownItemClicked with that item. The boundary between the two parts is pinned at x = 63 and
''' 64.
''' </summary>
Public Class SplitButtonTests
    Implements IDisposable

    ''' <summary>A SplitButton pressed as the pointer would press it.</summary>
    Private Class PressedSplitButton
        Inherits SplitButton

        Public Sub Press(ByVal x As Integer, ByVal y As Integer)
            ' The pointer is moved to the same spot, so any code that reads Cursor.Position sees
            ' the press point.
            Cursor.Position = PointToScreen(New Point(x, y))
            ' The protected handlers are called directly, with no window messages, so the press
            ' does not depend on the real mouse.
            OnMouseDown(New MouseEventArgs(MouseButtons.Left, 1, x, y, 0))
            OnMouseUp(New MouseEventArgs(MouseButtons.Left, 1, x, y, 0))
        End Sub
    End Class

    Private ReadOnly form As New Form()
    Private ReadOnly button As New PressedSplitButton()
    Private ReadOnly first As New ToolStripMenuItem("First")
    Private ReadOnly second As New ToolStripMenuItem("Second")

    Public Sub New()
        button.Size = New Size(75, 23)
        ' The menu items are kept in fields so that later asserts can compare against them by
        ' reference.
        button.DropDownItems = {first, second}
        form.Controls.Add(button)
        form.Show()
    End Sub

    <Fact>
    Public Sub APressOnTheArrowOpensTheMenuAndAnItemClickIsRaised()
        Dim clicked As ToolStripItem = Nothing
        ' The handler stores the clicked item for the Assert.Same at the end of the test.
        AddHandler button.DropDownItemClicked, Sub(sender, e) clicked = e.ClickedItem

        ' x = 70 in a 75 px wide button falls in the arrow part.
        button.Press(70, 10)
        Assert.True(button.DropDown.Visible)
        Assert.Equal({first, second}, button.DropDown.Items.Cast(Of ToolStripItem)())

        ' The menu's own mouse handling: the pointer moves onto the item, presses and releases.
        Dim center As New Point(second.Bounds.X + second.Bounds.Width \ 2, second.Bounds.Y + second.Bounds.Height \ 2)
        For Each handler As String In {"OnMouseMove", "OnMouseDown", "OnMouseUp"}
            ' OnMouseMove, OnMouseDown and OnMouseUp are protected on Control, so reflection calls
            ' them on the drop-down in that order, all at the item's center.
            GetType(Control).GetMethod(handler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) _
                .Invoke(button.DropDown, {New MouseEventArgs(MouseButtons.Left, 1, center.X, center.Y, 0)})
        Next
        Assert.Same(second, clicked)
    End Sub

    <Fact>
    Public Sub APressOnTheTextPartOpensNoMenu()
        ' x = 30 lies in the text part, so no menu opens.
        button.Press(30, 10)
        Assert.False(button.DropDown.Visible)
        ' The arrow part starts right of the 54 px text box that begins at x = 5.
        button.Press(63, 10)
        Assert.False(button.DropDown.Visible)
        ' One pixel further right opens the menu, which fixes the edge between 63 and 64.
        button.Press(64, 10)
        Assert.True(button.DropDown.Visible)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Disposing the form also disposes the button it holds.
        form.Dispose()
    End Sub
End Class

''' <summary>
''' The host's part: a SplitButton whose menu items each show a StatusBox with the item's text.
''' A click on the button's text part shows nothing.
''' </summary>
Public Class ExampleForm
    Inherits Form

    Private WithEvents SourceButton As New SplitButton()

    Public Sub New()
        Text = "SplitButton example"
        ClientSize = New Size(260, 80)
        SourceButton.Text = "Source"
        SourceButton.Location = New Point(20, 20)
        SourceButton.Size = New Size(100, 23)
        SourceButton.DropDownItems = {New ToolStripMenuItem("Load source"), New ToolStripMenuItem("Unload source")}
        Controls.Add(SourceButton)
    End Sub

    Private Sub SourceButton_DropDownItemClicked(ByVal sender As Object, ByVal e As ToolStripItemClickedEventArgs) Handles SourceButton.DropDownItemClicked
        Dim status As New StatusBox()
        status.Text = e.ClickedItem.Text
        status.Show(Me)
    End Sub

    <STAThread()> _
    Public Shared Sub Main()
        Application.Run(New ExampleForm())
    End Sub
End Class

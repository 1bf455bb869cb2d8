''' <summary>
''' The part of a program that uses DynamicDatatable: an IDTable kept in a database file beside the
''' exe, shown in a grid, and saved by a button.
''' </summary>
Public Class ExampleForm
    Inherits Form

    Private ReadOnly Items As New IDTable()
    Private ReadOnly Grid As New DataGridView()
    Private WithEvents SaveButton As New Button()

    Public Sub New()
        Text = "DynamicDatatable example"
        ClientSize = New Size(960, 300)
        Grid.Dock = DockStyle.Fill
        SaveButton.Text = "Save"
        SaveButton.Dock = DockStyle.Bottom
        Controls.Add(Grid)
        Controls.Add(SaveButton)

        Items.TableName = "Items"
        ' Off Windows the connection is the SQLite stand-in of stubs/OleDb, whose type shares its
        ' full name with System.Data's, so it is made from the Connection property's type.
        Items.Connection = Activator.CreateInstance(GetType(Table).GetProperty("Connection").PropertyType, _
            "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & IO.Path.Combine(Application.StartupPath, "Items.mdb"))
        Items.Fill()
        Items.BeginUpdateFields()
        Items.UpdateField("Title", CByte(40))
        Items.UpdateField("Quantity", "Integer")
        Items.UpdateField("Shelf", "Byte")
        Items.UpdateField("Position", "Short")
        Items.UpdateField("Shipped", "Boolean")
        Items.UpdateField("Ordered", "DateTime")
        Items.UpdateField("Weight", "Double")
        Items.UpdateField("Width", "Single")
        Items.UpdateField("Price", "Decimal")
        Items.EndUpdateFields()
        If Items.HasSchemaChanged Then Items.UpdateSchema()

        ' Mono's DataGridView cannot add auto-sized columns beside its new-row line, so the line
        ' comes once the columns are in.
        Grid.AllowUserToAddRows = False
        Items.DataGridView = Grid
        Grid.AllowUserToAddRows = True
    End Sub

    Private Sub SaveButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SaveButton.Click
        ' A row still being typed is ended first, so Update writes it too.
        Grid.EndEdit()
        CType(Grid.DataSource, BindingSource).EndEdit()
        Items.Update()
    End Sub

    <STAThread()> _
    Public Shared Sub Main()
        Application.Run(New ExampleForm())
    End Sub
End Class

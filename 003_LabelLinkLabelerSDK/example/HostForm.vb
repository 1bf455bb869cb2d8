''' <summary>
''' A plain stand-in for the host program, which is not in this repository: it implements
''' ILabelerHost with plain answers for its one built-in labeler, hands itself to the labeler's Load,
''' fills the fields list from the chosen template, and asks the labeler for its wizard label.
''' </summary>
Public Class HostForm
    Inherits Form
    Implements ILabelerHost

    Private ReadOnly Labeler As New SampleLabeler()
    ''' <summary>
    ''' One Fields table is shared by everything: the grid shows it, the template selection refills
    ''' it, FieldsList hands it out, and WizardLabel writes from it.
    ''' </summary>
    Private ReadOnly Data As New DSPreFields()
    Private WithEvents Templates As New ListView()
    Private ReadOnly FieldsGrid As New DataGridView()
    Private WithEvents LabelName As New TextBox()
    Private WithEvents WriteButton As New Button()
    ''' <summary>
    ''' The error provider gates WriteButton_Click through HasErrors.
    ''' </summary>
    Private ReadOnly Errors As New ErrorProviderEx()

    Public Sub New()
        ' The labeler is handed the host before any of its other members are read.
        CType(Labeler, ILabeler).Load(Me)
        Text = Labeler.Title
        ClientSize = New Size(520, 300)

        Templates.View = View.List
        Templates.Bounds = New Rectangle(8, 8, 150, 250)
        Templates.MultiSelect = False
        Templates.HideSelection = False
        ' The one template is built in memory, with a new Guid, its bytes in a MemoryStream and
        ' two lists of fields.
        Templates.Items.Add(New ILabeler.LabelTemplateFile(Guid.NewGuid(), "Shipping label", _
            New IO.MemoryStream(System.Text.Encoding.UTF8.GetBytes("[Shipping label]")), _
            {New ILabeler.Field("OrderNo", 20, "Number"), New ILabeler.Field("ShipDate", 10, "Date")}, _
            {New ILabeler.Field("Sku", 30, "Text")}, "Order number, ship date and SKU", 1, False, ".lbl"))

        FieldsGrid.Bounds = New Rectangle(166, 8, 346, 200)
        ' With AutoGenerateColumns off, only the three columns below show, each bound by
        ' DataPropertyName.
        FieldsGrid.AutoGenerateColumns = False
        FieldsGrid.AllowUserToAddRows = False
        FieldsGrid.Columns.Add(New DataGridViewTextBoxColumn() With {.DataPropertyName = "Name", .HeaderText = "Field", .ReadOnly = True})
        FieldsGrid.Columns.Add(New DataGridViewTextBoxColumn() With {.DataPropertyName = "Type", .HeaderText = "Type", .ReadOnly = True})
        FieldsGrid.Columns.Add(New DataGridViewCheckBoxColumnEx() With {.DataPropertyName = "IsSelected", .HeaderText = "Use"})
        FieldsGrid.DataSource = Data.Fields

        LabelName.Bounds = New Rectangle(166, 216, 200, 20)
        ' Offset 16 places the error icon relative to the text box.
        Errors.Offset = 16
        WriteButton.Text = "Write label"
        WriteButton.Bounds = New Rectangle(400, 214, 112, 24)
        Controls.AddRange(New Control() {Templates, FieldsGrid, LabelName, WriteButton})
        ' Called by hand once, so the empty name box starts with its error set and Write is
        ' blocked from the start.
        LabelName_TextChanged(LabelName, EventArgs.Empty)
        ' Selecting the item raises SelectedIndexChanged, which fills the fields. It comes after
        ' the grid is bound and added, so the grid rows exist for the checkbox loop.
        Templates.Items(0).Selected = True
    End Sub

    Private Sub Templates_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Templates.SelectedIndexChanged
        ' SelectedIndexChanged also fires when the old item is deselected, and then no item is
        ' selected.
        If Templates.SelectedItems.Count = 0 Then Return
        Data.Fields.Fill(CType(Templates.SelectedItems(0), ILabeler.LabelTemplateFile))
        ' The Copies row is added after each Fill, so it follows the template's fields.
        Data.Fields.AddFieldsRow("Copies", False, "Copies", 3, "1", "Number", False)
        ' A required field cannot be left out of the label.
        For Each row As DataGridViewRow In FieldsGrid.Rows
            ' Cell 2 is the Use column. A row whose IsRequired is True gets a disabled checkbox.
            CType(row.Cells(2), DataGridViewCheckBoxCellEx).Enabled = Not CType(row.DataBoundItem, DataRowView)("IsRequired")
        Next
    End Sub

    Private Sub LabelName_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles LabelName.TextChanged
        ' An empty message clears the error, so the name only has to be non-empty.
        Errors.SetError(LabelName, If(LabelName.Text.Length = 0, "Name the label file", ""), True)
    End Sub

    Private Sub WriteButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles WriteButton.Click
        ' Nothing is written while the name box shows its error.
        If Errors.HasErrors Then Return
        Using label As IO.MemoryStream = Labeler.WizardLabel(Data.Fields, False, False)
            ' The file goes beside the exe, named from the text box plus the labeler's extension.
            IO.File.WriteAllBytes(IO.Path.Combine(AppPath, LabelName.Text & Labeler.Extension), label.ToArray())
        End Using
    End Sub

#Region "ILabelerHost"
    Public Sub EnumLabelers(ByVal Callback As Action(Of ILabeler)) Implements ILabelerHost.EnumLabelers
        ' The callback is called once, with the built-in labeler.
        Callback(Labeler)
    End Sub

    ' The one labeler is built in, so there is nothing to load or unload.
    Public Sub LoadLabeler(ByVal File As String) Implements ILabelerHost.LoadLabeler
    End Sub

    Public Sub LoadAllLabelers() Implements ILabelerHost.LoadAllLabelers
    End Sub

    Public Sub UnloadLabeler(ByVal lab As ILabeler) Implements ILabelerHost.UnloadLabeler
    End Sub

    Public Sub UnloadLabeler(ByVal Id As Guid) Implements ILabelerHost.UnloadLabeler
    End Sub

    Public Sub UnloadAllLabelers() Implements ILabelerHost.UnloadAllLabelers
    End Sub

    Public ReadOnly Property AppPath() As String Implements ILabelerHost.AppPath
        Get
            Return Application.StartupPath
        End Get
    End Property

    Public ReadOnly Property DataSource() As String Implements ILabelerHost.DataSource
        Get
            Return String.Empty
        End Get
    End Property

    Public ReadOnly Property DataTableName() As String Implements ILabelerHost.DataTableName
        Get
            Return String.Empty
        End Get
    End Property

    ''' <summary>
    ''' Both arguments are ignored: every labeler and the pslip flag get the same shared table.
    ''' </summary>
    Default Public ReadOnly Property FieldsList(ByVal labeler As String, ByVal pslip As Boolean) As DSPreFields.FieldsDataTable Implements ILabelerHost.FieldsList
        Get
            Return Data.Fields
        End Get
    End Property

    Public ReadOnly Property Extension(ByVal labeler As String) As String Implements ILabelerHost.Extension
        Get
            Return Me.Labeler.Extension
        End Get
    End Property

    Public ReadOnly Property WizardLabel(ByVal labeler As String, ByVal fields As DSPreFields.FieldsDataTable, ByVal packslip As Boolean, ByVal qty As Boolean) As IO.MemoryStream Implements ILabelerHost.WizardLabel
        Get
            ' The labeler argument is ignored, and the other arguments are passed to the one
            ' labeler.
            Return Me.Labeler.WizardLabel(fields, packslip, qty)
        End Get
    End Property
#End Region

    <STAThread()> _
    Public Shared Sub Main()
        Application.Run(New HostForm())
    End Sub
End Class

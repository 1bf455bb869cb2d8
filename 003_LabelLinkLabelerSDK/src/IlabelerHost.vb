''' <summary>
''' Defines what a host offers labeler plug-ins: enumerating, loading from a file and unloading them
''' by instance or Guid, plus the app path, data source, table name, and per-labeler field lists,
''' extensions and wizard labels addressed by labeler name.
''' </summary>
Public Interface ILabelerHost
    Sub EnumLabelers(ByVal Callback As Action(Of ILabeler))
    Sub LoadLabeler(ByVal File As String)
    Sub LoadAllLabelers()

    Sub UnloadLabeler(ByVal lab As ILabeler)
    Sub UnloadLabeler(ByVal Id As Guid)
    Sub UnloadAllLabelers()

    ReadOnly Property AppPath() As String
    ReadOnly Property DataSource() As String
    ReadOnly Property DataTableName() As String
    Default ReadOnly Property FieldsList(ByVal labeler As String, ByVal pslip As Boolean) As DSPreFields.FieldsDataTable
    ReadOnly Property Extension(ByVal labeler As String) As String
    ReadOnly Property WizardLabel(ByVal labeler As String, ByVal fields As DSPreFields.FieldsDataTable, ByVal packslip As Boolean, ByVal qty As Boolean) As IO.MemoryStream
End Interface

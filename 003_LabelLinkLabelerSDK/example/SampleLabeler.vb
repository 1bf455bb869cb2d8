<Assembly: Runtime.InteropServices.Guid("0b7e4c1a-5f2d-4a63-8e9b-3c6d1f2a7e58")>

''' <summary>
''' A sample labeler plug-in. Its wizard writes the selected fields, one a line, as its label.
''' </summary>
Public Class SampleLabeler
    Inherits BaseLabeler

    Public Overrides ReadOnly Property Extension() As String
        Get
            Return ".label.txt"
        End Get
    End Property

    Public Overrides ReadOnly Property IsWizardSupported() As Boolean
        Get
            Return True
        End Get
    End Property

    Public Overrides ReadOnly Property WizardLabel(ByVal fields As DSPreFields.FieldsDataTable, ByVal packslip As Boolean, ByVal qty As Boolean) As IO.MemoryStream
        Get
            Dim label As New IO.MemoryStream()
            Dim writer As New IO.StreamWriter(label)
            For Each field As DSPreFields.FieldsRow In fields.Select("IsSelected")
                writer.WriteLine("{0}{1} ({2}, default {3})", If(field.IsItem, "Item.", ""), field.Name, field.Type, field.DefaultValue)
            Next
            writer.Flush()
            label.Position = 0
            Return label
        End Get
    End Property

    ''' <summary>The labeler's name, provider and version, for the host's title.</summary>
    Public ReadOnly Property Title() As String
        Get
            Return String.Format("{0} - {1} - {2}", Name, Provider, Version)
        End Get
    End Property
End Class

<Assembly: Runtime.InteropServices.Guid("6f1c2b9e-3d4a-4e8b-9c7d-2a5b8e1f0c34")>

''' <summary>
''' Checks two things a plug-in relies on: that Name, Provider, Guid and Version come from the
''' labeler's own assembly, and that GetFileIcon falls back when no icon is found.
''' </summary>
Public Class BaseLabelerTests

    ''' <summary>A labeler as a plug-in writes one, with its protected members in reach.</summary>
    Private Class TestLabeler
        Inherits BaseLabeler

        Public Overrides ReadOnly Property Extension() As String
            Get
                Return ".lbl"
            End Get
        End Property

        Public Overrides ReadOnly Property WizardLabel(ByVal fields As DSPreFields.FieldsDataTable, ByVal packslip As Boolean, ByVal qty As Boolean) As IO.MemoryStream
            Get
                Return New IO.MemoryStream()
            End Get
        End Property

        Public Function Identity() As String()
            ' The expected Guid in the test below is the one this file's assembly attribute sets,
            ' so these members are shown to read the assembly that holds TestLabeler.
            Return {Name, Provider, Guid.ToString(), Version.ToString()}
        End Function

        Public Function FileIcon(ByVal location As String, ByRef found As Boolean) As Icon
            Return GetFileIcon(location, found)
        End Function
    End Class

    <Fact>
    Public Sub ALabelerReportsItsOwnAssemblysAttributes()
        Assert.Equal({"Test Labeler", "Test Provider", "6f1c2b9e-3d4a-4e8b-9c7d-2a5b8e1f0c34", "2.3.4.5"}, New TestLabeler().Identity())
    End Sub

    <Fact>
    Public Sub GetFileIconFallsBackToThePlaceholder()
        ' It starts True so that the test shows GetFileIcon sets it False, not that it just leaves
        ' it alone.
        Dim found As Boolean = True
        Dim icon As Icon = New TestLabeler().FileIcon("notes.txt,x", found)
        Assert.False(found)
        ' With no icon found, the result is still a usable 16 by 16 placeholder, not Nothing.
        Assert.Equal(New Size(16, 16), icon.Size)
    End Sub
End Class

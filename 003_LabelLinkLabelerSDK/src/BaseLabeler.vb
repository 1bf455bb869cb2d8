' Abstract base for labeler plug-ins that implement ILabeler. The host passes itself in through
' Load, which keeps it in Host for derived classes. Guid, Name, Provider and Version are read from
' attributes reached through Assembly. Derived classes must supply WizardLabel and Extension, and
' can turn on the wizard by overriding IsWizardSupported. Shell and GetFileIcon help derived
' classes launch programs and show an icon taken from a file.
Imports System
Imports System.IO
Imports System.Reflection
Imports System.Runtime.InteropServices

''' <summary>
''' Labeler SDK
''' </summary>
Partial Public MustInherit Class BaseLabeler
    Implements ILabeler

#Region "   Members"

    ''' <summary>
    ''' Assigned from the argument in Load, so code that uses it needs Load to have run first.
    ''' </summary>
    Protected Host As ILabelerHost

#End Region

#Region "   Methods"

    Protected Overridable ReadOnly Property Guid() As Guid
        Get
            ' Any failure, such as there being no GuidAttribute so that attributes(0) throws, is
            ' swallowed, and the getter ends without a Return, yielding the default Guid.
            Try

                Dim attributes As Object() = _
                Assembly.GetCustomAttributes(GetType(GuidAttribute), False)

                Return New Guid(DirectCast(attributes(0), GuidAttribute).Value)

            Catch ex As Exception
            End Try
        End Get
    End Property

    Protected Overridable Sub Load(ByVal vHost As ILabelerHost) Implements ILabeler.Load
        Host = vHost
    End Sub

    Protected Overridable ReadOnly Property Name() As String
        Get
            ' There is no fallback here: a missing AssemblyTitleAttribute makes the cast yield
            ' Nothing, and reading Title then throws, unlike in Guid.
            Return DirectCast(Attribute.GetCustomAttribute(Assembly, GetType(AssemblyTitleAttribute)), AssemblyTitleAttribute).Title
        End Get
    End Property

    Protected Overridable ReadOnly Property Provider() As String
        Get
            Return DirectCast(Attribute.GetCustomAttribute(Assembly, GetType(AssemblyCompanyAttribute)), AssemblyCompanyAttribute).Company
        End Get
    End Property

    Protected Overridable Sub Unload() Implements ILabeler.Unload
        'Dont Do Anything
    End Sub

    Public ReadOnly Property Version() As Version Implements ILabeler.Version
        Get
            Return Assembly.GetName().Version
        End Get
    End Property

#End Region

#Region "   Functions"

    Public Declare Function ExtractIconEx Lib "shell32.dll" Alias "ExtractIconExA" ( _
    ByVal lpszFile As String, _
    ByVal nIconIndex As Integer, _
    ByRef phiconLarge As IntPtr, _
    ByRef phiconSmall As IntPtr, _
    ByVal nIcons As Integer) As Integer

    Protected Sub Shell(ByVal cmd As String)
        Process.Start(cmd)
        ' Blocks the calling thread for one second after the launch; it does not wait for the
        ' process to finish.
        Threading.Thread.Sleep(1000)
    End Sub

    Protected Sub Shell(ByVal cmd As String, ByVal args As String)
        Process.Start(cmd, args)
        Threading.Thread.Sleep(1000)
    End Sub

    Protected Function GetFileIcon(ByVal location As String, ByRef IconFound As Boolean) As Drawing.Icon
        Dim Large, Small As IntPtr
        ' A location may end in ",index": for "tool.dll,2" the split gives IconIndex 2 and
        ' location "tool.dll". A suffix that CInt cannot read throws and falls through to the
        ' default icon.
        Dim nIndex As Integer = location.LastIndexOf(","c)
        Dim IconIndex As Integer = 0

        Try
            If nIndex <> -1 Then
                IconIndex = CInt(location.Substring(nIndex + 1))
                location = location.Substring(0, nIndex)
            End If

            ' One icon is asked for, and a nonzero count is read as True; only the small handle is
            ' turned into the returned Icon.
            If ExtractIconEx(location, IconIndex, Large, Small, 1) Then
                IconFound = True
                Return Drawing.Icon.FromHandle(Small)
            End If
        Catch ex As Exception
            'Dont Do Anything
        End Try

        ' Reached when extraction returns zero or anything above throws; IconFound tells the
        ' caller which icon came back.
        IconFound = False
        Return My.Resources.FileIcon

    End Function

#End Region

#Region "    Implementation"

    Public MustOverride ReadOnly Property WizardLabel(ByVal fields As DSPreFields.FieldsDataTable, ByVal packslip As Boolean, ByVal qty As Boolean) As System.IO.MemoryStream Implements ILabeler.WizardLabel

    Public MustOverride ReadOnly Property Extension() As String Implements ILabeler.Extension

    Public Overridable ReadOnly Property IsWizardSupported() As Boolean Implements ILabeler.IsWizardSupported
        Get
            Return False
        End Get
    End Property

#End Region

End Class

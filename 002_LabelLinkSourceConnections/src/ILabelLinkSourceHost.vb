''' <summary>
''' Contract a host gives a label link source: load or unload the source, optionally from a file;
''' read and write string settings by key and section; application details.
''' </summary>
Public Interface ILabelLinkSourceHost
    Sub LoadSource()
    Sub LoadSource(ByVal File As String)
    Sub UnloadSource()
    Function GetKeyStr(ByVal Key As String, ByVal Section As String, Optional ByVal [Default] As String = "") As String
    Sub SetKeyStr(ByVal Key As String, ByVal Section As String, ByVal value As String)
    Property CompanyID() As System.Guid
    ReadOnly Property AppPath() As String
    ReadOnly Property RegKeyPath() As String
    ReadOnly Property MainForm() As Form
End Interface

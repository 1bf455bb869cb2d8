Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("DynamicDatatable.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Boolean:&lt;Boolean&gt;:Byte:&lt;Byte&gt;:SByte:&lt;SByte&gt;:Short:&lt;Short&gt;:UShort:&lt;UShort&gt;:Integer:&lt;Integer&gt;:UInteger:&lt;UInteger&gt;:Long:&lt;Long&gt;:ULong:&lt;ULong&gt;:Decimal:&lt;Decimal&gt;:Single:&lt;Single&gt;:Double:&lt;Double&gt;:Char:&lt;Char&gt;:String:&lt;String&gt;:DateTime:&lt;DateTime&gt;:Guid:&lt;Guid&gt;:TimeSpan:&lt;TimeSpan&gt;.
        '''</summary>
        Friend ReadOnly Property DataTypes() As String
            Get
                Return ResourceManager.GetString("DataTypes", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to AddHandler	AddressOf	Alias	And	Ansi	As	Assembly	Auto	Binary	ByRef	Byte
        'ByVal	Case	Catch	CBool	CByte	CChar	CDate	CDec	CDbl	Char	CInt	Class	CLng
        'CObj	Const	Continue	CSByte	CShort	CSng	CStr	CType	CUInt	CULng	CUShort	Date	Decimal
        'Declare	Default	Delegate	Dim	DirectCast	Do	Double	Each	Else	ElseIf	End	Enum	Erase
        'Error	Event	Exit	Finally	For	Friend	Function	Get	GetType	GoSub	GoTo
        'Handles	If	Implements	Imports	In	Inherits	Integer	Interface	Is	Let	Lib	Like	Long
        'Loop	Me	Mod	Module	MustInherit	MustOverride	MyBase	MyClass	Namespace	New	Next	Not
        'Nothing	NotInheritable	NotOverridable	Object	Of	On	Operator	Option	Optional
        'Or	OrElse	Overloads	Overridable	Overrides	ParamArray	Partial	Private	Protected
        'Public	RaiseEvent	ReadOnly	ReDim	REM	RemoveHandler	Resume	Return	SByte	Select	Set	Shadows
        'Shared	Short	Single	Static	Step	Stop	String	Structure	Sub	SyncLock	Then	Throw	To
        'Try	TryCast	TypeOf	UInteger	ULong	UShort	Using	Variant	Wend	When	While	With
        'WithEvents	WriteOnly	Xor.
        '''</summary>
        Friend ReadOnly Property KeyWords() As String
            Get
                Return ResourceManager.GetString("KeyWords", resourceCulture)
            End Get
        End Property
    End Module
End Namespace

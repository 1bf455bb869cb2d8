Option Strict Off
Option Explicit On

Imports System.Data

<Global.System.Serializable(), _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"), _
 Global.System.ComponentModel.ToolboxItem(True), _
 Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedDataSetSchema"), _
 Global.System.Xml.Serialization.XmlRootAttribute("TableInfo"), _
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0"), _
 Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.DataSet")> _
Partial Public Class TableInfo
    Inherits System.Data.DataSet

    Private tableFields As FieldsDataTable

    Private _schemaSerializationMode As System.Data.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Public Sub New()
        MyBase.New()
        Me.BeginInit()
        Me.InitClass()
        Dim schemaChangedHandler As System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler Me.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
        Me.EndInit()
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context, False)
        If (Me.IsBinarySerialized(info, context) = True) Then
            Me.InitVars(False)
            Dim schemaChangedHandler1 As System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
            AddHandler Me.Tables.CollectionChanged, schemaChangedHandler1
            AddHandler Me.Relations.CollectionChanged, schemaChangedHandler1
            Return
        End If
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(String)), String)
        If (Me.DetermineSchemaSerializationMode(info, context) = System.Data.SchemaSerializationMode.IncludeSchema) Then
            Dim ds As System.Data.DataSet = New System.Data.DataSet()
            ds.ReadXmlSchema(New System.Xml.XmlTextReader(New System.IO.StringReader(strSchema)))
            If (Not (ds.Tables("Fields")) Is Nothing) Then
                MyBase.Tables.Add(New FieldsDataTable(ds.Tables("Fields")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, False, System.Data.MissingSchemaAction.Add)
            Me.InitVars()
        Else
            Me.ReadXmlSchema(New System.Xml.XmlTextReader(New System.IO.StringReader(strSchema)))
        End If
        Me.GetSerializationData(info, context)
        Dim schemaChangedHandler As System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property Fields() As FieldsDataTable
        Get
            Return Me.tableFields
        End Get
    End Property

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.ComponentModel.BrowsableAttribute(True), _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Visible)> _
    Public Overrides Property SchemaSerializationMode() As System.Data.SchemaSerializationMode
        Get
            Return Me._schemaSerializationMode
        End Get
        Set(ByVal value As System.Data.SchemaSerializationMode)
            Me._schemaSerializationMode = value
        End Set
    End Property

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property Tables() As System.Data.DataTableCollection
        Get
            Return MyBase.Tables
        End Get
    End Property

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property Relations() As System.Data.DataRelationCollection
        Get
            Return MyBase.Relations
        End Get
    End Property

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Protected Overrides Sub InitializeDerivedDataSet()
        Me.BeginInit()
        Me.InitClass()
        Me.EndInit()
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Public Overrides Function Clone() As System.Data.DataSet
        Dim cln As TableInfo = CType(MyBase.Clone, TableInfo)
        cln.InitVars()
        cln.SchemaSerializationMode = Me.SchemaSerializationMode
        Return cln
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Protected Overrides Function ShouldSerializeTables() As Boolean
        Return False
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return False
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As System.Xml.XmlReader)
        If (Me.DetermineSchemaSerializationMode(reader) = System.Data.SchemaSerializationMode.IncludeSchema) Then
            Me.Reset()
            Dim ds As System.Data.DataSet = New System.Data.DataSet()
            ds.ReadXml(reader)
            If (Not (ds.Tables("Fields")) Is Nothing) Then
                MyBase.Tables.Add(New FieldsDataTable(ds.Tables("Fields")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, False, System.Data.MissingSchemaAction.Add)
            Me.InitVars()
        Else
            Me.ReadXml(reader)
            Me.InitVars()
        End If
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Protected Overrides Function GetSchemaSerializable() As System.Xml.Schema.XmlSchema
        Dim stream As System.IO.MemoryStream = New System.IO.MemoryStream()
        Me.WriteXmlSchema(New System.Xml.XmlTextWriter(stream, Nothing))
        stream.Position = 0
        Return System.Xml.Schema.XmlSchema.Read(New System.Xml.XmlTextReader(stream), Nothing)
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Friend Overloads Sub InitVars()
        Me.InitVars(True)
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Friend Overloads Sub InitVars(ByVal initTable As Boolean)
        Me.tableFields = CType(MyBase.Tables("Fields"), FieldsDataTable)
        If (initTable = True) Then
            If (Not (Me.tableFields) Is Nothing) Then
                Me.tableFields.InitVars()
            End If
        End If
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Sub InitClass()
        Me.DataSetName = "TableInfo"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/TableInfo.xsd"
        Me.EnforceConstraints = True
        Me.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        Me.tableFields = New FieldsDataTable()
        MyBase.Tables.Add(Me.tableFields)
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function ShouldSerializeFields() As Boolean
        Return False
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As System.ComponentModel.CollectionChangeEventArgs)
        If (e.Action = System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars()
        End If
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Public Shared Function GetTypedDataSetSchema(ByVal xs As System.Xml.Schema.XmlSchemaSet) As System.Xml.Schema.XmlSchemaComplexType
        Dim ds As TableInfo = New TableInfo()
        Dim type As System.Xml.Schema.XmlSchemaComplexType = New System.Xml.Schema.XmlSchemaComplexType()
        Dim sequence As System.Xml.Schema.XmlSchemaSequence = New System.Xml.Schema.XmlSchemaSequence()
        Dim any As System.Xml.Schema.XmlSchemaAny = New System.Xml.Schema.XmlSchemaAny()
        any.Namespace = ds.Namespace
        sequence.Items.Add(any)
        type.Particle = sequence
        Dim dsSchema As System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
        If xs.Contains(dsSchema.TargetNamespace) Then
            Dim s1 As System.IO.MemoryStream = New System.IO.MemoryStream()
            Dim s2 As System.IO.MemoryStream = New System.IO.MemoryStream()
            Try
                Dim schema As System.Xml.Schema.XmlSchema = Nothing
                dsSchema.Write(s1)
                Dim schemas As System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                Do While schemas.MoveNext
                    schema = CType(schemas.Current, System.Xml.Schema.XmlSchema)
                    s2.SetLength(0)
                    schema.Write(s2)
                    If (s1.Length = s2.Length) Then
                        s1.Position = 0
                        s2.Position = 0

                        Do While ((s1.Position <> s1.Length) _
                                    AndAlso (s1.ReadByte = s2.ReadByte))


                        Loop
                        If (s1.Position = s1.Length) Then
                            Return type
                        End If
                    End If

                Loop
            Finally
                If (Not (s1) Is Nothing) Then
                    s1.Close()
                End If
                If (Not (s2) Is Nothing) Then
                    s2.Close()
                End If
            End Try
        End If
        xs.Add(dsSchema)
        Return type
    End Function

    Public Delegate Sub FieldsRowChangeEventHandler(ByVal sender As Object, ByVal e As FieldsRowChangeEvent)

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(), _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema"), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
    Partial Public Class FieldsDataTable
        Inherits System.Data.DataTable
        Implements System.Collections.IEnumerable

        Private columnName As System.Data.DataColumn

        Private columnType As System.Data.DataColumn

        Private columnLength As System.Data.DataColumn

        Private columnIndex As System.Data.DataColumn

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub New()
            MyBase.New()
            Me.m_loaded = False
            Me.m_id = ""
            Me.TableName = "Fields"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Friend Sub New(ByVal table As System.Data.DataTable)
            MyBase.New()
            Me.m_loaded = False
            Me.m_id = ""
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.m_loaded = False
            Me.m_id = ""
            Me.InitVars()
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property NameColumn() As System.Data.DataColumn
            Get
                Return Me.columnName
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property TypeColumn() As System.Data.DataColumn
            Get
                Return Me.columnType
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property LengthColumn() As System.Data.DataColumn
            Get
                Return Me.columnLength
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property IndexColumn() As System.Data.DataColumn
            Get
                Return Me.columnIndex
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.ComponentModel.Browsable(False)> _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Default ReadOnly Property Item(ByVal index As Integer) As FieldsRow
            Get
                Return CType(Me.Rows(index), FieldsRow)
            End Get
        End Property

        Public Event FieldsRowChanging As FieldsRowChangeEventHandler

        Public Event FieldsRowChanged As FieldsRowChangeEventHandler

        Public Event FieldsRowDeleting As FieldsRowChangeEventHandler

        Public Event FieldsRowDeleted As FieldsRowChangeEventHandler

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Overloads Sub AddFieldsRow(ByVal row As FieldsRow)
            Me.Rows.Add(row)
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Overloads Function AddFieldsRow(ByVal Name As String, ByVal Type As String, ByVal Length As Byte) As FieldsRow
            Dim rowFieldsRow As FieldsRow = CType(Me.NewRow, FieldsRow)
            Dim columnValuesArray() As Object = New Object() {Name, Type, Length, Nothing}
            rowFieldsRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowFieldsRow)
            Return rowFieldsRow
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function FindByName(ByVal Name As String) As FieldsRow
            Return CType(Me.Rows.Find(New Object() {Name}), FieldsRow)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Overridable Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Overrides Function Clone() As System.Data.DataTable
            Dim cln As FieldsDataTable = CType(MyBase.Clone, FieldsDataTable)
            cln.InitVars()
            Return cln
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Function CreateInstance() As System.Data.DataTable
            Return New FieldsDataTable()
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Friend Sub InitVars()
            Me.columnName = MyBase.Columns("Name")
            Me.columnType = MyBase.Columns("Type")
            Me.columnLength = MyBase.Columns("Length")
            Me.columnIndex = MyBase.Columns("Index")
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Sub InitClass()
            Me.columnName = New System.Data.DataColumn("Name", GetType(System.String), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnName)
            Me.columnType = New System.Data.DataColumn("Type", GetType(System.String), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnType)
            Me.columnLength = New System.Data.DataColumn("Length", GetType(System.Byte), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLength)
            Me.columnIndex = New System.Data.DataColumn("Index", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIndex)
            Me.Constraints.Add(New System.Data.UniqueConstraint("Constraint1", New System.Data.DataColumn() {Me.columnName}, True))
            Me.columnName.AllowDBNull = False
            Me.columnName.Unique = True
            Me.columnName.MaxLength = 50
            Me.columnType.AllowDBNull = False
            Me.columnType.MaxLength = 10
            Me.columnIndex.AutoIncrement = True
            Me.columnIndex.AutoIncrementSeed = 1
            Me.columnIndex.AllowDBNull = False
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function NewFieldsRow() As FieldsRow
            Return CType(Me.NewRow, FieldsRow)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As System.Data.DataRowBuilder) As System.Data.DataRow
            Return New FieldsRow(builder)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Function GetRowType() As System.Type
            Return GetType(FieldsRow)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Sub OnRowChanged(ByVal e As System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent FieldsRowChanged(Me, New FieldsRowChangeEvent(CType(e.Row, FieldsRow), e.Action))
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Sub OnRowChanging(ByVal e As System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent FieldsRowChanging(Me, New FieldsRowChangeEvent(CType(e.Row, FieldsRow), e.Action))
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Sub OnRowDeleted(ByVal e As System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent FieldsRowDeleted(Me, New FieldsRowChangeEvent(CType(e.Row, FieldsRow), e.Action))
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Sub OnRowDeleting(ByVal e As System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent FieldsRowDeleting(Me, New FieldsRowChangeEvent(CType(e.Row, FieldsRow), e.Action))
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub RemoveFieldsRow(ByVal row As FieldsRow)
            Me.Rows.Remove(row)
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Shared Function GetTypedTableSchema(ByVal xs As System.Xml.Schema.XmlSchemaSet) As System.Xml.Schema.XmlSchemaComplexType
            Dim type As System.Xml.Schema.XmlSchemaComplexType = New System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As System.Xml.Schema.XmlSchemaSequence = New System.Xml.Schema.XmlSchemaSequence()
            Dim ds As TableInfo = New TableInfo()
            Dim any1 As System.Xml.Schema.XmlSchemaAny = New System.Xml.Schema.XmlSchemaAny()
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As System.Xml.Schema.XmlSchemaAny = New System.Xml.Schema.XmlSchemaAny()
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As System.Xml.Schema.XmlSchemaAttribute = New System.Xml.Schema.XmlSchemaAttribute()
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As System.Xml.Schema.XmlSchemaAttribute = New System.Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "FieldsDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As System.IO.MemoryStream = New System.IO.MemoryStream()
                Dim s2 As System.IO.MemoryStream = New System.IO.MemoryStream()
                Try
                    Dim schema As System.Xml.Schema.XmlSchema = Nothing
                    dsSchema.Write(s1)
                    Dim schemas As System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current, System.Xml.Schema.XmlSchema)
                        s2.SetLength(0)
                        schema.Write(s2)
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0

                            Do While ((s1.Position <> s1.Length) _
                                        AndAlso (s1.ReadByte = s2.ReadByte))


                            Loop
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If

                    Loop
                Finally
                    If (Not (s1) Is Nothing) Then
                        s1.Close()
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close()
                    End If
                End Try
            End If
            xs.Add(dsSchema)
            Return type
        End Function

        Private m_loaded As Boolean

        ' Was it loaded from the table or inferred from the code
        ReadOnly Property LoadedFromTable() As Boolean
            Get
                Return (m_loaded)
            End Get
        End Property

        Sub TableDroped()
            m_loaded = False
        End Sub

        ''' <summary>Update the fields table from the information
        ''' provided by an ODBC table</summary>
        ''' 
        ''' <param name="table">
        ''' The table schema from an OdbcDataReader
        ''' </param>
        ''' 
        ''' <param name="dtypes">
        ''' A mapping from ODBC data types numbers to .NET data types
        ''' </param>
        ''' 
        Sub SetFromColumnSchema(ByVal table As DataTable, _
                                ByVal dtypes As Hashtable)

            Dim row As FieldsRow
            Dim cname As String
            Dim type As Integer
            Dim ptype As String
            Dim position As Integer
            Dim addr As Boolean
            Dim unusedRows() As DataRow

            For Each row In Rows
                row.Index = -1
            Next

            m_loaded = False

            If Not (table Is Nothing) AndAlso table.Rows.Count > 0 Then

                Dim schemaRows() As DataRow
                Dim i As Integer
                Dim drow As DataRow

                schemaRows = table.Select("", "ORDINAL_POSITION")
                For i = 0 To schemaRows.Length - 1
                    drow = schemaRows(i)

                    If Not drow.IsNull("COLUMN_NAME") AndAlso _
                       Not drow.IsNull("DATA_TYPE") AndAlso _
                       Not drow.IsNull("ORDINAL_POSITION") Then

                        m_loaded = True

                        If drow("COLUMN_NAME") <> m_id Then

                            type = CInt(drow("DATA_TYPE"))
                            cname = CStr(drow("COLUMN_NAME"))

                            If dtypes.ContainsKey(type) Then
                                ptype = dtypes(type).ToString
                            Else
                                ptype = String.Empty
                            End If

                            row = FindByName(cname)
                            If row Is Nothing Then
                                row = NewFieldsRow()
                                addr = True
                                row.Name = cname
                            End If

                            position = CInt(drow("ORDINAL_POSITION"))
                            If position >= columnIndex.AutoIncrementSeed Then
                                columnIndex.AutoIncrementSeed = position + 1
                            End If

                            row.Index = position
                            row.Type = ptype

                            If Not drow.IsNull("CHARACTER_MAXIMUM_LENGTH") Then
                                type = CInt(drow("CHARACTER_MAXIMUM_LENGTH"))
                                If type >= 255 Then
                                    row.Length = 255
                                Else
                                    row.Length = CByte(type)
                                End If
                            Else
                                row.SetLengthNull()
                            End If

                            If addr Then
                                Rows.Add(row)
                                addr = False
                            End If
                        End If
                    End If
                Next
            End If

            unusedRows = Me.Select("Index = -1")

            For x As Integer = 0 To unusedRows.Length - 1
                row = CType(unusedRows(x), FieldsRow)
                row.Delete()
            Next

        End Sub

        ''' <summary>
        ''' Set the insert command for inserting into this fields definition
        ''' </summary>
        ''' 
        ''' <param name="com">
        ''' The command to set the insert statement and parameters in
        ''' </param>
        Sub GetInsertCommand(ByVal com As OleDb.OleDbCommand, _
                             ByVal tname As String)
            Dim fieldList As System.Text.StringBuilder
            Dim params As System.Text.StringBuilder
            Dim fieldRows() As DataRow
            Dim row As FieldsRow
            Dim x As Integer
            fieldList = New System.Text.StringBuilder("INSERT INTO ")
            params = New System.Text.StringBuilder(" VALUES (")

            fieldList.Append(Table.FixDBName(tname))
            fieldList.Append(" (")

            If HasIDField Then
                fieldList.Append(m_id)
                fieldList.Append(", ")
                params.Append("?, ")
                com.Parameters.Add("@" + m_id, OleDb.OleDbType.Guid)
            End If

            fieldRows = Me.Select("", "Index")

            For x = 0 To fieldRows.Length - 1
                row = CType(fieldRows(x), FieldsRow)

                fieldList.Append(Table.FixDBName(row.Name))
                fieldList.Append(", ")

                params.Append("?, ")
                row.AddParam(com)

            Next

            fieldList.Remove(fieldList.Length - 2, 2)
            params.Remove(params.Length - 2, 2)

            fieldList.Append(")"c)
            fieldList.Append(params.ToString)
            fieldList.Append(")"c)

            com.CommandText = fieldList.ToString

        End Sub

        ''' <summary>
        ''' Fix the index numbers so that there are
        ''' no gaps
        ''' </summary>
        Sub UpdateIndex()

            Dim offset As Integer
            Dim row As FieldsRow
            Dim fieldRows() As DataRow
            Dim x As Integer

            If HasIDField Then
                offset = 2
            Else
                offset = 1
            End If

            fieldRows = Me.Select("", "Index")

            For x = 0 To fieldRows.Length - 1
                row = CType(fieldRows(x), FieldsRow)
                If row.Index <> offset Then
                    row.Index = offset
                End If
                offset += 1
            Next

            columnIndex.AutoIncrementSeed = offset

        End Sub

        ''' <summary>
        ''' Set the create table command for creating this
        ''' table in the access database
        ''' </summary>
        ''' 
        ''' <param name="com">
        ''' The DbCommand object to set it in
        ''' </param>
        ''' 
        ''' <param name="tname">
        ''' The name of the table
        ''' </param>
        Sub GetCreateTableCommand(ByVal com As OleDb.OleDbCommand, _
                                  ByVal tname As String)

            Dim txt As System.Text.StringBuilder
            Dim row As FieldsRow
            Dim fieldRows() As DataRow
            Dim x As Integer
            Dim i As Integer

            txt = New System.Text.StringBuilder("CREATE TABLE ")
            txt.Append(Table.FixDBName(tname))
            txt.Append(" (")

            i = 0

            If HasIDField Then
                txt.Append(m_id)
                txt.Append(" GUID, ")
                i += 1
            End If

            fieldRows = Me.Select("", "Index")

            For x = 0 To fieldRows.Length - 1
                row = CType(fieldRows(x), FieldsRow)
                txt.Append(Table.FixDBName(row.Name))
                txt.Append(" "c)
                txt.Append(row.DbDataType)
                txt.Append(", ")
                i += 1

                ' Stop adding fields once the
                ' field limit of 99 is reached

                If i = 99 Then
                    Exit For
                End If
            Next

            txt.Remove(txt.Length - 2, 2)
            txt.Append(")")

            com.CommandText = txt.ToString

        End Sub

        ''' <summary>
        ''' Set the state of this table as
        ''' being loaded from a table.  Used
        ''' when inferring fields from code, to
        ''' suppress the loading of information
        ''' from an actual ODBC table.
        ''' </summary>
        Sub SetLoaded()
            m_loaded = True
        End Sub

        Dim m_id As String

        ''' <summary>
        ''' The name of the ID field, if set
        ''' </summary>
        Property IDField() As String
            Get
                Return m_id
            End Get
            Set(ByVal val As String)
                m_id = val
            End Set
        End Property

        ReadOnly Property HasIDField() As Boolean
            Get
                Return m_id.Length > 0
            End Get
        End Property

        ReadOnly Property IDColumn() As DataColumn
            Get
                If HasIDField Then
                    Dim dc As DataColumn = New DataColumn(m_id)
                    dc.DataType = GetType(System.Guid)
                    dc.Caption = m_id
                    Return dc
                End If
                Return Nothing
            End Get
        End Property

        Sub BeginUpdate()

            Dim row As FieldsRow
            Dim fieldRows() As DataRow

            fieldRows = Me.Select()
            For Each row In fieldRows
                row.m_updated = False
            Next

        End Sub

        Sub UpdateRow(ByVal Name As String, _
                      ByVal type As String)

            Dim row As FieldsRow

            ' Kept as given, as the table's columns are; the SQL brackets a keyword.

            row = FindByName(Name)
            If row Is Nothing Then
                AddFieldsRow(Name, type, 0).SetLengthNull()
            Else
                If row.Type <> type Then
                    row.Type = type
                End If
                ' 255, as the file reports a text field made with no length, stands for none.
                If Not row.IsLengthNull AndAlso row.Length <> 255 Then
                    row.SetLengthNull()
                End If
                row.m_updated = True
            End If

        End Sub

        Sub UpdateRow(ByVal Name As String, _
                      ByVal Type As String, _
                      ByVal Length As Byte)

            Dim row As FieldsRow

            ' Kept as given, as the table's columns are; the SQL brackets a keyword.

            row = FindByName(Name)
            If row Is Nothing Then
                AddFieldsRow(Name, Type, Length)
            Else
                If row.Type <> Type Then
                    row.Type = Type
                End If
                If row.IsLengthNull OrElse row.Length <> Length Then
                    row.Length = Length
                End If
                row.m_updated = True
            End If

        End Sub


        Sub EndUpdate()

            Dim row As FieldsRow
            Dim fieldRows() As DataRow

            fieldRows = Me.Select()
            For Each row In fieldRows
                If Not row.m_updated Then
                    row.Delete()
                End If
            Next

        End Sub

    End Class

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
    Public Class FieldsRowChangeEvent
        Inherits System.EventArgs

        Private eventRow As FieldsRow

        Private eventAction As System.Data.DataRowAction

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub New(ByVal row As FieldsRow, ByVal action As System.Data.DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property Row() As FieldsRow
            Get
                Return Me.eventRow
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property Action() As System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
    Public Class FieldsRow
        Inherits System.Data.DataRow

        Private tableFields As FieldsDataTable

        Public m_updated As Boolean = True

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Friend Sub New(ByVal rb As System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableFields = CType(Me.Table, FieldsDataTable)
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Name() As String
            Get
                Return CType(Me(Me.tableFields.NameColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tableFields.NameColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Type() As String
            Get
                Return CType(Me(Me.tableFields.TypeColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tableFields.TypeColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Length() As Byte
            Get
                Try
                    Return CType(Me(Me.tableFields.LengthColumn), Byte)
                Catch e As System.InvalidCastException
                    Throw New System.Data.StrongTypingException("The value for column 'Length' in table 'Fields' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Byte)
                Me(Me.tableFields.LengthColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Index() As Integer
            Get
                Return CType(Me(Me.tableFields.IndexColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                Me(Me.tableFields.IndexColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsLengthNull() As Boolean
            Return Me.IsNull(Me.tableFields.LengthColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetLengthNull()
            Me(Me.tableFields.LengthColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Add a parameter for a command for this column
        ''' </summary>
        ''' 
        ''' <param name="com">
        ''' The DbCommand object to add the parameter to
        ''' </param>
        Sub AddParam(ByVal com As OleDb.OleDbCommand)

            Dim par As OleDb.OleDbParameter

            Select Case Type
                Case "String"
                    ' A length left unset is 255, as DbDataType writes it.
                    par = com.Parameters.Add("@" + Name, _
                                             OleDb.OleDbType.VarChar, _
                                             If(IsLengthNull(), 255, Length))
                Case "Int32", "Integer"
                    par = com.Parameters.Add("@" + Name, _
                                             OleDb.OleDbType.Integer)
                Case "Byte"
                    par = com.Parameters.Add("@" + Name, _
                                             OleDb.OleDbType.UnsignedTinyInt)
                Case "Boolean"
                    par = com.Parameters.Add("@" + Name, _
                                             OleDb.OleDbType.Boolean)
                Case "DateTime"
                    par = com.Parameters.Add("@" + Name, _
                                             OleDb.OleDbType.Date)
                Case "Int16", "Short"
                    par = com.Parameters.Add("@" + Name, _
                                             OleDb.OleDbType.SmallInt)
                Case "Double"
                    par = com.Parameters.Add("@" + Name, _
                                             OleDb.OleDbType.Double)
                Case "Single"
                    par = com.Parameters.Add("@" + Name, _
                                             OleDb.OleDbType.Single)
                Case "Decimal"
                    par = com.Parameters.Add("@" + Name, _
                                             OleDb.OleDbType.Decimal)
                Case "Guid"
                    par = com.Parameters.Add("@" + Name, _
                                             OleDb.OleDbType.Guid)
                Case Else
                    par = com.Parameters.Add("@" + Name, _
                                             OleDb.OleDbType.IUnknown)
            End Select

            par.IsNullable = True

        End Sub

        ''' <summary>
        ''' Get a column object representing this row
        ''' </summary>
        ReadOnly Property toColumn() As DataColumn
            Get
                Dim dc As DataColumn = New DataColumn(Name)
                SetColumn(dc)
                Return dc
            End Get
        End Property

        ''' <summary>
        ''' Set the properties of a data column object
        ''' from the information in this row 
        ''' </summary>
        ''' 
        ''' <param name="c">
        ''' The column to set the data type of
        ''' </param>
        Sub SetColumn(ByVal c As DataColumn)
            Select Case Type
                Case "String"
                    c.DataType = GetType(String)
                    c.MaxLength = If(IsLengthNull(), 255, Length)
                Case "Int32", "Integer"
                    c.DataType = GetType(Integer)
                Case "Byte"
                    c.DataType = GetType(Byte)
                Case "Boolean"
                    c.DataType = GetType(Boolean)
                Case "DateTime"
                    c.DataType = GetType(DateTime)
                Case "Int16", "Short"
                    c.DataType = GetType(Short)
                Case "Double"
                    c.DataType = GetType(Double)
                Case "Single"
                    c.DataType = GetType(Single)
                Case "Decimal"
                    c.DataType = GetType(Decimal)
                Case "Guid"
                    c.DataType = GetType(Guid)
                Case Else
                    c.DataType = GetType(Object)
            End Select
            c.Caption = Name
        End Sub

        ReadOnly Property DbDataType() As String
            Get
                Select Case Type
                    Case "Int32", "Integer"
                        Return "Int"
                    Case "Byte"
                        Return "Tinyint"
                    Case "Boolean"
                        Return "Bit"
                    Case "Int16", "Short"
                        Return "Smallint"
                    Case "DateTime", "Double", "Single", "Decimal"
                        Return Type
                    Case "Guid"
                        Return "GUID"
                    Case Else
                        If IsLengthNull() Then
                            Return ("TEXT (255)")
                        Else
                            Return ("TEXT (" + Length.ToString + ")")
                        End If
                End Select
            End Get
        End Property

        ReadOnly Property GridColumn() As DataGridViewColumn
            Get

                Dim ret As DataGridViewColumn
                Dim Title As String

                Select Case Type
                    Case "String"
                        ret = New DataGridViewTextBoxColumn
                        If IsLengthNull Then
                            CType(ret, DataGridViewTextBoxColumn).MaxInputLength = 255
                        Else
                            CType(ret, DataGridViewTextBoxColumn).MaxInputLength = CInt(Length)
                        End If
                    Case "Int32", "Integer"
                        ret = New DataViewNumericUpDownColumn
                        With CType(ret, DataViewNumericUpDownColumn)
                            .Maximum = Integer.MaxValue
                            .Minimum = Integer.MinValue
                            .ThousandsSeparator = True
                            .DecimalPlaces = 0
                            .Increment = 1
                        End With
                    Case "Byte"
                        ret = New DataViewNumericUpDownColumn
                        With CType(ret, DataViewNumericUpDownColumn)
                            .Maximum = Byte.MaxValue
                            .Minimum = 0
                            .ThousandsSeparator = False
                            .DecimalPlaces = 0
                            .Increment = 1
                        End With
                    Case "Boolean"
                        ret = New DataGridViewCheckBoxColumn
                    Case "DateTime"
                        ret = New DataGridViewDateTimeColumn
                    Case "Int16", "Short"
                        ret = New DataViewNumericUpDownColumn
                        With CType(ret, DataViewNumericUpDownColumn)
                            .Maximum = Short.MaxValue
                            .Minimum = Short.MinValue
                            .ThousandsSeparator = True
                            .DecimalPlaces = 0
                            .Increment = 1
                        End With
                    Case "Double"
                        ret = New DataViewNumericUpDownColumn
                        With CType(ret, DataViewNumericUpDownColumn)
                            .ThousandsSeparator = True
                            .DecimalPlaces = 4
                            .Increment = 1
                            .DefaultCellStyle.Format = "N4"
                        End With
                    Case "Single"
                        ret = New DataViewNumericUpDownColumn
                        With CType(ret, DataViewNumericUpDownColumn)
                            .ThousandsSeparator = True
                            .DecimalPlaces = 2
                            .Increment = 1
                            .DefaultCellStyle.Format = "N2"
                        End With
                    Case "Decimal"
                        ret = New DataViewNumericUpDownColumn
                        With CType(ret, DataViewNumericUpDownColumn)
                            .ThousandsSeparator = True
                            .DecimalPlaces = 8
                            .Increment = 1
                            .DefaultCellStyle.Format = "N8"
                        End With
                    Case "Guid"
                        ret = New DataGridViewTextBoxColumn
                        CType(ret, DataGridViewTextBoxColumn).MaxInputLength = 50
                    Case Else
                        ret = New DataGridViewTextBoxColumn
                        If IsLengthNull Then
                            CType(ret, DataGridViewTextBoxColumn).MaxInputLength = 255
                        Else
                            CType(ret, DataGridViewTextBoxColumn).MaxInputLength = CInt(Length)
                        End If
                End Select

                Title = Name

                If Title.StartsWith("[") AndAlso _
                   Title.EndsWith("]") Then
                    Title = Title.Substring(1, Title.Length - 2)
                End If

                ret.HeaderText = Title.Replace("_"c, " "c).TrimStart
                ret.AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
                ret.DataPropertyName = Name

                Return ret

            End Get
        End Property


    End Class

End Class

Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.Windows.Forms

<DesignTimeVisible(True), ToolboxItem(True)> _
Public Class Table
    Inherits DataTable
    Implements IEnumerable

    Public Sub New()
        m_bs.DataSource = Me
    End Sub

#Region "Public Methods"
    ''' <summary>
    ''' Fills in the Datatable with the data from
    ''' the Database
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Fill()

        'Options here
        ' The schema restriction takes the table's own name; only SQL text needs the brackets.
        Dim Vals As String() = {Nothing, Nothing, Me.TableName}
        ' Empties the rows first so a reload doesn't add to the old data.
        Clear()
        ' Connection must be set before this call.
        m_con.Open()
        Try
            'Get the Schema
            m_flds.SetFromColumnSchema(m_con.GetSchema("Columns", Vals), m_dtypes)
            If m_flds.LoadedFromTable Then
                'Fill if Valid Data
                m_com.CommandText = "SELECT * FROM " + FixDBName(Me.TableName)
                m_DA.Fill(Me)
            End If
            ' Marks the loaded field definitions as unchanged, so HasSchemaChanged reads False after
            ' a load.
            m_flds.AcceptChanges()
        Finally
            m_con.Close()
        End Try
    End Sub
    Public Sub FillSchema()
        Dim Vals As String() = {Nothing, Nothing, Me.TableName}
        Clear()
        m_con.Open()
        Try
            'Get the Schema
            m_flds.SetFromColumnSchema(m_con.GetSchema("Columns", Vals), m_dtypes)
            If m_flds.LoadedFromTable Then
                'Fill if Valid Data
                m_com.CommandText = "SELECT * FROM " + FixDBName(Me.TableName)
                ' Loads only the column structure, not the rows.
                m_DA.FillSchema(Me, SchemaType.Source)
            End If
            m_flds.AcceptChanges()
        Finally
            m_con.Close()
        End Try
    End Sub
    <Browsable(False)> _
   Public Overridable ReadOnly Property HasSchemaChanged() As Boolean
        Get
            Return Not m_flds.GetChanges() Is Nothing
        End Get
    End Property
    <Browsable(False)> _
    Public ReadOnly Property HasChanged() As Boolean
        Get
            Return Not Me.GetChanges Is Nothing
        End Get
    End Property

    Public Event HasItemsChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    Private m_hasitems As Boolean = False
    <Browsable(False)> _
   Public ReadOnly Property HasItems() As Object
        Get
            Return Rows.Count > 0
        End Get
    End Property


    ''' <summary>
    ''' Updates the Database with any changes made to the Schema
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub UpdateSchema()
        'In order to update any changes, or new Additions 
        'we are resetting the schema info

        'First Lets Check if we need to worry about renaming columns
        If Not m_flds.LoadedFromTable AndAlso m_flds.HasIDField AndAlso Not Me.Columns.Contains(m_flds.IDField) Then
            Columns.Add(m_flds.IDColumn)
        End If

        'Drop the existing table,
        'create a new one with the new schema info
        Dim ex As Exception


        Try
            m_con.Open()
            ' Dropping and recreating the table loses every stored row. Only a failing DROP is
            ' ignored; a failing CREATE propagates, and Finally still closes the connection.
            m_com.CommandText = "DROP TABLE " + FixDBName(Me.TableName)
            Try
                m_com.ExecuteNonQuery()
            Catch ex
                'Just consume the exception, if the table doesnt exist its fine
            End Try

            'Create a new table command
            m_flds.GetCreateTableCommand(m_com, TableName)
            m_com.ExecuteNonQuery()
            'just execute the command
        Finally
            m_con.Close()
        End Try

        'Remove all the current rows
        For i As Integer = Rows.Count - 1 To 0 Step -1
            Rows(i).Delete()
        Next

        'clear the Columns
        Columns.Clear()
        'Add the ID Column back if it Exists
        If m_flds.HasIDField Then
            Columns.Add(m_flds.IDColumn)
        End If
        'Add all the Columns back
        AcceptChanges()
        For Each r As TableInfo.FieldsRow In m_flds.Select("")
            Columns.Add(r.toColumn)
        Next
        m_flds.SetLoaded()

        m_flds.AcceptChanges()
    End Sub
    ''' <summary>
    ''' Updates Changes in Data with the DB
    ''' </summary>
    ''' <remarks></remarks>
    Public Overloads Sub Update()
        ' The database table is rewritten as a whole: every stored row is deleted, then each
        ' current row is inserted again, in one transaction, so a failing insert leaves the stored
        ' rows as they were. Rows deleted locally are simply not reinserted. The connection is
        ' closed at the end only if it was closed on entry.
        Dim restoreClosed As Boolean = False
        m_com.CommandText = "DELETE FROM " + FixDBName(Me.TableName)
        If m_con.State = ConnectionState.Closed Then
            m_con.Open()
            restoreClosed = True
        End If
        m_com.Transaction = m_con.BeginTransaction()
        Try
            'Execute a Delete, followed by adding logic
            'that insterts every single row in the DB
            m_com.ExecuteNonQuery()

            'Get the insert Command
            m_flds.GetInsertCommand(m_com, TableName)
            Dim r As DataRow

            ' CurrentRows skips rows marked Deleted, so rows removed by ClearAll or Delete never
            ' reach the insert.
            For Each r In Me.Select("", "", DataViewRowState.CurrentRows)
                SetParams(m_com, r)
                m_com.ExecuteNonQuery()
            Next
            m_com.Transaction.Commit()
        Catch
            m_com.Transaction.Rollback()
            Throw
        Finally
            ' Clears the insert parameters so later commands on the shared m_com don't carry them.
            m_com.Parameters.Clear()
            m_com.Transaction = Nothing

            If restoreClosed Then
                m_con.Close()
            End If
        End Try
        MyBase.AcceptChanges()
    End Sub

    Private Sub SetParams(ByVal com As OleDbCommand, ByVal dr As DataRow)
        For Each param As OleDbParameter In com.Parameters
            'The Parameterwe are going to cell
            Dim field As String = param.ParameterName.Substring(1)

            If dr.IsNull(field) Then
                param.Value = DBNull.Value
            Else
                param.Value = dr(field)
            End If
        Next
    End Sub

    'Addes in ability to wipe a table quick
    '(ignore its name)
#End Region

#Region "DB Objects"


    Private Sub Table_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed

        'safely clean up or connection
        If Not m_con Is Nothing Then m_con.Dispose()
        ' Disposing the table also disposes the connection given through Connection.
        m_com.Dispose()
        m_DA.Dispose()
        m_flds.Dispose()
        m_bs.Dispose()
    End Sub

#End Region

#Region "Component Vars"
    Protected WithEvents m_flds As TableInfo.FieldsDataTable = New TableInfo.FieldsDataTable
    Protected WithEvents m_bs As BindingSource = New BindingSource

    Private m_dg As DataGridView = Nothing
    <Description("Show Data In This DataGrid"), Category("Data")> _
    Public Overridable Property DataGridView() As DataGridView
        Get
            Return m_dg
        End Get
        Set(ByVal value As DataGridView)
            If Not value Is Nothing Then
                m_dg = value
                ' Turned off so the grid shows only the columns built from the field definitions.
                m_dg.AutoGenerateColumns = False
                m_dg.DataSource = m_bs
                UpdateGridColumns()
            Else
                m_dg = value
            End If
        End Set
    End Property

    Private Sub UpdateGridColumns()
        If m_dg Is Nothing OrElse m_dg.IsDisposed OrElse m_dg.Disposing Then
            Exit Sub
        End If
        ' Silences the binding source while grid columns are swapped, then rebinds with metadata
        ' so the grid picks up the new columns.
        m_bs.RaiseListChangedEvents = False
        Dim temp() As DataGridViewColumn = m_flds.GridColumns
        m_dg.Columns.Clear()
        m_dg.Columns.AddRange(temp)
        m_bs.RaiseListChangedEvents = True
        m_bs.ResetBindings(True)
    End Sub

    Friend WithEvents m_con As OleDbConnection = Nothing
    Friend WithEvents m_com As OleDbCommand = New OleDbCommand
    Friend WithEvents m_DA As OleDbDataAdapter = New OleDbDataAdapter


    <Description("Modifies This Database"), Category("Data")> _
    Public Shadows Property Connection() As OleDbConnection
        Get
            Return m_con
        End Get
        Set(ByVal value As OleDbConnection)
            m_con = value
            m_com.Connection = value
            ' The adapter shares m_com as its select command, so the CommandText set in Fill is
            ' what it runs. Update later repoints the same command to DELETE and INSERT.
            m_DA.SelectCommand = m_com
        End Set
    End Property

    Private Shared m_dtypes As Hashtable = New Hashtable
    Public Shared KeyWords As List(Of String)
    Shared Sub New()
        KeyWords = New List(Of String)
        KeyWords.AddRange(Split(My.Resources.KeyWords, vbCrLf))
        ' FixDBName uses BinarySearch, which needs the list sorted.
        KeyWords.Sort()

        'Read in all the Datatypes
        Dim Lns() As String = Split(My.Resources.DataTypes, vbCrLf)
        Dim parts() As String
        For Each line As String In Lns
            parts = (line.Split(vbTab))
            ' Each line holds a name, a tab, then a numeric code. A repeated code makes
            ' Hashtable.Add throw.
            m_dtypes.Add(CInt(parts(1)), parts(0))
        Next
    End Sub

#End Region

#Region "Update Field Set"

    Public Sub BeginUpdateFields()
        m_flds.BeginUpdate()
    End Sub
    Public Sub UpdateField(ByVal Name As String, ByVal Type As String)
        m_flds.UpdateRow(Name, Type)
    End Sub
    Public Sub UpdateField(ByVal Name As String, ByVal Length As Byte)
        m_flds.UpdateRow(Name, "String", Length)
    End Sub

    Public Sub UpdateFields(ByVal Name As String, ByVal Type As String, ByVal Qty As Integer)
        For I As Integer = 1 To Qty
            ' Qty 3 with "Addr" defines Addr_1, Addr_2, Addr_3. A Qty below 1 defines none.
            m_flds.UpdateRow(Name + "_" + I.ToString, Type)
        Next I
    End Sub

    Public Sub UpdateFields(ByVal Name As String, ByVal Length As Byte, ByVal Qty As Integer)
        For I As Integer = 1 To Qty
            m_flds.UpdateRow(Name + "_" + I.ToString, "String", Length)
        Next I
    End Sub

    Public Sub EndUpdateFields()
        m_flds.EndUpdate()
        UpdateGridColumns()
    End Sub

#End Region

#Region "Properties"
    Public Shared Function FixDBName(ByVal name As String) As String
        Dim I As Integer = KeyWords.BinarySearch(name.ToUpper)
        ' Only names found in the sorted keyword list are bracketed. For example, if "ORDER" is
        ' listed, "Order" becomes "[Order]".
        If I >= 0 AndAlso I < KeyWords.Count Then
            Return "[" + name + "]"
        End If
        Return name
    End Function

    <Browsable(False)> _
    Public ReadOnly Property Count() As Integer
        Get
            Return Rows.Count
        End Get
    End Property

    <Browsable(False)> _
    Default Public Overridable ReadOnly Property Item(ByVal index As Integer) As DataRow
        Get
            Return Rows.Item(index)
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Make it possible to foreach the rows
    ''' </summary>
    ''' <returns></returns>
    Public Function GetEnumerator() As System.Collections.IEnumerator Implements _
            System.Collections.IEnumerable.GetEnumerator
        Return Rows.GetEnumerator()
    End Function

    ''' <summary>
    ''' Lets Clone and Copy return a Table.
    ''' </summary>
    Protected Overrides Function CreateInstance() As DataTable
        Return New Table
    End Function


    ''' <summary>
    ''' Returns an array of the field names
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Fields() As String()
        Return m_flds.ColumnNames
    End Function

    Public Sub ClearAll()
        For i As Integer = Rows.Count - 1 To 0 Step -1
            Rows(i).Delete()
        Next
        Update()
    End Sub


    Public Event DataCleared(ByVal sender As Object, ByVal e As EventArgs)

    Protected Overrides Sub OnRowChanged(ByVal e As System.Data.DataRowChangeEventArgs)
        MyBase.OnRowChanged(e)
        'Make sure does not already have items
        If m_hasitems <> HasItems Then
            m_hasitems = HasItems
            RaiseEvent HasItemsChanged(Me, e)
        End If
    End Sub

End Class

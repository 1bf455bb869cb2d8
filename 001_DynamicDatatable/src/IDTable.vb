''' <summary>
''' Table whose rows are IDRow objects keyed by a Guid column named "_ID". Filter narrows m_bs to
''' one id and is reapplied when a grid is assigned, since m_bs may not exist earlier. The overrides
''' NewRowFromBuilder, GetRowType and CreateInstance make new rows IDRow and copies IDTable, which
''' the casts in Item and NewIDRow rely on. ClearIndex deletes all rows with a given id and then
''' calls Update.
''' </summary>
Public Class IDTable
    Inherits Table

    ''' <summary>
    ''' Guid.Empty stands for no filter.
    ''' </summary>
    Private m_filter As Guid = Guid.Empty

    Sub New()
        m_flds.IDField = "_ID"
    End Sub

    <System.ComponentModel.Browsable(False)> _
    Public Property Filter() As Guid
        Get
            Return m_filter
        End Get
        Set(ByVal value As Guid)
            m_filter = value
            ' Without m_bs the value is only stored; the DataGridView setter applies it later.
            If m_bs Is Nothing Then Exit Property
            If m_filter.Equals(Guid.Empty) Then
                m_bs.Filter = String.Empty
            Else
                ' Builds an expression of the form _ID = 'guid text'.
                m_bs.Filter = IDColumn & " = '" & m_filter.ToString & "'"
            End If
        End Set
    End Property


    Public Overrides Property DataGridView() As System.Windows.Forms.DataGridView
        Get
            Return MyBase.DataGridView
        End Get
        Set(ByVal value As System.Windows.Forms.DataGridView)
            If value Is Nothing Then
                MyBase.DataGridView = Nothing
                Exit Property
            End If
            ' The base setter runs first so the filter is applied to the m_bs it leaves in place.
            MyBase.DataGridView = value
            If m_filter.Equals(Guid.Empty) Then
                m_bs.Filter = String.Empty
            Else
                m_bs.Filter = IDColumn & " = '" & m_filter.ToString & "'"
            End If
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    Default Public Shadows ReadOnly Property Item(ByVal index As Integer) As IDRow
        Get
            Return CType(Rows(index), IDRow)
        End Get
    End Property

    <System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property SelectRows(ByVal ID As Guid) As IDRow()
        Get
            Return CType(Me.Select(m_flds.IDField & " = '" & ID.ToString & "'"), IDRow())
        End Get
    End Property

    <System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property IDColumn() As String
        Get
            Return m_flds.IDField
        End Get
    End Property

    Public Sub AddIDRow(ByVal row As IDRow)
        Rows.Add(row)
    End Sub

    ''' <summary>
    ''' Lets Clone and Copy produce IDTable instances.
    ''' </summary>
    Protected Overrides Function CreateInstance() As System.Data.DataTable
        Return New IDTable()
    End Function

    Public Function NewIDRow() As IDRow
        Return CType(Me.NewRow(), IDRow)
    End Function

    ''' <summary>
    ''' Every NewRow call creates an IDRow here, which is why NewIDRow's cast holds.
    ''' </summary>
    Protected Overrides Function NewRowFromBuilder(ByVal builder As System.Data.DataRowBuilder) As System.Data.DataRow
        Return New IDRow(builder)
    End Function


    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Function GetRowType() As System.Type
        Return GetType(IDRow)
    End Function

    ''' <summary>
    ''' Marks each row with this id as deleted, then calls Update once after the loop.
    ''' </summary>
    Public Sub ClearIndex(ByVal ID As Guid)
        Dim rs As IDRow() = SelectRows(ID)
        For Each r As System.Data.DataRow In rs
            r.Delete()
        Next
        Update()
    End Sub

    Public Overrides ReadOnly Property HasSchemaChanged() As Boolean
        Get
            ' Also reports a change when m_flds was not loaded from the table.
            Return MyBase.HasSchemaChanged OrElse Not m_flds.LoadedFromTable
        End Get
    End Property
End Class

Public Class IDRow
    Inherits System.Data.DataRow

    ''' <summary>
    ''' Cached in the constructor so each ID access avoids casting Table.
    ''' </summary>
    Dim idTable As IDTable

    Friend Sub New(ByVal rb As System.Data.DataRowBuilder)
        MyBase.New(rb)
        idTable = CType(Table, IDTable)
    End Sub

    Public Property ID() As Guid
        Get
            ' Reading the ID of a row whose id is null stores a new Guid first, so a read can
            ' change the row.
            If IsNull(idTable.IDColumn) Then Me.Item(idTable.IDColumn) = Guid.NewGuid
            Return CType(Me.Item(idTable.IDColumn), Guid)
        End Get
        Set(ByVal value As Guid)
            Me.Item(idTable.IDColumn) = value
        End Set
    End Property

    ''' <summary>
    ''' With isser False returns the raw value; otherwise splits its text on commas and returns the
    ''' trimmed part at index, e.g. "a, b ,c" with index 1 gives "b". An index past the last part
    ''' returns String.Empty.
    ''' </summary>
    Default Public ReadOnly Property ItemValue(ByVal ColumnName As String, ByVal isser As Boolean, ByVal index As Integer) As Object
        Get
            If Not isser Then Return Me.Item(ColumnName)
            Try
                Return Me.Item(ColumnName).ToString.Split(","c)(index).Trim
            Catch ex As Exception
                Return String.Empty
            End Try
        End Get
    End Property
End Class

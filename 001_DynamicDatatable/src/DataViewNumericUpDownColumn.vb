Imports System
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms

''' <summary>
''' A DataGridViewColumn whose cells are DataViewNumericUpDownCell. Its five numeric settings are
''' kept on the template cell, and setting one also pushes it to the rows already in the grid
''' through SetCells.
''' </summary>
Public Class DataViewNumericUpDownColumn : Inherits DataGridViewColumn
    Public Sub New()
        ' The base column clones this template for each new row, so the template is where the
        ' settings must live for rows added later.
        MyBase.New(New DataViewNumericUpDownCell())
    End Sub

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Overrides Property CellTemplate() As System.Windows.Forms.DataGridViewCell
        Get
            Return MyBase.CellTemplate
        End Get
        Set(ByVal value As System.Windows.Forms.DataGridViewCell)
            ' Nothing passes the check and is stored, but after that NumericTemplate throws. Any
            ' other cell type is refused, because NumericTemplate and SetCells cast to
            ' DataViewNumericUpDownCell.
            If value IsNot Nothing AndAlso Not TypeOf value Is DataViewNumericUpDownCell Then
                Throw New InvalidCastException("Value provided for CellTemplate must be of type DataViewNumericUpDownCell or derive from it.")
            End If
            MyBase.CellTemplate = value
        End Set
    End Property

    ''' <summary>
    ''' The settings are stored on the template cell, as Format is on DataGridViewDateTimeColumn.
    ''' </summary>
    Private ReadOnly Property NumericTemplate() As DataViewNumericUpDownCell
        Get
            ' Every getter and setter below goes through here, so a column without a template
            ' fails with this message rather than a null reference.
            If CellTemplate Is Nothing Then
                Throw New InvalidOperationException("Operation cannot be completed because this DataGridViewColumn " _
                    & "does not have a CellTemplate.")
            End If
            Return CType(CellTemplate, DataViewNumericUpDownCell)
        End Get
    End Property

    ''' <summary>
    ''' Applies a setting to the template, so new rows pick it up, and then to the cells of the
    ''' rows that already exist, read through SharedRow as DataGridViewDateTimeColumn.Format does.
    ''' </summary>
    Private Sub SetCells(ByVal setting As Action(Of DataViewNumericUpDownCell))
        ' The template goes first, so a row added while the loop runs still gets the new setting.
        setting(NumericTemplate)
        If Me.DataGridView IsNot Nothing Then
            ' Reading through SharedRow does not unshare the rows, so setting a value does not
            ' make a separate row object for every index.
            For rowIndex As Integer = 0 To Me.DataGridView.Rows.Count - 1
                ' The cast holds because the CellTemplate setter admits only numeric up-down
                ' cells.
                setting(CType(Me.DataGridView.Rows.SharedRow(rowIndex).Cells(Me.Index), DataViewNumericUpDownCell))
            Next
            ' One repaint of the column after all the rows are set, rather than one per cell.
            Me.DataGridView.InvalidateColumn(Me.Index)
        End If
    End Sub

    <Category("Data"), Description("Largest value")> _
    Public Property Maximum() As Decimal
        Get
            ' The getter reads only the template. A cell changed on its own row is not reflected
            ' here.
            Return NumericTemplate.Maximum
        End Get
        Set(ByVal value As Decimal)
            ' The assignment is wrapped in a lambda so that SetCells can apply the same change to
            ' the template and to each row's cell.
            SetCells(Sub(cell) cell.Maximum = value)
        End Set
    End Property

    <Category("Data"), Description("Smallest value")> _
    Public Property Minimum() As Decimal
        Get
            Return NumericTemplate.Minimum
        End Get
        Set(ByVal value As Decimal)
            SetCells(Sub(cell) cell.Minimum = value)
        End Set
    End Property

    ''' <summary>
    ''' DefaultValue matches the cell's initial m_thousands, so the designer writes the setting only
    ''' when it differs.
    ''' </summary>
    <Category("Appearance"), Description("Show a thousands separator while editing"), DefaultValue(False)> _
    Public Property ThousandsSeparator() As Boolean
        Get
            Return NumericTemplate.ThousandsSeparator
        End Get
        Set(ByVal value As Boolean)
            SetCells(Sub(cell) cell.ThousandsSeparator = value)
        End Set
    End Property

    ''' <summary>
    ''' DefaultValue(0) matches the cell's initial m_decimals.
    ''' </summary>
    <Category("Appearance"), Description("Decimal places shown while editing"), DefaultValue(0)> _
    Public Property DecimalPlaces() As Integer
        Get
            Return NumericTemplate.DecimalPlaces
        End Get
        Set(ByVal value As Integer)
            SetCells(Sub(cell) cell.DecimalPlaces = value)
        End Set
    End Property

    <Category("Data"), Description("Step of the up and down buttons")> _
    Public Property Increment() As Decimal
        Get
            Return NumericTemplate.Increment
        End Get
        Set(ByVal value As Decimal)
            SetCells(Sub(cell) cell.Increment = value)
        End Set
    End Property

#Region "Cells"
    ''' <summary>
    ''' A text box cell that edits through a NumericUpDown. It paints as a text box cell does, with
    ''' the column's DefaultCellStyle.Format.
    ''' </summary>
    Public Class DataViewNumericUpDownCell
        Inherits DataGridViewTextBoxCell

        ' Unbounded until the column sets a range; GridColumn sets none for Double, Single and
        ' Decimal fields.
        Private m_maximum As Decimal = Decimal.MaxValue
        ''' <summary>
        ''' With these bounds the editor accepts any Decimal until the column narrows the range. For
        ''' example, a Byte field gets 0 to 255.
        ''' </summary>
        Private m_minimum As Decimal = Decimal.MinValue
        Private m_thousands As Boolean = False
        Private m_decimals As Integer = 0
        ''' <summary>
        ''' Step of 1 for each press of the up or down button, until the column sets another.
        ''' </summary>
        Private m_increment As Decimal = 1

        Public Property Maximum() As Decimal
            Get
                Return m_maximum
            End Get
            Set(ByVal value As Decimal)
                m_maximum = value
            End Set
        End Property

        Public Property Minimum() As Decimal
            Get
                Return m_minimum
            End Get
            Set(ByVal value As Decimal)
                m_minimum = value
            End Set
        End Property

        Public Property ThousandsSeparator() As Boolean
            Get
                Return m_thousands
            End Get
            Set(ByVal value As Boolean)
                m_thousands = value
            End Set
        End Property

        Public Property DecimalPlaces() As Integer
            Get
                Return m_decimals
            End Get
            Set(ByVal value As Integer)
                m_decimals = value
            End Set
        End Property

        Public Property Increment() As Decimal
            Get
                Return m_increment
            End Get
            Set(ByVal value As Decimal)
                m_increment = value
            End Set
        End Property

        ''' <summary>
        ''' The grid creates and hosts an instance of this type whenever a cell of this kind enters
        ''' edit mode.
        ''' </summary>
        Public Overrides ReadOnly Property EditType() As Type
            Get
                Return GetType(DataViewNumericUpDownEditingControl)
            End Get
        End Property

        Public Overrides ReadOnly Property ValueType() As Type
            Get
                ' The base type is used whenever it is set, such as the type of a bound column.
                ' Decimal is used only when the base gives Nothing.
                Return If(MyBase.ValueType, GetType(Decimal))
            End Get
        End Property

        ' The settings are fields of this class, so the base clone does not carry them.
        Public Overrides Function Clone() As Object
            ' The base clone makes a cell of this same class, so the cast holds. The lines after
            ' it copy the five settings that the base knows nothing of.
            Dim dataGridViewCell As DataViewNumericUpDownCell = CType(MyBase.Clone(), DataViewNumericUpDownCell)
            If dataGridViewCell IsNot Nothing Then
                dataGridViewCell.Maximum = Me.Maximum
                dataGridViewCell.Minimum = Me.Minimum
                dataGridViewCell.ThousandsSeparator = Me.ThousandsSeparator
                dataGridViewCell.DecimalPlaces = Me.DecimalPlaces
                dataGridViewCell.Increment = Me.Increment
            End If
            Return dataGridViewCell
        End Function

        Public Overrides Sub InitializeEditingControl(ByVal rowIndex As Integer, ByVal initialFormattedValue As Object, ByVal dataGridViewCellStyle As DataGridViewCellStyle)
            ' The base call runs first, so the control already holds the formatted text before the
            ' settings and the start value are put on it.
            MyBase.InitializeEditingControl(rowIndex, initialFormattedValue, dataGridViewCellStyle)
            ' Under Mono the text box cell puts its own TextBox in place of the editing control; that
            ' TextBox then edits the value, as it does for DataGridViewDateTimeColumn.
            Dim editingControl As DataViewNumericUpDownEditingControl = TryCast(DataGridView.EditingControl, DataViewNumericUpDownEditingControl)
            ' When the grid hosts some other control, none of the settings below are applied and
            ' the base setup stands.
            If editingControl Is Nothing Then Return
            ' Marked as changed while it is set up, so these assignments are not reported to the
            ' grid as an edit.
            editingControl.EditingControlValueChanged = True
            ' Minimum is set before Maximum. NumericUpDown moves the other bound when one passes
            ' it, so the pair ends as the cell's range whenever Minimum is not above Maximum.
            editingControl.Minimum = Me.Minimum
            editingControl.Maximum = Me.Maximum
            editingControl.DecimalPlaces = Me.DecimalPlaces
            editingControl.ThousandsSeparator = Me.ThousandsSeparator
            editingControl.Increment = Me.Increment
            ' An empty or out of range value starts the editor at the nearest bound.
            Dim value As Object = GetValue(rowIndex)
            Dim startValue As Decimal = 0
            If value IsNot Nothing AndAlso Not IsDBNull(value) Then
                startValue = Convert.ToDecimal(value)
            End If
            ' With Minimum 0 and Maximum 255: a stored 300 starts at 255 and an empty cell starts
            ' at 0. With Minimum 10, an empty cell starts at 10.
            editingControl.Value = Math.Min(Me.Maximum, Math.Max(Me.Minimum, startValue))
            ' The flag is cleared again, so the user's first real change is reported through
            ' OnValueChanged.
            editingControl.EditingControlValueChanged = False
        End Sub

#Region "EditingControl"
        '''<summary>
        ''' The NumericUpDown that the grid hosts while a DataViewNumericUpDownCell is edited.
        ''' </summary>
        Public Class DataViewNumericUpDownEditingControl : Inherits NumericUpDown
            Implements IDataGridViewEditingControl
            ''' <summary>
            ''' Set by the grid when it hosts the control. While it is Nothing, OnValueChanged
            ''' reports nothing.
            ''' </summary>
            Private m_DataGridView As DataGridView
            ''' <summary>
            ''' Shared by OnValueChanged, InitializeEditingControl and the grid through
            ''' EditingControlValueChanged. True means the current edit has already been reported.
            ''' </summary>
            Private m_valueChanged As Boolean
            Private m_rowIndex As Integer

            Public Sub New()
                MyBase.New()
                ' The hosted control is kept out of the form's tab order.
                Me.TabStop = False
            End Sub

            Public Sub ApplyCellStyleToEditingControl(ByVal dataGridViewCellStyle As DataGridViewCellStyle) Implements IDataGridViewEditingControl.ApplyCellStyleToEditingControl
                Me.Font = dataGridViewCellStyle.Font
                ' The NumericUpDown control does not support transparent back colors.
                Me.BackColor = Color.FromArgb(255, dataGridViewCellStyle.BackColor)
                Me.ForeColor = dataGridViewCellStyle.ForeColor
            End Sub

            Property EditingControlDataGridView() As DataGridView Implements IDataGridViewEditingControl.EditingControlDataGridView
                Get
                    Return m_DataGridView
                End Get
                Set(ByVal value As DataGridView)
                    m_DataGridView = value
                End Set
            End Property

            Property EditingControlFormattedValue() As Object Implements IDataGridViewEditingControl.EditingControlFormattedValue
                Get
                    ' The getter ignores the context and defers to
                    ' GetEditingControlFormattedValue, so the grid gets the same text for
                    ' formatting and parsing.
                    Return GetEditingControlFormattedValue(DataGridViewDataErrorContexts.Formatting)
                End Get
                Set(ByVal value As Object)
                    ' CStr turns Nothing into an empty string, so a null formatted value leaves
                    ' the box blank.
                    Me.Text = CStr(value)
                End Set
            End Property

            Property EditingControlRowIndex() As Integer Implements IDataGridViewEditingControl.EditingControlRowIndex
                Get
                    Return m_rowIndex
                End Get
                Set(ByVal value As Integer)
                    m_rowIndex = value
                End Set
            End Property

            Property EditingControlValueChanged() As Boolean Implements IDataGridViewEditingControl.EditingControlValueChanged
                Get
                    Return m_valueChanged
                End Get
                Set(ByVal value As Boolean)
                    m_valueChanged = value
                End Set
            End Property

            ' The arrow keys and Home and End stay with the control; the rest go to the grid.
            Function EditingControlWantsInputKey(ByVal keyData As Keys, _
                ByVal dataGridViewWantsInputKey As Boolean) As Boolean Implements IDataGridViewEditingControl.EditingControlWantsInputKey
                ' Masking with Keys.KeyCode drops the modifier bits, so Shift+Left or Ctrl+End
                ' also stay with the control.
                Select Case keyData And Keys.KeyCode
                    Case Keys.Left, Keys.Right, Keys.Up, Keys.Down, Keys.Home, Keys.End
                        Return True
                    Case Else
                        ' Any other key stays with the control only when the grid does not want
                        ' it. For example, Tab with dataGridViewWantsInputKey True returns False,
                        ' so the grid moves to the next cell.
                        Return Not dataGridViewWantsInputKey
                End Select
            End Function

            ReadOnly Property EditingPanelCursor() As Cursor Implements IDataGridViewEditingControl.EditingPanelCursor
                Get
                    ' The default cursor is shown over the editing panel around the control.
                    Return Cursors.Default
                End Get
            End Property

            ' The plain value, without thousands separators, so the cell can parse it back.
            Function GetEditingControlFormattedValue(ByVal context As DataGridViewDataErrorContexts) As Object Implements IDataGridViewEditingControl.GetEditingControlFormattedValue
                ' The text comes from Value alone. DecimalPlaces and ThousandsSeparator affect
                ' only what the box shows while editing.
                Return Me.Value.ToString()
            End Function

            Public Sub PrepareEditingControlForEdit(ByVal selectAll As Boolean) Implements IDataGridViewEditingControl.PrepareEditingControlForEdit
                If selectAll Then
                    ' With selectAll, the whole text is selected, so the first typed key replaces
                    ' the old value.
                    Me.Select(0, Me.Text.Length)
                End If
            End Sub

            ReadOnly Property RepositionEditingControlOnValueChange() As Boolean Implements IDataGridViewEditingControl.RepositionEditingControlOnValueChange
                Get
                    ' A value change never needs the grid to move or resize the control.
                    Return False
                End Get
            End Property

            ' Only the first change in an edit is reported to the grid.
            Protected Overrides Sub OnValueChanged(ByVal e As System.EventArgs)
                ' The base raises ValueChanged to its own listeners before the grid is told.
                MyBase.OnValueChanged(e)
                ' After InitializeEditingControl clears the flag, the first arrow press sets it
                ' and marks the cell dirty. Later presses skip the call until
                ' EditingControlValueChanged is set back to False.
                If Not m_valueChanged AndAlso m_DataGridView IsNot Nothing Then
                    m_valueChanged = True
                    m_DataGridView.NotifyCurrentCellDirty(True)
                End If
            End Sub

        End Class
#End Region
    End Class
#End Region
End Class

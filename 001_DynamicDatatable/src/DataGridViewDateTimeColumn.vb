Imports System
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms

Public Class DataGridViewDateTimeColumn : Inherits DataGridViewColumn
    Public Sub New()
        MyBase.New(New DataGridViewDateTimeCell())
    End Sub

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Overrides Property CellTemplate() As System.Windows.Forms.DataGridViewCell
        Get
            Return MyBase.CellTemplate
        End Get
        Set(ByVal value As System.Windows.Forms.DataGridViewCell)
            Dim dateTimeCell As DataGridViewDateTimeCell = Nothing
            Try
                ' A cell of any other type leaves dateTimeCell as Nothing. The check below turns
                ' that into an exception, while a Nothing template is still accepted.
                dateTimeCell = CType(value, DataGridViewDateTimeCell)
            Catch

            End Try
            If value IsNot Nothing AndAlso dateTimeCell Is Nothing Then
                Throw New InvalidCastException("Value provided for CellTemplate must be of type DataViewNumericUpDownCell or derive from it.")
            End If
            MyBase.CellTemplate = value
        End Set
    End Property

    ''' <summary>
    ''' DefaultValue "G" must match the initial m_format set in the cell constructor. Otherwise the
    ''' designer would treat the default as changed.
    ''' </summary>
    <Category("Appearance"), Description("Date Format"), DefaultValue("G")> _
    Public Property Format() As String
        Get
            ' Both accessors require a template, because Format is stored on the template cell
            ' rather than on the column.
            If CellTemplate Is Nothing Then
                Throw New InvalidOperationException("Operation cannot be completed because this DataGridViewColumn " _
                    & "does not have a CellTemplate.")
            End If
            Return CType(CellTemplate, DataGridViewDateTimeCell).Format
        End Get
        Set(ByVal value As String)
            If CellTemplate Is Nothing Then
                Throw New InvalidOperationException("Operation cannot be completed because this DataGridViewColumn " _
                    & "does not have a CellTemplate.")
            End If
            CType(CellTemplate, DataGridViewDateTimeCell).Format = value
            If Me.DataGridView IsNot Nothing Then
                ' Update all the existing DateTimeCell cells in the column, and invalidate the column
                ' so they get repainted.
                Dim dataGridViewCell As DataGridViewDateTimeCell
                ' The template is updated first so that newly added rows pick up the new format.
                ' The loop then updates rows that already exist.
                For rowIndex As Integer = 0 To Me.DataGridView.Rows.Count - 1
                    ' SharedRow reads each row without unsharing it. As a result, the Format
                    ' change reaches shared cells as well.
                    dataGridViewCell = CType(Me.DataGridView.Rows.SharedRow(rowIndex).Cells(Me.Index), DataGridViewDateTimeCell)
                    dataGridViewCell.Format = value
                    dataGridViewCell = Nothing
                Next
                Me.DataGridView.InvalidateColumn(Me.Index)
            End If
        End Set
    End Property
#Region "Cells"
    ''' <summary>
    ''' A DataGridViewCell which illustrates a custom cell type which uses its own custom 
    ''' control (DateTimeControl).  This technique of using a control enables the painting and layout to be delegated
    ''' to a class which typically already has an implemented user-interface, and reduces the overhead
    ''' of deriving from the DataGridViewCell to the functionality of interacting with the 
    ''' DataGridView and exposing those same properties from the control in the cell.
    ''' </summary>
    Public Class DataGridViewDateTimeCell
        Inherits DataGridViewTextBoxCell

        'ThreadStatic so that this (potentially large) control is created one per thread that
        'interacts with DataGridView controls.
        <ThreadStatic()> Private Shared paintingDateTimeControl As DateTimeControl ' shared by all the cells
        ''' <summary>
        ''' Because both fields are ThreadStatic, the Shared constructor fills them only on the
        ''' thread that first touches the class. On any other thread they start as Nothing, so the
        ''' instance constructor must recreate them.
        ''' </summary>
        <ThreadStatic()> Private Shared renderingbitmap As Bitmap 'shared by all the cells

        Private m_format As String  ' holds the inherited 'Format' property value

        Shared Sub New()
            renderingbitmap = New Bitmap(100, 22)
            paintingDateTimeControl = New DateTimeControl()
            paintingDateTimeControl.BorderStyle = BorderStyle.None
        End Sub

        Public Sub New()
            m_format = "G"
            ' This covers a thread where the Shared constructor never ran, and a control that has
            ' been disposed. Without it, Paint would dereference Nothing on that thread.
            If paintingDateTimeControl Is Nothing OrElse paintingDateTimeControl.IsDisposed Then
                renderingbitmap = New Bitmap(100, 22)
                paintingDateTimeControl = New DateTimeControl()
                paintingDateTimeControl.BorderStyle = BorderStyle.None
            End If
        End Sub

        Private ReadOnly Property EditingDateTimeControl() As DataViewDateTimeEditingControl
            Get
                Return CType(DataGridView.EditingControl, DataViewDateTimeEditingControl)
            End Get
        End Property

        Public Property Format() As String
            Get
                Return m_format
            End Get
            Set(ByVal value As String)
                ' Assigning the same format again is a no-op, which avoids repainting.
                If m_format <> value Then
                    m_format = value
                    If OwnsEditingDateTimeControl(Me.RowIndex) Then
                        EditingDateTimeControl.Format = value
                    End If

                    OnCommonChange()
                End If
            End Set
        End Property

        Private Function OwnsEditingDateTimeControl(ByVal rowIndex As Integer) As Boolean
            If rowIndex = -1 OrElse DataGridView Is Nothing Then
                Return False
            End If

            Dim editingControl As DataViewDateTimeEditingControl = TryCast(DataGridView.EditingControl, DataViewDateTimeEditingControl)
            Return editingControl IsNot Nothing AndAlso editingControl.EditingControlRowIndex = rowIndex
        End Function

        Private Sub OnCommonChange()
            If Not DataGridView Is Nothing AndAlso Not DataGridView.IsDisposed AndAlso Not DataGridView.Disposing Then
                ' RowIndex -1 means a template or shared cell with no single row. In that case the
                ' whole column is repainted instead.
                If RowIndex = -1 Then
                    DataGridView.InvalidateColumn(Me.ColumnIndex)
                Else
                    DataGridView.UpdateCellValue(Me.ColumnIndex, Me.RowIndex)
                End If
            End If
        End Sub

        Public Overrides ReadOnly Property EditType() As Type
            Get
                Return GetType(DataViewDateTimeEditingControl)
            End Get
        End Property

        Public Overrides ReadOnly Property ValueType() As Type
            Get
                ' When the base class reports no value type, DateTime is used.
                Return If(MyBase.ValueType, GetType(DateTime))
            End Get
        End Property

        ' Implement Clone() so that the Format property is cloned as well.  The inherited implementation 
        ' uses the column's cell template (in the column header - see Column property) which could have a 
        ' different Format to the parent column.
        Public Overrides Function Clone() As Object
            ' Format is copied explicitly. It is a field of this class, so the base clone does not
            ' carry it.
            Dim dataGridViewCell As DataGridViewDateTimeCell = CType(MyBase.Clone(), DataGridViewDateTimeCell)
            If dataGridViewCell IsNot Nothing Then
                dataGridViewCell.Format = Me.Format
            End If
            Return dataGridViewCell
        End Function

        Protected Overrides Function GetErrorIconBounds(ByVal graphics As Graphics, ByVal cellStyle As DataGridViewCellStyle, ByVal rowIndex As Integer) As Rectangle
            Dim r As Rectangle = MyBase.GetErrorIconBounds(graphics, cellStyle, rowIndex)
            If Me.DataGridView.RightToLeft = System.Windows.Forms.RightToLeft.Yes Then
                r.X = r.Left + 16
            Else
                r.X = r.Left - 16
            End If
            Return r
        End Function

        Protected Overrides Function GetFormattedValue(ByVal value As Object, ByVal rowIndex As Integer, ByRef cellStyle As DataGridViewCellStyle, ByVal valueTypeConverter As TypeConverter, ByVal formattedValueTypeConverter As TypeConverter, ByVal context As DataGridViewDataErrorContexts) As Object
            Dim formattedString As Object = MyBase.GetFormattedValue(value, rowIndex, cellStyle, valueTypeConverter, formattedValueTypeConverter, context)
            ' The base result is reformatted only when it parses to a date different from the cell
            ' value. Any failure to parse or convert is swallowed, and the base string is returned
            ' unchanged.
            If value IsNot Nothing AndAlso formattedString IsNot Nothing Then
                Dim parsedValue As DateTime
                Try
                    parsedValue = Convert.ToDateTime(formattedString)
                    If Convert.ToDateTime(value) <> parsedValue Then
                        Return parsedValue.ToString(Format)
                    End If
                Catch exception As Exception
                End Try
            End If
            Return formattedString
        End Function

        Protected Overrides Function GetPreferredSize(ByVal graphics As Graphics, ByVal cellStyle As DataGridViewCellStyle, ByVal rowIndex As Integer, ByVal constraintSize As System.Drawing.Size) As Size
            If Me.DataGridView Is Nothing Then
                ' A cell not attached to a grid reports -1 by -1.
                Return New Size(-1, -1)
            End If

            Dim preferredSize As Size = MyBase.GetPreferredSize(graphics, cellStyle, rowIndex, constraintSize)
            ' A zero constraint width means the grid is auto-sizing. The extra 106 pixels leave
            ' room for the date-time control beyond the text width.
            If constraintSize.Width = 0 Then
                ' If the cell is in autosize mode, preferredSize is returned and the width will be ignored in AutoresizeColumn(). So override the preferredSize.Width here.
                preferredSize.Width += 106
            End If
            Return preferredSize
        End Function

        Public Overrides Sub InitializeEditingControl(ByVal rowIndex As Integer, ByVal initialFormattedValue As Object, ByVal dataGridViewCellStyle As DataGridViewCellStyle)
            MyBase.InitializeEditingControl(rowIndex, initialFormattedValue, dataGridViewCellStyle)
            Try
                ' The casts and text assignments run inside Try blocks. Text that the control
                ' rejects becomes empty, and any other failure leaves the editor as the base class
                ' set it up.
                Dim editingControl As DateTimeControl = CType(DataGridView.EditingControl, DateTimeControl)
                editingControl.BorderStyle = BorderStyle.None
                ' Format is assigned before Text.
                editingControl.Format = Me.Format
                Try
                    editingControl.Text = CStr(initialFormattedValue)
                Catch ex As Exception
                    editingControl.Text = String.Empty
                End Try
            Catch
            End Try
        End Sub

        Protected Overrides Sub Paint(ByVal graphics As Graphics, ByVal clipBounds As Rectangle, ByVal cellBounds As Rectangle, ByVal rowIndex As Integer, ByVal cellState As DataGridViewElementStates, ByVal value As Object, ByVal formattedValue As Object, ByVal errorText As String, ByVal cellStyle As DataGridViewCellStyle, ByVal advancedBorderStyle As DataGridViewAdvancedBorderStyle, ByVal paintParts As DataGridViewPaintParts)
            If Me.DataGridView Is Nothing Then
                Return
            End If
            If DataGridView.IsDisposed Then Return
            ' Paint the base content
            MyBase.Paint(graphics, clipBounds, cellBounds, rowIndex, cellState, value, formattedValue, errorText, cellStyle, advancedBorderStyle, paintParts And Not (DataGridViewPaintParts.ContentForeground Or DataGridViewPaintParts.ErrorIcon))
            Dim curCellAddress As Point = Me.DataGridView.CurrentCellAddress
            Dim cellCurrent As Boolean = curCellAddress.X = Me.ColumnIndex AndAlso curCellAddress.Y = rowIndex
            ' While the cell is being edited, the hosted editing control covers it. Drawing the
            ' foreground underneath would be wasted work.
            Dim cellEdited As Boolean = cellCurrent AndAlso Me.DataGridView.EditingControl IsNot Nothing
            ' If the cell is in editing mode, there is nothing else to paint
            If Not cellEdited Then
                If PartPainted(paintParts, DataGridViewPaintParts.ContentForeground) Then
                    ' Paint the dateTime control
                    Dim borderWidths As Rectangle = Me.BorderWidths(advancedBorderStyle)
                    Dim valBounds As Rectangle = cellBounds
                    valBounds.Offset(borderWidths.X, borderWidths.Y)
                    valBounds.Width -= borderWidths.Right
                    valBounds.Height -= borderWidths.Bottom
                    If cellStyle.Padding <> Padding.Empty Then
                        If Me.DataGridView.RightToLeft = System.Windows.Forms.RightToLeft.Yes Then
                            ' In right-to-left layout the leading edge is on the right, so the
                            ' right padding becomes the horizontal offset.
                            valBounds.Offset(cellStyle.Padding.Right, cellStyle.Padding.Top)
                        Else
                            valBounds.Offset(cellStyle.Padding.Left, cellStyle.Padding.Top)
                        End If
                        valBounds.Width -= cellStyle.Padding.Horizontal
                        valBounds.Height -= cellStyle.Padding.Vertical
                    End If
                    ' Paint and PositionEditingControl apply the same adjustment. This keeps the
                    ' painted image and the live editor in the same place.
                    valBounds = Me.GetAdjustedEditingControlBounds(valBounds, cellStyle)
                    Dim cellSelected As Boolean = (cellState And DataGridViewElementStates.Selected) <> 0
                    ' The shared bitmap only ever grows and is never shrunk. Drawing uses just the
                    ' top-left paintBounds region, so stale pixels outside it are ignored.
                    If renderingbitmap.Width < valBounds.Width OrElse renderingbitmap.Height < valBounds.Height Then
                        renderingbitmap.Dispose()
                        renderingbitmap = New Bitmap(valBounds.Width, valBounds.Height)
                    End If
                    If paintingDateTimeControl.Parent Is Nothing OrElse Not paintingDateTimeControl.Parent.Visible Then
                        paintingDateTimeControl.Parent = Me.DataGridView
                    End If
                    paintingDateTimeControl.Format = Me.Format
                    paintingDateTimeControl.Width = valBounds.Width
                    paintingDateTimeControl.Height = valBounds.Height
                    paintingDateTimeControl.RightToLeft = Me.DataGridView.RightToLeft
                    ' The control must have a parent, but it is placed above the grid's top edge
                    ' so it is never seen. For a height of 22 it sits at y = -122.
                    paintingDateTimeControl.Location = New Point(0, -paintingDateTimeControl.Height - 100)
                    Try
                        paintingDateTimeControl.Text = CStr(formattedValue)
                    Catch ex As Exception
                        ' An empty value (the new-row line, DBNull) has no date to show, so the
                        ' control is not drawn and the cell paints empty.
                        valBounds.Width = 0
                    End Try

                    ' It doesn't look like Opacity is supported for the children of a Clearcontrol - only the first level
                    ' children.  Therefore we must draw transparent controls to our cell using a temp bitmap.
                    Dim backColor As New Color()
                    Dim foreColor As New Color()
                    If PartPainted(paintParts, DataGridViewPaintParts.SelectionBackground) AndAlso cellSelected Then
                        backColor = cellStyle.SelectionBackColor
                        ' The foreground is always made fully opaque. The background is made
                        ' opaque only when the cell paints its own background; otherwise the alpha
                        ' from the style is kept.
                        foreColor = Color.FromArgb(255, cellStyle.SelectionForeColor)
                    Else
                        backColor = cellStyle.BackColor
                        foreColor = Color.FromArgb(255, cellStyle.ForeColor)
                    End If
                    If PartPainted(paintParts, DataGridViewPaintParts.Background) Then
                        backColor = Color.FromArgb(255, backColor)
                    End If
                    paintingDateTimeControl.BackColor = backColor
                    paintingDateTimeControl.ForeColor = foreColor
                    Dim paintBounds As New Rectangle(0, 0, valBounds.Width, valBounds.Height)
                    ' A padded or narrow cell can leave zero or negative size. DrawToBitmap and
                    ' DrawImage are skipped in that case.
                    If paintBounds.Width > 0 And paintBounds.Height > 0 Then
                        paintingDateTimeControl.DrawToBitmap(renderingbitmap, paintBounds)
                        graphics.DrawImage(renderingbitmap, New Rectangle(valBounds.Location, valBounds.Size), paintBounds, System.Drawing.GraphicsUnit.Pixel)

                    End If

                End If

                If PartPainted(paintParts, DataGridViewPaintParts.ErrorIcon) Then
                    ' Paint the potential error icon on top of the potential children
                    MyBase.Paint(graphics, clipBounds, cellBounds, rowIndex, cellState, value, formattedValue, errorText, cellStyle, advancedBorderStyle, DataGridViewPaintParts.ErrorIcon)
                End If
            End If
        End Sub

        Public Overrides Sub PositionEditingControl(ByVal setLocation As Boolean, ByVal setSize As Boolean, ByVal cellBounds As Rectangle, ByVal cellClip As Rectangle, ByVal cellStyle As DataGridViewCellStyle, ByVal singleVerticalBorderAdded As Boolean, ByVal singleHorizontalBorderAdded As Boolean, ByVal isFirstDisplayedColumn As Boolean, ByVal isFirstDisplayedRow As Boolean)
            MyBase.PositionEditingControl(setLocation, setSize, cellBounds, cellClip, cellStyle, singleVerticalBorderAdded, singleHorizontalBorderAdded, isFirstDisplayedColumn, isFirstDisplayedRow)
            ' The base call positions the editing panel. PositionEditingPanel then returns the
            ' control's bounds inside it, and these get the same inset and vertical alignment used
            ' when painting.
            Dim editingControlBounds As Rectangle
            Try
                editingControlBounds = Me.PositionEditingPanel(cellBounds, cellClip, cellStyle, singleVerticalBorderAdded, singleHorizontalBorderAdded, isFirstDisplayedColumn, isFirstDisplayedRow)
            Catch ex As NotImplementedException
                ' Mono's grid has no editing panel; the base call has already placed its editor.
                Return
            End Try
            editingControlBounds = GetAdjustedEditingControlBounds(editingControlBounds, cellStyle)
            DataGridView.EditingControl.Location = New Point(editingControlBounds.X, editingControlBounds.Y)
            DataGridView.EditingControl.Size = New Size(editingControlBounds.Width, editingControlBounds.Height)
        End Sub

        ' Determines if a requested paint part is really going to be painted.  This is used
        ' by the Paint method to determine if the cell is responsible for painting
        ' a given part (i.e. if the cell has been asked to paint the background, but
        ' the grid is responsible for that, then PartPainted returns false).  Knowing
        ' this helps DateTimeCell calculate the correct rectangle for the part it
        ' actually paints.
        Private Shared Function PartPainted(ByVal paintParts As DataGridViewPaintParts, ByVal paintPart As DataGridViewPaintParts) As Boolean
            Return (paintParts And paintPart) <> 0
        End Function

        ' Get the Horizontal text align corresponding to a given alignment.
        ' Since Winforms has no API to translate
        ' between a HorizontalAlignment and a ContentAlignment, we need this
        ' helper function to do it.
        Private Shared Function TranslateAlignment(ByVal align As DataGridViewContentAlignment) As HorizontalAlignment
            Select Case align
                Case DataGridViewContentAlignment.TopRight, DataGridViewContentAlignment.BottomRight, DataGridViewContentAlignment.MiddleRight
                    Return HorizontalAlignment.Right
                Case DataGridViewContentAlignment.TopCenter, DataGridViewContentAlignment.BottomCenter, DataGridViewContentAlignment.MiddleCenter
                    Return HorizontalAlignment.Center
                Case Else
                    Return HorizontalAlignment.Left
            End Select
        End Function

        Private Function GetAdjustedEditingControlBounds(ByVal editingControlBounds As Rectangle, ByVal cellStyle As DataGridViewCellStyle) As Rectangle
            editingControlBounds.X += 1
            ' One pixel is trimmed from each side. Width is clamped at 0 so a very narrow cell
            ' never yields a negative width.
            editingControlBounds.Width = Math.Max(0, editingControlBounds.Width - 2)

            ' The control is given one text line plus 3 pixels. Only Middle and Bottom alignments
            ' move it down; Top alignments keep the original Y.
            Dim height As Integer = cellStyle.Font.Height + 3
            If height < editingControlBounds.Height Then
                Select Case cellStyle.Alignment
                    Case DataGridViewContentAlignment.MiddleRight, DataGridViewContentAlignment.MiddleLeft, DataGridViewContentAlignment.MiddleCenter
                        ' Example: bounds height 30 and font height 13 give a control height of
                        ' 16. Centring adds (30 - 16) / 2 = 7 to Y. The "/" operator divides as
                        ' floating point, and the result is converted back to Integer when
                        ' assigned.
                        editingControlBounds.Y += (editingControlBounds.Height - height) / 2
                    Case DataGridViewContentAlignment.BottomRight, DataGridViewContentAlignment.BottomLeft, DataGridViewContentAlignment.BottomCenter
                        editingControlBounds.Y += editingControlBounds.Height - height
                End Select
            End If

            Return editingControlBounds
        End Function
#Region "EditingControl"
        '''<summary>
        ''' The control underlying DataGridViewDateTimeColumn hooks into the DataGridView system
        ''' which can host any control which derives from it and implements the IDataGridViewEditingControl.
        ''' </summary>
        Public Class DataViewDateTimeEditingControl : Inherits DateTimeControl
            Implements IDataGridViewEditingControl
            Private m_DataGridView As DataGridView
            Private m_valueChanged As Boolean
            Private m_rowIndex As Integer

            Public Sub New()
                MyBase.New()
                ' With TabStop off, the Tab key is left to the grid and does not stop on the
                ' hosted control.
                Me.TabStop = False
            End Sub

            Public Sub ApplyCellStyleToEditingControl(ByVal dataGridViewCellStyle As DataGridViewCellStyle) Implements IDataGridViewEditingControl.ApplyCellStyleToEditingControl
                Dim defaultBackColor As Color
                ' A translucent cell back colour is made fully opaque with the same RGB values.
                If dataGridViewCellStyle.BackColor.A < 255 Then
                    ' The DateTimePicker control does not support transparent back colors
                    defaultBackColor = Color.FromArgb(255, dataGridViewCellStyle.BackColor)

                Else
                    defaultBackColor = dataGridViewCellStyle.BackColor
                End If
                Me.BackColor = defaultBackColor
                ' The editing panel takes the same opaque colour, so the one-pixel gaps left
                ' around the inset control match it.
                m_DataGridView.EditingPanel.BackColor = defaultBackColor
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
                    Return GetEditingControlFormattedValue(DataGridViewDataErrorContexts.Formatting)
                End Get
                Set(ByVal value As Object)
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

            Function EditingControlWantsInputKey(ByVal keyData As Keys, _
                ByVal dataGridViewWantsInputKey As Boolean) As Boolean Implements IDataGridViewEditingControl.EditingControlWantsInputKey
                ' A key that the focused field keeps (WantsKeys) stays with the control; any other
                ' key goes to the grid when the grid wants it.
                Return WantsKeys(keyData) OrElse Not dataGridViewWantsInputKey
            End Function

            ReadOnly Property EditingPanelCursor() As Cursor Implements IDataGridViewEditingControl.EditingPanelCursor
                Get
                    Return Cursors.Default
                End Get
            End Property

            Function GetEditingControlFormattedValue(ByVal context As DataGridViewDataErrorContexts) As Object Implements IDataGridViewEditingControl.GetEditingControlFormattedValue
                Return Me.Text
            End Function

            'Prepares the editing control for editing.
            Public Sub PrepareEditingControlForEdit(ByVal selectAll As Boolean) Implements IDataGridViewEditingControl.PrepareEditingControlForEdit
                Me.Focus()
            End Sub

            ReadOnly Property RepositionEditingControlOnValueChange() As Boolean Implements IDataGridViewEditingControl.RepositionEditingControlOnValueChange
                Get
                    ' The control keeps the same size whatever its value, so the grid need not
                    ' reposition it after a change.
                    Return False
                End Get
            End Property

            Protected Overrides Sub OnValueChanged(ByVal e As System.EventArgs)
                MyBase.OnValueChanged(e)
                ' Let the DataGridView know about the value change
                If Me.Focused Then
                    NotifyDataGridViewOfValueChange()
                End If
            End Sub

            'On the shared editingControl, you need to notify the owner DataGridView if there was a change to the value.
            'This is so you can notify the grid that the value has indeed "dirtied" the control (here the value has changed)
            Private Sub NotifyDataGridViewOfValueChange()
                ' Only the first change in an edit is reported. The flag stays set until it is
                ' cleared through EditingControlValueChanged.
                If Not m_valueChanged Then
                    m_valueChanged = True
                    m_DataGridView.NotifyCurrentCellDirty(True)
                End If
            End Sub

        End Class
#End Region
    End Class
#End Region
End Class

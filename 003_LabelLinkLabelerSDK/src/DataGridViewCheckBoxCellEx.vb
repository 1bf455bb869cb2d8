Imports System.Windows.Forms
Imports System.Windows.Forms.VisualStyles.CheckBoxState
Imports System.Drawing

''' <summary>
''' A check-box cell that can be drawn greyed out. Disabling it also makes it read-only, so clicks
''' do not toggle it.
''' </summary>
Public Class DataGridViewCheckBoxCellEx
    Inherits DataGridViewCheckBoxCell

#Region "   Members"

    Private m_Enabled As Boolean

#End Region

#Region "   Properties"

    ''' <summary>
    ''' Typed Object but stored as Boolean. A value that does not convert to Boolean throws.
    ''' </summary>
    Public Shadows Property Enabled() As Object
        Get
            Return m_Enabled
        End Get
        Set(ByVal value As Object)
            m_Enabled = value
            Me.ReadOnly = Not value
        End Set
    End Property

    Public Overrides Function Clone() As Object
        ' Clone builds a new cell whose constructor sets it enabled. The flag must be copied, or
        ' cells made from the column template would come back enabled.
        Dim dataGridViewCell As DataGridViewCheckBoxCellEx = _
            DirectCast(MyBase.Clone(), DataGridViewCheckBoxCellEx)
        dataGridViewCell.Enabled = Enabled
        Return dataGridViewCell
    End Function

#End Region


    Public Sub New()
        MyBase.New()
        InitializeComponent()
        m_Enabled = True
    End Sub

    Protected Overrides Sub Paint(ByVal graphics As System.Drawing.Graphics, _
                                  ByVal clipBounds As System.Drawing.Rectangle, _
                                  ByVal cellBounds As System.Drawing.Rectangle, _
                                  ByVal rowIndex As Integer, _
                                  ByVal elementState As System.Windows.Forms.DataGridViewElementStates, _
                                  ByVal value As Object, _
                                  ByVal formattedValue As Object, _
                                  ByVal errorText As String, _
                                  ByVal cellStyle As System.Windows.Forms.DataGridViewCellStyle, _
                                  ByVal advancedBorderStyle As System.Windows.Forms.DataGridViewAdvancedBorderStyle, _
                                  ByVal paintParts As System.Windows.Forms.DataGridViewPaintParts)

        ' Enabled cells use the stock painting unchanged.
        If m_Enabled Then
            MyBase.Paint(graphics, clipBounds, cellBounds, rowIndex, _
           elementState, value, formattedValue, errorText, cellStyle, _
           advancedBorderStyle, paintParts)
            Return
        End If

        ' The disabled path paints only background, border and glyph. It draws no selection
        ' colour, focus rectangle or error icon.
        Dim index3 As Boolean = ((paintParts And DataGridViewPaintParts.Background) <> DataGridViewPaintParts.None)
        If index3 Then
            Dim brush As New SolidBrush(cellStyle.BackColor)
            graphics.FillRectangle(brush, cellBounds)
            brush.Dispose()
        End If
        index3 = ((paintParts And DataGridViewPaintParts.Border) = DataGridViewPaintParts.Border)
        If index3 Then
            PaintBorder(graphics, clipBounds, cellBounds, cellStyle, advancedBorderStyle)
        End If
        ' Move the area inside the borders before centring. BorderWidths gives the left and top
        ' widths as X and Y, the right and bottom ones as Width and Height.
        Dim rect3 As New Rectangle(cellBounds.Location, cellBounds.Size)
        Dim rectangle4 As Rectangle = BorderWidths(advancedBorderStyle)
        rect3.X += rectangle4.X
        rect3.Y += rectangle4.Y
        rect3.Height -= rectangle4.Y + rectangle4.Height
        rect3.Width -= rectangle4.X + rectangle4.Width
        Dim point As New Point(rect3.X + (rect3.Width >> 1), rect3.Y + (rect3.Height >> 1))
        Dim checkBoxState As CheckState
        ' CheckState comes from three-state columns and Boolean from two-state ones. Nothing,
        ' DBNull or any other type draws unchecked.
        If ((formattedValue IsNot Nothing) AndAlso (TypeOf formattedValue Is CheckState)) Then
            checkBoxState = DirectCast(formattedValue, CheckState)
        Else
            If ((formattedValue IsNot Nothing) AndAlso (TypeOf formattedValue Is Boolean)) Then
                If CBool(formattedValue) Then
                    checkBoxState = CheckState.Checked
                Else
                    checkBoxState = CheckState.Unchecked
                End If
            Else
                checkBoxState = CheckState.Unchecked
            End If
        End If
        Select Case checkBoxState
            Case CheckState.Checked
                Dim glyphSize As Size = CheckBoxRenderer.GetGlyphSize(graphics, CheckedDisabled)
                ' Subtract half the glyph rounded up. A centre of 10 with a 13-pixel glyph gives
                ' 10 - (6 + 1) = 3.
                point.X -= (glyphSize.Width >> 1) + (glyphSize.Width And 1)
                point.Y -= (glyphSize.Height >> 1) + (glyphSize.Height And 1)
                CheckBoxRenderer.DrawCheckBox(graphics, point, CheckedDisabled)
            Case CheckState.Indeterminate
                Dim size2 As Size = CheckBoxRenderer.GetGlyphSize(graphics, MixedDisabled)
                point.X -= (size2.Width >> 1) + (size2.Width And 1)
                point.Y -= (size2.Height >> 1) + (size2.Height And 1)
                CheckBoxRenderer.DrawCheckBox(graphics, point, MixedDisabled)
            Case Else
                Dim size1 As Size = CheckBoxRenderer.GetGlyphSize(graphics, UncheckedDisabled)
                point.X -= (size1.Width >> 1) + (size1.Width And 1)
                point.Y -= (size1.Height >> 1) + (size1.Height And 1)
                CheckBoxRenderer.DrawCheckBox(graphics, point, UncheckedDisabled)
        End Select

    End Sub


End Class

' A DataGridView check-box cell that can be switched off. Turning it off also makes it read-only,
' so the user cannot toggle it, and Paint then draws the cell itself: background, border, and a
' greyed glyph centred in the area inside the borders. Clone carries the flag over so copies of
' the cell keep the same state.
Imports System.Windows.Forms
Imports System.Windows.Forms.VisualStyles.CheckBoxState
Imports System.Drawing

Public Class DataGridViewCheckBoxCellEx
    Inherits DataGridViewCheckBoxCell

#Region "   Members"

    ''' <summary>
    ''' Starts True in the constructor; while it is False, Paint draws the disabled look instead of
    ''' the base rendering.
    ''' </summary>
    Private m_Enabled As Boolean

#End Region

#Region "   Properties"

    Public Shadows Property Enabled() As Object
        Get
            Return m_Enabled
        End Get
        Set(ByVal value As Object)
            ' The Object value is converted to Boolean on assignment, so a value that cannot
            ' convert throws here before ReadOnly changes.
            m_Enabled = value
            Me.ReadOnly = Not value
        End Set
    End Property

    Public Overrides Function Clone() As Object
        Dim dataGridViewCell As DataGridViewCheckBoxCellEx = _
            DirectCast(MyBase.Clone(), DataGridViewCheckBoxCellEx)
        ' The base Clone does not carry m_Enabled across, so it is copied through the property,
        ' which also sets ReadOnly on the copy.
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

        ' An enabled cell keeps the standard check-box rendering, including its interactive
        ' states.
        If m_Enabled Then
            MyBase.Paint(graphics, clipBounds, cellBounds, rowIndex, _
           elementState, value, formattedValue, errorText, cellStyle, _
           advancedBorderStyle, paintParts)
            Return
        End If

        ' Each part is drawn only when paintParts asks for it, so the grid can request background
        ' or border on their own.
        Dim partPainted As Boolean = ((paintParts And DataGridViewPaintParts.Background) <> DataGridViewPaintParts.None)
        If partPainted Then
            Dim brush As New SolidBrush(cellStyle.BackColor)
            graphics.FillRectangle(brush, cellBounds)
            brush.Dispose()
        End If
        partPainted = ((paintParts And DataGridViewPaintParts.Border) = DataGridViewPaintParts.Border)
        If partPainted Then
            PaintBorder(graphics, clipBounds, cellBounds, cellStyle, advancedBorderStyle)
        End If
        ' Move the area inside the borders before centring. BorderWidths gives the left and top
        ' widths as X and Y, the right and bottom ones as Width and Height.
        Dim contentBounds As New Rectangle(cellBounds.Location, cellBounds.Size)
        Dim borderWidths As Rectangle = Me.BorderWidths(advancedBorderStyle)
        contentBounds.X += borderWidths.X
        contentBounds.Y += borderWidths.Y
        contentBounds.Height -= borderWidths.Y + borderWidths.Height
        contentBounds.Width -= borderWidths.X + borderWidths.Width
        ' Centre of the content area, with >> 1 halving; for X 10 and width 41 the centre X is 10
        ' + 20 = 30.
        Dim point As New Point(contentBounds.X + (contentBounds.Width >> 1), contentBounds.Y + (contentBounds.Height >> 1))
        Dim checkBoxState As CheckState
        ' The formatted value may be a CheckState for three-state cells or a Boolean. Anything
        ' else, including Nothing, is drawn as unchecked.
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
                ' Moves from the centre to the glyph's top-left corner, rounding the half up for
                ' odd sizes: a 13-wide glyph shifts by 6 + 1 = 7, so from X 30 it starts at 23.
                point.X -= (glyphSize.Width >> 1) + (glyphSize.Width And 1)
                point.Y -= (glyphSize.Height >> 1) + (glyphSize.Height And 1)
                CheckBoxRenderer.DrawCheckBox(graphics, point, CheckedDisabled)
            Case CheckState.Indeterminate
                ' Same centring as the checked case, using the mixed glyph's own size.
                Dim glyphSize As Size = CheckBoxRenderer.GetGlyphSize(graphics, MixedDisabled)
                point.X -= (glyphSize.Width >> 1) + (glyphSize.Width And 1)
                point.Y -= (glyphSize.Height >> 1) + (glyphSize.Height And 1)
                CheckBoxRenderer.DrawCheckBox(graphics, point, MixedDisabled)
            Case Else
                ' Unchecked and any unknown state share this branch.
                Dim glyphSize As Size = CheckBoxRenderer.GetGlyphSize(graphics, UncheckedDisabled)
                point.X -= (glyphSize.Width >> 1) + (glyphSize.Width And 1)
                point.Y -= (glyphSize.Height >> 1) + (glyphSize.Height And 1)
                CheckBoxRenderer.DrawCheckBox(graphics, point, UncheckedDisabled)
        End Select

    End Sub


End Class

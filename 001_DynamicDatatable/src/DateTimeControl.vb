''' <summary>
''' Keeps the date in DP in step with a 12-hour hour spinner NHour, a two-entry AM/PM selector
''' CmbAMPM and a minute spinner NMin. A change to DP reaches OnValueChanged, which copies hour,
''' half of day and minute into those controls while lock is set, then raises ValueChanged. An edit
''' in a child control rebuilds DP.Value from its date, the chosen hour and minute and its existing
''' seconds, which fires DP's change and resyncs the children. WantsKeys reports, for the focused
''' child, whether a key should stay with that child instead of reaching the form.
''' </summary>
Public Class DateTimeControl
    Public Event ValueChanged(ByVal sender As Object, ByVal e As EventArgs)
    ''' <summary>
    ''' True only while OnValueChanged writes into the child controls, so their change handlers skip
    ''' writing back into DP and no feedback loop starts.
    ''' </summary>
    Private lock As Boolean = False
    ''' <summary>
    ''' Default pattern; the Format setter restores it when given an empty string.
    ''' </summary>
    Private m_format As String = "G"

    Public Property Value() As Date
        Get
            Return DP.Value
        End Get
        Set(ByVal value As Date)
            DP.Value = value
        End Set
    End Property

    Protected Overridable Sub OnValueChanged(ByVal e As System.EventArgs)
        lock = True

        ' NHour shows the 12-hour clock: 12 for the hours 0 and 12, 3 for 15.
        Dim h As Integer = (DP.Value.Hour + 11) Mod 12 + 1
        If h <> NHour.Value Then
            NHour.Value = h
        End If

        ' Index of the half of day: 0 for hours 0 to 11, 1 for 12 to 23, e.g. 15 \ 12 = 1.
        Dim j As Integer = DP.Value.Hour \ 12
        ' The item count check avoids setting an index the list does not yet hold.
        If CmbAMPM.SelectedIndex <> j AndAlso CmbAMPM.Items.Count > j Then
            CmbAMPM.SelectedIndex = j
        End If

        Dim m As Integer = DP.Value.Minute
        If m <> NMin.Value Then
            NMin.Value = m
        End If

        ' Cleared before raising the event, so a handler that edits a child control updates DP
        ' normally.
        lock = False

        RaiseEvent ValueChanged(Me, e)
    End Sub


    Private Sub DP_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles DP.ValueChanged
        OnValueChanged(e)
    End Sub

    Public Overrides Property Text() As String
        Get
            Return DP.Value.ToString
        End Get
        Set(ByVal value As String)
            ' The string goes through Visual Basic's implicit conversion to Date; text that cannot
            ' convert throws on assignment.
            DP.Value = value
        End Set
    End Property

    Public Property Format() As String
        Get
            Return m_format
        End Get
        Set(ByVal value As String)
            m_format = value
            ' An empty format falls back to "G".
            If m_format.Length <= 0 Then
                m_format = "G"
            End If
        End Set
    End Property

    ''' <summary>
    ''' Rebuilds the time as NHour Mod 12 plus 12 per AM/PM index: 12 with AM gives hour 0, 12 with
    ''' PM gives 12, 3 with PM gives 15; minutes and seconds are kept, and any fraction of a second
    ''' is dropped.
    ''' </summary>
    Private Sub NHour_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles NHour.ValueChanged
        ' Changes pushed in by OnValueChanged are ignored here.
        If lock Then Exit Sub
        'Change the date value.
        DP.Value = DP.Value.Date.AddHours(NHour.Value Mod 12 + (12 * CmbAMPM.SelectedIndex)).AddMinutes(DP.Value.Minute).AddSeconds(DP.Value.Second)
    End Sub

    Private Sub CmbAMPM_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CmbAMPM.SelectedIndexChanged
        ' Same formula as the hour handler, so moving from index 0 to 1 turns 9 into 21 while
        ' minutes and seconds stay.
        If lock Then Exit Sub
        'Change the date value.
        DP.Value = DP.Value.Date.AddHours(NHour.Value Mod 12 + (12 * CmbAMPM.SelectedIndex)).AddMinutes(DP.Value.Minute).AddSeconds(DP.Value.Second)
    End Sub

    Private Sub NMin_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles NMin.ValueChanged
        ' Keeps the hour and seconds of DP and replaces only the minutes with NMin.Value.
        If lock Then Exit Sub
        'Change the date value.
        DP.Value = DP.Value.Date.AddHours(DP.Value.Hour).AddMinutes(NMin.Value).AddSeconds(DP.Value.Second)
    End Sub

    ''' <summary>
    ''' Returns True when the focused child would use the key itself. Exit Function returns the
    ''' Boolean default False, so unhandled keys go on to the form.
    ''' </summary>
    Protected Function WantsKeys(ByVal keyData As System.Windows.Forms.Keys) As Boolean
        If DP.ContainsFocus Then
            Return False
        ElseIf NHour.ContainsFocus Then
            Return NumericWantsKeys(NHour, keyData)
        ElseIf NMin.ContainsFocus Then
            Return NumericWantsKeys(NMin, keyData)
        ElseIf CmbAMPM.ContainsFocus Then
            ' Compares the whole keyData, so a key pressed with a modifier matches no case here,
            ' unlike NumericWantsKeys, which masks with Keys.KeyCode.
            Select Case keyData
                Case Keys.Up
                    ' Up moves to the previous item, so it is kept only while AM is not selected,
                    ' and Down only while PM is not selected.
                    If CmbAMPM.SelectedIndex <> 0 Then Return True Else Exit Function
                Case Keys.Down
                    If CmbAMPM.SelectedIndex <> 1 Then Return True Else Exit Function
                ' Enter is always kept while the AM/PM selector has focus.
                Case Keys.Enter
                    Return True
                Case Else
                    Exit Function
            End Select
        Else
            Return False 'so form shortkeys don't interfere
        End If
    End Function

    
    ''' <summary>
    ''' Decides from the spinner's state and caret whether it can still use the key. The text box is
    ''' taken as n.Controls(1); if that cast fails, TB stays Nothing and the editing keys are not
    ''' claimed.
    ''' </summary>
    Private Shared Function NumericWantsKeys(ByVal n As NumericUpDown, ByVal keyData As System.Windows.Forms.Keys)
        Dim TB As TextBox = Nothing
        Select Case keyData And Keys.KeyCode
            Case Keys.Right
                Try
                    TB = CType(n.Controls(1), TextBox)
                Catch ex As Exception
                End Try
                ' Right is wanted unless nothing is selected and the caret sits at the visual
                ' right end: the text end for left-to-right, position 0 for right-to-left. With
                ' "12" and the caret at 2 in left-to-right, it returns False.
                If TB IsNot Nothing AndAlso ((n.RightToLeft = Windows.Forms.RightToLeft.No AndAlso (TB.SelectionLength <> 0 OrElse TB.SelectionStart <> TB.Text.Length)) OrElse (n.RightToLeft = Windows.Forms.RightToLeft.Yes AndAlso (TB.SelectionLength <> 0 OrElse TB.SelectionStart <> 0))) Then
                    Return True
                End If
            Case Keys.Left
                Try
                    TB = CType(n.Controls(1), TextBox)
                Catch ex As Exception
                End Try
                If TB IsNot Nothing AndAlso ((n.RightToLeft = Windows.Forms.RightToLeft.Yes AndAlso (TB.SelectionLength <> 0 OrElse TB.SelectionStart <> TB.Text.Length)) OrElse (n.RightToLeft = Windows.Forms.RightToLeft.No AndAlso (TB.SelectionLength <> 0 OrElse TB.SelectionStart <> 0))) Then
                    Return True
                End If
            Case Keys.Down
                ' Down is wanted only while the value can still decrease; at Minimum it passes on.
                If (n.Value > n.Minimum) Then
                    Return True
                End If
            Case Keys.Up
                If (n.Value < n.Maximum) Then
                    Return True
                End If
            Case Keys.End, Keys.Home
                Try
                    TB = CType(n.Controls(1), TextBox) 'Change this if they change the structure of NumericUpDown
                Catch ex As Exception
                End Try
                ' Home and End are wanted unless the whole text is already selected.
                If TB IsNot Nothing AndAlso TB.SelectionLength <> TB.TextLength Then
                    Return True
                End If
            Case Keys.Delete
                Try
                    TB = CType(n.Controls(1), TextBox) 'Change this if they change the structure of NumericUpDown
                Catch ex As Exception
                End Try
                ' Delete is wanted when text is selected or the caret is before the end.
                If TB IsNot Nothing AndAlso (TB.SelectionLength > 0 OrElse TB.SelectionStart < TB.TextLength) Then
                    Return True
                End If
        End Select

        Return False
    End Function
End Class

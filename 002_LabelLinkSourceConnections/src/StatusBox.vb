' Status window showing a message and a wait cursor while active; the shared WebEx flag picks full
' or 70% opacity.
Imports System.Windows.Forms.Cursors

Public Class StatusBox

    Public Shared WebEx As Boolean = False
    Public Sub New()
        InitializeComponent()
        TopMost = True
        TopMost = False
    End Sub
    ''' <summary>
    ''' Shadows Form.Text, so assigning Text changes the label, not the caption.
    ''' </summary>
    Public Shadows Property Text() As String
        Get
            Return LblText.Text
        End Get
        Set(ByVal Value As String)
            LblText.Text = Value
            ' Repaints at once, so the message shows even while the caller keeps the UI thread
            ' busy.
            LblText.Refresh()
        End Set
    End Property
    Private Sub StatusBox_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Cursor.Current = WaitCursor
        If WebEx Then
            Me.Opacity = 1
        Else
            Me.Opacity = 0.7
        End If
        ' Toggling TopMost raises the window once without keeping it above others.
        Me.TopMost = True
        Me.TopMost = False
        Me.Refresh()
    End Sub
    Private Sub StatusBox_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        Cursor.Current = [Default]
    End Sub
End Class

''' <summary>
''' Extends the WinForms ErrorProvider to keep a count of controls currently showing an error, and
''' optionally narrows a control while its error icon is shown. SetError, also reached through the
''' default Error property, changes the count only when a control's error goes from empty to set or
''' back. Count changes raise ErrorCountChanged, plus HasErrorChanged when the count crosses zero.
''' </summary>
Public Class ErrorProviderEx
	Inherits ErrorProvider

#Region " Changed Events "

	Public Event ErrorCountChanged(ByVal sender As Object, ByVal e As EventArgs)
	Public Event HasErrorChanged(ByVal sender As Object, ByVal e As EventArgs)

#End Region

#Region " Private Vars "

	Private m_offset As Integer
	Private m_count As Integer = 0

#End Region

#Region " SetErr, GetErr "

	Default Overloads Property [Error](ByVal Control As Control, Optional ByVal resize As Boolean = False) As String
		Get
			Return GetError(Control)
		End Get
		Set(ByVal value As String)
			SetError(Control, value, resize)
		End Set
	End Property
	Overloads Sub SetError(ByVal Control As Control, ByVal value As String, Optional ByVal resize As Boolean = False)
		If String.IsNullOrEmpty(value) Then
			If Not String.IsNullOrEmpty(GetError(Control)) Then
				MyBase.SetError(Control, value)

				' On clearing, any numeric Tag is taken as width removed earlier, added back, then
				' cleared so it is restored only once.
				If Not Control.Tag Is Nothing AndAlso IsNumeric(Control.Tag) Then
					With Control
						.Width += Control.Tag
					End With
					Control.Tag = Nothing
				End If
				Me.Count -= 1
			End If
		Else
			If String.IsNullOrEmpty(GetError(Control)) Then
				MyBase.SetError(Control, value)

				' Narrows only when asked and no numeric Tag is present, so a control is not
				' shrunk twice; e.g. Offset 20 on a 150-wide box gives width 130 and Tag 20.
				If resize AndAlso Not (Not Control.Tag Is Nothing AndAlso IsNumeric(Control.Tag)) Then
					With Control
						.Width -= Me.m_offset
					End With
					Control.Tag = Me.m_offset
				End If
				Me.Count += 1
			Else
				' Replacing one message with another leaves the count and width unchanged.
				MyBase.SetError(Control, value)
			End If
		End If
	End Sub

	Public Property Offset() As Integer
		Get
			Return Me.m_offset
		End Get
		Set(ByVal value As Integer)
			Me.m_offset = value
		End Set
	End Property
	Private Property Count() As Integer
		Get
			Return Me.m_count
		End Get
		Set(ByVal value As Integer)
			' Reading HasErrors before the update lets HasErrorChanged fire only on a zero/nonzero
			' change, e.g. 1 to 0 but not 2 to 1.
			Dim hadErrors As Boolean = Me.HasErrors
			Me.m_count = value
			RaiseEvent ErrorCountChanged(Me, EventArgs.Empty)
			If Me.HasErrors <> hadErrors Then
				RaiseEvent HasErrorChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
	Public ReadOnly Property ErrorCount()
		Get
			Return Me.m_count
		End Get
	End Property
	Public ReadOnly Property HasErrors()
		Get
			Return (Me.m_count > 0)
		End Get
	End Property
#End Region

#Region " Ctor "

	Public Sub New()
		InitializeComponent()
	End Sub

	Private Sub InitializeComponent()
		CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
		' 
		' ErrorProviderEx
		' 
		Me.BlinkStyle = Windows.Forms.ErrorBlinkStyle.NeverBlink
		CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

	End Sub

#End Region

End Class

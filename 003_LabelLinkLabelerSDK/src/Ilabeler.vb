''' <summary>
''' Defines the contract a labeler plug-in implements. Load hands it the host and Unload releases
''' it, Version and Extension identify it, and WizardLabel builds a label as a MemoryStream from a
''' fields table, with IsWizardSupported reporting whether that is offered. Nested types describe
''' templates: Field holds a name, maximum length and type, and LabelTemplateFile is a list view
''' item carrying a template stream with separate transaction and item field sets.
''' </summary>
Public Interface ILabeler
    Sub Load(ByVal Host As ILabelerHost)
    Sub Unload()

    ReadOnly Property Version() As Version
    ReadOnly Property Extension() As String

    ReadOnly Property WizardLabel(ByVal fields As DSPreFields.FieldsDataTable, ByVal packslip As Boolean, ByVal qty As Boolean) As System.IO.MemoryStream
    ReadOnly Property IsWizardSupported() As Boolean

#Region " Serialization Objects "
    Structure Field
        Dim Name As String
        Dim MaxLen As Byte
        Dim Type As String

        Public Sub New(ByVal vName As String, ByVal vMaxLen As Byte, ByVal vType As String)
            Name = vName
            MaxLen = vMaxLen
            Type = vType
        End Sub
    End Structure

    Class LabelTemplateFile : Inherits ListViewItem
        Private m_file As IO.Stream
        Private m_itemFields As Field()
        Private m_txnFields As Field()
        Private m_itemsPerLabel As Integer
        Private m_qty As Boolean
        Private m_ext As String

        Public Sub New(ByVal Image As Guid, ByVal Name As String, ByVal FileStream As IO.Stream, ByVal TxnFields As Field(), ByVal ItemFields As Field(), ByVal desc As String, ByVal itemsperlab As Integer, ByVal isqty As Boolean, ByVal FileExt As String)
            ' The Guid's text becomes the item's image key, so the owning list view's image list
            ' must key its images by that string.
            MyBase.New(Name, Image.ToString())

            m_ext = FileExt
            m_itemsPerLabel = itemsperlab
            m_file = FileStream
            m_qty = isqty
            ' Missing field arrays become empty arrays, so GetFields never returns Nothing.
            If ItemFields Is Nothing Then
                m_itemFields = New Field() {}
            Else
                m_itemFields = ItemFields
            End If
            If TxnFields Is Nothing Then
                m_txnFields = New Field() {}
            Else
                m_txnFields = TxnFields
            End If

            Me.ToolTipText = desc
        End Sub

        Public Sub ExportFile(ByVal path As String)
            ' The buffer is sized to the whole stream length and filled from the stream's start, so
            ' each export writes the whole template; the stream is not closed here.
            m_file.Position = 0
            ' A zero-length stream gives out(-1), an empty array, so an empty file is written.
            Dim out(CInt(m_file.Length - 1)) As Byte
            m_file.Read(out, 0, CInt(m_file.Length))
            System.IO.File.WriteAllBytes(path, out)
        End Sub

        ''' <summary>
        ''' Default property: template(True) gives the transaction fields, template(False) the item
        ''' fields.
        ''' </summary>
        Default ReadOnly Property GetFields(ByVal isTxn As Boolean) As Field()
            Get
                If isTxn Then
                    Return m_txnFields
                Else
                    Return m_itemFields
                End If
            End Get
        End Property

        ReadOnly Property ItemsPerLabel() As Integer
            Get
                Return m_itemsPerLabel
            End Get
        End Property

        ReadOnly Property ShowQty() As Boolean
            Get
                Return m_qty
            End Get
        End Property

        ReadOnly Property Ext() As String
            Get
                Return m_ext
            End Get
        End Property
    End Class
#End Region

End Interface

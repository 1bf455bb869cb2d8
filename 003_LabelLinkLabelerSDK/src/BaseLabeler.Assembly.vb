Imports System.Reflection

Partial Public MustInherit Class BaseLabeler

    ''' <summary>
    ''' The assembly of the concrete labeler class, so Guid, Name, Provider and Version come from
    ''' the labeler's own attributes rather than the SDK's.
    ''' </summary>
    Protected ReadOnly Property Assembly() As Assembly
        Get
            Return Me.GetType().Assembly
        End Get
    End Property

End Class

' Carries one intermediate request message to event handlers, with a writable flag that starts
' false so a handler can mark a kick for a corrupt message.
Namespace Gameplay.EventArguments
Friend Class IntermediateRequestEventArgs
    Inherits EventArgs

    Private ReadOnly _intermediateRequestMessage As OnlineMessages.IntermediateRequestMessage
    Private _KickedDueToCorruptMessage As Boolean

    Friend Sub New(ByVal inIntermediateRequestMessage As OnlineMessages.IntermediateRequestMessage)
        _intermediateRequestMessage = inIntermediateRequestMessage
        _KickedDueToCorruptMessage = False
    End Sub

    Friend ReadOnly Property IntermediateRequestMessage As OnlineMessages.IntermediateRequestMessage
        Get
            Return _intermediateRequestMessage
        End Get
    End Property

    ''' <summary>
    ''' The same args instance reaches each handler, so a value set here can be read by the raising
    ''' code once the event returns.
    ''' </summary>
    Friend Property KickedDueToCorruptMessage As Boolean
        Get
            Return _KickedDueToCorruptMessage
        End Get

        Set(value As Boolean)
            _KickedDueToCorruptMessage = value
        End Set
    End Property

End Class
End Namespace

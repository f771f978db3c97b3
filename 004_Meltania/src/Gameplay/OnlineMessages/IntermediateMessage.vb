Namespace Gameplay.OnlineMessages
    ''' <summary>
    ''' Base for the messages that may arrive between the regular messages of a hand (chat, log-off,
    ''' kick-out, time-out and their acknowledgements). They are typed when received, not parsed
    ''' on demand like a RegularMessage.
    ''' </summary>
    Friend MustInherit Class IntermediateMessage
        Inherits OnlineMessage

#Region "Methods"
        Protected Sub New()
        End Sub

        ''' <summary>
        ''' Checks whether the received message is the one this (expected) message stands for.
        ''' </summary>
        ''' <param name="inRecMessage">The message that arrived.</param>
        ''' <returns>True if the received message matches.</returns>
        Friend MustOverride Function Validate(ByVal inRecMessage As IntermediateMessage) As Boolean
#End Region
    End Class
End Namespace

Imports Meltania.Gameplay.Players

Namespace Gameplay.OnlineMessages
    ''' <summary>
    ''' An intermediate message that asks the receiving side to do something. The receiver runs
    ''' Execute on its table logic and then sends back GetAckOkString.
    ''' </summary>
    Friend MustInherit Class IntermediateRequestMessage
        Inherits IntermediateMessage

#Region "Methods"
        Protected Sub New()
        End Sub

        ''' <summary>
        ''' Executes the logic that is behind this message.
        ''' </summary>
        ''' <param name="inTableLogic">The table that holds this message.</param>
        ''' <param name="inConcernedPlayer">The player whose connection brought the message; Nothing
        ''' on a client.</param>
        Friend MustOverride Sub Execute(ByVal inTableLogic As IOnlineTableLogic, ByVal inConcernedPlayer As OnlineTablePlayer)
#End Region

#Region "Read only properties"
        ''' <summary>
        ''' Returns the positive answer that this message needs to match.
        ''' </summary>
        Friend MustOverride ReadOnly Property GetAckOkString As String
#End Region
    End Class
End Namespace

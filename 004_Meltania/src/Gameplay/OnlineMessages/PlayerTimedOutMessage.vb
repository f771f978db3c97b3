' Server notice that a player has timed out. When executed against the table logic it marks that
' player offline, and the receiver acknowledges it with the text "OK PLAYERTIMEDOUT".
Imports Meltania.Enums

Namespace Gameplay.OnlineMessages
    Friend Class PlayerTimedOutMessage
        Inherits IntermediateRequestMessage

#Region "Properties"
        Friend Const KeyMessageword As String = "PLAYERTIMEDOUT"
        Friend Const Name As String = "PLAYERTIMEDOUT"

        ''' <summary>
        ''' Set only by the constructor. The parameterless constructor leaves it Nothing, and
        ''' Execute then passes Nothing on.
        ''' </summary>
        Private ReadOnly _nameOfTimedOutPlayer As String
#End Region

#Region "Methods"
        Friend Sub New()
        End Sub

        Friend Sub New(ByVal innameOfTimedOutPlayer As String)
            _nameOfTimedOutPlayer = innameOfTimedOutPlayer
        End Sub

        'Gets executed by the OnlineTableLogic object
        Friend Overrides Sub Execute(inTableLogic As IOnlineTableLogic, ByVal inConcernedPlayer As Players.OnlineTablePlayer)
            ' The concerned-player argument is not consulted; the name stored at construction
            ' decides who is marked offline.
            inTableLogic.MarkPlayerAsOffline(_nameOfTimedOutPlayer)
        End Sub

        Friend Overrides ReadOnly Property GetAckOkString As String
            Get
                Return "OK " & KeyMessageword
            End Get
        End Property

        'Only since IntermediateMessages are normally sent directly after the other
        Friend Overrides Function Validate(ByVal inRecMessage As IntermediateMessage) As Boolean
            ' Validation against a received message is not supported for this type, so every call
            ' raises an internal error.
            Throw New Exceptions.InternalErrorException(My.Resources.Sprache.errIntCodeReached)
        End Function
#End Region

#Region "Read only properties"
        Friend Overrides ReadOnly Property Direction As SendDirection
            Get
                Return SendDirection.ServerToClient
            End Get
        End Property
#End Region
    End Class
End Namespace

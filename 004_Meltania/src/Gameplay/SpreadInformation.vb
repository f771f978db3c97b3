Imports Meltania.Gameplay.Players
Imports Meltania.Gameplay.OnlineMessages
Imports Meltania.Exceptions

Namespace Gameplay


    ''' <summary>
    ''' Abstract base class for sending messages to players.
    ''' </summary>
    Friend MustInherit Class SpreadInformation
        ''' <summary>
        ''' All three fields are set once in the constructor and never change afterwards.
        ''' </summary>
        Private ReadOnly _player As ServerRemoteTablePlayer
        Private ReadOnly _textToSend As String
        Private ReadOnly _isTimeOutMessage As Boolean

        ''' <summary>
        ''' Each subclass sends itself through the SenderAndReceiver of its concerned player.
        ''' </summary>
        Public MustOverride Sub SpreadMe()

        Protected Sub New(ByVal inPlayer As ServerRemoteTablePlayer, _
                                 ByVal inTextToSend As String, ByVal inTimeOutMessage As Boolean)
            _player = inPlayer
            _textToSend = inTextToSend

            ' Kept as given; SpreadRegularInformation always passes False here.
            _isTimeOutMessage = inTimeOutMessage
        End Sub

        'the player to whom this message goes
        Friend ReadOnly Property ConcernedPlayer() As ServerRemoteTablePlayer
            Get
                Return _player
            End Get
        End Property

        Friend ReadOnly Property StringToSend() As String
            Get
                Return _textToSend
            End Get
        End Property

        Friend ReadOnly Property IsTimeOutMessage() As Boolean
            Get
                Return _isTimeOutMessage
            End Get
        End Property
    End Class

    ''' <summary>
    ''' An information spread to every client message delivered as a response to an intermediate request message 
    ''' (answer to a request in midst of the hand)
    ''' </summary>
    Friend Class SpreadIntermediateInformation
        Inherits SpreadInformation

        ''' <summary>
        ''' Stored as given and returned unchanged as ReceivedMessage.
        ''' </summary>
        Private ReadOnly _expectedMessage As IntermediateAnswer

        Friend Sub New(ByVal inPlayer As ServerRemoteTablePlayer, ByVal inExpectedMessage As IntermediateAnswer, _
                                 ByVal inTextToSend As String, ByVal inTimeOutMessage As Boolean)
            MyBase.New(inPlayer, inTextToSend, inTimeOutMessage)

            _expectedMessage = inExpectedMessage
        End Sub

        ''' <summary>
        ''' The message received from the Client
        ''' </summary>
        Public ReadOnly Property ReceivedMessage() As IntermediateAnswer
            Get
                Return _expectedMessage
            End Get
        End Property

        Public Overrides Sub SpreadMe()
            ' Passes Me, so the receiving side gets the whole object, including the answer, the
            ' text and the time-out flag.
            ConcernedPlayer.SenderAndReceiver.SendAndReceiveSpreadInfo(Me)
        End Sub

    End Class


    ''' <summary>
    ''' An information spread to all who have sent a regular onliner message.
    ''' </summary>
    Friend Class SpreadRegularInformation
        Inherits SpreadInformation

        Private ReadOnly _expectedMessage As RegularMessage

        Friend Sub New(ByVal inPlayer As ServerRemoteTablePlayer, ByVal inExpectedMessage As RegularMessage, _
                                 ByVal inTextToSend As String)
            ' Regular information is never a time-out message, so False is fixed here.
            MyBase.New(inPlayer, inTextToSend, False)

            _expectedMessage = inExpectedMessage
        End Sub

        ''' <summary>
        ''' The message received from the Client
        ''' </summary>
        Public ReadOnly Property ReceivedMessage() As RegularMessage
            Get
                Return _expectedMessage
            End Get
        End Property

        Public Overrides Sub SpreadMe()
            ' Same call as the intermediate variant; only the type of the stored message differs.
            ConcernedPlayer.SenderAndReceiver.SendAndReceiveSpreadInfo(Me)
        End Sub

    End Class

End Namespace

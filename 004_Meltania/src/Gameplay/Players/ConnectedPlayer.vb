' Holds one connected participant's name, buy-in, AI and network channel, and runs two
' acknowledged message exchanges with that participant. Each exchange sends its message and then
' waits for an acknowledgement. Any of the four listed network or answer failures sets an offline
' flag, and after that both exchanges are skipped. OnlineTablePlayer reads this flag once, when it
' is constructed from a ConnectedPlayer.
Option Explicit On
Option Infer Off

Imports Meltania.Gameplay.OnlineMessages
Imports Meltania.Gameplay.Ais
Imports Meltania.Exceptions

Namespace Gameplay.Players
    Friend Class ConnectedPlayer
        Private ReadOnly _name As String
        Private ReadOnly _senderAndReceiver As SenderAndReceiver
        Private ReadOnly _buyIn As Integer
        ''' <summary>
        ''' Starts False and is only ever set to True, when an exchange fails; nothing in this class
        ''' clears it.
        ''' </summary>
        Private _iAmOffline As Boolean
        Private ReadOnly _usedAi As Ai

        'constructor
        Friend Sub New(ByVal inName As String, ByVal inSenderAndReceiver As SenderAndReceiver,
                       ByVal inBuyIn As Integer, ByVal inUsedAi As Ai)
            _name = inName
            _senderAndReceiver = inSenderAndReceiver
            _buyIn = inBuyIn
            _usedAi = inUsedAi
        End Sub

        '========================
        '/       PROPERTIES       /
        '========================
        Friend ReadOnly Property UsedAi As Ai
            Get
                Return _usedAi
            End Get
        End Property

        Friend ReadOnly Property OfflineState As Boolean
            Get
                Return _iAmOffline
            End Get
        End Property
        Friend ReadOnly Property Name As String
            Get
                Return _name
            End Get
        End Property
        Friend ReadOnly Property BuyIn As Integer
            Get
                Return _buyIn
            End Get
        End Property
        Friend ReadOnly Property SenderAndReceiver As SenderAndReceiver
            Get
                Return _senderAndReceiver
            End Get
        End Property

        ''' <summary>
        ''' Sends the small blind, big blind and player count, then requires an acknowledgement; a
        ''' failure in either step marks the player offline instead of reaching the caller.
        ''' </summary>
        Friend Sub SendReceiveNewgameMessage(ByVal inSb As Integer, ByVal inBb As Integer, ByVal inNrPlayers As Integer)
            'whenever
            If _iAmOffline = False Then
                'nothing send, when already offline
                Try
                    SenderAndReceiver.SendNewgameMessage(inSb, inBb, inNrPlayers)
                    SenderAndReceiver.ReceiveAckOkMessage()
                Catch ex As Exception When TypeOf ex Is InvalidRemoteAnswerException Or
                                TypeOf ex Is NoAnswerException Or TypeOf ex Is SendFailedException Or TypeOf ex Is ReceiveFailedException
                    ' Exception types other than the four filtered ones are not caught and still
                    ' propagate; once this flag is set, later calls to either exchange do nothing.
                    _iAmOffline = True
                End Try
            End If
        End Sub

        ''' <summary>
        ''' Same send-then-acknowledge pattern as the new-game exchange, with another connected
        ''' player and a buy-in as the message content.
        ''' </summary>
        Friend Sub SendReceiveInfoMessage(ByVal inConnectedPlayer As ConnectedPlayer, ByVal inBuyIn As Integer)
            'whenever
            If _iAmOffline = False Then
                'nothing send, when already offline
                Try
                    SenderAndReceiver.SendInfoMessage(inConnectedPlayer, inBuyIn)
                    SenderAndReceiver.ReceiveAckOkMessage()
                Catch ex As Exception When TypeOf ex Is InvalidRemoteAnswerException Or
                                TypeOf ex Is NoAnswerException Or TypeOf ex Is SendFailedException Or TypeOf ex Is ReceiveFailedException
                    _iAmOffline = True
                End Try
            End If
        End Sub
    End Class
End Namespace

' Represents a player at a server table who plays from another machine over the SenderAndReceiver
' taken from its ConnectedPlayer. On each turn or showdown question it sends a request and waits
' for the answer. A missing, invalid or failed reply marks the player offline, tells the others it
' timed out, and substitutes a server-side choice: check or fold, or the automatic show rule. Once
' the player is offline no network traffic is attempted, and the same substitutes are used
' directly. DoMyTurn always ends by spreading the resulting decision.
Option Explicit On
Option Infer Off

Imports Meltania.Common
Imports Meltania.Exceptions
Imports Meltania.Enums
Imports Meltania.Gameplay.EventArguments
Imports Meltania.Gameplay.OnlineMessages
Imports Meltania.Gameplay.Decisions
Imports System.Globalization

Namespace Gameplay.Players
    Friend Class ServerRemoteTablePlayer : Inherits OnlineTablePlayer
        ''' <summary>
        ''' Channel to the remote player, taken from the ConnectedPlayer at construction and exposed
        ''' through the property below.
        ''' </summary>
        Private ReadOnly _senderAndReceiver As SenderAndReceiver
        Friend Sub New(ByVal inConnectedPlayer As ConnectedPlayer,
                       ByVal inSeatNumber As Integer, ByVal inTable As TableLogic)
            MyBase.New(inConnectedPlayer, inSeatNumber, inTable)
            _senderAndReceiver = inConnectedPlayer.SenderAndReceiver
        End Sub

        Private ReadOnly Property GetServerTableLogic As ServerTableLogic
            Get
                Return CType(TableLogic, ServerTableLogic)
            End Get
        End Property

        'should overwrite: if luckily gets removed from gui
        Friend Overrides Sub CancelAllThreads()
        End Sub
        'override (required when removed while thinking):
        Friend Overrides Function HasARunningThread() As Boolean
            Return False
        End Function

        ''' <summary>
        ''' Both timeout actions do nothing, so the countdowns here only drive the display; the
        ''' receive calls, given TimeForAnswer.DecisionFromRemote, decide when an answer counts as
        ''' missing.
        ''' </summary>
        Protected Overrides Sub DoActionIfPlayerDoesntDecideMove()
            'do nothing
        End Sub
        Protected Overrides Sub DoActionIfPlayerDoesntDecideShowMuck()
            'do nothing
        End Sub

        Friend Overrides Sub DoMyTurn()
            Dim lang As New Common.LanguageStrings(Environment.NewLine, False, True)
            lang.AddString(Me.NameofPlayer, False, False)
            lang.AddString("strTurn", True, True)
            Me.OnPrintAndAddToLog(New LanguageStringsEventArgs(lang))

            'getting decision
            If OfflineState = False Then
                ' The amount owed goes with the action request, and the countdown starts only
                ' after it is sent.
                _senderAndReceiver.SendBetmessageActionQuOwing(Me.GetOwesPotts)
                Me.StartDecisionTimerAndShowCountDown()
                HighLight(Color.LimeGreen)

                Try
                    ' The decision's player is overwritten with this seat, so it acts on this seat
                    ' whatever player the message carried.
                    LastDecision = _senderAndReceiver.ReceiveActionAnswerMessage(TimeForAnswer.DecisionFromRemote).Decision
                    LastDecision.ConcernedPlayer = Me
                Catch ex As Exception When TypeOf ex Is NoAnswerException Or TypeOf ex Is InvalidRemoteAnswerException Or TypeOf ex Is ReceiveFailedException
                    'timeout occured
                    SetOfflineState(True)
                    ' The other players are told of the timeout before check or fold is chosen;
                    ' exception types outside the filter still propagate, and Finally still hides
                    ' the countdown.
                    GetServerTableLogic.ServerPlayersManager.SpreadPlayerTimedoutMessage(Me)
                    'server acts simulating check/fold for this player
                    LastDecision = Me.GetCheckOrFoldDecision
                Finally
                    ' Runs on success, on a handled failure and on any propagating exception, so
                    ' the countdown is always hidden.
                    Me.StopDecisionTimerAndHideCountDown()
                End Try
            Else
                'if already offline server acts simulating check/fold for this player
                LastDecision = Me.GetCheckOrFoldDecision
            End If

            'getting decision done, spreading decision
            GetServerTableLogic.ServerPlayersManager.SpreadDecision(LastDecision, Me)
        End Sub

        Friend Overrides Sub ReinitCards()
            If GetStateOfPlayer = StateOfPlayer.Allin Or GetStateOfPlayer = StateOfPlayer.Folded Or
               GetStateOfPlayer = StateOfPlayer.Doesntplay Then
                'do not forget player in table without cards
            ElseIf SeatNumber = 0 And TableLogic.GameType.HumanOnServer Then
                OpenMyCards(False)
            Else
                ShowBackPlayerCards()
            End If
        End Sub

        Friend Overrides Function SendreceiveShowQuMessage(ByVal inLanguage As Common.LanguageStrings) As Common.Card()
            'game to player is already sent, because simulated move is already RAISED in player.sturm()
            If OfflineState = False Then
                ' Asks the remote player to show; the reply is then compared with the server's own
                ' pocket cards.
                _senderAndReceiver.SendShowdownmessageShowQu()
                Dim showmessage As ShowAnswerMessage
                Try
                    showmessage = _senderAndReceiver.ReceiveShowAnswerMessage()
                Catch ex As Exception When TypeOf ex Is NoAnswerException Or TypeOf ex Is InvalidRemoteAnswerException Or TypeOf ex Is ReceiveFailedException
                    SetOfflineState(True)
                    GetServerTableLogic.ServerPlayersManager.SpreadPlayerTimedoutMessage(Me)
                    ' A failed or invalid reply takes the player offline, and the server shows its
                    ' own copy of the cards.
                    Return ShowMyCards(inLanguage)
                End Try

                Dim cardsShownFromPlayer() As Card = showmessage.GetShownCards
                ' Both reported cards are compared with the real pockets by KevInt, and a mismatch
                ' is handled like a failure (offline, timeout spread); every branch shows the
                ' server's own pocket cards, so the reply does not change which cards are shown.
                If cardsShownFromPlayer(0).KevInt <> GetPocket(0).KevInt Or cardsShownFromPlayer(1).KevInt <> GetPocket(1).KevInt Then
                    SetOfflineState(True)
                    GetServerTableLogic.ServerPlayersManager.SpreadPlayerTimedoutMessage(Me)
                    Return ShowMyCards(inLanguage)
                End If
                Return ShowMyCards(inLanguage)
            Else
                'no sender receiver sync through network necessary, while player is offline
                Return ShowMyCards(inLanguage)
            End If
        End Function

        'override
        Friend Overrides Function SendreceiveBeatQuMessage(inLanguage As Common.LanguageStrings) As Common.Card()
            If OfflineState = False Then
                ' Same exchange as the show question, with the countdown display running while the
                ' reply is awaited.
                _senderAndReceiver.SendShowdownmessageBeatQu()
                Me.StartShowMuckTimerAndShowCountDown()

                Dim answer As BeatAnswerMessage
                Try
                    answer = _senderAndReceiver.ReceiveBeatAnswerMessage(TimeForAnswer.DecisionFromRemote)
                Catch ex As Exception When TypeOf ex Is NoAnswerException Or TypeOf ex Is InvalidRemoteAnswerException Or TypeOf ex Is ReceiveFailedException
                    'timeout occured
                    SetOfflineState(True)
                    GetServerTableLogic.ServerPlayersManager.SpreadPlayerTimedoutMessage(Me)
                    ' After a failure the automatic show rule decides for the player, as in the
                    ' offline branch below.
                    If ShouldIShowMyCards(TableLogic.PotsManager) Then
                        Return ShowMyCards(inLanguage)
                    Else
                        Return DoNotShowMyCards(inLanguage)
                    End If
                Finally
                    Me.StopShowMuckTimerAndHideCountDown()
                End Try
                'end catch answer

                'here showdown messages
                Dim cardsShownFromPlayer() As Card = answer.GetShownCards
                ' A Nothing card array means the remote player mucks; any other reply shows the
                ' server's own pocket cards, whether or not they match.
                If cardsShownFromPlayer Is Nothing Then
                    Return DoNotShowMyCards(inLanguage)
                ElseIf cardsShownFromPlayer(0).KevInt <> GetPocket(0).KevInt Or cardsShownFromPlayer(1).KevInt <> GetPocket(1).KevInt Then
                    Return ShowMyCards(inLanguage)
                Else
                    Return ShowMyCards(inLanguage)
                End If
            Else
                'no sender receiver sync through network necessary, while player is offline
                If ShouldIShowMyCards(TableLogic.PotsManager) Then
                    Return ShowMyCards(inLanguage)
                Else
                    Return DoNotShowMyCards(inLanguage)
                End If
            End If
            'end offline
        End Function

        ''' <summary>
        ''' A game-over message is not accepted by this player type; any call throws an internal
        ''' error naming this class.
        ''' </summary>
        Friend Overrides Sub ReceivegameOverMessage(ByVal inLastPlayerLeft As TablePlayer)
            'exception: stole a pot from leaving players, but players already left server
            Throw New InternalErrorException(String.Format(CultureInfo.InvariantCulture,
                                                           My.Resources.Sprache.strWrongSenderReceiver, System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name, My.Resources.Sprache.strReceive + " ", "GAMEOVER"))
        End Sub

        Friend ReadOnly Property SenderAndReceiver As SenderAndReceiver
            Get
                Return _senderAndReceiver
            End Get
        End Property

        ''' <summary>
        ''' Acts only when this player is the hand's current player, handing a check-or-fold
        ''' decision to the channel's FakeCheckFold; otherwise nothing is done.
        ''' </summary>
        Friend Sub MaybeCheckFold()
            'if remote player has folded, return to avoid dialogDtray 
            If TableLogic.CurrentHandState.GetCurrentPlayer.Equals(Me) Then
                _senderAndReceiver.FakeCheckFold(Me.GetCheckOrFoldDecision)
            End If
        End Sub
        Friend Overrides Sub FlyInPocketCard(ByVal inWhich As Integer, inOpenHandedCheat As Boolean)
            If GetStateOfPlayer = StateOfPlayer.Folded Or GetStateOfPlayer = StateOfPlayer.Doesntplay Then
                'do nothing
            Else
                ' The card back is always used and 1 is passed where the other player types pass
                ' 2, so this seat's face is not shown even in open-handed mode.
                OnFlyInCardImage(Me, New PlayerTwoIntegersImageEventArgs(SeatNumber, inWhich, 1, My.Resources.Resources.back))
            End If
        End Sub

    End Class
End Namespace

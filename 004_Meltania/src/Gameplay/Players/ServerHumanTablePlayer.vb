' Represents the person playing at the server's own table in a networked game. On its turn it
' shows the local controls and a countdown, then blocks until a decision is ready, with check or
' fold submitted if the countdown runs out. Each raise, call, check or fold is first spread to the
' other players through the server's player manager and then applied by the base class. The
' show-or-muck question either follows auto-muck or blocks on the table's WaitForAnswerSynch; the
' timeout handler here releases that wait after storing an automatic answer.
Option Explicit On
Option Infer Off

Imports Meltania.Common
Imports Meltania.Exceptions
Imports Meltania.Enums
Imports Meltania.Gameplay.EventArguments
Imports Meltania.Gameplay.Decisions
Imports System.Globalization

Namespace Gameplay.Players
    Friend Class ServerHumanTablePlayer : Inherits OnlineTablePlayer
        Friend Sub New(ByVal inConnectedPlayer As ConnectedPlayer,
                       ByVal inSeatNumber As Integer, ByVal inTable As TableLogic)
            MyBase.New(inConnectedPlayer, inSeatNumber, inTable)
        End Sub
        ''' <summary>
        ''' Casts the table logic to the server kind; the cast only succeeds at a server table.
        ''' </summary>
        Private ReadOnly Property GetServerTableLogic As ServerTableLogic
            Get
                Return CType(TableLogic, ServerTableLogic)
            End Get
        End Property

        'override
        Protected Overrides Sub MuckMyCards()
            ' Mucking opens the cards with True, while the uncontested-winner case below passes
            ' False.
            OpenMyCards(True)
        End Sub
        Protected Overrides Sub ShowUncontestedWinnerCards()
            OpenMyCards(False)
        End Sub
        'should overwrite: if luckily gets removed from gui
        Friend Overrides Sub CancelAllThreads()
        End Sub
        'override (required when removed while thinking):
        Friend Overrides Function HasARunningThread() As Boolean
            Return False
        End Function

        ''' <summary>
        ''' Move countdown ran out: the controls are hidden and check or fold is submitted on the
        ''' player's behalf through DoDecisionReady.
        ''' </summary>
        Protected Overrides Sub DoActionIfPlayerDoesntDecideMove()
            'timeout elapsed
            'human player, that is not my connection
            TableLogic.MakeMyPlayersControlsVisible(False, Me)
            DoDecisionReady(Me.GetCheckOrFoldDecision)
        End Sub
        ''' <summary>
        ''' Show-or-muck countdown ran out: the automatic show rule supplies the answer, which is
        ''' stored before the wait in SendreceiveBeatQuMessage is released, so that method reads a
        ''' value that is already set.
        ''' </summary>
        Protected Overrides Sub DoActionIfPlayerDoesntDecideShowMuck()
            'timeout elapsed, but i'm also the server
            AnswerGivenFromPlayer = ShouldIShowMyCards(TableLogic.PotsManager)
            TableLogic.WaitForAnswerSynch.Release()
        End Sub

        Friend Overrides Sub DoMyTurn()
            ' Only the first pot is examined.
            Dim thisPot As Pot = TableLogic.PotsManager.Pots(0)
            ' If the first pot holds money but only one player, that player must be this one and
            ' must be the small blind, otherwise an internal error is thrown; in that case the
            ' player calls or checks without being asked.
            If thisPot.MoneyInPot > 0 And thisPot.CountPlayers = 1 Then
                If thisPot.IsPlayerInPot(Me) = False Then Throw New InternalErrorException(My.Resources.Sprache.errIntPlayerLeftInPot)
                If Me Is TableLogic.CurrentHandState.GetSmallBlindPlayer = False Then Throw New InternalErrorException(My.Resources.Sprache.errIntSBPlayerInot)
                LastDecision = Me.GetCallOrCheckDecision
            Else
                'getting decision
                Me.StartDecisionTimerAndShowCountDown()
                HighLight(Color.LimeGreen)
                TableLogic.MakeMyPlayersControlsVisible(True, Me)

                Dim lang As New Common.LanguageStrings(Environment.NewLine, False, True)
                lang.AddString(Me.NameofPlayer, False, False)
                lang.AddString("strTurn", True, True)
                Me.OnPrintAndAddToLog(New LanguageStringsEventArgs(lang))

                ' Blocks until a decision is ready, from the controls or the timeout; the
                ' countdown is stopped afterwards in either case.
                Me.WaitLastDecisionReadySynch()
                Me.StopDecisionTimerAndHideCountDown()

                ' When the table is being quit, whatever decision arrived is replaced by a fold.
                If TableLogic.WantsToQuitTable = True Then
                    'get decision from panels if i want to quit
                    LastDecision = New DecisionFold(Nothing, Me)
                End If

            End If
        End Sub

        'override (decision needs to be spreaded to all)
        Friend Overrides Function RaiseIt(ByVal inDecision As Decisions.DecisionRaise) As TablePlayer
            ' Spreading happens before the base class applies the decision, so the other players
            ' are sent it before the local state changes; the same order holds for call or check
            ' and for fold.
            GetServerTableLogic.ServerPlayersManager.SpreadDecision(inDecision, Me)
            'spreading done, doing actions
            Return MyBase.RaiseIt(inDecision)
        End Function
        Friend Overrides Function CallOrCheckIt(ByVal inDecision As Decision) As TablePlayer
            GetServerTableLogic.ServerPlayersManager.SpreadDecision(inDecision, Me)
            'spreading done, doing actions
            Return MyBase.CallOrCheckIt(inDecision)
        End Function
        Friend Overrides Function FoldIt(ByVal inDecision As Decisions.DecisionFold) As TablePlayer
            GetServerTableLogic.ServerPlayersManager.SpreadDecision(inDecision, Me)
            'spreading done, doing actions
            Return MyBase.FoldIt(inDecision)
        End Function

        ''' <summary>
        ''' The show question is answered by always showing, without asking.
        ''' </summary>
        Friend Overrides Function SendreceiveShowQuMessage(inLanguageString As Common.LanguageStrings) As Common.Card()
            Return ShowMyCards(inLanguageString)
        End Function

        Friend Overrides Sub FlyInPocketCard(ByVal inWhich As Integer, inOpenHandedCheat As Boolean)
            If GetStateOfPlayer = StateOfPlayer.Folded Or GetStateOfPlayer = StateOfPlayer.Doesntplay Then
                'do nothing
            Else
                ' The face image is always used for this seat, whatever the open-handed flag is.
                OnFlyInCardImage(Me, New PlayerTwoIntegersImageEventArgs(SeatNumber, inWhich, 2, GetPocket(inWhich).Image))
            End If
        End Sub

        'override
        Friend Overrides Function SendreceiveBeatQuMessage(inLanguage As Common.LanguageStrings) As Common.Card()
            Dim decoVisible() As Card
            'asking or simulating if player wants to show hand
            If TableLogic.TableFormOptions.AutoMuck Then
                'show or muck cards
                If ShouldIShowMyCards(TableLogic.PotsManager) Then
                    decoVisible = ShowMyCards(inLanguage)
                Else
                    decoVisible = DoNotShowMyCards(inLanguage)
                End If
            Else
                'declaring string
                Dim lang As Common.LanguageStrings = inLanguage.Clone
                lang.AddString("strYourTurn", True, False)

                'asking player, closed by Answer of Player
                Me.OnAskQuestion(Me, New LanguageStringsEventArgs(lang))
                Me.StartShowMuckTimerAndShowCountDown()

                'waiting for answer
                TableLogic.WaitForAnswerSynch.WaitOne()
                Me.StopShowMuckTimerAndHideCountDown()

                'closing question
                Me.OnHideQuestion()

                'ShowDown
                If AnswerGivenFromPlayer = False Then
                    decoVisible = DoNotShowMyCards(inLanguage)
                Else
                    decoVisible = ShowMyCards(inLanguage)
                End If
            End If

            Return decoVisible
        End Function

        ''' <summary>
        ''' A game-over message is not accepted by this player type; any call throws an internal
        ''' error naming this class.
        ''' </summary>
        Friend Overrides Sub ReceivegameOverMessage(inLastPlayerLeft As TablePlayer)
            'exception: stole a pot from leaving players, but players already left server
            Throw New InternalErrorException(String.Format(CultureInfo.InvariantCulture,
                                                           My.Resources.Sprache.strWrongSenderReceiver, System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name, My.Resources.Sprache.strReceive + " ", "GAMEOVER"))
        End Sub
    End Class
End Namespace

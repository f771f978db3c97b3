' A seat played by the local user in offline play. Its turn shows the player's controls and blocks
' until the interface supplies a decision, and each of the three action overrides hides those
' controls before the base class applies the move. Cards fly in face up for this seat, and the
' show-or-muck question is answered automatically under AutoMuck or put to the user and awaited.
Option Strict On
Option Explicit On
Option Infer Off

Imports Meltania.Common
Imports Meltania.Gameplay.Decisions
Imports Meltania.Gameplay.EventArguments
Imports Meltania.Exceptions
Imports Meltania.Enums


Namespace Gameplay.Players

    Friend Class OfflineHumanTablePlayer
        Inherits OfflineTablePlayer


        Friend Sub New(ByVal inName As String, ByVal inStack As Integer, ByVal inSeatNumber As Integer, _
                      ByVal inTable As TableLogic)
            MyBase.New(inName, inStack, inSeatNumber, inTable)
        End Sub


        Friend Overrides Sub CancelAllThreads()
            ' do nothing here
        End Sub


        Friend Overrides Function HasARunningThread() As Boolean
            Return False
        End Function


        ''' <summary>
        ''' Mucking still opens this seat's own cards, passing True where the uncontested winner
        ''' passes False.
        ''' </summary>
        Protected Overrides Sub MuckMyCards()
            OpenMyCards(True)
        End Sub


        Protected Overrides Sub ShowUncontestedWinnerCards()
            OpenMyCards(False)
        End Sub


        Friend Overrides Sub FlyInPocketCard(ByVal inWhich As Integer, ByVal inOpenHandedCheat As Boolean)
            If Not (GetStateOfPlayer = StateOfPlayer.Folded Or GetStateOfPlayer = StateOfPlayer.Doesntplay) Then
                ' Unlike a remote seat, the real card image of the pocket is used.
                OnFlyInCardImage(Me, New PlayerTwoIntegersImageEventArgs(Me.SeatNumber, inWhich, 2, GetPocket(inWhich).Image))
            End If
        End Sub


        Friend Overrides Sub DoMyTurn()
            Dim lPots As Pot = TableLogic.PotsManager.Pots(0)
            ' When the first pot holds money and has one player, that player must be this seat and
            ' the small blind, and a call or check is taken without asking the user.
            If lPots.MoneyInPot > 0 And lPots.CountPlayers = 1 Then
                If Not lPots.IsPlayerInPot(Me) Then
                    Throw New InternalErrorException(My.Resources.Sprache.errIntPlayerLeftInPot)
                End If
                If Not Me Is TableLogic.CurrentHandState.GetSmallBlindPlayer Then
                    Throw New InternalErrorException(My.Resources.Sprache.errIntSBPlayerInot)
                End If
                LastDecision = GetCallOrCheckDecision
                Exit Sub
            End If

            HighLight(Color.LimeGreen)

            ' Controls are shown here and hidden again by RaiseIt, CallOrCheckIt or FoldIt when
            ' the move is applied.
            TableLogic.MakeMyPlayersControlsVisible(True, Me)

            Dim lAims As New LanguageStrings(Environment.NewLine, False, True)
            lAims.AddString(NameofPlayer, False, True)
            lAims.AddString("strTurn", True, True)
            OnPrintAndAddToLog(New LanguageStringsEventArgs(lAims))

            ' Blocks until the interface sets the decision.
            WaitLastDecisionReadySynch()

            ' Leaving the table replaces the user's choice with a fold.
            If TableLogic.WantsToQuitTable Then
                LastDecision = New DecisionFold(Nothing, Me)
            End If
        End Sub


        Friend Overrides Function RaiseIt(ByVal inDecision As DecisionRaise) As TablePlayer
            TableLogic.MakeMyPlayersControlsVisible(False, Me)
            Return MyBase.RaiseIt(inDecision)
        End Function

        Friend Overrides Function CallOrCheckIt(ByVal inDecision As Decision) As TablePlayer
            TableLogic.MakeMyPlayersControlsVisible(False, Me)
            Return MyBase.CallOrCheckIt(inDecision)
        End Function


        Friend Overrides Function FoldIt(ByVal inDecision As DecisionFold) As TablePlayer
            TableLogic.MakeMyPlayersControlsVisible(False, Me)
            Return MyBase.FoldIt(inDecision)
        End Function


        Friend Overrides Function SendreceiveShowQuMessage(ByVal inLanguageString As LanguageStrings) As Card()
            Return ShowMyCards(inLanguageString)
        End Function


        Friend Overrides Function SendreceiveBeatQuMessage(ByVal inLanguage As LanguageStrings) As Card()
            ' With AutoMuck the decision comes from ShouldIShowMyCards, exactly as for the AI
            ' seat.
            If TableLogic.TableFormOptions.AutoMuck Then
                If ShouldIShowMyCards(TableLogic.PotsManager) Then
                    Return ShowMyCards(inLanguage)
                Else
                    Return DoNotShowMyCards(inLanguage)
                End If
            Else
                ' Works on a clone so the added prompt does not change inLanguage, which is passed
                ' on to ShowMyCards or DoNotShowMyCards.
                Dim lStrings As LanguageStrings = inLanguage.Clone
                lStrings.AddString("strYourTurn", True, False)
                OnAskQuestion(Me, New LanguageStringsEventArgs(lStrings))
                ' Blocks until the table signals an answer; a negative answer mucks the cards.
                TableLogic.WaitForAnswerSynch.WaitOne()
                OnHideQuestion()
                If Not AnswerGivenFromPlayer Then
                    Return DoNotShowMyCards(inLanguage)
                Else
                    Return ShowMyCards(inLanguage)
                End If
            End If
        End Function

    End Class

End Namespace

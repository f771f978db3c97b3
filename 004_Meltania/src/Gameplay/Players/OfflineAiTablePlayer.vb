' An AI seat for offline play that decides each move from a win, tie and loss estimate computed in
' the background. DoMyTurn starts a BackgroundWorker that builds and runs a CalculationManager,
' which reports back through the ICalculation callbacks. CalculationCompleted turns the counts
' into percentages and asks the Ai for a decision, while CalculationError records its message and
' folds. DoMyTurn blocks until one of them calls DoDecisionReady, then rethrows any recorded
' error. Pocket cards are mirrored into the Ai so it can rank the starting hand once both are set.
Option Strict On
Option Explicit On
Option Infer Off

Imports Meltania.Gameplay.Ais
Imports Meltania.Common
Imports Meltania.Enums
Imports Meltania.Exceptions
Imports Meltania.Gameplay.Decisions
Imports Meltania.Gameplay.EventArguments


Namespace Gameplay.Players

    Friend Class OfflineAiTablePlayer
        Inherits OfflineTablePlayer
        Implements Evaluator.ICalculation, IAiTablePlayer

        Private _usedKi As Ai
        ''' <summary>
        ''' Created anew on the worker thread each turn; Nothing until the first turn, which the two
        ''' checks below rely on.
        ''' </summary>
        Private _calculationManager As Evaluator.CalculationManager
        ''' <summary>
        ''' Cleared before each calculation and set only by CalculationError, so DoMyTurn can tell a
        ''' failed calculation from a finished one.
        ''' </summary>
        Private _calculationErrorMessage As String

        Friend Sub New(ByVal inName As String, ByVal inStack As Integer, ByVal inSeatNumber As Integer, _
                       ByVal inTable As TableLogic, ByVal inUsedKi As Ai)
            MyBase.New(inName, inStack, inSeatNumber, inTable)
            _usedKi = inUsedKi
        End Sub


        Friend Overrides Sub CancelAllThreads()
            If _calculationManager IsNot Nothing Then
                _calculationManager.CancelAllCalculationThreads()
            End If
        End Sub


        Friend Overrides Function HasARunningThread() As Boolean
            If _calculationManager IsNot Nothing Then
                Return _calculationManager.StillBusy
            Else
                Return False
            End If
        End Function


        ''' <summary>
        ''' Resets the Ai's hole rank before the base reset, so the last hand's rank is not used in
        ''' the next one.
        ''' </summary>
        Friend Overrides Sub ResetMeForNextHand(ByVal inGameNumber As Integer)
            _usedKi.SetHoleRank = 0
            MyBase.ResetMeForNextHand(inGameNumber)
        End Sub

        Friend Overrides Sub SetPocket(ByVal inCard As Card, ByVal inWhichPocket As Integer)
            MyBase.SetPocket(inCard, inWhichPocket)
            _usedKi.SetPocketCard(inCard, inWhichPocket)
            ' The rank is taken only when the second pocket arrives and both pockets report a
            ' value other than -1.
            If inWhichPocket = 1 AndAlso GetPocket(0)(True) <> -1 AndAlso _
               GetPocket(1)(True) <> -1 Then _usedKi.SetHoleRank = HoleRank()
        End Sub

        Friend Property UsedKi As Ai Implements IAiTablePlayer.UsedKi
            Get
                Return _usedKi
            End Get
            Set(ByVal value As Ai)
                _usedKi = value
            End Set
        End Property

        ''' <summary>
        ''' Runs when the calculation finishes and produces the decision that releases the wait in
        ''' DoMyTurn.
        ''' </summary>
        Friend Sub CalculationCompleted() Implements Evaluator.ICalculation.CalculationCompleted
            Dim lFromCalc As ULong(,) = _calculationManager.GetWinTieOverAll

            Dim lWinTieLoss(2) As Single
            Dim lResultRow As Integer = SeatNumber

            ' Converts the seat number to the row in the results by skipping seats up to and
            ' including this one that are folded or do not play. Example: seat 3 with seats 0 and 2
            ' folded reads row 1.
            For i As Integer = 0 To SeatNumber
                Select Case TableLogic.TablePlayersManager.Players(i).GetStateOfPlayer
                    Case StateOfPlayer.Folded, StateOfPlayer.Doesntplay
                        lResultRow -= 1
                End Select
            Next

            ' Counts become percentages: with NeededPerms 1000 and 250 wins, 250 / (1000 / 100)
            ' gives 25.
            lWinTieLoss(0) = CSng(lFromCalc(lResultRow, 0) / (_calculationManager.NeededPerms / 100))
            lWinTieLoss(1) = CSng(lFromCalc(lResultRow, 1) / (_calculationManager.NeededPerms / 100))
            ' Loss is the remainder, so the three values always add up to 100.
            lWinTieLoss(2) = 100 - lWinTieLoss(0) - lWinTieLoss(1)

            DoDecisionReady(_usedKi.MakeDecision(lWinTieLoss, CalcMyHandValue))

        End Sub

        Friend Sub CalculationCanceled() Implements Evaluator.ICalculation.CalculationCanceled
            ' do nothing here
        End Sub

        ''' <summary>
        ''' Folding still calls DoDecisionReady, so the waiting DoMyTurn wakes and then throws with
        ''' this message.
        ''' </summary>
        Friend Sub CalculationError(ByVal inErrorMessage As String) Implements Evaluator.ICalculation.CalculationError
            _calculationErrorMessage = inErrorMessage
            DoDecisionReady(New DecisionFold(Nothing, Me))
        End Sub

        Friend Sub UpdateProgressBar() Implements Evaluator.ICalculation.UpdateProgressBar
            ' do nothing here
        End Sub


        Friend Overrides Sub DoMyTurn()
            HighLight(Color.LimeGreen)

            Dim lAims As New LanguageStrings(Environment.NewLine, False, True)
            lAims.AddString(NameofPlayer, False, True)
            lAims.AddString("strTurn", True, True)
            OnPrintAndAddToLog(New LanguageStringsEventArgs(lAims))

            Dim lBackGroundWorker As New System.ComponentModel.BackgroundWorker
            lBackGroundWorker.WorkerReportsProgress = False
            lBackGroundWorker.WorkerSupportsCancellation = True
            AddHandler lBackGroundWorker.DoWork, AddressOf Me.BackgroundWorkerDoWork
            ' Cleared before the worker starts, so an error from an earlier turn cannot reach the
            ' check below.
            _calculationErrorMessage = Nothing
            lBackGroundWorker.RunWorkerAsync()

            WaitLastDecisionReadySynch()

            If _calculationErrorMessage IsNot Nothing Then
                Throw New InternalErrorException(_calculationErrorMessage)
            End If

            ' Leaving the table overrides whatever the AI decided with a fold.
            If TableLogic.WantsToQuitTable Then
                LastDecision = New DecisionFold(Nothing, Me)
            End If

            If LastDecision Is Nothing Then
                Throw New InternalErrorException(My.Resources.Sprache.errIntNoDecision)
            End If

        End Sub

        ''' <summary>
        ''' Runs on the worker thread with the players still able to win, the board, the deck and
        ''' the speed option, and passes Me as the callback target.
        ''' </summary>
        Private Sub BackgroundWorkerDoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
            _calculationManager = New Evaluator.CalculationManager(TableLogic.TablePlayersManager.GetPlayersWhoStillCanWin, TableLogic.CurrentHandState.TableBridge, TableLogic.TablePlayersManager.Players, TableLogic.CurrentHandState.CardDeck, True, Me, Nothing, MyMoveCalled, Me, TableLogic.TableFormOptions.Speed)

            _calculationManager.BeginCalculationForAllThreads()
        End Sub

        Friend Overrides Function SendreceiveShowQuMessage(ByVal inLanguage As LanguageStrings) As Card()
            Return ShowMyCards(inLanguage)
        End Function

        Friend Overrides Function SendreceiveBeatQuMessage(ByVal inLanguage As LanguageStrings) As Card()
            ' At showdown the choice is made by ShouldIShowMyCards from the pots, with no
            ' calculation.
            If ShouldIShowMyCards(TableLogic.PotsManager) Then
                Return ShowMyCards(inLanguage)
            Else
                Return DoNotShowMyCards(inLanguage)
            End If
        End Function

    End Class

End Namespace

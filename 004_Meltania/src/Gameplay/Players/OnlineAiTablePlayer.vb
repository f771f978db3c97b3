Namespace Gameplay.Players
''' <summary>
''' Online table player (The original player is represented by an ai player, that decides what the table player should do (humans can't decide so fast.)
''' </summary>
Friend Class OnlineAiTablePlayer
    Inherits OnlineTablePlayer
    Implements Evaluator.ICalculation
    Implements IAiTablePlayer

    ''' <summary>
    ''' Both fields stay Nothing until the first turn's worker creates a calculation manager. A new
    ''' one is created every turn.
    ''' </summary>
    Private _usedKi As Ais.Ai
    Private _calculationManager As Evaluator.CalculationManager
    Private _calculationErrorMessage As String

    ''' <summary>
    ''' Resetes the player (to play another round)
    ''' </summary>
    ''' <param name="inGameNumber">Was the player in the last games (if yes which number was he, if no 0)</param>
    Friend Overrides Sub ResetMeForNextHand(ByVal inGameNumber As Integer) 
        MyBase.ResetMeForNextHand(inGameNumber)
    End Sub

    ''' <summary>
    ''' Sets a pocket card of the player
    ''' </summary>
    ''' <param name="inCard">Card</param>
    ''' <param name="inWhichPocket">Which pocket (first = 0/one = 1)</param>
    Friend Overrides Sub SetPocket(ByVal inCard As Common.Card, ByVal inWhichPocket As Integer) 
        MyBase.SetPocket(inCard, inWhichPocket)
    End Sub


    ''' <summary>
    ''' Construnctor
    ''' </summary>
    ''' <param name="inConnectedPlayer">Online player this fakePlayer represents</param>
    ''' <param name="inTable">Table on which gameplay he is sitting</param>
    ''' <param name="inSeatnumber">Position/seat at the table</param>
    ''' <param name="inUsedKi">Ai that decides for this player</param>
    Friend Sub New(ByVal inConnectedPlayer As ConnectedPlayer, ByVal inSeatnumber As Integer, ByVal inTable As TableLogic, ByVal inUsedKi As Ais.Ai)
        MyBase.New(inConnectedPlayer, inSeatnumber, inTable)
        _usedKi = inUsedKi
    End Sub

    ''' <summary>
    ''' Flies in a pocket card face down, as for the other seats this screen's user does not own.
    ''' </summary>
    Friend Overrides Sub FlyInPocketCard(ByVal inWhich As Integer, ByVal inOpenHandedCheat As Boolean)
        If GetStateOfPlayer = Enums.StateOfPlayer.Folded Or GetStateOfPlayer = Enums.StateOfPlayer.Doesntplay Then Exit Sub
        OnFlyInCardImage(Me, New EventArguments.PlayerTwoIntegersImageEventArgs(SeatNumber, inWhich, 1, My.Resources.Resources.back))
    End Sub

    ''' <summary>
    ''' Cancel all running calculation threads
    ''' </summary>
    Friend Overrides Sub CancelAllThreads()
        ' Before the first turn there is nothing to cancel.
        If _calculationManager IsNot Nothing Then
            _calculationManager.CancelAllCalculationThreads()
        End If
    End Sub

    Friend Overrides Function HasARunningThread() As Boolean
        'No calculation started yet
        If _calculationManager IsNot Nothing Then
            ' Reports the most recent manager only, since earlier ones were replaced.
            Return _calculationManager.StillBusy()
        End If
        Return False
    End Function

    ''' <summary>
    ''' No calling needed here (case shouldn't exists)
    ''' </summary>
    Protected Overrides Sub DoActionIfPlayerDoesntDecideMove()
    End Sub

    ''' <summary>
    ''' No calling needed here (case shouldn't exists)
    ''' </summary>
    Protected Overrides Sub DoActionIfPlayerDoesntDecideShowMuck()
    End Sub

    ''' <summary>
    ''' Ai, that calculate the win dataForOnlinePlayer for the represent user and decides what to do
    ''' </summary>
    ''' <remarks>This is just a pointer to the ai (the memory is hold by the local user)</remarks>
    Friend Property UsedKi As Ais.Ai Implements IAiTablePlayer.UsedKi
        Get
            Return _usedKi
        End Get
        Set(value As Ais.Ai)
            _usedKi = value
        End Set
    End Property

    ''' <summary>
    ''' The probabilities for win, tie and lost were calculated for the local player (who think, that he is calculated for the user he represents). 
    ''' </summary>
    Friend Sub CalculationCompleted() Implements Evaluator.ICalculation.CalculationCompleted

        'get calculated values
        Dim winTieOverAll As ULong(,) = _calculationManager.GetWinTieOverAll

        'Calc my (as player) value
        Dim resultRow As Integer = SeatNumber
        Dim i As Integer
        ' Counts seats 0 through SeatNumber, own seat included, that are folded or do not play.
        ' Each one lowers the row used in winTieOverAll. Example: seat 3 with seat 1 folded gives
        ' row 2.
        For i = 0 To SeatNumber
            Select Case TableLogic.TablePlayersManager.Players(i).GetStateOfPlayer
                Case Enums.StateOfPlayer.Folded, Enums.StateOfPlayer.Doesntplay 'Once one player left, resultRow is one lower
                    resultRow -= 1
            End Select
        Next

        'Calc win, tie and lost "for each player" and give it to ki, to make a decision
        'He has to make a decission for the REAL player,
        'so he gets the values which are calculated, but for this (local player) it has to be "turned"
        Dim vTable As Single() = New Single(2) {}
        ' NeededPerms / 100 turns a count into a percentage. Example: 250 wins out of 1000
        ' permutations gives 250 / 10 = 25.
        vTable(0) = CSng(winTieOverAll(resultRow, 0) / (_calculationManager.NeededPerms / 100))
        vTable(1) = CSng(winTieOverAll(resultRow, 1) / (_calculationManager.NeededPerms / 100))
        ' Loss is whatever is left, so the three values always add up to 100.
        vTable(2) = 100 - vTable(0) - vTable(1)

        'Call make decision with my found values
        DoDecisionReady(_usedKi.MakeDecision(vTable, CalcMyHandValue()))


    End Sub

    ''' <summary>
    ''' Calculation canceled (will never happen in this case)
    ''' </summary>
    Friend Sub CalculationCanceled() Implements Evaluator.ICalculation.CalculationCanceled
    End Sub

    ''' <summary>
    ''' Error occurred in calculation
    ''' </summary>
    ''' <param name="inErrorMessage">Message of the error</param>
    Friend Sub CalculationError(ByVal inErrorMessage As String) Implements Evaluator.ICalculation.CalculationError
        ' Calculation errors are raised as an internal error on the thread waiting in DoMyTurn.
        _calculationErrorMessage = inErrorMessage
        DoDecisionReady(New Decisions.DecisionFold(Nothing, Me))
    End Sub

    ''' <summary>
    ''' Call this to update the progress bar (in our case not used)
    ''' </summary>
    Friend Sub UpdateProgressBar() Implements Evaluator.ICalculation.UpdateProgressBar
    End Sub

    ''' <summary>
    ''' Sends receives from the player which move he want to do
    ''' </summary> 
    Friend Overrides Sub DoMyTurn()

        'Highlight my box
        HighLight(Drawing.Color.LimeGreen)

        'Print out that the player has to tell what to do
        Dim tmp As New Common.LanguageStrings(Environment.NewLine, False, True)
        tmp.AddString(NameofPlayer, False, True)
        tmp.AddString("strTurn", True, True)
        OnPrintAndAddToLog(New Gameplay.EventArguments.LanguageStringsEventArgs(tmp))

        'Start the background worker (to calculate the values needed as a decission basic)
        Dim backGroundWorker As New System.ComponentModel.BackgroundWorker() With {.WorkerReportsProgress = False, .WorkerSupportsCancellation = True}
        AddHandler backGroundWorker.DoWork, AddressOf BackgroundWorkerDoWork 'Tell the thread what to do
        ' The calculation runs off this thread. DoMyTurn blocks until CalculationCompleted passes
        ' the AI's decision to DoDecisionReady.
        _calculationErrorMessage = Nothing
        backGroundWorker.RunWorkerAsync() 'Start thread

        'Wait synchron until a decision is ready
        WaitLastDecisionReadySynch()

        If _calculationErrorMessage IsNot Nothing Then
            Throw New Exceptions.InternalErrorException(_calculationErrorMessage)
        End If

        'If the user wants to leave, fold for this player
        If TableLogic.WantsToQuitTable = True Then
            ' Quitting the table overrides any decision the AI made, so this player folds.
            LastDecision = New Decisions.DecisionFold(Nothing, Me)
        End If

        'A decision must exist now
        If LastDecision Is Nothing Then
            ' Reached only if the wait returned without any decision having been set.
            Throw New Exceptions.InternalErrorException(My.Resources.Sprache.errIntNoDecision)
        End If

    End Sub

    ''' <summary>
    ''' Let calculate my dataForOnlinePlayer for the represented player (by ai calc manager)
    ''' </summary>
    ''' <param name="sender">not needed</param>
    ''' <param name="e">not needed</param>
    Private Sub BackgroundWorkerDoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)

        'Start calculation and ask me (this) for what I should do with it.
        _calculationManager = New Evaluator.CalculationManager(
        TableLogic.TablePlayersManager.GetPlayersWhoStillCanWin, TableLogic.CurrentHandState.TableBridge,
        TableLogic.TablePlayersManager.Players, TableLogic.CurrentHandState.CardDeck, True, Me, Nothing, Common.MyMoveCalled, Me, TableLogic.TableFormOptions.Speed)
        ' This player is passed as the callback, so the results come back through
        ' CalculationCompleted.
        _calculationManager.BeginCalculationForAllThreads() 'Start calculation

    End Sub

    ''' <summary>
    ''' Receives send message (SHOW). Not allowed for this player.
    ''' </summary>
    ''' <param name="inLanguageString">Text for the player</param>
    Friend Overrides Function SendreceiveShowQuMessage(ByVal inLanguageString As Common.LanguageStrings) As Common.Card()
        ' This player never answers SHOW, BEAT or GAMEOVER itself. These overrides always throw,
        ' naming this class and the message.
        Throw New Exceptions.InternalErrorException(String.Format(Globalization.CultureInfo.InvariantCulture, My.Resources.Sprache.strWrongSenderReceiver, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, My.Resources.Sprache.strReceive & " ", "SHOW?"))
    End Function

    Friend Overrides Function SendreceiveBeatQuMessage(ByVal inLanguage As Common.LanguageStrings) As Common.Card()
        Throw New Exceptions.InternalErrorException(String.Format(Globalization.CultureInfo.InvariantCulture, My.Resources.Sprache.strWrongSenderReceiver, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, My.Resources.Sprache.strReceive & " ", "BEAT?"))
    End Function

    Friend Overrides Sub ReceivegameOverMessage(ByVal inLastPlayerLeft As TablePlayer)
        Throw New Exceptions.InternalErrorException(String.Format(Globalization.CultureInfo.InvariantCulture, My.Resources.Sprache.strWrongSenderReceiver, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, My.Resources.Sprache.strReceive & " ", "GAMEOVER"))
    End Sub
End Class
End Namespace

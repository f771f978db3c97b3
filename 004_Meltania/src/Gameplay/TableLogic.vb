' Runs one poker table: a background loop plays hands stage by stage, and every screen update
' leaves the class as a Friend event for the table form to act on. Each constructor builds an
' offline, client or server players manager, then CommonConstructorCalls wires the pots, the hand
' state, the AI manager and the secondary forms. Between stages the loop calls the MustOverride
' members, so dealing, opening cards, ending a hand and finding the winner are left to the
' subclass. Two semaphores link the threads: one holds the loop until an animated showdown
' finishes, and the other waits for a yes/no answer from the hero's buttons. Quitting cancels the
' loop, the calculations and the player threads, waits for all of them on a second worker, and
' only then shuts down the AIs and closes the forms.
Imports System.ComponentModel
Imports System.Threading
Imports Meltania.Common
Imports Meltania.Enums
Imports Meltania.Gameplay.Ais
Imports Meltania.Gameplay.Decisions
Imports Meltania.Gameplay.EventArguments
Imports Meltania.Gameplay.Forms
Imports Meltania.Gameplay.Players
Imports Meltania.Exceptions
Imports Meltania.Evaluator
Imports System.Globalization

Namespace Gameplay
    Public MustInherit Class TableLogic
        Implements IDisposable
        Implements ICalculation

#Region "Events"

        ''' <summary>
        ''' Each event is raised only from its matching On... method further down, and many of those
        ''' just pass on an event from the players manager or the hand state unchanged.
        ''' </summary>
        Friend Event UpdatePlayersStackLabelEvent(sender As Object, e As PlayerIntegerChangedEventArgs)
        Friend Event PrintAndAddToLogEvent(sender As Object, e As LanguageStringsEventArgs)
        Friend Event AskQuestionEvent(sender As Object, e As LanguageStringsEventArgs)
        Friend Event SetTxtBtnCallEvent(sender As Object, e As LanguageStringsEventArgs)
        Friend Event SchreibeAllInEvent(sender As Object, e As PlayerChangedEventArgs)
        Friend Event SchreibeMuckEvent(sender As Object, e As PlayerChangedEventArgs)
        Friend Event SchreibeFoldEvent(sender As Object, e As PlayerChangedEventArgs)
        Friend Event SetCurrentImagesAsTagsEvent(sender As Object, e As PlayerChangedEventArgs)
        Friend Event ShowCardImageFromTagEvent(sender As Object, e As PlayerChangedEventArgs)
        Friend Event ReinitStackPictureEvent(sender As Object, e As PlayerChangedEventArgs)
        Friend Event UpdatePotDetailsMenuEvent(sender As Object, e As IntegerEventArgs)
        Friend Event HideQuestionEvent(sender As Object, e As EventArgs)
        Friend Event CloseTableEvent(sender As Object, e As EventArgs)
        Friend Event ResetRaiseTextBoxEvent(sender As Object, e As EventArgs)
        Friend Event InitForNextHandEvent(sender As Object, e As EventArgs)
        Friend Event SchreibeRaiseEvent(sender As Object, e As PlayerIntegerChangedEventArgs)
        Friend Event ZeichneStackEvent(sender As Object, e As PlayerIntegerChangedEventArgs)
        Friend Event SetBtnHalfPotSizeEnabledEvent(sender As Object, e As BooleanEventArgs)
        Friend Event SetBtnPotSizeEnabledEvent(sender As Object, e As BooleanEventArgs)
        Friend Event SetVisibleRaiseControlsEvent(sender As Object, e As BooleanEventArgs)
        Friend Event SetVisibleTableLayoutPanelButtonsEvent(sender As Object, e As BooleanEventArgs)
        Friend Event SetVisibleTableLayoutPanelDetailBoxEvent(sender As Object, e As BooleanEventArgs)
        Friend Event SetInvisibilityStartButtonEvent(sender As Object, e As BooleanEventArgs)
        Friend Event SetInvisibleStartAgainButtonEvent(sender As Object, e As BooleanEventArgs)
        Friend Event SchreibeCallOrCheckEvent(sender As Object, e As PlayerBooleanEventArgs)
        Friend Event MakePlayersPanelVisibleEvent(sender As Object, e As PlayerBooleanEventArgs)
        Friend Event ActivateallEvent(sender As Object, e As PlayerBooleanEventArgs)
        Friend Event SetNameLabelBackColorEvent(sender As Object, e As PlayerColorEventArgs)
        Friend Event SetPlayersPanelBackColorEvent(sender As Object, e As PlayerColorEventArgs)
        Friend Event SetStackLabelColorEvent(sender As Object, e As PlayerColorBooleanEventArgs)
        Friend Event SetDealerImageEvent(sender As Object, e As PlayerColorBooleanEventArgs)
        Friend Event SetTxtMessageAfterHandEvent(sender As Object, e As LanguageStringsBooleanEventArgs)
        Friend Event SetImageOnPlayersCardEvent(sender As Object, e As PlayerIntImageBoolEventArgs)
        Friend Event SchreibeProzentEvent(sender As Object, e As PlayerSingleEventArgs)
        Friend Event FlyInCardImageEvent(sender As Object, e As PlayerTwoIntegersImageEventArgs)
        Friend Event SetMinMaxForTrkRaiseEvent(sender As Object, e As TwoIntegersEventArgs)
        Friend Event SetTextLblMinMaxEvent(sender As Object, e As TwoStringsEventArgs)
        Friend Event WriteDetailBoxPercentagesEvent(sender As Object, e As SingleArrayEventArgs)
        Friend Event SetCountDownProgressVisibleEvent(sender As Object, e As PlayerBooleanEventArgs)
        Friend Event SetCountDownProgressValueEvent(sender As Object, e As PlayerIntegerChangedEventArgs)
        Friend Event OpenPotSizeKontextMenuStripEvent(sender As Object, e As PotDetailsEventArgs)
        Friend Event SetgrdPotBotsTipsBoxEvent(sender As Object, e As TwoIntegersDecisionEventArgs)
        Friend Event FlyInBridgeCardImageEvent(sender As Object, e As TwoIntegersImageEventArgs)
        Friend Event ResetAllBridgeCardImagesEvent(sender As Object, e As EventArgs)
        Friend Event QuitTableEvent(sender As Object, e As EventArgs)

#End Region

#Region "Fields"

        ''' <summary>
        ''' Runs MainGameLoop; QuitGame cancels it, and StartQuitting waits until IsBusy turns
        ''' False.
        ''' </summary>
        Private _pokerLogicBackgroundWoker As BackgroundWorker
        ''' <summary>
        ''' Created fresh on each QuitGame; it does the blocking shutdown waits in StartQuitting and
        ''' then closes the forms in QuittingDone.
        ''' </summary>
        Private _quitBackgroundWoker As BackgroundWorker
        ''' <summary>
        ''' WithEvents is needed so the Handles clauses on the On... relay methods below can bind to
        ''' this manager's events.
        ''' </summary>
        Private WithEvents _playersManager As PlayersManager
        Private _potsManager As PotsManager
        Private ReadOnly _aiManager As AiManager
        ''' <summary>
        ''' WithEvents lets OnFlyInBridgeCardImage and OnResetAllBridgeCardImages handle the hand
        ''' state's bridge-card events.
        ''' </summary>
        Private WithEvents _currentHandState As CurrentHandState
        ''' <summary>
        ''' Replaced on every calculation: StartCalculation and AnimatedBridgePreEnd each create a
        ''' new one, and CalculationCompleted reads WhoCalled from whichever instance the field
        ''' holds at the time.
        ''' </summary>
        Private _calculationManager As CalculationManager
        ''' <summary>
        ''' Starts at count 0, max 1. The game loop blocks on it after PreEndHand.
        ''' AnimatedShowDownHandCompleted releases it at the river, or at once when quitting. A
        ''' second Release would throw SemaphoreFullException, so every Release catches that.
        ''' </summary>
        Private _animationShowdownSynch As Semaphore
        ''' <summary>
        ''' Starts at count 0, max 1. It is exposed as WaitForAnswerSynch and released by
        ''' CallClicked, RaiseClicked and StartQuitting; a double click only hits the caught
        ''' SemaphoreFullException.
        ''' </summary>
        Private _waitsForAnswerSynch As Semaphore
        Private _gameType As GameType
        ''' <summary>
        ''' True while a question is shown: set in OnAskQuestion, cleared in OnHideQuestion. While
        ''' it is set, Call and Raise clicks answer no and yes instead of making a move.
        ''' </summary>
        Private _iAmWaitingForPlayerAnswer As Boolean
        Private _generalStats As IFormGeneralStats

        Private ReadOnly _formOptions As IFormOptions
        Private _formStats As IFormStats
        Private _showLog As IFormShowLog
        Private _formDebugWindow As IFormDebugWindow
        ''' <summary>
        ''' Set only in QuitGame. AnimatedShowDownHandCompleted and DoPreDealStage check it so they
        ''' stop advancing the hand and let the waiting loop exit.
        ''' </summary>
        Private _wantsToQuitTable As Boolean

#End Region

#Region "Constructors and corresponding methods"

        ''' <summary>
        ''' Offline table. When the game type puts the human on a server, the chosen AI is dropped
        ''' and Nothing goes to the players manager. The options form takes the new manager's
        ''' Players, so the manager must be built first.
        ''' </summary>
        Friend Sub New(ByVal inNewStackSize As Integer, ByVal inChosenNameForHero As String, ByVal inSb As Integer, ByVal inBb As Integer, ByVal inGameType As GameType, ByVal inChosenAi As Ai)
            _aiManager = New AiManager()
            If inGameType.HumanOnServer Then
                inChosenAi = Nothing
            End If
            _playersManager = New OfflinePlayersManager(inNewStackSize, _aiManager, inChosenNameForHero, Me, inChosenAi)
            _formOptions = New FormOfflineOptions(_playersManager.Players)
            CommonConstructorCalls(inSb, inBb, inGameType)
        End Sub

        ''' <summary>
        ''' Client table: the seats come from the connected players, and no stack size is passed
        ''' here.
        ''' </summary>
        Friend Sub New(ByVal inSb As Integer, ByVal inBb As Integer, ByVal inGameType As GameType, ByVal inConnectedPlayers As IReadOnlyList(Of ConnectedPlayer))
            _aiManager = New AiManager()
            _playersManager = New ClientPlayersManager(inConnectedPlayers, Me)
            _formOptions = New FormOnlineOptions(_playersManager.Players)
            CommonConstructorCalls(inSb, inBb, inGameType)
        End Sub

        ''' <summary>
        ''' Server table: it passes the stack size and the HumanOnServer flag on to
        ''' ServerPlayersManager.
        ''' </summary>
        Friend Sub New(ByVal inSb As Integer, ByVal inBb As Integer, ByVal inGameType As GameType, ByVal inConnectedPlayers As IReadOnlyList(Of ConnectedPlayer), ByVal inNewStackSize As Integer)
            _aiManager = New AiManager()
            _playersManager = New ServerPlayersManager(inNewStackSize, inConnectedPlayers, Me, inGameType.HumanOnServer)
            _formOptions = New FormOnlineOptions(_playersManager.Players)
            CommonConstructorCalls(inSb, inBb, inGameType)
        End Sub
        ''' <summary>
        ''' Shared second half of construction. It needs _playersManager already set, because the
        ''' stats form and the AI manager take it. SetDependencis comes last because it needs the
        ''' hand state, debug window, pots manager and players manager all built.
        ''' </summary>
        Private Sub CommonConstructorCalls(ByVal inSb As Integer, ByVal inBb As Integer, ByVal inGameType As GameType)
            AddHandler _playersManager.UpdatePlayersStackLabelEvent, AddressOf OnUpdatePlayersStackLabel
            AddHandler _playersManager.PrintAndAddToLogEvent, AddressOf OnPrintAndAddToLog
            _potsManager = New PotsManager()
            _formStats = New FormStats(_playersManager.Players)
            ' Matched by DecrementOpenTables in QuittingDone, so the welcome form's count of open
            ' tables stays balanced only if each table quits through that path.
            FormWelcome.IncrementOpenTables()
            _currentHandState = New CurrentHandState(inSb, inBb, New TableCardDeck, Me)
            _animationShowdownSynch = New Semaphore(0, 1)
            _waitsForAnswerSynch = New Semaphore(0, 1)
            _gameType = inGameType
            _generalStats = New FormGeneralStats
            Dim myFormDebugWindowDummy As New FormDebugWindow
            ' Reading Handle forces the debug window's native handle to be created now, on the
            ' constructing thread, before the form is ever shown; the value itself is discarded.
            Dim temp As IntPtr = myFormDebugWindowDummy.Handle
            _formDebugWindow = myFormDebugWindowDummy
            _showLog = New FormShowLog

            _pokerLogicBackgroundWoker = New BackgroundWorker
            _pokerLogicBackgroundWoker.WorkerReportsProgress = False
            ' Cancellation support is required for the CancelAsync in QuitGame. MainGameLoop polls
            ' CancellationPending to honour it.
            _pokerLogicBackgroundWoker.WorkerSupportsCancellation = True
            AddHandler _pokerLogicBackgroundWoker.DoWork, AddressOf PokerRoundBackgroundWoker_DoWork
            AddHandler _pokerLogicBackgroundWoker.RunWorkerCompleted, AddressOf MainGameLoop_Completed
            _aiManager.SetDependencis(_currentHandState, _formDebugWindow, _potsManager, _playersManager)
        End Sub

        ''' <summary>
        ''' Starts the background odds calculation for the current player, tagged ShowAdviseCalled.
        ''' When all its threads finish, CalculationCompleted sends the result to
        ''' AdviseCalcuCompleted.
        ''' </summary>
        Protected Sub StartCalculation()
            _calculationManager = New CalculationManager(_playersManager.GetPlayersWhoStillCanWin, _currentHandState.TableBridge, _playersManager.Players, _currentHandState.CardDeck, True, Me, Nothing, ShowAdviseCalled, _currentHandState.GetCurrentPlayer, _formOptions.Speed)
            _calculationManager.BeginCalculationForAllThreads()
        End Sub

        ''' <summary>
        ''' A ManualStopListeningException is swallowed, so a forced stop ends the worker with no
        ''' Error. Any other exception reaches MainGameLoop_Completed through e.Error.
        ''' </summary>
        Private Sub PokerRoundBackgroundWoker_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs)
            Dim worker As BackgroundWorker = DirectCast(sender, BackgroundWorker)
            Try
                MainGameLoop(worker, e)
            Catch ex As ManualStopListeningException
                'Benutzer hat Spielende erzwungen
            End Try
        End Sub

        ''' <summary>
        ''' Acts only when the loop failed. It builds the message from the exception type, its
        ''' message and the inner exception's full text, then starts the normal quit. If message
        ''' boxes are on and the user declines, QuitGame returns False and the table stays open with
        ''' the loop already stopped.
        ''' </summary>
        Private Sub MainGameLoop_Completed(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs)
            If e.Error IsNot Nothing Then
                Dim strError As String = My.Resources.Sprache.errError & " " & e.Error.GetType.ToString & Environment.NewLine
                If e.Error.Message IsNot Nothing Then
                    strError &= e.Error.Message & Environment.NewLine
                End If
                If e.Error.InnerException IsNot Nothing Then
                    strError &= e.Error.InnerException.ToString
                End If
                ShowMsgBox(strError, False)
                Me.QuitGame()
            End If

        End Sub

        Friend ReadOnly Property WantsToQuitTable As Boolean
            Get
                Return _wantsToQuitTable
            End Get
        End Property

        ''' <summary>
        ''' InitGame runs once. Each pass then starts the next stage: a False result ends the loop
        ''' and shows the start button again. Turns are played until the betting round ends, and
        ''' then either the hand ends early or the stage ends. Cancellation is checked before each
        ''' stage, between each DoMyTurn and DoTheDecision, and after the turns.
        ''' </summary>
        Private Sub MainGameLoop(ByVal worker As BackgroundWorker, ByVal e As DoWorkEventArgs)
            InitGame()
            Do While True
                If worker.CancellationPending = True Then
                    e.Cancel = True
                    Exit Do
                Else
                    If StartTheNextStage() = False Then
                        OnSetInvisibilityStartButton(Me, New BooleanEventArgs(True))
                        Exit Do
                    End If

                    Dim exInTurn As TablePlayer

                    ' Each player first acts (DoMyTurn), then DoTheDecision applies the move and
                    ' returns a player. The loop repeats while that is not Nothing, so Nothing
                    ' closes the betting round.
                    Do
                        _currentHandState.GetCurrentPlayer.DoMyTurn()
                        If worker.CancellationPending = True Then
                            e.Cancel = True
                            Exit Sub
                        End If
                        exInTurn = _currentHandState.GetCurrentPlayer.DoTheDecision
                    Loop While exInTurn IsNot Nothing

                    If worker.CancellationPending = True Then
                        e.Cancel = True
                        Exit Sub
                    End If

                    'Wenn Allin-Stage, dann Argumente der If Abfrage sonst nur GetNumberOfPlayer<=1
                    If (_currentHandState.GetNumberOfPlayers <= 1 And _playersManager.NrPlayersWhoOweMoney <> 1) Then
                        If PreEndHand() Then
                            ' Blocks the worker until the showdown animation has reached the river
                            ' and set up the next hand, or until quitting releases the semaphore.
                            _animationShowdownSynch.WaitOne()
                        End If
                    Else
                        EndStage()
                    End If
                End If
            Loop
        End Sub

        ''' <summary>
        ''' The semaphore that code waiting for the hero's yes/no answer blocks on. The Call and
        ''' Raise handlers release it.
        ''' </summary>
        Friend ReadOnly Property WaitForAnswerSynch As Semaphore
            Get
                Return _waitsForAnswerSynch
            End Get
        End Property

        Friend ReadOnly Property GameType As GameType
            Get
                Return _gameType
            End Get
        End Property

        Friend ReadOnly Property FormStats As IFormStats
            Get
                Return _formStats
            End Get
        End Property

        Friend ReadOnly Property TableFormOptions As IFormOptions
            Get
                Return _formOptions
            End Get
        End Property

        Friend ReadOnly Property FormDebugWindowGui As IFormDebugWindow
            Get
                Return _formDebugWindow
            End Get
        End Property

        Friend ReadOnly Property TablePlayersManager() As PlayersManager
            Get
                Return _playersManager
            End Get
        End Property

        Friend ReadOnly Property PotsManager() As PotsManager
            Get
                Return _potsManager
            End Get
        End Property

        Friend ReadOnly Property AiManager() As AiManager
            Get
                Return _aiManager
            End Get
        End Property

        Friend ReadOnly Property CurrentHandState() As CurrentHandState
            Get
                Return _currentHandState
            End Get
        End Property

#End Region

#Region "Methods"

#Region "Game"
        ''' <summary>
        ''' Runs when an AnimatedShowdownCalled calculation finishes. Row i of the percentages array
        ''' goes to the i-th player of InTheGamePlayers, and columns 0 and 1 are added together for
        ''' the displayed percentage, so the array rows must be in that same player order.
        ''' </summary>
        Protected Overridable Sub AnimatedShowDownHandCompleted()
            Dim perc As Single(,) = _calculationManager.GetPercentagesArray
            _calculationManager.StillBusy()
            Dim count As Integer
            For Each ins As Players.TablePlayer In _playersManager.InTheGamePlayers
                OnSchreibeProzent(Me, New PlayerSingleEventArgs(ins.SeatNumber, perc(count, 0) + perc(count, 1)))
                count += 1
            Next
            ' At the river the hand is settled. Cards are shown and the winner is logged,
            ' InitForNextHand runs, and only then is the semaphore released, so the main loop
            ' resumes with the next hand already prepared.
            If _currentHandState.GetHandStage = StageOfHand.River Then 'Wenn letzte Stage erreicht, dann Karten auseinbarteilen, Runde beenden und Showdown Semaphore aufheben
                Dim tempInt As Integer
                Dim nextPlayer As TablePlayer = _playersManager.GetNextPlayer(_currentHandState.GetDealer, NextPlayerMode.InTheGamePlusAllIn)
                Dim showHandString As New LanguageStrings(Environment.NewLine, False, True)

                ' Goes round the table from the player after the dealer, once for each player who
                ' can still win, using the mode that also includes all-in players.
                For tempInt = 1 To _playersManager.GetPlayersWhoStillCanWin
                    nextPlayer.ShowMyCards(showHandString)
                    nextPlayer = _playersManager.GetNextPlayer(nextPlayer, NextPlayerMode.InTheGamePlusAllIn)
                Next
                OnPrintAndAddToLog(Me, New LanguageStringsEventArgs(showHandString))
                OnPrintAndAddToLog(Me, New LanguageStringsEventArgs(DetermineWinner(True)))
                InitForNextHand()

                Try
                    _animationShowdownSynch.Release()
                Catch ex As SemaphoreFullException
                    'Continue ohne etwas zu tun
                End Try

            Else
                ' Before the river: when quitting, release the waiting loop at once. Otherwise
                ' deal the next bridge card and start another calculation, which calls back here.
                ' The cycle repeats one stage at a time until the River branch ends it.
                If _wantsToQuitTable Then
                    Try
                        _animationShowdownSynch.Release()
                    Catch ex As SemaphoreFullException
                        'Continue ohne etwas zu tun
                    End Try
                Else
                    ' Ticks are 100 ns, so dividing by 10000 gives milliseconds since the
                    ' calculation started. The sleep stretches each stage to at least 2 s: a
                    ' calculation that took 1500 ms sleeps 500 ms, and one that took 2500 ms gets
                    ' Max(-500, 0) = 0.
                    Dim tempElapsedTime As Long = CLng((Date.Now.Ticks - _calculationManager.StartOfCalc) / 10000)
                    Thread.Sleep(CInt(Math.Max(2000 - tempElapsedTime, 0)))
                    _currentHandState.IncreaseHandStage()
                    OnPrintAndAddToLog(Me, New LanguageStringsEventArgs(DealCardToBridge()))
                    AnimatedBridgePreEnd()
                End If
            End If
        End Sub

        ''' <summary>
        ''' Starts the showdown calculation for the current board, tagged AnimatedShowdownCalled and
        ''' with no current player. Its completion lands in AnimatedShowDownHandCompleted, which may
        ''' call this again for the next stage.
        ''' </summary>
        Protected Sub AnimatedBridgePreEnd()
            _calculationManager = New CalculationManager(_playersManager.GetPlayersWhoStillCanWin, _currentHandState.TableBridge, _playersManager.Players, _currentHandState.CardDeck, True, Me, Nothing, AnimatedShowdownCalled, Nothing, _formOptions.Speed)
            _calculationManager.BeginCalculationForAllThreads()
        End Sub

        ''' <summary>
        ''' Builds the history record for a move. Preflop, a Reraise becomes a Raise when
        ''' AnyBodyRaisedPreFlop reports no earlier raise for this player. After the flop the flag
        ''' is False and the type is kept. For raises the value is stored as a fraction of all pots:
        ''' 60 into 120 gives 0.5. A pot of 0 gives Infinity, or NaN for 0, because Double division
        ''' does not throw.
        ''' </summary>
        Friend Function CreateMove(ByVal type As TypeOfMove, ByVal valueOfMove As Integer, ByVal owedPotAtThatTime As Integer, ByVal inConcernedPlayer As TablePlayer) As MoveFromPlayer
            Dim couldWasRaise As Boolean
            If _currentHandState.GetHandStage = StageOfHand.PreFlop Then
                couldWasRaise = _playersManager.AnyBodyRaisedPreFlop(inConcernedPlayer)
                If (couldWasRaise = False) And (type = TypeOfMove.Reraise) Then
                    type = TypeOfMove.Raise
                End If
            Else
                couldWasRaise = False
            End If

            Dim myPotSize As Integer = _potsManager.SizeOfAllPots
            Dim myPercantageOfPotAtRaise As Double

            If type = TypeOfMove.Raise Or type = TypeOfMove.Reraise Then
                myPercantageOfPotAtRaise = CDbl(valueOfMove) / CDbl(myPotSize)
            Else
                myPercantageOfPotAtRaise = 0
            End If
            Return New MoveFromPlayer(type, valueOfMove, owedPotAtThatTime, _currentHandState.GetHandStage, _currentHandState.GetHandNumber, myPercantageOfPotAtRaise, couldWasRaise)
        End Function

        ''' <summary>
        ''' Posts both blinds and decides whether preflop betting happens. It starts from the
        ''' dealer. Three or more players: the next player posts the small blind and the one after
        ''' the big blind. Heads-up, the first pass steps twice and lands back on the dealer, so the
        ''' dealer posts the small blind and the other player the big one.
        ''' </summary>
        Private Function DoTheBlindsStuff() As Boolean
            _currentHandState.SetCurrentPlayer = _currentHandState.GetDealer
            _potsManager.CreateFirstPot(_playersManager)
            Dim preFlopBlindsCounter As Integer
            Dim blindsType As TypeOfMove
            For preFlopBlindsCounter = 1 To 2
                _currentHandState.SetNextCurrentPlayer(False)
                If (_currentHandState.GetNumberOfPlayers = 2) And (preFlopBlindsCounter = 1) Then
                    _currentHandState.SetNextCurrentPlayer(False)
                End If

                If preFlopBlindsCounter = 1 Then
                    blindsType = TypeOfMove.PostSb
                    _currentHandState.SetSmallBlindPlayer = _currentHandState.GetCurrentPlayer
                    ' The small blind player and the blind amount are recorded before the payment,
                    ' which goes through DoRegularCallinPots or DoAllInCallinPots below.
                    _potsManager.UpdateBlindsPot(_currentHandState.GetSmallBlind, _playersManager)
                End If
                If preFlopBlindsCounter = 2 Then
                    blindsType = TypeOfMove.PostBb
                    _currentHandState.SetBigBlindPlayer = _currentHandState.GetCurrentPlayer
                    ' Only the step above the small blind is passed here: SB 10 and BB 20 give 10.
                    _potsManager.UpdateBlindsPot((_currentHandState.GetBigBlind - _currentHandState.GetSmallBlind), _playersManager)
                End If

                Dim blindsMessage As New LanguageStrings(Environment.NewLine & _currentHandState.GetCurrentPlayer.NameofPlayer, False, False)
                ' A player who cannot cover the blind goes all-in for what they have. They leave
                ' the acting count (AddToNumberOfPlayers(-1)), which later decides whether any
                ' betting follows.
                If _currentHandState.GetCurrentPlayer.CanPlayerCall() = False Then
                    blindsMessage.AddLanguageStrings(_currentHandState.GetCurrentPlayer.CannotAffordBlindString)
                    OnPrintAndAddToLog(Me, New LanguageStringsEventArgs(blindsMessage))
                    _potsManager.DoAllInCallinPots(_currentHandState.GetCurrentPlayer)
                    _currentHandState.GetCurrentPlayer.AddMoveAndPayDebt(blindsType, _currentHandState.GetHandStage)
                    _currentHandState.GetCurrentPlayer.SetState = StateOfPlayer.Allin
                    _currentHandState.AddToNumberOfPlayers(-1)
                    OnUpdatePotDetailsMenu()
                Else
                    _potsManager.DoRegularCallinPots(_currentHandState.GetCurrentPlayer)
                    _currentHandState.GetCurrentPlayer.AddMoveAndPayDebt(blindsType, _currentHandState.GetHandStage)
                    OnUpdatePotDetailsMenu()
                    If preFlopBlindsCounter = 1 Then
                        blindsMessage.AddFormatString("strPaysSB", True, Convert.ToString(_currentHandState.GetSmallBlind, CultureInfo.InvariantCulture), Nothing, Nothing)
                    Else
                        blindsMessage.AddFormatString("strPaysBB", True, Convert.ToString(_currentHandState.GetBigBlind, CultureInfo.InvariantCulture), Nothing, Nothing)
                    End If
                    OnPrintAndAddToLog(Me, New LanguageStringsEventArgs(blindsMessage))
                End If
            Next preFlopBlindsCounter

            ' Betting is skipped when nobody can act, when heads-up the small blind is all-in, or
            ' when heads-up the all-in big blind put in no more than the small blind. Example with
            ' SB 10: a big blind all-in for 8 gives 8 - 10 = -2, so no betting; all-in for 15
            ' gives 5, so the small blind still acts. AndAlso computes this only for an all-in big
            ' blind.
            Dim startBettingOnPreFlop As Boolean
            If _currentHandState.GetNumberOfPlayers = 0 Then
                startBettingOnPreFlop = False
            ElseIf (_currentHandState.GetStartedIntoHand = 2) And (_currentHandState.GetSmallBlindPlayer.GetStateOfPlayer = StateOfPlayer.Allin) Then
                startBettingOnPreFlop = False
            ElseIf (_currentHandState.GetStartedIntoHand = 2) And (_currentHandState.GetBigBlindPlayer.GetStateOfPlayer = StateOfPlayer.Allin) AndAlso (_currentHandState.GetBigBlindPlayer.MoneyAlreadyInvested - _currentHandState.GetSmallBlind <= 0) Then
                startBettingOnPreFlop = False
            Else
                ' Moves to the first player to act preflop. StartTheNextStage leaves the current
                ' player alone for PreFlop and relies on this step.
                _currentHandState.SetNextCurrentPlayer(True)
                startBettingOnPreFlop = True
            End If
            Return startBettingOnPreFlop
        End Function

        ''' <summary>
        ''' Closes a betting round. It fixes who shows first, logs the round (PreFlop uses its own
        ''' resource key), clears the current player and advances the stage. If IncreaseHandStage
        ''' returns True, the subclass opens cards starting with that player. Otherwise the cards
        ''' are reinitialised and a bridge card is dealt and logged.
        ''' </summary>
        Private Sub EndStage()
            _currentHandState.SetNextFromDealerAsWhohasToShow1St()
            Dim stageMessage As New LanguageStrings(Environment.NewLine, False, True)
            Select Case _currentHandState.GetHandStage
                Case StageOfHand.PreFlop
                    stageMessage.AddFormatString("strStageCompleted", True, _currentHandState.NameOfCurrentStage, Nothing, Nothing)
                Case Else
                    stageMessage.AddFormatString("strStageAfterCompleted", True, _currentHandState.NameOfCurrentStage, Nothing, Nothing)
            End Select
            OnPrintAndAddToLog(Me, New LanguageStringsEventArgs(stageMessage))
            _currentHandState.SetCurrentPlayer = Nothing
            If _currentHandState.IncreaseHandStage() Then
                DoTheOpeningOfCards(_currentHandState.GetWhoHasToShow1St)
            Else
                _playersManager.ReinitCards()
                OnPrintAndAddToLog(Me, New LanguageStringsEventArgs(DealCardToBridge()))
            End If
        End Sub

        ''' <summary>
        ''' The call button does two jobs. While a question is pending it answers no and wakes the
        ''' waiter. Otherwise it sends a check when nothing is owed, or a call, to the current
        ''' player's DoDecisionReady.
        ''' </summary>
        Friend Sub CallClicked()
            If _iAmWaitingForPlayerAnswer Then
                _playersManager.GetHeroPlayer.AnswerGivenFromPlayer = False
                Try
                    _waitsForAnswerSynch.Release()
                Catch ex As SemaphoreFullException
                    'Doppeltes Klicken passiert, einfach zweiten ClickEvent nichtbeachten
                End Try
            Else
                Dim myDecesion As Decision
                If _currentHandState.GetCurrentPlayer.GetOwesPotts = 0 Then
                    myDecesion = New DecisionCheck(Nothing, _currentHandState.GetCurrentPlayer)
                Else
                    myDecesion = New DecisionCall(Nothing, _currentHandState.GetCurrentPlayer)
                End If
                _currentHandState.GetCurrentPlayer.DoDecisionReady(myDecesion)
            End If
        End Sub

        ''' <summary>
        ''' Asks for confirmation only when folding costs nothing (the player owes 0) and message
        ''' boxes are enabled. Answering No leaves the turn untouched.
        ''' </summary>
        Friend Sub FoldClicked()
            If _currentHandState.GetCurrentPlayer.GetOwesPotts = 0 Then
                If _formOptions.MessageBoxDetail > MessageFrequency.NoMsgBoxes Then
                    If CInt(MsgBox(My.Resources.Sprache.strConfirmFold, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Sprache.strConfirmFoldHeadline)) = MsgBoxResult.No Then
                        Exit Sub
                    End If
                End If
            End If
            _currentHandState.GetCurrentPlayer.DoDecisionReady(New DecisionFold(Nothing, _currentHandState.GetCurrentPlayer))
        End Sub

        ''' <summary>
        ''' While a question is pending the raise button answers yes. Otherwise it sends a raise of
        ''' the given value to the current player.
        ''' </summary>
        Friend Sub RaiseClicked(ByVal inRaiseValue As Integer)
            If _iAmWaitingForPlayerAnswer Then
                _playersManager.GetHeroPlayer.AnswerGivenFromPlayer = True
                Try
                    _waitsForAnswerSynch.Release()
                Catch ex As SemaphoreFullException
                    'Doppeltes Klicken passiert, einfach zweiten ClickEvent nichtbeachten
                End Try
            Else
                _currentHandState.GetCurrentPlayer.DoDecisionReady(New DecisionRaise(Nothing, _currentHandState.GetCurrentPlayer, inRaiseValue))
            End If
        End Sub

        Friend Sub GeneralStatisticsToolStripMenuItemClick()
            _generalStats.ShowAndFocus()
        End Sub

        ''' <summary>
        ''' Builds the pot menu with the newest pot first, walking the indexes downward. An empty
        ''' pot 0 is skipped. Example: pots holding 0, 40 and 15 give startOfLoop 1, so indexes 2
        ''' then 1 are listed, each followed by every player's share in it. With no pots there is a
        ''' single "none" entry.
        ''' </summary>
        Friend Sub OpenPotSizeKontextMenuStrip()
            Dim sizeOfPots As Integer = _potsManager.Pots.Count
            Dim myPotDetailsEventArgs As New PotDetailsEventArgs
            myPotDetailsEventArgs.AddExistingPot(My.Resources.Sprache.strExistingPots)

            If sizeOfPots = 0 Then
                myPotDetailsEventArgs.AddExistingPot(My.Resources.Sprache.strNone)
            Else
                Dim startOfLoop As Integer
                If _potsManager.Pots(0).MoneyInPot = 0 Then startOfLoop = 1 Else startOfLoop = 0
                Dim currentPot As Pot
                For counterForPots = sizeOfPots - 1 To startOfLoop Step -1
                    currentPot = _potsManager.Pots(counterForPots)
                    ' The pot name is taken in the calling thread's UI language, while the amounts
                    ' use the invariant culture.
                    Dim potName As String = _potsManager.GetPotName(currentPot).GetString(Threading.Thread.CurrentThread.CurrentCulture.TwoLetterISOLanguageName)
                    myPotDetailsEventArgs.AddExistingPot(potName & " (" & Convert.ToString(currentPot.MoneyInPot, CultureInfo.InvariantCulture) & ")")
                    myPotDetailsEventArgs.AddPlayersInPot()
                    For Each player As TablePlayer In currentPot.PlayersInPot
                        myPotDetailsEventArgs.AddPlayerDetail(player.NameofPlayer & " (" & Convert.ToString(currentPot.GetMoneyInPotOfPlayer(player), CultureInfo.InvariantCulture) & ")")
                    Next
                Next
            End If
            OnOpenPotSizeKontextMenuStrip(Me, myPotDetailsEventArgs)
        End Sub

        Friend Overridable Sub OptionsClicked()
            _formOptions.ShowMeAsDialog()
        End Sub

        ''' <summary>
        ''' Only raises QuitTableEvent for a listener to act on; it does not call QuitGame itself.
        ''' </summary>
        Protected Sub TryToQuitTable()
            OnQuitTable(Me, New EventArgs)
        End Sub

        ''' <summary>
        ''' Returns False only when the user declines the confirmation. Otherwise it sets the quit
        ''' flag, asks the loop, the calculations and the player threads to stop, and hands the
        ''' blocking waits to a fresh worker. The loop may be blocked on a semaphore at this point,
        ''' so CancelAsync alone would not stop it.
        ''' </summary>
        Friend Function QuitGame() As Boolean
            If _formOptions.MessageBoxDetail > MessageFrequency.NoMsgBoxes Then
                If MsgBox(My.Resources.Sprache.strQuit, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Sprache.strHeadlineQuit) = MsgBoxResult.No Then
                    Return False
                End If
            End If
            _wantsToQuitTable = True
            _pokerLogicBackgroundWoker.CancelAsync()
            If _calculationManager IsNot Nothing Then
                _calculationManager.CancelAllCalculationThreads()
            End If
            _playersManager.CancelAllThreadsFromAllPlayers()
            _quitBackgroundWoker = New BackgroundWorker
            _quitBackgroundWoker.WorkerReportsProgress = False
            _quitBackgroundWoker.WorkerSupportsCancellation = False
            AddHandler _quitBackgroundWoker.DoWork, AddressOf StartQuitting
            AddHandler _quitBackgroundWoker.RunWorkerCompleted, AddressOf QuittingDone
            _quitBackgroundWoker.RunWorkerAsync()
            Return True
        End Function

        ''' <summary>
        ''' Order matters. First it wakes anything blocked on the answer semaphore, then a turn
        ''' waiting for a decision (Nothing is passed), and then the subclass's network parts stop.
        ''' After that it polls every 100 ms until the game loop, the current calculation and all
        ''' player threads have stopped, and only then shuts down the AI manager.
        ''' </summary>
        Private Sub StartQuitting(ByVal sender As Object, e As DoWorkEventArgs)
            Try
                _waitsForAnswerSynch.Release()
            Catch ex As SemaphoreFullException
                'continue ohne etwas zu tun
            End Try
            If _currentHandState.GetCurrentPlayer IsNot Nothing Then
                _currentHandState.GetCurrentPlayer.DoDecisionReady(Nothing)
            End If

            ShutDownSenderAndReceiver()

            While _pokerLogicBackgroundWoker.IsBusy
                Thread.Sleep(100)
            End While
            While _calculationManager IsNot Nothing
                If _calculationManager.StillBusy() = False Then
                    Exit While
                End If
                Thread.Sleep(100)
            End While

            'All other threads from all player must be closed before AIs can be disposed
            While _playersManager.IsAnyThreadFromAnyPlayerActive
                Thread.Sleep(100)
            End While
            _aiManager.ShutMeDown()

        End Sub

        ''' <summary>
        ''' Runs when the quit worker has finished. It closes each secondary form that exists,
        ''' balances the open-table counter and then tells listeners the table can close.
        ''' </summary>
        Protected Overridable Sub QuittingDone(ByVal sender As Object, e As RunWorkerCompletedEventArgs)
            If _showLog IsNot Nothing Then _showLog.CloseMe()
            If _generalStats IsNot Nothing Then _generalStats.CloseMe()
            If _formOptions IsNot Nothing Then _formOptions.CloseMe()
            If _formStats IsNot Nothing Then _formStats.CloseMe()
            If _formDebugWindow IsNot Nothing Then _formDebugWindow.CloseMe()
            FormWelcome.DecrementOpenTables()
            OnCloseTable()
        End Sub

        ''' <summary>
        ''' The luck view is switched off before the modal stats dialog opens; subclasses may
        ''' override this.
        ''' </summary>
        Friend Overridable Sub ShowGameStatistics()
            _formStats.CheatShowLuck = False
            _formStats.ShowMeAsDialog()
        End Sub

        Friend Sub ShowLogWindow()
            _showLog.ShowMe()
        End Sub

        ''' <summary>
        ''' Opens a non-modal evaluator seeded with the players who can still win, all players and
        ''' the current bridge.
        ''' </summary>
        Friend Overridable Sub StartShowdownCalculatorWithCurrentGamestate()
            Dim showdown As New FormEvaluator(_playersManager.GetPlayersWhoStillCanWin, _playersManager.Players, _currentHandState.TableBridge, False)
            showdown.Show()
        End Sub

        ''' <summary>
        ''' Starts MainGameLoop on the worker. BackgroundWorker throws InvalidOperationException if
        ''' this is called while the loop is still running.
        ''' </summary>
        Friend Sub StartTheGames()
            _pokerLogicBackgroundWoker.RunWorkerAsync()
        End Sub

        ''' <summary>
        ''' Sets up a hand. On hand 1 every player is reset and the player count recalculated. A
        ''' single remaining player ends play. Otherwise it counts the hand for every participating
        ''' player, posts the blinds, deals, moves to the next stage and logs the hero's hand. If
        ''' the blinds leave no betting, it plays the hand straight to the showdown and waits for
        ''' it.
        ''' </summary>
        Private Function DoPreDealStage() As Boolean
            If _currentHandState.GetHandNumber = 1 Then
                _playersManager.ResetAllPlayersForNextHand(0)
                _currentHandState.CalcAndSetNrPlayers()
                CheckAtLeastTwoRemain()
            End If

            If _currentHandState.GetNumberOfPlayers = 1 Then
                ShowMsgBox(My.Resources.Sprache.strOnlyOneLeft, True)
                OnSetInvisibilityStartButton(Me, New BooleanEventArgs(True))
                Return False
            End If

            _currentHandState.SetStartedIntoHand()
            For Each ins As TablePlayer In _playersManager.Players
                ' Every seat not marked Doesntplay gets the same started-into-hand count from the
                ' hand state.
                If ins.GetStateOfPlayer <> StateOfPlayer.Doesntplay Then ins.IncHandsStarted(_currentHandState.GetStartedIntoHand)
            Next ins
            Dim handStartString As New LanguageStrings(Environment.NewLine, False, True)
            handStartString.AddFormatString("strGameStarts", False, Convert.ToString(_currentHandState.GetHandNumber, CultureInfo.InvariantCulture), Nothing, Nothing)
            handStartString.AddString("***", False, True)
            OnPrintAndAddToLog(Me, New LanguageStringsEventArgs(handStartString))

            Dim startBettingOnPreFlop As Boolean = DoTheBlindsStuff()
            OnUpdatePotDetailsMenu()
            handStartString = New LanguageStrings(Environment.NewLine, False, True)
            handStartString.AddString("strBeforeDealCards", True, False)
            OnPrintAndAddToLog(Me, New LanguageStringsEventArgs(handStartString))

            DoTheCardDealing()
            _currentHandState.IncreaseHandStage()
            PrintHandRankToLog()

            'Im Falle von Everybody all-in
            If startBettingOnPreFlop = False Then
                ' With no betting possible, PreEndHand must take over the hand. A False result
                ' here is treated as an internal error, because nothing would release the
                ' semaphore waited on next.
                If PreEndHand() = False Then Throw New Exceptions.InternalErrorException(My.Resources.Sprache.errIntBlindAllin)
                _animationShowdownSynch.WaitOne()

                ' After the wait, the river branch has already run InitForNextHand. So stop when
                ' quitting or when only one player is left; otherwise go on with whatever stage
                ' the hand state now holds.
                If _wantsToQuitTable Then Return False
                If _currentHandState.GetNumberOfPlayers = 1 Then Return False
            End If
            Return DoPreDealShowAgainOrDoNextStage()
        End Function

        ''' <summary>
        ''' Logs the hero's two pocket cards and their rank among the 169 distinct starting hands.
        ''' HoleRank is zero-based, so rank 0 prints as 1/169. Nothing is logged for a hero who is
        ''' not playing.
        ''' </summary>
        Protected Sub PrintHandRankToLog()
            Dim heroPlayer As TablePlayer = _playersManager.GetHeroPlayer
            If heroPlayer.GetStateOfPlayer <> StateOfPlayer.Doesntplay Then
                Dim handStartString As New LanguageStrings("strAfterDealCards", True, False)
                handStartString.AddString(" " & heroPlayer.GetPocket(0).Name, False, True)
                handStartString.AddString(" " & heroPlayer.GetPocket(1).Name, False, True)
                handStartString.AddString(" (" & Convert.ToString(heroPlayer.HoleRank + 1, CultureInfo.InvariantCulture) & "/169)" & Environment.NewLine, False, True)
                OnPrintAndAddToLog(Me, New LanguageStringsEventArgs(handStartString))
            End If
        End Sub

        ''' <summary>
        ''' Hook run after a pre-deal stage that did not end the hand; by default it just starts the
        ''' next stage.
        ''' </summary>
        Protected Overridable Function DoPreDealShowAgainOrDoNextStage() As Boolean
            Return StartTheNextStage()
        End Function

        ''' <summary>
        ''' Empty hook that runs only on the first hand, after the player count has been set.
        ''' </summary>
        Protected Overridable Sub CheckAtLeastTwoRemain()
            'In (Private) Testspielen kann es passieren, dass nur ein Spieler im Spiel bleiben will, dann ist Abbruch erforderlich
        End Sub

        ''' <summary>
        ''' Entry point for every stage. WasFirstPassed is cleared on each call. PreDeal sets up a
        ''' new hand. PreFlop only logs, since the blinds code already placed the current player.
        ''' Flop, turn and river start with the first player after the dealer who is still in the
        ''' game. Any other stage throws.
        ''' </summary>
        Protected Function StartTheNextStage() As Boolean
            _currentHandState.WasFirstPassed = False
            If _currentHandState.GetHandStage = StageOfHand.PreDeal Then
                Return DoPreDealStage()
            Else

                PlaySoundKartenGeben(0, _formOptions.Sounds, _formOptions.MessageBoxDetail)

                Dim startStageString As New LanguageStrings(Environment.NewLine, False, True)
                Select Case _currentHandState.GetHandStage
                    Case StageOfHand.PreFlop
                        startStageString.AddFormatString("strStageBegins", True, _currentHandState.NameOfCurrentStage, Nothing, Nothing)
                    Case StageOfHand.Flop, StageOfHand.Turn, StageOfHand.River
                        startStageString.AddFormatString("strStageAfterBegins", True, _currentHandState.NameOfCurrentStage, Nothing, Nothing)
                        _currentHandState.SetCurrentPlayer = _playersManager.GetNextPlayer(_currentHandState.GetDealer, NextPlayerMode.OnlyInTheGame)
                        _currentHandState.SetFirstPlayerToAct = _currentHandState.GetCurrentPlayer
                        OnUpdatePotDetailsMenu()
                    Case Else
                        Throw New Exceptions.InternalErrorException(My.Resources.Sprache.errIntInvalidStage & " " & _currentHandState.GetHandStage.ToString)
                End Select
                OnPrintAndAddToLog(Me, New LanguageStringsEventArgs(startStageString))

                Return True
            End If
        End Function

        ''' <summary>
        ''' Forwards a log entry to the log window.
        ''' </summary>
        Friend Sub UpdateLogText(ByVal logText As LanguageStrings)
            _showLog.UpdateLogText(logText)
        End Sub

        Friend Sub ChangeLanguageLogText()
            _showLog.ChangeLanguageLogText()
        End Sub

        Friend Sub ChangeLanguageStats()
            _formStats.ChangeLanguageStats()
        End Sub

        ''' <summary>
        ''' Cancellation needs no follow-up here; QuitGame and StartQuitting handle the shutdown.
        ''' </summary>
        Private Sub CalculationCanceled() Implements ICalculation.CalculationCanceled

        End Sub

        ''' <summary>
        ''' Dispatch uses the _calculationManager field as it is now. AnimatedShowDownHandCompleted
        ''' may replace that field through AnimatedBridgePreEnd while it runs.
        ''' </summary>
        Private Sub CalculationCompleted() Implements ICalculation.CalculationCompleted
            ' The ids must match the ones passed to CalculationManager: ShowAdviseCalled in
            ' StartCalculation and AnimatedShowdownCalled in AnimatedBridgePreEnd. Any other id is
            ' an internal error.
            Select Case _calculationManager.WhoCalled
                Case ShowAdviseCalled
                    AdviseCalcuCompleted()
                Case AnimatedShowdownCalled
                    AnimatedShowDownHandCompleted()
                Case Else
                    Throw New Exceptions.InternalErrorException(My.Resources.Sprache.errIntInvalidCaller)
            End Select
        End Sub

        ''' <summary>
        ''' The error is raised as an InternalErrorException on whatever thread the calculation
        ''' manager reports from.
        ''' </summary>
        Private Sub CalculationError(inErrorMessage As String) Implements ICalculation.CalculationError
            Throw New Exceptions.InternalErrorException(inErrorMessage)
        End Sub

        ''' <summary>
        ''' Progress reports are ignored.
        ''' </summary>
        Private Sub UpdateProgressBar() Implements ICalculation.UpdateProgressBar

        End Sub

        ''' <summary>
        ''' Turns win and tie counts from row 0 into percentages, with the loss share as the rest.
        ''' Example: NeededPerms 1000, 450 wins and 50 ties give 45, 5 and 50. Each AI then gets the
        ''' hero's pocket cards and hand value and gives a suggested decision, which is shown in the
        ''' tips grid at its index.
        ''' </summary>
        Private Sub AdviseCalcuCompleted()
            Dim perc As Single() = New Single(2) {}
            Dim oddsAll As ULong(,) = _calculationManager.GetWinTieOverAll
            perc(0) = CSng(oddsAll(0, 0) / (_calculationManager.NeededPerms / 100))
            perc(1) = CSng(oddsAll(0, 1) / (_calculationManager.NeededPerms / 100))
            perc(2) = 100 - perc(0) - perc(1)
            OnWriteDetailBoxPercentages(Me, New SingleArrayEventArgs(perc))
            Dim handCodeStr As Integer = _playersManager.GetHeroPlayer.CalcMyHandValue
            Dim heroCard1 As Card = _playersManager.GetHeroPlayer.GetPocket(0)
            Dim heroCard2 As Card = _playersManager.GetHeroPlayer.GetPocket(1)
            Dim myDecesion As Decision

            For ob As Integer = 0 To _aiManager.NumberDifferentAis - 1
                AiManager.AIs(ob).SetPocketCard(heroCard1, 0)
                AiManager.AIs(ob).SetPocketCard(heroCard2, 1)
                ' The hole rank is passed only when both pocket cards pass the -1 check.
                If ((heroCard1(True) <> -1) AndAlso (heroCard2(True) <> -1)) Then
                    AiManager.AIs(ob).SetHoleRank = _playersManager.GetHeroPlayer.HoleRank
                End If
                myDecesion = _aiManager.AIs(ob).MakeDecision(perc, handCodeStr)
                OnSetgrdPotBotsTipsBox(Me, New TwoIntegersDecisionEventArgs(ob, 0, myDecesion))
            Next ob

            'Sollte die Kalkulation erst entstehen nach dem die Homecards geöffnet werden, dann dann Werte anzeigen
            If _currentHandState.IsItHeroTurn Then
                OnSetVisibleTableLayoutPanelDetailBox(Me, New BooleanEventArgs(True))
            End If
        End Sub

        ''' <summary>
        ''' Seats from 9 down to the given count are marked as not playing, taken off the player
        ''' count and hidden. A count of 6 removes seats 9, 8, 7 and 6, which leaves seats 0–5. A
        ''' count of 10 changes nothing, and Players must have an index 9.
        ''' </summary>
        Friend Overridable Sub DeactivateDoesNotPlayAtBegin(inPreSetNrPlayers As Integer)
            For count = 9 To inPreSetNrPlayers Step -1
                _playersManager.Players(count).SetState = StateOfPlayer.Doesntplay
                _currentHandState.AddToNumberOfPlayers(-1)
                _playersManager.Players(count).MakePlayersPanelVisible(False)
            Next count
        End Sub

        ''' <summary>
        ''' Only seat 0 gets the buttons. When they are shown, the call text and the raise range are
        ''' set. The raise controls are hidden when the player cannot cover what is owed or when
        ''' only one player is still acting. Otherwise the raise ranges from the smaller of owed
        ''' plus big blind and the stack, up to the whole stack.
        ''' </summary>
        Friend Overridable Sub MakeMyPlayersControlsVisible(ByVal inVisible As Boolean, ByVal inPlayer As TablePlayer)
            Dim maschinenReparatur As Boolean = True  'ansonsten wird code komisch eingerückt

            If inPlayer.SeatNumber = 0 Then
                OnSetVisibleTableLayoutPanelButtons(Me, New BooleanEventArgs(inVisible))
                Select Case inVisible
                    Case True
                        Select Case inVisible
                            ' This case matches only because maschinenReparatur is True, so both
                            ' Select blocks together act as a single test of inVisible.
                            Case maschinenReparatur
                                Dim heightOnDisplay As Integer
                                Dim txtBtnCall As LanguageStrings

                                Dim nrOwedPots As Integer = inPlayer.GetOwesPotts
                                Dim count As Integer = inPlayer.Stack

                                If inPlayer.GetOwesPotts = 0 Then
                                    txtBtnCall = New LanguageStrings("strButtonCheck", True, False)
                                Else
                                    txtBtnCall = New LanguageStrings("strButtonCall", True, False)
                                    ' The call shows no more than the stack: owing 80 with a stack
                                    ' of 50 shows 50, with the all-in label added below.
                                    txtBtnCall.AddString(Convert.ToString(Math.Min(nrOwedPots, count), CultureInfo.InvariantCulture), False, False)
                                End If

                                If (count <= nrOwedPots) Or (_currentHandState.GetNumberOfPlayers = 1) Then
                                    If count <= nrOwedPots Then txtBtnCall.AddString("strButtonAllIn", True, False)
                                    OnSetVisibleRaiseControls(Me, New BooleanEventArgs(False))
                                Else
                                    OnResetRaiseTextBox()
                                    OnSetTextLblMinMax(Me, New TwoStringsEventArgs(Convert.ToString(Math.Min(nrOwedPots + _currentHandState.GetBigBlind, count), CultureInfo.InvariantCulture), Convert.ToString(count, CultureInfo.InvariantCulture)))
                                    OnSetMinMaxForTrkRaise(Me, New TwoIntegersEventArgs(Math.Min(nrOwedPots + _currentHandState.GetBigBlind, count), count))

                                    'Calculate and Set Half Pot Size to Raise
                                    heightOnDisplay = Convert.ToInt32(_potsManager.SizeOfAllPots / 2, CultureInfo.InvariantCulture)
                                    If (count >= heightOnDisplay) And (heightOnDisplay >= (nrOwedPots + _currentHandState.GetBigBlind)) Then
                                        OnSetBtnHalfPotSizeEnabled(Me, New BooleanEventArgs(True))
                                    Else
                                        OnSetBtnHalfPotSizeEnabled(Me, New BooleanEventArgs(False))
                                    End If

                                    'Calculate and Set Pot Size to Raise
                                    heightOnDisplay = Convert.ToInt32(_potsManager.SizeOfAllPots, CultureInfo.InvariantCulture)
                                    If (count >= heightOnDisplay) And (heightOnDisplay >= (nrOwedPots + _currentHandState.GetBigBlind)) Then
                                        OnSetBtnPotSizeEnabled(Me, New BooleanEventArgs(True))
                                    Else
                                        OnSetBtnPotSizeEnabled(Me, New BooleanEventArgs(False))
                                    End If
                                    OnSetVisibleRaiseControls(Me, New BooleanEventArgs(inVisible))
                                End If
                                OnSetTextBtnCall(Me, New LanguageStringsEventArgs(txtBtnCall))
                        End Select
                    Case False
                        OnSetVisibleRaiseControls(Me, New BooleanEventArgs(False))
                End Select
            End If
        End Sub

        ''' <summary>
        ''' Passes the hand state's bridge-card animation on, with the original sender.
        ''' </summary>
        Protected Overridable Sub OnFlyInBridgeCardImage(sender As Object, e As TwoIntegersImageEventArgs) Handles _currentHandState.FlyInBridgeCardImageEvent
            RaiseEvent FlyInBridgeCardImageEvent(sender, e)
        End Sub

        Protected Overridable Sub OnResetAllBridgeCardImages() Handles _currentHandState.ResetAllBridgeCardImagesEvent
            RaiseEvent ResetAllBridgeCardImagesEvent(Me, New EventArgs)
        End Sub

        ''' <summary>
        ''' Wired with AddHandler in CommonConstructorCalls rather than a Handles clause, as is
        ''' OnPrintAndAddToLog.
        ''' </summary>
        Protected Overridable Sub OnUpdatePlayersStackLabel(ByVal sender As Object, ByVal e As PlayerIntegerChangedEventArgs)
            RaiseEvent UpdatePlayersStackLabelEvent(sender, e)
        End Sub

        Protected Overridable Sub OnPrintAndAddToLog(ByVal sender As Object, ByVal e As LanguageStringsEventArgs)
            RaiseEvent PrintAndAddToLogEvent(sender, e)
        End Sub

        ''' <summary>
        ''' The flag is set before the event is raised, so a click that arrives while the question
        ''' is being shown already takes the answer path.
        ''' </summary>
        Protected Overridable Sub OnAskQuestion(ByVal sender As Object, ByVal e As LanguageStringsEventArgs) Handles _playersManager.AskQuestionEvent
            _iAmWaitingForPlayerAnswer = True
            RaiseEvent AskQuestionEvent(sender, e)
        End Sub

        Protected Overridable Sub OnSetTextBtnCall(ByVal sender As Object, ByVal e As LanguageStringsEventArgs)
            RaiseEvent SetTxtBtnCallEvent(sender, e)
        End Sub

        Protected Overridable Sub OnSchreibeAllIn(ByVal sender As Object, ByVal inPlayer As PlayerChangedEventArgs) Handles _playersManager.SchreibeAllInEvent
            RaiseEvent SchreibeAllInEvent(sender, inPlayer)
        End Sub

        Protected Overridable Sub OnSchreibeMuck(ByVal sender As Object, ByVal inPlayer As PlayerChangedEventArgs) Handles _playersManager.SchreibeMuckEvent
            RaiseEvent SchreibeMuckEvent(sender, inPlayer)
        End Sub

        Protected Overridable Sub OnSchreibeFold(ByVal sender As Object, ByVal inPlayer As PlayerChangedEventArgs) Handles _playersManager.SchreibeFoldEvent
            RaiseEvent SchreibeFoldEvent(sender, inPlayer)
        End Sub

        Protected Overridable Sub OnSetCurrentImagesAsTags(ByVal sender As Object, ByVal inPlayer As PlayerChangedEventArgs) Handles _playersManager.SetCurrentImagesAsTagsEvent
            RaiseEvent SetCurrentImagesAsTagsEvent(sender, inPlayer)
        End Sub

        ''' <summary>
        ''' The player itself is sent as sender, and the event args carry its seat number.
        ''' </summary>
        Protected Overridable Sub OnShowCardImageFromTag(ByVal inPlayer As TablePlayer)
            RaiseEvent ShowCardImageFromTagEvent(inPlayer, New PlayerChangedEventArgs(inPlayer.SeatNumber))
        End Sub

        Protected Overridable Sub OnReinitStackPicture(ByVal sender As Object, ByVal inPlayer As PlayerChangedEventArgs) Handles _playersManager.ReinitStackPictureEvent
            RaiseEvent ReinitStackPictureEvent(sender, inPlayer)
        End Sub

        ''' <summary>
        ''' Whatever triggers it, the payload is the current total of all pots.
        ''' </summary>
        Protected Overridable Sub OnUpdatePotDetailsMenu() Handles _playersManager.UpdatePotDetailsMenuEvent
            RaiseEvent UpdatePotDetailsMenuEvent(Me, New IntegerEventArgs(_potsManager.SizeOfAllPots))
        End Sub

        ''' <summary>
        ''' Clearing the flag sends the Call and Raise buttons back to making moves.
        ''' </summary>
        Protected Overridable Sub OnHideQuestion(ByVal sender As Object, ByVal e As EventArgs) Handles _playersManager.HideQuestionEvent
            _iAmWaitingForPlayerAnswer = False
            RaiseEvent HideQuestionEvent(sender, e)
        End Sub

        Protected Overridable Sub OnCloseTable()
            RaiseEvent CloseTableEvent(Me, New EventArgs)
        End Sub

        Protected Overridable Sub OnResetRaiseTextBox()
            RaiseEvent ResetRaiseTextBoxEvent(Me, New EventArgs)
        End Sub

        Protected Overridable Sub OnInitForNextHandGui()
            RaiseEvent InitForNextHandEvent(Me, New EventArgs)
        End Sub

        ''' <summary>
        ''' Not Overridable, unlike most relays, so subclasses cannot intercept this one or
        ''' OnZeichneStack.
        ''' </summary>
        Protected Sub OnSchreibeRaise(ByVal sender As Object, e As PlayerIntegerChangedEventArgs) Handles _playersManager.SchreibeRaiseEvent
            RaiseEvent SchreibeRaiseEvent(sender, e)
        End Sub

        Protected Sub OnZeichneStack(ByVal sender As Object, e As PlayerIntegerChangedEventArgs) Handles _playersManager.ZeichneStackEvent
            RaiseEvent ZeichneStackEvent(sender, e)
        End Sub

        Protected Overridable Sub OnSetBtnHalfPotSizeEnabled(ByVal sender As Object, ByVal e As BooleanEventArgs)
            RaiseEvent SetBtnHalfPotSizeEnabledEvent(sender, e)
        End Sub

        Protected Overridable Sub OnSetBtnPotSizeEnabled(ByVal sender As Object, ByVal e As BooleanEventArgs)
            RaiseEvent SetBtnPotSizeEnabledEvent(sender, e)
        End Sub

        Protected Overridable Sub OnSetVisibleRaiseControls(ByVal sender As Object, ByVal e As BooleanEventArgs)
            RaiseEvent SetVisibleRaiseControlsEvent(sender, e)
        End Sub

        Protected Overridable Sub OnSetVisibleTableLayoutPanelButtons(ByVal sender As Object, ByVal e As BooleanEventArgs)
            RaiseEvent SetVisibleTableLayoutPanelButtonsEvent(sender, e)
        End Sub

        Protected Overridable Sub OnSetVisibleTableLayoutPanelDetailBox(ByVal sender As Object, ByVal e As BooleanEventArgs)
            RaiseEvent SetVisibleTableLayoutPanelDetailBoxEvent(sender, e)
        End Sub

        Protected Overridable Sub OnSetInvisibilityStartButton(ByVal sender As Object, ByVal e As BooleanEventArgs)
            RaiseEvent SetInvisibilityStartButtonEvent(sender, e)
        End Sub

        Protected Overridable Sub OnSetInvisibleStartAgainButton(ByVal sender As Object, ByVal e As BooleanEventArgs)
            RaiseEvent SetInvisibleStartAgainButtonEvent(sender, e)
        End Sub

        Protected Overridable Sub OnSchreibeCallOrCheck(ByVal sender As Object, ByVal e As PlayerBooleanEventArgs) Handles _playersManager.SchreibeCallOrCheckEvent
            RaiseEvent SchreibeCallOrCheckEvent(sender, e)
        End Sub

        Protected Overridable Sub OnMakePlayersPanelVisible(ByVal sender As Object, ByVal e As PlayerBooleanEventArgs) Handles _playersManager.MakePlayersPanelVisibleEvent
            RaiseEvent MakePlayersPanelVisibleEvent(sender, e)
        End Sub

        Protected Overridable Sub OnActivateall(ByVal sender As Object, ByVal e As PlayerBooleanEventArgs) Handles _playersManager.ActivateallEvent
            RaiseEvent ActivateallEvent(sender, e)
        End Sub

        Protected Overridable Sub OnSetNameLabelBackColor(ByVal sender As Object, ByVal e As PlayerColorEventArgs) Handles _playersManager.SetNameLabelBackColorEvent
            RaiseEvent SetNameLabelBackColorEvent(sender, e)
        End Sub

        Protected Overridable Sub OnSetPlayersPanelBackColor(ByVal sender As Object, ByVal e As PlayerColorEventArgs) Handles _playersManager.SetPlayersPanelBackColorEvent
            RaiseEvent SetPlayersPanelBackColorEvent(sender, e)
        End Sub

        Protected Overridable Sub OnSetDealerImage(ByVal sender As Object, ByVal e As PlayerColorBooleanEventArgs) Handles _playersManager.SetDealerImageEvent
            RaiseEvent SetDealerImageEvent(sender, e)
        End Sub

        Protected Overridable Sub OnSetStackLabelColor(ByVal sender As Object, ByVal e As PlayerColorBooleanEventArgs) Handles _playersManager.SetStackLabelColorEvent
            RaiseEvent SetStackLabelColorEvent(sender, e)
        End Sub

        Protected Overridable Sub OnSetTxtMessageAfterHand(ByVal sender As Object, ByVal e As LanguageStringsBooleanEventArgs)
            RaiseEvent SetTxtMessageAfterHandEvent(sender, e)
        End Sub

        Protected Overridable Sub OnSetImageOnPlayersCard(ByVal sender As Object, ByVal e As PlayerIntImageBoolEventArgs) Handles _playersManager.SetImageOnPlayersCardEvent
            RaiseEvent SetImageOnPlayersCardEvent(sender, e)
        End Sub

        Protected Overridable Sub OnSchreibeProzent(ByVal sender As Object, ByVal e As PlayerSingleEventArgs) Handles _playersManager.SchreibeProzentEvent
            RaiseEvent SchreibeProzentEvent(sender, e)
        End Sub

        Protected Overridable Sub OnFlyInCardImage(ByVal sender As Object, ByVal e As PlayerTwoIntegersImageEventArgs) Handles _playersManager.FlyInCardImageEvent
            RaiseEvent FlyInCardImageEvent(sender, e)
        End Sub

        Protected Overridable Sub OnSetMinMaxForTrkRaise(ByVal sender As Object, ByVal e As TwoIntegersEventArgs)
            RaiseEvent SetMinMaxForTrkRaiseEvent(sender, e)
        End Sub

        Protected Overridable Sub OnSetTextLblMinMax(ByVal sender As Object, ByVal e As TwoStringsEventArgs)
            RaiseEvent SetTextLblMinMaxEvent(sender, e)
        End Sub

        Protected Overridable Sub OnWriteDetailBoxPercentages(ByVal sender As Object, ByVal e As SingleArrayEventArgs)
            RaiseEvent WriteDetailBoxPercentagesEvent(sender, e)
        End Sub

        Protected Overridable Sub OnSetCountDownProgressVisible(ByVal sender As Object, ByVal e As PlayerBooleanEventArgs) Handles _playersManager.SetCountDownProgressVisibleEvent
            RaiseEvent SetCountDownProgressVisibleEvent(sender, e)
        End Sub

        Protected Overridable Sub OnSetCountDownProgressValue(ByVal sender As Object, ByVal e As PlayerIntegerChangedEventArgs) Handles _playersManager.SetCountDownProgressValueEvent
            RaiseEvent SetCountDownProgressValueEvent(sender, e)
        End Sub

        Protected Overridable Sub OnOpenPotSizeKontextMenuStrip(ByVal sender As Object, ByVal e As PotDetailsEventArgs)
            RaiseEvent OpenPotSizeKontextMenuStripEvent(sender, e)
        End Sub

        Protected Overridable Sub OnSetgrdPotBotsTipsBox(ByVal sender As Object, ByVal e As TwoIntegersDecisionEventArgs)
            RaiseEvent SetgrdPotBotsTipsBoxEvent(sender, e)
        End Sub

        Protected Overridable Sub OnQuitTable(ByVal sender As Object, ByVal e As EventArgs)
            RaiseEvent QuitTableEvent(sender, e)
        End Sub

#End Region

#Region "MustOverride"
        ''' <summary>
        ''' Called once, at the start of MainGameLoop on the worker thread.
        ''' </summary>
        Protected MustOverride Sub InitGame()
        ''' <summary>
        ''' Called at the river of an animated showdown with True; the returned text goes to the
        ''' log.
        ''' </summary>
        Protected MustOverride Function DetermineWinner(showWinnerHand As Boolean) As LanguageStrings
        ''' <summary>
        ''' Called at the river before the showdown semaphore is released, so the next hand must be
        ''' ready when it returns.
        ''' </summary>
        Protected MustOverride Sub InitForNextHand()

        ''' <summary>
        ''' Called from EndStage when IncreaseHandStage returns True, with the player who has to
        ''' show first.
        ''' </summary>
        Protected MustOverride Sub DoTheOpeningOfCards(ByVal inWhoHasToShowFirst As TablePlayer)
        ''' <summary>
        ''' Returning True makes the caller block on the showdown semaphore. The implementation must
        ''' make sure something releases it, for example by starting the calculation chain through
        ''' AnimatedBridgePreEnd.
        ''' </summary>
        Protected MustOverride Function PreEndHand() As Boolean

        ''' <summary>
        ''' Called once per hand after the blinds and before the stage moves past PreDeal.
        ''' </summary>
        Protected MustOverride Sub DoTheCardDealing()
        ''' <summary>
        ''' Deals the next bridge card; the returned text is logged by the caller.
        ''' </summary>
        Protected MustOverride Function DealCardToBridge() As LanguageStrings
        ''' <summary>
        ''' Called from StartQuitting before it waits for the game loop to finish.
        ''' </summary>
        Protected MustOverride Sub ShutDownSenderAndReceiver()


#End Region

#Region "IDisposable Support"
        ''' <summary>
        ''' Makes repeated Dispose calls do nothing after the first.
        ''' </summary>
        Private _alreadyDisposed As Boolean

        ''' <summary>
        ''' Disposes the workers and semaphores only on an explicit Dispose; the flag is set either
        ''' way.
        ''' </summary>
        Protected Overridable Sub Dispose(ByVal disposing As Boolean)
            If Not _alreadyDisposed Then
                If disposing Then
                    If _pokerLogicBackgroundWoker IsNot Nothing Then _pokerLogicBackgroundWoker.Dispose()
                    If _quitBackgroundWoker IsNot Nothing Then _quitBackgroundWoker.Dispose()
                    If _animationShowdownSynch IsNot Nothing Then _animationShowdownSynch.Dispose()
                    If _waitsForAnswerSynch IsNot Nothing Then _waitsForAnswerSynch.Dispose()
                End If
            End If
            _alreadyDisposed = True
        End Sub

        ''' <summary>
        ''' Finalization is suppressed because the explicit call has already released everything
        ''' this class owns.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub
#End Region

#End Region

    End Class
End Namespace

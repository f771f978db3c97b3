' Plays an online table seat for the client with an Ai choosing the moves. On its turn it starts a
' background worker that builds a CalculationManager over the players still able to win, the board
' and the deck. The manager calls back through ICalculation, and CalculationCompleted turns the
' result counts into percentages from which the Ai picks a decision for DoDecisionReady, while
' DoMyTurn waits. Each raise, call or fold first reads the server's action question, checks the
' owed amount and sends the decision before applying it locally, and every transport failure is
' rethrown as ClientOutOfSynchException.
Imports Meltania.Exceptions
Imports Meltania.Enums
Imports Meltania.Common
Imports Meltania.Evaluator
Imports Meltania.Gameplay.Decisions
Imports Meltania.Gameplay.Ais


Namespace Gameplay.Players

    Friend Class ClientAiTablePlayer

        Inherits ClientHeroTablePlayer

        Implements IAiTablePlayer
        Implements ICalculation

        ''' <summary>
        ''' Ai that chooses this seat's moves; taken from the connected player at construction and
        ''' replaceable through UsedKi.
        ''' </summary>
        Private _usedKi As Ai

        ''' <summary>
        ''' Created anew on each turn by the background worker and Nothing until the first turn,
        ''' which is why the thread methods check it before use.
        ''' </summary>
        Private _calculationManager As CalculationManager
        ''' <summary>
        ''' Set by CalculationError and read by DoMyTurn after its wait; cleared before every new
        ''' calculation so an earlier turn's error is not raised again.
        ''' </summary>
        Private _calculationErrorMessage As String

#Region "ConstrAndDestr"

        Friend Sub New(ByVal inConnectedPlayer As ConnectedPlayer, ByVal inSeatnumber As Integer, ByVal inTable As TableLogic)
            MyBase.New(inConnectedPlayer, inSeatnumber, inTable)
            _usedKi = inConnectedPlayer.UsedAi
        End Sub

#End Region 'ConstrAndDestr

#Region "PublicMethods"

        ''' <summary>
        ''' Clears the Ai's hole rank before the base reset, so last hand's rank is not kept until
        ''' both new pockets are set.
        ''' </summary>
        Friend Overrides Sub ResetMeForNextHand(ByVal inGameNumber As Integer)
            _usedKi.SetHoleRank = 0
            MyBase.ResetMeForNextHand(inGameNumber)
        End Sub

        Friend Overrides Sub SetPocket(ByVal inCard As Card, ByVal inWhichPocket As Integer)
            MyBase.SetPocket(inCard, inWhichPocket)
            _usedKi.SetPocketCard(inCard, inWhichPocket)
            ' The hole rank is computed only when pocket index 1 arrives and both pockets hold a
            ' card whose number is not -1; setting pocket 0 alone leaves the rank unchanged.
            If inWhichPocket = 1 AndAlso GetPocket(0).Number(True) <> -1 AndAlso GetPocket(1).Number(True) <> -1 Then _usedKi.SetHoleRank = HoleRank()
        End Sub

        Friend Overrides Sub CancelAllThreads()
            ' Does nothing before the first turn, when no calculation manager exists yet.
            If _calculationManager IsNot Nothing Then _calculationManager.CancelAllCalculationThreads()
        End Sub

        Friend Overrides Function HasARunningThread() As Boolean
            ' Reports False when no calculation has been started.
            If _calculationManager IsNot Nothing Then Return _calculationManager.StillBusy()
            Return False
        End Function

        ''' <summary>
        ''' This override and the next have no body, so nothing is done here when this seat has not
        ''' decided a move or whether to show.
        ''' </summary>
        Protected Overrides Sub DoActionIfPlayerDoesntDecideMove()
        End Sub

        Protected Overrides Sub DoActionIfPlayerDoesntDecideShowMuck()
        End Sub

        Friend Property UsedKi As Ai Implements IAiTablePlayer.UsedKi
            Set(ByVal value As Ai)
                _usedKi = value
            End Set
            Get
                Return _usedKi
            End Get
        End Property

#End Region 'PublicMethods

#Region "HandlesImplementationsAndInterfaceMethods"

        ''' <summary>
        ''' Called by the calculation manager when it finishes. Rows are read at this seat's
        ''' position counted without the seats from 0 up to this seat that do not play or sit out:
        ''' seat 4 with seats 1 and 2 sitting out reads row 2. Each count is divided by one
        ''' hundredth of NeededPerms, so 4500 of 10000 permutations gives 45.0; the third value is
        ''' whatever remains of 100.
        ''' </summary>
        Friend Sub CalculationCompleted() Implements ICalculation.CalculationCompleted
            Dim myWinistsCalculated As ULong(,) = _calculationManager.GetWinTieOverAll
            Dim myWinistsNormal(2) As Single
            Dim myIndexOfNeeded As Integer = SeatNumber
            For i = 0 To SeatNumber
                Select Case TableLogic.TablePlayersManager.Players(i).GetStateOfPlayer
                    Case StateOfPlayer.Doesntplay, StateOfPlayer.Sittingout
                        myIndexOfNeeded = myIndexOfNeeded - 1
                End Select
            Next
            'winDraw from view of Hero
            myWinistsNormal(0) = Convert.ToSingle(myWinistsCalculated(myIndexOfNeeded, 0) / (_calculationManager.NeededPerms / 100))
            'heroLoose
            myWinistsNormal(1) = Convert.ToSingle(myWinistsCalculated(myIndexOfNeeded, 1) / (_calculationManager.NeededPerms / 100))
            'draw
            myWinistsNormal(2) = 100.0F - myWinistsNormal(0) - myWinistsNormal(1)
            ' The Ai decides from the three percentages and this seat's hand value; the decision
            ' goes to DoDecisionReady for DoMyTurn to pick up after its wait.
            Me.DoDecisionReady(_usedKi.MakeDecision(myWinistsNormal, Me.CalcMyHandValue))
        End Sub

        Friend Sub CalculationCanceled() Implements ICalculation.CalculationCanceled
            'Canceling is not supported in online mode.
        End Sub

        ''' <summary>
        ''' A failed calculation still reports a fold so the turn can end; DoMyTurn then finds the
        ''' stored message and raises it as InternalErrorException.
        ''' </summary>
        Friend Sub CalculationError(ByVal inErrorMessage As String) Implements ICalculation.CalculationError
            _calculationErrorMessage = inErrorMessage
            DoDecisionReady(New DecisionFold(Nothing, Me))
        End Sub

        Friend Sub UpdateProgressBar() Implements ICalculation.UpdateProgressBar
            'Needs no functionality because Statusbar not supported in Client
        End Sub

#End Region 'HandlesImplementationsAndInterfaceMethods

#Region "OverriddenInheritedMethods"

        ''' <summary>
        ''' Runs the calculation on a BackgroundWorker and then blocks in WaitLastDecisionReadySynch
        ''' until a decision comes back through the ICalculation callbacks.
        ''' </summary>
        Friend Overrides Sub DoMyTurn()
            Me.HighLight(Color.LimeGreen)
            Dim myLanguageStrings As New LanguageStrings(Environment.NewLine, False, True)
            myLanguageStrings.AddString(Me.NameofPlayer, False, True)
            myLanguageStrings.AddString("strTurn", True, True)
            OnPrintAndAddToLog(New EventArguments.LanguageStringsEventArgs(myLanguageStrings))

            Dim myBackground As New System.ComponentModel.BackgroundWorker With {.WorkerReportsProgress = False, .WorkerSupportsCancellation = True}
            AddHandler myBackground.DoWork, AddressOf BackgroundWorkerDoWork
            ' Cleared before the worker starts, since CalculationError may run as soon as the
            ' calculation begins.
            _calculationErrorMessage = Nothing
            myBackground.RunWorkerAsync()

            WaitLastDecisionReadySynch()

            ' A stored error takes precedence over the fold that CalculationError reported.
            If _calculationErrorMessage IsNot Nothing Then
                Throw New InternalErrorException(_calculationErrorMessage)
            End If

            ' When the table is being left, whatever the Ai chose is replaced by a fold.
            If TableLogic.WantsToQuitTable Then
                LastDecision = New DecisionFold(Nothing, Me)
            End If

            If LastDecision Is Nothing Then Throw New InternalErrorException(My.Resources.Sprache.errIntNoDecision)
        End Sub

        Private Sub BackgroundWorkerDoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
            ' Assigning the field here makes the new manager visible to the callbacks,
            ' CancelAllThreads and HasARunningThread; it gets the players still able to win, the
            ' board, every seat, the deck and the table speed.
            _calculationManager = New CalculationManager(TableLogic.TablePlayersManager.GetPlayersWhoStillCanWin(), TableLogic.CurrentHandState.TableBridge, TableLogic.TablePlayersManager.Players, TableLogic.CurrentHandState.CardDeck, True, Me, Nothing, MyMoveCalled, Me, TableLogic.TableFormOptions.Speed)
            _calculationManager.BeginCalculationForAllThreads()
        End Sub

#End Region 'OverriddenInheritedMethods

#Region "DecisionMethods"

        ''' <summary>
        ''' Waits for the server's showdown question, whose content is not used here. Whether to
        ''' show is decided locally and sent as a message carrying this player, or Nothing when the
        ''' cards stay hidden, before the matching local show or muck. Any receive or send failure
        ''' becomes ClientOutOfSynchException.
        ''' </summary>
        Friend Overrides Function SendreceiveBeatQuMessage(ByVal inLanguage As LanguageStrings) As Card()
            Try
                MyClientTableLogic.SenderAndReceiver.ReceiveBeatQuestionMessage(TimeForAnswer.DecisionFromRemote)
            Catch ex As InvalidRemoteAnswerException
                Throw New ClientOutOfSynchException(ex.Message, ex)
            Catch ex As NoAnswerException
                Throw New ClientOutOfSynchException(ex.Message, ex)
            Catch ex As ReceiveFailedException
                Throw New ClientOutOfSynchException(ex.Message, ex)
            End Try
            If ShouldIShowMyCards(TableLogic.PotsManager) Then
                Try
                    MyClientTableLogic.SenderAndReceiver.SendShowdownMessageBeat(Me)
                Catch ex As SendFailedException
                    Throw New ClientOutOfSynchException(ex.Message, ex)
                End Try
                Return Me.ShowMyCards(inLanguage)
            Else
                Try
                    MyClientTableLogic.SenderAndReceiver.SendShowdownMessageBeat(Nothing)
                Catch ex As SendFailedException
                    Throw New ClientOutOfSynchException(ex.Message, ex)
                End Try
                Return Me.DoNotShowMyCards(inLanguage)
            End If
        End Function

        ''' <summary>
        ''' Before the raise is applied, the server's action question is read and its owed amount
        ''' compared with GetOwesPotts. If the server says 40 and this side computes 20, a warning
        ''' is logged and ClientOutOfSynchException is thrown without sending the decision;
        ''' otherwise the decision is sent.
        ''' </summary>
        Friend Overrides Function RaiseIt(ByVal inDecision As DecisionRaise) As TablePlayer
            Try
                Dim myReceivedMessage As OnlineMessages.ActionQuestionMessage = MyClientTableLogic.SenderAndReceiver.ReceiveActionQuestionMessage(TimeForAnswer.DecisionFromRemote)
                If myReceivedMessage.OweAmount <> GetOwesPotts Then
                    Dim myLangStrings As New LanguageStrings("strWarning", True, True)
                    myLangStrings.AddString(Environment.NewLine, False, True)
                    myLangStrings.AddFormatString("errMesWrongAmount", False, "ACTION? OWING", Convert.ToString(myReceivedMessage.OweAmount, Globalization.CultureInfo.InvariantCulture), Convert.ToString(GetOwesPotts, Globalization.CultureInfo.InvariantCulture))
                    OnPrintAndAddToLog(New EventArguments.LanguageStringsEventArgs(myLangStrings))
                    ' The same format text and arguments go to the log as language keys and into
                    ' the exception message, formatted in the invariant culture.
                    Throw New ClientOutOfSynchException(String.Format(Globalization.CultureInfo.InvariantCulture, My.Resources.Sprache.errMesWrongAmount, "ACTION? OWING", Convert.ToString(myReceivedMessage.OweAmount, Globalization.CultureInfo.InvariantCulture), Convert.ToString(GetOwesPotts, Globalization.CultureInfo.InvariantCulture)))
                End If
                MyClientTableLogic.SenderAndReceiver.SendDecisionMessage(inDecision)
            Catch ex As InvalidRemoteAnswerException
                Throw New ClientOutOfSynchException(ex.Message, ex)
            Catch ex As SendFailedException
                Throw New ClientOutOfSynchException(ex.Message, ex)
            Catch ex As NoAnswerException
                Throw New ClientOutOfSynchException(ex.Message, ex)
            Catch ex As ReceiveFailedException
                Throw New ClientOutOfSynchException(ex.Message, ex)
            End Try
            ' Reached only after the owed amounts matched and the decision was sent.
            Return MyBase.RaiseIt(inDecision)
        End Function

        ''' <summary>
        ''' Same exchange as RaiseIt: the owed amount is checked against the server and the decision
        ''' is sent before the base applies the call or check.
        ''' </summary>
        Friend Overrides Function CallOrCheckIt(ByVal inDecision As Decision) As TablePlayer
            Try
                Dim myReceivedMessage As OnlineMessages.ActionQuestionMessage = MyClientTableLogic.SenderAndReceiver.ReceiveActionQuestionMessage(TimeForAnswer.DecisionFromRemote)
                If myReceivedMessage.OweAmount <> GetOwesPotts Then
                    Dim myLangStrings As New LanguageStrings("strWarning", True, True)
                    myLangStrings.AddString(Environment.NewLine, False, True)
                    myLangStrings.AddFormatString("errMesWrongAmount", False, "ACTION? OWING", Convert.ToString(myReceivedMessage.OweAmount, Globalization.CultureInfo.InvariantCulture), Convert.ToString(GetOwesPotts, Globalization.CultureInfo.InvariantCulture))
                    OnPrintAndAddToLog(New EventArguments.LanguageStringsEventArgs(myLangStrings))
                    Throw New ClientOutOfSynchException(String.Format(Globalization.CultureInfo.InvariantCulture, My.Resources.Sprache.errMesWrongAmount, "ACTION? OWING", Convert.ToString(myReceivedMessage.OweAmount, Globalization.CultureInfo.InvariantCulture), Convert.ToString(GetOwesPotts, Globalization.CultureInfo.InvariantCulture)))
                End If
                MyClientTableLogic.SenderAndReceiver.SendDecisionMessage(inDecision)
            Catch ex As InvalidRemoteAnswerException
                Throw New ClientOutOfSynchException(ex.Message, ex)
            Catch ex As SendFailedException
                Throw New ClientOutOfSynchException(ex.Message, ex)
            Catch ex As NoAnswerException
                Throw New ClientOutOfSynchException(ex.Message, ex)
            Catch ex As ReceiveFailedException
                Throw New ClientOutOfSynchException(ex.Message, ex)
            End Try
            Return MyBase.CallOrCheckIt(inDecision)
        End Function

        ''' <summary>
        ''' Same exchange as RaiseIt; even a fold is applied locally only after the server's owed
        ''' amount matched and the decision went out.
        ''' </summary>
        Friend Overrides Function FoldIt(ByVal inDecision As DecisionFold) As TablePlayer
            Try
                Dim myReceivedMessage As OnlineMessages.ActionQuestionMessage = MyClientTableLogic.SenderAndReceiver.ReceiveActionQuestionMessage(TimeForAnswer.DecisionFromRemote)
                If myReceivedMessage.OweAmount <> GetOwesPotts Then
                    Dim myLangStrings As New LanguageStrings("strWarning", True, True)
                    myLangStrings.AddString(Environment.NewLine, False, True)
                    myLangStrings.AddFormatString("errMesWrongAmount", False, "ACTION? OWING", Convert.ToString(myReceivedMessage.OweAmount, Globalization.CultureInfo.InvariantCulture), Convert.ToString(GetOwesPotts, Globalization.CultureInfo.InvariantCulture))
                    OnPrintAndAddToLog(New EventArguments.LanguageStringsEventArgs(myLangStrings))
                    Throw New ClientOutOfSynchException(String.Format(Globalization.CultureInfo.InvariantCulture, My.Resources.Sprache.errMesWrongAmount, "ACTION? OWING", Convert.ToString(myReceivedMessage.OweAmount, Globalization.CultureInfo.InvariantCulture), Convert.ToString(GetOwesPotts, Globalization.CultureInfo.InvariantCulture)))
                End If
                MyClientTableLogic.SenderAndReceiver.SendDecisionMessage(inDecision)
            Catch ex As InvalidRemoteAnswerException
                Throw New ClientOutOfSynchException(ex.Message, ex)
            Catch ex As SendFailedException
                Throw New ClientOutOfSynchException(ex.Message, ex)
            Catch ex As NoAnswerException
                Throw New ClientOutOfSynchException(ex.Message, ex)
            Catch ex As ReceiveFailedException
                Throw New ClientOutOfSynchException(ex.Message, ex)
            End Try
            Return MyBase.FoldIt(inDecision)
        End Function

#End Region 'DecisionMethods

    End Class 'ClientAiTablePlayer

End Namespace 'Meltania.Gameplay.Players

' Drives the local human seat on an online client. The player interacts through the table
' controls, and every action is synchronized with the server. DoMyTurn shows the controls, starts
' the decision countdown and blocks until a decision is ready. The chosen action then runs
' RaiseIt, CallOrCheckIt or FoldIt. Each of these waits for the server's action question, checks
' the owed amount against local state, sends the decision, hides the controls and lets the base
' class apply it. For showdown, SendreceiveBeatQuMessage either decides automatically or asks the
' player and waits on TableLogic.WaitForAnswerSynch. That semaphore and AnswerGivenFromPlayer are
' shared with DoActionIfPlayerDoesntDecideShowMuck, which fills in the answer when the player lets
' the countdown run out.
Imports System.Globalization
Imports Meltania.Exceptions
Imports Meltania.Gameplay.EventArguments

Namespace Gameplay.Players
Friend Class ClientHumanTablePlayer
    Inherits ClientHeroTablePlayer


    Friend Sub New(ByVal inConnectedPlayer As ConnectedPlayer, ByVal inSeatNumber As Integer, ByVal inTable As TableLogic)
        MyBase.New(inConnectedPlayer, inSeatNumber, inTable)
    End Sub
    Protected Overrides Sub MuckMyCards()
        OpenMyCards(True)
    End Sub
    Protected Overrides Sub ShowUncontestedWinnerCards()
        OpenMyCards(False)
    End Sub
    ''' <summary>
    ''' This seat starts no worker threads of its own. Cancelling does nothing, and
    ''' HasARunningThread always reports False.
    ''' </summary>
    Friend Overrides Sub CancelAllThreads()
    End Sub
    Friend Overrides Function HasARunningThread() As Boolean
        Return False
    End Function
    ''' <summary>
    ''' This is the move-timeout path. It hides the controls first, then hands a check-or-fold
    ''' decision to DoDecisionReady, which is what the wait in DoMyTurn is waiting for.
    ''' </summary>
    Protected Overrides Sub DoActionIfPlayerDoesntDecideMove()
        TableLogic.MakeMyPlayersControlsVisible(False, Me)
        DoDecisionReady(Me.GetCheckOrFoldDecision)
    End Sub
    ''' <summary>
    ''' This is the show/muck-timeout path. It stores the automatic choice in AnswerGivenFromPlayer
    ''' before releasing the semaphore, so the waiting SendreceiveBeatQuMessage reads the answer
    ''' only after it is set.
    ''' </summary>
    Protected Overrides Sub DoActionIfPlayerDoesntDecideShowMuck()
        AnswerGivenFromPlayer = ShouldIShowMyCards(TableLogic.PotsManager)
        TableLogic.WaitForAnswerSynch.Release()
    End Sub

    ''' <summary>
    ''' Enables control buttons if the player should interact, starts the decision timer and shows its countdownbar and waits until a decision was made
    ''' </summary>
    Friend Overrides Sub DoMyTurn()
        ' Reading Pots(0) requires at least one pot to exist. Only the first pot is inspected.
        Dim firstPot As Pot = TableLogic.PotsManager.Pots(0)
        ' If the first pot holds money but contains only one player, the turn is resolved without
        ' showing any controls.
        If firstPot.MoneyInPot > 0 And firstPot.CountPlayers() = 1 Then
            ' we are not in the main pot and the pot only consists of me (that is the problem when one player is all-in) and I am the one who has the call
            If Not firstPot.IsPlayerInPot(Me) Then Throw New InternalErrorException(My.Resources.Sprache.errIntPlayerLeftInPot)
            ' This shortcut is allowed only for the small-blind player. Any other seat reaching it
            ' throws InternalErrorException.
            If Not Me Is TableLogic.CurrentHandState.GetSmallBlindPlayer Then Throw New InternalErrorException(My.Resources.Sprache.errIntSBPlayerInot)
            LastDecision = GetCallOrCheckDecision() ' we simply call the pot ourself first to avoid problems with an all-in player and not showing his cards, showing them is done by the beat algorithmus of the table
            Exit Sub
        End If
        ' starts countdown
        StartDecisionTimerAndShowCountDown()
        HighLight(Color.LimeGreen)
        TableLogic.MakeMyPlayersControlsVisible(True, Me)
        ' The log line is a new line, then the player's name, then the localized "strTurn" text.
        Dim content As New Common.LanguageStrings(Environment.NewLine, False, True)
        content.AddString(NameofPlayer, False, False)
        content.AddString("strTurn", True, True)
        OnPrintAndAddToLog(New LanguageStringsEventArgs(content))

        ' This blocks until a decision is ready, either from the player's controls or from the
        ' timeout path in DoActionIfPlayerDoesntDecideMove.
        WaitLastDecisionReadySynch()

        ' decision already happend
        StopDecisionTimerAndHideCountDown()
        ' When the table is being quit, any decision made is replaced with a fold, so the turn
        ' still ends with a decision.
        If TableLogic.WantsToQuitTable = True Then
            LastDecision = New Decisions.DecisionFold(Nothing, Me) ' we fold
        End If
    End Sub
    Friend Overrides Function RaiseIt(ByVal inDecision As Decisions.DecisionRaise) As TablePlayer
        Try
            ' The server's action question must arrive before the decision is sent. It is awaited
            ' with the remote-decision timeout.
            Dim wanted As OnlineMessages.ActionQuestionMessage = MyClientTableLogic.SenderAndReceiver.ReceiveActionQuestionMessage(Enums.TimeForAnswer.DecisionFromRemote)
            ' The server's owed amount must equal the local GetOwesPotts. For example, owing 40
            ' against a local 20 logs a warning with 40 and 20, then throws. The raise is then
            ' never sent and never applied.
            If wanted.OweAmount <> GetOwesPotts Then
                Dim content As New Common.LanguageStrings("strWarning", True, True)
                content.AddString(Environment.NewLine, False, True)
                content.AddFormatString("errMesWrongAmount", False, "ACTION? OWING", Convert.ToString(wanted.OweAmount, CultureInfo.InvariantCulture), Convert.ToString(GetOwesPotts, CultureInfo.InvariantCulture))
                OnPrintAndAddToLog(New LanguageStringsEventArgs(content))
                ' ClientOutOfSynchException is not among the catches below, so it leaves this
                ' method unchanged.
                Throw New ClientOutOfSynchException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesWrongAmount, "ACTION? OWING", Convert.ToString(wanted.OweAmount, CultureInfo.InvariantCulture), Convert.ToString(GetOwesPotts, CultureInfo.InvariantCulture)))
            End If
            MyClientTableLogic.SenderAndReceiver.SendDecisionMessage(inDecision)
        Catch ex As NoAnswerException
            Throw New ClientOutOfSynchException(ex.Message, ex)
        Catch ex As ReceiveFailedException
            Throw New ClientOutOfSynchException(ex.Message, ex)
        Catch ex As InvalidRemoteAnswerException
            Throw New ClientOutOfSynchException(ex.Message, ex)
        Catch ex As SendFailedException
            Throw New ClientOutOfSynchException(ex.Message, ex)
        End Try
        ' The controls are hidden and the base applies the raise only after the server exchange
        ' succeeded. A desync therefore leaves the local chips untouched.
        TableLogic.MakeMyPlayersControlsVisible(False, Me)
        Return MyBase.RaiseIt(inDecision)
    End Function
    Friend Overrides Function CallOrCheckIt(ByVal inDecision As Decisions.Decision) As TablePlayer
        Try
            ' This uses the same handshake as RaiseIt: wait for the action question, compare the
            ' owed amount, then send the decision.
            Dim wanted As OnlineMessages.ActionQuestionMessage = MyClientTableLogic.SenderAndReceiver.ReceiveActionQuestionMessage(Enums.TimeForAnswer.DecisionFromRemote)
            If wanted.OweAmount <> GetOwesPotts Then
                Dim content As New Common.LanguageStrings("strWarning", True, True)
                content.AddString(Environment.NewLine, False, True)
                content.AddFormatString("errMesWrongAmount", False, "ACTION? OWING", Convert.ToString(wanted.OweAmount, CultureInfo.InvariantCulture), Convert.ToString(GetOwesPotts, CultureInfo.InvariantCulture))
                OnPrintAndAddToLog(New LanguageStringsEventArgs(content))
                Throw New ClientOutOfSynchException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesWrongAmount, "ACTION? OWING", Convert.ToString(wanted.OweAmount, CultureInfo.InvariantCulture), Convert.ToString(GetOwesPotts, CultureInfo.InvariantCulture)))
            End If
            MyClientTableLogic.SenderAndReceiver.SendDecisionMessage(inDecision)
        Catch ex As NoAnswerException
            Throw New ClientOutOfSynchException(ex.Message, ex)
        Catch ex As ReceiveFailedException
            Throw New ClientOutOfSynchException(ex.Message, ex)
        Catch ex As InvalidRemoteAnswerException
            Throw New ClientOutOfSynchException(ex.Message, ex)
        Catch ex As SendFailedException
            Throw New ClientOutOfSynchException(ex.Message, ex)
        End Try
        ' The local call or check is applied only after the server has received the decision.
        TableLogic.MakeMyPlayersControlsVisible(False, Me)
        Return MyBase.CallOrCheckIt(inDecision)
    End Function
    Friend Overrides Function FoldIt(ByVal inDecision As Decisions.DecisionFold) As TablePlayer
        Try
            ' A fold still waits for the action question and checks the owed amount, so the server
            ' sees every action in the same order.
            Dim wanted As OnlineMessages.ActionQuestionMessage = MyClientTableLogic.SenderAndReceiver.ReceiveActionQuestionMessage(Enums.TimeForAnswer.DecisionFromRemote)
            If wanted.OweAmount <> GetOwesPotts Then
                Dim content As New Common.LanguageStrings("strWarning", True, True)
                content.AddString(Environment.NewLine, False, True)
                content.AddFormatString("errMesWrongAmount", False, "ACTION? OWING", Convert.ToString(wanted.OweAmount, CultureInfo.InvariantCulture), Convert.ToString(GetOwesPotts, CultureInfo.InvariantCulture))
                OnPrintAndAddToLog(New LanguageStringsEventArgs(content))
                Throw New ClientOutOfSynchException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesWrongAmount, "ACTION? OWING", Convert.ToString(wanted.OweAmount, CultureInfo.InvariantCulture), Convert.ToString(GetOwesPotts, CultureInfo.InvariantCulture)))
            End If
            MyClientTableLogic.SenderAndReceiver.SendDecisionMessage(inDecision)
        Catch ex As NoAnswerException
            Throw New ClientOutOfSynchException(ex.Message, ex)
        Catch ex As ReceiveFailedException
            Throw New ClientOutOfSynchException(ex.Message, ex)
        Catch ex As InvalidRemoteAnswerException
            Throw New ClientOutOfSynchException(ex.Message, ex)
        Catch ex As SendFailedException
            Throw New ClientOutOfSynchException(ex.Message, ex)
        End Try
        ' As with the other actions, the controls are hidden and the base fold runs only after a
        ' successful send.
        TableLogic.MakeMyPlayersControlsVisible(False, Me)
        Return MyBase.FoldIt(inDecision)
    End Function

    ''' <summary>
    ''' Waits for a BeatQuestionMessage, decides or asks whether to show or muck the cards and answers it
    ''' </summary>
    ''' <param name="inLanguage">language for the outputs</param>
    Friend Overrides Function SendreceiveBeatQuMessage(ByVal inLanguage As Common.LanguageStrings) As Common.Card()
        Try
            ' Only a receive failure is wrapped here. Send failures are wrapped separately in each
            ' branch below.
            MyClientTableLogic.SenderAndReceiver.ReceiveBeatQuestionMessage(Enums.TimeForAnswer.DecisionFromRemote)
        Catch ex As Exceptions.NoAnswerException
            Throw New ClientOutOfSynchException(ex.Message, ex)
        Catch ex As Exceptions.InvalidRemoteAnswerException
            Throw New ClientOutOfSynchException(ex.Message, ex)
        Catch ex As Exceptions.ReceiveFailedException
            Throw New ClientOutOfSynchException(ex.Message, ex)
        End Try

        ' With AutoMuck, ShouldIShowMyCards decides from the pots without asking the player.
        If TableLogic.TableFormOptions.AutoMuck Then
            If ShouldIShowMyCards(TableLogic.PotsManager) Then
                Try
                    ' Passing Me sends this seat's cards as a show, and passing Nothing sends a
                    ' muck. In both cases the server is answered before the local reveal or hide.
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
                Return DoNotShowMyCards(inLanguage)
            End If
        Else
            ' The prompt is built on a clone, so inLanguage stays unchanged for the ShowMyCards
            ' and DoNotShowMyCards calls below.
            Dim askLang As Common.LanguageStrings = inLanguage.Clone()
            askLang.AddString("strYourTurn", True, False)
            OnAskQuestion(Me, New LanguageStringsEventArgs(askLang))
            StartShowMuckTimerAndShowCountDown()
            ' This blocks until WaitForAnswerSynch is released, either by the player's answer or
            ' by DoActionIfPlayerDoesntDecideShowMuck when the countdown expires.
            ' AnswerGivenFromPlayer holds the result.
            TableLogic.WaitForAnswerSynch.WaitOne()
            ' The countdown is stopped and the question hidden only after the wait, so the prompt
            ' stays visible while the answer is pending.
            StopShowMuckTimerAndHideCountDown()
            OnHideQuestion()
            If AnswerGivenFromPlayer = False Then
                Try
                    MyClientTableLogic.SenderAndReceiver.SendShowdownMessageBeat(Nothing)
                Catch ex As SendFailedException
                    Throw New ClientOutOfSynchException(ex.Message, ex)
                End Try
                Return DoNotShowMyCards(inLanguage)
            Else
                Try
                    MyClientTableLogic.SenderAndReceiver.SendShowdownMessageBeat(Me)
                Catch ex As SendFailedException
                    Throw New ClientOutOfSynchException(ex.Message, ex)
                End Try
                Return ShowMyCards(inLanguage)
            End If
        End If
    End Function
End Class
End Namespace

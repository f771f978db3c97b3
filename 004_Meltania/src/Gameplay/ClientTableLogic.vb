' Runs the client side of an online table by overriding the hand flow of TableLogic. The button,
' hole cards and board cards are read from one SenderAndReceiver, and each received message is
' acknowledged with an OK message. Transport failures and card conflicts in these steps are
' rethrown as ClientOutOfSynchException. PreEndHand, DoTheOpeningOfCards, DetermineWinner and
' InitForNextHand run the showdown and close the hand. Chat and plain-text sends share one lock,
' so each send finishes with its acknowledgement before another of these sends starts.
Imports System.Globalization
Imports Meltania.My.Resources
Imports Meltania.Common
Imports Meltania.Common.Module1
Imports Meltania.Exceptions
Imports Meltania.Gameplay.EventArguments
Imports Meltania.Gameplay.OnlineMessages
Imports Meltania.Gameplay.Players

Namespace Gameplay
Friend NotInheritable Class ClientTableLogic
    Inherits TableLogic
    Implements IOnlineTableLogic
    ''' <summary>
    ''' Raised only through OnAddChatMessage. AddChatMessageAndSpreadToOthers raises it for the
    ''' local table and sends nothing further.
    ''' </summary>
    Friend Event AddChatMessageEvent(sender As Object, e As StringEventArgs)

    ''' <summary>
    ''' Declared WithEvents so that IntermediateReceived can handle its IntermediateReceived event.
    ''' The same instance carries every receive and send in this class.
    ''' </summary>
    Private WithEvents _senderAndReceiver As SenderAndReceiver
    ''' <summary>
    ''' Guards only SendChatMessage and SendPlainMessage.
    ''' </summary>
    Private ReadOnly _lockObject As Object


    ''' <summary>
    ''' The connection is taken from the first connected player, so inConnectedPlayers must hold at
    ''' least one entry.
    ''' </summary>
    Friend Sub New(inSb As Integer, _
                   inBb As Integer, _
                   inGameType As GameType, _
                   inConnectedPlayers As IReadOnlyList(Of ConnectedPlayer))
        MyBase.New(inSb, inBb, inGameType, inConnectedPlayers)
        _senderAndReceiver = inConnectedPlayers(0).SenderAndReceiver
        _lockObject = New Object
    End Sub


    Friend ReadOnly Property SenderAndReceiver As SenderAndReceiver
        Get
            Return _senderAndReceiver
        End Get
    End Property


    ''' <summary>
    ''' CType throws InvalidCastException if the inherited TablePlayersManager is not a
    ''' ClientPlayersManager.
    ''' </summary>
    Private ReadOnly Property ClientPlayersManager() As ClientPlayersManager
        Get
            Return CType(TablePlayersManager, ClientPlayersManager)
        End Get
    End Property


    Protected Overrides Sub ShutDownSenderAndReceiver()
        _senderAndReceiver.ShutMeDown(Enums.ShutDownReason.ManualStopException)
    End Sub

    ''' <summary>
    ''' The empty first pot is dropped before the loop so that no heading is built for it. Each pot
    ''' line shows its amount in invariant culture; a pot of 150 adds "' (150): ". The pot's winners
    ''' are paid, then sorted. The hero player receives one winner message per winner, so with two
    ''' winners in one pot the hero gets two messages. showWinnerHand is passed through to
    ''' PayToWinnersInOfPot.
    ''' </summary>
    Protected Overrides Function DetermineWinner(showWinnerHand As Boolean) As LanguageStrings
        PotsManager.RemoveFirstPotIfEmpty()

        Dim outWinningString As New LanguageStrings(Environment.NewLine, False, True)

        For Each KPot In PotsManager.Pots
            outWinningString.AddString("strWinnersOf", True, True)
            outWinningString.AddLanguageStrings(PotsManager.GetPotName(KPot))
            outWinningString.AddString("' (" & Convert.ToString(KPot.MoneyInPot, CultureInfo.InvariantCulture) & "): ", _
                                       False, False)
            outWinningString.AddString(Environment.NewLine, False, True)

            outWinningString.AddLanguageStrings(KPot.PayToWinnersInOfPot(showWinnerHand))
            ' Sorting happens after payment, so the winner messages below follow the sorted order.
            KPot.SortWinnerPlayers()
            For i = 0 To KPot.GetNrWinners - 1
                Dim WinnerPlayer As TablePlayer = KPot.WinnerPlayersInPot(i)
                GetHeroClientPlayer.ReceiveWinnerMessage(WinnerPlayer.MoneyWonInHand, WinnerPlayer)
            Next
        Next

        ' Runs after all pots are paid, so busted status reflects the final stacks.
        TablePlayersManager.HighLightWinnersAndSetBusted()

        outWinningString.AddString(Environment.NewLine, False, True)
        outWinningString.AddFormatString("strGameEnds", True, Convert.ToString(CurrentHandState.GetHandNumber, CultureInfo.InvariantCulture), Nothing, Nothing)
        outWinningString.AddString(Environment.NewLine, False, True)
        Return outWinningString

    End Function

    ''' <summary>
    ''' The null check must come first, because the loop ends only when it reaches
    ''' inWhoHasToShowFirst again.
    ''' </summary>
    Protected Overrides Sub DoTheOpeningOfCards(inWhoHasToShowFirst As TablePlayer)
        PotsManager.RemoveFirstPotIfEmpty()
        If inWhoHasToShowFirst Is Nothing Then _
           Throw New InternalErrorException(Sprache.errIntNoPlayerShows)



        Dim sm1stOpener As TablePlayer = inWhoHasToShowFirst
        Dim stringWhobeatWhom As New LanguageStrings

        ' Walks once around the players still in the game or all-in. The first player gets a show
        ' query and every later one a beat query, all appending to stringWhobeatWhom. With A, B
        ' and C seated and B first, B shows, then C and A are asked to beat, and the loop stops
        ' back at B.
        Do
            If inWhoHasToShowFirst Is sm1stOpener Then
                sm1stOpener.SendreceiveShowQuMessage(stringWhobeatWhom)

            Else
                sm1stOpener.SendreceiveBeatQuMessage(stringWhobeatWhom)
            End If
            sm1stOpener = TablePlayersManager.GetNextPlayer(sm1stOpener, Enums.NextPlayerMode.InTheGamePlusAllIn)

        Loop Until sm1stOpener Is inWhoHasToShowFirst


        ' The log receives the showdown heading, then who beats whom, then the winners; the next
        ' hand is prepared after that.
        OnPrintAndAddToLog(Me, New LanguageStringsEventArgs(New LanguageStrings(Environment.NewLine & _
                                                          "Showdown:" & Environment.NewLine, False, True)))

        'Print: wer schlägt wen?
        OnPrintAndAddToLog(Me, New LanguageStringsEventArgs(stringWhobeatWhom))

        'Determine Winner of this Pot

        OnPrintAndAddToLog(Me, New LanguageStringsEventArgs(DetermineWinner(True)))

        InitForNextHand()
    End Sub

    ''' <summary>
    ''' Blocks the calling thread for 2500 ms before any reset.
    ''' </summary>
    Protected Overrides Sub InitForNextHand()
    
        'End of Hand Aktions
        Threading.Thread.Sleep(2500)

        ' The busted list is read and reported before the players are reset for the next hand.
        Dim bustedplayers = TablePlayersManager.BustedPlayersInLastHand
        If bustedplayers.Count > 0 Then
            GetHeroClientPlayer.ReceiveBustedMessage(bustedplayers)
        End If
        ' Statistics use the stage reached and the started flag of the ending hand, so this call
        ' must come before InitMeForNextHand.
        FormStats.IncrementHandCorrStage(CurrentHandState.GetHandStage, CurrentHandState.GetStartedIntoHand)
        TablePlayersManager.ResetAllPlayersForNextHand(CurrentHandState.GetHandNumber)
        CurrentHandState.InitMeForNextHand(Nothing)
        PotsManager.Pots.Clear()
        PlaySoundMischen(TableFormOptions.Sounds, TableFormOptions.MessageBoxDetail)
        ' Runs after the hand state is reset, so a blind increase applies to the coming hand.
        GameType.MaybeIncreaseBlinds(CurrentHandState)
        OnInitForNextHandGui()
        ' A count of one after the reset means only one player is left, and the hero gets the
        ' game-over message.
        If CurrentHandState.GetNumberOfPlayers = 1 Then
            GetHeroClientPlayer.ReceivegameOverMessage(TablePlayersManager.LastPlayerStanding)
        End If
    End Sub

    ''' <summary>
    ''' Returns False when the hand ended uncontested; in that case it has already been paid out and
    ''' reset through InitForNextHand. Returns True when a showdown follows, after the pocket cards
    ''' have been collected and AnimatedBridgePreEnd has run. Preflop completion uses its own text
    ''' key.
    ''' </summary>
    Protected Overrides Function PreEndHand() As Boolean

        'Set In/Out text,
        'Answer who beats whom, set in small vewiw, and big Txtmessages

        Dim outstring As New LanguageStrings(Environment.NewLine, False, True)

        Select Case CurrentHandState.GetHandStage
            Case Enums.StageOfHand.Preflop
                outstring.AddFormatString("strStageCompleted", _
                                          True, _
                                          CurrentHandState.NameOfCurrentStage, Nothing, Nothing)
            Case Else
                outstring.AddFormatString("strStageAfterCompleted", _
                                          True, _
                                          CurrentHandState.NameOfCurrentStage, Nothing, Nothing)
        End Select

        OnPrintAndAddToLog(Me, New LanguageStringsEventArgs(outstring))
        ' Sets the first player to show to the next player after the dealer. The uncontested
        ' branch relies on this to find the sole player left.
        CurrentHandState.SetNextFromDealerAsWhohasToShow1St()

        Dim nrPlayersWhoCanStillWin = TablePlayersManager.GetPlayersWhoStillCanWin
        ' Only one player can win, so the hand closes without a showdown. The pots are set for a
        ' single player, and DetermineWinner(False) pays out without showing the hand.
        If nrPlayersWhoCanStillWin = 1 Then
            Dim CurrentlyLastStandingPlayer = CurrentHandState.GetWhoHasToShow1St

            outstring = New LanguageStrings(CurrentlyLastStandingPlayer.NameofPlayer, False, False)
            outstring.AddString("strUncontested", True, False)
            OnSetTxtMessageAfterHand(Me, New LanguageStringsBooleanEventArgs(outstring, True))

            CurrentlyLastStandingPlayer.DoIsLastPlayerStuff()

            PotsManager.SetValueForOnePlayerLeftInPots()

            
            OnPrintAndAddToLog(Me, New LanguageStringsEventArgs(DetermineWinner(False)))

            InitForNextHand()

            Return False

        Else
            'Showdown, 1.

            outstring = New LanguageStrings("strShowdown", True, False)
            OnSetTxtMessageAfterHand(Me, New LanguageStringsBooleanEventArgs(outstring, True))

            '1. Spieler muß immer showen


            Dim first As TablePlayer = TablePlayersManager.GetNextPlayer(CurrentHandState.GetDealer, Enums.NextPlayerMode.InTheGamePlusAllIn)
            ' Asks the players in seat order, starting after the dealer, for exactly
            ' nrPlayersWhoCanStillWin show replies.
            For i = 1 To nrPlayersWhoCanStillWin
                Dim pocketcards = first.SendreceiveShowQuMessage(outstring)

                ' The hero's pockets were already set and removed from the deck in
                ' DoTheCardDealing. For other players, the received cards are removed from the
                ' local deck. A card the deck rejects means client and server disagree, which is
                ' reported as out of sync.
                If Not first.Equals(GetHeroClientPlayer) Then
                    Try
                        CurrentHandState.CardDeck.DealPockets(pocketcards)
                    Catch ex As InvalidCardException
                        Throw New ClientOutOfSynchException( _
                            String.Format(CultureInfo.InvariantCulture, Sprache.errClientReceive, "SHOW?", ex.Message))
                    End Try

                    first.SetPockets(pocketcards)
                End If

                first.OpenMyCards(False)

                first = TablePlayersManager.GetNextPlayer(first, Enums.NextPlayerMode.InTheGamePlusAllIn)
            Next


            AnimatedBridgePreEnd()

            Return True
        End If
    End Function

    ''' <summary>
    ''' Other EventArgs types are ignored. A request marked ClientToServer should never arrive at a
    ''' client, so it is treated as an internal error. Otherwise the message runs against this
    ''' table.
    ''' </summary>
    Private Sub IntermediateReceived(sender As Object, e As EventArgs) Handles _senderAndReceiver.IntermediateReceived
        If e IsNot Nothing Then
            Dim irea As IntermediateRequestEventArgs = TryCast(e, IntermediateRequestEventArgs)
            If irea IsNot Nothing Then
                If irea.IntermediateRequestMessage.Direction = Enums.SendDirection.ClientToServer Then
                    Throw New InternalErrorException( _
                        String.Format(CultureInfo.InvariantCulture, _
                                      Sprache.errReceivedWrongDirection, _
                                      Sprache.strClient, Sprache.strServer))
                End If

                irea.IntermediateRequestMessage.Execute(Me, Nothing)
            End If
        End If
    End Sub

    ''' <summary>
    ''' On the client this only raises the local chat event.
    ''' </summary>
    Private Sub AddChatMessageAndSpreadToOthers(chatMessageText As String, inConcernedPlayer As OnlineTablePlayer) _
        Implements IOnlineTableLogic.AddChatMessageAndSpreadToOthers
        OnAddChatMessage(Me, New StringEventArgs(chatMessageText))
    End Sub

    ''' <summary>
    ''' Shows an error box with the unexpected text, then tries to leave the table.
    ''' </summary>
    Friend Sub DealWithInvalidMessage(receivedText As String, inConcernedPlayer As OnlineTablePlayer) _
        Implements IOnlineTableLogic.DealWithInvalidMessage
        ShowMsgBox(String.Format(CultureInfo.InvariantCulture, Sprache.errMesNotExpected, Sprache.strValid, receivedText), False)
        TryToQuitTable()
    End Sub

    Protected Sub OnAddChatMessage(sender As Object, ByVal e As StringEventArgs)
        RaiseEvent AddChatMessageEvent(sender, e)
    End Sub

    ''' <summary>
    ''' The player is looked up by name in the client players manager and marked offline.
    ''' </summary>
    Private Sub MarkPlayerAsOffline(inNameOfPlayer As String) Implements IOnlineTableLogic.MarkPlayerAsOffline
        ClientPlayersManager.GetClientRemoteOnlinePlayerByName(inNameOfPlayer).SetOfflineState(True)
    End Sub

    ''' <summary>
    ''' Only Flop, Turn and River receive cards; any other stage returns a string holding just a
    ''' newline. Each card message is acknowledged with OK before the cards are dealt into the hand
    ''' state. The card sound count is 3 for the flop and 1 for the turn and the river.
    ''' </summary>
    Protected Overrides Function DealCardToBridge() As LanguageStrings
        Dim return1 As New LanguageStrings(Environment.NewLine, False, True)
        Dim outputString As String

        Select Case CurrentHandState.GetHandStage
            Case Enums.StageOfHand.Flop
                Dim flop1 As FlopMessage
                Try
                    flop1 = _senderAndReceiver.ReceiveFlopMessage
                    _senderAndReceiver.SendOkMessage()

                Catch ex As Exception When TypeOf ex Is InvalidRemoteAnswerException OrElse TypeOf ex Is NoAnswerException _
                    OrElse TypeOf ex Is SendFailedException OrElse TypeOf ex Is ReceiveFailedException
                    Throw New ClientOutOfSynchException( _
                        String.Format(CultureInfo.InvariantCulture, Sprache.errClientReceive, "FLOP", ex.Message))
                End Try
               

                outputString = CurrentHandState.DealFlop(flop1)

                return1.AddString(outputString, False, True)
                PlaySoundKartenGeben(3, TableFormOptions.Sounds, TableFormOptions.MessageBoxDetail)

            Case Enums.StageOfHand.Turn
                Dim turn1 As TurnMessage
                Try
                    turn1 = _senderAndReceiver.ReceiveTurnMessage()
                    _senderAndReceiver.SendOkMessage()

                Catch ex As Exception When TypeOf ex Is InvalidRemoteAnswerException OrElse TypeOf ex Is NoAnswerException _
                    OrElse TypeOf ex Is SendFailedException OrElse TypeOf ex Is ReceiveFailedException
                    Throw New ClientOutOfSynchException( _
                        String.Format(CultureInfo.InvariantCulture, Sprache.errClientReceive, "TURN", ex.Message))
                End Try
                

                outputString = CurrentHandState.DealTurn(turn1)
                return1.AddString(outputString, False, True)
                PlaySoundKartenGeben(1, TableFormOptions.Sounds, TableFormOptions.MessageBoxDetail)

            Case Enums.StageOfHand.River
                Dim river1 As RiverMessage
                Try
                    river1 = _senderAndReceiver.ReceiveRiverMessage
                    _senderAndReceiver.SendOkMessage()
                Catch ex As Exception When TypeOf ex Is InvalidRemoteAnswerException OrElse TypeOf ex Is NoAnswerException _
                    OrElse TypeOf ex Is SendFailedException OrElse TypeOf ex Is ReceiveFailedException
                    Throw New ClientOutOfSynchException( _
                        String.Format(CultureInfo.InvariantCulture, Sprache.errClientReceive, "RIVER", ex.Message))
                End Try
                

                outputString = CurrentHandState.DealRiver(river1)
                return1.AddString(outputString, False, True)
                PlaySoundKartenGeben(1, TableFormOptions.Sounds, TableFormOptions.MessageBoxDetail)
        End Select


        Return return1
    End Function

    ''' <summary>
    ''' Only a hero who takes part receives a deal message. The pockets are removed from the local
    ''' deck, set on the hero, and then acknowledged with OK. The visual dealing runs for everyone
    ''' in either case.
    ''' </summary>
    Protected Overrides Sub DoTheCardDealing()
        Dim hero1 As ClientHeroTablePlayer = GetHeroClientPlayer
        If hero1.GetStateOfPlayer <> Enums.StateOfPlayer.Doesntplay Then
            Dim deal As DealMessage
            Dim pockets1() As Card


            Try
                deal = _senderAndReceiver.ReceiveDealMessage()
            Catch ex As Exception When TypeOf ex Is InvalidRemoteAnswerException OrElse TypeOf ex Is NoAnswerException _
                OrElse TypeOf ex Is InvalidCardException OrElse TypeOf ex Is ReceiveFailedException
                Throw New ClientOutOfSynchException( _
                        String.Format(CultureInfo.InvariantCulture, Sprache.errClientReceive, "DEAL", ex.Message))
            End Try
            pockets1 = deal.ReceivedCards()
            
            
            Try
                CurrentHandState.CardDeck.DealPockets(pockets1)
            Catch ex As InvalidCardException
                Throw New ClientOutOfSynchException( _
                        String.Format(CultureInfo.InvariantCulture, Sprache.errClientReceive, "DEAL", ex.Message))
            End Try

            hero1.SetPockets(pockets1)
            Try
                _senderAndReceiver.SendOkMessage()
            Catch ex As SendFailedException
                Throw New ClientOutOfSynchException( _
                        String.Format(CultureInfo.InvariantCulture, Sprache.errClientSend, "OK", ex.Message))
            End Try

        End If

        TablePlayersManager.DoOpticalDealing(CurrentHandState.GetDealer, False)
    End Sub

    ''' <summary>
    ''' A cast of the same hero player that GetHeroClientPlayer returns, typed for the
    ''' IOnlineTableLogic interface.
    ''' </summary>
    Friend ReadOnly Property GetHeroOnlinePlayer As OnlineTablePlayer Implements IOnlineTableLogic.GetHeroOnlinePlayer
        Get
            Return CType(TablePlayersManager.GetHeroPlayer, OnlineTablePlayer)
        End Get
    End Property

    Friend ReadOnly Property GetHeroClientPlayer As ClientHeroTablePlayer
        Get
            Return CType(TablePlayersManager.GetHeroPlayer, ClientHeroTablePlayer)
        End Get
    End Property


    ''' <summary>
    ''' The lock covers both the send and the wait for the chat acknowledgement, so a concurrent
    ''' send cannot take this acknowledgement. ManualStopListeningException is wrapped as well, so a
    ''' stopped listener also surfaces as out of sync.
    ''' </summary>
    Friend Sub SendChatMessage(inMessage As String)
        SyncLock _lockObject
            Try
                _senderAndReceiver.SendChatMessage(inMessage)
                _senderAndReceiver.ReceiveChatOkMessage()
                Return

            Catch ex As Exception When TypeOf ex Is InvalidRemoteAnswerException OrElse TypeOf ex Is SendFailedException _
                OrElse TypeOf ex Is NoAnswerException OrElse TypeOf ex Is ReceiveFailedException _
                OrElse TypeOf ex Is ManualStopListeningException

                Throw New ClientOutOfSynchException(ex.Message, ex)
            End Try
        End SyncLock
    End Sub

    ''' <summary>
    ''' Forwards the interface call to the Friend method, so both paths take the same lock.
    ''' </summary>
    Private Sub SendChatMessage1(inMessage As String) Implements IOnlineTableLogic.SendChatMessage
        SendChatMessage(inMessage)
    End Sub

    Friend Sub SendPlainMessage(inMessage As String)
        SyncLock _lockObject
            Try
                _senderAndReceiver.SendPlainText(inMessage)
                _senderAndReceiver.ReceiveChatOkMessage()
                Return

            Catch ex As Exception When TypeOf ex Is InvalidRemoteAnswerException OrElse TypeOf ex Is SendFailedException _
                OrElse TypeOf ex Is NoAnswerException OrElse TypeOf ex Is ReceiveFailedException _
                OrElse TypeOf ex Is ManualStopListeningException

                Throw New ClientOutOfSynchException(ex.Message, ex)
            End Try
        End SyncLock
    End Sub

    Private Sub SendPlainMessage1(inMessage As String) Implements IOnlineTableLogic.SendPlainMessage
        SendPlainMessage(inMessage)
    End Sub

    ''' <summary>
    ''' Reads the button message first, finds the dealer among the table players by name, marks the
    ''' dealer image, and acknowledges with OK only after a match is found.
    ''' </summary>
    Protected Overrides Sub InitGame()
        'receive ButtonMessage

        Dim button1 As ButtonMessage
        Try
            button1 = _senderAndReceiver.ReceiveButtonMessage
        Catch ex As Exception When TypeOf ex Is InvalidRemoteAnswerException OrElse TypeOf ex Is ReceiveFailedException _
            OrElse TypeOf ex Is NoAnswerException
            Throw New ClientOutOfSynchException(ex.Message, ex)
        End Try
        

        ' Cleared first so that the check below sees only a match from this message. If several
        ' players share the name, the last match in the list becomes the dealer.
        CurrentHandState.SetDealer = Nothing


        For Each smThisPlayer In TablePlayersManager.Players
            If smThisPlayer.NameofPlayer = button1.ButtonPlayer Then
                CurrentHandState.SetDealer = smThisPlayer
            End If
        Next

        If CurrentHandState.GetDealer Is Nothing Then
            Throw New ClientOutOfSynchException(String.Format(CultureInfo.InvariantCulture, _
                                                              Sprache.errMesRecWrongPlayer, "BUTTON", _
                                                              button1.ButtonPlayer, Sprache.strValidPlayer))
        Else
            CurrentHandState.GetDealer.SetDealerImage(True)
        End If

        Try
            _senderAndReceiver.SendOkMessage()
        Catch ex As SendFailedException
            Throw New ClientOutOfSynchException(ex.Message, ex)
        End Try
    End Sub


End Class
End Namespace

Imports Meltania.Gameplay.Players
Imports Meltania.Common
Imports Meltania.Exceptions
Imports Meltania.Enums
Imports Meltania.Gameplay.OnlineMessages
Imports Meltania.Gameplay.EventArguments
Imports System.Globalization

Namespace Gameplay

''' <summary>
''' TableLogic for a server. Manages one poker table.
''' </summary>
Friend NotInheritable Class ServerTableLogic
    Inherits TableLogic
    Implements IOnlineTableLogic

    ''' <summary>
    ''' Delivers a chat message from the server GUI to the server table logic.
    ''' </summary>
    Friend Event AddChatMessageEvent(ByVal sender As Object, ByVal e As StringEventArgs)

    ''' <summary>
    ''' Initializes this table on the server.
    ''' </summary>
    Friend Sub New(ByVal inSb As Integer, ByVal inBb As Integer, ByVal inNewStackSize As Integer, _
    ByVal inGameType As GameType, ByVal inConnectedPlayers As IReadOnlyList(Of ConnectedPlayer))
        MyBase.New(inSb, inBb, inGameType, inConnectedPlayers, inNewStackSize)

        ' Seats 0 to 9 are walked, and only remote players get the handler, so requests arriving
        ' on their connections reach HandleIntermediateRequest.
        For p As Integer = 0 To 9 Step 1
            If TypeOf ServerPlayersManager.Players()(p) Is ServerRemoteTablePlayer Then
                'werden Nachrichten empfangen, die einer Antwort bedürfen, so wird eine entsprechende Antwort losgeschickt.
                AddHandler DirectCast(ServerPlayersManager.Players()(p), ServerRemoteTablePlayer).SenderAndReceiver.IntermediateReceived, AddressOf Me.HandleIntermediateRequest
            End If
        Next p
#If DEBUG Then
        ' A server table is expected to have no hero player; this check runs only in debug builds.
        Debug.Assert(TablePlayersManager.GetHeroPlayer Is Nothing, _
            "...und was zum Teufel macht denn der heroPlayer bei einem UDP-ServerTisch???")
#End If
    End Sub

    ''' <summary>
    ''' Dispose, part 1: Inform everyone about the server shut down.
    ''' </summary>
    Protected Overrides Sub ShutDownSenderAndReceiver()
        ServerPlayersManager.ShutAllRemotesDown()
    End Sub

    ''' <summary>
    ''' The typed recent Players Manager (shortcut)
    ''' </summary>
    Friend ReadOnly Property ServerPlayersManager() As ServerPlayersManager
        Get
            ' DirectCast throws InvalidCastException if the base class holds any other players
            ' manager type.
            Return DirectCast(TablePlayersManager, ServerPlayersManager)
        End Get
    End Property

    ''' <summary>
    ''' The winner is determined. Pays the winner to the players and gives feedback.
    ''' </summary>
    Protected Overrides Function DetermineWinner(ByVal showWinnerHand As Boolean) As LanguageStrings
        ' Runs before the loop so an empty first pot gets no winner lines and no payout.
        PotsManager.RemoveFirstPotIfEmpty()

        Dim myTxt As New LanguageStrings()

        'For every Pot we have
        For Each curPot As Pot In PotsManager.Pots
            myTxt.AddString(Environment.NewLine, False, True)
            myTxt.AddString("strWinnersOf", True, True)
            myTxt.AddLanguageStrings(PotsManager.GetPotName(curPot))
            ' InvariantCulture keeps the amount free of culture-specific formatting, so the log
            ' reads the same on every machine.
            myTxt.AddString(" ' (" + Convert.ToString(curPot.MoneyInPot, CultureInfo.InvariantCulture) + _
                    "): " + Environment.NewLine, False, True)
            ' Paying happens here, before the winners are sorted and spread to the clients.
            myTxt.AddLanguageStrings(curPot.PayToWinnersInOfPot(showWinnerHand))

            'ensures, that all is set for animation
            curPot.SortWinnerPlayers()
            ' A player who wins several pots is spread once for each pot.
            For winner As Integer = 0 To curPot.GetNrWinners - 1 Step 1
                Dim curPlayer As TablePlayer = curPot.WinnerPlayersInPot(winner)

                ServerPlayersManager.SpreadWinner(curPlayer, curPlayer.MoneyWonInHand)
            Next winner

        Next curPot

        'in the GUI, the winners are intensified by other colours
        TablePlayersManager.HighLightWinnersAndSetBusted()

        myTxt.AddString(Environment.NewLine, False, True)
        ' The hand number is read before InitForNextHand resets the hand state.
        myTxt.AddFormatString("strGameEnds", True, _
            Convert.ToString(CurrentHandState.GetHandNumber, CultureInfo.InvariantCulture), Nothing, Nothing)
        myTxt.AddString(Environment.NewLine, False, True)

        Return myTxt
    End Function

    ''' <summary>
    ''' Here, the evaluation of the bridge atSingleShowdown to find the winner, is done.
    ''' Everyone, starting with inFirstPlayer, has to SHOW OR MUCK.
    ''' Cards are given on the GUI.
    ''' </summary>
    ''' <param name="inWhoHasToShowFirst">Receives the information who is showing first</param>
    Protected Overrides Sub DoTheOpeningOfCards(ByVal inWhoHasToShowFirst As TablePlayer)
        PotsManager.RemoveFirstPotIfEmpty()

        ' Without a first player the loop below cannot start; this is an internal error, not a
        ' player error.
        If inWhoHasToShowFirst Is Nothing Then
            Throw New InternalErrorException(My.Resources.Sprache.errIntNoPlayerShows)
        End If

        Dim curPlayer As TablePlayer = inWhoHasToShowFirst

        Dim myAllShowMessages As New LanguageStrings()
        ' Do...Loop Until runs the body before testing, so the first player is asked even though
        ' the loop ends when that player comes round again. Only the first player gets the show
        ' question; all others get the beat question, and the same myAllShowMessages is passed to
        ' every request.
        Do
            Dim decision() As Card
            If inWhoHasToShowFirst Is curPlayer Then
                decision = curPlayer.SendreceiveShowQuMessage(myAllShowMessages)
            Else
                decision = curPlayer.SendreceiveBeatQuMessage(myAllShowMessages)
            End If
            ServerPlayersManager.SpreadShowMuckDecision(curPlayer, decision)

            ' Stepping uses the same InTheGamePlusAllIn mode as PreEndHand, so all-in players also
            ' show or muck.
            curPlayer = TablePlayersManager.GetNextPlayer(curPlayer, NextPlayerMode.InTheGamePlusAllIn)
        Loop Until curPlayer Is inWhoHasToShowFirst

        OnPrintAndAddToLog(Me, New LanguageStringsEventArgs( _
             New LanguageStrings(Environment.NewLine + "Showdown:" + Environment.NewLine, False, True)))
        OnPrintAndAddToLog(Me, New LanguageStringsEventArgs(myAllShowMessages))

        ' True shows the winning hands; the uncontested path in PreEndHand passes False.
        OnPrintAndAddToLog(Me, New LanguageStringsEventArgs(DetermineWinner(True)))

        ' The next hand is prepared only after the winners are logged.
        InitForNextHand()
    End Sub

    ''' <summary>
    ''' The hand is prepared to be over...
    ''' We check here if the hand is uncontested or goes to a showdown.
    ''' in the last case, we have to SHOW OR MUCK.
    ''' bridge can be empty only if directly before atSingleShowdown (blinds dont count as bridge for preflops).
    ''' </summary>
    ''' <returns>False if only one player is left (uncontested), True if a showdown follows.</returns>
    Protected Overrides Function PreEndHand() As Boolean

        Dim myCenterMsg As New LanguageStrings(Environment.NewLine, False, True)
        ' Preflop uses a different text key than the later stages.
        Select Case CurrentHandState.GetHandStage
            Case StageOfHand.Preflop
                myCenterMsg.AddFormatString("strStageCompleted", True, _
                                            CurrentHandState.NameOfCurrentStage, Nothing, Nothing)

            Case Else
                myCenterMsg.AddFormatString("strStageAfterCompleted", True, _
                                            CurrentHandState.NameOfCurrentStage, Nothing, Nothing)

        End Select
        OnPrintAndAddToLog(Me, New LanguageStringsEventArgs(myCenterMsg))

        ' The uncontested branch reads its player from GetWhoHasToShow1St, so this must run before
        ' the count.
        CurrentHandState.SetNextFromDealerAsWhohasToShow1St()

        Dim nrPlayersWhoCanWin As Integer = TablePlayersManager.GetPlayersWhoStillCanWin
        Select Case nrPlayersWhoCanWin
            ' One player left: no cards are shown, and the pots are valued for that player before
            ' DetermineWinner(False).
            Case 1
                'if so, the hand is completed !
                Dim myPlayer As TablePlayer = CurrentHandState.GetWhoHasToShow1St
                Dim etxt As New LanguageStrings(myPlayer.NameofPlayer, False, False)
                etxt.AddString("strUncontested", True, False)
                OnSetTxtMessageAfterHand(Me, New LanguageStringsBooleanEventArgs(etxt, True))

                'in the last round, we dont show, so we cant mark here who is AllIn
                'no more blinds to be paid, so everybody resetted at the beginning of the last round may be marked here
                myPlayer.DoIsLastPlayerStuff()

                PotsManager.SetValueForOnePlayerLeftInPots()
                OnPrintAndAddToLog(Me, New LanguageStringsEventArgs(DetermineWinner(False)))

                InitForNextHand()

                ' False tells the caller no showdown follows; the next hand is already prepared.
                Return False

            ' Case Else covers two or more players and also zero; with zero the For loop below
            ' does not run.
            Case Else
                Dim etxt As New LanguageStrings("strShowdown", True, False)
                OnSetTxtMessageAfterHand(Me, New LanguageStringsBooleanEventArgs(etxt, True))

                'Who is beginning to show?
                Dim curPlayer As TablePlayer = TablePlayersManager.GetNextPlayer(CurrentHandState.GetDealer, _
                                                                    NextPlayerMode.InTheGamePlusAllIn)
                ' Exactly nrPlayersWhoCanWin players are walked, starting at the seat after the
                ' dealer; each opens its cards and its answer is spread to all clients.
                For i As Integer = 1 To nrPlayersWhoCanWin Step 1
                    curPlayer.OpenMyCards(False)
                    Dim resp() As Card = curPlayer.SendreceiveShowQuMessage(etxt)
                    ServerPlayersManager.SpreadShowMuckDecision(curPlayer, resp)

                    curPlayer = TablePlayersManager.GetNextPlayer(curPlayer, NextPlayerMode.InTheGamePlusAllIn)
                Next i

                AnimatedBridgePreEnd()

                ' True tells the caller a showdown follows, which DoTheOpeningOfCards handles.
                Return True
        End Select

    End Function

    ''' <summary>
    ''' Prepares the table for the next hand.
    ''' </summary>
    Protected Overrides Sub InitForNextHand()

        ' Blocks the calling thread for 2500 ms (2.5 s) before anything is reset.
        System.Threading.Thread.Sleep(2500)

        ' Read before the players are reset below.
        Dim myBusted As List(Of TablePlayer) = TablePlayersManager.BustedPlayersInLastHand
        If myBusted.Count > 0 Then
            ServerPlayersManager.SpreadBustedMessage(myBusted)
        End If

        ' Uses the stage and start of the finished hand, so it must run before InitMeForNextHand.
        FormStats.IncrementHandCorrStage(CurrentHandState.GetHandStage, CurrentHandState.GetStartedIntoHand)
        TablePlayersManager.ResetAllPlayersForNextHand(CurrentHandState.GetHandNumber)
        CurrentHandState.InitMeForNextHand(Nothing)

        ' Cleared only after DetermineWinner has paid every pot.
        PotsManager.Pots.Clear()
        Common.SoundModul.PlaySoundMischen(TableFormOptions.Sounds, TableFormOptions.MessageBoxDetail)

        ' Runs after the hand state is reset, so any blind increase applies to the coming hand.
        GameType.MaybeIncreaseBlinds(CurrentHandState)

        OnInitForNextHandGui()

        ' Read after the reset, so it counts the players going into the next hand.
        If CurrentHandState.GetNumberOfPlayers = 1 Then
            'if at the end of a hand there is only one player left, this one wins the tournament!
            ServerPlayersManager.SpreadGameOverMessage()
        End If

    End Sub

    ''' <summary>
    ''' The server gets an intermediate request message from a client to which it has to answer.
    ''' </summary>
    ''' <param name="sender">The sender&receiver, which delegates this event.</param>
    ''' <param name="e">Event arguments containing the request message to which we have to answer.</param>
    Private Sub HandleIntermediateRequest(ByVal sender As Object, ByVal e As EventArgs)
        'just double-checking if someone tries to ruin our day...
        Dim currentSenderAndReceiver As SenderAndReceiver = TryCast(sender, SenderAndReceiver)
        ' Events from any sender that is not a SenderAndReceiver are ignored.
        If currentSenderAndReceiver IsNot Nothing Then
            Dim evargs As IntermediateRequestEventArgs = Nothing
            If e IsNot Nothing Then
                evargs = TryCast(e, IntermediateRequestEventArgs)
                ' A non-null argument of another type is ignored.
                If evargs Is Nothing Then
                    Return
                End If
            End If

            ' The sender is matched to its player by reference; both branches return, so only the
            ' first match is handled.
            For Each curPlayer As OnlineTablePlayer In ServerPlayersManager.GetOnlineTablePlayers()
                Dim remPlayer As ServerRemoteTablePlayer = TryCast(curPlayer, ServerRemoteTablePlayer)
                If remPlayer IsNot Nothing Then
                    If remPlayer.SenderAndReceiver Is currentSenderAndReceiver Then
                        Dim expmessage As IntermediateRequestMessage = evargs.IntermediateRequestMessage
                        If expmessage IsNot Nothing Then
                            ' A client sending a server-to-client-only message is marked offline,
                            ' disconnected with PlayerKicked, and the kick is spread to the
                            ' others.
                            If expmessage.Direction = SendDirection.ServerToClient Then
                                'client has no right to send me a message like this.
                                remPlayer.SetOfflineState(True)
                                remPlayer.SenderAndReceiver.ShutMeDown(ShutDownReason.PlayerKicked)
                                ServerPlayersManager.SpreadPlayerKickedMessage(remPlayer, String.Format(CultureInfo.InvariantCulture, _
                                  My.Resources.Sprache.errReceivedWrongDirection, My.Resources.Sprache.strServer, _
                                                                   My.Resources.Sprache.strClient))

                                'in the GUI this feature must be remembered...
                                evargs.KickedDueToCorruptMessage = True
                                ' The flag is set before returning so the raiser of the event can
                                ' see the kick.
                                Return
                            Else
                                'if all is OK, what i normally expect to be here
                                'ask the player to send me the response to this messages content.
                                expmessage.Execute(Me, curPlayer)
                                Return
                            End If
                        End If
                    End If
                End If
            Next curPlayer
        End If
    End Sub

    ''' <summary>
    ''' we give cards to the players and spread this to them by udp.
    ''' </summary>
    Protected Overrides Sub DoTheCardDealing()
        ' Two hole cards per player set the sound count; for example, 6 players give 12.
        Common.SoundModul.PlaySoundKartenGeben(CurrentHandState.GetNumberOfPlayers * 2, TableFormOptions.Sounds, _
                                    TableFormOptions.MessageBoxDetail)
        ServerPlayersManager.DealCardsToPlayers(CurrentHandState.CardDeck)
        ServerPlayersManager.SpreadCardDeal()
        TablePlayersManager.DoOpticalDealing(CurrentHandState.GetDealer, False)

    End Sub

    ''' <summary>
    ''' Appends a card to the bridge (flop, turn, river).
    ''' </summary>
    Protected Overrides Function DealCardToBridge() As LanguageStrings
        Dim returntext As New LanguageStrings(Environment.NewLine, False, True)
        Dim dealtText As String
        ' Any other stage falls through and returns only a newline.
        Select Case CurrentHandState.GetHandStage
            Case StageOfHand.Flop
                'we deal the flop
                Common.SoundModul.PlaySoundKartenGeben(3, TableFormOptions.Sounds, TableFormOptions.MessageBoxDetail)
                ' The flop is dealt in two passes: JustDeal draws the cards so the bridge can be
                ' spread, then JustOptical returns the text. Turn and river spread after their
                ' text instead.
                CurrentHandState.DealFlop(FlopMode.JustDeal)
                ServerPlayersManager.SpreadFlop(CurrentHandState.TableBridge)
                dealtText = CurrentHandState.DealFlop(FlopMode.JustOptical)
                returntext.AddString(dealtText, False, True)

            Case StageOfHand.Turn

                Common.SoundModul.PlaySoundKartenGeben(1, TableFormOptions.Sounds, TableFormOptions.MessageBoxDetail)
                dealtText = CurrentHandState.DealTurn()
                returntext.AddString(dealtText, False, True)
                ServerPlayersManager.SpreadTurn(CurrentHandState.TableBridge)

            Case Enums.StageOfHand.River

                Common.SoundModul.PlaySoundKartenGeben(1, TableFormOptions.Sounds, TableFormOptions.MessageBoxDetail)
                dealtText = CurrentHandState.DealRiver()
                returntext.AddString(dealtText, False, True)
                ServerPlayersManager.SpreadRiver(CurrentHandState.TableBridge)
        End Select

        Return returntext
    End Function

    Private Sub AddChatMessageAndSpreadToOthers(ByVal chatMessageText As String, ByVal inConcernedPlayer As OnlineTablePlayer) _
      Implements IOnlineTableLogic.AddChatMessageAndSpreadToOthers
        ' The local copy is shown as "Name: text"; SpreadChatMessage gets the raw text and the
        ' sender.
        OnAddChatMessage(Me, New StringEventArgs(inConcernedPlayer.NameofPlayer + ": " + chatMessageText))
        ServerPlayersManager.SpreadChatMessage(inConcernedPlayer, chatMessageText)
    End Sub

    Private Sub DealWithInvalidMessage(ByVal receivedText As String, ByVal inConcernedPlayer As OnlineTablePlayer) Implements IOnlineTableLogic.DealWithInvalidMessage
        ' This path marks the player offline and spreads the kick; it does not call ShutMeDown.
        inConcernedPlayer.SetOfflineState(True)

        ServerPlayersManager.SpreadPlayerKickedMessage(inConcernedPlayer, String.Format(CultureInfo.InvariantCulture, _
            My.Resources.Sprache.errMesNotExpected, My.Resources.Sprache.strValid, receivedText))
    End Sub

    Private Sub OnAddChatMessage(ByVal sender As Object, ByVal e As StringEventArgs)
        RaiseEvent AddChatMessageEvent(sender, e)
    End Sub

    ''' <summary>
    ''' A player has timed out and gives not further signs of life.
    ''' this message is never given to the server side.
    ''' This will normally not occur as a server, but it may be possible that i used this table for testing purposes.
    ''' </summary>
    ''' <param name="inNameOfPlayer">The name of the player who got the BackToTheloby message</param>
    Private Sub MarkPlayerAsOffline(ByVal inNameOfPlayer As String) Implements IOnlineTableLogic.MarkPlayerAsOffline
        ' Always throws: a server never receives this message.
        Throw New InternalErrorException(String.Format(CultureInfo.InvariantCulture, _
            My.Resources.Sprache.errIntServerNeverGets, "PLAYERTIMEDOUT"))
    End Sub

    ''' <summary>
    ''' The hero player of this table as an online player.
    ''' </summary>
    Public ReadOnly Property GetHeroOnlinePlayer() As OnlineTablePlayer Implements IOnlineTableLogic.GetHeroOnlinePlayer
        Get
            ' DirectCast throws InvalidCastException if the hero is not an OnlineTablePlayer; a
            ' hero of Nothing gives Nothing.
            Return DirectCast(TablePlayersManager.GetHeroPlayer, OnlineTablePlayer)
        End Get
    End Property

    ''' <summary>
    ''' MUST survive, NEVER throw an exception !!!!
    ''' Simply sends the inMessage to all players at the table.
    ''' </summary>
    Public Sub SendChatMessage(ByVal inMessage As String) Implements IOnlineTableLogic.SendChatMessage
        ServerPlayersManager.SpreadChatMessage(GetHeroOnlinePlayer, inMessage)
    End Sub


    ''' <summary>
    ''' spreads inMessage to all players at the table. Just to test stability of UDP connections, is used as a vehicle to transport anything to my opponents. MUST survive, NEVER throw an exception !!!!
    ''' </summary>
    Public Sub SendPlainMessage(ByVal inMessage As String) Implements IOnlineTableLogic.SendPlainMessage
        ' The same hero sender is used as in SendChatMessage; only the spread call differs.
        ServerPlayersManager.SpreadCrapMessage(GetHeroOnlinePlayer, inMessage)
    End Sub

    ''' <summary>
    ''' Sets the server's table logic and informs all clients about the dealer button's position(Get dealer will return valid information, thereafter).
    ''' Marks timed out players on the server as red.
    ''' </summary>
    Protected Overrides Sub InitGame()
        ' Timed-out players are marked before the dealer is chosen.
        ServerPlayersManager.SpreadAndMarkRedAllTimedoutPlayers()
        ' GetDealer returns a valid dealer only after this call, so SpreadButton must follow it.
        CurrentHandState.SetRandomizedDealer(Nothing)

        ServerPlayersManager.SpreadButton(CurrentHandState.GetDealer)

    End Sub

End Class
End Namespace

Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Threading
Imports System.Threading.Tasks
Imports Meltania.Common
Imports Meltania.Enums
Imports Meltania.Exceptions
Imports Meltania.Gameplay
Imports Meltania.Gameplay.Decisions
Imports Meltania.Gameplay.EventArguments
Imports Meltania.Gameplay.Forms
Imports Meltania.Gameplay.OnlineMessages
Imports Meltania.Gameplay.Players

''' <summary>
''' Network play: the IPP 2.0 texts, the join dialog's handshake with a server on loopback, a dealt
''' hand and chat lines in both directions. Run on their own: the handshake has four-second answer
''' times that a busy thread pool would miss.
''' </summary>
<Collection("Network")>
Public Class NetworkTests

    ''' <summary>
    ''' One Ipp20 instance, shared by every test, both builds the texts and parses them back, so
    ''' each test checks the protocol against itself.
    ''' </summary>
    Private Shared ReadOnly Protocol As IPokerProtocol = New Ipp20()

    ''' <summary>Splits a text as the receiver does and validates it against the expected message.</summary>
    Private Shared Function ParseBack(Of T As RegularMessage)(inText As String, inExpected As T) As T
        ' PrepareMessage classifies the text and GetSplittedRegularMessage yields its words; a
        ' Nothing here fails the test before validation is tried.
        Dim words As String() = Protocol.PrepareMessage(inText).GetSplittedRegularMessage()
        Assert.NotNull(words)
        ' The expected instance tells ValidateRegularMessage which kind of message the words must
        ' form. The result comes back as a RegularMessage and is cast to the caller's type. A text
        ' that does not fit throws, as MalformedMessagesAreRefused relies on.
        Return DirectCast(Protocol.ValidateRegularMessage(words, inExpected), T)
    End Function

    ''' <summary>
    ''' The seat's player has 1000 as its third constructor argument, which is the amount the
    ''' game-over text reports for Alice in the first test. It sits in seat 0 and has no link unless
    ''' one is passed, so a seat made only to build texts never touches a socket.
    ''' </summary>
    Private Shared Function Seat(inName As String, Optional inSenderAndReceiver As SenderAndReceiver = Nothing) As ServerRemoteTablePlayer
        Return New ServerRemoteTablePlayer(New ConnectedPlayer(inName, inSenderAndReceiver, 1000, Nothing), 0, Nothing)
    End Function

    ''' <summary>The server's side of the handshake, as FormServerWaits makes it.</summary>
    Private Shared Function Handshake(inLink As SenderAndReceiver) As HandshakeBuyInMessage
        ' The order is fixed: IPP out, buy-in in, a welcome that echoes the buy-in out, then the
        ' acknowledging OK in. Each receive blocks, so the join dialog must answer in exactly this
        ' order.
        inLink.SendHandshakeIppMessage()
        Dim buyIn As HandshakeBuyInMessage = inLink.ReceiveHandshakeBuyInMessage()
        inLink.SendHandshakeWelcomeMessage(buyIn)
        inLink.ReceiveAckOkMessage()
        Return buyIn
    End Function

    ''' <summary>Shows the join dialog and connects it as Guest to the listener's port.</summary>
    Private Shared Sub ConnectAsGuest(inJoin As FormJoinGame, inListener As Socket)
        inJoin.Show()
        ' The listener was bound to port 0, so the port the system picked is read back from its
        ' endpoint and typed into the dialog.
        Find(Of TextBox)(inJoin, "TxtPort").Text = CStr(DirectCast(inListener.LocalEndPoint, IPEndPoint).Port)
        Find(Of TextBox)(inJoin, "TxtNameOfPlayer").Text = "Guest"
        Find(Of Button)(inJoin, "BtnConnect").PerformClick()
    End Sub

    ''' <summary>
    ''' The server's and the client's end of a loopback connection. Built off the test thread, so
    ''' their receive loops do not wait for a message pump.
    ''' </summary>
    Private Shared Function Connection() As (Server As SenderAndReceiver, Client As SenderAndReceiver)
        Using listener As New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
            ' Port 0 lets the system choose a free loopback port, so parallel runs or leftover
            ' sockets cannot collide on a fixed number.
            listener.Bind(New IPEndPoint(IPAddress.Loopback, 0))
            listener.Listen(1)
            Dim clientSocket As New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
            ' Connect completes against the listen backlog before Accept is called, which is why a
            ' single thread can set up both ends.
            clientSocket.Connect(listener.LocalEndPoint)
            Return (Task.Run(Function() New SenderAndReceiver(listener.Accept(), New Ipp20)).Result,
                    Task.Run(Function() New SenderAndReceiver(clientSocket, New Ipp20)).Result)
        End Using
    End Function

    ''' <summary>
    ''' For the cards AH and KD this gives "AH KD", so whole hands are compared as one string.
    ''' </summary>
    Private Shared Function Names(inCards As Card()) As String
        Return String.Join(" ", inCards.Select(Function(c) c.Name))
    End Function

    ''' <summary>Records what an intermediate request asks the table logic to do.</summary>
    Private Class ChatCatcher
        Implements IOnlineTableLogic
        ''' <summary>
        ''' A blocking collection lets a test on another thread wait with a timeout for a line that
        ''' a receive loop adds.
        ''' </summary>
        Friend ReadOnly Lines As New System.Collections.Concurrent.BlockingCollection(Of String)
        ''' <summary>
        ''' Only the text is recorded; the player argument is ignored, which is why tests can pass
        ''' Nothing for it.
        ''' </summary>
        Friend Sub AddChatMessageAndSpreadToOthers(chatMessageText As String, inConcernedPlayer As OnlineTablePlayer) Implements IOnlineTableLogic.AddChatMessageAndSpreadToOthers
            Lines.Add(chatMessageText)
        End Sub
        Friend Sub MarkPlayerAsOffline(inNameOfPlayer As String) Implements IOnlineTableLogic.MarkPlayerAsOffline
            ' The prefix keeps these entries apart from chat text. Both a timed-out and a
            ' kicked-out player end up here as "offline Bob".
            Lines.Add("offline " & inNameOfPlayer)
        End Sub
        ''' <summary>
        ''' Sending is not part of what the catcher records, so these members do nothing.
        ''' </summary>
        Friend Sub SendChatMessage(inMessage As String) Implements IOnlineTableLogic.SendChatMessage
        End Sub
        Friend Sub SendPlainMessage(inMessage As String) Implements IOnlineTableLogic.SendPlainMessage
        End Sub
        ''' <summary>
        ''' Invalid texts are recorded with a prefix rather than thrown, so a test could see them in
        ''' the same ordered list.
        ''' </summary>
        Friend Sub DealWithInvalidMessage(receivedText As String, inConcernedPlayer As OnlineTablePlayer) Implements IOnlineTableLogic.DealWithInvalidMessage
            Lines.Add("invalid " & receivedText)
        End Sub
        Friend ReadOnly Property GetHeroOnlinePlayer As OnlineTablePlayer Implements IOnlineTableLogic.GetHeroOnlinePlayer
    End Class

    <Fact>
    Public Sub EveryMessageIpp20MakesIsParsedBack()
        ' These seats have no link; they serve only as the sources of names, pockets and stacks
        ' for the text builders.
        Dim alice As ServerRemoteTablePlayer = Seat("Alice"), bob As ServerRemoteTablePlayer = Seat("Bob")
        alice.SetPockets({Card.GetCardNrByName("AH"), Card.GetCardNrByName("KD")})
        Dim board As New Bridge()
        For i As Integer = 0 To 4
            board.SetBridgeCard(i, Card.GetCardNrByName({"2C", "7S", "TD", "JH", "3S"}(i)))
        Next

        Dim ippMessage = ParseBack(Protocol.MakeHandshakeIppString(), New HandshakeIppMessage)
        Assert.Equal({"IPP", "2.0", Ipp20.Info}, {ippMessage.UsedProtocol, ippMessage.ProtocolVersion, ippMessage.ProtocolInfo})
        Dim buyIn = ParseBack(Protocol.MakeHandshakeBuyInString("Alice", "0"), New HandshakeBuyInMessage)
        Assert.Equal("Alice", buyIn.NameOfPlayer)
        Assert.Equal("Alice", ParseBack(Protocol.MakeHandshakeWelcomeString(buyIn), New HandshakeWelcome).NameOfPlayer)
        ' The three numbers map in order to small blind, big blind and number of players.
        Dim newGame = ParseBack(Protocol.MakeInfomessageNewgameString(5, 10, 6), New NewGameMessage)
        Assert.Equal({5, 10, 6}, {newGame.Smallblind, newGame.Bigblind, newGame.NumberOfPlayers})
        ' The buy-in of 1500 is passed separately from the player's 0 stack, and it is that 1500
        ' which the text carries.
        Dim playerInfo = ParseBack(Protocol.MakeInfomessagePlayerString(New ConnectedPlayer("Bob", Nothing, 0, Nothing), 1500), New PlayerInfoMessage)
        Assert.Equal(("Bob", 1500), (playerInfo.NameOfPlayer, playerInfo.BuyIn))
        Assert.Equal("Alice", ParseBack(Protocol.MakeInfomessageButtonString(alice), New ButtonMessage).ButtonPlayer)
        Assert.Equal("AH KD", Names(ParseBack(Protocol.MakeInfomessageDealString(alice), New DealMessage).ReceivedCards))
        Assert.Equal("2C 7S TD", Names(ParseBack(Protocol.MakeFlopString(board), New FlopMessage).GetReceivedCards()))
        Assert.Equal("JH", ParseBack(Protocol.MakeTurnString(board), New TurnMessage).ReceivedCard.Name)
        Assert.Equal("3S", ParseBack(Protocol.MakeRiverString(board), New RiverMessage).ReceivedCard.Name)
        Dim winner = ParseBack(Protocol.MakeEndOfHandmessageWinnerString(alice, 120), New WinnerMessage)
        Assert.Equal(("Alice", 120), (winner.WinnerPlayer, winner.WinAmount))
        ' The names come back in the order the list held the players.
        Assert.Equal({"Alice", "Bob"}, ParseBack(Protocol.MakeEndOfHandmessageBustedString(New List(Of TablePlayer) From {alice, bob}), New BustedMessage).NamesOfBustedPlayers.ToArray())
        ' An empty busted list still yields a text that parses, into an empty list of names.
        Assert.Empty(ParseBack(Protocol.MakeEndOfHandmessageBustedString(New List(Of TablePlayer)), New BustedMessage).NamesOfBustedPlayers)
        Dim gameOver = ParseBack(Protocol.MakeEndOfHandmessageGameOverString(alice), New GameOverMessage)
        Assert.Equal(("Alice", 1000), (gameOver.WinningPlayer, gameOver.AmountOfWinner))

        ' Betting, showdown and the FROM notices about other players.
        Assert.Equal(20, ParseBack(Protocol.MakeBetmessageActionQuOwingString(20), New ActionQuestionMessage).OweAmount)
        ' An open bet of 40 parses back as a raise decision carrying 40.
        Assert.Equal(40, DirectCast(ParseBack(Protocol.MakeBetAnswerActionQuOwingOpenString(40), New ActionAnswerMessage).Decision, DecisionRaise).RaiseValue)
        ' A tap-out answer parses as a call decision, not a raise.
        Assert.IsType(Of DecisionCall)(ParseBack(Protocol.MakeBetAnswerActionQuOwingTapoutString(alice), New ActionAnswerMessage).Decision)
        Dim fromBlind = ParseBack(Protocol.MakeInfomessageFromBlindString(alice, 5), New BlindInfoFromMessage)
        Assert.Equal(("Alice", 5), (fromBlind.BlindPlayerFromOtherPlayer, fromBlind.BlindAmountFromOtherPlayer))
        ' The decision text is embedded as given; "RAISE 50" becomes a raise of 50 credited to
        ' Alice.
        Dim fromAction = ParseBack(Protocol.MakeInfomessageFromDecisionString(alice, "RAISE 50"), New ActionInfoFromMessage)
        Assert.Equal(("Alice", 50), (fromAction.FromPlayer, DirectCast(fromAction.Decision, DecisionRaise).RaiseValue))
        ' These show and beat questions carry no data, so parsing them without an exception is the
        ' whole check.
        ParseBack(Protocol.MakeShowdownmessageShowQuString(), New ShowQuestionMessage)
        ParseBack(Protocol.MakeShowdownmessageBeatQuString(), New BeatQuestionMessage)
        Assert.Equal("AH KD", Names(ParseBack(Protocol.MakeShowdownmessageShowString(alice), New ShowAnswerMessage).GetShownCards()))
        Assert.Equal("AH KD", Names(ParseBack(Protocol.MakeShowdownmessageBeatYesString(alice), New BeatAnswerMessage).GetShownCards()))
        ParseBack(Protocol.MakeShowdownmessageBeatNoString(), New BeatAnswerMessage)
        Assert.Equal("AH KD", Names(ParseBack(Protocol.MakeInfomessageFromShowMuckString(alice, alice.GetPockets()), New ShowInfoFromMessage).GetReceivedShownCardsFromOtherPlayer()))
        ' Passing Nothing for the pockets makes a muck notice, which parses back with no cards at
        ' all.
        Assert.Null(ParseBack(Protocol.MakeInfomessageFromShowMuckString(alice, Nothing), New BeatInfoFromMessage).GetReceivedShownCardsFromOtherPlayer())

        ' The intermediate requests and their answers are typed on arrival.
        Dim catcher As New ChatCatcher
        ' Chat, FROM chat, timeout and kick texts are typed as intermediate requests when
        ' prepared. Executing each one against the catcher shows what the table logic would be
        ' asked to do.
        Protocol.PrepareMessage(Protocol.MakeChatMessageString("good luck all")).IntermediateRequestMessage.Execute(catcher, Nothing)
        ' A FROM chat reaches the table logic with the sender's name in front, as "Bob: thanks".
        Protocol.PrepareMessage(Protocol.MakeChatFromMessageString(bob, "thanks")).IntermediateRequestMessage.Execute(catcher, Nothing)
        Protocol.PrepareMessage(Protocol.MakeMiscPlayerTimedoutString(bob)).IntermediateRequestMessage.Execute(catcher, Nothing)
        Protocol.PrepareMessage(Protocol.MakeKickedOutString("Bob", "flooding")).IntermediateRequestMessage.Execute(catcher, Nothing)
        ' The order matches the order of execution because every Execute above added its line
        ' before returning.
        Assert.Equal({"good luck all", "Bob: thanks", "offline Bob", "offline Bob"}, catcher.Lines.ToArray())
        Dim chatOk As IntermediateAnswer = Protocol.PrepareMessage(ChatOkMessage.Name).IntermediateAnswerMessage
        Assert.True(Protocol.ValidateIntermediateMessage(chatOk, New ChatOkMessage))
        ' A missing answer must not pass as a chat OK.
        Assert.False(Protocol.ValidateIntermediateMessage(New IntermediateNoAnswerGiven, New ChatOkMessage))
    End Sub

    <Fact>
    Public Sub MalformedMessagesAreRefused()
        ' A flop with only two cards.
        Assert.Throws(Of InvalidRemoteAnswerException)(Sub() ParseBack("FLOP AH KD", New FlopMessage))
        ' XX is not a card name.
        Assert.Throws(Of InvalidRemoteAnswerException)(Sub() ParseBack("DEAL AH XX", New DealMessage))
        ' The count says 2 but only one name follows.
        Assert.Throws(Of InvalidRemoteAnswerException)(Sub() ParseBack("BUSTED 2 Alice", New BustedMessage))
        ' An extra word after NEWGAME.
        Assert.Throws(Of InvalidRemoteAnswerException)(Sub() ParseBack("NEWGAME OMAHA 5 10 6", New NewGameMessage))
        ' A well-formed TURN text offered where a RIVER is expected.
        Assert.Throws(Of InvalidRemoteAnswerException)(Sub() ParseBack("TURN JH", New RiverMessage))
        ' A different protocol version gets its own exception type, separate from the
        ' malformed-text one.
        Assert.Throws(Of DifferentVersionException)(Sub() ParseBack("IPP 1.0 Other", New HandshakeIppMessage))
        ' An unknown intermediate text becomes an InvalidMessage object instead of an exception.
        Assert.IsType(Of InvalidMessage)(Protocol.PrepareMessage("OK NONSENSE").IntermediateRequestMessage)
    End Sub

    <Fact>
    Public Sub JoinDialogDoesTheHandshakeAndGetsAHandDealt()
        Using listener As New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
            listener.Bind(New IPEndPoint(IPAddress.Loopback, 0))
            listener.Listen(1)
            ' The server side makes the calls FormServerWaits and FormChoosePreSettingsNetwork make.
            Dim server As Task(Of ServerRemoteTablePlayer) = Task.Run(
                Function()
                    ' Accept blocks until the dialog's Connect reaches the listener.
                    Dim link As New SenderAndReceiver(listener.Accept(), New Ipp20)
                    Dim buyIn As HandshakeBuyInMessage = Handshake(link)
                    Dim guest As New ConnectedPlayer(buyIn.NameOfPlayer, link, 1000, Nothing)
                    guest.SendReceiveNewgameMessage(5, 10, 2)
                    guest.SendReceiveInfoMessage(New ConnectedPlayer("Host", Nothing, 1000, Nothing), 1000)
                    guest.SendReceiveInfoMessage(guest, 1000)
                    ' The guest is still online here, so none of the exchanges above marked it
                    ' offline.
                    Assert.False(guest.OfflineState)
                    Return New ServerRemoteTablePlayer(guest, 1, Nothing)
                End Function)

            Using join As New FormJoinGame
                ConnectAsGuest(join, listener)
                Assert.Equal("127.0.0.1", Find(Of TextBox)(join, "TxtIPAdress").Text)
                ' The dialog's worker writes its log through this thread, so the loop runs it; the
                ' worker has joined when both seats are listed.
                Dim joined As IFormJoinGame = join
                WaitFor(Function() joined.GetConnectedPlayers().Count >= 2, 20)
                ' The server task must already be done once both seats are listed.
                Assert.True(server.Wait(1000))
                Assert.Equal({"Guest", "Host"}, joined.GetConnectedPlayers().Select(Function(p) p.Name).ToArray())
                Assert.Equal((5, 10), (joined.ReceivedSb, joined.ReceivedBb))

                ' The server deals the guest two cards from its deck and waits for the OK.
                Dim guestSeat As ServerRemoteTablePlayer = server.Result
                Dim deck As New CardDeck()
                guestSeat.SetPockets({deck.DealRandomFreeCard(), deck.DealRandomFreeCard()})
                Dim deal As Task = Task.Run(Sub() Call New SpreadRegularInformation(guestSeat, New AckOkMessage,
                    Protocol.MakeInfomessageDealString(guestSeat)).SpreadMe())
                Dim client As SenderAndReceiver = joined.GetConnectedPlayers()(0).SenderAndReceiver
                Assert.Equal(Names(guestSeat.GetPockets()), Names(client.ReceiveDealMessage().ReceivedCards))
                client.SendOkMessage()
                ' The spread ends once the OK has arrived.
                Assert.True(deal.Wait(10000))
                ' Both ends are shut explicitly so no receive loop outlives the test.
                client.ShutMeDown(ShutDownReason.ManualStopException)
                guestSeat.SenderAndReceiver.ShutMeDown(ShutDownReason.ManualStopException)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub JoinDialogDisconnectButtonLogsTheGuestOff()
        Using listener As New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
            listener.Bind(New IPEndPoint(IPAddress.Loopback, 0))
            listener.Listen(1)
            ' The server side as FormServerWaits has it: the handshake, then a guest's LOGOFF comes
            ' in as an intermediate request while the game has not started.
            Dim leaving As New TaskCompletionSource(Of IntermediateRequestMessage)
            ' This server does only the handshake. Any LOGOFF that follows arrives through the
            ' event, not a receive call.
            Dim server As Task = Task.Run(
                Sub()
                    Dim link As New SenderAndReceiver(listener.Accept(), New Ipp20)
                    ' The handler is attached before the handshake so nothing arriving afterwards
                    ' is missed. TrySetResult keeps any later request from throwing.
                    AddHandler link.IntermediateReceived, Sub(sender, e) leaving.TrySetResult(e.IntermediateRequestMessage)
                    Handshake(link)
                End Sub)

            Using join As New FormJoinGame
                ConnectAsGuest(join, listener)
                Dim connect As Button = Find(Of Button)(join, "BtnConnect"), disconnect As Button = Find(Of Button)(join, "BtnDisconnect")
                ' Disconnect becomes visible only after the dialog has connected.
                WaitFor(Function() disconnect.Visible, 20)
                ' A click reaches the button only while its window is this thread's; a window that
                ' the worker made would leave Click waiting for this thread for good.
                Assert.False(disconnect.InvokeRequired)
                Raise(disconnect, "OnClick")
                WaitFor(Function() leaving.Task.IsCompleted, 10)
                ' The click must reach the server as a LOGOFF request.
                Assert.IsType(Of LogOffMessage)(leaving.Task.Result)
                ' The dialog hides the button and, once its worker has ended, offers Connect again.
                WaitFor(Function() Not disconnect.Visible AndAlso connect.Enabled, 10)
                Assert.True(server.Wait(1000))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub ChatLinesReachTheOtherSide()
        Dim link = Connection()
        Dim server As SenderAndReceiver = link.Server, client As SenderAndReceiver = link.Client
        Dim serverSide As New ChatCatcher, clientSide As New ChatCatcher
        ' Each side executes incoming requests against its own catcher on the thread that raises
        ' the event, and the test thread reads the results through TryTake.
        AddHandler server.IntermediateReceived, Sub(sender, e) e.IntermediateRequestMessage.Execute(serverSide, Nothing)
        AddHandler client.IntermediateReceived, Sub(sender, e) e.IntermediateRequestMessage.Execute(clientSide, Nothing)

        ' Client to server: CHAT, answered with OK CHAT.
        client.SendChatMessage("good luck all")
        ' No test code sends OK CHAT from the server end, so the server's link must answer a CHAT
        ' itself.
        client.ReceiveChatOkMessage()
        Dim line As String = Nothing
        ' The wait is limited to 5000 ms, after which TryTake returns False and the assertion
        ' fails.
        Assert.True(serverSide.Lines.TryTake(line, 5000))
        Assert.Equal("good luck all", line)

        ' Server to client: FROM name CHAT, spread as the server spreads it to every client.
        Call New SpreadIntermediateInformation(Seat("Guest", server), New ChatOkMessage,
            Protocol.MakeChatFromMessageString(Seat("Host"), "thanks, you too"), False).SpreadMe()
        Assert.True(clientSide.Lines.TryTake(line, 5000))
        Assert.Equal("Host: thanks, you too", line)

        ' An OK that never comes times out, and so does the next: each wait has its own time.
        Dim timedOut As Exception = Record.Exception(Sub() client.ReceiveChatOkMessage())
        Assert.NotNull(timedOut)
        ' The second failed wait must fail the same way as the first.
        Assert.IsType(timedOut.GetType(), Record.Exception(Sub() client.ReceiveChatOkMessage()))

        ' The client leaves, and the server's next wait ends as a failed receive, not a timeout.
        client.ShutMeDown(ShutDownReason.ManualStopException)
        ' With the client gone, the server's wait fails as a receive failure, a type distinct from
        ' the timeout above.
        Assert.IsType(Of ReceiveFailedException)(Record.Exception(Sub() server.ReceiveAckOkMessage()))
        server.ShutMeDown(ShutDownReason.ManualStopException)
    End Sub

    <Fact>
    Public Sub CountdownShownFromTheGameThreadBelongsToTheTable()
        Dim link = Connection()
        ' The guest's table; its game waits for the host to deal.
        Using welcome As New FormWelcome, table As New FormClientTable(5, 10, {New ConnectedPlayer("Guest", link.Client, 1000, Nothing), New ConnectedPlayer("Host", Nothing, 1000, Nothing)}, New GameType(CashOrTounrey.Cashgame, Nothing, Nothing, Nothing, Nothing, 0, 0, NetworkType.Online, False))
            table.Show()
            ' The game thread shows the host's countdown through the table logic's event, as his turn does.
            Dim shown As Task = Task.Run(Sub() GetType(TableLogic).GetMethod("OnSetCountDownProgressVisible", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(table.TableLogic, {Nothing, New PlayerBooleanEventArgs(1, True)}))
            ' The call finishes only after the table's thread has run the update, which this wait
            ' lets happen.
            WaitFor(Function() shown.IsCompleted, 10)
            Dim bar As ProgressBar = Find(Of ProgressBar)(table, "PrgCountdown1")
            Assert.True(bar.Visible)
            ' The bar belongs to the test thread's table, so the update was marshalled to it and
            ' not made on the pool thread.
            Assert.False(bar.InvokeRequired)
            table.Close()
            WaitFor(Function() table.IsDisposed, 10)
        End Using
        ' Only the server end is shut here; the client end was handed to the guest's table, which
        ' closed above.
        link.Server.ShutMeDown(ShutDownReason.ManualStopException)
    End Sub

End Class

''' <summary>
''' Turning off parallelization for this collection keeps other tests from loading the thread pool
''' during the handshake's four-second answer times.
''' </summary>
<CollectionDefinition("Network", DisableParallelization:=True)>
Public Class NetworkCollection
End Class

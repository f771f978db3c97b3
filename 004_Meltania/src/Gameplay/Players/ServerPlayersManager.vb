Imports System.ComponentModel
Imports System.Collections.Concurrent
Imports System.Threading
Imports Meltania.Exceptions
Imports Meltania.Gameplay.Decisions
Imports Meltania.Gameplay.OnlineMessages
Imports Meltania.Common

Namespace Gameplay.Players
    ''' <summary>
    ''' Class for handling the players from a server side.
    ''' Everybody of the players is a RemotePlayer except the one playing on the server itself
    ''' </summary>
    ''' <remarks></remarks>

    Friend Class ServerPlayersManager : Inherits PlayersManager : Implements IDisposable

#Region "Members"
        ''' <summary>
        ''' All messages with sendings get spread within the own threads (so in parallel using other cpu cores)
        ''' Therefore building the message "say flop" and sending that to all other players is an expensive operation.
        ''' For so each message is spreaded a task is declared
        ''' The array _backGoundWorkers contains all these tasks in an array. If the spread-operation is started
        ''' these tasks are launched one after another and at the end the number of (parallel) spreads is returned.
        ''' </summary>
        ''' <remarks></remarks>
        Private ReadOnly _backGroundWorkers(9) As BackgroundWorker

        ''' <summary>
        ''' Because (parallel) spreading is a multithreaded thing, the mainthread needs to know, when the spread operation
        ''' is finished. Normally (without multithreading) the mainthread just orders the spreading and waits for the
        ''' completion of the spread-operation. With using multithreading the mainthread must be able to stop only after
        ''' the last spread-thread is finished. This is accimplished by a semaphore.
        ''' Each spread-thread increases the semaphore, when it's finished. The mainthread waits once for each
        ''' spread-thread it has started.
        ''' </summary>
        ''' <remarks></remarks>
        Private ReadOnly _spreadSemaphore As New Semaphore(0, 10)

        ''' <summary>
        ''' After spreading the list below holds the receives, to whom the message wasn's delivered 
        ''' If that occurs the mainthread sends a timeout message to all other players
        ''' </summary>
        ''' <remarks></remarks>
        Private ReadOnly _failedReceivers As New List(Of ServerRemoteTablePlayer)

        ''' <summary>
        ''' After spreading the list below holds the receives, to whom the message wasn's delivered in a valid timespan
        ''' If that occurs the mainthread sends a withintimeoout message to all other players
        ''' </summary>
        ''' <remarks></remarks>
        Private ReadOnly _failedReceiversTimeOut As New ConcurrentQueue(Of ServerRemoteTablePlayer)


        ''' <summary>
        ''' Locks to avoid that more than one message is spreaded to other players at once.
        ''' </summary>
        ''' <remarks></remarks>
        Private ReadOnly _messageSpreadLock As New Object

        ''' <summary>
        ''' Set only at the end of Dispose(Boolean). Once True, later Dispose calls do nothing.
        ''' </summary>
        Private _alreadyDisposed As Boolean
#End Region


#Region "Constructor"
        ''' <summary>
        ''' Builds up all 10 players on this server as acceptable players of the same class, so the UI will recognise no differences between them.
        ''' </summary>
        ''' <param name="inNewStackSize">Initial stacksize (given by a parent class Table which can choose different starting stacks</param>
        ''' <param name="inConnectedPlayers">List of all listening connected players on the server. The server must have exact to this amount of players
        ''' on open seas which must be filled with robots called Dummy-Players them between the amount of connected players and 10.</param>
        ''' <param name="inTableLogic"></param>
        ''' <param name="inPlayOnServer"></param>
        ''' <remarks></remarks>
        Friend Sub New(inNewStackSize As Integer, inConnectedPlayers As IReadOnlyList(Of ConnectedPlayer), _
                       inTableLogic As TableLogic, inPlayOnServer As Boolean)

            'Ten backgroundworkers, so the sendings to the players run in parallel
            'giving less loadingtime - especially when sending is timeouted.
            For inCounter = 0 To 9

                'Makes 10 backgroundworkers
                _backGroundWorkers(inCounter) = New BackgroundWorker
                _backGroundWorkers(inCounter).WorkerSupportsCancellation = True

                'The backgroundworkers themselves do nor the spreading, but they call DoWork which is running on
                'its own thread and does the work. Releasing the sempahore on the main thread at workercompleted
                'allows the main thread to continue working, when all players received the information to spread.
                'An error might occur (network exception or no delivery exception) and is given as a result so 
                'bgw_RunWorkerCompleted get sthe failing spreadinformations in e.Result.
                AddHandler _backGroundWorkers(inCounter).DoWork, AddressOf BackgroundWorkerDoWork
                ' All ten workers share these two handlers. The SpreadInformation passed to
                ' RunWorkerAsync is the only per-receiver state.
                AddHandler _backGroundWorkers(inCounter).RunWorkerCompleted, AddressOf BackGroundWorkerWorkCompleted
            Next


            ' The seat number is inCounter. With inPlayOnServer, inConnectedPlayers(0) is the host
            ' and must exist. Seats below inConnectedPlayers.Count get connected players, and
            ' every remaining seat up to 9 gets a dummy. Connected players beyond the tenth get no
            ' seat. Example: host plus three clients, Count = 4, gives seat 0 human, seats 1-3
            ' remote and seats 4-9 dummies.
            For inCounter = 0 To 9

                If (inCounter = 0) And inPlayOnServer Then
                    'Normally the server starts a game, but also hosts a player itself!
                    Dim newHumanPlayer As ServerHumanTablePlayer = New ServerHumanTablePlayer(inConnectedPlayers(0), inCounter, inTableLogic)
                    Players.Add(newHumanPlayer)

                ElseIf inConnectedPlayers.Count > inCounter Then
                    'If the connected players = 10, then all tablesets are online players
                    Dim newRemotePlayer As ServerRemoteTablePlayer = New ServerRemoteTablePlayer(inConnectedPlayers(inCounter), inCounter, inTableLogic)
                    Players.Add(newRemotePlayer)
                Else
                    'If the connected players are not 10, the rest must be filled with dummies.
                    Dim dummyconPlayer As New ConnectedPlayer(My.Resources.Sprache.NamePrefixOfPlayer & Convert.ToString(inCounter, System.Globalization.CultureInfo.InvariantCulture),
                                                              Nothing, inNewStackSize, Nothing)
                    ' A dummy's name is the name prefix followed by its seat number in invariant
                    ' culture, so seat 7 gets the prefix followed by "7". inNewStackSize is used
                    ' only for the dummies' ConnectedPlayer.
                    Dim newRemotePlayer As OnlineDummyFillPlayer = New OnlineDummyFillPlayer(dummyconPlayer, inCounter, inTableLogic)
                    Players.Add(newRemotePlayer)
                End If
            Next

            AddHandlers()

        End Sub

#End Region

#Region "Backgroundworker Task handlings (spreading)"
        Private Sub BackgroundWorkerDoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
            Dim SpreadInfo As SpreadInformation = DirectCast(e.Argument, SpreadInformation)

            Try
                ' Runs on a pool thread. Up to ten workers can be in here at the same time, one
                ' per receiver.
                SpreadInfo.SpreadMe()
            Catch ex As Exception When Not TypeOf ex Is ManualStopListeningException
                ' Failures are turned into a result. On success e.Result stays Nothing, and the
                ' completion handler reads that as delivered. A manual stop reaches the handler
                ' as e.Error instead.
                e.Result = SpreadInfo
            End Try
        End Sub

        Private Sub BackGroundWorkerWorkCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs)

            ' Failures are recorded before the semaphore is released at the end. That way, when
            ' WaitOne returns on the main thread, the failed player is already in the list or the
            ' queue. _failedReceivers is a plain List, so it is guarded here; the ConcurrentQueue
            ' needs no lock of its own.
            SyncLock _failedReceivers

                'Test if thread was stopped deliberately
                If (e.Error IsNot Nothing) AndAlso TypeOf e.Error Is ManualStopListeningException Then
                    'Caller requested to stop the communication - so there is no error reported and no timeout!
                    Try
                        ' The main thread waits once for every started worker, so a manually
                        ' stopped worker still has to release. Without this release the wait loop
                        ' would block forever.
                        _spreadSemaphore.Release(1)
                    Catch releaseException As Exception When TypeOf releaseException Is SemaphoreFullException _
                            OrElse TypeOf releaseException Is IO.IOException _
                            OrElse TypeOf releaseException Is UnauthorizedAccessException
                        'Do nothing, if release impossible.
                    End Try
                    ' Exit Sub also leaves the SyncLock and skips the release at the end, so this
                    ' worker is counted exactly once.
                    Exit Sub
                End If

                'Else: If the result object contains a SpreadInformation, it failed and the endpoint must be added to a list
                'of failed receivers. Reason for failing are added to a list. We expect max. 1 reason - but if more, they are
                'added to that reasons list too. Keep in mind that a badly programmed robots client might answer requests 
                'wrong -> Those answerexceptions are no network error and will create a reason-text.
                If e.Result IsNot Nothing Then
                    Dim spreadInfo As SpreadInformation = DirectCast(e.Result, SpreadInformation)

                    'Test if it is a timeoutmessage -> The peer gets timed out.
                    If spreadInfo.IsTimeOutMessage Then
                        ' Failures while announcing a timeout go to the concurrent queue, which
                        ' WaitForThreadsAndMaybeSendWithinTimeout drains. All other failures go to
                        ' the list, which WaitForThreadsAndMaybeSendTimeout reads.
                        _failedReceiversTimeOut.Enqueue(spreadInfo.ConcernedPlayer)
                    Else
                        'All other errors might occur if the clientprogram quits by crash or other disturbing events - we hold them in 
                        'the failedreceivers-list so we can send a timeout to all other players
                        _failedReceivers.Add(spreadInfo.ConcernedPlayer)
                    End If
                End If

            End SyncLock

            'Increase the semaphore
            _spreadSemaphore.Release(1)
        End Sub

        ''' <summary>
        ''' Used after regular messages. The player is set offline before the announcement goes out,
        ''' so later spreads no longer select it as an online receiver.
        ''' </summary>
        Private Sub WaitForThreadsAndMaybeSendTimeout(ByVal inSpreadCounter As Integer)
            'We launch "inSpreadCounter" threads. So we need to get inSpreadcounter releases from _spreadsemaphore
            'to sign all workers are finished
            'Apart from this - if failedreceivers > 0, then there is somehow a timeout
            For inSprider As Integer = 1 To inSpreadCounter
                ' Each started worker releases exactly once, whether it succeeded, failed or was
                ' stopped manually. After inSpreadCounter waits, every worker of this round has
                ' finished and its failure is recorded. With a count of 0 nothing is awaited.
                _spreadSemaphore.WaitOne()
            Next

            'Each peer, to whom sending to fails, siganlises this by specifing the player as failed receiver
            'All offline state is set to true for those players (otherwise sending heartbeat might be disturbed)
            'And all other players will get a timeoutmessage, so they know that player is disfunctional
            For Each TimeOutPlayer As ServerRemoteTablePlayer In _failedReceivers

                'And all (other) players are informed about that peer is timed out (so no more heartbeat necessary)
                'Of course the timeout-notification is not spreaded to the same player, cause he cannot receive it.
                'If only another players runs on the server (so there is no "other player" really online) the notification
                'to that player is not sent too.
                TimeOutPlayer.SetOfflineState(True)
                ' This nested spread takes _messageSpreadLock again on the thread that already
                ' holds it. Monitor locks are reentrant, so it does not deadlock. Any failure
                ' added to _failedReceivers while it runs would change the list under this For
                ' Each and throw InvalidOperationException. Its own failures therefore have to
                ' reach _failedReceiversTimeOut, which is the queue its wait path reads.
                SpreadPlayerTimedoutMessage(TimeOutPlayer)
            Next
            ' The list is shared by every spread round. Clearing it keeps one round's failures
            ' from being announced again after the next round.
            _failedReceivers.Clear()
        End Sub

        ''' <summary>
        ''' Used after timeout notifications only. SpreadPlayerTimedoutMessage calls this, and this
        ''' calls SpreadPlayerTimedoutMessage again for every newly failed receiver. The queue is
        ''' therefore drained recursively until a round records no new failure.
        ''' </summary>
        Private Sub WaitForThreadsAndMaybeSendWithinTimeout(ByVal inSpreadCounter As Integer)
            'We launch "inSpreadCounter" threads. So we need to get inSpreadcounter releases from _spreadsemaphore
            'to sign all workers are finished
            'Apart from this - if failedreceivers > 0, then there is something wrong -> a timeout occured
            For inSpreader As Integer = 1 To inSpreadCounter
                _spreadSemaphore.WaitOne()
            Next

            'Establish a dequeue-variable, which is reset for each run of the loop and is re-set to nothing, if the
            'queue is empty
            Dim timeouter As ServerRemoteTablePlayer = Nothing

            'Each peer, to witch sending fails, signalises this by specifing the player as failed receiver
            'All offline state is set to true for those players (otherwise sending heartbeat might be disturbed)
            'And all other players will get a timeoutmessage, so they know that player is disfunctional
            While _failedReceiversTimeOut.TryDequeue(timeouter)
                'We cannot simply dequeue on top of the while-stack, because the while condition should stop, if the queue is empty, too.

                'If the player has been set offlinestate actively before the sending timeout was detected, another withinTimeout may not be sent
                If timeouter.SetOfflineState(True) Then

                    'Spread to all (other) players is done in routine.
                    'Of course the message is not spreaded to the same player, cause he cannot(!!) receive it.
                    'If only another player runs on the server (so there is no "other player" really online) no message to that player is sent too.
                    SpreadPlayerTimedoutMessage(timeouter)
                End If
            End While
        End Sub

        ''' <summary>
        ''' Starts the backgroundworker with the given index, which spreads the given information on its own thread.
        ''' </summary>
        ''' <param name="inSpreadCounter">Index of the backgroundworker to start</param>
        ''' <param name="inSpreadInfo">The info with all information to spread</param>
        ''' <remarks></remarks>
        Private Sub SecureStartThread(ByVal inSpreadCounter As Integer, ByVal inSpreadInfo As SpreadInformation)

            Try
                ' The worker index is the number of receivers already started in this round, so
                ' one round can address at most ten receivers. Index 0 can be reused in the next
                ' round because every worker of the previous round has released the semaphore from
                ' RunWorkerCompleted, and by then the worker is no longer busy.
                _backGroundWorkers(inSpreadCounter).RunWorkerAsync(inSpreadInfo)
            Catch ex As InvalidOperationException
                ' RunWorkerAsync throws InvalidOperationException while the worker is still busy.
                ' It is rethrown as SendFailedException, the same type as a network send failure.
                Throw New SendFailedException(My.Resources.Sprache.errSendError & ": " & ex.Message)
            End Try

        End Sub
#End Region

#Region "Message-Spreading"

        Friend Sub SpreadQuitter(ByVal inQuitter As TablePlayer)
            'Normal for non-active players -  in case of active player this item should'nt be reached ever, because in the table a timeout occures before
            SyncLock _messageSpreadLock
                Dim spreadSprider As Integer = 0
                ' GetRemoteOnlinePlayers is lazy, so each player's offline state is read when the
                ' loop reaches it, not when the spread starts.
                For Each Player As ServerRemoteTablePlayer In GetRemoteOnlinePlayers()

                    'Construct the message
                    Dim message As New AckOkMessage
                    ' The quitter is not excluded; every online remote receives the quit message.
                    SecureStartThread(spreadSprider, New SpreadRegularInformation(Player, message, Player.SenderAndReceiver.Protocol.MakeMiscQuitString(inQuitter)))

                    spreadSprider += 1
                Next

                'Wait for all threads to be finished and maybe send a timeout message to all players
                WaitForThreadsAndMaybeSendTimeout(spreadSprider)
            End SyncLock
        End Sub

        ''' <summary>
        ''' inPlayerNotToSend is both the receiver that is skipped and the player whose decision is
        ''' described.
        ''' </summary>
        Friend Sub SpreadDecision(ByVal inDecisiontoSpread As Decision, ByVal inPlayerNotToSend As TablePlayer)
            'Blind information given ALWAYS with a info, not with a message
            SyncLock _messageSpreadLock
                Dim spreadSpider As Integer = 0

                For Each Player As ServerRemoteTablePlayer In GetRemoteOnlinePlayers()
                    ' A skipped receiver takes no worker index, so the counter stays equal to the
                    ' number of started workers. The wait below depends on that.
                    If Player IsNot inPlayerNotToSend Then
                        'Construct the message
                        Dim message As New AckOkMessage
                        SecureStartThread(spreadSpider, New SpreadRegularInformation(Player, message, Player.SenderAndReceiver.Protocol.MakeInfomessageFromDecisionString(inPlayerNotToSend, inDecisiontoSpread)))

                        spreadSpider += 1
                    End If
                Next

                'Wait for all threads to be finished and maybe send a timeout message to all players
                WaitForThreadsAndMaybeSendTimeout(spreadSpider)
            End SyncLock
        End Sub

        Friend Sub SpreadButton(ByVal inDealer As TablePlayer)
            'Blind information given ALWAYS with a info, not with a message

            SyncLock _messageSpreadLock
                Dim spreadSprider As Integer = 0
                For Each Player As ServerRemoteTablePlayer In GetRemoteOnlinePlayers()

                    'Construct the message
                    Dim message As New AckOkMessage
                    SecureStartThread(spreadSprider, New SpreadRegularInformation(Player, message, Player.SenderAndReceiver.Protocol.MakeInfomessageButtonString(inDealer)))
                    spreadSprider += 1
                Next

                'Wait for all threads to be finished and maybe send a timeout message to all players
                WaitForThreadsAndMaybeSendTimeout(spreadSprider)
            End SyncLock
        End Sub

        Friend Sub SpreadFlop(ByVal inBridge As Bridge)
            SyncLock _messageSpreadLock
                Dim spreadSprider As Integer = 0
                For Each Player As ServerRemoteTablePlayer In GetRemoteOnlinePlayers()
                    'Construct the message
                    Dim message As New AckOkMessage
                    SecureStartThread(spreadSprider, New SpreadRegularInformation(Player, message, Player.SenderAndReceiver.Protocol.MakeFlopString(inBridge)))
                    spreadSprider += 1
                Next

                'Wait for all threads to be finished and maybe send a timeout message to all players
                WaitForThreadsAndMaybeSendTimeout(spreadSprider)
            End SyncLock
        End Sub

        Friend Sub SpreadTurn(ByVal inBridge As Bridge)
            SyncLock _messageSpreadLock
                Dim spreadSprider As Integer = 0
                For Each Player As ServerRemoteTablePlayer In GetRemoteOnlinePlayers()
                    'Construct the message
                    Dim message As New AckOkMessage
                    SecureStartThread(spreadSprider, New SpreadRegularInformation(Player, message, Player.SenderAndReceiver.Protocol.MakeTurnString(inBridge)))
                    spreadSprider += 1
                Next

                'Wait for all threads to be finished and maybe send a timeout message to all players
                WaitForThreadsAndMaybeSendTimeout(spreadSprider)
            End SyncLock
        End Sub

        Friend Sub SpreadRiver(ByVal inBridge As Bridge)
            SyncLock _messageSpreadLock
                Dim spreadSprider As Integer = 0
                For Each Player As ServerRemoteTablePlayer In GetRemoteOnlinePlayers()
                    'Construct the message
                    Dim message As New AckOkMessage
                    SecureStartThread(spreadSprider, New SpreadRegularInformation(Player, message, Player.SenderAndReceiver.Protocol.MakeRiverString(inBridge)))
                    spreadSprider += 1
                Next

                'Wait for all threads to be finished and maybe send a timeout message to all players
                WaitForThreadsAndMaybeSendTimeout(spreadSprider)
            End SyncLock
        End Sub

        Friend Sub SpreadShowMuckDecision(ByVal inPlayer As TablePlayer, ByVal inPockets As Card())
            'MuckInformation given ALWAYS with a info, not with a message
            SyncLock _messageSpreadLock
                Dim spreadSprider As Integer = 0
                For Each Player As ServerRemoteTablePlayer In GetRemoteOnlinePlayers()
                    If Player IsNot inPlayer Then
                        'Construct the message
                        Dim message As New AckOkMessage
                        SecureStartThread(spreadSprider, New SpreadRegularInformation(Player, message, Player.SenderAndReceiver.Protocol.MakeInfomessageFromShowMuckString(inPlayer, inPockets)))

                        spreadSprider += 1
                    End If
                Next

                'Wait for all threads to be finished and maybe send a timeout message to all players
                WaitForThreadsAndMaybeSendTimeout(spreadSprider)
            End SyncLock
        End Sub
        Friend Sub SpreadWinner(ByVal inPlayer As TablePlayer, ByVal inAmount As Integer)
            SyncLock _messageSpreadLock
                Dim spreadSprider As Integer = 0
                For Each Player As ServerRemoteTablePlayer In GetRemoteOnlinePlayers()
                    'Construct the message
                    Dim message As New AckOkMessage
                    SecureStartThread(spreadSprider, New SpreadRegularInformation(Player, message, Player.SenderAndReceiver.Protocol.MakeEndOfHandmessageWinnerString(inPlayer, inAmount)))

                    spreadSprider += 1
                Next

                'Wait for all threads to be finished and maybe send a timeout message to all players
                WaitForThreadsAndMaybeSendTimeout(spreadSprider)
            End SyncLock
        End Sub

        Friend Sub SpreadBlindDecision(ByVal inPlayer As TablePlayer, ByVal inBlind As Integer)
            'Blind information given ALWAYS with a info, not with a message

            SyncLock _messageSpreadLock
                Dim spreadSprider As Integer = 0

                For Each player As ServerRemoteTablePlayer In GetRemoteOnlinePlayers()
                    If player IsNot inPlayer Then

                        'Construct the message
                        Dim message As New AckOkMessage
                        SecureStartThread(spreadSprider, New SpreadRegularInformation(player, message, player.SenderAndReceiver.Protocol.MakeInfomessageFromBlindString(inPlayer, inBlind)))
                        spreadSprider += 1
                    End If
                Next

                'Wait for all threads to be finished and maybe send a timeout message to all players
                WaitForThreadsAndMaybeSendTimeout(spreadSprider)

            End SyncLock

        End Sub

        Friend Sub SpreadBustedMessage(ByVal bustedPlayers As List(Of TablePlayer))
            SyncLock _messageSpreadLock
                'Blind information given ALWAYS with a info, not with a message
                Dim spreadSprider As Integer = 0
                For Each player As ServerRemoteTablePlayer In GetRemoteOnlinePlayers()
                    'Construct the message
                    Dim message As New AckOkMessage
                    SecureStartThread(spreadSprider, New SpreadRegularInformation(player, message, player.SenderAndReceiver.Protocol.MakeEndOfHandmessageBustedString(bustedPlayers)))

                    spreadSprider += 1
                Next

                'Wait for all threads to be finished and maybe send a timeout message to all players
                WaitForThreadsAndMaybeSendTimeout(spreadSprider)

            End SyncLock

        End Sub

        Friend Sub SpreadGameOverMessage()

            'Blind information given ALWAYS with a info, not with a message
            SyncLock _messageSpreadLock
                Dim spreadSprider As Integer = 0

                For Each player As ServerRemoteTablePlayer In GetRemoteOnlinePlayers()
                    'Construct the message
                    Dim message As New AckOkMessage
                    SecureStartThread(spreadSprider, New SpreadRegularInformation(player, message, player.SenderAndReceiver.Protocol.MakeEndOfHandmessageGameOverString(LastPlayerStanding)))

                    spreadSprider += 1
                Next

                'Wait for all threads to be finished and maybe send a timeout message to all players
                WaitForThreadsAndMaybeSendTimeout(spreadSprider)
            End SyncLock
        End Sub

        ''' <summary>
        ''' Only online remotes that are in the game or all-in receive this. Each message is built
        ''' from the receiving player itself, so its content differs per receiver.
        ''' </summary>
        Friend Sub SpreadCardDeal()
            SyncLock _messageSpreadLock
                Dim spreadSpider As Integer = 0
                For Each player As ServerRemoteTablePlayer In GetRemoteOnlineInTheGamePlayers()
                    'Construct the message
                    Dim message As New AckOkMessage
                    SecureStartThread(spreadSpider, New SpreadRegularInformation(player, message, player.SenderAndReceiver.Protocol.MakeInfomessageDealString(player)))

                    spreadSpider += 1
                Next

                'Wait for all threads to be finished and maybe send a timeout message to all players
                WaitForThreadsAndMaybeSendTimeout(spreadSpider)
            End SyncLock
        End Sub

        ''' <summary>
        ''' Not locked itself; each announcement takes the spread lock on its own.
        ''' GetRemoteOfflinePlayers is lazy, so a player on a later seat who is set offline during
        ''' this loop is reached as well.
        ''' </summary>
        Friend Sub SpreadAndMarkRedAllTimedoutPlayers()
            For Each timedOutPlayer As ServerRemoteTablePlayer In GetRemoteOfflinePlayers()
                timedOutPlayer.HighLight(Color.Red)
                SpreadPlayerTimedoutMessage(timedOutPlayer)
            Next
        End Sub

        Friend Sub SpreadPlayerTimedoutMessage(ByVal timedOutPlayer As TablePlayer)
            SyncLock _messageSpreadLock
                Dim spreadSprider As Integer = 0
                For Each player As ServerRemoteTablePlayer In GetRemoteOnlinePlayers()
                    'Current player might be the-one who has got the quitter or the timedoutplayer
                    'Spreader to others!
                    If player IsNot timedOutPlayer Then
                        'Construct the message
                        Dim message As New PlayerTimedOutOkMessage

                        ' True as the last argument is what this path differs by from the regular
                        ' spreads. Its failures are handled by
                        ' WaitForThreadsAndMaybeSendWithinTimeout below.
                        SecureStartThread(spreadSprider, New SpreadIntermediateInformation(player, message, player.SenderAndReceiver.Protocol.MakeMiscPlayerTimedoutString(timedOutPlayer), True))
                        spreadSprider += 1
                    End If
                Next

                'Wait for all threads to be finished and maybe send a timeout message to all players
                WaitForThreadsAndMaybeSendWithinTimeout(spreadSprider)
            End SyncLock
        End Sub

        ''' <summary>
        ''' kickedPlayer must be a ServerRemoteTablePlayer, or the CType at the end throws
        ''' InvalidCastException. MaybeCheckFold runs only after every notification has completed,
        ''' still inside the spread lock.
        ''' </summary>
        Friend Sub SpreadPlayerKickedMessage(ByVal kickedPlayer As OnlineTablePlayer, ByVal inReason As String)
            SyncLock _messageSpreadLock
                Dim spreadSprider As Integer = 0
                For Each player As ServerRemoteTablePlayer In GetRemoteOnlinePlayers()
                    'Current player has been delivered in the parameter, so it will be informed later - not here!!
                    If player IsNot kickedPlayer Then
                        'Construct the message
                        Dim message As New KickedOutOkMessage
                        SecureStartThread(spreadSprider, New SpreadIntermediateInformation(player, message, player.SenderAndReceiver.Protocol.MakeKickedOutString(kickedPlayer.NameofPlayer, inReason), False))
                        spreadSprider += 1
                    End If
                Next

                'Wait for all threads to be finished and maybe send a timeout message to all players
                WaitForThreadsAndMaybeSendTimeout(spreadSprider)

                'Check, if this was the last player he waited for in a limp situation
                CType(kickedPlayer, ServerRemoteTablePlayer).MaybeCheckFold()
            End SyncLock
        End Sub

        Friend Sub SpreadChatMessage(ByVal chatPlayer As OnlineTablePlayer, ByVal chatMessage As String)
            'Blind information given ALWAYS with a info, not with a message

            SyncLock _messageSpreadLock
                Dim spreadSprider As Integer = 0

                For Each player As ServerRemoteTablePlayer In GetRemoteOnlinePlayers()
                    If player IsNot chatPlayer Then
                        'Construct the message
                        Dim message As New ChatOkMessage
                        SecureStartThread(spreadSprider, New SpreadIntermediateInformation(player, message, player.SenderAndReceiver.Protocol.MakeChatFromMessageString(chatPlayer, chatMessage), False))
                        spreadSprider += 1
                    End If
                Next

                'Wait for all threads to be finished and maybe send a timeout message to all players
                WaitForThreadsAndMaybeSendTimeout(spreadSprider)

            End SyncLock
        End Sub

        Friend Sub SpreadCrapMessage(ByVal chatPlayer As OnlineTablePlayer, ByVal crapMessage As String)

            SyncLock _messageSpreadLock
                Dim spreadSprider As Integer = 0

                For Each player As ServerRemoteTablePlayer In GetRemoteOnlinePlayers()
                    If player IsNot chatPlayer Then
                        'Construct the message
                        Dim message As New ChatOkMessage
                        ' crapMessage is sent exactly as given and is not built through Protocol.
                        ' The caller has to pass a complete protocol string.
                        SecureStartThread(spreadSprider, New SpreadIntermediateInformation(player, message, crapMessage, False))
                        spreadSprider += 1
                    End If
                Next

                'Wait for all threads to be finished and maybe send a timeout message to all players
                WaitForThreadsAndMaybeSendTimeout(spreadSprider)

            End SyncLock

        End Sub

        ''' <summary>
        ''' Only sets the cards locally; nothing is sent to clients here. Every in-game seat is
        ''' dealt, including the host and the dummies.
        ''' </summary>
        Friend Sub DealCardsToPlayers(ByVal inCardDeck As TableCardDeck)

            Dim loopsprider As Integer

            For Each Player As TablePlayer In InTheGamePlayers()

                'Each player gets two cards from the deck
                For loopsprider = 0 To 1
                    ' Each player takes two consecutive cards from the deck, into pocket slots 0
                    ' and 1.
                    Dim dealtCard As Card = inCardDeck.DealRandomFreeCard()
                    Player.SetPocket(dealtCard, loopsprider)
                Next
                ' Called only after both pocket slots are set.
                Player.UpdateMyPocketLuck()
            Next
        End Sub

        ''' <summary>
        ''' Offline remotes are included too, unlike the receivers of the spread methods.
        ''' </summary>
        Public Sub ShutAllRemotesDown()
            For Each Player As ServerRemoteTablePlayer In GetRemotePlayers()
                Player.SenderAndReceiver.ShutMeDown(Enums.ShutDownReason.ManualStopException)
            Next
        End Sub

#End Region

#Region "Minor getters to remotes"
        ''' <summary>
        ''' Use this <see cref="GetRemoteOnlinePlayers"/> function instead, if you only need do something deliberately for
        ''' remote (ergo online) players.
        ''' Also for convinience there are specific spread-messages for this circle of players, like <seealso cref="SpreadChatMessage"/>
        ''' </summary>
        ''' <remarks></remarks>
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
        ''' <summary>
        ''' Returns a non-generic IEnumerable, so a caller's For Each casts every item at run time.
        ''' A loop variable of an incompatible type fails only then.
        ''' </summary>
        Private Iterator Function GetRemoteOnlinePlayers() As IEnumerable
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths

            'Remote players who are online (contrary to offline called by GetRemoteOfflinePlayers -> see below)
            For Each currentTablePlayer As TablePlayer In Players()
                Dim currentRemotePlayer As ServerRemoteTablePlayer = TryCast(currentTablePlayer, ServerRemoteTablePlayer)

                'Only online players (contrary to GetRemoteOfflinePlayers -> see below)
                If currentRemotePlayer IsNot Nothing AndAlso currentRemotePlayer.OfflineState = False Then
                    Yield currentRemotePlayer
                End If
            Next
        End Function

        ''' <summary>
        ''' Use this <see cref="GetRemotePlayers"/> function instead, if you need do something deliberately for
        ''' all remote players, online or offline.
        ''' </summary>
        ''' <remarks></remarks>
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
        Private Iterator Function GetRemotePlayers() As IEnumerable
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths

            'Remote players, online or offline
            For Each currentTablePlayer As TablePlayer In Players()
                Dim currentRemotePlayer As ServerRemoteTablePlayer = TryCast(currentTablePlayer, ServerRemoteTablePlayer)

                If currentRemotePlayer IsNot Nothing Then
                    Yield currentRemotePlayer
                End If
            Next
        End Function

        ''' <summary>
        ''' Use this <see cref="GetRemoteOnlineInTheGamePlayers"/> function instead, if you only need do something deliberately for
        ''' remote (ergo online) players who are ingame.
        ''' </summary>
        ''' <remarks></remarks>
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
        Private Iterator Function GetRemoteOnlineInTheGamePlayers() As IEnumerable
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths

            'Remote players who are online and still in the game
            For Each currentTablePlayer As TablePlayer In Players()
                Dim currentRemotePlayer As ServerRemoteTablePlayer = TryCast(currentTablePlayer, ServerRemoteTablePlayer)

                'Only online players who are still ingame (so no quitters)
                If (currentRemotePlayer IsNot Nothing) AndAlso (Not currentRemotePlayer.OfflineState) _
                        AndAlso (currentTablePlayer.GetStateOfPlayer = Enums.StateOfPlayer.InTheGame Or currentTablePlayer.GetStateOfPlayer = Enums.StateOfPlayer.Allin) Then
                    ' Yields the same object as currentRemotePlayer, typed as TablePlayer.
                    Yield currentTablePlayer
                End If
            Next
        End Function

        ''' <summary>
        ''' Use this <see cref="GetRemoteOfflinePlayers"/> function instead, if you only need do something deliberately for
        ''' remote players who are offline (timed out).
        ''' </summary>
        ''' <remarks></remarks>
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
        Private Iterator Function GetRemoteOfflinePlayers() As IEnumerable
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths

            'Remote players who are offline (contrary to GetRemoteOnlinePlayers -> see above)
            For Each currentTablePlayer As TablePlayer In Players()
                Dim currentRemotePlayer As ServerRemoteTablePlayer = TryCast(currentTablePlayer, ServerRemoteTablePlayer)

                'Only offline (timed out) players
                If currentRemotePlayer IsNot Nothing AndAlso currentRemotePlayer.OfflineState = True Then
                    Yield currentRemotePlayer
                End If
            Next
        End Function
        Friend Iterator Function GetOnlineTablePlayers() As IEnumerable
            'All online tableplayers (remote ones and the human one on the server)
            For Each currentTablePlayer As TablePlayer In Players()

                'Even human tableplayers are remote (cause they play connected via local network on the local machine)
                If TypeOf currentTablePlayer Is OnlineTablePlayer Then
                    Yield currentTablePlayer
                End If
            Next
        End Function
#End Region

#Region "Disposal"
        ''' <summary>
        ''' With disposing False the workers are still disposed, but the semaphore is not. A second
        ''' call returns at once.
        ''' </summary>
        Protected Overridable Sub Dispose(disposing As Boolean)
            If _alreadyDisposed Then Return
            If disposing Then
                If _spreadSemaphore IsNot Nothing Then _spreadSemaphore.Dispose()
            End If

            For Each worker As BackgroundWorker In _backGroundWorkers
                If worker IsNot Nothing Then worker.Dispose()
            Next

            _alreadyDisposed = True
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub
#End Region

    End Class
End Namespace

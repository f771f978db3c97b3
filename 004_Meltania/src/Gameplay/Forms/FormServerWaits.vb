#Region "Imports"

Imports Meltania.Gameplay.OnlineMessages
Imports Meltania.Gameplay.Players
Imports Meltania.Common
Imports System.Globalization
Imports System.Net
Imports System.Net.Sockets
Imports Meltania.Gameplay.EventArguments
Imports System.Text
Imports Meltania.Exceptions
Imports Meltania.Enums
Imports System.Threading
Imports System.ComponentModel
Imports Meltania.My.Resources

#End Region

Namespace Gameplay.Forms
Partial Friend Class FormServerWaits
    Implements IFormServerWaits

#Region "Members"

    ''' <summary>
    ''' Buy-in stack given to every joining ConnectedPlayer.
    ''' </summary>
    Private _stackSizeForAll As Integer

    Private ReadOnly _connectedPlayers As ConnectedPlayersManager
    Private _waitHandle As Semaphore
    ''' <summary>
    ''' Decides both the socket family and which host addresses are shown.
    ''' </summary>
    Private _chosenProtocol As AddressFamily
    'This Socket waits for client connection requests.
    Private _servSock As Socket

    Private Delegate Sub AddTexToFormDelegate(ByVal logText As String)
    Private Delegate Sub RefreshConnectedDelegate()

#End Region

#Region "Ways to create FormServerWaits"

    ''' <summary>
    '''     Creates an instance of FormServerWaits.
    ''' </summary>
    ''' <param name="inNrPlayers">The number of players that will play this game.</param>
    ''' <param name="inChosenNameForServerPlayer">The playername of the server player. It will be member of
    '''     <seealso cref="Player.Name">Player.Name</seealso>
    ''' </param>
    ''' <param name="inStackSizeForAll">The stack size for all players</param>
    Friend Sub New(ByVal inNrPlayers As Integer, ByVal inChosenNameForServerPlayer As String, ByVal inStackSizeForAll As Integer, inChosenProtocol As AddressFamily)
        ' This overload passes the server player's name to the manager. The other overload leaves
        ' it out.
        _connectedPlayers = New ConnectedPlayersManager(inNrPlayers, inChosenNameForServerPlayer, inStackSizeForAll)
        CommonConstructorCalls(inStackSizeForAll, inChosenProtocol)
    End Sub

    ''' <summary>
    '''     Creates an instance of FormServerWaits.
    ''' </summary>
    ''' <param name="inNrPlayers">The number of players that will play this game.</param>
    ''' <param name="inStackSizeForAll">The stack size for all players</param>
    Friend Sub New(ByVal inNrPlayers As Integer, ByVal inStackSizeForAll As Integer, inChosenProtocol As AddressFamily)
        _connectedPlayers = New ConnectedPlayersManager(inNrPlayers, inStackSizeForAll)
        CommonConstructorCalls(inStackSizeForAll, inChosenProtocol)
    End Sub

    Private Sub CommonConstructorCalls(inStackSizeForAll As Integer, inChosenProtocol As AddressFamily)
        InitializeComponent()
        _stackSizeForAll = inStackSizeForAll
        _chosenProtocol = inChosenProtocol
        RefreshConnectedPlayersLog()
        ' Starts with no free slot and allows at most one, so DoWork blocks in WaitOne until
        ' CallAccept sees all players or ExitCallAccept gives up. A second Release throws
        ' SemaphoreFullException, which ExitCallAccept catches.
        _waitHandle = New Semaphore(0, 1)
    End Sub

#End Region

#Region "Log"

    Private Sub AddToLog(ByVal logText As String)
        'For proper treatment with cross-threaded calling we 
        'use a basic locking paradigm.
        If txtLog.InvokeRequired Then
            Dim d As New AddTexToFormDelegate(AddressOf AddToMyLog)
            ' BeginInvoke doesn't block the worker or handshake thread. Messages still appear in
            ' posting order through the UI message queue.
            Me.BeginInvoke(d, New Object() {logText})
        Else
            AddToMyLog(logText)
        End If
    End Sub

    Private Sub AddToMyLog(ByVal logText As String)
        ' The invariant "T" format is HH:mm:ss, so a line reads like "[14:05:09] text".
        txtLog.AppendText(
            String.Concat("[", DateTime.Now.ToString("T", CultureInfo.InvariantCulture), "] ",
                          logText, Environment.NewLine))
        txtLog.ScrollToCaret()
        txtLog.Update()
    End Sub

    Private Sub AddToLabel(ByVal logText As String)
        'For proper treatment with cross-threaded calling we 
        'use a basic locking paradigm.
        If _lblLocalHost.InvokeRequired Then
            Dim d As New AddTexToFormDelegate(AddressOf AddToMyLabel)
            Me.BeginInvoke(d, New Object() {logText})
        Else
            AddToMyLabel(logText)
        End If
    End Sub

    Private Sub AddToMyLabel(ByVal logText As String)
        ' Appends rather than replaces. DoWork builds the whole host text and sends it in one
        ' call.
        _lblLocalHost.Text = String.Concat(_lblLocalHost.Text, logText)
        _lblLocalHost.Update()
    End Sub

    Private Sub RefreshConnectedPlayersLog()
        'For proper treatment with cross-threaded calling we 
        'use a basic locking paradigm.
        If txtConnectedPlayers.InvokeRequired Then
            Dim d As New RefreshConnectedDelegate(AddressOf RefreshMyConnectedPlayersLog)
            ' Also called from the constructor on the UI thread, where InvokeRequired is false, so
            ' the list is filled directly.
            Me.BeginInvoke(d)
        Else
            RefreshMyConnectedPlayersLog()
        End If
    End Sub

    Private Sub RefreshMyConnectedPlayersLog()
        txtConnectedPlayers.Clear()
        For Each line As String In _connectedPlayers.GetConnectedPlayersNames
            txtConnectedPlayers.AppendText(line & Environment.NewLine)
        Next
        txtConnectedPlayers.ScrollToCaret()
        txtConnectedPlayers.Update()
    End Sub

#End Region

#Region "WorkerThread"

    ''' <summary>
    '''     Interrupts the wait for incoming connections.
    ''' </summary>
    ''' <remarks>Closes <see cref="_servSock" /> and cancels the background worker <see cref="BkWkWaitForPlayers" />.</remarks>
    Private Sub CloseServSocket()
        'Closing this _servSock will interrupt the pending 
        'BeginAccept call in CallAccept, too.
        If _servSock IsNot Nothing Then
            ' The pending accept then completes with ObjectDisposedException in CallAccept, which
            ' stops posting new accepts.
            _servSock.Close()
        End If
        'Cancel the background worker thread.
        If BkWkWaitForPlayers.IsBusy Then
            BkWkWaitForPlayers.CancelAsync()
        End If
    End Sub

    Private Sub FormServerWaits_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Started on Shown so the window handle exists before the worker posts BeginInvoke calls.
        BkWkWaitForPlayers.RunWorkerAsync()
    End Sub

    ''' <summary>
    '''     <para>Performs an endless wait for other players to connect.</para>
    '''     <para>We will display these players in our <seealso cref="txtConnectedPlayers">txtConnectedPlayers</seealso></para>
    '''     <para>This performs, if not successful, the exit strategy by changing the
    '''         <seealso cref="DialogResult">DialogResult</seealso>
    '''         to <seealso>DialogResult.Abort</seealso>
    '''     </para>
    ''' </summary>
    Private Sub BkWkWaitForPlayers_DoWork(
        sender As Object, e As DoWorkEventArgs) _
        Handles BkWkWaitForPlayers.DoWork

        'We show in our log-screen who we are
        Dim sb As New StringBuilder
        Dim strHostName As String = Nothing
        Try
            ' strHostName stays Nothing on failure. GetHostEntry then throws
            ' ArgumentNullException, which the ArgumentException catch below handles.
            strHostName = Dns.GetHostName()
        Catch ex As SocketException
            AddToLog(Sprache.strUnableResolveHost & Environment.NewLine)
        End Try
        If Not strHostName Is Nothing Then
            sb.AppendLine(Sprache.strLocalHost & " " & strHostName)
        End If
        Dim strHostEntry As IPHostEntry = Nothing
        'Then we add our current IPAddress to the label and post it:
        Try
            strHostEntry = Dns.GetHostEntry(strHostName)
        Catch ex As ArgumentException
            AddToLog(ex.Message & Environment.NewLine)
        Catch ex As SocketException
            AddToLog(ex.Message & Environment.NewLine)
        End Try
        If strHostEntry IsNot Nothing Then
            For Each ip As IPAddress In strHostEntry.AddressList
                ' Only addresses of the chosen family are listed, because the socket below binds
                ' that family only.
                If ip.AddressFamily.Equals(_chosenProtocol) Then
                    sb.Append(ip.AddressFamily.ToString() & ": ")
                    sb.AppendLine(Convert.ToString(ip, CultureInfo.InvariantCulture))
                End If
            Next
        End If
        AddToLabel(sb.ToString())

        'then we await incoming TCP requests.
        Try
            _servSock = New Socket(_chosenProtocol, SocketType.Stream, ProtocolType.Tcp)
            _servSock.NoDelay = True

            ' Every family other than InterNetwork binds the IPv6 wildcard. Both branches use the
            ' same fixed port, 55551.
            Select Case _chosenProtocol
                Case Sockets.AddressFamily.InterNetwork
                    _servSock.Bind(New IPEndPoint(IPAddress.Any, 55551))
                Case Else
                    _servSock.Bind(New IPEndPoint(IPAddress.IPv6Any, 55551))
            End Select
            'Backlog: max. Queuelength of pending incoming connection requests.
            _servSock.Listen(1)
        Catch ex As SocketException
            ' Closing frees the port. Abort plus Exit Sub ends the worker, and RunWorkerCompleted
            ' then closes the form.
            If _servSock IsNot Nothing Then
                _servSock.Close()
            End If
            AddToLog(ex.Message & Environment.NewLine)
            DialogResult = DialogResult.Abort
            Exit Sub
        Catch ex As ObjectDisposedException
            If _servSock IsNot Nothing Then
                _servSock.Close()
            End If
            AddToLog(ex.Message & Environment.NewLine)
            DialogResult = DialogResult.Abort
            Exit Sub
        End Try

        'Start handling the incoming client and loop for all players
        'We ask whether a 'Client' is just connecting and start the actual server
        '-Receive: HANDSHAKE WELCOME name
        Try
            _servSock.BeginAccept(AddressOf CallAccept, _servSock)
        Catch ex As SocketException
            If _servSock IsNot Nothing Then
                _servSock.Close()
            End If
            AddToLog(ex.Message & Environment.NewLine)
            DialogResult = DialogResult.Abort
            Exit Sub
        Catch ex As ObjectDisposedException
            If _servSock IsNot Nothing Then
                _servSock.Close()
            End If
            AddToLog(ex.Message & Environment.NewLine)
            DialogResult = DialogResult.Abort
            Exit Sub
        End Try
        ' Keeps the background worker busy while the accept chain runs on other threads. Once it
        ' returns, RunWorkerCompleted closes the form, so without this wait the dialog would close
        ' right after listening starts.
        _waitHandle.WaitOne()
    End Sub

    ''' <summary>
    '''     This Method will be an asynchronous function. If a client connects, it will runs in its own thread environment -
    '''     so for everyone else the server is busy.
    ''' </summary>
    ''' <param name="iar">The result of the pending asynchronous accept.</param>
    ''' <remarks>
    '''     Flow:
    '''     <list type="number">
    '''         <item>
    '''             <description>
    '''                 Does handshake (<seealso cref="Ipp20.HANDSHAKE_With_parameters">HANDSHAKE
    '''                     <em>x</em>
    '''                 </seealso>
    '''                 and
    '''                 <seealso cref="Ipp20.HANDSHAKE_BUYIN_With_Name">HANDSHAKE BUYIN <em>PlayerName</em>
    '''                 </seealso>
    '''                 )
    '''             </description>
    '''         </item>
    '''         <item>
    '''             <description>
    '''                 Verify Login and afterwards add the player via
    '''                 <seealso cref="ConnectedPlayersManager.AddConnectedPlayer"></seealso>.
    '''             </description>
    '''         </item>
    '''     </list>
    '''     Finally <em>if all players are here</em> we leave the WaitForPlayers loop with <see cref="ExitCallAccept" />.
    ''' </remarks>
    Private Sub CallAccept(iar As IAsyncResult)
        'This Socket will be the one that will actually hold the
        'connection we will perform our communication with.
        Dim client As Socket = Nothing
        'We get our server socket that does not hold the actual connection
        Dim servSock As Socket = CType(iar.AsyncState, Socket)

        Try
            'Complete the BeginAccept() asyncronous request. This allocates
            'a new socket for client connection and returns it to us.
            client = servSock.EndAccept(iar)
        Catch ex As SocketException
            If client IsNot Nothing Then
                client.Close()
            End If
            AddToLog(ex.Message)
            ' Unlike a disposed socket, an accept error re-arms the listener, so one failed
            ' connection doesn't stop the wait.
            ExitCallAccept(servSock, Nothing)
            Exit Sub
        Catch ex As ObjectDisposedException
            If client IsNot Nothing Then
                client.Close()
            End If
            ' Closing the listening socket through CloseServSocket ends the pending accept this
            ' way. Not calling ExitCallAccept here stops the chain of BeginAccept calls.
            Try
                ' Lets DoWork return. If the semaphore was already released, the exception is
                ' swallowed.
                _waitHandle.Release()
            Catch ex3 As Exception When TypeOf ex3 Is SemaphoreFullException OrElse TypeOf ex3 Is IO.IOException OrElse _
                TypeOf ex3 Is UnauthorizedAccessException

            End Try
            Exit Sub
        End Try

        'We create an IPP2.0
        Dim ipp As New Ipp20
        Dim receiverunit As New SenderAndReceiver(client, ipp)
        ' Attached before the handshake so a client that drops while others are still joining is
        ' removed from the list by HandleIntermediateRequest.
        AddHandler receiverunit.IntermediateReceived, AddressOf HandleIntermediateRequest

        'First we must get an exclusiv lock on the _ConnectedPlayers:
        'This is crucial to assure that a connection is not added twice to the
        'collection of active connections
        If (Not Monitor.TryEnter(_connectedPlayers, 4000)) Then
            SendLoginProblemMessage("ERRORWELCOME " & Sprache.strServerBusy, receiverunit)
            ExitCallAccept(servSock, receiverunit)
            Exit Sub
        End If

        AddToLog(Sprache.strConnectionEstablished)

        '2. Then we do a real handshake by sending a HANDSHAKE to the
        ' other partner:
        Try
            receiverunit.SendHandshakeIppMessage()
        Catch ex As SendFailedException
            AddToLog(String.Format(CultureInfo.InvariantCulture, Sprache.errConnectionToRemoteLost, Sprache.strClient))
            ExitCallAccept(servSock, receiverunit)
            Exit Sub
        End Try

        '3. Now we should answer with a HANDSHAKE BUYIN Name
        Dim buyInMsg As HandshakeBuyInMessage
        ' buyInMsg is assigned only inside this Try, and every Catch exits, so it is set below.
        Try
            buyInMsg = receiverunit.ReceiveHandshakeBuyInMessage()
        Catch ex As NoAnswerException
            AddToLog(String.Format(CultureInfo.InvariantCulture, Sprache.errErrorInOnlineMessage, "HANDSHAKE BUYIN",
                                   Environment.NewLine & ex.Message & Environment.NewLine))
            ExitCallAccept(servSock, receiverunit)
            Exit Sub
        Catch ex As InvalidRemoteAnswerException
            AddToLog(String.Format(CultureInfo.InvariantCulture, Sprache.errErrorInOnlineMessage, "HANDSHAKE BUYIN",
                                   Environment.NewLine & ex.Message & Environment.NewLine))
            ExitCallAccept(servSock, receiverunit)
            Exit Sub
        Catch ex As ReceiveFailedException
            AddToLog(String.Format(CultureInfo.InvariantCulture, Sprache.errErrorInOnlineMessage, "HANDSHAKE BUYIN",
                                   Environment.NewLine & ex.Message & Environment.NewLine))
            ExitCallAccept(servSock, receiverunit)
            Exit Sub
        End Try

        'this sets the name and stack
        'we don't use a callback method to show the waitform not 
        'visible in its childs
        Dim connectedPlayer As New ConnectedPlayer(buyInMsg.NameOfPlayer, receiverunit, _stackSizeForAll, Nothing)

        'this does the checks to see if a user has the right to be
        'on our game - the return is a string with a problem or Nothing
        Dim strAddResult As String = _connectedPlayers.AddConnectedPlayer(connectedPlayer)
        ' Nothing means the player was accepted. Any other value is a problem text that is sent to
        ' the client unchanged.
        If strAddResult IsNot Nothing Then
            SendLoginProblemMessage(strAddResult, receiverunit)
            ExitCallAccept(servSock, receiverunit)
            Exit Sub
        End If

        AddToLog(String.Format(CultureInfo.InvariantCulture, Sprache.strLoggedOn, buyInMsg.NameOfPlayer))

        'reply message is HANDSHAKE WELCOME
        Try
            receiverunit.SendHandshakeWelcomeMessage(buyInMsg)
        Catch ex As SendFailedException
            AddToLog(String.Format(CultureInfo.InvariantCulture, Sprache.errConnectionToRemoteLost, Sprache.strClient))
            ' The player was added before the welcome was sent, so a failed send has to undo the
            ' add. Otherwise the slot would count toward AllPlayersHereAlready.
            _connectedPlayers.RemoveConnectedPlayer(connectedPlayer)
            ExitCallAccept(servSock, receiverunit)
            Exit Sub
        End Try

        'reply message is OK and the value
        Try
            receiverunit.ReceiveAckOkMessage()
        Catch ex As NoAnswerException
            AddToLog(String.Format(CultureInfo.InvariantCulture, Sprache.errErrorInOnlineMessage, "OK",
                                   Environment.NewLine & ex.Message & Environment.NewLine))
            Try
                SendLoginProblemMessage(
                    String.Format(CultureInfo.InvariantCulture, Sprache.errErrorInOnlineMessage, "OK",
                                  Environment.NewLine & ex.Message & Environment.NewLine),
                    receiverunit)
            Catch ex2 As SendFailedException
            End Try

            _connectedPlayers.RemoveConnectedPlayer(connectedPlayer)
            ExitCallAccept(servSock, receiverunit)
            Exit Sub
        Catch ex As InvalidRemoteAnswerException
            AddToLog(String.Format(CultureInfo.InvariantCulture, Sprache.errErrorInOnlineMessage, "OK",
                                   Environment.NewLine & ex.Message & Environment.NewLine))
            Try
                SendLoginProblemMessage(
                    String.Format(CultureInfo.InvariantCulture, Sprache.errErrorInOnlineMessage, "OK",
                                  Environment.NewLine & ex.Message & Environment.NewLine),
                    receiverunit)
            Catch ex2 As SendFailedException
            End Try
            _connectedPlayers.RemoveConnectedPlayer(connectedPlayer)
            ExitCallAccept(servSock, receiverunit)
            Exit Sub
        Catch ex As ReceiveFailedException
            AddToLog(String.Format(CultureInfo.InvariantCulture, Sprache.errErrorInOnlineMessage, "OK",
                                   Environment.NewLine & ex.Message & Environment.NewLine))
            Try
                SendLoginProblemMessage(
                    String.Format(CultureInfo.InvariantCulture, Sprache.errErrorInOnlineMessage, "OK",
                                  Environment.NewLine & ex.Message & Environment.NewLine),
                    receiverunit)
            Catch ex2 As SendFailedException
            End Try
            _connectedPlayers.RemoveConnectedPlayer(connectedPlayer)
            ExitCallAccept(servSock, receiverunit)
            Exit Sub
        End Try

        'Else wait for more connections: call a new BeginAccept 
        'and before we release the lock on the connected users
        'refresh the list of connected users and close the remotesocketwaitform, if all
        'needed players are reached
        RefreshConnectedPlayersLog()

        If _connectedPlayers.AllPlayersHereAlready() Then
            ' Set before the semaphore is released so FormClosing sees OK and leaves the sockets
            ' alone. ExitCallAccept has already closed the listener on this path.
            DialogResult = DialogResult.OK
            'Release all event watchers that wait for messages
            'same reason: we need to avoid pre-connection events!
            For Each serv As ConnectedPlayer In _connectedPlayers.ConnectedPlayers
                Dim servReceiver As SenderAndReceiver = serv.SenderAndReceiver
                If servReceiver IsNot Nothing Then
                    ' After the dialog closes, this form must no longer remove players from the
                    ' list handed out through ConnectedPlayers.
                    RemoveHandler servReceiver.IntermediateReceived, AddressOf HandleIntermediateRequest
                End If
            Next
            _waitHandle.Release()
        End If

        Monitor.Exit(_connectedPlayers)
        ' Nothing is passed so the player who just joined is not shut down. Only a client that was
        ' turned away is passed for closing.
        ExitCallAccept(servSock, Nothing)
    End Sub

    ''' <summary>
    '''     Closes a client connection softly
    ''' </summary>
    Private Sub ExitCallAccept(inServer As Socket, inClientToClose As SenderAndReceiver)
        'we really have to exit the lock, because the senderandreceiver might try to use it
        If Monitor.IsEntered(_connectedPlayers) Then
            Monitor.Exit(_connectedPlayers)
        End If

        ' Only one BeginAccept is outstanding at a time. Each finished CallAccept posts the next
        ' one only while players are still missing, which together with the backlog of 1 keeps
        ' joining serial.
        If Not _connectedPlayers.AllPlayersHereAlready() Then
            If inClientToClose IsNot Nothing Then
                inClientToClose.ShutMeDown(ShutDownReason.ManualStopException)
            End If
            'to listen for more clients: 
            Try
                inServer.BeginAccept(AddressOf CallAccept, inServer)
            Catch ex As Exception When TypeOf ex Is ObjectDisposedException OrElse
                                    TypeOf ex Is NotSupportedException OrElse
                                    TypeOf ex Is InvalidOperationException OrElse
                                    TypeOf ex Is ArgumentOutOfRangeException OrElse
                                    TypeOf ex Is SocketException
                ShowMsgBox(ex.Message, True)
                Try
                    ' Lets DoWork return so the form closes with Abort. If the semaphore was
                    ' already released, the exception is swallowed.
                    _waitHandle.Release()
                Catch ex3 As Exception When TypeOf ex3 Is SemaphoreFullException OrElse TypeOf ex3 Is IO.IOException OrElse _
                    TypeOf ex3 Is UnauthorizedAccessException

                End Try
                DialogResult = DialogResult.Abort
                ' Players who already joined can't play without a listener, so all of them are
                ' dropped.
                _connectedPlayers.ShutAllClientsDown()
                inServer.Close()
            End Try
        Else
            'all right, now we can shut down the last client of all
            inServer.Close()
            If inClientToClose IsNot Nothing Then
                ' Reached only once all players are here. A client turned away at that point is
                ' shut down here.
                inClientToClose.ShutMeDown(ShutDownReason.ManualStopException)
            End If
        End If
    End Sub

    Private Sub SendLoginProblemMessage(inMessage As String, inSenderAndReceiver As SenderAndReceiver)
        Try
            inSenderAndReceiver.SendPlainText(inMessage)
        Catch ex As SendFailedException
            AddToLog(String.Format(CultureInfo.InvariantCulture, Sprache.errConnectionToRemoteLost, Sprache.strClient))
        End Try
    End Sub

    ''' <summary>
    '''     Cleanup after the thread has exited. At this stage the thread that was accepting clients is gone.
    '''     So all the connected session are in their own thread as we call ListenForClientRequestThread
    '''     <see cref="HandleIntermediateRequest">handleIntermediateRequest</see>
    ''' </summary>
    ''' <param name="sender">The background worker.</param>
    ''' <param name="e">The completion arguments.</param>
    ''' <remarks>We no longer need the <see cref="_servSock">_servSock</see> as all the clients are connected to their own socket.</remarks>
    Private Sub BkWkWaitForPlayers_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) _
        Handles BkWkWaitForPlayers.RunWorkerCompleted

        ' Every way out of DoWork ends here: OK when all joined, Abort on failure.
        Close()

    End Sub

    ''' <summary>
    '''     We cannot leave the user alone to hit close in every way as he could lock up the app himself.
    ''' </summary>
    Private Sub FormServerWaits_FormClosing(sender As Object, e As FormClosingEventArgs) _
        Handles Me.FormClosing
        'Both the x-way and stopping via _worker.CancelAsync() will
        'cause the _servSock to know nothing more and thus running
        'into an exception. We catch that and exit the background
        'worker then...
        If Not DialogResult = DialogResult.OK Then
            ' With OK the listener is already closed and the joined players must stay connected,
            ' so nothing is torn down.
            CloseServSocket()
        End If
    End Sub

    ''' <summary>
    ''' 	Handles an intermediate message of a client while we are still waiting and removes the player
    ''' 	whose connection sent it.
    ''' </summary>
    ''' <param name="sender">the sender is the SenderAndReceiver that has sent the request.</param>
    ''' <param name="e">Nothing or the IntermediateRequestEventArgs of the request.</param>
    Private Sub HandleIntermediateRequest(sender As Object, e As EventArgs)

        Dim receiverunit As SenderAndReceiver = TryCast(sender, SenderAndReceiver)
        If receiverunit Is Nothing Then
            Exit Sub
        End If

        'We have to trigger this section now synchronized as only one request may get into the wait queue a time.
        'Put a lock on the connected players while looping through them
        If (Not Monitor.TryEnter(_connectedPlayers, 400)) Then
            SendLoginProblemMessage("ERRORWELCOME " & Sprache.strServerBusy, receiverunit)
            Exit Sub
        End If

        ' A Nothing argument is handled like a lost connection. Any other argument type is
        ' ignored, and the lock is released first.
        If e IsNot Nothing AndAlso Not TypeOf e Is IntermediateRequestEventArgs Then
            Monitor.Exit(_connectedPlayers)
            Exit Sub
        End If

        'Now do the work
        'Search for which player has lost its connection
        'do sanity checking that we have it!
        Dim connectedPlayer As ConnectedPlayer = Nothing
        For Each serv As ConnectedPlayer In _connectedPlayers.ConnectedPlayers
            ' Matched by reference, because the event sender is the SenderAndReceiver the player
            ' was created with.
            If serv.SenderAndReceiver Is receiverunit Then
                connectedPlayer = serv
                Exit For
            End If
        Next

        If connectedPlayer IsNot Nothing Then
            _connectedPlayers.RemoveConnectedPlayer(connectedPlayer)

            'Show in Log that this left
            AddToLog(String.Format(CultureInfo.InvariantCulture, Sprache.strLoggedOff, connectedPlayer.Name))

            RefreshConnectedPlayersLog()
        End If

        Monitor.Exit(_connectedPlayers)
        Exit Sub

    End Sub

#End Region
#Region "IDialogForm Liste"
    Private Function ShowMeAsDialog() As DialogResult Implements IFormServerWaits.ShowMeAsDialog
        ' Returns OK when everyone joined, Abort on a listen or accept failure, and Cancel through
        ' btnCancel.
        Return ShowDialog()
    End Function

    Private Function ConnectedPlayers() As List(Of ConnectedPlayer) Implements IFormServerWaits.ConnectedPlayers
        ' Meant to be read after the dialog returns OK, when no handler of this form changes the
        ' list any more.
        Return _connectedPlayers.ConnectedPlayers
    End Function

#End Region
End Class
End Namespace

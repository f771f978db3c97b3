Imports System.ComponentModel
Imports System.Globalization
Imports System.Net
Imports System.Net.Sockets
Imports Meltania.Common.Module1
Imports Meltania.Exceptions
Imports Meltania.Gameplay.Ais
Imports Meltania.Gameplay.OnlineMessages
Imports Meltania.Gameplay.Players
Imports Meltania.My.Resources

Namespace Gameplay.Forms
Partial Friend Class FormJoinGame
    Implements IFormJoinGame

    Private Delegate Sub AddToLogDelegate(ByVal logText As String) 'need this so I can invoke a Sub to write log entry in textbox
    Private Delegate Sub SetVisibleDisconnectDelegate(ByVal inVisible As Boolean) 'need this so I can invoke a Sub to set visibility of disconnect button

    ''' <summary>
    ''' Sets up the worker that runs Connect off the UI thread. The flags are reset after
    ''' InitializeComponent, so any validation fired while the designer assigned the initial texts
    ''' is overwritten: IP, port and name count as valid until edited, and an AI counts as missing
    ''' until one is loaded.
    ''' </summary>
    Friend Sub New()
        InitializeComponent()
        ' DoWork is wired here with AddHandler, while RunWorkerCompleted is wired through the
        ' WithEvents field's Handles clause; both run against this same instance.
        Me._connectBackGroundWorker = New BackgroundWorker
        Me._connectBackGroundWorker.WorkerReportsProgress = False
        Me._connectBackGroundWorker.WorkerSupportsCancellation = False
        AddHandler _connectBackGroundWorker.DoWork, AddressOf Connect
        Me._syntaxIpOk = True
        Me._syntaxPortOk = True
        Me._syntaxNameOk = True
        Me._aiOk = False
        Me._connectedPlayers = New List(Of ConnectedPlayer)
    End Sub

    ''' <summary>
    ''' Shows or hides the disconnect button from any thread. It is called from Connect on the
    ''' worker thread and from the UI thread in RunWorkerCompleted and DoDisconnect.
    ''' </summary>
    Private Sub SetVisibleDisconnect(ByVal inVisible As Boolean)
        Try
            If Me.InvokeRequired Then 'calls a Delegate if the form is not created in this thread (safe threading); the hidden button has no window to ask yet
                ' BeginInvoke followed straight away by EndInvoke blocks the worker until the UI
                ' thread has applied the change, so the button is visible before the indefinite
                ' wait for the new game message starts.
                Dim myAsyncResult = Me.BeginInvoke(New SetVisibleDisconnectDelegate(AddressOf SetMyVisibleDisConnect), New Object() {inVisible})
                Me.EndInvoke(myAsyncResult)
            Else
                SetMyVisibleDisConnect(inVisible)
            End If
        Catch ex As ObjectDisposedException
        End Try
    End Sub

    Private Sub SetMyVisibleDisConnect(ByVal inVisible As Boolean)
        BtnDisconnect.Visible = inVisible
        BtnDisconnect.Update()
    End Sub

    ''' <summary>
    ''' Appends a line to the log from either thread. Connect uses it for every step and failure, so
    ''' the user sees where the join sequence stopped.
    ''' </summary>
    Private Sub AddToLog(ByVal logText As String)
        Try
            If TxtLog.InvokeRequired Then 'calls a Delegate if control is not created in this thread (safe threading)
                ' Marshals through the form rather than the textbox. Blocking on EndInvoke keeps
                ' the log lines in the same order as the worker wrote them.
                Dim myAsyncResult = Me.BeginInvoke(New AddToLogDelegate(AddressOf AddToMyLog), New Object() {logText})
                Me.EndInvoke(myAsyncResult)
            Else
                AddToMyLog(logText)
            End If
        Catch ex As ObjectDisposedException
        End Try
    End Sub

    Private Sub AddToMyLog(ByVal logText As String)
        TxtLog.AppendText(logText & Environment.NewLine)
        TxtLog.ScrollToCaret() 'autoscroll
        TxtLog.Update()
    End Sub

    ''' <summary>
    ''' Copies the control values on the UI thread, because Connect runs on the worker thread and
    ''' reads only these fields. Disabling the button first prevents a second RunWorkerAsync while
    ''' the worker is busy.
    ''' </summary>
    Private Sub btnConnect_Click(sender As Object, e As EventArgs) Handles BtnConnect.Click
        BtnConnect.Enabled = False
        _ipText = TxtIPAdress.Text
        _portText = TxtPort.Text
        _useAi = ChkAI.Checked
        _connectBackGroundWorker.RunWorkerAsync()
    End Sub

    Private WithEvents _connectBackGroundWorker As BackgroundWorker
    ''' <summary>
    ''' Blinds from the server's new game message, exposed through IFormJoinGame after the dialog
    ''' closes with OK.
    ''' </summary>
    Private _receivedSb As Integer
    Private _receivedBb As Integer
    ''' <summary>
    ''' Filled by Connect in seat order rotated so the local player is at index 0; never cleared.
    ''' </summary>
    Private ReadOnly _connectedPlayers As List(Of ConnectedPlayer)
    Private _gameType As GameType
    Private _syntaxIpOk As Boolean
    Private _syntaxPortOk As Boolean
    Private _syntaxNameOk As Boolean
    Private _aiOk As Boolean
    Private _chosenName As String
    ''' <summary>
    ''' Created only once the socket is connected; every ConnectedPlayer shares this one instance,
    ''' and DoDisconnect uses it to log out.
    ''' </summary>
    Private _senderAndReceiver As SenderAndReceiver
    Private _chosenAi As Ai
    ''' <summary>
    ''' Sandbox domain that hosts _chosenAi; replaced and unloaded each time another AI is chosen.
    ''' </summary>
    Private _chosenAppdomain As AppDomain
    Private _ipText As String
    Private _portText As String
    Private _useAi As Boolean

    ''' <summary>
    ''' Runs the whole join protocol on the worker thread: connect, receive handshake IPP, send
    ''' buy-in, receive welcome, send OK, receive new game, send OK, then one player info plus OK
    ''' per player. Every handled failure logs, closes the socket, sets e.Cancel and returns, so
    ''' RunWorkerCompleted sees Cancelled; unhandled exceptions reach it as e.Error instead.
    ''' </summary>
    Private Sub Connect(ByVal sender As Object, ByVal e As DoWorkEventArgs)
        AddToLog(strConnecting)
        'try parsing the ip-address
        Dim destinationIpAddress As IPAddress
        Try
            destinationIpAddress = IPAddress.Parse(_ipText.Trim)
        Catch ex As FormatException
            e.Cancel = True
            AddToLog(strInvalidIPAddress)
            Exit Sub
        End Try
        ' Range is checked in TxtPort_TextChanged, but an exception thrown here or by the
        ' IPEndPoint constructor is not caught and ends the worker with e.Error.
        Dim destinationPort = Convert.ToInt32(_portText, CultureInfo.InvariantCulture)
        Dim destination As New IPEndPoint(destinationIpAddress, destinationPort) 'create a new EndPoint object with the informations from the textboxes
        'create the socket and connect to host
        Dim myOwnSocket = New Socket(destination.AddressFamily, SocketType.Stream, ProtocolType.Tcp)
        myOwnSocket.NoDelay = True 'disable Nagle-Algorithm
        Dim asyncResult1 As IAsyncResult
        Try
            asyncResult1 = myOwnSocket.BeginConnect(destination, Nothing, Nothing) 'try connecting (asynchronuos)
        Catch ex As Exception When TypeOf ex Is ArgumentNullException OrElse _
                                   TypeOf ex Is SocketException OrElse _
                                   TypeOf ex Is ObjectDisposedException OrElse _
                                   TypeOf ex Is System.Security.SecurityException OrElse _
                                   TypeOf ex Is InvalidOperationException
            AddToLog(ex.Message)
            myOwnSocket.Close()
            e.Cancel = True
            Exit Sub
        End Try
        'Wait 5 seconds for connection, then give out info
        If Not asyncResult1.AsyncWaitHandle.WaitOne(5000, True) Or Not myOwnSocket.Connected Then
            AddToLog(strConnectionNotEstablished)
            myOwnSocket.Close()
            e.Cancel = True
            Exit Sub
        End If
        'at this point the connection is established
        AddToLog(strConnectionEstablished)
        'wait for handshake ipp message
        Dim myOwnIpp = New Ipp20
        ' From here the socket is used only through this object, which the catch blocks below
        ' still close directly via myOwnSocket.
        _senderAndReceiver = New SenderAndReceiver(myOwnSocket, myOwnIpp)
        Dim receivedHandshakeIppMessage As HandshakeIppMessage
        Try
            receivedHandshakeIppMessage = _senderAndReceiver.ReceiveHandshakeIppMessage()
        Catch ex As Exception When TypeOf ex Is DifferentVersionException OrElse _
                                   TypeOf ex Is InvalidRemoteAnswerException OrElse _
                                   TypeOf ex Is ReceiveFailedException OrElse _
                                   TypeOf ex Is NoAnswerException
            AddToLog(String.Format(CultureInfo.InvariantCulture, errErrorInOnlineMessage, "HANDSHAKE IPP", Environment.NewLine & ex.Message))
            myOwnSocket.Close()
            e.Cancel = True
            Exit Sub
        End Try
        AddToLog(receivedHandshakeIppMessage.ProtocolInfo & " " & receivedHandshakeIppMessage.ProtocolVersion & " " & receivedHandshakeIppMessage.UsedProtocol)
        'send handshake BUYin message and wait for handshake WELCOME message
        Try
            ' Sends the trimmed name from TxtNameOfPlayer; the same name is matched later to find
            ' the local player in the seat list.
            _senderAndReceiver.SendHandshakeBuyInMessage(_chosenName, "0")
        Catch ex As SendFailedException
            AddToLog(ex.Message)
            myOwnSocket.Close()
            e.Cancel = True
            Exit Sub
        End Try
        Dim receivedHandshakeWelcomeMessage As HandshakeWelcome
        Try
            receivedHandshakeWelcomeMessage = _senderAndReceiver.ReceiveHandshakeWelcomeMessage()
        Catch ex As Exception When TypeOf ex Is InvalidRemoteAnswerException OrElse _
                                   TypeOf ex Is ReceiveFailedException OrElse _
                                   TypeOf ex Is NoAnswerException
            AddToLog(strServerResponds & Environment.NewLine & ex.Message)
            myOwnSocket.Close()
            e.Cancel = True
            Exit Sub
        End Try
        AddToLog(strAddedToGame & " " & receivedHandshakeWelcomeMessage.NameOfPlayer & ".")
        'Send CLIENT OK message
        Try
            _senderAndReceiver.SendOkMessage()
        Catch ex As SendFailedException
            AddToLog(ex.Message)
            myOwnSocket.Close()
            e.Cancel = True
            Exit Sub
        End Try
        'Wait for the new game message
        AddToLog(strWaitingForGameToStart)
        ' The disconnect button appears only once the client is registered, so the user can end
        ' the following wait through DoDisconnect.
        SetVisibleDisconnect(True)
        Dim receivedNewGameMessage As NewGameMessage
        Try
            ' The wait has no time limit; the ManualStopListeningException branch below logs the
            ' removal from the game.
            receivedNewGameMessage = _senderAndReceiver.ReceiveNewGameMessage(Enums.TimeForAnswer.Infinite) 'we have infinite time to answer
        Catch ex As Exception When TypeOf ex Is InvalidRemoteAnswerException OrElse _
                                   TypeOf ex Is ReceiveFailedException
            AddToLog(strServerResponds & Environment.NewLine & ex.Message)
            myOwnSocket.Close()
            e.Cancel = True
            Exit Sub
        Catch ex As ManualStopListeningException
            AddToLog(strRemovedFromGame & " " & receivedHandshakeWelcomeMessage.NameOfPlayer & ".")
            myOwnSocket.Close()
            e.Cancel = True
            Exit Sub
        Catch ex As NoAnswerException
            ' At this point the server already knows this player, so a logout is attempted before
            ' closing, and a failed send is ignored.
            AddToLog(errTimeout & ". " & strRemovedFromGame & " " & receivedHandshakeWelcomeMessage.NameOfPlayer & ".")
            'we are registered as a player, shut down normally
            Try
                _senderAndReceiver.SendLogoutMessage() 'send LogOut message
            Catch exc As SendFailedException
                'nothing
            End Try
            myOwnSocket.Close()
            e.Cancel = True
            Exit Sub
        End Try
        _receivedSb = receivedNewGameMessage.Smallblind
        _receivedBb = receivedNewGameMessage.Bigblind
        Dim receivedNumberPlayers = receivedNewGameMessage.NumberOfPlayers
        AddToLog("SB: " & Convert.ToString(_receivedSb, CultureInfo.InvariantCulture) & _
                 " BB: " & Convert.ToString(_receivedBb, CultureInfo.InvariantCulture) & _
                 " Players: " & Convert.ToString(receivedNumberPlayers, CultureInfo.InvariantCulture))
        'after receiving this message send an OK message to the server (according to the protocol)
        Try
            _senderAndReceiver.SendOkMessage()
        Catch ex As SendFailedException
            AddToLog(ex.Message)
            myOwnSocket.Close()
            e.Cancel = True
            Exit Sub
        End Try
        Dim onlinePlayers = New List(Of ConnectedPlayer)
        'receive player info message and create a ConnectedPlayer object in the list
        For i = 1 To receivedNumberPlayers
            Dim receivedPlayerInfoMessage As PlayerInfoMessage
            Try
                receivedPlayerInfoMessage = _senderAndReceiver.ReceivePlayerInfoMessage
            Catch ex As Exception When TypeOf ex Is NoAnswerException OrElse _
                                       TypeOf ex Is InvalidRemoteAnswerException OrElse _
                                       TypeOf ex Is ReceiveFailedException
                AddToLog(strServerResponds & Environment.NewLine & ex.Message)
                myOwnSocket.Close()
                e.Cancel = True
                Exit Sub
            Catch ex As ManualStopListeningException
                AddToLog(strRemovedFromGame & " " & receivedHandshakeWelcomeMessage.NameOfPlayer & ".")
                myOwnSocket.Close()
                e.Cancel = True
                Exit Sub
            End Try
            ' All players share the one connection; with the AI option every player gets the same
            ' _chosenAi, otherwise Nothing.
            If _useAi Then
                onlinePlayers.Add(New ConnectedPlayer(receivedPlayerInfoMessage.NameOfPlayer, _senderAndReceiver, receivedPlayerInfoMessage.BuyIn, _chosenAi))
            Else
                onlinePlayers.Add(New ConnectedPlayer(receivedPlayerInfoMessage.NameOfPlayer, _senderAndReceiver, receivedPlayerInfoMessage.BuyIn, Nothing))
            End If
            Try
                _senderAndReceiver.SendOkMessage()
            Catch ex As SendFailedException
                AddToLog(ex.Message)
                myOwnSocket.Close()
                e.Cancel = True
                Exit Sub
            End Try
        Next
        'as the server sends the playerinfos at the end of the list, change the order in the new list
        Dim indexOfMe As Integer
        ' If no player has the chosen name, indexOfMe stays 0 and the server's order is kept
        ' unchanged.
        For i = 0 To receivedNumberPlayers - 1
            If onlinePlayers(i).Name = _chosenName Then
                indexOfMe = i
                Exit For
            End If
        Next
        ' Rotates the list so it starts at the local player. Example: 4 players with me at 2 gives
        ' source indexes (2+0) Mod 4 = 2, then 3, then (2+2) Mod 4 = 0, then 1.
        For i = 0 To receivedNumberPlayers - 1 'add the players to the list _connectedPlayers. At index 0 is always me!
            _connectedPlayers.Add(onlinePlayers(((indexOfMe + i) Mod receivedNumberPlayers)))
        Next
        ' A joined game is always set up as an online cash game; the blinds come from the server
        ' through ReceivedSb and ReceivedBb, not from this GameType.
        _gameType = New GameType(Enums.CashOrTounrey.Cashgame, Enums.IncreaseMode.DoubleBlinds, Nothing, Nothing, Enums.BlindsAfterListEnd.NoneCashgame, 0, 0, Enums.NetworkType.Online, False)
    End Sub

    ''' <summary>
    ''' Runs on the UI thread. On error or cancellation the form stays open for another try: the
    ''' disconnect button is hidden and the connect button is re-enabled only if the inputs still
    ''' validate, because IsBusy is already False here.
    ''' </summary>
    Private Sub myConnectBackGroundWorker_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles _connectBackGroundWorker.RunWorkerCompleted
        If e.Error IsNot Nothing Then
            AddToLog(e.Error.Message)
            SetVisibleDisconnect(False)
            ActivateConnectButton()
            Exit Sub
        ElseIf e.Cancelled Then
            SetVisibleDisconnect(False)
            ActivateConnectButton()
            Exit Sub
        End If
        ' Because DialogResult is OK, FormJoinGame_FormClosing does not disconnect, and the open
        ' connection is left to the ConnectedPlayer objects.
        Me.DialogResult = Windows.Forms.DialogResult.OK 'closing this form will return the dialogresult OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Validates with the same IPAddress.Parse call Connect uses later, so an address accepted here
    ''' is not rejected there.
    ''' </summary>
    Private Sub TxtIPAdress_TextChanged(sender As Object, e As EventArgs) Handles TxtIPAdress.TextChanged
        Dim parsedIpAddress As IPAddress
        Try
            parsedIpAddress = IPAddress.Parse(TxtIPAdress.Text.Trim)
        Catch ex As FormatException
            MyErrorProviderJoin.SetError(TxtIPAdress, ex.Message)
            _syntaxIpOk = False
            TxtIPAdress.ForeColor = Color.Red
            ActivateConnectButton()
            Exit Sub
        End Try
        TxtIPAdress.ForeColor = Color.Black
        MyErrorProviderJoin.SetError(TxtIPAdress, String.Empty)
        _syntaxIpOk = True
        ActivateConnectButton()
    End Sub

    Private Sub TxtPort_TextChanged(sender As Object, e As EventArgs) Handles TxtPort.TextChanged
        Dim portNumber As Integer
        ' Accepts 1 to 65535 after trimming; for example "0" or "70000" marks the field red and
        ' blocks connecting.
        If Integer.TryParse(TxtPort.Text.Trim, portNumber) AndAlso (portNumber > 0 And portNumber <= 65535) Then
            TxtPort.ForeColor = Color.Black
            MyErrorProviderJoin.SetError(TxtPort, String.Empty)
            _syntaxPortOk = True
            ActivateConnectButton()
        Else
            MyErrorProviderJoin.SetError(TxtPort, errPortNumber)
            TxtPort.ForeColor = Color.Red
            _syntaxPortOk = False
            ActivateConnectButton()
        End If
    End Sub

    Private Sub txtNameOfPlayer_TextChanged(sender As Object, e As EventArgs) Handles TxtNameOfPlayer.TextChanged
        ' Stored even when invalid; ActivateConnectButton then keeps connecting disabled until the
        ' length is between 1 and MaxNameLength.
        _chosenName = TxtNameOfPlayer.Text.Trim
        Dim nameLength As Integer = _chosenName.Length
        If nameLength > MaxNameLength Or nameLength < 1 Then
            MyErrorProviderJoin.SetError(TxtNameOfPlayer, String.Format(CultureInfo.InvariantCulture, strNameOfPlayerError, MaxNameLength))
            TxtNameOfPlayer.ForeColor = Color.Red
            _syntaxNameOk = False
        Else
            TxtNameOfPlayer.ForeColor = Color.Black
            MyErrorProviderJoin.SetError(TxtNameOfPlayer, String.Empty)
            _syntaxNameOk = True
        End If
        ActivateConnectButton()
    End Sub

    Private Sub ActivateConnectButton()
        ' Does nothing while the worker runs, so a text change cannot re-enable the button during
        ' a connect. The Nothing check covers handlers fired from InitializeComponent before the
        ' constructor creates the worker.
        If _connectBackGroundWorker Is Nothing OrElse Not _connectBackGroundWorker.IsBusy Then
            If ChkAI.Checked Then
                ' With the AI option ticked, a successfully loaded AI (_aiOk) is required in
                ' addition to the three syntax checks.
                If _syntaxIpOk And _syntaxPortOk And _syntaxNameOk And _aiOk Then
                    BtnConnect.Enabled = True
                    Exit Sub
                Else
                    BtnConnect.Enabled = False
                    Exit Sub
                End If
            Else
                If _syntaxIpOk And _syntaxPortOk And _syntaxNameOk Then
                    BtnConnect.Enabled = True
                    Exit Sub
                Else
                    BtnConnect.Enabled = False
                    Exit Sub
                End If
            End If
        End If
    End Sub

    Private Sub BtnDisconnect_Click(sender As Object, e As EventArgs) Handles BtnDisconnect.Click
        DoDisconnect()
    End Sub

    Private Sub FormJoinGame_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyClass.FormClosing
        ' Closing with Cancel, such as with the window's close button on a modal dialog, logs out
        ' of any connection; the success path sets OK and keeps it.
        If DialogResult = Windows.Forms.DialogResult.Cancel Then DoDisconnect()
    End Sub

    ''' <summary>
    ''' Does nothing to the network before a connection exists. Otherwise it tries a logout, ignores
    ''' send failures, and then shuts the connection down.
    ''' </summary>
    Private Sub DoDisconnect()
        If _senderAndReceiver IsNot Nothing Then
            Try
                _senderAndReceiver.SendLogoutMessage()
            Catch ex As SendFailedException
                'nothing
            End Try
            _senderAndReceiver.ShutMeDown(Enums.ShutDownReason.ManualStopException)
        End If
        SetVisibleDisconnect(False)
    End Sub

    ''' <summary>
    ''' Browsing for an AI is possible only while the AI option is ticked; unticking keeps any
    ''' loaded AI but no longer requires it.
    ''' </summary>
    Private Sub RadAI_CheckedChanged(sender As Object, e As EventArgs) Handles ChkAI.CheckedChanged
        If ChkAI.Checked Then
            BtnBrowse.Enabled = True
        Else
            BtnBrowse.Enabled = False
        End If
        ActivateConnectButton()
    End Sub

    Private Sub BtnBrowse_Click(sender As Object, e As EventArgs) Handles BtnBrowse.Click
        ChooseAi()
    End Sub

    ''' <summary>
    ''' Loads an AI plugin from the AI subfolder into a new sandbox AppDomain and stores a proxy to
    ''' it in _chosenAi. Connect later hands it to every ConnectedPlayer.
    ''' </summary>
    Private Sub ChooseAi()
        Dim browseFile As New OpenFileDialog
        Dim aiStartPath As String = Application.StartupPath & AiSubfolder
        browseFile.Title = strOpenSettings
        browseFile.InitialDirectory = aiStartPath
        browseFile.Filter = strAiFilter
        If browseFile.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim chosenAi As TypeLocator = PluginFinder.FindPlugin(browseFile.FileName)
            ' An unusable file clears _aiOk, so an AI must be chosen successfully before
            ' connecting with the AI option.
            If chosenAi Is Nothing Then
                ShowMsgBox(String.Format(CultureInfo.InvariantCulture, errInvalidAi, browseFile.FileName), False)
                _aiOk = False
                Exit Sub
            End If
            Dim previousAppdomain = _chosenAppdomain
            _chosenAppdomain = AiManager.CreateSandboxDomain("Sandbox Domain", Application.StartupPath, aiStartPath)
            ' The instance lives in the sandbox domain; what is unwrapped here is a cross-domain
            ' reference cast to Ai.
            Dim tempAi As Object = _chosenAppdomain.CreateInstanceAndUnwrap(chosenAi.AssemblyName, chosenAi.TypeName)
            _chosenAi = DirectCast(tempAi, Ai)
            ' The old domain is unloaded only after the new AI exists, so _chosenAi is never left
            ' pointing into an unloaded domain.
            If previousAppdomain IsNot Nothing Then AppDomain.Unload(previousAppdomain)
            _chosenAi.FileLocation = chosenAi.FileLocation
            _chosenAi.IndexInList = chosenAi.FoundIndex
            _aiOk = True
            TxtAiInfo.Text = _chosenAi.Name
            ActivateConnectButton()
        End If
    End Sub

    ''' <summary>
    ''' Read by the caller after ShowMeAsDialog returns OK; stays 0 until a new game message has
    ''' been received.
    ''' </summary>
    Private ReadOnly Property ReceivedSb As Integer Implements IFormJoinGame.ReceivedSb
        Get
            Return _receivedSb
        End Get
    End Property

    Private ReadOnly Property ReceivedBb As Integer Implements IFormJoinGame.ReceivedBb
        Get
            Return _receivedBb
        End Get
    End Property

    ''' <summary>
    ''' Returns the live list, not a copy, with the local player at index 0.
    ''' </summary>
    Private Function GetConnectedPlayers() As List(Of ConnectedPlayer) Implements IFormJoinGame.GetConnectedPlayers
        Return _connectedPlayers
    End Function

    Private ReadOnly Property TypeOfGame As GameType Implements IFormJoinGame.TypeOfGame
        Get
            Return Me._gameType
        End Get
    End Property

    Private Sub DisposeMe() Implements IFormJoinGame.DisposeMe
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Shows the form modally; it returns OK only through the success path in RunWorkerCompleted.
    ''' </summary>
    Private Function ShowMeAsDialog() As DialogResult Implements IFormJoinGame.ShowMeAsDialog
        Return ShowDialog()
    End Function
End Class
End Namespace

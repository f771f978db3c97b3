Imports System.Net.Sockets
Imports System.Threading

Namespace Gameplay.Forms
''' <summary>
''' Network version of the pre-settings form. It adds the IPv4/IPv6 choice, waits for all players to
''' connect, sends every remote player the newgame and info messages, and then opens the server
''' table.
''' </summary>
Friend Class FormChoosePreSettingsNetwork
    Inherits FormChoosePreSettings

    Private ReadOnly _radIPv4 As RadioButton
    Private ReadOnly _radIPv6 As RadioButton
    Private ReadOnly _pnlProtocol As Panel
    Private _chosenProtocol As AddressFamily


    Private _spreadSemaphore As Semaphore
    ''' <summary>
    ''' Upper bound 8 gives nine workers at indices 0 to 8. Player i uses index i - 1, so at most
    ''' ten players fit.
    ''' </summary>
    Private ReadOnly _backGroundWorkers(8) As System.ComponentModel.BackgroundWorker
    Private _numberOfPlayers As Integer
    Private _serverWaits As IFormServerWaits

    ''' <summary>
    ''' Constructor
    ''' </summary>
    Friend Sub New()

        'Add one row to our table
        TableLayoutPanelAll.RowCount += 1

        'create and add radiobuttons for choosing IPv4 or IPv6 to panel
        _radIPv4 = New RadioButton() With {.Text = My.Resources.Sprache.strIPv4, .AutoSize = True, .Location = New Point(5, 5), .Checked = True}
        ' Both radio buttons sit in the same panel, so WinForms lets only one be checked. IPv4
        ' starts checked. The x offset of 57 keeps IPv6 to the right of the IPv4 label.
        _radIPv6 = New RadioButton() With {.Text = My.Resources.Sprache.strIPv6, .AutoSize = True, .Location = New Point(57, 5)}
        _pnlProtocol = New Panel() With {.Dock = DockStyle.Fill}
        _pnlProtocol.Controls.Add(_radIPv4)
        _pnlProtocol.Controls.Add(_radIPv6)
        _pnlProtocol.BorderStyle = BorderStyle.FixedSingle


        'Let cmbNRPlayers span only one column
        TableLayoutPanelAll.SetColumnSpan(CmbNRPlayers, 1)
        'add panel to TableLayoutPanelAll
        TableLayoutPanelAll.Controls.Add(_pnlProtocol, 2, 2)

    End Sub

    ''' <summary>
    ''' If player clicked button
    ''' </summary>
    Protected Overrides Sub StartButtonClicked()

        'Mark network online
        TypeOfNetwork = Enums.NetworkType.Online
        'Create selected gametype 
        Dim gameT As GameType = CreateGameType()
        'Get number of player
        _numberOfPlayers = Convert.ToInt32(CmbNRPlayers.SelectedItem, Globalization.CultureInfo.InvariantCulture)

        'Save chose protocol
        If _radIPv4.Checked = True Then
            ' The address family chosen here is what FormServerWaits is built with.
            _chosenProtocol = AddressFamily.InterNetwork
        Else
            _chosenProtocol = AddressFamily.InterNetworkV6
        End If

        'Host has decided and is willing to start (maybe other games have to be finished first)
        _serverWaits = New FormServerWaits(_numberOfPlayers, ChosenName, NewStackSize, _chosenProtocol)
        ' Only on OK is anything sent or the table opened. Otherwise this form stays open.
        If _serverWaits.ShowMeAsDialog = DialogResult.OK Then
            'All players are connected now (_serverWaits is ended)
            'Get list of ConnectedPlayer
            Dim connectedPlayers As List(Of ConnectedPlayer) = _serverWaits.ConnectedPlayers
            'Semaphore to make sure, that the sending always ends before starting with the next
            'We don't want to mix up the messages
            _spreadSemaphore = New Semaphore(0, _numberOfPlayers - 1)

            'Spread message to all we are ready to play
            'Parallel for each other player
            For i As Integer = 1 To _numberOfPlayers - 1
                'Start Thread
                _backGroundWorkers(i - 1) = New System.ComponentModel.BackgroundWorker()
                _backGroundWorkers(i - 1).WorkerSupportsCancellation = True 'Tell the thread that the user can abort this
                AddHandler _backGroundWorkers(i - 1).DoWork, AddressOf BackgroundWorkerDoWork 'Tell the thread what to do
                ' The argument is the index into ConnectedPlayers. Index 0 is never given to a
                ' worker, so no message is sent to it.
                _backGroundWorkers(i - 1).RunWorkerAsync(i) 'Start thread
            Next
            ' Waits once per started worker, and each worker releases once. The table form opens
            ' only after every worker has finished, and this thread blocks until then.
            For i As Integer = 1 To _numberOfPlayers - 1
                _spreadSemaphore.WaitOne()
            Next

            'All players are sure that all other players are ready (The newgame message was not confirmed from client)
            'We now can switch to the gameform
            Dim tableForm As New FormServerTable(SmallBlind, BigBlind, connectedPlayers, NewStackSize, gameT)
            tableForm.Show()
            tableForm.Focus()

            ' The table form is shown modelessly before this form closes, so it outlives this
            ' dialog.
            DialogResult = DialogResult.OK
            Close()
        End If

    End Sub

    ''' <summary>
    ''' Spread out message to all players that we (host) are ready . All players are informed about each other and their possible stack.
    ''' We don't get a confirm message, because all players are ready themselves and are giving the acutal infomessage
    ''' </summary>
    ''' <param name="sender">not needed</param>
    ''' <param name="e">contains the ID of the player to which the message should be spreaded as argument</param>
    Private Sub BackgroundWorkerDoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)

        'Get argument of the thread (in our case the id of the player)
        Dim idOfPlayer As Integer = CInt(e.Argument)
        ' Each worker sends only on the connection at its own index. The info loop still tells
        ' that player about everyone, itself and index 0 included.
        Dim connectedPlayers As List(Of ConnectedPlayer) = _serverWaits.ConnectedPlayers

        Try
        'Send newgame
        connectedPlayers(idOfPlayer).SendReceiveNewgameMessage(SmallBlind, BigBlind, _numberOfPlayers)

        'Infomessages
        For i As Integer = 0 To _numberOfPlayers - 1
            'Send info and receive player's stack
            connectedPlayers(idOfPlayer).SendReceiveInfoMessage(connectedPlayers(i), NewStackSize)
        Next

        Finally
        'Release thread
        _spreadSemaphore.Release()
        End Try

    End Sub

End Class
End Namespace

' Table form for networked games, built on the base table form. The constructor adds ten hidden
' countdown bars, one in each opponent panel, and a two-row chat area, then fills the seat labels
' from the connected players. Chat flows both ways: pressing Enter shows your own line at once and
' sends it on a thread-pool worker through OnlineTableLogic, while incoming lines arrive through
' OnAddChatMessage. The countdown handlers look up a bar by player number and update it on the UI
' thread. TableLogic must be set to an IOnlineTableLogic by the subclass before any chat is sent,
' or the cast in OnlineTableLogic throws.
Imports System.Globalization
Imports System.Threading
Imports Meltania.Gameplay.EventArguments
Imports Meltania.Exceptions
Imports Meltania.Gameplay.Players

Namespace Gameplay.Forms
Partial Friend Class FormOnlineTable
    Inherits FormTable

    ''' <summary>
    ''' Ten bars for seat indices 0 to 9, filled by CreateOnlineSpecificControls and indexed by
    ''' PlayerNr in the countdown handlers; a PlayerNr outside 0..9 throws IndexOutOfRangeException
    ''' there.
    ''' </summary>
    Private ReadOnly _countDownProgressBars(9) As ProgressBar

    ''' <summary>
    ''' Protected, so only subclasses such as the server table build this form; they must still
    ''' assign TableLogic and wire the logic events themselves.
    ''' </summary>
    Protected Sub New(ByVal inConnectedPlayers As IReadOnlyList(Of ConnectedPlayer))
        InitializeComponent()
        ' Adds controls into PnlOpp0..PnlOpp9 and TableLayoutPanelAll, so those panels must
        ' already exist when this runs.
        CreateOnlineSpecificControls()

        ' Seats with a connected player get that player's name and buy-in. With 3 players, seats 3
        ' to 9 get the name prefix followed by their index ("...3" up to "...9"), and their stack
        ' labels are left untouched.
        For iPlayer = 0 To 9
            If inConnectedPlayers.Count > iPlayer Then
                Me.GetNameLabels(iPlayer).Text = inConnectedPlayers(iPlayer).Name
                ' The buy-in is formatted with the invariant culture, so the stack shows plain
                ' digits whatever the UI language is.
                Me.GetStackLabels(iPlayer).Text = Convert.ToString(inConnectedPlayers(iPlayer).BuyIn, CultureInfo.InvariantCulture)
            Else
                Me.GetNameLabels(iPlayer).Text = My.Resources.Sprache.NamePrefixOfPlayer & Convert.ToString(iPlayer, CultureInfo.InvariantCulture)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Builds the per-seat countdown bars and the chat box and message input by code, and registers
    ''' each bar in _countDownProgressBars at its seat index so the handlers can reach it by player
    ''' number.
    ''' </summary>
    Private Sub CreateOnlineSpecificControls()
        Me._prgCountdown0 = New ProgressBar()
        Me._countDownProgressBars(0) = _prgCountdown0
        Me._prgCountdown1 = New ProgressBar()
        Me._countDownProgressBars(1) = _prgCountdown1
        Me._prgCountdown2 = New ProgressBar()
        Me._countDownProgressBars(2) = _prgCountdown2
        Me._prgCountdown3 = New ProgressBar()
        Me._countDownProgressBars(3) = _prgCountdown3
        Me._prgCountdown4 = New ProgressBar()
        Me._countDownProgressBars(4) = _prgCountdown4
        Me._prgCountdown5 = New ProgressBar()
        Me._countDownProgressBars(5) = _prgCountdown5
        Me._prgCountdown6 = New ProgressBar()
        Me._countDownProgressBars(6) = _prgCountdown6
        Me._prgCountdown7 = New ProgressBar()
        Me._countDownProgressBars(7) = _prgCountdown7
        Me._prgCountdown8 = New ProgressBar()
        Me._countDownProgressBars(8) = _prgCountdown8
        Me._prgCountdown9 = New ProgressBar()
        Me._countDownProgressBars(9) = _prgCountdown9

        ' Any value later passed to OnSetCountDownProgressValue must lie between the default
        ' Minimum of 0 and this Maximum, or ProgressBar.Value throws ArgumentOutOfRangeException.
        Me._prgCountdown0.Maximum = 13
        Me._prgCountdown1.Maximum = 13
        Me._prgCountdown2.Maximum = 13
        Me._prgCountdown3.Maximum = 13
        Me._prgCountdown4.Maximum = 13
        Me._prgCountdown5.Maximum = 13
        Me._prgCountdown6.Maximum = 13
        Me._prgCountdown7.Maximum = 13
        Me._prgCountdown8.Maximum = 13
        Me._prgCountdown9.Maximum = 13

        'Initialize progress bar
        Me._prgCountdown0.ForeColor = Color.Green
        Me._prgCountdown0.Name = "PrgCountdown0"
        ' The anchor flags are distinct bits, so adding them gives the same result as combining
        ' them with Or.
        Me._prgCountdown0.Anchor = AnchorStyles.Top + AnchorStyles.Left + AnchorStyles.Right
        Me._prgCountdown0.Style = ProgressBarStyle.Continuous
        ' Each bar has the same position relative to its own opponent panel. It stays hidden until
        ' OnSetCountDownProgressVisible shows it.
        Me._prgCountdown0.Location = New Point(4, 35)
        Me._prgCountdown0.Size = New Size(172, 10)
        Me._prgCountdown0.Visible = False
        Me.PnlOpp0.Controls.Add(Me._prgCountdown0)
        Me._prgCountdown1.ForeColor = Color.Green
        Me._prgCountdown1.Name = "PrgCountdown1"
        Me._prgCountdown1.Anchor = AnchorStyles.Top + AnchorStyles.Left + AnchorStyles.Right
        Me._prgCountdown1.Style = ProgressBarStyle.Continuous
        Me._prgCountdown1.Location = New Point(4, 35)
        Me._prgCountdown1.Size = New Size(172, 10)
        Me._prgCountdown1.Visible = False
        Me.PnlOpp1.Controls.Add(Me._prgCountdown1)
        Me._prgCountdown2.ForeColor = Color.Green
        Me._prgCountdown2.Name = "PrgCountdown2"
        Me._prgCountdown2.Anchor = AnchorStyles.Top + AnchorStyles.Left + AnchorStyles.Right
        Me._prgCountdown2.Style = ProgressBarStyle.Continuous
        Me._prgCountdown2.Location = New Point(4, 35)
        Me._prgCountdown2.Size = New Size(172, 10)
        Me._prgCountdown2.Visible = False
        Me.PnlOpp2.Controls.Add(Me._prgCountdown2)
        Me._prgCountdown3.ForeColor = Color.Green
        Me._prgCountdown3.Name = "PrgCountdown3"
        Me._prgCountdown3.Anchor = AnchorStyles.Top + AnchorStyles.Left + AnchorStyles.Right
        Me._prgCountdown3.Style = ProgressBarStyle.Continuous
        Me._prgCountdown3.Location = New Point(4, 35)
        Me._prgCountdown3.Size = New Size(172, 10)
        Me._prgCountdown3.Visible = False
        Me.PnlOpp3.Controls.Add(Me._prgCountdown3)
        Me._prgCountdown4.ForeColor = Color.Green
        Me._prgCountdown4.Name = "PrgCountdown4"
        Me._prgCountdown4.Anchor = AnchorStyles.Top + AnchorStyles.Left + AnchorStyles.Right
        Me._prgCountdown4.Style = ProgressBarStyle.Continuous
        Me._prgCountdown4.Location = New Point(4, 35)
        Me._prgCountdown4.Size = New Size(172, 10)
        Me._prgCountdown4.Visible = False
        Me.PnlOpp4.Controls.Add(Me._prgCountdown4)
        Me._prgCountdown5.ForeColor = Color.Green
        Me._prgCountdown5.Name = "PrgCountdown5"
        Me._prgCountdown5.Anchor = AnchorStyles.Top + AnchorStyles.Left + AnchorStyles.Right
        Me._prgCountdown5.Style = ProgressBarStyle.Continuous
        Me._prgCountdown5.Location = New Point(4, 35)
        Me._prgCountdown5.Size = New Size(172, 10)
        Me._prgCountdown5.Visible = False
        Me.PnlOpp5.Controls.Add(Me._prgCountdown5)
        Me._prgCountdown6.ForeColor = Color.Green
        Me._prgCountdown6.Name = "PrgCountdown6"
        Me._prgCountdown6.Anchor = AnchorStyles.Top + AnchorStyles.Left + AnchorStyles.Right
        Me._prgCountdown6.Style = ProgressBarStyle.Continuous
        Me._prgCountdown6.Location = New Point(4, 35)
        Me._prgCountdown6.Size = New Size(172, 10)
        Me._prgCountdown6.Visible = False
        Me.PnlOpp6.Controls.Add(Me._prgCountdown6)
        Me._prgCountdown7.ForeColor = Color.Green
        Me._prgCountdown7.Name = "PrgCountdown7"
        Me._prgCountdown7.Anchor = AnchorStyles.Top + AnchorStyles.Left + AnchorStyles.Right
        Me._prgCountdown7.Style = ProgressBarStyle.Continuous
        Me._prgCountdown7.Location = New Point(4, 35)
        Me._prgCountdown7.Size = New Size(172, 10)
        Me._prgCountdown7.Visible = False
        Me.PnlOpp7.Controls.Add(Me._prgCountdown7)
        Me._prgCountdown8.ForeColor = Color.Green
        Me._prgCountdown8.Name = "PrgCountdown8"
        Me._prgCountdown8.Anchor = AnchorStyles.Top + AnchorStyles.Left + AnchorStyles.Right
        Me._prgCountdown8.Style = ProgressBarStyle.Continuous
        Me._prgCountdown8.Location = New Point(4, 35)
        Me._prgCountdown8.Size = New Size(172, 10)
        Me._prgCountdown8.Visible = False
        Me.PnlOpp8.Controls.Add(Me._prgCountdown8)
        Me._prgCountdown9.ForeColor = Color.Green
        Me._prgCountdown9.Name = "PrgCountdown9"
        Me._prgCountdown9.Anchor = AnchorStyles.Top + AnchorStyles.Left + AnchorStyles.Right
        Me._prgCountdown9.Style = ProgressBarStyle.Continuous
        Me._prgCountdown9.Location = New Point(4, 35)
        Me._prgCountdown9.Size = New Size(172, 10)
        Me._prgCountdown9.Visible = False
        Me.PnlOpp9.Controls.Add(Me._prgCountdown9)

        'tablelayoutpanel and its subs
        Me._tableLayoutPanelChat = New TableLayoutPanel()
        ' Read-only history of chat lines, appended only by AddMyChatMessage.
        Me._txtChatbox = New TextBox()
        ' Input box whose Enter and KeyDown handlers below clear it and send its text.
        Me.TxtChatMessage = New TextBox()

        'chatbox
        Me._txtChatbox.BackColor = Color.LightGray
        Me._txtChatbox.Cursor = Cursors.Default
        Me._txtChatbox.Name = "txtChatbox"
        Me._txtChatbox.ReadOnly = True
        Me._txtChatbox.Dock = DockStyle.Fill
        Me._txtChatbox.Location = New Point(0, 0)
        Me._txtChatbox.Margin = New Padding(0, 0, 0, 0)
        Me._txtChatbox.Multiline = True
        Me._txtChatbox.ScrollBars = ScrollBars.Both
        Me._txtChatbox.Size = New Size(209, 63)
        Me._txtChatbox.Parent = Me._tableLayoutPanelChat

        'txtChat
        'this has to be AFTER the chatbox, else the Textchange Event is being changed
        Me.TxtChatMessage.Name = "txtChatMessage"
        ' The hint text is cleared by txtChatMessage_Enter as soon as the box gains focus.
        Me.TxtChatMessage.Text = My.Resources.Sprache.txtChatHere
        Me.TxtChatMessage.Dock = DockStyle.Fill
        Me.TxtChatMessage.Location = New Point(0, 63)
        Me.TxtChatMessage.Margin = New Padding(0, 0, 0, 0)
        ' Limits a typed message to 50 characters.
        Me.TxtChatMessage.MaxLength = 50
        'I don't understand why but only after making the chatbox recognizing the new size the txtChat has the correct size also
        Me._txtChatbox.Size = New Size(209, 20)
        Me._txtChatbox.Parent = Me._tableLayoutPanelChat


        'tablelayoutpanel
        Me._tableLayoutPanelChat.Controls.Add(Me._txtChatbox, 0, 0)
        Me._tableLayoutPanelChat.Controls.Add(Me.TxtChatMessage, 0, 1)
        Me._tableLayoutPanelChat.Name = "TableLayoutPanelChat"
        Me._tableLayoutPanelChat.Dock = DockStyle.Fill
        Me._tableLayoutPanelChat.Location = New Point(1, 571)
        Me._tableLayoutPanelChat.Margin = New Padding(1, 1, 1, 1)

        'two rows and one column
        Me._tableLayoutPanelChat.RowCount = 2
        Me._tableLayoutPanelChat.ColumnCount = 1

        ' The history gets 80 percent of the height and the input 20 percent.
        Me._tableLayoutPanelChat.RowStyles.Add(New RowStyle(SizeType.Percent, 80))
        Me._tableLayoutPanelChat.RowStyles.Add(New RowStyle(SizeType.Percent, 20))

        Me._tableLayoutPanelChat.Size = New Size(209, 81)
        ' Puts the whole chat block in column 0, row 4 of the form's main layout grid.
        Me.TableLayoutPanelAll.Controls.Add(Me._tableLayoutPanelChat, 0, 4)
    End Sub

    Private ReadOnly Property OnlineTableLogic() As IOnlineTableLogic
        Get
            ' Throws InvalidCastException if the TableLogic assigned by the subclass does not
            ' implement IOnlineTableLogic.
            Return CType(Me.TableLogic, IOnlineTableLogic)
        End Get
    End Property

    ''' <summary>
    ''' This handler can be called from the logic's events and from ChatWorker on a pool thread.
    ''' When the chat box belongs to another thread, BeginInvoke posts the append to the UI thread
    ''' and returns without waiting, unlike the countdown handlers.
    ''' </summary>
    Protected Overridable Sub OnAddChatMessage(ByVal sender As Object,
                                               ByVal e As StringEventArgs)
        If Me._txtChatbox.InvokeRequired Then
            BeginInvoke(New WriteChatMessageDelegate(AddressOf AddMyChatMessage), e.Text)
        Else
            AddMyChatMessage(e.Text)
        End If
    End Sub

    ''' <summary>
    ''' The Enter handler of the message box wipes its text. Taking focus on the form first keeps
    ''' the hint text from being cleared at startup. DoStartClicked from the base form is then
    ''' called.
    ''' </summary>
    Private Sub FormTable_Shown(ByVal sender As Object,
                                ByVal e As EventArgs) Handles Me.Shown
        'to remove the focus from the chat
        Focus()
        DoStartClicked()
    End Sub

#Region "Chat"

    Private Delegate Sub WriteChatMessageDelegate(ByVal inText As String)

    ''' <summary>
    ''' Adds a line break only when the box already has text, so the first message starts without a
    ''' blank line. ScrollToCaret keeps the newest line in view, and Update repaints at once. This
    ''' method must run on the UI thread.
    ''' </summary>
    Private Sub AddMyChatMessage(ByVal inMessageText As String)
        If Me._txtChatbox.Text.Length > 0 Then
            'add new line
            Me._txtChatbox.AppendText(Environment.NewLine)
        End If
        Me._txtChatbox.AppendText(inMessageText)
        Me._txtChatbox.ScrollToCaret()
        Me._txtChatbox.Update()
    End Sub

    ''' <summary>
    ''' This clears on every focus gain, which removes the hint but also any unsent draft left in
    ''' the box.
    ''' </summary>
    Private Sub txtChatMessage_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles TxtChatMessage.Enter
        TxtChatMessage.Clear()
    End Sub

    ''' <summary>
    ''' Despite its name, this method handles KeyDown. It reacts only to Enter, and an empty box
    ''' does nothing.
    ''' </summary>
    Private Sub txtChatMessage_KeyPress(ByVal sender As Object, ByVal e As KeyEventArgs) Handles TxtChatMessage.KeyDown
        If e.KeyCode = Keys.Enter Then
            'because of this there is no need of a separate event KeyUp or KeyDown
            e.SuppressKeyPress = True
            If TxtChatMessage.Text.Length > 0 Then
                'myself!
                Dim heroCard = Me.OnlineTableLogic.GetHeroOnlinePlayer
                ' Your own message is echoed locally as "Name: text" before it is sent, so it
                ' appears even if sending fails later.
                OnAddChatMessage(Me, New StringEventArgs(heroCard.NameofPlayer & ": " & TxtChatMessage.Text))

                'WaitCallBack
                ThreadPool.QueueUserWorkItem(AddressOf ChatWorker, TxtChatMessage.Text)
                TxtChatMessage.Clear()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs on a thread-pool thread. Only ClientOutOfSynchException is caught here; it is reported
    ''' as a chat line through OnAddChatMessage, which moves the write to the UI thread. Other
    ''' exceptions are not handled in this method.
    ''' </summary>
    Private Sub ChatWorker(ByVal inText As Object)
        Try
            Me.OnlineTableLogic.SendChatMessage(Convert.ToString(inText, CultureInfo.InvariantCulture))
        Catch ex1 As ClientOutOfSynchException
            OnAddChatMessage(Me, New StringEventArgs(My.Resources.Sprache.errChatSendError))
        End Try
    End Sub

#End Region

#Region "different Cultures"

    Protected Overrides Sub ChangeCulture()
        'attention!!! if this procedure is called before a new handstate, there is a conflict between infolgenden und ermittleGewinner!!!
        'wins do not displayed and stays "grey" whereas bestbeginnerhandname is deleted but still shown
        'attention! this has do be done before base.ChangeCulture becuase otherwise some text will not be translated correctly
        Me.TableLogic.TablePlayersManager.ShowOrHideCards(Me.TableLogic.CurrentHandState, False)
        MyBase.ChangeCulture()
    End Sub

#End Region

#Region "ProgressBar Counter"

    ''' <summary>
    ''' Signatures match the shared setters below, so BeginInvoke can pass the flag or value
    ''' together with the target bar.
    ''' </summary>
    Private Delegate Sub SetCountDownProgressVisibleDelegate(ByVal visible As Boolean,
                                                             ByVal inProgressbar As ProgressBar)
    Private Delegate Sub SetCountDownProgressValueDelegate(ByVal inValue As Integer,
                                                           ByVal inProgressbar As ProgressBar)

    ''' <summary>
    ''' EndInvoke right after BeginInvoke blocks the calling thread until the UI thread has applied
    ''' the change. This makes the call effectively synchronous, and successive visibility and value
    ''' updates apply in order.
    ''' </summary>
    Protected Overridable Sub OnSetCountDownProgressVisible(ByVal sender As Object,
                                                            ByVal e As PlayerBooleanEventArgs)
        If Me.InvokeRequired Then
            Dim d As New SetCountDownProgressVisibleDelegate(AddressOf SetMyCountDownProgressVisible)
            Dim ar = BeginInvoke(d, e.ChangedBoolean, Me._countDownProgressBars(e.PlayerNr))
            EndInvoke(ar)
        Else
            SetMyCountDownProgressVisible(e.ChangedBoolean, Me._countDownProgressBars(e.PlayerNr))
        End If
    End Sub

    ''' <summary>
    ''' Shared because it acts only on the bar it is given; Update forces an immediate repaint.
    ''' </summary>
    Private Shared Sub SetMyCountDownProgressVisible(ByVal visible As Boolean,
                                                     ByVal inProgressbar As ProgressBar)
        inProgressbar.Visible = visible
        inProgressbar.Update()
    End Sub

    ''' <summary>
    ''' Same marshalling as the visibility handler. ChangedInteger must stay within 0..13 for the
    ''' bar chosen by PlayerNr.
    ''' </summary>
    Protected Overridable Sub OnSetCountDownProgressValue(ByVal sender As Object,
                                                          ByVal e As PlayerIntegerChangedEventArgs)
        If Me.InvokeRequired Then
            Dim d As New SetCountDownProgressValueDelegate(AddressOf SetMyCountDownProgressValue)
            Dim ar = BeginInvoke(d, e.ChangedInteger, Me._countDownProgressBars(e.PlayerNr))
            EndInvoke(ar)
        Else
            SetMyCountDownProgressValue(e.ChangedInteger, Me._countDownProgressBars(e.PlayerNr))
        End If
    End Sub

    ''' <summary>
    ''' Throws if inValue is outside the bar's 0..13 range.
    ''' </summary>
    Private Shared Sub SetMyCountDownProgressValue(ByVal inValue As Integer,
                                                   ByVal inProgressbar As ProgressBar)
        inProgressbar.Value = inValue
        inProgressbar.Update()
    End Sub

#End Region

End Class
End Namespace

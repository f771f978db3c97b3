Imports System.Globalization
Imports Infralution.Localization
Imports Meltania.Gameplay.Ais
Imports Meltania.Gameplay.EventArguments
Imports Meltania.Gameplay.Players

Namespace Gameplay.Forms
''' <summary>
'''   GUI of the simulated table.
'''   Shows all Player with his property displays, and is responsible for entering the settings at start.
'''   Inherits FormTable.
''' </summary>
Friend NotInheritable Class FormOfflineTable
	Inherits FormTable

	''' <summary>
	'''   PropertyReferences
	'''   this is for more convenience, here the logic-class is held.
	'''   the class is cast here to its true class, so the class can be referenced without casting to this class.
	''' </summary>
	Private ReadOnly Property OfflineTableLogic() As OfflineTableLogic
		Get
			' Throws InvalidCastException if TableLogic holds any other type. The constructor only
			' ever assigns an OfflineTableLogic, so this holds once construction has passed that
			' point.
			Return DirectCast(TableLogic, OfflineTableLogic)
		End Get
	End Property
	#Region "Fields "

		''' <summary>
		'''   Field for toolstrip item activate players
		'''   with this toloStripMenuItem other players can be activated or deactivated
		'''   in form ctor set.
		''' </summary>
		Private ReadOnly _activatePlayersToolStripmenuItem As ToolStripMenuItem

		''' <summary>
		'''   field for toolstrip item ai
		'''   with this toloStripMenuItem otpions for ai can be set.
		'''   in form ctor set.
		''' </summary>
		Private ReadOnly _aiToolStripmenuItem As ToolStripMenuItem

		''' <summary>
		'''   Array of player toolstrip menu items
		'''   these are the single items of "activate neighbours", for setting the playernames in toolbar-menu.
		'''   they are filled within ctor from required nr of plaeyers of list of playernames
		''' </summary>
		Private ReadOnly _playerToolStripMenuItems(9) As ToolStripMenuItem

		''' <summary>
		'''   field fo menu item for table.
		'''   Menu for showing possible options for opponents.
		'''   Contains activate players and ai options
		'''   is set within ctor; dropdowns are set there
		''' </summary>
		Private ReadOnly _tableToolStripMenuItem As ToolStripMenuItem

	#End Region

	Friend Sub New(ByVal inSb As Integer, ByVal inBb As Integer, ByVal inChosenNameForHuman As String, ByVal inNewStackSize As Integer, ByVal preSetNrPlayers As Integer, ByVal inGameType As GameType, ByVal inChosenAi As Ai)
		MyBase.New()
		InitializeComponent()

		_tableToolStripMenuItem = New ToolStripMenuItem With {
			.Name = "TableToolStripMenuItem",
			.Text = My.Resources.Sprache.menuTable
		}
		' Index 3 requires the base form's menu strip to already hold at least three items, or
		' Insert throws ArgumentOutOfRangeException.
		MainMenuStrip.Items.Insert(3, _tableToolStripMenuItem)

		'Toolstrip dropdown activate AbstractPlayers
		Dim dropactPlayers = New ToolStripDropDownMenu With {
			.ShowImageMargin = False,
			.ShowCheckMargin = False
		}
		' Items.Add(String) on a ToolStripDropDownMenu creates a ToolStripMenuItem, which is why
		' this DirectCast holds.
		_activatePlayersToolStripmenuItem = DirectCast(dropactPlayers.Items.Add(My.Resources.Sprache.menuactPlayers), ToolStripMenuItem)

		_aiToolStripmenuItem = DirectCast(dropactPlayers.Items.Add(My.Resources.Sprache.strAI), ToolStripMenuItem)
		AddHandler _aiToolStripmenuItem.Click, AddressOf AiToolStripmenuItem

		_tableToolStripMenuItem.DropDown = dropactPlayers

		'contextMenu activate AbstractPlayers
		Dim contextmenuactPlayers = New ContextMenuStrip With {
			.ShowImageMargin = False,
			.ShowCheckMargin = True
		}
		' There are always ten seats, 0 to 9, matching the ten slots of _playerToolStripMenuItems.
		' Seat 0 is the human.
		For plnr As Integer = 0 To 9
			Dim namePnToAdd As String
			If plnr = 0 Then
				namePnToAdd = inChosenNameForHuman
			Else
				' Seat 3, for example, is named "MeltaNia 3".
				namePnToAdd = "MeltaNia " & Convert.ToString(plnr, CultureInfo.InvariantCulture)
			End If
			_playerToolStripMenuItems(plnr) = DirectCast(contextmenuactPlayers.Items.Add(namePnToAdd), ToolStripMenuItem)

			GetNameLabels(plnr).Text = namePnToAdd
			' Written with the invariant culture, so 1500 shows as "1500" whatever the UI culture
			' is.
			GetStackLabels(plnr).Text = Convert.ToString(inNewStackSize, CultureInfo.InvariantCulture)

			' The item name carries the seat number as text. ToolStripMenuItemPlayerClick converts
			' it back.
			_playerToolStripMenuItems(plnr).Name = Convert.ToString(plnr, CultureInfo.InvariantCulture)
			' Every seat starts checked. DeactivateDoesNotPlayAtBegin below may uncheck some of
			' them through SetMenuCheckedEvent.
			_playerToolStripMenuItems(plnr).Checked = True
			AddHandler _playerToolStripMenuItems(plnr).Click, AddressOf ToolStripMenuItemPlayerClick
		Next

		_activatePlayersToolStripmenuItem.DropDown = contextmenuactPlayers

		Dim lTableLogic As New OfflineTableLogic(inSb, inBb, inNewStackSize, inChosenNameForHuman, inGameType, inChosenAi)
		' The handler must be attached before DeactivateDoesNotPlayAtBegin runs, or the menu would
		' miss the unchecks raised there.
		AddHandler lTableLogic.SetMenuCheckedEvent, AddressOf OnSetPlayerMenuToolStripChecked
		' TableLogic must be set before the lines below, which reach it directly or through
		' OfflineTableLogic.
		TableLogic = lTableLogic

		TxtRaise.Player = lTableLogic.OfflinePlayersManager.GetHeroPlayer

		' Adds one tips row per distinct AI. If NumberDifferentAis is zero, no row is added.
		For cnt = 1 To TableLogic.AiManager.NumberDifferentAis
			GrdPotBotsTips.Rows.Add()
		Next

		TableLogic.DeactivateDoesNotPlayAtBegin(preSetNrPlayers)
		UpdateHeadline()

		' Only seats 1 to 9 get handlers, two cards each (index 0 and 1). The human's own cards at
		' seat 0 are not hooked.
		AddHandler OpponentsCardPictureBox(1, 0).MouseDown, AddressOf OppCards_MouseDown
		AddHandler OpponentsCardPictureBox(1, 0).MouseUp, AddressOf OppCards_MouseUp
		AddHandler OpponentsCardPictureBox(1, 1).MouseDown, AddressOf OppCards_MouseDown
		AddHandler OpponentsCardPictureBox(1, 1).MouseUp, AddressOf OppCards_MouseUp
		AddHandler OpponentsCardPictureBox(2, 0).MouseDown, AddressOf OppCards_MouseDown
		AddHandler OpponentsCardPictureBox(2, 0).MouseUp, AddressOf OppCards_MouseUp
		AddHandler OpponentsCardPictureBox(2, 1).MouseDown, AddressOf OppCards_MouseDown
		AddHandler OpponentsCardPictureBox(2, 1).MouseUp, AddressOf OppCards_MouseUp
		AddHandler OpponentsCardPictureBox(3, 0).MouseDown, AddressOf OppCards_MouseDown
		AddHandler OpponentsCardPictureBox(3, 0).MouseUp, AddressOf OppCards_MouseUp
		AddHandler OpponentsCardPictureBox(3, 1).MouseDown, AddressOf OppCards_MouseDown
		AddHandler OpponentsCardPictureBox(3, 1).MouseUp, AddressOf OppCards_MouseUp
		AddHandler OpponentsCardPictureBox(4, 0).MouseDown, AddressOf OppCards_MouseDown
		AddHandler OpponentsCardPictureBox(4, 0).MouseUp, AddressOf OppCards_MouseUp
		AddHandler OpponentsCardPictureBox(4, 1).MouseDown, AddressOf OppCards_MouseDown
		AddHandler OpponentsCardPictureBox(4, 1).MouseUp, AddressOf OppCards_MouseUp
		AddHandler OpponentsCardPictureBox(5, 0).MouseDown, AddressOf OppCards_MouseDown
		AddHandler OpponentsCardPictureBox(5, 0).MouseUp, AddressOf OppCards_MouseUp
		AddHandler OpponentsCardPictureBox(5, 1).MouseDown, AddressOf OppCards_MouseDown
		AddHandler OpponentsCardPictureBox(5, 1).MouseUp, AddressOf OppCards_MouseUp
		AddHandler OpponentsCardPictureBox(6, 0).MouseDown, AddressOf OppCards_MouseDown
		AddHandler OpponentsCardPictureBox(6, 0).MouseUp, AddressOf OppCards_MouseUp
		AddHandler OpponentsCardPictureBox(6, 1).MouseDown, AddressOf OppCards_MouseDown
		AddHandler OpponentsCardPictureBox(6, 1).MouseUp, AddressOf OppCards_MouseUp
		AddHandler OpponentsCardPictureBox(7, 0).MouseDown, AddressOf OppCards_MouseDown
		AddHandler OpponentsCardPictureBox(7, 0).MouseUp, AddressOf OppCards_MouseUp
		AddHandler OpponentsCardPictureBox(7, 1).MouseDown, AddressOf OppCards_MouseDown
		AddHandler OpponentsCardPictureBox(7, 1).MouseUp, AddressOf OppCards_MouseUp
		AddHandler OpponentsCardPictureBox(8, 0).MouseDown, AddressOf OppCards_MouseDown
		AddHandler OpponentsCardPictureBox(8, 0).MouseUp, AddressOf OppCards_MouseUp
		AddHandler OpponentsCardPictureBox(8, 1).MouseDown, AddressOf OppCards_MouseDown
		AddHandler OpponentsCardPictureBox(8, 1).MouseUp, AddressOf OppCards_MouseUp
		AddHandler OpponentsCardPictureBox(9, 0).MouseDown, AddressOf OppCards_MouseDown
		AddHandler OpponentsCardPictureBox(9, 0).MouseUp, AddressOf OppCards_MouseUp
		AddHandler OpponentsCardPictureBox(9, 1).MouseDown, AddressOf OppCards_MouseDown
		AddHandler OpponentsCardPictureBox(9, 1).MouseUp, AddressOf OppCards_MouseUp
	End Sub

	''' <summary>
	'''   Mousedown over opp cards
	'''   offline table logic will be informed by this, might be used to sneak into the cards to show them, when allowed.
	''' </summary>
	''' <param name="sender">the card control, its name holds the player number</param>
	''' <param name="e">not used, only to match the event signature</param>
	Private Sub OppCards_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
		' Reads the single character at index 3 of the card control's name as the seat number. The
		' name must have a digit there, and only seats 0 to 9 can be told apart.
		Dim theInt As Integer = Convert.ToInt32(DirectCast(sender, Control).Name.Substring(3, 1), CultureInfo.InvariantCulture)
		OfflineTableLogic.SneakIntoCardsDown(theInt)
	End Sub
	''' <summary>
	'''   Mouseup over opp cards
	'''   offline table logic will be informed by this, might be used to reset sneaking into the cards to show them.
	''' </summary>
	''' <param name="sender">the card control, its name holds the player number</param>
	''' <param name="e">not used, only to match the event signature</param>
	Private Sub OppCards_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
		Dim theInt As Integer = Convert.ToInt32(DirectCast(sender, Control).Name.Substring(3, 1), CultureInfo.InvariantCulture)
		OfflineTableLogic.SneakIntoCardsUp(theInt)
	End Sub

	''' <summary>
	'''   One of the playernames in the toolstrip dropdown was clicked -
	'''   Play-funktionalityof players will be (de-)activated through offline table logic
	'''   The checked state of the property is set to its opposite
	''' </summary>
	''' <param name="sender">DirectCast to ToolstripMenuItem</param>
	''' <param name="e">not used, only to follow conentions of click event</param>
	Private Sub ToolStripMenuItemPlayerClick(ByVal sender As Object, ByVal e As EventArgs)
		'has to recall offlinetablelogic to allow-disallow choosing this player
		Dim localSender As ToolStripMenuItem = DirectCast(sender, ToolStripMenuItem)

		Dim playerNr As Integer = Convert.ToInt32(localSender.Name, CultureInfo.InvariantCulture)
		' The logic receives the check state as it was before this click, because the toggle only
		' happens on the next line.
		OfflineTableLogic.EnableDisableClicked(playerNr, localSender.Checked)

		localSender.Checked = Not localSender.Checked
	End Sub

	''' <summary>
	''' Show properties of ai - show dialog through offline table logic
	''' </summary>
	''' <param name="sender">not used, only to follow conentions of click event</param>
	''' <param name="e">not used, only to follow conentions of click event</param>
	Private Sub AiToolStripmenuItem(Byval sender As Object, Byval e As EventArgs)
		OfflineTableLogic.ShowAiProperties()
	End Sub

	Private Sub FormTable_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Shown
		' Gives the table keyboard focus once it is first shown.
		Focus()
	End Sub

	''' <summary>
	'''   Click at start again button.
	'''   Starts game again through table logic with same player setting and preset blind / nr players
	''' </summary>
	''' <param name="sender">not used, only to follow conentions of click event</param>
	''' <param name="e">not used, only to follow conentions of click event</param>
	Private Sub btnStartAgain_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnStartAgain.Click
		' Both buttons are hidden before the logic restarts the game.
		SetInvisibleStartAgainButton(sender, New BooleanEventArgs(False))
		SetInvisibilityStartButton(sender, New BooleanEventArgs(False))

		StartAgainButtonClicked()
	End Sub

	Private Sub StartAgainButtonClicked()
		OfflineTableLogic.StartAgainButtonClicked()
	End Sub


	''' <summary>
	''' Index 6 of a stack label name is its seat digit, e.g. "LblOpp3Stack" gives "3".
	''' </summary>
	Private Sub lblOpp_Stack_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles LblOpp0Stack.DoubleClick, LblOpp1Stack.DoubleClick, LblOpp2Stack.DoubleClick, LblOpp3Stack.DoubleClick, LblOpp4Stack.DoubleClick, LblOpp5Stack.DoubleClick, LblOpp6Stack.DoubleClick, LblOpp7Stack.DoubleClick, LblOpp8Stack.DoubleClick, LblOpp9Stack.DoubleClick
		'the following takes no easier way, because of the label-positions.
		Dim theInt As Integer = Convert.ToInt32(DirectCast(sender, Control).Name.Substring(6, 1), CultureInfo.InvariantCulture)

		' Passes the seat's current menu check state, so the items in _playerToolStripMenuItems
		' must stay in seat order.
		OfflineTableLogic.StackChangeClick(theInt, _playerToolStripMenuItems(theInt).Checked)
	End Sub
	''' <summary>
	'''   Activate all playerspanels, only if game not active, else it should be disabled
	'''   Called by open settings / start via radio buttons.
	''' </summary>
	''' <param name="sender">who triggers event</param>
	''' <param name="e">the boolean indicating activation</param>
	Protected Overrides Sub Activateall(ByVal sender As Object, ByVal e As PlayerBooleanEventArgs)
		MyBase.Activateall(sender, e)
	End Sub

	Private Sub lblOpponents_Stack_MouseHover(ByVal sender As Object, ByVal e As EventArgs) Handles LblOpp0Stack.MouseHover, LblOpp1Stack.MouseHover, LblOpp2Stack.MouseHover, LblOpp3Stack.MouseHover, LblOpp4Stack.MouseHover, LblOpp5Stack.MouseHover, LblOpp6Stack.MouseHover, LblOpp7Stack.MouseHover, LblOpp8Stack.MouseHover, LblOpp9Stack.MouseHover
		ShowStackChangeToolTip(DirectCast(sender, Label))
	End Sub
	''' <summary>
	'''    Shows Tooltip for Stack-label
	''' </summary>
	''' <param name="inLabel">The label, the tooltip will be shown to</param>
	Private Sub ShowStackChangeToolTip(ByVal inLabel As Control)
		Me.ToolTipAll.SetToolTip(inLabel, My.Resources.Sprache.strChangeStackTooltip)
	End Sub

	''' <summary>
	'''   Change name of human.
	'''   The name in the table logic will be changed
	'''   Shows change name dialog as modal.
	''' </summary>
	''' <param name="sender">not used, only to follow conentions of click event</param>
	''' <param name="e">not used, only to follow conentions of click event</param>
	Private Sub lblOpp0_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles LblOpp0.DoubleClick
		Dim heropl = TableLogic.TablePlayersManager.GetHeroPlayer

		' The dialog gets all players, not just the hero.
		Dim changeName As IFormChangeName = New FormChangeName(heropl, TableLogic.TablePlayersManager.Players())
		If changeName.ShowMeAsDialog = System.Windows.Forms.DialogResult.OK Then
			Dim newName As String = changeName.NewName
			' The new name is stored on the player and also copied to the label, because setting
			' one does not update the other here.
			heropl.NameofPlayer = newName
			LblOpp0.Text = newName
		End If
		' Runs whether the dialog returned OK or not.
		changeName.DisposeMe()
	End Sub

	''' <summary>
	'''   Mouse Hover above name of own player
	'''   Shows the tooltip for changing the name.
	''' </summary>
	''' <param name="sender">not used, only to follow conentions of click event</param>
	''' <param name="e">not used, only to follow conentions of click event</param>
	Private Sub lblOpp0_MouseHover(ByVal sender As Object, ByVal e As EventArgs) Handles LblOpp0.MouseHover
		ToolTipAll.SetToolTip(LblOpp0, My.Resources.Sprache.strChangeNameToolTip)
	End Sub

	''' <summary>
	'''   Shows Opponent tooltip
	''' </summary>
	''' <param name="inPanel">to which Panel/Control the Tooltip should belong </param>
	''' <param name="inWhichOpponent">ki of which AiTablePlayer is meant</param>
	Private Sub ShowOpponentToolTip(ByVal inPanel As Control, ByVal inWhichOpponent As IAiTablePlayer)
		' The tooltip has two lines, the label text and then the AI name.
		Dim theToolTip = My.Resources.Sprache.strUsedKI & Environment.NewLine & inWhichOpponent.UsedKi.Name
		ToolTipAll.SetToolTip(inPanel, theToolTip)
	End Sub

	''' <summary>
	'''   Mouse Hover above Name of an Opponent player 
	'''   -> show properties of corresponding ai
	''' </summary>
	''' <param name="sender">the panel, its name ends with the player number</param>
	''' <param name="e">not used, only to follow conentions of click event</param>
	Private Sub pnOpp_MouseHover(ByVal sender As Object, ByVal e As EventArgs) Handles PnlOpp1.MouseHover, PnlOpp3.MouseHover, PnlOpp2.MouseHover, PnlOpp4.MouseHover, PnlOpp5.MouseHover, PnlOpp6.MouseHover, PnlOpp7.MouseHover, PnlOpp8.MouseHover, PnlOpp9.MouseHover

		Dim thePanel As Panel = DirectCast(sender, Panel)
		' The last character of the panel name is the seat, e.g. "PnlOpp7" gives 7. This only
		' works for single-digit seats.
		Dim theCharsOfName = thePanel.Name.Substring(thePanel.Name.Length - 1)
		Dim playerNr As Integer = Convert.ToInt32(theCharsOfName, CultureInfo.InvariantCulture)

		' PnlOpp0 is not in the Handles list, so the human seat never reaches this cast to
		' OfflineAiTablePlayer.
		ShowOpponentToolTip(thePanel, DirectCast(TableLogic.TablePlayersManager.Players()(playerNr), OfflineAiTablePlayer))
	End Sub

	''' <summary>
	'''   Is called by the event of changing the culture in applicatino class
	'''   All texts should be set new here, then the change culture of player managers is called.
	'''   changes activateplayer menu texts
	'''   calls functions dependent on called functions of mybase.changeculture
	''' </summary>
	''' <param name="newCulture">not used; just to follow the convetion</param>
	Private Sub CultureManagerOfflineTable_UICultureChanged(ByVal newCulture As CultureInfo) Handles CultureManagerOfflineTable.UICultureChanged
		' These items are built in code, not in the designer resources, so the CultureManager
		' cannot reach them. Their texts are set again by hand here.
		_activatePlayersToolStripmenuItem.Text = My.Resources.Sprache.menuactPlayers
		_aiToolStripmenuItem.Text = My.Resources.Sprache.strAI
		_tableToolStripMenuItem.Text = My.Resources.Sprache.menuTable
		ChangeCulture()
	End Sub
	''' <summary>
	''' Changes the culture of all items on this form and the managed items of players!
	'''
	''' Shows or hides the players' cards, then calls the base changeculture
	''' </summary>
	Protected Overrides Sub ChangeCulture()
		' Cards are shown or hidden from the current hand state and the OpenHanded option before
		' the base culture change runs.
		OfflineTableLogic.OfflinePlayersManager.ShowOrHideCards(OfflineTableLogic.CurrentHandState, OfflineTableLogic.FormOfflineOptions.OpenHanded)
		MyBase.ChangeCulture()
	End Sub

	''' <summary>
	''' Sets the checkstate of a player name to the toolbar-menu
	''' This though is called by offline tablelogic and not the formoffline table - but has to show on the form
	''' If it is not invoke required, just change it - invoke it if required.
	''' </summary>
	''' <param name="sender">Sender is the offlineTableLogic - <see cref="OfflineTableLogic"/></param>
	''' <param name="e">PlayerNr is the playernumber and ChangedBoolean the new checked state</param>
	Protected Sub OnSetPlayerMenuToolStripChecked(ByVal sender As Object, ByVal e As PlayerBooleanEventArgs)
		' The logic may raise this event from a thread other than the UI thread. Menu items may
		' only be changed on the UI thread.
		If Me.InvokeRequired Then
			Dim d As New SetPlayerMenuToolStripCheckedDelegate(AddressOf SetMyPlayerMenuToolStripChecked)
			' e.PlayerNr must be 0 to 9. The item is looked up on the calling thread and handed
			' over.
			Dim ar As IAsyncResult = Me.BeginInvoke(d, New Object() {e.ChangedBoolean, _playerToolStripMenuItems(e.PlayerNr)})
			' EndInvoke blocks the caller until the UI thread has applied the check state, so this
			' behaves like a synchronous Invoke.
			Me.EndInvoke(ar)
		Else
			SetMyPlayerMenuToolStripChecked(e.ChangedBoolean, _playerToolStripMenuItems(e.PlayerNr))
		End If
	End Sub
	''' <summary>
	''' Sets the checkstate of a player name to the toolbar-menu
	''' This though is called by offline tablelogic and not the formoffline table - but has to show on the form
	''' </summary>
	''' <param name="inChecked">Tell, whether playername should be checked or not</param>
	''' <param name="inToolStripMenuItem">For which toolstrip</param>
	Private shared Sub SetMyPlayerMenuToolStripChecked(ByVal inChecked As Boolean, ByVal inToolStripMenuItem As ToolStripMenuItem)
		' Shared because it works only on the item it is given and touches no form state.
		inToolStripMenuItem.Checked = inChecked
	End Sub

	Private Delegate Sub SetPlayerMenuToolStripCheckedDelegate(ByVal inChecked As Boolean, ByVal inToolStripMenuItem As ToolStripMenuItem)


End Class
End Namespace

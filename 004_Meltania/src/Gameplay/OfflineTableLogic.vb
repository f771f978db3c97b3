' Runs a poker table whose players are all managed on this machine: dealing, redealing the same
' hand, peeking at opponents' cards, showdown and pot payout, resetting between hands and queuing
' players to join or leave. All of it works on the inherited CurrentHandState, TablePlayersManager
' and PotsManager. When a hand ends, PreEndHand picks a path. An uncontested pot goes straight to
' DetermineWinner(False) and InitForNextHand. A showdown opens the remaining cards and hands over
' to AnimatedBridgePreEnd; DoTheOpeningOfCards later asks each player in turn, logs the result,
' pays out and resets. Activation requests set by EnableDisableClicked are used up in
' CheckAtLeastTwoRemain during that reset. A single redeal worker whose IsBusy flag also blocks
' peeking keeps redeals from overlapping.
Option Strict On
Option Explicit On
Option Infer Off

Imports Meltania.Evaluator
Imports Meltania.Exceptions
Imports Meltania.My.Resources
Imports Meltania.Enums

Namespace Gameplay
    ''' <summary>
    ''' Sealed, so the overrides below are the final behaviour for offline play; everything not
    ''' overridden comes from TableLogic.
    ''' </summary>
    Friend NotInheritable Class OfflineTableLogic
        Inherits TableLogic

        ''' <summary>
        ''' Reused for every redeal; its IsBusy flag is checked before starting a redeal and before
        ''' either peek method touches card images.
        ''' </summary>
        Private ReadOnly _dealAgainBackgroundWoker As ComponentModel.BackgroundWorker

        ''' <summary>
        ''' Built once in the constructor and closed in QuittingDone, so every ShowAiProperties call
        ''' reuses the same instance.
        ''' </summary>
        Private ReadOnly _aiPropertiesLogic As Forms.FormAiPropertiesLogic

        ''' <summary>
        ''' The base constructor takes its arguments in a different order, so the stack size and
        ''' hero name move ahead of inSb and inBb when passed on.
        ''' </summary>
        Friend Sub New(inSb As Integer, inBb As Integer, inNewStackSize As Integer, inChosenNameForHero As String, inGameType As GameType, inChosenAi As Ais.Ai)
            MyBase.New(inNewStackSize, inChosenNameForHero, inSb, inBb, inGameType, inChosenAi)

            ' Runs after MyBase.New, so AiManager and the players manager are read as the base
            ' constructor left them.
            _aiPropertiesLogic = New Forms.FormAiPropertiesLogic(AiManager, OfflinePlayersManager)
            _dealAgainBackgroundWoker = New ComponentModel.BackgroundWorker()
            ' Handlers are attached once here; each later RunWorkerAsync reuses them and raises
            ' the completed handler when the work ends.
            AddHandler _dealAgainBackgroundWoker.DoWork, AddressOf DealAgainBackgroundWokerStart
            AddHandler _dealAgainBackgroundWoker.RunWorkerCompleted, AddressOf DealAgainBackgroundWokerCompleted
        End Sub

#Region "Properties"

        Friend ReadOnly Property OfflinePlayersManager As Players.OfflinePlayersManager
            Get
                ' DirectCast throws InvalidCastException if the inherited manager is some other
                ' players manager type; a Nothing manager comes back as Nothing.
                Return DirectCast(TablePlayersManager, Players.OfflinePlayersManager)
            End Get
        End Property

        Friend ReadOnly Property FormOfflineOptions As Forms.IFormOfflineOptions
            Get
                ' Same cast rule as OfflinePlayersManager: the options object must implement
                ' IFormOfflineOptions, otherwise reading this throws.
                Return DirectCast(TableFormOptions, Forms.IFormOfflineOptions)
            End Get
        End Property

#End Region

#Region "AiForm"

        Protected Overrides Sub ShutDownSenderAndReceiver()
            ' nothing to do - but need to overwrite
        End Sub

        ''' <summary>
        ''' Will show the AiPerception propertyForm
        ''' </summary>
        Friend Sub ShowAiProperties()
            _aiPropertiesLogic.ShowAiForm()
        End Sub

#End Region

#Region "deal again"

        ''' <summary>
        ''' Runs on the worker thread. It resets the deck's card state before the new deal, so cards
        ''' from the previous deal can be drawn again.
        ''' </summary>
        Private Sub DealAgainBackgroundWokerStart(sender As Object, e As ComponentModel.DoWorkEventArgs)
            CurrentHandState.CardDeck.ClearAllCards()
            For Each p As Players.TablePlayer In TablePlayersManager.Players
                ' Seats marked Doesntplay keep their images untouched; every other seat gets both
                ' hole card slots, 0 and 1, blanked.
                If Not p.GetStateOfPlayer = StateOfPlayer.Doesntplay Then
                    p.SetImageOnPlayersCard(0, Nothing, False)
                    p.SetImageOnPlayersCard(1, Nothing, False)
                End If
            Next
            OnPrintAndAddToLog(Me, New EventArguments.LanguageStringsEventArgs(New Common.LanguageStrings("strRedealCards", True, True)))

            ' The redeal reuses the normal dealing override, so sound, logical deal and optical
            ' deal match a regular deal.
            DoTheCardDealing()

            PrintHandRankToLog()
        End Sub

        ''' <summary>
        ''' Raises both button events with True, the same pair DoPreDealShowAgainOrDoNextStage
        ''' raises when ShowAgain is on, so the table returns to the choice between dealing again
        ''' and starting.
        ''' </summary>
        Private Sub DealAgainBackgroundWokerCompleted(sender As Object, e As ComponentModel.RunWorkerCompletedEventArgs)
            OnSetInvisibilityStartButton(Me, New EventArguments.BooleanEventArgs(True))
            OnSetInvisibleStartAgainButton(Me, New EventArguments.BooleanEventArgs(True))
        End Sub

#End Region

        Friend Sub StartAgainButtonClicked()
            ' A BackgroundWorker throws InvalidOperationException if started while busy, so a
            ' click during a running redeal is silently dropped.
            If Not _dealAgainBackgroundWoker.IsBusy Then
                _dealAgainBackgroundWoker.RunWorkerAsync()
            End If
        End Sub

#Region "stack change"

        Friend Sub StackChangeClick(inPlayerNr As Integer, inToolStripCurrentlyChecked As Boolean)
            ' inPlayerNr is passed through as the seat number; the player object decides what the
            ' checked state means.
            OfflinePlayersManager.GetOfflinePlayer(inPlayerNr).StackChangedManually(inToolStripCurrentlyChecked)
        End Sub

#End Region

#Region "Sneak into cards"

        Friend Sub SneakIntoCardsDown(inOppNr As Integer)
            ' Peeking only makes sense when cards are hidden, so it needs PeekingAllowed and not
            ' OpenHanded, a dealt hand (not PreDeal) and no redeal in progress.
            If FormOfflineOptions.PeekingAllowed AndAlso Not FormOfflineOptions.OpenHanded Then
                If Not CurrentHandState.GetHandStage = StageOfHand.PreDeal Then
                    If Not _dealAgainBackgroundWoker.IsBusy Then
                        TablePlayersManager.SneakPlayerCards(inOppNr)
                    End If
                End If
            End If
        End Sub

        ''' <summary>
        ''' Counterpart of SneakIntoCardsDown with the same gates, plus a seat check; inOppNr is
        ''' used directly as the index into Players.
        ''' </summary>
        Friend Sub SneakIntoCardsUp(inOppNr As Integer)
            If FormOfflineOptions.PeekingAllowed AndAlso Not FormOfflineOptions.OpenHanded Then
                If Not CurrentHandState.GetHandStage = StageOfHand.PreDeal Then
                    If TablePlayersManager.Players.Item(inOppNr).GetStateOfPlayer = StateOfPlayer.Doesntplay Then
                        '(this is the case when the player isn't in that game, but observes another hand. So it shall not be seen who MIGHT receive which cards)
                    Else
                        If Not _dealAgainBackgroundWoker.IsBusy Then
                            OnShowCardImageFromTag(TablePlayersManager.Players.Item(inOppNr))
                        End If
                    End If
                End If
            End If
        End Sub

#End Region

#Region "show down"

        ''' <summary>
        ''' Removing an empty first pot first keeps it from producing a winners line. Each remaining
        ''' pot then adds one block: a new line, the "strWinnersOf" text, the pot name, the amount
        ''' and the payout text. For a pot of 150 the amount part reads "' (150): ", written with
        ''' invariant culture so it looks the same in every locale.
        ''' </summary>
        Protected Overrides Function DetermineWinner(showWinnerHand As Boolean) As Common.LanguageStrings
            PotsManager.RemoveFirstPotIfEmpty()
            Dim result As New Common.LanguageStrings
            For Each pot As Pot In PotsManager.Pots
                result.AddString(Environment.NewLine, False, True)
                result.AddString("strWinnersOf", True, True)
                result.AddLanguageStrings(PotsManager.GetPotName(pot))
                result.AddString("' (" & Convert.ToString(pot.MoneyInPot, Globalization.CultureInfo.InvariantCulture) & "): ", False, False)
                ' showWinnerHand is True from DoTheOpeningOfCards and False on the uncontested
                ' path, where the winner's cards stay hidden.
                result.AddLanguageStrings(pot.PayToWinnersInOfPot(showWinnerHand))
            Next pot
            ' Runs only after every pot has paid out, so highlighting and busting see the final
            ' stacks.
            TablePlayersManager.HighLightWinnersAndSetBusted()
            TablePlayersManager.CallKiAfterDeterminedGame()
            result.AddString(Environment.NewLine, False, True)
            ' The closing line carries the hand number that is current before InitForNextHand
            ' moves it on.
            result.AddFormatString("strGameEnds", True, Convert.ToString(CurrentHandState.GetHandNumber, Globalization.CultureInfo.InvariantCulture), Nothing, Nothing)
            result.AddString(Environment.NewLine, False, True)
            Return result
        End Function

        ''' <summary>
        ''' Implements the process of showing cards
        ''' </summary>
        Protected Overrides Sub DoTheOpeningOfCards(inWhoHasToShowFirst As Players.TablePlayer)
            ' A Nothing first player is an internal error and throws before any cards are opened.
            PotsManager.RemoveFirstPotIfEmpty()
            If inWhoHasToShowFirst Is Nothing Then
                Throw New InternalErrorException(Sprache.errIntNoPlayerShows)
            Else
                OfflinePlayersManager.OpenHeroCardsCloseAllOthers()

                ' Walks the circle starting at the first shower. That player gets the show
                ' question and everyone after gets the beat question, all writing into one shared
                ' lang. With A first, then B and C, the order is A show, B beat, C beat, and the
                ' loop stops on reaching A again.
                Dim x As Players.TablePlayer = inWhoHasToShowFirst
                Dim lang As New Common.LanguageStrings
                Do
                    If inWhoHasToShowFirst.Equals(x) Then
                        x.SendreceiveShowQuMessage(lang)
                    Else
                        x.SendreceiveBeatQuMessage(lang)
                    End If

                    ' Quitting ends the method at once, so nothing is logged, no pot is paid and
                    ' InitForNextHand is skipped.
                    If WantsToQuitTable Then
                        Exit Sub
                    End If
                    ' InTheGamePlusAllIn includes all-in players in the round, since they still
                    ' compete for pots.
                    x = TablePlayersManager.GetNextPlayer(x, NextPlayerMode.InTheGamePlusAllIn)
                Loop Until x.Equals(inWhoHasToShowFirst)

                ' Log order is fixed: header, then the collected show and beat answers, then the
                ' winners text.
                OnPrintAndAddToLog(Me, New EventArguments.LanguageStringsEventArgs(New Common.LanguageStrings(Environment.NewLine & "Showdown:" & Environment.NewLine, False, True)))
                OnPrintAndAddToLog(Me, New EventArguments.LanguageStringsEventArgs(lang))
                OnPrintAndAddToLog(Me, New EventArguments.LanguageStringsEventArgs(DetermineWinner(True)))

                InitForNextHand()
            End If
        End Sub

        ''' <summary>
        ''' This is the first automatic part when a hand ends: if the show btn was clicked or if the show card function is called.
        ''' </summary>
        ''' <returns> FALSE, if hand ends immediately, TRUE if the hand continues.</returns>
        Protected Overrides Function PreEndHand() As Boolean

            ' The message starts with a new line. Preflop uses "strStageCompleted"; every later
            ' stage uses "strStageAfterCompleted", both filled with the current stage name.
            Dim stageDoneText As New Common.LanguageStrings(Environment.NewLine, False, True)
            Select Case CurrentHandState.GetHandStage

                Case StageOfHand.Preflop
                    stageDoneText.AddFormatString("strStageCompleted", True, CurrentHandState.NameOfCurrentStage, Nothing, Nothing)
                Case Else
                    stageDoneText.AddFormatString("strStageAfterCompleted", True, CurrentHandState.NameOfCurrentStage, Nothing, Nothing)
            End Select
            OnPrintAndAddToLog(Me, New EventArguments.LanguageStringsEventArgs(stageDoneText))

            Dim txt As Common.LanguageStrings

            ' Set before the branch because the uncontested path treats the player returned by
            ' GetWhoHasToShow1St as the one who takes the pot.
            CurrentHandState.SetNextFromDealerAsWhohasToShow1St()

            ' Exactly one possible winner means no showdown. The hand is settled, reset and False
            ' is returned; otherwise True tells the caller the hand continues into the showdown.
            If TablePlayersManager.GetPlayersWhoStillCanWin = 1 Then 'uncontested pot
                Dim p1 As Players.TablePlayer = CurrentHandState.GetWhoHasToShow1St
                txt = New Common.LanguageStrings(p1.NameofPlayer, False, False)
                txt.AddString("strUncontested", True, False)
                OnSetTxtMessageAfterHand(Me, New EventArguments.LanguageStringsBooleanEventArgs(txt, True))
                p1.DoIsLastPlayerStuff()
                ' Pot values are adjusted for a single remaining player before DetermineWinner
                ' pays out.
                PotsManager.SetValueForOnePlayerLeftInPots()
                'For 'the player who wins uncontested: show result and in his GameInfoText his cards
                OnPrintAndAddToLog(Me, New EventArguments.LanguageStringsEventArgs(DetermineWinner(False)))
                InitForNextHand()
                Return False
            Else
                txt = New Common.LanguageStrings
                txt.AddString("strShowdown", True, False)
                OnSetTxtMessageAfterHand(Me, New EventArguments.LanguageStringsBooleanEventArgs(txt, True))
                ' Folded and non-playing seats keep their cards closed; a player in any other
                ' state, all-in included, reveals here.
                For Each who As Players.TablePlayer In TablePlayersManager.Players
                    If Not (who.GetStateOfPlayer = StateOfPlayer.Folded Or
                            who.GetStateOfPlayer = StateOfPlayer.Doesntplay) Then
                        who.OpenMyCards(False)
                    End If
                Next who
                AnimatedBridgePreEnd()
            End If
            Return True
        End Function

#End Region

#Region "Init for new hand"

        Protected Overrides Sub InitForNextHand()
            ' Blocks the calling thread for 2.5 seconds before the table is reset.
            System.Threading.Thread.Sleep(2500)
            ' Stats read the stage and started-into-hand data before InitMeForNextHand resets the
            ' hand state.
            FormStats.IncrementHandCorrStage(CurrentHandState.GetHandStage, CurrentHandState.GetStartedIntoHand)
            TablePlayersManager.ResetAllPlayersForNextHand(CurrentHandState.GetHandNumber)
            ' The player count is recalculated before CheckAtLeastTwoRemain, which compares this
            ' fresh count against 2.
            CurrentHandState.CalcAndSetNrPlayers()
            CheckAtLeastTwoRemain()
            CurrentHandState.InitMeForNextHand(FormOfflineOptions)
            PotsManager.Pots.Clear()
            Common.SoundModul.PlaySoundMischen(TableFormOptions.Sounds, TableFormOptions.MessageBoxDetail)
            GameType.MaybeIncreaseBlinds(CurrentHandState)
            OnInitForNextHandGui()
        End Sub

        ''' <summary>
        ''' it is possible, that a player does not check whether the game will continue with less then 2 players (because the player playes itself>
        ''' if so, then DeactivateBeforeNextHand will be set by HumanTablePlayer.CheckedChanged afterwards to DeactivateMe.
        ''' in the online game this process is different (from the server. you have to ask if you want to join the next hand).
        ''' so in THIS METHOD if (the) DeactivateBeforeNextHand = DeactivateMe, I just print a text to the log and set it to NoChange, but let him be in the next hand as well.
        ''' and this has of course also to be done for all other players who don't check
        ''' </summary>
        Protected Overrides Sub CheckAtLeastTwoRemain()
            ' A pending DeactivateMe is refused only when the player still has chips and fewer
            ' than two players are counted. In that case the player is logged, reactivated and
            ' re-checked in the menu. Every player's flag is then reset to NoChange, so any
            ' pending request is cleared here, refused or not.
            For Each p As Players.OfflineTablePlayer In OfflinePlayersManager.GetOfflineTablePlayers()
                If p.DeactivateForNextHand = PlayerActivationMode.DeactivateMe And
                    p.Stack > 0 And CurrentHandState.GetNumberOfPlayers < 2 Then
                    Dim txt As New Common.LanguageStrings
                    txt.AddFormatString("errCouldntDeactivatePlayer", True, p.NameofPlayer, Nothing, Nothing)
                    txt.AddString(Environment.NewLine, False, True)
                    OnPrintAndAddToLog(Me, New EventArguments.LanguageStringsEventArgs(txt))
                    p.ActivatedManually()
                    ' Keeps the seat's menu tick in line with the player being kept in.
                    OnSetMenuChecked(Me, New EventArguments.PlayerBooleanEventArgs(p.SeatNumber, True))
                End If
                p.DeactivateForNextHand = PlayerActivationMode.NoChange
            Next
        End Sub

#End Region

#Region "Deal to table"

        Protected Overrides Sub DoTheCardDealing()
            ' The sound is told two cards per player, so six players give twelve.
            Common.SoundModul.PlaySoundKartenGeben(CurrentHandState.GetNumberOfPlayers * 2, TableFormOptions.Sounds, TableFormOptions.MessageBoxDetail)
            ' Cards are assigned logically first; DoOpticalDealing then shows them starting from
            ' the dealer, face up when OpenHanded is set.
            OfflinePlayersManager.DealCardsToPlayers(CurrentHandState.CardDeck, FormOfflineOptions, CurrentHandState.GetStartedIntoHand)
            TablePlayersManager.DoOpticalDealing(CurrentHandState.GetDealer, FormOfflineOptions.OpenHanded)
        End Sub

        ''' <summary>
        ''' Only Flop, Turn and River deal anything; any other stage returns just the leading new
        ''' line. The flop deals three cards through DealFlop, while turn and river each draw one
        ''' random free card from the deck and place it on the bridge.
        ''' </summary>
        Protected Overrides Function DealCardToBridge() As Common.LanguageStrings
            Dim txt As New Common.LanguageStrings(Environment.NewLine, False, True)
            Dim c As String
            Select Case CurrentHandState.GetHandStage
                Case StageOfHand.Flop
                    Common.SoundModul.PlaySoundKartenGeben(3, TableFormOptions.Sounds, TableFormOptions.MessageBoxDetail)
                    c = CurrentHandState.DealFlop(FlopMode.DealAndOptical)
                    txt.AddString(c, False, True)

                Case StageOfHand.Turn
                    Common.SoundModul.PlaySoundKartenGeben(1, TableFormOptions.Sounds, TableFormOptions.MessageBoxDetail)
                    Dim tc As Common.Card = CurrentHandState.CardDeck.DealRandomFreeCard
                    c = CurrentHandState.TableBridge.SetBridgeTurn(tc, 7)
                    txt.AddString(c, False, True)

                Case StageOfHand.River
                    Common.SoundModul.PlaySoundKartenGeben(1, TableFormOptions.Sounds, TableFormOptions.MessageBoxDetail)
                    Dim tc As Common.Card = CurrentHandState.CardDeck.DealRandomFreeCard
                    c = CurrentHandState.TableBridge.SetBridgeRiver(tc, 7)
                    txt.AddString(c, False, True)
            End Select
            Return txt
        End Function

#End Region

#Region "Chosen Nr players form Options"

        ''' <summary>
        ''' Do not use this before the Formload of the options Form
        ''' </summary>
        Friend Overrides Sub DeactivateDoesNotPlayAtBegin(inPreSetNrPlayers As Integer)
            ' Removes seats from 9 down to inPreSetNrPlayers. With 6, seats 9, 8, 7 and 6 become
            ' Doesntplay, their panels are hidden and their menu ticks cleared, and the player
            ' count drops by 4. A value of 10 or more leaves every seat untouched.
            Dim p As Integer = inPreSetNrPlayers
            For p2 As Integer = 9 To p Step -1
                CurrentHandState.AddToNumberOfPlayers(-1)
                TablePlayersManager.Players.Item(p2).SetState = StateOfPlayer.Doesntplay
                TablePlayersManager.Players.Item(p2).MakePlayersPanelVisible(False)
                OnSetMenuChecked(Me, New EventArguments.PlayerBooleanEventArgs(p2, False))
            Next p2
        End Sub

#End Region

#Region "Options"

        ''' <summary>
        ''' Options of this game were clicked
        ''' </summary>
        Friend Overrides Sub OptionsClicked()
            ' A dealer already chosen in the options is kept. Otherwise, once a hand has had a
            ' dealer, the next player in the game or all-in is offered.
            If FormOfflineOptions.NewDealer Is Nothing Then
                If CurrentHandState.GetDealer Is Nothing Then
                    'for this is the first game nothing to do
                    FormOfflineOptions.NewDealer = Nothing
                Else
                    FormOfflineOptions.NewDealer = TablePlayersManager.GetNextPlayer(CurrentHandState.GetDealer, NextPlayerMode.InTheGamePlusAllIn)
                End If
            End If
            ' Captured before the dialog so cards are re-shown or hidden only when the OK'd
            ' options actually change OpenHanded.
            Dim openHandedBefore As Boolean = FormOfflineOptions.OpenHanded
            If TableFormOptions.ShowMeAsDialog() = DialogResult.OK Then
                If Not openHandedBefore = FormOfflineOptions.OpenHanded Then
                    TablePlayersManager.ShowOrHideCards(CurrentHandState, FormOfflineOptions.OpenHanded)
                End If
                ShowOrHideDetailBox()

                ' Before the first deal the start-again button follows ShowAgain; later stages
                ' leave the button alone.
                If CurrentHandState.GetHandStage = StageOfHand.PreDeal Then
                    'only for first hand simply redeal again otherwise hand would be over
                    OnSetInvisibleStartAgainButton(Me, New EventArguments.BooleanEventArgs(FormOfflineOptions.ShowAgain))
                End If
            End If
        End Sub

        Friend Overrides Sub StartShowdownCalculatorWithCurrentGamestate()
            ' Needs at least two possible winners. The evaluator receives the count, all players,
            ' the bridge and the OpenHanded flag, and opens as a modeless window.
            If TablePlayersManager.GetPlayersWhoStillCanWin > 1 Then
                Dim sdCalculator As New FormEvaluator(TablePlayersManager.GetPlayersWhoStillCanWin, TablePlayersManager.Players, CurrentHandState.TableBridge, FormOfflineOptions.OpenHanded)
                sdCalculator.Show()
            Else
                'it is not possible to calculate probabilities of winning if only 1 or less player are still left in the showdown.
                OnPrintAndAddToLog(Me, New EventArguments.LanguageStringsEventArgs(New Common.LanguageStrings("errAtLeastTwoPlayers", True, True)))
            End If
        End Sub

#End Region

#Region "preDeal"

        ''' <summary>
        ''' In this game, it is possible to arrange the same cards again.
        ''' </summary>
        Protected Overrides Function DoPreDealShowAgainOrDoNextStage() As Boolean
            ' With ShowAgain, both buttons are shown and False is returned so nothing moves on to
            ' the next stage. Otherwise all players are activated with False and the result of
            ' StartTheNextStage is returned.
            If FormOfflineOptions.ShowAgain Then
                OnSetInvisibilityStartButton(Me, New EventArguments.BooleanEventArgs(True))
                OnSetInvisibleStartAgainButton(Me, New EventArguments.BooleanEventArgs(True))
                Return False 'if hand shall be dealt again then there is nothing to be done for the next hand (otherwise via DetermineIfKIplayerShows the KI will do something.
            Else
                TablePlayersManager.Activateall(False)
                Return StartTheNextStage
            End If
        End Function

#End Region

#Region "DetailBox"

        ''' <summary>
        ''' Acts only on the hero's turn. With the detail box enabled, a fresh worker runs
        ''' StartCalculation off the calling thread; with it disabled, the panel is hidden. On other
        ''' turns nothing changes.
        ''' </summary>
        Private Sub ShowOrHideDetailBox()
            If CurrentHandState.IsItHeroTurn Then
                If FormOfflineOptions.ShowDetailBox Then
                    Dim backgroundCalculation As New ComponentModel.BackgroundWorker()
                    backgroundCalculation.WorkerReportsProgress = False
                    backgroundCalculation.WorkerSupportsCancellation = True
                    AddHandler backgroundCalculation.DoWork, AddressOf BackgroundWorkerDoWork
                    backgroundCalculation.RunWorkerAsync()
                Else
                    OnSetVisibleTableLayoutPanelDetailBox(Me, New EventArguments.BooleanEventArgs(False))
                End If
            End If
        End Sub

        Protected Overrides Sub QuittingDone(sender As Object, e As ComponentModel.RunWorkerCompletedEventArgs)
            ' The AI form is closed before the base quitting logic runs.
            If _aiPropertiesLogic IsNot Nothing Then
                _aiPropertiesLogic.CloseAiForm()
            End If
            MyBase.QuittingDone(sender, e)
        End Sub

        Private Sub BackgroundWorkerDoWork(sender As Object, e As ComponentModel.DoWorkEventArgs)
            StartCalculation()
        End Sub

        Friend Overrides Sub MakeMyPlayersControlsVisible(inVisible As Boolean, inPlayer As Players.TablePlayer)
            ' Only seat 0 is handled. There the detail box follows the visibility before the base
            ' call; for every other seat the method returns without calling the base.
            If inPlayer.SeatNumber = 0 Then
                If inVisible Then
                    ShowOrHideDetailBox()
                Else
                    OnSetVisibleTableLayoutPanelDetailBox(Me, New EventArguments.BooleanEventArgs(False))
                End If
                MyBase.MakeMyPlayersControlsVisible(inVisible, inPlayer)
            End If
        End Sub

#End Region

        Friend Overrides Sub ShowGameStatistics()
            ' ShowLuck is copied into the stats form on each call, before it opens as a dialog, so
            ' it reflects the current option.
            FormStats.CheatShowLuck = FormOfflineOptions.ShowLuck
            FormStats.ShowMeAsDialog()
        End Sub

#Region "Activation Tag Toolstrip"

        ''' <summary>
        ''' inIsCurrentlyChecked is the menu state before the click. Checked: NoChange becomes
        ''' DeactivateMe, and a pending ActivateMe is cancelled to NoChange. Unchecked: NoChange
        ''' becomes ActivateMe, and a pending DeactivateMe is cancelled. Any other combination
        ''' throws. CheckAtLeastTwoRemain acts on these flags and clears them between hands.
        ''' </summary>
        Friend Sub EnableDisableClicked(inPlayerNr As Integer, inIsCurrentlyChecked As Boolean)
            Dim p As Players.OfflineTablePlayer = OfflinePlayersManager.GetOfflinePlayer(inPlayerNr)
            If inIsCurrentlyChecked Then
                Select Case p.DeactivateForNextHand
                    Case PlayerActivationMode.NoChange
                        p.DeactivateForNextHand = PlayerActivationMode.DeactivateMe
                    Case PlayerActivationMode.ActivateMe
                        p.DeactivateForNextHand = PlayerActivationMode.NoChange
                    Case Else
                        Throw New InternalErrorException(Sprache.errWrongPlayerActivationMode & ": " & p.DeactivateForNextHand.ToString)
                End Select
            Else
                Select Case p.DeactivateForNextHand
                    Case PlayerActivationMode.NoChange
                        p.DeactivateForNextHand = PlayerActivationMode.ActivateMe
                    Case PlayerActivationMode.DeactivateMe
                        p.DeactivateForNextHand = PlayerActivationMode.NoChange
                    Case Else
                        Throw New InternalErrorException(Sprache.errWrongPlayerActivationMode & ": " & p.DeactivateForNextHand.ToString)
                End Select
            End If
        End Sub

        ''' <summary>
        ''' Raised by CheckAtLeastTwoRemain with True and by DeactivateDoesNotPlayAtBegin with
        ''' False, always paired with a seat number.
        ''' </summary>
        Friend Event SetMenuCheckedEvent(sender As Object, e As EventArguments.PlayerBooleanEventArgs)

        Private Sub OnSetMenuChecked(sender As Object, e As EventArguments.PlayerBooleanEventArgs)
            RaiseEvent SetMenuCheckedEvent(sender, e)
        End Sub

#End Region

        ''' <summary>
        ''' The dealer button is randomized between all players. UNDEFINED is not possible
        ''' </summary>
        Protected Overrides Sub InitGame()
            ' Dealer choice is handed entirely to the hand state, which also receives the offline
            ' options.
            CurrentHandState.SetRandomizedDealer(FormOfflineOptions)
        End Sub

    End Class

End Namespace

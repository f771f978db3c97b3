' Handles the evaluator window's user events: picking, clearing and drag-swapping cards on the
' board and in seats 0 to 9, changing the player count, checking the iteration count, switching
' between the standard and the lookup-file mode, and saving or deleting showdown setups in the XML
' file. Each card-changing action first calls IsCalculationInProgress, which shows a message and
' blocks while a background worker or the calculation manager is busy. A card dealt into a slot is
' taken from _cardDeck and the card it replaces goes back to it. Dragging needs three steps in
' order: MouseDown arms _mouseIsDown, MouseMove starts the drag and records _dragDropCard, and
' DragDrop swaps the two slots. The two workers load or build the lookup array held on
' FormWelcome, and _evalWantsToQuit makes a close request wait until they have stopped.
Imports System.ComponentModel
Imports System.Globalization
Imports System.IO
Imports Meltania.Common
Imports System.Security
Imports System.Xml
Imports Meltania.My.Resources
Imports Meltania.Exceptions
Imports Meltania.Enums

Namespace Evaluator
Partial Friend Class FormEvaluator
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Replaces one card through the card chooser dialog; a Nothing player means board slot
    ''' whichCardNr, otherwise pocket whichCardNr of that player.
    ''' </summary>
    Private Sub CardClicked(ByVal inWhichPlayer As Player, ByVal whichCardNr As Integer)
        If IsCalculationInProgress() Then Exit Sub

        ' The headline shows 1-based numbers, e.g. pocket 0 of seat 2 gives the hole text, then
        ' "1", the player text, then "3".
        Dim cardSelectorHeadline As String
        If inWhichPlayer Is Nothing Then
            cardSelectorHeadline = Sprache.strheadlineBridge & " " & Convert.ToString(whichCardNr + 1, CultureInfo.InvariantCulture)
        Else
            cardSelectorHeadline = Sprache.strHeadlineHole & " " & Convert.ToString(whichCardNr + 1, CultureInfo.InvariantCulture) & " " & Sprache.strForPlayer & " " & Convert.ToString(inWhichPlayer.SeatNumber + 1, CultureInfo.InvariantCulture)
        End If

        Dim cChooseCard As New FromChooseCard(_cardDeck, cardSelectorHeadline)
        If cChooseCard.ShowDialog = DialogResult.OK Then
            ResetResultLabels()

            Dim newCard As Card = cChooseCard.GetCard
            ' DealCard takes the chosen card out of the deck and its return value is what gets
            ' stored, so the slot holds the deck's own card.
            newCard = _cardDeck.DealCard(newCard)

            If inWhichPlayer Is Nothing Then 'CardOnBoard
                ' The card being replaced goes back to the deck so that it can be chosen again
                ' later.
                _cardDeck.GiveCardBackToDeck(_bridge.GetBridgeCard(whichCardNr))
                _bridge.SetBridgeCard(whichCardNr, newCard)
                _bridge.BridgeCardPicturebox(whichCardNr).Image = newCard.Image
            Else 'PlayersCard
                _cardDeck.GiveCardBackToDeck(inWhichPlayer.GetPocket(whichCardNr))
                inWhichPlayer.SetPocket(newCard, whichCardNr)
                inWhichPlayer.SetImageOnPlayersCard(whichCardNr, newCard.Image, False)
                ' Seats at or beyond _nrPlayers are not playing; StreichePlayersCards(True) is
                ' applied again after the new image has replaced the old one.
                If _nrPlayers <= inWhichPlayer.SeatNumber Then inWhichPlayer.StreichePlayersCards(True)
            End If
        End If

        ' Cleared whether or not the dialog was confirmed; otherwise the click that opened it
        ' would leave the flag set and the next mouse move would start a drag.
        _mouseIsDown = False
        ' The dialog is disposed on both the OK and the cancel path.
        cChooseCard.Dispose()
    End Sub

    Private Sub CmbNumberPlayers_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbNumberPlayers.SelectedIndexChanged
        ' Combo index 0 stands for two players, so the new count is SelectedIndex + 2. With 6
        ' players and index 2 (4 players), difference is 2 and seats 4 and 5 are switched off.
        ' With index 6 (8 players), difference is -2 and seats 6 and 7 are switched on.
        Dim difference As Integer = _nrPlayers - (CmbNumberPlayers.SelectedIndex + 2)
        Dim startRemovePlayers As Integer
        Dim playersPlaying As Boolean = False
        ' When the count is unchanged, startRemovePlayers stays 0 and difference stays 0, so the
        ' loop below runs from 0 to -1 and does nothing.
        If difference > 0 Then
            startRemovePlayers = CmbNumberPlayers.SelectedIndex + 2
            playersPlaying = True
        ElseIf difference < 0 Then
            ' Growing: the seats to switch on start at the old count, and difference is made
            ' positive to give the loop length.
            startRemovePlayers = _nrPlayers
            difference = -difference
        End If

        ResetResultLabels()

        For index = startRemovePlayers To startRemovePlayers + difference - 1
            ' The result labels are disabled for seats that drop out and enabled for seats that
            ' join.
            _evalPlayers(index).WinLabel.Enabled = Not playersPlaying
            _evalPlayers(index).TieLabel.Enabled = Not playersPlaying
            _evalPlayers(index).LostLabel.Enabled = Not playersPlaying
            If playersPlaying Then
                _evalPlayers(index).SetState = StateOfPlayer.Doesntplay
                _evalPlayers(index).StreichePlayersCards(True)
            Else
                _evalPlayers(index).SetState = StateOfPlayer.InTheGame
                _evalPlayers(index).OpenMyCards(False)
            End If
        Next index
        ' Stored only after the loop, because the loop bounds above are worked out from the old
        ' value.
        _nrPlayers = CmbNumberPlayers.SelectedIndex + 2
    End Sub

    ''' <summary>
    ''' Requests cancellation only; the workers stop on their own, and their RunWorkerCompleted
    ''' handlers restore the buttons and labels.
    ''' </summary>
    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        If HugeFileLoaderBGW.IsBusy Then HugeFileLoaderBGW.CancelAsync()
        If HugeFileCreatorBGW.IsBusy Then HugeFileCreatorBGW.CancelAsync()

        If HugeFileCreatorBGW.IsBusy Then HugeFileCreatorBGW.CancelAsync()

        If _calculationManager IsNot Nothing Then
            _calculationManager.CancelAllCalculationThreads()
        End If
    End Sub

    ''' <summary>
    ''' Walks the fixed range 0 to 9, so _evalPlayers must hold at least ten entries whatever the
    ''' player count.
    ''' </summary>
    Private Sub ResetResultLabels()
        For index = 0 To 9
            _evalPlayers(index).ResetResultLabels()
        Next index

        LblTimeNeeded.Visible = False
        LblEnd.Visible = False
    End Sub

    Private Sub BtnClearbridge_Click(sender As Object, e As EventArgs) Handles Btnclearbridge.Click
        ClearBridge()
    End Sub

    Private Sub BtnClearPlayers_Click(sender As Object, e As EventArgs) Handles BtnClearPlayers.Click
        ClearPlayersCards()
    End Sub

    ''' <summary>
    ''' Closing is held back while any background work is running: the close is cancelled, the work
    ''' is asked to stop, and _evalWantsToQuit is set so that the completion handlers call Close
    ''' again once the work has ended.
    ''' </summary>
    Private Sub FormEvaluator_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If HugeFileLoaderBGW.IsBusy Then 'bei laufender ArrayEinlese-Berechnung kann nicht gleich geschlossen werden
            HugeFileLoaderBGW.CancelAsync()
            _evalWantsToQuit = True 'es wird versucht erst mal die Threads zu beenden
            e.Cancel = True
            Exit Sub
        End If

        If HugeFileCreatorBGW.IsBusy Then 'bei laufender ArrayErstell-Berechnung kann nicht gleich geschlossen werden
            HugeFileCreatorBGW.CancelAsync()
            _evalWantsToQuit = True 'es wird versucht erst mal die Threads zu beenden
            e.Cancel = True
            Exit Sub
        End If

        ' A True return from CancelAllCalculationThreads is taken to mean calculations were still
        ' running, so the close waits as for the workers.
        If _calculationManager IsNot Nothing AndAlso _calculationManager.CancelAllCalculationThreads() Then 'bei laufender Showdown-Berechnung kann nicht gleich geschlossen werden
            _evalWantsToQuit = True 'es wird versucht erst mal die Threads zu beenden
            e.Cancel = True
            Exit Sub
        End If

        ' Reached only when nothing is running, so the counter on FormWelcome is decremented once,
        ' for the close that really goes through.
        FormWelcome.DecrementOpenShowdownCalcs()
    End Sub

    Private Sub ClearBridge()
        If IsCalculationInProgress() Then Exit Sub

        ResetResultLabels()
        _bridge.ClearAllCards(_cardDeck)
    End Sub

    ''' <summary>
    ''' Empties both pockets of every seat, not only the playing ones, and returns those cards to
    ''' the deck.
    ''' </summary>
    Private Sub ClearPlayersCards()
        If IsCalculationInProgress() Then Exit Sub

        ResetResultLabels()
        For Each player In _evalPlayers
            _cardDeck.GiveCardBackToDeck(player.GetPocket(0))
            _cardDeck.GiveCardBackToDeck(player.GetPocket(1))
            player.SetEmptyPockets()
            player.SetImageOnPlayersCard(0, My.Resources.back, False)
            player.SetImageOnPlayersCard(1, My.Resources.back, False)
        Next player

        ' The back image set above replaces the marked look of non-playing seats, so seats from
        ' _nrPlayers to 9 are marked again.
        For i = _nrPlayers To 9
            _evalPlayers(i).StreichePlayersCards(True)
        Next i
    End Sub

    ''' <summary>
    ''' Only a positive whole number enables the simulation button; " 1000 " passes after trimming,
    ''' while "0", "-5" or "abc" turn the text red and disable it.
    ''' </summary>
    Private Sub txtIterations_TextChanged(sender As Object, e As EventArgs) Handles TxtIterations.TextChanged
        Dim result As Long

        If Not Long.TryParse(TxtIterations.Text.Trim, result) Then
            TxtIterations.ForeColor = Color.Red
            BtnSimulation.Enabled = False
            Exit Sub
        End If

        If result <= 0 Then
            TxtIterations.ForeColor = Color.Red
            BtnSimulation.Enabled = False
            Exit Sub
        End If

        TxtIterations.ForeColor = Color.Black
        BtnSimulation.Enabled = True

    End Sub

#Region "einzelne Kontrollen und Events"

    ''' <summary>
    ''' One handler serves the panel and the three result labels of all ten seats.
    ''' </summary>
    Private Sub Opponents_Click(sender As Object, e As EventArgs) Handles PnlOpp0.Click, LblWin0.Click, LblTie0.Click, LblLost0.Click, PnlOpp1.Click, LblWin1.Click, LblTie1.Click, LblLost1.Click, PnlOpp9.Click, LblWin9.Click, LblLost9.Click, LblTie9.Click, PnlOpp8.Click, LblWin8.Click, LblTie8.Click, LblLost8.Click, PnlOpp7.Click, LblWin7.Click, LblTie7.Click, LblLost7.Click, PnlOpp4.Click, LblWin4.Click, LblTie4.Click, LblLost4.Click, PnlOpp3.Click, LblWin3.Click, LblTie3.Click, LblLost3.Click, PnlOpp2.Click, LblWin2.Click, LblTie2.Click, LblLost2.Click, PnlOpp5.Click, LblWin5.Click, LblTie5.Click, LblLost5.Click, PnlOpp6.Click, LblWin6.Click, LblTie6.Click, LblLost6.Click
        Dim name As String = DirectCast(sender, Control).Name
        ' The seat is the last character of the control name, e.g. "LblTie7" gives 7; this works
        ' only because seats are numbered with one digit.
        Dim number As Integer = Convert.ToInt32(name.Substring(name.Length - 1, 1), CultureInfo.InvariantCulture)
        ' Clicks on seats that are not playing are ignored.
        If number >= _nrPlayers Then Exit Sub
        ' PrintMyResults runs only when IncDarstellung returns True.
        If _evalPlayers(number).IncDarstellung Then
            _evalPlayers(number).PrintMyResults()
        End If
    End Sub

    Private Sub Opponents_MouseHover(sender As Object, e As EventArgs) Handles PnlOpp0.MouseHover, LblWin0.MouseHover, LblTie0.MouseHover, LblLost0.MouseHover, PnlOpp1.MouseHover, LblWin1.MouseHover, LblTie1.MouseHover, LblLost1.MouseHover, PnlOpp9.MouseHover, LblWin9.MouseHover, LblLost9.MouseHover, LblTie9.MouseHover, PnlOpp8.MouseHover, LblWin8.MouseHover, LblTie8.MouseHover, LblLost8.MouseHover, PnlOpp7.MouseHover, LblWin7.MouseHover, LblTie7.MouseHover, LblLost7.MouseHover, PnlOpp4.MouseHover, LblWin4.MouseHover, LblTie4.MouseHover, LblLost4.MouseHover, PnlOpp3.MouseHover, LblWin3.MouseHover, LblTie3.MouseHover, LblLost3.MouseHover, PnlOpp2.MouseHover, LblWin2.MouseHover, LblTie2.MouseHover, LblLost2.MouseHover, PnlOpp5.MouseHover, LblWin5.MouseHover, LblTie5.MouseHover, LblLost5.MouseHover, PnlOpp6.MouseHover, LblWin6.MouseHover, LblTie6.MouseHover, LblLost6.MouseHover
        ToolTipEval.SetToolTip(CType(sender, Control), Sprache.strChangeAppearance)
    End Sub

    ''' <summary>
    ''' The dialog is hidden rather than disposed, so the same instance and its selections are kept
    ''' for the next time it is opened.
    ''' </summary>
    Private Sub SetDeadCardsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SetDeadCardsToolStripMenuItem.Click
        If IsCalculationInProgress() Then Exit Sub
        If _formDeadCards.ShowDialog = DialogResult.OK Then
            ' On OK the evaluator's deck is replaced by the dialog's deck; on cancel the current
            ' deck is kept.
            _cardDeck = _formDeadCards.CardDeck
        End If
        _formDeadCards.Hide()
    End Sub

    ''' <summary>
    ''' Arms a drag for the card under the mouse, but only when its slot holds a card; a
    ''' Number(True) of -1 marks an empty slot.
    ''' </summary>
    Private Sub OpponentCard_MouseDown(sender As Object, e As MouseEventArgs)
        If IsCalculationInProgress() Then Exit Sub
        Dim displayPicture As PictureBox = CType(sender, PictureBox)
        If displayPicture Is _bridge0 Or displayPicture Is _bridge1 Or displayPicture Is _bridge2 Or displayPicture Is _bridge3 Or displayPicture Is _bridge4 Then
            ' Board picture boxes carry their slot index as the 7th character of their name (Mid
            ' is 1-based).
            Dim cardIndex As Integer = Convert.ToInt32(Mid(displayPicture.Name, 7, 1), CultureInfo.InvariantCulture)
            If _bridge.GetBridgeCard(cardIndex).Number(True) = -1 Then Exit Sub 'ohne Karte etwas ziehen geht nicht
        Else
            ' Seat picture boxes carry the seat as the 4th character and a 1-based card number as
            ' the 6th, hence the -1 for the pocket index.
            Dim playerNumber As Integer = Convert.ToInt32(Mid(displayPicture.Name, 4, 1), CultureInfo.InvariantCulture)
            Dim playerCardNumber As Integer = Convert.ToInt32(Mid(displayPicture.Name, 6, 1), CultureInfo.InvariantCulture) - 1
            If _evalPlayers(playerNumber).GetPocket(playerCardNumber).Number(True) = -1 Then Exit Sub 'ohne Karte etwas ziehen geht nicht
        End If
        _mouseIsDown = True
    End Sub

    ''' <summary>
    ''' Swaps the dragged card with the card in the slot it is dropped on; both cards only change
    ''' places, so nothing goes back to or comes from _cardDeck.
    ''' </summary>
    Private Sub OpponentCard_DragDrop(sender As Object, e As DragEventArgs)
        Dim playerShowsCards As Boolean = False

        ' Drops that did not start from a card of this form are ignored.
        If _dragDropCard Is Nothing Then Exit Sub

        Dim draggedOverCard As CardPictureBox = CType(sender, CardPictureBox)
        Dim draggedOverPlayerNum As Integer
        Dim draggedOverCardNum As Integer
        Dim draggedCard As Card

        Dim draggedFromPlayerNum As Integer
        Dim draggedFromCardNum As Integer
        If _dragDropCard Is _bridge0 Or _dragDropCard Is _bridge1 Or _dragDropCard Is _bridge2 Or _dragDropCard Is _bridge3 Or _dragDropCard Is _bridge4 Then
            draggedFromCardNum = Convert.ToInt32(Mid(_dragDropCard.Name, 7, 1), CultureInfo.InvariantCulture)
            draggedCard = _bridge.GetBridgeCard(draggedFromCardNum)
            ' -1 marks a drag that started on the board, and is tested again below when the source
            ' slot is refilled.
            draggedFromPlayerNum = -1
        Else
            draggedFromPlayerNum = Convert.ToInt32(Mid(_dragDropCard.Name, 4, 1), CultureInfo.InvariantCulture)
            draggedFromCardNum = Convert.ToInt32(Mid(_dragDropCard.Name, 6, 1), CultureInfo.InvariantCulture) - 1
            draggedCard = _evalPlayers(draggedFromPlayerNum).GetPocket(draggedFromCardNum)
        End If

        Dim draggedIntoCard As Card
        If draggedOverCard Is _bridge0 Or draggedOverCard Is _bridge1 Or draggedOverCard Is _bridge2 Or draggedOverCard Is _bridge3 Or draggedOverCard Is _bridge4 Then
            draggedOverCardNum = Convert.ToInt32(Mid(draggedOverCard.Name, 7, 1), CultureInfo.InvariantCulture)
            ' Dropping a board card on its own slot is handled as a click and then swaps the card
            ' with itself.
            If draggedFromPlayerNum = -1 And draggedFromCardNum = draggedOverCardNum Then BridgeCardClicked(sender)
            draggedIntoCard = _bridge.GetBridgeCard(draggedOverCardNum)
            _bridge.SetBridgeCard(draggedOverCardNum, draggedCard)
        Else
            draggedOverPlayerNum = Convert.ToInt32(Mid(draggedOverCard.Name, 4, 1), CultureInfo.InvariantCulture)
            draggedOverCardNum = Convert.ToInt32(Mid(draggedOverCard.Name, 6, 1), CultureInfo.InvariantCulture) - 1
            ' Likewise, a pocket dropped on itself is handled as a click.
            If draggedFromPlayerNum = draggedOverPlayerNum And draggedFromCardNum = draggedOverCardNum Then OppCardClicked(sender)
            draggedIntoCard = _evalPlayers(draggedOverPlayerNum).GetPocket(draggedOverCardNum)
            _evalPlayers(draggedOverPlayerNum).SetPocket(draggedCard, draggedOverCardNum)
            ' A card dropped into a seat that is not playing disables that seat's result labels.
            If _nrPlayers <= draggedOverPlayerNum Then
                playerShowsCards = True
                _evalPlayers(draggedOverPlayerNum).WinLabel.Enabled = Not playerShowsCards
                _evalPlayers(draggedOverPlayerNum).TieLabel.Enabled = Not playerShowsCards
                _evalPlayers(draggedOverPlayerNum).LostLabel.Enabled = Not playerShowsCards
            End If
        End If

        ' The target image is set before StreichePlayersCards so that the mark is applied to the
        ' new image.
        draggedOverCard.Image = draggedCard.Image
        If playerShowsCards Then _evalPlayers(draggedOverPlayerNum).StreichePlayersCards(True)

        ' The source slot receives the target's old card, which may be an empty card when the
        ' target slot was empty.
        If draggedFromPlayerNum = -1 Then
            _bridge.BridgeCardPicturebox(draggedFromCardNum).Image = draggedIntoCard.Image
            _bridge.SetBridgeCard(draggedFromCardNum, draggedIntoCard)
        Else
            _evalPlayers(draggedFromPlayerNum).SetPocket(draggedIntoCard, draggedFromCardNum)
            ' The source seat's labels and card display are set again from whether that seat is
            ' playing.
            If _nrPlayers <= draggedFromPlayerNum Then
                playerShowsCards = True
            Else
                playerShowsCards = False
            End If

            _evalPlayers(draggedFromPlayerNum).WinLabel.Enabled = Not playerShowsCards
            _evalPlayers(draggedFromPlayerNum).TieLabel.Enabled = Not playerShowsCards
            _evalPlayers(draggedFromPlayerNum).LostLabel.Enabled = Not playerShowsCards
            If playerShowsCards Then
                _evalPlayers(draggedFromPlayerNum).OpenMyCards(True)
                _evalPlayers(draggedFromPlayerNum).StreichePlayersCards(False)
            Else
                _evalPlayers(draggedFromPlayerNum).OpenMyCards(False)
            End If
        End If

        ' Any earlier result no longer matches the cards, so the result labels are cleared.
        ResetResultLabels()
    End Sub

    ''' <summary>
    ''' Allows a move only for drags started in this form that carry a Bitmap, which is the image
    ''' MouseMove passes to DoDragDrop; otherwise the effect stays at its default.
    ''' </summary>
    Private Sub OpponentCard_DragEnter(sender As Object, e As DragEventArgs)
        If _dragDropCard Is Nothing Then Exit Sub
        If e.Data.GetDataPresent(GetType(Bitmap)) Then
            e.Effect = DragDropEffects.Move
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub OpponentCard_MouseMove(sender As Object, e As MouseEventArgs)
        If _mouseIsDown Then
            Dim draggedFromCard As CardPictureBox = CType(sender, CardPictureBox)
            _dragDropCard = draggedFromCard
            ' The flag is cleared first: Mono's drag loop passes mouse moves on to this card, which
            ' would start another drag. DoDragDrop blocks until the drop is done, so DragDrop still
            ' sees _dragDropCard. It is cleared only afterwards.
            _mouseIsDown = False
            draggedFromCard.DoDragDrop(draggedFromCard.Image, DragDropEffects.Move)
            _dragDropCard = Nothing
        End If
    End Sub

    Private Sub Cards_MouseHover(sender As Object, e As EventArgs)
        ToolTipEval.SetToolTip(CType(sender, Control), Sprache.strClickToChoose)
    End Sub

    ''' <summary>
    ''' Opens the help file named by the language resources from the program folder, adding a
    ''' trailing backslash when the path lacks one.
    ''' </summary>
    Private Shared Sub HelpToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HelpToolStripMenuItem.Click

        Dim startPath As String = Application.StartupPath
        If Not startPath.EndsWith("\", StringComparison.Ordinal) Then
            startPath = startPath & "\"
        End If

        Try
            Process.Start(startPath & Sprache.strHelpFile)
        Catch exception As Exception When TypeOf exception Is ObjectDisposedException Or TypeOf exception Is FileNotFoundException Or TypeOf exception Is Win32Exception
            ShowMsgBox(exception.Message, False)
        End Try

    End Sub

#End Region

#Region "Berechnemodus"
    ''' <summary>
    ''' Shows the busy message itself, so callers only need to exit when it returns True.
    ''' </summary>
    Private Function IsCalculationInProgress() As Boolean
        If HugeFileLoaderBGW.IsBusy Or HugeFileCreatorBGW.IsBusy Then
            ShowMsgBox(Sprache.strCalcInProgress, False)
            Return True 'Berechnung laeuft noch
        End If
        If _calculationManager IsNot Nothing AndAlso _calculationManager.StillBusy Then
            ShowMsgBox(Sprache.strCalcInProgress, False)
            Return True 'Berechnung laeuft noch
        End If
        Return False
    End Function

    ''' <summary>
    ''' Disables the inputs while work runs and enables Cancel in their place, and the other way
    ''' round when inEnable is True.
    ''' </summary>
    Private Sub EnDisableButtons(inEnable As Boolean)
        CmbNumberPlayers.Enabled = inEnable
        TxtIterations.Enabled = inEnable
        Btnclearbridge.Enabled = inEnable
        BtnClearPlayers.Enabled = inEnable
        BtnSimulation.Enabled = inEnable
        BtnEnumeration.Enabled = inEnable
        BtnCancel.Enabled = Not inEnable
    End Sub

    ''' <summary>
    ''' Switches to the lookup-file mode, loading the file or creating it first when no array exists
    ''' yet.
    ''' </summary>
    Private Sub TwoPlusTwoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TwoPlusTwoToolStripMenuItem.Click
        ' Creation is checked through a shared flag on HugeArray before the per-form check below.
        If HugeArray.IsCreationInProgress Then
            ShowMsgBox(Sprache.strHugeFileIsBeingCreated, False)
            Exit Sub
        End If

        If IsCalculationInProgress() Then Exit Sub
        If TwoPlusTwoToolStripMenuItem.Checked Then Exit Sub

        ' The array is kept on FormWelcome, so once one evaluator window has loaded it another
        ' only needs to switch the menu checks.
        If FormWelcome.HugeArray Is Nothing Then
            FormWelcome.HugeArray = New HugeArray
            ' For Ok and FileIsMissing the menu checks are not changed here; the worker's
            ' completion handler does that only on success.
            Select Case FormWelcome.HugeArray.CheckIfValidFileIsThere
                Case HugeArray.State.Ok
                    ShowMsgBox(String.Format(CultureInfo.InvariantCulture, Sprache.strReadIntoMem, Environment.NewLine), True)
                    EnDisableButtons(False)
                    LblTimeNeeded.Text = String.Format(CultureInfo.InvariantCulture, Sprache.strZeroPercent)
                    LblEnd.Text = String.Format(CultureInfo.InvariantCulture, Sprache.strHundredPercent)
                    LblTimeNeeded.Visible = True
                    LblEnd.Visible = True
                    HugeFileLoaderBGW.RunWorkerAsync()
                Case HugeArray.State.UserWasAsked
                    ' The new instance is dropped so that the next click checks the file again.
                    FormWelcome.HugeArray = Nothing
                Case HugeArray.State.FileIsMissing
                    EnDisableButtons(False)
                    LblTimeNeeded.Text = String.Format(CultureInfo.InvariantCulture, Sprache.strZeroPercent)
                    LblEnd.Text = String.Format(CultureInfo.InvariantCulture, Sprache.strHundredPercent)
                    LblTimeNeeded.Visible = True
                    LblEnd.Visible = True
                    HugeFileCreatorBGW.RunWorkerAsync()
                Case Else
                    Exit Sub
            End Select
        Else
            StandardToolStripMenuItem.Checked = False
            TwoPlusTwoToolStripMenuItem.Checked = True
        End If
    End Sub

    Private Sub StandardToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StandardToolStripMenuItem.Click
        If IsCalculationInProgress() Then Exit Sub
        If StandardToolStripMenuItem.Checked Then Exit Sub

        StandardToolStripMenuItem.Checked = True
        TwoPlusTwoToolStripMenuItem.Checked = False
    End Sub

    ''' <summary>
    ''' Runs on the worker thread; the worker and e are passed on so the reader can report progress
    ''' and see cancellation, and its Boolean result is read in RunWorkerCompleted.
    ''' </summary>
    Private Shared Sub HugeFileLoaderBGW_DoWork(sender As Object, e As DoWorkEventArgs) Handles HugeFileLoaderBGW.DoWork
        Dim worker As BackgroundWorker = CType(sender, BackgroundWorker)
        e.Result = FormWelcome.HugeArray.ReadArrayFromFileIntoMemory(worker, e)
    End Sub

    Private Sub HugeFileLoaderBGW_ProgressChanged(sender As Object, e As ProgressChangedEventArgs) Handles HugeFileLoaderBGW.ProgressChanged
        PrgEvaluator.Value = e.ProgressPercentage
    End Sub

    ''' <summary>
    ''' Runs after the worker has stopped, so a Close called here is no longer held back by
    ''' FormClosing.
    ''' </summary>
    Private Sub HugeFileLoaderBGW_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles HugeFileLoaderBGW.RunWorkerCompleted
        If e.Error IsNot Nothing Then
            ShowMsgBox(e.Error.Message, False)
            DialogResult = DialogResult.Cancel
            Close()
            Exit Sub
        End If

        If e.Cancelled Then
            ' A cancellation caused by a close request finishes that close now.
            If _evalWantsToQuit Then
                Close()
                Exit Sub
            End If
            ' After a plain cancellation the partly loaded array is discarded, so the next mode
            ' switch starts over.
            FormWelcome.HugeArray = Nothing
            LblTimeNeeded.Visible = False
            LblEnd.Visible = False
            EnDisableButtons(True)
            PrgEvaluator.Value = 0
            Exit Sub
        End If

        LblEnd.Visible = False
        PrgEvaluator.Value = 0
        EnDisableButtons(True)
        ' True means the file was read; only then does the mode switch to the lookup file.
        If CBool(e.Result) Then
            LblTimeNeeded.Text = Sprache.strFileRead
            StandardToolStripMenuItem.Checked = False
            TwoPlusTwoToolStripMenuItem.Checked = True
        Else
            LblTimeNeeded.Text = Sprache.strFileNotRead
            FormWelcome.HugeArray = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Builds the array on the worker thread; progress and cancellation go through worker and e as
    ''' for the loader.
    ''' </summary>
    Private Shared Sub HugeFileCreatorBGW_DoWork(sender As Object, e As DoWorkEventArgs) Handles HugeFileCreatorBGW.DoWork
        Dim worker As BackgroundWorker = CType(sender, BackgroundWorker)
        Try
            e.Result = FormWelcome.HugeArray.CreateArray(worker, e)
        Catch ex As InternalErrorException
            ShowMsgBox(ex.Message, False)
        End Try
    End Sub

    Private Sub HugeFileCreatorBGW_ProgressChanged(sender As Object, e As ProgressChangedEventArgs) Handles HugeFileCreatorBGW.ProgressChanged
        PrgEvaluator.Value = e.ProgressPercentage
    End Sub

    Private Sub HugeFileCreatorBGW_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles HugeFileCreatorBGW.RunWorkerCompleted
        ' Cleared first so that each of the exit paths below leaves the flag reset.
        HugeArray.IsCreationInProgress = False
        If e.Error IsNot Nothing Then
            ShowMsgBox(e.Error.Message, False)
            DialogResult = DialogResult.Cancel
            Close()
            Exit Sub
        End If

        If e.Cancelled Then
            If _evalWantsToQuit Then
                Close()
                Exit Sub
            End If
            FormWelcome.HugeArray = Nothing
            LblTimeNeeded.Visible = False
            LblEnd.Visible = False
            EnDisableButtons(True)
            PrgEvaluator.Value = 0
            Exit Sub
        End If

        LblEnd.Visible = False
        PrgEvaluator.Value = 0
        EnDisableButtons(True)
        ' True means the file was created and is used at once as the lookup array.
        If CBool(e.Result) Then
            LblTimeNeeded.Text = Sprache.strFileCreated
            StandardToolStripMenuItem.Checked = False
            TwoPlusTwoToolStripMenuItem.Checked = True
        Else
            LblTimeNeeded.Text = Sprache.strFileNotCreated
            FormWelcome.HugeArray = Nothing
        End If
    End Sub

#End Region

#Region "in XML-Datei lesen und schreiben"

    ''' <summary>
    ''' Removes the first stored showdown whose menu path matches menuNames; menuNames is compared
    ''' in reverse, so its last entry must equal the showdown's first menu element.
    ''' </summary>
    Private Shared Sub DeleteShowDownFromXml(ByVal menuNames As IReadOnlyList(Of String))
        Dim doc As XmlDocument
        Try
            doc = LoadXml()
        Catch ex As Exception When TypeOf ex Is Xml.XmlException OrElse TypeOf ex Is IOException OrElse TypeOf ex Is SecurityException OrElse TypeOf ex Is UnauthorizedAccessException OrElse TypeOf ex Is FileNotFoundException
            ShowMsgBox(ex.Message, False)
            Exit Sub
        End Try

        'Index aller showdown-knoten speichern
        Dim nodes As XmlNodeList = doc.DocumentElement.SelectNodes("child::showdown")

        For n = 0 To nodes.Count - 1
            Dim showdownNode As XmlNode = nodes(n)
            Dim menuNodes As XmlNodeList = showdownNode.SelectNodes("child::menu")
            ' Limits the comparison to the shorter of the two lists so neither index runs past its
            ' end.
            Dim maxMenuNo As Integer = Math.Min(menuNodes.Count - 1, menuNames.Count - 1)
            Dim m As Integer
            For m = 0 To maxMenuNo
                ' Compares the attribute named by the current UI language, e.g. "de" under a
                ' German UI.
                If DirectCast(menuNodes(m), XmlElement).GetAttribute(My.Application.UICulture.TwoLetterISOLanguageName) = menuNames(menuNames.Count - 1 - m) Then Continue For
                Exit For
            Next m
            ' After a full match the loop ends with m one past the last index. With menuNames
            ' {"Leaf","Group"} and menus "Group","Leaf", both compare equal, m becomes 2, equal to
            ' both counts, and the node is removed.
            If m = menuNodes.Count AndAlso menuNodes.Count = menuNames.Count Then 'ist wirklich zu löschender showdown gefunden
                doc.DocumentElement.RemoveChild(showdownNode)
                Exit For
            End If
        Next n
        ' Saved even when no showdown matched.
        SaveXml(doc)
    End Sub

    ''' <summary>
    ''' Builds one showdown element and appends it to the root. Each step uses PrependChild, so the
    ''' later steps end up first: the menu path from outermost to innermost, then players 0 upwards,
    ''' then board, then dead cards.
    ''' </summary>
    Private Sub AddShowdownToXml(ByVal inChosenNameEn As String, ByVal inChosenNameDe As String, ByVal inContainerEn As String, ByVal inContainerDe As String, ByVal inChosenMenu As ToolStripItem)
        Dim doc As XmlDocument
        Try
            ' An early Exit Sub anywhere below leaves the file unchanged, because SaveXml runs
            ' only at the end.
            doc = LoadXml()
        Catch ex As Exception When TypeOf ex Is Xml.XmlException OrElse TypeOf ex Is IOException OrElse TypeOf ex Is SecurityException OrElse TypeOf ex Is UnauthorizedAccessException OrElse TypeOf ex Is FileNotFoundException
            ShowMsgBox(ex.Message, False)
            Exit Sub
        End Try

        Dim showdownElement As XmlElement = doc.CreateElement("showdown")
        'Deadcards hinzufügen
        Dim deadCardsElement As XmlElement = doc.CreateElement("deadcards")
        Dim cardElement As XmlElement
        ' Dead cards 0 to 9 are written by name, skipping empty ones; an element with no cards is
        ' left out.
        For Index = 0 To 9
            Dim pokerCard As Card = _formDeadCards.GetDeadCard(Index)
            If pokerCard.Number(True) <> -1 Then
                cardElement = doc.CreateElement("card")
                Try
                    cardElement.SetAttribute("cardname", pokerCard.Name)
                    deadCardsElement.AppendChild(cardElement)
                Catch ex As InvalidOperationException
                    ShowMsgBox(ex.Message, False)
                    Exit Sub
                End Try
            End If
        Next Index
        'Deadcards einfügen
        If deadCardsElement.HasChildNodes Then
            Try
                showdownElement.PrependChild(deadCardsElement)
            Catch ex As InvalidOperationException
                ShowMsgBox(ex.Message, False)
                Exit Sub
            End Try
        End If
        'board hinzufügen
        Dim boardElement As XmlElement = doc.CreateElement("board")
        ' Only the filled board slots 0 to 4 are written, and an empty board element is left out.
        For Index = 0 To 4
            Dim pokerCard As Card = _bridge.GetBridgeCard(Index)
            If pokerCard.Number(True) <> -1 Then
                cardElement = doc.CreateElement("card")
                Try
                    cardElement.SetAttribute("cardname", pokerCard.Name)
                    boardElement.AppendChild(cardElement)
                Catch ex As InvalidOperationException
                    ShowMsgBox(ex.Message, False)
                    Exit Sub
                End Try
            End If
        Next Index
        'board einfügen
        If boardElement.HasChildNodes Then
            Try
                showdownElement.PrependChild(boardElement)
            Catch ex As InvalidOperationException
                ShowMsgBox(ex.Message, False)
                Exit Sub
            End Try
        End If

        Dim playerElement As XmlElement
        ' Runs downwards so that prepending puts player 0 first; a player element is written even
        ' when both pockets are empty.
        For playerIndex = _nrPlayers - 1 To 0 Step -1
            playerElement = doc.CreateElement("player")
            For pocketCardIndex = 0 To 1
                Dim pokerCard As Card = _evalPlayers(playerIndex).GetPocket(pocketCardIndex)
                If pokerCard.Number(True) <> -1 Then
                    cardElement = doc.CreateElement("card")
                    Try
                        cardElement.SetAttribute("cardname", pokerCard.Name)
                        playerElement.AppendChild(cardElement)
                    Catch ex As InvalidOperationException
                        ShowMsgBox(ex.Message, False)
                        Exit Sub
                    End Try
                End If
            Next pocketCardIndex
            'player einfügen
            Try
                showdownElement.PrependChild(playerElement)
            Catch ex As InvalidOperationException
                ShowMsgBox(ex.Message, False)
                Exit Sub
            End Try
        Next playerIndex

        ' The new entry's names are stored in both languages as the innermost menu element.
        Dim menuElement As XmlElement = doc.CreateElement("menu")
        'Menueinträge einfügen
        Try
            menuElement.SetAttribute("en", inChosenNameEn)
            menuElement.SetAttribute("de", inChosenNameDe)
            showdownElement.PrependChild(menuElement)
        Catch ex As InvalidOperationException
            ShowMsgBox(ex.Message, False)
            Exit Sub
        End Try
        ' A container name, when given, goes in front of the entry as the next menu level out.
        If inContainerEn IsNot Nothing Then
            menuElement = doc.CreateElement("menu")
            Try
                menuElement.SetAttribute("en", inContainerEn)
                menuElement.SetAttribute("de", inContainerDe)
                showdownElement.PrependChild(menuElement)
            Catch ex As InvalidOperationException
                ShowMsgBox(ex.Message, False)
                Exit Sub
            End Try
        End If

        Dim menuItem As ToolStripItem
        ' With a container the walk starts at the chosen menu's owner, otherwise at the chosen
        ' menu itself.
        If inContainerEn Is Nothing Then
            menuItem = inChosenMenu
        Else
            menuItem = inChosenMenu.OwnerItem
        End If

        Do
            ' Every item on the walk must carry an EvalSetting in Tag, or DirectCast throws.
            Dim sender As EvalSetting = DirectCast(menuItem.Tag, EvalSetting)
            Dim textOtherlanguage As String
            Dim textUserLanguage As String
            ' The shown Text is in the UI language; for any UI language other than "de" it is
            ' written as the en attribute and the stored other-language name as de.
            Select Case My.Application.UICulture.TwoLetterISOLanguageName
                Case "de"
                    textUserLanguage = menuItem.Text
                    textOtherlanguage = sender.NameOfMenuOtherLanguage
                Case Else
                    textOtherlanguage = menuItem.Text
                    textUserLanguage = sender.NameOfMenuOtherLanguage
            End Select

            menuElement = doc.CreateElement("menu")
            Try
                menuElement.SetAttribute("en", textOtherlanguage)
                menuElement.SetAttribute("de", textUserLanguage)
                showdownElement.PrependChild(menuElement)
            Catch ex As InvalidOperationException
                ShowMsgBox(ex.Message, False)
                Exit Sub
            End Try
            ' Walks up through the owner items, prepending each level, until the top menu has been
            ' written.
            menuItem = menuItem.OwnerItem
        Loop While menuItem IsNot Nothing
        'showdown im root anhaengen
        doc.DocumentElement.AppendChild(showdownElement)

        SaveXml(doc)
    End Sub

#End Region

End Class
End Namespace

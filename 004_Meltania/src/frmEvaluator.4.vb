' Drives the evaluator form's calculation runs: it places preset hands on player seats and the
' board, then either counts how many board and pocket combinations a full enumeration must visit
' or takes a run length from the iterations box, and starts BackgroundWorker1. Seats, board and
' deck share state through EvalPlayers, MyBridge and MyCardDeck, where -1 marks an empty card
' slot, and each card placed here is also flagged in use in MyCardDeck. EnumerateForAll fills the
' open slots with free cards and scores that starting combination. It then calls a permutation
' helper repeatedly, reporting progress and checking for cancellation, and hands back per-seat win
' and tie counts. Cancel and form closing only request cancellation, and EnumerateForAll stops at
' its next loop pass.
Partial Public Class frmEvaluator
    Inherits System.Windows.Forms.Form

    'Backgroundworker

    Private Sub backgroundWorker1_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged

        ' EnumerateForAll clamps every value it reports with Math.Min(…, 100), so progress
        ' arriving from it never exceeds 100.
        prgEvaluator.Value = e.ProgressPercentage

    End Sub

    ''' <summary>
    ''' Cancellation is cooperative: a worker running EnumerateForAll ends only when its loop next
    ''' checks CancellationPending. CancelAsync throws unless the worker has
    ''' WorkerSupportsCancellation enabled.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        If Me.BackgroundWorker1.IsBusy Then
            Me.BackgroundWorker1.CancelAsync()
        End If

        If Me.BackgroundWorker2.IsBusy Then
            Me.BackgroundWorker2.CancelAsync()
        End If

        If Me.BackgroundWorker3.IsBusy Then
            Me.BackgroundWorker3.CancelAsync()
        End If

    End Sub

    ''' <summary>
    ''' Resets all ten seats, not only the active ones, to zero counts and percentages and to
    ''' not-available label text, so results from an earlier run or player count never stay visible.
    ''' </summary>
    Private Sub ResetResultLabels()

        Dim i As Integer
        Dim TW, TT, TL, TP As String

        ' Any language other than "de" falls back to English; with "de" the win label reads
        ' "Gewonnen: k.A.".
        Select Case ChosenLanguage
            Case "de"
                TW = "Gewonnen: "
                TT = "Gleichstand: "
                TL = "Verloren: "
                TP = "k.A."
            Case Else
                TW = "Win: "
                TT = "Tie: "
                TL = "Lost: "
                TP = "n/a"
        End Select

        For i = 0 To 9
            EvalPlayers(i).setWinNum(0)
            EvalPlayers(i).setTieNum(0)
            EvalPlayers(i).setLostNum(0)

            EvalPlayers(i).setWinPer(0)
            EvalPlayers(i).setTiePer(0)
            EvalPlayers(i).setLostPer(0)

            EvalPlayers(i).getWinLabel().Text = TW + TP
            EvalPlayers(i).getTieLabel().Text = TT + TP
            EvalPlayers(i).getLostLabel().Text = TL + TP

            EvalPlayers(i).getResultPanel().Tag = ""
        Next

        ' The progress counters stay hidden until StartEnumeration or StartSimulation fills them
        ' and shows them again.
        lbl0.Visible = False
        lblEnd.Visible = False

    End Sub

    Private Sub btnclearbridge_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnclearbridge.Click
        Call ClearBridge()
    End Sub

    Private Sub btnclearplayers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnclearplayers.Click
        Call ClearPlayersCards()
    End Sub

    ''' <summary>
    ''' Counts every board and unknown pocket combination for the active seats, stores the total in
    ''' NeededPerms and starts BackgroundWorker1 with Simulate False. If the total overflows, a
    ''' message suggests simulating and no run starts.
    ''' </summary>
    Private Sub StartEnumeration()
        Dim CardsInBridge, DeckCards As Integer, PermsPerBoard As ULong, PermsForThisPlayer(), i As Integer
        Dim MessageZuGross1 As String
        Select Case ChosenLanguage
            Case "de"
                MessageZuGross1 = "Zahl zu groß. Simulieren Sie stattdessen !"
            Case Else
                MessageZuGross1 = "Number too high. Simulate instead !"
        End Select

        ' Results are reset and the form repainted before counting, so old numbers disappear even
        ' when the overflow check later aborts.
        Call ResetResultLabels()
        Me.Update()
        Simulate = False

        ' -1 marks an empty board slot, so CardsInBridge ends up as the number of board cards
        ' still to be dealt.
        For i = 0 To 4
            If MyBridge.getBridgeCardStandard(i) = -1 Then
                CardsInBridge = CardsInBridge + 1
            End If
        Next

        ' The pool excludes dead cards, board cards already placed and the known pocket cards of
        ' active seats. Cards on seats beyond spieleranzahl are not subtracted, which matches
        ' EnumerateForAll freeing them for drawing.
        DeckCards = 52
        For i = 0 To 9
            If MyCardDeck.getDeadCardStandard(i) <> -1 Then
                DeckCards = DeckCards - 1
            End If
        Next

        DeckCards = DeckCards - (5 - CardsInBridge)
        For i = 0 To spieleranzahl - 1
            If EvalPlayers(i).getPockets(0) <> -1 Then
                DeckCards = DeckCards - 1
            End If
            If EvalPlayers(i).getPockets(1) <> -1 Then
                DeckCards = DeckCards - 1
            End If
        Next

        ' PermsPerBoard is the falling product DeckCards*(DeckCards-1)*… over CardsInBridge
        ' factors, divided by fakt(CardsInBridge). Heads-up with three board cards and four pocket
        ' cards known: CardsInBridge = 2, DeckCards = 52-3-4 = 45, and the product 45*44 = 1980 is
        ' divided by fakt(2). A full board gives 1.
        If CardsInBridge = 0 Then
            PermsPerBoard = 1
        Else
            PermsPerBoard = DeckCards
        End If

        For i = 1 To CardsInBridge - 1
            PermsPerBoard = PermsPerBoard * (DeckCards - i)
        Next
        PermsPerBoard = PermsPerBoard / fakt(CardsInBridge)

        ' The board cards still to come leave the pool before pockets are counted, so seats draw
        ' from what the board leaves; in the example above 45 - 2 = 43 cards remain.
        DeckCards = DeckCards - CardsInBridge

        ' Every slot starts at 1, so seats with both cards known and unused seats leave the
        ' product unchanged.
        ReDim PermsForThisPlayer(9)
        PermsForThisPlayer(0) = 1
        PermsForThisPlayer(1) = 1
        PermsForThisPlayer(2) = 1
        PermsForThisPlayer(3) = 1
        PermsForThisPlayer(4) = 1
        PermsForThisPlayer(5) = 1
        PermsForThisPlayer(6) = 1
        PermsForThisPlayer(7) = 1
        PermsForThisPlayer(8) = 1
        PermsForThisPlayer(9) = 1

        ' Seats draw in order from a shrinking pool: with 43 cards left, a seat missing one card
        ' contributes 43, and the next seat starts from 42.
        For i = 0 To spieleranzahl - 1
            If EvalPlayers(i).getPockets(0) = -1 Then
                PermsForThisPlayer(i) = DeckCards
                DeckCards = DeckCards - 1
            End If
            If EvalPlayers(i).getPockets(1) = -1 Then
                PermsForThisPlayer(i) = PermsForThisPlayer(i) * DeckCards
                DeckCards = DeckCards - 1
            End If
            ' Two unknown cards form an unordered pair, so the ordered count is halved: 43*42 =
            ' 1806 becomes 903. Two consecutive numbers always have an even product, so the
            ' halving is exact.
            If EvalPlayers(i).getPockets(0) = -1 And EvalPlayers(i).getPockets(1) = -1 Then
                PermsForThisPlayer(i) = PermsForThisPlayer(i) / 2
            End If
        Next

        ' If a factor makes the product overflow, the run aborts before the buttons are disabled,
        ' so the form stays usable.
        NeededPerms = PermsPerBoard
        For i = 0 To spieleranzahl - 1
            Try
                NeededPerms = NeededPerms * PermsForThisPlayer(i)
            Catch ex As System.OverflowException
                ShowMsgBox(MessageZuGross1, True)
                Exit Sub
            End Try
        Next

        ' Buttons are disabled only once the run is certain to start, and lblEnd shows the total
        ' that the progress counter runs toward.
        Call EnDisableButtons(False)
        lblEnd.Text = NeededPerms
        lbl0.Text = "0"
        lbl0.Visible = True
        lblEnd.Visible = True

        ' MyHugeArray is passed as the worker argument, while StartSimulation passes none.
        Me.BackgroundWorker1.RunWorkerAsync(MyHugeArray)

    End Sub

    ''' <summary>
    ''' Simulation takes its run length from txtIterations instead of counting boards.
    ''' Empty, non-numeric, negative or zero text starts no run; txtIterations_TextChanged
    ''' keeps btnSimulation disabled for such text.
    ''' </summary>
    Private Sub StartSimulation()

        ' The preset menu handlers call this without checking btnSimulation, so parsing here
        ' rather than relying on NeededPerms from txtIterations_TextChanged means they also start
        ' nothing for bad text. Their cards stay placed.
        Dim Iterations As ULong
        If Not UInt64.TryParse(Trim(txtIterations.Text), Iterations) OrElse Iterations = 0 Then Exit Sub
        NeededPerms = Iterations

        Call ResetResultLabels()
        Me.Update()

        lblEnd.Text = NeededPerms
        lbl0.Text = "0"
        lbl0.Visible = True
        lblEnd.Visible = True
        Call EnDisableButtons(False)
        ' Simulate is set before RunWorkerAsync, so it already holds True when the worker begins.
        Simulate = True
        Me.BackgroundWorker1.RunWorkerAsync()

    End Sub

    ''' <summary>
    ''' Closing is refused while a worker is busy: cancellation is requested and WantsToQuit records
    ''' the request to quit. Because of the ElseIf chain, each attempt cancels only the first busy
    ''' worker.
    ''' </summary>
    Private Sub frmEvaluator_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        If BackgroundWorker1.IsBusy Then
            BackgroundWorker1.CancelAsync()
            WantsToQuit = True
            e.Cancel = True
        ElseIf BackgroundWorker2.IsBusy Then
            BackgroundWorker2.CancelAsync()
            WantsToQuit = True
            e.Cancel = True
        ElseIf BackgroundWorker3.IsBusy Then
            BackgroundWorker3.CancelAsync()
            WantsToQuit = True
            e.Cancel = True
        End If

    End Sub

    ''' <summary>
    ''' Does nothing during a calculation, so the board never changes under a running worker.
    ''' Otherwise results are reset, since they would no longer match the board.
    ''' </summary>
    Private Sub ClearBridge()

        If IsCalculationInProgress() Then Exit Sub

        Call ResetResultLabels()
        Call MyBridge.ClearAllCards(MyCardDeck)

    End Sub

    ''' <summary>
    ''' Removes every seat's pocket cards, including seats beyond the current player count, and
    ''' returns them to the deck.
    ''' </summary>
    Private Sub ClearPlayersCards()

        If IsCalculationInProgress() Then Exit Sub

        Call ResetResultLabels()
        For i As Integer = 0 To spieleranzahl - 1
            ' Pictures are changed before the last loop sets the pockets to -1, because these -1
            ' checks read the pockets that loop clears.
            If EvalPlayers(i).getPockets(0) <> -1 Then EvalPlayers(i).getMyCardPics(0).Image = My.Resources.back
            If EvalPlayers(i).getPockets(1) <> -1 Then EvalPlayers(i).getMyCardPics(1).Image = My.Resources.back
        Next
        ' Seats from spieleranzahl to 9 are inactive; their pictures also get StreicheKartedurch
        ' with True, which active seats do not.
        For i = spieleranzahl To 9
            If EvalPlayers(i).getPockets(0) <> -1 Then
                EvalPlayers(i).getMyCardPics(0).Image = My.Resources.back
                StreicheKartedurch(EvalPlayers(i).getMyCardPics(0), True)
            End If
            If EvalPlayers(i).getPockets(1) <> -1 Then
                EvalPlayers(i).getMyCardPics(1).Image = My.Resources.back
                StreicheKartedurch(EvalPlayers(i).getMyCardPics(1), True)
            End If
        Next
        ' All ten seats release their cards in MyCardDeck so they can be placed again. Both pocket
        ' slots then go back to -1, the empty marker that StartEnumeration and EnumerateForAll
        ' test.
        For i = 0 To 9
            If EvalPlayers(i).getPockets(0) <> -1 Then MyCardDeck.setCardInUse(EvalPlayers(i).getPockets(0), False)
            If EvalPlayers(i).getPockets(1) <> -1 Then MyCardDeck.setCardInUse(EvalPlayers(i).getPockets(1), False)
            EvalPlayers(i).setPockets(-1, 0)
            EvalPlayers(i).setPockets(-1, 1)
        Next

    End Sub

    ''' <summary>
    ''' Each preset keeps the same order: refuse during a calculation, clear dead cards, set the
    ''' player count, clear seats and board, place the fixed cards, then start a run.
    ''' </summary>
    Private Sub HeadsUpFlushDrawVsHighPairToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HeadsUpFlushDrawVsHighPairToolStripMenuItem.Click

        'Flush draw vs. high pair
        'Dead cards, players, bridge-cards

        If IsCalculationInProgress() Then Exit Sub

        Call DeleteDeadCards()
        cmbNumberPlayers.SelectedIndex = 0
        Call ClearPlayersCards()
        Call ClearBridge()

        'Karten Spieler 1
        Dim Cardvalue As Integer = 4
        ' Each card goes through setPockets, setCardInUse and its picture together.
        ' EnumerateForAll builds its usage array from the in-use flags, so a card placed without
        ' setCardInUse would not be marked used there.
        EvalPlayers(0).setPockets(Cardvalue, 0)
        MyCardDeck.setCardInUse(Cardvalue, True)
        EvalPlayers(0).getMyCardPics(0).Image = CallByName(Cardvalue)
        Cardvalue = 11
        EvalPlayers(0).setPockets(Cardvalue, 1)
        MyCardDeck.setCardInUse(Cardvalue, True)
        EvalPlayers(0).getMyCardPics(1).Image = CallByName(Cardvalue)

        'Karten Spieler 2
        Cardvalue = 51
        EvalPlayers(1).setPockets(Cardvalue, 0)
        MyCardDeck.setCardInUse(Cardvalue, True)
        EvalPlayers(1).getMyCardPics(0).Image = CallByName(Cardvalue)
        Cardvalue = 34
        EvalPlayers(1).setPockets(Cardvalue, 1)
        MyCardDeck.setCardInUse(Cardvalue, True)
        EvalPlayers(1).getMyCardPics(1).Image = CallByName(Cardvalue)

        'Tischkarten
        Cardvalue = 13
        ' Three board slots are filled, leaving two for StartEnumeration to count.
        MyBridge.setBridgeCard(0, Cardvalue)
        MyCardDeck.setCardInUse(Cardvalue, True)
        Bridge0.Image = CallByName(Cardvalue)
        Cardvalue = 7
        MyBridge.setBridgeCard(1, Cardvalue)
        MyCardDeck.setCardInUse(Cardvalue, True)
        Bridge1.Image = CallByName(Cardvalue)
        Cardvalue = 12
        MyBridge.setBridgeCard(2, Cardvalue)
        MyCardDeck.setCardInUse(Cardvalue, True)
        Bridge2.Image = CallByName(Cardvalue)

        Call StartEnumeration()

    End Sub

    ''' <summary>
    ''' Places the same cards as the heads-up preset, but uses player-count index 8 and a simulation
    ''' whose length comes from txtIterations.
    ''' </summary>
    Private Sub PlayersFlushDrawVsHighPairToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PlayersFlushDrawVsHighPairToolStripMenuItem.Click

        'Flush draw vs. high pair
        'Dead cards, players, bridge-cards

        If IsCalculationInProgress() Then Exit Sub

        Call DeleteDeadCards()
        cmbNumberPlayers.SelectedIndex = 8
        Call ClearPlayersCards()
        Call ClearBridge()

        'Karten Spieler 1
        Dim Cardvalue As Integer = 4
        EvalPlayers(0).setPockets(Cardvalue, 0)
        MyCardDeck.setCardInUse(Cardvalue, True)
        EvalPlayers(0).getMyCardPics(0).Image = CallByName(Cardvalue)
        Cardvalue = 11
        EvalPlayers(0).setPockets(Cardvalue, 1)
        MyCardDeck.setCardInUse(Cardvalue, True)
        EvalPlayers(0).getMyCardPics(1).Image = CallByName(Cardvalue)

        'Karten Spieler 2
        Cardvalue = 51
        EvalPlayers(1).setPockets(Cardvalue, 0)
        MyCardDeck.setCardInUse(Cardvalue, True)
        EvalPlayers(1).getMyCardPics(0).Image = CallByName(Cardvalue)
        Cardvalue = 34
        EvalPlayers(1).setPockets(Cardvalue, 1)
        MyCardDeck.setCardInUse(Cardvalue, True)
        EvalPlayers(1).getMyCardPics(1).Image = CallByName(Cardvalue)

        'Tischkarten
        Cardvalue = 13
        MyBridge.setBridgeCard(0, Cardvalue)
        MyCardDeck.setCardInUse(Cardvalue, True)
        Bridge0.Image = CallByName(Cardvalue)
        Cardvalue = 7
        MyBridge.setBridgeCard(1, Cardvalue)
        MyCardDeck.setCardInUse(Cardvalue, True)
        Bridge1.Image = CallByName(Cardvalue)
        Cardvalue = 12
        MyBridge.setBridgeCard(2, Cardvalue)
        MyCardDeck.setCardInUse(Cardvalue, True)
        Bridge2.Image = CallByName(Cardvalue)

        ' If txtIterations holds no positive number, StartSimulation returns and the cards stay
        ' placed with no run.
        Call StartSimulation()

    End Sub

    ''' <summary>
    ''' No board cards are placed, so the enumeration counts all five board cards.
    ''' </summary>
    Private Sub PocketvsTwoOverToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PocketvsTwoOverToolStripMenuItem.Click
        'Pocket Pair vs. two overcards

        If IsCalculationInProgress() Then Exit Sub

        Call DeleteDeadCards()
        cmbNumberPlayers.SelectedIndex = 0
        Call ClearPlayersCards()
        Call ClearBridge()

        'Karten Spieler 1
        Dim Cardvalue As Integer = 0
        EvalPlayers(0).setPockets(Cardvalue, 0)
        MyCardDeck.setCardInUse(Cardvalue, True)
        EvalPlayers(0).getMyCardPics(0).Image = CallByName(Cardvalue)
        Cardvalue = 13
        EvalPlayers(0).setPockets(Cardvalue, 1)
        MyCardDeck.setCardInUse(Cardvalue, True)
        EvalPlayers(0).getMyCardPics(1).Image = CallByName(Cardvalue)

        'Karten Spieler 2
        Cardvalue = 51
        EvalPlayers(1).setPockets(Cardvalue, 0)
        MyCardDeck.setCardInUse(Cardvalue, True)
        EvalPlayers(1).getMyCardPics(0).Image = CallByName(Cardvalue)
        Cardvalue = 37
        EvalPlayers(1).setPockets(Cardvalue, 1)
        MyCardDeck.setCardInUse(Cardvalue, True)
        EvalPlayers(1).getMyCardPics(1).Image = CallByName(Cardvalue)

        Call StartEnumeration()

    End Sub

    ''' <summary>
    ''' Simulation counterpart of the pocket-pair preset, using player-count index 8.
    ''' </summary>
    Private Sub TenPocketsvsTwoOverToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TenPocketsvsTwoOverToolStripMenuItem.Click
        'Ten pockets vs. two overcards

        If IsCalculationInProgress() Then Exit Sub

        Call DeleteDeadCards()
        cmbNumberPlayers.SelectedIndex = 8
        Call ClearPlayersCards()
        Call ClearBridge()

        'Karten Spieler 1
        Dim Cardvalue As Integer = 0
        EvalPlayers(0).setPockets(Cardvalue, 0)
        MyCardDeck.setCardInUse(Cardvalue, True)
        EvalPlayers(0).getMyCardPics(0).Image = CallByName(Cardvalue)
        Cardvalue = 13
        EvalPlayers(0).setPockets(Cardvalue, 1)
        MyCardDeck.setCardInUse(Cardvalue, True)
        EvalPlayers(0).getMyCardPics(1).Image = CallByName(Cardvalue)

        'Karten Spieler 2
        Cardvalue = 51
        EvalPlayers(1).setPockets(Cardvalue, 0)
        MyCardDeck.setCardInUse(Cardvalue, True)
        EvalPlayers(1).getMyCardPics(0).Image = CallByName(Cardvalue)
        Cardvalue = 37
        EvalPlayers(1).setPockets(Cardvalue, 1)
        MyCardDeck.setCardInUse(Cardvalue, True)
        EvalPlayers(1).getMyCardPics(1).Image = CallByName(Cardvalue)

        Call StartSimulation()

    End Sub

    ''' <summary>
    ''' Heads-up with an empty board, enumerated over all five board cards.
    ''' </summary>
    Private Sub K2VsKKBiggestUnderdogToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles K2VsKKBiggestUnderdogToolStripMenuItem.Click
        'K2 vs KK (biggest underdog)

        If IsCalculationInProgress() Then Exit Sub

        Call DeleteDeadCards()
        cmbNumberPlayers.SelectedIndex = 0
        Call ClearPlayersCards()
        Call ClearBridge()

        'Karten Spieler 1
        Dim Cardvalue As Integer = 11
        EvalPlayers(0).setPockets(Cardvalue, 0)
        MyCardDeck.setCardInUse(Cardvalue, True)
        EvalPlayers(0).getMyCardPics(0).Image = CallByName(Cardvalue)
        Cardvalue = 24
        EvalPlayers(0).setPockets(Cardvalue, 1)
        MyCardDeck.setCardInUse(Cardvalue, True)
        EvalPlayers(0).getMyCardPics(1).Image = CallByName(Cardvalue)

        'Karten Spieler 2
        Cardvalue = 37
        EvalPlayers(1).setPockets(Cardvalue, 0)
        MyCardDeck.setCardInUse(Cardvalue, True)
        EvalPlayers(1).getMyCardPics(0).Image = CallByName(Cardvalue)
        Cardvalue = 0
        EvalPlayers(1).setPockets(Cardvalue, 1)
        MyCardDeck.setCardInUse(Cardvalue, True)
        EvalPlayers(1).getMyCardPics(1).Image = CallByName(Cardvalue)

        Call StartEnumeration()

    End Sub

    ''' <summary>
    ''' Both seats are fully known and three board cards are set, so only two board cards remain to
    ''' enumerate.
    ''' </summary>
    Private Sub TToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TToolStripMenuItem.Click
        ' 3 way 4 straight draw

        If IsCalculationInProgress() Then Exit Sub

        Call DeleteDeadCards()
        cmbNumberPlayers.SelectedIndex = 0
        Call ClearPlayersCards()
        Call ClearBridge()

        'Karten Spieler 1
        Dim Cardvalue As Integer = 12
        EvalPlayers(0).setPockets(Cardvalue, 0)
        MyCardDeck.setCardInUse(Cardvalue, True)
        EvalPlayers(0).getMyCardPics(0).Image = CallByName(Cardvalue)
        Cardvalue = 11
        EvalPlayers(0).setPockets(Cardvalue, 1)
        MyCardDeck.setCardInUse(Cardvalue, True)
        EvalPlayers(0).getMyCardPics(1).Image = CallByName(Cardvalue)

        'Karten Spieler 2
        Cardvalue = 29
        EvalPlayers(1).setPockets(Cardvalue, 0)
        MyCardDeck.setCardInUse(Cardvalue, True)
        EvalPlayers(1).getMyCardPics(0).Image = CallByName(Cardvalue)
        Cardvalue = 30
        EvalPlayers(1).setPockets(Cardvalue, 1)
        MyCardDeck.setCardInUse(Cardvalue, True)
        EvalPlayers(1).getMyCardPics(1).Image = CallByName(Cardvalue)

        'Tischkarten
        Cardvalue = 3
        MyBridge.setBridgeCard(0, Cardvalue)
        MyCardDeck.setCardInUse(Cardvalue, True)
        Bridge0.Image = CallByName(Cardvalue)
        Cardvalue = 4
        MyBridge.setBridgeCard(1, Cardvalue)
        MyCardDeck.setCardInUse(Cardvalue, True)
        Bridge1.Image = CallByName(Cardvalue)
        Cardvalue = 37
        MyBridge.setBridgeCard(2, Cardvalue)
        MyCardDeck.setCardInUse(Cardvalue, True)
        Bridge2.Image = CallByName(Cardvalue)

        Call StartEnumeration()

    End Sub

    ''' <summary>
    ''' Only two board slots are filled, so three board cards are enumerated.
    ''' </summary>
    Private Sub ExactlyTheSameToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExactlyTheSameToolStripMenuItem.Click
        'Exactly the same, different colors

        If IsCalculationInProgress() Then Exit Sub

        Call DeleteDeadCards()
        cmbNumberPlayers.SelectedIndex = 0
        Call ClearPlayersCards()
        Call ClearBridge()

        'Karten Spieler 1
        Dim Cardvalue As Integer = 3
        EvalPlayers(0).setPockets(Cardvalue, 0)
        MyCardDeck.setCardInUse(Cardvalue, True)
        EvalPlayers(0).getMyCardPics(0).Image = CallByName(Cardvalue)
        Cardvalue = 4
        EvalPlayers(0).setPockets(Cardvalue, 1)
        MyCardDeck.setCardInUse(Cardvalue, True)
        EvalPlayers(0).getMyCardPics(1).Image = CallByName(Cardvalue)

        'Karten Spieler 2
        Cardvalue = 15
        EvalPlayers(1).setPockets(Cardvalue, 0)
        MyCardDeck.setCardInUse(Cardvalue, True)
        EvalPlayers(1).getMyCardPics(0).Image = CallByName(Cardvalue)
        Cardvalue = 28
        EvalPlayers(1).setPockets(Cardvalue, 1)
        MyCardDeck.setCardInUse(Cardvalue, True)
        EvalPlayers(1).getMyCardPics(1).Image = CallByName(Cardvalue)

        'Tischkarten
        Cardvalue = 2
        MyBridge.setBridgeCard(0, Cardvalue)
        MyCardDeck.setCardInUse(Cardvalue, True)
        Bridge0.Image = CallByName(Cardvalue)
        Cardvalue = 5
        MyBridge.setBridgeCard(1, Cardvalue)
        MyCardDeck.setCardInUse(Cardvalue, True)
        Bridge1.Image = CallByName(Cardvalue)

        Call StartEnumeration()

    End Sub

    ''' <summary>
    ''' Both seats and three board cards are fixed, leaving two board cards for the enumeration.
    ''' </summary>
    Private Sub RunnerRunnerBiggestUnderdogInTexasHoldEmToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RunnerRunnerBiggestUnderdogInTexasHoldEmToolStripMenuItem.Click
        'Runner-runner biggest underdog in Texas Hold'em

        If IsCalculationInProgress() Then Exit Sub

        Call DeleteDeadCards()
        cmbNumberPlayers.SelectedIndex = 0
        Call ClearPlayersCards()
        Call ClearBridge()

        'Karten Spieler 1
        Dim Cardvalue As Integer = 24
        EvalPlayers(0).setPockets(Cardvalue, 0)
        MyCardDeck.setCardInUse(Cardvalue, True)
        EvalPlayers(0).getMyCardPics(0).Image = CallByName(Cardvalue)
        Cardvalue = 50
        EvalPlayers(0).setPockets(Cardvalue, 1)
        MyCardDeck.setCardInUse(Cardvalue, True)
        EvalPlayers(0).getMyCardPics(1).Image = CallByName(Cardvalue)

        'Karten Spieler 2
        Cardvalue = 12
        EvalPlayers(1).setPockets(Cardvalue, 0)
        MyCardDeck.setCardInUse(Cardvalue, True)
        EvalPlayers(1).getMyCardPics(0).Image = CallByName(Cardvalue)
        Cardvalue = 8
        EvalPlayers(1).setPockets(Cardvalue, 1)
        MyCardDeck.setCardInUse(Cardvalue, True)
        EvalPlayers(1).getMyCardPics(1).Image = CallByName(Cardvalue)

        'Tischkarten
        Cardvalue = 37
        MyBridge.setBridgeCard(0, Cardvalue)
        MyCardDeck.setCardInUse(Cardvalue, True)
        Bridge0.Image = CallByName(Cardvalue)
        Cardvalue = 11
        MyBridge.setBridgeCard(1, Cardvalue)
        MyCardDeck.setCardInUse(Cardvalue, True)
        Bridge1.Image = CallByName(Cardvalue)
        Cardvalue = 16
        MyBridge.setBridgeCard(2, Cardvalue)
        MyCardDeck.setCardInUse(Cardvalue, True)
        Bridge2.Image = CallByName(Cardvalue)

        Call StartEnumeration()

    End Sub

    ''' <summary>
    ''' Fixed seats and three board cards again; the enumeration covers the remaining two board
    ''' cards.
    ''' </summary>
    Private Sub HeadsUpFlushVsSetToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HeadsUpFlushVsSetToolStripMenuItem.Click
        'Heads Up Flush draw vs set

        If IsCalculationInProgress() Then Exit Sub

        Call DeleteDeadCards()
        cmbNumberPlayers.SelectedIndex = 0
        Call ClearPlayersCards()
        Call ClearBridge()

        'Karten Spieler 1
        Dim Cardvalue As Integer = 7
        EvalPlayers(0).setPockets(Cardvalue, 0)
        MyCardDeck.setCardInUse(Cardvalue, True)
        EvalPlayers(0).getMyCardPics(0).Image = CallByName(Cardvalue)
        Cardvalue = 33
        EvalPlayers(0).setPockets(Cardvalue, 1)
        MyCardDeck.setCardInUse(Cardvalue, True)
        EvalPlayers(0).getMyCardPics(1).Image = CallByName(Cardvalue)

        'Karten Spieler 2
        Cardvalue = 16
        EvalPlayers(1).setPockets(Cardvalue, 0)
        MyCardDeck.setCardInUse(Cardvalue, True)
        EvalPlayers(1).getMyCardPics(0).Image = CallByName(Cardvalue)
        Cardvalue = 19
        EvalPlayers(1).setPockets(Cardvalue, 1)
        MyCardDeck.setCardInUse(Cardvalue, True)
        EvalPlayers(1).getMyCardPics(1).Image = CallByName(Cardvalue)

        'Tischkarten
        Cardvalue = 20
        MyBridge.setBridgeCard(0, Cardvalue)
        MyCardDeck.setCardInUse(Cardvalue, True)
        Bridge0.Image = CallByName(Cardvalue)
        Cardvalue = 24
        MyBridge.setBridgeCard(1, Cardvalue)
        MyCardDeck.setCardInUse(Cardvalue, True)
        Bridge1.Image = CallByName(Cardvalue)
        Cardvalue = 17
        MyBridge.setBridgeCard(2, Cardvalue)
        MyCardDeck.setCardInUse(Cardvalue, True)
        Bridge2.Image = CallByName(Cardvalue)

        Call StartEnumeration()

    End Sub

    ''' <summary>
    ''' Checks the text on every edit. Anything Convert.ToInt64 rejects (empty, non-numeric or
    ''' outside the Int64 range), and any value of zero or less, turns the text red and disables
    ''' btnSimulation.
    ''' </summary>
    Private Sub txtIterations_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIterations.TextChanged

        Dim EnteredIterations As Int64

        'Negative numbers and characters oder empty fields are being Trimmed and then tested.
        Try
            EnteredIterations = Convert.ToInt64(Trim(txtIterations.Text))
        Catch ex As Exception
            txtIterations.ForeColor = Color.Red
            btnSimulation.Enabled = False
            Exit Sub
        End Try

        If EnteredIterations <= 0 Then
            txtIterations.ForeColor = Color.Red
            btnSimulation.Enabled = False
        Else
            ' A valid entry goes into NeededPerms at once, and StartSimulation parses the text
            ' again before a run.
            NeededPerms = EnteredIterations
            txtIterations.ForeColor = Color.Black
            btnSimulation.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Enumerates whatever cards are currently on the seats and the board.
    ''' </summary>
    Private Sub btnEnumeration_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnumeration.Click

        StartEnumeration()

    End Sub


#Region "Backgroundworker Artisan"

    ''' <summary>
    ''' pocketkarten holds each seat's two cards, with -1 where unknown. inNeededPerms is used only
    ''' for progress and must be nonzero: a zero total makes the division infinite and CInt then
    ''' throws. MCRangFelder is returned through e.Result unless the run is cancelled.
    ''' </summary>
    Private Sub EnumerateForAll(ByVal inNeededPerms As ULong, ByVal pocketkarten(,) As Integer, ByVal worker As System.ComponentModel.BackgroundWorker, ByVal e As System.ComponentModel.DoWorkEventArgs)

        Dim PermNum As ULong = 1

        'Für Übergabe zuerst die Anzahl der benötigten Karten feststellen:
        'Anzahl der Mitspieler mit 2 * + 4 Brettkarten + 1
        Dim TotCards As Integer = 4 + spieleranzahl * 2 'Seltsame Zuweisung, um "Konvertierung" von 8,... in Integer zu verhindern
        ' TotCards is the highest index, so these arrays hold five board slots plus two per seat.
        ' Heads-up gives TotCards 8 and nine slots: 0 to 4 for the board and 5 to 8 for the
        ' pockets.
        Dim TotNeededCards(TotCards) As Integer 'Array veränderbarer Größe der Initialgröße von TotCards
        Dim Perm() As Integer
        ReDim Perm(TotCards)

        ' decknutzbar marks used cards with 1; unused cards stay 0.
        Dim decknutzbar(51) As Integer
        For i = 0 To 51
            If MyCardDeck.getCardInUseStandard(i) = True Then
                decknutzbar(i) = 1
            End If
        Next

        ' Cards held by seats beyond spieleranzahl are set back to 0. They count as free and can
        ' be dealt to open slots even though MyCardDeck flags them in use.
        For i = spieleranzahl To 9
            If EvalPlayers(i).getPockets(0) <> -1 Then
                decknutzbar(EvalPlayers(i).getPockets(0)) = 0
            End If
            If EvalPlayers(i).getPockets(1) <> -1 Then
                decknutzbar(EvalPlayers(i).getPockets(1)) = 0
            End If
        Next

        'Tischkarten oder andere Mitspielerkarten ausfüllen falls vorhanden
        For i = 0 To 4
            ' An open board slot gets flag 1 in TotNeededCards, marking a position whose card is
            ' drawn rather than fixed, and receives a first free card. That card is marked used at
            ' once so the next open slot gets a different one.
            If MyBridge.getBridgeCardStandard(i) = -1 Then
                TotNeededCards(i) = 1
                Perm(i) = getNextFreeCard(False, -1, decknutzbar)
                decknutzbar(Perm(i)) = 1
            Else
                Perm(i) = MyBridge.getBridgeCardStandard(i)
            End If
        Next

        'Andere Mitspieler auffüllen
        Dim b As Integer = 5
        ' simGegenMCAnteil counts known pocket cards; when it reaches two per seat, only the board
        ' varies and the loop below uses makePermAndCalcOnlyBridge.
        Dim simGegenMCAnteil As Integer = 0
        For i = 0 To spieleranzahl - 1
            ' Seat i occupies Perm slots 5+2i and 6+2i, the indices the calc7_AllNew call below
            ' reads.
            If pocketkarten(i, 0) = -1 Then
                TotNeededCards(b) = 1
                Perm(b) = getNextFreeCard(False, -1, decknutzbar)
                decknutzbar(Perm(b)) = 1
            Else
                Perm(b) = pocketkarten(i, 0)
                simGegenMCAnteil = simGegenMCAnteil + 1
            End If
            b = b + 1

            If pocketkarten(i, 1) = -1 Then
                TotNeededCards(b) = 1
                Perm(b) = getNextFreeCard(False, -1, decknutzbar)
                decknutzbar(Perm(b)) = 1
            Else
                Perm(b) = pocketkarten(i, 1)
                simGegenMCAnteil = simGegenMCAnteil + 1
            End If
            b = b + 1
        Next

        ' ArrayHelp keeps each seat's 21 Handstrength values from the last evaluation.
        ' MCRangFelder counts per seat: column 0 for sole best hands, column 1 for shared ones.
        Dim ArrayHelp(9, 20) As Integer
        Dim MCRangFelder(9, 2) As ULong
        Dim percent As Integer = 0
        Dim NumPlayers As Integer
        NumPlayers = spieleranzahl

        Dim MinKevRang(9) As Integer
        Dim ZeroKevRang(spieleranzahl - 1) As Integer
        Dim Sieger As Integer = 0

        Dim Handstrength(20) As Integer

        ' The starting combination is scored here, before the loop. MinKevRang(i) starts at 9999,
        ' and calc7_AllNew receives it with the seven cards: the five board slots and the seat's
        ' two.
        For i = 0 To NumPlayers - 1
            'Vorbereiten
            MinKevRang(i) = 9999

            calc7_AllNew(KevInts(Perm(0)), KevInts(Perm(1)), KevInts(Perm(2)), KevInts(Perm(3)), KevInts(Perm(4)), KevInts(Perm(5 + i * 2)), KevInts(Perm(6 + i * 2)), Handstrength, MinKevRang(i))

            For k = 0 To 20
                ArrayHelp(i, k) = Handstrength(k)
            Next

        Next

        'NEU
        Dim current_MinKevRang As Integer = GetMinOfArray(MinKevRang, spieleranzahl)
        'NEU
        Sieger = 0
        ' The lowest MinKevRang among active seats is the best hand; each seat that reaches it is
        ' marked in ZeroKevRang and counted in Sieger.
        For i = 0 To spieleranzahl - 1
            If MinKevRang(i) = current_MinKevRang Then
                ZeroKevRang(i) = 1
                Sieger = Sieger + 1
            End If
        Next

        ' A single seat with the lowest rank scores in column 0, while two or more each score in
        ' column 1. Example: ranks 120 and 120 give Sieger 2, so both seats gain a tie.
        For i = 0 To spieleranzahl - 1
            If Sieger = 1 Then
                If ZeroKevRang(i) = 1 Then MCRangFelder(i, 0) = MCRangFelder(i, 0) + 1
            Else
                If ZeroKevRang(i) = 1 Then MCRangFelder(i, 1) = MCRangFelder(i, 1) + 1
            End If
        Next


        ' The two loops differ only in the helper they call, and a helper return value of 1 ends
        ' the loop.
        If simGegenMCAnteil = (spieleranzahl * 2) Then
            Dim MsimPercent As Integer
            Do

                ' Cancellation is checked at the top of each pass; on cancel the routine leaves
                ' without setting e.Result.
                If worker.CancellationPending Then
                    e.Cancel = True
                    Exit Sub
                End If

                ' Progress is PermNum over inNeededPerms as a percentage, reported only when it
                ' rises. With inNeededPerms 990, the first pass gives 1/990*100, which CInt rounds
                ' to 0; the second gives 30001/990*100, about 3030, reported as 100 after
                ' Math.Min.
                MsimPercent = CInt(PermNum / inNeededPerms * 100)

                If MsimPercent > percent Then
                    percent = MsimPercent
                    worker.ReportProgress(Math.Min(MsimPercent, 100))
                End If

                If makePermAndCalcOnlyBridge(Perm, decknutzbar, TotNeededCards, TotCards, spieleranzahl, ArrayHelp, MCRangFelder) = 1 Then Exit Do

                ' PermNum advances by 30000 per helper call, so progress treats each call as
                ' covering that many combinations.
                PermNum = PermNum + 30000

            Loop
        Else
            Dim MsimPercent As Integer
            Do

                If worker.CancellationPending Then
                    e.Cancel = True
                    Exit Sub
                End If

                MsimPercent = CInt(PermNum / inNeededPerms * 100)

                If MsimPercent > percent Then
                    percent = MsimPercent
                    worker.ReportProgress(Math.Min(MsimPercent, 100))
                End If

                ' makePermAndCalc also receives MinKevRang, which the board-only helper does not.
                If makePermAndCalc(Perm, decknutzbar, TotNeededCards, TotCards, spieleranzahl, ArrayHelp, MinKevRang, MCRangFelder) = 1 Then Exit Do

                PermNum = PermNum + 30000

            Loop
        End If

        ' Reached only after a helper returned 1; the counts include the starting combination
        ' scored before the loop.
        e.Result = MCRangFelder

    End Sub

#End Region

End Class

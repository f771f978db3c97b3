' Runs the exhaustive hand enumeration that uses the HandRanks.dat rank table on a background
' worker. It also handles the form's card interaction: dragging cards between board and pocket
' slots, toggling result displays between counts and percentages, dead cards, tooltips and help.
' The enumeration builds a working layout of board and pocket cards from the deck, bridge and
' player objects and scores the starting deal itself. It then calls a permutation routine in a
' loop until that routine reports completion, and returns win and tie tallies through the worker's
' result. Drag and drop rests on shared state: MouseDown arms MouseIsDown, MouseMove keeps the
' source box in DragDropCard while DoDragDrop runs, and DragEnter and DragDrop read it. Two
' further workers load or create the table, and only their successful completion switches the menu
' to the 2+2 method.
Imports System.ComponentModel

Partial Public Class frmEvaluator
    Inherits System.Windows.Forms.Form

    'eigentliche ObjektVariablen:


    Private Sub EnumerateForAllTwoPlusTwo(ByVal inNeededPerms As ULong, ByVal worker As BackgroundWorker, ByVal e As System.ComponentModel.DoWorkEventArgs)
        ' numEvaluated starts at 1 because the starting deal is scored once below, before the
        ' loop; progress is numEvaluated as a share of inNeededPerms, which must be nonzero for
        ' the percentage to convert to Integer.
        Dim numEvaluated As ULong = 1
        Dim LastLevel As Integer
        Dim NeededOpenBridgeCards As Integer
        ' Indexed 1 to 52 by card number: 1 marks a card as unavailable for dealing, 0 as free.
        Dim usedCardsA(52) As Integer
        Dim ABridge() As Integer
        Dim ARowsAndFlushCards() As Integer
        Dim FirstNewCardsPos As Integer
        Dim atmLevel As Integer
        Dim NeedFreeCards() As Integer
        Dim TheNextPercent As Integer
        Dim a As Integer
        Dim numInBridge As Integer
        ' Per-player tallies for up to ten players: column 0 counts outright wins, column 1 counts
        ' shared best hands. The permutation routines add to it, and it is returned as the
        ' worker's result.
        Dim ResultArray(9, 2) As ULong

        ' ABridge is the rank table passed to every hand lookup and permutation call.
        ABridge = MyHugeArray.getArray
        ' Layout of ARowsAndFlushCards: indices 0 to 4 are the board, then two slots per active
        ' player. With 3 players this is 10, and ReDim gives indices 0 to 10: board 0-4, players
        ' at 5-6, 7-8 and 9-10. NeedFreeCards mirrors that layout with 1 where a card is unknown
        ' and must be enumerated.
        NeededOpenBridgeCards = 4 + spieleranzahl * 2
        ReDim NeedFreeCards(NeededOpenBridgeCards)
        ReDim ARowsAndFlushCards(NeededOpenBridgeCards)

        ' Starts from the deck's in-use marks, which cover assigned board, pocket and dead cards.
        For a = 1 To 52
            If MyCardDeck.getCardInUseTwoPlusTwo(a) = True Then
                usedCardsA(a) = 1
            End If
        Next

        ' Pocket cards of players from spieleranzahl up to 9 take no part in this evaluation, so
        ' they go back to the free pool and can be dealt to active players or the board.
        For i = spieleranzahl To 9
            If EvalPlayers(i).getPocketsTwoPlusTwo()(0) <> -1 Then
                usedCardsA(EvalPlayers(i).getPocketsTwoPlusTwo()(0)) = 0
            End If
            If EvalPlayers(i).getPocketsTwoPlusTwo()(1) <> -1 Then
                usedCardsA(EvalPlayers(i).getPocketsTwoPlusTwo()(1)) = 0
            End If
        Next

        a = 0
        For i = 0 To 4
            'Schleife der Bridge
            If MyBridge.getBridgeCardTwoPlusTwo(i) = -1 Then
                ' An empty board slot (-1) is flagged for enumeration and given a free card as its
                ' starting value; marking that card used at once keeps the next call from
                ' returning the same card.
                NeedFreeCards(i) = 1
                ARowsAndFlushCards(i) = getNextFreeCardTwoPlusTwo(False, 0, usedCardsA)
                usedCardsA(ARowsAndFlushCards(i)) = 1
            Else
                ' Known board cards are copied as they are; the deck already marks them used.
                ARowsAndFlushCards(i) = MyBridge.getBridgeCardTwoPlusTwo(i)
            End If
        Next

        ' FirstNewCardsPos walks the pocket slots one card at a time, so player i's cards land at
        ' 5 + 2i and 6 + 2i.
        FirstNewCardsPos = 5
        For i = 0 To spieleranzahl - 1
            'Schleifende Spieler
            If EvalPlayers(i).getPocketsTwoPlusTwo()(0) = -1 Then
                NeedFreeCards(FirstNewCardsPos) = 1
                ARowsAndFlushCards(FirstNewCardsPos) = getNextFreeCardTwoPlusTwo(False, 0, usedCardsA)
                usedCardsA(ARowsAndFlushCards(FirstNewCardsPos)) = 1
            Else
                ARowsAndFlushCards(FirstNewCardsPos) = EvalPlayers(i).getPocketsTwoPlusTwo()(0)
                ' numInBridge counts pocket cards the user has set; when it reaches two per active
                ' player, only board cards remain to be enumerated.
                numInBridge = numInBridge + 1
            End If
            FirstNewCardsPos = FirstNewCardsPos + 1
            If EvalPlayers(i).getPocketsTwoPlusTwo()(1) = -1 Then
                NeedFreeCards(FirstNewCardsPos) = 1
                ARowsAndFlushCards(FirstNewCardsPos) = getNextFreeCardTwoPlusTwo(False, 0, usedCardsA)
                usedCardsA(ARowsAndFlushCards(FirstNewCardsPos)) = 1
            Else
                ARowsAndFlushCards(FirstNewCardsPos) = EvalPlayers(i).getPocketsTwoPlusTwo()(1)
                numInBridge = numInBridge + 1
            End If
            FirstNewCardsPos = FirstNewCardsPos + 1
        Next


        ' Result(i) receives player i's LookupHand value for the starting deal; the highest value
        ' is treated as the best hand.
        Dim Result(spieleranzahl - 1) As Integer
        Dim LastCards(9, 20) As Integer
        Dim meinZaehler As Integer = 0
        For i = 0 To spieleranzahl - 1
            ' Each player's seven cards are the five board slots plus that player's two pocket
            ' slots.
            Call LookupHand(ARowsAndFlushCards(0), ARowsAndFlushCards(1), ARowsAndFlushCards(2), ARowsAndFlushCards(3), _
            ARowsAndFlushCards(4), ARowsAndFlushCards(5 + i * 2), ARowsAndFlushCards(6 + i * 2), ABridge, Result(i))
        Next

        a = 0

        Dim tieArray(spieleranzahl - 1) As Integer

        ' Every player whose value equals the maximum is flagged in tieArray and counted in
        ' meinZaehler. Example: values 5000, 7000, 7000 give meinZaehler = 2, so players 1 and 2
        ' each get a tie and player 0 gets nothing.
        Dim bestPlayerResult As Integer = GetMaxOfArray(Result, spieleranzahl)
        meinZaehler = 0
        For i = 0 To spieleranzahl - 1
            If Result(i) = bestPlayerResult Then
                tieArray(i) = 1
                meinZaehler = meinZaehler + 1
            End If
        Next

        ' With a single best hand that player's win count rises; with two or more, each of them
        ' gets a tie. Losses are not tallied here.
        For i = 0 To spieleranzahl - 1
            If meinZaehler = 1 Then
                'win
                If tieArray(i) = 1 Then
                    ResultArray(i, 0) = ResultArray(i, 0) + 1
                End If
            Else 'tie
                If tieArray(i) = 1 Then
                    ResultArray(i, 1) = ResultArray(i, 1) + 1
                End If
            End If
        Next


        Dim currPercent As Integer
        'Genug schon im Bridge ?
        If numInBridge = spieleranzahl * 2 Then
            ' All pockets known: the board-only permutation routine is used; otherwise the routine
            ' that also enumerates pocket cards. Both loops keep calling until the routine returns
            ' 1.
            Do
                ' Cancellation is checked once per call; on cancel the sub leaves without setting
                ' e.Result.
                If worker.CancellationPending Then
                    e.Cancel = True
                    Exit Sub
                End If

                ' ULong / ULong yields a Double, which is rounded on assignment. Example: 200001
                ' of 1000000 gives 20.0001, stored as 20. Progress is reported only when the whole
                ' percent rises, and it is capped at 100 because the fixed step can push
                ' numEvaluated past inNeededPerms.
                currPercent = (numEvaluated / inNeededPerms) * 100
                If currPercent > TheNextPercent Then
                    TheNextPercent = currPercent
                    worker.ReportProgress(Math.Min(currPercent, 100))
                End If
                If makePermAndCalcOnlyBridgeTwoPlusTwo(ARowsAndFlushCards, usedCardsA, NeedFreeCards,
                 NeededOpenBridgeCards, spieleranzahl, ABridge, ResultArray) = 1 Then
                    Exit Do
                End If
                ' Each call counts as 100000 deals for progress only; the tallies themselves come
                ' from ResultArray.
                numEvaluated = numEvaluated + 100000
            Loop
        Else
            Do
                If worker.CancellationPending Then
                    e.Cancel = True
                    Exit Sub
                End If
                currPercent = (numEvaluated / inNeededPerms) * 100
                If currPercent > TheNextPercent Then
                    TheNextPercent = currPercent
                    worker.ReportProgress(Math.Min(currPercent, 100))
                End If
                If makePermAndCalcTwoPlusTwo(ARowsAndFlushCards, usedCardsA, NeedFreeCards,
                 NeededOpenBridgeCards, spieleranzahl, ABridge, ResultArray) = 1 Then
                    Exit Do
                End If
                numEvaluated = numEvaluated + 100000
            Loop
        End If
        ' Passed to the worker's RunWorkerCompleted handler through e.Result.
        e.Result = ResultArray

    End Sub

#Region "Bridges und Spielerkarten"

    ''' <summary>
    ''' The last character of the sender's name is the player index, e.g. lblTie7 or pnOpp7 gives 7;
    ''' every handled name ends in one digit 0-9.
    ''' </summary>
    Private Sub Opponents_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles pnOpp0.Click, pnOpp1.Click, pnOpp2.Click, pnOpp3.Click, pnOpp4.Click, _
    pnOpp5.Click, pnOpp6.Click, pnOpp7.Click, pnOpp8.Click, pnOpp9.Click, _
    lblTie0.Click, lblWin0.Click, lblLost0.Click, lblLost1.Click, lblTie1.Click, lblWin1.Click, _
    lblLost2.Click, lblTie2.Click, lblWin2.Click, lblLost3.Click, lblTie3.Click, lblWin3.Click, _
    lblLost4.Click, lblTie4.Click, lblWin4.Click, lblLost5.Click, lblTie5.Click, lblWin5.Click, _
    lblLost6.Click, lblTie6.Click, lblWin6.Click, lblLost7.Click, lblTie7.Click, lblWin7.Click, _
    lblLost8.Click, lblTie8.Click, lblWin8.Click, lblLost9.Click, lblTie9.Click, lblWin9.Click
        Dim OppNumber As Integer
        Dim atmControl As Control
        Dim atmStr As String
        atmControl = sender
        atmStr = atmControl.Name
        OppNumber = CInt(atmStr.Substring(atmStr.Length - 1, 1))
        Call ChangeNumPerDarstellung(EvalPlayers(OppNumber))
    End Sub

    ''' <summary>
    ''' The result panel's Tag holds the current view: "per" means percentages are shown and
    ''' switches to counts, and "num" switches back to percentages. Any other Tag leaves the labels
    ''' unchanged. Percentages use two decimals, e.g. 45.678 shows as 45.68 %.
    ''' </summary>
    Private Sub ChangeNumPerDarstellung(ByVal InPlayer As EvalPlayer)
        Dim L, T, W As String
        Select Case ChosenLanguage
            Case "de"
                W = "Gewonnen: "
                T = "Gleichstand: "
                L = "Verloren: "
            Case Else
                W = "Win: "
                T = "Tie: "
                L = "Lost: "
        End Select
        Dim dummy As String
        dummy = CStr(InPlayer.getResultPanel.Tag)
        Select Case dummy
            Case "per"
                Dim asdf As String = W & CStr(InPlayer.getWinNum)
                InPlayer.getWinLabel.Text = W & CStr(InPlayer.getWinNum)
                InPlayer.getTieLabel.Text = T & CStr(InPlayer.getTieNum)
                InPlayer.getLostLabel.Text = L & CStr(InPlayer.getLostNum)
                InPlayer.getResultPanel.Tag = "num"
            Case "num"
                InPlayer.getWinLabel.Text = W & Format(InPlayer.getWinPer, "#0.00") & " %"
                InPlayer.getTieLabel.Text = T & Format(InPlayer.getTiePer, "#0.00") & " %"
                InPlayer.getLostLabel.Text = L & Format(InPlayer.getLostPer, "#0.00") & " %"
                InPlayer.getResultPanel.Tag = "per"
        End Select
    End Sub

    ''' <summary>
    ''' Sets the same tooltip on whichever panel or label is hovered, in German when ChosenLanguage
    ''' is "de" and in English otherwise.
    ''' </summary>
    Private Sub Opponents_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles pnOpp0.MouseHover, pnOpp1.MouseHover, pnOpp2.MouseHover, pnOpp3.MouseHover, _
    pnOpp4.MouseHover, pnOpp5.MouseHover, pnOpp6.MouseHover, pnOpp7.MouseHover, _
    pnOpp8.MouseHover, pnOpp9.MouseHover, _
    lblWin0.MouseHover, lblTie0.MouseHover, lblLost0.MouseHover, _
    lblLost1.MouseHover, lblTie1.MouseHover, lblWin1.MouseHover, _
    lblLost2.MouseHover, lblTie2.MouseHover, lblWin2.MouseHover, _
    lblLost3.MouseHover, lblTie3.MouseHover, lblWin3.MouseHover, _
    lblLost4.MouseHover, lblTie4.MouseHover, lblWin4.MouseHover, _
    lblLost5.MouseHover, lblTie5.MouseHover, lblWin5.MouseHover, _
    lblLost6.MouseHover, lblTie6.MouseHover, lblWin6.MouseHover, _
    lblLost7.MouseHover, lblTie7.MouseHover, lblWin7.MouseHover, _
    lblLost8.MouseHover, lblTie8.MouseHover, lblWin8.MouseHover, _
    lblLost9.MouseHover, lblTie9.MouseHover, lblWin9.MouseHover
        'nur erzeugt das richtige Toolriptext
        Dim TheText As String
        Select Case ChosenLanguage
            Case "de"
                TheText = "Klicken, um zwischen absoulten Zahlen und Prozentdarstellung zu wechseln"
            Case Else
                TheText = "Click to change between number- and percentage view"
        End Select
        ' Kooreografie des ToolTips vornehmen
        ToolTip1.SetToolTip(sender, TheText)
    End Sub

    Private Sub SetDeadCardsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles SetDeadCardsToolStripMenuItem.Click
        ' Dead cards cannot change while any background worker is busy.
        If IsCalculationInProgress() = True Then Exit Sub
        Dim frmDead As New DeadCards(Me.ChosenLanguage, MyCardDeck)
        Dim dlDialogResult As DialogResult = frmDead.ShowDialog()     'hier Eingabe der toten Karten
        Dim a As Integer

        ' The deck changes only on OK. Old dead cards are released first, then replaced by the
        ' dialog's ten slots, then the new ones are marked used. Releasing must come before
        ' replacing, because afterwards the old card numbers are no longer reachable and would
        ' stay marked in use.
        If dlDialogResult = Windows.Forms.DialogResult.OK Then
            'alte tote als benutzt markieren, neuen zur Verf. stellen
            For a = 0 To 9
                If MyCardDeck.getDeadCardStandard(a) <> -1 Then
                    MyCardDeck.setCardInUse(MyCardDeck.getDeadCardStandard(a), False)
                End If
            Next
            MyCardDeck.setAllDeadCards(frmDead.getDeadCards)
            'neue tote markieren
            For a = 0 To 9
                If MyCardDeck.getDeadCardStandard(a) <> -1 Then
                    MyCardDeck.setCardInUse(MyCardDeck.getDeadCardStandard(a), True)
                End If
            Next

        End If
        ' The dialog is disposed on both the OK and the cancel path.
        frmDead.Dispose()
    End Sub

    ''' <summary>
    ''' Releases each of the ten dead-card slots back to the deck and empties it with -1; slots
    ''' already -1 are skipped.
    ''' </summary>
    Private Sub DeleteDeadCards()
        '   Wenn kein Forms.dialogresult.ok im Kartenwähler....
        Dim a As Integer
        For a = 0 To 9
            If MyCardDeck.getDeadCardStandard(a) <> -1 Then
                MyCardDeck.setCardInUse(MyCardDeck.getDeadCardStandard(a), False)
                MyCardDeck.setDeadCard(a, -1)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Arms a drag (MouseIsDown) only when the pressed slot holds a card, so empty slots cannot be
    ''' dragged.
    ''' </summary>
    Private Sub OpponentCard_MouseDown(sender As Object, e As MouseEventArgs) _
    Handles Opp0_1.MouseDown, Opp0_2.MouseDown, _
            Opp1_1.MouseDown, Opp1_2.MouseDown, _
            Opp2_1.MouseDown, Opp2_2.MouseDown, _
            Opp3_1.MouseDown, Opp3_2.MouseDown, _
            Opp4_1.MouseDown, Opp4_2.MouseDown, _
            Opp5_1.MouseDown, Opp5_2.MouseDown, _
            Opp6_1.MouseDown, Opp6_2.MouseDown, _
            Opp7_1.MouseDown, Opp7_2.MouseDown, _
            Opp8_1.MouseDown, Opp8_2.MouseDown, _
            Opp9_1.MouseDown, Opp9_2.MouseDown, _
            Bridge0.MouseDown, Bridge1.MouseDown, Bridge2.MouseDown, Bridge3.MouseDown, Bridge4.MouseDown
        'nichts klicken, wenn Berechnungat im Gange...
        If IsCalculationInProgress() = True Then Exit Sub
        Dim atmPicBox As PictureBox
        atmPicBox = CType(sender, PictureBox)

        If atmPicBox Is Bridge0 Or atmPicBox Is Bridge1 Or atmPicBox Is Bridge2 Or atmPicBox Is Bridge3 Or atmPicBox Is Bridge4 Then
            ' Slot numbers come from control names with 1-based Mid: Bridge3 gives 3 at position
            ' 7. Opp4_2 gives player 4 at position 4 and card 2 at position 6, minus 1 for pocket
            ' index 1.
            Dim BNum As Integer = Mid(atmPicBox.Name, 7, 1)
            If MyBridge.getBridgeCardStandard(BNum) <> -1 Then MouseIsDown = True
        Else
            Dim SNum As Integer
            SNum = Mid(atmPicBox.Name, 4, 1)
            Dim CNum As Integer
            CNum = CInt(Mid(atmPicBox.Name, 6, 1)) - 1
            If EvalPlayers(SNum).getPockets()(CNum) <> -1 Then MouseIsDown = True
        End If
    End Sub

    ''' <summary>
    ''' Swaps the dragged card with the card in the target slot. DragDropCard is the source;
    ''' OpponentCard_MouseMove sets it, and it is still valid here because DoDragDrop does not
    ''' return until the drop completes. Source and target can each be a board slot or any player's
    ''' pocket slot.
    ''' </summary>
    Private Sub OpponentCard_DragDrop(sender As Object, e As DragEventArgs) _
    Handles Opp0_1.DragDrop, Opp0_2.DragDrop, _
            Opp1_1.DragDrop, Opp1_2.DragDrop, _
            Opp2_1.DragDrop, Opp2_2.DragDrop, _
            Opp3_1.DragDrop, Opp3_2.DragDrop, _
            Opp4_1.DragDrop, Opp4_2.DragDrop, _
            Opp5_1.DragDrop, Opp5_2.DragDrop, _
            Opp6_1.DragDrop, Opp6_2.DragDrop, _
            Opp7_1.DragDrop, Opp7_2.DragDrop, _
            Opp8_1.DragDrop, Opp8_2.DragDrop, _
            Opp9_1.DragDrop, Opp9_2.DragDrop, _
            Bridge0.DragDrop, Bridge1.DragDrop, Bridge2.DragDrop, Bridge3.DragDrop, Bridge4.DragDrop
        'Kein Click im Fenster beim Drop machen !
        '   dragdropcard ist Quelle, sender ist Ziel
        Dim BackClicked As Boolean = False
        Dim atmPicBox As PictureBox
        atmPicBox = CType(sender, PictureBox)

        'Herausfinden Quell- und Zielkartennummer
        Dim NumberOfDragCardInLoop As Integer
        Dim NumberOfBridge, spotBridge As Integer
        Dim oldBridgeCard, spotPocket, NumberOfPocketCardInLoop As Integer

        ' oldBridgeCard holds the source card's value whatever its origin.
        ' NumberOfPocketCardInLoop = -1 marks a board source; otherwise it holds the source
        ' player's index.
        If DragDropCard Is Bridge0 Or DragDropCard Is Bridge1 Or DragDropCard Is Bridge2 Or DragDropCard Is Bridge3 Or DragDropCard Is Bridge4 Then
            'Quelle ist Bridge
            NumberOfDragCardInLoop = Mid(DragDropCard.Name, 7, 1)
            oldBridgeCard = MyBridge.getBridgeCardStandard(NumberOfDragCardInLoop)
            NumberOfPocketCardInLoop = -1
        Else
            'Quelle ist pocket
            NumberOfPocketCardInLoop = Mid(DragDropCard.Name, 4, 1)
            NumberOfDragCardInLoop = CInt(Mid(DragDropCard.Name, 6, 1)) - 1
            oldBridgeCard = EvalPlayers(NumberOfPocketCardInLoop).getPockets()(NumberOfDragCardInLoop)
        End If

        Dim oldDestinationCard As Integer
        If atmPicBox Is Bridge0 Or atmPicBox Is Bridge1 Or atmPicBox Is Bridge2 Or atmPicBox Is Bridge3 Or atmPicBox Is Bridge4 Then
            'Ziel ist Bridge
            NumberOfBridge = Mid(atmPicBox.Name, 7, 1)
            ' Dropping a card back onto its own slot is treated as a click on that slot, and the
            ' swap below then runs with the same source and target.
            If NumberOfPocketCardInLoop = -1 And NumberOfDragCardInLoop = NumberOfBridge Then
                Call BridgeCardClicked(sender)
            End If
            ' The target's previous card is saved before it is overwritten, so it can be moved
            ' into the source slot below.
            oldDestinationCard = MyBridge.getBridgeCardStandard(NumberOfBridge)
            'intelligent, aber hier sehr gefährlich, denn jetzt wird die Bridge sofort verändert
            MyBridge.setBridgeCard(NumberOfBridge, oldBridgeCard)
        Else
            'Ziel ist Pocket
            spotPocket = Mid(atmPicBox.Name, 4, 1)
            NumberOfBridge = CInt(Mid(atmPicBox.Name, 6, 1)) - 1
            If NumberOfPocketCardInLoop = spotPocket And NumberOfDragCardInLoop = NumberOfBridge Then
                Call OppCardClicked(sender)
            End If
            oldDestinationCard = EvalPlayers(spotPocket).getPockets()(NumberOfBridge)
            'intelligent, aber hier sehr gefährlich, denn jetzt wird der Player sofort verändert
            EvalPlayers(spotPocket).setPockets(oldBridgeCard, NumberOfBridge)
            'evtl Gray überschreiben, wenn Spieler inaktiv.....
            If spieleranzahl <= spotPocket Then
                ' A target pocket of a player at index spieleranzahl or above is inactive: its
                ' picture is struck through below and its result labels are disabled.
                BackClicked = True
                'und warum egal: Spielerbutton auf false setzen..
                EvalPlayers(spotPocket).getWinLabel.Enabled = Not (BackClicked)
                EvalPlayers(spotPocket).getTieLabel.Enabled = Not (BackClicked)
                EvalPlayers(spotPocket).getLostLabel.Enabled = Not (BackClicked)
            End If
        End If


        'jetzt erst die veränderten Bilder ändern, sonst hätte es oben nicht geklappt..
        'Bild ändern, erst Ziel dann Quelle !!!
        If BackClicked = True Then
            'wohin gedropt wird
            atmPicBox.Image = CallByName(oldBridgeCard) 'Sender is neues bild
            StreicheKartedurch(atmPicBox, True)
        Else
            ' CallByName maps the card value to the picture shown in the slot.
            atmPicBox.Image = CallByName(oldBridgeCard) 'Sender is neues bild
        End If

        'woher kommt die Karte ?
        If NumberOfPocketCardInLoop = -1 Then
            ' Board source: the source slot receives the target's previous card, both in its
            ' picture and in the bridge.
            MyBridge.getBridgeCardPicturebox(NumberOfDragCardInLoop).Image = CallByName(oldDestinationCard) 'der ist oldpicbox
            MyBridge.setBridgeCard(NumberOfDragCardInLoop, oldDestinationCard)
        Else
            Dim OldPocketPicBox As PictureBox
            OldPocketPicBox = EvalPlayers(NumberOfPocketCardInLoop).getMyCardPics()(NumberOfDragCardInLoop)
            'evtl Gray überschreiben, wenn Spieler inaktiv.....
            If spieleranzahl <= NumberOfPocketCardInLoop Then
                ' The source player's result labels are enabled or disabled to match whether that
                ' player is active, and the picture is struck through when the player is inactive.
                BackClicked = True
            Else
                BackClicked = False
            End If
            'und warum egal: Spielerbutton auf false setzen..
            EvalPlayers(NumberOfPocketCardInLoop).getWinLabel.Enabled = Not (BackClicked)
            EvalPlayers(NumberOfPocketCardInLoop).getTieLabel.Enabled = Not (BackClicked)
            EvalPlayers(NumberOfPocketCardInLoop).getLostLabel.Enabled = Not (BackClicked)
            'wohin gedropt wird
            If BackClicked = True Then
                'von pocket, also inactive
                OldPocketPicBox.Image = CallByName(oldDestinationCard) 'sender is old pocket
                StreicheKartedurch(OldPocketPicBox, True)
            Else
                OldPocketPicBox.Image = CallByName(oldDestinationCard) 'sender is old pocket
            End If
            ' The source pocket is updated last, after its picture, with the target's previous
            ' card; for two cards of the same player this completes their exchange.
            EvalPlayers(NumberOfPocketCardInLoop).setPockets(oldDestinationCard, NumberOfDragCardInLoop)
        End If

        ' Earlier results no longer match the cards, so the result labels are reset.
        ResetResultLabels()
        'sollte gehen, da weder Bridge- noch Pocketkarte im Moment für getKartenwert abgefragt wird

    End Sub

    Private Sub OpponentCard_DragEnter(sender As Object, e As DragEventArgs) _
    Handles Opp0_1.DragEnter, Opp0_2.DragEnter, _
            Opp1_1.DragEnter, Opp1_2.DragEnter, _
            Opp2_1.DragEnter, Opp2_2.DragEnter, _
            Opp3_1.DragEnter, Opp3_2.DragEnter, _
            Opp4_1.DragEnter, Opp4_2.DragEnter, _
            Opp5_1.DragEnter, Opp5_2.DragEnter, _
            Opp6_1.DragEnter, Opp6_2.DragEnter, _
            Opp7_1.DragEnter, Opp7_2.DragEnter, _
            Opp8_1.DragEnter, Opp8_2.DragEnter, _
            Opp9_1.DragEnter, Opp9_2.DragEnter, _
            Bridge0.DragEnter, Bridge1.DragEnter, Bridge2.DragEnter, Bridge3.DragEnter, Bridge4.DragEnter
        ' Accepts only drags started from this form's card boxes: DragDropCard must be set, its
        ' Tag must equal MyEvalID, and the data must carry a bitmap, which DoDragDrop supplies
        ' from the source image.
        If DragDropCard Is Nothing Then Exit Sub
        If CUInt(DragDropCard.Tag) <> MyEvalID Then Exit Sub
        If e.Data.GetDataPresent(DataFormats.Bitmap) Then
            e.Effect = DragDropEffects.Move
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub OpponentCard_MouseMove(sender As Object, e As MouseEventArgs) _
    Handles Opp0_1.MouseMove, Opp0_2.MouseMove, _
            Opp1_1.MouseMove, Opp1_2.MouseMove, _
            Opp2_1.MouseMove, Opp2_2.MouseMove, _
            Opp3_1.MouseMove, Opp3_2.MouseMove, _
            Opp4_1.MouseMove, Opp4_2.MouseMove, _
            Opp5_1.MouseMove, Opp5_2.MouseMove, _
            Opp6_1.MouseMove, Opp6_2.MouseMove, _
            Opp7_1.MouseMove, Opp7_2.MouseMove, _
            Opp8_1.MouseMove, Opp8_2.MouseMove, _
            Opp9_1.MouseMove, Opp9_2.MouseMove, _
            Bridge0.MouseMove, Bridge1.MouseMove, Bridge2.MouseMove, Bridge3.MouseMove, Bridge4.MouseMove
        ' Starts the drag on the first mouse move after an armed MouseDown. DoDragDrop blocks
        ' until the drop ends, so DragDropCard stays set for DragEnter and DragDrop and is
        ' cleared, along with MouseIsDown, only afterwards.
        If MouseIsDown = False Then Exit Sub
        Dim MyPicBox As PictureBox
        MyPicBox = CType(sender, PictureBox)
        'Senden des Items
        DragDropCard = CType(sender, PictureBox)
        MyPicBox.DoDragDrop(data:=MyPicBox.Image, allowedEffects:=DragDropEffects.Move)
        MouseIsDown = False
        DragDropCard = Nothing
    End Sub

    Private Sub Cards_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles Bridge0.MouseHover, Bridge1.MouseHover, Bridge2.MouseHover, Bridge3.MouseHover, Bridge4.MouseHover, _
    Opp0_1.MouseHover, Opp0_2.MouseHover, Opp1_1.MouseHover, Opp1_2.MouseHover, Opp2_1.MouseHover, Opp2_2.MouseHover, Opp3_1.MouseHover, Opp3_2.MouseHover, Opp4_1.MouseHover, Opp4_2.MouseHover, _
    Opp5_1.MouseHover, Opp5_2.MouseHover, Opp6_1.MouseHover, Opp6_2.MouseHover, Opp7_1.MouseHover, Opp7_2.MouseHover, Opp8_1.MouseHover, Opp8_2.MouseHover, Opp9_1.MouseHover, Opp9_2.MouseHover
        'nur macht Richtigen Toolriptext
        Dim TheText As String
        ' Card-box tooltip text, chosen by language like the result-panel tooltip.
        Select Case ChosenLanguage
            Case "de"
                TheText = "Klicken, um eine Karte auszuwählen"
            Case Else
                TheText = "Click to choose a card"
        End Select
        ' Kooreografie des ToolTips vornehmen
        ToolTip1.SetToolTip(sender, TheText)
    End Sub


#End Region

#Region "Hilfsroutinen"

    Private Sub HelpToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpToolStripMenuItem.Click
        Dim MyPath As String = Application.StartupPath
        ' The backslash is added only when missing, so the file name is appended to a proper
        ' folder path.
        If MyPath.EndsWith("\") = False Then MyPath = MyPath & "\"
        Select Case ChosenLanguage
            Case "de"
                Try
                    ' Process.Start opens the help file with its associated viewer; a missing file
                    ' or other failure is shown in a message box instead of escaping the handler.
                    System.Diagnostics.Process.Start(MyPath & "MeltaNia's showdown calculatorDE.chm")
                Catch ex As Exception
                    ShowMsgBox(ex.Message, False)
                End Try
                Exit Select
            Case "en"
                Try
                    System.Diagnostics.Process.Start(MyPath & "MeltaNia's showdown calculatorEN.chm")
                Catch ex As Exception
                    ShowMsgBox(ex.Message, False)
                End Try
                Exit Select
            Case Else
                ' Only "de" and "en" have help files; any other language opens nothing.
                MsgBox("Should never happen !")
        End Select
    End Sub


    ''' <summary>
    ''' Shows the busy message as a side effect when it returns True, so callers only need to exit.
    ''' All three background workers are checked.
    ''' </summary>
    Private Function IsCalculationInProgress() As Boolean
        Dim TheMessage As String
        'wenn Berechnung gerade durchgeführt wird...
        Select Case ChosenLanguage
            Case "de"
                TheMessage = "Aktuelle Berechnung noch im Gange !"
                Exit Select
            Case Else
                TheMessage = "Current calculation still in progress !"
                Exit Select
        End Select
        If BackgroundWorker1.IsBusy = True Or BackgroundWorker2.IsBusy = True Or BackgroundWorker3.IsBusy = True Then
            ShowMsgBox(TheMessage, False)
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Input controls follow InEnable while the cancel button gets the opposite, so during a run
    ''' only cancelling is possible.
    ''' </summary>
    Private Sub EnDisableButtons(ByVal InEnable As Boolean)
        cmbNumberPlayers.Enabled = InEnable
        txtIterations.Enabled = InEnable
        btnclearbridge.Enabled = InEnable
        btnclearplayers.Enabled = InEnable
        btnSimulation.Enabled = InEnable
        btnEnumeration.Enabled = InEnable

        btnCancel.Enabled = Not InEnable
    End Sub


#End Region

#Region "2+2 Menu Manipulation"

    ''' <summary>
    ''' The 2+2 method needs HandRanks.dat in memory. If MyHugeArray already exists, the menu
    ''' switches at once. Otherwise CheckIfValidFileIsThere decides: 0 starts BackgroundWorker2 to
    ''' read the file, 2 starts BackgroundWorker3 to create it, and 1 discards the new instance. In
    ''' the worker cases the checkmarks change only in the completion handlers, on success.
    ''' </summary>
    Private Sub TwoPlusTwoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TwoPlusTwoToolStripMenuItem.Click

        Dim TheMessage2 As String
        Dim TheMessage3 As String

        Select Case ChosenLanguage
            Case "de"
                TheMessage2 = "Die Datei HandRanks.dat muss für den Gebrauch der '2+2 Methode' in den Hauptspeicher geladen werden." & Chr(13) & Chr(10) & "Dies kann einige Zeit in Anspruch nehmen. Sie können den Vorgang jederzeit abbrechen."
                TheMessage3 = "Vor dem ersten Gebrauch der '2+2 Methode' muss die Datei HandRanks.dat einmalig erstellt werden. Dabei wird sie auch in den Hauptspeicher geladen." & Chr(13) & Chr(10) & "Dies kann einige Zeit in Anspruch nehmen. Sie können den Vorgang jederzeit abbrechen."
            Case Else
                TheMessage2 = "To use the '2+2 method', the file HandRanks.dat has to be loaded into the main memory." & Chr(13) & Chr(10) & "This may take some time. You can abort the operation at any time."
                TheMessage3 = "Before the first use of the '2+2 method', the file HandRanks.dat has to be created once. At the same time, it will be loaded into the main memory" & Chr(13) & Chr(10) & "This may take some time. You can abort the operation at any time."
        End Select
        If IsCalculationInProgress() Then Exit Sub
        ' Clicking the item that is already checked does nothing.
        If TwoPlusTwoToolStripMenuItem.Checked Then Exit Sub
        ' wenn Handranks.dat noch nicht im arbeitsspeicher ist
        If MyHugeArray Is Nothing Then
            'dann versuchen zu lesen...
            MyHugeArray = New HugeArray(ChosenLanguage)
            Select Case MyHugeArray.CheckIfValidFileIsThere()
                Case 0
                    'Datei ist zu kurz
                    ShowMsgBox(TheMessage2, True)
                    ' Inputs are locked and the 0 % and 100 % captions of the progress bar are
                    ' shown before the read starts.
                    Call EnDisableButtons(False)
                    lbl0.Text = "0 %"
                    lblEnd.Text = "   100 %"
                    lbl0.Visible = True
                    lblEnd.Visible = True
                    BackgroundWorker2.RunWorkerAsync()
                Case 1
                    'Abbruch....
                    MyHugeArray = Nothing
                Case 2
                    'BAckground starten
                    ShowMsgBox(TheMessage3, True)
                    Call EnDisableButtons(False)
                    lbl0.Text = "0 %"
                    lblEnd.Text = "   100 %"
                    lbl0.Visible = True
                    lblEnd.Visible = True
                    BackgroundWorker3.RunWorkerAsync()
                Case Else
                    MsgBox("Should never happen !")
            End Select
        Else
            'wenn sie da ist
            StandardToolStripMenuItem.Checked = False
            TwoPlusTwoToolStripMenuItem.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Switching back leaves MyHugeArray loaded, so a later switch to 2+2 needs no reload.
    ''' </summary>
    Private Sub StandardToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StandardToolStripMenuItem.Click
        If IsCalculationInProgress() Then Exit Sub
        If StandardToolStripMenuItem.Checked Then Exit Sub
        StandardToolStripMenuItem.Checked = True
        TwoPlusTwoToolStripMenuItem.Checked = False
    End Sub

    Private Sub BackgroundWorker2_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) _
    Handles BackgroundWorker2.DoWork
        ' Do some time-consuming work on this thread.
        Dim worker As BackgroundWorker = CType(sender, BackgroundWorker)
        ' Runs on the worker thread. Passing worker and e lets the reader report progress and
        ' honour cancellation, and its Boolean success goes to e.Result.
        e.Result = MyHugeArray.ReadArrayFromFileIntoMemory(worker, e)
    End Sub

    Private Sub BackgroundWorker2_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) _
     Handles BackgroundWorker2.ProgressChanged
        ' ProgressChanged runs on the UI thread, so the progress bar can be set directly here.
        Me.prgEvaluator.Value = e.ProgressPercentage
    End Sub

    Private Sub BackgroundWorker2_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) _
     Handles BackgroundWorker2.RunWorkerCompleted
        Dim TheMessage4, TheMessage5 As String


        Select Case ChosenLanguage
            Case "de"
                TheMessage4 = "Datei HandRanks.dat erfolgreich eingelesen !"
                TheMessage5 = "Datei HandRanks.dat konnte nicht eingelesen werden !"
            Case Else
                TheMessage4 = "File HandRanks.dat successfully read !"
                TheMessage5 = "File HandRanks.dat couldn't be read !"
        End Select
        ' Error is checked before Cancelled and Result, because reading e.Result after an error or
        ' cancellation throws. An unexpected error closes the whole form with DialogResult Cancel.
        If Not e.Error Is Nothing Then
            ' unerwarteter Fehler aufgetreten
            ShowMsgBox(e.Error.Message, False)
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
        ElseIf e.Cancelled Then
            ' With WantsToQuit set, the cancelled load ends in closing the form; otherwise the
            ' partial table is dropped and the inputs are restored.
            If WantsToQuit Then
                Me.Close()
            Else
                MyHugeArray = Nothing
                lbl0.Visible = False
                lblEnd.Visible = False
                Call EnDisableButtons(True)
                Me.prgEvaluator.Value = 0
            End If
        Else
            ' lbl0 stays visible to show the outcome message, while lblEnd and the bar are reset.
            lblEnd.Visible = False
            Me.prgEvaluator.Value = 0
            Call EnDisableButtons(True)
            Select Case CBool(e.Result)
                Case True
                    lbl0.Text = TheMessage4
                    'Menu Click  auf 2+2 setzen..
                    StandardToolStripMenuItem.Checked = False
                    TwoPlusTwoToolStripMenuItem.Checked = True
                Case False
                    ' On failure the instance is dropped, so the next menu click starts over with
                    ' CheckIfValidFileIsThere.
                    lbl0.Text = TheMessage5
                    'Damit überhaupt verworfen werden kann
                    MyHugeArray = Nothing
            End Select
        End If
    End Sub

    Private Sub BackgroundWorker3_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) _
     Handles BackgroundWorker3.DoWork
        ' Do some time-consuming work on this thread.
        Dim worker As BackgroundWorker = CType(sender, BackgroundWorker)
        ' CreateArray builds the table; its message states the table is loaded into memory at the
        ' same time, so on success the menu switches to 2+2 without a separate read.
        e.Result = MyHugeArray.CreateArray(worker, e)
    End Sub

    Private Sub BackgroundWorker3_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) _
     Handles BackgroundWorker3.ProgressChanged
        Me.prgEvaluator.Value = e.ProgressPercentage
    End Sub

    ''' <summary>
    ''' Handles completion like BackgroundWorker2's handler, only with creation messages.
    ''' </summary>
    Private Sub BackgroundWorker3_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) _
     Handles BackgroundWorker3.RunWorkerCompleted
        Dim TheMessage4, TheMessage5 As String
        Select Case ChosenLanguage
            Case "de"
                TheMessage4 = "Datei HandRanks.dat erfolgreich erstellt !"
                TheMessage5 = "Datei HandRanks.dat konnte nicht erstellt werden !"
            Case Else
                TheMessage4 = "File HandRanks.dat successfully created !"
                TheMessage5 = "File HandRanks.dat couldn't be created !"
        End Select
        If Not e.Error Is Nothing Then
            ' unerwarteter Fehler aufgetreten
            ShowMsgBox(e.Error.Message, False)
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
        ElseIf e.Cancelled Then
            If WantsToQuit Then
                Me.Close()
            Else
                MyHugeArray = Nothing
                lbl0.Visible = False
                lblEnd.Visible = False
                Call EnDisableButtons(True)
                Me.prgEvaluator.Value = 0
            End If
        Else
            lblEnd.Visible = False
            Me.prgEvaluator.Value = 0
            Call EnDisableButtons(True)
            Select Case CBool(e.Result)
                Case True
                    lbl0.Text = TheMessage4
                    'Menu Click  auf 2+2 setzen..
                    StandardToolStripMenuItem.Checked = False
                    TwoPlusTwoToolStripMenuItem.Checked = True
                Case False
                    lbl0.Text = TheMessage5
                    'Damit überhaupt verworfen werden kann
                    MyHugeArray = Nothing
            End Select
        End If
    End Sub

#End Region



End Class

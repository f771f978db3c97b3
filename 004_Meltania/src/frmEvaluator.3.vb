' Lets the user place hole cards for up to ten players and up to five community cards, then
' estimates each active player's chances of winning, tying and losing on a BackgroundWorker.
' Clicks on card pictures open a ChooseCard dialog and keep three things in step: the in-use flags
' in MyCardDeck, the pockets of each EvalPlayer and the bridge cards. The player-count combo box
' enables the trailing players or shows their cards struck through. DoWork picks random simulation
' or enumeration, and a standard or TwoPlusTwo evaluator, and returns per-player win and tie
' counts. RunWorkerCompleted turns those counts into the percentage labels, and CardClicked
' refuses edits while IsCalculationInProgress reports a running calculation.
Partial Public Class frmEvaluator
    Inherits System.Windows.Forms.Form

#Region " Vom Designer erzeugter Code "



#End Region

    ''' <summary>
    ''' Builds the deck and wraps each player's designer controls in an EvalPlayer. It also wraps
    ''' the five bridge pictures in a bridge object, and gives all of them inEvalID.
    ''' </summary>
    Sub New(ByVal InChosenLanguage As String, ByVal inEvalID As UInt32)

        Dim i As Integer
        Dim aToFind() As Control

        MyEvalID = inEvalID

        DragDropCard = Nothing

        ' Neue Karte erstellen
        MyCardDeck = New CardDeck()

        ' The UI culture is changed before InitializeComponent, so anything the designer code
        ' reads under the current UI culture uses the chosen language.
        My.Application.ChangeUICulture(InChosenLanguage)
        ChosenLanguage = InChosenLanguage

        ' Fügt dem automatisch generierten Code nicht löschen oder verschieben.
        InitializeComponent()

        WantsToQuit = False
        MouseIsDown = False

        ' Each of the ten dead-card slots gets -1, the value this code uses everywhere for "no
        ' card".
        For i = 0 To 9
            MyCardDeck.setDeadCard(i, -1)
        Next

        ' The search covers child controls, so these labels and pictures may sit inside panels.
        ' Taking element 0 of an empty result throws, so every name from lblWin0 to pnOpp9 must
        ' exist.
        For i = 0 To 9
            aToFind = Me.Controls.Find("lblWin" & i, True)
            Dim lblWin As Label = aToFind(0)
            aToFind = Me.Controls.Find("lblTie" & i, True)
            Dim lblTie As Label = aToFind(0)
            aToFind = Me.Controls.Find("lblLost" & i, True)
            Dim lblLost As Label = aToFind(0)
            aToFind = Me.Controls.Find("Opp" & i & "_1", True)
            Dim Opp1 As PictureBox = aToFind(0)
            aToFind = Me.Controls.Find("Opp" & i & "_2", True)
            Dim Opp2 As PictureBox = aToFind(0)
            aToFind = Me.Controls.Find("pnOpp" & i, True)
            Dim pnOpp As Panel = aToFind(0)

            EvalPlayers(i) = New EvalPlayer(i, lblWin, lblTie, lblLost, Opp1, Opp2, pnOpp, MyEvalID)
        Next

        'Brücke erstellen
        MyBridge = New bridge(Me.Bridge0, Me.Bridge1, Me.Bridge2, Me.Bridge3, Me.Bridge4, MyEvalID)

        'Wir starten mit 10 Spielern
        spieleranzahl = 10
        ' The player count is SelectedIndex + 2, so index 8 means 10 players. spieleranzahl is set
        ' first, so any SelectedIndexChanged raised here sees a difference of 0 and returns
        ' without touching the labels.
        cmbNumberPlayers.SelectedIndex = 8
    End Sub

#Region "Mouseclicks"
    Private Sub btnSimulation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSimulation.Click
        StartSimulation()
    End Sub


    ''' <summary>
    ''' All five bridge picture boxes share this handler.
    ''' </summary>
    Private Sub BridgeCard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Bridge4.Click, Bridge3.Click, Bridge2.Click, Bridge1.Click, Bridge0.Click
        BridgeCardClicked(sender)
    End Sub

    Private Sub BridgeCardClicked(ByVal sender As Object)
        Dim aString As String
        Dim pName As String = DirectCast(sender, Control).Name

        ' Names are "Bridge" followed by one digit, so character 6 is the slot number 0 to 4.
        ' Passing Nothing as the player tells CardClicked that a bridge card was clicked.
        aString = pName.Substring(6, 1)
        CardClicked(Nothing, CInt(aString))
    End Sub

    Private Sub OpponentsCard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Opp9_2.Click, Opp9_1.Click, Opp8_2.Click, Opp8_1.Click, Opp7_2.Click, Opp7_1.Click, Opp6_2.Click, Opp6_1.Click, Opp5_2.Click, Opp5_1.Click, Opp4_2.Click, Opp4_1.Click, Opp3_2.Click, Opp3_1.Click, Opp2_2.Click, Opp2_1.Click, Opp1_2.Click, Opp1_1.Click, Opp0_2.Click, Opp0_1.Click
        OppCardClicked(sender)
    End Sub


    Private Sub OppCardClicked(ByVal sender As Object)
        Dim pName As String = DirectCast(sender, Control).Name

        ' For a name like Opp3_2, character 3 gives player 3 and character 5 gives 2, which minus
        ' 1 becomes pocket index 1. Only single-digit player numbers fit this layout.
        Dim WhichPlayer As Integer = CInt(pName.Substring(3, 1))
        Dim WhichCard As Integer = CInt(pName.Substring(5, 1)) - 1

        CardClicked(EvalPlayers(WhichPlayer), WhichCard)
    End Sub


    ''' <summary>
    ''' Shared by bridge and hole-card clicks. When InWhichPlayer is Nothing, WhichCardNr is a
    ''' bridge slot from 0 to 4; otherwise it is that player's pocket index, 0 or 1.
    ''' </summary>
    Private Sub CardClicked(ByVal InWhichPlayer As EvalPlayer, ByVal WhichCardNr As Integer)

        Dim TitleCard As String
        Dim TitlePlayer As String
        Dim ByPlayer As String
        Dim MsgBx As String
        Dim ChooseTitle As String
        Dim ChosenCard As Integer

        MouseIsDown = False

        ' Sprache vorgeben
        Select Case ChosenLanguage
            Case "de"
                TitleCard = "Wählen Sie Gemeinschaftskarte"
                TitlePlayer = "Wählen Sie Handkarte"
                ByPlayer = "für Spieler"
                MsgBx = "Aktuelle Berechnung noch im Gange !"
            Case Else
                TitleCard = "Choose bridgecard"
                TitlePlayer = "Choose holecard"
                ByPlayer = "for player"
                MsgBx = "Current calculation still in progress !"
        End Select


        ' Der User soll die Karten während einer Berechnung nicht ändern können
        If IsCalculationInProgress() Then
            ' Leaving here before any dialog opens keeps the deck, bridge and pockets unchanged
            ' while the worker is reading them.
            Exit Sub
        End If

        ' Titel je nachdem welcher Spieler geklickt wurde
        If InWhichPlayer Is Nothing Then
            ' Numbers shown to the user are 1-based. For example, bridge slot 2 is titled "Choose
            ' bridgecard 3", and pocket 1 of player 0 gives "Choose holecard 2 for player 1".
            ChooseTitle = TitleCard & " " & WhichCardNr + 1
        Else
            ChooseTitle = TitlePlayer & " " & WhichCardNr + 1 & " " & ByPlayer & " " & InWhichPlayer.getMyNumber + 1
        End If

        ' neue Karte wählen
        Dim ChoseCard As New ChooseCard(ChosenLanguage, MyCardDeck, ChooseTitle)

        ' Wenn OK geklickt wurde dann:
        If ChoseCard.ShowDialog() = DialogResult.OK Then
            ' Any card change makes the shown percentages stale, so the labels are reset whenever
            ' OK is pressed, even if the dialog returns -1.
            ResetResultLabels()
            ' Zunächst mal die aktuell gewählte Karte ermitteln
            ChosenCard = ChoseCard.GetCardNumber
            ' wenn eine Karte ausgwählt wurde (und nicht -1 kam)
            If ChosenCard <> -1 Then
                ' auf true stellen, da nun diese Karten hier eingesetzt wurde
                MyCardDeck.setCardInUse(ChosenCard, True)
            End If

            ' The new card is flagged in use first, then the card previously in the slot is
            ' released, and then the slot is overwritten. A -1 is skipped at both flag calls, so
            ' an empty slot never reaches setCardInUse.
            If InWhichPlayer Is Nothing Then ' Brückenkarte verändern
                ' jetzt die bisherige aktuelle Karte zuerst wieder auf false stellen, da sie ja wieder
                ' frei ist (frei verwendbar)
                If MyBridge.getBridgeCardStandard(WhichCardNr) <> -1 Then
                    MyCardDeck.setCardInUse(MyBridge.getBridgeCardStandard(WhichCardNr), False)
                End If
                'ausgewählte Karte ins array schreiben
                MyBridge.setBridgeCard(WhichCardNr, ChosenCard)
                'Sichtbarmachen
                MyBridge.getBridgeCardPicturebox(WhichCardNr).Image = CallByName(ChosenCard)
            Else
                ' jetzt die bisherige aktuelle Karte zuerst wieder auf false stellen, da sie ja wieder
                ' frei ist (frei verwendbar)
                If InWhichPlayer.getPockets(WhichCardNr) <> -1 Then
                    MyCardDeck.setCardInUse(InWhichPlayer.getPockets(WhichCardNr), False)
                End If
                'ausgewählte Karte ins array schreiben
                InWhichPlayer.setPockets(ChosenCard, WhichCardNr)
                'Sichtbarmachen
                InWhichPlayer.getMyCardPics(WhichCardNr).Image = CallByName(ChosenCard)
                ' Players at index spieleranzahl or above are inactive, so a card placed for them
                ' is drawn struck through, matching what the player-count change does to them.
                If spieleranzahl <= InWhichPlayer.getMyNumber() Then
                    StreicheKartedurch(InWhichPlayer.getMyCardPics(WhichCardNr), True)
                End If
            End If
        End If
        ' ShowDialog does not dispose the form when it closes, so it is disposed here on both the
        ' OK path and the cancel path.
        ChoseCard.Dispose()
    End Sub
#End Region

    Private Sub cmbNumberPlayers_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbNumberPlayers.SelectedIndexChanged
        ' Differenz zwischen ausgewähltem Item und nun gewähltem Item ausrechnen
        ' EN = Bei Änderung mit klick auf Max Wert bewahren
        Dim EN As Integer = spieleranzahl - (cmbNumberPlayers.SelectedIndex + 2)
        Dim DeleteOrAddPlayer As Boolean = False
        'For i, k = Unterintervals
        Dim I, k As Integer
        ' Ist die Differenz positiv, dann die überzähligen Spieler unsichtbar machen
        ' Ist die Differenz negativ, dann die Spieler wieder sichtbar machen
        Select Case EN
            Case Is > 0
                ' Unterintervalls beginnen mit der Anzahl der ausgewählten Spieler
                k = cmbNumberPlayers.SelectedIndex + 2
                ' diesen Wert brauchen wir, um die Layout-Änderungen vorzunehmen
                DeleteOrAddPlayer = True
            Case Is < 0
                ' Sollten wir hier, dann wurden Spieler ausgewählt, und diese wollen wir wieder sichtbar haben
                ' Also müssen die Spieler (EN) wieder eingebaut werden
                ' Spielerzahl übernehmen, und anschliessend das Vorzeichen verändern
                ' da wir die Spieler wieder einbauen
                ' Unterintervalls beginnen mit der Anzahl der vorhandenen Spieler
                k = spieleranzahl
                EN = -EN
            Case Is = 0
                ' With no change in count, the labels and any shown results stay as they are.
                Exit Sub
        End Select

        ' alte Angaben sind alle nicht mehr gültig
        ResetResultLabels()

        ' EN Spieler anzeigen oder verstecken
        For I = k To k + EN - 1
            EvalPlayers(I).getWinLabel().Enabled = Not (DeleteOrAddPlayer)
            EvalPlayers(I).getTieLabel().Enabled = Not (DeleteOrAddPlayer)
            EvalPlayers(I).getLostLabel().Enabled = Not (DeleteOrAddPlayer)
            If DeleteOrAddPlayer Then
                StreicheKartedurch(EvalPlayers(I).getMyCardPics(0), True)
                StreicheKartedurch(EvalPlayers(I).getMyCardPics(1), True)
            Else
                ' Pockets are kept while a player is hidden, so re-enabling the player redraws the
                ' same cards through CallByName.
                EvalPlayers(I).getMyCardPics(0).Image = CallByName(EvalPlayers(I).getPockets(0))
                EvalPlayers(I).getMyCardPics(1).Image = CallByName(EvalPlayers(I).getPockets(1))
            End If
        Next
        ' neue Spielerzahl übernehmen
        spieleranzahl = cmbNumberPlayers.SelectedIndex + 2
    End Sub

#Region "BackgroundWorker"
    ''' <summary>
    ''' Runs on the worker thread. Simulate chooses random deals over NeededPerms runs or
    ''' enumeration, and the Standard menu item chooses the card numbering and evaluator. Each path
    ''' writes its ULong(,) counts to e.Result or sets e.Cancel.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork

        Dim worker As System.ComponentModel.BackgroundWorker = CType(sender, System.ComponentModel.BackgroundWorker)

        Dim TimeOfStart As Long
        TimeOfStart = DateTime.Now.Ticks

        ' Simulationsverfahreb, standart oder TwoPlusTwo
        If Simulate Then
            If StandardToolStripMenuItem.Checked Then
                SimulateForAll(worker, e)
            Else
                SimulateForAllTwoPlusTwo(worker, e)
            End If
        Else
            If StandardToolStripMenuItem.Checked Then
                ' Enumerations Verfahren
                Dim PotTemp(9, 1) As Integer
                ' Enumeration receives the pockets of all ten players, including -1 for empty
                ' slots, while the simulation paths read only the active players.
                For i As Integer = 0 To 9
                    PotTemp(i, 0) = EvalPlayers(i).getPockets(0)
                    PotTemp(i, 1) = EvalPlayers(i).getPockets(1)
                Next
                EnumerateForAll(NeededPerms, PotTemp, worker, e)
            Else
                EnumerateForAllTwoPlusTwo(NeededPerms, worker, e)
            End If
        End If

        ' Berechnen, wie lange der gesamte Prozess gedauert hat
        TimeNeeded = DateTime.Now.Ticks - TimeOfStart

    End Sub

    ''' <summary>
    ''' Runs on the UI thread after DoWork ends. It checks for an error first, then for
    ''' cancellation, then handles a normal finish.
    ''' </summary>
    Private Sub backgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        ' Wenn der Hintergrundvorgang abgeschlossen ist, kann der Benutzer wieder die erforderlichen Schaltflächen verfügbar machen
        Dim I As Integer
        Dim localArray(,) As ULong
        Dim activeEvalPlayer As EvalPlayer
        Dim WinPercentage, TiePercentage, LostPercentage As String
        Dim MyS1 As String
        Dim MyS2 As String
        Dim MyS3 As String
        Dim MyS4 As String
        Dim MyS5 As String

        ' Sprache vorgeben
        Select Case ChosenLanguage
            Case "de"
                MyS1 = "Gewonnen: "
                MyS2 = "Gleichstand: "
                MyS3 = "Verloren: "
                MyS4 = "Fertig"
                MyS5 = " Spiele/sek)"
            Case Else
                MyS1 = "Win: "
                MyS2 = "Tie: "
                MyS3 = "Lost: "
                MyS4 = "Done"
                MyS5 = " games/sec)"
        End Select

        ' An exception thrown in DoWork arrives here; its message is shown and the form closes
        ' with DialogResult Cancel.
        If (Not (e.Error) Is Nothing) Then   ' Wenn Fehler auftraten
            ShowMsgBox(e.Error.Message, False)
            DialogResult = Windows.Forms.DialogResult.Cancel
            Close()
            Exit Sub
        End If
        If e.Cancelled Then   ' Abgebrochen
            ' If WantsToQuit is set, the cancellation was requested in order to close the form, so
            ' no UI reset is needed.
            If WantsToQuit Then
                Close()
                Exit Sub
            Else
                lbl0.Visible = False
                lblEnd.Visible = False
                EnDisableButtons(True)
                prgEvaluator.Value = 0
            End If
        Else ' Ende ohne Abbruch


            ' Rückgabewert verwenden:
            localArray = DirectCast(e.Result, ULong(,))
            For I = 0 To spieleranzahl - 1
                activeEvalPlayer = EvalPlayers(I)
                activeEvalPlayer.setWinNum(localArray(I, 0))
                activeEvalPlayer.setTieNum(localArray(I, 1))
                activeEvalPlayer.setLostNum(NeededPerms - localArray(I, 0) - localArray(I, 1))
            Next

            ' Gewinnwahrscheinlichkeiten in % berechnen
            For I = 0 To spieleranzahl - 1
                ' Dividing by NeededPerms/100 gives a percentage, so 250,000 / 10,000 = 25.00. The
                ' loss percentage is 100 minus win and tie, so the three add up to 100 before
                ' formatting.
                EvalPlayers(I).setWinPer(CSng(EvalPlayers(I).getWinNum / (NeededPerms / 100)))
                EvalPlayers(I).setTiePer(CSng(EvalPlayers(I).getTieNum / (NeededPerms / 100)))
                EvalPlayers(I).setLostPer(100 - EvalPlayers(I).getWinPer() - EvalPlayers(I).getTiePer())
                WinPercentage = Format(EvalPlayers(I).getWinPer(), "#0.00")
                TiePercentage = Format(EvalPlayers(I).getTiePer(), "#0.00")
                LostPercentage = Format(EvalPlayers(I).getLostPer(), "#0.00")
                EvalPlayers(I).getWinLabel().Text = MyS1 & WinPercentage & " %"
                EvalPlayers(I).getTieLabel().Text = MyS2 & TiePercentage & " %"
                EvalPlayers(I).getLostLabel().Text = MyS3 & LostPercentage & " %"
                ' The Tag "per" marks the panel as now showing percentages.
                EvalPlayers(I).getResultPanel.Tag = "per"
            Next
            lbl0.Text = MyS4

            ' Dividing the ticks by 1e7 gives seconds, so 1,000,000 runs in 20,000,000 ticks (2 s)
            ' shows "(500000 games/sec)". The check keeps a zero duration from becoming the
            ' divisor.
            If TimeNeeded > 0 Then
                lbl0.Text &= " (" & CInt(NeededPerms / (TimeNeeded / 1.0E+07)) & MyS5
            End If
            lblEnd.Visible = False
            prgEvaluator.Value = 0
            EnDisableButtons(True)
        End If
    End Sub
#End Region

#Region "Simulation"
    ''' <summary>
    ''' Monte Carlo estimate using the standard numbering 0 to 51. Each run deals the missing hole
    ''' and bridge cards at random and adds the outcome to Results.
    ''' </summary>
    Private Sub SimulateForAll(ByVal worker As System.ComponentModel.BackgroundWorker, ByVal e As System.ComponentModel.DoWorkEventArgs)
        Dim NumKnownBridge As Integer
        Dim BridgeTemp() As Integer
        Dim IsRandomPocket(,) As Boolean
        Dim Run As ULong
        Dim CardsInUse() As Boolean
        Dim LastProgress, I As Integer
        Dim FreeCards() As Boolean
        Dim RandomGen As Random
        Dim P As Integer
        Dim PotTemp(9, 1) As Integer
        Dim Results(,) As ULong
        Dim RandomCard, Progress As Integer

        ' Marks each empty (-1) pocket slot of an active player; these are redealt every run,
        ' while fixed cards stay put.
        IsRandomPocket = New Boolean(9, 1) {}

        ' Handkarten übernehmen, fehlende Karten werden zufällig gezogen
        For I = 0 To spieleranzahl - 1
            PotTemp(I, 0) = EvalPlayers(I).getPockets(0)
            If PotTemp(I, 0) = -1 Then
                IsRandomPocket(I, 0) = True
            End If
            PotTemp(I, 1) = EvalPlayers(I).getPockets(1)
            If PotTemp(I, 1) = -1 Then
                IsRandomPocket(I, 1) = True
            End If
        Next

        ' Bekannte Gemeinschaftskarten ans Ende stellen
        BridgeTemp = New Integer(4) {}
        ' Known bridge cards are packed from the end. With cards in slots 0, 2 and 4, they go to
        ' BridgeTemp(4), (3) and (2), and each run draws only indices 0 and 1. With all five
        ' known, the draw loop runs zero times.
        NumKnownBridge = 0
        For I = 0 To 4
            If MyBridge.getBridgeCardStandard(I) <> -1 Then
                BridgeTemp(4 - NumKnownBridge) = MyBridge.getBridgeCardStandard(I)
                NumKnownBridge += 1
            End If
        Next

        ' Karten der nicht beteiligten Spieler wieder freigeben
        FreeCards = MyCardDeck.getCardsAlreadyInUseStandard()
        ' Starts from the deck's in-use flags, then clears the flags of cards held by inactive
        ' players so those cards can be dealt.
        For I = spieleranzahl To 9
            If EvalPlayers(I).getPockets(0) <> -1 Then
                FreeCards(EvalPlayers(I).getPockets(0)) = False
            End If
            If EvalPlayers(I).getPockets(1) <> -1 Then
                FreeCards(EvalPlayers(I).getPockets(1)) = False
            End If
        Next

        CardsInUse = New Boolean(51) {}
        Results = New ULong(9, 2) {}
        LastProgress = 0
        RandomGen = New Random()

        For Run = 1 To NeededPerms
            ' Fortschritt melden und Abbruch prüfen
            If (Run And 4095UL) = 0 Then
                If worker.CancellationPending Then
                    e.Cancel = True
                    Exit Sub
                End If
                Progress = CInt(Run / NeededPerms * 100)
                ' ReportProgress is called only when the whole percentage rises, so it fires at
                ' most about 100 times.
                If Progress > LastProgress Then
                    LastProgress = Progress
                    worker.ReportProgress(Progress)
                End If
            End If

            ' Each run takes a fresh copy of the free-card flags, so cards drawn in the previous
            ' run are available again.
            CardsInUse = DirectCast(FreeCards.Clone(), Boolean())

            ' Fehlende Handkarten zufällig ziehen
            For P = 0 To spieleranzahl - 1
                For I = 0 To 1
                    If IsRandomPocket(P, I) Then
                        ' Rejection sampling: Next(0, 52) returns 0 to 51 and is repeated until it
                        ' hits an unused card. Hole cards are drawn before bridge cards.
                        Do
                            RandomCard = RandomGen.Next(0, 52)
                        Loop While CardsInUse(RandomCard)
                        PotTemp(P, I) = RandomCard
                        CardsInUse(RandomCard) = True
                    End If
                Next
            Next

            ' Fehlende Gemeinschaftskarten zufällig ziehen
            For I = 0 To 4 - NumKnownBridge
                Do
                    RandomCard = RandomGen.Next(0, 52)
                Loop While CardsInUse(RandomCard)
                BridgeTemp(I) = RandomCard
                CardsInUse(RandomCard) = True
            Next

            ' CalcWinTieStandard adds this deal's outcome for the first spieleranzahl players into
            ' Results.
            CalcWinTieStandard(BridgeTemp, PotTemp, spieleranzahl, Results)
        Next

        e.Result = Results
    End Sub

    ''' <summary>
    ''' Same sampling scheme, but it uses the TwoPlusTwo card numbering 1 to 52 and a precomputed
    ''' hand-rank table for evaluation.
    ''' </summary>
    Private Sub SimulateForAllTwoPlusTwo(ByVal worker As System.ComponentModel.BackgroundWorker, ByVal e As System.ComponentModel.DoWorkEventArgs)
        Dim NumKnownBridge As Integer
        Dim BridgeTemp() As Integer
        Dim IsRandomPocket(,) As Boolean
        Dim Run As ULong
        Dim CardsInUse() As Boolean
        Dim LastProgress As Integer
        Dim HandRanks() As Integer
        Dim I As Integer
        Dim FreeCards() As Boolean
        Dim RandomGen As Random
        Dim P As Integer
        Dim PotTemp(9, 1) As Integer
        Dim Results(,) As ULong
        Dim RandomCard, Progress As Integer

        IsRandomPocket = New Boolean(9, 1) {}

        ' Handkarten übernehmen, fehlende Karten werden zufällig gezogen
        For I = 0 To spieleranzahl - 1
            PotTemp(I, 0) = EvalPlayers(I).getPocketsTwoPlusTwo(0)
            If PotTemp(I, 0) = -1 Then
                IsRandomPocket(I, 0) = True
            End If
            PotTemp(I, 1) = EvalPlayers(I).getPocketsTwoPlusTwo(1)
            If PotTemp(I, 1) = -1 Then
                IsRandomPocket(I, 1) = True
            End If
        Next

        ' The hand-rank table is fetched once and passed into every evaluation call.
        HandRanks = MyHugeArray.getArray()

        ' Bekannte Gemeinschaftskarten ans Ende stellen
        BridgeTemp = New Integer(4) {}
        NumKnownBridge = 0
        For I = 0 To 4
            If MyBridge.getBridgeCardTwoPlusTwo(I) <> -1 Then
                BridgeTemp(4 - NumKnownBridge) = MyBridge.getBridgeCardTwoPlusTwo(I)
                NumKnownBridge += 1
            End If
        Next

        ' Karten der nicht beteiligten Spieler wieder freigeben
        FreeCards = MyCardDeck.getCardsAlreadyInUseTwoPlusTwo()
        For I = spieleranzahl To 9
            If EvalPlayers(I).getPocketsTwoPlusTwo(0) <> -1 Then
                FreeCards(EvalPlayers(I).getPocketsTwoPlusTwo(0)) = False
            End If
            If EvalPlayers(I).getPocketsTwoPlusTwo(1) <> -1 Then
                FreeCards(EvalPlayers(I).getPocketsTwoPlusTwo(1)) = False
            End If
        Next

        ' Cards are numbered 1 to 52, so the array has 53 entries and index 0 stays unused.
        ' Next(1, 53) returns 1 to 52 to match.
        CardsInUse = New Boolean(52) {}
        Results = New ULong(9, 2) {}
        LastProgress = 0
        RandomGen = New Random()

        For Run = 1 To NeededPerms
            ' Fortschritt melden und Abbruch prüfen
            If (Run And 4095UL) = 0 Then
                If worker.CancellationPending Then
                    e.Cancel = True
                    Exit Sub
                End If
                Progress = CInt(Run / NeededPerms * 100)
                If Progress > LastProgress Then
                    LastProgress = Progress
                    worker.ReportProgress(Progress)
                End If
            End If

            CardsInUse = DirectCast(FreeCards.Clone(), Boolean())

            ' Fehlende Handkarten zufällig ziehen (Karten 1 bis 52)
            For P = 0 To spieleranzahl - 1
                For I = 0 To 1
                    If IsRandomPocket(P, I) Then
                        Do
                            RandomCard = RandomGen.Next(1, 53)
                        Loop While CardsInUse(RandomCard)
                        PotTemp(P, I) = RandomCard
                        CardsInUse(RandomCard) = True
                    End If
                Next
            Next

            ' Fehlende Gemeinschaftskarten zufällig ziehen
            For I = 0 To 4 - NumKnownBridge
                Do
                    RandomCard = RandomGen.Next(1, 53)
                Loop While CardsInUse(RandomCard)
                BridgeTemp(I) = RandomCard
                CardsInUse(RandomCard) = True
            Next

            ' CalcWinTieTwoPlusTwo scores this deal with HandRanks and accumulates it into
            ' Results.
            CalcWinTieTwoPlusTwo(BridgeTemp, PotTemp, spieleranzahl, HandRanks, Results)
        Next

        e.Result = Results
    End Sub
#End Region

End Class

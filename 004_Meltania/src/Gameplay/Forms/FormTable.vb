Imports System.ComponentModel
Imports System.Globalization
Imports System.Threading
Imports Meltania.Common
Imports Meltania.Enums
Imports Meltania.Exceptions
Imports Meltania.Gameplay
Imports Meltania.Gameplay.Decisions
Imports Meltania.Gameplay.EventArguments

Namespace Gameplay.Forms
Partial Class FormTable
#Region "Private Members"
    ' Represents the cards of the players as PictureBoxes
    Private ReadOnly _playersCardPictureBoxes(9, 1) As CardPictureBox

    ' PictureBoxes representing the cards on the bridge
    Private _flop1 As CardPictureBox
    Private _flop2 As CardPictureBox
    Private _flop3 As CardPictureBox
    Private _turn As CardPictureBox
    Private _river As CardPictureBox

    ' Represents the stacks of the players in form of their stack and
    ' the chips
    Private ReadOnly _stackPictureBoxes(9) As IStackPictureBox

    ' Represents the dealer buttons of the players
    Private ReadOnly _dealerPictureBoxes(9) As PictureBox

    ' Represents the name labels of the players
    Private ReadOnly _nameLabels(9) As Label

    ' represents the players panels
    Private ReadOnly _playersPanels(9) As Panel

    ' represents the stack lables of the player
    Private ReadOnly _stackStringLabel(9) As Label

    Private _txtRaise As RaiseTextBox
    Private _pctDetailsBox As DetailPictureBox
    Private _grdPotBotsTips As DataGridView
    Private _potSizeKontextMenuStrip As ContextMenuStrip

    ' tableLogic
    Private WithEvents _tableLogic As TableLogic

    ' Represents a flag that indicates that the addicitonal Form closing was done
    Private _closingDone As Boolean
#End Region

#Region "Construcion and Destruction"
    ''' <summary>
    ''' Initializes a new instance of the <see cref="T:System.Object" /> class.
    ''' </summary>
    Protected Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' CreateControls must follow InitializeComponent, because it places new controls into the
        ' designer's panels and copies the designer fields, which are Nothing before that call.
        CreateControls()
        ' Add any initialization after the InitializeComponent() call.
        UpdatePotDetailsMenu(Me, New IntegerEventArgs(0))
        ' Under Mono a container hidden before the window exists never shows its children later, so the
        ' hero's controls start visible and are hidden once the table is on screen. The message below the
        ' board does the same, so its window belongs to this thread and not to the game thread that shows it.
        TxtMessageAfterHand.Visible = True
        AddHandler Shown, Sub() TxtMessageAfterHand.Visible = False
        AddHandler Shown, Sub() SetMyVisibleTableLayoutPanelButtons(False)
        AddHandler Shown, Sub() SetMyVisibleRaiseControls(False)
        AddHandler Shown, Sub() SetMyVisibleTableLayoutPanelDetailBox(False)

    End Sub
#End Region

#Region "Protected Properties"
    ''' <summary>
    ''' Default property, so derived forms can write Me(seat, pocket). seat is 0 to 9 and pocket is
    ''' 0 or 1; other values throw IndexOutOfRangeException.
    ''' </summary>
    Protected Default ReadOnly Property OpponentsCardPictureBox(ByVal inPlayerNr As Integer, ByVal inWhichPocket As Integer) _
        As CardPictureBox
        Get
            Return Me._playersCardPictureBoxes(inPlayerNr, inWhichPocket)
        End Get
    End Property

    ''' <summary>
    ''' Returns the form's own array, not a copy, so a caller that replaces an entry changes the
    ''' label every seat handler here uses.
    ''' </summary>
    Protected ReadOnly Property GetNameLabels() As Label()
        Get
            Return Me._nameLabels
        End Get
    End Property

    Protected ReadOnly Property GetStackLabels() As Label()
        Get
            Return Me._stackStringLabel
        End Get
    End Property
#End Region

#Region "Delegates"

    Private Delegate Sub HideQuestionDelegate(ByVal sender As Object)

    Private Sub ResetMyRaiseTextBox()
        _txtRaise.ResetMe()
    End Sub

    Private Sub SetMyBtnPotSizeEnabled(ByVal inEnabled As Boolean)
        ' Setzen der Farben des RaiseClicked-Buttons auf grün
        BtnPotSize.Enabled = inEnabled
        ' refresh damit der Raisebutton auch wirklich grün wird
        TrkRaise.Update()
    End Sub

    Private Sub SetMyBtnHalfPotSizeEnabled(ByVal inEnabled As Boolean)
        ' Setzen der Farben der RaiseClicked-Buttons auf grün
        BtnHalfPotSize.Enabled = inEnabled
        ' refresh damit der Raisebutton auch wirklich grün wird
        TrkRaise.Update()
    End Sub

    Private Sub SetMyMinMaxForTrkRaise(ByVal trkMin As Integer, ByVal trkMax As Integer)
        TrkRaise.Minimum = trkMin
        TrkRaise.Maximum = trkMax
        ' Value is set after the new range because TrackBar throws ArgumentOutOfRangeException for
        ' a value outside Minimum to Maximum. Every range change also moves the slider back to the
        ' minimum.
        TrkRaise.Value = trkMin
        TrkRaise.Update()
    End Sub

    Private Sub SetMyTextLblMinMax(ByVal txtMin As String, ByVal txtMax As String)
        LblMin.Text = txtMin
        LblMax.Text = txtMax
        LblMin.Update()
        LblMax.Update()
    End Sub

    Private Sub SetMyTextBtnCall(ByVal btnText As LanguageStrings)
        ' setzen des richtigen Textes des Buttons
        BtnCall.Text = btnText.GetString(Thread.CurrentThread.CurrentCulture.TwoLetterISOLanguageName)
        ' Speichern des Strings in der Farbe entsprechend in Tag, um
        ' schnelleres umstellen auf andere Sprache zu ermöglichen
        BtnCall.Tag = btnText
        ' refresh damit auch wirklich das Symbol geändert wird
        BtnCall.Update()
    End Sub

    Private Sub ChangeMyLanguageBtnCall()
        ' Der BtnCall zeigt noch Informationen -> diese müssen an die neue
        ' Sprache angepasst werden
        If Not BtnCall.Tag Is Nothing Then
            ' Call's text is translated only if SetMyTextBtnCall has stored a LanguageStrings in
            ' the Tag; otherwise it is left as it is.
            BtnCall.Text =
                DirectCast(BtnCall.Tag, LanguageStrings).GetString(Thread.CurrentThread.CurrentCulture.TwoLetterISOLanguageName)
            BtnCall.Update()
        End If
    End Sub

    Private Sub SetMyTxtMessageAfterHand(ByVal messageAfterHand As LanguageStrings, ByVal inVisible As Boolean)
        ' A Nothing message keeps the old text but still clears the Tag, so a later language
        ' switch will not translate that old text. Visibility is applied in either case.
        If Not messageAfterHand Is Nothing Then
            TxtMessageAfterHand.Text = messageAfterHand.GetString(Thread.CurrentThread.CurrentCulture.TwoLetterISOLanguageName)
        End If
        ' die richtigen Sprachstrings auch im Tag des Boxes abspeichern. sodass bei Sprachumstellung
        ' einfach geändert werden kann.
        TxtMessageAfterHand.Tag = messageAfterHand
        TxtMessageAfterHand.Visible = inVisible
        TxtMessageAfterHand.Update()
    End Sub

    Private Sub ChangeMyTxtMessageAfterHand()
        ' Der Text der  auf die richtige Sprache umzustellen, indem man nach der
        ' Sprache nachfragt und das richtige Element auswählt.

        If Not TxtMessageAfterHand.Tag Is Nothing Then
            TxtMessageAfterHand.Text =
                DirectCast(TxtMessageAfterHand.Tag, LanguageStrings).GetString(Thread.CurrentThread.
                                                                                   CurrentCulture.TwoLetterISOLanguageName)
            TxtMessageAfterHand.Update()
        End If
    End Sub

    Private Sub SetMyTextBtnRaise(ByVal btnText As LanguageStrings, ByVal inEnabled As Boolean)
        ' setzen des richtigen Textes des RaiseClicked-Buttons
        BtnRaise.Text = btnText.GetString(Thread.CurrentThread.CurrentCulture.TwoLetterISOLanguageName)
        ' Speichern des Strings tag, um
        ' schnelleres umstellen auf andere Sprache zu ermöglichen
        BtnRaise.Tag = btnText
        ' BtnRaise is made visible on every call, even after SetMyVisibleRaiseControls has hidden
        ' it. The slider panel keeps its own visibility.
        BtnRaise.Enabled = inEnabled
        BtnRaise.Visible = True
        ' refresh damit auch wirklich das Symbol geändert wird
        BtnRaise.Update()
    End Sub

    Private Sub ChangeMyLanguageBtnRaise()
        ' Der BtnRaise zeigt noch Informationen -> diese müssen an die neue
        ' Sprache angepasst werden
        If Not BtnRaise.Tag Is Nothing Then
            BtnRaise.Text =
                DirectCast(BtnRaise.Tag, LanguageStrings).GetString(Thread.CurrentThread.CurrentCulture.TwoLetterISOLanguageName)
            BtnRaise.Update()
        End If
    End Sub

    Private Sub ChangeMyLanguageHeadline()
        ' Die Überschrift zeigt noch Informationen -> diese müssen an die neue
        ' Sprache angepasst werden
        If Not Tag Is Nothing Then
            ' The form's Tag must be Nothing or a LanguageStrings; any other object makes
            ' DirectCast throw InvalidCastException.
            Text = DirectCast(Tag, LanguageStrings).GetString(Thread.CurrentThread.CurrentCulture.TwoLetterISOLanguageName)
            Update()
        End If
    End Sub

    ''' <summary>
    ''' TxtLog.Tag must always hold a LanguageStrings. CreateControls and ClearMyLog set it, and a
    ''' Nothing Tag here ends in a NullReferenceException. The text is replaced as a whole rather
    ''' than edited, because the Tag holds every line added since the last clear.
    ''' </summary>
    Private Sub ChangeMyLanguageLog()
        ' die Sprache des Log-Boxes wird geändert.

        ' Ausgabe des Textes des Boxes (neue Sprache) in die RichtBox (text darf nur selbst erstellt
        ' werden, sonst wird die Farbe verändert!)
        TxtLog.Text = (DirectCast(TxtLog.Tag, LanguageStrings).GetString(Thread.CurrentThread.CurrentCulture.TwoLetterISOLanguageName))
        ' Die RichText Box wieder auf die volle Sicht bringen (nötig, da
        ' sonst Text maml nicht zu sehen)

        TxtLog.Update()

        ' Sprache des Logs ändern
        _tableLogic.ChangeLanguageLogText()
    End Sub

    ''' <summary>
    ''' The same line goes to three places: the visible box in the current language, the logic's
    ''' log, and TxtLog.Tag, which lets a later language switch rebuild the visible text.
    ''' </summary>
    Private Sub PrintAndAddToMyLog(ByVal logText As LanguageStrings)
        ' Text auf dem Log-Bildschirm ausgeben 

        ' ausgeben des neues Strings in der aktuellen Sprache
        TxtLog.AppendText(logText.GetString(Thread.CurrentThread.CurrentCulture.TwoLetterISOLanguageName))

        ' Hinzufügen des Strings zum Log
        ' Damit ist die Sprache des Logs wieder die richtige
        _tableLogic.UpdateLogText(logText)

        ' in der TxtLog.Tag muss der strings abgespeichert sein
        ' auch der Text des Tag des Logs, also die neue Sprache, muss geändert werden
        ' sonst würde der Text nach einem Sprachwechsel überschrieben.
        Dim logString As LanguageStrings = DirectCast(TxtLog.Tag, LanguageStrings)
        ' The accumulated object is changed and stored back, so the Tag keeps growing until
        ' ClearMyLog replaces it.
        logString.AddLanguageStrings(logText)
        TxtLog.Tag = logString

        ' Zum Textende der RichtTextBox springen, damit auch wirklich die Ausgaben zu sehen sind
        TxtLog.ScrollToCaret()
        ' Die RichText Box wieder auf die volle Sicht bringen (nötig, da
        ' sonst Text maml nicht zu sehen)

        TxtLog.Update()
    End Sub


    Private Sub SetMyVisibleTableLayoutPanelButtons(ByVal onOff As Boolean)
        ' Sichtbar-Status des TableLayoutPanelsButtons auf
        ' onOff setzen

        TableLayoutPanelButtons.Visible = onOff
        TableLayoutPanelButtons.Update()
    End Sub

    Private Sub SetMyVisibleRaiseControls(ByVal onOff As Boolean)
        ' Sichtbar-Status des Raise-Buttons und des Sliders auf
        ' onOff setzen

        BtnRaise.Visible = onOff
        PnlRaiseSlider.Visible = onOff
        PnlRaiseSlider.Update()
    End Sub

    ''' <summary>
    ''' The row must already exist, because this never adds rows and the grid does not let the user
    ''' add them. The Decision kept in the row's Tag lets the OK button and the language switch
    ''' reach it again.
    ''' </summary>
    Private Sub SetMygrdPotBotsTipsBox(ByVal row As Integer, ByVal cell As Integer, ByVal inDecision As Decision)
        ' Der Text des Tips wird hinzugefügt
        _grdPotBotsTips.Rows(row).Cells(cell).Value = inDecision.KIthatDecided.Name + ": " + inDecision.GetKIsTip
        ' Die Entscheidung wird als Tag angespeichert, damit sie auch klicken kann
        _grdPotBotsTips.Rows(row).Tag = inDecision
    End Sub


    ''' <summary>
    ''' wenn die Sprache geändert wird, dann müssen auch die Sprachen
    ''' der TipBoxes, die sich auf regelbasierten Entscheidungen basieren
    ''' umgestellt werden..
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ChangeMyLanguagePotBotsTipsBox()
        ' The text is rewritten in column 0 whatever cell it was first written to. Rows without a
        ' Decision in the Tag are skipped.
        For i As Integer = 0 To _grdPotBotsTips.Rows.Count - 1
            If Not _grdPotBotsTips.Rows(i).Tag Is Nothing Then
                ' Anzeige ob ein Tip ausgegeben wird
                Dim lTip As Decision = DirectCast(_grdPotBotsTips.Rows(i).Tag, Decision)
                ' Text des Tips in der TipBox wird je nach Sprache 
                ' hinzugefügt
                _grdPotBotsTips.Rows(i).Cells(0).Value = lTip.KIthatDecided.Name + ": " + lTip.GetKIsTip
            End If
        Next
    End Sub

    Private Sub SetMyVisibleTableLayoutPanelDetailBox(ByVal onOff As Boolean)
        ' Sichtbar-Status des TableLayoutPanelsDetailBox auf
        ' onOff setzen
        TableLayoutPanelDetailBox.Visible = onOff
        TableLayoutPanelDetailBox.Update()
    End Sub

    Private Delegate Sub SetFormTextDelegate(ByVal headline As LanguageStrings)

    Private Sub SetFormText(ByVal headline As LanguageStrings)
        ' BeginInvoke followed at once by EndInvoke blocks the calling thread until the UI thread
        ' has run the delegate, so it acts like Invoke. The caller finds the change done on
        ' return, and the UI thread must never be waiting on that caller, or both threads stop.
        ' Every marshalling wrapper in this form uses the same pattern.
        If InvokeRequired Then
            Dim d As New SetFormTextDelegate(AddressOf SetFormMyText)
            Dim init As IAsyncResult = BeginInvoke(d, headline)
            EndInvoke(init)
        Else
            SetFormMyText(headline)
        End If
    End Sub

    ''' <summary>
    ''' The lookup uses the culture of the thread running this method, which is the UI thread
    ''' whenever SetFormText has marshalled the call.
    ''' </summary>
    Private Sub SetFormMyText(ByVal headline As LanguageStrings)
        Text = headline.GetString(Thread.CurrentThread.CurrentCulture.TwoLetterISOLanguageName)
    End Sub

    Private Delegate Sub ClearLogDelegate()

    Private Sub ClearLog()
        If TxtLog.InvokeRequired Then
            Dim inv As New ClearLogDelegate(AddressOf ClearMyLog)
            Dim init As IAsyncResult = BeginInvoke(inv)
            EndInvoke(init)
        Else
            ClearMyLog()
        End If
    End Sub

    ''' <summary>
    ''' Löschen des Textes aus dem Log
    ''' </summary>
    Private Sub ClearMyLog()
        ' A fresh LanguageStrings is set before the box is cleared, so a language switch after
        ' clearing rebuilds an empty log instead of restoring the previous hand.
        TxtLog.Tag = New LanguageStrings
        TxtLog.Clear()
    End Sub

    ''' <summary>
    ''' Löschen der Frage an KI vor einem Showdown oder ähnlichem
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <remarks>
    ''' am Ende eines Hands werden Fragen an KI gestellt, ob sie zeigen will oder nicht. 
    ''' Diese Methode löscht die Fragen-Elemente in der Messageaftertxtbox und 
    ''' die RAISE/CALL-Buttons
    ''' </remarks>
    Private Sub HideMyQuestion(ByVal sender As Object)
        ' Text aus der txtMessageAfterHand löschen
        SetTxtMessageAfterHand(sender, New LanguageStringsBooleanEventArgs(New LanguageStrings, False))

        ' The button row is hidden before Fold is shown again, so the restored button does not
        ' appear on screen in the meantime.
        SetVisibleTableLayoutPanelButtons(sender, New BooleanEventArgs(False))

        SetInvisibilityFoldButton(True)
        ' Raise is reset to its normal text but disabled, until the logic enables it again.
        SetTextBtnRaise(New LanguageStrings("strButtonRaise", True, False), False)
    End Sub


    Private Delegate Sub SetStackLabelColorDelegate(ByVal inLabel As Label, ByVal inColor As Color, _
                                                        ByVal inBackColor As Boolean)

    ''' <summary>
    ''' Shared and given the label as an argument, so the same method serves every seat as a
    ''' delegate target.
    ''' </summary>
    Private Shared Sub SetMyStackLabelColor(ByVal inLabel As Label, ByVal inColor As Color, ByVal inBackColor As Boolean)
        If inBackColor Then
            inLabel.BackColor = inColor
        Else
            inLabel.ForeColor = inColor
        End If

        inLabel.Update()
    End Sub

    Private Delegate Sub SetNameLabelBackColorDelegate(ByVal inLabel As Label, ByVal inColor As Color)

    Private Shared Sub SetMyNameLabelBackColor(ByVal inLabel As Label, ByVal inColor As Color)
        inLabel.BackColor = inColor
        inLabel.Update()
    End Sub

    Private Delegate Sub SetPlayersPanelBackColorDelegate(ByVal inPanel As Panel, ByVal inColor As Color)

    Private Shared Sub SetMyPlayersPanelBackColor(ByVal inPanel As Panel, ByVal inColor As Color)
        inPanel.BackColor = inColor
        inPanel.Update()
    End Sub

    ''' <summary>
    ''' Replaces the given with a new PictureBox containing the image of a dealer button
    ''' </summary>
    Private Delegate Sub SetDealerImageDelegate(ByVal inPlayerNr As Integer, ByVal inColor As Color, _
                                                       ByVal inIsDealer As Boolean)

    Private Sub SetMyDealerImage(ByVal inPlayerNr As Integer, ByVal inColor As Color, ByVal inIsDealer As Boolean)
        ' ändern des dealer buttons, wenn der in diesem Spieler enthalten ist
        ' diese Methode wird von delegate SetDealerImage aufgerufen

        Dim inPlayerPCTdealer As PictureBox = _dealerPictureBoxes(inPlayerNr)
        ' Select Case on Color uses Color equality, which compares the colour's name and kind as
        ' well as its ARGB value. The caller must pass these named colours: Color.FromArgb with
        ' the same value as LimeGreen matches no case. Any other colour leaves the image
        ' unchanged.
        Select Case inColor
            Case Color.LimeGreen


                ' Wenn der Spieler der Dealer ist, diesen Button anzeigen
                If inIsDealer Then
                    inPlayerPCTdealer.Image = My.Resources.DealerbuttonLime
                Else
                    inPlayerPCTdealer.Image = My.Resources.limegreen
                End If

            ' Gold is the only colour that also marks both of the seat's cards as the winner.
            Case Color.Gold
                If inIsDealer Then
                    inPlayerPCTdealer.Image = My.Resources.DealerbuttonGold
                Else
                    inPlayerPCTdealer.Image = My.Resources.gold
                End If

                ' Schreiben des Winners
                SchreibeWinner(inPlayerNr)

            ' For Green and Red, a seat that is not the dealer shows no image at all.
            Case Color.Green
                If inIsDealer Then
                    inPlayerPCTdealer.Image = My.Resources.Dealerbutton
                Else
                    inPlayerPCTdealer.Image = Nothing
                End If

            Case Color.Red
                If inIsDealer Then
                    inPlayerPCTdealer.Image = My.Resources.DealerbuttonRed
                Else
                    inPlayerPCTdealer.Image = Nothing
                End If
        End Select
        inPlayerPCTdealer.Update()
    End Sub

    ''' <summary>
    ''' If visible is true then the StartAgain button will be shown only if startBtn is visible
    ''' </summary>
    Private Sub SetMyInvisibleStartAgainButton(ByVal isVisible As Boolean)
        ' StartAgain can be shown only while Start is visible, so Start must be made visible
        ' first. Hiding is unconditional.
        If isVisible Then
            If BtnStart.Visible Then
                BtnStartAgain.Visible = True
            End If
        Else
            BtnStartAgain.Visible = isVisible
        End If

        BtnStartAgain.Update()
    End Sub

    Private Delegate Sub SetInvisibleFoldBtnDelegate(ByVal visible As Boolean)

    ''' <summary>
    ''' sets the Invisibility-Status of the FoldClicked Button
    ''' </summary>
    ''' <param name="inVisible"></param>
    ''' <remarks></remarks>
    Private Sub SetInvisibilityFoldButton(ByVal inVisible As Boolean)
        ' The check is made on BtnStart rather than BtnFold. Every control here is created in the
        ' constructor on the form's thread, so any of them gives the same answer.
        If (BtnStart.InvokeRequired) Then
            Dim d As New SetInvisibleFoldBtnDelegate(AddressOf SetMyInvisibilityFoldButton)
            Dim init As IAsyncResult = Me.BeginInvoke(d, inVisible)
            Me.EndInvoke(init)
        Else
            SetMyInvisibilityFoldButton(inVisible)
        End If
    End Sub

    Private Sub SetMyInvisibilityFoldButton(ByVal inVisible As Boolean)
        BtnFold.Visible = inVisible
        BtnFold.Update()
    End Sub
#End Region

#Region "Second/Independant Methods"


    ''' <summary>
    ''' Schreibe Winner
    ''' </summary>
    ''' <param name="inPlayerNr">Der Spielername</param>
    ''' <remarks></remarks>
    Private Sub SchreibeWinner(ByVal inPlayerNr As Integer)
        _playersCardPictureBoxes(inPlayerNr, 0).SchreibeWinner()
        _playersCardPictureBoxes(inPlayerNr, 1).SchreibeWinner()
    End Sub


    Private Sub SetMyInvisibilityStartButton(ByVal inVisible As Boolean)
        ' Sichtbarkeit der Start-Button zurücknehmen
        BtnStart.Visible = inVisible
        BtnStart.Update()
    End Sub

    Private Delegate Sub UpdatePotDetailsMenuDelegate(ByVal inSizeOfAllPots As Integer)

    Private Sub UpdateMyPotDetailsMenu(ByVal inSizeOfAllPots As Integer)
        ' Invariant culture writes plain digits without group separators, for example 1500 stays
        ' "1500" in every language.
        LblCurrPottSize.Text = Convert.ToString(inSizeOfAllPots, CultureInfo.InvariantCulture)
        LblCurrPottSize.Update()
    End Sub

    Private Delegate Sub UpdateStackStringDelegate(ByVal inStackLabel As Label, ByVal inStack As Integer)

    Private Shared Sub UpdateMyStackLabel(ByVal inStackLabel As Label, ByVal inStack As Integer)
        ' Label-Text ändern
        inStackLabel.Text = Convert.ToString(inStack, CultureInfo.InvariantCulture)
        inStackLabel.Update()
    End Sub

    Private Delegate Sub SetNameLabelEnabledDelegate(ByVal inEnable As Boolean, ByVal inNameLabel As Label)

    ''' <summary>
    ''' Update of the enable/disable status of the players nameLabel
    ''' </summary>
    ''' <param name="inEnable"></param>
    ''' <param name="inNameLabel"></param>
    ''' <remarks></remarks>
    Private Shared Sub EnableMyNameLabel(ByVal inEnable As Boolean, ByVal inNameLabel As Label)
        inNameLabel.Enabled = inEnable
    End Sub

    Private Delegate Sub SetStackLabelEnabledDelegate(ByVal inEnable As Boolean, ByVal inStackLabel As Label)

    ''' <summary>
    ''' Update of the enable/disable status of the StackLabel
    ''' </summary>
    ''' <param name="inEnable"></param>
    ''' <param name="inStackLabel"></param>
    ''' <remarks></remarks>
    Private Shared Sub EnableMyStackLabel(ByVal inEnable As Boolean, ByVal inStackLabel As Label)
        inStackLabel.Enabled = inEnable
    End Sub

#End Region

#Region "Properties"

    ''' <summary>
    ''' Because _tableLogic is WithEvents, assigning a new object rewires every Handles _tableLogic
    ''' handler to it, and assigning Nothing detaches them all. FormClosing and most handlers expect
    ''' the value to have been set before the form is shown or closed.
    ''' </summary>
    Friend Property TableLogic() As TableLogic
        Get
            Return Me._tableLogic
        End Get
        Set(ByVal value As TableLogic)
            Me._tableLogic = value
        End Set
    End Property

    Protected ReadOnly Property TxtRaise() As RaiseTextBox
        Get
            Return Me._txtRaise
        End Get
    End Property

    Protected ReadOnly Property GrdPotBotsTips() As DataGridView
        Get
            Return Me._grdPotBotsTips
        End Get
    End Property
#End Region

#Region "Start/Stop"
    ''' <summary>
    ''' Closing only goes through when the logic reports WantsToQuitTable and _closingDone is
    ''' already set; every other close request is cancelled, whether it came from the close box, the
    ''' Leave Table menu item or code. When it does go through, setting _tableLogic to Nothing also
    ''' detaches every Handles _tableLogic handler of this form, because the field is declared
    ''' WithEvents.
    ''' </summary>
    Private Sub FormTable_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' confirming the QUIT of a table
        ' if the WantsToQuitTable Flag is already set, this is not needed
        If (_tableLogic.WantsToQuitTable) Then
            ' _closingDone is set only by CloseTable, just before it calls Close, so this branch
            ' lets the window go only on that second close.
            If _closingDone Then
                ' garbage collector veranlassen dieses Objekt zu vernichten
                _tableLogic = Nothing
            Else
                ' Quitting has been asked for, but CloseTable has not run yet, so the window stays
                ' open until it does.
                e.Cancel = True
            End If
        Else
            ' instead of mere closing the table we do a great clean up job
            ' we try to quit the game, which will remove all players from the server.
            ' This then will result in the call to the tableLogic.QuitTableGame-method
            ' which will eventually close this table
            If Not _tableLogic.QuitGame Then
                ' Dieses event muss beendet werden, da bei Beendigung der logik
                ' (Senden von tableclosed über den Server) die Form geschlossen wird
                ' ohne dieses event abzufangen.
                ' Sobald der Spieler ok klickt, wird auch die Form geschlossen
                e.Cancel = True
            Else
                ' Both results of QuitGame cancel this close. Of the paths shown, only CloseTable
                ' closes the window, because it sets _closingDone before calling Close.
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub BtnStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnStart.Click
        DoStartClicked()
    End Sub

    Protected Sub DoStartClicked()
        ' falls alle rausgeflogen sind sollen die Panels und Labels wieder aktiviert werden
        ' dasselbe gilt für alle Elemente die Während eines hands inaktiviert werden
        For i As Integer = 0 To 9
            ' Runs for all ten seats, matching the bounds of the per-seat arrays.
            Activateall(Me, New PlayerBooleanEventArgs(i, True))
        Next

        ' Die Unsichtbarkeit des Start-Buttons wird jetzt zurückgenommen
        SetMyInvisibilityStartButton(False)
        ' Both start buttons are hidden before StartTheGames is called, so they are already gone
        ' while it runs.
        SetMyInvisibleStartAgainButton(False)
        _tableLogic.StartTheGames()
    End Sub

#End Region

#Region "OnSrceen Clicks etc."
    ''' <summary>
    ''' Anzeigen eines Tooltips, wenn die Mouse über die Potbox bewegt wird
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub GrpPotSize_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles GrpPotSize.MouseHover
        ' The tooltip text is read again on every hover, so it follows the current language
        ' without any other refresh.
        ToolTipAll.SetToolTip(GrpPotSize, My.Resources.Sprache.strPotDetails)
    End Sub

    ''' <summary>
    ''' Clicken auf Optionen
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub OptionsToolStripMenuItemClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Anzeigen der Optionen bei eiem dialog-fenster ( die Spielleitung wartet
        ' währenddessen weiter)
        _tableLogic.OptionsClicked()
    End Sub

    ''' <summary>
    ''' Ausgabe des Logs in einer eigenen Form
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ShowLogToolStripMenuItemClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        _tableLogic.ShowLogWindow()
    End Sub

    ''' <summary>
    ''' beim Tabelverlassen: ide Logik wird zum Beenden aufgefordert
    ''' das Beenden wird über den Server bestimmt
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub LeaveTableToolStripMenuItemClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Close runs FormClosing, which does not close the window at once. It asks the logic to
        ' quit and cancels this close.
        Close()
    End Sub

    ''' <summary>
    ''' Funktion, wenn der FoldClicked-Button gedrückt wird
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub BtnFold_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFold.Click
        _tableLogic.FoldClicked()
    End Sub

    ''' <summary>
    ''' Funktion, wenn der CallClicked-Button gedrückt wird
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub BtnCall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCall.Click
        _tableLogic.CallClicked()
    End Sub

    ''' <summary>
    ''' Funktion, wenn der RaiseClicked-Button gedrückt wird
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub BtnRaise_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRaise.Click
        ' Text that is empty, not a whole number or outside the Int32 range sends 0. The value is
        ' parsed twice, once by TryParse with the current culture and once by Convert with the
        ' invariant culture.
        Dim betHoeheRaise As Integer
        ' liegt der Wert im Textbox als Zahl vor?
        If Integer.TryParse(_txtRaise.Text.Trim, betHoeheRaise) = True Then
            ' als Integer vorliegende Wert des Textboxes holen
            _tableLogic.RaiseClicked(Convert.ToInt32(_txtRaise.Text.Trim, CultureInfo.InvariantCulture))
        Else
            ' Der Wert ist nicht eindeutig als Zahl auswertbar,
            ' also (0) schicken
            _tableLogic.RaiseClicked(0)
        End If
    End Sub


    ''' <summary>
    ''' Aufzeichnen der Änderungen des Trackbars, 
    ''' dabei wird die Zahl in den Textbox geschrieben
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub TrkRaise_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrkRaise.Enter
        ' Liegt hier der Rahmen nicht um den aktiven Textbox vor?
        ' wenn nicht applayTxtBoxLeave aufrufen
        _txtRaise.ChangeRaiseTextBoxAppearance()

        ' Dargestellten Wert (in Zahl umgewandelt) merken
        _txtRaise.Text = Convert.ToString(TrkRaise.Value, CultureInfo.InvariantCulture)
    End Sub

    ''' <summary>
    ''' Aufzeichnen der Änderungen des Trackbars, 
    ''' dabei wird die Zahl in den Textbox geschrieben
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TrkRaise_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrkRaise.Scroll
        ' Liegt hier der Rahmen nicht um den aktiven Textbox vor?
        ' wenn nicht applayTxtBoxLeave aufrufen
        _txtRaise.ChangeRaiseTextBoxAppearance()

        ' Dargestellten Wert (in Zahl umgewandelt) merken
        _txtRaise.Text = Convert.ToString(TrkRaise.Value, CultureInfo.InvariantCulture)
    End Sub

    ''' <summary>
    ''' Opening des KontextmenuItems
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub PotSizeKontextMenuStrip_Opening(ByVal sender As Object, ByVal e As CancelEventArgs)
        ' The logic is asked to rebuild the pot details each time the menu opens, so the entries
        ' match the current pots.
        _tableLogic.OpenPotSizeKontextMenuStrip()
    End Sub

    ''' <summary>
    ''' Zeigt das Kontextmenü der Potgröße an der Mausposition an
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub PotSizeKontextMenuStrip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' ContextMenuStrip.Show(Point) takes screen coordinates, which Cursor.Position already
        ' gives.
        _potSizeKontextMenuStrip.Show(New Point(Cursor.Position.X, Cursor.Position.Y))
    End Sub

    Private Sub StartShowdownCalculatorWithCurrentGamestateToolStripMenuItemClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        _tableLogic.StartShowdownCalculatorWithCurrentGamestate()
    End Sub

    Private Sub GameStatisticsToolStripMenuItemClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        _tableLogic.ShowGameStatistics()
    End Sub

    Private Sub GeneralStatisticsToolStripMenuItemClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        _tableLogic.GeneralStatisticsToolStripMenuItemClick()
    End Sub

    ''' <summary>
    ''' In VB, / is floating-point division, and Convert.ToInt32 rounds halves to the even
    ''' neighbour. A pot of 5 gives 2.5 and becomes 2, and a pot of 7 gives 3.5 and becomes 4.
    ''' </summary>
    Private Sub BtnHalfPotSize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnHalfPotSize.Click
        ' Liegt hier der Rahmen nicht um den aktiven Textbox vor?
        ' wenn nicht applayTxtBoxLeave aufrufen
        _txtRaise.ChangeRaiseTextBoxAppearance()

        ' Verändern der halben Potsize in einen String
        _txtRaise.Text = Convert.ToString(Convert.ToInt32(_tableLogic.PotsManager.SizeOfAllPots / 2), _
                                                  CultureInfo.InvariantCulture)
    End Sub

    ''' <summary>
    ''' Convert.ToInt32 leaves an integral pot unchanged and rounds a fractional one to the nearest
    ''' even integer. The result is written in invariant culture, so BtnRaise_Click can parse it
    ''' back.
    ''' </summary>
    Private Sub BtnPotSize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPotSize.Click
        ' Liegt hier der Rahmen nicht um den aktiven Textbox vor?
        ' wenn nicht applayTxtBoxLeave aufrufen
        _txtRaise.ChangeRaiseTextBoxAppearance()

        ' Verändern der Potsize in einen String
        _txtRaise.Text = Convert.ToString(Convert.ToInt32(_tableLogic.PotsManager.SizeOfAllPots), _
                                                  CultureInfo.InvariantCulture)
    End Sub

    ''' <summary>
    ''' Column 1 is the OK button column added in CreateControls. The row's Decision is passed as
    ''' the current player's choice.
    ''' </summary>
    Private Sub GrdPotBotsTips_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        ' klick auf das x wird möglich
        ' falls es sich um eine X-Zelle handelt
        If e.ColumnIndex = 1 Then
            ' Die im Tag gespeicherte Entscheidung wird an den aktuellen Spieler übergeben
            _tableLogic.CurrentHandState.GetCurrentPlayer.DoDecisionReady(
                DirectCast(_grdPotBotsTips.Rows(e.RowIndex).Tag, Decision))
        End If
    End Sub


#End Region

#Region "Create Table"
    ''' <summary>
    ''' Controls des Klienten erstellen
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CreateControls()
        ' falls die Sprache noch geändert werden müsste, also auf die Sprache geachtet werden
        ' muss, so muss das Tag auf new languageStrings gestellt werden
        TxtLog.Tag = New LanguageStrings

        Dim lStacklabel As StackPictureBox
        ' Seat numbers run clockwise around the table from seat 0, which is PnlOpp0 with
        ' TableLayoutPanelPlayerYou at bottom centre. Seat 1 is bottom left, seats 2 and 3 are on
        ' the left from lower to upper, seats 4 to 6 run along the top from left to right, seats 7
        ' and 8 are on the right from upper to lower, and seat 9 is bottom right.
        For seat As Integer = 0 To 9
            ' Falls es sich ober im oberen Bereich oder oben rechts oder links befindet,
            ' so soll das Bild als gespiegelt angezeigt werden
            If seat = 2 Or seat = 3 Or seat = 7 Or seat = 8 Then
                ' Only the side seats, 2 and 3 on the left and 7 and 8 on the right, get the
                ' mirrored stack picture.
                lStacklabel = New StackPictureBox(True)
            Else
                lStacklabel = New StackPictureBox(False)
            End If

            lStacklabel.Dock = DockStyle.Fill
            lStacklabel.Margin = New Padding(0, 0, 0, 0)
            lStacklabel.SizeMode = PictureBoxSizeMode.Zoom
            ' The control name is the resource prefix followed by the seat number in invariant
            ' digits, for example seat 7 gives prefix & "7".
            lStacklabel.Name = My.Resources.Sprache.pctStackPicture & Convert.ToString(seat, CultureInfo.InvariantCulture)

            ' Each stack picture goes into the cell of its side panel that faces the board. Bottom
            ' seats sit in row 1 with their stack picture in row 0, top seats sit in row 0 with it
            ' in row 1, the left seats sit in column 0 with it in column 1, and the right seats
            ' sit in column 1 with it in column 0. Moving a seat panel in the designer requires
            ' moving its stack picture here as well.
            Select Case seat
                Case 0
                    TableLayoutPanelBottomPlayers.Controls.Add(lStacklabel, 1, 0)
                Case 1
                    TableLayoutPanelBottomPlayers.Controls.Add(lStacklabel, 0, 0)
                Case 2
                    TableLayoutPanelLeftPlayers.Controls.Add(lStacklabel, 1, 1)
                Case 3
                    TableLayoutPanelLeftPlayers.Controls.Add(lStacklabel, 1, 0)
                Case 4
                    TableLayoutPanelTopPlayers.Controls.Add(lStacklabel, 0, 1)
                Case 5
                    TableLayoutPanelTopPlayers.Controls.Add(lStacklabel, 1, 1)
                Case 6
                    TableLayoutPanelTopPlayers.Controls.Add(lStacklabel, 2, 1)
                Case 7
                    TableLayoutPanelRightPlayers.Controls.Add(lStacklabel, 0, 0)
                Case 8
                    TableLayoutPanelRightPlayers.Controls.Add(lStacklabel, 0, 1)
                Case 9
                    TableLayoutPanelBottomPlayers.Controls.Add(lStacklabel, 2, 0)
            End Select

            _stackPictureBoxes(seat) = lStacklabel
        Next



        ' die Dealerbuttons werden den jeweiligen Panels offen 
        ' überlassen (Spielername wird an die Controls weitergegeben)
        _dealerPictureBoxes(0) = PctDeal0
        ' Every per-seat array in this form is indexed by seat number, so entry n must always be
        ' the control that lives inside PnlOppn. A mismatch shows one seat's state on another
        ' seat.
        _dealerPictureBoxes(1) = PctDeal1
        _dealerPictureBoxes(2) = PctDeal2
        _dealerPictureBoxes(3) = PctDeal3
        _dealerPictureBoxes(4) = PctDeal4
        _dealerPictureBoxes(5) = PctDeal5
        _dealerPictureBoxes(6) = PctDeal6
        _dealerPictureBoxes(7) = PctDeal7
        _dealerPictureBoxes(8) = PctDeal8
        _dealerPictureBoxes(9) = PctDeal9


        ' Die jeweiligen Labels der Namen werden den jeweiligen Panels offen 
        ' überlassen (Spielername wird an die Controls weitergegeben)

        _nameLabels(0) = LblOpp0
        _nameLabels(1) = LblOpp1
        _nameLabels(2) = LblOpp2
        _nameLabels(3) = LblOpp3
        _nameLabels(4) = LblOpp4
        _nameLabels(5) = LblOpp5
        _nameLabels(6) = LblOpp6
        _nameLabels(7) = LblOpp7
        _nameLabels(8) = LblOpp8
        _nameLabels(9) = LblOpp9

        ' die einzelnen Panel der Section "Player" sind für die Gestaltung
        ' nötig
        _playersPanels(0) = PnlOpp0
        _playersPanels(1) = PnlOpp1
        _playersPanels(2) = PnlOpp2
        _playersPanels(3) = PnlOpp3
        _playersPanels(4) = PnlOpp4
        _playersPanels(5) = PnlOpp5
        _playersPanels(6) = PnlOpp6
        _playersPanels(7) = PnlOpp7
        _playersPanels(8) = PnlOpp8
        _playersPanels(9) = PnlOpp9


        ' die Labels welche die Geldsumme enhalten
        _stackStringLabel(0) = LblOpp0Stack
        _stackStringLabel(1) = LblOpp1Stack
        _stackStringLabel(2) = LblOpp2Stack
        _stackStringLabel(3) = LblOpp3Stack
        _stackStringLabel(4) = LblOpp4Stack
        _stackStringLabel(5) = LblOpp5Stack
        _stackStringLabel(6) = LblOpp6Stack
        _stackStringLabel(7) = LblOpp7Stack
        _stackStringLabel(8) = LblOpp8Stack
        _stackStringLabel(9) = LblOpp9Stack

        ' Erstellen der ContextMenus der Main Menu Items
        CreateContextMenues()

        ' Erstellung der DetailBox
        _pctDetailsBox = New DetailPictureBox

        ' Assign the picture to the stack area
        TableLayoutPanelDetailBox.Controls.Add(_pctDetailsBox, 0, 0)

        ' Erstellen des Grids der Tips
        _grdPotBotsTips = New DataGridView

        ' Erstellung der column
        Dim cmnY As New DataGridViewButtonColumn

        ' With UseColumnTextForButtonValue, every button in the column shows this single resource
        ' text, read once when the grid is created.
        With cmnY
            .Text = My.Resources.Sprache.strOKExclamation
            ' Damit der String "strOKExclamation alleine in der Spalte aufscheint, ist diese Entscheidung notwendig
            .UseColumnTextForButtonValue = True
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
            .DisplayIndex = 1
        End With

        With _grdPotBotsTips
            ' die Cell einfügen
            .AllowUserToAddRows = False
            .Columns.Add("tip", String.Empty)
            ' The button column is added second, so its index is 1;
            ' GrdPotBotsTips_CellContentClick depends on that index.
            .Columns.Add(cmnY)

            ' Damit die erste Spalte auch wirklich nur die Tips anzeigt und es noch möglich ist
            ' den Ok-Button einzudrücken, muss die erste Spalte readonly sein.
            .Columns(0).ReadOnly = True

            'Die Überschriften werden rausgelassen
            .RowHeadersVisible = False
            .ColumnHeadersVisible = False
            ' damit die Rows auch Read Only sind
            .ReadOnly = True

            ' Einzelne Spalte sollten nicht selbstständig angefügt werden
            .AllowUserToAddRows = False

            ' die Texte sollen Wrapped werden
            .DefaultCellStyle.WrapMode = DataGridViewTriState.True

            ' Die Reihen werden automatisch angepaßt
            .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill

            ' Beseitigen des äußeren Rands
            .Margin = New Padding(0)

            ' Veränderung der Größe anpassen, sodass sie sich 
            ' der Größe der Controls ändern
            .Anchor = AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Top

            ' setzen der Grundfarbe des Datagridviews
            .BackgroundColor = Color.FromArgb(211, 211, 211)
        End With

        ' der Event Handler bestimmt bei jedem Klick in eine Cell was passieren wird
        AddHandler _grdPotBotsTips.CellContentClick, AddressOf GrdPotBotsTips_CellContentClick

        ' The tips grid is placed in row 1 of the detail box, under the details picture in row 0.
        TableLayoutPanelDetailBox.Controls.Add(_grdPotBotsTips, 0, 1)


        ' Erstellung der RaiseClicked-TextBox
        _txtRaise = New RaiseTextBox(TrkRaise, BtnRaise)


        ' Der Textbox soll das gesamte Panel nicht auffüllen
        With _txtRaise
            ' mittels anchor wird die textbox direkt an die langen kanten gebunden
            .Anchor = (AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right)
            ' Size and position are given relative to PnlRaiseSlider. After that the anchor keeps
            ' the box stretched to the panel's width and pinned to its bottom edge.
            .Size = New Size(165, 20)
            ' Der Textbox soll in dem Slider-Panel angezeigt werden
            .Parent = PnlRaiseSlider
            .Location = New Point(2, 33)
            ' der Raise textbox wird in den vordergrund gebracht
            .BringToFront()
        End With


        ' Der Textbox soll doch die Breite des Panels einnehmen.
        _txtRaise.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right


        ' Die PictureBoxen als Kartenentsprechungen initialisieren
        ' die Bridgekarten
        _flop1 = New CardPictureBox With {.Parent = TableLayoutPanelFlopCards, .BackColor = Color.Transparent, .Dock = DockStyle.Fill}
        ' _flop1 was added first. Each box that has only Parent set takes the next free cell of
        ' its table panel, so the order of these lines fixes which flop cell each card gets.
        _flop2 = New CardPictureBox With {.Parent = TableLayoutPanelFlopCards, .BackColor = Color.Transparent, .Dock = DockStyle.Fill}
        _flop3 = New CardPictureBox With {.Parent = TableLayoutPanelFlopCards, .BackColor = Color.Transparent, .Dock = DockStyle.Fill}
        _turn = New CardPictureBox With {.Parent = TableLayoutPanelTurnCard, .BackColor = Color.Transparent, .Dock = DockStyle.Fill}
        _river = New CardPictureBox With {.Parent = TableLayoutRiverCard, .BackColor = Color.Transparent, .Dock = DockStyle.Fill}


        ' Die CardPictureBoxen werden in das zweidimensionale Array eingefügt, wobei jede
        ' Zeile genau die beiden Karten desselben Spielers enthält
        For seat = 0 To 9
            ' Die Karten des Spielers werden ausgegeben. cardIndex = 0 => erste Karte, cardIndex = 1 => 2. Karte
            For cardIndex = 0 To 1
                ' Initialisieren des Kartenobjektes
                _playersCardPictureBoxes(seat, cardIndex) = New CardPictureBox
            Next
        Next

        ' Damit die cardstacks sichtbar gemacht werden können
        ' muss auch hier den cardstacks Lage und Ausmaß mitgegeben werden.
        ' die Form geht dann selbstständig mit den Werten um

        With _playersCardPictureBoxes(0, 0)
            ' Location and Size are overridden once Dock Fill and the table cell below take
            ' effect; only Name and Image still matter.
            .Location = New Point(1, 47)
            .Size = New Size(87, 126)
            ' Card names follow "Opp", then the seat number, then 1 or 2 for the pocket card, for
            ' example "Opp92" is seat 9, second card.
            .Name = "Opp01"
            .Image = My.Resources.greencard
            ' die Picturebox soll später die gesamte Größe des Controls, dem es untergeordnet ist, ausfüllen
            .Dock = DockStyle.Fill
        End With
        ' Die Cardstacks werden nach und nach in die Panels eingefügt 
        ' und sichtbar gemacht
        TableLayoutPanelPlayerYou.Controls.Add(_playersCardPictureBoxes(0, 0), 0, 0)


        With _playersCardPictureBoxes(0, 1)
            .Location = New Point(92, 47)
            .Size = New Size(87, 126)
            ' A control has one parent, so the Controls.Add below moves this box out of PnlOpp0
            ' into the seat's table panel.
            .Parent = PnlOpp0
            .Name = "Opp02"
            .Image = My.Resources.greencard
            ' die Picturebox soll später die gesamte Größe des Controls, dem es untergeordnet ist, ausfüllen
            .Dock = DockStyle.Fill
        End With
        ' Column 0 holds the first pocket card and column 1 the second, matching the second index
        ' of _playersCardPictureBoxes.
        TableLayoutPanelPlayerYou.Controls.Add(_playersCardPictureBoxes(0, 1), 1, 0)

        ' ----- zweiter Spieler einbauen

        With _playersCardPictureBoxes(1, 0)
            .Location = New Point(1, 47)
            .Size = New Size(87, 126)
            .Parent = PnlOpp1
            .Name = "Opp11"
            .Image = My.Resources.greencard
            ' die Picturebox soll später die gesamte Größe des Controls, dem es untergeordnet ist, ausfüllen
            .Dock = DockStyle.Fill
        End With
        TableLayoutPanelPlayer1.Controls.Add(_playersCardPictureBoxes(1, 0), 0, 0)

        With _playersCardPictureBoxes(1, 1)
            .Location = New Point(92, 47)
            .Size = New Size(87, 126)
            .Parent = PnlOpp1
            .Name = "Opp12"
            .Image = My.Resources.greencard
            ' die Picturebox soll später die gesamte Größe des Controls, dem es untergeordnet ist, ausfüllen
            .Dock = DockStyle.Fill
        End With
        TableLayoutPanelPlayer1.Controls.Add(_playersCardPictureBoxes(1, 1), 1, 0)

        ' ----- dritter Spieler einbauen

        With _playersCardPictureBoxes(2, 0)
            .Location = New Point(1, 47)
            .Size = New Size(87, 126)
            .Parent = PnlOpp2
            .Name = "Opp21"
            .Image = My.Resources.greencard
            .Dock = DockStyle.Fill
        End With
        TableLayoutPanelPlayer2.Controls.Add(_playersCardPictureBoxes(2, 0), 0, 0)

        With _playersCardPictureBoxes(2, 1)
            .Location = New Point(92, 47)
            .Size = New Size(87, 126)
            .Parent = PnlOpp2
            .Name = "Opp22"
            .Image = My.Resources.greencard
            ' die Picturebox soll später die gesamte Größe des Controls, dem es untergeordnet ist, ausfüllen
            .Dock = DockStyle.Fill
        End With
        TableLayoutPanelPlayer2.Controls.Add(_playersCardPictureBoxes(2, 1), 1, 0)

        ' ----- vierter Spieler einbauen

        With _playersCardPictureBoxes(3, 0)
            .Location = New Point(1, 47)
            .Size = New Size(87, 126)
            .Parent = PnlOpp3
            .Name = "Opp31"
            .Image = My.Resources.greencard
            ' die Picturebox soll später die gesamte Größe des Controls, dem es untergeordnet ist, ausfüllen
            .Dock = DockStyle.Fill
        End With
        TableLayoutPanelPlayer3.Controls.Add(_playersCardPictureBoxes(3, 0), 0, 0)

        With _playersCardPictureBoxes(3, 1)
            .Location = New Point(92, 47)
            .Size = New Size(87, 126)
            .Parent = PnlOpp3
            .Name = "Opp32"
            .Image = My.Resources.greencard
            ' die Picturebox soll später die gesamte Größe des Controls, dem es untergeordnet ist, ausfüllen
            .Dock = DockStyle.Fill
        End With
        TableLayoutPanelPlayer3.Controls.Add(_playersCardPictureBoxes(3, 1), 1, 0)

        ' ----- fünfter Spieler einbauen

        With _playersCardPictureBoxes(4, 0)
            .Location = New Point(1, 47)
            .Size = New Size(87, 126)
            .Parent = PnlOpp4
            .Name = "Opp41"
            .Image = My.Resources.greencard
            ' die Picturebox soll später die gesamte Größe des Controls, dem es untergeordnet ist, ausfüllen
            .Dock = DockStyle.Fill
        End With
        TableLayoutPanelPlayer4.Controls.Add(_playersCardPictureBoxes(4, 0), 0, 0)
        With _playersCardPictureBoxes(4, 1)
            .Location = New Point(92, 47)
            .Size = New Size(87, 126)
            .Parent = PnlOpp4
            .Name = "Opp42"
            .Image = My.Resources.greencard
            ' die Picturebox soll später die gesamte Größe des Controls, dem es untergeordnet ist, ausfüllen
            .Dock = DockStyle.Fill
        End With
        TableLayoutPanelPlayer4.Controls.Add(_playersCardPictureBoxes(4, 1), 1, 0)

        ' ----- sechster Spieler einbauen

        With _playersCardPictureBoxes(5, 0)
            .Location = New Point(1, 47)
            .Size = New Size(87, 126)
            .Parent = PnlOpp5
            .Name = "Opp51"
            .Image = My.Resources.greencard
            ' die Picturebox soll später die gesamte Größe des Controls, dem es untergeordnet ist, ausfüllen
            .Dock = DockStyle.Fill
        End With
        TableLayoutPanelPlayer5.Controls.Add(_playersCardPictureBoxes(5, 0), 0, 0)
        With _playersCardPictureBoxes(5, 1)
            .Location = New Point(92, 47)
            .Size = New Size(87, 126)
            .Parent = PnlOpp5
            .Name = "Opp52"
            .Image = My.Resources.greencard
            ' die Picturebox soll später die gesamte Größe des Controls, dem es untergeordnet ist, ausfüllen
            .Dock = DockStyle.Fill
        End With
        TableLayoutPanelPlayer5.Controls.Add(_playersCardPictureBoxes(5, 1), 1, 0)

        ' ----- siebenter Spieler einbauen

        With _playersCardPictureBoxes(6, 0)
            .Location = New Point(1, 47)
            .Size = New Size(87, 126)
            .Parent = PnlOpp6
            .Name = "Opp61"
            .Image = My.Resources.greencard
            ' die Picturebox soll später die gesamte Größe des Controls, dem es untergeordnet ist, ausfüllen
            .Dock = DockStyle.Fill
        End With
        TableLayoutPanelPlayer6.Controls.Add(_playersCardPictureBoxes(6, 0), 0, 0)
        With _playersCardPictureBoxes(6, 1)
            .Location = New Point(92, 47)
            .Size = New Size(87, 126)
            .Parent = PnlOpp6
            .Name = "Opp62"
            .Image = My.Resources.greencard
            ' die Picturebox soll später die gesamte Größe des Controls, dem es untergeordnet ist, ausfüllen
            .Dock = DockStyle.Fill
        End With
        TableLayoutPanelPlayer6.Controls.Add(_playersCardPictureBoxes(6, 1), 1, 0)


        ' ----- achter Spieler einbauen

        With _playersCardPictureBoxes(7, 0)
            .Location = New Point(1, 47)
            .Size = New Size(87, 126)
            .Parent = PnlOpp7
            .Name = "Opp71"
            .Image = My.Resources.greencard
            ' die Picturebox soll später die gesamte Größe des Controls, dem es untergeordnet ist, ausfüllen
            .Dock = DockStyle.Fill
        End With
        TableLayoutPanelPlayer7.Controls.Add(_playersCardPictureBoxes(7, 0), 0, 0)

        With _playersCardPictureBoxes(7, 1)
            .Location = New Point(92, 47)
            .Size = New Size(87, 126)
            .Parent = PnlOpp7
            .Name = "Opp72"
            .Image = My.Resources.greencard
            ' die Picturebox soll später die gesamte Größe des Controls, dem es untergeordnet ist, ausfüllen
            .Dock = DockStyle.Fill
        End With
        TableLayoutPanelPlayer7.Controls.Add(_playersCardPictureBoxes(7, 1), 1, 0)


        ' ----- neunter Spieler einbauen

        With _playersCardPictureBoxes(8, 0)
            .Location = New Point(1, 47)
            .Size = New Size(87, 126)
            .Parent = PnlOpp8
            .Name = "Opp81"
            .Image = My.Resources.greencard
            .Dock = DockStyle.Fill
        End With
        TableLayoutPanelPlayer8.Controls.Add(_playersCardPictureBoxes(8, 0), 0, 0)
        With _playersCardPictureBoxes(8, 1)
            .Location = New Point(92, 47)
            .Size = New Size(87, 126)
            .Parent = PnlOpp8
            .Name = "Opp82"
            .Image = My.Resources.greencard
            ' die Picturebox soll später die gesamte Größe des Controls, dem es untergeordnet ist, ausfüllen
            .Dock = DockStyle.Fill
        End With
        TableLayoutPanelPlayer8.Controls.Add(_playersCardPictureBoxes(8, 1), 1, 0)

        ' ----- zehnter Spieler einbauen

        With _playersCardPictureBoxes(9, 0)
            .Location = New Point(1, 47)
            .Size = New Size(87, 126)
            .Parent = PnlOpp9
            .Name = "Opp91"
            .Image = My.Resources.greencard
            ' die Picturebox soll später die gesamte Größe des Controls, dem es untergeordnet ist, ausfüllen
            .Dock = DockStyle.Fill
        End With
        TableLayoutPanelPlayer9.Controls.Add(_playersCardPictureBoxes(9, 0), 0, 0)

        With _playersCardPictureBoxes(9, 1)
            .Location = New Point(92, 47)
            .Size = New Size(87, 126)
            .Parent = PnlOpp9
            .Name = "Opp92"
            .Image = My.Resources.greencard
            ' die Picturebox soll später die gesamte Größe des Controls, dem es untergeordnet ist, ausfüllen
            .Dock = DockStyle.Fill
        End With
        TableLayoutPanelPlayer9.Controls.Add(_playersCardPictureBoxes(9, 1), 1, 0)


        ' Erstellung der KontextMeneuStrip des Potsize-controls, also jenes Control, welches
        ' die Größe des Pots unterhalb des Names "Potsize" anzeigt

        _potSizeKontextMenuStrip = New ContextMenuStrip With {.ShowImageMargin = False, .ShowCheckMargin = False}

        ' Das Kontextmenü für die PotSize wird hinzugefügt
        GrpPotSize.ContextMenuStrip = _potSizeKontextMenuStrip

        AddHandler _potSizeKontextMenuStrip.Opening, AddressOf PotSizeKontextMenuStrip_Opening

        ' der Event-Handler zeigt die Information an, sodass bei einem Klick das Menu geöffnet wird
        AddHandler GrpPotSize.Click, AddressOf PotSizeKontextMenuStrip_Click
    End Sub


    Private Sub CreateContextMenues()
        ' Festlegung des DropDown-Menus des Optionen-Menüpunkts
        Dim optionsContextMenu As New ToolStripDropDownMenu With {.ShowImageMargin = False, .ShowCheckMargin = False}

        ' Hinzufügen des ersten Items
        AddHandler optionsContextMenu.Items.Add(My.Resources.Sprache.menuOptions).Click, _
            AddressOf OptionsToolStripMenuItemClick
        ' Hinzufügen eines Trennbarers
        optionsContextMenu.Items.Add(New ToolStripSeparator)
        ' Hinzufügen des Items Verlassen
        AddHandler optionsContextMenu.Items.Add(My.Resources.Sprache.menuLeaveTable).Click, _
            AddressOf LeaveTableToolStripMenuItemClick
        ' Item indices are 0 for Options, 1 for the separator and 2 for Leave Table.
        ' UpdateMenuTexts writes to these fixed indices, so inserting an item here means changing
        ' it as well.
        MeltaNiaToolStripMenuItem.DropDown = optionsContextMenu


        ' Festlegung des DropDown-Menus des Spielinfo-Menüpunkts
        Dim gameInfoContextMenu As New ToolStripDropDownMenu With {.ShowImageMargin = False, .ShowCheckMargin = False}
        ' Hinzufügen des ersten Items
        AddHandler gameInfoContextMenu.Items.Add(My.Resources.Sprache.menuShowLog).Click, _
            AddressOf ShowLogToolStripMenuItemClick
        ' Hinzufügen des zweiten Items
        AddHandler gameInfoContextMenu.Items.Add(My.Resources.Sprache.menuStartCalculator).Click, _
            AddressOf StartShowdownCalculatorWithCurrentGamestateToolStripMenuItemClick

        GameInfoToolStripMenuItem.DropDown = gameInfoContextMenu

        ' Festlegung des DropDown-Menus des Statistik-Menüpunkts
        Dim gameStatisticsContextMenu As New ToolStripDropDownMenu With {.ShowImageMargin = False, .ShowCheckMargin = False}
        ' Hinzufügen des ersten Items
        AddHandler gameStatisticsContextMenu.Items.Add(My.Resources.Sprache.menuGameStatistcs).Click, _
            AddressOf GameStatisticsToolStripMenuItemClick
        ' Hinzufügen des zweiten Items
        AddHandler gameStatisticsContextMenu.Items.Add(My.Resources.Sprache.menuGeneralStats).Click, _
            AddressOf GeneralStatisticsToolStripMenuItemClick
        ' zuweisen des items

        StatisticsToolStripMenuItem.DropDown = gameStatisticsContextMenu
    End Sub

    ''' <summary>
    ''' Anzeigen des Menus, welches die besetzten Töpfe anzeigt, falls auf das Potsize-Label geklickt wird.
    ''' </summary>
    Private Sub LblCurrPottSize_Click(ByVal sender As Object, ByVal e As EventArgs) Handles LblCurrPottSize.Click
        _potSizeKontextMenuStrip.Show(New Point(Cursor.Position.X, Cursor.Position.Y))
    End Sub

    ''' <summary>
    ''' Eigegeben Texte auf die jeweilige Sprache schreiben
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub UpdateMenuTexts()
        ' die Menu texte werden abgeändert
        MeltaNiaToolStripMenuItem.DropDownItems(0).Text = My.Resources.Sprache.menuOptions
        ' Index 2, because index 1 is the separator.
        MeltaNiaToolStripMenuItem.DropDownItems(2).Text = My.Resources.Sprache.menuLeaveTable
        GameInfoToolStripMenuItem.DropDownItems(0).Text = My.Resources.Sprache.menuShowLog
        GameInfoToolStripMenuItem.DropDownItems(1).Text = My.Resources.Sprache.menuStartCalculator
        StatisticsToolStripMenuItem.DropDownItems(0).Text = My.Resources.Sprache.menuGameStatistcs
        StatisticsToolStripMenuItem.DropDownItems(1).Text = My.Resources.Sprache.menuGeneralStats


        ' Der wert der min/max-label der trkrate wird hier
        ' nicht aufs neue übergeben, sondern nur von int in string verwandelt
        LblMin.Text = Convert.ToString(TrkRaise.Minimum, CultureInfo.InvariantCulture)
        LblMax.Text = Convert.ToString(TrkRaise.Maximum, CultureInfo.InvariantCulture)
    End Sub

#End Region

#Region "Change Language"
    ''' <summary>
    ''' Menu texts come from the resource class, which follows the thread's CurrentUICulture, while
    ''' every LanguageStrings lookup uses CurrentCulture.TwoLetterISOLanguageName. Both cultures
    ''' must be switched before this runs. The marshalled steps read the culture of the UI thread,
    ''' not of the caller. Derived forms that override this must still call it, or menus, log,
    ''' buttons, headline and tips keep the old language.
    ''' </summary>
    Protected Overridable Sub ChangeCulture()
        ' Dadurch, dass die Strings noch nicht über Sprachen informiert wurden
        ' müssen die Strings immer erneuert werden um die richtiage Sprache auszugeben

        UpdateMenuTexts()
        _pctDetailsBox.ChangeLanguage()
        ' This rebuilds the whole log text from the LanguageStrings kept in TxtLog.Tag and then
        ' has the logic translate its own copy of the log.
        ChangeLanguageLog()

        ' Funktion zum Aktualisieren der Sprache des Userstatistik-Fensters
        _tableLogic.ChangeLanguageStats()

        ' Der textbezogen LanguageCode im Tag des Buttons Call soll angepaßt werden
        ChangeLanguageBtnCall()

        ' Der Textcode im Tag des Buttons Raise soll angepaßt werden
        ChangeLanguageBtnRaise()

        ' der Text welcher vor einem showdown abgefragt wird wird ebenfalls
        ' an neue Sprache angepaßt
        ChangeLanguageTxtMessageAfterHand()

        ' Die Form muss auch an die neue Sprache angepaßt werden
        ChangeLanguageHeadline()

        ' da sich die Sprache des Spiels geändert hat müssen natürlich auch die Tipboxes angepasst
        ' werden.
        ChangeLanguagePotBotsTipsBox()
    End Sub

    Private Sub WriteDetailBoxPercentages(ByVal sender As Object, ByVal e As SingleArrayEventArgs) Handles _
    _tableLogic.WriteDetailBoxPercentagesEvent
        ' Schreibt die prozentuellen Anteile der einzelnen Hands in die  Detailbox

        ' ändern der Detailbox und die Textbox der Prozente
        _pctDetailsBox.WritePercentageString(e.SingleArray)
    End Sub


    ''' <summary>
    ''' Der Separate Delegate und SUbroutine für Updates des Buttons
    ''' </summary>
    Private Delegate Sub ChangeLanguageBtnCallDelegate()

    Private Sub ChangeLanguageBtnCall()
        ' The check uses TableLayoutPanelButtons for the whole button and slider area, for the
        ' same reason: all these controls share the form's thread.
        If TableLayoutPanelButtons.InvokeRequired Then
            Dim inv As New ChangeLanguageBtnCallDelegate(AddressOf ChangeMyLanguageBtnCall)

            Dim init As IAsyncResult = BeginInvoke(inv)
            EndInvoke(init)
        Else
            ChangeMyLanguageBtnCall()
        End If
    End Sub

    ''' <summary>
    ''' Der Separate Delegate und SUbroutine für Updates des Textes
    ''' </summary>
    Private Delegate Sub ChangeLanguageTxtMessageAfterHandDelegate()

    Private Sub ChangeLanguageTxtMessageAfterHand()
        If TableLayoutPanelButtons.InvokeRequired Then
            Dim inv As New ChangeLanguageTxtMessageAfterHandDelegate(AddressOf ChangeMyTxtMessageAfterHand)

            Dim init As IAsyncResult = BeginInvoke(inv)
            EndInvoke(init)
        Else
            ChangeMyTxtMessageAfterHand()
        End If
    End Sub

    ''' <summary>
    ''' Der Separate Delegate und SUbroutine für Updates des Buttons
    ''' </summary>
    Private Delegate Sub ChangeLanguageBtnRaiseDelegate()

    Private Sub ChangeLanguageBtnRaise()
        If TableLayoutPanelButtons.InvokeRequired Then
            Dim inv As New ChangeLanguageBtnRaiseDelegate(AddressOf ChangeMyLanguageBtnRaise)

            Dim init As IAsyncResult = BeginInvoke(inv)
            EndInvoke(init)
        Else
            ChangeMyLanguageBtnRaise()
        End If
    End Sub

    ''' <summary>
    ''' überschrift neu schreiben
    ''' </summary>
    Private Delegate Sub ChangeLanguageHeadlineDelegate()

    Private Sub ChangeLanguageHeadline()
        If InvokeRequired Then
            Dim inv As New ChangeLanguageHeadlineDelegate(AddressOf ChangeMyLanguageHeadline)

            Dim init As IAsyncResult = BeginInvoke(inv)
            EndInvoke(init)
        Else
            ChangeMyLanguageHeadline()
        End If
    End Sub


    ''' <summary>
    ''' Text auf dem Log-Bildschirm ausgeben 
    ''' </summary>
    Private Delegate Sub PrintAndAddToLogDelegate(ByVal logText As LanguageStrings)

    Private Sub PrintAndAddToLog(ByVal logText As LanguageStrings)
        If TxtLog.InvokeRequired Then
            Dim inv As New PrintAndAddToLogDelegate(AddressOf PrintAndAddToMyLog)

            Dim init As IAsyncResult = BeginInvoke(inv, New Object() {logText})
            EndInvoke(init)
        Else
            PrintAndAddToMyLog(logText)
        End If
    End Sub


    ''' <summary>
    ''' Die Sprache des Log-Boxes wird geändert 
    ''' </summary>
    Private Delegate Sub ChangeLanguageLogDelegate()

    Private Sub ChangeLanguageLog()
        If TxtLog.InvokeRequired Then
            Dim inv As New ChangeLanguageLogDelegate(AddressOf ChangeMyLanguageLog)

            Dim init As IAsyncResult = BeginInvoke(inv)
            EndInvoke(init)
        Else
            ChangeMyLanguageLog()
        End If
    End Sub

    Protected Overridable Sub OnUpdatePlayersStackLabel(ByVal sender As Object, ByVal e As PlayerIntegerChangedEventArgs) Handles _
    _tableLogic.UpdatePlayersStackLabelEvent
        ' A Nothing argument is ignored and the label keeps its value.
        If Not e Is Nothing Then
            UpdatePlayersStackLabel(e.PlayerNr, e.ChangedInteger)
        End If
    End Sub

    Private Sub UpdatePlayersStackLabel(ByVal inPlayerNr As Integer, ByVal inStack As Integer)
        ' Label-Text ändern
        If _stackStringLabel(inPlayerNr).InvokeRequired Then
            Dim inv As New UpdateStackStringDelegate(AddressOf UpdateMyStackLabel)

            Dim init As IAsyncResult = BeginInvoke(inv, New Object() {_stackStringLabel(inPlayerNr), inStack})
            EndInvoke(init)
        Else
            UpdateMyStackLabel(_stackStringLabel(inPlayerNr), inStack)
        End If
    End Sub

#End Region

#Region "Bridge Cards"
    Private Sub FlyInBridgeCardImage(ByVal sender As Object, ByVal e As TwoIntegersImageEventArgs) Handles _
    _tableLogic.FlyInBridgeCardImageEvent
        ' eine neue Karte wird angezeigt. die Art [1] der Karte wird
        ' angegeben, der Wert [2] der Karte

        Select Case e.ChangedIntegerOne
            ' Brückenkarte wird umgedreht. 0-2=flop, 3=turn, 4= river
            Case 0
                ' neues Bild erstellen und sichtbar machen
                _flop1.FlyInCard(e.ChangedImage, e.ChangedIntegerTwo)
            Case 1
                ' neues Bild erstellen und sichtbar machen
                _flop2.FlyInCard(e.ChangedImage, e.ChangedIntegerTwo)
            Case 2
                ' neues Bild erstellen und sichtbar machen
                _flop3.FlyInCard(e.ChangedImage, e.ChangedIntegerTwo)
            Case 3
                ' neues Bild erstellen und sichtbar machen
                _turn.FlyInCard(e.ChangedImage, e.ChangedIntegerTwo)
            Case 4
                ' neues Bild erstellen und sichtbar machen
                _river.FlyInCard(e.ChangedImage, e.ChangedIntegerTwo)
            ' Only 0 to 4 are valid: 0 to 2 are the flop, 3 the turn and 4 the river. Any other
            ' index throws, with the index appended to the message.
            Case Else
                ' fehler: der id des Stacks ist nicht im Bereich zwischen 0 und 4
                Throw New InternalErrorException(My.Resources.Sprache.errWrongCardToFly & _
                                                         Convert.ToString(e.ChangedIntegerOne, _
                                                                              CultureInfo.InvariantCulture))
        End Select
    End Sub


    Private Sub ResetAllBridgeCardImages(ByVal sender As Object, ByVal e As EventArgs) Handles _
    _tableLogic.ResetAllBridgeCardImagesEvent
        ' nachdem der Gegener seine Karten abgelegt hat
        ' werden manuell die Controls auf unsichtbar geschaltet
        _flop1.ShowCardImage(Nothing, False)
        _flop2.ShowCardImage(Nothing, False)
        _flop3.ShowCardImage(Nothing, False)
        _turn.ShowCardImage(Nothing, False)
        _river.ShowCardImage(Nothing, False)
    End Sub

#End Region
#Region "Other Delegates "

    ''' <summary>
    ''' Delegates and subroutines for setters of the grid elements
    ''' </summary>
    Private Delegate Sub SetgrdPotBotsTipsBoxDelegate(ByVal row As Integer, ByVal cell As Integer, _
                                                          ByVal inDecision As Decision)

    Private Sub SetgrdPotBotsTipsBox(ByVal sender As Object, ByVal e As TwoIntegersDecisionEventArgs) Handles _
    _tableLogic.SetgrdPotBotsTipsBoxEvent
        If _grdPotBotsTips.InvokeRequired Then
            Dim inv As New SetgrdPotBotsTipsBoxDelegate(AddressOf SetMygrdPotBotsTipsBox)

            Dim init As IAsyncResult = BeginInvoke(inv, _
                                                   New Object() {e.ChangedIntegerOne, e.ChangedIntegerTwo, _
                                                                 e.Decision})
            EndInvoke(init)
        Else
            SetMygrdPotBotsTipsBox(e.ChangedIntegerOne, e.ChangedIntegerTwo, e.Decision)
        End If
    End Sub

    Private Delegate Sub OpenPotSizeKontextMenuStripDelegate(ByVal inPotsList As List(Of String), _
                                                             ByVal inPotDetails As List(Of List(Of String)))

    Private Sub OpenPotSizeKontextMenuStrip(ByVal sender As Object, ByVal e As PotDetailsEventArgs) Handles _
    _tableLogic.OpenPotSizeKontextMenuStripEvent

        If _potSizeKontextMenuStrip.InvokeRequired Then
            Dim inv As New OpenPotSizeKontextMenuStripDelegate(AddressOf OpenMyPotSizeKontextMenuStrip)

            Dim init As IAsyncResult = BeginInvoke(inv, New Object() {e.ExistingPots, e.PlayersInPot})
            EndInvoke(init)
        Else
            OpenMyPotSizeKontextMenuStrip(e.ExistingPots, e.PlayersInPot)
        End If
    End Sub

    ''' <summary>
    ''' Builds the pot menu from scratch each time. inPotsList(0) is the summary line and is
    ''' followed by a separator. With no detail lists, only inPotsList(1) is added, so the list must
    ''' then hold at least two entries. Otherwise pot entry i takes its submenu from inPotDetails(i
    ''' - 1). For example, a list of three strings needs two detail lists: entry 1 uses list 0 and
    ''' entry 2 uses list 1. A shorter detail list throws ArgumentOutOfRangeException.
    ''' </summary>
    Private Sub OpenMyPotSizeKontextMenuStrip(ByVal inPotsList As List(Of String), _
                                              ByVal inPotDetails As List(Of List(Of String)))
        ' Diese Sub initialisiert das Kontextmenu des Potsize-Controls


        ' Löschen der Items der Kontextmenühauptklasse (potsizekontextmenu strip), sodass
        ' neue Items eingefügt werden können. Falls deie Sub erneut durchlaufen wird
        For lOld As Integer = _potSizeKontextMenuStrip.Items.Count - 1 To 0 Step -1
            Dim lOldItem As ToolStripItem = _potSizeKontextMenuStrip.Items(lOld)
            Dim lOldMenuItem As ToolStripMenuItem = TryCast(lOldItem, ToolStripMenuItem)
            If lOldMenuItem IsNot Nothing AndAlso lOldMenuItem.HasDropDownItems Then
                lOldMenuItem.DropDown.Dispose()
            End If
            lOldItem.Dispose()
        Next
        _potSizeKontextMenuStrip.Items.Clear()


        ' Der erste Eintrag des Potsize-Kontextmenus gibt summarisch die Information über die pots aus. also
        ' warviel wirdgesetzt. Dieses Infromationselement wird hinzugefügt
        _potSizeKontextMenuStrip.Items.Add(inPotsList.Item(0))

        ' Hiermit wird das erste item vom Menu getrennt
        _potSizeKontextMenuStrip.Items.Add(New ToolStripSeparator)

        ' Falls nur ein Pot da ist, so kann der Count als null gemessen werden.
        ' eine null bedeutet, dass nur ein Pot da ist und dessen Wert den Rest 
        ' der Liste darstellen
        If inPotDetails.Count = 0 Then
            ' Dieser Pot stellt auch den ersten aktuellen Pot dar und wird daher in diese Liste geschrieben. 
            _potSizeKontextMenuStrip.Items.Add(inPotsList.Item(1))
        Else
            ' Falls mehr als ein contextMenut nötig ist, werden für jeden Topf eine eigene Strip gemacht

            ' Die Elemente des KontextMenus werden ausgegeben, in dem Item für Item aktualisiert wird.
            ' diese Item für Item Abarbeitung ist nötig, da ein MenuItem nur entweder ein Dropdown oder Click
            ' haben kann, aber nicht beides. vom ersten Eintrag steht ja schon der eingesetzte Betrag
            For i As Integer = 1 To inPotsList.Count - 1
                ' Jeder TopfEintrag des Menus als MenuItem des Menus
                Dim lpotItem As ToolStripMenuItem = DirectCast(_potSizeKontextMenuStrip.Items.Add(inPotsList.Item(i)),  _
                    ToolStripMenuItem)

                ' Jeder Topfeintrag des Subelementes des Hauptmenus aufrufen und jedes nicht-leerungselement des
                ' DropDowns als Item hinzufügen
                ' Neuer Context
                Dim iContextItem As New ContextMenuStrip

                ' The separator inserted at index 1 below requires each detail list to hold at
                ' least one string; an empty list makes the Insert throw
                ' ArgumentOutOfRangeException. The first string stays above the separator as the
                ' heading of the submenu.
                Dim ilPotsDetailsItem As List(Of String) = inPotDetails.Item(i - 1)
                For Each iString As String In ilPotsDetailsItem
                    iContextItem.Items.Add(iString)
                Next

                ' Nach dem ersten Eintrag wird eine Separationslinie eingefügt
                iContextItem.Items.Insert(1, New ToolStripSeparator())

                ' Ausschalten der Ränder des Kontextmenus
                iContextItem.ShowImageMargin = False
                iContextItem.ShowCheckMargin = False

                ' Die Zuweisung des Kontextitems in das DropdownMenu des Pots
                lpotItem.DropDown = iContextItem
            Next
            _potSizeKontextMenuStrip.Update()
        End If
    End Sub

    Private Delegate Sub SetTextLblMinMaxDelegate(ByVal txtMin As String, ByVal txtMax As String)

    Private Sub SetTextLblMinMax(ByVal sender As Object, ByVal e As TwoStringsEventArgs) Handles _
        _tableLogic.SetTextLblMinMaxEvent
        If TableLayoutPanelButtons.InvokeRequired Then
            Dim inv As New SetTextLblMinMaxDelegate(AddressOf SetMyTextLblMinMax)

            ' ChangedIntegerOne and ChangedIntegerTwo are shown as the minimum and maximum label
            ' texts exactly as given.
            Dim init As IAsyncResult = BeginInvoke(inv, New Object() {e.ChangedIntegerOne, e.ChangedIntegerTwo})
            EndInvoke(init)
        Else
            SetMyTextLblMinMax(e.ChangedIntegerOne, e.ChangedIntegerTwo)
        End If
    End Sub

    Private Delegate Sub SetMinMaxForTrkRaiseDelegate(ByVal txtMin As Integer, ByVal txtMax As Integer)

    Private Sub SetMinMaxForTrkRaise(ByVal sender As Object, ByVal e As TwoIntegersEventArgs) Handles _
        _tableLogic.SetMinMaxForTrkRaiseEvent
        If TableLayoutPanelButtons.InvokeRequired Then
            Dim inv As New SetMinMaxForTrkRaiseDelegate(AddressOf SetMyMinMaxForTrkRaise)

            Dim init As IAsyncResult = BeginInvoke(inv, New Object() {e.ChangedIntegerOne, e.ChangedIntegerTwo})
            EndInvoke(init)
        Else
            SetMyMinMaxForTrkRaise(e.ChangedIntegerOne, e.ChangedIntegerTwo)
        End If
    End Sub


    ''' <summary>
    ''' Neue Karte [1] anzeigen, falls der Spieler sie anzeigt
    ''' Art [2], Wert[3]
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub FlyInCardImage(ByVal sender As Object, ByVal e As PlayerTwoIntegersImageEventArgs) Handles _
        _tableLogic.FlyInCardImageEvent
        ' This runs on whichever thread raised the event; nothing here switches to the UI thread.
        ' PlayerNr is 0 to 9 and ChangedIntegerOne is 0 or 1.
        _playersCardPictureBoxes(e.PlayerNr, e.ChangedIntegerOne).FlyInCard(e.ChangedImage, e.ChangedIntegerTwo)
    End Sub

    ''' <summary>
    ''' Zeichnen der Prozente auf den Karten des Spielers
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SchreibeProzent(ByVal sender As Object, ByVal e As PlayerSingleEventArgs) Handles _
        _tableLogic.SchreibeProzentEvent
        _playersCardPictureBoxes(e.PlayerNr, 0).SchreibeProzent(e.ChangedSingle)
        _playersCardPictureBoxes(e.PlayerNr, 1).SchreibeProzent(e.ChangedSingle)
    End Sub


    Private Sub SetImageOnPlayersCard(ByVal sender As Object, ByVal e As PlayerIntImageBoolEventArgs) Handles _
    _tableLogic.SetImageOnPlayersCardEvent
        ' Die Bilder werden umgedreht
        _playersCardPictureBoxes(e.PlayerNr, e.ChangedInt).ShowCardImage(e.ChangedImage, e.ChangedBoolean)
    End Sub

    Private Sub SetDealerImage(ByVal sender As Object, ByVal e As PlayerColorBooleanEventArgs) Handles _
    _tableLogic.SetDealerImageEvent
        ' ändern des dealer buttons, wenn der in diesem Spieler enthalten ist

        If _dealerPictureBoxes(e.PlayerNr).InvokeRequired Then
            Dim d As New SetDealerImageDelegate(AddressOf SetMyDealerImage)
            Dim init As IAsyncResult = BeginInvoke(d, _
                                                   New Object() {e.PlayerNr, e.ChangedColor, e.ChangedBoolean})
            EndInvoke(init)

        Else
            SetMyDealerImage(e.PlayerNr, e.ChangedColor, e.ChangedBoolean)
        End If
    End Sub

    Private Delegate Sub SetTxtMessageAfterHandDelegate(ByVal messageAfterHand As LanguageStrings, ByVal inVisible As Boolean)

    ''' <summary>
    ''' ändern der ausgabe unter der apfelgrünen Tafel
    ''' wenn changed true ist, so wird die Nachricht unter der Tafel geändert.
    ''' wenn er false ist, dann wird nur die Sichtbarkeit des Textes zurückgenommen.
    ''' Dies wird etwa bei der Abfrage vor einem Show über den String erledigt.
    ''' </summary>
    Private Sub SetTxtMessageAfterHand(ByVal sender As Object, ByVal e As LanguageStringsBooleanEventArgs) Handles _
    _tableLogic.SetTxtMessageAfterHandEvent
        If TxtMessageAfterHand.InvokeRequired Then
            Dim d As New SetTxtMessageAfterHandDelegate(AddressOf SetMyTxtMessageAfterHand)
            Dim init As IAsyncResult = BeginInvoke(d,  _
                                                   New Object() {e.LanguageStrings, e.ChangedBoolean})
            EndInvoke(init)
        Else
            SetMyTxtMessageAfterHand(e.LanguageStrings, e.ChangedBoolean)
        End If
    End Sub

    Private Delegate Sub SetTextBtnRaiseDelegate(ByVal btnText As LanguageStrings, _
                                                 ByVal inEnabled As Boolean)

    ''' <summary>
    ''' Neuer Delegate vom Control btnRaiseClicked
    ''' </summary>
    Private Sub SetTextBtnRaise(ByVal btnText As LanguageStrings, ByVal inEnabled As Boolean)
        If TableLayoutPanelButtons.InvokeRequired Then
            Dim inv As New SetTextBtnRaiseDelegate(AddressOf SetMyTextBtnRaise)

            Dim init As IAsyncResult = BeginInvoke(inv, New Object() {btnText, inEnabled})
            EndInvoke(init)
        Else
            SetMyTextBtnRaise(btnText, inEnabled)
        End If
    End Sub

    Private Sub SetStackLabelColor(ByVal sender As Object, ByVal e As PlayerColorBooleanEventArgs) Handles _
        _tableLogic.SetStackLabelColorEvent
        If _stackStringLabel(e.PlayerNr).InvokeRequired Then
            Dim inv As New SetStackLabelColorDelegate(AddressOf SetMyStackLabelColor)

            Dim init As IAsyncResult = BeginInvoke(inv, _
                                                   New Object() {_stackStringLabel(e.PlayerNr), e.ChangedColor, _
                                                                 e.ChangedBoolean})
            EndInvoke(init)
        Else
            SetMyStackLabelColor(_stackStringLabel(e.PlayerNr), e.ChangedColor, e.ChangedBoolean)
        End If
    End Sub


    Private Sub SetPlayersPanelBackColor(ByVal sender As Object, ByVal e As PlayerColorEventArgs) Handles _
    _tableLogic.SetPlayersPanelBackColorEvent
        If _playersPanels(e.PlayerNr).InvokeRequired Then
            Dim inv As New SetPlayersPanelBackColorDelegate(AddressOf SetMyPlayersPanelBackColor)

            Dim init As IAsyncResult = BeginInvoke(inv, New Object() {_playersPanels(e.PlayerNr), e.ChangedColor})
            EndInvoke(init)
        Else
            SetMyPlayersPanelBackColor(_playersPanels(e.PlayerNr), e.ChangedColor)
        End If
    End Sub

    ''' <summary>
    ''' Setzen der Hintergrundfarbe des NameLabels des Spielers
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetNameLabelBackColor(ByVal sender As Object, ByVal e As PlayerColorEventArgs) Handles _
        _tableLogic.SetNameLabelBackColorEvent

        ' setzen der Farbe auf Farbe color
        If _nameLabels(e.PlayerNr).InvokeRequired Then
            Dim inv As New SetNameLabelBackColorDelegate(AddressOf SetMyNameLabelBackColor)

            Dim init As IAsyncResult = BeginInvoke(inv, New Object() {_nameLabels(e.PlayerNr), e.ChangedColor})
            EndInvoke(init)
        Else
            SetMyNameLabelBackColor(_nameLabels(e.PlayerNr), e.ChangedColor)
        End If
    End Sub

    ''' <summary>
    ''' Protected and Overridable, and also called directly by DoStartClicked. The name and stack
    ''' labels are marshalled one after the other, each call blocking until the UI thread has run
    ''' it.
    ''' </summary>
    Protected Overridable Sub Activateall(ByVal sender As Object, ByVal e As PlayerBooleanEventArgs) Handles _
    _tableLogic.ActivateallEvent
        ' setzen des Enable-Status des NameLabels des Spielers
        If _nameLabels(e.PlayerNr).InvokeRequired Then
            Dim inv As New SetNameLabelEnabledDelegate(AddressOf EnableMyNameLabel)

            Dim init As IAsyncResult = BeginInvoke(inv, New Object() {e.ChangedBoolean, _nameLabels(e.PlayerNr)})
            EndInvoke(init)
        Else
            EnableMyNameLabel(e.ChangedBoolean, _nameLabels(e.PlayerNr))
        End If

        ' setzen des Enable-Status des StackLabels des Spielers
        If _stackStringLabel(e.PlayerNr).InvokeRequired Then
            Dim inv As New SetStackLabelEnabledDelegate(AddressOf EnableMyStackLabel)

            Dim init As IAsyncResult = BeginInvoke(inv, New Object() {e.ChangedBoolean, _stackStringLabel(e.PlayerNr)})
            EndInvoke(init)
        Else
            EnableMyStackLabel(e.ChangedBoolean, _stackStringLabel(e.PlayerNr))
        End If
    End Sub

    Private Delegate Sub SetPlayersPanelVisibility(ByVal inPanel As Panel, ByVal visible As Boolean)

    Private Sub MakePlayersPanelVisible(ByVal sender As Object, ByVal e As PlayerBooleanEventArgs) Handles _
             _tableLogic.MakePlayersPanelVisibleEvent
        If _playersPanels(e.PlayerNr).InvokeRequired Then
            Dim inv As New SetPlayersPanelVisibility(AddressOf MakeMyPlayersPanelVisible)

            Dim init As IAsyncResult = BeginInvoke(inv, New Object() {_playersPanels(e.PlayerNr), e.ChangedBoolean})
            EndInvoke(init)
        Else
            MakeMyPlayersPanelVisible(_playersPanels(e.PlayerNr), e.ChangedBoolean)
        End If
    End Sub

    Private Sub MakeMyPlayersPanelVisible(ByVal inPanel As Panel, ByVal isVisible As Boolean)
        inPanel.Visible = isVisible
        inPanel.Update()
    End Sub


    ''' <summary>
    ''' Schreiben von "Call bzw. Checken"
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SchreibeCallOrCheck(ByVal sender As Object, ByVal e As PlayerBooleanEventArgs) Handles _
        _tableLogic.SchreibeCallOrCheckEvent
        _playersCardPictureBoxes(e.PlayerNr, 0).SchreibeCallOrCheck(e.ChangedBoolean)
        _playersCardPictureBoxes(e.PlayerNr, 1).SchreibeCallOrCheck(e.ChangedBoolean)
    End Sub

    Private Sub PrintAndAddToLog(ByVal sender As Object, ByVal e As LanguageStringsEventArgs) Handles _
        _tableLogic.PrintAndAddToLogEvent
        If Not e Is Nothing Then
            PrintAndAddToLog(e.LanguageStrings)
        End If
    End Sub

    ''' <summary>
    ''' Turns the action area into the show-or-muck prompt: the message is shown, the button row
    ''' appears, Fold is hidden, Call becomes muck and Raise becomes show and is enabled.
    ''' </summary>
    Private Sub AskQuestion(ByVal sender As Object, ByVal e As LanguageStringsEventArgs) Handles _
        _tableLogic.AskQuestionEvent
        ' der String der frage wird im Tag gespeichert (so kann er umgeändert
        ' werden, wenn die Sprache geändert wird
        SetTxtMessageAfterHand(sender,  _
                               New LanguageStringsBooleanEventArgs(e.LanguageStrings, True))

        ' die Buttons werden sichtbar gemacht
        SetVisibleTableLayoutPanelButtons(sender, New BooleanEventArgs(True))

        SetInvisibilityFoldButton(False)

        ' Festlegen des Buttons auf muck, da auf die Entscheidung
        ' der Anzeigen bzw. des nicht-Anzeigens des Spielers gewartet wird
        ' Setzen des Texts
        Dim ltxtBtnCall As New LanguageStrings("strMuck", True, False)

        ' Der Text wird geändert
        SetTextBtnCall(sender, New LanguageStringsEventArgs(ltxtBtnCall))

        Dim ltxtBtnRaise As New LanguageStrings("strShow", True, False)

        ' der Schalter wird auf Wahr gesetzt
        SetTextBtnRaise(ltxtBtnRaise, True)

        BtnRaise.Tag = ltxtBtnRaise
    End Sub

    Private Delegate Sub SetTextBtnCallDelegate(ByVal btnText As LanguageStrings)

    Private Sub SetTextBtnCall(ByVal sender As Object, ByVal e As LanguageStringsEventArgs) Handles _
        _tableLogic.SetTxtBtnCallEvent
        ' Neuer Delegate vom Control btnCall
        If TableLayoutPanelButtons.InvokeRequired Then
            Dim inv As New SetTextBtnCallDelegate(AddressOf SetMyTextBtnCall)

            Dim init As IAsyncResult = BeginInvoke(inv, New Object() {e.LanguageStrings})
            EndInvoke(init)
        Else
            SetMyTextBtnCall(e.LanguageStrings)
        End If
    End Sub

    Private Sub SchreibeAllIn(ByVal sender As Object, ByVal e As PlayerChangedEventArgs) Handles _
        _tableLogic.SchreibeAllInEvent
        ' Situation all in: Spielerstack= 0 und der/die Gegner 
        ' können nur noch betrag geben/callen/muck zur Gegenseitendeckung
        _playersCardPictureBoxes(e.PlayerNr, 0).SchreibeAllIn()
        _playersCardPictureBoxes(e.PlayerNr, 1).SchreibeAllIn()
    End Sub

    Private Sub SchreibeMuck(ByVal sender As Object, ByVal e As PlayerChangedEventArgs) Handles _
    _tableLogic.SchreibeMuckEvent
        ' die Karten sollen ganz bedeckt werden
        _playersCardPictureBoxes(e.PlayerNr, 0).SchreibeMuck()
        _playersCardPictureBoxes(e.PlayerNr, 1).SchreibeMuck()
    End Sub

    Private Sub SchreibeFold(ByVal sender As Object, ByVal e As PlayerChangedEventArgs) Handles _
        _tableLogic.SchreibeFoldEvent
        ' die infoanzeige "fold" im panel anzeigen
        _playersCardPictureBoxes(e.PlayerNr, 0).SchreibeFold()
        _playersCardPictureBoxes(e.PlayerNr, 1).SchreibeFold()
    End Sub

    Private Sub SchreibeRaise(ByVal sender As Object, ByVal e As PlayerIntegerChangedEventArgs) Handles _
        _tableLogic.SchreibeRaiseEvent
        ' der Betrag wird mit anzeige von raise angezeigt
        _playersCardPictureBoxes(e.PlayerNr, 0).SchreibeRaise(e.ChangedInteger)
        _playersCardPictureBoxes(e.PlayerNr, 1).SchreibeRaise(e.ChangedInteger)
    End Sub

    Private Sub SchreibeAussetzen(ByVal sender As Object, ByVal e As PlayerChangedEventArgs)
        ' der spieler hat ausgesetzt
        _playersCardPictureBoxes(e.PlayerNr, 0).SchreibeAussetzen()
        _playersCardPictureBoxes(e.PlayerNr, 1).SchreibeAussetzen()
    End Sub

    Private Sub SetCurrentImagesAsTags(ByVal sender As Object, ByVal e As PlayerChangedEventArgs) Handles _
_tableLogic.SetCurrentImagesAsTagsEvent
        _playersCardPictureBoxes(e.PlayerNr, 0).SetCurrentImageAsTag()
        _playersCardPictureBoxes(e.PlayerNr, 1).SetCurrentImageAsTag()
    End Sub

    Private Sub ShowCardImageFromTag(ByVal sender As Object, ByVal e As PlayerChangedEventArgs) Handles _
        _tableLogic.ShowCardImageFromTagEvent
        _playersCardPictureBoxes(e.PlayerNr, 0).ShowCardImageFromTag()
        _playersCardPictureBoxes(e.PlayerNr, 1).ShowCardImageFromTag()
    End Sub

    Private Sub ReinitStackPicture(ByVal sender As Object, ByVal e As PlayerChangedEventArgs) Handles _
        _tableLogic.ReinitStackPictureEvent
        _stackPictureBoxes(e.PlayerNr).ReinitStackPicture()
    End Sub


    Private Sub UpdatePotDetailsMenu(ByVal sender As Object, ByVal e As IntegerEventArgs) Handles _
    _tableLogic.UpdatePotDetailsMenuEvent

        If LblCurrPottSize.InvokeRequired Then
            Dim inv As New UpdatePotDetailsMenuDelegate(AddressOf UpdateMyPotDetailsMenu)


            Dim init As IAsyncResult = BeginInvoke(inv, New Object() {e.ChangedInteger})
            EndInvoke(init)
        Else
            UpdateMyPotDetailsMenu(e.ChangedInteger)
        End If
    End Sub

    Private Sub HideQuestion(ByVal sender As Object, ByVal e As EventArgs) Handles _
        _tableLogic.HideQuestionEvent
        If TxtMessageAfterHand.InvokeRequired Then
            Dim inv As New HideQuestionDelegate(AddressOf HideMyQuestion)

            Dim init As IAsyncResult = BeginInvoke(inv, New Object() {sender})
            EndInvoke(init)
        Else
            HideMyQuestion(sender)
        End If
    End Sub

    ''' <summary>
    ''' die Updates der Spielertippbox kann nicht auf Event basieren, da es sonst zu 
    ''' StackOverflow kommt - Event -> Call Spiel Call wiederum neues Event -> Fehler
    ''' Es wird direkt bei der Klassenmethode ausgetauscht.
    ''' </summary>
    ''' <remarks></remarks>
    Private Delegate Sub ChangeLanguageGrdPotBotsTipsBoxDelegate()

    Private Sub ChangeLanguagePotBotsTipsBox()
        If _grdPotBotsTips.InvokeRequired Then
            Dim inv As New ChangeLanguageGrdPotBotsTipsBoxDelegate(AddressOf ChangeMyLanguagePotBotsTipsBox)

            Dim init As IAsyncResult = BeginInvoke(inv)
            EndInvoke(init)
        Else
            ChangeMyLanguagePotBotsTipsBox()
        End If
    End Sub

    ''' <summary>
    ''' React to an event by closing
    ''' </summary>
    Private Sub CloseTable(ByVal sender As Object, ByVal e As EventArgs) Handles _tableLogic.CloseTableEvent
        ' Must be set before Close, because FormClosing reads it to decide whether this close may
        ' go through.
        _closingDone = True
        Close()
    End Sub

    ''' <summary>
    ''' Der Tisch soll verlassen werden. Es sollen keine
    ''' Spieleraktionen mehr möglich sein.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>
    ''' Die Kontrolle über den Leavetable Button erhält mein lokaler Client, welcher
    ''' durch clean und leave tablegame wirklich den Tisch verläßt. Es wird also mein lokaler Client alle
    ''' spielstati löschen
    ''' </remarks>
    Private Sub QuitTable(ByVal sender As Object, ByVal e As EventArgs) Handles _tableLogic.QuitTableEvent
        ' You cannot access form elements or methods from any thread other than the main 
        ' For accessing form elements from a different thread, a delegate is needed which is called by
        ' BeginInvoke
        If Me.InvokeRequired Then
            ' QuitMyTable must run on the UI thread; the result of QuitGame is not used.
            Dim d As New QuitTableDelegate(AddressOf QuitMyTable)
            Dim init As IAsyncResult = BeginInvoke(d)
            EndInvoke(init)
        Else
            QuitMyTable()
        End If
    End Sub

    ''' <summary>
    ''' Delegate for clicking leaveTable button
    ''' </summary>
    ''' <remarks></remarks>
    Private Delegate Sub QuitTableDelegate()

    ''' <summary>
    ''' I have clicked the Leave Table Button
    ''' </summary>
    ''' <remarks>
    ''' The control of QuitTable remains at my local client which will therefore really
    ''' leave the table. So my local client will destroy any game stati.
    ''' </remarks>
    Private Sub QuitMyTable()
        _tableLogic.QuitGame()
    End Sub

    ''' <summary>
    ''' Headline pieces in order: network type, "-", cash game or tournament, "-", small blind, "/",
    ''' big blind, "-", hand label, "#", hand number. The numbers are added as invariant text with
    ''' False as second argument, and the label pieces with True. A network or game type outside the
    ''' listed cases adds nothing. Tag is set before the text, so ChangeMyLanguageHeadline can
    ''' rebuild the title in another language.
    ''' </summary>
    Protected Sub UpdateHeadline()
        ' generisches Erstellen der Form-Überschrift.
        ' Die Überschrift setzt sich aus vielen Elementen zusammen.
        Dim headline As New LanguageStrings

        ' Festlegen der Netzwerkart in die Überschrift
        Select Case _tableLogic.GameType.TypeOfNetwork
            Case NetworkType.Offline
                headline.AddString("strOfflineGame", True, False)
            Case NetworkType.Online
                headline.AddString("strNetworkGame", True, False)
        End Select

        ' Hinzufügen des Divisors "-" in die Überschrift
        headline.AddString("strHeadlineMinus", True, False)

        Select Case _tableLogic.GameType.CashOrTourney
            ' Wenn ein Cash-Game ausgetragen wird
            Case CashOrTounrey.CashGame
                headline.AddString("strCashgame", True, False)
            Case CashOrTounrey.Tournament
                headline.AddString("strTournament", True, False)
        End Select

        ' Hinzufügen des Divisors "-" in die Überschrift
        headline.AddString("strHeadlineMinus", True, False)

        ' Holen der aktuellen Blinds und Hinzufügen zum Headline-Langauge String
        headline.AddString(Convert.ToString(_tableLogic.CurrentHandState.GetSmallBlind, CultureInfo.InvariantCulture), _
                            False, False)


        ' Hinzufügen des Divisors "/" in die Überschrift
        headline.AddString("strHeadlineSlash", True, False)

        ' Holen der aktuellen Blinds und Hinzufügen zum Headline-Langauge String
        headline.AddString(Convert.ToString(_tableLogic.CurrentHandState.GetBigBlind, CultureInfo.InvariantCulture), _
                           False, False)

        ' Hinzufügen des Divisors "-" in die Überschrift
        headline.AddString("strHeadlineMinus", True, False)

        ' Hinzufügen der Hand in die Überschrift
        headline.AddString("strHand", True, False)

        ' Hinzufügen des Divisors "#" in die Überschrift
        headline.AddString("strHeadlineHash", True, True)

        ' Holen der aktuellen Handnumber und Hinzufügen zum Headline-Langauge String
        headline.AddString(Convert.ToString(_tableLogic.CurrentHandState.GetHandNumber, CultureInfo.InvariantCulture), _
                           False, True)

        ' Die Überschrift wird in die Tag-Eigenschaft der From eingetragen
        Tag = headline
        ' Die Überschrift wird in die Text-Eigenschaft der From eingetragen
        SetFormText(headline)
    End Sub

    ''' <summary>
    ''' Zurücksetzen der Raise-TextBox
    ''' </summary>
    Private Delegate Sub ResetRaiseTextBoxDelegate()

    Private Sub ResetRaiseTextBox(ByVal sender As Object, ByVal e As EventArgs) Handles _
        _tableLogic.ResetRaiseTextBoxEvent
        If TableLayoutPanelButtons.InvokeRequired Then
            Dim inv As New ResetRaiseTextBoxDelegate(AddressOf ResetMyRaiseTextBox)

            Dim init As IAsyncResult = BeginInvoke(inv)
            EndInvoke(init)
        Else
            ResetMyRaiseTextBox()
        End If
    End Sub

    ''' <summary>
    ''' The pot label goes back to 0, the log and its language copy are emptied, the headline gets
    ''' the new blinds and hand number, and the message under the board is hidden.
    ''' </summary>
    Private Sub InitForNextHand(ByVal sender As Object, ByVal e As EventArgs) Handles _
        _tableLogic.InitForNextHandEvent
        ' Betrag des Pots auf Null setzen
        UpdatePotDetailsMenu(sender, New IntegerEventArgs(0))

        ' das Log wird gelöscht
        ClearLog()

        ' Die Überschrift wird aktualisiert
        UpdateHeadline()

        ' Textbeschreibung unterhalb der Tabelle in Spielen refreshen, falls diese sichtbar
        ' ist.
        SetTxtMessageAfterHand(sender, New LanguageStringsBooleanEventArgs(New LanguageStrings, False))
    End Sub


    Private Sub ZeichneStack(ByVal sender As Object, ByVal e As PlayerIntegerChangedEventArgs) Handles _
        _tableLogic.ZeichneStackEvent
        ' Die Bilder abscannen und an richtiger Stelle Stapel zeichnen
        _stackPictureBoxes(e.PlayerNr).ZeichneStack(e.ChangedInteger)
    End Sub

    Private Delegate Sub SetBtnHalfPotSizeEnabledDelegate(ByVal inEnabled As Boolean)

    Private Sub SetBtnHalfPotSizeEnabled(ByVal sender As Object, ByVal e As BooleanEventArgs) Handles _
       _tableLogic.SetBtnHalfPotSizeEnabledEvent
        If TableLayoutPanelButtons.InvokeRequired Then
            Dim inv As New SetBtnHalfPotSizeEnabledDelegate(AddressOf SetMyBtnHalfPotSizeEnabled)

            Dim init As IAsyncResult = BeginInvoke(inv, New Object() {e.OnOrOff})
            EndInvoke(init)
        Else
            SetMyBtnHalfPotSizeEnabled(e.OnOrOff)
        End If
    End Sub

    Private Delegate Sub SetBtnPotSizeEnabledDelegate(ByVal inEnabled As Boolean)

    Private Sub SetBtnPotSizeEnabled(ByVal sender As Object, ByVal e As BooleanEventArgs) Handles _
        _tableLogic.SetBtnPotSizeEnabledEvent
        If TableLayoutPanelButtons.InvokeRequired Then
            Dim inv As New SetBtnPotSizeEnabledDelegate(AddressOf SetMyBtnPotSizeEnabled)

            Dim init As IAsyncResult = BeginInvoke(inv, New Object() {e.OnOrOff})
            EndInvoke(init)
        Else
            SetMyBtnPotSizeEnabled(e.OnOrOff)
        End If
    End Sub

    Private Delegate Sub SetVisibleRaiseControlsDelegate(ByVal off As Boolean)

    ''' <summary>
    ''' Delegate für Button Raise, RaiseClicked-Trackbar
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub SetVisibleRaiseControls(ByVal sender As Object, ByVal e As BooleanEventArgs) Handles _
        _tableLogic.SetVisibleRaiseControlsEvent
        If TableLayoutPanelButtons.InvokeRequired Then
            Dim inv As New SetVisibleRaiseControlsDelegate(AddressOf SetMyVisibleRaiseControls)

            Dim init As IAsyncResult = BeginInvoke(inv, New Object() {e.OnOrOff})
            EndInvoke(init)
        Else
            SetMyVisibleRaiseControls(e.OnOrOff)
        End If
    End Sub

    Private Delegate Sub SetVisibleTableLayoutPanelButtonsDelegate(ByVal off As Boolean)

    Private Sub SetVisibleTableLayoutPanelButtons(ByVal sender As Object, ByVal e As BooleanEventArgs) Handles _
        _tableLogic.SetVisibleTableLayoutPanelButtonsEvent
        If TableLayoutPanelButtons.InvokeRequired Then
            Dim inv As New SetVisibleTableLayoutPanelButtonsDelegate(AddressOf SetMyVisibleTableLayoutPanelButtons)

            Dim init As IAsyncResult = BeginInvoke(inv, New Object() {e.OnOrOff})
            EndInvoke(init)
        Else
            SetMyVisibleTableLayoutPanelButtons(e.OnOrOff)
        End If
    End Sub

    Private Delegate Sub SetVisibleTableLayoutPanelDetailBoxDelegate(ByVal off As Boolean)

    Private Sub SetVisibleTableLayoutPanelDetailBox(ByVal sender As Object, ByVal e As BooleanEventArgs) Handles _
        _tableLogic.SetVisibleTableLayoutPanelDetailBoxEvent
        If TableLayoutPanelDetailBox.InvokeRequired Then
            Dim inv As New SetVisibleTableLayoutPanelDetailBoxDelegate(AddressOf SetMyVisibleTableLayoutPanelDetailBox)

            Dim init As IAsyncResult = BeginInvoke(inv, New Object() {e.OnOrOff})
            EndInvoke(init)
        Else
            SetMyVisibleTableLayoutPanelDetailBox(e.OnOrOff)
        End If
    End Sub


    Private Delegate Sub SetInvisibleStartBtnDelegate(ByVal visible As Boolean)

    Protected Sub SetInvisibilityStartButton(ByVal sender As Object, ByVal e As BooleanEventArgs) Handles _
        _tableLogic.SetInvisibilityStartButtonEvent
        If BtnStart.InvokeRequired Then
            Dim inv As New SetInvisibleStartBtnDelegate(AddressOf SetMyInvisibilityStartButton)

            Dim init As IAsyncResult = BeginInvoke(inv, New Object() {e.OnOrOff})
            EndInvoke(init)
        Else
            SetMyInvisibilityStartButton(e.OnOrOff)
        End If
    End Sub

    Private Delegate Sub SetInvisibleStartAgainBtnDelegate(ByVal visible As Boolean)

    Protected Sub SetInvisibleStartAgainButton(ByVal sender As Object, ByVal e As BooleanEventArgs) Handles _
        _tableLogic.SetInvisibleStartAgainButtonEvent
        If BtnStart.InvokeRequired Then
            Dim inv As New SetInvisibleStartAgainBtnDelegate(AddressOf SetMyInvisibleStartAgainButton)

            Dim init As IAsyncResult = BeginInvoke(inv, New Object() {e.OnOrOff})
            EndInvoke(init)
        Else
            SetMyInvisibleStartAgainButton(e.OnOrOff)
        End If
    End Sub
#End Region

#Region "GDI+"

    ''' <summary>
    ''' Paints only the gradient, with no call to the base method.
    ''' </summary>
    Protected Overrides Sub OnPaintBackground(ByVal e As PaintEventArgs)
        ' Farben für Linear Gradiant.
        Dim nowCol As Color = ColorTranslator.FromHtml("#003E00")

        ' prevernting runtime error here
        If Me.ClientRectangle.Width = 0 Or Me.ClientRectangle.Height = 0 Then
            ' LinearGradientBrush throws ArgumentException for a rectangle with zero width or
            ' height, which the client area has when the window is minimised.
            Exit Sub
        End If

        ' The gradient runs at 55 degrees across the whole client area between two fixed colours,
        ' and the brush is disposed after each paint.
        Using ltimeGradientBrush As New Drawing2D.LinearGradientBrush(Me.ClientRectangle, nowCol, _
                                                                      ColorTranslator.FromHtml("#328132"), 55)
            e.Graphics.FillRectangle(ltimeGradientBrush, Me.ClientRectangle)
        End Using
    End Sub

    Private Sub FormTable_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Resize
        ' Without repainting everything, a resize would repaint only the newly exposed strip, and
        ' the gradient computed for the new size would not match the old parts.
        Invalidate()
    End Sub

#End Region

    ''' <summary>
    ''' Shared, because it uses only the startup path and the resource file name.
    ''' </summary>
    Private Shared Sub HelpToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpToolStripMenuItem.Click
        ' opening the help document
        Dim lpath As String = Application.StartupPath
        ' The startup path normally has no trailing backslash, so one is added before the file
        ' name.
        If Not lpath.EndsWith("\", StringComparison.Ordinal) Then
            lpath = lpath + "\"
        End If
        Try
            ' Process.Start opens the file with the program associated with its type.
            Process.Start(lpath + My.Resources.Sprache.strHelpFile)
        Catch ex As Exception When TypeOf ex Is ObjectDisposedException _
                            OrElse TypeOf ex Is System.IO.FileNotFoundException OrElse TypeOf ex Is System.ComponentModel.Win32Exception
            ' Only these three exception types are caught and shown as a message box; any other
            ' exception is not handled here.
            ShowMsgBox(ex.Message, False)
        End Try

    End Sub
End Class
End Namespace

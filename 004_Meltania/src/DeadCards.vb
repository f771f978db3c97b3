''' <summary>
''' A dialog for editing ten dead-card slots. The constructor copies the deck's standard in-use
''' flags and dead cards, so edits stay local until a caller reads them with getDeadCards. Each
''' slot's picture box is found by the name Dead0 to Dead9. Clicking a slot opens ChooseCard and
''' stores the result, where -1 empties the slot. Clear All empties every filled slot and frees its
''' card.
''' </summary>
Public Class DeadCards
    Dim LocalCardsAlreadyInUse() As Boolean
    Dim LocalDeadCards() As Integer
    Dim ChosenLanguage As String
    Dim CardDeck As CardDeck
    Dim DeadCardPictureBoxes(9) As PictureBox
    ' The dead cards to pick, amount always = 10
    Sub New(ByVal InChosenLanguage As String, ByVal InMyCardDeck As CardDeck)
        ' The UI culture is set before InitializeComponent so the form's localized resources load
        ' in the chosen language.
        My.Application.ChangeUICulture(InChosenLanguage)
        Me.CardDeck = InMyCardDeck
        InitializeComponent()

        ' Cloned copies, so choices made here don't change the deck's own arrays while the dialog
        ' is open.
        LocalCardsAlreadyInUse = DirectCast(InMyCardDeck.getCardsAlreadyInUseStandard.Clone(), Boolean())
        LocalDeadCards = DirectCast(InMyCardDeck.getStandardDeadCards.Clone(), Integer())
        ChosenLanguage = InChosenLanguage

        For i As Integer = 0 To 9 Step 1
            Dim TempBox() As Control
            Dim TempPict As PictureBox

            ' The search includes nested containers; TempBox(0) assumes a control with that exact
            ' name exists.
            TempBox = Controls.Find("Dead" & i, True)
            TempPict = DirectCast(TempBox(0), PictureBox)
            DeadCardPictureBoxes(i) = TempPict
            TempPict.Image = GraphicsModul.CallByName(LocalDeadCards(i))
        Next
    End Sub

    Public Function getDeadCards() As Integer()
        ' This is the internal array itself, not a copy; -1 marks an empty slot.
        getDeadCards = LocalDeadCards
    End Function

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub Dead0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Dead0.Click, Dead9.Click, Dead8.Click, Dead7.Click, Dead6.Click, Dead5.Click, Dead4.Click, Dead3.Click, Dead2.Click, Dead1.Click
        Dim TempName As String
        Dim TempNumber As Integer

        TempName = DirectCast(sender, Control).Name
        ' The slot number is the fifth character of the name, e.g. "Dead7" gives 7; this only
        ' works for the single-digit names Dead0 to Dead9.
        TempNumber = CInt(TempName.Substring(4, 1))
        CardClicked(TempNumber)
    End Sub

    Private Sub CardClicked(ByVal inCardNr As Integer)
        Dim TempNumber As Integer
        Dim ChooseCardWindow As ChooseCard

        ChooseCardWindow = New ChooseCard(ChosenLanguage, CardDeck, My.Resources.Sprache.strChooseDeadCard)
        If ChooseCardWindow.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            TempNumber = ChooseCardWindow.GetCardNumber
            ' A result of -1 means no card was picked, so the slot's previous card, if any, is
            ' released.
            If Not TempNumber = -1 Then
                LocalCardsAlreadyInUse(TempNumber) = True
            ElseIf Not LocalDeadCards(inCardNr) = -1 Then
                LocalCardsAlreadyInUse(LocalDeadCards(inCardNr)) = False
            End If
            LocalDeadCards(inCardNr) = TempNumber
            DeadCardPictureBoxes(inCardNr).Image = GraphicsModul.CallByName(TempNumber)
        End If
        ChooseCardWindow.Dispose()
    End Sub

    Private Sub btnClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearAll.Click
        For Tempcounti As Integer = 0 To 9
            ' Empty slots are skipped so -1 is never used as an index into LocalCardsAlreadyInUse.
            If Not LocalDeadCards(Tempcounti) = -1 Then
                DeadCardPictureBoxes(Tempcounti).Image = My.Resources.back
                LocalCardsAlreadyInUse(LocalDeadCards(Tempcounti)) = False
                LocalDeadCards(Tempcounti) = -1
            End If
        Next
    End Sub
End Class

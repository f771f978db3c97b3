' Dialog for choosing up to ten dead cards. It keeps a committed set in _deadCards and a working
' set in _tempDeadCards, plus a working deck that picked cards are dealt from. Each time the form
' is shown, it rebuilds the working deck from the deck it was given and copies the committed slots
' into the working ones. Clicking a picture opens a chooser over the working deck. OK copies the
' working slots into the committed ones, and the CardDeck property returns a fresh copy of the
' working deck.
Imports System.Globalization
Imports Meltania.Common

Namespace Evaluator
Friend Class FormDeadCards
    Private ReadOnly _deadCardPictureBoxes() As PictureBox = New PictureBox(9) {}
    Private _refToEvalCardDeck As CardDeck
    Private _chosenDeadCardDeck As CardDeck
    ''' <summary>
    ''' Committed slots: these are read by callers and changed only by OK, SetDeadCard and
    ''' ClearAllDeadCardsAndCurrentDeck.
    ''' </summary>
    Private ReadOnly _deadCards() As Card = New Card(9) {}
    ''' <summary>
    ''' Working slots edited by clicks and Clear All; they become committed only when OK is pressed.
    ''' </summary>
    Private ReadOnly _tempDeadCards() As Card = New Card(9) {}

    Friend Sub New(ByVal inCardDeck As CardDeck)
        InitializeComponent()

        For number As Integer = 0 To 9
            ' Looks up PctDead0 to PctDead9 by name among the child controls; indexing the result
            ' with (0) throws if one of those names is missing.
            Dim thisPctDead As PictureBox = DirectCast(Me.Controls.Find("PctDead" & Convert.ToString(number,
                                                                                                    CultureInfo.InvariantCulture), True)(0), PictureBox)
            _deadCardPictureBoxes(number) = thisPctDead
            thisPctDead.Image = My.Resources.back
            _deadCards(number) = New Card(-1)
        Next
        _refToEvalCardDeck = inCardDeck         'this is the link back to the CardDeck in the original Form
        _chosenDeadCardDeck = New CardDeck
    End Sub

    Friend ReadOnly Property CardDeck As CardDeck
        Get
            ' Each read replaces the stored reference with a new copy of the working deck, so the
            ' next Shown starts from the deck as it stood at that read.
            _refToEvalCardDeck = New CardDeck(_chosenDeadCardDeck)
            Return _refToEvalCardDeck
        End Get
    End Property

    Friend Function GetDeadCard(ByVal inWhichOne As Integer) As Card
        Return _deadCards(inWhichOne)
    End Function

    Friend Sub SetDeadCard(ByVal inWhichOne As Integer, ByVal inCard As Card)
        ' This writes the committed slot directly and deals the card out of the working deck;
        ' Shown later copies the committed slot into the working one.
        _deadCards(inWhichOne) = _chosenDeadCardDeck.DealCard(inCard)
        _deadCardPictureBoxes(inWhichOne).Image = inCard.Image
    End Sub

    Private Sub BtnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnOK.Click
        For number As Integer = 0 To 9
            ' Commits the working slots, so cards picked in this session are what GetDeadCard
            ' returns afterwards.
            _deadCards(number) = _tempDeadCards(number)
        Next
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub BtnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnCancel.Click
        ' The committed slots stay unchanged, though cards picked in the working deck remain dealt
        ' until Shown rebuilds the deck.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Dead_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PctDead0.Click, PctDead9.Click, PctDead8.Click, PctDead7.Click, PctDead6.Click, PctDead5.Click, PctDead4.Click, PctDead3.Click, PctDead2.Click, PctDead1.Click
        ' "PctDead" is seven characters long, so Substring(7, 1) takes the one digit after it:
        ' "PctDead3" gives 3.
        Dim cardNumber As Integer = Convert.ToInt32(DirectCast(sender, Control).Name.Substring(7, 1), CultureInfo.InvariantCulture)

        CardClicked(cardNumber)
    End Sub

    Private Sub CardClicked(ByVal inCardNr As Integer)
        ' The chooser works on the working deck, so it offers the cards that are still in that
        ' deck.
        Dim chooseCardForm As New FromChooseCard(_chosenDeadCardDeck, My.Resources.Sprache.strChooseDeadCard)

        If chooseCardForm.ShowDialog = DialogResult.OK Then
            Dim thisCard As Card = chooseCardForm.GetCard
            'first give back the card, clicking twice will give back the card, with only one click the card will be dealt normally
            _chosenDeadCardDeck.GiveCardBackToDeck(_tempDeadCards(inCardNr))

            thisCard = _chosenDeadCardDeck.DealCard(thisCard)
            _tempDeadCards(inCardNr) = thisCard
            _deadCardPictureBoxes(inCardNr).Image = thisCard.Image
        End If
        chooseCardForm.Dispose()
    End Sub

    Private Sub BtnClearAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnClearAll.Click
        For number As Integer = 0 To 9
            ' A number of -1 marks an empty slot, so only filled slots hand their card back and
            ' get the card back image.
            If _tempDeadCards(number).Number(True) <> -1 Then
                _deadCardPictureBoxes(number).Image = My.Resources.back
                _chosenDeadCardDeck.GiveCardBackToDeck(_tempDeadCards(number))
                _tempDeadCards(number) = New Card(-1)
            End If
        Next
    End Sub

    ''' <summary>
    ''' The committed slots are cleared along with the working slots, the pictures are left alone,
    ''' and Shown refills the working slots from the committed ones.
    ''' </summary>
    Friend Sub ClearAllDeadCardsAndCurrentDeck()
        For number As Integer = 0 To 9
            _tempDeadCards(number) = New Card(-1)
            _deadCards(number) = New Card(-1)
        Next
        _chosenDeadCardDeck.ClearAllCards()
    End Sub

    Private Sub FormDeadCards_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        ' The working deck is rebuilt on every show, so picks left over from a cancelled session
        ' do not carry over.
        _chosenDeadCardDeck = New CardDeck(_refToEvalCardDeck)
        For number As Integer = 0 To 9
            _deadCardPictureBoxes(number).Image = _deadCards(number).Image
            _tempDeadCards(number) = _deadCards(number)
        Next
    End Sub
End Class
End Namespace

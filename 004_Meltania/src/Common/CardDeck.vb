Imports Meltania.Exceptions
Imports System.Security.Cryptography

Namespace Common
''' <summary>
''' Index i holds New Card(i) for 0 to 51. Index 52 holds the empty card Card(-1), which is returned
''' for value -1 and never marked in use.
''' </summary>
Friend Class CardDeck

    ''' <summary>Holds the 52 cards in the deck. The last card is the 52nd,
    ''' unused one.</summary>
    Private ReadOnly _cards() As Card

    ''' <summary>Generates a new deck of cards, setting all non-used cards
    ''' to unused.</summary>
    Friend Sub New()
        Dim i As Integer

        ReDim _cards(52)

        'Initialise the array, setting all class elements to unused.
        For i = 0 To 51
            _cards(i) = New Card(i)
        Next i
        _cards(52) = New Card(-1)
    End Sub

    ''' <summary>Generates a new deck of cards, cloning the settings of the
    ''' cards.</summary>
    ''' <param name="inCardDeckToClone">Contains the card deck to clone.</param>
    Friend Sub New(inCardDeckToClone As CardDeck)
        Dim i As Integer

        ReDim _cards(52)

        'Initialise the array, setting all class elements to unused and their
        'value as stated in the cardDeck created before.
        For i = 0 To 51
            _cards(i) = New Card(i)
            ' Only InUse is copied. The clone owns new Card objects, so dealing from it leaves the
            ' source deck unchanged.
            _cards(i).InUse = inCardDeckToClone.GetCard(i).InUse
        Next i
        _cards(52) = New Card(-1)
    End Sub

    ''' <summary>Clears all cards and sets their value to unused.</summary>
    Friend Sub ClearAllCards()
        Dim i As Integer

        'Initialise the array, setting all class elements to unused.
        For i = 0 To 51
            _cards(i).InUse = False
        Next i
    End Sub

    ''' <summary>Gives a card back to the deck.</summary>
    ''' <param name="inCard">Contains the card to give back.</param>
    Friend Sub GiveCardBackToDeck(inCard As Card)
        ' -1 is the empty card, which is never marked in use, so there is nothing to give back.
        If inCard(True) <> -1 Then _cards(inCard(True)).InUse = False
    End Sub

    ''' <summary>Deals a card and marks the card as used, returning the
    ''' answer as kev-value.</summary>
    ''' <param name="inCard">Contains the card to deal.</param>
    Friend Function DealCard(inCard As Card) As Card
        Dim toDeal As Integer

        toDeal = inCard(True)

        If toDeal = -1 Then Return _cards(52)

        ' The check comes before marking, so a failed deal leaves the deck as it was.
        If _cards(toDeal).InUse Then
            Throw New InvalidCardException(My.Resources.Sprache.errDealAlreadyInUse)
        End If
        ' always set the card dealt to used, so we do not have to do that in the individual classes anymore.
        _cards(toDeal).InUse = True
        Return _cards(toDeal)
    End Function

    ''' <summary>Deals the pockets, checking if any card is used YET.</summary>
    ''' <param name="inCards">Contains the card to be dealt.</param>
    Friend Sub DealPockets(inCards() As Card)
        Dim i As Integer

        ' Each card is marked before the next one is checked, so passing the same card twice
        ' throws on the second. A failure on the second card leaves the first one marked in use.
        For i = 0 To 1
            Dim toDeal As Integer = inCards(i)(True)
            If toDeal = -1 Then
                Throw New InvalidCardException(My.Resources.Sprache.errEmptyCard)
            End If
            If _cards(toDeal).InUse Then
                Throw New InvalidCardException(My.Resources.Sprache.errDealAlreadyInUse)
            End If
            _cards(toDeal).InUse = True
        Next i
    End Sub

    ''' <summary>Deals the flop, checking if any card is used YET.</summary>
    ''' <param name="inCards">Contains the card to be dealt.</param>
    Friend Sub DealFlop(inCards() As Card)
        Dim i As Integer

        For i = 0 To 2
            Dim toDeal As Integer = inCards(i)(True)
            If toDeal = -1 Then
                Throw New InvalidCardException(My.Resources.Sprache.errEmptyCard)
            End If
            If _cards(toDeal).InUse Then
                Throw New InvalidCardException(My.Resources.Sprache.errDealAlreadyInUse)
            End If
            _cards(toDeal).InUse = True
        Next i
    End Sub

    ''' <summary>Deals and returns the flop.</summary>
    Friend Function DealFlop() As Card()
        Dim inCards(2) As Card, i As Integer

        For i = 0 To 2
            ' Each card is marked in use before the next draw, so the three cards always differ.
            inCards(i) = DealRandomFreeCard()
        Next i

        Return inCards
    End Function

    ''' <summary>Returns the card specified by the integer from kev-value.</summary>
    ''' <param name="inKevValue">Specifies the card to return.</param>
    ''' <returns>The card.</returns>
    ''' <remarks>No error checking takes place!</remarks>
    Friend Function GetCard(inKevValue As Integer) As Card
        Return _cards(inKevValue)
    End Function

    ''' <summary>Deals a random free card and marks it as used.</summary>
    ''' <returns>Returns a random, but free card.</returns>
    Friend Function DealRandomFreeCard() As Card
        ' Using RNGCryptoServiceProvider as a better alternative to rnd().
        ' To get an even distribution, only values up to 208 (a multiple of 52) are accepted.
        Dim byteCollection(0) As Byte
        ' At least one of the 52 cards must be free, otherwise this loop never ends.
        Do
            RandomNumberGenerator.Create().GetNonZeroBytes(byteCollection)
            ' GetNonZeroBytes yields 1 to 255. Keeping 1 to 208 gives each remainder mod 52
            ' exactly four times: 52, 104, 156 and 208 all become 0, and 1, 53, 105 and 157 all
            ' become 1.
            If byteCollection(0) <= 208 Then ' decimal value of 0xD0
                byteCollection(0) = byteCollection(0) Mod 52
                If Not _cards(CInt(byteCollection(0))).InUse Then Exit Do
            End If
        Loop

        _cards(CInt(byteCollection(0))).InUse = True
        Return _cards(CInt(byteCollection(0)))
    End Function
End Class
End Namespace

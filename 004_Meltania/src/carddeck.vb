''' <summary>
''' Records which cards are taken and up to ten dead cards, each in a standard form and a TwoPlusTwo
''' form produced by getTwoPlusTwoPocket. setCardInUse and setDeadCard write both forms together;
''' writing through the arrays returned by the getters bypasses that pairing. The TwoPlusTwo in-use
''' array has 53 entries, indices 0 to 52, against 52 standard ones.
''' </summary>
Public Class CardDeck
    Private cardsInUseStandard(51) As Boolean
    Private cardsInUseTwoPlusTwo(52) As Boolean
    Private DeadCardsStandard(9) As Integer
    Private DeadCardsTwoPlusTwo(9) As Integer

    Sub New()
        For i = 0 To 9
            DeadCardsStandard(i) = -1
            DeadCardsTwoPlusTwo(i) = -1
        Next
    End Sub

    Public Sub setDeadCard(ByVal InWhichCardIndex As Integer, ByVal InCardValue As Integer)
        DeadCardsStandard(InWhichCardIndex) = InCardValue
        DeadCardsTwoPlusTwo(InWhichCardIndex) = getTwoPlusTwoPocket(InCardValue)
    End Sub

    Public Function getDeadCardStandard(ByVal InWhichCardIndex As Integer) As Integer
        Return DeadCardsStandard(InWhichCardIndex)
    End Function

    Public Function getStandardDeadCards() As Integer()
        ' Returns the array itself, not a copy, so changes a caller makes alter this deck's dead
        ' cards directly.
        Return DeadCardsStandard
    End Function

    ''' <summary>
    ''' NewDeadCardValues must have at least ten elements; any beyond index 9 are ignored.
    ''' </summary>
    Public Sub setAllDeadCards(ByVal NewDeadCardValues() As Integer)
        For i = 0 To 9
            setDeadCard(i, NewDeadCardValues(i))
        Next
    End Sub

    Public Sub setCardInUse(ByVal InCard As Integer, ByVal InUsed As Boolean)
        cardsInUseStandard(InCard) = InUsed
        cardsInUseTwoPlusTwo(getTwoPlusTwoPocket(InCard)) = InUsed
    End Sub

    Public Function getCardInUseStandard(ByVal InCard As Integer) As Boolean
        Return cardsInUseStandard(InCard)
    End Function

    Public Function getCardInUseTwoPlusTwo(ByVal InCard As Integer) As Boolean
        Return cardsInUseTwoPlusTwo(InCard)
    End Function

    Public Function getCardsAlreadyInUseStandard() As Boolean()
        Return cardsInUseStandard
    End Function

    Public Function getCardsAlreadyInUseTwoPlusTwo() As Boolean()
        Return cardsInUseTwoPlusTwo
    End Function

End Class

''' <summary>
''' Tracks the five shared board cards, keeping each slot's card both as a standard value and as its
''' getTwoPlusTwoPocket conversion, next to the PictureBox that shows it. A value of -1 marks an
''' empty slot. setBridgeCard is the only writer of the two card arrays, so both encodings change
''' together. ClearAllCards hands occupied cards back to a CardDeck, shows the card back image and
''' resets those slots.
''' </summary>
Public Class bridge
    Private BridgeCardStandard(4) As Integer
    Private BridgeCardTwoPlusTwo(4) As Integer
    Private BridgePictureBoxes(4) As PictureBox

    Sub New(ByVal inBridge0 As PictureBox, ByVal inBridge1 As PictureBox, ByVal inBridge2 As PictureBox, ByVal inBridge3 As PictureBox, ByVal inBridge4 As PictureBox, ByVal inEvalID As UInt32)
        ' Every slot starts at -1, so ClearAllCards skips it until a real card has been set.
        For i = 0 To 4
            setBridgeCard(i, -1)
        Next
        BridgePictureBoxes(0) = inBridge0
        ' All five boxes get the same inEvalID as their Tag.
        BridgePictureBoxes(0).Tag = inEvalID
        BridgePictureBoxes(1) = inBridge1
        BridgePictureBoxes(1).Tag = inEvalID
        BridgePictureBoxes(2) = inBridge2
        BridgePictureBoxes(2).Tag = inEvalID
        BridgePictureBoxes(3) = inBridge3
        BridgePictureBoxes(3).Tag = inEvalID
        BridgePictureBoxes(4) = inBridge4
        BridgePictureBoxes(4).Tag = inEvalID
    End Sub

    Public Sub setBridgeCard(ByVal index As Integer, ByVal cardValue As Integer)
        BridgeCardStandard(index) = cardValue
        BridgeCardTwoPlusTwo(index) = getTwoPlusTwoPocket(cardValue)
    End Sub

    Public Function getBridgeCardStandard(ByVal inwhich As Integer) As Integer
        Return BridgeCardStandard(inwhich)
    End Function

    Public Function getBridgeCardTwoPlusTwo(ByVal inwhich As Integer) As Integer
        Return BridgeCardTwoPlusTwo(inwhich)
    End Function

    Public Function getBridgeCardPicturebox(ByVal inwhich As Integer) As PictureBox
        Return BridgePictureBoxes(inwhich)
    End Function

    Public Sub ClearAllCards(ByVal inCardDeck As CardDeck)
        For i = 0 To 4
            If BridgeCardStandard(i) <> -1 Then
                BridgePictureBoxes(i).Image = My.Resources.back
                inCardDeck.setCardInUse(BridgeCardStandard(i), False)
                setBridgeCard(i, -1)
            End If
        Next

    End Sub


End Class

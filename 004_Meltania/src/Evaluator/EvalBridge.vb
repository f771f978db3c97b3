' Holds five bridge card slots, each shown in its own PictureBox, using the inherited Bridge card
' storage. A new instance either starts empty or takes its cards from an existing Bridge, and
' ClearAllCards hands occupied cards back to a CardDeck.
Imports Meltania.Common

Namespace Evaluator
Friend Class EvalBridge
    Inherits Bridge

    Private ReadOnly _bridgePictureBoxes(4) As PictureBox

    Friend Sub New(inBridge0 As PictureBox, inBridge1 As PictureBox, inBridge2 As PictureBox, inBridge3 As PictureBox, inBridge4 As PictureBox, inBridge As Bridge)
        ' A card value of -1 marks an empty slot, so with no source bridge every slot starts as
        ' Card(-1).
        If inBridge Is Nothing Then
            For i As Integer = 0 To 4
                SetBridgeCard(i, New Card(-1))
            Next
        Else

            For i As Integer = 0 To 4
                SetBridgeCard(i, inBridge.GetBridgeCard(i))
            Next
        End If
        _bridgePictureBoxes(0) = inBridge0
        _bridgePictureBoxes(1) = inBridge1
        _bridgePictureBoxes(2) = inBridge2
        _bridgePictureBoxes(3) = inBridge3
        _bridgePictureBoxes(4) = inBridge4
    End Sub

    Friend Default ReadOnly Property BridgeCardPicturebox(inwhich As Integer) As PictureBox
        Get
            Return _bridgePictureBoxes(inwhich)
        End Get
    End Property

    Friend Sub ClearAllCards(inCardDeck As CardDeck)
        For i As Integer = 0 To 4
            If GetBridgeCard(i)(True) <> -1 Then
                _bridgePictureBoxes(i).Image = My.Resources.back
                ' The card goes back to the deck before its slot is overwritten with Card(-1),
                ' because afterwards the slot no longer refers to it.
                inCardDeck.GiveCardBackToDeck(GetBridgeCard(i))
                SetBridgeCard(i, New Card(-1))
            End If
        Next
    End Sub
End Class
End Namespace

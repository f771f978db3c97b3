Imports Meltania.Gameplay.EventArguments
Namespace Gameplay.Players
''' <summary>
''' AI seat on the hero side. Its pocket cards fly in using their own images.
''' </summary>
Friend Class OfflineAiHeroTablePlayer
    Inherits OfflineAiTablePlayer

    Friend Sub New(ByVal inName As String, ByVal inStack As Integer, ByVal inSeatNumber As Integer, ByVal inTable As TableLogic, ByVal inUsedKi As Ais.Ai)
        MyBase.New(inName, inStack, inSeatNumber, inTable, inUsedKi)
    End Sub

    Protected Overrides Sub MuckMyCards()
        OpenMyCards(True)
    End Sub

    ''' <summary>
    ''' Opens a new picture box of a poker card and flies it into the gamescreen.
    ''' </summary>
    ''' <param name="inWhich">which pocket card</param>
    Friend Overrides Sub FlyInPocketCard(ByVal inWhich As Integer, ByVal inOpenHandedCheat As Boolean)
        ' Folded seats and seats that do not play get no card image.
        If GetStateOfPlayer = Enums.StateOfPlayer.Folded Or GetStateOfPlayer = Enums.StateOfPlayer.Doesntplay Then Exit Sub

        OnFlyInCardImage(Me, New PlayerTwoIntegersImageEventArgs(SeatNumber, inWhich, 2, GetPocket(inWhich).Image))
    End Sub

End Class
End Namespace

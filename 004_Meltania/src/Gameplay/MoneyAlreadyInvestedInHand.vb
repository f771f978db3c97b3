' Keeps a running total of money put into the current hand, one slot per stage of the hand. Totals
' are read per stage or summed over all four slots, and they are cleared between hands.
Namespace Gameplay
Public Class MoneyAlreadyInvestedInHand
    Inherits MarshalByRefObject

    Private ReadOnly _moneyAlreadyInvestedInStages As Integer()
    Friend Sub New()
        _moneyAlreadyInvestedInStages = New Integer(3) {}
    End Sub

    Friend Sub AddMoneyInvested(inStage As Enums.StageOfHand, inMoney As Integer)
        ' PreDeal money is counted under Preflop, so it shows up in that stage's total.
        If inStage = Enums.StageOfHand.PreDeal Then inStage = Enums.StageOfHand.Preflop
        _moneyAlreadyInvestedInStages(inStage) += inMoney
    End Sub

    Public Function GetMoneyInvestedInStage(inStage As Enums.StageOfHand) As Integer
        ' Any stage outside the four slots reads as zero instead of raising an index error.
        If inStage < 0 Or inStage > 3 Then
            Return 0
        Else
            Return _moneyAlreadyInvestedInStages(inStage)
        End If
    End Function

    Public Function GetMoneyInvestedInhand() As Integer
        Dim result As Integer
        For i As Integer = 0 To 3
            result += _moneyAlreadyInvestedInStages(i)
        Next
        Return result
    End Function

    Friend Sub ResetMoneyInvested()
        For i As Integer = 0 To 3
            _moneyAlreadyInvestedInStages(i) = 0
        Next
    End Sub
End Class
End Namespace

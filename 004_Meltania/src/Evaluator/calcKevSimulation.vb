' Random-sampling counterpart of CalcKevEnumeration. It fixes the known pocket and bridge cards
' and draws every unknown one from the free cards, using the 0 to 51 numbering read with argument
' True. Each deal is then evaluated with CalcWinTieStandard. The free set is the deck's InUse
' flags minus the cards of seats NrPlayers to 9, and each sample starts from a copy of it.
Imports System.ComponentModel
Imports Meltania.Common

Namespace Evaluator
Friend Class CalcKevSimulation
    Inherits CalcSimulation

    Sub New(ByVal inSpieleranzahl As Integer, inBridge As Bridge, inPlayers() As Player,
            inCardDeck As CardDeck, inThreadId As Integer, inHugeArray As HugeArray,
            inCalculationManager As CalculationManager)
        MyBase.New(inSpieleranzahl, inBridge, inPlayers, inCardDeck, inThreadId, inHugeArray, inCalculationManager)
    End Sub

    Protected Overrides Sub BackgroundWorkerDoWork(sender As Object, e As DoWorkEventArgs)
        Dim worker As BackgroundWorker = CType(sender, BackgroundWorker)
        SimulateForAllKev(worker, e)
    End Sub

    Private Sub SimulateForAllKev(worker As BackgroundWorker, e As DoWorkEventArgs)
        Dim i As Integer 'Spieler
        Dim j As Integer 'Pocket oder Bridge 1-5
        For i = 0 To NrPlayers - 1
            ' Unknown pockets are copied as -1 here and overwritten with a drawn card in every
            ' sample.
            GetPockets(i, 0) = Players(i).GetPocket(0)(True)
            GetPockets(i, 1) = Players(i).GetPocket(1)(True)
        Next

        For j = 0 To 4
            If Bridge.GetBridgeCard(j)(True) <> -1 Then
                ' Known bridge cards fill slots from 4 downward; the random loop then fills slots
                ' 0 to 4 - Anzahlbridge.
                GetBridgeManipulated(4 - Anzahlbridge) = Bridge.GetBridgeCard(j)(True)
                Anzahlbridge += 1
            End If
        Next

        'Now I create the free cards (from not known opponents).
        Dim cardsInUse(51) As Boolean
        For i = 0 To 51
            Dim tempcard As Card = CardDeck.GetCard(i)
            ' Known pocket and bridge cards are not marked separately; the deck's InUse flags
            ' already cover them.
            cardsInUse(i) = tempcard.InUse
        Next

        For i = NrPlayers To 9
            If Players(i).GetPocket(0)(True) > -1 Then cardsInUse(Players(i).GetPocket(0)(True)) = False
            If Players(i).GetPocket(1)(True) > -1 Then cardsInUse(Players(i).GetPocket(1)(True)) = False
        Next
        Dim TempInUse(51) As Boolean
        Dim card As Integer
        Dim k As ULong
        For k = 1 To NeededCalculationsPerThread
            ' Every 4096th sample checks for cancellation and reports progress.
            If (k And CULng(4095)) = 0 Then
                If worker.CancellationPending Then
                    e.Cancel = True
                    Exit Sub
                Else
                    worker.ReportProgress(0, k)
                End If
            End If
            TempInUse = CType(cardsInUse.Clone(), Boolean())
            For i = 0 To NrPlayers - 1
                For j = 0 To 1
                    If Players(i).GetPocket(j)(True) = -1 Then
                        Do
                            ' Next(0, 52) yields 0 to 51, matching the 52-slot arrays.
                            card = GetNextRandom(0, 52)
                        Loop While TempInUse(card)
                        GetPockets(i, j) = card
                        TempInUse(card) = True
                    End If
                Next
            Next
            For j = 0 To 4 - Anzahlbridge
                Do
                    card = GetNextRandom(0, 52)
                Loop While TempInUse(card)
                GetBridgeManipulated(j) = card
                TempInUse(card) = True
            Next

            Call CalcWinTieStandard()
        Next
        DoAddWinTieFrom1Thread()
    End Sub

End Class
End Namespace

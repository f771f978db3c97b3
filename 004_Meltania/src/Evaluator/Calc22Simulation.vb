' Estimates one thread's share by random sampling. Known pocket and bridge cards are fixed, every
' unknown card is drawn from the cards still free, and each deal is evaluated with the TwoPlusTwo
' routine of CalcSimulation. Cards use the numbering read with argument False, and draws fall
' between 1 and 52, so cardsInUse has 53 slots in order to index up to 52.
Imports System.ComponentModel
Imports Meltania.Common

Namespace Evaluator
Friend Class Calc22Simulation
    Inherits CalcSimulation

    Sub New(ByVal inSpieleranzahl As Integer, inBridge As Bridge, inPlayers() As Player,
            inCardDeck As CardDeck, inThreadId As Integer, inHugeArray As HugeArray,
            inCalculationManager As CalculationManager)
        MyBase.New(inSpieleranzahl, inBridge, inPlayers, inCardDeck, inThreadId, inHugeArray, inCalculationManager)
    End Sub

    Protected Overrides Sub BackgroundWorkerDoWork(sender As Object, e As DoWorkEventArgs)
        Dim worker As BackgroundWorker = CType(sender, BackgroundWorker)
        SimulateForAllTwoPlusTwo(worker, e)
    End Sub

    Private Sub SimulateForAllTwoPlusTwo(worker As BackgroundWorker, e As DoWorkEventArgs)
        'Here the Permutations are calculated and the value of the hands are cached.
        Dim i As Integer 'Spieler
        Dim j As Integer 'Pocket oder Bridge 1-5
        Dim cardsInUse(52) As Boolean
        For i = 0 To NrPlayers - 1
            GetPockets(i, 0) = Players(i).GetPocket(0)(False)
            If GetPockets(i, 0) <> -1 Then cardsInUse(GetPockets(i, 0)) = True
            GetPockets(i, 1) = Players(i).GetPocket(1)(False)
            If GetPockets(i, 1) <> -1 Then cardsInUse(GetPockets(i, 1)) = True
        Next
        For j = 0 To 4
            If Bridge.GetBridgeCard(j)(False) <> -1 Then
                ' Known bridge cards fill slots from the top down, counting Anzahlbridge up from
                ' zero. With three known cards they land in slots 4, 3 and 2, and the draw loop
                ' below fills slots 0 and 1.
                GetBridgeManipulated(4 - Anzahlbridge) = Bridge.GetBridgeCard(j)(False)
                cardsInUse(GetBridgeManipulated(4 - Anzahlbridge)) = True
                Anzahlbridge += 1
            End If
        Next

        'Now I create the free cards (from not known opponents).
        For i = NrPlayers To 9
            ' Cards of seats beyond NrPlayers go back into the pool so they can be drawn.
            If Players(i).GetPocket(0)(False) <> -1 Then cardsInUse(Players(i).GetPocket(0)(False)) = False
            If Players(i).GetPocket(1)(False) <> -1 Then cardsInUse(Players(i).GetPocket(1)(False)) = False
        Next
        Dim TempInUse(52) As Boolean
        Dim card As Integer
        Dim k As ULong
        For k = 1 To NeededCalculationsPerThread
            ' Masking with 4095 keeps the low 12 bits, so cancellation and progress are checked
            ' every 4096 samples (k = 4096, 8192, ...).
            If (k And CULng(4095)) = 0 Then
                If worker.CancellationPending Then
                    e.Cancel = True
                    Exit Sub
                Else
                    worker.ReportProgress(0, k)
                End If
            End If
            ' Each sample starts from a fresh copy of the base set, so cards drawn in one sample
            ' are free again in the next.
            TempInUse = CType(cardsInUse.Clone(), Boolean())
            For i = 0 To NrPlayers - 1
                For j = 0 To 1
                    If Players(i).GetPocket(j)(False) = -1 Then
                        Do
                            ' Next(1, 53) yields 1 to 52. Drawing repeats until a free card turns
                            ' up, so enough free cards must remain.
                            card = GetNextRandom(1, 53)
                        Loop While TempInUse(card)
                        GetPockets(i, j) = card
                        TempInUse(card) = True
                    End If
                Next
            Next
            For j = 0 To 4 - Anzahlbridge
                Do
                    card = GetNextRandom(1, 53)
                Loop While TempInUse(card)
                GetBridgeManipulated(j) = card
                TempInUse(card) = True
            Next

            ' Evaluates the deal now held in GetPockets and GetBridgeManipulated.
            CalcWinTieTwoPlusTwo()
        Next

        DoAddWinTieFrom1Thread()

    End Sub

End Class

End Namespace

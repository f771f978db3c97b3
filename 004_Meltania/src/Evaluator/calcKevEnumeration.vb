' Runs one thread's share of an exhaustive enumeration on a BackgroundWorker with the standard
' routines of CalcEnumeration. Setup matches the TwoPlusTwo variant, except that cards are marked
' by deck position and read with argument True. After moving the permutation forward, it computes
' 21 values per evaluated seat with Calc7AllNew and stores them in _cardvalue. That table is
' passed to every batch; batches hold at most 30000 permutations, and cancellation is checked
' between them.
Imports System.ComponentModel
Imports Meltania.Common

Namespace Evaluator
Friend Class CalcKevEnumeration
    Inherits CalcEnumeration
    ''' <summary>
    ''' Rows are seats 0 to 9; the columns hold the 21 values Calc7AllNew produces for that seat.
    ''' </summary>
    Private ReadOnly _cardvalue As Integer(,)
    Private Const ItersinDllCallEnumStandard As Integer = 30000

    Sub New(ByVal inSpieleranzahl As Integer, inBridge As Bridge, inPlayers() As Player,
            inCardDeck As CardDeck, inThreadId As Integer, inHugeArray As HugeArray,
            inCalculationManager As CalculationManager)
        MyBase.New(inSpieleranzahl, inBridge, inPlayers, inCardDeck, inThreadId, inHugeArray, inCalculationManager)
        _cardvalue = New Integer(9, 20) {}
        MaxIterationsInThatDllCall = ItersinDllCallEnumStandard
    End Sub

    Protected Overrides Sub BackgroundWorkerDoWork(sender As Object, e As DoWorkEventArgs)
        Dim worker As BackgroundWorker = CType(sender, BackgroundWorker)
        EnumerateForAllKev(worker, e)
    End Sub

    Private Sub EnumerateForAllKev(worker As BackgroundWorker, e As DoWorkEventArgs)
        Dim Itera As ULong = 1
        Dim i As Integer 'Spieler
        For i = 0 To 51
            Dim localCard As Card = CardDeck.GetCard(i)
            If localCard.InUse Then
                ' Marks by deck position i, whereas the TwoPlusTwo variant uses the index the card
                ' reports.
                GetCardsInUseManipulated()(i) = 1
            End If
        Next
        For i = NrPlayers To 9
            If Players(i).GetPocket(0)(True) >= 0 Then GetCardsInUseManipulated()(Players(i).GetPocket(0)(True)) = 0
            If Players(i).GetPocket(1)(True) >= 0 Then GetCardsInUseManipulated()(Players(i).GetPocket(1)(True)) = 0
        Next
        CreateFirstPermutation(True)
        Dim k As Integer
        Dim isOnlyBridge = CheckIfOnlyBridge()
        Dim diffPerm As ULong
        Dim permCreatedOverall As ULong = 0
        If isOnlyBridge Then
            Do
                ' Chunked forward move as in the TwoPlusTwo variant; Min makes the total land
                ' exactly on ForwardIterationsPerThread so the equality test ends the loop.
                diffPerm = Math.Min(ForwardIterationsPerThread - permCreatedOverall, MaxItersinDllCombination)
                DoMakePermOnlyBridgeVb(diffPerm)
                permCreatedOverall += diffPerm
                If worker.CancellationPending Then
                    e.Cancel = True
                    Exit Sub
                End If
            Loop Until permCreatedOverall = ForwardIterationsPerThread
        Else
            Do
                diffPerm = Math.Min(ForwardIterationsPerThread - permCreatedOverall, MaxItersinDllCombination)
                DoMakePermVb(diffPerm)
                permCreatedOverall += diffPerm
                If worker.CancellationPending Then
                    e.Cancel = True
                    Exit Sub
                End If
            Loop Until permCreatedOverall = ForwardIterationsPerThread
        End If
        Dim cardvalue(20) As Integer
        For i = 0 To NrPlayers - 1
            ' Winnervalue is set to 9999 before Calc7AllNew runs. The single scratch array is
            ' refilled for each seat and copied into row i.
            Winnervalue(i) = 9999
            Calc7AllNew(i, cardvalue)
            For k = 0 To 20
                _cardvalue(i, k) = cardvalue(k)
            Next
        Next
        SetWinTieForFirstRound(True)
        If isOnlyBridge Then
            Do
                SetItersInThatDllCall()
                If worker.CancellationPending Then
                    e.Cancel = True
                    Exit Sub
                Else
                    worker.ReportProgress(0, Itera)
                End If
                ' Both batch routines receive the same _cardvalue table built above.
                MakePermAndCalcOnlyBridge(_cardvalue)
                Itera += CULng(IterationsInThatDllCall)
            Loop Until LeaveLoop
        Else
            Do
                SetItersInThatDllCall()
                If worker.CancellationPending Then
                    e.Cancel = True
                    Exit Sub
                Else
                    worker.ReportProgress(0, Itera)
                End If
                MakePermAndCalc(_cardvalue)
                Itera += CULng(IterationsInThatDllCall)
            Loop Until LeaveLoop
        End If
        ' Reached only without cancellation, since every cancel path exits before it.
        DoAddWinTieFrom1Thread()
    End Sub
End Class
End Namespace

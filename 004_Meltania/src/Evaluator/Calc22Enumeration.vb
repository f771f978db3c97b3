' Runs one thread's share of an exhaustive enumeration on a BackgroundWorker, using the TwoPlusTwo
' routines of CalcEnumeration. It marks the cards in use and frees the pocket cards of seats
' NrPlayers to 9. It then creates the first permutation and moves it forward by
' ForwardIterationsPerThread. After that it evaluates in batches of at most 100000 until
' LeaveLoop, checking for cancellation between batches, and finally adds this thread's results.
Imports System.ComponentModel
Imports Meltania.Common

Namespace Evaluator
Friend Class Calc22Enumeration
    Inherits CalcEnumeration
    Private Const ItersinDllCallEnumTwoPlusTwo As Integer = 100000
    Sub New(ByVal inSpieleranzahl As Integer, inBridge As Bridge, inPlayers() As Player,
            inCardDeck As CardDeck, inThreadId As Integer, inHugeArray As HugeArray,
            inCalculationManager As CalculationManager)
        MyBase.New(inSpieleranzahl, inBridge, inPlayers, inCardDeck, inThreadId, inHugeArray, inCalculationManager)
        MaxIterationsInThatDllCall = ItersinDllCallEnumTwoPlusTwo
    End Sub

    Protected Overrides Sub BackgroundWorkerDoWork(sender As Object, e As DoWorkEventArgs)
        Dim worker As BackgroundWorker = CType(sender, BackgroundWorker)
        EnumerateForAllTwoPlusTwo(worker, e)
    End Sub

    Private Sub EnumerateForAllTwoPlusTwo(worker As BackgroundWorker, e As DoWorkEventArgs)
        Dim Itera As ULong = 1
        Dim i As Integer
        For i = 0 To 51
            Dim localCard As Card = CardDeck.GetCard(i)
            If localCard.InUse Then
                ' The index comes from the card itself, read with argument False, not from its
                ' deck position i.
                GetCardsInUseManipulated()(localCard(False)) = 1
            End If
        Next
        ' Seats NrPlayers to 9 are not evaluated, so any pocket cards they hold are marked free
        ' again.
        For i = NrPlayers To 9
            If Players(i).GetPocket(0)(False) >= 0 Then GetCardsInUseManipulated()(Players(i).GetPocket(0)(False)) = 0
            If Players(i).GetPocket(1)(False) >= 0 Then GetCardsInUseManipulated()(Players(i).GetPocket(1)(False)) = 0
        Next
        CreateFirstPermutation(False)
        Dim isOnlyBridge = CheckIfOnlyBridge()
        Dim diffPerm As ULong
        Dim permCreatedOverall As ULong = 0
        If isOnlyBridge Then
            Do
                ' Steps to this thread's starting permutation in chunks of at most
                ' MaxItersinDllCombination; for example, 250000 steps with a limit of 100000 run
                ' as 100000, 100000 and 50000. Min makes the total land exactly on
                ' ForwardIterationsPerThread, which the equality test needs, and zero steps run as
                ' one empty chunk.
                diffPerm = Math.Min(ForwardIterationsPerThread - permCreatedOverall, MaxItersinDllCombination)
                DoMakePermOnlyBridgeTwoPlusTwoVb(diffPerm)
                permCreatedOverall += diffPerm
                If worker.CancellationPending Then
                    e.Cancel = True
                    Exit Sub
                End If
            Loop Until permCreatedOverall = ForwardIterationsPerThread
        Else
            Do
                diffPerm = Math.Min(ForwardIterationsPerThread - permCreatedOverall, MaxItersinDllCombination)
                DomakePermTwoPlusTwoVb(diffPerm)
                permCreatedOverall += diffPerm
                If worker.CancellationPending Then
                    e.Cancel = True
                    Exit Sub
                End If
            Loop Until permCreatedOverall = ForwardIterationsPerThread
        End If
        ' Hand lookups and the first-round result must exist before the batch loop, which
        ' continues from them.
        For i = 0 To NrPlayers - 1
            DoLookupHand(i)
        Next
        SetWinTieForFirstRound(False)

        If isOnlyBridge Then
            Do
                SetItersInThatDllCall()
                If worker.CancellationPending Then
                    e.Cancel = True
                    Exit Sub
                End If
                ' Itera starts at 1 and grows by each batch size, so progress shows how many
                ' permutations have been handled.
                worker.ReportProgress(0, Itera)
                MakePermAndCalcOnlyBridgeTwoPlusTwo()
                Itera += CULng(IterationsInThatDllCall)
            Loop Until LeaveLoop
        Else
            Do
                SetItersInThatDllCall()
                If worker.CancellationPending Then
                    e.Cancel = True
                    Exit Sub
                End If
                worker.ReportProgress(0, Itera)
                MakePermAndCalcTwoPlusTwo()
                Itera += CULng(IterationsInThatDllCall)
            Loop Until LeaveLoop
        End If

        ' Reached only when LeaveLoop ends the loop, because every cancel path exits earlier; a
        ' cancelled thread therefore adds nothing.
        DoAddWinTieFrom1Thread()
    End Sub

End Class

End Namespace

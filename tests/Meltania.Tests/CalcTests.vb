Imports System.ComponentModel
Imports System.IO
Imports System.Numerics
Imports System.Reflection
Imports System.Threading
Imports Meltania.Common
Imports Meltania.Evaluator

''' <summary>
''' The native calc library through UnmanagedCode: hand classes, the best five of seven, and the
''' win/tie counts CalculationManager collects from it by enumeration and by simulation.
''' </summary>
Public Class CalcTests

    ''' <summary>
    ''' The 2+2 table, built once per test run. HugeArray takes no path, so its file goes to a temp
    ''' folder (set through the private field) and is deleted again; the table stays in memory.
    ''' </summary>
    Private Shared ReadOnly HandRanks As New Lazy(Of HugeArray)(AddressOf BuildHandRanks)

    Public Sub New()
        Module1.UnmanagedCode = New My64BitSafeNativeMethods
    End Sub

    <Fact>
    Public Sub Calc5GivesTheFirstAndLastClassOfEveryCategory()
        Dim hands(,) As Object = {
            {"AH KH QH JH TH", 1}, {"5H 4H 3H 2H AH", 10},
            {"AH AD AS AC KH", 11}, {"2H 2D 2S 2C 3H", 166},
            {"AH AD AS KC KH", 167}, {"2H 2D 2S 3C 3H", 322},
            {"AH KH QH JH 9H", 323}, {"7D 5D 4D 3D 2D", 1599},
            {"AH KD QS JC TH", 1600}, {"5H 4D 3S 2C AH", 1609},
            {"AH AD AS KC QH", 1610}, {"2H 2D 2S 4C 3H", 2467},
            {"AH AD KS KC QH", 2468}, {"3H 3D 2S 2C 4H", 3325},
            {"AH AD KS QC JH", 3326}, {"2H 2D 5S 4C 3H", 6185},
            {"AH KD QS JC 9H", 6186}, {"7H 5D 4S 3C 2H", 7462}}
        For i As Integer = 0 To hands.GetUpperBound(0)
            Dim c As Integer() = KevInts(CStr(hands(i, 0)))
            Assert.Equal(CInt(hands(i, 1)), Module1.UnmanagedCode.Calc5(c(0), c(1), c(2), c(3), c(4)))
        Next
    End Sub

    <Fact>
    Public Sub Calc6AndCalc7RateTheBestFive()
        Dim c As Integer() = KevInts("AH AS 2C 7D 9H TS")
        ' A pair of aces with T, 9, 7.
        Assert.Equal(3463, Module1.UnmanagedCode.Calc6(c(0), c(1), c(2), c(3), c(4), c(5)))
        ' The self-test of FormWelcome: four deuces with a ten.
        c = KevInts("2H 2D 2S 2C TH 3H 4H")
        Assert.Equal(159, Module1.UnmanagedCode.Calc7(c(0), c(1), c(2), c(3), c(4), c(5), c(6)))
        c = KevInts("KH KD 2H 3H 4H 5H 9C")
        Assert.Equal(Module1.UnmanagedCode.Calc5(c(0), c(2), c(3), c(4), c(5)), Module1.UnmanagedCode.Calc7(c(0), c(1), c(2), c(3), c(4), c(5), c(6)))
    End Sub

    <Fact>
    Public Sub WhichComb7NamesTheRowOfTheBestFive()
        ' Pockets first, then the board; row 0 is the board alone, row 20 the pockets and the flop.
        Dim c As Integer() = KevInts("2C 3D AH KH QH JH TH")
        Assert.Equal(0, Module1.UnmanagedCode.WhichComb7(c(0), c(1), c(2), c(3), c(4), c(5), c(6)))
        c = KevInts("AH KH QH JH TH 2C 3D")
        Assert.Equal(20, Module1.UnmanagedCode.WhichComb7(c(0), c(1), c(2), c(3), c(4), c(5), c(6)))
        ' Three aces with K and 7 leave out the deuce (1) and the three (6): row 10.
        c = KevInts("AS 2C AH AD KC 7D 3S")
        Assert.Equal(10, Module1.UnmanagedCode.WhichComb7(c(0), c(1), c(2), c(3), c(4), c(5), c(6)))
    End Sub

    <Fact>
    Public Sub EnumerationByStandardCountsTheReferenceShowdowns()
        CheckReferenceShowdowns(True)
    End Sub

    <Fact>
    Public Sub EnumerationByTwoPlusTwoCountsTheReferenceShowdowns()
        CheckReferenceShowdowns(False)
    End Sub

    <Fact>
    Public Sub SimulationLandsNearTheExactShares()
        ' AhAs, KdKc, 5h5d on 2c 7d 9h: exactly 733, 79 and 91 of 903 deals.
        For Each standard As Boolean In {True, False}
            Dim result(,) As ULong = Calculate(standard, 200000, "2C 7D 9H", "AH AS", "KD KC", "5H 5D")
            Assert.InRange(result(0, 0) / 200000.0, 733 / 903.0 - 0.01, 733 / 903.0 + 0.01)
            Assert.InRange(result(1, 0) / 200000.0, 79 / 903.0 - 0.01, 79 / 903.0 + 0.01)
            Assert.InRange(result(2, 0) / 200000.0, 91 / 903.0 - 0.01, 91 / 903.0 + 0.01)
            Assert.Equal(200000UL, result(0, 0) + result(1, 0) + result(2, 0))
        Next
    End Sub

#Region "Helpers"

    Private Shared Sub CheckReferenceShowdowns(inStandard As Boolean)
        Assert.Equal({42UL, 0UL, 2UL, 0UL}, Flatten(Calculate(inStandard, 0, "2C 7D 9H TS", "AH AS", "KD KC")))
        Assert.Equal({907UL, 0UL, 83UL, 0UL}, Flatten(Calculate(inStandard, 0, "2C 7D 9H", "AH AS", "KD KC")))
        Assert.Equal({733UL, 0UL, 79UL, 0UL, 91UL, 0UL}, Flatten(Calculate(inStandard, 0, "2C 7D 9H", "AH AS", "KD KC", "5H 5D")))
        Assert.Equal({42UL, 2UL, 0UL, 2UL}, Flatten(Calculate(inStandard, 0, "2H 3H 4H 5H", "KH KD", "KS KC")))
    End Sub

    Private Shared Function KevInts(inCards As String) As Integer()
        Return inCards.Split(" "c).Select(Function(name) Card.GetCardNrByName(name).KevInt).ToArray()
    End Function

    ''' <summary>Wins and ties of each player in a row.</summary>
    Private Shared Function Flatten(inWinTie(,) As ULong) As ULong()
        Dim values As New List(Of ULong)
        For i As Integer = 0 To inWinTie.GetUpperBound(0)
            values.Add(inWinTie(i, 0))
            values.Add(inWinTie(i, 1))
        Next
        Return values.ToArray()
    End Function

    ''' <summary>
    ''' Runs CalculationManager as the calculator does: enumeration of every deal when
    ''' inIterations is 0, else a simulation of that many deals. Returns its win/tie table.
    ''' </summary>
    Private Shared Function Calculate(inStandard As Boolean, inIterations As ULong, inBoard As String, ParamArray inPockets As String()) As ULong(,)
        Dim deck As New CardDeck
        Dim bridge As New EvalBridge(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        Dim board As String() = inBoard.Split(" "c)
        For i As Integer = 0 To board.Length - 1
            bridge.SetBridgeCard(i, deck.DealCard(Card.GetCardNrByName(board(i))))
        Next
        Dim players(9) As Player
        For i As Integer = 0 To 9
            players(i) = New EvalPlayer(i, Nothing, Nothing, Nothing)
        Next
        For i As Integer = 0 To inPockets.Length - 1
            Dim pocket As String() = inPockets(i).Split(" "c)
            players(i).SetPocket(deck.DealCard(Card.GetCardNrByName(pocket(0))), 0)
            players(i).SetPocket(deck.DealCard(Card.GetCardNrByName(pocket(1))), 1)
        Next

        Dim simulate As Boolean = inIterations > 0
        Dim needed As BigInteger = If(simulate, New BigInteger(inIterations), CalculationManager.CalculateNeededPerms(players, bridge, inPockets.Length, Nothing))
        Dim waiter As New CalculationWaiter
        Dim manager As New CalculationManager(inPockets.Length, bridge, players, deck, simulate, inStandard, waiter,
                                              If(inStandard, Nothing, HandRanks.Value), 4, needed)
        ' Without a context the workers report on pool threads, so this thread can just wait.
        Dim oldContext As SynchronizationContext = SynchronizationContext.Current
        SynchronizationContext.SetSynchronizationContext(Nothing)
        Try
            manager.BeginCalculationForAllThreads()
        Finally
            SynchronizationContext.SetSynchronizationContext(oldContext)
        End Try
        Assert.True(waiter.Done.Wait(TimeSpan.FromMinutes(2)))
        Assert.Null(waiter.ErrorMessage)
        Return manager.GetWinTieOverAll()
    End Function

    Private Shared Function BuildHandRanks() As HugeArray
        Dim folder As String = Path.Combine(Path.GetTempPath(), "CalcTests" & Path.GetRandomFileName())
        Directory.CreateDirectory(folder)
        Dim table As New HugeArray
        GetType(HugeArray).GetField("_pathToHugeFile", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(table, Path.Combine(folder, "HandRanks.dat"))
        Try
            Using worker As New BackgroundWorker With {.WorkerReportsProgress = True}
                Assert.True(table.CreateArray(worker, New CancelEventArgs))
            End Using
        Finally
            HugeArray.IsCreationInProgress = False
            Directory.Delete(folder, True)
        End Try
        Return table
    End Function

    ''' <summary>Signals when all workers have finished, or the first error.</summary>
    Private Class CalculationWaiter
        Implements ICalculation

        Friend ReadOnly Done As New ManualResetEventSlim
        Friend ErrorMessage As String

        Public Sub UpdateProgressBar() Implements ICalculation.UpdateProgressBar
        End Sub

        Public Sub CalculationCanceled() Implements ICalculation.CalculationCanceled
            ErrorMessage = "canceled"
            Done.Set()
        End Sub

        Public Sub CalculationError(inErrorMessage As String) Implements ICalculation.CalculationError
            ErrorMessage = inErrorMessage
            Done.Set()
        End Sub

        Public Sub CalculationCompleted() Implements ICalculation.CalculationCompleted
            Done.Set()
        End Sub
    End Class

#End Region

End Class

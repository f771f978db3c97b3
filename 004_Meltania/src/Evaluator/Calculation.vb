' Serves as the base for one worker thread of a multi-threaded win/tie calculation. Each instance
' owns a BackgroundWorker whose DoWork body a subclass supplies. Subclasses feed card arrays
' through the protected Do... wrappers, which add the shared player count, lookup array and this
' instance's win/tie table before calling Module1.UnmanagedCode. At the end of its work a subclass
' hands the table to the CalculationManager with DoAddWinTieFrom1Thread. Progress events write
' this worker's round count into the manager's array at slot _threadId, and completion tells the
' manager that one more thread has finished. The manager sets NeededCalculationsPerThread and
' ForwardIterationsPerThread before it calls BeginCalculation.
Imports Meltania.Common
Imports System.ComponentModel

Namespace Evaluator

Friend MustInherit Class Calculation
    Implements IDisposable

#Region "Memberdeclarations"

    'Backgroundworker, that does the calculation
    Private _backgroundWorker As BackgroundWorker
    Private ReadOnly _nrPlayers As Integer
    Private ReadOnly _bridge As Bridge
    Private ReadOnly _players As Player()
    Private ReadOnly _cardDeck As CardDeck
    ''' <summary>
    ''' Slot of this worker in the manager's rounds-done array; the manager passes 0 up to its
    ''' ThreadsStarted value.
    ''' </summary>
    Private ReadOnly _threadId As Integer
    Private ReadOnly _hugeArray As HugeArray
    Private ReadOnly _calculationManager As CalculationManager

    ''' <summary>
    ''' Per-player counters with one row for each of up to ten seats: column 0 counts wins and
    ''' column 1 counts ties. The whole table also goes by reference to the unmanaged routines, and
    ''' the manager later adds all three columns into its totals.
    ''' </summary>
    Private ReadOnly _winTie(9, 2) As ULong

    'if the neeed permutations is high enough, then instead of full calculation
    'random simulation is chosen to save calculation time
    Friend Const SimualteIfHigherThanThis As ULong = 15000000

    'to avoid timeouts in the management dll each dll call is limited
    'to calculate this much permutations
    Friend Const MaxItersinDllCombination As ULong = 10000000

#End Region

#Region "ProtectedSubs"

    ''' <summary>
    ''' The handlers are attached here, before BeginCalculation can run the worker, so no DoWork,
    ''' progress or completion event can be missed. The arrays and objects passed in are kept as
    ''' references and are shared with the other workers built by the same manager.
    ''' </summary>
    Protected Sub New(ByVal inSpieleranzahl As Integer, ByVal inBridge As Bridge, ByVal inPlayers() As Player,
                      ByVal inCardDeck As CardDeck, ByVal inThreadId As Integer, ByVal inHugeArray As HugeArray,
                      ByVal inCalculationManager As CalculationManager)
        _calculationManager = inCalculationManager
        _backgroundWorker = New BackgroundWorker() With {
                                    .WorkerReportsProgress = True,
                                    .WorkerSupportsCancellation = True
                                    }

        AddHandler _backgroundWorker.DoWork, AddressOf BackgroundWorkerDoWork
        AddHandler _backgroundWorker.ProgressChanged, AddressOf BackgroundWorkerProgressesChanged
        AddHandler _backgroundWorker.RunWorkerCompleted, AddressOf BackGroundWorkerWorkCompleted


        _nrPlayers = inSpieleranzahl
        _bridge = inBridge
        _players = inPlayers
        _cardDeck = inCardDeck
        _threadId = inThreadId
        _hugeArray = inHugeArray
    End Sub

    Protected ReadOnly Property NrPlayers As Integer
        Get
            Return _nrPlayers
        End Get
    End Property

    Protected ReadOnly Property Bridge As Bridge
        Get
            Return _bridge
        End Get
    End Property

    Protected Function Players() As Player()
        Return _players
    End Function

    Protected ReadOnly Property CardDeck As CardDeck
        Get
            Return _cardDeck
        End Get
    End Property

    Protected ReadOnly Property HugeArray As HugeArray
        Get
            Return _hugeArray
        End Get
    End Property

    ''' <summary>
    ''' whichIndex is a player row and must lie in 0..9, or an IndexOutOfRangeException is thrown.
    ''' </summary>
    Protected Sub IncrementWin(ByVal whichIndex As Integer)
        _winTie(whichIndex, 0) += 1
    End Sub

    Protected Sub IncrementTie(ByVal whichIndex As Integer)
        _winTie(whichIndex, 1) += 1
    End Sub


    ''' <summary>
    ''' The TwoPlusTwo wrappers pass the HugeArray's integer array as the lookup table, while the
    ''' other wrappers pass the caller's inCardvalue table instead. inMyMaxIterationsInThatDllCall
    ''' caps the work done by one call, in line with MaxItersinDllCombination.
    ''' </summary>
    Protected Sub DoMakePermAndCalcOnlyBridgeTwoPlusTwo(ByVal inIteratedCards As Integer(), ByVal inCardsInUseManipulated As Integer(),
                                        ByVal inManipulateTheseCards As Integer(), ByVal inArraySize As Integer,
                                        ByVal inMyMaxIterationsInThatDllCall As Integer)

        Module1.UnmanagedCode.MakePermAndCalcOnlyBridgeTwoPlusTwo(inIteratedCards, inCardsInUseManipulated,
                                                        inManipulateTheseCards, inArraySize,
                                                        _nrPlayers, _hugeArray.GetHugeIntegerArray,
                                                          _winTie, inMyMaxIterationsInThatDllCall)
    End Sub

    '   If was calculated, increment won or tie by one
    Protected Sub DoMakePermAndCalcTwoPlusTwo(ByVal inIteratedCards As Integer(), ByVal inCardsInUseManipulated As Integer(),
                                        ByVal inManipulateTheseCards As Integer(), ByVal inArraySize As Integer,
                                        ByVal inMyMaxIterationsInThatDllCall As Integer)

        Module1.UnmanagedCode.MakePermAndCalcTwoPlusTwo(inIteratedCards, inCardsInUseManipulated,
                                                        inManipulateTheseCards, inArraySize,
                                                        _nrPlayers, _hugeArray.GetHugeIntegerArray,
                                                          _winTie, inMyMaxIterationsInThatDllCall)

    End Sub

    Protected Sub DoMakePermAndCalcOnlyBridge(ByVal inCardvalue(,) As Integer, ByVal inIteratedCards As Integer(),
                                       ByVal inCardsInUseManipulated As Integer(),
                                       ByVal inManipulateTheseCards As Integer(), ByVal inArraySize As Integer,
                                       ByVal inMyMaxIterationsInThatDllCall As Integer)

        Module1.UnmanagedCode.MakePermAndCalcOnlyBridge(inIteratedCards, inCardsInUseManipulated,
                                                        inManipulateTheseCards, inArraySize,
                                                        _nrPlayers, inCardvalue,
                                                        _winTie,
                                                        inMyMaxIterationsInThatDllCall)

    End Sub

    '   If was calculated, increment won or tie by one
    Protected Sub DoMakePermAndCalc(ByVal inCardvalue(,) As Integer, ByVal inIteratedCards As Integer(),
                                    ByVal inCardsInUseManipulated As Integer(),
                                    ByVal inManipulateTheseCards As Integer(), ByVal inArraySize As Integer,
                                    ByVal inWinnerValue As Integer(), ByVal inMyMaxIterationsInThatDllCall As Integer)

        Module1.UnmanagedCode.MakePermAndCalc(inIteratedCards, inCardsInUseManipulated,
                                              inManipulateTheseCards, inArraySize,
                                              _nrPlayers, inCardvalue, inWinnerValue,
                                              _winTie,
                                              inMyMaxIterationsInThatDllCall)

    End Sub


    ''' <summary>
    ''' Evaluates one fixed board, inBridgeManipulated, against the given pockets and adds the
    ''' outcome to _winTie.
    ''' </summary>
    Protected Sub DoCalcWinTieTwoPlusTwo(ByVal inBridgeManipulated As Integer(), ByVal inPockets(,) As Integer)
        Module1.UnmanagedCode.CalcWinTieTwoPlusTwo(inBridgeManipulated, inPockets, _nrPlayers,
                                                   _hugeArray.GetHugeIntegerArray, _winTie)
    End Sub

    Protected Sub DoCalcWinTieStandard(ByVal inBridgeManipulated As Integer(), ByVal inPockets(,) As Integer)
        Module1.UnmanagedCode.CalcWinTieStandard(inBridgeManipulated, inPockets, _nrPlayers, _winTie)
    End Sub

#End Region

#Region "Properties and Functions"

    Friend Property ForwardIterationsPerThread As ULong
    Friend Property NeededCalculationsPerThread As ULong


    ''' <summary>
    ''' Returns True only when the worker was running. CancelAsync only sets CancellationPending, so
    ''' the subclass's DoWork has to check it and stop. The manager counts the True results to
    ''' decide whether anything was cancelled.
    ''' </summary>
    Friend Function CancelBackGroundWorker() As Boolean
        If _backgroundWorker.IsBusy Then
            _backgroundWorker.CancelAsync()
            Return True
        Else
            Return False
        End If
    End Function

    Friend ReadOnly Property BackGroundWorkerBusy As Boolean
        Get
            Return _backgroundWorker.IsBusy
        End Get
    End Property


    ''' <summary>
    ''' The percentage value is ignored, and UserState must hold a count convertible to UInt64, or
    ''' Convert throws. Example: a UserState of 264 from thread 1 sets GetRoundsDone()(1) = 264
    ''' before the progress bar is refreshed.
    ''' </summary>
    Private Sub BackgroundWorkerProgressesChanged(ByVal sender As Object, ByVal e As ProgressChangedEventArgs)
        _calculationManager.GetRoundsDone()(_threadId) = Convert.ToUInt64(e.UserState, System.Globalization.CultureInfo.InvariantCulture)
        _calculationManager.UpdateProgressBar()
    End Sub

    ''' <summary>
    ''' The finished count is raised before CalculationCompletedBy1Thread runs. This order lets the
    ''' last thread see the full count and trigger CalculationCompleted; reversed, no thread would
    ''' meet the ThreadsStarted + 1 check.
    ''' </summary>
    Private Sub BackGroundWorkerWorkCompleted(ByVal sender As Object, ByVal e As AsyncCompletedEventArgs)
        _calculationManager.AddOneFinishedThread()
        _calculationManager.CalculationCompletedBy1Thread(e)
    End Sub

    ''' <summary>
    ''' RunWorkerAsync throws an InvalidOperationException if the worker is still busy, so each
    ''' instance runs one calculation at a time.
    ''' </summary>
    Friend Sub BeginCalculation()
        _backgroundWorker.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' The manager adds this table to its totals under a lock. Calling this more than once per run
    ''' would count the same results again.
    ''' </summary>
    Protected Sub DoAddWinTieFrom1Thread()
        _calculationManager.AddWinTieFrom1Thread(_winTie, _nrPlayers)
    End Sub

    ''' <summary>
    ''' Subclasses put the whole calculation here. It runs on a thread-pool thread, so it should
    ''' touch shared state only through the manager's locked methods.
    ''' </summary>
    Protected MustOverride Sub BackgroundWorkerDoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs)


#End Region

#Region "DISPOSER"
    ''' <summary>
    ''' Set after the first Dispose call so that repeated calls do nothing.
    ''' </summary>
    Private _alreadyDisposed As Boolean

    ' Public implementation of Dispose pattern callable by consumers.
    Friend Sub Dispose() Implements System.IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    ' Protected implementation of Dispose pattern.
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' After disposal _backgroundWorker is Nothing, so CancelBackGroundWorker,
        ' BackGroundWorkerBusy and BeginCalculation must not be called afterwards.
        If Not _alreadyDisposed Then
            If disposing Then
                If _backgroundWorker IsNot Nothing Then
                    _backgroundWorker.Dispose()
                    _backgroundWorker = Nothing
                End If
            End If
        End If
        _alreadyDisposed = True
    End Sub

#End Region
End Class
End Namespace

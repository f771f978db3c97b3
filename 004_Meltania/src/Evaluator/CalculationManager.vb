Imports Meltania.Common
Imports Meltania.Enums
Imports Meltania.Gameplay.Players
Imports System.ComponentModel
Imports System.Numerics
Imports System.Threading

Namespace Evaluator

'   This class is collecting the results from the different calculation
'   threads and distributes the work to the calculation threads
Friend Class CalculationManager

    Private ReadOnly _calculations() As Calculation
    Private ReadOnly _roundsDone() As ULong
    'the number of finished threads
    Private _nrThreadsFinished As Integer
    Private ReadOnly _winTieOverAll(,) As ULong
    Private _startOfCalc As Long
    Private ReadOnly _neededPerms As ULong
    Private _nrThreadsStarted As Integer
    Private ReadOnly _caller As ICalculation

    ''' <summary>
    ''' These locks are Shared, so all manager instances serialize on them. RoundsDoneLock guards
    ''' _winTieOverAll, CalculationsLock guards _nrThreadsFinished and WinTieOverAllLock guards
    ''' _resultsAreReady.
    ''' </summary>
    Private Shared ReadOnly RoundsDoneLock As New Object
    Private Shared ReadOnly WinTieOverAllLock As New Object
    Private Shared ReadOnly CalculationsLock As New Object

    Private ReadOnly _whoCalledMe As Integer

    Private ReadOnly _nrPlayers As Integer
    Private ReadOnly _standard As Boolean
    Private ReadOnly _simulate As Boolean

    Private _resultsAreReady As Boolean


    '   constructor
    '   Arguments: inSimulate: if true than randomly picked cards combinations where simulated
    '              inStandardMethod: Method "Kev Standart" else the TwoPlusTwo method
    Friend Sub New(ByVal inSpieleranzahl As Integer, ByVal inBridge As Bridge,
                   ByVal inPlayers() As Player, ByVal inCardDeck As CardDeck,
                   ByVal inSimulate As Boolean, ByVal inStandardMethod As Boolean,
                   ByVal inCaller As ICalculation, ByVal inHugeArray As HugeArray,
                   ByVal inWhoCalled As Integer, ByVal inNeededPerms As BigInteger)

        _nrPlayers = inSpieleranzahl
        _whoCalledMe = inWhoCalled
        _simulate = inSimulate
        _standard = inStandardMethod
        ' The explicit BigInteger to ULong conversion throws OverflowException when inNeededPerms
        ' exceeds ULong.MaxValue.
        _neededPerms = CType(inNeededPerms, ULong)

        ' One row per player, with wins in column 0 and ties in column 1.
        ReDim _winTieOverAll(inSpieleranzahl - 1, 2)


        'set caller for progressbar updates
        _caller = inCaller

        ' This is the highest worker index, not the count. With 4 cores it is 3, and four workers
        ' are created at indexes 0 to 3.
        _nrThreadsStarted = Environment.ProcessorCount - 1

        ReDim _calculations(_nrThreadsStarted)
        ReDim _roundsDone(_nrThreadsStarted)

        For i As Integer = 0 To _nrThreadsStarted

            If inSimulate Then
                'calculate using monte carlo method
                If inStandardMethod Then
                    _calculations(i) = New CalcKevSimulation(inSpieleranzahl, inBridge, inPlayers, inCardDeck, i, inHugeArray, Me)
                Else
                    _calculations(i) = New Calc22Simulation(inSpieleranzahl, inBridge, inPlayers, inCardDeck, i, inHugeArray, Me)
                End If
            Else
                'calculate using full enumeration
                If inStandardMethod Then
                    _calculations(i) = New CalcKevEnumeration(inSpieleranzahl, inBridge, inPlayers, inCardDeck, i, inHugeArray, Me)
                Else
                    _calculations(i) = New Calc22Enumeration(inSpieleranzahl, inBridge, inPlayers, inCardDeck, i, inHugeArray, Me)
                End If
            End If
        Next

    End Sub

    '  this constructor is used from the player
    '  to calculate win tie probability for himself
    Friend Sub New(ByVal inSpieleranzahl As Integer, ByVal inBridge As Bridge, ByVal inPlayers As IEnumerable(Of TablePlayer),
                   ByVal inCardDeck As CardDeck,
                   ByVal inStandardMethod As Boolean,
                   ByVal inCaller As ICalculation, ByVal inHugeArray As HugeArray,
                   ByVal inWhoCalled As Integer,
                   ByVal inPlayer As TablePlayer,
                   ByVal inSpeedfactor As Byte)

        ' Fixed at 10 seats, so inPlayers must not hold more than 10 players.
        Dim arrayParam(9) As Player

        _nrPlayers = inSpieleranzahl
        _whoCalledMe = inWhoCalled
        _standard = inStandardMethod

        ReDim _winTieOverAll(inSpieleranzahl - 1, 2)

        Dim summcard As CardDeck

        'set caller for progressbar updates
        _caller = inCaller

        Dim main As Integer = 0
        Dim last As Integer = 9
        ' Active players are packed upward from index 0 and folded or non-playing ones downward
        ' from 9. Slots in between stay Nothing, and after the loop main is the number of active
        ' players.
        For Each p As TablePlayer In inPlayers
            'might be that they have to be processed from
            'different sides; let's for now assume "from the left side"
            If p.GetStateOfPlayer = StateOfPlayer.Folded Or p.GetStateOfPlayer = StateOfPlayer.Doesntplay Then
                'starting from the last position fill with unactive TablePlayers
                arrayParam(last) = p
                last -= 1
            Else
                'staring from position 0 fill with active TablePLayers
                arrayParam(main) = p
                main += 1
            End If
        Next

        'Set changes to the cards in the deck,
        If inPlayer IsNot Nothing Then

            'for every player just make a dummy with no PublicPocket
            For i As Integer = 0 To main - 1
                'since all players share the same address space within
                'the Player class, PublicPocket will be erased for all players
                If arrayParam(i) IsNot inPlayer Then
                    ' Every other active player becomes a dummy with unknown pockets, so only
                    ' inPlayer's hand is fixed and the opponents' hands are enumerated or sampled.
                    arrayParam(i) = inPlayer.CloneAsDummyWithNoCardsSelected
                End If
            Next

            ' A new deck with inPlayer's two pocket cards and the five bridge slots dealt.
            ' inCardDeck is ignored on this path.
            summcard = New CardDeck()
            summcard.DealCard(inPlayer.GetPocket(0))
            summcard.DealCard(inPlayer.GetPocket(1))
            For i As Integer = 0 To 4
                summcard.DealCard(inBridge.GetBridgeCard(i))
            Next
        Else
            summcard = inCardDeck
        End If


        '  Calculating now the needed permutations
        _neededPerms = CType(CalculateNeededPerms(arrayParam, inBridge, inSpieleranzahl, Nothing), ULong)

        '"Else case" random simulation if neded permutations are proven
        'to be higher than the threshold from Calculation.SimualteIfHigherThanThis
        If _neededPerms > Calculation.SimualteIfHigherThanThis Then
            '   if needed to calculate too many permutations,
            '   set simulation to true and deminish neededPermutations
            _simulate = True
            ' The product is computed as Integer, and at most 255 * 50,000 = 12,750,000, so it
            ' fits. A speed factor of 4 gives 200,000 samples, and this count becomes the divisor
            ' in GetPercentagesArray.
            _neededPerms = Convert.ToUInt64(SpeedConstant * inSpeedfactor, System.Globalization.CultureInfo.InvariantCulture)

        Else
            _simulate = False
        End If

        _nrThreadsStarted = Environment.ProcessorCount - 1

        ReDim _calculations(_nrThreadsStarted)
        ReDim _roundsDone(_nrThreadsStarted)

        For i As Integer = 0 To _nrThreadsStarted
            If _simulate Then
                'calculate using monte carlo method
                If inStandardMethod Then
                    _calculations(i) = New CalcKevSimulation(inSpieleranzahl, inBridge, arrayParam, summcard, i,
                                                             inHugeArray, Me)
                Else
                    _calculations(i) = New Calc22Simulation(inSpieleranzahl, inBridge, arrayParam, summcard, i,
                                                            inHugeArray, Me)
                End If
            Else
                'calculate using full enumeration
                If inStandardMethod Then
                    _calculations(i) = New CalcKevEnumeration(inSpieleranzahl, inBridge, arrayParam, summcard, i,
                                                              inHugeArray, Me)
                Else
                    _calculations(i) = New Calc22Enumeration(inSpieleranzahl, inBridge, arrayParam, summcard, i,
                                                             inHugeArray, Me)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Percentages are relative to _neededPerms, so the workers' results must add up to it, and
    ''' loss is the remainder. For example, 300 wins and 50 ties out of 1,000 give 30, 5 and 65. A
    ''' _neededPerms of 0 yields NaN or infinity, not an exception.
    ''' </summary>
    Friend Function GetPercentagesArray() As Single(,)
        Dim prcArray(_nrPlayers - 1, 2) As Single

        For i As Integer = 0 To _nrPlayers - 1
            prcArray(i, 0) = Convert.ToSingle(_winTieOverAll(i, 0) / (_neededPerms / 100.0))
            prcArray(i, 1) = Convert.ToSingle(_winTieOverAll(i, 1) / (_neededPerms / 100.0))
            prcArray(i, 2) = 100.0F - prcArray(i, 0) - prcArray(i, 1)
        Next

        Return prcArray
    End Function


    Friend ReadOnly Property WhoCalled As Integer
        Get
            Return _whoCalledMe
        End Get
    End Property

    '   If this method finished EndIndex-BeginIndex+1 rounds
    '   Then increment the number of threads, that finished calculation
    Friend Sub AddOneFinishedThread()
        SyncLock (CalculationsLock)
            _nrThreadsFinished += 1
        End SyncLock
    End Sub

    '   Returns the calculated WinTieOverAll-result
    Friend Function GetWinTieOverAll() As ULong(,)
        Return _winTieOverAll
    End Function

    Friend ReadOnly Property ThreadsStarted As Integer
        Get
            Return _nrThreadsStarted
        End Get
    End Property

    Friend ReadOnly Property NeededPerms As ULong
        Get
            Return _neededPerms
        End Get
    End Property

    Friend ReadOnly Property StartOfCalc As Long
        Get
            Return _startOfCalc
        End Get
    End Property

    Friend Function GetRoundsDone() As ULong()
        Return _roundsDone
    End Function

    '   Begins calculations for all threads
    '       
    '   If number of needed permutations is < Environment.ProcessorCount, then 
    '   set _nrThreadsStarted to 0; this has to be done here, because 
    '   _nrThreadStarted is used for the workflow
    Friend Sub BeginCalculationForAllThreads()
        ' Fewer permutations than cores means only worker 0 runs, for example a count of 1 on 8
        ' cores. This must come before CalcIterationsPerThread and the start loop, since both read
        ' _nrThreadsStarted, as does the completion check.
        If _neededPerms < Environment.ProcessorCount Then
            _nrThreadsStarted = 0
        End If

        CalcIterationsPerThread()

        For i As Integer = 0 To _nrThreadsStarted
            _calculations(i).BeginCalculation()
        Next

        ' Ticks are taken after all workers are started, so setup time is not included.
        _startOfCalc = DateTime.Now.Ticks
    End Sub

    '   Cancel all still running calculations
    Friend Function CancelAllCalculationThreads() As Boolean

        Dim cancelCalculation As Integer = 0

        For i As Integer = 0 To _nrThreadsStarted
            If _calculations(i) IsNot Nothing Then

                If _calculations(i).CancelBackGroundWorker() Then
                    cancelCalculation += 1
                End If
            End If
        Next

        If cancelCalculation > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    Friend Function StillBusy() As Boolean
        '   Are BackGround calculations still running?
        For i As Integer = 0 To _nrThreadsStarted
            If _calculations(i) IsNot Nothing Then
                If _calculations(i).BackGroundWorkerBusy Then
                    Return True
                End If
            End If
        Next
        Return False
    End Function

    '   Add the result of one calculation thread to 
    '   _winTieOverAll; This method is called in every
    '   calculation thread.
    Friend Sub AddWinTieFrom1Thread(ByVal inWinTie(,) As ULong, ByVal inSpieleranzahl As Integer)
        SyncLock (RoundsDoneLock)
            For i As Integer = 0 To inSpieleranzahl - 1
                For k As Integer = 0 To 2
                    _winTieOverAll(i, k) += inWinTie(i, k)
                Next
            Next
        End SyncLock
    End Sub

    Friend Sub UpdateProgressBar()
        _caller.UpdateProgressBar()
    End Sub


    '   If all threads finished the calculations, update the player
    '   and the label
    Friend Sub CalculationCompletedBy1Thread(ByVal e As AsyncCompletedEventArgs)
        ' Errors and cancellations are forwarded per worker, so the caller can receive them once
        ' for each worker.
        If e.Error IsNot Nothing Then
            _caller.CalculationError(e.Error.Message)
        ElseIf e.Cancelled Then
            _caller.CalculationCanceled()
        Else
            ' Completion requires every started worker, indexes 0 to _nrThreadsStarted, to have
            ' finished.
            If _nrThreadsFinished >= Convert.ToInt32(_nrThreadsStarted) + 1 Then
                'it could happen, that this code is execute 2 times (sometimes it occured twice)
                SyncLock WinTieOverAllLock
                    If _resultsAreReady Then
                        Return
                    Else
                        _resultsAreReady = True
                    End If
                End SyncLock

                '   Here we are, if and only if all threads finished calculation
                _caller.CalculationCompleted()

            End If
        End If
    End Sub

    '   Calculates how many calculations each thread has to do
    Private Sub CalcIterationsPerThread()
        If _simulate Then
            '   if SIMULATION
            Dim iterationsPerThread As ULong = (_neededPerms) \ Convert.ToUInt64(ThreadsStarted + 1, System.Globalization.CultureInfo.InvariantCulture)
            ' Worker 0 also takes the remainder. For example, 200,003 over 4 workers gives 50,003,
            ' 50,000, 50,000 and 50,000.
            Dim mod1 As ULong = (_neededPerms) Mod Convert.ToUInt64(ThreadsStarted + 1)

            For i As Integer = 0 To ThreadsStarted
                _calculations(i).NeededCalculationsPerThread = iterationsPerThread
            Next

            _calculations(0).NeededCalculationsPerThread += mod1
        Else
            ' if FULL CALCULATION
            _calculations(0).NeededCalculationsPerThread = _neededPerms \ Convert.ToUInt64(ThreadsStarted + 1, System.Globalization.CultureInfo.InvariantCulture)
            ' With ThreadsStarted = 0 this is the same object as worker 0, which then takes all of
            ' _neededPerms.
            _calculations(ThreadsStarted).NeededCalculationsPerThread = _calculations(0).NeededCalculationsPerThread

            If ThreadsStarted <> 0 Then
                'If only AA(2) are on hand, then ThreadsStarted = 0
                Dim faktor As Double
                If _standard Then
                    faktor = 0.1
                Else
                    faktor = 0.35
                End If


                Dim difference As ULong = Convert.ToUInt64(_calculations(0).NeededCalculationsPerThread * faktor,
                                                           System.Globalization.CultureInfo.InvariantCulture)
                Dim mod1 As ULong = difference Mod Convert.ToUInt64(2, System.Globalization.CultureInfo.InvariantCulture)
                difference \= Convert.ToUInt64(2, System.Globalization.CultureInfo.InvariantCulture)
                ' Halves the difference, rounding up.
                difference += mod1

                _calculations(0).NeededCalculationsPerThread += difference
                _calculations(ThreadsStarted).NeededCalculationsPerThread -= difference

                'they should be constant interspersed 
                '   (comes first resumption back to forward)
                difference = _calculations(0).NeededCalculationsPerThread -
                             _calculations(ThreadsStarted).NeededCalculationsPerThread
                mod1 = difference Mod Convert.ToUInt64(ThreadsStarted, System.Globalization.CultureInfo.InvariantCulture)
                difference \= Convert.ToUInt64(ThreadsStarted, System.Globalization.CultureInfo.InvariantCulture)

                difference += Math.Min(mod1, 1UL)

                For i As Integer = 1 To ThreadsStarted - 1
                    _calculations(i).NeededCalculationsPerThread = If(_calculations(i - 1).NeededCalculationsPerThread > difference,
                                                                      _calculations(i - 1).NeededCalculationsPerThread - difference, 1UL)
                Next

                ' Whatever the rounding left out goes to worker 0, so the shares add up to
                ' _neededPerms.
                Dim summDifference As ULong = _neededPerms
                For i As Integer = 0 To ThreadsStarted
                    summDifference -= _calculations(i).NeededCalculationsPerThread
                Next

                _calculations(0).NeededCalculationsPerThread += summDifference

                '   ForwardIteration are needed to, after calculationsThread is started
                '   In the CalculationThread the array is set to calculate with the specific
                '    forward-calculation
                For i As Integer = ThreadsStarted To 1 Step -1
                    ' Each worker starts where the previous one ends. In the example above the
                    ' offsets are 0, 264, 518 and 763.
                    Dim forwardIterations As ULong = 0

                    For k As Integer = 0 To i - 1
                        forwardIterations += _calculations(k).NeededCalculationsPerThread
                    Next

                    _calculations(i).ForwardIterationsPerThread = forwardIterations
                Next
                _calculations(0).ForwardIterationsPerThread = 0
            End If
        End If
    End Sub

    '   Returns the factorial <inNumber>! to the basic 64-bit
    Private Shared Function Fakt(ByVal inNumber As Integer) As ULong
        ' Returns n! by starting with n and multiplying by n-1 down to 2, so 5 gives 5*4*3*2 =
        ' 120, and 0 and 1 give 1. Anything beyond 20! overflows ULong and throws, but here it is
        ' only called with 0 to 5.
        If inNumber = 0 Then
            Return 1
        Else

            Dim returnValue As ULong = Convert.ToUInt64(inNumber, System.Globalization.CultureInfo.InvariantCulture)
            For i As Integer = 1 To inNumber - 2
                returnValue *= Convert.ToUInt64(inNumber - i, System.Globalization.CultureInfo.InvariantCulture)
            Next

            Return returnValue
        End If
    End Function


    '   returns the maximum number of permuatation
    '   to calculate win/tie/loss probabilities
    Friend Shared Function CalculateNeededPerms(ByVal inplayers() As Player, ByVal inBridge As Bridge,
                                                ByVal inSpieleranzahl As Integer,
                                                ByVal inDeadCards As FormDeadCards) As BigInteger

        ' Index 1 of a card array is checked, and -1 there marks an unknown card.
        Const rank As Integer = 1

        ' Starts from the full 52-card deck and removes every card already known.
        Dim cardsInUse As Integer = 52

        If inDeadCards IsNot Nothing Then
            For i As Integer = 0 To 9
                If inDeadCards.GetDeadCard(i)(rank) <> -1 Then
                    cardsInUse -= 1
                End If
            Next
        End If


        ' cards which should be exchange/shuffle,
        ' because of not known and still on the bridge
        Dim neededBridgeCards As Integer = 0
        For i As Integer = 0 To 4
            If inBridge.GetBridgeCard(i)(rank) = -1 Then
                neededBridgeCards += 1
            End If
        Next
        cardsInUse -= (5 - neededBridgeCards)

        Dim neededPerms As ULong


        'Subtract cards, which are already dealed out on hands of players or bridge
        For i As Integer = 0 To inSpieleranzahl - 1
            ' Known pocket cards of the first inSpieleranzahl players are removed whatever their
            ' state.
            If inplayers(i).GetPocket(0)(rank) <> -1 Then
                cardsInUse -= 1
            End If
            If inplayers(i).GetPocket(1)(rank) <> -1 Then
                cardsInUse -= 1
            End If
        Next

        '   Combine (52 ueber needed Bridgecards)
        '
        If neededBridgeCards = 0 Then
            neededPerms = 1
        Else
            neededPerms = Convert.ToUInt64(cardsInUse, System.Globalization.CultureInfo.InvariantCulture)
        End If
        ' Builds C(cardsInUse, neededBridgeCards) as a falling product divided by
        ' neededBridgeCards!. With 45 cards and 3 unknown bridge cards this is 45*44*43 / 6 =
        ' 14,190, and no unknown bridge cards gives 1.
        For i As Integer = 1 To neededBridgeCards - 1
            neededPerms *= Convert.ToUInt64(cardsInUse - i, System.Globalization.CultureInfo.InvariantCulture)
        Next


        '--> 52!/(x!*(52-x)!) using x instead of neededBridgeCards 
        neededPerms = Convert.ToUInt64(neededPerms \ Fakt(neededBridgeCards), System.Globalization.CultureInfo.InvariantCulture)
        ' Cards used for the bridge are no longer available for unknown pockets.
        cardsInUse -= neededBridgeCards


        '   For every player, which is playing and has
        '   unknown pocket cards, the number of possible pockets
        '   is multiplied into the needed permutations
        '
        '   In the end you are only interested in wins/ties/looses

        Dim playerCalculation() As Integer = {1, 1, 1, 1, 1, 1, 1, 1, 1, 1}

        ' Only active players get a slot, so inactive ones contribute a factor of 1, and at most
        ' 10 active players fit.
        Dim playingPlayerCounter As Integer = 0

        For Each p As Player In inplayers
            If Not (p.GetState = StateOfPlayer.Doesntplay Or p.GetState = StateOfPlayer.Folded) Then
                If p.GetPocket(0)(rank) = -1 Then
                    playerCalculation(playingPlayerCounter) = cardsInUse
                    cardsInUse -= 1
                End If

                If p.GetPocket(1)(rank) = -1 Then
                    playerCalculation(playingPlayerCounter) *= cardsInUse
                    cardsInUse -= 1
                End If

                If p.GetPocket(0)(rank) = -1 And p.GetPocket(1)(rank) = -1 Then
                    ' Two unknown pocket cards are unordered, giving n*(n-1)/2 pairs, so 45 cards
                    ' give 990. Since n*(n-1) is even, the division is exact. One unknown card
                    ' contributes n.
                    playerCalculation(playingPlayerCounter) = Convert.ToInt32(playerCalculation(playingPlayerCounter) / 2)
                End If
                playingPlayerCounter += 1
            End If
        Next

        Dim actualNeededPerm As New BigInteger(neededPerms)
        For i As Integer = 0 To inSpieleranzahl - 1
            Try
                actualNeededPerm *= playerCalculation(i)
            Catch ex As OverflowException
                Return ULong.MaxValue
            End Try
        Next
        ' Results above ULong.MaxValue are capped and then count as above
        ' SimualteIfHigherThanThis. Heads-up preflop with one hand known gives C(50,5) = 2,118,760
        ' boards times 990 opponent hands, about 2.1 billion, so sampling is chosen.
        If actualNeededPerm > ULong.MaxValue Then
            Return ULong.MaxValue
        Else
            Return CType(actualNeededPerm, ULong)
        End If

    End Function

End Class

End Namespace

' Enumerates the card permutations left to one thread for a showdown and counts wins and ties per
' player. CreateFirstPermutation fills a flat card array, five bridge slots followed by two pocket
' slots per player, giving each unknown position the lowest free card number and flagging it for
' variation. SetWinTieForFirstRound then scores that first deal and sets how many permutations
' remain. The rest is handed to UnmanagedCode in batches: SetItersInThatDllCall sizes each batch
' from MaxIterationsInThatDllCall and raises LeaveLoop on the last one, and the MakePerm wrappers
' pass the shared arrays along.
Imports Meltania.Common

Namespace Evaluator
Friend MustInherit Class CalcEnumeration
    Inherits Calculation

    ''' <summary>
    ''' Highest index of the card arrays. With 3 players it is 4 + 6 = 10, so the arrays hold 11
    ''' slots: 0-4 for the bridge and 5-10 for the pockets.
    ''' </summary>
    Private ReadOnly _arraygroesse As Integer
    ''' <summary>
    ''' A 1 marks a slot whose card was unknown and is to be varied; slots with known cards stay 0.
    ''' </summary>
    Private ReadOnly _manipulateTheseCards As Integer()
    Private ReadOnly _iteratedCards As Integer()
    ''' <summary>
    ''' Occupancy by card number, indices 0 to 52. A nonzero entry marks the card as taken, and
    ''' GetNextFreeCard skips it.
    ''' </summary>
    Private ReadOnly _cardsInUseManipulated(52) As Integer
    ''' <summary>
    ''' Counts pocket cards given as known; CheckIfOnlyBridge compares it with NrPlayers * 2.
    ''' </summary>
    Private _numberUsedPlayersCards As Integer
    Private ReadOnly _winsRound As Integer()
    Private _realWinnerValue As Integer
    Private _numberWinners As Integer
    Private ReadOnly _winnervalue As Integer()
    ''' <summary>
    ''' Set by SetWinTieForFirstRound, then reduced batch by batch in SetItersInThatDllCall.
    ''' </summary>
    Private _permsLeft As ULong
    Private _maxIterationsInThatDllCall As Integer
    Private _iterationsInThatDllCall As Integer
    Private _leaveLoop As Boolean
    Private ReadOnly _winnervalueLock As Object = New Object

    Protected Sub New(ByVal inSpieleranzahl As Integer, ByVal inBridge As Bridge, ByVal inPlayers As Player(), ByVal inCardDeck As CardDeck, ByVal inThreadId As Integer, ByVal inHugeArray As HugeArray, ByVal inCalculationManager As CalculationManager)
        MyBase.New(inSpieleranzahl, inBridge, inPlayers, inCardDeck, inThreadId, inHugeArray, inCalculationManager)

        _arraygroesse = 4 + NrPlayers * 2
        ReDim _manipulateTheseCards(_arraygroesse)
        ReDim _iteratedCards(_arraygroesse)
        ReDim _winsRound(NrPlayers - 1)
        ReDim _winnervalue(NrPlayers - 1)
    End Sub

    Protected WriteOnly Property MaxIterationsInThatDllCall As Integer
        Set(ByVal value As Integer)
            _maxIterationsInThatDllCall = value
        End Set
    End Property

    Protected ReadOnly Property LeaveLoop As Boolean
        Get
            Return _leaveLoop
        End Get
    End Property

    Protected ReadOnly Property IterationsInThatDllCall As Integer
        Get
            Return _iterationsInThatDllCall
        End Get
    End Property


    ''' <summary>
    ''' Splits the remaining permutations into batches. With 2500 left and a maximum of 1000 the
    ''' batches are 1000, 1000 and then 500, and the last one sets LeaveLoop. When exactly the
    ''' maximum is left, the Else branch runs, so that batch is the last one. SetWinTieForFirstRound
    ''' and MaxIterationsInThatDllCall must be set before this runs.
    ''' </summary>
    Protected Sub SetItersInThatDllCall()
        If _permsLeft > _maxIterationsInThatDllCall Then
            _permsLeft -= CULng(_maxIterationsInThatDllCall)
            _iterationsInThatDllCall = _maxIterationsInThatDllCall
        Else
            _iterationsInThatDllCall = CInt(_permsLeft)
            _leaveLoop = True
        End If
    End Sub

    Private Sub IncrementNrWinners()
        SyncLock _winnervalueLock
            _numberWinners += 1
        End SyncLock
    End Sub

    Protected Function CheckIfOnlyBridge() As Boolean
        ' True only when every pocket card was given, for example all 6 with 3 players, so that
        ' only bridge slots vary.
        If _numberUsedPlayersCards = NrPlayers * 2 Then
            Return (True)
        Else
            Return (False)
        End If
    End Function

    ''' <summary>
    ''' Returns the field's array itself, so a caller's writes reach the values that
    ''' SetWinTieForFirstRound reads.
    ''' </summary>
    Protected Function Winnervalue() As Integer()
        Return _winnervalue
    End Function

    Protected Function GetCardsInUseManipulated() As Integer()
        Return _cardsInUseManipulated
    End Function

    Protected Sub MakePermAndCalcOnlyBridgeTwoPlusTwo()
        DoMakePermAndCalcOnlyBridgeTwoPlusTwo(_iteratedCards, _cardsInUseManipulated, _manipulateTheseCards, _arraygroesse, _iterationsInThatDllCall)
    End Sub

    Protected Sub MakePermAndCalcTwoPlusTwo()
        DoMakePermAndCalcTwoPlusTwo(_iteratedCards, _cardsInUseManipulated, _manipulateTheseCards, _arraygroesse, _iterationsInThatDllCall)
    End Sub

    Protected Sub MakePermAndCalcOnlyBridge(ByVal inCardvalue(,) As Integer)
        DoMakePermAndCalcOnlyBridge(inCardvalue, _iteratedCards, _cardsInUseManipulated, _manipulateTheseCards, _arraygroesse, _iterationsInThatDllCall)
    End Sub

    Protected Sub MakePermAndCalc(ByVal inCardvalue(,) As Integer)
        DoMakePermAndCalc(inCardvalue, _iteratedCards, _cardsInUseManipulated, _manipulateTheseCards, _arraygroesse, _winnervalue, _iterationsInThatDllCall)
    End Sub

    ''' <summary>
    ''' A negative count makes CULng throw OverflowException before the unmanaged call.
    ''' </summary>
    Protected Sub DoMakePermOnlyBridgeTwoPlusTwoVb(ByVal inIterationsToAdd As Long)
        Call UnmanagedCode.MakePermOnlyBridgeTwoPlusTwoVb(_iteratedCards, _cardsInUseManipulated, _manipulateTheseCards, _arraygroesse, CULng(inIterationsToAdd))
    End Sub

    Protected Sub DoMakePermOnlyBridgeVb(ByVal inIterationsToAdd As Long)
        Call UnmanagedCode.MakePermOnlyBridgeVb(_iteratedCards, _cardsInUseManipulated, _manipulateTheseCards, _arraygroesse, CULng(inIterationsToAdd))
    End Sub

    Protected Sub DoMakePermVb(ByVal inIterationsToAdd As Long)
        Call UnmanagedCode.MakePermVb(_iteratedCards, _cardsInUseManipulated, _manipulateTheseCards, _arraygroesse, CULng(inIterationsToAdd))
    End Sub

    Protected Sub DomakePermTwoPlusTwoVb(ByVal inIterationsToAdd As Long)
        Call UnmanagedCode.MakePermTwoPlusTwoVb(_iteratedCards, _cardsInUseManipulated, _manipulateTheseCards, _arraygroesse, CULng(inIterationsToAdd))
    End Sub

    Protected Sub DoLookupHand(ByVal inIndex As Integer)
        ' Passes the five bridge cards and player inIndex's pockets, which sit at 5 + 2*inIndex
        ' and 6 + 2*inIndex (slots 9 and 10 for player 2), with the player's _winnervalue entry as
        ' the last argument.
        UnmanagedCode.LookupHand(_iteratedCards(0), _iteratedCards(1), _iteratedCards(2), _iteratedCards(3), _iteratedCards(4), _iteratedCards(5 + inIndex * 2), _iteratedCards(6 + inIndex * 2), Me.HugeArray.GetHugeIntegerArray, _winnervalue(inIndex))
    End Sub

    Protected Sub Calc7AllNew(ByVal inIndex As Integer, ByVal inTempCardValue As Integer())
        Call UnmanagedCode.Calc7_AllNew(_iteratedCards(0), _iteratedCards(1), _iteratedCards(2), _iteratedCards(3), _iteratedCards(4), _iteratedCards(5 + inIndex * 2), _iteratedCards(6 + inIndex * 2), inTempCardValue, _winnervalue(inIndex))
    End Sub

    Protected Sub CreateFirstPermutation(ByVal inKev As Boolean)
        Dim lowestStarterValue As Integer
        ' With inKev the search starts below 0, so 0 is the first candidate. Otherwise it starts
        ' at 0, so 1 is the first candidate and 0 is never picked.
        If inKev Then
            lowestStarterValue = -1
        Else
            lowestStarterValue = 0
        End If
        Dim j As Integer
        For t = 0 To 4
            ' A Number of -1 means the card is unknown. Only cards chosen here are marked as used.
            ' A known card is skipped by later picks only if its slot was already nonzero before
            ' this call.
            If Bridge.GetBridgeCard(t).Number(inKev) = -1 Then
                ' Each call starts from the same lowest value. Earlier picks are already marked,
                ' so the search moves past them, e.g. 0, 1, 2 for the first three unknown slots.
                _iteratedCards(t) = GetNextFreeCard(lowestStarterValue)
                _cardsInUseManipulated(_iteratedCards(t)) = 1
                _manipulateTheseCards(t) = 1
            Else
                _iteratedCards(t) = Bridge.GetBridgeCard(t).Number(inKev)
            End If
        Next
        j = 5
        For t = 0 To NrPlayers - 1
            'First Card of Player 
            If Players(t).GetPocket(0).Number(inKev) = -1 Then
                _iteratedCards(j) = GetNextFreeCard(lowestStarterValue)
                _cardsInUseManipulated(_iteratedCards(j)) = 1
                _manipulateTheseCards(j) = 1
            Else
                _iteratedCards(j) = Players(t).GetPocket(0).Number(inKev)
                ' Counts only known pocket cards; known bridge cards do not add to this total.
                _numberUsedPlayersCards += 1
            End If
            'Second Card of Player 
            j += 1
            If Players(t).GetPocket(1).Number(inKev) = -1 Then
                _iteratedCards(j) = GetNextFreeCard(lowestStarterValue)
                _cardsInUseManipulated(_iteratedCards(j)) = 1
                _manipulateTheseCards(j) = 1
            Else
                _iteratedCards(j) = Players(t).GetPocket(1).Number(inKev)
                _numberUsedPlayersCards += 1
            End If
            j += 1
        Next

    End Sub

    Protected Sub SetWinTieForFirstRound(ByVal inKev As Boolean)
        If inKev Then
            ' With inKev the lowest value ranks best, otherwise the highest does.
            _realWinnerValue = GetMinOfArray(_winnervalue, NrPlayers)
        Else
            _realWinnerValue = GetMaxOfArray(_winnervalue, NrPlayers)
        End If

        For t = 0 To NrPlayers - 1
            If _winnervalue(t) = _realWinnerValue Then
                _winsRound(t) = 1
                IncrementNrWinners()
            End If
        Next

        ' One best value gives a win. With shared bests, e.g. {5, 9, 9} maximised, players 1 and 2
        ' each get a tie.
        For t = 0 To NrPlayers - 1
            If _numberWinners = 1 Then
                If _winsRound(t) = 1 Then
                    IncrementWin(t)
                End If
            Else
                If _winsRound(t) = 1 Then
                    IncrementTie(t)
                End If
            End If
        Next

        ' One is taken off because the deal built by CreateFirstPermutation has just been scored.
        _permsLeft = NeededCalculationsPerThread - CULng(1)
    End Sub

    ''' <summary>
    ''' Returns the first number above inOldCardValue whose occupancy slot is 0.
    ''' </summary>
    Private Function GetNextFreeCard(ByVal inOldCardValue As Integer) As Integer
        Do
            inOldCardValue += 1
        Loop Until _cardsInUseManipulated(inOldCardValue) = 0
        Return inOldCardValue
    End Function


    ''' <summary>
    ''' Checks only the first nrToCheck entries: item 0 to start with, then items 1 to nrToCheck -
    ''' 1.
    ''' </summary>
    Private Shared Function GetMinOfArray(ByVal inArray As IList(Of Integer), ByVal nrToCheck As Integer) As Integer
        Dim minWert As Integer = inArray.Item(0)
        For t = 0 To nrToCheck - 2
            minWert = Math.Min(minWert, inArray.Item(t + 1))
        Next
        Return minWert
    End Function

    Private Shared Function GetMaxOfArray(ByVal inArray As IList(Of Integer), ByVal nrToCheck As Integer) As Integer
        Dim maxWert As Integer = inArray.Item(0)
        For t = 0 To nrToCheck - 2
            maxWert = Math.Max(maxWert, inArray.Item(t + 1))
        Next
        Return maxWert
    End Function
End Class
End Namespace

' Base for the simulation workers. It holds the current sample's deal (two cards for each of ten
' seats and five bridge slots) plus a random source per instance, and hands that deal to the
' Calculation evaluators. GetPockets and GetBridgeManipulated return the arrays themselves, so
' subclass writes land directly in the state the evaluators read.
Imports System.ComponentModel
Imports Meltania.Common

Namespace Evaluator
Friend MustInherit Class CalcSimulation
    Inherits Calculation
    Private ReadOnly _pockets(9, 1) As Integer
    Private ReadOnly _bridgeManipulated(4) As Integer
    Private ReadOnly _randomnumber(3) As Byte
    Private ReadOnly _seed As Integer
    Private ReadOnly _random As Random
    Private _Anzahlbridge As Integer

    Sub New(ByVal inSpieleranzahl As Integer, inBridge As Bridge, inPlayers() As Player,
            inCardDeck As CardDeck, inThreadId As Integer, inHugeArray As HugeArray,
            inCalculationManager As CalculationManager)
        MyBase.New(inSpieleranzahl, inBridge, inPlayers, inCardDeck, inThreadId, inHugeArray, inCalculationManager)
        Dim rn As Security.Cryptography.RandomNumberGenerator = Security.Cryptography.RandomNumberGenerator.Create()
        rn.GetBytes(_randomnumber)
        ' The seed is built from four cryptographic random bytes, drawn separately for each
        ' instance.
        _seed = BitConverter.ToInt32(_randomnumber, 0)
        _random = New Random(_seed)
    End Sub

    ''' <summary>
    ''' inMax is exclusive, so (1, 53) returns 1 to 52.
    ''' </summary>
    Protected Function GetNextRandom(inMin As Integer, inMax As Integer) As Integer
        Return _random.Next(inMin, inMax)
    End Function

    Friend Function GetPockets() As Integer(,)
        Return _pockets
    End Function

    Friend Function GetBridgeManipulated() As Integer()
        Return _bridgeManipulated
    End Function

    Friend Property Anzahlbridge As Integer
        Get
            Return _Anzahlbridge
        End Get
        Set(value As Integer)
            _Anzahlbridge = value
        End Set
    End Property

    ''' <summary>
    ''' Both evaluators read the current arrays, so the subclass must fill every pocket and bridge
    ''' slot first.
    ''' </summary>
    Protected Sub CalcWinTieTwoPlusTwo()
        DoCalcWinTieTwoPlusTwo(_bridgeManipulated, _pockets)
    End Sub
    Protected Sub CalcWinTieStandard()
        DoCalcWinTieStandard(_bridgeManipulated, _pockets)
    End Sub
End Class
End Namespace

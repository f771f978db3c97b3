' Holds which pair was found and a highest-kicker number. Both are fixed by the Friend
' constructor, which only this assembly can call, and are only read afterwards.
Namespace Gameplay.Ais
Public Class OnePairCheckResult
    Private ReadOnly _whichPair As Integer
    Private ReadOnly _nrHighestKicker As Integer


    Friend Sub New(inWhichPair As Integer, inNrHighestKicker As Integer)
        _whichPair = inWhichPair
        _nrHighestKicker = inNrHighestKicker
    End Sub

    Public ReadOnly Property WhichPair As Integer
        Get
            Return _whichPair
        End Get
    End Property

    Public ReadOnly Property NrHighestKicker As Integer
        Get
            Return _nrHighestKicker
        End Get
    End Property
End Class
End Namespace

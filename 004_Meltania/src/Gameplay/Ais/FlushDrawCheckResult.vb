' Holds two flush-draw counts, fixed once by the Friend constructor and only read afterwards, so
' just code in this assembly can create a result.
Namespace Gameplay.Ais
Public Class FlushDrawCheckResult
    Private ReadOnly _flushDrawOvercards As Integer
    Private ReadOnly _flushDrawCardsInMyHand As Integer

    ''' <summary>
    ''' The arguments come in the reverse order of the fields: cards in the hand first, then
    ''' overcards. Swapping them at a call site still compiles, because both are Integer.
    ''' </summary>
    Friend Sub New(inFlushDrawCardsInMyHand As Integer, inFlushDrawOvercards As Integer)
        _flushDrawOvercards = inFlushDrawOvercards
        _flushDrawCardsInMyHand = inFlushDrawCardsInMyHand
    End Sub

    Public ReadOnly Property FlushDrawOvercards As Integer
        Get
            Return _flushDrawOvercards
        End Get
    End Property

    Public ReadOnly Property FlushDrawCardsInMyHand As Integer
        Get
            Return _flushDrawCardsInMyHand
        End Get
    End Property
End Class
End Namespace

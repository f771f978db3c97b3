Imports MeltaNia.Enums

Namespace Gameplay
''' <summary>
''' Record of one move, tagged with its stage and hand number. It is remotable with an infinite
''' lease. The exposed values are read-only after construction.
''' </summary>
Public Class MoveFromPlayer
    Inherits MarshalByRefObject

    Private ReadOnly _type As TypeOfMove
    Private ReadOnly _valueOfMove As Integer
    ''' <summary>
    ''' Unlike the neighbouring fields this one is not ReadOnly, though within this class only the
    ''' constructor assigns it.
    ''' </summary>
    Private _owedPotAtThatTime As Integer
    Private ReadOnly _doneInHandStage As StageOfHand
    Private ReadOnly _doneInWhichHand As Integer
    Private _xTimesPotSize As Double
    Private ReadOnly _preflopWasRaisedBefore As Boolean

    ''' <summary>
    ''' Friend scope means only code in the same assembly can create these records, while other
    ''' callers, including remote ones, can only read them through the properties.
    ''' </summary>
    Friend Sub New(intype As TypeOfMove,
                   inValueOfMove As Integer,
                   inOwedPotAtThatTime As Integer,
                   inDoneInHandStage As StageOfHand,
                   inDoneInHandNr As Integer,
                   inXTimesPotSize As Double,
                   inPreFlopWasRaisedBefore As Boolean)
        ' Each argument is copied straight into its field with no checks, so negative amounts or
        ' any stage value are stored exactly as given.
        _type = intype
        _valueOfMove = inValueOfMove
        _owedPotAtThatTime = inOwedPotAtThatTime
        _doneInHandStage = inDoneInHandStage
        _doneInWhichHand = inDoneInHandNr
        _xTimesPotSize = inXTimesPotSize
        _preflopWasRaisedBefore = inPreFlopWasRaisedBefore
    End Sub

#Region "Remotable Code"
    ''' <summary>
    ''' Returning Nothing means no lease is created, so the remoting infrastructure never
    ''' disconnects this object because a lease expired.
    ''' </summary>
    Public Overrides Function InitializeLifetimeService() As Object
        Return Nothing
    End Function
#End Region

#Region "Properties"

    ''' <summary>
    ''' Returns the flag passed in as inPreFlopWasRaisedBefore.
    ''' </summary>
    Friend ReadOnly Property WasRaisedBefore As Boolean
        Get
            Return _preflopWasRaisedBefore
        End Get
    End Property

    Public ReadOnly Property MoveType As TypeOfMove
        Get
            Return _type
        End Get
    End Property

    Public ReadOnly Property ValueOfMove As Integer
        Get
            Return _valueOfMove
        End Get
    End Property

    Public ReadOnly Property DoneInHandStage As StageOfHand
        Get
            Return _doneInHandStage
        End Get
    End Property

    ''' <summary>
    ''' Returns the hand number passed to the constructor as inDoneInHandNr, so callers can group
    ''' the moves that belong to the same hand.
    ''' </summary>
    Public ReadOnly Property DoneInHandNr As Integer
        Get
            Return _doneInWhichHand
        End Get
    End Property

#End Region

End Class
End Namespace

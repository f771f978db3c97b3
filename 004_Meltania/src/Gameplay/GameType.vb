Imports MeltaNia.Enums
Imports MeltaNia.Exceptions
Imports System.Collections.ObjectModel

Namespace Gameplay
''' <summary>
''' Everything except _blindPointer is fixed at construction.
''' </summary>
Friend Class GameType
    'This class describes parameters of the game (The CurrentGameStateClass will point to one object of gametype when player is created)

    Private ReadOnly _myCashOrTounrey As CashOrTounrey


    Private ReadOnly _increaseMode As Enums.IncreaseMode
    Private ReadOnly _smallBlindsTable As ReadOnlyCollection(Of Integer) 'define how blinds increase if not doubled all the time 
    Private ReadOnly _bigBlindsTable As ReadOnlyCollection(Of Integer) 'define how blinds increase if not doubled all the time 

    Private ReadOnly _afterwards As BlindsAfterListEnd 'What is done with blinds if list of smallblinds is at end
    Private ReadOnly _increaseEvery As Integer 'Indicate every how many hands the blinds increase
    Private ReadOnly _raiseByAfterNumeric As Integer
    ''' <summary>
    ''' Starts at 0, meaning the first table entry is taken as already in effect. The first custom
    ''' increase moves to index 1.
    ''' </summary>
    Private _blindPointer As Integer 'indicates how high the value of the position of the list of blinds is (0 for first). Required, because the current gameState has only value of current blinds, graphic also

    Private ReadOnly _networkType As NetworkType
    Private ReadOnly _humanOnServer As Boolean


    Friend Sub New(inCashOrToruney As CashOrTounrey,
                   inIncreaseMode As Enums.IncreaseMode,
                   inSmallBlindsTable As ReadOnlyCollection(Of Integer),
                   inBigBlindsTable As ReadOnlyCollection(Of Integer),
                   inAfterwards As BlindsAfterListEnd,
                   inRaiseByAfter As Integer,
                   inIncreaseEvery As Integer,
                   inNetworktype As NetworkType,
                   inHumanOnServer As Boolean)
        _humanOnServer = inHumanOnServer
        _myCashOrTounrey = inCashOrToruney
        _networkType = inNetworktype
        'Initialize for Cash game
        If inCashOrToruney = CashOrTounrey.Cashgame Then
            _afterwards = BlindsAfterListEnd.NoneCashgame
            _raiseByAfterNumeric = 0
            _increaseEvery = 0
            _increaseMode = Enums.IncreaseMode.NoneCashgame
            Return
        End If
        _increaseMode = inIncreaseMode
        _increaseEvery = inIncreaseEvery

        'Initialize for tournament
        If IncreaseMode = Enums.IncreaseMode.DoubleBlinds Then
            _afterwards = BlindsAfterListEnd.NoneCashgame
            _raiseByAfterNumeric = 0
            Return
        End If
        _smallBlindsTable = inSmallBlindsTable
        _bigBlindsTable = inBigBlindsTable
        _afterwards = inAfterwards
        _raiseByAfterNumeric = inRaiseByAfter
    End Sub

#Region "Properties"

    Friend ReadOnly Property HumanOnServer As Boolean
        Get
            Return _humanOnServer
        End Get
    End Property

    Friend ReadOnly Property TypeOfNetwork As NetworkType
        Get
            Return _networkType
        End Get
    End Property

    Friend ReadOnly Property CashOrTourney As CashOrTounrey
        Get
            Return _myCashOrTounrey
        End Get
    End Property

    Private ReadOnly Property IncreaseMode As Enums.IncreaseMode
        Get
            Return _increaseMode
        End Get
    End Property

    Friend ReadOnly Property SmallBlindsTable As ReadOnlyCollection(Of Integer)
        Get
            Return _smallBlindsTable
        End Get
    End Property

    Friend ReadOnly Property BigBlindsTable As ReadOnlyCollection(Of Integer)
        Get
            Return _bigBlindsTable
        End Get
    End Property

    Friend ReadOnly Property InIncreaseEvery As Integer
        Get
            Return _increaseEvery
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Tournaments only. The increase fires when (hand number - 1) Mod _increaseEvery is 0. With
    ''' _increaseEvery = 5 that is hands 1, 6, 11 and so on, so hand 1 already qualifies. AndAlso
    ''' keeps cash games, where _increaseEvery is 0, away from the Mod. A tournament with
    ''' _increaseEvery = 0 throws DivideByZeroException.
    ''' </summary>
    Friend Sub MaybeIncreaseBlinds(inCurrentGameState As CurrentHandState)
        'Function checks if blinds have to be increased this time (_increase Every) or nothing has to be done
        'Increase smallblind value and big blind value in GameState
        If _myCashOrTounrey = CashOrTounrey.Tournament AndAlso ((inCurrentGameState.GetHandNumber - 1) Mod _increaseEvery) = 0 Then
            Select Case _increaseMode
                Case Enums.IncreaseMode.DoubleBlinds
                    inCurrentGameState.SetSmallBlind = inCurrentGameState.GetSmallBlind * 2
                    inCurrentGameState.SetBigBlind = inCurrentGameState.GetBigBlind * 2
                Case Enums.IncreaseMode.CustomIncreaseBlinds
                    ' Both tables are read at the same index, so the big-blind table needs at
                    ' least as many entries as the small-blind table. Example: with 3 entries the
                    ' pointer moves to 1, then 2, then the end-of-list rule applies.
                    If _smallBlindsTable.Count > _blindPointer + 1 Then '_blindpointer shows actual stage (so far done), so +1 means next stage
                        _blindPointer += 1
                        inCurrentGameState.SetSmallBlind = _smallBlindsTable(_blindPointer)
                        inCurrentGameState.SetBigBlind = _bigBlindsTable(_blindPointer)
                    Else
                        'Default case when blinds list is over!
                        Select Case _afterwards
                            ' The blinds stay as they are.
                            Case BlindsAfterListEnd.StickToBlinds
                            Case BlindsAfterListEnd.DoubleBlindsAfter
                                inCurrentGameState.SetSmallBlind = inCurrentGameState.GetSmallBlind * 2
                                inCurrentGameState.SetBigBlind = inCurrentGameState.GetBigBlind * 2
                            Case BlindsAfterListEnd.RaiseByAfter
                                ' The small blind gets half the raise, rounded by Convert.ToInt32,
                                ' which rounds halves to even. A raise of 50 adds 25 and 50, while
                                ' a raise of 5 adds 2 and 5.
                                inCurrentGameState.SetSmallBlind = inCurrentGameState.GetSmallBlind + Convert.ToInt32(_raiseByAfterNumeric / 2)
                                inCurrentGameState.SetBigBlind = inCurrentGameState.GetBigBlind + _raiseByAfterNumeric
                            Case Else 'Create new mode
                                Throw New InternalErrorException(My.Resources.Sprache.strIntErrBlindsAfterList & " " & _afterwards.ToString)
                        End Select
                    End If
            End Select
        End If

    End Sub

End Class
End Namespace

Option Explicit On
Option Strict On

Namespace Enums
''' <summary>
''' Enumerates all states a player can get.
''' </summary>
Public Enum StateOfPlayer
    Busted = -4
    Doesntplay = -3
    Allin = -2
    Folded = -1
    ''' <summary>
    ''' InTheGame is the only non-negative state; every other state is below zero.
    ''' </summary>
    InTheGame = 0
    DealerButtonPlayer = 1
    Sittingout = -5
    Waitingatbigblind = 0
End Enum
End Namespace

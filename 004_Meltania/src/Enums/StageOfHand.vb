Option Explicit On
Option Strict On

Namespace Enums
''' <summary>
''' Enumerates the different stages of the hand in No Limit Hold'em.
''' </summary>
Public Enum StageOfHand
    'Default = predeal because it is of most importance if a player can activate his or her hand so this state is set as default value
    PreDeal = -1
    ''' <summary>
    ''' Preflop to River count up from 0, so comparing values follows the order of the hand.
    ''' </summary>
    Preflop = 0
    Flop = 1
    Turn = 2
    River = 3
    Count = 4
End Enum
End Namespace

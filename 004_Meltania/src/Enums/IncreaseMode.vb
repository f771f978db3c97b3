' Blind increase options, with 0 used for the cash-game case.
Option Explicit On
Option Strict On

Namespace Enums
Friend Enum IncreaseMode
    NoneCashgame = 0
    DoubleBlinds = 1
    CustomIncreaseBlinds = 2
End Enum
End Namespace

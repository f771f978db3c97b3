' Blind handling once the list ends, plus a cash-game value.
Option Explicit On
Option Strict On

Namespace Enums
Friend Enum BlindsAfterListEnd
    NoneCashgame = 0
    StickToBlinds = 1
    DoubleBlindsAfter = 2
    RaiseByAfter = 3
End Enum
End Namespace

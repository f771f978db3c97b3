' Distinguishes a cash game (0) from a tournament (1).
Option Explicit On
Option Strict On

Namespace Enums
Friend Enum CashOrTounrey
    Cashgame = 0
    Tournament = 1
End Enum
End Namespace

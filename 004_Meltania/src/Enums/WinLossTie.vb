' Outcome codes: win is 0, tie is 1 and loss is 2.
Option Explicit On
Option Strict On

Namespace Enums
Friend Enum WinLossTie
    Win = 0
    Tie = 1
    Loss = 2
End Enum
End Namespace

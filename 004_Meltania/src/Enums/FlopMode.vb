' Three flop modes: deal and optical, deal only, optical only.
Option Explicit On
Option Strict On

Namespace Enums
Friend Enum FlopMode
    DealAndOptical = 0
    JustDeal = 1
    JustOptical = 2
End Enum
End Namespace

Option Explicit On
Option Strict On

Namespace Enums
''' <summary>
''' Lower bounds of the hand value bands an ai tests, from the weakest band down. A hand value is
''' in a band when it is above the bound (High: equal to it); lower hand values are better.
''' </summary>
Public Enum HandRank
    Flush = 6185
    Pair = 3325
    TwoPairs = 2467
    ThreeOfAKind = 1609
    Straight = 1599
    StraightLow = 322
    Straight8 = 166
    Low10 = 10
    Low7 = 1
    High = 1
End Enum
End Namespace

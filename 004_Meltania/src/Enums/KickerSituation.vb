Option Explicit On
Option Strict On

Namespace Enums
''' <summary>
''' Values of OnePairCheckResult.WhichPair an ai tests; 1 is the best pair, 12 a pair on the
''' bridge alone.
''' </summary>
Public Enum KickerSituation
    LowPair = 1
    LowTripps = 2
    HighPair = 3
    LowFullHouse = 4
    HighQuads = 5
    LowStraight = 6
    LowThree = 7
    LowTwo = 8
    PairOfKings = 9
    PairOfAces = 10
    HighStraight = 11
    PairOfTensTWOPLAYERS = 12
End Enum
End Namespace

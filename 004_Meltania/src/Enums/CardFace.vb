' Card ranks from 0 for deuce to 12 for ace, thirteen ascending values.
Option Explicit On
Option Strict On

Namespace Enums
Friend Enum CardFace
    Deuce = 0
    Three = 1
    Four = 2
    Five = 3
    Six = 4
    Seven = 5
    Eight = 6
    Nine = 7
    Ten = 8
    Jack = 9
    Queen = 10
    King = 11
    Ace = 12
End Enum
End Namespace

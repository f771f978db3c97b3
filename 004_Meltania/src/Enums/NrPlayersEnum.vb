Option Explicit On
Option Strict On

Namespace Enums
''' <summary>
''' Numbers of players or opponents, named.
''' </summary>
Public Enum NrPlayersEnum
    One = 1
    Two = 2
    Three = 3
    Four = 4
    Five = 5
    Six = 6
    Seven = 7
    Eight = 8
    Nine = 9
    Ten = 10
End Enum
End Namespace

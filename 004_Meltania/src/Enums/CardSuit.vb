' Four suits numbered 0 to 3, with None as 4.
Option Explicit On
Option Strict On

Namespace Enums
Friend Enum CardSuit
    Heart = 0
    Diamonds = 1
    Spade = 2
    Clubs = 3
    None = 4
End Enum
End Namespace

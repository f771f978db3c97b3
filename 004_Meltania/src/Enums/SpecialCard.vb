Option Explicit On
Option Strict On

Namespace Enums
''' <summary>
''' Contains a list of flags for special states of cards.
''' </summary>
Friend Enum SpecialCard

    None = 0

    ''' <summary>
    ''' The markers are negative, so they cannot be confused with None or any non-negative value.
    ''' </summary>
    NoCardSelected = -1

    CardGestrichen = -2

End Enum
End Namespace

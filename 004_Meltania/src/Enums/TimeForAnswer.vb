' Named answer-time values, declared out of numeric order; None is 0.
Option Explicit On
Option Strict On

Namespace Enums
Friend Enum TimeForAnswer
    None = 0
    Infinite = 99999999
    DecisionFromRemote = 13
    HealthyConnection = 4
    DecisionFromRemoteFrom = 17
End Enum
End Namespace

' Two-state network flag: Offline is 0 and Online is 1.
Option Explicit On
Option Strict On

Namespace Enums
Friend Enum NetworkType
    Offline = 0
    Online = 1
End Enum
End Namespace

' Message-box levels, from none (0) through errors only to all (2).
Option Explicit On
Option Strict On

Namespace Enums
Friend Enum MessageFrequency
    NoMsgBoxes = 0
    OnErrorMsgBoxes = 1
    AllMsgBoxes = 2
End Enum
End Namespace

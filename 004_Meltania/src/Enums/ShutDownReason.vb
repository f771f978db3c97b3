' Shutdown causes: manual stop, failed receive, or a kicked player.
Option Explicit On
Option Strict On

Namespace Enums
Friend Enum ShutDownReason
    ManualStopException = 0
    ReceiveFailedException = 1
    PlayerKicked = 2
End Enum
End Namespace

' Message directions: server to client, client to server, or internal.
Option Explicit On
Option Strict On
Namespace Enums
Friend Enum SendDirection
    ServerToClient = 0
    ClientToServer = 1
    InternalMessage = 2
End Enum
End Namespace

' Requested activation change for a player: none, activate or deactivate.
Namespace Enums
Friend Enum PlayerActivationMode
    NoChange = 0
    ActivateMe = 1
    DeactivateMe = 2
End Enum
End Namespace

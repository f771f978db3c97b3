' Rules for which player states count when picking the next player.
Namespace Enums
Friend Enum NextPlayerMode
    OnlyInTheGame = 0
    InTheGamePlusAllIn = 1
    OnlySkipDoesntplay = 2
End Enum
End Namespace

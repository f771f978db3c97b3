' Provides a filler seat for a client table whose places are not taken by connected players. Its
' turn, card, showdown and timeout members all throw InternalErrorException, so any attempt to
' make a filler act surfaces immediately as an internal error. CancelAllThreads does nothing and
' HasARunningThread returns False, so a filler can take part in thread cleanup and checks without
' throwing. Construction is the same as for any online player, including the buy-in given by its
' ConnectedPlayer.
Imports System.Reflection
Imports Meltania.Exceptions

Namespace Gameplay.Players
''' <summary>
''' Dummy player to fill a place on an online client offline table, has no behavior 
''' </summary>
Friend Class OnlineDummyFillPlayer
    Inherits OnlineTablePlayer
    Friend Sub New(ByVal inConnectedPlayer As ConnectedPlayer, ByVal inSeatNumber As Integer, ByVal inTable As TableLogic)
        MyBase.New(inConnectedPlayer, inSeatNumber, inTable)
    End Sub
    Protected Overrides Sub DoActionIfPlayerDoesntDecideMove()
        ' The message joins the current method's name, the localized not-implemented text and the
        ' runtime type name. For example: "DoMyTurn <text> OnlineDummyFillPlayer".
        Throw New InternalErrorException(MethodBase.GetCurrentMethod().Name & " " & My.Resources.Sprache.errNotImplemented & " " & Me.[GetType]().Name)
    End Sub
    Protected Overrides Sub DoActionIfPlayerDoesntDecideShowMuck()
        Throw New InternalErrorException(MethodBase.GetCurrentMethod().Name & " " & My.Resources.Sprache.errNotImplemented & " " & Me.[GetType]().Name)
    End Sub
    ''' <summary>
    ''' This does nothing, so cancelling threads across all seats does not fail on a filler.
    ''' </summary>
    Friend Overrides Sub CancelAllThreads()
    End Sub

    Friend Overrides Sub DoMyTurn()
        Throw New InternalErrorException(MethodBase.GetCurrentMethod().Name & " " & My.Resources.Sprache.errNotImplemented & " " & Me.[GetType]().Name)
    End Sub
    Friend Overrides Sub FlyInPocketCard(ByVal inWhich As Integer, ByVal inOpenHandedCheat As Boolean)
        ' Dealing a card image to a filler is treated as an internal error, not silently ignored.
        Throw New InternalErrorException(MethodBase.GetCurrentMethod().Name & " " & My.Resources.Sprache.errNotImplemented & " " & Me.[GetType]().Name)
    End Sub
    Friend Overrides Sub ReceivegameOverMessage(ByVal inLastPlayerLeft As TablePlayer)
        ' A filler can never be the last player left, so a game-over check on it throws.
        Throw New InternalErrorException(MethodBase.GetCurrentMethod().Name & " " & My.Resources.Sprache.errNotImplemented & " " & Me.[GetType]().Name)
    End Sub
    Friend Overrides Function HasARunningThread() As Boolean
        ' This always returns False, so a wait for running threads is never held up by a filler
        ' seat.
        Return False
    End Function
    Friend Overrides Function SendreceiveBeatQuMessage(ByVal inLanguageString As Common.LanguageStrings) As Common.Card()
        ' Showdown questions must never reach a filler. Both the beat and the show variants throw.
        Throw New InternalErrorException(MethodBase.GetCurrentMethod().Name & " " & My.Resources.Sprache.errNotImplemented & " " & Me.[GetType]().Name)
    End Function
    Friend Overrides Function SendreceiveShowQuMessage(ByVal inLanguageString As Common.LanguageStrings) As Common.Card()
        Throw New InternalErrorException(MethodBase.GetCurrentMethod().Name & " " & My.Resources.Sprache.errNotImplemented & " " & Me.[GetType]().Name)
    End Function
End Class
End Namespace

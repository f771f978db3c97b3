Option Explicit On
Option Strict On
Imports Meltania.Gameplay.Players

Namespace Gameplay
''' <summary>
''' Players are passed as OnlineTablePlayer objects, except in MarkPlayerAsOffline, which takes only
''' the player's name.
''' </summary>
Friend Interface IOnlineTableLogic

    ''' <summary>
    ''' Adds a text line to the chat window and sends it to all clients who have not left this table yet, also adds to
    ''' current chat of every single player.
    ''' </summary>
    ''' <param name="chatMessageText">The message to add to the chat window.</param>
    ''' <param name="inConcernedPlayer">The player who sends the message.</param>
    Sub AddChatMessageAndSpreadToOthers(ByVal chatMessageText As String, ByVal inConcernedPlayer As OnlineTablePlayer)

    Sub MarkPlayerAsOffline(ByVal inNameOfPlayer As String)

    Sub SendChatMessage(ByVal inMessage As String)

    Sub SendPlainMessage(ByVal inMessage As String)

    ''' <summary>
    ''' This receives the raw text together with the player who sent it.
    ''' </summary>
    Sub DealWithInvalidMessage(ByVal receivedText As String, ByVal inConcernedPlayer As OnlineTablePlayer)

    ''' <summary>
    ''' The hero player of this table as an online player (the writer of the local chat lines).
    ''' </summary>
    ReadOnly Property GetHeroOnlinePlayer As OnlineTablePlayer

End Interface
End Namespace

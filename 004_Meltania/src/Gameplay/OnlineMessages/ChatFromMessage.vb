Imports Meltania.Enums
Imports Meltania.Gameplay.Players

Namespace Gameplay.OnlineMessages

	''' <summary>
	''' The server's copy of someone's chat line, "FROM &lt;name&gt; CHAT &lt;text&gt;". The client
	''' shows it as "name: text" and acknowledges it with OK CHAT.
	''' </summary>
	Friend Class ChatFromMessage
		Inherits IntermediateRequestMessage

		Private ReadOnly _fromPlayer As String
		Private ReadOnly _chatText As String

		''' <summary>
		''' Takes the received words: word 1 is the writer, everything after word 2 (CHAT) is the
		''' text, rejoined with single spaces.
		''' </summary>
		Friend Sub New(ByVal inSplittedMessage As String())
			_fromPlayer = inSplittedMessage(1)
			_chatText = String.Join(" ", inSplittedMessage, 3, inSplittedMessage.Length - 3)
		End Sub

		''' <summary>
		''' Executes the logic that is behind this message
		''' </summary>
		''' <param name="inTableLogic">The table that holds this message</param>
		Friend Overrides Sub Execute(ByVal inTableLogic As IOnlineTableLogic, ByVal inConcernedPlayer As OnlineTablePlayer)
			inTableLogic.AddChatMessageAndSpreadToOthers(_fromPlayer & ": " & _chatText, inConcernedPlayer)
		End Sub

		''' <summary>
		''' Returns the positive answer that this message needs to match.
		''' </summary>
		Friend Overrides ReadOnly Property GetAckOkString() As String
			Get
				Return ChatOkMessage.Name
			End Get
		End Property

		''' <summary>
		''' A request is executed, never matched against another message; reaching this is an
		''' internal error.
		''' </summary>
		Friend Overrides Function Validate(inRecMessage As IntermediateMessage) As Boolean
			Throw New Exceptions.InternalErrorException(My.Resources.Sprache.errIntCodeReached)
		End Function

		''' <summary>
		''' Gets the direction in which this message is sent.
		''' </summary>
		Friend Overrides ReadOnly Property Direction As SendDirection
			Get
				Return SendDirection.ServerToClient
			End Get
		End Property
	End Class

End Namespace

Imports Meltania.Enums
Imports Meltania.Gameplay.Players

Namespace Gameplay.OnlineMessages

	''' <summary>
	''' A client's chat line "CHAT &lt;text&gt;". The server shows it, spreads it to the other
	''' clients and acknowledges it with OK CHAT.
	''' </summary>
	Friend Class ChatMessage
		Inherits IntermediateRequestMessage

		Private ReadOnly _chatText As String

		''' <summary>
		''' Takes the received words; everything after CHAT is the text, rejoined with single
		''' spaces. A lone CHAT gives an empty text.
		''' </summary>
		Friend Sub New(ByVal inSplittedMessage As String())
			_chatText = String.Join(" ", inSplittedMessage, 1, inSplittedMessage.Length - 1)
		End Sub

		''' <summary>
		''' Executes the logic that is behind this message
		''' </summary>
		''' <param name="inTableLogic">The table that holds this message</param>
		''' <param name="inConcernedPlayer">The player who wrote the line.</param>
		Friend Overrides Sub Execute(ByVal inTableLogic As IOnlineTableLogic, ByVal inConcernedPlayer As OnlineTablePlayer)
			inTableLogic.AddChatMessageAndSpreadToOthers(_chatText, inConcernedPlayer)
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
				Return SendDirection.ClientToServer
			End Get
		End Property
	End Class

End Namespace

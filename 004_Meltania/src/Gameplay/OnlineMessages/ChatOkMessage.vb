Imports Meltania.Enums

Namespace Gameplay.OnlineMessages

	''' <summary>
	''' Acknowledgement "OK CHAT" of a chat line. The server sends it for a client's CHAT, and each
	''' client sends it for the server's FROM name CHAT.
	''' </summary>
	Friend Class ChatOkMessage
		Inherits IntermediateAnswer

		''' <summary>
		''' This is the answer ChatMessage.GetAckOkString and ChatFromMessage.GetAckOkString return.
		''' </summary>
		Friend Const Name As String = "OK CHAT"

		Friend Sub New()
		End Sub

		''' <summary>
		''' Validates the given room input message and returns the converted message.
		''' </summary>
		''' <param name="inRecMessage"></param>
		''' <returns>True only if the received answer is a ChatOkMessage as well, so a time-out
		''' (IntermediateNoAnswerGiven) or a failed receive is not taken for an acknowledgement.</returns>
		Friend Overrides Function Validate(inRecMessage As IntermediateMessage) As Boolean
			Return TypeOf inRecMessage Is ChatOkMessage
		End Function

		''' <summary>
		''' Gets the direction in which this message is sent. It travels both ways; like the other
		''' OK answers it is marked ClientToServer, which nothing checks for answers.
		''' </summary>
		Friend Overrides ReadOnly Property Direction As SendDirection
			Get
				Return SendDirection.ClientToServer
			End Get
		End Property
	End Class

End Namespace

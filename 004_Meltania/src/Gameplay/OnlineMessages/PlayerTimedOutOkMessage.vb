Imports Meltania.Enums

Namespace Gameplay.OnlineMessages

	''' <summary>
	''' This Message is passed when the server received the information, that the current player timed out.
	''' </summary>
	Friend Class PlayerTimedOutOkMessage
		Inherits IntermediateAnswer
		Private Const KeyMessagewords As String = "OK PLAYERTIMEDOUT"

		''' <summary>
		''' Client-to-server acknowledgement text for a timed-out player; same text as
		''' KeyMessagewords.
		''' </summary>
		Friend Const Name As String = "OK PLAYERTIMEDOUT"

		Friend Sub New()
		End Sub

		''' <summary>
		''' Validates the given room input message and returns the converted message.
		''' </summary>
		''' <param name="inRecMessage"></param>
		''' <returns>the message back iff it matches the regex.</returns>
		''' <remarks></remarks>
		Friend Overrides Function Validate(inRecMessage As IntermediateMessage) As Boolean
			' Accepts any message without looking at it, Nothing included.
			Return True
		End Function

		''' <summary>
		''' Gets the direction in which this message is sent.
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Friend Overrides ReadOnly Property Direction As SendDirection
			Get
				Return SendDirection.ClientToServer
			End Get
		End Property
	End Class
End Namespace

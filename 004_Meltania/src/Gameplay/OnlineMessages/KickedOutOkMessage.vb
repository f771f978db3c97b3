Imports Meltania.Enums

Namespace Gameplay.OnlineMessages

	''' <summary>
	''' This Message is passed when the User chose to confirm the removal of (this) user from the room.
	''' </summary>
	Friend Class KickedOutOkMessage
		Inherits IntermediateAnswer
		Private Const KeyMessagewords As String = "OK KICKEDOUT"
		''' <summary>
		''' This is the answer KickedOutMessage.GetAckOkString returns, so changing it changes the
		''' answer expected after a kick-out.
		''' </summary>
		Friend Const Name As String = "OK KICKEDOUT"

		Friend Sub New()
		End Sub

		''' <summary>
		''' Validates the given room input message and returns the converted message.
		''' </summary>
		''' <param name="inRecMessage"></param>
		''' <returns>the message back iff it matches the regex.</returns>
		''' <remarks></remarks>
		Friend Overrides Function Validate(inRecMessage As IntermediateMessage) As Boolean
			' Accepts any message without inspecting it, Nothing included.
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

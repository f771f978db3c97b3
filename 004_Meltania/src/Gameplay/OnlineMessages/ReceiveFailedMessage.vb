Imports Meltania.Enums
Imports Meltania.Exceptions

Namespace Gameplay.OnlineMessages

	''' <summary>
	''' Internal answer that signals a failed receive; it carries no data.
	''' </summary>
	Friend Class ReceiveFailedMessage
		Inherits IntermediateAnswer

		Friend Const KeyMessageword As String = "receivefailed"
		Friend Const Name As String = "receivefailed"

		Friend Sub New()
		End Sub

		''' <summary>
		''' Validates the given room input message and returns the converted message.
		''' </summary>
		''' <param name="inRecMessage"></param>
		''' <returns>the message back iff it matches the regex.</returns>
		''' <remarks></remarks>
		Friend Overrides Function Validate(inRecMessage As IntermediateMessage) As Boolean
			' Never returns normally: validating it always throws ReceiveFailedException, so the
			' failure surfaces as an exception, not as False.
			Throw New ReceiveFailedException()
		End Function

		''' <summary>
		''' Gets the direction in which this message is sent.
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Friend Overrides ReadOnly Property Direction As SendDirection
			Get
				Return SendDirection.InternalMessage
			End Get
		End Property
	End Class

End Namespace

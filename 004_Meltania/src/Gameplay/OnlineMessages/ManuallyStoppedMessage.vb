Imports Meltania.Enums
Imports Meltania.Exceptions

Namespace Gameplay.OnlineMessages

	''' <summary>
	''' Internal answer standing for a manual stop; it carries no data.
	''' </summary>
	Friend Class ManuallyStoppedMessage
		Inherits IntermediateAnswer

		Private Const KeyMessageword As String = "manualstop"
		Friend Const Name As String = "manualstop"

		Friend Sub New()
		End Sub

		''' <summary>
		''' Validates the given room input message and returns the converted message.
		''' </summary>
		''' <param name="inRecMessage"></param>
		''' <returns>the message back iff it matches the regex.</returns>
		''' <remarks></remarks>
		Friend Overrides Function Validate(inRecMessage As IntermediateMessage) As Boolean
			' Never returns normally: validating this answer always raises
			' ManualStopListeningException, which the caller must catch.
			Throw New ManualStopListeningException()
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

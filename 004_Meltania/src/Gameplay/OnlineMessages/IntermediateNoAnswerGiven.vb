Imports Meltania.Enums

Namespace Gameplay.OnlineMessages

	''' <summary>
	''' Internal answer that carries no data.
	''' </summary>
	Friend Class IntermediateNoAnswerGiven
		Inherits IntermediateAnswer

		Friend Const KeyMessageword As String = "noanswer"
		Friend Const Name As String = "noanswer"

		Friend Sub New()
		End Sub

		''' <summary>
		''' Validates the given room input message and returns the converted message.
		''' </summary>
		''' <param name="inRecMessage"></param>
		''' <returns>the message back iff it matches the regex.</returns>
		''' <remarks></remarks>
		Friend Overrides Function Validate(inRecMessage As IntermediateMessage) As Boolean
			' Always True, even for Nothing, since the argument is never read.
			Return True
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

Imports Meltania.Enums
Imports Meltania.Exceptions
Imports Meltania.Gameplay.Players
Imports Meltania.My.Resources

Namespace Gameplay.OnlineMessages

	''' <summary>
	''' Internal message that only carries received text to the table logic; it is never
	''' acknowledged or validated.
	''' </summary>
	Friend Class InvalidMessage
		Inherits IntermediateRequestMessage
		Private ReadOnly _receivedText As String

		Friend Sub New(ByVal inReceivedText As String)
			_receivedText = inReceivedText
		End Sub

		''' <summary>
		''' Gets the direction in which this message is sent.
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Friend Overrides ReadOnly Property Direction As Enums.SendDirection
			Get
				Return SendDirection.InternalMessage
			End Get
		End Property

		''' <summary>
		''' Executes the logic that is behind this message
		''' </summary>
		''' <param name="inTableLogic">The table that holds this message</param>
		''' <remarks></remarks>
		Friend Overrides Sub Execute(inTableLogic As IOnlineTableLogic, ByVal inConcernedPlayer As OnlineTablePlayer)
			' The raw text and the concerned player are handed over unchanged; this class does no
			' checking of its own.
			inTableLogic.DealWithInvalidMessage(_receivedText, inConcernedPlayer)
		End Sub

		''' <summary>
		''' Returns the positive answer that this message needs to match.
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Friend Overrides ReadOnly Property GetAckOkString() As String
			Get
				' There is no acknowledgement string here: reading it always throws
				' InternalErrorException.
				Throw New Exceptions.InternalErrorException(Sprache.errIntCodeReached)
			End Get
		End Property

		''' <summary>
		''' Validates the given room input message and returns the converted message.
		''' </summary>
		''' <param name="inRecMessage"></param>
		''' <returns>the message back iff it matches the regex.</returns>
		''' <remarks></remarks>
		Friend Overrides Function Validate(inRecMessage As IntermediateMessage) As Boolean
			' Always throws, so this message can never be matched against an incoming one.
			Throw New Exceptions.InternalErrorException(Sprache.errIntCodeReached)
		End Function

	End Class
End Namespace

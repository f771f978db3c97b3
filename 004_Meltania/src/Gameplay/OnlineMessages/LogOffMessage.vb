Imports Meltania.Gameplay.Players

Namespace Gameplay.OnlineMessages

	''' <summary>
	''' This Message is passed When the user logs out. 
	''' </summary>
	Friend Class LogOffMessage
		Inherits IntermediateRequestMessage

		Friend Const KeyMessageword As String = "LOGOFF"
		Friend Const Name As String = "LOGOFF"

		''' <summary>
		''' Carries no data, and Execute is empty, so executing a log-off changes nothing in the
		''' table logic.
		''' </summary>
		Friend Sub New()
		End Sub
		''' <summary>
		''' Executes the logic that is behind this message
		''' </summary>
		''' <param name="inTableLogic">The table that holds this message</param>
		''' <remarks></remarks>
		Friend Overrides Sub Execute(ByVal inTableLogic As IOnlineTableLogic, ByVal inConcernedPlayer As OnlineTablePlayer)
			' ReSharper disable once EmptyStatement
		End Sub

		''' <summary>
		''' Returns the positive answer that this message needs to match.
		''' This is here optional, because you need another thread for this message ;)
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Friend Overrides ReadOnly Property GetAckOkString() As String
			Get
				' There is no acknowledgement for a log-off; reading this always throws
				' InternalErrorException carrying the class name.
				Throw New Exceptions.InternalErrorException(Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name)
			End Get
		End Property

		''' <summary>
		''' Validates the given room input message and returns the converted message.
		''' </summary>
		''' <param name="inRecMessage"></param>
		''' <returns>the message back iff it matches the regex.</returns>
		''' <remarks></remarks>
		Friend Overrides Function Validate(inRecMessage As IntermediateMessage) As Boolean
			' Exact runtime type comparison: only another LogOffMessage passes, not a subclass. A
			' Nothing argument raises NullReferenceException instead of returning False.
			Return (inRecMessage.GetType() Is Me.GetType())
		End Function

		''' <summary>
		''' Gets the direction in which this message is sent.
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Friend Overrides ReadOnly Property Direction As Enums.SendDirection
			Get
				Return Enums.SendDirection.ClientToServer
			End Get
		End Property
	End Class

End Namespace

Imports Meltania.Enums
Imports Meltania.Gameplay.Players

Namespace Gameplay.OnlineMessages

	''' <summary>
	''' This Message is passed when the Server has kicked out a player.
	''' </summary>
	Friend Class KickedOutMessage
		Inherits IntermediateRequestMessage

		' ReSharper disable once UnusedMember.Global
		Friend Const KeyMessageword As String = "KICKEDOUT"
		Friend Const Name As String = "KICKEDOUT"

		Private ReadOnly _nameOfKickdedPlayer As String, _reason As String

		''' <summary>
		''' Leaves the player name and reason Nothing; only the two-argument constructor fills them,
		''' and both are read-only afterwards.
		''' </summary>
		Friend Sub New()
		End Sub

		Friend Sub New(ByVal inNameOfKickedPlayer As String, inReason As String)
			_nameOfKickdedPlayer = inNameOfKickedPlayer
			_reason = inReason
		End Sub

		''' <summary>
		''' Executes the logic that is behind this message
		''' </summary>
		''' <param name="inTableLogic">The table that holds this message</param>
		''' <remarks></remarks>
		Friend Overrides Sub Execute(ByVal inTableLogic As IOnlineTableLogic, ByVal inConcernedPlayer As OnlineTablePlayer)
			inTableLogic.MarkPlayerAsOffline(_nameOfKickdedPlayer)
		End Sub

		''' <summary>
		''' Returns the positive answer that this message needs to match.
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Friend Overrides ReadOnly Property GetAckOkString() As String
			Get
				' Ties this request to KickedOutOkMessage: the expected answer is that class's
				' Name.
				Return KickedOutOkMessage.Name
			End Get
		End Property

		''' <summary>
		''' Validates the given room input message and returns the converted message.
		''' </summary>
		''' <param name="inRecMessage"></param>
		''' <returns>the message back iff it matches the regex.</returns>
		''' <remarks></remarks>
		Friend Overrides Function Validate(inRecMessage As IntermediateMessage) As Boolean
			' Validate is not used for this request type; reaching it always throws
			' InternalErrorException.
			Throw New Exceptions.InternalErrorException(My.Resources.Sprache.errIntCodeReached)
		End Function

		''' <summary>
		''' Gets the direction in which this message is sent.
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Friend Overrides ReadOnly Property Direction As SendDirection
			Get
				Return SendDirection.ServerToClient
			End Get
		End Property
	End Class
End Namespace

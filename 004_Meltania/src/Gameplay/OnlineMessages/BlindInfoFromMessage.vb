' Parses the server's report that another player posted a blind: four tokens made of the inherited
' from-keyword, the player name, "BLIND" and an integer amount. Validate checks the count, the
' keyword, the literal and the number in that order. It records the player name only after all of
' these checks pass.
Imports System.Globalization
Imports Meltania.Exceptions
Imports Meltania.Common
Imports Meltania.Enums


Namespace Gameplay.OnlineMessages


	Friend Class BlindInfoFromMessage
		Inherits RegularMessage
		Private _blindPlayerFromOtherPlayer As String
		Private _blindAmountFromOtherPlayer As Integer
		''' <summary>
		''' A label used in error texts; its trailing space is part of the value.
		''' </summary>
		Friend Const Name As String = "FROMBLIND "

		Private Const KeyMessagewords As String = "FROMBLIND "

		Friend Sub New()
		End Sub

		Friend Overrides Function Validate(inMessageToCheck() As String) As RegularMessage
			' Any count other than 4 throws before any token is read. For example, (keyword, P3,
			' BLIND, 5) passes every check and sets the amount to 5 and the player to P3.
			If inMessageToCheck.GetLength(0) <> 4 Then
				Throw New InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesWrongNrParams, "4", KeyMessagewords, Int2String(inMessageToCheck.GetLength(0)), MakeStringFromSplitted(inMessageToCheck)))
			ElseIf inMessageToCheck(0) <> KeyMessagewordFrom Then
				Throw New InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesNotExpected, KeyMessagewordFrom, inMessageToCheck(0)))
			ElseIf inMessageToCheck(2) <> "BLIND" Then
				Throw New InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesNotExpectedParam, "BLIND", "BLIND", inMessageToCheck(2)))
			ElseIf Not Integer.TryParse(inMessageToCheck(3), _blindAmountFromOtherPlayer) Then
				Throw New InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesNoInt, KeyMessagewords, inMessageToCheck(3)))
			Else
				' Set last, so a rejected message leaves the previous name in place. A message
				' that fails only the integer check still leaves the amount at 0, because TryParse
				' has already written it.
				_blindPlayerFromOtherPlayer = inMessageToCheck(1)
			End If
			Return Me
		End Function

		Friend ReadOnly Property BlindPlayerFromOtherPlayer As String
			Get
				Return _blindPlayerFromOtherPlayer
			End Get
		End Property

		Friend ReadOnly Property BlindAmountFromOtherPlayer As Integer
			Get
				Return _blindAmountFromOtherPlayer
			End Get
		End Property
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

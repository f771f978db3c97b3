' Parses the server's report of the two cards another player showed: exactly five tokens made of
' the inherited from-keyword, a player token, "YES" and two card names. Unlike the beat report,
' there is no "NO" form, so the card array is never set to Nothing.
Imports System.Globalization
Imports Meltania.Common
Imports Meltania.Exceptions
Imports Meltania.Enums

Namespace Gameplay.OnlineMessages

	Friend Class ShowInfoFromMessage
		Inherits RegularMessage
		''' <summary>
		''' ReadOnly fixes only the array reference, not its two slots, which Validate overwrites on
		''' each call.
		''' </summary>
		Private ReadOnly _recShownCardsFromOtherPlayer As Card()

		Friend Const Name As String = "SHOW INFO FROM"

		Friend Sub New()
			_recShownCardsFromOtherPlayer = New Card(1) {}
		End Sub

		Friend Overrides Function Validate(inMessageToCheck() As String) As RegularMessage
			If inMessageToCheck.GetLength(0) <> 5 Then
				Throw New InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesWrongNrParams, "5", Name, Int2String(inMessageToCheck.GetLength(0)), MakeStringFromSplitted(inMessageToCheck)))
			ElseIf inMessageToCheck(0) <> KeyMessagewordFrom Then
				Throw New InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesNotExpected, KeyMessagewordFrom, inMessageToCheck(0)))
			ElseIf inMessageToCheck(2) <> "YES" Then
				Throw New InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesNotExpectedParam, "YES", KeyMessagewordFrom, inMessageToCheck(2)))
			Else
				' start checking the received card
				Try
					' Card names are converted in order, and an InvalidCardException from either
					' becomes an InvalidRemoteAnswerException. If the second name fails, slot 0
					' may already have been replaced.
					_recShownCardsFromOtherPlayer(0) = Card.GetCardNrByName(inMessageToCheck(3))
					_recShownCardsFromOtherPlayer(1) = Card.GetCardNrByName(inMessageToCheck(4))
				Catch inputException As InvalidCardException
					Throw New InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesValidCards, Name, inMessageToCheck(3) & " " & inMessageToCheck(4)))
				End Try
			End If
			Return Me
		End Function

		''' <summary>
		''' Returns the internal array itself, so callers share and can change its contents.
		''' </summary>
		Friend Function GetReceivedShownCardsFromOtherPlayer() As Card()
			Return _recShownCardsFromOtherPlayer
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

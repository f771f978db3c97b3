' Parses the server's report of whether another player showed cards when asked to beat. Validate
' accepts 3 tokens ending in "NO", which leaves the card array Nothing. It also accepts 5 tokens
' with "YES" at position 2 and two card names at positions 3 and 4, which fill the array. Token 1
' is neither checked nor stored.
Imports System.Globalization
Imports Meltania.Common
Imports Meltania.Exceptions
Imports Meltania.Enums

Namespace Gameplay.OnlineMessages

	Friend Class BeatInfoFromMessage
		Inherits RegularMessage
		''' <summary>
		''' Pre-sized to two slots by the constructor, and replaced by Nothing for a "NO" answer.
		''' </summary>
		Private _recShownCardsFromOtherPlayer As Card()

		Friend Const Name As String = "BEAT INFO FROM"

		Friend Sub New()
			_recShownCardsFromOtherPlayer = New Card(1) {}
		End Sub

		Friend Overrides Function Validate(inMessageToCheck() As String) As RegularMessage
			' The count is checked first so that the index reads below cannot run past the array.
			If inMessageToCheck.GetLength(0) <> 3 And inMessageToCheck.GetLength(0) <> 5 Then
				Throw New InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesWrongNrParams, "3/5", Name, Int2String(inMessageToCheck.GetLength(0)), MakeStringFromSplitted(inMessageToCheck)))
			ElseIf inMessageToCheck(0) <> KeyMessagewordFrom Then
				Throw New InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesNotExpected, KeyMessagewordFrom, inMessageToCheck(0)))
			Else
				' Because the check above guarantees 3 or 5 tokens, only these two cases can
				' occur.
				Select Case inMessageToCheck.GetLength(0)
					Case 3
						If inMessageToCheck(2) <> "NO" Then
							Throw New InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesNotExpectedParam, "NO", KeyMessagewordFrom, inMessageToCheck(2)))
						Else
							_recShownCardsFromOtherPlayer = Nothing
						End If
					Case 5
						If inMessageToCheck(2) <> "YES" Then
							Throw New InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesNotExpectedParam, "YES", KeyMessagewordFrom, inMessageToCheck(2)))
						Else
							Try
								' For example, (keyword, P2, YES, name1, name2) fills slots 0 and
								' 1. A bad second name leaves slot 0 already set when the
								' exception is thrown.
								_recShownCardsFromOtherPlayer(0) = Card.GetCardNrByName(inMessageToCheck(3))
								_recShownCardsFromOtherPlayer(1) = Card.GetCardNrByName(inMessageToCheck(4))
							Catch inputException As InvalidCardException
								Throw New InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesValidCards, KeyMessagewordFrom, inMessageToCheck(3) & " " & inMessageToCheck(4)))
							End Try
						End If
				End Select
			End If
			Return Me
		End Function

		''' <summary>
		''' Returns the stored array itself, or Nothing after a "NO" answer.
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

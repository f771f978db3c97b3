' Parses the client's reply to a beat question: either a lone "NO", or "YES" followed by two card
' names that Validate converts and stores. GetShownCards then returns the stored pair, or Nothing
' after a "NO".
Imports System.Globalization
Imports Meltania.Common
Imports Meltania.Exceptions
Imports Meltania.Enums

Namespace Gameplay.OnlineMessages

	Friend Class BeatAnswerMessage
		Inherits RegularMessage
		Friend Const KeyMessagewordPositive As String = "YES"
		Friend Const KeyMessagewordNegative As String = "NO"
		Friend Const Name As String = "BEAT ANSWER"

		''' <summary>
		''' A two-slot array, because New Card(1) creates indices 0 and 1; GetShownCards hands out
		''' this same array reference.
		''' </summary>
		Private _shownCards As Card()

		Friend Sub New()
			_shownCards = New Card(1) {}
		End Sub


		Friend Overrides Function Validate(inMessageToCheck() As String) As RegularMessage
			Select Case inMessageToCheck.GetLength(0)
				Case 1
					If inMessageToCheck(0) <> KeyMessagewordNegative Then
						Throw New InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesNotExpected, KeyMessagewordNegative, inMessageToCheck(0)))
					Else
						' Nothing here signals that no cards were shown.
						_shownCards = Nothing
					End If

				Case 3
					If inMessageToCheck(0) <> KeyMessagewordPositive Then
						Throw New InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesNotExpected, KeyMessagewordPositive, inMessageToCheck(0)))
					Else
						Try
							' Each name goes through Card.GetCardNrByName, and an
							' InvalidCardException from either is turned into an
							' InvalidRemoteAnswerException. If only the second name fails, slot 0
							' has already been overwritten.
							_shownCards(0) = Card.GetCardNrByName(inMessageToCheck(1))
							_shownCards(1) = Card.GetCardNrByName(inMessageToCheck(2))
						Catch inputException As InvalidCardException
							Throw New InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesValidCards, Name, inMessageToCheck(1) & " " & inMessageToCheck(2)))

						End Try
					End If
				' Any token count other than 1 or 3, including 0, is rejected.
				Case Else
					Throw New InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesWrongNrParams, "1/3", Name, Int2String(inMessageToCheck.GetLength(0)), MakeStringFromSplitted(inMessageToCheck)))

			End Select
			Return Me
		End Function

		Friend Function GetShownCards() As Card()
			Return _shownCards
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

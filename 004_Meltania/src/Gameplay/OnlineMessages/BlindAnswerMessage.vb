' Parses the client's confirmation of a blind: the tokens "OK" and "BLIND", then an integer amount
' that Validate stores and Blind returns.
Imports System.Globalization
Imports Meltania.Common
Imports Meltania.Enums
Imports Meltania.Exceptions

Namespace Gameplay.OnlineMessages

	Friend Class BlindAnswerMessage
		Inherits RegularMessage
		Friend Const KeyMessagewords As String = "OK BLIND"
		Friend Const Name As String = "OK BLIND"
		''' <summary>
		''' Filled by Integer.TryParse, so it is 0 before Validate or after a failed parse.
		''' </summary>
		Private _blind As Integer

		Friend Sub New()
		End Sub

		Friend Overrides Function Validate(inMessageToCheck() As String) As RegularMessage
			If inMessageToCheck.GetLength(0) <> 3 Then
				Throw New InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesWrongNrParams, "3", "OK BLIND", Int2String(inMessageToCheck.GetLength(0)), MakeStringFromSplitted(inMessageToCheck)))
			Else
				' Joining the first two tokens lets one comparison check both. For example, ("OK",
				' "BLIND", "10") yields "OK BLIND" and a Blind of 10, while ("OK", "BLIND", "ten")
				' fails the parse and throws.
				Dim checkKeyWord As String = (inMessageToCheck(0) & " " & inMessageToCheck(1))
				If checkKeyWord <> KeyMessagewords Then
					Throw New InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesNotExpected, KeyMessagewords, checkKeyWord))
				ElseIf Not Integer.TryParse(inMessageToCheck(2), _blind) Then
					Throw New InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesNoInt, KeyMessagewords, inMessageToCheck(2)))
				End If
			End If
			Return Me
		End Function

		Friend ReadOnly Property Blind As Integer
			Get
				Return _blind
			End Get
		End Property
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

' Parses the server's request for the local player's action: the two tokens "ACTION?" and "OWING",
' then an integer owed amount that Validate stores for OweAmount.
Imports System.Globalization
Imports Meltania.Enums
Imports Meltania.Common
Imports Meltania.Exceptions

Namespace Gameplay.OnlineMessages

	Friend Class ActionQuestionMessage
		Inherits RegularMessage

		Friend Const KeyMessagewords As String = "ACTION? OWING"
		Friend Const Name As String = "ACTION? OWING"
		''' <summary>
		''' Written directly by Integer.TryParse in Validate, so it holds 0 before any call and also
		''' after a failed parse.
		''' </summary>
		Private _iOweAmount As Integer

		Friend Sub New()
		End Sub

		Friend Overrides Function Validate(inMessageToCheck() As String) As RegularMessage
			If inMessageToCheck.GetLength(0) <> 3 Then
				Throw New InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesWrongNrParams, "3", "ACTION? OWING", Int2String(inMessageToCheck.GetLength(0)), MakeStringFromSplitted(inMessageToCheck)))
			Else
				' Rejoins the first two tokens with one space so they can be compared to the
				' two-word constant. For example, ("ACTION?", "OWING", "50") gives "ACTION? OWING"
				' and an OweAmount of 50.
				Dim checkKeyWord = (inMessageToCheck(0) & " " & inMessageToCheck(1))
				If checkKeyWord <> KeyMessagewords Then
					Throw New InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesNotExpected, KeyMessagewords, checkKeyWord))
				ElseIf Not Integer.TryParse(inMessageToCheck(2), _iOweAmount) Then
					Throw New InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesNoInt, KeyMessagewords, inMessageToCheck(2)))
				End If
			End If
			Return Me
		End Function

		Friend ReadOnly Property OweAmount As Integer
			Get
				Return _iOweAmount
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

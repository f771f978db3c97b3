' Checks that a server message is exactly the single token "BEAT?" and returns the same instance,
' since the message carries no data.
Imports System.Globalization
Imports Meltania.Common
Imports Meltania.Enums
Imports Meltania.Exceptions

Namespace Gameplay.OnlineMessages
	Friend Class BeatQuestionMessage
		Inherits RegularMessage

		Friend Const KeyMessageword As String = "BEAT?"
		Friend Const Name As String = "BEAT?"

		Friend Sub New()
		End Sub

		Friend Overrides Function Validate(inMessageToCheck() As String) As RegularMessage
			' Compares against the literal "BEAT?", which equals KeyMessageword, so changing the
			' constant alone would not change what is accepted.
			If inMessageToCheck.GetLength(0) <> 1 Then
				Throw New InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesWrongNrParams, "1", "BEAT?", Int2String(inMessageToCheck.GetLength(0)), MakeStringFromSplitted(inMessageToCheck)))
			ElseIf inMessageToCheck(0) <> "BEAT?" Then
				Throw New InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesNotExpected, "BEAT?", inMessageToCheck(0)))
			Else
				' The only path that returns; every other input throws.
				Return Me
			End If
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

Imports System.Globalization
Imports Meltania.Common
Imports Meltania.Enums
Imports Meltania.Exceptions

Namespace Gameplay.OnlineMessages

	''' <summary>
	''' Bare acknowledgement: valid only as a single field equal to OK.
	''' </summary>
	Friend Class AckOkMessage
		Inherits RegularMessage

		Friend Const KeyMessageword As String = "OK"
		Friend Const Name As String = "OK"

		Friend Sub New()
		End Sub

		''' <summary>
		''' Validates the given message and returns the converted message.
		''' </summary>
		''' <param name="inMessageToCheck"></param>
		''' <returns>the message back iff it matches the regex.</returns>
		''' <remarks></remarks>
		Friend Overrides Function Validate(inMessageToCheck() As String) As RegularMessage
			' The field count is checked first, so an empty array is rejected here before field 0
			' is read.
			If inMessageToCheck.GetLength(0) <> 1 Then
				Throw New InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesWrongNrParams, "1", Name, Int2String(inMessageToCheck.GetLength(0)), MakeStringFromSplitted(inMessageToCheck)))
			ElseIf inMessageToCheck(0) <> KeyMessageword Then
				Throw New InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesNotExpected, KeyMessageword, inMessageToCheck(0)))
			Else
				' Nothing is stored; the returned instance is this same object.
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
				Return SendDirection.ClientToServer
			End Get
		End Property
	End Class

End Namespace

' Parses a server-to-client report of another player's move from an already split token array into
' a Decision object and the name of the player who made it. Validate checks the token count, then
' the leading keyword, then dispatches on the move word in token 2. It stores the results in
' instance fields and returns the same instance. Callers must run Validate before reading Decision
' or FromPlayer, which hold Nothing until then. Every rejected input ends in an
' InvalidRemoteAnswerException built from a localized resource text.
Imports System.Globalization
Imports Meltania.Common
Imports Meltania.Exceptions
Imports Meltania.Enums
Imports Meltania.Gameplay
Imports Meltania.Gameplay.Decisions

Namespace Gameplay.OnlineMessages

	Friend Class ActionInfoFromMessage
		Inherits RegularMessage
		''' <summary>
		''' Set only when Validate reaches one of the four valid move branches; it stays Nothing
		''' until then.
		''' </summary>
		Private _decisionFromOtherPlayer As Decision
		Private _fromPlayer As String

		Friend Const Name As String = "ACTION INFO FROM"

		Friend Sub New()
		End Sub

		Friend Overrides Function Validate(inMessageToCheck() As String) As RegularMessage
			' Admits only 3 or 4 tokens here, and each move case below then demands its own exact
			' count. So "CHECK" with 4 tokens passes this check and is rejected further down. The
			' check is made before any token is indexed.
			If inMessageToCheck.GetLength(0) <> 3 And inMessageToCheck.GetLength(0) <> 4 Then
				Throw New InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesWrongNrParams, "3/4", Name, Int2String(inMessageToCheck.GetLength(0)), MakeStringFromSplitted(inMessageToCheck)))
			ElseIf inMessageToCheck(0) <> KeyMessagewordFrom Then
				Throw New InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesNotExpected, KeyMessagewordFrom, inMessageToCheck(0)))
			Else
				' Stored before the move word is checked, so a message rejected further down still
				' leaves this field holding the new player name.
				_fromPlayer = inMessageToCheck(1)
				Dim valueParsed As Integer
				' Move words are matched case-sensitively as exact strings, and anything else
				' falls to Case Else.
				Select Case inMessageToCheck(2)
					Case "CALL"
						' CALL and RAISE need a fourth, integer token. For example, tokens
						' (keyword, P1, RAISE, 20) produce a DecisionRaise carrying 20.
						' Integer.TryParse also accepts a leading sign.
						If inMessageToCheck.GetLength(0) <> 4 Then
							Throw New InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesWrongNrParams, "4", "ACTION INFO FROM CALL", Int2String(inMessageToCheck.GetLength(0)), MakeStringFromSplitted(inMessageToCheck)))
						ElseIf Not Integer.TryParse(inMessageToCheck(3), valueParsed) Then
							Throw New InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesNoInt, "CALL", inMessageToCheck(3)))
						Else
							' Unlike RAISE, no parsed amount is passed to this constructor.
							_decisionFromOtherPlayer = New DecisionCall(Nothing, Nothing)
						End If

					Case "RAISE"
						If inMessageToCheck.GetLength(0) <> 4 Then
							Throw New InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesWrongNrParams, "4", "ACTION INFO FROM RAISE", Int2String(inMessageToCheck.GetLength(0)), MakeStringFromSplitted(inMessageToCheck)))
						ElseIf Not Integer.TryParse(inMessageToCheck(3), valueParsed) Then
							Throw New InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesNoInt, "RAISE", inMessageToCheck(3)))
						Else
							_decisionFromOtherPlayer = New DecisionRaise(Nothing, Nothing, valueParsed)
						End If

					Case "FOLD"
						' FOLD and CHECK carry no amount and must be exactly 3 tokens.
						If inMessageToCheck.GetLength(0) <> 3 Then
							Throw New InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesWrongNrParams, "3", "ACTION INFO FROM FOLD", Int2String(inMessageToCheck.GetLength(0)), MakeStringFromSplitted(inMessageToCheck)))
						Else
							_decisionFromOtherPlayer = New DecisionFold(Nothing, Nothing)
						End If

					Case "CHECK"
						If inMessageToCheck.GetLength(0) <> 3 Then
							Throw New InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesWrongNrParams, "3", "ACTION INFO FROM CHECK", Int2String(inMessageToCheck.GetLength(0)), MakeStringFromSplitted(inMessageToCheck)))
						Else
							_decisionFromOtherPlayer = New DecisionCheck(Nothing, Nothing)
						End If

					Case Else
						Throw New InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesNotExpected, "ACTION INFO FROM + VALID MOVE", inMessageToCheck(2)))
				End Select
			End If
			' Reached only when no branch threw.
			Return Me
		End Function

		Friend ReadOnly Property Decision As Decision
			Get
				Return _decisionFromOtherPlayer
			End Get
		End Property

		Friend ReadOnly Property FromPlayer As String
			Get
				Return _fromPlayer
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

' Parses a player's reply to an action request into a decision object that the game reads through
' Decision. The reply arrives as split tokens that start with the move word. Validate checks the
' token count and, where a number follows, that it parses as an Integer. It then builds the
' matching decision with no player or table attached. Any mismatch raises
' InvalidRemoteAnswerException with a formatted text naming the expected shape and the received
' tokens. Validate returns the instance itself, so a caller can validate and read the result in
' one expression.
Imports System.Globalization
Imports Meltania.Common
Imports Meltania.Enums

Namespace Gameplay.OnlineMessages
    Friend Class ActionAnswerMessage
        Inherits RegularMessage

#Region "Properties"
        Friend Const Name As String = "ACTION ANSWER"

        ''' <summary>
        ''' Holds the decision built by the last successful Validate and stays Nothing until then.
        ''' </summary>
        Private _decision As Decisions.Decision
#End Region

#Region "Methods"
        Friend Sub New()
        End Sub

        Friend Overrides Function Validate(ByVal inMessageToCheck As String()) As RegularMessage
            ' Shared by every branch. It receives the parsed amount of CALL, RAISE, OPEN and
            ' TAPOUT, but only the RAISE and OPEN branches pass it on, as the raise amount.
            Dim myDummyInt As Integer

            ' The first token picks the move, and the counts checked below include that token. So
            ' {"RAISE","50"} has length 2 and yields a raise decision of 50, while {"FOLD"} has
            ' length 1 and yields a fold decision.
            Select Case inMessageToCheck(0)
                Case "CALL"

                    ' The count is checked before token 1 is read. A bare {"CALL"} therefore gets
                    ' the wrong-count message instead of failing on a missing index.
                    If inMessageToCheck.GetLength(0) <> 2 Then
                        Throw New Exceptions.InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesWrongNrParams, "2", "ACTION ANSWER CALL", inMessageToCheck.GetLength(0).Int2String, MakeStringFromSplitted(inMessageToCheck)))
                    End If

                    ' CALL must carry an Integer even though the built decision does not keep it,
                    ' so {"CALL","ten"} is rejected here with the no-integer message.
                    If Integer.TryParse(inMessageToCheck(1), myDummyInt) = False Then
                        Throw New Exceptions.InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesNoInt, "CALL", inMessageToCheck(1)))
                    End If

                    'No need to add actual values
                    _decision = New Decisions.DecisionCall(Nothing, Nothing)
                Case "RAISE"

                    If inMessageToCheck.GetLength(0) <> 2 Then
                        Throw New Exceptions.InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesWrongNrParams, "2", "ACTION ANSWER RAISE", inMessageToCheck.GetLength(0).Int2String, MakeStringFromSplitted(inMessageToCheck)))
                    End If

                    If Integer.TryParse(inMessageToCheck(1), myDummyInt) = False Then
                        Throw New Exceptions.InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesNoInt, "RAISE", inMessageToCheck(1)))
                    End If

                    'No need to add actual values
                    _decision = New Decisions.DecisionRaise(Nothing, Nothing, myDummyInt)

                Case "FOLD"

                    If inMessageToCheck.GetLength(0) <> 1 Then
                        Throw New Exceptions.InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesWrongNrParams, "1", "ACTION ANSWER FOLD", inMessageToCheck.GetLength(0).Int2String, MakeStringFromSplitted(inMessageToCheck)))
                    End If

                    'No need to add actual values
                    _decision = New Decisions.DecisionFold(Nothing, Nothing)

                ' OPEN is accepted with the same shape as RAISE and becomes a raise decision that
                ' carries the given amount.
                Case "OPEN"

                    If inMessageToCheck.GetLength(0) <> 2 Then
                        Throw New Exceptions.InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesWrongNrParams, "2", "ACTION ANSWER OPEN", inMessageToCheck.GetLength(0).Int2String, MakeStringFromSplitted(inMessageToCheck)))
                    End If

                    If Integer.TryParse(inMessageToCheck(1), myDummyInt) = False Then
                        Throw New Exceptions.InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesNoInt, "OPEN", inMessageToCheck(1)))
                    End If

                    'No need to add actual values
                    _decision = New Decisions.DecisionRaise(Nothing, Nothing, myDummyInt)

                Case "CHECK"

                    If inMessageToCheck.GetLength(0) <> 1 Then
                        Throw New Exceptions.InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesWrongNrParams, "1", "ACTION ANSWER CHECK", inMessageToCheck.GetLength(0).Int2String, MakeStringFromSplitted(inMessageToCheck)))
                    End If

                    'No need to add actual values
                    _decision = New Decisions.DecisionCheck(Nothing, Nothing)

                ' TAPOUT needs an Integer like CALL and, like CALL, ends up as a call decision
                ' without the amount.
                Case "TAPOUT"

                    If inMessageToCheck.GetLength(0) <> 2 Then
                        Throw New Exceptions.InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesWrongNrParams, "2", "ACTION ANSWER TAPOUT", inMessageToCheck.GetLength(0).Int2String, MakeStringFromSplitted(inMessageToCheck)))
                    End If

                    If Integer.TryParse(inMessageToCheck(1), myDummyInt) = False Then
                        Throw New Exceptions.InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesNoInt, "TAPOUT", inMessageToCheck(1)))
                    End If

                    'No need to add actual values
                    _decision = New Decisions.DecisionCall(Nothing, Nothing)

                ' Any other first word is rejected, and the message names the word that was
                ' received.
                Case Else
                    Throw New Exceptions.InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesNotExpected, "ACTION ANSWER + VALID MOVE", inMessageToCheck(0)))
            End Select

            Return Me
        End Function
#End Region

#Region "Read only properties"
        ''' <summary>
        ''' Nothing until Validate has succeeded at least once on this instance.
        ''' </summary>
        Friend ReadOnly Property Decision As Decisions.Decision
            Get
                Return _decision
            End Get
        End Property

        ''' <summary>
        ''' Sent by the client and read by the server.
        ''' </summary>
        Friend Overrides ReadOnly Property Direction As SendDirection
            Get
                Return SendDirection.ClientToServer
            End Get
        End Property
#End Region
    End Class
End Namespace

' Base for messages that are checked against split token arrays. It also provides a helper that
' turns the receiver's single-word status markers into exceptions before any validation.
Namespace Gameplay.OnlineMessages
    Friend MustInherit Class RegularMessage
        Inherits OnlineMessage

        ''' <summary>
        ''' First word of the server's notices about another player's doing ("FROM name ...").
        ''' </summary>
        Friend Const KeyMessagewordFrom As String = "FROM"

#Region "Methods"
        ''' <summary>
        ''' Implementations check the tokens, store what they parse, and either return themselves or
        ''' throw.
        ''' </summary>
        Friend MustOverride Function Validate(ByVal inMessageToCheck As String()) As RegularMessage

        Protected Sub New()
        End Sub

        ''' <summary>
        ''' Only a one-token array is examined. Longer arrays and unknown single words return
        ''' without effect, so callers can go on to Validate.
        ''' </summary>
        Public Shared Sub CheckForManualMessages(ByVal inMessageToCheck As String())
            If inMessageToCheck.GetLength(0) = 1 Then
                If inMessageToCheck(0) = "manualstop" Then
                    Throw New Exceptions.ManualStopListeningException
                ElseIf inMessageToCheck(0) = "noanswer" Then
                    Throw New Exceptions.NoAnswerException
                ElseIf inMessageToCheck(0) = "receivefailed" Then
                    Throw New Exceptions.ReceiveFailedException
                End If
            End If
        End Sub
#End Region
    End Class
End Namespace

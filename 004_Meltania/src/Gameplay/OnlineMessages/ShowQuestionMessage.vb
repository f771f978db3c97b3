' Server question asking a player whether to show cards. It carries no data, so Validate only
' confirms that the message is exactly the single token "SHOW?" and returns itself.
Imports System.Globalization
Imports Meltania.Common
Imports Meltania.Enums

Namespace Gameplay.OnlineMessages
    Friend Class ShowQuestionMessage
        Inherits RegularMessage

#Region "Properties"
        Friend Const KeyMessageword As String = "SHOW?"
        Friend Const Name As String = "SHOW?"
#End Region

#Region "Methods"
        Friend Sub New()
        End Sub

        Friend Overrides Function Validate(ByVal inMessageToCheck As String()) As RegularMessage
            ' A reply such as {"SHOW?","x"} fails on the count before the keyword is compared, so
            ' it gets the wrong-count text with 1 expected and 2 received.
            If inMessageToCheck.GetLength(0) <> 1 Then
                Throw New Exceptions.InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesWrongNrParams, "1", KeyMessageword, inMessageToCheck.GetLength(0).Int2String, MakeStringFromSplitted(inMessageToCheck)))
            ElseIf inMessageToCheck(0) <> KeyMessageword Then
                Throw New Exceptions.InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesNotExpected, KeyMessageword, inMessageToCheck(0)))
            Else
                Return Me
            End If
        End Function
#End Region

#Region "Read only properties"
        Friend Overrides ReadOnly Property Direction As SendDirection
            Get
                Return SendDirection.ServerToClient
            End Get
        End Property
#End Region
    End Class
End Namespace

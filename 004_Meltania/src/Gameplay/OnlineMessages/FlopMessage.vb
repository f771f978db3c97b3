Imports System.Globalization
Imports Meltania.Common
Imports Meltania.Enums

Namespace Gameplay.OnlineMessages
    ''' <summary>
    ''' Server message "FLOP &lt;card&gt; &lt;card&gt; &lt;card&gt;", which deals the three first
    ''' community cards. It must be exactly four tokens.
    ''' </summary>
    Friend Class FlopMessage
        Inherits RegularMessage

#Region "Properties"
        Friend Const KeyMessageword As String = "FLOP"
        Friend Const Name As String = "FLOP"

        Private ReadOnly _receivedCards As Common.Card() = New Common.Card(2) {}
#End Region

#Region "Methods"
        Friend Sub New()
        End Sub

        ''' <summary>
        ''' The token count is checked before the keyword. A bad card name is reported as
        ''' InvalidRemoteAnswerException naming FLOP and the three received card texts.
        ''' </summary>
        Friend Overrides Function Validate(ByVal inMessageToCheck As String()) As RegularMessage
            If inMessageToCheck.GetLength(0) <> 4 Then
                Throw New Exceptions.InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesWrongNrParams, "4", KeyMessageword, inMessageToCheck.GetLength(0).Int2String, MakeStringFromSplitted(inMessageToCheck)))
            ElseIf inMessageToCheck(0) <> KeyMessageword Then
                Throw New Exceptions.InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesNotExpected, KeyMessageword, inMessageToCheck(0)))
            End If

            Try
                For i As Integer = 0 To 2
                    _receivedCards(i) = Common.Card.GetCardNrByName(inMessageToCheck(i + 1))
                Next i
            Catch e As Exceptions.InvalidCardException
                Throw New Exceptions.InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesValidCards, KeyMessageword, inMessageToCheck(1) & " " & inMessageToCheck(2) & " " & inMessageToCheck(3)))
            End Try

            Return Me
        End Function

        ''' <summary>
        ''' Returns the three flop cards in the order they were sent.
        ''' </summary>
        Friend Function GetReceivedCards() As Common.Card()
            Return _receivedCards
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

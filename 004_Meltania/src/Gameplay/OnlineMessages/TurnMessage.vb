' Server message that deals the turn card. Validate accepts only {"TURN", card name}, parses the
' name into a Card, and keeps it for ReceivedCard. Its shape and checks match the river message
' and differ only in the keyword.
Imports System.Globalization
Imports Meltania.Common
Imports Meltania.Enums

Namespace Gameplay.OnlineMessages
    Friend Class TurnMessage
        Inherits RegularMessage

#Region "Properties"
        Friend Const KeyMessageword As String = "TURN"
        Friend Const Name As String = "TURN"

        Private _receivedCard As Common.Card
#End Region

#Region "Methods"
        Friend Sub New()
            'no need to check for adress because else this Sub wouldn't be called
        End Sub

        Friend Overrides Function Validate(ByVal inMessageToCheck As String()) As RegularMessage

            ' The count check guards the read of token 1. {"TURN"} alone reports 1 received
            ' against the expected 2.
            If inMessageToCheck.GetLength(0) <> 2 Then
                Throw New Exceptions.InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesWrongNrParams, "2", KeyMessageword, inMessageToCheck.GetLength(0).Int2String, MakeStringFromSplitted(inMessageToCheck)))
            ElseIf inMessageToCheck(0) <> KeyMessageword Then
                Throw New Exceptions.InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesNotExpected, KeyMessageword, inMessageToCheck(0)))
            End If

            'Otherwise not correct OnlineMessage 
            'Check card a and set values in Message-Object
            Try
                _receivedCard = Common.Card.GetCardNrByName(inMessageToCheck(1))
            Catch e As Exceptions.InvalidCardException
                ' Card parse failures are rethrown as InvalidRemoteAnswerException, naming the
                ' TURN keyword and the bad token.
                Throw New Exceptions.InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesValidCards, KeyMessageword, inMessageToCheck(1)))
            End Try

            Return Me
        End Function
#End Region

#Region "Read only properties"
        ''' <summary>
        ''' Holds the card from the last successful Validate and stays unset before that.
        ''' </summary>
        Friend ReadOnly Property ReceivedCard As Common.Card
            Get
                Return _receivedCard
            End Get
        End Property

        Friend Overrides ReadOnly Property Direction As SendDirection
            Get
                Return SendDirection.ServerToClient
            End Get
        End Property
#End Region
    End Class
End Namespace

' Server message that deals the river card. Validate expects exactly {"RIVER", card name}, turns
' the name into a Card, and exposes it through ReceivedCard. The constructor taking a card builds
' the same message on the sending side without any parsing.
Imports System.Globalization
Imports Meltania.Common
Imports Meltania.Enums

Namespace Gameplay.OnlineMessages
    Friend Class RiverMessage
        Inherits RegularMessage

#Region "Properties"
        Friend Const Name As String = "RIVER"
        Friend Const KeyMessageword As String = "RIVER"

        Private _receivedCard As Common.Card
#End Region

#Region "Methods"
        Friend Sub New()
        End Sub

        Friend Sub New(ByVal inCard As Common.Card)
            _receivedCard = inCard
        End Sub

        Friend Overrides Function Validate(ByVal inMessageToCheck As String()) As RegularMessage
            ' The count is checked first so that reading token 1 below cannot go out of range. The
            ' keyword is compared only once the count fits.
            If inMessageToCheck.GetLength(0) <> 2 Then
                Throw New Exceptions.InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesWrongNrParams, "2", KeyMessageword, inMessageToCheck.GetLength(0).Int2String, MakeStringFromSplitted(inMessageToCheck)))
            ElseIf inMessageToCheck(0) <> KeyMessageword Then
                Throw New Exceptions.InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesNotExpected, KeyMessageword, inMessageToCheck(0)))
            End If

            'Check valid card
            Try
                _receivedCard = Common.Card.GetCardNrByName(inMessageToCheck(1))
            Catch e As Exceptions.InvalidCardException
                ' A card name that Common.Card.GetCardNrByName rejects is re-raised as
                ' InvalidRemoteAnswerException, so callers handle one exception type for every bad
                ' reply.
                Throw New Exceptions.InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesValidCards, KeyMessageword, inMessageToCheck(1)))
            End Try

            Return Me
        End Function
#End Region

#Region "Read only properties"
        Friend ReadOnly Property ReceivedCard As Common.Card
            Get
                ' Unset until the constructor or a successful Validate assigns it.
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

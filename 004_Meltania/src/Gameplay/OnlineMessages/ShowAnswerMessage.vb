' Client reply to a show request, made of exactly two card names and no keyword. Validate turns
' the names into Cards held in a two-slot array, which GetShownCards hands out.
Imports System.Globalization
Imports Meltania.Common
Imports Meltania.Enums

Namespace Gameplay.OnlineMessages
    Friend Class ShowAnswerMessage
        Inherits RegularMessage

#Region "Properties"
        Friend Const Name As String = "SHOW ANSWER"
        ''' <summary>
        ''' New Common.Card(1) {} allocates indices 0 and 1, one for each shown card.
        ''' </summary>
        Private ReadOnly _shownCards As Common.Card() = New Common.Card(1) {}
#End Region

#Region "Methods"
        Friend Sub New()
        End Sub

        Friend Overrides Function Validate(ByVal inMessageToCheck As String()) As RegularMessage
            If inMessageToCheck.GetLength(0) <> 2 Then
                Throw New Exceptions.InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesWrongNrParams, "2", Name, inMessageToCheck.GetLength(0).Int2String, MakeStringFromSplitted(inMessageToCheck)))
            End If

            ' If the first name parses and the second does not, slot 0 keeps the new card. The
            ' exception text carries both tokens joined by a space.
            Try
                _shownCards(0) = Common.Card.GetCardNrByName(inMessageToCheck(0))
                _shownCards(1) = Common.Card.GetCardNrByName(inMessageToCheck(1))
            Catch e As Exceptions.InvalidCardException
                Throw New Exceptions.InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesValidCards, Name, inMessageToCheck(0) & " " & inMessageToCheck(1)))
            End Try

            Return Me
        End Function

        ''' <summary>
        ''' Returns the field itself, so changes the caller makes to the array show up in this
        ''' message.
        ''' </summary>
        Friend Function GetShownCards() As Common.Card()
            Return _shownCards
        End Function
#End Region

#Region "Read only properties"
        Friend Overrides ReadOnly Property Direction As SendDirection
            Get
                Return SendDirection.ClientToServer
            End Get
        End Property
#End Region
    End Class
End Namespace

Imports System.Globalization
Imports Meltania.Common
Imports Meltania.Enums

Namespace Gameplay.OnlineMessages
    ''' <summary>
    ''' Server message "DEAL &lt;card&gt; &lt;card&gt;", which gives this client its two pocket
    ''' cards. It must be exactly three tokens.
    ''' </summary>
    Friend Class DealMessage
        Inherits RegularMessage

#Region "Properties"
        ''' <summary>
        ''' KeyMessageword is the word compared with token 0 and named in the error texts; Name
        ''' carries the same word.
        ''' </summary>
        Friend Const KeyMessageword As String = "DEAL"
        Friend Const Name As String = "DEAL"

        ''' <summary>
        ''' The array's upper bound is 1, so it has slots 0 and 1. Validate writes into this one
        ''' array, so a second call on the same instance overwrites the first deal's cards.
        ''' </summary>
        Private ReadOnly _receivedCards As Common.Card() = New Common.Card(1) {}
#End Region

#Region "Methods"
        Friend Sub New()
        End Sub

        Friend Overrides Function Validate(ByVal inMessageToCheck As String()) As RegularMessage
            ' The count is checked first so that tokens 1 and 2 can be read below without going
            ' out of range; "DEAL As" has 2 tokens and is refused with 3 expected.
            If inMessageToCheck.GetLength(0) <> 3 Then
                Throw New Exceptions.InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesWrongNrParams, "3", KeyMessageword, inMessageToCheck.GetLength(0).Int2String, MakeStringFromSplitted(inMessageToCheck)))
            ElseIf inMessageToCheck(0) <> KeyMessageword Then
                Throw New Exceptions.InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesNotExpected, KeyMessageword, inMessageToCheck(0)))
            End If

            Try
                ' Slot 0 is written before token 2 is parsed, so a bad second name raises the
                ' exception with slot 0 already holding the new card.
                _receivedCards(0) = Common.Card.GetCardNrByName(inMessageToCheck(1))
                _receivedCards(1) = Common.Card.GetCardNrByName(inMessageToCheck(2))
            Catch e As Exceptions.InvalidCardException
                ' Whichever name was bad, the error names DEAL and both received card texts, for
                ' example "As Zz".
                Throw New Exceptions.InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesValidCards, KeyMessageword, inMessageToCheck(1) & " " & inMessageToCheck(2)))
            End Try

            ' Returns this same instance, now filled, to the caller of the base-typed Validate.
            Return Me
        End Function
#End Region

#Region "Read only properties"
        ''' <summary>
        ''' The two pocket cards, pocket 0 first.
        ''' </summary>
        Friend ReadOnly Property ReceivedCards As Common.Card()
            Get
                ' The field array itself is returned, so a caller's change to an element shows in
                ' this message.
                Return _receivedCards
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

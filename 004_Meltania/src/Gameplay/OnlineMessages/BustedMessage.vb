Imports System.Globalization
Imports Meltania.Common
Imports Meltania.Enums

Namespace Gameplay.OnlineMessages
    ''' <summary>
    ''' Server message "BUSTED &lt;count&gt; &lt;name&gt; ...": the count comes first and exactly
    ''' that many player names follow. For example, "BUSTED 2 A B" names A and B.
    ''' </summary>
    Friend Class BustedMessage
        Inherits RegularMessage

#Region "Properties"
        Friend Const KeyMessageword As String = "BUSTED"
        Friend Const Name As String = "BUSTED"

        Private ReadOnly _namesOfBustedPlayers As New List(Of String)
#End Region

#Region "Methods"
        Friend Sub New()
        End Sub

        ''' <summary>
        ''' The count word must be an integer, and the number of names must equal it.
        ''' </summary>
        Friend Overrides Function Validate(ByVal inMessageToCheck As String()) As RegularMessage
            Dim count As Integer

            ' Length is checked first, so the later reads of index 0 and 1 cannot run past a
            ' one-word message; with fewer than two words the expected count is reported as "2+".
            If inMessageToCheck.GetLength(0) < 2 Then
                Throw New Exceptions.InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesWrongNrParams, "2+", KeyMessageword, inMessageToCheck.GetLength(0).Int2String, MakeStringFromSplitted(inMessageToCheck)))
            ElseIf inMessageToCheck(0) <> KeyMessageword Then
                Throw New Exceptions.InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesNotExpected, KeyMessageword, inMessageToCheck(0)))
            ElseIf Integer.TryParse(inMessageToCheck(1), count) = False Then
                ' A count word that is not an integer, such as "BUSTED two A B", is rejected here,
                ' before the count is used to work out the expected length.
                Throw New Exceptions.InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesNoInt, KeyMessageword, inMessageToCheck(1)))
            ElseIf inMessageToCheck.GetLength(0) <> count + 2 Then
                ' The expected length is the count plus the two leading words: "BUSTED 3 A B" has
                ' 4 words against 5 expected and throws, while "BUSTED 0" has 2 and passes with no
                ' names; a negative count never matches, since at least two words are present.
                Throw New Exceptions.InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesWrongNrParams, (count + 2).Int2String, KeyMessageword, inMessageToCheck.GetLength(0).Int2String, MakeStringFromSplitted(inMessageToCheck)))
            End If

            ' Cleared first, so a reused instance keeps no names from an earlier message; names
            ' are added in message order, duplicates included.
            _namesOfBustedPlayers.Clear()
            For i As Integer = 2 To inMessageToCheck.GetLength(0) - 1
                _namesOfBustedPlayers.Add(inMessageToCheck(i))
            Next i

            Return Me
        End Function
#End Region

#Region "Read only properties"
        Friend ReadOnly Property NamesOfBustedPlayers As List(Of String)
            Get
                ' The internal list itself is returned, so a caller changing it changes this
                ' message's names.
                Return _namesOfBustedPlayers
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

Imports System.Globalization
Imports Meltania.Common
Imports Meltania.Enums

Namespace Gameplay.OnlineMessages
    ''' <summary>
    ''' Server message "GAMEOVER &lt;player&gt; &lt;stack&gt;", sent when only one player is left.
    ''' For example, "GAMEOVER p1 3000" gives WinningPlayer "p1" and AmountOfWinner 3000.
    ''' </summary>
    Friend Class GameOverMessage
        Inherits RegularMessage

#Region "Properties"
        ''' <summary>
        ''' KeyMessageword is matched against token 0 and named in the errors.
        ''' </summary>
        Friend Const KeyMessageword As String = "GAMEOVER"
        Friend Const Name As String = "GAMEOVER"

        ''' <summary>
        ''' Both fields are set only by Validate and keep their defaults (Nothing and 0) until it
        ''' runs.
        ''' </summary>
        Private _winningPlayer As String
        Private _amountOfWinner As Integer
#End Region

#Region "Methods"
        Friend Sub New()
        End Sub

        Friend Overrides Function Validate(ByVal inMessageToCheck As String()) As RegularMessage
            ' Exactly three tokens are required, so tokens 1 and 2 are safe to read; "GAMEOVER p1"
            ' has 2 tokens and is refused.
            If inMessageToCheck.GetLength(0) <> 3 Then
                Throw New Exceptions.InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesWrongNrParams, "3", KeyMessageword, inMessageToCheck.GetLength(0).Int2String, MakeStringFromSplitted(inMessageToCheck)))
            ElseIf inMessageToCheck(0) <> KeyMessageword Then
                Throw New Exceptions.InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesNotExpected, KeyMessageword, inMessageToCheck(0)))
            End If

            ' The name is stored before the amount is parsed, so when the amount fails
            ' _winningPlayer already holds the new name.
            _winningPlayer = inMessageToCheck(1)

            ' Integer.TryParse sets _amountOfWinner to 0 when it fails. "GAMEOVER p1 3k" and an
            ' amount beyond the Int32 range, such as 3000000000, both end in errMesNoInt naming
            ' the bad text.
            If Integer.TryParse(inMessageToCheck(2), _amountOfWinner) = False Then
                Throw New Exceptions.InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesNoInt, KeyMessageword, inMessageToCheck(2)))
            End If

            ' Returns this instance so that the caller can read WinningPlayer and AmountOfWinner
            ' from it.
            Return Me
        End Function
#End Region

#Region "Read only properties"
        ''' <summary>
        ''' The winner's name exactly as sent in token 1, with no check against the seated players.
        ''' </summary>
        Friend ReadOnly Property WinningPlayer As String
            Get
                Return _winningPlayer
            End Get
        End Property

        ''' <summary>
        ''' The winner's whole stack at the end of the game.
        ''' </summary>
        Friend ReadOnly Property AmountOfWinner As Integer
            Get
                Return _amountOfWinner
            End Get
        End Property

        ''' <summary>
        ''' Sent only by the server.
        ''' </summary>
        Friend Overrides ReadOnly Property Direction As SendDirection
            Get
                Return SendDirection.ServerToClient
            End Get
        End Property
#End Region
    End Class
End Namespace

Imports System.Globalization
Imports Meltania.Common
Imports Meltania.Enums

Namespace Gameplay.OnlineMessages
    ''' <summary>
    ''' Server message "BUTTON &lt;player&gt;", naming the player who holds the dealer button.
    ''' </summary>
    Friend Class ButtonMessage
        Inherits RegularMessage

#Region "Properties"
        Friend Const KeyMessageword As String = "BUTTON"
        Friend Const Name As String = "BUTTON"

        Private _buttonPlayer As String
#End Region

#Region "Methods"
        Friend Sub New()
        End Sub

        Friend Overrides Function Validate(ByVal inMessageToCheck As String()) As RegularMessage
            ' Exactly two words are accepted, so a bare "BUTTON" or a name split into several
            ' words throws; checking the length first keeps index 1 in range.
            If inMessageToCheck.GetLength(0) <> 2 Then
                Throw New Exceptions.InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesWrongNrParams, "2", KeyMessageword, inMessageToCheck.GetLength(0).Int2String, MakeStringFromSplitted(inMessageToCheck)))
            ElseIf inMessageToCheck(0) <> KeyMessageword Then
                Throw New Exceptions.InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesNotExpected, KeyMessageword, inMessageToCheck(0)))
            End If

            ' The name is stored as sent, not checked against known players; each successful
            ' Validate replaces it, and it stays Nothing before the first one.
            _buttonPlayer = inMessageToCheck(1)

            ' Returning this instance lets the caller use the validated message as a
            ' RegularMessage and then read ButtonPlayer from it.
            Return Me
        End Function
#End Region

#Region "Read only properties"
        ''' <summary>
        ''' The name of the dealer; the client looks it up among its players.
        ''' </summary>
        Friend ReadOnly Property ButtonPlayer As String
            Get
                Return _buttonPlayer
            End Get
        End Property

        ''' <summary>
        ''' Fixed to ServerToClient, the same as the Direction of BustedMessage.
        ''' </summary>
        Friend Overrides ReadOnly Property Direction As SendDirection
            Get
                Return SendDirection.ServerToClient
            End Get
        End Property
#End Region
    End Class
End Namespace

Imports System.Globalization
Imports Meltania.Common
Imports Meltania.Enums

Namespace Gameplay.OnlineMessages
    ''' <summary>
    ''' Server message "PLAYER &lt;name&gt; &lt;buyin&gt;", one for each seat after NEWGAME.
    ''' </summary>
    Friend Class PlayerInfoMessage
        Inherits RegularMessage

#Region "Properties"
        ''' <summary>
        ''' KeyMessageword is matched against token 0 and used in the error texts.
        ''' </summary>
        Friend Const KeyMessageword As String = "PLAYER"
        Friend Const Name As String = "PLAYER"

        ''' <summary>
        ''' Both are filled by Validate, one message per seat.
        ''' </summary>
        Private _nameOfPlayer As String
        Private _buyIn As Integer
#End Region

#Region "Methods"
        Friend Sub New()
        End Sub

        Friend Overrides Function Validate(ByVal inMessageToCheck As String()) As RegularMessage
            ' Exactly three tokens are required, so a name containing a space splits into more
            ' tokens and is refused.
            If inMessageToCheck.GetLength(0) <> 3 Then
                Throw New Exceptions.InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesWrongNrParams, "3", KeyMessageword, inMessageToCheck.GetLength(0).Int2String, MakeStringFromSplitted(inMessageToCheck)))
            ElseIf inMessageToCheck(0) <> KeyMessageword Then
                Throw New Exceptions.InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesNotExpected, KeyMessageword, inMessageToCheck(0)))
            End If

            ' The name is stored before the buy-in is parsed, so a failed buy-in still leaves
            ' _nameOfPlayer set.
            _nameOfPlayer = inMessageToCheck(1)

            ' Integer.TryParse leaves _buyIn at 0 on failure. "PLAYER p2 1k" raises errMesNoInt
            ' with "1k".
            If Integer.TryParse(inMessageToCheck(2), _buyIn) = False Then
                Throw New Exceptions.InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesNoInt, KeyMessageword, inMessageToCheck(2)))
            End If

            ' Returns this instance so that the caller can read the seat's name and buy-in.
            Return Me
        End Function
#End Region

#Region "Read only properties"
        Friend ReadOnly Property NameOfPlayer As String
            Get
                ' The name as sent in token 1.
                Return _nameOfPlayer
            End Get
        End Property

        ''' <summary>
        ''' The stack this player starts with.
        ''' </summary>
        Friend ReadOnly Property BuyIn As Integer
            Get
                ' Any integer parsed from token 2, with no check of its range.
                Return _buyIn
            End Get
        End Property

        Friend Overrides ReadOnly Property Direction As SendDirection
            Get
                ' Sent only by the server.
                Return SendDirection.ServerToClient
            End Get
        End Property
#End Region
    End Class
End Namespace

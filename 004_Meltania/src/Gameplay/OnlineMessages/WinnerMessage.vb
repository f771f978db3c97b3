' Server announcement of a winner and the amount won. Validate accepts {"WINNER", name, amount},
' stores the name as text and the amount as an Integer, and exposes both through read-only
' properties.
Imports System.Globalization
Imports Meltania.Common
Imports Meltania.Enums

Namespace Gameplay.OnlineMessages
    Friend Class WinnerMessage
        Inherits RegularMessage

#Region "Properties"
        Friend Const KeyMessageword As String = "WINNER"
        Friend Const Name As String = "WINNER"

        Private _winnerPlayer As String
        Private _winAmount As Integer
#End Region

#Region "Methods"
        Friend Sub New()
        End Sub

        Friend Overrides Function Validate(ByVal inMessageToCheck As String()) As RegularMessage
            ' Exactly three tokens are required. For example, {"WINNER","p1","120"} passes and
            ' yields WinnerPlayer "p1" and WinAmount 120.
            If inMessageToCheck.GetLength(0) <> 3 Then
                Throw New Exceptions.InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesWrongNrParams, "3", KeyMessageword, inMessageToCheck.GetLength(0).Int2String, MakeStringFromSplitted(inMessageToCheck)))

            ElseIf inMessageToCheck(0) <> KeyMessageword Then
                Throw New Exceptions.InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesNotExpected, KeyMessageword, inMessageToCheck(0)))
            End If

            'Set in Message-Object
            _winnerPlayer = inMessageToCheck(1)

            ' The name is stored before the amount is parsed, so after a failed parse WinnerPlayer
            ' already holds the new name. TryParse writes straight into the field, which leaves 0
            ' there before the exception is thrown.
            If Integer.TryParse(inMessageToCheck(2), _winAmount) = False Then
                Throw New Exceptions.InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesNoInt, KeyMessageword, inMessageToCheck(2)))
            Else
                Return Me
            End If
        End Function
#End Region

#Region "Read only properties"
        Friend ReadOnly Property WinnerPlayer As String
            Get
                Return _winnerPlayer
            End Get
        End Property

        ''' <summary>
        ''' Valid only after Validate has returned normally.
        ''' </summary>
        Friend ReadOnly Property WinAmount As Integer
            Get
                Return _winAmount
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

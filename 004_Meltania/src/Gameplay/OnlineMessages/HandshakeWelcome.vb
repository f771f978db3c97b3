' Reads the server's reply to a handshake. A success reply carries a player name, and an error
' reply aborts with the server's own text as the exception message. Validate fills NameOfPlayer
' from the second token, while the constructor taking a name sets it directly for the sending
' side.
Imports System.Globalization
Imports Meltania.Common
Imports Meltania.Enums

Namespace Gameplay.OnlineMessages
    Friend Class HandshakeWelcome
        Inherits RegularMessage

#Region "Properties"
        Friend Const KeyMessagewordPositive As String = "WELCOME"
        Friend Const KeyMessagewordNegative As String = "ERRORWELCOME"
        Friend Const Name As String = "HANDSHAKE WELCOME"

        Private _nameOfPlayer As String
#End Region

#Region "Methods"
        Friend Sub New()
        End Sub

        Friend Sub New(ByVal inPlayerName As String)
            _nameOfPlayer = inPlayerName
        End Sub

        Friend Overrides Function Validate(ByVal inMessageToCheck As String()) As RegularMessage
            ' The error word is tested first, before the count. An error reply of any length is
            ' therefore reported with its full text instead of as a wrong number of parameters.
            If inMessageToCheck(0) = KeyMessagewordNegative Then 'there was an error (wrong name as normal, for instance)
                Throw New Exceptions.InvalidRemoteAnswerException(MakeStringFromSplitted(inMessageToCheck))

                'Setting name value is no bug, we only check this at another spot here!           
            ElseIf inMessageToCheck.GetLength(0) <> 2 Then
                Throw New Exceptions.InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesWrongNrParams, "2", Name, inMessageToCheck.GetLength(0).Int2String, MakeStringFromSplitted(inMessageToCheck)))

            ElseIf inMessageToCheck(0) <> KeyMessagewordPositive Then
                Throw New Exceptions.InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesNotExpected, KeyMessagewordPositive, inMessageToCheck(0)))
            End If

            ' Reached only for exactly {"WELCOME", name}. The name replaces any value the
            ' constructor stored earlier.
            _nameOfPlayer = inMessageToCheck(1)

            Return Me
        End Function
#End Region

#Region "Read only properties"
        Friend ReadOnly Property NameOfPlayer As String
            Get
                Return _nameOfPlayer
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

Imports System.Globalization
Imports Meltania.Common
Imports Meltania.Enums

Namespace Gameplay.OnlineMessages
    ''' <summary>
    ''' Client's handshake reply "BUYIN &lt;name&gt; &lt;amount&gt;": the name the client wants to
    ''' play with and its wished buy-in. The server gives every player the same stack, so the
    ''' amount is only checked to be an integer.
    ''' </summary>
    Friend Class HandshakeBuyInMessage
        Inherits RegularMessage

#Region "Properties"
        Friend Const KeyMessageword As String = "BUYIN"
        Friend Const Name As String = "HANDSHAKE BUYIN"

        Private _nameOfPlayer As String
#End Region

#Region "Methods"
        Friend Sub New()
        End Sub

        Friend Overrides Function Validate(ByVal inMessageToCheck As String()) As RegularMessage
            Dim amount As Integer

            If inMessageToCheck.GetLength(0) <> 3 Then
                Throw New Exceptions.InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesWrongNrParams, "3", Name, inMessageToCheck.GetLength(0).Int2String, MakeStringFromSplitted(inMessageToCheck)))
            ElseIf inMessageToCheck(0) <> KeyMessageword Then
                Throw New Exceptions.InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesNotExpected, KeyMessageword, inMessageToCheck(0)))
            ElseIf Integer.TryParse(inMessageToCheck(2), amount) = False Then
                Throw New Exceptions.InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesNoInt, KeyMessageword, inMessageToCheck(2)))
            End If

            _nameOfPlayer = inMessageToCheck(1)

            Return Me
        End Function
#End Region

#Region "Read only properties"
        ''' <summary>
        ''' The name the client asked for; the server answers it with WELCOME.
        ''' </summary>
        Friend ReadOnly Property NameOfPlayer As String
            Get
                Return _nameOfPlayer
            End Get
        End Property

        Friend Overrides ReadOnly Property Direction As SendDirection
            Get
                Return SendDirection.ClientToServer
            End Get
        End Property
#End Region
    End Class
End Namespace

Imports System.Globalization
Imports Meltania.Common
Imports Meltania.Enums

Namespace Gameplay.OnlineMessages
    ''' <summary>
    ''' Server's first handshake message "IPP &lt;version&gt; &lt;info&gt;", for example
    ''' "IPP 2.0 MeltaNia's_Poker_Suite_1.0". A version other than Ipp20.Version is refused with
    ''' DifferentVersionException.
    ''' </summary>
    Friend Class HandshakeIppMessage
        Inherits RegularMessage

#Region "Properties"
        Friend Const KeyMessageword As String = "IPP"
        Friend Const Name As String = "HANDSHAKE IPP"

        Private _usedProtocol As String
        Private _protocolVersion As String
        Private _protocolInfo As String
#End Region

#Region "Methods"
        Friend Sub New()
        End Sub

        ''' <summary>
        ''' Count, keyword and version are checked in this order; the fields are set only when all
        ''' checks pass.
        ''' </summary>
        Friend Overrides Function Validate(ByVal inMessageToCheck As String()) As RegularMessage
            If inMessageToCheck.GetLength(0) <> 3 Then
                Throw New Exceptions.InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesWrongNrParams, "3", Name, inMessageToCheck.GetLength(0).Int2String, MakeStringFromSplitted(inMessageToCheck)))
            ElseIf inMessageToCheck(0) <> KeyMessageword Then
                Throw New Exceptions.InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesNotExpected, KeyMessageword, inMessageToCheck(0)))
            ElseIf inMessageToCheck(1) <> Ipp20.Version Then
                Throw New Exceptions.DifferentVersionException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesNotExpected, KeyMessageword & " " & Ipp20.Version, MakeStringFromSplitted(inMessageToCheck)))
            End If

            _usedProtocol = inMessageToCheck(0)
            _protocolVersion = inMessageToCheck(1)
            _protocolInfo = inMessageToCheck(2)

            Return Me
        End Function
#End Region

#Region "Read only properties"
        ''' <summary>
        ''' The protocol's name word, "IPP".
        ''' </summary>
        Friend ReadOnly Property UsedProtocol As String
            Get
                Return _usedProtocol
            End Get
        End Property

        Friend ReadOnly Property ProtocolVersion As String
            Get
                Return _protocolVersion
            End Get
        End Property

        ''' <summary>
        ''' The server program's self description (one word).
        ''' </summary>
        Friend ReadOnly Property ProtocolInfo As String
            Get
                Return _protocolInfo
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

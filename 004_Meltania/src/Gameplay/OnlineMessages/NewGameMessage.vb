Imports System.Globalization
Imports Meltania.Common
Imports Meltania.Enums

Namespace Gameplay.OnlineMessages
    ''' <summary>
    ''' Server message "NEWGAME HOLDEM &lt;sb&gt; &lt;bb&gt; &lt;players&gt;", which starts the
    ''' game. For example, "NEWGAME HOLDEM 5 10 6" gives blinds 5/10 and 6 players.
    ''' </summary>
    Friend Class NewGameMessage
        Inherits RegularMessage

#Region "Properties"
        ''' <summary>
        ''' The keyword spans two tokens, so Validate rejoins tokens 0 and 1 to compare with this
        ''' string.
        ''' </summary>
        Friend Const KeyMessagewords As String = "NEWGAME HOLDEM"
        Friend Const Name As String = "NEWGAME HOLDEM"

        ''' <summary>
        ''' Validate fills these three fields in this order, and a field stays at its default until
        ''' its parse is reached.
        ''' </summary>
        Private _smallblind As Integer
        Private _bigblind As Integer
        Private _numberOfPlayers As Integer
#End Region

#Region "Methods"
        Friend Sub New()
        End Sub

        Friend Overrides Function Validate(ByVal inMessageToCheck As String()) As RegularMessage
            ' The count comes first so that tokens 0 to 4 can be read safely; "NEWGAME HOLDEM 5
            ' 10" has 4 tokens and is refused with 5 expected.
            If inMessageToCheck.GetLength(0) <> 5 Then
                Throw New Exceptions.InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesWrongNrParams, "5", Name, inMessageToCheck.GetLength(0).Int2String, MakeStringFromSplitted(inMessageToCheck)))
            End If

            ' The two keyword fields are rejoined with one space to compare against
            ' KeyMessagewords.
            Dim checkKeyWord As String = inMessageToCheck(0) & " " & inMessageToCheck(1)
            ' "NEWGAME OMAHA 5 10 6" gives "NEWGAME OMAHA", which is refused and named in the
            ' error.
            If checkKeyWord <> KeyMessagewords Then
                Throw New Exceptions.InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesNotExpected, KeyMessagewords, checkKeyWord))
            ElseIf Integer.TryParse(inMessageToCheck(2), _smallblind) = False Then
                Throw New Exceptions.InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesNoInt, KeyMessagewords, inMessageToCheck(2)))
            ElseIf Integer.TryParse(inMessageToCheck(3), _bigblind) = False Then
                ' It is reached only once the small blind has parsed.
                Throw New Exceptions.InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesNoInt, KeyMessagewords, inMessageToCheck(3)))
            ElseIf Integer.TryParse(inMessageToCheck(4), _numberOfPlayers) = False Then
                ' It is reached only once both blinds have parsed.
                Throw New Exceptions.InvalidRemoteAnswerException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesNoInt, KeyMessagewords, inMessageToCheck(4)))
            End If

            ' Only the integer form is checked. Values such as 0, negative blinds or a big blind
            ' smaller than the small blind all pass.
            Return Me
        End Function
#End Region

#Region "Read only properties"
        ''' <summary>
        ''' The value from token 2, for example 5 in "NEWGAME HOLDEM 5 10 6".
        ''' </summary>
        Friend ReadOnly Property Smallblind As Integer
            Get
                Return _smallblind
            End Get
        End Property

        ''' <summary>
        ''' The value from token 3, for example 10 in the same message.
        ''' </summary>
        Friend ReadOnly Property Bigblind As Integer
            Get
                Return _bigblind
            End Get
        End Property

        ''' <summary>
        ''' How many PLAYER messages follow.
        ''' </summary>
        Friend ReadOnly Property NumberOfPlayers As Integer
            Get
                ' The value from token 4.
                Return _numberOfPlayers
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

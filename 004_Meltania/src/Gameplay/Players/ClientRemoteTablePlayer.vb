' Holds a table seat whose moves and showdown answers come from online messages rather than local
' input, plus a manager for the list of connected players. For the seat, each exchange waits for
' the matching message from the table's SenderAndReceiver, checks or applies its content, and
' replies with an OK message before handing the result to the base class. An invalid, missing or
' failed receive is rethrown as ClientOutOfSynchException, so callers see one failure type for a
' broken exchange. The manager caps its list at a maximum count and reports a full game or a taken
' name as an ERRORWELCOME text instead of an exception.
Option Strict On
Option Explicit On
Option Infer Off

Imports System.Globalization
Imports Meltania.Common
Imports Meltania.Enums
Imports Meltania.Exceptions
Imports Meltania.Gameplay.EventArguments
Imports Meltania.Gameplay.OnlineMessages

Namespace Gameplay.Players

    Friend Class ClientRemoteTablePlayer
        Inherits OnlineTablePlayer

        Friend Sub New(ByVal inConnectedPlayer As ConnectedPlayer, ByVal inSeatNumber As Integer, ByVal inTable As TableLogic)
            MyBase.New(inConnectedPlayer, inSeatNumber, inTable)
        End Sub

        ''' <summary>
        ''' Every exchange below goes through this cast; if TableLogic is not a ClientTableLogic,
        ''' DirectCast throws InvalidCastException.
        ''' </summary>
        Private ReadOnly Property MyClientTableLogic As ClientTableLogic
            Get
                Return DirectCast(TableLogic, ClientTableLogic)
            End Get
        End Property


        ''' <summary>
        ''' The decision arrives over the network, so this seat starts no worker threads and has
        ''' nothing to cancel.
        ''' </summary>
        Friend Overrides Sub CancelAllThreads()
            ' do nothing here
        End Sub


        Friend Overrides Function HasARunningThread() As Boolean
            Return False
        End Function


        ''' <summary>
        ''' Left empty, so no local fallback move is made for this seat; the move comes only from
        ''' the received message.
        ''' </summary>
        Protected Overrides Sub DoActionIfPlayerDoesntDecideMove()
            ' do nothing here
        End Sub

        Protected Overrides Sub DoActionIfPlayerDoesntDecideShowMuck()
            ' do nothing here
        End Sub

        ''' <summary>
        ''' The countdown runs while the receive blocks, and LastDecision is set only after the
        ''' message passed both checks and was acknowledged.
        ''' </summary>
        Friend Overrides Sub DoMyTurn()
            StartDecisionTimerAndShowCountDown()

            HighLight(Color.LimeGreen)

            Dim lAims As New LanguageStrings(Environment.NewLine, False, True)
            lAims.AddString(NameofPlayer, False, False)
            lAims.AddString("strTurn", True, True)
            OnPrintAndAddToLog(New LanguageStringsEventArgs(lAims))

            Dim lActInfoMes As ActionInfoFromMessage
            Try
                ' Blocks for at most the time given by TimeForAnswer.DecisionFromRemoteFrom.
                lActInfoMes = MyClientTableLogic.SenderAndReceiver.ReceiveActionInfoFromMessage(
                                                                                                    TimeForAnswer.DecisionFromRemoteFrom)
            Catch lEx As Exception When TypeOf lEx Is InvalidRemoteAnswerException _
                OrElse TypeOf lEx Is NoAnswerException _
                OrElse TypeOf lEx Is ReceiveFailedException
                ' The three receive failures are folded into one out-of-sync error that keeps the
                ' inner message text.
                Throw New ClientOutOfSynchException _
                    (String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errErrorInOnlineMessage, "ACTION INFO FROM", _
                                   Environment.NewLine & lEx.Message & Environment.NewLine))
            End Try

            ' An action for any player other than this seat means the message stream is out of
            ' step with the local table.
            If Not lActInfoMes.FromPlayer = NameofPlayer Then
                Throw New ClientOutOfSynchException( _
                    String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesRecWrongPlayer, "ACTION INFO FROM", _
                                  lActInfoMes.FromPlayer, NameofPlayer))
            End If

            ' Binds the received decision to this local seat object so that applying it acts on
            ' this player.
            lActInfoMes.Decision.ConcernedPlayer = Me

            ' The OK is sent only after the sender check, so a message for the wrong player is
            ' never acknowledged.
            MyClientTableLogic.SenderAndReceiver.SendOkMessage()

            StopDecisionTimerAndHideCountDown()

            LastDecision = lActInfoMes.Decision
        End Sub


        ''' <summary>
        ''' Reads the cards this player showed, puts them into the pockets, acknowledges, then shows
        ''' them; no countdown is used here.
        ''' </summary>
        Friend Overrides Function SendreceiveShowQuMessage(ByVal inLanguage As LanguageStrings) As Card()
            Dim lShoInfMes As ShowInfoFromMessage
            Try
                lShoInfMes = MyClientTableLogic.SenderAndReceiver.ReceiveShowInfoFromMessage( _
                    TimeForAnswer.DecisionFromRemoteFrom)
            Catch lEx As Exception When TypeOf lEx Is InvalidRemoteAnswerException _
                OrElse TypeOf lEx Is NoAnswerException _
                OrElse TypeOf lEx Is ReceiveFailedException
                Throw New ClientOutOfSynchException( _
                    String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errErrorInOnlineMessage, _
                        "BEAT INFO FROM", Environment.NewLine & lEx.Message & Environment.NewLine))
            End Try

            Dim lCards As Card() = lShoInfMes.GetReceivedShownCardsFromOtherPlayer

            ' Must run before ShowMyCards, which displays whatever is in the pockets at that
            ' moment.
            SetPockets(lCards)

            Try
                MyClientTableLogic.SenderAndReceiver.SendOkMessage()
            Catch lEx As SendFailedException
                Throw New ClientOutOfSynchException(lEx.Message, lEx)
            End Try

            Return ShowMyCards(inLanguage)
        End Function


        ''' <summary>
        ''' The card face of this seat is not used locally, so only the back image flies in; folded
        ''' or non-playing seats get no image.
        ''' </summary>
        Friend Overrides Sub FlyInPocketCard(ByVal inWhich As Integer, ByVal inOpenHandedCheat As Boolean)
            If Not (GetStateOfPlayer = StateOfPlayer.Folded Or GetStateOfPlayer = StateOfPlayer.Doesntplay) Then
                OnFlyInCardImage(Me, New PlayerTwoIntegersImageEventArgs(Me.SeatNumber, inWhich, 1, My.Resources.back))
            End If
        End Sub


        ''' <summary>
        ''' A Nothing card array in the received message means the player mucked; otherwise the
        ''' cards are set and shown.
        ''' </summary>
        Friend Overrides Function SendreceiveBeatQuMessage(ByVal inLanguage As LanguageStrings) As Card()
            StartShowMuckTimerAndShowCountDown()

            Dim lBeatInfMes As BeatInfoFromMessage
            Try
                lBeatInfMes = MyClientTableLogic.SenderAndReceiver.ReceiveBeatInfoFromMessage( _
                    TimeForAnswer.DecisionFromRemoteFrom)
            Catch lEx As Exception When TypeOf lEx Is InvalidRemoteAnswerException _
                OrElse TypeOf lEx Is NoAnswerException _
                OrElse TypeOf lEx Is ReceiveFailedException
                Throw New ClientOutOfSynchException( _
                    String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errErrorInOnlineMessage, _
                        "BEAT INFO FROM", Environment.NewLine & lEx.Message & Environment.NewLine))
            End Try

            Try
                MyClientTableLogic.SenderAndReceiver.SendOkMessage()
            Catch lEx As SendFailedException
                Throw New ClientOutOfSynchException(lEx.Message, lEx)
            End Try

            ' The countdown is stopped only after the OK is sent, so a failed send leaves the
            ' handling of the countdown to the caller.
            StopShowMuckTimerAndHideCountDown()

            Dim lShowedCards As Card() = lBeatInfMes.GetReceivedShownCardsFromOtherPlayer

            If lShowedCards Is Nothing Then
                Return DoNotShowMyCards(inLanguage)
            Else
                SetPockets(lShowedCards)
                Return ShowMyCards(inLanguage)
            End If

        End Function

        ''' <summary>
        ''' Game over is never received through this kind of seat; calling this throws and names the
        ''' declaring type.
        ''' </summary>
        Friend Overrides Sub ReceivegameOverMessage(ByVal inLastPlayerLeft As TablePlayer)
            Throw New InternalErrorException( _
                String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.strWrongSenderReceiver, _
                    System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name, _
                    My.Resources.Sprache.strReceive & " ", "GAMEOVER"))
        End Sub

    End Class

    ''' <summary>
    ''' Keeps the joined players in join order, limited to the maximum count given at construction.
    ''' </summary>
    Friend Class ConnectedPlayersManager

        Private ReadOnly _connectedPlayers As List(Of ConnectedPlayer)
        Private ReadOnly _maxPlayer As Integer

        ''' <summary>
        ''' Puts the server player into slot 0, so it counts toward the maximum; with a maximum of
        ''' 4, three more players can join.
        ''' </summary>
        Friend Sub New(ByVal inMaxPlayer As Integer, ByVal inChosenNameForServerPlayer As String, ByVal inStackSizeForAll As Integer)
            _maxPlayer = inMaxPlayer
            _connectedPlayers = New List(Of ConnectedPlayer)
            _connectedPlayers.Add(New ConnectedPlayer(inChosenNameForServerPlayer, Nothing, inStackSizeForAll, Nothing))
        End Sub

        ''' <summary>
        ''' Starts with an empty list.
        ''' </summary>
        Friend Sub New(ByVal inMaxPlayer As Integer, ByVal inStackSizeForAll As Integer)
            _maxPlayer = inMaxPlayer
            _connectedPlayers = New List(Of ConnectedPlayer)
        End Sub

        ''' <summary>
        ''' Returns the list itself, so changes made through it skip the checks in
        ''' AddConnectedPlayer.
        ''' </summary>
        Public ReadOnly Property ConnectedPlayers As List(Of ConnectedPlayer)
            Get
                Return _connectedPlayers
            End Get
        End Property


        ''' <summary>
        ''' Sends a shutdown to each connected entry with ManualStopException as the reason.
        ''' </summary>
        Public Sub ShutAllClientsDown()
            For Each lConct As ConnectedPlayer In _connectedPlayers
                lConct.SenderAndReceiver.ShutMeDown(ShutDownReason.ManualStopException)
            Next
        End Sub

        ''' <summary>
        ''' Returns Nothing on success, or an ERRORWELCOME text; fullness is checked before the
        ''' name, so a full game reports full even for a duplicate name.
        ''' </summary>
        Public Function AddConnectedPlayer(ByVal inPlayer As ConnectedPlayer) As String

            If _connectedPlayers.Count = _maxPlayer Then
                Return "ERRORWELCOME " & My.Resources.Sprache.strGameFull
            End If

            ' Walks the names lazily from the same list; the first equal name rejects the join
            ' without adding.
            For Each lName As Object In GetConnectedPlayersNames
                If CStr(lName) = inPlayer.Name Then
                    Return "ERRORWELCOME " & _
                        String.Format _
                            (CultureInfo.InvariantCulture, My.Resources.Sprache.strNameAlreadyExists, inPlayer.Name)
                End If
            Next

            _connectedPlayers.Add(inPlayer)

            Return Nothing

        End Function


        ''' <summary>
        ''' Removing a player that is not in the list leaves the list unchanged.
        ''' </summary>
        Public Sub RemoveConnectedPlayer(ByVal inConcernedPlayer As ConnectedPlayer)
            _connectedPlayers.Remove(inConcernedPlayer)
        End Sub

        ''' <summary>
        ''' A count above the maximum cannot come from AddConnectedPlayer and is treated as an
        ''' internal error.
        ''' </summary>
        Public Function AllPlayersHereAlready() As Boolean
            If _connectedPlayers.Count = _maxPlayer Then
                Return True
            ElseIf _connectedPlayers.Count > _maxPlayer Then
                Throw New InternalErrorException(My.Resources.Sprache.strIntMoreThanPossible)
            Else
                Return False
            End If
        End Function


        ''' <summary>
        ''' An iterator, so names are read at enumeration time, and changing the list during
        ''' enumeration throws.
        ''' </summary>
        Public ReadOnly Iterator Property GetConnectedPlayersNames As IEnumerable
            Get
                For Each lCoPl As ConnectedPlayer In _connectedPlayers
                    Yield lCoPl.Name
                Next
            End Get
        End Property

    End Class

End Namespace

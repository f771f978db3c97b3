' Base for table players in a networked game, tracking whether the participant is offline and
' running two one-second countdowns, one for a move decision and one for the show-or-muck choice.
' Both timers share _secondsLeft, so starting one countdown while the other runs restarts the
' shared count. Each tick lowers the count and updates the progress display; reaching zero stops
' that timer and calls the subclass's timeout action. The offline flag starts from the
' ConnectedPlayer's state and turns green highlights and the dealer image red.
Option Explicit On
Option Infer Off

Imports Meltania.Gameplay.EventArguments
Imports System.Timers
Imports Meltania.Exceptions

Namespace Gameplay.Players
    Friend MustInherit Class OnlineTablePlayer
        Inherits TablePlayer

#Region "funcs"
        ''' <summary>
        ''' Seconds remaining in whichever countdown is running; set to 13 at start and lowered by
        ''' both timer handlers.
        ''' </summary>
        Private _secondsLeft As Integer
        Private WithEvents _decisionTimer As Timers.Timer
        Private WithEvents _showMuckTimer As Timers.Timer
        Private _iAmOffline As Boolean

        'active player
        Protected MustOverride Sub DoActionIfPlayerDoesntDecideMove()
        Protected MustOverride Sub DoActionIfPlayerDoesntDecideShowMuck()
#End Region

#Region "constructor"
        Protected Sub New(ByVal inConnectedPlayer As ConnectedPlayer, ByVal inSeatNumber As Integer, ByVal inTable As TableLogic)
            MyBase.New(inConnectedPlayer.Name, inConnectedPlayer.BuyIn, inSeatNumber, inTable)
            ' Each timer raises Elapsed every 1000 ms on a thread-pool thread once started; both
            ' are created disabled.
            _decisionTimer = New System.Timers.Timer(1000) With {.Enabled = False}
            _showMuckTimer = New System.Timers.Timer(1000) With {.Enabled = False}
            _iAmOffline = inConnectedPlayer.OfflineState
        End Sub
#End Region

#Region "Properties, Offline Handling"
        Friend ReadOnly Property OfflineState As Boolean
            Get
                Return _iAmOffline
            End Get
        End Property
        ''' <summary>
        ''' Returns False only when an already offline player is set offline again; any other call
        ''' stores the value and returns True. Going offline highlights red, but going back online
        ''' leaves the highlight as it is.
        ''' </summary>
        Friend Function SetOfflineState(ByVal inOffline As Boolean) As Boolean
            If _iAmOffline = True And inOffline = True Then Return False
            _iAmOffline = inOffline
            If inOffline Then HighLight(Color.Red)
            Return True
        End Function
#End Region

#Region "DecisionTimeout Handling"
        Friend Sub StopDecisionTimerAndHideCountDown()
            OnSetCountDownProgressVisible(Me, New PlayerBooleanEventArgs(SeatNumber, False))
            _decisionTimer.Stop()
        End Sub
        Protected Sub StartDecisionTimerAndShowCountDown()
            ' 13 matches the progress value sent just below; with one tick per second, the timeout
            ' action runs about 13 seconds after the start.
            _secondsLeft = 13
            _decisionTimer.Start()
            OnSetCountDownProgressValue(Me, New PlayerIntegerChangedEventArgs(SeatNumber, 13))
            OnSetCountDownProgressVisible(Me, New PlayerBooleanEventArgs(SeatNumber, True))
        End Sub

        ''' <summary>
        ''' Shared by all instances, so timer ticks of every online player run one at a time, not
        ''' only this player's.
        ''' </summary>
        Private Shared ReadOnly CountDownProgressLock As New Object()
        Private Sub OnShowMuckTimedEvent(ByVal myObject As Object, ByVal myEventArgs As EventArgs) Handles _showMuckTimer.Elapsed
            SyncLock CountDownProgressLock                  'Multithreaded event
                ' A tick that arrives after the count reached zero, such as one already queued
                ' before Stop, returns without acting, so the timeout action runs at most once per
                ' countdown; Exit Sub inside SyncLock still releases the lock.
                If _secondsLeft = 0 Then Exit Sub
                _secondsLeft -= 1
                OnSetCountDownProgressValue(Me, New PlayerIntegerChangedEventArgs(SeatNumber, _secondsLeft))
                If _secondsLeft = 0 Then
                    Me.StopShowMuckTimerAndHideCountDown()
                    ' The timeout action runs while the shared lock is held, so ticks of other
                    ' players' timers wait until it returns.
                    DoActionIfPlayerDoesntDecideShowMuck()
                End If
            End SyncLock
        End Sub
        Private Sub OnDecisionTimedEvent(ByVal myObject As Object, ByVal myEventArgs As EventArgs) Handles _decisionTimer.Elapsed
            SyncLock CountDownProgressLock                  'Multithreaded event
                If _secondsLeft = 0 Then Exit Sub
                _secondsLeft -= 1
                OnSetCountDownProgressValue(Me, New PlayerIntegerChangedEventArgs(SeatNumber, _secondsLeft))
                If _secondsLeft = 0 Then
                    ' The timer is stopped before the timeout action so it gets no further ticks
                    ' while that action runs.
                    StopDecisionTimerAndHideCountDown()
                    DoActionIfPlayerDoesntDecideMove()
                End If
            End SyncLock
        End Sub

        Protected Sub StopShowMuckTimerAndHideCountDown()
            OnSetCountDownProgressVisible(Me, New PlayerBooleanEventArgs(SeatNumber, False))
            _showMuckTimer.Stop()
        End Sub
        Protected Sub StartShowMuckTimerAndShowCountDown()
            _secondsLeft = 13
            _showMuckTimer.Start()
            OnSetCountDownProgressValue(Me, New PlayerIntegerChangedEventArgs(SeatNumber, 13))
            OnSetCountDownProgressVisible(Me, New PlayerBooleanEventArgs(SeatNumber, True))
        End Sub
#End Region

#Region "Reset Me"
        'red color
        Friend Overrides Sub ResetMeForNextHand(ByVal inGameNumber As Integer)
            If _iAmOffline = True Then
                HighLight(Color.Red)
            Else
                HighLight(Color.Green)
            End If
            MyBase.ResetMeForNextHand(inGameNumber)
        End Sub

        'overwrite, do not leave main.highlight() unhandled
        Friend Overrides Sub HighLight(ByVal inColor As System.Drawing.Color)
            ' An offline player's green or lime-green highlight becomes red; other colors pass
            ' through unchanged.
            If _iAmOffline = True And _
                (inColor = System.Drawing.Color.LimeGreen Or _
                inColor = System.Drawing.Color.Green) Then _
                inColor = System.Drawing.Color.Red
            MyBase.HighLight(inColor)
        End Sub
#End Region

#Region "Dealer Button"
        'override, do not leave main.highlight() unhandled
        Friend Overrides Sub SetDealerImage(ByVal inSetDealerImage As Boolean)
            ' The dealer image is tinted red for an offline player and green otherwise.
            If OfflineState = True Then
                OnSetDealerImage(Me, New PlayerColorBooleanEventArgs(SeatNumber, Color.Red, inSetDealerImage))
            Else
                OnSetDealerImage(Me, New PlayerColorBooleanEventArgs(SeatNumber, Color.Green, inSetDealerImage))
            End If
        End Sub
#End Region

        'exception: stole a pot from leaving players, but players already left server
        Friend MustOverride Sub ReceivegameOverMessage(ByVal inLastPlayerLeft As TablePlayer)

    End Class

End Namespace

Imports System.Threading
Imports System.Globalization
Imports Meltania.Common
Imports Meltania.Enums
Imports Meltania.Exceptions
Imports Meltania.Gameplay.Forms

Namespace Gameplay.Players

''' <summary> 
''' Calls the specific related functions of players on the gameplay/gui side
''' </summary> 
Public MustInherit Class PlayersManager
    Inherits MarshalByRefObject

#Region "Properties"

    ''' <summary>
    ''' Own list of players containing at the end all seats of the table.
    ''' </summary>
    ''' <remarks>
    ''' Target: Make it possible to call it any time from other parts of the program.
    ''' </remarks>
    Private ReadOnly _players As New List(Of TablePlayer)

#End Region

#Region "Eventhandlers"

    Public Overrides Function InitializeLifetimeService() As Object
        ' Returning Nothing gives the remoting lease no timeout, so this object stays reachable
        ' across the app domain for as long as the domain lives, instead of being disconnected
        ' after the default lease time.
        Return Nothing
    End Function

    ''' <summary> 
    ''' Adds the eventhandlers to all TablePlayers
    ''' </summary>
    ''' <remarks></remarks> 
    Protected Sub AddHandlers()
        ' Must run once, after _players holds every seat. Each call adds another set of handlers,
        ' so a second call would forward every player event to the window twice. Handlers are
        ' never removed here.
        For Each t_P As TablePlayer In _players
            ' Every player event goes through an Overridable On... method that raises the
            ' manager's event of the same name. The window therefore subscribes to this one object
            ' instead of to each player.
            AddHandler t_P.UpdatePlayersStackLabelEvent, AddressOf OnUpdatePlayersStackLabel
            AddHandler t_P.PrintAndAddToLogEvent, AddressOf OnPrintAndAddToLog
            AddHandler t_P.SchreibeAllInEvent, AddressOf OnSchreibeAllIn
            AddHandler t_P.SchreibeMuckEvent, AddressOf OnSchreibeMuck
            AddHandler t_P.SchreibeFoldEvent, AddressOf OnSchreibeFold
            AddHandler t_P.SetCurrentImagesAsTagsEvent, AddressOf OnSetCurrentImagesAsTags
            AddHandler t_P.ReinitStackPictureEvent, AddressOf OnReinitStackPicture
            AddHandler t_P.UpdatePotDetailsMenuEvent, AddressOf OnUpdatePotDetailsMenu
            AddHandler t_P.HideQuestionEvent, AddressOf OnHideQuestion
            AddHandler t_P.AskQuestionEvent, AddressOf OnAskQuestion
            AddHandler t_P.FlyInCardImageEvent, AddressOf OnFlyInCardImage
            AddHandler t_P.SetCountDownProgressValueEvent, AddressOf OnSetCountDownProgressValue
            AddHandler t_P.SetCountDownProgressVisibleEvent, AddressOf OnSetCountDownProgressVisible
            AddHandler t_P.SchreibeProzentEvent, AddressOf OnSchreibeProzent
            AddHandler t_P.SetImageOnPlayersCardEvent, AddressOf OnSetImageOnPlayersCard
            AddHandler t_P.SetStackLabelColorEvent, AddressOf OnSetStackLabelColor
            AddHandler t_P.SetDealerImageEvent, AddressOf OnSetDealerImage
            AddHandler t_P.SetPlayersPanelBackColorEvent, AddressOf OnSetPlayersPanelBackColor
            AddHandler t_P.SetNameLabelBackColorEvent, AddressOf OnSetNameLabelBackColor
            AddHandler t_P.ActivateallEvent, AddressOf OnActivateall
            AddHandler t_P.MakePlayersPanelVisibleEvent, AddressOf OnMakePlayersPanelVisible
            AddHandler t_P.SchreibeCallOrCheckEvent, AddressOf OnSchreibeCallOrCheck
            AddHandler t_P.ZeichneStackEvent, AddressOf OnZeichneStack
            AddHandler t_P.SchreibeRaiseEvent, AddressOf OnSchreibeRaise
        Next
    End Sub
#End Region

#Region "handles opponents stacks"

    ''' <summary> 
    ''' Checks if anybody is busted and sets the state of the player accordingly
    ''' </summary>
    ''' <remarks></remarks> 
    Private Sub SetBustedIfBusted()
        For Each t_p As TablePlayer In _players
            ' Only a stack of exactly 0 marks a seat as busted, and this step never sets any seat
            ' back from Busted.
            If t_p.Stack = 0 Then
                t_p.SetState = StateOfPlayer.Busted
            End If
        Next
    End Sub

#End Region

#Region "handles opponents status images"

    ''' <summary> 
    ''' Highlight the winners showing their potwin as high as possible at the end of the game
    ''' </summary>
    ''' <remarks></remarks> 
    Private Sub HighLightIfMoneyWon()
        For Each t_p As TablePlayer In _players
            ' A player who won back at least his investment counts as a winner. Example: invested
            ' 100 and won 100 in a split pot is highlighted, but won 60 is not.
            If ((t_p.GetStateOfPlayer <> StateOfPlayer.Doesntplay) And (t_p.GetStateOfPlayer <> StateOfPlayer.Folded)) AndAlso
               (t_p.MoneyWonInHand >= t_p.MoneyAlreadyInvested) Then
                t_p.HighLight(Color.Gold)
            End If

        Next
    End Sub

    ''' <summary> 
    ''' Highlights the winner of a game, change entity in gui: Set deactivated players as busted
    ''' </summary>
    ''' <remarks></remarks> 
    Friend Sub HighLightWinnersAndSetBusted()
        'First Highlight the victory winning players then Set all deactivated players as busted, otherwise the gold
        'colour be changed...
        HighLightIfMoneyWon()
        SetBustedIfBusted()
    End Sub

#End Region

#Region "handles each opp's turn"

    ''' <summary> 
    ''' Returns the list from the plyers manager
    ''' </summary>
    ''' <remarks></remarks>
    Friend Function Players() As List(Of TablePlayer)
        Return _players
    End Function

    ''' <summary> 
    ''' Demands the KI of all players to act that the hand has now been determined
    ''' </summary>
    ''' <remarks></remarks> 
    Friend Sub CallKiAfterDeterminedGame()
        For Each t_p As TablePlayer In _players
            If Not t_p.GetStateOfPlayer = StateOfPlayer.Doesntplay Then
                ' Only seats that implement IAiTablePlayer have an AI to inform; the hero's seat
                ' and other plain seats are skipped.
                Dim t_Ap As IAiTablePlayer = TryCast(t_p, IAiTablePlayer)
                If t_Ap IsNot Nothing Then
                    ' An exception from one AI is shown to the user and the loop goes on, so the
                    ' other AIs are still told that the hand has ended.
                    Try
                        t_Ap.UsedKi.HandHasEnded(t_p)
                    Catch ex As Exception
                        ShowMsgBox(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errAiHandEnded,
                                                 t_Ap.UsedKi.Name, Environment.NewLine & ex.Message), False)
                    End Try
                End If
            End If

        Next
    End Sub

    ''' <summary> 
    ''' Stops any thread from running in any player in any case and returns as soon as possible
    ''' </summary>
    ''' <remarks></remarks> 
    Friend Sub CancelAllThreadsFromAllPlayers()
        For Each t_P As TablePlayer In _players
            ' Each player is told to cancel its threads. This call does not wait for them to
            ' finish; IsAnyThreadFromAnyPlayerActive can be used to check.
            t_P.CancelAllThreads()
        Next
    End Sub

    ''' <summary> 
    ''' Checks if any thread of any playerr is active. If yes, returns true
    ''' </summary>
    ''' <remarks></remarks> 
    Friend Function IsAnyThreadFromAnyPlayerActive() As Boolean
        For Each t_P As TablePlayer In _players
            ' Stops at the first player that still has a running thread.
            If t_P.HasARunningThread() Then
                Return True
            End If
        Next

        Return False
    End Function


    ''' <summary> 
    ''' Checks which player made the raise and is waiting for a call, then return this player
    ''' </summary> 
    ''' <remarks></remarks> 
    Public Function WhoCalledExceptMe(inMe As TablePlayer) As TablePlayer
        For Each t_p As TablePlayer In _players
            If Not t_p.Equals(inMe) Then
                ' Returns the first match in seat order starting at seat 0, not counting from
                ' inMe. If nobody is in the game or all-in with nothing owed, an internal error is
                ' thrown rather than returning Nothing.
                If ((t_p.GetStateOfPlayer = StateOfPlayer.InTheGame) Or (t_p.GetStateOfPlayer = StateOfPlayer.Allin)) And
                    t_p.GetOwesPotts = 0 Then
                    Return t_p
                End If
            End If
        Next
        Throw New InternalErrorException(My.Resources.Sprache.errIntNoCaller)
    End Function

    ''' <summary> 
    ''' Returns the number of "does'nt play" players
    ''' </summary> 
    ''' <remarks></remarks>
    Private Function NrDoesntPlayPlayers() As Integer
        Dim t_ReturnValue As Integer = 0
        For Each t_p As TablePlayer In _players
            ' Used by GetPositionPreFlop to shift the blind numbers so that they always follow the
            ' last active seat.
            If t_p.GetStateOfPlayer = StateOfPlayer.Doesntplay Then
                t_ReturnValue += 1
            End If
        Next

        Return t_ReturnValue
    End Function

    ''' <summary> 
    ''' Returns the number of players who are ingame or allin
    ''' </summary> 
    ''' <remarks></remarks> 
    Public ReadOnly Property GetPlayersWhoStillCanWin As Integer
        Get
            Dim t_ReturnValue As Integer = 0

            For Each t_p As TablePlayer In _players
                ' Folded, busted and "doesn't play" seats cannot win the pot.
                If (t_p.GetStateOfPlayer = StateOfPlayer.Allin) Or (t_p.GetStateOfPlayer = StateOfPlayer.InTheGame) Then
                    t_ReturnValue += 1
                End If
            Next

            Return t_ReturnValue
        End Get
    End Property

    ''' <summary> 
    ''' Returns a list of all players who got busted in the last hand
    ''' </summary> 
    ''' <remarks></remarks> 
    Friend ReadOnly Property BustedPlayersInLastHand As List(Of TablePlayer)
        Get
            Dim t_ListToReturn As New List(Of TablePlayer)

            For Each t_p As TablePlayer In _players
                ' Any seat in the Busted state is listed, which includes seats that became busted
                ' in earlier hands and still have that state.
                If t_p.GetStateOfPlayer = StateOfPlayer.Busted Then
                    t_ListToReturn.Add(t_p)
                End If
            Next

            Return t_ListToReturn
        End Get
    End Property

    ''' <summary> 
    ''' Returns the number of those who called the last raise
    ''' </summary> 
    ''' <remarks>
    ''' I choose CurrentHandState as parameter to make it possible to know exactly which point of the hand he checks it.
    ''' </remarks> 
    Public Function GetNrPlayersCalledLastRaise(inCurrentHandState As CurrentHandState) As Integer
        Dim t_ReturnValue As Integer = 0

        For Each t_p As TablePlayer In _players
            If Not inCurrentHandState.GetCurrentPlayer.Equals(t_p) AndAlso
               (t_p.GetStateOfPlayer = StateOfPlayer.InTheGame Or t_p.GetStateOfPlayer = StateOfPlayer.Allin) Then
                Dim t_LastMove As MoveFromPlayer = t_p.LastMove
                If t_LastMove IsNot Nothing AndAlso
                   (t_LastMove.DoneInHandNr = inCurrentHandState.GetHandNumber And
                    t_LastMove.DoneInHandStage = inCurrentHandState.GetHandStage) AndAlso
                   (t_LastMove.MoveType = TypeOfMove.Calll And
                    t_p.GetOwesPotts = 0) Then
                    'called the LAST RAISE
                    If (Not t_LastMove.WasRaisedBefore) And
                       (inCurrentHandState.GetHandStage = StageOfHand.Preflop) Then
                        ' An all-in call made before any raise called no raise.
                        If t_p.GetStateOfPlayer <> StateOfPlayer.Allin Then Throw New InternalErrorException(My.Resources.Sprache.errIntNoRaiser)
                    Else
                        t_ReturnValue += 1
                    End If
                End If
            End If
        Next

        Return t_ReturnValue
    End Function

    ''' <summary> 
    ''' Returns for a player who raised, but now faces one or more all in calls after this raise.
    ''' </summary>
    ''' <remarks></remarks> 
    Public Function GetNrCalledAndGotRaised(inCurrentPlayer As TablePlayer) As Integer
        Dim t_CHS As CurrentHandState = inCurrentPlayer.TableLogic.CurrentHandState
        Dim t_ReturnValue As Integer = 0

        For Each t_p As TablePlayer In _players
            If Not inCurrentPlayer.Equals(t_p) AndAlso
               (t_p.GetStateOfPlayer = StateOfPlayer.InTheGame Or t_p.GetStateOfPlayer = StateOfPlayer.Allin) Then
                Dim t_LastMove As MoveFromPlayer = t_p.LastMove
                ' Counts opponents still in the hand whose last move in this stage was a call and
                ' who owe money again. These are callers who were raised after they called.
                If t_LastMove IsNot Nothing AndAlso
                   (t_LastMove.DoneInHandNr = t_CHS.GetHandNumber And
                    t_LastMove.DoneInHandStage = t_CHS.GetHandStage) AndAlso
                   (t_LastMove.MoveType = TypeOfMove.Calll And
                    t_p.GetOwesPotts > 0) Then
                    'called the LAST RAISE
                    If (t_CHS.GetHandStage <> StageOfHand.Preflop) OrElse t_LastMove.WasRaisedBefore Then
                        t_ReturnValue += 1
                    End If
                End If
            End If
        Next

        Return t_ReturnValue
    End Function

    ''' <summary> 
    ''' Computes the number of players who only called (bb or other players) but did not raise or postsmall blind
    ''' </summary>
    ''' <param name="inCurrentPlayer">Checks the value for this recent player</param>
    ''' <param name="withoutBlinds">Considers blinds inside or not.</param>
    ''' <returns></returns>
    ''' <remarks> 
    ''' </remarks>
    Public Function GetNrLimpersAndBlindPlayers(inCurrentPlayer As TablePlayer, withoutBlinds As Boolean) As Integer
        Dim t_CHS As CurrentHandState = inCurrentPlayer.TableLogic.CurrentHandState
        Dim t_ReturnValue As Integer = 0

        'Ok, there are no limpers anymore => Don'T count them that much anymore.
        If t_CHS.GetHandStage <> StageOfHand.Preflop Then Return -1

        For Each t_p As TablePlayer In _players
            If Not inCurrentPlayer.Equals(t_p) AndAlso
                (t_p.GetStateOfPlayer = StateOfPlayer.InTheGame Or t_p.GetStateOfPlayer = StateOfPlayer.Allin) Then
                Dim t_LastMove As MoveFromPlayer = t_p.LastMove
                ' Only moves made in the current hand number and the current stage count. A move
                ' left over from an earlier hand or street is ignored, even if it is still stored
                ' as LastMove.
                If t_LastMove IsNot Nothing AndAlso
                   (t_LastMove.DoneInHandNr = t_CHS.GetHandNumber And
                    t_LastMove.DoneInHandStage = t_CHS.GetHandStage) Then
                    'here I Check how many players called BEFORE the raise:
                    'all other moves than calls should not be considered (except the bb pre flop)
                    Select Case withoutBlinds
                        Case True
                            If (t_LastMove.MoveType = TypeOfMove.Calll) And
                               (Not t_LastMove.WasRaisedBefore) Then
                                t_ReturnValue += 1
                            End If
                        Case False
                            If ((t_LastMove.MoveType = TypeOfMove.Calll) Or
                                (t_LastMove.MoveType = TypeOfMove.PostSb) Or
                                (t_LastMove.MoveType = TypeOfMove.PostBb)) And
                               (Not t_LastMove.WasRaisedBefore) Then
                                t_ReturnValue += 1
                            End If
                    End Select
                End If
            End If
        Next

        Return t_ReturnValue
    End Function

    ''' <summary> 
    ''' Computes the number of players whose last move in the current hand stage was a raise or a reraise
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks> 
    ''' </remarks>
    Public Function GetNrPlayersLastMoveRaise(inCurrentPlayer As TablePlayer) As Integer
        Dim t_CHS As CurrentHandState = inCurrentPlayer.TableLogic.CurrentHandState
        Dim t_ReturnValue As Integer = 0

        For Each t_p As TablePlayer In _players
            If Not inCurrentPlayer.Equals(t_p) AndAlso
                (t_p.GetStateOfPlayer = StateOfPlayer.InTheGame Or t_p.GetStateOfPlayer = StateOfPlayer.Allin) Then
                Dim t_LastMove As MoveFromPlayer = t_p.LastMove
                ' The current player is excluded, and so is any raise made in an earlier stage or
                ' hand.
                If t_LastMove IsNot Nothing AndAlso
                     (t_LastMove.DoneInHandNr = t_CHS.GetHandNumber And
                      t_LastMove.DoneInHandStage = t_CHS.GetHandStage) AndAlso
                     ((t_LastMove.MoveType = TypeOfMove.Raise) Or
                      (t_LastMove.MoveType = TypeOfMove.Reraise)) Then
                    t_ReturnValue += 1
                End If
            End If
        Next

        Return t_ReturnValue
    End Function

    ''' <summary>
    ''' Returns the number of folders 
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public ReadOnly Property GetNRfolders As Integer
        Get
            Dim t_ReturnValue As Integer = 0

            For Each t_p As TablePlayer In _players
                ' Counts only seats in the Folded state; busted and "doesn't play" seats are not
                ' counted.
                If t_p.GetStateOfPlayer = StateOfPlayer.Folded Then
                    t_ReturnValue += 1
                End If
            Next

            Return t_ReturnValue
        End Get
    End Property

#End Region

#Region "optically gives all players visible cards"

    ''' <summary> 
    ''' Flys in the card images for the dealer in the order of play, tells the people his card value.
    ''' </summary>
    ''' <remarks>The oponent only gets only told his cards in the correct order in reality.
    ''' When called, the card images are shown face-down (server-logic)
    ''' You get the first card and then the next players according the place in order exacly the same as now,
    ''' after that you start at the first again and so on...
    ''' This fact must be simulated as correctly as possible in the program, not only at the end of a hand...</remarks>
    Friend Sub DoOpticalDealing(inDealer As TablePlayer, Optional inOpenHandedCheat As Boolean = False)
        ' Round i hands out pocket card i to every playing seat before anyone gets card i + 1.
        ' Each round starts with the seat after the dealer, so the dealer gets his card last, as
        ' in a real deal.
        For i As Integer = 0 To 1
            ' The enumeration is rebuilt for each round, so a seat that changes to "doesn't play"
            ' between the two rounds is skipped in the second one.
            For Each t_p As TablePlayer In GetAllExceptDoesntPlayPlayers(inDealer)
                t_p.FlyInPocketCard(i, inOpenHandedCheat)
            Next
        Next

        'check again if anybody should be shown an all in-image
        SchreibeAllInOnAllInPlayers()
    End Sub

    ''' <summary> 
    ''' Returns a certain character, profiting of the seat number.
    ''' </summary> 
    ''' <remarks>Its better than searching for the right name-string.</remarks>
    Friend Function GetNextPlayer(oldPlayer As Player, mode As NextPlayerMode) As TablePlayer
        'First, get the one who is seated after me. (seat x -> x+1) and return me as current player if it were me
        Dim t_NextPlayer As TablePlayer = _players((oldPlayer.SeatNumber + 1) Mod 10)
        Select Case mode
            Case NextPlayerMode.OnlyInTheGame
                If t_NextPlayer.GetStateOfPlayer <> StateOfPlayer.InTheGame Then
                    ' wrong type, try again...
                    t_NextPlayer = GetNextPlayer(t_NextPlayer, mode)
                End If
            Case NextPlayerMode.InTheGamePlusAllIn
                If ((t_NextPlayer.GetStateOfPlayer = StateOfPlayer.Folded) Or
                    (t_NextPlayer.GetStateOfPlayer = StateOfPlayer.Doesntplay)) Then
                    ' wrong type, try again...
                    t_NextPlayer = GetNextPlayer(t_NextPlayer, mode)
                End If
            Case NextPlayerMode.OnlySkipDoesntplay
                If t_NextPlayer.GetStateOfPlayer = StateOfPlayer.Doesntplay Then
                    ' wrong type, try again...
                    t_NextPlayer = GetNextPlayer(t_NextPlayer, mode)
                End If
        End Select

        Return t_NextPlayer
    End Function

    ''' <summary> 
    ''' Returns if one of the hero is the second one who wanted to raise,
    ''' and if he should be asked if he wants to keep or muck his hand
    ''' </summary> 
    ''' <remarks></remarks> 
    Public Function AnyBodyRaisedPreFlop(inCurrentPlayer As TablePlayer) As Boolean
        ' Folded players still count here if they raised preflop in this hand. Only "doesn't play"
        ' seats and the current player are skipped.
        For Each t_p As TablePlayer In _players
            If Not inCurrentPlayer.Equals(t_p) AndAlso
                t_p.GetStateOfPlayer <> StateOfPlayer.Doesntplay AndAlso
                t_p.RaisedPreFlopInCurrHand Then
                Return True
            End If
        Next

        Return False
    End Function

    ''' <summary> 
    ''' Returns the seat number (Position from the dealer button starting at 1= SB) at the table
    ''' </summary>
    ''' <remarks>
    ''' Gives back -1 if hand over
    ''' </remarks> 
    Public Function GetPositionPreFlop(whichPlayer As TablePlayer) As Integer
        Dim currP As TablePlayer

        'If it is not preflop anymore, return -1
        If (whichPlayer.TableLogic.CurrentHandState.GetHandStage <> StageOfHand.Preflop) Then
            Return -1
        End If

        'I search from the SB = dealer in this HU case 3 as position, do not count UTG special in this case:
        currP = whichPlayer.TableLogic.CurrentHandState.GetDealer
        GetPositionPreFlop = 0
        ' Walks from the dealer to whichPlayer, counting seats that are not "doesn't play". If
        ' whichPlayer is the dealer, the walk goes all the way round the table and ends back at
        ' the dealer.
        Do
            ' the disabled SB will be the first in the game after this skip...:
            currP = GetNextPlayer(currP, NextPlayerMode.OnlySkipDoesntplay)
            GetPositionPreFlop += 1
        Loop Until currP.Equals(whichPlayer)
        If GetPositionPreFlop >= 3 Then
            'UTG entity does not count preflop, change the numbering,
            'making the SB position at the button 1:
            GetPositionPreFlop -= 2
        Else
            'I get the position relative the position from the dealer after all doesn't plays
            GetPositionPreFlop = (8 - NrDoesntPlayPlayers() + GetPositionPreFlop)
        End If
    End Function

    ''' <summary> 
    ''' Returns the number of playmypotunits belonging to the allin players.
    ''' </summary> 
    ''' <remarks></remarks>
    Public Function GetAllInPlayersUnits() As Double
        Dim t_PlayerPotUnits As Integer
        Dim t_PotUnits As Integer = 0

        ' With no all-in players this returns 0. The result is a sum of fractions, so with several
        ' all-in players it can be greater than 1.
        GetAllInPlayersUnits = 0
        ' Takes the pots from seat 0's table logic, so this needs the hero's seat to be filled.
        ' All seats are expected to share the same PotsManager.
        Dim t_Pots As List(Of Pot) = _players(0).TableLogic.PotsManager.Pots

        'Hier sollten alle Side-Pots inkludiert sein, damit die Aufrundung nicht zu wenig ist.
        For Each t_pot As Pot In t_Pots
            t_PotUnits += t_pot.ValueToCall
        Next

        For Each t_p As TablePlayer In AllInPlayers()
            t_PlayerPotUnits = 0
            'Berechne den anteil des allin Players an allen Anteilen zusammen , siehe oben
            'Bsp: 15, 15, 50 = 40%, 40%, 100%
            For Each t_pot As Pot In t_Pots
                If t_pot.IsPlayerInPot(t_p) Then t_PlayerPotUnits += t_pot.ValueToCall
            Next
            ' An all-in player who is in no pot, or whose pot values add up to 0 or less, stops
            ' the computation here, before any division is done.
            If t_PlayerPotUnits <= 0 Then Throw New InternalErrorException(My.Resources.Sprache.errNegativeRaiseValue)

            ' The player's share is the sum of the pots he is in, divided by the sum of all pots.
            ' Example: pots with ValueToCall 15 and 35 give 50 in total. An all-in player in only
            ' the first pot adds 15 / 50 = 0.3, and one in both pots adds 1.0.
            Dim t_PlayerPotPortionOfAllInPlayers As Double = (CDbl(t_PlayerPotUnits) / CDbl(t_PotUnits))
            ' The share must lie in (0, 1]. A larger value would mean the player's pots are worth
            ' more than all pots together.
            If t_PlayerPotPortionOfAllInPlayers <= 0 Or t_PlayerPotPortionOfAllInPlayers > 1 Then
                Throw New InternalErrorException(My.Resources.Sprache.errWrongProportion)
            End If
            GetAllInPlayersUnits += t_PlayerPotPortionOfAllInPlayers
        Next
    End Function

    ''' <summary> 
    ''' Gets the number of allin players
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property NrPlayersWhoAreAllIn As Integer
        Get
            NrPlayersWhoAreAllIn = 0

            For Each t_p As TablePlayer In _players
                If t_p.GetStateOfPlayer = StateOfPlayer.Allin Then
                    NrPlayersWhoAreAllIn += 1
                End If
            Next
        End Get
    End Property

    ''' <summary> 
    ''' Writes Fold on clicked Players
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SchreibeFoldAufFoldedPlayers()
        For Each t_p As TablePlayer In _players
            If t_p.GetStateOfPlayer = StateOfPlayer.Folded Then
                OnSchreibeFold(Me, New EventArguments.PlayerChangedEventArgs(t_p.SeatNumber))
            End If
        Next
    End Sub

    ''' <summary> 
    ''' Activates the right images to write the current move of the oppoenents on their cards
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SchreibeMovesAufOpponents(inGameState As CurrentHandState)
        For Each t_p As TablePlayer In _players
            ' Folded and all-in seats already get their own fold or all-in labels in
            ' ShowOrHideCards, so only the other seats get a move written on their cards.
            If (t_p.GetStateOfPlayer <> StateOfPlayer.Folded) And
               (t_p.GetStateOfPlayer <> StateOfPlayer.Allin) And
               (t_p.GetStateOfPlayer <> StateOfPlayer.Doesntplay) Then
                t_p.SchreibeMoveAufKarten(inGameState)
            End If
        Next
    End Sub

    ''' <summary> 
    ''' Makes all the cards from the players from all hands invisible
    ''' </summary>
    ''' <remarks></remarks> 
    Friend Sub ReinitCards()
        For Each t_P As TablePlayer In _players
            t_P.ReinitCards()
        Next
    End Sub

    ''' <summary> 
    ''' Updates the performed actions of the players.
    ''' </summary> 
    ''' <remarks></remarks>
    Private Sub SchreibeAllInOnAllInPlayers()
        For Each t_p As TablePlayer In _players
            If t_p.GetStateOfPlayer = StateOfPlayer.Allin Then
                OnSchreibeAllIn(Me, New EventArguments.PlayerChangedEventArgs(t_p.SeatNumber))
            End If
        Next
    End Sub

    ''' <summary> 
    ''' Counts number of players who owe money
    ''' </summary>
    ''' <remarks></remarks>
    Friend ReadOnly Property NrPlayersWhoOweMoney As Integer
        Get
            ' Nothing for an Integer is 0, so the count starts at zero.
            NrPlayersWhoOweMoney = Nothing
            For Each t_p As TablePlayer In _players
                ' All-in players are not counted even if GetOwesPotts is above 0, because they
                ' cannot put more money in.
                If (t_p.GetStateOfPlayer = StateOfPlayer.InTheGame) And
                   (t_p.GetOwesPotts > 0) Then
                    NrPlayersWhoOweMoney += 1
                End If
            Next
        End Get
    End Property

    ''' <summary> 
    ''' Updates the values of how much money is owned to the pot to all remaining opponents
    ''' </summary> 
    ''' <remarks></remarks>
    Friend Sub UpdateSchuldetToCall(inWhoRaised As Player, howMuch As Integer)
        ' after the raise each next player in the game has to put this into the pot
        For i As Integer = 1 To 9
            Dim t_Index As Integer = (inWhoRaised.SeatNumber + i) Mod 10
            If _players(t_Index).GetStateOfPlayer = StateOfPlayer.InTheGame Then
                _players(t_Index).AddToOwesPotts(howMuch)
            End If
        Next
    End Sub

    ''' <summary> 
    ''' Initialize the players to a state where he can start playing again.
    ''' </summary> 
    ''' <remarks>Only games with at least 2 players are initialized!
    ''' Spritelist: Pictureboxes change order
    ''' Each player - dealer - small blind- big blind</remarks>
    Friend Sub ResetAllPlayersForNextHand(inGameNumber As Integer)
        ' Every seat is reset, including busted and "doesn't play" ones.
        For Each t_p As TablePlayer In _players
            t_p.ResetMeForNextHand(inGameNumber)
        Next
    End Sub

    ''' <summary> 
    ''' Show back the players cards or hide opponents Cards
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub ShowOrHideCards(inGameState As CurrentHandState, inCheatOpenHanded As Boolean)
        Dim t_PlayerID As Integer

        'APLAY: If its been cancelled before this handstage (!!), just keep the current view!!
        If inGameState.GetHandStage = StageOfHand.PreDeal Then
            Exit Sub
        End If

        If inCheatOpenHanded Then
            ' Seats 1 to 9 only: the hero's seat 0 is never opened, greened or covered here.
            For t_PlayerID = 1 To 9
                If _players(t_PlayerID).GetStateOfPlayer <> StateOfPlayer.Doesntplay Then
                    If _players(t_PlayerID).GetStateOfPlayer = StateOfPlayer.Folded Then
                        ' Folded opponents are opened with True, and opponents still in the hand
                        ' with False; SneakPlayerCards uses the same split.
                        _players(t_PlayerID).OpenMyCards(True)
                    Else
                        _players(t_PlayerID).OpenMyCards(False)
                    End If
                End If
            Next
        Else
            'If offlinegame is cancelled, do not show back the cards!!
            For t_PlayerID = 1 To 9
                If _players(t_PlayerID).GetStateOfPlayer <> StateOfPlayer.Doesntplay Then
                    If _players(t_PlayerID).GetStateOfPlayer = StateOfPlayer.Folded Then
                        'Pictures as square and green
                        _players(t_PlayerID).ShowGreenPlayerCards()
                    Else
                        'Pictures as backcover
                        _players(t_PlayerID).ShowBackPlayerCards()
                    End If
                End If
            Next
        End If

        ' The fold and all-in labels are written after the card images, and the move labels last.
        ' SchreibeMovesAufOpponents skips folded and all-in seats, so each seat gets only one kind
        ' of label.
        SchreibeFoldAufFoldedPlayers()
        SchreibeAllInOnAllInPlayers()
        'Write the moves onto the cards:
        SchreibeMovesAufOpponents(inGameState)
    End Sub

    ''' <summary> 
    ''' Lets the hero cheat on one opponent and show his cards face up before the showdown:
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub SneakPlayerCards(inOppNr As Integer)
        Select Case _players(inOppNr).GetStateOfPlayer
            ' Busted and "doesn't play" seats have no cards of this hand to show, so nothing is
            ' changed for them.
            Case StateOfPlayer.Busted, StateOfPlayer.Doesntplay
                Return

            Case StateOfPlayer.Folded
                _players(inOppNr).OpenMyCards(True)

            Case Else
                _players(inOppNr).OpenMyCards(False)
        End Select
    End Sub

#End Region

#Region "activate all/ Tell if nobody has cards from the current hand anymore"

    ''' <summary> 
    ''' Activates all split buttons, answer buttons and do all buttons
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub Activateall(inEnable As Boolean)
        Dim t_P As TablePlayer

        For Each t_P In _players
            'Activate all x buttons
            t_P.ActivateMyControls(inEnable)
        Next
    End Sub

#End Region

#Region "get Nr of various players"

    ''' <summary>
    ''' Gives thread access to the heroplayer Object, the only one who has no thread
    ''' </summary>
    ''' <remarks></remarks>
    Friend ReadOnly Property GetHeroPlayer As TablePlayer
        Get
            ' Seat 0 is always the hero. Other code here, such as GetAllInPlayersUnits and
            ' ShowOrHideCards, relies on this index.
            Return _players(0)
        End Get
    End Property

    ''' <summary>
    ''' Gives back last player who is alone = someoneelse folded in this case
    ''' </summary>
    ''' <remarks></remarks>
    Friend ReadOnly Property LastPlayerStanding As TablePlayer
        Get
            ' The search starts after seat 0 and wraps around the table. If the hero is the only
            ' InTheGame player, the hero himself is returned.
            Return GetNextPlayer(_players(0), NextPlayerMode.OnlyInTheGame)
        End Get
    End Property

#End Region

#Region "set KI's"

    ''' <summary> 
    ''' Every Ai Player has to get the right entities.
    ''' </summary>
    ''' <param name="inCurrentHandState">State holds the HO-Entities</param>
    ''' <param name="inFormDebugWindow">Needed for real time debug</param>
    ''' <param name="inPotsManager">For easier debugging </param>
    ''' <remarks></remarks>
    Friend Sub SetAiDependencis(inCurrentHandState As CurrentHandState,
                                inFormDebugWindow As IFormDebugWindow,
                                inPotsManager As PotsManager)

        ' Seats whose UsedKi is Nothing are skipped and keep whatever dependencies they had
        ' before.
        For Each t_p As IAiTablePlayer In GetAiTablePlayers()
            If t_p.UsedKi IsNot Nothing Then
                t_p.UsedKi.SetCurrentHandState = inCurrentHandState
                t_p.UsedKi.SetIDebugWindowGui = inFormDebugWindow
                t_p.UsedKi.SetPotsManager = inPotsManager
                ' The AI gets this manager, so it can ask for the caller, raiser, limper and
                ' all-in counts below.
                t_p.UsedKi.SetPlayersManager = Me
            End If
        Next
    End Sub

#End Region

#Region "Module 1 Events"

    ''' <summary> 
    ''' Calls the event handler function to this event.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Event UpdatePlayersStackLabelEvent(sender As Object, e As EventArguments.PlayerIntegerChangedEventArgs)

    ''' <summary> 
    ''' Calls the event handler function to this event.
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overridable Sub OnUpdatePlayersStackLabel(sender As Object, e As EventArguments.PlayerIntegerChangedEventArgs)
        RaiseEvent UpdatePlayersStackLabelEvent(sender, e)
    End Sub

    ''' <summary> 
    ''' Calls the event handler function to this event.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Event PrintAndAddToLogEvent(sender As Object, e As EventArguments.LanguageStringsEventArgs)

    ''' <summary> 
    ''' Calls the event handler function to this event.
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overridable Sub OnPrintAndAddToLog(sender As Object, e As EventArguments.LanguageStringsEventArgs)
        RaiseEvent PrintAndAddToLogEvent(sender, e)
    End Sub

    ''' <summary> 
    ''' Calls the event handler function to this event.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Event SchreibeAllInEvent(sender As Object, e As EventArguments.PlayerChangedEventArgs)

    ''' <summary> 
    ''' Calls the event handler function to this event.
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overridable Sub OnSchreibeAllIn(sender As Object, inPlayer As EventArguments.PlayerChangedEventArgs)
        RaiseEvent SchreibeAllInEvent(sender, inPlayer)
    End Sub

    ''' <summary> 
    ''' Calls the event handler function to this event.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Event SchreibeMuckEvent(sender As Object, e As EventArguments.PlayerChangedEventArgs)

    ''' <summary> 
    ''' Calls the event handler function to this event.
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overridable Sub OnSchreibeMuck(sender As Object, inPlayer As EventArguments.PlayerChangedEventArgs)
        RaiseEvent SchreibeMuckEvent(sender, inPlayer)
    End Sub

    ''' <summary> 
    ''' Calls the event handler function to this event.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Event SchreibeFoldEvent(sender As Object, e As EventArguments.PlayerChangedEventArgs)

    ''' <summary> 
    ''' Calls the event handler function to this event.
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overridable Sub OnSchreibeFold(sender As Object, inPlayer As EventArguments.PlayerChangedEventArgs)
        RaiseEvent SchreibeFoldEvent(sender, inPlayer)
    End Sub

    ''' <summary> 
    ''' Calls the event handler function to this event.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Event SetCurrentImagesAsTagsEvent(sender As Object, e As EventArguments.PlayerChangedEventArgs)

    ''' <summary> 
    ''' Calls the event handler function to this event.
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overridable Sub OnSetCurrentImagesAsTags(sender As Object, inPlayer As EventArguments.PlayerChangedEventArgs)
        RaiseEvent SetCurrentImagesAsTagsEvent(sender, inPlayer)
    End Sub

    ''' <summary> 
    ''' Calls the event handler function to this event.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Event ReinitStackPictureEvent(sender As Object, e As EventArguments.PlayerChangedEventArgs)

    ''' <summary> 
    ''' Calls the event handler function to this event.
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overridable Sub OnReinitStackPicture(sender As Object, inPlayer As EventArguments.PlayerChangedEventArgs)
        RaiseEvent ReinitStackPictureEvent(sender, inPlayer)
    End Sub

    ''' <summary> 
    ''' Calls the event handler function to this event.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Event UpdatePotDetailsMenuEvent(sender As Object, e As EventArgs)

    ''' <summary> 
    ''' Calls the event handler function to this event.
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overridable Sub OnUpdatePotDetailsMenu(sender As Object, e As EventArgs)
        RaiseEvent UpdatePotDetailsMenuEvent(sender, e)
    End Sub

    ''' <summary> 
    ''' Calls the event handler function to this event.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Event HideQuestionEvent(sender As Object, e As EventArgs)

    ''' <summary> 
    ''' Calls the event handler function to this event.
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overridable Sub OnHideQuestion(sender As Object, e As EventArgs)
        RaiseEvent HideQuestionEvent(sender, e)
    End Sub

    ''' <summary> 
    ''' Calls the event handler function to this event.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Event AskQuestionEvent(sender As Object, e As EventArguments.LanguageStringsEventArgs)

    ''' <summary> 
    ''' Calls the event handler function to this event.
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overridable Sub OnAskQuestion(sender As Object, e As EventArguments.LanguageStringsEventArgs)
        RaiseEvent AskQuestionEvent(sender, e)
    End Sub

    ''' <summary> 
    ''' Calls the event handler function to this event.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Event FlyInCardImageEvent(sender As Object, e As EventArguments.PlayerTwoIntegersImageEventArgs)

    ''' <summary> 
    ''' Calls the event handler function to this event.
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overridable Sub OnFlyInCardImage(sender As Object, e As EventArguments.PlayerTwoIntegersImageEventArgs)
        RaiseEvent FlyInCardImageEvent(sender, e)
    End Sub

    ''' <summary> 
    ''' Calls the event handler function to this event.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Event SetCountDownProgressValueEvent(sender As Object, e As EventArguments.PlayerIntegerChangedEventArgs)

    ''' <summary> 
    ''' Calls the event handler function to this event.
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overridable Sub OnSetCountDownProgressValue(sender As Object, e As EventArguments.PlayerIntegerChangedEventArgs)
        RaiseEvent SetCountDownProgressValueEvent(sender, e)
    End Sub

    ''' <summary> 
    ''' Calls the event handler function to this event.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Event SetCountDownProgressVisibleEvent(sender As Object, e As EventArguments.PlayerBooleanEventArgs)


    ''' <summary> 
    ''' Calls the event handler function to this event.
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overridable Sub OnSetCountDownProgressVisible(sender As Object, e As EventArguments.PlayerBooleanEventArgs)
        RaiseEvent SetCountDownProgressVisibleEvent(sender, e)
    End Sub

    ''' <summary> 
    ''' Calls the event handler function to this event.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Event SchreibeProzentEvent(sender As Object, e As EventArguments.PlayerSingleEventArgs)

    ''' <summary> 
    ''' Calls the event handler function to this event.
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overridable Sub OnSchreibeProzent(sender As Object, e As EventArguments.PlayerSingleEventArgs)
        RaiseEvent SchreibeProzentEvent(sender, e)
    End Sub

    ''' <summary> 
    ''' Calls the event handler function to this event.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Event SetImageOnPlayersCardEvent(sender As Object, e As EventArguments.PlayerIntImageBoolEventArgs)

    ''' <summary> 
    ''' Calls the event handler function to this event.
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overridable Sub OnSetImageOnPlayersCard(sender As Object, e As EventArguments.PlayerIntImageBoolEventArgs)
        RaiseEvent SetImageOnPlayersCardEvent(sender, e)
    End Sub

    ''' <summary> 
    ''' Calls the event handler function to this event.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Event SetStackLabelColorEvent(sender As Object, e As EventArguments.PlayerColorBooleanEventArgs)

    ''' <summary> 
    ''' Calls the event handler function to this event.
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overridable Sub OnSetStackLabelColor(sender As Object, e As EventArguments.PlayerColorBooleanEventArgs)
        RaiseEvent SetStackLabelColorEvent(sender, e)
    End Sub

    ''' <summary> 
    ''' Calls the event handler function to this event.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Event SetDealerImageEvent(sender As Object, e As EventArguments.PlayerColorBooleanEventArgs)

    ''' <summary> 
    ''' Calls the event handler function to this event.
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overridable Sub OnSetDealerImage(sender As Object, e As EventArguments.PlayerColorBooleanEventArgs)
        RaiseEvent SetDealerImageEvent(sender, e)
    End Sub

    ''' <summary> 
    ''' Calls the event handler function to this event.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Event SetPlayersPanelBackColorEvent(sender As Object, e As EventArguments.PlayerColorEventArgs)


    ''' <summary> 
    ''' Calls the event handler function to this event.
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overridable Sub OnSetPlayersPanelBackColor(sender As Object, e As EventArguments.PlayerColorEventArgs)
        RaiseEvent SetPlayersPanelBackColorEvent(sender, e)
    End Sub

    ''' <summary> 
    ''' Calls the event handler function to this event.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Event SetNameLabelBackColorEvent(sender As Object, e As EventArguments.PlayerColorEventArgs)

    ''' <summary> 
    ''' Calls the event handler function to this event.
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overridable Sub OnSetNameLabelBackColor(sender As Object, e As EventArguments.PlayerColorEventArgs)
        RaiseEvent SetNameLabelBackColorEvent(sender, e)
    End Sub

    ''' <summary> 
    ''' Calls the event handler function to this event.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Event ActivateallEvent(sender As Object, e As EventArguments.PlayerBooleanEventArgs)

    ''' <summary> 
    ''' Calls the event handler function to this event.
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overridable Sub OnActivateall(sender As Object, e As EventArguments.PlayerBooleanEventArgs)
        RaiseEvent ActivateallEvent(sender, e)
    End Sub

    ''' <summary> 
    ''' Calls the event handler function to this event.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Event MakePlayersPanelVisibleEvent(sender As Object, e As EventArguments.PlayerBooleanEventArgs)


    ''' <summary> 
    ''' Calls the event handler function to this event.
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overridable Sub OnMakePlayersPanelVisible(sender As Object, e As EventArguments.PlayerBooleanEventArgs)
        RaiseEvent MakePlayersPanelVisibleEvent(sender, e)
    End Sub

    ''' <summary> 
    ''' Calls the event handler function to this event.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Event SchreibeCallOrCheckEvent(sender As Object, e As EventArguments.PlayerBooleanEventArgs)

    ''' <summary> 
    ''' Calls the event handler function to this event.
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overridable Sub OnSchreibeCallOrCheck(sender As Object, e As EventArguments.PlayerBooleanEventArgs)
        RaiseEvent SchreibeCallOrCheckEvent(sender, e)
    End Sub

    ''' <summary> 
    ''' Calls the event handler function to this event.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Event ZeichneStackEvent(sender As Object, e As EventArguments.PlayerIntegerChangedEventArgs)

    ''' <summary> 
    ''' Calls the event handler function to this event.
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overridable Sub OnZeichneStack(sender As Object, e As EventArguments.PlayerIntegerChangedEventArgs)
        RaiseEvent ZeichneStackEvent(sender, e)
    End Sub

    ''' <summary> 
    ''' Calls the event handler function to this event.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Event SchreibeRaiseEvent(sender As Object, e As EventArguments.PlayerIntegerChangedEventArgs)

    ''' <summary> 
    ''' Calls the event handler function to this event.
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overridable Sub OnSchreibeRaise(sender As Object, e As EventArguments.PlayerIntegerChangedEventArgs)
        RaiseEvent SchreibeRaiseEvent(sender, e)
    End Sub

#End Region

#Region "enumerations of players"

    ''' <summary> 
    ''' Returns all players except the "doesn't play" ones, starting with the seat after the given player
    ''' </summary>
    ''' <remarks></remarks>
    Private Iterator Function GetAllExceptDoesntPlayPlayers(inStartWith As Player) As IEnumerable
        ' Example: starting from seat 7, the yield order is 8, 9, 0, 1, ..., 7. inStartWith comes
        ' last if he plays, and for seat 9 the first loop starts at 0 and the second loop is
        ' empty.
        Dim t_FirstSeat As Integer = (inStartWith.SeatNumber + 1) Mod 10
        Dim t_Seat As Integer

        For t_Seat = t_FirstSeat To 9
            ' Elements are yielded as Player through a non-generic IEnumerable. Callers that
            ' iterate As TablePlayer cast each item, so every seat must hold a TablePlayer.
            Dim t_p As Player = _players(t_Seat)
            If t_p.GetState <> StateOfPlayer.Doesntplay Then
                Yield t_p
            End If
        Next

        For t_Seat = 0 To t_FirstSeat - 1
            Dim t_p As Player = _players(t_Seat)
            If t_p.GetState <> StateOfPlayer.Doesntplay Then
                Yield t_p
            End If
        Next
    End Function

    ''' <summary> 
    ''' Returns all players who are in the game or allin
    ''' </summary>
    ''' <remarks></remarks>
    Friend Iterator Function InTheGamePlayers() As IEnumerable
        For Each t_p As TablePlayer In _players
            If (t_p.GetStateOfPlayer = StateOfPlayer.InTheGame) Or (t_p.GetStateOfPlayer = StateOfPlayer.Allin) Then
                Yield t_p
            End If
        Next
    End Function

    ''' <summary> 
    ''' Returns all allin players
    ''' </summary>
    ''' <remarks></remarks>
    Friend Iterator Function AllInPlayers() As IEnumerable
        For Each t_p As TablePlayer In _players
            If t_p.GetStateOfPlayer = StateOfPlayer.Allin Then
                Yield t_p
            End If
        Next
    End Function

    ''' <summary> 
    ''' Returns all players controlled by an Ai
    ''' </summary>
    ''' <remarks></remarks>
    Private Iterator Function GetAiTablePlayers() As IEnumerable
        For Each t_p As TablePlayer In _players
            ' Seats that do not implement IAiTablePlayer are left out, so the hero's seat is not
            ' returned here.
            Dim t_Ap As IAiTablePlayer = TryCast(t_p, IAiTablePlayer)
            If t_Ap IsNot Nothing Then
                Yield t_Ap
            End If
        Next
    End Function

#End Region

End Class

End Namespace

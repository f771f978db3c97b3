' Models one seated player at the poker table: their stack, what they still owe the pots, their
' move history and preflop statistics per table size, and how their decisions become table
' effects. A decision arrives through DoDecisionReady, which stores it and releases a one-slot
' semaphore that WaitLastDecisionReadySynch blocks on; DoTheDecision then runs the stored
' decision. CallOrCheckIt, RaiseIt and FoldIt record a MoveFromPlayer, move money through
' PotsManager and PayDebt, update the hand state, and return the next player from
' SetNewAndCeckForStageEnd or Nothing. At showdown CalcMyKevValue must store _handValue before
' NameOfHand reads it. Screen changes are never drawn here; they are raised as events that carry
' the seat number.
Imports Meltania.Common
Imports Meltania.Enums

Namespace Gameplay.Players
    ''' <summary>
    ''' Sorting through IComparable orders players by an ordinal comparison of their names, and
    ''' Dispose releases the decision semaphore.
    ''' </summary>
    Public MustInherit Class TablePlayer
        Inherits Common.Player
        Implements System.IDisposable
        Implements IComparable


        Private _name As String
        Private _stack As Integer
        ''' <summary>
        ''' Total this player has put in during the current hand. DrawStack sends it to the screen,
        ''' and ReinitStack zeroes it at each hand reset.
        ''' </summary>
        Private _moneyAlreadyInvested As Integer
        ''' <summary>
        ''' The same payments split by stage of hand, filled by PayDebt and PayRaise with the
        ''' StageOfHand they are given.
        ''' </summary>
        Private ReadOnly _moneyAlreadyInvestedInHand As MoneyAlreadyInvestedInHand
        ''' <summary>
        ''' Amount the player must still add to match the current bet. Zero means a check is
        ''' possible, and CallOrCheckIt, AddMoveAndPayDebt and FoldIt clear it after the player
        ''' acts.
        ''' </summary>
        Private _iOwePotts As Integer
        ''' <summary>
        ''' Moves of every hand, appended in play order, so the last element is the newest move and
        ''' GetNrMovesMatrix can walk backwards and stop at older hands.
        ''' </summary>
        Private ReadOnly _doneMoves As New List(Of MoveFromPlayer)
        ''' <summary>
        ''' Running average of the hole-card percentage over hands. It stays Nothing until
        ''' UpdateMyPocketLuck first runs.
        ''' </summary>
        Private _pocketLuck As Single? = Nothing
        ''' <summary>
        ''' -1 means no value has been computed this hand. Otherwise it holds an UnmanagedCode Calc
        ''' result, where NameOfHand's branches show that lower numbers are stronger hands (1 is a
        ''' royal flush).
        ''' </summary>
        Private _handValue As Integer = -1
        Private _showsCardsOnShowDown As Boolean
        Private _moneyWonInHand As Integer
        ''' <summary>
        ''' Preflop statistics indexed by the number of players who started into the hand minus two,
        ''' the same layout as _handsStarted.
        ''' </summary>
        Private ReadOnly _nrPreflopFolds(8) As Integer
        Private ReadOnly _nrPreFlopRaises(8) As Integer
        Private ReadOnly _handsStarted(8) As Integer ' Array von 0 bis 8 für 2-10 Spieler
        ''' <summary>
        ''' Limits IncPreFlopRaises to once per hand, so several preflop raises by this player count
        ''' as one.
        ''' </summary>
        Private _raisedPreFlopInCurrHand As Boolean
        ''' <summary>
        ''' Created with an initial count of zero and a maximum of one: a waiter blocks until a
        ''' decision is signalled, and at most one signal can be pending.
        ''' </summary>
        Private _lastDecisionReady As System.Threading.Semaphore
        Private _lastDecision As Decisions.Decision
        Private _AnswerGivenFromPlayer As Boolean
        ''' <summary>
        ''' Keeps Dispose from disposing the semaphore more than once.
        ''' </summary>
        Private _alreadyDisposed As Boolean


        '                                                       -----------------------------------------  Constructor.


        Friend Sub New(inName As String, inStack As Integer, inSeatNumber As Integer, inTable As TableLogic)
            MyBase.New(inSeatNumber, inTable)
            ' Every new player starts active. ResetMeForNextHand later moves busted players to
            ' Doesntplay.
            SetState = StateOfPlayer.InTheGame
            _lastDecisionReady = New System.Threading.Semaphore(0, 1)
            _name = inName
            _stack = inStack
            _moneyAlreadyInvestedInHand = New MoneyAlreadyInvestedInHand
        End Sub


#Region "'                                            --------------------------------------- Events"


        ''' <summary>
        ''' All visible effects leave the class through these events. Each argument carries the seat
        ''' number, so one set of handlers can serve every seat.
        ''' </summary>
        Friend Event UpdatePlayersStackLabelEvent(ByVal sender As Object, ByVal e As Gameplay.EventArguments.PlayerIntegerChangedEventArgs)
        Friend Event PrintAndAddToLogEvent(ByVal sender As Object, ByVal e As Gameplay.EventArguments.LanguageStringsEventArgs)
        Friend Event SchreibeAllInEvent(ByVal sender As Object, ByVal e As Gameplay.EventArguments.PlayerChangedEventArgs)
        Friend Event SchreibeMuckEvent(ByVal sender As Object, ByVal e As Gameplay.EventArguments.PlayerChangedEventArgs)
        Friend Event SchreibeFoldEvent(ByVal sender As Object, ByVal e As Gameplay.EventArguments.PlayerChangedEventArgs)
        Friend Event ReinitStackPictureEvent(ByVal sender As Object, ByVal e As Gameplay.EventArguments.PlayerChangedEventArgs)
        Friend Event UpdatePotDetailsMenuEvent(ByVal sender As Object, ByVal e As EventArgs)
        Friend Event HideQuestionEvent(ByVal sender As Object, ByVal e As EventArgs)
        Friend Event AskQuestionEvent(ByVal sender As Object, ByVal e As Gameplay.EventArguments.LanguageStringsEventArgs)
        Friend Event FlyInCardImageEvent(ByVal sender As Object, ByVal e As Gameplay.EventArguments.PlayerTwoIntegersImageEventArgs)
        Friend Event SetCountDownProgressValueEvent(ByVal sender As Object, ByVal e As Gameplay.EventArguments.PlayerIntegerChangedEventArgs)
        Friend Event SetCountDownProgressVisibleEvent(ByVal sender As Object, ByVal e As Gameplay.EventArguments.PlayerBooleanEventArgs)
        Friend Event SchreibeProzentEvent(ByVal sender As Object, ByVal e As Gameplay.EventArguments.PlayerSingleEventArgs)
        Friend Event SetStackLabelColorEvent(ByVal sender As Object, ByVal e As Gameplay.EventArguments.PlayerColorBooleanEventArgs)
        Friend Event SetDealerImageEvent(ByVal sender As Object, ByVal e As Gameplay.EventArguments.PlayerColorBooleanEventArgs)
        Friend Event SetPlayersPanelBackColorEvent(ByVal sender As Object, ByVal e As Gameplay.EventArguments.PlayerColorEventArgs)
        Friend Event SetNameLabelBackColorEvent(ByVal sender As Object, ByVal e As Gameplay.EventArguments.PlayerColorEventArgs)
        Friend Event ActivateallEvent(ByVal sender As Object, ByVal e As Gameplay.EventArguments.PlayerBooleanEventArgs)
        Friend Event SchreibeCallOrCheckEvent(ByVal sender As Object, ByVal e As Gameplay.EventArguments.PlayerBooleanEventArgs)
        Friend Event ZeichneStackEvent(ByVal sender As Object, ByVal e As Gameplay.EventArguments.PlayerIntegerChangedEventArgs)
        Friend Event SchreibeRaiseEvent(ByVal sender As Object, ByVal e As Gameplay.EventArguments.PlayerIntegerChangedEventArgs)


#End Region


        '                                                        -------------------------------  Moves before showdown


        Friend MustOverride Sub FlyInPocketCard(inWhich As Integer, inOpenHandedCheat As Boolean)

        Friend MustOverride Sub DoMyTurn()

        Friend MustOverride Sub CancelAllThreads()

        Friend MustOverride Function HasARunningThread() As Boolean

        Friend MustOverride Function SendreceiveShowQuMessage(inLanguageString As Common.LanguageStrings) As Common.Card()

        Friend MustOverride Function SendreceiveBeatQuMessage(inLanguageString As Common.LanguageStrings) As Common.Card()

        Protected ReadOnly Property GetCallOrCheckDecision As Decisions.Decision
            Get
                ' Gives a check decision if no money is needed, a call decision else.
                If _iOwePotts = 0 Then
                    Return New Decisions.DecisionCheck(Nothing, Me)
                Else
                    Return New Decisions.DecisionCall(Nothing, Me)
                End If
            End Get
        End Property


        ''' <summary>
        ''' Never puts money in. Any debt turns the choice into a fold.
        ''' </summary>
        Protected ReadOnly Property GetCheckOrFoldDecision As Decisions.Decision
            Get
                ' Gives a check decision if no money is needed, a fold decision else.
                If _iOwePotts = 0 Then
                    Return New Decisions.DecisionCheck(Nothing, Me)
                Else
                    Return New Decisions.DecisionFold(Nothing, Me)
                End If
            End Get
        End Property


        '                                                   ----------------------------------  End of hand regularities.


        Public ReadOnly Property MoneyWonInHand() As Integer
            Get
                Return _moneyWonInHand
            End Get
        End Property


        Friend Property AnswerGivenFromPlayer As Boolean
            Get
                Return _AnswerGivenFromPlayer
            End Get
            Set(value As Boolean)
                _AnswerGivenFromPlayer = value
            End Set
        End Property


        ''' <summary>
        ''' Clears the per-hand values before the next deal. ReinitStack runs first so that the
        ''' invested amounts are zero when the stack history point for inHandNumber is recorded.
        ''' </summary>
        Friend Overridable Sub ResetMeForNextHand(inHandNumber As Integer)
            _moneyWonInHand = 0
            _iOwePotts = 0
            _handValue = -1
            _showsCardsOnShowDown = False
            ReinitStack()
            TableLogic.FormStats.AddStackHistoryPoints(inHandNumber, _stack, Me.SeatNumber)
            _raisedPreFlopInCurrHand = False
            SetEmptyPockets()
            ' A busted player gets a red stack label and a hidden panel and is moved to Doesntplay
            ' in this same call, so the next check skips them, and they remain out in later hands.
            If Me.GetStateOfPlayer = StateOfPlayer.Busted Then
                OnSetStackLabelColor(Me, New Gameplay.EventArguments.PlayerColorBooleanEventArgs(Me.SeatNumber, Color.Red, False))
                MakePlayersPanelVisible(False)
                SetState = StateOfPlayer.Doesntplay
            End If
            ' Folded and all-in players from the last hand return to InTheGame here with green
            ' card images. Only Doesntplay players stay out.
            If Me.GetStateOfPlayer <> StateOfPlayer.Doesntplay Then
                ShowGreenPlayerCards()
                ' We keep folded guys in the game in case they are still left next round.
                SetState = StateOfPlayer.InTheGame          ' Everybody needs to play and be active at the beginning of a round.
            End If
        End Sub


        ''' <summary>
        ''' Blocks the calling thread until DoDecisionReady releases the semaphore. Each release
        ''' lets exactly one wait through.
        ''' </summary>
        Protected Sub WaitLastDecisionReadySynch()
            _lastDecisionReady.WaitOne()
        End Sub


        ''' <summary>
        ''' Stores the decision before releasing, so a thread woken in WaitLastDecisionReadySynch
        ''' always finds LastDecision set. The setter also highlights the seat and hides its
        ''' controls.
        ''' </summary>
        Friend Sub DoDecisionReady(inDecision As Decisions.Decision)
            LastDecision = inDecision
            Try
                ' If a signal is already pending, the count is at its maximum of one and Release
                ' throws SemaphoreFullException, which is swallowed here. The newer decision has
                ' still replaced the stored one.
                _lastDecisionReady.Release()
            Catch ex As System.Threading.SemaphoreFullException
                ' That was a bug. 
            End Try
        End Sub


        ''' <summary>
        ''' Setting a decision has screen effects: the seat is highlighted green and this player's
        ''' controls are hidden through TableLogic before the value is stored.
        ''' </summary>
        Protected Property LastDecision As Decisions.Decision
            Get
                Return _lastDecision
            End Get
            Set(inDecision As Decisions.Decision)
                Me.HighLight(Color.Green)
                TableLogic.MakeMyPlayersControlsVisible(False, Me)
                _lastDecision = inDecision
            End Set
        End Property


        ''' <summary>
        ''' Runs the stored decision and returns whatever player its DoDecision yields.
        ''' </summary>
        Friend Function DoTheDecision() As TablePlayer
            Return _lastDecision.DoDecision
        End Function


        Friend ReadOnly Property PocketLuck As Single?
            Get
                Return _pocketLuck
            End Get
        End Property


        Friend Property ShowsCardsOnShowDown As Boolean
            Get
                Return _showsCardsOnShowDown
            End Get
            Set(value As Boolean)
                _showsCardsOnShowDown = value
            End Set
        End Property


        Friend Property HandValue As Integer
            Get
                Return _handValue
            End Get
            Set(value As Integer)
                _handValue = value
            End Set
        End Property


        Public ReadOnly Property GetOwesPotts As Integer
            Get
                Return _iOwePotts
            End Get
        End Property


        ''' <summary>
        ''' Overwrites the debt, while AddToOwesPotts adds to it.
        ''' </summary>
        Friend WriteOnly Property SetOwesPotts As Integer
            Set(inIOwePotts As Integer)
                _iOwePotts = inIOwePotts
            End Set
        End Property


        Friend Sub AddToOwesPotts(ByVal valueToAdd As Integer)
            ' No check is made, so a negative value lowers the debt.
            _iOwePotts += valueToAdd
        End Sub


        Public Property Stack() As Integer
            Get
                Return _stack
            End Get
            Protected Set(ByVal Value As Integer)
                _stack = Value
            End Set
        End Property


        Public Property NameofPlayer() As String
            Get
                Return _name
            End Get
            Friend Set(ByVal Value As String)
                _name = Value
            End Set
        End Property


        Friend ReadOnly Property RaisedPreFlopInCurrHand As Boolean
            Get
                Return _raisedPreFlopInCurrHand
            End Get
        End Property


        ''' <summary>
        ''' Table sizes map to indexes as 2 players to 0 and 10 players to 8. Any count outside 2–10
        ''' falls outside the nine-slot array.
        ''' </summary>
        Friend Sub IncHandsStarted(ByVal inNrPlayersStartedIntoGame As Integer)
            _handsStarted(inNrPlayersStartedIntoGame - 2) += 1
        End Sub


        ''' <summary>
        ''' Same index scheme as IncHandsStarted. FoldIt calls it once per hand, for a fold without
        ''' an earlier voluntary preflop move.
        ''' </summary>
        Private Sub IncPreflopFold(ByVal inNrPlayersStartedIntoGame As Integer)
            _nrPreflopFolds(inNrPlayersStartedIntoGame - 2) += 1
        End Sub


        ''' <summary>
        ''' Called from RaiseIt only on the first preflop raise of the hand, guarded by
        ''' _raisedPreFlopInCurrHand.
        ''' </summary>
        Private Sub IncPreFlopRaises(ByVal inNrPlayersStartedIntoGame As Integer)
            _nrPreFlopRaises(inNrPlayersStartedIntoGame - 2) += 1
        End Sub


        ''' <summary>
        ''' Clears both invested totals and raises the event that resets the stack picture in front
        ''' of the seat.
        ''' </summary>
        Private Sub ReinitStack()
            Me._moneyAlreadyInvested = 0
            _moneyAlreadyInvestedInHand.ResetMoneyInvested()
            OnReinitStackPicture(Me)
        End Sub


        ''' <summary>
        ''' The amount goes both to the stack and to _moneyWonInHand. Several calls in one hand, for
        ''' example one per pot won, add up until ResetMeForNextHand zeroes the total.
        ''' </summary>
        Friend Sub AddWinnings(ByVal value As Integer)
            _stack += value
            _moneyWonInHand += value
        End Sub


        Public ReadOnly Property MoneyAlreadyInvestedHand As MoneyAlreadyInvestedInHand
            Get
                Return _moneyAlreadyInvestedInHand
            End Get
        End Property


        ''' <summary>
        ''' Pays at most the current stack. For example, owing 300 with a stack of 200 pays 200 and
        ''' leaves the stack at 0. The debt itself is not changed here; AddMoveAndPayDebt clears it
        ''' afterwards.
        ''' </summary>
        Private Sub PayDebt(inHandStage As StageOfHand)
            ' Zahlt maximal was man so hat.
            Dim calcedDebt = Math.Min(_iOwePotts, _stack)
            _stack -= calcedDebt
            _moneyAlreadyInvested += calcedDebt
            _moneyAlreadyInvestedInHand.AddMoneyInvested(inHandStage, calcedDebt)
        End Sub


        ''' <summary>
        ''' Unlike PayDebt, this neither caps the amount at the stack nor touches _iOwePotts, so a
        ''' value above the stack leaves the stack negative.
        ''' </summary>
        Friend Sub PayRaise(inRaiseValue As Integer, inHandStage As StageOfHand)
            _stack -= inRaiseValue
            _moneyAlreadyInvested += inRaiseValue
            _moneyAlreadyInvestedInHand.AddMoneyInvested(inHandStage, inRaiseValue)
        End Sub


        Public ReadOnly Property LastMove() As MoveFromPlayer
            Get
                ' Nothing before the player's first move ever, not only before the first move of
                ' the current hand.
                If _doneMoves.Count = 0 Then
                    Return Nothing
                Else
                    Return _doneMoves(_doneMoves.Count - 1)
                End If
            End Get
        End Property


        Public ReadOnly Property DoneMoves() As List(Of MoveFromPlayer)
            Get
                ' Returns the live list, so changes made by callers affect this player's history.
                Return _doneMoves
            End Get
        End Property


        ''' <summary>
        ''' Counts moves into a 5×5 matrix with stages as rows and move types as columns. The row
        ''' and column at index StageOfHand.Count hold totals. If addToThisMatrix is given, counting
        ''' starts from a clone, and the caller's array is left untouched. For example, a big-blind
        ''' post and a flop raise in the current hand add one each to (Preflop, Calll) and (Flop,
        ''' Raise), two to (Count, Count), and one to each of their row and column totals.
        ''' </summary>
        Friend Function GetNrMovesMatrix(inGameNr As Integer, addToThisMatrix(,) As Integer) As Integer(,)
            Dim result(4, 4) As Integer
            If addToThisMatrix IsNot Nothing Then result = DirectCast(addToThisMatrix.Clone, Integer(,))
            Dim doneMovesCount = _doneMoves.Count
            For j As Integer = doneMovesCount - 1 To 0 Step -1
                Dim currMove = _doneMoves(j)
                Dim MovenrOfNr = currMove.DoneInHandNr
                ' With -1 every move is counted. Otherwise the backward walk stops at the first
                ' move from a hand before inGameNr, which relies on _doneMoves being kept in play
                ' order.
                If inGameNr <> -1 AndAlso MovenrOfNr < inGameNr Then Exit For
                ' Should add the missing moves of hands before in the caller function.

                Dim currStage = currMove.DoneInHandStage
                ' Blind posts are recorded in PreDeal. Mapping PreDeal to Preflop makes a posted
                ' blind count as a preflop move, which FoldIt relies on.
                If currStage = StageOfHand.PreDeal Then currStage = StageOfHand.Preflop
                Dim currTypeOfMove = currMove.MoveType
                ' Reraises count as raises and blind posts as calls. Folds go into the None
                ' column, so the columns used are None, Calll, Raise and the rest of the enum up
                ' to Count.
                If currTypeOfMove = TypeOfMove.Reraise Then currTypeOfMove = TypeOfMove.Raise
                If currTypeOfMove = TypeOfMove.PostSb Then currTypeOfMove = TypeOfMove.Calll
                If currTypeOfMove = TypeOfMove.PostBb Then currTypeOfMove = TypeOfMove.Calll
                If currTypeOfMove = TypeOfMove.Fold Then currTypeOfMove = TypeOfMove.None

                result(currStage, currTypeOfMove) += 1          ' Add to moves of player in that stage.
                result(StageOfHand.Count, currTypeOfMove) += 1  ' Add to all moves of player.
                result(currStage, StageOfHand.Count) += 1       ' Add to all moves in that stage of player.
                result(StageOfHand.Count, StageOfHand.Count) += 1  ' Add to all moves of player in all stages.
            Next
            Return result
        End Function


        Friend ReadOnly Property MoneyAlreadyInvested() As Integer
            Get
                Return _moneyAlreadyInvested
            End Get
        End Property


        Friend ReadOnly Property CloneAsDummyWithNoCardsSelected As TablePlayer
            Get
                ' Builds a fresh OfflineAiTablePlayer that keeps only this player's seat number.
                ' All other constructor arguments are Nothing.
                Return New OfflineAiTablePlayer(Nothing, Nothing, Me.SeatNumber, Nothing, Nothing)
            End Get
        End Property


        ''' <summary>
        ''' Updates the running average of hole-card percentages across hands, weighted by the
        ''' current hand number.
        ''' </summary>
        Friend Sub UpdateMyPocketLuck()
            Dim myPocketPercentage As Single
            Try
                myPocketPercentage = TableCardDeck.HolePercentage(Me.HoleRank, Me.TableLogic.TablePlayersManager.GetPlayersWhoStillCanWin)
            Catch ex As Exceptions.InvalidCardException
                ' A bad pocket card is turned into an internal error, with the original exception
                ' kept as the inner one.
                Throw New Exceptions.InternalErrorException(ex.Message, ex)
            End Try

            ' The -1 seed is multiplied by (hand number − 1), which is zero on hand 1, so the
            ' average then equals the first percentage.
            If Not _pocketLuck.HasValue Then _pocketLuck = -1

            ' For example, an average of 40 after two hands and a new percentage of 70 on hand 3
            ' gives (40×2 + 70) / 3 = 50.
            _pocketLuck = ((_pocketLuck * (TableLogic.CurrentHandState.GetHandNumber - 1)) + myPocketPercentage) / TableLogic.CurrentHandState.GetHandNumber
        End Sub


#Region "'                                    ---------------------------------------------------- Show Screen."


        Friend Overridable Sub HighLight(inColor As Color)
            ' The dealer image is shown only when this player is the current dealer. The other
            ' three events color the panel, the name label and the stack label.
            OnSetDealerImage(Me, New Gameplay.EventArguments.PlayerColorBooleanEventArgs(Me.SeatNumber, inColor, Me.Equals(Me.TableLogic.CurrentHandState.GetDealer)))   ' Prepare for events
            OnSetPlayersPanelBackColor(Me, New Gameplay.EventArguments.PlayerColorEventArgs(Me.SeatNumber, inColor))
            OnSetNameLabelBackColor(Me, New Gameplay.EventArguments.PlayerColorEventArgs(Me.SeatNumber, inColor))
            OnSetStackLabelColor(Me, New Gameplay.EventArguments.PlayerColorBooleanEventArgs(Me.SeatNumber, inColor, True))
        End Sub

        Friend Sub ShowBackPlayerCards()        ' Shows back of pockets
            OnSetImageOnPlayersCard(Me, New Gameplay.EventArguments.PlayerIntImageBoolEventArgs(Me.SeatNumber, 0, My.Resources.back, False))
            OnSetImageOnPlayersCard(Me, New Gameplay.EventArguments.PlayerIntImageBoolEventArgs(Me.SeatNumber, 1, My.Resources.back, False))
        End Sub


        Friend Sub ShowGreenPlayerCards()
            OnSetImageOnPlayersCard(Me, New Gameplay.EventArguments.PlayerIntImageBoolEventArgs(Me.SeatNumber, 0, My.Resources.greencard, False))
            OnSetImageOnPlayersCard(Me, New Gameplay.EventArguments.PlayerIntImageBoolEventArgs(Me.SeatNumber, 1, My.Resources.greencard, False))
        End Sub


        ''' <summary>
        ''' Appends the name, the localized "shows" text and the hand name. NameOfHand reads
        ''' _handValue, so CalcMyKevValue must already have run, as it does in ShowMyCards.
        ''' </summary>
        Private Function AddShowsText(inLanguageString As Common.LanguageStrings) As Common.LanguageStrings
            inLanguageString.AddString(_name, False, False)
            inLanguageString.AddString("strShows", True, False)
            inLanguageString.AddLanguageStrings(NameOfHand)
            inLanguageString.AddString(Environment.NewLine, False, True)
            Return inLanguageString
        End Function

        Private Sub AddDoesntShowText(inLanguageString As Common.LanguageStrings)
            inLanguageString.AddString(_name, False, False)
            inLanguageString.AddString("strDoesntShow", True, True)
            inLanguageString.AddString(Environment.NewLine, False, True)
        End Sub

#End Region


        '                                                        -----------------------------------  Moves on Show Down.


        Friend Overridable Sub ReinitCards()
            If Not (Me.GetStateOfPlayer = StateOfPlayer.Allin Or Me.GetStateOfPlayer = StateOfPlayer.Folded Or Me.GetStateOfPlayer = StateOfPlayer.Doesntplay) Then   ' So the cards still on hand are showing open and the winner cards are ungreened.
                ' Seat 0 has its own cards opened face up. Every other active seat gets card
                ' backs.
                If Me.SeatNumber = 0 Then
                    OpenMyCards(False)
                Else
                    ShowBackPlayerCards()
                End If
            End If
        End Sub


        ''' <summary>
        ''' Redraws the label of this player's last move on the seat. It does so only when that move
        ''' belongs to the current hand and stage.
        ''' </summary>
        Friend Sub SchreibeMoveAufKarten(inCurrentGameState As CurrentHandState)
            If Me.LastMove Is Nothing Then Exit Sub
            ' Exits when the stage is PreDeal, the player's PreDeal total for this hand is exactly
            ' one, and the player is the small or big blind.
            If inCurrentGameState.GetHandStage = StageOfHand.PreDeal AndAlso
               Me.GetNrMovesMatrix(inCurrentGameState.GetHandNumber, Nothing)(StageOfHand.PreDeal, StageOfHand.Count) = 1 _
            AndAlso
               (Me.Equals(inCurrentGameState.GetSmallBlindPlayer) Or Me.Equals(inCurrentGameState.GetBigBlindPlayer)) Then
                ' So CallOrCheck is not written at show down time if SB or BB have go allin without going through an ON/OFF decision.
                Exit Sub
            End If
            ' A move from an earlier stage or hand is stale, so nothing is written.
            If Me.LastMove.DoneInHandStage <> inCurrentGameState.GetHandStage OrElse
               Me.LastMove.DoneInHandNr <> inCurrentGameState.GetHandNumber Then
                Exit Sub
            End If
            Select Case Me.LastMove.MoveType
                Case TypeOfMove.Calll
                    OnSchreibeCallOrCheck(Me, New Gameplay.EventArguments.PlayerBooleanEventArgs(Me.SeatNumber, True))
                Case TypeOfMove.Check
                    OnSchreibeCallOrCheck(Me, New Gameplay.EventArguments.PlayerBooleanEventArgs(Me.SeatNumber, False))
                Case TypeOfMove.Raise, TypeOfMove.Reraise
                    OnSchreibeRaise(Me, New Gameplay.EventArguments.PlayerIntegerChangedEventArgs(Me.SeatNumber, Me.LastMove.ValueOfMove))
                ' Any other move type, such as Fold or a blind post, raises
                ' InvalidRemoteAnswerException with the numeric move type in its message.
                Case Else
                    Throw New Exceptions.InvalidRemoteAnswerException(String.Format(Globalization.CultureInfo.InvariantCulture, My.Resources.Sprache.errIntGuiUnknownMove, Convert.ToString(CInt(Me.LastMove.MoveType), Globalization.CultureInfo.InvariantCulture)))
            End Select
        End Sub


        ''' <summary>
        ''' Subclasses may override this. The default just shows the neutral green card images.
        ''' </summary>
        Protected Overridable Sub MuckMyCards()
            ShowGreenPlayerCards()
        End Sub


        ''' <summary>
        ''' Returns the position of the hole cards in the rank table for the current number of
        ''' players who can still win. It builds a key of high rank, low rank and suitedness. For
        ''' example, cards 12 and 24 give ranks 14 and 13 and suits 0 and 1, so the key is "AKo",
        ''' and the method returns the index where that key is found in row players − 2.
        ''' </summary>
        Friend Function HoleRank() As Integer
            ' A -1 for either pocket card aborts with InvalidCardException before any rank is
            ' computed.
            If Me.GetPocket(0)(True) = -1 Or Me.GetPocket(1)(True) = -1 Then Throw New Exceptions.InvalidCardException(My.Resources.Sprache.errIntCouldntCalcRank & " #1")
            Dim myRankTable As String = String.Empty
            ' Card integers come in blocks of 13, one block per suit. Mod 13 + 2 yields 2 through
            ' 14, where 10–14 become T, J, Q, K, A below.
            Dim myFstCard As Integer = Me.GetPocket(0)(True) Mod 13 + 2
            Dim mySndCard As Integer = Me.GetPocket(1)(True) Mod 13 + 2

            Dim higherCard = Math.Max(myFstCard, mySndCard)
            Dim lowerCard = Math.Min(myFstCard, mySndCard)

            If higherCard <= 9 Then
                myRankTable &= Convert.ToString(higherCard, Globalization.CultureInfo.InvariantCulture)
            ElseIf higherCard = 10 Then
                myRankTable &= "T"
            ElseIf higherCard = 11 Then
                myRankTable &= "J"
            ElseIf higherCard = 12 Then
                myRankTable &= "Q"
            ElseIf higherCard = 13 Then
                myRankTable &= "K"
            ElseIf higherCard = 14 Then
                myRankTable &= "A"
            Else
                Throw New Exceptions.InternalErrorException(My.Resources.Sprache.errIntCouldntCalcRank & " #1")
            End If

            If lowerCard <= 9 Then
                myRankTable &= Convert.ToString(lowerCard, Globalization.CultureInfo.InvariantCulture)
            ElseIf lowerCard = 10 Then
                myRankTable &= "T"
            ElseIf lowerCard = 11 Then
                myRankTable &= "J"
            ElseIf lowerCard = 12 Then
                myRankTable &= "Q"
            ElseIf lowerCard = 13 Then
                myRankTable &= "K"
            ElseIf lowerCard = 14 Then
                myRankTable &= "A"
            Else
                Throw New Exceptions.InternalErrorException(My.Resources.Sprache.errIntCouldntCalcRank & " #2")
            End If

            ' Integer division by 13 selects the suit block. Equal blocks make the key end in "s",
            ' different blocks in "o".
            Dim myFstSuit As Integer = Convert.ToInt32(Fix(Me.GetPocket(0)(True) / 13), Globalization.CultureInfo.InvariantCulture)   ' Make Spades 0 an the others accordingly.
            Dim mySndSuit As Integer = Convert.ToInt32(Fix(Me.GetPocket(1)(True) / 13), Globalization.CultureInfo.InvariantCulture)
            If myFstSuit = mySndSuit Then
                myRankTable &= "s"
            Else
                myRankTable &= "o"
            End If

            ' Each row of the rank table has 169 entries (0–168), and the first ordinal match
            ' wins. If no entry matches, the third error is thrown.
            For i = 0 To 168
                If String.Compare(myRankTable, TableCardDeck.MyRanktable(Me.TableLogic.TablePlayersManager.GetPlayersWhoStillCanWin - 2, i), StringComparison.Ordinal) = 0 Then Return i
            Next

            Throw New Exceptions.InternalErrorException(My.Resources.Sprache.errIntCouldntCalcRank & " #3")
        End Function


        Friend Sub AddMoveAndPayDebt(inMove As TypeOfMove, inHandStage As StageOfHand)       ' Zahle alles was er schuld noch zahlen kann falls es genug gibt sonst zahle low, add erst dann move. Wenn ist der stack auch 'low' nach dem zahlen.
            ' The move is recorded with the full debt as both value and owed amount before PayDebt
            ' runs. After paying, the debt is cleared even if the stack covered only part of it.
            _doneMoves.Add(TableLogic.CreateMove(inMove, _iOwePotts, _iOwePotts, Me))
            PayDebt(inHandStage)
            Me.DrawStack()
            _iOwePotts = 0
            Me.UpdateStackLabel()
        End Sub


        ''' <summary>
        ''' Performs a check, a call or an all-in call. The all-in branch is taken when
        ''' CanPlayerCall is false, that is, when an active player owes at least their stack. For
        ''' example, owing 500 with a stack of 300 logs a call of 300 plus all-in, pays 300 and
        ''' leaves the player Allin.
        ''' </summary>
        Friend Overridable Function CallOrCheckIt(inDecision As Decisions.Decision) As TablePlayer
            ReinitCards()
            Dim infoString As New Common.LanguageStrings()
            If CanPlayerCall() = False Then   'So has to go all in
                ' The log uses _stack before AddMoveAndPayDebt empties it.
                infoString.AddFormatString("strCalls", False, Convert.ToString(_stack, Globalization.CultureInfo.InvariantCulture), Nothing, Nothing)
                infoString.AddString("strLogAllIn", True, False)
                ' The pots are adjusted while _iOwePotts and _stack still hold their pre-payment
                ' values.
                TableLogic.PotsManager.DoAllInCallinPots(Me)
                AddMoveAndPayDebt(TypeOfMove.Calll, TableLogic.CurrentHandState.GetHandStage)
                SetState = StateOfPlayer.Allin
                ' An all-in player no longer counts among the players who can act.
                TableLogic.CurrentHandState.AddToNumberOfPlayers(-1)
                OnPrintAndAddToLog(New Gameplay.EventArguments.LanguageStringsEventArgs(infoString))
                OnUpdatePotDetailsMenu()
                OnSchreibeAllIn(Me)
                ' Returns the next player through SetNewAndCeckForStageEnd while more than one
                ' player can act or exactly one still owes money. Otherwise it returns Nothing.
                If TableLogic.CurrentHandState.GetNumberOfPlayers > 1 OrElse TableLogic.TablePlayersManager.NrPlayersWhoOweMoney = 1 Then Return TableLogic.CurrentHandState.SetNewAndCeckForStageEnd(Me)
                Return Nothing
            End If
            If _iOwePotts = 0 Then    ' Check instead of call
                infoString.AddString("strChecks", True, True)
                infoString.AddString(".", False, True)
                OnSchreibeCallOrCheck(Me, New Gameplay.EventArguments.PlayerBooleanEventArgs(Me.SeatNumber, False))
            Else
                infoString.AddFormatString("strCalls", True, Convert.ToString(_iOwePotts, Globalization.CultureInfo.InvariantCulture), Nothing, Nothing)    ' call normal
                infoString.AddString(".", False, True)
                OnSchreibeCallOrCheck(Me, New Gameplay.EventArguments.PlayerBooleanEventArgs(Me.SeatNumber, True))
            End If
            OnPrintAndAddToLog(New Gameplay.EventArguments.LanguageStringsEventArgs(infoString))
            Dim moveType As TypeOfMove
            ' The move type follows the debt. Only a real call goes through DoRegularCallinPots,
            ' and it does so before the debt is paid.
            If _iOwePotts = 0 Then
                moveType = TypeOfMove.Check
            Else
                moveType = TypeOfMove.Calll
                TableLogic.PotsManager.DoRegularCallinPots(Me)
            End If
            AddMoveAndPayDebt(moveType, TableLogic.CurrentHandState.GetHandStage)
            OnUpdatePotDetailsMenu()
            If TableLogic.CurrentHandState.GetNumberOfPlayers > 1 OrElse TableLogic.TablePlayersManager.NrPlayersWhoOweMoney = 1 Then Return TableLogic.CurrentHandState.SetNewAndCeckForStageEnd(Me)
            Return Nothing
        End Function


        ''' <summary>
        ''' Performs a raise. The first preflop raise of the hand is counted once in the statistics.
        ''' The move is recorded as Raise when nothing was owed, or as Reraise carrying the owed
        ''' amount. The pots are then updated, and the player becomes the first to act.
        ''' </summary>
        Friend Overridable Function RaiseIt(inDecision As Decisions.DecisionRaise) As TablePlayer
            ReinitCards()
            If TableLogic.CurrentHandState.GetHandStage() = StageOfHand.Preflop AndAlso Not _raisedPreFlopInCurrHand Then
                _raisedPreFlopInCurrHand = True
                IncPreFlopRaises(TableLogic.CurrentHandState.GetStartedIntoHand)
            End If
            ' Exactly one of this and the next branch adds a move, because the debt is either zero
            ' or positive. Both read the debt before DoRaiseInPots runs.
            If _iOwePotts = 0 Then    '...add move raise ist einfacher ein zu fügen als zwei hintendran.
                _doneMoves.Add(TableLogic.CreateMove(TypeOfMove.Raise, inDecision.RaiseValue, 0, Me))   ' ..add eien normalen move
            End If
            If _iOwePotts > 0 Then
                _doneMoves.Add(TableLogic.CreateMove(TypeOfMove.Reraise, inDecision.RaiseValue, _iOwePotts, Me))    ' ..add eine Reraise
            End If
            ' Set first player to act after river BB does raise.
            If TableLogic.CurrentHandState.GetHandStage = StageOfHand.River Then TableLogic.CurrentHandState.SetWhoHasToShow1St = Me
            TableLogic.PotsManager.DoRaiseInPots(Me, inDecision.RaiseValue)
            Dim infoString As New Common.LanguageStrings("strRaises", True, False)
            ' _stack is read after DoRaiseInPots, so a zero stack at this point marks the raise as
            ' all-in.
            If _stack = 0 Then    ' All -in Raise
                infoString.AddString(Convert.ToString(inDecision.RaiseValue, Globalization.CultureInfo.InvariantCulture), False, False)
                infoString.AddString("strLogAllIn", True, True)
                OnSchreibeAllIn(Me)
            Else    ' Normal raise
                infoString.AddString(Convert.ToString(inDecision.RaiseValue, Globalization.CultureInfo.InvariantCulture) & ".", False, False)
                OnSchreibeRaise(Me, New Gameplay.EventArguments.PlayerIntegerChangedEventArgs(Me.SeatNumber, inDecision.RaiseValue))
            End If
            ' Hands the first-to-act marker to the raiser in the hand state.
            TableLogic.CurrentHandState.SetFirstPlayerToAct = Me
            OnPrintAndAddToLog(New Gameplay.EventArguments.LanguageStringsEventArgs(infoString))
            OnUpdatePotDetailsMenu()
            UpdateStackLabel()  'meet wont need it, or the ai
            If TableLogic.CurrentHandState.GetNumberOfPlayers > 1 OrElse TableLogic.TablePlayersManager.NrPlayersWhoOweMoney = 1 Then Return TableLogic.CurrentHandState.SetNewAndCeckForStageEnd(Me)
            Return Nothing
        End Function


        Friend Overridable Function FoldIt(inDecision As Decisions.DecisionFold) As TablePlayer
            ' Only the holder of the show-first marker clears it, so a fold by anyone else leaves
            ' the marker in place.
            If Me.Equals(TableLogic.CurrentHandState.GetWhoHasToShow1St) Then TableLogic.CurrentHandState.SetWhoHasToShow1St = Nothing   ' Wenn man foldet setzt man einmalig den how has to show first auf Nothing. Das der zweite gefoldet wird ist auch so wirklich möglich.
            If TableLogic.CurrentHandState.GetHandStage = StageOfHand.Preflop Then
                Dim numberOfPlayersIntoGame As Integer = TableLogic.CurrentHandState.GetStartedIntoHand
                ' Counts this player's preflop moves in the current hand. Blind posts from PreDeal
                ' are included through the mapping in GetNrMovesMatrix.
                Dim nrPreDealMoves As Integer = Me.GetNrMovesMatrix(TableLogic.CurrentHandState.GetHandNumber, Nothing)(StageOfHand.Preflop, StageOfHand.Count)
                ' A fold counts for statistics only if it comes without an earlier voluntary
                ' preflop move: either no move at all, or a single move by a blind, which is the
                ' post.
                If nrPreDealMoves = 0 Then
                    IncPreflopFold(numberOfPlayersIntoGame)
                ElseIf nrPreDealMoves = 1 AndAlso (Me.Equals(TableLogic.CurrentHandState.GetSmallBlindPlayer) Or Me.Equals(TableLogic.CurrentHandState.GetBigBlindPlayer)) Then
                    IncPreflopFold(numberOfPlayersIntoGame)
                End If
            End If
            ' The fold is recorded with value 0 and the debt the player walked away from. Only
            ' after that is the debt cleared.
            _doneMoves.Add(TableLogic.CreateMove(TypeOfMove.Fold, 0, _iOwePotts, Me))
            TableLogic.PotsManager.DoFoldinPots(Me)
            SetState = StateOfPlayer.Folded
            _iOwePotts = 0
            ' A folded player no longer counts among the players who can act.
            TableLogic.CurrentHandState.AddToNumberOfPlayers(-1)
            Dim infoString As New Common.LanguageStrings("strFolds", True, False)
            OnPrintAndAddToLog(New Gameplay.EventArguments.LanguageStringsEventArgs(infoString))
            OnUpdatePotDetailsMenu()
            MuckMyCards()
            OnSchreibeFold(Me)
            ' Same next-player rule as CallOrCheckIt and RaiseIt.
            If TableLogic.CurrentHandState.GetNumberOfPlayers > 1 OrElse TableLogic.TablePlayersManager.NrPlayersWhoOweMoney = 1 Then Return TableLogic.CurrentHandState.SetNewAndCeckForStageEnd(Me)
            Return Nothing
        End Function


#Region "'            ----------------------------------------------------- Name of hands functions."


        ''' <summary>
        ''' Names a high-card hand: the top card, then the other four as kickers from high to low.
        ''' Like the other name functions, it changes the caller's array in place.
        ''' </summary>
        Private Shared Function GetHighCardPlusKickersString(ByVal inCards() As Integer) As Common.LanguageStrings
            ' Reduces each card to a rank from 0 to 12, where 0 is a two and 12 an ace.
            For i = 0 To 4
                inCards(i) = inCards(i) Mod 13
            Next
            Dim returnValue As New Common.LanguageStrings()
            returnValue.AddString("strHighCard", True, False)
            Array.Sort(inCards)

            ' Ranks 12, 11, 10 and 9 use the localized ace, king, queen and jack. Lower ranks are
            ' written as rank + 2, so rank 5 prints as 7.
            Select Case inCards(4)
                Case 12
                    returnValue.AddString("strAce", True, True)
                Case 11
                    returnValue.AddString("strKing", True, True)
                Case 10
                    returnValue.AddString("strQueen", True, True)
                Case 9
                    returnValue.AddString("strJack", True, True)
                Case Else
                    returnValue.AddString(Convert.ToString(inCards(4) + 2, Globalization.CultureInfo.InvariantCulture), False, True)
            End Select
            returnValue.AddString(".", False, False)
            returnValue.AddString("strKickers", True, False)

            ' Index 0 ends the list with a period, and the others are followed by commas.
            For i = 3 To 0 Step -1
                Select Case inCards(i)
                    Case 12
                        returnValue.AddString("strAce", True, True)
                    Case 11
                        returnValue.AddString("strKing", True, True)
                    Case 10
                        returnValue.AddString("strQueen", True, True)
                    Case 9
                        returnValue.AddString("strJack", True, True)
                    Case Else
                        returnValue.AddString(Convert.ToString(inCards(i) + 2, Globalization.CultureInfo.InvariantCulture), False, True)
                End Select

                If i = 0 Then
                    returnValue.AddString(".", False, True)
                Else
                    returnValue.AddString(",", False, False)
                End If
            Next

            Return returnValue
        End Function


        ''' <summary>
        ''' Names one pair with three kickers. For example, ranks {5,12,5,3,8} give a pair of 7s and
        ''' kickers ace, 10, 5.
        ''' </summary>
        Private Shared Function GetPairPlusKickersString(ByVal inCards() As Integer) As Common.LanguageStrings
            For i = 0 To 4
                inCards(i) = inCards(i) Mod 13
            Next
            Dim returnValue As New Common.LanguageStrings("strOnePair", True, False)

            Dim calcArray(12) As Integer

            Dim leftCard As Integer
            ' Stops at the first rank seen twice. With a single pair among five cards, that rank
            ' is the pair.
            For i = 0 To 4
                calcArray(inCards(i)) += 1
                If calcArray(inCards(i)) = 2 Then
                    leftCard = inCards(i)
                    Exit For
                End If
            Next

            Select Case leftCard
                Case 12
                    returnValue.AddString("strAces", True, True)
                Case 11
                    returnValue.AddString("strKings", True, True)
                Case 10
                    returnValue.AddString("strQueens", True, True)
                Case 9
                    returnValue.AddString("strJacks", True, True)
                Case Else
                    returnValue.AddString(Convert.ToString(leftCard + 2, Globalization.CultureInfo.InvariantCulture), False, True)
                    returnValue.AddString("strNumberPlural", True, True)
            End Select
            returnValue.AddString(".", False, False)
            returnValue.AddString("strKickers", True, False)

            ' The pair cards become -1, so after sorting they sit at indexes 0 and 1, and the
            ' three kickers fill indexes 2 to 4.
            For i = 0 To 4
                If inCards(i) = leftCard Then inCards(i) = -1
            Next
            Array.Sort(inCards)

            For i = 4 To 2 Step -1
                Select Case inCards(i)
                    Case 12
                        returnValue.AddString("strAce", True, True)
                    Case 11
                        returnValue.AddString("strKing", True, True)
                    Case 10
                        returnValue.AddString("strQueen", True, True)
                    Case 9
                        returnValue.AddString("strJack", True, True)
                    Case Else
                        returnValue.AddString(Convert.ToString(inCards(i) + 2, Globalization.CultureInfo.InvariantCulture), False, True)
                End Select

                If i = 2 Then
                    returnValue.AddString(".", False, True)
                Else
                    returnValue.AddString(",", False, False)
                End If
            Next

            Return returnValue
        End Function


        ''' <summary>
        ''' Names two pairs with one kicker. The higher pair comes first, because the count scan
        ''' runs from ace down.
        ''' </summary>
        Private Shared Function GetTwoPairsPlusKickersString(ByVal inCards() As Integer) As Common.LanguageStrings
            For i = 0 To 4
                inCards(i) = inCards(i) Mod 13
            Next
            Dim returnValue As New Common.LanguageStrings()
            returnValue.AddString("strTwoPairs", True, False)

            Dim calcArray(12) As Integer
            For i = 0 To 4
                calcArray(inCards(i)) += 1
            Next

            Dim nrBursts As Integer = 0
            Dim bursts(1) As Integer
            For i = 12 To 0 Step -1
                If calcArray(i) = 2 Then
                    Select Case i
                        Case 12
                            returnValue.AddString("strAces", True, True)
                        Case 11
                            returnValue.AddString("strKings", True, True)
                        Case 10
                            returnValue.AddString("strQueens", True, True)
                        Case 9
                            returnValue.AddString("strJacks", True, True)
                        Case Else
                            returnValue.AddString(Convert.ToString(i + 2, Globalization.CultureInfo.InvariantCulture), False, True)
                            returnValue.AddString("strNumberPlural", True, True)
                    End Select
                    ' "and" is added only after the first pair, so it falls between the two pair
                    ' names.
                    If nrBursts = 0 Then returnValue.AddString("strAnd", True, False)
                    bursts(nrBursts) = i
                    nrBursts += 1
                End If
                If nrBursts = 2 Then Exit For
            Next
            returnValue.AddString(".", False, False)

            returnValue.AddString("strKicker", True, False)

            For i = 0 To 4
                ' Both pair ranks become -1, so after sorting the kicker is the highest value at
                ' index 4.
                If inCards(i) = bursts(0) Or inCards(i) = bursts(1) Then inCards(i) = -1
            Next
            Array.Sort(inCards)
            Select Case inCards(4)
                Case 12
                    returnValue.AddString("strAce", True, True)
                Case 11
                    returnValue.AddString("strKing", True, True)
                Case 10
                    returnValue.AddString("strQueen", True, True)
                Case 9
                    returnValue.AddString("strJack", True, True)
                Case Else
                    returnValue.AddString(Convert.ToString(inCards(4) + 2, Globalization.CultureInfo.InvariantCulture), False, True)
            End Select
            returnValue.AddString(".", False, True)

            Return returnValue
        End Function


        ''' <summary>
        ''' Names three of a kind and its two kickers. The first rank counted three times is the
        ''' triple.
        ''' </summary>
        Private Shared Function GetDrillingPlusKickersString(ByVal inCards() As Integer) As Common.LanguageStrings
            For i = 0 To 4
                inCards(i) = inCards(i) Mod 13
            Next
            Dim returnValue As New Common.LanguageStrings("strThreeOfAKind", True, False)

            Dim calcArray(12) As Integer

            Dim leftCard As Integer
            For i = 0 To 4
                calcArray(inCards(i)) += 1
                If calcArray(inCards(i)) = 3 Then
                    leftCard = inCards(i)
                    Exit For
                End If
            Next

            Select Case leftCard
                Case 12
                    returnValue.AddString("strAces", True, True)
                Case 11
                    returnValue.AddString("strKings", True, True)
                Case 10
                    returnValue.AddString("strQueens", True, True)
                Case 9
                    returnValue.AddString("strJacks", True, True)
                Case Else
                    returnValue.AddString(Convert.ToString(leftCard + 2, Globalization.CultureInfo.InvariantCulture), False, True)
                    returnValue.AddString("strNumberPlural", True, True)
            End Select
            returnValue.AddString(".", False, False)
            returnValue.AddString("strKickers", True, False)

            ' The three matching cards become -1 and sort to the front, leaving the two kickers at
            ' indexes 3 and 4.
            For i = 0 To 4
                If inCards(i) = leftCard Then inCards(i) = -1
            Next
            Array.Sort(inCards)

            For i = 4 To 3 Step -1
                Select Case inCards(i)
                    Case 12
                        returnValue.AddString("strAce", True, True)
                    Case 11
                        returnValue.AddString("strKing", True, True)
                    Case 10
                        returnValue.AddString("strQueen", True, True)
                    Case 9
                        returnValue.AddString("strJack", True, True)
                    Case Else
                        returnValue.AddString(Convert.ToString(inCards(i) + 2, Globalization.CultureInfo.InvariantCulture), False, True)
                End Select

                If i = 3 Then
                    returnValue.AddString(".", False, True)
                Else
                    returnValue.AddString(", ", False, True)
                End If
            Next

            Return returnValue
        End Function


        ''' <summary>
        ''' Names a flush by listing all five ranks from high to low. Suits do not matter after the
        ''' Mod 13 step.
        ''' </summary>
        Private Shared Function GetFlushString(ByVal inCards() As Integer) As Common.LanguageStrings
            Dim returnValue As New Common.LanguageStrings()
            returnValue.AddString("strFlush", True, False)

            For i = 0 To 4
                inCards(i) = inCards(i) Mod 13
            Next

            Dim calcArray(12) As Integer

            For i = 0 To 4
                calcArray(inCards(i)) += 1
            Next


            Array.Sort(inCards)

            For i = 4 To 0 Step -1
                Select Case inCards(i)
                    Case 12
                        returnValue.AddString("strAce", True, False)
                    Case 11
                        returnValue.AddString("strKing", True, False)
                    Case 10
                        returnValue.AddString("strQueen", True, False)
                    Case 9
                        returnValue.AddString("strJack", True, False)
                    Case Else
                        returnValue.AddString(Convert.ToString(inCards(i) + 2, Globalization.CultureInfo.InvariantCulture), False, True)
                End Select

                If i = 0 Then
                    returnValue.AddString(".", False, True)
                Else
                    returnValue.AddString(",", False, False)
                End If
            Next
            Return returnValue
        End Function


        ''' <summary>
        ''' Names a full house as the triple's rank, then "over", then the pair's rank, found by
        ''' scanning the rank counts for 3 and then for 2.
        ''' </summary>
        Private Shared Function GetFullHousePlusKickersString(ByVal inCards As IList(Of Integer)) As Common.LanguageStrings
            For i = 0 To 4
                inCards(i) = inCards(i) Mod 13
            Next
            Dim myReturn As New Common.LanguageStrings("strFullHouse", True, False)

            Dim calcArray(12) As Integer

            For i = 0 To 4
                calcArray(inCards(i)) += 1
            Next

            For i = 12 To 0 Step -1
                If calcArray(i) = 3 Then
                    Select Case i
                        Case 12
                            myReturn.AddString("strAces", True, False)
                        Case 11
                            myReturn.AddString("strKings", True, False)
                        Case 10
                            myReturn.AddString("strQueens", True, False)
                        Case 9
                            myReturn.AddString("strJacks", True, False)
                        Case Else
                            myReturn.AddString(Convert.ToString(i + 2, Globalization.CultureInfo.InvariantCulture), False, True)
                            myReturn.AddString("strNumberPlural", True, False)
                    End Select
                End If
            Next

            myReturn.AddString("strOver", True, False)

            For i = 12 To 0 Step -1
                If calcArray(i) = 2 Then
                    Select Case i
                        Case 12
                            myReturn.AddString("strAces", True, True)
                        Case 11
                            myReturn.AddString("strKings", True, True)
                        Case 10
                            myReturn.AddString("strQueens", True, True)
                        Case 9
                            myReturn.AddString("strJacks", True, True)
                        Case Else
                            myReturn.AddString(Convert.ToString(i + 2, Globalization.CultureInfo.InvariantCulture), False, True)
                            myReturn.AddString("strNumberPlural", True, True)
                    End Select
                End If
            Next
            myReturn.AddString(".", False, True)
            Return myReturn
        End Function


        ''' <summary>
        ''' Names four of a kind and its kicker. The first rank to reach three occurrences must be
        ''' the four-of-a-kind rank, because the single kicker occurs only once.
        ''' </summary>
        Private Shared Function GetPokerPlusKickersString(ByVal inCards() As Integer) As Common.LanguageStrings
            For i = 0 To 4
                inCards(i) = inCards(i) Mod 13
            Next
            Dim mystring As New Common.LanguageStrings("strFourOfAKind", True, False)

            Dim calcArray(12) As Integer

            Dim leftCard As Integer
            For i = 0 To 4
                calcArray(inCards(i)) += 1
                If calcArray(inCards(i)) = 3 Then
                    leftCard = inCards(i)
                    Exit For
                End If
            Next

            Select Case leftCard
                Case 12
                    mystring.AddString("strAces", True, True)
                Case 11
                    mystring.AddString("strKings", True, True)
                Case 10
                    mystring.AddString("strQueens", True, True)
                Case 9
                    mystring.AddString("strJacks", True, True)
                Case Else
                    mystring.AddString(Convert.ToString(leftCard + 2, Globalization.CultureInfo.InvariantCulture), False, True)
                    mystring.AddString("strNumberPlural", True, True)
            End Select
            mystring.AddString(".", False, False)
            mystring.AddString("strKicker", True, False)

            ' All four matching cards become -1, so after sorting the kicker sits at index 4.
            For i = 0 To 4
                If inCards(i) = leftCard Then inCards(i) = -1
            Next
            Array.Sort(inCards)

            Select Case inCards(4)
                Case 12
                    mystring.AddString("strAce", True, False)
                Case 11
                    mystring.AddString("strKing", True, False)
                Case 10
                    mystring.AddString("strQueen", True, False)
                Case 9
                    mystring.AddString("strJack", True, False)
                Case Else
                    mystring.AddString(Convert.ToString(inCards(4) + 2, Globalization.CultureInfo.InvariantCulture), False, True)
            End Select
            mystring.AddString(".", False, True)

            Return mystring
        End Function

#End Region


        ''' <summary>
        ''' Places the pocket cards at positions 0 and 1 and the five bridge cards at 2–6, then
        ''' evaluates all seven with Calc7. It needs all five bridge cards. The result is stored in
        ''' _handValue for NameOfHand and also returned.
        ''' </summary>
        Private Function CalcMyKevValue() As Integer
            Dim myCards(6) As Card
            With TableLogic.CurrentHandState.TableBridge
                myCards(2) = .GetBridgeCard(0)
                myCards(3) = .GetBridgeCard(1)
                myCards(4) = .GetBridgeCard(2)
                myCards(5) = .GetBridgeCard(3)
                myCards(6) = .GetBridgeCard(4)
                myCards(0) = GetPocket(0)
                myCards(1) = GetPocket(1)
            End With
            _handValue = UnmanagedCode.Calc7(myCards(0).KevInt, myCards(1).KevInt, myCards(2).KevInt, myCards(3).KevInt, myCards(4).KevInt, myCards(5).KevInt, myCards(6).KevInt)
            Return _handValue
        End Function


        Friend Function NameOfHand() As Common.LanguageStrings
            ' 21 rows, one for each way to choose five of the seven cards (7 choose 5 = 21).
            ' Indexes 0 and 1 are the pocket cards, and 2–6 are bridge cards 0–4. The first row
            ' drops both pocket cards; the last row drops bridge cards 3 and 4.
            Dim combArray(,) As Integer = New Integer(,) _
                        {
                        {2, 3, 4, 5, 6},
                        {1, 3, 4, 5, 6},
                        {1, 2, 4, 5, 6},
                        {1, 2, 3, 5, 6},
                        {1, 2, 3, 4, 6},
                        {1, 2, 3, 4, 5},
                        {0, 3, 4, 5, 6},
                        {0, 2, 4, 5, 6},
                        {0, 2, 3, 5, 6},
                        {0, 2, 3, 4, 6},
                        {0, 2, 3, 4, 5},
                        {0, 1, 4, 5, 6},
                        {0, 1, 3, 5, 6},
                        {0, 1, 3, 4, 6},
                        {0, 1, 3, 4, 5},
                        {0, 1, 2, 5, 6},
                        {0, 1, 2, 4, 6},
                        {0, 1, 2, 4, 5},
                        {0, 1, 2, 3, 6},
                        {0, 1, 2, 3, 5},
                        {0, 1, 2, 3, 4}
                       }
            Dim myBridge As TableBridge = TableLogic.CurrentHandState.TableBridge
            ' The seven cards are passed in the same order as in CalcMyKevValue, and the result is
            ' used as a row index into combArray.
            Dim combNo As Integer = UnmanagedCode.WhichComb7(GetPocket(0).KevInt, GetPocket(1).KevInt, myBridge.GetBridgeCard(0).KevInt, _
                                                               myBridge.GetBridgeCard(1).KevInt, myBridge.GetBridgeCard(2).KevInt, _
                                                               myBridge.GetBridgeCard(3).KevInt, myBridge.GetBridgeCard(4).KevInt)

            Dim comb(4) As Card
            For i = 0 To 4
                ' Indexes 0 and 1 select a pocket card. Higher indexes select bridge card index −
                ' 2.
                If combArray(combNo, i) <= 1 Then
                    comb(i) = Me.GetPocket(combArray(combNo, i))
                Else
                    comb(i) = myBridge.GetBridgeCard(combArray(combNo, i) - 2)
                End If
            Next

            ' The name functions work on plain card integers. They get a fresh array, so the
            ' mutations inside them do not reach the cards.
            Dim combIntsArray As Integer() = MakeIntArrayFromCards(comb)

            ' _handValue is not recomputed here; it comes from the last CalcMyKevValue. The
            ' categories are tested from the weakest upward, since lower values are stronger. For
            ' example, 3400 is a pair and 2000 three of a kind.
            If Me._handValue > 6185 Then  ' Poker Variationen auf normale Pokerregeln
                Return GetHighCardPlusKickersString(combIntsArray)
            ElseIf Me._handValue > 3325 Then        'Pair
                Return GetPairPlusKickersString(combIntsArray)
            ElseIf Me._handValue > 2467 Then      'Two pairs
                Return GetTwoPairsPlusKickersString(combIntsArray)
            ElseIf Me._handValue > 1609 Then       '3 of a kind
                Return GetDrillingPlusKickersString(combIntsArray)
            Else
                Dim returnString As New Common.LanguageStrings()
                ' Each straight has a single value: 1609 is five-high and 1600 ace-high.
                If Me._handValue = 1609 Then      'Straight
                    returnString.AddString("strStraight", True, False)
                    returnString.AddString("strFiveHigh", True, False)
                    Return returnString
                ElseIf Me._handValue = 1608 Then      'Straight
                    returnString.AddString("strStraight", True, False)
                    returnString.AddString("strSixHigh", True, False)
                    Return returnString
                ElseIf Me._handValue = 1607 Then      'Straight
                    returnString.AddString("strStraight", True, False)
                    returnString.AddString("strSevenHigh", True, False)
                    Return returnString
                ElseIf Me._handValue = 1606 Then      'Straight
                    returnString.AddString("strStraight", True, False)
                    returnString.AddString("strEightHigh", True, False)
                    Return returnString
                ElseIf Me._handValue = 1605 Then      'Straight
                    returnString.AddString("strStraight", True, False)
                    returnString.AddString("strNineHigh", True, False)
                    Return returnString
                ElseIf Me._handValue = 1604 Then      'Straight
                    returnString.AddString("strStraight", True, False)
                    returnString.AddString("strTenHigh", True, False)
                    Return returnString
                ElseIf Me._handValue = 1603 Then      'Straight
                    returnString.AddString("strStraight", True, False)
                    returnString.AddString("strJackHigh", True, False)
                    Return returnString
                ElseIf Me._handValue = 1602 Then      'Straight
                    returnString.AddString("strStraight", True, False)
                    returnString.AddString("strQueenHigh", True, False)
                    Return returnString
                ElseIf Me._handValue = 1601 Then      'Straight
                    returnString.AddString("strStraight", True, False)
                    returnString.AddString("strKingHigh", True, False)
                    Return returnString
                ElseIf Me._handValue = 1600 Then      'Straight
                    returnString.AddString("strStraight", True, False)
                    returnString.AddString("strAceHigh", True, False)
                    Return returnString
                ElseIf Me._handValue > 322 Then       'Flush
                    Return GetFlushString(combIntsArray)
                ElseIf Me._handValue > 166 Then       'Full House
                    Return GetFullHousePlusKickersString(combIntsArray)
                ElseIf Me._handValue > 10 Then        'Four of a Kind
                    Return GetPokerPlusKickersString(combIntsArray)
                ElseIf Me._handValue = 10 Then    'Straight Flush
                    returnString.AddString("strStraightFlush", True, False)
                    returnString.AddString("strFiveHigh", True, False)
                    Return returnString
                ElseIf Me._handValue = 9 Then     'Straight Flush
                    returnString.AddString("strStraightFlush", True, False)
                    returnString.AddString("strSixHigh", True, False)
                    Return returnString
                ElseIf Me._handValue = 8 Then     'Straight Flush
                    returnString.AddString("strStraightFlush", True, False)
                    returnString.AddString("strSevenHigh", True, False)
                    Return returnString
                ElseIf Me._handValue = 7 Then     'Straight Flush
                    returnString.AddString("strStraightFlush", True, False)
                    returnString.AddString("strEightHigh", True, False)
                    Return returnString
                ElseIf Me._handValue = 6 Then     'Straight Flush
                    returnString.AddString("strStraightFlush", True, False)
                    returnString.AddString("strNineHigh", True, False)
                    Return returnString
                ElseIf Me._handValue = 5 Then     'Straight Flush
                    returnString.AddString("strStraightFlush", True, False)
                    returnString.AddString("strTenHigh", True, False)
                    Return returnString
                ElseIf Me._handValue = 4 Then     'Straight Flush
                    returnString.AddString("strStraightFlush", True, False)
                    returnString.AddString("strJackHigh", True, False)
                    Return returnString
                ElseIf Me._handValue = 3 Then     'Straight Flush
                    returnString.AddString("strStraightFlush", True, False)
                    returnString.AddString("strQueenHigh", True, False)
                    Return returnString
                ElseIf Me._handValue = 2 Then     'Straight Flush
                    returnString.AddString("strStraightFlush", True, False)
                    returnString.AddString("strKingHigh", True, False)
                    Return returnString
                ElseIf Me._handValue = 1 Then
                    returnString.AddString("strRoyalFlush", True, False)
                    Return returnString
                Else
                    ' A _handValue of 0 or below, including the unset -1, reaches this point and
                    ' throws.
                    Throw New Exceptions.InternalErrorException(My.Resources.Sprache.errIntNoNameForHandValue & " " & Convert.ToString(_handValue, Globalization.CultureInfo.InvariantCulture))
                End If
            End If
        End Function


        Private Shared Function MakeIntArrayFromCards(ByVal inArray As System.Collections.Generic.IList(Of Card)) As Integer()
            Dim retVal(inArray.Count - 1) As Integer
            For i = 0 To inArray.Count - 1
                ' The (True) indexer gives the card's integer, the same value HoleRank takes apart
                ' with Mod 13 and division by 13.
                retVal(i) = inArray(i)(True)
            Next
            Return retVal
        End Function


        ''' <summary>
        ''' Computes the hand value and marks the player as showing if they are in any pot with a
        ''' value at or below that pot's best. Because lower is stronger, ties are shown too. If no
        ''' pot matches, the flag keeps its earlier value, which ResetMeForNextHand sets to False.
        ''' </summary>
        Protected Function ShouldIShowMyCards(inPotsManager As PotsManager) As Boolean
            Dim kevValue = CalcMyKevValue()
            For Each myPot As Pot In inPotsManager.Pots
                If myPot.IsPlayerInPot(Me) AndAlso kevValue <= myPot.BestCardValueInPot Then
                    _showsCardsOnShowDown = True
                    Exit For
                End If
            Next
            Return _showsCardsOnShowDown
        End Function


        Friend Sub DrawStack()
            ' Sends the amount invested this hand, not the stack, for the chip picture in front of
            ' the seat.
            OnZeichneStack(Me, New Gameplay.EventArguments.PlayerIntegerChangedEventArgs(Me.SeatNumber, _moneyAlreadyInvested))
        End Sub


        Friend Overridable Sub SetDealerImage(ByVal inSetDealerImage As Boolean)
            OnSetDealerImage(Me, New Gameplay.EventArguments.PlayerColorBooleanEventArgs(Me.SeatNumber, Color.Green, inSetDealerImage))
        End Sub


        Friend ReadOnly Property CannotAffordBlindString As Common.LanguageStrings
            Get
                Dim myString As New Common.LanguageStrings()
                ' The message is formatted with the current stack as the only argument.
                myString.AddFormatString("strCantAfford", True, Convert.ToString(_stack, Globalization.CultureInfo.InvariantCulture), Nothing, Nothing)
                Return myString
            End Get
        End Property


        Friend Function CanPlayerCall() As Boolean
            ' Returns false only for an active player whose debt is at least their stack. For
            ' example, owing 200 with a stack of 200 returns false and leads CallOrCheckIt into
            ' the all-in branch. Players in any other state always get true.
            If Me.GetStateOfPlayer = StateOfPlayer.InTheGame And _iOwePotts >= _stack Then Return False
            Return True
        End Function


        Friend Sub ActivateMyControls(inEnable As Boolean)
            OnActivateall(Me, New Gameplay.EventArguments.PlayerBooleanEventArgs(Me.SeatNumber, inEnable))
        End Sub


        ''' <summary>
        ''' The hand is evaluated, registered in the pots and named only on the river. In every
        ''' stage the cards are opened, the player is marked as showing, and the pocket cards are
        ''' returned.
        ''' </summary>
        Friend Function ShowMyCards(inLanguageString As Common.LanguageStrings) As Common.Card()
            If TableLogic.CurrentHandState.GetHandStage = StageOfHand.River Then
                CalcMyKevValue()
                TableLogic.PotsManager.SetWinnerInAllPotsIfInAndBetter(Me)
                AddShowsText(inLanguageString)
            End If
            OpenMyCards(False)
            ShowsCardsOnShowDown = True
            Return GetPockets()
        End Function


        Protected Function DoNotShowMyCards(inLanguageString As Common.LanguageStrings) As Common.Card()
            ' The value is computed even though the cards stay hidden. The doesn't-show text is
            ' appended, the muck event is raised, and Nothing is returned instead of cards.
            CalcMyKevValue()
            AddDoesntShowText(inLanguageString)
            OnSchreibeMuck(Me)
            ShowsCardsOnShowDown = False
            Return Nothing
        End Function


        Friend Function CompareTo(obj As [Object]) As Integer Implements IComparable.CompareTo
            Dim other As TablePlayer = TryCast(obj, TablePlayer)
            ' Any object that is not a TablePlayer aborts the comparison with an internal error.
            If other Is Nothing Then Throw New Exceptions.InternalErrorException(My.Resources.Sprache.errComparisonFailed & " " & obj.ToString)
            Return String.Compare(NameofPlayer, other.NameofPlayer, StringComparison.Ordinal)
        End Function


        Friend Sub DoIsLastPlayerStuff()
            ' Gives the only remaining player value 1, the strongest on the scale NameOfHand uses,
            ' and marks them as showing.
            _handValue = 1
            _showsCardsOnShowDown = True
            ShowUncontestedWinnerCards()
        End Sub


        ''' <summary>
        ''' Subclasses may override this. By default the uncontested winner's cards stay face down
        ''' as card backs.
        ''' </summary>
        Protected Overridable Sub ShowUncontestedWinnerCards()
            ShowBackPlayerCards()
        End Sub


#Region "'                                                 ------------------------------------------------------------ Properties"


        Public ReadOnly Property WasMyLastMoveInStageARaise() As Boolean
            Get
                If LastMove Is Nothing Then Return False
                ' True only when the newest move is a Raise or Reraise made in the current hand
                ' and the current stage.
                If LastMove.DoneInHandNr = TableLogic.CurrentHandState.GetHandNumber And _
                    LastMove.DoneInHandStage = TableLogic.CurrentHandState.GetHandStage And _
                   (LastMove.MoveType = TypeOfMove.Raise Or LastMove.MoveType = TypeOfMove.Reraise) Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property


        ''' <summary>
        ''' Evaluates only the cards dealt so far: five on the flop, six on the turn, seven on the
        ''' river. Any other stage returns -1, the same "no value" marker used for _handValue. The
        ''' result is returned but never stored.
        ''' </summary>
        Friend Function CalcMyHandValue() As Integer
            Dim retVal As Integer
            Dim myBridge As TableBridge = TableLogic.CurrentHandState.TableBridge
            Select Case TableLogic.CurrentHandState.GetHandStage
                Case StageOfHand.Flop
                    retVal = UnmanagedCode.Calc5(GetPocket(0).KevInt, GetPocket(1).KevInt, myBridge.GetBridgeCard(0).KevInt, myBridge.GetBridgeCard(1).KevInt, myBridge.GetBridgeCard(2).KevInt)
                Case StageOfHand.Turn
                    retVal = UnmanagedCode.Calc6(GetPocket(0).KevInt, GetPocket(1).KevInt, myBridge.GetBridgeCard(0).KevInt, myBridge.GetBridgeCard(1).KevInt, myBridge.GetBridgeCard(2).KevInt, myBridge.GetBridgeCard(3).KevInt)
                Case StageOfHand.River
                    retVal = UnmanagedCode.Calc7(GetPocket(0).KevInt, GetPocket(1).KevInt, myBridge.GetBridgeCard(0).KevInt, myBridge.GetBridgeCard(1).KevInt, myBridge.GetBridgeCard(2).KevInt, myBridge.GetBridgeCard(3).KevInt, myBridge.GetBridgeCard(4).KevInt)
                Case Else
                    retVal = -1
            End Select
            Return retVal
        End Function


        Public ReadOnly Property GetStateOfPlayer() As StateOfPlayer
            Get
                Return Me.GetState
            End Get
        End Property


        ''' <summary>
        ''' Re-exposes the base seat number as a public, read-only member.
        ''' </summary>
        Public Shadows ReadOnly Property SeatNumber() As Integer
            Get
                Return MyBase.SeatNumber
            End Get
        End Property


        Friend Sub UpdateStackLabel()
            OnUpdateStackLabel(New Gameplay.EventArguments.PlayerIntegerChangedEventArgs(Me.SeatNumber, _stack))
        End Sub


#Region "'                              ------------------------------------------------------------ Events"


        ''' <summary>
        ''' Each On method raises its event from one overridable place, so subclasses can intercept
        ''' or extend a screen update.
        ''' </summary>
        Protected Overridable Sub OnUpdateStackLabel(e As Gameplay.EventArguments.PlayerIntegerChangedEventArgs)
            RaiseEvent UpdatePlayersStackLabelEvent(Me, e)
        End Sub


        Protected Overridable Sub OnPrintAndAddToLog(ByVal e As Gameplay.EventArguments.LanguageStringsEventArgs)
            RaiseEvent PrintAndAddToLogEvent(Me, e)
        End Sub


        ''' <summary>
        ''' The player passed in, not necessarily Me, becomes the sender, and its seat number goes
        ''' into the arguments.
        ''' </summary>
        Protected Overridable Sub OnSchreibeAllIn(inPlayer As TablePlayer)
            RaiseEvent SchreibeAllInEvent(inPlayer, New Gameplay.EventArguments.PlayerChangedEventArgs(inPlayer.SeatNumber))
        End Sub


        Protected Overridable Sub OnSchreibeMuck(inPlayer As TablePlayer)
            RaiseEvent SchreibeMuckEvent(inPlayer, New Gameplay.EventArguments.PlayerChangedEventArgs(inPlayer.SeatNumber))
        End Sub


        Protected Overridable Sub OnSchreibeFold(inPlayer As TablePlayer)
            RaiseEvent SchreibeFoldEvent(inPlayer, New Gameplay.EventArguments.PlayerChangedEventArgs(inPlayer.SeatNumber))
        End Sub


        Protected Overridable Sub OnReinitStackPicture(inPlayer As TablePlayer)
            RaiseEvent ReinitStackPictureEvent(inPlayer, New Gameplay.EventArguments.PlayerChangedEventArgs(inPlayer.SeatNumber))
        End Sub


        Protected Overridable Sub OnUpdatePotDetailsMenu()
            RaiseEvent UpdatePotDetailsMenuEvent(Me, New EventArgs())
        End Sub


        Protected Overridable Sub OnHideQuestion()
            RaiseEvent HideQuestionEvent(Me, New EventArgs())
        End Sub


        Protected Overridable Sub OnAskQuestion(sender As Object, e As Gameplay.EventArguments.LanguageStringsEventArgs)
            RaiseEvent AskQuestionEvent(sender, e)
        End Sub


        Protected Overridable Sub OnFlyInCardImage(sender As Object, e As Gameplay.EventArguments.PlayerTwoIntegersImageEventArgs)
            RaiseEvent FlyInCardImageEvent(sender, e)
        End Sub


        Protected Overridable Sub OnSetCountDownProgressValue(sender As Object, e As Gameplay.EventArguments.PlayerIntegerChangedEventArgs)
            RaiseEvent SetCountDownProgressValueEvent(sender, e)
        End Sub


        Protected Overridable Sub OnSetCountDownProgressVisible(sender As Object, e As Gameplay.EventArguments.PlayerBooleanEventArgs)
            RaiseEvent SetCountDownProgressVisibleEvent(sender, e)
        End Sub


        Protected Overridable Sub OnSchreibeProzent(sender As Object, e As Gameplay.EventArguments.PlayerSingleEventArgs)
            RaiseEvent SchreibeProzentEvent(sender, e)
        End Sub


        Protected Overridable Sub OnSetStackLabelColor(sender As Object, e As Gameplay.EventArguments.PlayerColorBooleanEventArgs)
            RaiseEvent SetStackLabelColorEvent(sender, e)
        End Sub


        Protected Overridable Sub OnSetDealerImage(sender As Object, e As Gameplay.EventArguments.PlayerColorBooleanEventArgs)
            RaiseEvent SetDealerImageEvent(sender, e)
        End Sub


        Protected Overridable Sub OnSetPlayersPanelBackColor(sender As Object, e As Gameplay.EventArguments.PlayerColorEventArgs)
            RaiseEvent SetPlayersPanelBackColorEvent(sender, e)
        End Sub


        Protected Overridable Sub OnSetNameLabelBackColor(sender As Object, e As Gameplay.EventArguments.PlayerColorEventArgs)
            RaiseEvent SetNameLabelBackColorEvent(sender, e)
        End Sub


        Protected Overridable Sub OnActivateall(sender As Object, e As Gameplay.EventArguments.PlayerBooleanEventArgs)
            RaiseEvent ActivateallEvent(sender, e)
        End Sub


        Protected Overridable Sub OnSchreibeCallOrCheck(sender As Object, e As Gameplay.EventArguments.PlayerBooleanEventArgs)
            RaiseEvent SchreibeCallOrCheckEvent(sender, e)
        End Sub


        Protected Sub OnZeichneStack(sender As Object, e As Gameplay.EventArguments.PlayerIntegerChangedEventArgs)
            RaiseEvent ZeichneStackEvent(sender, e)
        End Sub


        Protected Sub OnSchreibeRaise(sender As Object, e As Gameplay.EventArguments.PlayerIntegerChangedEventArgs)
            RaiseEvent SchreibeRaiseEvent(sender, e)
        End Sub
#End Region


#End Region


        ''' <summary>
        ''' The semaphore is disposed only on an explicit Dispose call. The flag then keeps further
        ''' calls from disposing it again.
        ''' </summary>
        Protected Overridable Sub Dispose(ByVal disposing As Boolean)
            If Not Me._alreadyDisposed Then
                If disposing Then
                    If Me._lastDecisionReady IsNot Nothing Then Me._lastDecisionReady.Dispose()
                End If
            End If
            Me._alreadyDisposed = True
        End Sub


        Public Sub Dispose() Implements IDisposable.Dispose
            ' Dieser Code wird von Visual Basic hinzugefügt, um das Dispose-Muster richtig zu implementieren.
            Dispose(True)
            ' The finalizer is suppressed because Dispose(True) has already released the
            ' semaphore.
            GC.SuppressFinalize(Me)
        End Sub


    End Class
End Namespace

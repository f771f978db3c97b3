' Keeps the mutable state of one poker hand at a table: blinds, dealer, blind players, who acts
' now, who shows first, the hand stage and the hand number, plus the card deck and the bridge that
' shows the community cards. Deal methods take a card either from an incoming online message or
' from the deck, mark it as dealt, and hand it to the bridge. The betting-round walk relies on
' SetFirstPlayerToAct or SetNextCurrentPlayer(True) fixing the first actor, and on WasFirstPassed
' being reset, before SetNewAndCeckForStageEnd is called. SetRandomizedDealer must have set a
' dealer before InitMeForNextHand runs. Bridge image events are passed on to this object's
' listeners.
Imports MeltaNia.Enums
Imports MeltaNia.Exceptions

Namespace Gameplay
Public NotInheritable Class CurrentHandState
    Inherits MarshalByRefObject

    ''' <summary>
    ''' Starts at 10. It is raised by AddToNumberOfPlayers and recounted by CalcAndSetNrPlayers, and
    ''' SetRandomizedDealer uses it as the upper bound for the random seat index.
    ''' </summary>
    Private _numberOfPlayers As Integer

    ''' <summary>
    ''' Declared WithEvents so that the Handles clauses at the end of the class can relay the
    ''' bridge's image events.
    ''' </summary>
    Private WithEvents _bridge As TableBridge

    Private ReadOnly _cardDeck As TableCardDeck
    Private _dealer As Players.TablePlayer
    Private _handStage As StageOfHand
    Private _smallblind As Integer
    Private _bigblind As Integer
    Private _whoHasToShow1St As Players.TablePlayer
    Private _handNumber As Integer
    Private _smallBlindPlayer As Players.TablePlayer
    Private _bigBlindPlayer As Players.TablePlayer
    Private _currentPlayer As Players.TablePlayer
    ''' <summary>
    ''' Holds the player count copied at the moment SetStartedIntoHand is called, so later changes
    ''' to _numberOfPlayers do not alter it.
    ''' </summary>
    Private _startedIntoGame As Integer
    Private _firstPlayerToAct As Players.TablePlayer 'for checking if a whole round was gone through and there is a new card to the bridge
    ''' <summary>
    ''' Once set to True, SetNewAndCeckForStageEnd no longer recomputes it, so it must be reset
    ''' through WasFirstPassed before each new betting round.
    ''' </summary>
    Private _wasFirstPassed As Boolean
    Private ReadOnly _tableLogic As TableLogic

    Friend Sub New(inSmallBlind As Integer, inBigBlind As Integer, inCardDeck As TableCardDeck, inTableLogic As TableLogic)
        _smallblind = inSmallBlind
        _bigblind = inBigBlind
        _handStage = StageOfHand.PreDeal
        _handNumber = 1
        _cardDeck = inCardDeck
        _numberOfPlayers = 10
        _bridge = New TableBridge
        _tableLogic = inTableLogic
    End Sub

#Region "Remotable Code"
    ''' <summary>
    ''' Returning Nothing gives this remoted object no lease, so .NET remoting never expires it
    ''' while the process runs.
    ''' </summary>
    Public Overrides Function InitializeLifetimeService() As Object
        Return Nothing
    End Function
#End Region

#Region "Properties"

    Friend WriteOnly Property WasFirstPassed As Boolean
        Set(value As Boolean)
            _wasFirstPassed = value
        End Set
    End Property

    Friend WriteOnly Property SetFirstPlayerToAct As MeltaNia.Gameplay.Players.TablePlayer
        Set(value As MeltaNia.Gameplay.Players.TablePlayer)
            _firstPlayerToAct = value
        End Set
    End Property

    Public ReadOnly Property GetSmallBlind As Integer
        Get
            Return _smallblind
        End Get
    End Property

    Friend WriteOnly Property SetSmallBlind As Integer
        Set(value As Integer)
            _smallblind = value
        End Set
    End Property

    Public ReadOnly Property GetBigBlind As Integer
        Get
            Return _bigblind
        End Get
    End Property

    Friend WriteOnly Property SetBigBlind As Integer
        Set(value As Integer)
            _bigblind = value
        End Set
    End Property

    Public ReadOnly Property GetNumberOfPlayers As Integer
        Get
            Return _numberOfPlayers
        End Get
    End Property

    Friend Sub AddToNumberOfPlayers(inToAdd As Integer)
        _numberOfPlayers += inToAdd
    End Sub

    Public ReadOnly Property GetStartedIntoHand As Integer
        Get
            Return _startedIntoGame
        End Get
    End Property

    ''' <summary>
    ''' Copies the current player count, which is meant to happen once the count is final for the
    ''' hand.
    ''' </summary>
    Friend Sub SetStartedIntoHand()
        _startedIntoGame = _numberOfPlayers
    End Sub

    Public ReadOnly Property GetHandStage As StageOfHand
        Get
            Return _handStage
        End Get
    End Property

    ''' <summary>
    ''' Moves one stage forward on each call, e.g. Preflop becomes Flop. At River the stage stays at
    ''' River and True is returned to signal a showdown; every other stage returns False.
    ''' </summary>
    Friend Function IncreaseHandStage() As Boolean
        Dim returnValue As Boolean = False
        Select Case _handStage
            Case StageOfHand.PreDeal
                _handStage = StageOfHand.Preflop
            Case StageOfHand.Preflop
                _handStage = StageOfHand.Flop
            Case StageOfHand.Flop
                _handStage = StageOfHand.Turn
            Case StageOfHand.Turn
                _handStage = StageOfHand.River
            Case StageOfHand.River
                returnValue = True 'showdown occured
        End Select
        Return returnValue
    End Function

    Public ReadOnly Property GetHandNumber As Integer
        Get
            Return _handNumber
        End Get
    End Property

    Friend WriteOnly Property SetCurrentPlayer As MeltaNia.Gameplay.Players.TablePlayer
        Set(value As MeltaNia.Gameplay.Players.TablePlayer)
            _currentPlayer = value
        End Set
    End Property

    Public ReadOnly Property GetCurrentPlayer As MeltaNia.Gameplay.Players.TablePlayer
        Get
            Return _currentPlayer
        End Get
    End Property

    Public ReadOnly Property GetSmallBlindPlayer As MeltaNia.Gameplay.Players.TablePlayer
        Get
            Return _smallBlindPlayer
        End Get
    End Property

    Friend WriteOnly Property SetSmallBlindPlayer As MeltaNia.Gameplay.Players.TablePlayer
        Set(value As MeltaNia.Gameplay.Players.TablePlayer)
            _smallBlindPlayer = value
        End Set
    End Property

    Public ReadOnly Property GetBigBlindPlayer As MeltaNia.Gameplay.Players.TablePlayer
        Get
            Return _bigBlindPlayer
        End Get
    End Property

    Friend WriteOnly Property SetBigBlindPlayer As MeltaNia.Gameplay.Players.TablePlayer
        Set(value As MeltaNia.Gameplay.Players.TablePlayer)
            _bigBlindPlayer = value
        End Set
    End Property

    Friend ReadOnly Property GetDealer As MeltaNia.Gameplay.Players.TablePlayer
        Get
            Return _dealer
        End Get
    End Property

    Friend WriteOnly Property SetDealer As MeltaNia.Gameplay.Players.TablePlayer
        Set(value As MeltaNia.Gameplay.Players.TablePlayer)
            _dealer = value
        End Set
    End Property

    Public ReadOnly Property GetWhoHasToShow1St As MeltaNia.Gameplay.Players.TablePlayer
        Get
            Return _whoHasToShow1St
        End Get
    End Property

    Friend WriteOnly Property SetWhoHasToShow1St As MeltaNia.Gameplay.Players.TablePlayer
        Set(value As MeltaNia.Gameplay.Players.TablePlayer)
            _whoHasToShow1St = value
        End Set
    End Property

    ''' <summary>
    ''' Only fills the value when nothing is set yet, so a choice made earlier is kept. It uses
    ''' InTheGamePlusAllIn so that an all-in player left of the dealer can still be first to show,
    ''' unlike the OnlyInTheGame walks used for acting.
    ''' </summary>
    Friend Sub SetNextFromDealerAsWhohasToShow1St()
        If _whoHasToShow1St Is Nothing Then
            _whoHasToShow1St = _tableLogic.TablePlayersManager.GetNextPlayer(_dealer, NextPlayerMode.InTheGamePlusAllIn)
        End If
    End Sub

#End Region

#Region "Methods of game Logic"

    Friend ReadOnly Property CardDeck As TableCardDeck
        Get
            Return _cardDeck
        End Get
    End Property

    Friend ReadOnly Property TableBridge As TableBridge
        Get
            Return _bridge
        End Get
    End Property

    ''' <summary>
    ''' Returns the same instance as TableBridge, typed as the common Bridge for public callers.
    ''' </summary>
    Public ReadOnly Property Bridge As MeltaNia.Common.Bridge
        Get
            Return _bridge
        End Get
    End Property

    ''' <summary>
    ''' Used when the turn card comes from an online message: the card is marked as dealt in the
    ''' deck so it cannot be drawn again, then placed on the bridge.
    ''' </summary>
    Friend Function DealTurn(inTurnMessage As OnlineMessages.TurnMessage) As String
        Dim receivedTurnCard As Common.Card = inTurnMessage.ReceivedCard
        _cardDeck.DealCard(receivedTurnCard)
        Return _bridge.SetBridgeTurn(receivedTurnCard, 7)
    End Function

    Friend Function DealRiver(inRiverMessage As OnlineMessages.RiverMessage) As String
        Dim receivedRiverCard As Common.Card = inRiverMessage.ReceivedCard
        _cardDeck.DealCard(receivedRiverCard)
        Return _bridge.SetBridgeRiver(receivedRiverCard, 7)
    End Function

    Friend Function DealFlop(inFlopMessage As OnlineMessages.FlopMessage) As String
        Dim cfArray As Common.Card() = inFlopMessage.GetReceivedCards
        _cardDeck.DealFlop(cfArray)
        Return _bridge.SetBridgeFlop(cfArray, 7, FlopMode.DealAndOptical)
    End Function

    ''' <summary>
    ''' JustOptical only redraws the three cards the bridge already holds, in bridge slots 0 to 2,
    ''' without touching the deck. Any other mode draws three new cards from the deck.
    ''' </summary>
    Friend Function DealFlop(inMode As FlopMode) As String
        Dim cfArray As Common.Card()
        If inMode = FlopMode.JustOptical Then
            cfArray = New Common.Card(2) {}
            cfArray(0) = _bridge.GetBridgeCard(0)
            cfArray(1) = _bridge.GetBridgeCard(1)
            cfArray(2) = _bridge.GetBridgeCard(2)
        Else
            cfArray = _cardDeck.DealFlop()
        End If
        Return _bridge.SetBridgeFlop(cfArray, 7, inMode)
    End Function

    ''' <summary>
    ''' Used when no message supplies the turn card: a random card not yet dealt is drawn from the
    ''' deck.
    ''' </summary>
    Friend Function DealTurn() As String
        Dim ctNewCard As Common.Card = _cardDeck.DealRandomFreeCard()
        Return _bridge.SetBridgeTurn(ctNewCard, 7)
    End Function

    Friend Function DealRiver() As String
        Dim crNewCard As Common.Card = _cardDeck.DealRandomFreeCard()
        Return _bridge.SetBridgeRiver(crNewCard, 7)
    End Function

    Friend ReadOnly Property NameOfCurrentStage As String
        Get
            Dim strStageName As String
            'Get hand stage for bridge
            Select Case _handStage
                Case StageOfHand.PreDeal
                    strStageName = "predeal"
                Case StageOfHand.Preflop
                    strStageName = "preflop"
                Case StageOfHand.Flop
                    strStageName = "flop"
                Case StageOfHand.Turn
                    strStageName = "turn"
                Case StageOfHand.River
                    strStageName = "river"
                ' Any enum value without a name here throws, so each new stage needs its own case.
                Case Else 'create new mode
                    Throw New InternalErrorException(My.Resources.Sprache.errIntNoHandstageFound & " " & Convert.ToString(CInt(Me._handStage), System.Globalization.CultureInfo.InvariantCulture))
            End Select
            Return strStageName
        End Get
    End Property

    ''' <summary>
    ''' Runs only when no dealer is set. A dealer chosen in the options form wins and is cleared so
    ''' it is applied once; otherwise a random seat is picked.
    ''' </summary>
    Friend Sub SetRandomizedDealer(inFormOptions As Forms.IFormOfflineOptions)
        Dim numbers(0) As Byte
        Dim randomNumberGeneratorObject As System.Security.Cryptography.RandomNumberGenerator
        If _dealer Is Nothing Then 'only if not set yet
            'check if user wanted to set dealer
            If inFormOptions IsNot Nothing AndAlso inFormOptions.NewDealer IsNot Nothing Then
                _dealer = inFormOptions.NewDealer
                inFormOptions.NewDealer = Nothing
            Else
                randomNumberGeneratorObject = System.Security.Cryptography.RandomNumberGenerator.Create()
                Try
                    Do
                        ' Draws random bytes (0 to 255) and throws away any value at or above the
                        ' player count. With 6 players, a byte of 200 is rejected and a byte of 4
                        ' selects Players(4), so each index from 0 to 5 is equally likely.
                        randomNumberGeneratorObject.GetBytes(numbers)
                    Loop While (numbers(0) >= _numberOfPlayers)
                Finally
                    randomNumberGeneratorObject.Dispose()
                End Try
                _dealer = _tableLogic.TablePlayersManager.Players(numbers(0))
            End If
            _dealer.SetDealerImage(True)
        End If
    End Sub

    ''' <summary>
    ''' Needs _dealer to be set already, because its dealer image is cleared before a new dealer is
    ''' chosen. Blind players and the first shower are cleared so the next hand assigns them again.
    ''' </summary>
    Friend Sub InitMeForNextHand(inFormOptions As Forms.IFormOfflineOptions)
        'increment hand number
        _handNumber += 1

        'take away values for smallblind- and bigblind player
        _smallBlindPlayer = Nothing
        _bigBlindPlayer = Nothing

        'reset who shows first
        _whoHasToShow1St = Nothing

        'back to pre-deal
        _handStage = StageOfHand.PreDeal

        'destroy all cards on bridge which are dealt
        _bridge.ResetAllPics()

        'rest bridge
        _bridge.ResetBridge()

        'remove all cards from cards array except user cards
        _cardDeck.ClearAllCards()

        'remove dealer flag first
        _dealer.SetDealerImage(False)

        'assign noew dealer and display
        If inFormOptions IsNot Nothing AndAlso inFormOptions.NewDealer IsNot Nothing Then
            ' A dealer chosen in the form is used only if that player is still in the game;
            ' otherwise the button moves to the next player in the game. Either way the choice is
            ' cleared so it applies to one hand only.
            If inFormOptions.NewDealer.GetStateOfPlayer = StateOfPlayer.InTheGame Then
                _dealer = inFormOptions.NewDealer
            Else
                _dealer = _tableLogic.TablePlayersManager.GetNextPlayer(_dealer, NextPlayerMode.OnlyInTheGame) 'dealermode
            End If
            inFormOptions.NewDealer = Nothing
        Else
            _dealer = _tableLogic.TablePlayersManager.GetNextPlayer(_dealer, NextPlayerMode.OnlyInTheGame) 'dealermode
        End If
        _dealer.SetDealerImage(True)

        ' Recounts at the end, after the dealer moves, so the count reflects the players' states
        ' at the start of the new hand.
        CalcAndSetNrPlayers()
    End Sub

    Friend Sub CalcAndSetNrPlayers()
        _numberOfPlayers = 0
        For Each pl As Players.TablePlayer In _tableLogic.TablePlayersManager.Players
            ' Every state except Doesntplay is counted, so players who are all-in or otherwise not
            ' acting still add to the total.
            If pl.GetStateOfPlayer <> StateOfPlayer.Doesntplay Then
                _numberOfPlayers += 1
            End If
        Next
    End Sub

    Friend ReadOnly Property IsItHeroTurn As Boolean
        Get
            If _currentPlayer Is Nothing Then
                Return False
            ElseIf _currentPlayer.SeatNumber = 0 Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    ''' <summary>
    ''' Moves to the next player in the game and returns that player, or Nothing once the seat walk
    ''' has passed the first player to act, meaning the betting round is over. After the flag
    ''' latches True, every later call returns Nothing until WasFirstPassed resets it.
    ''' </summary>
    Friend Function SetNewAndCeckForStageEnd(inLastPlayer As Players.TablePlayer) As Players.TablePlayer
        _currentPlayer = _tableLogic.TablePlayersManager.GetNextPlayer(inLastPlayer, NextPlayerMode.OnlyInTheGame)
        If Not _wasFirstPassed Then
            _wasFirstPassed = WasFirstPlayerPassed(_firstPlayerToAct, inLastPlayer, _currentPlayer)
        End If
        If _wasFirstPassed Then
            Return Nothing
        Else
            Return _currentPlayer
        End If
    End Function

    ''' <summary>
    ''' Walks the seats after the old player, wrapping at 10, up to and including the new player's
    ''' seat, and reports whether the first actor's seat was reached. With old 9, new 2 and first 1,
    ''' the walk visits 0 and then 1, so it returns True. With old 7, new 8 and first 2, it visits
    ''' only 8 and returns False.
    ''' </summary>
    Private Shared Function WasFirstPlayerPassed(firstPlayerToAct As Players.TablePlayer, oldActualPlayer As Players.TablePlayer, newActualplayer As Players.TablePlayer) As Boolean
        Dim startSeatNo As Integer = oldActualPlayer.SeatNumber
        Do
            startSeatNo = (startSeatNo + 1) Mod 10
            If startSeatNo = firstPlayerToAct.SeatNumber Then Return True
        Loop Until startSeatNo = newActualplayer.SeatNumber
        Return False
    End Function

    Friend Sub SetNextCurrentPlayer(Optional inSetAsFirstToActAlso As Boolean = False)
        _currentPlayer = _tableLogic.TablePlayersManager.GetNextPlayer(_currentPlayer, NextPlayerMode.OnlyInTheGame)
        ' Passing True starts a new betting round, because the walk in SetNewAndCeckForStageEnd
        ' measures against _firstPlayerToAct.
        If inSetAsFirstToActAlso Then _firstPlayerToAct = _currentPlayer
    End Sub

    ''' <summary>
    ''' The Methods thinks about this situation: CurrentPlayer=7 (self is 0), firstPlayerToAct=2. 
    ''' Array index numbering for function 2345670123    Start by loop at index (7+1) mod 10, if its the same as firstPlayerToAct then the function returns before. 
    ''' Happens at 2, means 4 players. Means for end condition, check if new theoretical next player is the same as firstPlayerToAct. If it returns also 4.
    ''' </summary>
    ''' <returns>Number of players still to come in a hand, when dealt.</returns>
    Public Function PlayersStillToCome() As Integer
        ' Counts pairs of neighbouring players until the step between them crosses the first
        ' actor. With seats 0 to 9 all in the game, current 7 and first actor 2, the pairs (7,8),
        ' (8,9), (9,0) and (0,1) each count 1, and the step from 1 to 2 hits the first actor, so 4
        ' is returned.
        Dim counter As Integer = 0
        ' A local that shadows the field name; the field _firstPlayerToAct is still the target of
        ' each check below.
        Dim firstPlayerToAct As Players.TablePlayer = _currentPlayer
        Dim lastPlayerToAct As Players.TablePlayer = _tableLogic.TablePlayersManager.GetNextPlayer(_currentPlayer, NextPlayerMode.OnlyInTheGame)
        Do
            If WasFirstPlayerPassed(_firstPlayerToAct, firstPlayerToAct, lastPlayerToAct) Then Return counter
            counter += 1
            firstPlayerToAct = _tableLogic.TablePlayersManager.GetNextPlayer(firstPlayerToAct, NextPlayerMode.OnlyInTheGame)
            lastPlayerToAct = _tableLogic.TablePlayersManager.GetNextPlayer(firstPlayerToAct, NextPlayerMode.OnlyInTheGame)
        Loop
    End Function

#End Region

    Friend Event FlyInBridgeCardImageEvent(sender As Object, e As EventArguments.TwoIntegersImageEventArgs)
    ''' <summary>
    ''' Passes on the bridge's original sender and arguments unchanged.
    ''' </summary>
    Protected Sub OnFlyInBridgeCardImage(sender As Object, e As EventArguments.TwoIntegersImageEventArgs) Handles _bridge.FlyInBridgeCardImageEvent
        RaiseEvent FlyInBridgeCardImageEvent(sender, e)
    End Sub

    Friend Event ResetAllBridgeCardImagesEvent(sender As Object, e As EventArgs)
    Protected Sub OnResetAllBridgeCardImages() Handles _bridge.ResetAllBridgeCardImagesEvent
        ' Unlike the fly-in relay, this one raises the event with this object as sender and empty
        ' arguments.
        RaiseEvent ResetAllBridgeCardImagesEvent(Me, New EventArgs)
    End Sub

End Class
End Namespace

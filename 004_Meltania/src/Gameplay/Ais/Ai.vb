Imports Meltania.Common
Imports Meltania.Enums
Imports Meltania.Exceptions
Imports Meltania.Gameplay.Decisions
Imports Meltania.Gameplay.Forms

Namespace Gameplay.Ais
''' <summary>
''' Base of every computer opponent. AiManager creates each plug-in in its own sandbox domain, so
''' the host talks to a proxy: it hands in the table objects, the pocket cards and the hole rank,
''' and asks MakeDecision for a move. The protected helpers read the pocket cards and the bridge for
''' the plug-ins and build the decisions they return.
''' </summary>
Public MustInherit Class Ai
    Inherits MarshalByRefObject

#Region "Fields"
    Private _fileLocation As String
    Private _indexInList As Integer
    Private _currentHandState As Gameplay.CurrentHandState
    Private _formDebugWindow As IFormDebugWindow
    Private _potsManager As Gameplay.PotsManager
    Private _playersManager As Players.PlayersManager
    Private _holeRank As Integer
    Private ReadOnly _pocketCards(1) As Card
    Private _resultPercent As Single()
    Private _handValue As Integer
    Private _aiStateObject As String
    Private ReadOnly _randomGenerator As Random
#End Region

#Region "Ctor & Lifetime"
    ''' <summary>
    ''' The seed comes from the cryptographic generator, so ais created within the same clock tick
    ''' do not draw the same numbers.
    ''' </summary>
    Protected Sub New()
        Dim randomBytes = New Byte(3) {}
        System.Security.Cryptography.RandomNumberGenerator.Create().GetBytes(randomBytes)
        _randomGenerator = New Random(BitConverter.ToInt32(randomBytes, 0))
    End Sub

    ''' <summary>
    ''' Returning Nothing gives the remoting lease an unlimited lifetime, so the host's proxy to this
    ''' ai stays valid for as long as its sandbox domain lives.
    ''' </summary>
    Public Overrides Function InitializeLifetimeService() As Object
        Return Nothing
    End Function
#End Region

#Region "Host side"
    ''' <summary>
    ''' Name of the ai, shown to the user.
    ''' </summary>
    Public MustOverride ReadOnly Property Name As String

    ''' <summary>
    ''' Called once the hand is over, for every seat this ai plays.
    ''' </summary>
    Public MustOverride Sub HandHasEnded(inPlayerWithThisKi As Players.TablePlayer)

    ''' <summary>
    ''' The plug-in file this ai was created from.
    ''' </summary>
    Friend Property FileLocation As String
        Get
            Return _fileLocation
        End Get
        Set(value As String)
            _fileLocation = value
        End Set
    End Property

    ''' <summary>
    ''' Zero-based position of the ai's type among all plug-ins found.
    ''' </summary>
    Friend Property IndexInList As Integer
        Get
            Return _indexInList
        End Get
        Set(value As Integer)
            _indexInList = value
        End Set
    End Property

    Friend WriteOnly Property SetCurrentHandState As Gameplay.CurrentHandState
        Set(value As Gameplay.CurrentHandState)
            _currentHandState = value
        End Set
    End Property

    ''' <summary>
    ''' The AI log: MakeDecision writes a line into it for each decision.
    ''' </summary>
    Friend WriteOnly Property SetIDebugWindowGui As IFormDebugWindow
        Set(value As IFormDebugWindow)
            _formDebugWindow = value
        End Set
    End Property

    Friend WriteOnly Property SetPotsManager As Gameplay.PotsManager
        Set(value As Gameplay.PotsManager)
            _potsManager = value
        End Set
    End Property

    Friend WriteOnly Property SetPlayersManager As Players.PlayersManager
        Set(value As Players.PlayersManager)
            _playersManager = value
        End Set
    End Property

    ''' <summary>
    ''' Hole rank of the pocket cards, 0 to 168, where lower is better (see TablePlayer.HoleRank).
    ''' </summary>
    Friend WriteOnly Property SetHoleRank As Integer
        Set(value As Integer)
            _holeRank = value
        End Set
    End Property

    ''' <summary>
    ''' Stores one of the two pocket cards.
    ''' </summary>
    ''' <param name="inCard">The card.</param>
    ''' <param name="inWhichPocket">0 or 1.</param>
    Friend Sub SetPocketCard(inCard As Card, inWhichPocket As Integer)
        _pocketCards(inWhichPocket) = inCard
    End Sub

    ''' <summary>
    ''' Stores the odds and the hand value, lets the plug-in decide for the current stage and writes
    ''' the decision into the AI log.
    ''' </summary>
    ''' <param name="inPercent">Win, tie and the rest in percent.</param>
    ''' <param name="inHandValue">Hand class 1 to 7462, lower is better; -1 preflop.</param>
    Friend Function MakeDecision(inPercent As Single(), inHandValue As Integer) As Decision
        _resultPercent = inPercent
        _handValue = inHandValue
        Dim result As Decision
        Select Case _currentHandState.GetHandStage
            Case StageOfHand.Preflop
                result = MakePreflopDecision()
            Case StageOfHand.Flop
                result = MakeFlopDecision()
            Case StageOfHand.Turn
                result = MakeTurnDecision()
            Case StageOfHand.River
                result = MakeRiverDecision()
            Case Else
                Throw New InternalErrorException(My.Resources.Sprache.errIntInvalidStage & " " & _currentHandState.GetHandStage.ToString)
        End Select
        _formDebugWindow.AddDebugLine(String.Format(Globalization.CultureInfo.InvariantCulture, "{0} {1}: {2:0.0}% / {3:0.0}%, {4} -> {5} {6}",
                                                    Name, _currentHandState.GetHandStage, inPercent(0), inPercent(1), inHandValue, result.GetKIsTip, _aiStateObject))
        Return result
    End Function
#End Region

#Region "Plug-in side: decisions per stage"
    Protected MustOverride Function MakePreflopDecision() As Decision
    Protected MustOverride Function MakeFlopDecision() As Decision
    Protected MustOverride Function MakeTurnDecision() As Decision
    Protected MustOverride Function MakeRiverDecision() As Decision
#End Region

#Region "Plug-in side: state"
    Protected ReadOnly Property CurrentHandState As Gameplay.CurrentHandState
        Get
            Return _currentHandState
        End Get
    End Property

    Protected ReadOnly Property PlayersManager As Players.PlayersManager
        Get
            Return _playersManager
        End Get
    End Property

    Protected ReadOnly Property PotsManager As Gameplay.PotsManager
        Get
            Return _potsManager
        End Get
    End Property

    ''' <summary>
    ''' Hole rank of the pocket cards, 0 to 168, lower is better.
    ''' </summary>
    Protected ReadOnly Property HoleRank As Integer
        Get
            Return _holeRank
        End Get
    End Property

    ''' <summary>
    ''' Hand class of the best five cards, 1 (royal flush) to 7462, as given to MakeDecision.
    ''' </summary>
    Protected ReadOnly Property HandValue As Integer
        Get
            Return _handValue
        End Get
    End Property

    ''' <summary>
    ''' Win, tie and the rest in percent, as given to MakeDecision.
    ''' </summary>
    Protected ReadOnly Property ResultPercent As Single()
        Get
            Return _resultPercent
        End Get
    End Property

    Protected ReadOnly Property Pocketcard(inWhichPocket As Integer) As Card
        Get
            Return _pocketCards(inWhichPocket)
        End Get
    End Property

    ''' <summary>
    ''' Free text the plug-in may keep between its decisions.
    ''' </summary>
    Protected Property AiStateObject As String
        Get
            Return _aiStateObject
        End Get
        Set(value As String)
            _aiStateObject = value
        End Set
    End Property
#End Region

#Region "Plug-in side: hand reading"
    ''' <summary>
    ''' Rank of a pocket pair, 2 (deuces) to 14 (aces), or 0 when the pocket cards are no pair.
    ''' </summary>
    Protected Function HasPair() As Integer
        Dim firstRank As Integer = RankOf(_pocketCards(0))
        If firstRank = RankOf(_pocketCards(1)) Then Return firstRank
        Return 0
    End Function

    ''' <summary>
    ''' For suited pocket cards of neighbouring ranks, how far both lie below the ace together:
    ''' AKs 1, KQs 3, JTs 7, 98s 11, 65s 17, 32s 23, A2s 25 (the ace counted as 1). Smaller is better;
    ''' any other hand gives 100.
    ''' </summary>
    Protected Function HasGoodSuitedConnectors() As Integer
        If _pocketCards(0).Suit <> _pocketCards(1).Suit Then Return 100
        Dim higherRank As Integer = Math.Max(RankOf(_pocketCards(0)), RankOf(_pocketCards(1)))
        Dim lowerRank As Integer = Math.Min(RankOf(_pocketCards(0)), RankOf(_pocketCards(1)))
        If higherRank = 14 AndAlso lowerRank = 2 Then
            higherRank = 2
            lowerRank = 1
        End If
        If higherRank - lowerRank <> 1 Then Return 100
        Return (14 - higherRank) + (14 - lowerRank)
    End Function

    ''' <summary>
    ''' The largest number of bridge cards that share one suit (0 before the flop).
    ''' </summary>
    Protected Function NrMostBridgeColor() As Integer
        Return CountSuits(GetBridgeCards()).Max
    End Function

    ''' <summary>
    ''' True when three or more bridge cards share a suit, so two cards of that suit make a flush.
    ''' </summary>
    Protected Function IsBridgeSuited() As Boolean
        Return NrMostBridgeColor() >= 3
    End Function

    ''' <summary>
    ''' Describes a one-pair hand. WhichPair orders the possible pairs from the best down, starting
    ''' at 6 minus the number of bridge cards (3 on the flop, 2 on the turn, 1 on the river): a
    ''' pocket pair above every bridge card, then a pair with the highest bridge card, a pocket pair
    ''' below it, a pair with the second bridge card, and so on down to a pocket pair below every
    ''' bridge card (9, 10 and 11). WhichPair is 12 when the pair lies on the bridge alone.
    ''' NrHighestKicker is 1 when no opponent can hold a higher kicker than mine, 2 for the second
    ''' best kicker and so on; it is 0 for a pocket pair, which needs no kicker.
    ''' </summary>
    Protected Function DoPairCheck() As OnePairCheckResult
        Dim bridgeRanks As List(Of Integer) = GetBridgeRanks()
        Dim firstRank As Integer = RankOf(_pocketCards(0))
        Dim secondRank As Integer = RankOf(_pocketCards(1))
        Dim pairRank As Integer
        Dim kickerRank As Integer
        Dim position As Integer

        If firstRank = secondRank Then
            pairRank = firstRank
            position = 2 * bridgeRanks.FindAll(Function(r) r > pairRank).Count
            Return New OnePairCheckResult(6 - bridgeRanks.Count + position, 0)
        ElseIf bridgeRanks.Contains(Math.Max(firstRank, secondRank)) Then
            pairRank = Math.Max(firstRank, secondRank)
            kickerRank = Math.Min(firstRank, secondRank)
        ElseIf bridgeRanks.Contains(Math.Min(firstRank, secondRank)) Then
            pairRank = Math.Min(firstRank, secondRank)
            kickerRank = Math.Max(firstRank, secondRank)
        Else
            ' The pair is on the bridge; my better card is the kicker.
            kickerRank = Math.Max(firstRank, secondRank)
            Return New OnePairCheckResult(12, KickerNumber(kickerRank, -1, bridgeRanks))
        End If
        position = 2 * bridgeRanks.FindAll(Function(r) r > pairRank).Count + 1
        Return New OnePairCheckResult(6 - bridgeRanks.Count + position, KickerNumber(kickerRank, pairRank, bridgeRanks))
    End Function

    ''' <summary>
    ''' Describes a two-pair hand. NrPairsOnBridge counts the ranks paired on the bridge. With
    ''' exactly one, AdditionalInfo tells how my own pair stands: -1 above the bridge pair and above
    ''' every other bridge card, 0 above the bridge pair only, 1 above every other bridge card
    ''' only, -2 neither. Otherwise AdditionalInfo is 0.
    ''' </summary>
    Protected Function TwoPairsCheck() As TwoPairsCheckResult
        Dim bridgeRanks As List(Of Integer) = GetBridgeRanks()
        Dim pairedOnBridge As New List(Of Integer)
        For Each rank As Integer In bridgeRanks
            If Not pairedOnBridge.Contains(rank) AndAlso bridgeRanks.FindAll(Function(r) r = rank).Count >= 2 Then pairedOnBridge.Add(rank)
        Next
        If pairedOnBridge.Count <> 1 Then Return New TwoPairsCheckResult(pairedOnBridge.Count, 0)

        Dim firstRank As Integer = RankOf(_pocketCards(0))
        Dim secondRank As Integer = RankOf(_pocketCards(1))
        Dim myPairRank As Integer
        If firstRank = secondRank Then
            myPairRank = firstRank
        ElseIf bridgeRanks.Contains(Math.Max(firstRank, secondRank)) Then
            myPairRank = Math.Max(firstRank, secondRank)
        Else
            myPairRank = Math.Min(firstRank, secondRank)
        End If
        Dim bridgePairRank As Integer = pairedOnBridge(0)
        Dim aboveBridgePair As Boolean = myPairRank > bridgePairRank
        Dim aboveOtherCards As Boolean = bridgeRanks.TrueForAll(Function(r) r = bridgePairRank OrElse r <= myPairRank)

        If aboveBridgePair AndAlso aboveOtherCards Then
            Return New TwoPairsCheckResult(1, -1)
        ElseIf aboveBridgePair Then
            Return New TwoPairsCheckResult(1, 0)
        ElseIf aboveOtherCards Then
            Return New TwoPairsCheckResult(1, 1)
        Else
            Return New TwoPairsCheckResult(1, -2)
        End If
    End Function

    ''' <summary>
    ''' For three of a kind: how many of my pocket cards are part of it (0 when all three lie on the
    ''' bridge).
    ''' </summary>
    Protected Function ThreeOfAKindCheck() As Integer
        Dim bridgeRanks As List(Of Integer) = GetBridgeRanks()
        Dim firstRank As Integer = RankOf(_pocketCards(0))
        Dim secondRank As Integer = RankOf(_pocketCards(1))
        If firstRank = secondRank Then
            If bridgeRanks.Contains(firstRank) Then Return 2
        End If
        For Each rank As Integer In New Integer() {firstRank, secondRank}
            If bridgeRanks.FindAll(Function(r) r = rank).Count >= 2 Then Return 1
        Next
        Return 0
    End Function

    ''' <summary>
    ''' NrCardsThatMakeMeStraight counts the ranks of which one more card completes a straight (2 for
    ''' an open-ended or double gutshot draw, 1 for a gutshot); it is 0 with no draw and with a
    ''' straight already made. StraightDrawInMyHand counts my pocket ranks in that straight.
    ''' </summary>
    Protected Function DoStraightDrawCheck() As StraightDrawCheckResult
        ' Index 1 to 14, the ace stands at both ends.
        Dim present(14) As Boolean
        Dim mine(14) As Boolean
        For Each bridgeCard As Card In GetBridgeCards()
            MarkRank(present, RankOf(bridgeCard))
        Next
        For Each pocketCard As Card In _pocketCards
            MarkRank(present, RankOf(pocketCard))
            MarkRank(mine, RankOf(pocketCard))
        Next

        For lowest As Integer = 10 To 1 Step -1
            If IsStraightFrom(present, lowest) Then Return New StraightDrawCheckResult(0, CountInStraight(mine, lowest))
        Next

        Dim nrCompletingRanks As Integer = 0
        Dim mostInMyHand As Integer = 0
        For rank As Integer = 2 To 14
            If Not present(rank) Then
                Dim withRank As Boolean() = DirectCast(present.Clone, Boolean())
                MarkRank(withRank, rank)
                Dim completes As Boolean = False
                For lowest As Integer = 1 To 10
                    If IsStraightFrom(withRank, lowest) Then
                        completes = True
                        mostInMyHand = Math.Max(mostInMyHand, CountInStraight(mine, lowest))
                    End If
                Next
                If completes Then nrCompletingRanks += 1
            End If
        Next
        Return New StraightDrawCheckResult(nrCompletingRanks, mostInMyHand)
    End Function

    ''' <summary>
    ''' FlushDrawCardsInMyHand is the number of my pocket cards in a suit that holds four or more of
    ''' my cards and the bridge cards; FlushDrawOvercards then counts the higher cards of that suit
    ''' that are neither mine nor on the bridge. Without such a suit it is -1 when the bridge is
    ''' suited (IsBridgeSuited) and I hold none of its suit, else 0.
    ''' </summary>
    Protected Function DoFlushDrawCheck() As FlushDrawCheckResult
        Dim bridgeCards As List(Of Card) = GetBridgeCards()
        Dim bridgeSuitCounts As Integer() = CountSuits(bridgeCards)
        Dim mySuitCounts As Integer() = CountSuits(_pocketCards)

        Dim drawSuit As Integer = -1
        For suit As Integer = 0 To 3
            If mySuitCounts(suit) > 0 AndAlso bridgeSuitCounts(suit) + mySuitCounts(suit) >= 4 Then
                If drawSuit = -1 OrElse mySuitCounts(suit) > mySuitCounts(drawSuit) Then drawSuit = suit
            End If
        Next

        If drawSuit = -1 Then
            Dim mostBridgeSuit As Integer = Array.IndexOf(bridgeSuitCounts, bridgeSuitCounts.Max)
            ' Three bridge cards of that suit make the bridge suited, as IsBridgeSuited says.
            If bridgeSuitCounts(mostBridgeSuit) >= 3 AndAlso mySuitCounts(mostBridgeSuit) = 0 Then Return New FlushDrawCheckResult(-1, 0)
            Return New FlushDrawCheckResult(0, 0)
        End If

        Dim myHighestRank As Integer = 0
        For Each pocketCard As Card In _pocketCards
            If pocketCard.Suit = drawSuit Then myHighestRank = Math.Max(myHighestRank, RankOf(pocketCard))
        Next
        ' Ranks of that suit in my hand or on the bridge, which no opponent can hold.
        Dim seenRanks As New List(Of Integer)
        For Each seenCard As Card In bridgeCards.Concat(_pocketCards)
            If seenCard.Suit = drawSuit Then seenRanks.Add(RankOf(seenCard))
        Next
        Dim overcards As Integer = 0
        For rank As Integer = myHighestRank + 1 To 14
            If Not seenRanks.Contains(rank) Then overcards += 1
        Next
        Return New FlushDrawCheckResult(mySuitCounts(drawSuit), overcards)
    End Function
#End Region

#Region "Plug-in side: decisions"
    ''' <summary>
    ''' Check when nothing is owed, else call.
    ''' </summary>
    Protected Function CheckOrCall() As Decision
        If _currentHandState.GetCurrentPlayer.GetOwesPotts = 0 Then
            Return New DecisionCheck(Me, _currentHandState.GetCurrentPlayer)
        Else
            Return New DecisionCall(Me, _currentHandState.GetCurrentPlayer)
        End If
    End Function

    Protected Function Fold() As Decision
        Return New DecisionFold(Me, _currentHandState.GetCurrentPlayer)
    End Function

    ''' <summary>
    ''' Raises by a random factor between the two bounds times all pots, on top of the owed amount.
    ''' Example: pots of 100 and factors 0.8 to 1.2 raise by 80 to 120.
    ''' </summary>
    Protected Function MakeRaiseDecision(inMinFactor As Double, inMaxFactor As Double) As Decision
        Dim factor As Double = inMinFactor + _randomGenerator.NextDouble * (inMaxFactor - inMinFactor)
        Return Raise(_currentHandState.GetCurrentPlayer.GetOwesPotts + Convert.ToInt32(factor * _potsManager.SizeOfAllPots))
    End Function

    ''' <summary>
    ''' Puts the whole stack in.
    ''' </summary>
    Protected Function MakeAllInDecision() As Decision
        Return Raise(_currentHandState.GetCurrentPlayer.Stack)
    End Function

    ''' <summary>
    ''' Raises with inAmount chips in all, the owed amount included. Like the raise controls of the
    ''' table, the amount is kept between the owed amount plus one big blind and the stack, and a
    ''' player who cannot raise (stack not above the owed amount, or nobody else left to act) calls.
    ''' </summary>
    Protected Function Raise(inAmount As Integer) As Decision
        Dim player As Players.TablePlayer = _currentHandState.GetCurrentPlayer
        Dim owes As Integer = player.GetOwesPotts
        Dim stack As Integer = player.Stack
        If stack <= owes OrElse _currentHandState.GetNumberOfPlayers = 1 Then Return CheckOrCall()
        Dim amount As Integer = Math.Min(Math.Max(inAmount, owes + _currentHandState.GetBigBlind), stack)
        Return New DecisionRaise(Me, player, amount)
    End Function

    ''' <summary>
    ''' A random whole number from inLowest to inHighest, both included.
    ''' </summary>
    Protected Function GetRandomInBetween(inLowest As Integer, inHighest As Integer) As Integer
        Return _randomGenerator.Next(inLowest, inHighest + 1)
    End Function

    ''' <summary>
    ''' Raises as a bluff in inBluffPercent of the cases, but only with a hand among the best
    ''' inHandPercent percent of all starting hands; otherwise returns inOtherwise.
    ''' </summary>
    Protected Function MaybeDoABluff(inBluffPercent As Integer, inHandPercent As Integer, inMinFactor As Double,
                                     inMaxFactor As Double, inOtherwise As Decision) As Decision
        If Gameplay.TableCardDeck.HolePercentage(_holeRank, _playersManager.GetPlayersWhoStillCanWin) <= inHandPercent AndAlso
           GetRandomInBetween(1, 100) <= inBluffPercent Then
            Return MakeRaiseDecision(inMinFactor, inMaxFactor)
        End If
        Return inOtherwise
    End Function
#End Region

#Region "Helpers"
    ''' <summary>
    ''' The bridge cards dealt so far; an empty slot holds a card numbered -1.
    ''' </summary>
    Private Function GetBridgeCards() As List(Of Card)
        Dim result As New List(Of Card)
        For i As Integer = 0 To 4
            Dim bridgeCard As Card = _currentHandState.Bridge.GetBridgeCard(i)
            If bridgeCard(True) >= 0 Then result.Add(bridgeCard)
        Next
        Return result
    End Function

    ''' <summary>
    ''' Ranks (2 to 14) of the bridge cards dealt so far.
    ''' </summary>
    Private Function GetBridgeRanks() As List(Of Integer)
        Return GetBridgeCards().ConvertAll(Function(bridgeCard) RankOf(bridgeCard))
    End Function

    ''' <summary>
    ''' Rank 2 to 14 (ace) of a card, as in TablePlayer.HoleRank.
    ''' </summary>
    Private Shared Function RankOf(inCard As Card) As Integer
        Return inCard.Face + 2
    End Function

    ''' <summary>
    ''' How many of the cards are of each suit, indexed by CardSuit (hearts 0 to clubs 3).
    ''' </summary>
    Private Shared Function CountSuits(inCards As IEnumerable(Of Card)) As Integer()
        Dim suitCounts(3) As Integer
        For Each countedCard As Card In inCards
            suitCounts(countedCard.Suit) += 1
        Next
        Return suitCounts
    End Function

    Private Shared Sub MarkRank(inRanks As Boolean(), inRank As Integer)
        inRanks(inRank) = True
        If inRank = 14 Then inRanks(1) = True
    End Sub

    Private Shared Function IsStraightFrom(inRanks As Boolean(), inLowest As Integer) As Boolean
        For rank As Integer = inLowest To inLowest + 4
            If Not inRanks(rank) Then Return False
        Next
        Return True
    End Function

    Private Shared Function CountInStraight(inMine As Boolean(), inLowest As Integer) As Integer
        Dim result As Integer = 0
        For rank As Integer = inLowest To inLowest + 4
            If inMine(rank) Then result += 1
        Next
        Return result
    End Function

    ''' <summary>
    ''' 1 plus the number of ranks above my kicker that an opponent could still hold as kicker, that
    ''' is neither the pair's rank nor a rank on the bridge.
    ''' </summary>
    Private Shared Function KickerNumber(inKickerRank As Integer, inPairRank As Integer, inBridgeRanks As List(Of Integer)) As Integer
        Dim result As Integer = 1
        For rank As Integer = inKickerRank + 1 To 14
            If rank <> inPairRank AndAlso Not inBridgeRanks.Contains(rank) Then result += 1
        Next
        Return result
    End Function
#End Region

End Class
End Namespace

Imports System.Reflection
Imports Meltania.Common
Imports Meltania.Enums
Imports Meltania.Gameplay
Imports Meltania.Gameplay.Ais
Imports Meltania.Gameplay.Decisions
Imports Meltania.Gameplay.Players

''' <summary>
''' The ai plug-ins in the AIs folder, and the hand reading of their base class.
''' </summary>
Public Class AiTests

    ''' <summary>
    ''' An ai that opens the protected hand-reading helpers to the tests.
    ''' </summary>
    Private Class ReadingAi
        Inherits Ai

        Public Overrides ReadOnly Property Name As String
            Get
                Return "ReadingAi"
            End Get
        End Property

        Public Overrides Sub HandHasEnded(inPlayerWithThisKi As TablePlayer)
        End Sub

        Protected Overrides Function MakePreflopDecision() As Decision
            Return Nothing
        End Function

        Protected Overrides Function MakeFlopDecision() As Decision
            Return Nothing
        End Function

        Protected Overrides Function MakeTurnDecision() As Decision
            Return Nothing
        End Function

        Protected Overrides Function MakeRiverDecision() As Decision
            Return Nothing
        End Function

        Friend Function ReadPair() As Integer
            Return HasPair()
        End Function

        Friend Function ReadPairCheck() As OnePairCheckResult
            Return DoPairCheck()
        End Function

        Friend Function ReadTwoPairs() As TwoPairsCheckResult
            Return TwoPairsCheck()
        End Function

        Friend Function ReadStraightDraw() As StraightDrawCheckResult
            Return DoStraightDrawCheck()
        End Function

        Friend Function ReadFlushDraw() As FlushDrawCheckResult
            Return DoFlushDrawCheck()
        End Function

        Friend Function ReadMostBridgeColor() As Integer
            Return NrMostBridgeColor()
        End Function
    End Class

    ''' <summary>
    ''' An ai holding inPockets ("7H 7D") with inBridge ("KS 9C 2D") on the bridge.
    ''' </summary>
    Private Shared Function AiWith(inPockets As String, inBridge As String) As ReadingAi
        Dim result As New ReadingAi
        Dim pockets As String() = inPockets.Split(" "c)
        result.SetPocketCard(Card.GetCardNrByName(pockets(0)), 0)
        result.SetPocketCard(Card.GetCardNrByName(pockets(1)), 1)
        Dim handState As New CurrentHandState(10, 20, New TableCardDeck, Nothing)
        Dim bridge As String() = inBridge.Split(" "c)
        For i As Integer = 0 To bridge.Length - 1
            handState.TableBridge.SetBridgeCard(i, Card.GetCardNrByName(bridge(i)))
        Next
        result.SetCurrentHandState = handState
        Return result
    End Function

    <Fact>
    Public Sub PocketPairIsReadWithItsPlaceOnTheBridge()
        Dim reader As ReadingAi = AiWith("7H 7D", "KS 9C 2D")
        Assert.Equal(7, reader.ReadPair())
        ' Below the second bridge card, above the third.
        Assert.Equal(CInt(KickerSituation.LowThree), reader.ReadPairCheck().WhichPair)
        Assert.Equal(0, AiWith("AH KD", "KS 9C 2D").ReadPair())
    End Sub

    <Fact>
    Public Sub FourFlushBridgeWithoutThatSuitInHand()
        Dim reader As ReadingAi = AiWith("AS KD", "2H 7H 9H JH")
        Assert.Equal(CInt(BridgeColorOnTable.VierzahnOpfer), reader.ReadMostBridgeColor())
        Assert.Equal(-1, reader.ReadFlushDraw().FlushDrawCardsInMyHand)
    End Sub

    <Fact>
    Public Sub OpenEndedDrawIsMadeByTwoRanks()
        Dim draw As StraightDrawCheckResult = AiWith("8H 9D", "7S TC 2D").ReadStraightDraw()
        Assert.Equal(2, draw.NrCardsThatMakeMeStraight)
        Assert.Equal(2, draw.StraightDrawInMyHand)
    End Sub

    <Fact>
    Public Sub TwoPairsWithOnePairOnTheBridge()
        Dim twoPairs As TwoPairsCheckResult = AiWith("AH KD", "AS 7C 7D").ReadTwoPairs()
        Assert.Equal(1, twoPairs.NrPairsOnBridge)
        Assert.Equal(CInt(TwoPairsSituation.LeastKickerOnBridge), twoPairs.AdditionalInfo)
    End Sub

    <Fact>
    Public Sub AiManagerFindsTheThreePlugIns()
        Dim manager As New AiManager()
        Assert.Equal({"AiExpertOne", "AiExpertThree", "AiExpertTwo"}, manager.AIs.Select(Function(a) a.Name).OrderBy(Function(n) n))
    End Sub

    <Theory>
    <InlineData("AiExpertOne")>
    <InlineData("AiExpertTwo")>
    <InlineData("AiExpertThree")>
    Public Sub PlugInDecidesAtEveryStage(inName As String)
        Dim plugIn As Ai = New AiManager().AIs.First(Function(a) a.Name = inName)
        ' The welcome window sets up what a table needs (languages, the native hand evaluator).
        Using welcome As New FormWelcome, table As New OfflineTableLogic(10, 20, 1000, "Hero", New GameType(CashOrTounrey.Cashgame, Nothing, Nothing, Nothing, Nothing, 0, 0, NetworkType.Offline, False), plugIn)
            ' The hero seat plays the plug-in, and so does every other seat.
            For Each seat As TablePlayer In table.TablePlayersManager.Players
                If seat.SeatNumber > 0 Then DirectCast(seat, OfflineAiTablePlayer).UsedKi = table.AiManager.GetAiFromFileName(plugIn.FileLocation)
            Next
            ' Six seats; the full table's turn has its own test below.
            table.DeactivateDoesNotPlayAtBegin(6)
            Dim aiLog As TextBoxBase = AiLogOf(table)
            RunTableStep(table, "InitGame")
            RunTableStep(table, "StartTheNextStage")
            For Each stage As StageOfHand In {StageOfHand.Preflop, StageOfHand.Flop, StageOfHand.Turn, StageOfHand.River}
                Assert.Equal(stage, table.CurrentHandState.GetHandStage)
                Dim current As OfflineAiTablePlayer = DirectCast(table.CurrentHandState.GetCurrentPlayer, OfflineAiTablePlayer)
                Dim decision As Decision = current.UsedKi.MakeDecision({50, 5, 45}, current.CalcMyHandValue)
                Assert.Same(current, decision.ConcernedPlayer)
                Assert.Equal(inName, decision.KIthatDecided.Name)
                ' The AI log gets a line with the ai, the stage, what it was given and its decision.
                Dim logLine As String = aiLog.Text.TrimEnd().Split(ControlChars.Lf).Last()
                Assert.StartsWith(inName & " " & stage.ToString & ": 50.0% / 5.0%, " & current.CalcMyHandValue & " -> " & decision.GetKIsTip, logLine)
                ' Everybody checks or calls, so the table goes on to the next stage.
                CheckOrCallRound(current)
                If stage <> StageOfHand.River Then
                    RunTableStep(table, "EndStage")
                    RunTableStep(table, "StartTheNextStage")
                End If
            Next
        End Using
    End Sub

    <Fact>
    Public Sub ExpertThreeGoesOnWithAnOverpairOnTheTurnOfAFullTable()
        Dim expertThree As Ai = New AiManager().AIs.First(Function(a) a.Name = "AiExpertThree")
        Using welcome As New FormWelcome, table As New OfflineTableLogic(10, 20, 1000, "Hero", New GameType(CashOrTounrey.Cashgame, Nothing, Nothing, Nothing, Nothing, 0, 0, NetworkType.Offline, False), expertThree)
            For Each seat As TablePlayer In table.TablePlayersManager.Players
                If seat.SeatNumber > 0 Then DirectCast(seat, OfflineAiTablePlayer).UsedKi = table.AiManager.GetAiFromFileName(expertThree.FileLocation)
            Next
            RunTableStep(table, "InitGame")
            RunTableStep(table, "StartTheNextStage")
            ' All ten check or call to the turn, which then shows 2C 7D 9S JH.
            For Each stage As StageOfHand In {StageOfHand.Preflop, StageOfHand.Flop}
                CheckOrCallRound(table.CurrentHandState.GetCurrentPlayer)
                RunTableStep(table, "EndStage")
                RunTableStep(table, "StartTheNextStage")
            Next
            Assert.Equal(10, table.CurrentHandState.GetNumberOfPlayers)
            Dim board As String() = "2C 7D 9S JH".Split(" "c)
            For i As Integer = 0 To 3
                table.CurrentHandState.TableBridge.SetBridgeCard(i, Card.GetCardNrByName(board(i)))
            Next
            ' A pair of aces checks when nothing is owed, and calls a bet.
            Dim first As OfflineAiTablePlayer = DirectCast(table.CurrentHandState.GetCurrentPlayer, OfflineAiTablePlayer)
            first.SetPockets({Card.GetCardNrByName("AH"), Card.GetCardNrByName("AD")})
            Assert.IsType(Of DecisionCheck)(first.UsedKi.MakeDecision({50, 5, 45}, first.CalcMyHandValue))
            first.DoDecisionReady(New DecisionRaise(Nothing, first, 40))
            Dim second As OfflineAiTablePlayer = DirectCast(first.DoTheDecision, OfflineAiTablePlayer)
            second.SetPockets({Card.GetCardNrByName("AH"), Card.GetCardNrByName("AD")})
            Assert.IsType(Of DecisionCall)(second.UsedKi.MakeDecision({50, 5, 45}, second.CalcMyHandValue))
        End Using
    End Sub

    <Fact>
    Public Sub AiSwappedInDuringAHandDecidesFromTheSeatsPockets()
        Using welcome As New FormWelcome, table As New OfflineTableLogic(10, 20, 1000, "Hero", New GameType(CashOrTounrey.Cashgame, Nothing, Nothing, Nothing, Nothing, 0, 0, NetworkType.Offline, False), New AiManager().AIs.First())
            table.DeactivateDoesNotPlayAtBegin(6)
            RunTableStep(table, "InitGame")
            RunTableStep(table, "StartTheNextStage")
            ' After the deal, Table → AI → OK gives ExpertOne to every seat but the one acting.
            Dim acting As TablePlayer = table.CurrentHandState.GetCurrentPlayer
            Dim expertOne As Ai = table.AiManager.AIs.First(Function(a) a.Name = "AiExpertOne")
            table.OfflinePlayersManager.ChangeAiForPlayers(Enumerable.Range(1, 9).Select(Function(seat) If(seat = acting.SeatNumber, Nothing, expertOne)).ToArray(), table.AiManager)
            Dim swapped As TablePlayer = acting
            Do
                swapped.DoDecisionReady(New DecisionCall(Nothing, swapped))
                swapped = swapped.DoTheDecision
            Loop While swapped.SeatNumber = 0
            Dim decision As Decision = DirectCast(swapped, OfflineAiTablePlayer).UsedKi.MakeDecision({50, 5, 45}, -1)
            Assert.Same(swapped, decision.ConcernedPlayer)
            ' ExpertOne notes the pockets it decides from, and the log line ends with them.
            Assert.EndsWith(" " & swapped.GetPocket(0).Name & " " & swapped.GetPocket(1).Name, AiLogOf(table).Text.TrimEnd())
            ' A change for the acting seat waits out its turn, also when the stage ends on it and no
            ' player is current.
            Dim other As Ai = table.AiManager.AIs.First(Function(a) a.Name <> "AiExpertOne")
            Dim change As Task = Task.Run(Sub() table.OfflinePlayersManager.ChangeAiForPlayers(Enumerable.Range(1, 9).Select(Function(seat) If(seat = swapped.SeatNumber, other, Nothing)).ToArray(), table.AiManager))
            Threading.Thread.Sleep(500)
            RunTableStep(table, "EndStage")
            change.Wait()
            Assert.Equal(other.Name, DirectCast(swapped, OfflineAiTablePlayer).UsedKi.Name)
        End Using
    End Sub

    Private Shared Function AiLogOf(inTable As TableLogic) As TextBoxBase
        Return Find(Of TextBoxBase)(DirectCast(GetType(TableLogic).GetField("_formDebugWindow", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(inTable), Form), "TxtDebug")
    End Function

    ''' <summary>
    ''' Everybody from inFirst on checks or calls until the betting round ends.
    ''' </summary>
    Private Shared Sub CheckOrCallRound(inFirst As TablePlayer)
        Dim nextPlayer As TablePlayer = inFirst
        Do
            nextPlayer.DoDecisionReady(If(nextPlayer.GetOwesPotts = 0, DirectCast(New DecisionCheck(Nothing, nextPlayer), Decision), New DecisionCall(Nothing, nextPlayer)))
            nextPlayer = nextPlayer.DoTheDecision
        Loop While nextPlayer IsNot Nothing
    End Sub

    ''' <summary>
    ''' Runs one step of the table's own game loop (what its worker thread would do).
    ''' </summary>
    Private Shared Sub RunTableStep(inTable As TableLogic, inStep As String)
        Dim stepMethod As MethodInfo = GetType(OfflineTableLogic).GetMethod(inStep, BindingFlags.Instance Or BindingFlags.NonPublic)
        If stepMethod Is Nothing Then stepMethod = GetType(TableLogic).GetMethod(inStep, BindingFlags.Instance Or BindingFlags.NonPublic)
        stepMethod.Invoke(inTable, Nothing)
    End Sub
End Class

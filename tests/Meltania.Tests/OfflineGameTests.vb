Imports System.Globalization
Imports System.Reflection
Imports Meltania.Common
Imports Meltania.Enums
Imports Meltania.Gameplay
Imports Meltania.Gameplay.Forms
Imports Meltania.Gameplay.Players
Imports Meltania.My.Resources

''' <summary>
''' The offline game: the set-up dialog's checks, a table playing hands to a showdown, the hero's
''' moves and leaving the table. The table's worker thread marshals onto this thread, so every wait
''' pumps the message loop.
''' </summary>
Public Class OfflineGameTests

#Region "Helpers"

    ''' <summary>
    ''' The message the dialog's error provider shows beside a box.
    ''' </summary>
    Private Shared Function ErrorOf(inSetup As FormChoosePreSettings, inBox As Control) As String
        Dim provider As Object = GetType(FormChoosePreSettings).GetProperty("MyErrorProvider", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(inSetup)
        Return DirectCast(provider, ErrorProvider).GetError(inBox)
    End Function

    ''' <summary>
    ''' Fills the set-up dialog for a cash game of 10/20 with stacks of 1000 and clicks Start.
    ''' </summary>
    Private Shared Function StartCashGame(inSetup As FormChoosePreSettings, inPlayers As Integer) As FormOfflineTable
        inSetup.Show()
        Find(Of TextBox)(inSetup, "TxtNameOfPlayer").Text = "Tester"
        Find(Of TextBox)(inSetup, "txtChangeStack").Text = "1000"
        Find(Of ComboBox)(inSetup, "CmbNRPlayers").SelectedItem = Convert.ToString(inPlayers, CultureInfo.InvariantCulture)
        Find(Of TextBox)(inSetup, "txtSmallBlind").Text = "10"
        Find(Of TextBox)(inSetup, "txtBigBlind").Text = "20"
        Find(Of Button)(inSetup, "btnStart").PerformClick()
        Return Application.OpenForms.OfType(Of FormOfflineTable)().Single()
    End Function

    ''' <summary>
    ''' Leaves the table through its close box; it closes once its workers have stopped.
    ''' </summary>
    Private Shared Sub LeaveTable(inTable As FormOfflineTable)
        inTable.Close()
        WaitFor(Function() inTable.IsDisposed)
    End Sub

    ''' <summary>
    ''' Follows a table on its worker thread. Before every log line it notes stacks and pots; when a
    ''' hand's winners are written it checks that each pot went to the best hand shown in it (or to
    ''' the only player left in it). It also notes when the hero has to move or to answer the
    ''' show-or-muck question, and the hero's stack and the pot after each pot update.
    ''' </summary>
    ''' <summary>
    ''' Gives a seat fixed pocket cards, as the options dialog's "always these cards" does.
    ''' </summary>
    Private Shared Sub FixPocketCards(inLogic As TableLogic, inSeat As Integer, inCard1 As Integer, inCard2 As Integer)
        Dim data As OptionsData = DirectCast(GetType(FormOptions).GetProperty("SavedData", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(inLogic.TableFormOptions), OptionsData)
        Dim cheat As Byte() = data.GetPocketsCheat()
        cheat(inSeat) = 3
        data.SetPocketsCheat(cheat)
        Dim cards As Card(,) = data.GetAlwaysPocketsChosen()
        cards(inSeat, 0) = New Card(inCard1)
        cards(inSeat, 1) = New Card(inCard2)
        data.SetAlwaysPocketsChosen(cards)
    End Sub

    Private NotInheritable Class TableWatcher
        Private ReadOnly _logic As TableLogic
        Private ReadOnly _hero As TablePlayer
        Private ReadOnly _turnLine As String
        Private _stacks As Integer()
        Private _pots As List(Of Tuple(Of Integer, TablePlayer()))

        Friend ReadOnly Failures As New Concurrent.ConcurrentQueue(Of String)
        Friend HandsEnded As Integer
        Friend Showdowns As Integer
        Friend TurnPending As Boolean
        Friend QuestionPending As Boolean
        Friend PotUpdates As Integer
        Friend HeroStack As Integer
        Friend PotSize As Integer

        Friend Sub New(inLogic As TableLogic)
            _logic = inLogic
            _hero = inLogic.TablePlayersManager.GetHeroPlayer
            _turnLine = (_hero.NameofPlayer & New LanguageStrings("strTurn", True, True).GetString("en")).Trim()
            AddHandler inLogic.PrintAndAddToLogEvent, AddressOf OnLogLine
            AddHandler inLogic.AskQuestionEvent, Sub(sender, e) QuestionPending = True
            AddHandler inLogic.UpdatePotDetailsMenuEvent,
                Sub(sender, e)
                    HeroStack = _hero.Stack
                    PotSize = _logic.PotsManager.SizeOfAllPots
                    Threading.Interlocked.Increment(PotUpdates)
                End Sub
        End Sub

        Private Sub OnLogLine(sender As Object, e As EventArguments.LanguageStringsEventArgs)
            Dim text As String = e.LanguageStrings.GetString("en")
            Dim players As List(Of TablePlayer) = _logic.TablePlayersManager.Players
            If text.Contains(New LanguageStrings("strWinnersOf", True, True).GetString("en")) AndAlso _pots IsNot Nothing Then
                ' An exception here would end the table's game, so it is noted instead.
                Try
                    CheckPayout(players)
                Catch ex As Exception
                    Failures.Enqueue(ex.ToString())
                End Try
            End If
            _stacks = players.Select(Function(p) p.Stack).ToArray()
            _pots = _logic.PotsManager.Pots.Select(Function(pot) Tuple.Create(pot.MoneyInPot, pot.PlayersInPot.ToArray())).ToList()
            If text.Trim() = _turnLine Then TurnPending = True
        End Sub

        Private Sub CheckPayout(inPlayers As List(Of TablePlayer))
            Dim expectedLow(9), expectedHigh(9) As Integer
            For Each pot As Tuple(Of Integer, TablePlayer()) In _pots
                Dim winners As TablePlayer() = pot.Item2
                If winners.Length > 1 Then
                    Dim shown As TablePlayer() = winners.Where(Function(p) p.ShowsCardsOnShowDown).ToArray()
                    If shown.Length > 1 Then Showdowns += 1
                    Dim best As Integer = shown.Min(Function(p) p.CalcMyHandValue())
                    winners = shown.Where(Function(p) p.CalcMyHandValue() = best).ToArray()
                End If
                For Each winner As TablePlayer In winners
                    expectedLow(winner.SeatNumber) += pot.Item1 \ winners.Length
                    expectedHigh(winner.SeatNumber) += pot.Item1 \ winners.Length + pot.Item1 Mod winners.Length
                Next
            Next
            For Each p As TablePlayer In inPlayers
                Dim won As Integer = p.Stack - _stacks(p.SeatNumber)
                If won < expectedLow(p.SeatNumber) OrElse won > expectedHigh(p.SeatNumber) Then
                    Failures.Enqueue(p.NameofPlayer & " won " & won & ", expected " & expectedLow(p.SeatNumber) & " to " & expectedHigh(p.SeatNumber))
                End If
            Next
            HandsEnded += 1
        End Sub

        ''' <summary>
        ''' Waits until the hero has to move (False) or to answer the show-or-muck question (True),
        ''' or until inStop holds (False).
        ''' </summary>
        Friend Function WaitForHero(inStop As Func(Of Boolean)) As Boolean
            WaitFor(Function() TurnPending OrElse QuestionPending OrElse inStop())
            If QuestionPending Then
                QuestionPending = False
                Return True
            End If
            TurnPending = False
            Return False
        End Function
    End Class

#End Region

    <Fact>
    Public Sub CashGameIsSetUpThroughTheDialogsChecks()
        Using welcome As New FormWelcome, setup As New FormChoosePreSettings
            setup.Show()
            Dim start As Button = Find(Of Button)(setup, "btnStart")
            Dim smallBlind As TextBox = Find(Of TextBox)(setup, "txtSmallBlind")
            Dim bigBlind As TextBox = Find(Of TextBox)(setup, "txtBigBlind")
            Find(Of TextBox)(setup, "TxtNameOfPlayer").Text = "Tester"
            Find(Of TextBox)(setup, "txtChangeStack").Text = "1500"
            Find(Of ComboBox)(setup, "CmbNRPlayers").SelectedItem = "4"
            smallBlind.Text = "25"
            bigBlind.Text = "10"
            ' A big blind below the small blind is refused with its message, and Start stays off.
            Assert.Equal(Sprache.strErrorBBBiggerThanSB, ErrorOf(setup, bigBlind))
            Assert.False(start.Enabled)
            bigBlind.Text = "50"
            Assert.Equal(String.Empty, ErrorOf(setup, bigBlind))
            Assert.True(start.Enabled)

            start.PerformClick()
            Dim table As FormOfflineTable = Application.OpenForms.OfType(Of FormOfflineTable)().Single()
            Try
                Dim logic As TableLogic = table.TableLogic
                Assert.Equal(CashOrTounrey.Cashgame, logic.GameType.CashOrTourney)
                Assert.Equal(25, logic.CurrentHandState.GetSmallBlind)
                Assert.Equal(50, logic.CurrentHandState.GetBigBlind)
                Dim seated As List(Of TablePlayer) = logic.TablePlayersManager.Players.Where(Function(p) p.GetStateOfPlayer <> StateOfPlayer.Doesntplay).ToList()
                Assert.Equal({0, 1, 2, 3}, seated.Select(Function(p) p.SeatNumber))
                Assert.All(seated, Sub(p) Assert.Equal(1500, p.Stack))
                Assert.Equal("Tester", logic.TablePlayersManager.GetHeroPlayer.NameofPlayer)
                Assert.Equal("Tester", Find(Of Label)(table, "LblOpp0").Text)
                Assert.Equal("1500", Find(Of Label)(table, "LblOpp3Stack").Text)
                Assert.False(Find(Of Panel)(table, "PnlOpp4").Visible)
            Finally
                LeaveTable(table)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub TournamentWithOwnBlindListIsSetUpThroughTheDialogsChecks()
        Using welcome As New FormWelcome, setup As New FormChoosePreSettings
            setup.Show()
            Dim start As Button = Find(Of Button)(setup, "btnStart")
            Find(Of TabControl)(setup, "TabControlCashOrTourney").SelectedIndex = 1
            Assert.Equal(Sprache.strStartTourney, start.Text)
            Find(Of RadioButton)(setup, "radManual").Checked = True
            Find(Of TextBox)(setup, "txtSB").Text = "10"
            Find(Of TextBox)(setup, "txtBB").Text = "20"
            Dim addBig As TextBox = Find(Of TextBox)(setup, "txtAddBB")
            Dim addBigButton As Button = Find(Of Button)(setup, "btnAddBB")
            ' Each big blind added also adds the small blind of the first level's ratio.
            addBig.Text = "40"
            addBigButton.PerformClick()
            ' A following big blind below the last one is refused with its message.
            addBig.Text = "30"
            Assert.Equal(Sprache.strBBErrorHigher, ErrorOf(setup, addBig))
            Assert.False(addBigButton.Enabled)
            addBig.Text = "80"
            addBigButton.PerformClick()
            Find(Of ComboBox)(setup, "cmbRounds").SelectedItem = "5"
            Assert.True(start.Enabled)

            start.PerformClick()
            Dim table As FormOfflineTable = Application.OpenForms.OfType(Of FormOfflineTable)().Single()
            Try
                Dim game As GameType = table.TableLogic.GameType
                Assert.Equal(CashOrTounrey.Tournament, game.CashOrTourney)
                Assert.Equal({10, 20, 40}, game.SmallBlindsTable)
                Assert.Equal({20, 40, 80}, game.BigBlindsTable)
                Assert.Equal(5, game.InIncreaseEvery)
                Assert.Equal(10, table.TableLogic.CurrentHandState.GetSmallBlind)
                Assert.Equal(20, table.TableLogic.CurrentHandState.GetBigBlind)
            Finally
                LeaveTable(table)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub BigBlindAddedWithoutAValidFirstSmallBlindAddsHalfOfIt()
        Using welcome As New FormWelcome, setup As New FormChoosePreSettings
            setup.Show()
            Find(Of TabControl)(setup, "TabControlCashOrTourney").SelectedIndex = 1
            Find(Of RadioButton)(setup, "radManual").Checked = True
            Find(Of TextBox)(setup, "txtSB").Text = ""
            Find(Of TextBox)(setup, "txtBB").Text = "20"
            Find(Of TextBox)(setup, "txtAddBB").Text = "40"
            Find(Of Button)(setup, "btnAddBB").PerformClick()
            Assert.EndsWith(ControlChars.Lf & "20", ControlChars.Lf & Find(Of RichTextBox)(setup, "rtxtSmall").Text.TrimEnd())
        End Using
    End Sub

    <Fact>
    Public Sub HandsArePlayedUntilAShowdownPaysTheBestHand()
        Using welcome As New FormWelcome, setup As New FormChoosePreSettings
            Dim table As FormOfflineTable = StartCashGame(setup, 2)
            Try
                Dim watcher As New TableWatcher(table.TableLogic)
                ' The opponent holds two aces, so he plays each hand to the end and shows when he wins.
                FixPocketCards(table.TableLogic, 1, 12, 38)
                Find(Of Button)(table, "BtnStart").PerformClick()
                ' The hero checks or calls every bet and shows his cards when asked.
                While watcher.Showdowns = 0
                    Assert.True(watcher.HandsEnded < 10, "no showdown with both hands shown in ten hands")
                    If watcher.WaitForHero(Function() watcher.Showdowns > 0) Then
                        Find(Of Button)(table, "BtnRaise").PerformClick()
                    ElseIf watcher.Showdowns = 0 Then
                        Find(Of Button)(table, "BtnCall").PerformClick()
                    End If
                End While
                Assert.Empty(watcher.Failures)
                Assert.Equal(2000, table.TableLogic.TablePlayersManager.Players.Where(Function(p) p.GetStateOfPlayer <> StateOfPlayer.Doesntplay).Sum(Function(p) p.Stack))
            Finally
                LeaveTable(table)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub HerosRaiseCallAndFoldMoveTheChips()
        Using welcome As New FormWelcome, setup As New FormChoosePreSettings
            Dim table As FormOfflineTable = StartCashGame(setup, 2)
            Try
                Dim logic As TableLogic = table.TableLogic
                Dim hero As TablePlayer = logic.TablePlayersManager.GetHeroPlayer
                Dim watcher As New TableWatcher(logic)
                Find(Of Button)(table, "BtnStart").PerformClick()
                Dim handsEnded As Integer
                For Each move As String In {"raise", "call", "fold"}
                    ' Show-or-muck questions of earlier hands are answered with Show.
                    While watcher.WaitForHero(Function() False)
                        Find(Of Button)(table, "BtnRaise").PerformClick()
                    End While
                    Dim stack As Integer = hero.Stack
                    Dim owes As Integer = hero.GetOwesPotts
                    Dim pot As Integer = logic.PotsManager.SizeOfAllPots
                    Dim updates As Integer = watcher.PotUpdates
                    handsEnded = watcher.HandsEnded
                    Dim paid As Integer
                    Select Case move
                        Case "raise"
                            ' The smallest raise, what he owes plus a big blind, typed into the raise box.
                            Dim minimum As String = Find(Of Label)(table, "LblMin").Text
                            paid = Convert.ToInt32(minimum, CultureInfo.InvariantCulture)
                            Assert.Equal(Math.Min(owes + logic.CurrentHandState.GetBigBlind, stack), paid)
                            Find(Of Panel)(table, "PnlRaiseSlider").Controls.OfType(Of RaiseTextBox)().Single().Text = minimum
                            Find(Of Button)(table, "BtnRaise").PerformClick()
                        Case "call"
                            paid = Math.Min(owes, stack)
                            Find(Of Button)(table, "BtnCall").PerformClick()
                        Case Else
                            paid = 0
                            Find(Of Button)(table, "BtnFold").PerformClick()
                    End Select
                    WaitFor(Function() watcher.PotUpdates > updates)
                    Assert.Equal(stack - paid, watcher.HeroStack)
                    Assert.Equal(pot + paid, watcher.PotSize)
                Next
                Assert.Equal(StateOfPlayer.Folded, hero.GetStateOfPlayer)
                ' The hand the hero left goes to the player still in it.
                WaitFor(Function() watcher.HandsEnded > handsEnded)
                Assert.Empty(watcher.Failures)
            Finally
                LeaveTable(table)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub LeavingTheTableInAHandStopsItsGame()
        Using welcome As New FormWelcome, setup As New FormChoosePreSettings
            Dim table As FormOfflineTable = StartCashGame(setup, 3)
            Dim logic As TableLogic = table.TableLogic
            Dim watcher As New TableWatcher(logic)
            Find(Of Button)(table, "BtnStart").PerformClick()
            watcher.WaitForHero(Function() False)
            ' The first menu holds Options, a separator and Leave table.
            DirectCast(table.MainMenuStrip.Items(0), ToolStripMenuItem).DropDownItems(2).PerformClick()
            WaitFor(Function() table.IsDisposed)
            Assert.True(logic.WantsToQuitTable)
            Assert.Empty(Application.OpenForms.OfType(Of FormOfflineTable)())
        End Using
    End Sub

End Class

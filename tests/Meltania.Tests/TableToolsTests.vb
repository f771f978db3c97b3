Imports System.IO
Imports Meltania.Common
Imports Meltania.Enums
Imports Meltania.Evaluator
Imports Meltania.Gameplay
Imports Meltania.Gameplay.Forms
Imports Meltania.Gameplay.Players

''' <summary>
''' The tools of an offline table: options saved and loaded, fixed pocket cards, stack and name
''' changes, the game log and the statistics.
''' </summary>
Public Class TableToolsTests

    ''' <summary>
    ''' Every table in this file uses this offline cash game.
    ''' </summary>
    Private Shared Function CashGame() As GameType
        Return New GameType(CashOrTounrey.Cashgame, Nothing, Nothing, Nothing, Nothing, 0, 0, NetworkType.Offline, False)
    End Function

    ''' <summary>
    ''' Runs inAction on the first visible form of type T (and named inTypeName, if given), from
    ''' the modal loop that shows it.
    ''' </summary>
    Private Shared Sub WhenShown(Of T As Form)(inAction As Action(Of T), Optional inTypeName As String = Nothing)
        ' Each call gets its own timer, which it disposes once its form shows, so several
        ' WhenShown calls can wait at the same time, each for its own form.
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick,
            Sub()
                ' Only visible forms count. inTypeName narrows a broad T such as Form to one
                ' runtime type.
                Dim shown As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Visible AndAlso (inTypeName Is Nothing OrElse f.GetType().Name = inTypeName))
                If shown Is Nothing Then Return
                ' The timer is disposed before inAction runs, so an action that pumps messages
                ' cannot fire the handler a second time for the same form.
                timer.Dispose()
                inAction(shown)
            End Sub
        ' The caller has to set this up before the call that shows the form, because that call
        ' blocks in its own modal loop.
        timer.Start()
    End Sub

    ''' <summary>
    ''' Answers the next file dialog with inFile (Mono draws its file dialogs as a form).
    ''' </summary>
    Private Shared Sub AnswerFileDialog(inFile As String)
        WhenShown(Of Form)(
            Sub(dialog)
                ' The file name is typed into the first ComboBox of exactly that type in DropDown
                ' style; the exact type check excludes subclasses.
                dialog.Controls.OfType(Of ComboBox)().First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = inFile
                ' Clicking AcceptButton confirms the typed name the same way Enter would.
                DirectCast(dialog.AcceptButton, Button).PerformClick()
            End Sub, "DialogForm")
    End Sub

    Private Shared Sub ClickMenu(inOptions As Form, inItemName As String)
        ' Items(name) searches only the strip's top-level items, so a nested item would return
        ' Nothing.
        Dim item As ToolStripItem = Find(Of MenuStrip)(inOptions, "MenuStripOptions").Items(inItemName)
        item.PerformClick()
    End Sub

    ''' <summary>
    ''' Picks a card in the card chooser that inPocket opens: inSuit ("PctHeart"...), inFace
    ''' ("Pct02" to "Pct14").
    ''' </summary>
    Private Shared Sub ChooseCard(inOptions As Form, inPocket As String, inSuit As String, inFace As String)
        ' The chooser handler is registered first, because clicking the pocket image opens the
        ' chooser and blocks until BtnSelect is clicked.
        WhenShown(Of FromChooseCard)(
            Sub(chooser)
                Raise(Find(Of Control)(chooser, inSuit), "OnClick")
                Raise(Find(Of Control)(chooser, inFace), "OnClick")
                Find(Of Button)(chooser, "BtnSelect").PerformClick()
            End Sub)
        Raise(Find(Of Control)(inOptions, inPocket), "OnClick")
    End Sub

    <Fact>
    Public Sub OptionsSavedToAFileDealTheFixedPocketsInANewTable()
        ' The file is deleted first, so File.Exists afterwards proves that this run saved it.
        Dim optionsFile As String = Path.Combine(Path.GetTempPath(), "TableToolsTests.opt")
        File.Delete(optionsFile)
        ' The file dialogs open in the user's settings folder; make it as the calculator does for a
        ' user, so Mono does not fall back to a folder an earlier run remembered.
        Directory.CreateDirectory(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), AppDataDir))
        Using welcome As New FormWelcome, first As New OfflineTableLogic(10, 20, 1000, "Hero", CashGame(), Nothing)
            ' The logic is built without a table window; its options form is reached through
            ' TableFormOptions.
            Dim options As FormOfflineOptions = DirectCast(first.TableFormOptions, FormOfflineOptions)
            options.Show()
            Find(Of CheckBox)(options, "ChkPeeking").Checked = True
            ' The index chosen here, 3, is the value expected back from GetPocketsCheat at index
            ' 3, and seat 3 is where the dealt cards are checked.
            Find(Of ComboBox)(options, "CmbPlayersHoles").SelectedIndex = 3
            Find(Of RadioButton)(options, "RadAlwaysDeal").Checked = True
            ChooseCard(options, "imgPocket1", "PctHeart", "Pct14")
            ChooseCard(options, "imgPocket2", "PctSpade", "Pct13")
            ' The answer is queued before the menu click, because the save dialog blocks that
            ' click.
            AnswerFileDialog(optionsFile)
            ClickMenu(options, "SaveSettingsToolStripMenuItem")
            options.Close()
        End Using
        Assert.True(File.Exists(optionsFile))

        ' A fresh table logic means the checked values can only have come from the loaded file.
        Using welcome As New FormWelcome, second As New OfflineTableLogic(10, 20, 1000, "Hero", CashGame(), Nothing)
            Dim options As FormOfflineOptions = DirectCast(second.TableFormOptions, FormOfflineOptions)
            options.Show()
            AnswerFileDialog(optionsFile)
            ClickMenu(options, "LoadSettingsToolStripMenuItem")
            Find(Of Button)(options, "BtnOk").PerformClick()
            ' The values are read through the logic's FormOfflineOptions after BtnOk, not from the
            ' form's controls.
            Dim loaded As IFormOfflineOptions = second.FormOfflineOptions
            Assert.True(loaded.PeekingAllowed)
            Assert.Equal(3, loaded.GetPocketsCheat()(3))

            ' Heart face 14 and spade face 13 are cards 12 and 37.
            second.OfflinePlayersManager.DealCardsToPlayers(second.CurrentHandState.CardDeck, loaded, 10)
            ' The hand's deck is dealt directly with the loaded options, so seat 3 must hold the
            ' two chosen cards in pocket order.
            Dim seat3 As TablePlayer = second.TablePlayersManager.Players(3)
            Assert.Equal(New Card(12).Name, seat3.GetPocket(0).Name)
            Assert.Equal(New Card(37).Name, seat3.GetPocket(1).Name)
            options.Close()
        End Using
        ' The temp file is removed so the next run starts without it.
        File.Delete(optionsFile)
    End Sub

    <Fact>
    Public Sub StackAndNameChangesRefuseInvalidValues()
        Using welcome As New FormWelcome, table As New FormOfflineTable(10, 20, "Hero", 1000, 10, CashGame(), Nothing)
            table.Show()
            Dim logic As OfflineTableLogic = DirectCast(table.TableLogic, OfflineTableLogic)

            Dim refusedStack As Boolean
            ' The handler is set before the double-click, because the dialog blocks until OK is
            ' clicked.
            WhenShown(Of FormStackChange)(
                Sub(dialog)
                    Find(Of TextBox)(dialog, "txtChangeStack").Text = "-5"
                    ' A negative stack must leave OK disabled; the dialog then gets a valid value
                    ' so that it closes.
                    refusedStack = Not Find(Of Button)(dialog, "OK_Button").Enabled
                    ' 0 takes the seat out of the game.
                    Find(Of TextBox)(dialog, "txtChangeStack").Text = "0"
                    Find(Of Button)(dialog, "OK_Button").PerformClick()
                End Sub)
            Raise(Find(Of Label)(table, "LblOpp3Stack"), "OnDoubleClick")
            Assert.True(refusedStack)
            Assert.Equal(0, logic.TablePlayersManager.Players(3).Stack)
            ' With a stack of 0, the seat's state becomes Doesntplay.
            Assert.Equal(StateOfPlayer.Doesntplay, logic.TablePlayersManager.Players(3).GetStateOfPlayer)

            Dim refusedName As Boolean
            WhenShown(Of FormChangeName)(
                Sub(dialog)
                    Find(Of TextBox)(dialog, "TxtChangeName").Text = "No blanks"
                    ' A name containing a blank must leave BtnOK disabled; "Ace" has no blank and
                    ' is accepted.
                    refusedName = Not Find(Of Button)(dialog, "BtnOK").Enabled
                    Find(Of TextBox)(dialog, "TxtChangeName").Text = "Ace"
                    Find(Of Button)(dialog, "BtnOK").PerformClick()
                End Sub)
            Raise(Find(Of Label)(table, "LblOpp0"), "OnDoubleClick")
            Assert.True(refusedName)
            Assert.Equal("Ace", logic.TablePlayersManager.Players(0).NameofPlayer)
            ' Both the player model and the table's label must show the new name.
            Assert.Equal("Ace", Find(Of Label)(table, "LblOpp0").Text)
        End Using
    End Sub

    <Fact>
    Public Sub LogAndStatisticsHoldTheHandsPlayed()
        ' The first AI from AiManager plays the hero's seat.
        Dim heroAi As Ais.Ai = New Ais.AiManager().AIs(0)
        Using welcome As New FormWelcome, table As New FormOfflineTable(10, 20, "Hero", 1000, 4, CashGame(), heroAi)
            table.Show()
            Dim logic As OfflineTableLogic = DirectCast(table.TableLogic, OfflineTableLogic)
            ' Every seat is an AI, so the hands play themselves.
            Find(Of Button)(table, "BtnStart").PerformClick()
            ' Once hand 3 has started, hands 1 and 2 are over; the test gives this 90 seconds.
            WaitFor(Function() logic.CurrentHandState.GetHandNumber > 2, 90)

            logic.ShowLogWindow()
            Dim log As String = Find(Of RichTextBox)(Application.OpenForms.OfType(Of FormShowLog)().First(), "LogWindow").Text
            For hand As Integer = 1 To 2
                ' strGameStarts is formatted with the hand number, so the log must hold the start
                ' line for each of hands 1 and 2.
                Assert.Contains(String.Format(Global.Meltania.My.Resources.Sprache.strGameStarts, hand), log)
            Next

            Dim handsCounted As Integer
            ' The handler is set before ShowGameStatistics, so it still reaches the statistics
            ' window if that window is shown modally.
            WhenShown(Of FormStats)(
                Sub(stats)
                    handsCounted = CInt(Find(Of Label)(stats, "LblHandsCompleted").Text)
                    stats.Close()
                End Sub)
            logic.ShowGameStatistics()
            ' The check uses ">=" because AI hands can keep playing while the statistics are read.
            Assert.True(handsCounted >= 2, "hands counted: " & handsCounted)

            table.Close()
            ' Either disposed or hidden counts as closed, with a 30-second limit.
            WaitFor(Function() table.IsDisposed OrElse Not table.Visible, 30)
        End Using
    End Sub

End Class

' Builds the showdown submenu from a validated XML file in the user's application data folder, and
' starts an evaluation when one of its leaf entries is clicked. MakeUserAppDir seeds that folder
' from the program folder. CreateMenuesFromXml validates the file against a schema held in
' resources, loads it through LoadXml and turns each showdown into a chain of nested menu items
' that ends in a leaf whose Tag is an EvalSetting. The click handler copies that EvalSetting into
' the deck, dead cards, board and players, then picks enumeration or simulation; the ICalculation
' callbacks report progress and results back onto the form. The shared flag _xmlParseErrorOccured
' carries validation failures from the event handler into the parsing code.
Imports System.Globalization
Imports System.IO
Imports System.Numerics
Imports System.Xml
Imports System.Xml.Schema
Imports Meltania.Common

Namespace Evaluator
Partial Class FormEvaluator
    Inherits System.Windows.Forms.Form
    Implements ICalculation

#Region "private data"

#End Region

#Region "Constants"

#End Region

#Region "Xml"

    ''' <summary>
    ''' MakeUserAppDirs
    ''' </summary>
    ''' <returns>Path to user appdir</returns>
    Private Shared Function MakeUserAppDir() As String
        ' Both the common and the per-user folders are created when absent, but only the per-user
        ' folder receives the schema and showdown files and is returned.
        Dim commonAppPath As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), AppDataDir)
        If Not Directory.Exists(commonAppPath) Then
            Directory.CreateDirectory(commonAppPath)
        End If
        Dim appPath As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), AppDataDir)
        If Not Directory.Exists(appPath) Then
            Directory.CreateDirectory(appPath)
        End If
        Dim showdownSchemaPath As String = Path.Combine(appPath, XsdFileName)
        If Not File.Exists(showdownSchemaPath) Then
            ' Files are copied only when missing, so the user's saved showdowns are never replaced
            ' by the shipped ones. The source is resolved against the program folder.
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, XsdFileName), showdownSchemaPath, True)
        End If
        Dim showdownsPath As String = Path.Combine(appPath, XmlFileName)
        If Not File.Exists(showdownsPath) Then
            ' Same copy-if-missing rule as for the schema, so a showdown file the user already
            ' changed stays as it is.
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, XmlFileName), showdownsPath, True)
        End If
        Return appPath
    End Function

    ''' <summary>
    ''' Load Xml into memory
    ''' </summary>
    Private Shared Function LoadXml() As XmlDocument
        ' Going through MakeUserAppDir means the folder and a seeded showdown file exist before
        ' the open, so FileMode.Open finds a file even on first run.
        Dim documentPath As String = Path.Combine(MakeUserAppDir(), XmlFileName)
        ' Other processes may read while this stream is open but cannot write.
        Dim inputFile As New FileStream(documentPath, FileMode.Open, FileAccess.ReadWrite, FileShare.Read)
        Dim doc As New XmlDocument
        ' With no resolver, external references such as a DTD are not fetched while loading.
        doc.XmlResolver = Nothing
        doc.Load(inputFile)
        ' Exceptions from Load reach the caller; CreateMenuesFromXml catches the XML, IO and
        ' access exceptions it lists.
        inputFile.Close()
        Return doc
    End Function

    ''' <summary>
    ''' Save Xml to Disk
    ''' </summary>
    ''' <param name="inDoc">Xmldocument to write to disk</param>
    Private Shared Sub SaveXml(ByVal inDoc As XmlDocument)
        ' Builds the same path MakeUserAppDir returns but creates no folders, so it expects an
        ' earlier LoadXml or CreateMenuesFromXml to have done so; a missing folder surfaces as an
        ' IOException below.
        Dim documentPath As String = Path.Combine(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), AppDataDir), XmlFileName)
        Try
            ' FileShare.None keeps other readers out until the save finishes; OpenOrCreate keeps
            ' the old content in place, which the next step removes.
            Using outPutStream As New FileStream(documentPath, FileMode.OpenOrCreate, FileAccess.Write, FileShare.None)

                'truncate existing file
                outPutStream.SetLength(0)

                ' Without the truncation, a document shorter than the old one would leave the tail
                ' of the previous content after it and make the file invalid XML.
                inDoc.Save(outPutStream)
            End Using

        Catch ex As FileNotFoundException
            ' Every failure is shown to the user and swallowed, so callers get no return value or
            ' exception telling them the save failed.
            ShowMsgBox(ex.Message, False)
        Catch ex As XmlException
            ShowMsgBox(ex.Message, False)
        Catch ex As IOException
            ShowMsgBox(ex.Message, False)
        Catch ex As Security.SecurityException
            ShowMsgBox(ex.Message, False)
        Catch ex As UnauthorizedAccessException
            ShowMsgBox(ex.Message, False)
        End Try
    End Sub

    ''' <summary>
    ''' reads xml file and all settings inside and puts out menu and submenu
    ''' </summary>
    ''' <returns>true if creation was succesfull, false otherwise</returns>
    Private Function CreateMenuesFromXml(ByVal inCreateUnderWhatItem As ToolStripMenuItem) As Boolean
        ' tmpOtherLang names the attribute that is stored as NameOfMenuOtherLanguage on each
        ' created item.
        Dim tmpOtherLang As String
        Dim doc As XmlDocument
        Dim xs As XmlSchema
        Dim rs As XmlReaderSettings
        Dim rdr As XmlReader
        ' Only German and English are paired. Any UI language other than German reads the English
        ' names and takes German as the other language.
        Dim currentLangTag As String = My.Application.UICulture.TwoLetterISOLanguageName
        If currentLangTag = "de" Then
            tmpOtherLang = "en"
        Else
            currentLangTag = "en"
            tmpOtherLang = "de"
        End If
        ' Anything left in this menu goes, so it holds only what the file gives.
        inCreateUnderWhatItem.DropDownItems.Clear()

        ' The flag is set by ShowdownSettingsValidationEventHandler and by the card checks further
        ' down; it is cleared here so a failure from an earlier build does not stop this one.
        _xmlParseErrorOccured = False

        Try
            ' The schema comes from the embedded resource text, not from the copied file in the
            ' user folder; Read reports problems to the handler, while Compile throws
            ' XmlSchemaException, which the catch below handles.
            xs = XmlSchema.Read(New StringReader(My.Resources.showdowns), AddressOf ShowdownSettingsValidationEventHandler)
            Dim xss As New XmlSchemaSet()
            xss.Add(xs)
            xss.Compile()
        Catch ex As XmlSchemaException
            ShowMsgBox(ex.Message, False)
            Return False
        End Try
        ' A schema read error only raised the flag through the handler, so it is checked here
        ' instead of being caught.
        If _xmlParseErrorOccured Then
            Return False
        End If

        rs = New XmlReaderSettings()
        Try
            rs.Schemas.Add(xs)
        Catch ex As XmlSchemaException
            ShowMsgBox(ex.Message, False)
            Return False
        End Try

        rs.ValidationType = ValidationType.Schema
        ' Validation errors in the document reach the same handler and set the flag, which the
        ' read loop below checks after every node.
        AddHandler rs.ValidationEventHandler, AddressOf ShowdownSettingsValidationEventHandler

        Dim documentPath As String = Path.Combine(MakeUserAppDir(), XmlFileName)
        Try
            ' The file was just ensured by MakeUserAppDir; a file missing or a path that cannot be
            ' parsed is still reported and ends the build.
            rdr = XmlReader.Create(documentPath, rs)
        Catch ex As Exception When TypeOf ex Is UriFormatException _
                                     OrElse TypeOf ex Is FileNotFoundException
            ShowMsgBox(ex.Message, False)
            Return False
        End Try

        Try
            ' Parse the file and validate each of the nodes.
            Do While rdr.Read()
                ' The first node that fails validation makes the handler set the flag, so reading
                ' stops at that node; the Finally block still closes the reader on this early
                ' return.
                If _xmlParseErrorOccured Then
                    Return False
                End If
            Loop
        Catch ex As XmlException
            ' Documents that are not well-formed throw rather than reaching the handler, so they
            ' are caught separately.
            ShowMsgBox(ex.Message, False)
            Return False
        Finally
            rdr.Close()
        End Try

        Try
            ' The file is parsed a second time, now into a DOM, because the validating reader
            ' above only checks it and keeps nothing.
            doc = LoadXml()
        Catch ex As Exception When TypeOf ex Is XmlException _
                                         OrElse TypeOf ex Is IOException _
                                         OrElse TypeOf ex Is Security.SecurityException _
                                         OrElse TypeOf ex Is UnauthorizedAccessException _
                                         OrElse TypeOf ex Is FileNotFoundException
            ShowMsgBox(ex.Message, False)
            Return False
        End Try

        ' Every showdown element below a showdowns element is taken in document order, and that
        ' order decides the order of menu items.
        Dim showdownList As XmlNodeList = doc.DocumentElement.SelectNodes("//showdowns/showdown")
        Dim LastItemFrom As ToolStripMenuItem = Nothing
        For counter1 = 0 To showdownList.Count - 1
            ' Cleared per showdown, so an error in one entry only skips that entry and the loop
            ' goes on with the next.
            _xmlParseErrorOccured = False
            Dim evalSetting As New EvalSetting
            Dim showdown As XmlNode = showdownList.Item(counter1)

            Dim items As XmlNodeList = showdown.SelectNodes("child::menu")
            ' The first menu element names the root item and the last names the leaf, so two is
            ' the minimum; fewer skips this showdown with a message carrying its one-based
            ' position.
            If items.Count < 2 Then
                ShowMsgBox(My.Resources.Sprache.xmlAtLeastTwoMenues & Convert.ToString(counter1 + 1, CultureInfo.InvariantCulture), False)
                Continue For
            End If

            For counter = 0 To items.Count - 1
                Dim item As XmlNode = items.Item(counter)
                ' currentLangTag picks the attribute shown as the label; with a German UI the de
                ' attribute is the label and the en attribute is kept as the other-language name.
                Dim nameInCurrentLang As String = item.Attributes.GetNamedItem(currentLangTag).Value
                Dim nameInOtherLang As String = item.Attributes.GetNamedItem(tmpOtherLang).Value
                If counter = 0 Then
                    'the highest showdown item, so here both menues are in one level
                    If nameInCurrentLang <> inCreateUnderWhatItem.Text Then
                        ' A first menu name that differs from the text of the item being filled
                        ' stops this showdown only; later showdowns are still processed.
                        ShowMsgBox(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.xmlHighestMenuError, inCreateUnderWhatItem.Text) & Convert.ToString(counter1 + 1, CultureInfo.InvariantCulture), False)
                        Exit For
                    End If
                    ' LastItemFrom walks down the chain: it starts at the target item, moves into
                    ' each middle menu and finally becomes the parent of the leaf.
                    LastItemFrom = inCreateUnderWhatItem
                    CType(LastItemFrom.DropDown, ToolStripDropDownMenu).ShowImageMargin = False
                    CType(LastItemFrom.DropDown, ToolStripDropDownMenu).ShowCheckMargin = False
                Else
                    ' Example: menus Showdowns, Pairs and AA vs KK give counter 0 as the root
                    ' check, counter 1 as a container and counter 2 as the leaf carrying the card
                    ' data.
                    If counter = items.Count - 1 Then
                        'the last item
                        Dim players As XmlNodeList = showdown.SelectNodes("child::player")
                        ' The player count must lie between 2 and 10, matching the ten seats the
                        ' click handler fills.
                        If players.Count < 2 Or players.Count > 10 Then
                            ShowMsgBox(My.Resources.Sprache.xmlAtLeastTwoPlayerMaxTen & nameInCurrentLang, False)
                            Exit For
                        End If
                        For counter2 = 0 To players.Count - 1
                            Dim cards As XmlNodeList = players(counter2).SelectNodes("child::card")
                            ' More than two cards for a player is an error; fewer are accepted,
                            ' and SetPockets receives the player index, the card name and slot 0
                            ' or 1.
                            If cards.Count > 2 Then
                                _xmlParseErrorOccured = True
                                ShowMsgBox(My.Resources.Sprache.xmlMaxTwoCards & nameInCurrentLang, False)
                                ' This Exit For leaves only the player loop; the flag check after
                                ' that loop then leaves the menu loop as well.
                                Exit For
                            End If
                            For counter3 = 0 To cards.Count - 1
                                Dim attr As XmlNode = cards.Item(counter3).Attributes.GetNamedItem("cardname")
                                If attr Is Nothing Then
                                    _xmlParseErrorOccured = True
                                    ShowMsgBox(My.Resources.Sprache.xmlNoAttrForCard & nameInCurrentLang, False)
                                    ' Leaves the card loop; the two flag checks below carry the
                                    ' exit out through the player loop and the menu loop.
                                    Exit For
                                Else
                                    evalSetting.SetPockets(counter2, attr.Value, counter3)
                                End If
                            Next
                            If _xmlParseErrorOccured Then
                                Exit For
                            End If
                        Next
                        If _xmlParseErrorOccured Then
                            Exit For
                        End If
                        ' Set only after every pocket card was stored, so Spieleranzahl equals the
                        ' number of player elements.
                        evalSetting.Spieleranzahl = players.Count

                        Dim bridge As XmlNodeList = showdown.SelectNodes("child::board")
                        ' At most one board element with at most five cards is allowed; with no
                        ' board element, no board card is set on the EvalSetting.
                        If bridge.Count > 1 Then
                            ShowMsgBox(My.Resources.Sprache.xmlMaxOneBoard & nameInCurrentLang, False)
                            Exit For
                        End If
                        If bridge.Count = 1 Then
                            Dim cards As XmlNodeList = bridge(0).SelectNodes("child::card")
                            If cards.Count > 5 Then
                                ShowMsgBox(My.Resources.Sprache.xmlMaxFiveCards & nameInCurrentLang, False)
                                Exit For
                            End If
                            For counter3 = 0 To cards.Count - 1
                                Dim attr As XmlNode = cards.Item(counter3).Attributes.GetNamedItem("cardname")
                                If attr Is Nothing Then
                                    _xmlParseErrorOccured = True
                                    ShowMsgBox(My.Resources.Sprache.xmlNoAttrForCard & nameInCurrentLang, False)
                                    Exit For
                                Else
                                    ' Board cards go to positions 0 up to 4 in document order.
                                    evalSetting.SetBridgeCard(counter3, attr.Value)
                                End If
                            Next
                            If _xmlParseErrorOccured Then
                                Exit For
                            End If
                        End If

                        Dim deadcards As XmlNodeList = showdown.SelectNodes("child::deadcards")
                        ' Dead cards follow the same pattern as the board, with up to ten cards at
                        ' positions 0 to 9, matching the ten dead-card slots the click handler
                        ' reads.
                        If deadcards.Count > 1 Then
                            ShowMsgBox(My.Resources.Sprache.xmlMaxOneDeadCards & nameInCurrentLang, False)
                            Exit For
                        End If
                        If deadcards.Count = 1 Then
                            Dim cards As XmlNodeList = deadcards(0).SelectNodes("child::card")
                            If cards.Count > 10 Then
                                ShowMsgBox(My.Resources.Sprache.xmlMaxTenCards & nameInCurrentLang, False)
                                Exit For
                            End If
                            For counter3 = 0 To cards.Count - 1
                                Dim attr As XmlNode = cards.Item(counter3).Attributes.GetNamedItem("cardname")
                                If attr Is Nothing Then
                                    _xmlParseErrorOccured = True
                                    ShowMsgBox(My.Resources.Sprache.xmlNoAttrForCard & nameInCurrentLang, False)
                                    Exit For
                                Else
                                    evalSetting.SetDeadCard(counter3, attr.Value)
                                End If
                            Next
                            If _xmlParseErrorOccured Then
                                Exit For
                            End If
                        End If
                        Dim lastMenuItemDropDown As ToolStripDropDown = LastItemFrom.DropDown
                        ' Leaves are looked up by Name, which is set to the label, so a second
                        ' showdown with the same leaf label under the same parent is rejected
                        ' instead of being shown twice.
                        If lastMenuItemDropDown.Items(nameInCurrentLang) IsNot Nothing Then
                            ShowMsgBox(My.Resources.Sprache.xmlSameNameinMenuError & nameInCurrentLang, False)
                            Exit For
                        End If
                        Dim neu As ToolStripMenuItem = CType(lastMenuItemDropDown.Items.Add(nameInCurrentLang), ToolStripMenuItem)
                        neu.Name = nameInCurrentLang
                        ' The other-language label is kept in the Tag next to the card data.
                        evalSetting.NameOfMenuOtherLanguage = nameInOtherLang
                        neu.Tag = evalSetting
                        ' Only leaf items get the click handler, so clicking a container never
                        ' starts a calculation.
                        AddHandler neu.Click, AddressOf SomeInterestinGCombinationsMenuClick
                        CType(lastMenuItemDropDown, ToolStripDropDownMenu).ShowImageMargin = False
                        CType(lastMenuItemDropDown, ToolStripDropDownMenu).ShowCheckMargin = False
                    Else
                        Dim lastMenuItemDropDown As ToolStripDropDown = LastItemFrom.DropDown
                        ' Containers are shared: a middle menu name already present under the
                        ' current parent is reused, so showdowns with the same path end up in the
                        ' same submenu.
                        Dim existingItem As ToolStripItem = lastMenuItemDropDown.Items(nameInCurrentLang)
                        If existingItem IsNot Nothing Then
                            LastItemFrom = CType(existingItem, ToolStripMenuItem)
                        Else
                            LastItemFrom = CType(lastMenuItemDropDown.Items.Add(nameInCurrentLang), ToolStripMenuItem)
                            LastItemFrom.Name = nameInCurrentLang
                            Dim evalSetting2 As New EvalSetting
                            ' Container items also carry an EvalSetting, but with Spieleranzahl -2
                            ' and no cards, instead of a count from 2 to 10.
                            evalSetting2.Spieleranzahl = -2
                            evalSetting2.NameOfMenuOtherLanguage = nameInOtherLang
                            LastItemFrom.Tag = evalSetting2
                            CType(lastMenuItemDropDown, ToolStripDropDownMenu).ShowImageMargin = False
                            CType(lastMenuItemDropDown, ToolStripDropDownMenu).ShowCheckMargin = False
                        End If
                    End If
                End If
            Next
        Next
        ' True means the file validated and loaded; showdowns rejected by the checks above were
        ' reported and skipped, but they do not change the result.
        Return True
    End Function

#End Region

#Region "showdown events"

    ''' <summary>
    ''' handles click events of every interesting combi menu entry
    ''' </summary>
    Friend Sub SomeInterestinGCombinationsMenuClick(ByVal sender As Object, ByVal e As EventArgs)
        ' Ignored while a calculation runs, so the deck and players are not rewritten under it.
        If IsCalculationInProgress() Then Return
        ' The Tag holds the EvalSetting that CreateMenuesFromXml built for this leaf.
        Dim currentXMLSetting As EvalSetting = CType(CType(sender, ToolStripMenuItem).Tag, EvalSetting)

        ' Deck and dead cards are cleared first; then every card of the setting passes through
        ' _cardDeck.DealCard in the order dead cards, board, pockets, and the card DealCard
        ' returns is the one placed.
        _cardDeck.ClearAllCards()
        _formDeadCards.ClearAllDeadCardsAndCurrentDeck()
        For counter = 0 To 9
            Dim card As Common.Card = currentXMLSetting.GetDeadCard(counter)
            card = _cardDeck.DealCard(card)
            _formDeadCards.SetDeadCard(counter, card)
        Next
        For counter = 0 To 4
            Dim card As Common.Card = currentXMLSetting.GetBridgeCardStandard(counter)
            card = _cardDeck.DealCard(card)
            _bridge.SetBridgeCard(counter, card)
        Next
        ' All ten seats get pocket cards from the setting, including seats beyond the player
        ' count, which the state loops below mark as not playing.
        For counter = 0 To 9
            Dim card1 As Common.Card = currentXMLSetting.GetPockets(counter, 0)
            Dim card2 As Common.Card = currentXMLSetting.GetPockets(counter, 1)
            card1 = _cardDeck.DealCard(card1)
            _evalPlayers(counter).SetPocket(card1, 0)

            card2 = _cardDeck.DealCard(card2)
            _evalPlayers(counter).SetPocket(card2, 1)
        Next
        ' For a leaf, this is the player count from 2 to 10 that was checked while building the
        ' menu.
        _nrPlayers = currentXMLSetting.Spieleranzahl

        ' Seats 0 to _nrPlayers - 1 play and the rest sit out; with 3 players, seats 0 to 2 are
        ' InTheGame and seats 3 to 9 are Doesntplay.
        For counter As Integer = 0 To _nrPlayers - 1
            _evalPlayers(counter).SetState = Enums.StateOfPlayer.InTheGame
        Next
        For counter As Integer = _nrPlayers To 9
            _evalPlayers(counter).SetState = Enums.StateOfPlayer.Doesntplay
        Next

        ' Drawn before the calculation starts, so the cards on screen match the settings it works
        ' on.
        DrawBoardAndPlayersCardsFromCurrentSettings()
        ' The number of possible run-outs decides the method: below SimualteIfHigherThanThis,
        ' every combination is enumerated with that exact count; otherwise StartSimulation runs
        ' without it.
        Dim neededRounds As BigInteger = CalculationManager.CalculateNeededPerms(_evalPlayers, _bridge, _nrPlayers, _formDeadCards)
        If neededRounds < Calculation.SimualteIfHigherThanThis Then
            StartEnumeration(neededRounds)
        Else
            StartSimulation()
        End If

    End Sub

    ''' <summary>
    ''' Draws board and cards of players from current settings
    ''' shold be called after current settings are set completely in 
    ''' class variables
    ''' </summary>
    Private Sub DrawBoardAndPlayersCardsFromCurrentSettings()
        Dim counter As Integer
        ' The combo box lists counts from 2 upward, so 2 players selects index 0 and 10 players
        ' selects index 8.
        CmbNumberPlayers.SelectedIndex = _nrPlayers - 2

        For Each player As EvalPlayer In _evalPlayers
            player.OpenMyCards(False)
        Next
        For counter = 0 To 4
            ' Each board position's image is taken from the card stored in the bridge, including
            ' positions the setting left empty.
            _bridge(counter).Image = _bridge.GetBridgeCard(counter).Image
        Next

        ' Seats from 9 down to _nrPlayers are not playing, so their result labels are disabled and
        ' StreichePlayersCards(True) is applied; with 10 players this loop does not run.
        For counter = 9 To _nrPlayers Step -1
            _evalPlayers(counter).WinLabel.Enabled = False
            _evalPlayers(counter).TieLabel.Enabled = False
            _evalPlayers(counter).LostLabel.Enabled = False
            _evalPlayers(counter).StreichePlayersCards(True)
        Next
        ' Playing seats get their labels enabled again, which undoes a disabled state left by an
        ' earlier setup with fewer players.
        For counter = _nrPlayers - 1 To 0 Step -1
            _evalPlayers(counter).WinLabel.Enabled = True
            _evalPlayers(counter).TieLabel.Enabled = True
            _evalPlayers(counter).LostLabel.Enabled = True
        Next
    End Sub

    ''' <summary>
    ''' handles xml validation messengs
    ''' </summary>
    ''' <param name="sender">wanted by valiadation eventhandler</param>
    ''' <param name="e">ValidationEventArgs</param>
    Private Sub ShowdownSettingsValidationEventHandler(ByVal sender As Object, ByVal e As ValidationEventArgs)
        ' Warnings are only shown; errors also set _xmlParseErrorOccured, which the schema and
        ' read steps in CreateMenuesFromXml check in order to stop building.
        If e.Severity = XmlSeverityType.Warning Then
            ShowMsgBox(My.Resources.Sprache.strWarning & e.Message, False)
        ElseIf e.Severity = XmlSeverityType.Error Then
            _xmlParseErrorOccured = True
            ' The message names the showdown menu and the file, so the user knows which file
            ' failed.
            ShowMsgBox(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.xmlParseError, ShowdownsToolStripMenuItem.Text, XmlFileName) & Environment.NewLine & e.Message, False)
        End If
    End Sub

#End Region

#Region "Eventhandlers"

    Private Sub DeleteShowodwnToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        If IsCalculationInProgress() Then Return
        ' The dialog receives the showdown menu to choose entries from, and this form as its
        ' second argument.
        Dim fdel As New FormDeleteShowdown(ShowdownsToolStripMenuItem, Me)
        fdel.ShowDialog()
        If fdel.DialogResult = DialogResult.OK Then
            ' Only an OK result removes anything from the file.
            DeleteShowDownFromXml(fdel.ChosenStringList)
        End If
        fdel.Dispose()
        ' The menu is rebuilt from the file after either result, so after this handler it shows
        ' what the file holds.
        CreateMenuesFromXml(ShowdownsToolStripMenuItem)
    End Sub

    Private Sub SaveShowodwnToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        If IsCalculationInProgress() Then Return
        Dim fsave As New FormSaveShowdown(ShowdownsToolStripMenuItem)
        fsave.ShowDialog()
        If fsave.DialogResult = DialogResult.OK Then
            Dim newContainerNameEnr As String = fsave.NewContainerNameEn
            Dim newContainerNameDe As String = fsave.NewContainerNameDe
            Dim chosenNameEnr As String = fsave.ChosenNameEn
            Dim chosenNameDe As String = fsave.ChosenNameDe
            Dim selectedMenu As ToolStripMenuItem = fsave.SelectedMenu

            ' The English and German names of the entry and of a possibly new container, plus the
            ' chosen parent menu, are read from the dialog before it is disposed.
            AddShowdownToXml(chosenNameEnr, chosenNameDe, newContainerNameEnr, newContainerNameDe, selectedMenu)
        End If
        fsave.Dispose()
        ' Rebuilt as after deleting, so a saved showdown shows up in the menu at once.
        CreateMenuesFromXml(ShowdownsToolStripMenuItem)
    End Sub

#End Region

#Region "Callbacks from Calculationmanager"

    ''' <summary>
    ''' gets called if calculation was canceled by user
    ''' </summary>
    Friend Sub CalculationCanceled() Implements ICalculation.CalculationCanceled
        ' When the form is quitting, it closes only once the manager reports no work left;
        ' otherwise, under the same condition, the display is reset for the next run.
        If _evalWantsToQuit Then
            If Not _calculationManager.StillBusy() Then
                Close()
            End If
        Else
            If Not _calculationManager.StillBusy() Then
                LblTimeNeeded.Visible = False
                LblEnd.Visible = False
                EnDisableButtons(True)
                ' Progress goes back to zero and the buttons are enabled again.
                PrgEvaluator.Value = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' gets called if calculation was unrecoverably aborted because of error
    ''' </summary>
    ''' <param name="inErrorMessage">Message what happened and why calculation stopped</param>
    Friend Sub CalculationError(ByVal inErrorMessage As String) Implements ICalculation.CalculationError
        ShowMsgBox(inErrorMessage, False)
        ' Cancel is set before closing, so whoever opened this form sees that the evaluation did
        ' not finish.
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    Friend Sub UpdateProgressBar() Implements ICalculation.UpdateProgressBar
        'update progressbar
        Dim tmpOverallDone As ULong
        ' Adds up the rounds that each started thread has reported as done.
        For counter = 0 To Convert.ToInt32(_calculationManager.ThreadsStarted, CultureInfo.InvariantCulture)
            tmpOverallDone += _calculationManager.GetRoundsDone()(counter)
        Next

        ' Gives the share of the needed rounds that is done as a percentage; for example, 250 of
        ' 1000 gives 25, which becomes the bar value.
        Dim percentFromTicks As Integer = Convert.ToInt32(tmpOverallDone / _calculationManager.NeededPerms * 100, CultureInfo.InvariantCulture)
        PrgEvaluator.Value = percentFromTicks
    End Sub

    ''' <summary>
    ''' gets called if calculation was successfully finished
    ''' </summary>
    Friend Sub CalculationCompleted() Implements ICalculation.CalculationCompleted
        ' DateTime ticks are 100 ns units, so runtime is the elapsed calculation time in those
        ' units.
        Dim runtime As Long = DateTime.Now.Ticks - _calculationManager.StartOfCalc
        Dim winTieOverAll(,) As ULong = _calculationManager.GetWinTieOverAll()
        Dim counter As Integer
        For counter = 0 To _nrPlayers - 1
            With _evalPlayers(counter)
                .WinNumeric = winTieOverAll(counter, 0)
                .TieNumeric = winTieOverAll(counter, 1)
                ' Losses are what remains after wins and ties; for example, 1000 rounds with 400
                ' wins and 50 ties leave 550 losses.
                .LostNumeric = _calculationManager.NeededPerms - winTieOverAll(counter, 0) - winTieOverAll(counter, 1)
            End With
        Next
        For counter = 0 To _nrPlayers - 1
            ' Dividing by one hundredth of the rounds gives a percentage: 400 wins of 1000 rounds
            ' is 400 / 10 = 40.
            _evalPlayers(counter).WinPercentage = Convert.ToSingle(_evalPlayers(counter).WinNumeric / (_calculationManager.NeededPerms / 100))
            _evalPlayers(counter).TiePercentage = Convert.ToSingle(_evalPlayers(counter).TieNumeric / (_calculationManager.NeededPerms / 100))
            ' The loss percentage is derived as the remainder, so the three values add up to 100.
            _evalPlayers(counter).LostPercentage = 100 - _evalPlayers(counter).WinPercentage - _evalPlayers(counter).TiePercentage
            _evalPlayers(counter).PrintMyResults()
        Next

        LblTimeNeeded.Text = My.Resources.Sprache.strReady
        ' The guard skips the rate when no ticks passed, which avoids a division by zero.
        If runtime > 0 Then
            ' Ten million ticks make a second, so 2,000,000 rounds in 20,000,000 ticks show as
            ' 1,000,000 games per second.
            LblTimeNeeded.Text += " (" & Convert.ToString(Convert.ToInt32(_calculationManager.NeededPerms / (runtime / 10000000.0), CultureInfo.InvariantCulture), CultureInfo.InvariantCulture) & " " & My.Resources.Sprache.strGamesPerSecond & ")"
        End If
        LblEnd.Visible = False
        PrgEvaluator.Value = 0
        EnDisableButtons(True)
    End Sub


#End Region

#Region "Designer Stuff"

#Region "Assigned elements from designer code"
#End Region

#End Region

End Class
End Namespace

' Offline game options dialog that extends the shared options form with display switches, per-seat
' pocket card settings and a dealer choice. For each of ten seats it keeps a mode (0 random, 1
' bottom, 2 top, 3 always deal two chosen cards), a top and a bottom number, and two chosen cards
' in working arrays. CmbPlayersHoles selects which seat the radios, number boxes and card pictures
' show and edit. On Shown the combos are filled, a fresh deck is made, and saved data is loaded
' into the arrays and controls; SetCurrentUsersChoiceInDataClass writes them back. Chosen cards
' are dealt out of _cardDeck and replaced ones are given back, so the deck passed to the card
' chooser tracks which cards are already assigned.
Imports System.Globalization
Imports Meltania.My.Resources
Imports Meltania.Common
Imports Meltania.Common.Forms
Imports Meltania.Evaluator
Imports Meltania.Exceptions
Imports Meltania.Gameplay.Players

Namespace Gameplay.Forms
Friend Class FormOfflineOptions
    Inherits FormOptions
    Implements IFormOfflineOptions

    ''' <summary>
    ''' Card pictures built in code; clicking one picks the first or second card for the selected
    ''' seat.
    ''' </summary>
    Private ReadOnly _imgPocket1, _imgPocket2 As CardPictureBox
    Private _cardDeck As CardDeck
    ''' <summary>
    ''' Set by the OK button from the dealer combo or through the NewDealer property, and reselected
    ''' in the combo each time the form is shown.
    ''' </summary>
    Private _newDealer As TablePlayer
    ''' <summary>
    ''' Chosen cards indexed by (seat 0-9, card 0-1); replaced by the saved array in
    ''' SetSavedDataToUserChoices.
    ''' </summary>
    Private _tempAlwaysPocketsChosen(9, 1) As Card
    ''' <summary>
    ''' Mode per seat as written by the radio handlers: 0 random, 1 bottom, 2 top, 3 always deal;
    ''' any other value throws InternalErrorException where it is read.
    ''' </summary>
    Private _tempPocketsCheat(9) As Byte
    ''' <summary>
    ''' Per seat, column 0 holds the NumTop value and column 1 the NumBottom value.
    ''' </summary>
    Private _tempTopBottomPer(9, 1) As Byte

    Friend Sub New(ByVal inPlayers As List(Of TablePlayer))
        MyBase.New(inPlayers)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        _imgPocket1 = New CardPictureBox
        _imgPocket2 = New CardPictureBox


        ' Both pictures are docked to fill their cells, column 0 and column 1 of row 0 in
        ' TableLayoutPanelAlwaysPockets.
        With _imgPocket1
            .Size = New System.Drawing.Size(87, 126)
            .Name = "imgPocket1"
            .SizeMode = PictureBoxSizeMode.Zoom
            .Dock = DockStyle.Fill
        End With

        TableLayoutPanelAlwaysPockets.Controls.Add(_imgPocket1, 0, 0)
        AddHandler _imgPocket1.Click, AddressOf Me.imgPocket1_Click
        AddHandler _imgPocket1.MouseHover, AddressOf Me.Playerspockets_MouseHover

        With _imgPocket2
            .Size = New System.Drawing.Size(87, 126)
            .Name = "imgPocket2"
            .SizeMode = PictureBoxSizeMode.Zoom
            .Dock = DockStyle.Fill
        End With

        TableLayoutPanelAlwaysPockets.Controls.Add(_imgPocket2, 1, 0)
        AddHandler _imgPocket2.Click, AddressOf Me.imgPocket2_Click
        AddHandler _imgPocket2.MouseHover, AddressOf Me.Playerspockets_MouseHover
    End Sub

    ''' <summary>
    ''' Picks the first card for the seat selected in CmbPlayersHoles; on Cancel nothing changes.
    ''' The previous choice goes back into the deck before the new card is dealt, so only the
    ''' current choice counts as taken.
    ''' </summary>
    Private Sub imgPocket1_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim tempDialog As New FromChooseCard(_cardDeck, Sprache.strHeadLineAlwaysPocket + " #1")

        If tempDialog.ShowDialog = DialogResult.OK Then
            Dim tempCard = tempDialog.GetCard

            _cardDeck.GiveCardBackToDeck(_tempAlwaysPocketsChosen(CmbPlayersHoles.SelectedIndex, 0))

            _tempAlwaysPocketsChosen(CmbPlayersHoles.SelectedIndex, 0) = tempCard
            _imgPocket1.Image = tempCard.Image
            ' Only cards whose default property read with True is not negative are dealt out of
            ' the deck; SetSavedDataToUserChoices skips the value -1 in the same way.
            If tempCard(True) >= 0 Then
                _cardDeck.DealCard(tempCard)
            End If
        End If

        tempDialog.Dispose()
    End Sub

    ''' <summary>
    ''' Same as the first picture, for card index 1 of the selected seat.
    ''' </summary>
    Private Sub imgPocket2_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim tempDialog As New FromChooseCard(_cardDeck, Sprache.strHeadLineAlwaysPocket + " #2")

        If tempDialog.ShowDialog = DialogResult.OK Then
            Dim tempCard = tempDialog.GetCard

            _cardDeck.GiveCardBackToDeck(_tempAlwaysPocketsChosen(CmbPlayersHoles.SelectedIndex, 1))

            _tempAlwaysPocketsChosen(CmbPlayersHoles.SelectedIndex, 1) = tempCard
            _imgPocket2.Image = tempCard.Image
            If tempCard(True) >= 0 Then
                _cardDeck.DealCard(tempCard)
            End If
        End If

        tempDialog.Dispose()
    End Sub

    ''' <summary>
    ''' Shared by both pictures; the tooltip names the seat currently selected in CmbPlayersHoles.
    ''' </summary>
    Private Sub Playerspockets_MouseHover(ByVal sender As System.Object, ByVal e As EventArgs)
        ToolTip2.SetToolTip(CType(sender, Control),
                            Sprache.strAlwaysPockets + " " + _
                            CmbPlayersHoles.Text + " " + _
                            Sprache.strAlwaysPockets2)
    End Sub

    ''' <summary>
    ''' Each showing rebuilds both combos and a new deck, then reloads SavedData into the working
    ''' arrays and controls.
    ''' </summary>
    Private Sub FormOptions_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Shown
        CmbPlayersHoles.Items.Clear()
        CmbDealer.Items.Clear()

        _cardDeck = New CardDeck

        'Fills the combos in Tab "Always Pockets"
        For i = 0 To 9
            ' The dealer combo lists only seats whose state is not Doesntplay, while the seat
            ' combo lists all ten, so its index equals the seat index used in the arrays.
            If Players(i).GetStateOfPlayer <> Enums.StateOfPlayer.Doesntplay Then
                CmbDealer.Items.Add(Players(i).NameofPlayer)
            End If
            CmbPlayersHoles.Items.Add(Players(i).NameofPlayer)
        Next
        ' The handler is detached while index 0 is set, so ChangeIndexCmbPlayersHole does not read
        ' the working arrays before SetSavedDataToUserChoices has loaded them. Index 0 must be set
        ' first because loading indexes the arrays by SelectedIndex, and _cardDeck must already
        ' exist because loading clears and deals it.
        RemoveHandler CmbPlayersHoles.SelectedIndexChanged, AddressOf cmbPlayersHoles_SelectedIndexChanged
        CmbPlayersHoles.SelectedIndex = 0
        SetSavedDataToUserChoices(SavedData)
        AddHandler CmbPlayersHoles.SelectedIndexChanged, AddressOf cmbPlayersHoles_SelectedIndexChanged


        ' Restores the dealer picked earlier by the OK button, matched by name.
        If Not _newDealer Is Nothing Then
            CmbDealer.SelectedItem = _newDealer.NameofPlayer
        End If
    End Sub

    ''' <summary>
    ''' Each radio handler acts only on becoming checked and records its mode for the selected seat;
    ''' the number boxes are enabled only for the mode they belong to.
    ''' </summary>
    Private Sub radRandomHoles_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles RadRandomHoles.CheckedChanged
        If RadRandomHoles.Checked Then
            NumTop.Enabled = False
            NumBottom.Enabled = False

            _tempPocketsCheat(CmbPlayersHoles.SelectedIndex) = 0
        End If
    End Sub

    Private Sub radBottom_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles RadBottom.CheckedChanged
        If RadBottom.Checked Then
            NumTop.Enabled = False
            NumBottom.Enabled = True

            _tempPocketsCheat(CmbPlayersHoles.SelectedIndex) = 1
        End If
    End Sub

    Private Sub radTop_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles RadTop.CheckedChanged
        If RadTop.Checked Then
            NumTop.Enabled = True
            NumBottom.Enabled = False

            _tempPocketsCheat(CmbPlayersHoles.SelectedIndex) = 2
        End If
    End Sub

    ''' <summary>
    ''' Select Case on the Boolean with named constants: unchecking grays and disables both
    ''' pictures; checking shows them in colour, enables them, disables both number boxes and
    ''' records mode 3.
    ''' </summary>
    Private Sub radAlwaysDeal_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles RadAlwaysDeal.CheckedChanged
        Const taken As Boolean = True
        Const neverDrawn As Boolean = False

        Select Case RadAlwaysDeal.Checked
            Case neverDrawn
                _imgPocket1.SetGrayImage( _
                                         _tempAlwaysPocketsChosen( _
                                                                  CmbPlayersHoles.SelectedIndex,
                                                                  0).Image)
                _imgPocket1.Enabled = False

                _imgPocket2.SetGrayImage( _
                                         _tempAlwaysPocketsChosen( _
                                                                  CmbPlayersHoles.SelectedIndex, _
                                                                  1).Image)
                _imgPocket2.Enabled = False
            Case taken
                NumTop.Enabled = False
                NumBottom.Enabled = False

                _imgPocket1.Image = _
                    _tempAlwaysPocketsChosen(CmbPlayersHoles.SelectedIndex, 0).Image
                _imgPocket1.Enabled = True

                _imgPocket2.Image = _
                    _tempAlwaysPocketsChosen(CmbPlayersHoles.SelectedIndex, 1).Image
                _imgPocket2.Enabled = True

                _tempPocketsCheat(CmbPlayersHoles.SelectedIndex) = 3
        End Select

    End Sub

    ''' <summary>
    ''' Shows the stored settings of a seat; the only caller passes CmbPlayersHoles.SelectedIndex,
    ''' which the body also reads directly. Setting the number boxes and a radio fires their
    ''' handlers, which write the same values back for the current seat. NumericUpDown throws if a
    ''' stored number lies outside its Minimum and Maximum.
    ''' </summary>
    Private Sub ChangeIndexCmbPlayersHole(ByVal inIndex As Integer)
        NumTop.Value = _tempTopBottomPer(CmbPlayersHoles.SelectedIndex, 0)
        NumBottom.Value = _tempTopBottomPer(CmbPlayersHoles.SelectedIndex, 1)

        ' Modes 0 to 2 show the chosen cards grayed; only mode 3 shows them normally.
        Select Case _tempPocketsCheat(inIndex)
            Case 0
                RadRandomHoles.Checked = True

                _imgPocket1.SetGrayImage( _
                                         _tempAlwaysPocketsChosen( _
                                                                  CmbPlayersHoles.SelectedIndex,
                                                                  0).Image)
                _imgPocket2.SetGrayImage( _
                                         _tempAlwaysPocketsChosen( _
                                                                  CmbPlayersHoles.SelectedIndex, _
                                                                  1).Image)
            Case 1
                RadBottom.Checked = True

                _imgPocket1.SetGrayImage( _
                                         _tempAlwaysPocketsChosen( _
                                                                  CmbPlayersHoles.SelectedIndex,
                                                                  0).Image)
                _imgPocket2.SetGrayImage( _
                                         _tempAlwaysPocketsChosen( _
                                                                  CmbPlayersHoles.SelectedIndex, _
                                                                  1).Image)
            Case 2
                RadTop.Checked = True

                _imgPocket1.SetGrayImage( _
                                         _tempAlwaysPocketsChosen( _
                                                                  CmbPlayersHoles.SelectedIndex,
                                                                  0).Image)
                _imgPocket2.SetGrayImage( _
                                         _tempAlwaysPocketsChosen( _
                                                                  CmbPlayersHoles.SelectedIndex, _
                                                                  1).Image)
            Case 3
                RadAlwaysDeal.Checked = True

                _imgPocket1.Image = _tempAlwaysPocketsChosen(CmbPlayersHoles.SelectedIndex, 0).Image
                _imgPocket2.Image = _tempAlwaysPocketsChosen(CmbPlayersHoles.SelectedIndex, 1).Image
            Case Else
                Throw New InternalErrorException(Sprache.strIntWrongCheatHoles)
        End Select
    End Sub

    Private Sub cmbPlayersHoles_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CmbPlayersHoles.SelectedIndexChanged
        ChangeIndexCmbPlayersHole(CmbPlayersHoles.SelectedIndex)
    End Sub

    Private Sub numBottom_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles NumBottom.ValueChanged
        ' A negative index means nothing is selected yet, so there is no seat to store for. CByte
        ' rounds the decimal and throws OverflowException above 255.
        If _
            Not CmbPlayersHoles.SelectedIndex < 0 Then _
            _tempTopBottomPer(CmbPlayersHoles.SelectedIndex, 1) = CByte(NumBottom.Value)
    End Sub

    Private Sub numTop_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles NumTop.ValueChanged
        If _
            Not CmbPlayersHoles.SelectedIndex < 0 Then _
            _tempTopBottomPer(CmbPlayersHoles.SelectedIndex, 0) = CByte(NumTop.Value)
    End Sub

    ''' <summary>
    ''' Takes the first seat, in seat order, whose name equals the dealer combo text; with no match
    ''' _newDealer keeps its value. Convert.ToString turns an empty selection into an empty string.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnOk.Click
        For i = 0 To 9
            If Players(i).NameofPlayer = Convert.ToString(CmbDealer.SelectedItem, CultureInfo.InvariantCulture) Then
                _newDealer = Players(i)
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Loads saved options into the controls and working arrays for the seat currently selected,
    ''' which must be a valid index.
    ''' </summary>
    Protected Overrides Sub SetSavedDataToUserChoices(ByVal inFormOptionsData As OptionsData)
        MyBase.SetSavedDataToUserChoices(inFormOptionsData)

        ChkShowLuck.Checked = inFormOptionsData.ShowLuck
        ChkPeeking.Checked = inFormOptionsData.PeekingAllowed
        ChkOpenHanded.Checked = inFormOptionsData.OpenHanded
        ChkShowAgainButton.Checked = inFormOptionsData.ShowAgain
        ChkAdvise.Checked = inFormOptionsData.ShowAdvise

        ' Clearing all radios first makes the one set below really change, so its CheckedChanged
        ' runs even if it was already checked; the handlers ignore the unchecking.
        RadRandomHoles.Checked = False
        RadBottom.Checked = False
        RadTop.Checked = False
        RadAlwaysDeal.Checked = False

        ' The working arrays are taken from the saved data before the radio is set, so the mode
        ' the radio handler writes lands in the loaded array.
        _tempPocketsCheat = inFormOptionsData.GetPocketsCheat
        _tempTopBottomPer = inFormOptionsData.GetTopBottomPercentage
        _tempAlwaysPocketsChosen = inFormOptionsData.GetAlwaysPocketsChosen

        Select Case inFormOptionsData.GetPocketsCheat(
            )(CmbPlayersHoles.SelectedIndex)
            Case 0
                RadRandomHoles.Checked = True
            Case 1
                RadBottom.Checked = True
            Case 2
                RadTop.Checked = True
            Case 3
                RadAlwaysDeal.Checked = True
            Case Else
                Throw New InternalErrorException(Sprache.strIntWrongCheatHoles)
        End Select

        NumTop.Value = inFormOptionsData.GetTopBottomPercentage()(CmbPlayersHoles.SelectedIndex, 0)
        NumBottom.Value = inFormOptionsData.GetTopBottomPercentage()(CmbPlayersHoles.SelectedIndex, 1)

        ' Rebuilds which cards are taken: every chosen card of all ten seats, except those reading
        ' -1, is dealt out of the fresh deck. Example: seat 2 holding two chosen cards leaves the
        ' deck without those two.
        _cardDeck.ClearAllCards()

        For i = 0 To 9
            For a = 0 To 1
                If _tempAlwaysPocketsChosen(i, a)(True) <> -1 Then
                    _cardDeck.DealCard(_tempAlwaysPocketsChosen(i, a))
                End If
            Next
        Next

        _imgPocket1.Image = inFormOptionsData.GetAlwaysPocketsChosen()(CmbPlayersHoles.SelectedIndex, 0).Image
        _imgPocket2.Image = inFormOptionsData.GetAlwaysPocketsChosen()(CmbPlayersHoles.SelectedIndex, 1).Image
        ' Pictures are grayed for every mode except always deal.
        If Not RadAlwaysDeal.Checked Then
            _imgPocket1.SetGrayImage(_imgPocket1.Image)
            _imgPocket2.SetGrayImage(_imgPocket2.Image)
        End If
    End Sub

    ''' <summary>
    ''' Writes the checkboxes and the three working arrays into the data object after the base class
    ''' has written its own part.
    ''' </summary>
    Protected Overrides Sub SetCurrentUsersChoiceInDataClass(
        ByVal inFormOptionsData As OptionsData)

        MyBase.SetCurrentUsersChoiceInDataClass(inFormOptionsData)

        inFormOptionsData.ShowLuck = ChkShowLuck.Checked
        inFormOptionsData.PeekingAllowed = ChkPeeking.Checked
        inFormOptionsData.OpenHanded = ChkOpenHanded.Checked
        inFormOptionsData.ShowAgain = ChkShowAgainButton.Checked
        inFormOptionsData.ShowAdvise = ChkAdvise.Checked

        inFormOptionsData.SetPocketsCheat(_tempPocketsCheat)
        inFormOptionsData.SetTopBottomPercentage(_tempTopBottomPer)
        inFormOptionsData.SetAlwaysPocketsChosen(_tempAlwaysPocketsChosen)
    End Sub

#Region "IFormOfflineOptions Members"

    ''' <summary>
    ''' Interface members read from SavedData rather than from the controls. This one returns the
    ''' chosen card for seat inPlayerNr (0-9) and card inCardNr (0-1).
    ''' </summary>
    Private ReadOnly Property Item( _
        ByVal inPlayerNr As Integer, ByVal inCardNr As Integer) As Card Implements IFormOfflineOptions.GetAlwaysPocketsChosen
        Get
            Return SavedData.GetAlwaysPocketsChosen()(inPlayerNr,
                                                      inCardNr)
        End Get
    End Property

    ''' <summary>
    ''' Holds the dealer chosen with the OK button; Nothing until one is chosen or set.
    ''' </summary>
    Private Property NewDealer As TablePlayer Implements IFormOfflineOptions.NewDealer
        Get
            Return _newDealer
        End Get
        Set(ByVal value As TablePlayer)
            _newDealer = value
        End Set
    End Property

    Private ReadOnly Property ShowDetailBox As Boolean _
        Implements IFormOfflineOptions.ShowDetailBox
        Get
            Return SavedData.ShowAdvise
        End Get
    End Property

    Private Function GetTopBottomPercentage() As Byte(,) _
        Implements IFormOfflineOptions.GetTopBottomPercentage
        Return SavedData.GetTopBottomPercentage
    End Function

    Private Function GetPocketsCheat() As Byte() _
        Implements _
            IFormOfflineOptions _
                .GetPocketsCheat
        Return SavedData.GetPocketsCheat
    End Function

    Private ReadOnly Property PeekingAllowed() As Boolean _
        Implements IFormOfflineOptions.PeekingAllowed
        Get
            Return SavedData.PeekingAllowed
        End Get
    End Property

    Private ReadOnly Property ShowLuck() As Boolean _
        Implements IFormOfflineOptions.ShowLuck
        Get
            Return SavedData.ShowLuck
        End Get
    End Property

    Private ReadOnly Property OpenHanded As Boolean _
        Implements IFormOfflineOptions.OpenHanded
        Get
            Return SavedData.OpenHanded
        End Get
    End Property

    Private ReadOnly Property ShowAgain As Boolean _
        Implements IFormOfflineOptions.ShowAgain
        Get
            Return SavedData.ShowAgain
        End Get
    End Property

#End Region
End Class
End Namespace

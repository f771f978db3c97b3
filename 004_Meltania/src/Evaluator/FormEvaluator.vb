' Sets up a poker showdown evaluator window and starts win/tie/loss calculations for the seats it
' holds. Each constructor first runs InitializeComponent and then CommonConstructorCalls, which
' creates one EvalPlayer per seat wired to its result labels, the shared CardDeck and the
' dead-card form. Then it builds the EvalBridge of board cards. The table constructor copies known
' board and pocket cards into that deck and those players. It then chooses full enumeration or
' random simulation from the size of the card space. The click handlers turn a clicked card
' control's name into a seat and card index for CardClicked.
Imports System.Globalization
Imports System.Numerics
Imports Meltania.Common
Imports Meltania.Enums
Imports Meltania.Gameplay.Players

Namespace Evaluator
Partial Friend Class FormEvaluator
    Inherits Form
    Implements ICalculation

    ''' <summary>
    ''' Per-seat result labels. CommonConstructorCalls finds each seat's win, tie and lost labels by
    ''' name rather than through these fields.
    ''' </summary>
    Private WithEvents LblWin7 As System.Windows.Forms.Label
    Private WithEvents LblTie7 As System.Windows.Forms.Label
    Private WithEvents LblLost7 As System.Windows.Forms.Label
    Private WithEvents PnlOpp4 As System.Windows.Forms.Panel
    Private WithEvents LblWin4 As System.Windows.Forms.Label
    Private WithEvents LblTie4 As System.Windows.Forms.Label
    Private WithEvents LblLost4 As System.Windows.Forms.Label
    Private WithEvents PnlOpp3 As System.Windows.Forms.Panel
    Private WithEvents LblWin3 As System.Windows.Forms.Label
    Private WithEvents LblTie3 As System.Windows.Forms.Label
    Private WithEvents LblLost3 As System.Windows.Forms.Label
    Private WithEvents PnlOpp2 As System.Windows.Forms.Panel
    Private WithEvents LblWin2 As System.Windows.Forms.Label
    Private WithEvents LblTie2 As System.Windows.Forms.Label
    Private WithEvents LblLost2 As System.Windows.Forms.Label
    Private WithEvents PnlOpp5 As System.Windows.Forms.Panel
    Private WithEvents LblWin5 As System.Windows.Forms.Label
    Private WithEvents LblTie5 As System.Windows.Forms.Label
    Private WithEvents LblLost5 As System.Windows.Forms.Label
    Private WithEvents PnlOpp6 As System.Windows.Forms.Panel
    Private WithEvents LblWin6 As System.Windows.Forms.Label
    Private WithEvents LblTie6 As System.Windows.Forms.Label
    Private WithEvents LblLost6 As System.Windows.Forms.Label
    Private WithEvents GrpBridge As System.Windows.Forms.GroupBox
    Private WithEvents TableLayoutPanelBridge As System.Windows.Forms.TableLayoutPanel
    Private WithEvents Btnclearbridge As System.Windows.Forms.Button
    Private WithEvents ToolTipEval As System.Windows.Forms.ToolTip

    Private WithEvents CultureManagerEvalForm As Infralution.Localization.CultureManager

    ''' <summary>
    ''' The picture box for each [seat, pocket slot] pair, with seats 0 to 9 and slots 0 and 1. It
    ''' is filled at the end of CommonConstructorCalls.
    ''' </summary>
    Private ReadOnly _playersCardPictureBoxes As CardPictureBox(,) = New CardPictureBox(9, 1) {}
    ''' <summary>
    ''' Ten seats, created in CommonConstructorCalls before either constructor fills or reads them.
    ''' </summary>
    Private ReadOnly _evalPlayers As EvalPlayer() = New EvalPlayer(9) {}

    'Designer
    Friend Sub New()
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
        ' Fügen Sie Eines der Initialisierung folgende Initialisierungen hinzu.
        CommonConstructorCalls()
        ' With no table bridge passed (Nothing), the board starts empty and all ten seats stay
        ' available for manual entry.
        _bridge = New EvalBridge(_bridge0, _bridge1, _bridge2, _bridge3, _bridge4, Nothing)

        _nrPlayers = 10
        ' Both constructors count this window as an open showdown calculation.
        FormWelcome.IncrementOpenShowdownCalcs()
        CmbNumberPlayers.SelectedIndex = 8
    End Sub

    Friend Sub New(inNumberOfPlayers As Integer, inPlayers As IReadOnlyList(Of TablePlayer), inBridge As Bridge, inOptOpenHanded As Boolean)
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
        ' Fügen Sie Eines der Initialisierung folgende Initialisierungen hinzu.
        CommonConstructorCalls()

        ' The board slots are seeded from the table's bridge.
        _bridge = New EvalBridge(_bridge0, _bridge1, _bridge2, _bridge3, _bridge4, inBridge)

        ' Board cards are dealt out of _cardDeck, and known pocket cards below, so the deck given
        ' to the calculation reflects cards already in use.
        For i = 0 To 4
            _cardDeck.DealCard(_bridge.GetBridgeCard(i))
        Next

        Dim j = 0
        _nrPlayers = inNumberOfPlayers
        For i = 0 To 9
            Dim helpPlayer = inPlayers(i)
            ' A seat is copied only when it is playing and has not folded. Without the open-handed
            ' option, only seat 0 qualifies. For example, with the option off and seat 0 playing,
            ' only seat 0's pockets reach _evalPlayers(0).
            If Not (helpPlayer.GetStateOfPlayer = StateOfPlayer.Doesntplay Or helpPlayer.GetStateOfPlayer = StateOfPlayer.Folded) AndAlso Not (i > 0 And inOptOpenHanded = False) Then
                For splP = 0 To 1
                    ' A pocket card reading -1 under (True) is skipped, so that slot stays empty.
                    If helpPlayer.GetPocket(splP)(True) <> -1 Then
                        _evalPlayers(j).SetState = StateOfPlayer.InTheGame
                        _evalPlayers(j).SetPocket(helpPlayer.GetPocket(splP), splP)
                        _cardDeck.DealCard(helpPlayer.GetPocket(splP))
                    End If
                Next
                ' j advances once per copied seat, so the copied seats are packed from index 0
                ' without gaps.
                j += 1
            End If
        Next

        ' Seats from inNumberOfPlayers onward are marked as not playing, whatever was copied into
        ' them.
        For i = inNumberOfPlayers To 9
            _evalPlayers(i).SetState = StateOfPlayer.Doesntplay
        Next
        DrawBoardAndPlayersCardsFromCurrentSettings()

        FormWelcome.IncrementOpenShowdownCalcs()
        ' The dead-card form is passed as Nothing here, unlike the button path in
        ' StartEnumeration.
        Dim tempNeededPerms As BigInteger = CalculationManager.CalculateNeededPerms(_evalPlayers, _bridge, inNumberOfPlayers, Nothing)
        ' Enumeration is used when the permutation count is below the threshold; otherwise
        ' sampling runs with the count in TxtIterations.
        If tempNeededPerms < Calculation.SimualteIfHigherThanThis Then
            StartEnumeration(tempNeededPerms)
        Else
            StartSimulation()
        End If
    End Sub

    ''' <summary>
    ''' Must run after InitializeComponent, because it looks up designer labels and reads designer
    ''' picture box fields.
    ''' </summary>
    Private Sub CommonConstructorCalls()
        _dragDropCard = Nothing
        _cardDeck = New CardDeck
        _evalWantsToQuit = False
        _mouseIsDown = False
        CreateCardPictureBoxes()

        For i = 0 To 9
            Dim ret As String = Convert.ToString(i, CultureInfo.InvariantCulture)
            ' Controls.Find searches nested containers and matches names without regard to case.
            ' The first match is taken, so each seat 0 to 9 needs a label named lblWin, lblTie and
            ' lblLost plus its digit.
            Dim lblWin As Label = DirectCast(Controls.Find("lblWin" + ret, True)(0), Label)
            Dim lblTie As Label = DirectCast(Controls.Find("lblTie" + ret, True)(0), Label)
            Dim lblLost As Label = DirectCast(Controls.Find("lblLost" + ret, True)(0), Label)
            _evalPlayers(i) = New EvalPlayer(i, lblWin, lblTie, lblLost)
            AddHandler _evalPlayers(i).StreicheKartenDurchEvent, AddressOf OnStreicheKartenDurch
            AddHandler _evalPlayers(i).SetImageOnPlayersCardEvent, AddressOf SetImageOnPlayersCard
        Next

        'Dropdown showdown-menu
        Dim menu As New ToolStripDropDownMenu
        menu.ShowImageMargin = False
        menu.ShowCheckMargin = False
        Dim miSave As ToolStripItem = menu.Items.Add(My.Resources.Sprache.strSaveShowdown)
        AddHandler miSave.Click, AddressOf SaveShowodwnToolStripMenuItem_Click
        Dim miDelete As ToolStripItem = menu.Items.Add(My.Resources.Sprache.strDeleteShowdown)
        AddHandler miDelete.Click, AddressOf DeleteShowodwnToolStripMenuItem_Click
        FileToolStripMenuItem.DropDown = menu
        ' If the showdown menus cannot be built from XML, saving and deleting showdowns are
        ' disabled.
        If Not CreateMenuesFromXml(ShowdownsToolStripMenuItem) Then
            miSave.Enabled = False
            miDelete.Enabled = False
        End If

        ' The dead-card form works on the same deck instance as the calculations.
        _formDeadCards = New FormDeadCards(_cardDeck)

        _playersCardPictureBoxes(0, 0) = _opp01
        _playersCardPictureBoxes(0, 1) = _opp02
        _playersCardPictureBoxes(1, 0) = _opp11
        _playersCardPictureBoxes(1, 1) = _opp12
        _playersCardPictureBoxes(2, 0) = _opp21
        _playersCardPictureBoxes(2, 1) = _opp22
        _playersCardPictureBoxes(3, 0) = _opp31
        _playersCardPictureBoxes(3, 1) = _opp32
        _playersCardPictureBoxes(4, 0) = _opp41
        _playersCardPictureBoxes(4, 1) = _opp42
        _playersCardPictureBoxes(5, 0) = _opp51
        _playersCardPictureBoxes(5, 1) = _opp52
        _playersCardPictureBoxes(6, 0) = _opp61
        _playersCardPictureBoxes(6, 1) = _opp62
        _playersCardPictureBoxes(7, 0) = _opp71
        _playersCardPictureBoxes(7, 1) = _opp72
        _playersCardPictureBoxes(8, 0) = _opp81
        _playersCardPictureBoxes(8, 1) = _opp82
        _playersCardPictureBoxes(9, 0) = _opp91
        _playersCardPictureBoxes(9, 1) = _opp92
    End Sub

    Private Sub BtnEnumeration_Click(sender As Object, e As EventArgs) Handles BtnEnumeration.Click
        ' A count of 0 tells StartEnumeration to compute the count itself, this time including
        ' dead cards.
        StartEnumeration(0)
    End Sub

    Private Sub StartEnumeration(tempNeededPerms As BigInteger)
        ResetResultLabels()
        ' Forces a repaint so the cleared labels show before the calculation begins.
        Update()
        LblTimeNeeded.Text = My.Resources.Sprache.strZero
        LblTimeNeeded.Visible = True
        LblEnd.Visible = True
        If tempNeededPerms = 0 Then
            tempNeededPerms = CalculationManager.CalculateNeededPerms(_evalPlayers, _bridge, _nrPlayers, _formDeadCards)
            ' A count equal to ULong.MaxValue aborts with a message before any button is disabled
            ' or a manager is created.
            If tempNeededPerms = ULong.MaxValue Then
                ShowMsgBox(My.Resources.Sprache.strTooManyCombinations, True)
                Return
            End If
        End If
        ' False selects enumeration, where the simulation path passes True. The last argument is
        ' the number of permutations to run.
        _calculationManager = New CalculationManager(_nrPlayers, _bridge, _evalPlayers, _cardDeck, False, StandardToolStripMenuItem.Checked, Me, FormWelcome.HugeArray, EvaluatorCalled, tempNeededPerms)
        EnDisableButtons(False)
        ' LblEnd shows the total count the run works toward.
        LblEnd.Text = Convert.ToString(tempNeededPerms, CultureInfo.InvariantCulture)
        _calculationManager.BeginCalculationForAllThreads()
    End Sub

    Private Sub BtnSimulation_Click(sender As Object, e As EventArgs) Handles BtnSimulation.Click
        StartSimulation()
    End Sub

    Private Sub StartSimulation()
        ' An empty, negative, non-numeric or too large count starts no calculation.
        Dim iterations As ULong
        If Not ULong.TryParse(TxtIterations.Text.Trim(), NumberStyles.Integer, CultureInfo.InvariantCulture, iterations) Then
            Return
        End If
        ResetResultLabels()
        Update()
        ' The trimmed text matches the value just parsed.
        LblEnd.Text = TxtIterations.Text.Trim()
        LblTimeNeeded.Text = My.Resources.Sprache.strZero
        LblTimeNeeded.Visible = True
        LblEnd.Visible = True
        EnDisableButtons(False)
        ' The count was parsed at the start of this method.
        _calculationManager = New CalculationManager(_nrPlayers, _bridge, _evalPlayers, _cardDeck, True, StandardToolStripMenuItem.Checked, Me, FormWelcome.HugeArray, EvaluatorCalled, iterations)
        _calculationManager.BeginCalculationForAllThreads()
    End Sub

    Private Sub BridgeCard_Click(sender As Object, e As EventArgs)
        BridgeCardClicked(sender)
    End Sub

    Private Sub BridgeCardClicked(sender As Object)
        ' The seventh character of the control name is the board slot digit, and Nothing as the
        ' player marks a board card. For example, a name with "3" at index 6 selects slot 3.
        Dim k As Integer = Convert.ToInt32(DirectCast(sender, Control).Name.Substring(6, 1), CultureInfo.InvariantCulture)
        CardClicked(Nothing, k)
    End Sub

    Private Sub OpponentsCard_Click(sender As Object, e As EventArgs)
        OppCardClicked(sender)
    End Sub

    Private Sub OppCardClicked(sender As Object)
        Dim textBoxName As String = DirectCast(sender, Control).Name
        ' The seat digit is at index 3 of the control name.
        Dim j As Integer = Convert.ToInt32(textBoxName.Substring(3, 1), CultureInfo.InvariantCulture)
        ' The card digit at index 5 is 1-based in the name. Subtracting 1 gives pocket slot 0 or
        ' 1.
        Dim k As Integer = Convert.ToInt32(textBoxName.Substring(5, 1), CultureInfo.InvariantCulture) - 1
        CardClicked(_evalPlayers(j), k)
    End Sub

End Class
End Namespace

' A WinForms dialog that gathers the settings for a new game: player name, starting stack, player
' count, cash-game blinds or a tournament blind schedule, and an optional AI plugin. It opens an
' offline table with them. Each TextChanged handler parses its box, marks errors through
' MyErrorProvider and red text, sets one of the *Ok flags, and then calls ActivateOkButton, which
' combines those flags with the selected tab and blind mode to enable or disable Start. Tournament
' blinds are kept in two parallel lists. Index 0 holds the pair typed into txtSB/txtBB, or -1 when
' that entry is invalid, and later levels are appended with the Add buttons, which auto-fill the
' partner list so the lengths stay paired. ReWriteBlinds re-raises validation after a mode or list
' change, and StartButtonClicked builds a GameType from the accumulated state.
Imports System.Collections.ObjectModel
Imports System.Globalization
Imports Meltania.Common
Imports Meltania.Enums
Imports Meltania.My.Resources


Namespace Gameplay.Forms
Friend Class FormChoosePreSettings

    ''' <summary>
    ''' Holds the trimmed name text and is replaced on every keystroke, even when the text is
    ''' rejected; _nameOk records whether it is usable.
    ''' </summary>
    Private _chosenName As String = "YourName"
    ''' <summary>
    ''' Integer.TryParse writes straight into this field, so unparsable stack text leaves it at 0;
    ''' _stackOk, not this value, decides whether Start may be enabled.
    ''' </summary>
    Private _newStackSize As Integer = 1000

#Region "Blinds for tourney"

    ''' <summary>
    ''' Tournament big blinds in level order. Index 0 mirrors txtBB (-1 while that box is invalid),
    ''' and later entries come only from btnAddBB or from the auto-fill in btnAddSB.
    ''' </summary>
    Private ReadOnly _bigBlindsTable As New List(Of Integer)
    ''' <summary>
    ''' Small-blind counterpart of _bigBlindsTable. Entry n pairs with big blind n, and
    ''' ActivateOkButton refuses to start a manual schedule until both lists have the same length.
    ''' </summary>
    Private ReadOnly _smallBlindsTable As New List(Of Integer)

#End Region

    ''' <summary>
    ''' Filled by TryParse in txtRaiseByAfter_TextChanged, so it becomes 0 on unparsable text. It is
    ''' passed to GameType whatever the mode, and it is only validated for Start when manual mode
    ''' with the fixed-raise option is active.
    ''' </summary>
    Private _raiseByAfterNumeric As Integer = 100

    ''' <summary>
    ''' Cash-game blinds, written by TryParse in both cash text handlers. For a tournament,
    ''' StartButtonClicked overwrites them with the first entries of the blind tables.
    ''' </summary>
    Private _smallBlind As Integer
    Private _bigBlind As Integer
    ''' <summary>
    ''' Switched by TabControlCashOrTourney_Selecting and passed into GameType; StartButtonClicked
    ''' also uses it to decide where the opening blinds come from.
    ''' </summary>
    Private _cashOrToruney As CashOrTounrey = CashOrTounrey.Cashgame
    Private _increaseMode As IncreaseMode = IncreaseMode.DoubleBlinds
    Private _afterwards As BlindsAfterListEnd = BlindsAfterListEnd.StickToBlinds
    ''' <summary>
    ''' Overwritten when the constructor sets cmbRounds.SelectedIndex, so this default only lasts
    ''' until then.
    ''' </summary>
    Private _increaseEvery As Integer = 8

#Region "variables for OK-button"

    ''' <summary>
    ''' The validity flags all start False. ActivateOkButton requires name and stack, plus the
    ''' tournament pair or the *Cash pair depending on the tab, plus _aiOk when the AI box is
    ''' checked, and plus _raiseByOk in manual fixed-raise mode.
    ''' </summary>
    Private _nameOk As Boolean
    Private _stackOk As Boolean
    Private _smallBlindOk As Boolean
    Private _bigBlindOk As Boolean
    Private _smallBlindOkCash As Boolean
    Private _bigBlindOkCash As Boolean
    Private _raiseByOk As Boolean
    Private _aiOk As Boolean

#End Region

    Private _networkType As NetworkType = NetworkType.Offline

    ''' <summary>
    ''' Stays Nothing until ChooseAi succeeds, and is passed to FormOfflineTable as it is.
    ''' </summary>
    Private _chosenAi As Ais.Ai

    ''' <summary>
    ''' The sandbox domain that houses _chosenAi. Each new AI pick creates a new domain and then
    ''' unloads the one kept here.
    ''' </summary>
    Private _chosenAppdomain As AppDomain

    Friend Sub New()

        ' Index 0 is seeded before InitializeComponent because the blind handlers assign to
        ' element 0 without checking the count, and designer-set text may already raise their
        ' TextChanged events.
        _smallBlindsTable.Insert(0, 50)
        _bigBlindsTable.Insert(0, 100)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        CmbNRPlayers.SelectedIndex = 8
        ' Setting the index raises cmbRounds_SelectedIndexChanged, which replaces the default
        ' _increaseEvery with this item's value.
        cmbRounds.SelectedIndex = 7

    End Sub

    ''' <summary>
    ''' The only way to change _networkType, which goes into the GameType built at Start.
    ''' </summary>
    Protected Property TypeOfNetwork As NetworkType
        Get
            Return _networkType
        End Get
        Set(value As NetworkType)
            _networkType = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the cash-game small blind, or, after Start in tournament mode, the first small blind
    ''' of the table.
    ''' </summary>
    Protected ReadOnly Property SmallBlind As Integer
        Get
            Return _smallBlind
        End Get
    End Property

    Protected ReadOnly Property BigBlind As Integer
        Get
            Return _bigBlind
        End Get
    End Property

    Protected ReadOnly Property NewStackSize As Integer
        Get
            Return _newStackSize
        End Get
    End Property

    Protected ReadOnly Property ChosenName As String
        Get
            Return _chosenName
        End Get
    End Property

    Private Sub btnStart_Click(sender As Object, e As EventArgs) _
        Handles btnStart.Click

        StartButtonClicked()

    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) _
        Handles btnCancel.Click

        ' DialogResult is set before Close so the caller sees Cancel rather than the default
        ' result.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()

    End Sub

#Region "Process Input in Textboxes"

    Private Sub txtChangeStack_TextChanged(sender As Object, e As EventArgs) _
        Handles txtChangeStack.TextChanged

        ' On a parse failure TryParse sets _newStackSize to 0, so the flag below, not the field,
        ' records validity.
        If Not Integer.TryParse(txtChangeStack.Text.Trim, _newStackSize) Then

            MyErrorProvider.SetError(txtChangeStack, strInvalidInteger)
            txtChangeStack.ForeColor = Color.Red
            _stackOk = False
            ActivateOkButton()

        Else

            ' Zero and negative stacks parse fine but are rejected here.
            If _newStackSize <= 0 Then

                MyErrorProvider _
                    .SetError(txtChangeStack, strStackOfPlayerErrorHigher)
                txtChangeStack.ForeColor = Color.Red
                _stackOk = False
                ActivateOkButton()

            Else

                MyErrorProvider.SetError(txtChangeStack, String.Empty)
                txtChangeStack.ForeColor = Color.Black
                _stackOk = True
                ActivateOkButton()

            End If

        End If

    End Sub

    ''' <summary>
    ''' Validates the first tournament big blind against the small blind text and, in custom mode,
    ''' against the next scheduled big blind. When both boxes agree, it also marks the small blind
    ''' valid.
    ''' </summary>
    Private Sub txtBB_TextChanged(sender As Object, e As EventArgs) _
        Handles txtBB.TextChanged

        ' Clearing txtAddBB raises its TextChanged, which disables Add BB while the box is empty.
        ' Any pending level is discarded because its bounds depend on this first blind.
        txtAddBB.Clear()

        Dim number As Integer
        If Not Integer.TryParse(txtBB.Text.Trim, number) Then

            ' -1 marks the first level as invalid. TxtAddBbTextChanged and the factor calculation
            ' in the Add handlers test for this value.
            _bigBlindsTable(0) = -1
            MyErrorProvider.SetError(txtBB, strInvalidInteger)
            txtBB.ForeColor = Color.Red
            _bigBlindOk = False
            ActivateOkButton()

        Else

            If number <= 0 Then

                _bigBlindsTable(0) = -1
                txtBB.ForeColor = Color.Red
                _bigBlindOk = False
                MyErrorProvider.SetError(txtBB, strBBErrorBiggerThanZero)
                ActivateOkButton()

            Else

                Dim smallBlindNumber As Integer
                ' With no readable small blind there is nothing to compare against, so the big
                ' blind is accepted on its own and txtSB keeps its own state.
                If Not Integer.TryParse(txtSB.Text.Trim, smallBlindNumber) Then

                    txtBB.ForeColor = Color.Black
                    MyErrorProvider.SetError(txtBB, String.Empty)
                    _bigBlindOk = True
                    _bigBlindsTable(0) = number
                    ActivateOkButton()

                Else

                    ' In custom mode the first big blind must not exceed the next scheduled one.
                    ' For example, with the table [100, 400], typing 500 is rejected and typing
                    ' 300 passes on to the small-blind check. The And evaluates both operands.
                    If _bigBlindsTable.Count > 1 And
                        _increaseMode = IncreaseMode.CustomIncreaseBlinds Then

                        If Convert.ToInt32(_bigBlindsTable(1),
                                           CultureInfo.InvariantCulture) < number Then
                            'bigger than bigger blind in table 
                            MyErrorProvider.SetError(txtBB, strBBErrorHigher)
                            txtBB.ForeColor = Color.Red
                            _bigBlindOk = False
                            ActivateOkButton()

                        Else

                            ' The small blind may equal the big blind but not exceed it: with SB
                            ' 150, a BB of 100 is rejected and 150 is accepted.
                            If smallBlindNumber > number Then

                                _bigBlindsTable(0) = -1
                                MyErrorProvider.SetError(txtBB, strBBErrorLowerThanSB)
                                txtBB.ForeColor = Color.Red
                                _bigBlindOk = False
                                ActivateOkButton()

                            Else

                                ' Both boxes are now consistent, so any stale error on txtSB is
                                ' cleared and both first entries are stored together.
                                txtBB.ForeColor = Color.Black
                                MyErrorProvider.SetError(txtBB, String.Empty)
                                _bigBlindOk = True
                                _bigBlindsTable(0) = number

                                txtSB.ForeColor = Color.Black

                                MyErrorProvider.SetError(txtSB, String.Empty)

                                _smallBlindOk = True
                                _smallBlindsTable(0) = smallBlindNumber
                                ActivateOkButton()

                            End If

                        End If

                    Else

                        ' In double mode, or with no extra levels, only the pairing against the
                        ' small blind is checked.
                        If smallBlindNumber > number Then

                            _bigBlindsTable(0) = -1

                            MyErrorProvider.SetError(txtBB, strBBErrorLowerThanSB)

                            txtBB.ForeColor = Color.Red

                            _bigBlindOk = False

                            ActivateOkButton()

                        Else

                            txtBB.ForeColor = Color.Black

                            MyErrorProvider.SetError(txtBB, String.Empty)

                            _bigBlindOk = True

                            _bigBlindsTable(0) = number

                            txtSB.ForeColor = Color.Black

                            MyErrorProvider.SetError(txtSB, String.Empty)

                            _smallBlindOk = True

                            _smallBlindsTable(0) = smallBlindNumber

                            ActivateOkButton()

                        End If

                    End If

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Mirror of txtBB_TextChanged for the first small blind. It rejects values above the next
    ''' scheduled small blind in custom mode, or above the typed big blind, and when both agree it
    ''' stores both first entries.
    ''' </summary>
    Private Sub txtSB_TextChanged(sender As Object, e As EventArgs) _
        Handles txtSB.TextChanged

        ' Clearing txtAddSB raises its TextChanged and disables Add SB, because the bounds for a
        ' pending level depend on this value.
        txtAddSB.Clear()

        Dim number As Integer

        If Not Integer.TryParse(txtSB.Text.Trim, number) Then

            _smallBlindsTable(0) = -1

            MyErrorProvider.SetError(txtSB, strInvalidInteger)

            txtSB.ForeColor = Color.Red

            _smallBlindOk = False

            ActivateOkButton()

        Else

            If number <= 0 Then

                _smallBlindsTable(0) = -1

                MyErrorProvider.SetError(txtSB, strSBErrorBiggerThanZero)

                txtSB.ForeColor = Color.Red

                _smallBlindOk = False

                ActivateOkButton()

            Else

                Dim bigBlindNumber As Integer

                If Not Integer.TryParse(txtBB.Text.Trim, bigBlindNumber) Then

                    txtSB.ForeColor = Color.Black

                    MyErrorProvider.SetError(txtSB, String.Empty)

                    _smallBlindOk = True

                    _smallBlindsTable(0) = number

                    ActivateOkButton()

                Else

                    ' Example: with small blinds [50, 200], typing 250 is rejected because it
                    ' exceeds the next level's 200.
                    If _smallBlindsTable.Count > 1 And
                       _increaseMode = IncreaseMode.CustomIncreaseBlinds Then

                        If Convert.ToInt32(_smallBlindsTable(1),
                                           CultureInfo.InvariantCulture) < number Then
                            'bigger than bigger blind in table 
                            MyErrorProvider.SetError(txtSB, strSBErrorHigher)
                            txtSB.ForeColor = Color.Red
                            _smallBlindOk = False
                            ActivateOkButton()

                        Else

                            ' Equal blinds pass; only a small blind greater than the big blind is
                            ' rejected.
                            If bigBlindNumber < number Then

                                _smallBlindsTable(0) = -1

                                MyErrorProvider.SetError(txtSB, strBBErrorLowerThanSB)

                                txtSB.ForeColor = Color.Red

                                _smallBlindOk = False

                                ActivateOkButton()

                            Else
                                ' On success the big-blind side is marked valid as well, since the
                                ' pair check that could have failed there now holds.
                                txtSB.ForeColor = Color.Black

                                MyErrorProvider.SetError(txtSB, String.Empty)

                                _smallBlindOk = True

                                _smallBlindsTable(0) = number


                                txtBB.ForeColor = Color.Black

                                MyErrorProvider.SetError(txtBB, String.Empty)

                                _bigBlindOk = True

                                _bigBlindsTable(0) = bigBlindNumber

                                ActivateOkButton()

                            End If

                        End If

                    Else

                        ' Same pair check as above, for double mode or for a table with no extra
                        ' small-blind levels.
                        If bigBlindNumber < number Then

                            _smallBlindsTable(0) = -1

                            MyErrorProvider.SetError(txtSB, strBBErrorLowerThanSB)

                            txtSB.ForeColor = Color.Red

                            _smallBlindOk = False

                            ActivateOkButton()

                        Else

                            txtSB.ForeColor = Color.Black

                            MyErrorProvider.SetError(txtSB, String.Empty)

                            _smallBlindOk = True

                            _smallBlindsTable(0) = number

                            txtBB.ForeColor = Color.Black

                            MyErrorProvider.SetError(txtBB, String.Empty)

                            _bigBlindOk = True

                            _bigBlindsTable(0) = bigBlindNumber

                            ActivateOkButton()

                        End If

                    End If

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Validates the player name. Length is measured on the trimmed text, but forbidden characters
    ''' are searched in the raw text.
    ''' </summary>
    Private Sub TxtNameOfPlayer_TextChanged(sender As Object, e As EventArgs) _
        Handles TxtNameOfPlayer.TextChanged

        _chosenName = TxtNameOfPlayer.Text.Trim()

        ' An empty or whitespace-only name trims to length 0 and fails here. MaxNameLength is also
        ' formatted into the message.
        If _chosenName.Length > MaxNameLength Or _chosenName.Length < 1 Then

            MyErrorProvider.SetError(TxtNameOfPlayer,
                                     String.Format(CultureInfo.InvariantCulture,
                                                   strNameOfPlayerError, MaxNameLength))

            TxtNameOfPlayer.ForeColor = Color.Red
            _nameOk = False
            ActivateOkButton()

        Else

            ' Rejects CR, LF, NUL, backspace, tab, vertical tab and space. Because Text is
            ' untrimmed, leading or trailing spaces are still caught, even though trimming let the
            ' length check pass.
            If TxtNameOfPlayer.Text.Contains(Chr(13)) Or
                TxtNameOfPlayer.Text.Contains(Chr(10)) Or
                TxtNameOfPlayer.Text.Contains(Chr(0)) Or
                TxtNameOfPlayer.Text.Contains(Chr(8)) Or
                TxtNameOfPlayer.Text.Contains(Chr(9)) Or
                TxtNameOfPlayer.Text.Contains(Chr(11)) Or
                TxtNameOfPlayer.Text.Contains(Chr(32)) Then

                MyErrorProvider _
                    .SetError(TxtNameOfPlayer, strNameOfPlayerErrorInvalidChars)

                TxtNameOfPlayer.ForeColor = Color.Red

                _nameOk = False

                ActivateOkButton()

            Else

                TxtNameOfPlayer.ForeColor = Color.Black

                MyErrorProvider.SetError(TxtNameOfPlayer, String.Empty)

                _nameOk = True

                ActivateOkButton()

            End If

        End If

    End Sub

#End Region

    Private Sub radManual_CheckedChanged(sender As Object, e As EventArgs) _
        Handles radManual.CheckedChanged

        ' Only the newly checked radio acts; the CheckedChanged raised on the button being
        ' unchecked does nothing here.
        If radManual.Checked = True Then

            ShowControls(True)

            _increaseMode = IncreaseMode.CustomIncreaseBlinds
            ' Re-raising txtSB validation rechecks the first small blind under the new mode, whose
            ' custom branch also compares against the table.
            ReWriteBlinds(2)
            ActivateOkButton()

        End If

    End Sub

    Private Sub radDouble_CheckedChanged(sender As Object, e As EventArgs) _
        Handles radDouble.CheckedChanged

        ' The previously chosen manual levels stay in the lists when the controls are hidden; they
        ' are not cleared here.
        If radDouble.Checked Then

            ShowControls(False)
            _increaseMode = IncreaseMode.DoubleBlinds
            ' The rewritten small blind reruns its handler, which also calls ActivateOkButton, so
            ' no direct call is needed here.
            ReWriteBlinds(2)

        End If

    End Sub

    ''' <summary>
    ''' Shows or hides every control used to build a manual blind schedule together.
    ''' </summary>
    Private Sub ShowControls(inShow As Boolean)

        grpAfterwards.Visible = inShow
        lblBlindstable.Visible = inShow
        lblBlindstable2.Visible = inShow
        rtxtBig.Visible = inShow
        rtxtSmall.Visible = inShow
        txtAddBB.Visible = inShow
        btnAddBB.Visible = inShow
        btnClearBB.Visible = inShow
        txtAddSB.Visible = inShow
        btnAddSB.Visible = inShow
        btnClearSB.Visible = inShow
        ' Forces an immediate repaint so the visibility change appears at once.
        Me.Update()

    End Sub

    ''' <summary>
    ''' Appends a big blind to the schedule. The Add button is only enabled after
    ''' TxtAddBbTextChanged has parsed and accepted the same text, so the conversion has already
    ''' been validated.
    ''' </summary>
    Private Sub btnAddBB_Click(sender As Object, e As EventArgs) _
        Handles btnAddBB.Click

        'Add new bb to list of big blinds
        _bigBlindsTable.Add(Convert.ToInt32(txtAddBB.Text.Trim,
                                            CultureInfo.InvariantCulture))
        'display blinds in text field
        rtxtBig.Text = rtxtBig.Text & txtAddBB.Text.Trim & Environment.NewLine

        'if big blinds one number higher than small blinds list, add small blind

        Dim factor = 2.0
        'have to save factor - bug with new numbers
        If Not _bigBlindsTable(0) = -1 And Not _smallBlindsTable(0) = -1 _
            Then factor = _bigBlindsTable(0) / _smallBlindsTable(0)

        ' The factor is the BB/SB ratio of the first level, or 2.0 while either entry is -1. A
        ' small blind is auto-added only when the small list is exactly one short, which keeps the
        ' lists paired level by level.
        If _smallBlindsTable.Count = _bigBlindsTable.Count - 1 Then

            ' Example: first level 100/50 gives factor 2; adding a BB of 300 gives a SB of
            ' max(last SB, 150). Convert.ToInt32 rounds halves to even, so a BB of 25 gives 12
            ' rather than 13. Math.Max keeps the schedule from falling below the previous small
            ' blind.
            Dim newSmallBlind = Math.Max(
                CInt(_smallBlindsTable(_smallBlindsTable.Count - 1)),
                Convert.ToInt32(_bigBlindsTable(_bigBlindsTable.Count - 1) _
                                / factor, CultureInfo.InvariantCulture))

            _smallBlindsTable.Add(newSmallBlind)
            ' The rich text box is display only; the lists are what gets passed on at Start.
            rtxtSmall.Text = rtxtSmall.Text & Convert.ToString(newSmallBlind, CultureInfo.InvariantCulture) & Environment.NewLine
            'auto-addedd newSmallBlind to list and textbox
        End If

        'reset textbox
        txtAddBB.Clear()

        ' Adding a big blind changes the upper bound for the next small blind, so any pending
        ' small-blind text is revalidated.
        TxtAddSbTextChanged()

        ActivateOkButton()

    End Sub

    ''' <summary>
    ''' Appends a small blind and, when the small list becomes one longer than the big list,
    ''' auto-adds the matching big blind.
    ''' </summary>
    Private Sub btnAddSB_Click(sender As Object, e As EventArgs) _
        Handles btnAddSB.Click

        _smallBlindsTable.Add(Convert.ToInt32(txtAddSB.Text.Trim,
                                              CultureInfo.InvariantCulture))

        rtxtSmall.Text = rtxtSmall.Text & txtAddSB.Text.Trim & Environment.NewLine

        Dim factor = 2.0
        'have to save factor - bug with new numbers
        If Not _bigBlindsTable(0) = -1 And Not _smallBlindsTable(0) = -1 _
            Then factor = _bigBlindsTable(0)/_smallBlindsTable(0)

        ' Example: first level 100/50 gives factor 2; adding a SB of 150 gives a BB of max(last
        ' BB, 300).
        If _smallBlindsTable.Count - 1 = _bigBlindsTable.Count Then

            Dim newBigBlind = Math.Max(
                CInt(_bigBlindsTable(_bigBlindsTable.Count - 1)),
                Convert.ToInt32(_smallBlindsTable(_smallBlindsTable.Count - 1)*
                                factor, CultureInfo.InvariantCulture))

            _bigBlindsTable.Add(newBigBlind)

            rtxtBig.Text = rtxtBig.Text & Convert.ToString(newBigBlind, CultureInfo.InvariantCulture) & Environment.NewLine

            'auto-addedd newBigBlind to list and textbox

        End If


        'reset textbox
        txtAddSB.Clear()

        ' The new small blind raises the lower bound for the next big blind, so pending big-blind
        ' text is revalidated.
        TxtAddBbTextChanged()

        ActivateOkButton()

    End Sub

    Private Sub txtAddBB_TextChanged(sender As Object, e As EventArgs) _
        Handles txtAddBB.TextChanged

        TxtAddBbTextChanged()

    End Sub

    ''' <summary>
    ''' Decides whether Add BB may be enabled for the typed value, using the last big blind and,
    ''' when small blinds are ahead, the small blind at the position the new big blind will take.
    ''' </summary>
    Private Sub TxtAddBbTextChanged()

        ' An empty box only disables the button. Any earlier error icon stays until the next
        ' non-empty edit.
        If txtAddBB.Text.Trim.Length = 0 Then

            btnAddBB.Enabled = False

        Else

            Dim newBigBlind As Integer

            If Not Integer.TryParse(txtAddBB.Text.Trim, newBigBlind) Then

                MyErrorProvider.SetError(txtAddBB, strInvalidInteger)
                txtAddBB.ForeColor = Color.Red
                btnAddBB.Enabled = False
                Return

            End If

            ' While the first big blind is invalid (-1), there is nothing to compare against, so
            ' only positivity is checked.
            If _bigBlindsTable.Count = 1 Then

                If _bigBlindsTable(0) = -1 Then
                    If newBigBlind <= 0 Then
                        txtAddBB.ForeColor = Color.Red
                        btnAddBB.Enabled = False

                        MyErrorProvider.SetError(txtAddBB,
                                                 strBBErrorBiggerThanZero)
                        Return

                    Else

                        MyErrorProvider.SetError(txtAddBB, String.Empty)

                        txtAddBB.ForeColor = Color.Black

                        btnAddBB.Enabled = True

                        Return

                    End If

                End If

            End If

            ' Levels must not decrease: with big blinds [100, 200], adding 150 is rejected and
            ' adding 200 is allowed.
            If newBigBlind < Convert.ToInt32(_bigBlindsTable(_bigBlindsTable.Count - 1),
                                             CultureInfo.InvariantCulture) Then
                'bigger than biggest blind in table 
                MyErrorProvider.SetError(txtAddBB, strBBErrorHigher)
                txtAddBB.ForeColor = Color.Red
                btnAddBB.Enabled = False

            ElseIf _bigBlindsTable.Count < _smallBlindsTable.Count _
                AndAlso newBigBlind < Convert.ToInt32(_smallBlindsTable(_bigBlindsTable.Count),
                                                      CultureInfo.InvariantCulture) _
                Then

                'smaller than one small blind and of course only the biggest number
                MyErrorProvider.SetError(txtAddBB, strBBErrorLowerThanSB)
                ' Example: big blinds [100, 200] and small blinds [50, 100, 150]. The new big
                ' blind lands at index 2, so it must be at least 150.
                txtAddBB.ForeColor = Color.Red
                btnAddBB.Enabled = False
            Else

                MyErrorProvider.SetError(txtAddBB, String.Empty)
                txtAddBB.ForeColor = Color.Black
                btnAddBB.Enabled = True

            End If

        End If

    End Sub

    Private Sub txtAddSB_TextChanged(sender As Object, e As EventArgs) _
        Handles txtAddSB.TextChanged

        TxtAddSbTextChanged()

    End Sub

    ''' <summary>
    ''' Enables Add SB only for a value that is at least the last small blind and, when big blinds
    ''' are ahead, no greater than the big blind at the index the new small blind will take.
    ''' </summary>
    Private Sub TxtAddSbTextChanged()

        If txtAddSB.Text.Trim.Length = 0 Then

            btnAddSB.Enabled = False

        Else

            Dim newSmallBlind As Integer

            If Not Integer.TryParse(txtAddSB.Text.Trim, newSmallBlind) Then

                MyErrorProvider.SetError(txtAddSB, strInvalidInteger)

                txtAddSB.ForeColor = Color.Red

                btnAddSB.Enabled = False

                Return

            End If

            ' While the first small blind is invalid (-1), only positivity is checked.
            If _smallBlindsTable.Count = 1 Then

                If _smallBlindsTable(0) = -1 Then
                    If newSmallBlind <= 0 Then
                        MyErrorProvider.SetError(txtAddSB, strSBErrorBiggerThanZero)
                        txtAddSB.ForeColor = Color.Red
                        btnAddSB.Enabled = False
                        Return
                    Else
                        MyErrorProvider.SetError(txtAddSB, String.Empty)
                        txtAddSB.ForeColor = Color.Black
                        btnAddSB.Enabled = True
                        Return
                    End If
                End If

            End If

            ' Example: with small blinds [50, 100], adding 80 is rejected and adding 100 passes
            ' this test.
            If newSmallBlind < Convert.ToInt32(_smallBlindsTable(_smallBlindsTable.Count - 1),
                                               CultureInfo.InvariantCulture) _
                Then

                'bigger than biggest blind in table 
                txtAddSB.ForeColor = Color.Red
                MyErrorProvider.SetError(txtAddSB, strSBErrorHigher)
                btnAddSB.Enabled = False

            ElseIf _smallBlindsTable.Count < _bigBlindsTable.Count _
                AndAlso newSmallBlind > Convert.ToInt32(_bigBlindsTable(_smallBlindsTable.Count),
                                                        CultureInfo.InvariantCulture) _
                Then

                'smaller than one small blind and of course only the biggest number

                MyErrorProvider.SetError(txtAddSB, strBBErrorLowerThanSB)

                ' Example: small blinds [50] and big blinds [100, 200]. The new small blind goes
                ' to index 1, so it may be at most 200.
                txtAddSB.ForeColor = Color.Red

                btnAddSB.Enabled = False

            Else

                MyErrorProvider.SetError(txtAddSB, String.Empty)

                txtAddSB.ForeColor = Color.Black

                btnAddSB.Enabled = True

            End If

        End If

    End Sub

    Private Sub btnClearBB_Click(sender As Object, e As EventArgs) _
        Handles btnClearBB.Click

        ClearBigBlindList()

        ' Re-raising txtBB validation rechecks the first big blind now that the later levels it
        ' was compared against are gone.
        ReWriteBlinds(1)

    End Sub

    Private Sub btnClearSB_Click(sender As Object, e As EventArgs) _
        Handles btnClearSB.Click

        ClearSmallBlindList()
        ' Rewrites txtSB after the small-blind list has been cut back to its first entry.
        ReWriteBlinds(0)

    End Sub

    ''' <summary>
    ''' Removes every level but the first; index 0 stays because it belongs to the txtBB entry.
    ''' </summary>
    Private Sub ClearBigBlindList()

        rtxtBig.Clear()

        ' The upper bound is evaluated once, so Count-1 removals at index 1 leave exactly one
        ' entry. For example, [100, 200, 400, 800] loses three items, and a single-entry list runs
        ' no iterations.
        For n = 0 To _bigBlindsTable.Count - 2
            _bigBlindsTable.RemoveAt(1)
        Next

        ActivateOkButton()

    End Sub

    Private Sub ClearSmallBlindList()

        rtxtSmall.Clear()

        For n = 0 To _smallBlindsTable.Count - 2
            _smallBlindsTable.RemoveAt(1)
        Next

        ActivateOkButton()

    End Sub

    ''' <summary>
    ''' Validates the fixed amount used after the schedule ends. TryParse writes the field directly,
    ''' and the flag matters only in manual mode with fixed raising selected.
    ''' </summary>
    Private Sub txtRaiseByAfter_TextChanged(sender As Object, e As EventArgs) _
        Handles txtRaiseByAfter.TextChanged

        If Not Integer.TryParse(txtRaiseByAfter.Text.Trim,
                                _raiseByAfterNumeric) Then

            txtRaiseByAfter.ForeColor = Color.Red

            MyErrorProvider.SetError(txtRaiseByAfter, strInvalidInteger)

            _raiseByOk = False

            ActivateOkButton()

        Else

            If _raiseByAfterNumeric <= 0 Then

                txtRaiseByAfter.ForeColor = Color.Red

                MyErrorProvider.SetError(txtRaiseByAfter, strNumberHigher)

                _raiseByOk = False

                ActivateOkButton()

            Else

                MyErrorProvider.SetError(txtRaiseByAfter, String.Empty)

                txtRaiseByAfter.ForeColor = Color.Black

                _raiseByOk = True

                ActivateOkButton()

            End If

        End If

    End Sub

    Private Sub radFixedRaise_CheckedChanged(sender As Object, e As EventArgs) _
        Handles radFixedRaise.CheckedChanged

        ' Enables the amount box, but does not recheck Start; _raiseByOk is already tracked by the
        ' text handler.
        If radFixedRaise.Checked Then

            txtRaiseByAfter.Enabled = True

            _afterwards = BlindsAfterListEnd.RaiseByAfter

        End If

    End Sub

    Private Sub radDoubleAfter_CheckedChanged(sender As Object, e As EventArgs) _
        Handles radDoubleAfter.CheckedChanged

        ' ActivateOkButton tests radFixedRaise.Checked itself, so the call can come before
        ' _afterwards changes.
        ActivateOkButton()

        If radDoubleAfter.Checked Then

            txtRaiseByAfter.Enabled = False

            _afterwards = BlindsAfterListEnd.DoubleBlindsAfter

        End If

    End Sub

    Private Sub radStaySameAfter_CheckedChanged(sender As Object, e As EventArgs) _
        Handles radStaySameAfter.CheckedChanged

        ActivateOkButton()

        If radStaySameAfter.Checked Then

            txtRaiseByAfter.Enabled = False

            _afterwards = BlindsAfterListEnd.StickToBlinds

        End If

    End Sub

    ''' <summary>
    ''' Central gate for Start. The checks run in order and return at the first failure; reaching
    ''' the end enables the button. Every validation handler funnels into it.
    ''' </summary>
    Private Sub ActivateOkButton()

        If _stackOk = False Then

            btnStart.Enabled = False
            Return

        End If

        If _nameOk = False Then

            btnStart.Enabled = False
            Return

        End If

        ' The AI flag only matters when the AI box is checked. With it unchecked, a missing or
        ' failed plugin does not block Start.
        If ChkAI.Checked And _aiOk = False Then

            btnStart.Enabled = False
            Return

        End If

        ' Tab index 1 is treated as the tournament tab; any other index falls through to the
        ' cash-game checks.
        If TabControlCashOrTourney.SelectedIndex = 1 Then

            'tournament selected
            If _smallBlindOk = False Or _
                _bigBlindOk = False Then

                btnStart.Enabled = False
                Return

            End If

            ' Example: 3 small blinds against 2 big blinds puts "1" into the add-BB error and
            ' blocks Start until the lists match.
            If radManual.Checked Then

                'blind increase mode - manual
                If _smallBlindsTable.Count > _bigBlindsTable.Count Then

                    'small blinds list has too many items - or bigBlinds list has too less items 

                    MyErrorProvider.SetError(txtAddBB,
                                             String.Format(CultureInfo.InvariantCulture,
                                                           strErrorAddSomeBBs,
                                                           _smallBlindsTable.Count -
                                                           _bigBlindsTable.Count))

                    btnStart.Enabled = False
                    Return

                ElseIf _smallBlindsTable.Count < _bigBlindsTable.Count Then

                    'big blinds list has too many items - or small blinds list has too few items 

                    MyErrorProvider.SetError(txtAddSB,
                                             String.Format(CultureInfo.InvariantCulture,
                                                           strErrorAddSomeSBs,
                                                           _bigBlindsTable.Count -
                                                           _smallBlindsTable.Count))

                    btnStart.Enabled = False
                    Return

                Else

                    ' The fixed raise amount is validated only once the two lists are balanced.
                    If radFixedRaise.Checked Then

                        If Not _raiseByOk Then

                            btnStart.Enabled = False
                            Return

                        End If

                    End If

                End If

            End If

        Else 'cashgame selected

            ' Cash mode checks only the cash pair; the tournament flags and tables are ignored.
            If _smallBlindOkCash = False Or _
                _bigBlindOkCash = False Then

                btnStart.Enabled = False
                Return

            End If

        End If

        btnStart.Enabled = True

    End Sub

    ''' <summary>
    ''' Validates the cash small blind. Both TryParse calls write into _smallBlind and _bigBlind, so
    ''' these fields always reflect the latest box text, or 0 where a box does not parse.
    ''' </summary>
    Private Sub txtSmallBlind_TextChanged(sender As Object, e As EventArgs) _
        Handles txtSmallBlind.TextChanged

        If Not Integer.TryParse(txtSmallBlind.Text.Trim,
                                _smallBlind) Then

            MyErrorProvider.SetError(txtSmallBlind, strInvalidInteger)

            txtSmallBlind.ForeColor = Color.Red

            _smallBlindOkCash = False

            ActivateOkButton()

        Else

            If _smallBlind <= 0 Then

                MyErrorProvider.SetError(txtSmallBlind, strSBErrorBiggerThanZero)

                txtSmallBlind.ForeColor = Color.Red

                _smallBlindOkCash = False

                ActivateOkButton()

            Else

                ' An unparsable big blind leaves the small blind accepted on its own, and the
                ' big-blind box keeps its own error.
                If Not Integer.TryParse(txtBigBlind.Text.Trim,
                                        _bigBlind) Then

                    MyErrorProvider.SetError(txtSmallBlind, String.Empty)

                    txtSmallBlind.ForeColor = Color.Black

                    _smallBlindOkCash = True

                    ActivateOkButton()

                Else

                    ' Equal blinds are allowed. When the pair holds, the big-blind box is cleared
                    ' as well, since its earlier comparison error no longer applies.
                    If _smallBlind > _bigBlind Then

                        MyErrorProvider.SetError(txtSmallBlind, strErrorBBBiggerThanSB)

                        txtSmallBlind.ForeColor = Color.Red

                        _smallBlindOkCash = False

                        ActivateOkButton()

                    Else

                        MyErrorProvider.SetError(txtSmallBlind, String.Empty)

                        txtSmallBlind.ForeColor = Color.Black

                        _smallBlindOkCash = True

                        MyErrorProvider.SetError(txtBigBlind, String.Empty)

                        txtBigBlind.ForeColor = Color.Black

                        _bigBlindOkCash = True

                        ActivateOkButton()

                    End If

                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' Cash big-blind counterpart of txtSmallBlind_TextChanged, with the same pair rule and mutual
    ''' clearing.
    ''' </summary>
    Private Sub txtBigBlind_TextChanged(sender As Object, e As EventArgs) _
        Handles txtBigBlind.TextChanged

        If Not Integer.TryParse(txtBigBlind.Text.Trim, _bigBlind) Then

            txtBigBlind.ForeColor = Color.Red

            MyErrorProvider.SetError(txtBigBlind, strInvalidInteger)

            _bigBlindOkCash = False

            ActivateOkButton()

        Else

            If _bigBlind <= 0 Then

                txtBigBlind.ForeColor = Color.Red

                MyErrorProvider.SetError(txtBigBlind, strBBErrorBiggerThanZero)

                _bigBlindOkCash = False

                ActivateOkButton()

            Else

                If Not Integer.TryParse(txtSmallBlind.Text.Trim, _smallBlind) Then

                    MyErrorProvider.SetError(txtBigBlind, String.Empty)

                    txtBigBlind.ForeColor = Color.Black

                    _bigBlindOkCash = True

                    ActivateOkButton()

                Else

                    If _smallBlind > _bigBlind Then

                        MyErrorProvider.SetError(txtBigBlind, strErrorBBBiggerThanSB)

                        txtBigBlind.ForeColor = Color.Red

                        _bigBlindOkCash = False

                        ActivateOkButton()

                    Else

                        MyErrorProvider.SetError(txtBigBlind, String.Empty)

                        txtBigBlind.ForeColor = Color.Black

                        _bigBlindOkCash = True

                        MyErrorProvider.SetError(txtSmallBlind, String.Empty)

                        txtSmallBlind.ForeColor = Color.Black

                        _smallBlindOkCash = True

                        ActivateOkButton()

                    End If

                End If

            End If

        End If

    End Sub

    Private Sub cmbRounds_SelectedIndexChanged(sender As Object, e As EventArgs) _
        Handles cmbRounds.SelectedIndexChanged

        ' SelectedItem is converted directly, so each combo item must be convertible to an
        ' integer.
        _increaseEvery = Convert.ToInt32(cmbRounds.SelectedItem,
                                         CultureInfo.InvariantCulture)

    End Sub

    Private Sub lblSmallBlind_MouseHover(sender As Object, e As EventArgs) _
        Handles lblSmallBlind.MouseHover

        ' The tooltip is assigned on each hover rather than once, and the same pattern is used for
        ' every label below.
        ToolTipChoosePreSettings.SetToolTip(lblSmallBlind, strSmallBlind)

    End Sub

    Private Sub lblBigBlind_MouseHover(sender As Object, e As EventArgs) _
        Handles lblBigBlind.MouseHover

        ToolTipChoosePreSettings.SetToolTip(lblBigBlind, strBigBlind)

    End Sub

    Private Sub lblBlinds2_MouseHover(sender As Object, e As EventArgs) _
        Handles lblBlinds2.MouseHover

        ToolTipChoosePreSettings.SetToolTip(lblBlinds2, strFirstSmallBlind)

    End Sub

    Private Sub lblBlinds_MouseHover(sender As Object, e As EventArgs) _
        Handles lblBlinds.MouseHover

        ToolTipChoosePreSettings.SetToolTip(lblBlinds, strFirstBigBlind)

    End Sub

    Private Sub lblBlindstable2_MouseHover(sender As Object, e As EventArgs) _
        Handles lblBlindstable2.MouseHover

        ToolTipChoosePreSettings.SetToolTip(lblBlindstable2,
                                            strFollowingSmallBlind)

    End Sub

    Private Sub lblBlindstable_MouseHover(sender As Object, e As EventArgs) _
        Handles lblBlindstable.MouseHover

        ToolTipChoosePreSettings.SetToolTip(lblBlindstable,
                                            strFollowingBigBlind)

    End Sub

    ''' <summary>
    ''' Re-raises a blind box's TextChanged by clearing and restoring its text, since assigning
    ''' unchanged text raises no event. 0 and 2 rewrite the small blind, 1 the big blind, and any
    ''' other value does nothing.
    ''' </summary>
    Private Sub ReWriteBlinds(inWhich As Integer)

        'otherwise typed text is deleted
        Dim blindText As String

        Select Case inWhich

            Case 0, 2
                'rewrite small blind

                blindText = txtSB.Text
                ' Clear first fires the handler with empty text, which briefly marks the box
                ' invalid; restoring the text then revalidates it.
                txtSB.Clear()
                txtSB.Text = blindText

            Case 1
                'rewrite big blind

                blindText = txtBB.Text
                txtBB.Clear()
                txtBB.Text = blindText

            Case Else
                'do nothing

        End Select

    End Sub

    ''' <summary>
    ''' Each preset assigns the boxes directly, so their TextChanged handlers revalidate and store
    ''' the values exactly as if they had been typed. Focus then moves to the name for editing.
    ''' </summary>
    Private Sub HeadsUpHighBlindsToolStripMenuItem_Click(sender As Object, e As EventArgs) _
        Handles HeadsUpHighBlindsToolStripMenuItem.Click

        txtChangeStack.Text = initialStack
        CmbNRPlayers.SelectedIndex = 0
        TabControlCashOrTourney.SelectTab(0)
        txtSmallBlind.Text = initialBigSB
        txtBigBlind.Text = initialBigBB
        TxtNameOfPlayer.Focus()
        TxtNameOfPlayer.SelectAll()

    End Sub

    Private Sub HeadsUpLowBlindsToolStripMenuItem_Click(sender As Object, e As EventArgs) _
        Handles HeadsUpLowBlindsToolStripMenuItem.Click

        txtChangeStack.Text = initialStack
        CmbNRPlayers.SelectedIndex = 0
        TabControlCashOrTourney.SelectTab(0)
        txtSmallBlind.Text = initialSmallSB
        txtBigBlind.Text = initialSmallBB
        TxtNameOfPlayer.Focus()
        TxtNameOfPlayer.SelectAll()

    End Sub

    Private Sub TenPlayersHighBlindsToolStripMenuItem_Click(sender As Object, e As EventArgs) _
        Handles TenPlayersHighBlindsToolStripMenuItem.Click

        txtChangeStack.Text = initialStack
        CmbNRPlayers.SelectedIndex = 8
        TabControlCashOrTourney.SelectTab(0)
        txtSmallBlind.Text = initialBigSB
        txtBigBlind.Text = initialBigBB
        TxtNameOfPlayer.Focus()
        TxtNameOfPlayer.SelectAll()

    End Sub

    Private Sub TenPlayersLowBlindsToolStripMenuItem_Click(sender As Object, e As EventArgs) _
        Handles TenPlayersLowBlindsToolStripMenuItem.Click

        txtChangeStack.Text = initialStack
        CmbNRPlayers.SelectedIndex = 8
        TabControlCashOrTourney.SelectTab(0)
        txtSmallBlind.Text = initialSmallSB
        txtBigBlind.Text = initialSmallBB
        TxtNameOfPlayer.Focus()
        TxtNameOfPlayer.SelectAll()

    End Sub

    Private Sub HeadsUpFastGameToolStripMenuItem_Click(sender As Object, e As EventArgs) _
        Handles HeadsUpFastGameToolStripMenuItem.Click

        ' Tournament presets also fix the increase interval and select double mode, which hides
        ' the manual schedule controls.
        txtChangeStack.Text = initialStack
        CmbNRPlayers.SelectedIndex = 0
        TabControlCashOrTourney.SelectTab(1)
        txtSB.Text = initialBigSB
        txtBB.Text = initialBigBB
        cmbRounds.SelectedIndex = 4
        radDouble.Checked = True
        TxtNameOfPlayer.Focus()
        TxtNameOfPlayer.SelectAll()

    End Sub

    Private Sub HeadsUpSlowGameToolStripMenuItem_Click(sender As Object, e As EventArgs) _
        Handles HeadsUpSlowGameToolStripMenuItem.Click

        txtChangeStack.Text = initialStack
        CmbNRPlayers.SelectedIndex = 0
        TabControlCashOrTourney.SelectTab(1)
        txtSB.Text = initialSmallSB
        txtBB.Text = initialSmallBB
        cmbRounds.SelectedIndex = 9
        radDouble.Checked = True
        TxtNameOfPlayer.Focus()
        TxtNameOfPlayer.SelectAll()

    End Sub

    Private Sub TenPlayersFastGameToolStripMenuItem_Click(sender As Object, e As EventArgs) _
        Handles TenPlayersFastGameToolStripMenuItem.Click

        txtChangeStack.Text = initialStack
        CmbNRPlayers.SelectedIndex = 8
        TabControlCashOrTourney.SelectTab(1)
        txtSB.Text = initialBigSB
        txtBB.Text = initialBigBB
        cmbRounds.SelectedIndex = 4
        radDouble.Checked = True
        TxtNameOfPlayer.Focus()
        TxtNameOfPlayer.SelectAll()

    End Sub

    Private Sub TenPlayersSlowGameToolStripMenuItem_Click(sender As Object, e As EventArgs) _
        Handles TenPlayersSlowGameToolStripMenuItem.Click

        txtChangeStack.Text = initialStack
        CmbNRPlayers.SelectedIndex = 8
        TabControlCashOrTourney.SelectTab(1)
        txtSB.Text = initialSmallSB
        txtBB.Text = initialSmallBB
        cmbRounds.SelectedIndex = 9
        radDouble.Checked = True
        TxtNameOfPlayer.Focus()
        TxtNameOfPlayer.SelectAll()

    End Sub

    ''' <summary>
    ''' Sets the game kind and Start caption from the tab index, then rechecks Start because the two
    ''' tabs need different flags.
    ''' </summary>
    Private Sub TabControlCashOrTourney_Selecting(sender As Object, e As TabControlCancelEventArgs) _
        Handles TabControlCashOrTourney.Selecting

        Dim startstring As String

        If TabControlCashOrTourney.SelectedIndex = 0 Then
            _cashOrToruney = CashOrTounrey.Cashgame
            startstring = strStartCashGame
        Else
            _cashOrToruney = CashOrTounrey.Tournament
            startstring = strStartTourney
        End If

        btnStart.Text = startstring

        ActivateOkButton()

    End Sub

    ''' <summary>
    ''' Runs only when Start was enabled, which means ActivateOkButton's checks passed for the
    ''' current tab.
    ''' </summary>
    Private Sub StartButtonClicked()

        Dim newGameType = CreateGameType()

        ' Tournament play opens with the first scheduled level, so the cash fields are overwritten
        ' with index 0 of each table.
        If _cashOrToruney = CashOrTounrey.Tournament Then

            _smallBlind = _smallBlindsTable(0)

            _bigBlind = _bigBlindsTable(0)

        End If

        Dim maxNrOfPlayers = Convert.ToInt32(CmbNRPlayers.SelectedItem,
                                             CultureInfo.InvariantCulture)

        ' _chosenAi may be Nothing here when no AI was chosen.
        Dim offlineTable = New FormOfflineTable(_smallBlind, _bigBlind, _chosenName,
                                                _newStackSize, maxNrOfPlayers, newGameType, _chosenAi)
        ' The table is shown modeless, so this dialog can close with OK while the game stays open.
        offlineTable.Show()

        offlineTable.Focus()

        Me.DialogResult = DialogResult.OK

        Me.Close()

    End Sub

    ''' <summary>
    ''' Bundles the mode, both blind schedules, the after-list behaviour, the raise amount, the
    ''' interval and the network type. The schedules are wrapped in ReadOnlyCollection rather than
    ''' copied, and the last argument is the inverse of the AI checkbox.
    ''' </summary>
    Private Function CreateGameType() As GameType

        Return New GameType(_cashOrToruney, _increaseMode,
                            New ReadOnlyCollection(Of Integer)(
                                _smallBlindsTable),
                            New ReadOnlyCollection(Of Integer)(
                                _bigBlindsTable), _afterwards,
                            _raiseByAfterNumeric, _increaseEvery,
                            _networkType, Not ChkAI.Checked)

    End Function

    Private Sub RadAI_CheckedChanged(sender As Object, e As EventArgs) _
        Handles ChkAI.CheckedChanged

        ' Browsing is only possible while an AI is wanted; Start is rechecked because _aiOk now
        ' counts or stops counting.
        BtnBrowse.Enabled = ChkAI.Checked
        ActivateOkButton()

    End Sub

    Private Sub BtnBrowse_Click(sender As Object, e As EventArgs) Handles BtnBrowse.Click

        ChooseAi()

    End Sub

    ''' <summary>
    ''' Lets the user pick an AI plugin file, loads it into a new sandbox AppDomain, and replaces
    ''' the previous AI only after the new instance exists.
    ''' </summary>
    Private Sub ChooseAi()

        Dim dlgChoseAi As New OpenFileDialog
        ' The dialog opens in the AI subfolder beneath the application's startup directory, which
        ' is also passed to the sandbox below.
        Dim startPath As String = Windows.Forms.Application.StartupPath & AiSubfolder

        With dlgChoseAi
            .Title = strOpenSettings
            .InitialDirectory = startPath
            .Filter = strAiFilter
        End With

        If dlgChoseAi.ShowDialog = DialogResult.OK Then

            Dim locator = Ais.PluginFinder.FindPlugin(dlgChoseAi.FileName)

            ' A file without a recognised plugin marks the AI invalid, and the previous domain and
            ' _chosenAi are left in place.
            If locator Is Nothing Then
                ShowMsgBox(String.Format(CultureInfo.InvariantCulture, errInvalidAi, dlgChoseAi.FileName), False)

                _aiOk = False
                Return

            End If

            'at least nothing failed until now

            Dim previousAppdomain = _chosenAppdomain

            ' The new domain is created before the old one is unloaded, so a failure here leaves
            ' the earlier AI loaded.
            _chosenAppdomain = Ais.AiManager.CreateSandboxDomain("Sandbox Domain",
                                                                 Application.StartupPath, startPath)

            ' The object is constructed inside the sandbox and unwrapped for use from this domain,
            ' then cast to Ais.Ai.
            Dim chosenAi As Object = _chosenAppdomain.CreateInstanceAndUnwrap(
                locator.AssemblyName, locator.TypeName) 'And the domain is housing the object

            _chosenAi = CType(chosenAi, Ais.Ai)

            ' The old domain is unloaded only after _chosenAi has been switched to the new
            ' instance.
            If previousAppdomain IsNot Nothing Then AppDomain.Unload(previousAppdomain)

            ' The plugin's file location and list index are stored on the AI instance itself.
            _chosenAi.FileLocation = locator.FileLocation
            _chosenAi.IndexInList = locator.FoundIndex

            _aiOk = True

            TxtAiInfo.Text = _chosenAi.Name

            ActivateOkButton()

        End If

    End Sub

End Class
End Namespace

' Collects the settings for a networked poker game hosted on this machine: the host's name, the
' stack size, the player count, and either cash-game blinds or tournament blinds with an increase
' schedule. Each TextChanged handler parses its box, marks errors with the error provider and red
' text, stores a validity flag and then calls ActivateOkButton, which combines the flags for the
' selected tab to enable the start button. Tournament blinds live in two parallel lists whose
' index 0 is the starting blind (-1 while invalid); the add buttons append later levels and can
' auto-fill the other list using the starting ratio. On start, a server-wait dialog gathers the
' connections, background workers send game data to each client, and a semaphore blocks until all
' of them finish before the server table form opens. The menu presets only write into the
' controls, so the normal handlers run the validation again.
Imports System.ComponentModel
Imports System.Globalization
Imports System.Net.Sockets
Imports System.Threading
Imports Meltania.Gameplay
Imports Meltania.Gameplay.Forms
Imports Meltania.Gameplay.Players
Imports Meltania.Enums
Imports Meltania.My.Resources

''' <summary>
''' Dieses Fenster ermöglicht es, dem Computer Vorgaben zu machen. Es wird geöffnet, wenn auf der Startseite das Spiel gestartet wird.
''' </summary>
Friend Class FormChoosePreSettingsNetwork
    ''' <summary>
    ''' Holds the trimmed name written by DoNameCheck. This initial value stays in use until the
    ''' name box raises TextChanged.
    ''' </summary>
    Private _chosenName As String = "YourName"
    ''' <summary>
    ''' txtChangeStack_TextChanged parses straight into this field, so a failed parse leaves it at
    ''' 0.
    ''' </summary>
    Private _newStackSize As Integer = 1000

    ''' <summary>
    ''' Parallel to _smallBlindsTable: index i of both lists is one blind level. Index 0 is seeded
    ''' in the constructor and never removed, because the clear methods only remove from index 1; it
    ''' holds the starting blind, or -1 while that entry is invalid.
    ''' </summary>
    Private ReadOnly _bigBlindsTable As New List(Of Integer)
    Private ReadOnly _smallBlindsTable As New List(Of Integer)
    ''' <summary>
    ''' Written directly by TryParse in txtRaiseByAfter_TextChanged and passed into GameType by
    ''' CreateGameType.
    ''' </summary>
    Private _raiseByAfterNumeric As Integer = 100
    ''' <summary>
    ''' Cash-tab blinds, written directly by TryParse in the cash handlers; StartButtonClicked and
    ''' the workers send them to the table form and to the clients.
    ''' </summary>
    Private _smallBlind As Integer
    Private _bigBlind As Integer
    ''' <summary>
    ''' Set from the tab index in TabControlCashOrTourney_Selecting and passed into GameType.
    ''' </summary>
    Private _cashOrToruney As CashOrTounrey = CashOrTounrey.Cashgame
    Private _increaseMode As IncreaseMode = IncreaseMode.DoubleBlinds
    Private _afterwards As BlindsAfterListEnd = BlindsAfterListEnd.StickToBlinds
    ''' <summary>
    ''' Updated from cmbRounds whenever its selection changes, including the selection set in the
    ''' constructor and by the presets.
    ''' </summary>
    Private _increaseEvery As Integer = 8

    ''' <summary>
    ''' Decides which FormServerWaits constructor is used and whether the worker count gets the
    ''' extra slot in StartButtonClicked.
    ''' </summary>
    Private _humanOnServer As Boolean

    ''' <summary>
    ''' These four flags start False, so the start button stays disabled until each related handler
    ''' has run with valid input.
    ''' </summary>
    Private _nameOk As Boolean
    Private _stackOk As Boolean
    Private _smallBlindOk As Boolean
    Private _bigBlindOk As Boolean

    'Matrjoschka-Schnittstelle
    Private _smallBlindOkCash As Boolean
    Private _bigBlindOkCash As Boolean

    ''' <summary>
    ''' ActivateOkButton reads this only when manual mode and the fixed-raise option are both
    ''' selected.
    ''' </summary>
    Private _raiseByOk As Boolean

    ''' <summary>
    ''' The blind handlers assign Item(0) directly, so both lists must hold one element before any
    ''' TextChanged event fires. Seeding them before InitializeComponent covers any events raised
    ''' during it. The starting values are replaced as soon as the starting-blind boxes are
    ''' validated.
    ''' </summary>
    Friend Sub New()
        ' Matrioschka-Schnittstelle
        _smallBlindsTable.Insert(0, 50)
        _bigBlindsTable.Insert(0, 100)

        InitializeComponent()
        ' Setting SelectedIndex raises SelectedIndexChanged, so cmbRounds_SelectedIndexChanged
        ' stores _increaseEvery from the item at index 7. Index 8 for players is the same index
        ' the ten-player presets use.
        CmbNRPlayers.SelectedIndex = 8
        cmbRounds.SelectedIndex = 7
    End Sub
    Private _networkType As NetworkType = NetworkType.Offline
    Private _chosenProtocol As AddressFamily
    ''' <summary>
    ''' Created anew on each start with an initial count of 0; each worker releases it once when its
    ''' client has been served.
    ''' </summary>
    Private _spreadSemaphore As Semaphore
    ''' <summary>
    ''' Ten fixed slots; StartButtonClicked fills slots 0 to _numberOfPlayers-2+insurance.
    ''' </summary>
    Private ReadOnly _backGroundWorkers As BackgroundWorker() = New BackgroundWorker(9) {}
    Private _numberOfPlayers As Integer
    ''' <summary>
    ''' Assigned in StartButtonClicked and read again by every background worker to get the
    ''' connected players.
    ''' </summary>
    Private _serverWaits As IFormServerWaits

    ''' <summary>
    ''' StartButtonClicked sets this to Online before CreateGameType reads the backing field.
    ''' </summary>
    Protected Property TypeOfNetwork As NetworkType
        Get
            Return _networkType
        End Get
        Set(value As NetworkType)
            _networkType = value
        End Set
    End Property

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


    ''' <summary>
    ''' The start logic sits in an overridable method, so derived forms can replace it while keeping
    ''' the button wiring.
    ''' </summary>
    Private Sub btnStart_Click(sender As Object, e As EventArgs) Handles btnStart.Click
        StartButtonClicked()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' The Cancel result tells the code that opened this dialog that no game was started.
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    Private Sub txtChangeStack_TextChanged(sender As Object, e As EventArgs) Handles txtChangeStack.TextChanged
        ' On a failed parse TryParse writes 0 into _newStackSize; the False flag keeps the start
        ' button disabled.
        If Not Integer.TryParse(txtChangeStack.Text.Trim(), _newStackSize) Then
            MyErrorProvider.SetError(txtChangeStack, strInvalidInteger)
            txtChangeStack.ForeColor = Color.Red
            _stackOk = False
            ActivateOkButton()
            Return
        End If
        ' Zero and negative stacks are refused, with their own message.
        If _newStackSize <= 0 Then
            MyErrorProvider.SetError(txtChangeStack, strStackOfPlayerErrorHigher)
            txtChangeStack.ForeColor = Color.Red
            _stackOk = False
            ActivateOkButton()
            Return
        End If
        MyErrorProvider.SetError(txtChangeStack, String.Empty)
        txtChangeStack.ForeColor = Color.Black
        _stackOk = True
        ActivateOkButton()
    End Sub

#Region "Eingabefunktionen Blinds"
    ''' <summary>
    ''' Validates the starting tournament big blind: it must parse, be positive, not exceed level 1
    ''' in custom mode, and not be below the starting small blind. On success the small-blind side
    ''' is refreshed too, because the pair now passes the cross check.
    ''' </summary>
    Private Sub txtBB_TextChanged(sender As Object, e As EventArgs) Handles txtBB.TextChanged
        ' Clearing the add box raises its TextChanged, and TxtAddBbTextChanged then disables
        ' btnAddBB because the box is empty.
        txtAddBB.Clear()
        Dim bigBlindTempInteger As Integer
        If Not Integer.TryParse(txtBB.Text.Trim(), bigBlindTempInteger) Then
            'Falsche Eingabe
            _bigBlindsTable.Item(0) = -1

            MyErrorProvider.SetError(txtBB, strInvalidInteger)
            txtBB.ForeColor = Color.Red
            _bigBlindOk = False
            ActivateOkButton()
            Return
        End If
        ' A zero or negative value is marked -1 in the table, like an unparsable one.
        If bigBlindTempInteger <= 0 Then
            _bigBlindsTable.Item(0) = -1
            txtBB.ForeColor = Color.Red
            _bigBlindOk = False
            MyErrorProvider.SetError(txtBB, strBBErrorBiggerThanZero)
            ActivateOkButton()
            Return
        End If
        'Großer Blind ist > 0, nun muss noch der kleine Blind überprüft werden

        Dim smallBlindTempInteger As Integer
        ' If the small-blind box does not parse, the big blind is accepted on its own. The cross
        ' check waits until txtSB_TextChanged sees a valid small blind and repeats it.
        If Not Integer.TryParse(txtSB.Text.Trim(), smallBlindTempInteger) Then
            'Falsche Eingabe von SB, also weitermachen.
            txtBB.ForeColor = Color.Black
            MyErrorProvider.SetError(txtBB, String.Empty)
            _bigBlindOk = True
            _bigBlindsTable.Item(0) = bigBlindTempInteger

            ActivateOkButton()
            Return
        End If
        'auch kleiner Blind ist ein Int

        'Außerdem muss die Anzahl der kleinen Blinds dem der großen blinds entsprechen.
        'Das erfordert eine Ummenge Code. Diese wird in den btnAddClicks geprüft. Außerdem wird das Verändern eines bereits eingegeben Blind überprüft.

        If _bigBlindsTable.Count > 1 And _increaseMode = IncreaseMode.CustomIncreaseBlinds Then

            If CInt(_bigBlindsTable.Item(1)) < bigBlindTempInteger Then
                MyErrorProvider.SetError(txtBB, strBBErrorHigher)
                txtBB.ForeColor = Color.Red
                _bigBlindOk = False
                ActivateOkButton()
                Return
            End If
        End If
        'nun müssen noch an kleine und großer Blind die grünen Haken gemacht werden. Außerdem tragen wir sie auch ein.


        'kleiner Blind muss zuerst geprüft werden, ob er auch > 0 Blind ist. Warum muss das sein? Bei kleiner 0 wird er nicht eingeben.
        'Trotzdem wird er in die Tabelle eingetragen als -1. Wird nun eine Benutzer-Fehleingabe bei dem großen Blind kurz gelöscht und dann richtig eingeben,
        'so wird der Kleine erst einmal problemlos in die Tabelle eingetragen.

        If smallBlindTempInteger > bigBlindTempInteger Then
            _bigBlindsTable.Item(0) = -1

            MyErrorProvider.SetError(txtBB, strBBErrorLowerThanSB)
            txtBB.ForeColor = Color.Red
            _bigBlindOk = False
            ActivateOkButton()
            Return
        End If

        ' Both checks passed: the big blind is accepted and written to index 0.
        txtBB.ForeColor = Color.Black
        MyErrorProvider.SetError(txtBB, String.Empty)
        _bigBlindOk = True
        _bigBlindsTable.Item(0) = bigBlindTempInteger

        'Und der kleiner Blind....
        txtSB.ForeColor = Color.Black
        MyErrorProvider.SetError(txtSB, String.Empty)
        _smallBlindOk = True
        _smallBlindsTable.Item(0) = smallBlindTempInteger

        ActivateOkButton()
    End Sub


    ''' <summary>
    ''' Mirror of txtBB_TextChanged for the starting small blind: parse, positivity, the level-1
    ''' bound in custom mode, then the cross check against the big blind. On success the big-blind
    ''' side is refreshed as well.
    ''' </summary>
    Private Sub txtSB_TextChanged(sender As Object, e As EventArgs) Handles txtSB.TextChanged
        ' Clearing the add box disables btnAddSB through TxtAddSbTextChanged.
        txtAddSB.Clear()

        Dim smallBlindtempInteger As Integer
        If Not Integer.TryParse(txtSB.Text.Trim(), smallBlindtempInteger) Then
            ' -1 marks the starting small blind as invalid for the add handlers and for
            ' TxtAddSbTextChanged.
            _smallBlindsTable.Item(0) = -1

            MyErrorProvider.SetError(txtSB, strInvalidInteger)
            txtSB.ForeColor = Color.Red
            _smallBlindOk = False
            ActivateOkButton()
            Return
        End If
        If smallBlindtempInteger <= 0 Then
            _smallBlindsTable.Item(0) = -1

            MyErrorProvider.SetError(txtSB, strSBErrorBiggerThanZero)
            txtSB.ForeColor = Color.Red
            _smallBlindOk = False
            ActivateOkButton()
            Return
        End If
        Dim bigBlindTempInteger As Integer
        ' An unparsable big blind lets the small blind pass alone; txtBB_TextChanged runs the
        ' cross check later.
        If Not Integer.TryParse(txtBB.Text.Trim(), bigBlindTempInteger) Then
            'Falsche Eingabe von Big Blind. Prüfen auf custom increase
            txtSB.ForeColor = Color.Black
            MyErrorProvider.SetError(txtSB, String.Empty)
            _smallBlindOk = True
            _smallBlindsTable.Item(0) = smallBlindtempInteger
            ActivateOkButton()
            Return
        End If
        ' In custom mode the starting small blind may not exceed the level-1 small blind. Example:
        ' table [50, 100], typing 120 shows the error.
        If _smallBlindsTable.Count > 1 And _increaseMode = IncreaseMode.CustomIncreaseBlinds Then

            If CInt(_smallBlindsTable.Item(1)) < smallBlindtempInteger Then
                MyErrorProvider.SetError(txtSB, strSBErrorHigher)
                txtSB.ForeColor = Color.Red
                _smallBlindOk = False
                ActivateOkButton()
                Return
            End If

        End If
        'Eingabefehler, wenn smallE > bigE
        If bigBlindTempInteger < smallBlindtempInteger Then
            _smallBlindsTable.Item(0) = -1

            MyErrorProvider.SetError(txtSB, strBBErrorLowerThanSB)
            txtSB.ForeColor = Color.Red
            _smallBlindOk = False
            ActivateOkButton()
            Return
        End If


        ' Both blinds are accepted together, so both boxes lose their errors and both tables get
        ' their index-0 values.
        txtSB.ForeColor = Color.Black
        MyErrorProvider.SetError(txtSB, String.Empty)
        _smallBlindOk = True
        _smallBlindsTable.Item(0) = smallBlindtempInteger

        'Und der große Blind...
        txtBB.ForeColor = Color.Black
        MyErrorProvider.SetError(txtBB, String.Empty)
        _bigBlindOk = True
        _bigBlindsTable.Item(0) = bigBlindTempInteger

        ActivateOkButton()
    End Sub
#End Region
#Region "Namen des Spielers überprüfen"
    ''' <summary>
    ''' Delegates to DoNameCheck, which ChkPlayOnServer_CheckedChanged also calls.
    ''' </summary>
    Private Sub txtYourName_TextChanged(sender As Object, e As EventArgs) Handles txtYourName.TextChanged
        DoNameCheck()
    End Sub

    ''' <summary>
    ''' The length is checked on the trimmed text, but the character check runs on the raw text. A
    ''' leading or trailing space is therefore refused even though the trimmed name would be valid.
    ''' Example: "Ann Lee" and " Ann" are both refused.
    ''' </summary>
    Private Sub DoNameCheck()
        _chosenName = txtYourName.Text.Trim()
        ' Input made only of whitespace trims to length 0 and gets the length error.
        If _chosenName.Length > Common.MaxNameLength Or _chosenName.Length < 1 Then
            ' MaxNameLength is put into the message as its only format argument.
            MyErrorProvider.SetError(txtYourName, String.Format(CultureInfo.InvariantCulture, strNameOfPlayerError, Common.MaxNameLength))
            txtYourName.ForeColor = Color.Red
            _nameOk = False
            ActivateOkButton()
            Return
        End If
        ' Line breaks, NUL, backspace, tabs and spaces are all refused.
        If txtYourName.Text.Contains(vbCr) Or txtYourName.Text.Contains(vbLf) Or txtYourName.Text.Contains(vbNullChar) _
            Or txtYourName.Text.Contains(vbBack) Or txtYourName.Text.Contains(vbTab) Or txtYourName.Text.Contains(vbVerticalTab) _
            Or txtYourName.Text.Contains(" ") Then
            MyErrorProvider.SetError(txtYourName, strNameOfPlayerErrorInvalidChars)
            txtYourName.ForeColor = Color.Red
            _nameOk = False
            ActivateOkButton()
            Return
        End If
        txtYourName.ForeColor = Color.Black
        MyErrorProvider.SetError(txtYourName, String.Empty)
        _nameOk = True
        ActivateOkButton()
    End Sub
#End Region
#Region "Manuelle Eingabe vornehmen"
    ''' <summary>
    ''' Manual mode shows the level-table controls and switches to custom increase. ReWriteBlinds(2)
    ''' then runs txtSB_TextChanged again, so the starting blinds are checked under the new mode,
    ''' which adds the level-1 bound.
    ''' </summary>
    Private Sub radManual_CheckedChanged(sender As Object, e As EventArgs) Handles radManual.CheckedChanged
        If radManual.Checked Then
            ShowControls(True)
            _increaseMode = IncreaseMode.CustomIncreaseBlinds
            ReWriteBlinds(2)
            ActivateOkButton()
        End If
    End Sub

    ''' <summary>
    ''' Double mode hides the table controls. Rewriting the small blind runs its handler again
    ''' without the custom-only level-1 check, and that handler also updates the start button.
    ''' </summary>
    Private Sub radDouble_CheckedChanged(sender As Object, e As EventArgs) Handles radDouble.CheckedChanged
        If radDouble.Checked Then
            ShowControls(False)
            _increaseMode = IncreaseMode.DoubleBlinds
            ReWriteBlinds(2)

        End If
    End Sub
    ''' <summary>
    ''' Blendet Steuerelente aus und ein
    ''' </summary>
    ''' <param name="inShow">True, wenn Steuerelemente sichtbar gemacht werden sollen, ansonsten false</param>
    Private Sub ShowControls(inShow As Boolean)
        ' Shows or hides the table controls; only manual mode uses them.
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
        ' Update repaints the form at once, so the changed visibility shows before the next event
        ' is handled.
        Me.Update()
    End Sub


    ''' <summary>
    ''' Appends a big-blind level. If the small list is then exactly one entry shorter, a matching
    ''' small blind is generated as max(last small blind, new big blind / ratio). Example: start
    ''' 50/100 gives a ratio of 2; adding 300 generates max(50, 150) = 150.
    ''' </summary>
    Private Sub btnAddBB_Click(sender As Object, e As EventArgs) Handles btnAddBB.Click
        ' Convert.ToInt32 throws on text it cannot parse; the button is enabled only after
        ' TxtAddBbTextChanged has parsed the same text.
        _bigBlindsTable.Add(Convert.ToInt32(txtAddBB.Text.Trim(), CultureInfo.InvariantCulture))
        rtxtBig.Text += txtAddBB.Text.Trim + Environment.NewLine

        ' Ratio 2 is the fallback when either starting blind is marked -1.
        Dim averageRaise As Double = 2
        'Falls bereits eingegebene Werte falsch sind
        If _bigBlindsTable(0) <> -1 And _smallBlindsTable(0) <> -1 Then
            ' In VB "/" on integers yields a Double, so 100 / 40 gives 2.5 rather than 2.
            averageRaise = Convert.ToInt32(_bigBlindsTable.Item(0), CultureInfo.InvariantCulture)/
                           Convert.ToInt32(_smallBlindsTable.Item(0), CultureInfo.InvariantCulture)
        End If
        ' A level is generated only when the small list is exactly one behind. If the small list
        ' is already ahead, the new big blind just catches up.
        If _smallBlindsTable.Count = (_bigBlindsTable.Count - 1) Then
            ' The max keeps small blinds from going down. Convert.ToInt32 on a Double rounds to
            ' the nearest integer, with halves going to the even one, so 250 / 2.5 = 100 exactly,
            ' and 125 / 2 = 62.5 becomes 62.
            Dim smallBlindCount As Integer = Math.Max(
                Convert.ToInt32(_smallBlindsTable.Item(_smallBlindsTable.Count - 1), CultureInfo.InvariantCulture),
                Convert.ToInt32(
                    Convert.ToInt32(_bigBlindsTable.Item(_bigBlindsTable.Count - 1), CultureInfo.InvariantCulture)/averageRaise,
                    CultureInfo.InvariantCulture))
            _smallBlindsTable.Add(smallBlindCount)
            rtxtSmall.Text += Convert.ToString(smallBlindCount, CultureInfo.InvariantCulture) + Environment.NewLine
        End If
        txtAddBB.Clear()

        ' The table just changed, so the pending small-blind text is checked again against the new
        ' bounds.
        TxtAddSbTextChanged()
        ActivateOkButton()

    End Sub

    ''' <summary>
    ''' Mirror of btnAddBB_Click. It appends a small-blind level and, if the big list is exactly one
    ''' behind, generates max(last big blind, new small blind * ratio). Example: start 50/100 and
    ''' last big blind 100; adding small 75 generates max(100, 150) = 150.
    ''' </summary>
    Private Sub btnAddSB_Click(sender As Object, e As EventArgs) Handles btnAddSB.Click

        _smallBlindsTable.Add(Convert.ToInt32(txtAddSB.Text.Trim(), CultureInfo.InvariantCulture))

        rtxtSmall.Text += txtAddSB.Text.Trim() + Environment.NewLine

        ' Ratio 2 is the fallback when either starting blind is marked -1.
        Dim averageRaise As Double = 2
        'Falls bereits eingegebene Werte falsch sind
        If _bigBlindsTable(0) <> -1 And _smallBlindsTable(0) <> -1 Then
            averageRaise = Convert.ToInt32(_bigBlindsTable.Item(0), CultureInfo.InvariantCulture)/
                           Convert.ToInt32(_smallBlindsTable.Item(0), CultureInfo.InvariantCulture)
        End If

        ' A big blind is generated only when the big list trails by exactly one entry.
        If _smallBlindsTable.Count - 1 = _bigBlindsTable.Count Then
            Dim bigBlindCount As Integer = Math.Max(
                Convert.ToInt32(_bigBlindsTable.Item(_bigBlindsTable.Count - 1), CultureInfo.InvariantCulture),
                Convert.ToInt32(
                    Convert.ToInt32(_smallBlindsTable.Item(_smallBlindsTable.Count - 1), CultureInfo.InvariantCulture)*
                    averageRaise, CultureInfo.InvariantCulture))
            _bigBlindsTable.Add(bigBlindCount)
            rtxtBig.Text += Convert.ToString(bigBlindCount, CultureInfo.InvariantCulture) + Environment.NewLine
        End If

        txtAddSB.Clear()

        ' The pending big-blind text is checked again, because the table it is checked against
        ' just grew.
        TxtAddBbTextChanged()
        ActivateOkButton()
    End Sub


    ''' <summary>
    ''' Im Zuge des Eingebens von Blinds muss hier eine Kontrolle stattfinden
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub txtAddBB_TextChanged(sender As Object, e As EventArgs) Handles txtAddBB.TextChanged
        TxtAddBbTextChanged()
    End Sub

    ''' <summary>
    ''' Decides whether btnAddBB may be used for the typed value. An empty box just disables the
    ''' button. With only an invalid start entry, only positivity is checked. Otherwise the value
    ''' must not be below the last big blind, nor below the small blind already waiting at the index
    ''' it would take.
    ''' </summary>
    Private Sub TxtAddBbTextChanged()
        If txtAddBB.Text.Trim().Length = 0 Then
            btnAddBB.Enabled = False
            Return
        End If
        '1. Check: Falsche Eingabe: Ein Bug - manchmal wird die Funktion aufgerufen, auch wenn -1 eingegeben wurde
        Dim bigBlindTempInteger As Integer
        ' A parse failure here also protects btnAddBB_Click, whose Convert.ToInt32 would throw on
        ' the same text.
        If Not Integer.TryParse(txtAddBB.Text.Trim(), bigBlindTempInteger) Then
            MyErrorProvider.SetError(txtAddBB, strInvalidInteger)
            txtAddBB.ForeColor = Color.Red
            btnAddBB.Enabled = False
            Return
        End If

        'Check: Liste noch leer:
        If _bigBlindsTable.Count = 1 Then
            If _bigBlindsTable.Item(0) = -1 Then

                'Liste noch leer, aber keine Zahl eingegeben.
                If bigBlindTempInteger <= 0 Then
                    txtAddBB.ForeColor = Color.Red
                    btnAddBB.Enabled = False
                    MyErrorProvider.SetError(txtAddBB, strBBErrorBiggerThanZero)
                    Return
                Else
                    'Liste leer, kleiner Blind eingegeben:
                    MyErrorProvider.SetError(txtAddBB, String.Empty)
                    txtAddBB.ForeColor = Color.Black
                    btnAddBB.Enabled = True
                    Return
                End If

            Else
                'Check: Nachfolgende Big Zahl höher als erste?
                If bigBlindTempInteger < Convert.ToInt32(_bigBlindsTable.Item(_bigBlindsTable.Count - 1), CultureInfo.InvariantCulture) _
                    Then
                    MyErrorProvider.SetError(txtAddBB, strBBErrorHigher)

                    txtAddBB.ForeColor = Color.Red
                    btnAddBB.Enabled = False
                    Return
                End If
            End If
        Else
            'Check: Nachfolgende Big Zahl höher als erste?

            If bigBlindTempInteger < Convert.ToInt32(_bigBlindsTable.Item(_bigBlindsTable.Count - 1), CultureInfo.InvariantCulture) _
                Then
                MyErrorProvider.SetError(txtAddBB, strBBErrorHigher)
                txtAddBB.ForeColor = Color.Red
                btnAddBB.Enabled = False
                Return
            End If
        End If
        'Check: - Eingeben einer Zahl kleiner als dem letzten kleinen Blind
        If _bigBlindsTable.Count < _smallBlindsTable.Count Then
            If bigBlindTempInteger < Convert.ToInt32(_smallBlindsTable.Item(_bigBlindsTable.Count), CultureInfo.InvariantCulture) _
                                     Then
                MyErrorProvider.SetError(txtAddBB, strBBErrorLowerThanSB)
                txtAddBB.ForeColor = Color.Red
                btnAddBB.Enabled = False
                Return
            End If
        End If
        MyErrorProvider.SetError(txtAddBB, String.Empty)
        txtAddBB.ForeColor = Color.Black
        btnAddBB.Enabled = True
    End Sub

    Private Sub txtAddSB_TextChanged(sender As Object, e As EventArgs) Handles txtAddSB.TextChanged
        TxtAddSbTextChanged()
    End Sub

    ''' <summary>
    ''' Mirror of TxtAddBbTextChanged for the small-blind add box, with the cross bound reversed: a
    ''' waiting big blind limits the new small blind from above.
    ''' </summary>
    Private Sub TxtAddSbTextChanged()
        If txtAddSB.Text.Trim().Length = 0 Then
            btnAddSB.Enabled = False
            Return
        End If
        '1. Check: Falsche Eingabe: Ein Bug - manchmal wird die Funktion aufgerufen, auch wenn -1 eingegeben wurde
        Dim smallBlindTempInteger As Integer
        If Not Integer.TryParse(txtAddSB.Text.Trim(), smallBlindTempInteger) Then
            MyErrorProvider.SetError(txtAddSB, strInvalidInteger)
            txtAddSB.ForeColor = Color.Red
            btnAddSB.Enabled = False
            Return
        End If

        'Check: Liste noch leer:
        If _smallBlindsTable.Count = 1 Then
            ' A one-entry list holding -1 has no valid start, so only positivity is checked.
            If _smallBlindsTable.Item(0) = -1 Then

                'Liste noch leer, aber keine Zahl eingegeben.
                If smallBlindTempInteger <= 0 Then
                    MyErrorProvider.SetError(txtAddSB, strSBErrorBiggerThanZero)
                    txtAddSB.ForeColor = Color.Red
                    btnAddSB.Enabled = False
                    Return
                Else
                    'Liste leer, kleiner Blind eingegeben:
                    MyErrorProvider.SetError(txtAddSB, String.Empty)
                    txtAddSB.ForeColor = Color.Black
                    btnAddSB.Enabled = True
                    Return
                End If
            Else
                'Check: Nachfolgende Big Zahl höher als erste?
                If smallBlindTempInteger < Convert.ToInt32(_smallBlindsTable.Item(_smallBlindsTable.Count - 1), CultureInfo.InvariantCulture) _
                    Then
                    txtAddSB.ForeColor = Color.Red
                    MyErrorProvider.SetError(txtAddSB, strSBErrorHigher)
                    btnAddSB.Enabled = False
                    Return
                End If
            End If

            'Liste ist nicht leer
        Else
            'Check: Nachfolgende Big Zahl höher als erste?

            If smallBlindTempInteger < Convert.ToInt32(_smallBlindsTable.Item(_smallBlindsTable.Count - 1), CultureInfo.InvariantCulture) _
                Then
                MyErrorProvider.SetError(txtAddSB, strSBErrorHigher)
                txtAddSB.ForeColor = Color.Red
                btnAddSB.Enabled = False
                Return
            End If
        End If
        'Check: - Eingeben einer Zahl kleiner als dem letzten kleinen Blind
        If _smallBlindsTable.Count < _bigBlindsTable.Count Then

            If smallBlindTempInteger > Convert.ToInt32(_bigBlindsTable.Item(_smallBlindsTable.Count), CultureInfo.InvariantCulture) _
                               Then
                MyErrorProvider.SetError(txtAddSB, strBBErrorLowerThanSB)
                txtAddSB.ForeColor = Color.Red
                btnAddSB.Enabled = False
                Return
            End If
        End If
        MyErrorProvider.SetError(txtAddSB, String.Empty)
        txtAddSB.ForeColor = Color.Black
        btnAddSB.Enabled = True
    End Sub

    ''' <summary>
    ''' After the big levels are cleared, ReWriteBlinds(1) runs txtBB_TextChanged again, so the
    ''' starting big blind is checked again without a level 1.
    ''' </summary>
    Private Sub btnClearBB_Click(sender As Object, e As EventArgs) Handles btnClearBB.Click
        ClearBigBlindList()
        ReWriteBlinds(1)

    End Sub

    ''' <summary>
    ''' After the small levels are cleared, ReWriteBlinds(0) runs txtSB_TextChanged again.
    ''' </summary>
    Private Sub btnClearSB_Click(sender As Object, e As EventArgs) Handles btnClearSB.Click
        ClearSmallBlindList()
        ReWriteBlinds(0)
    End Sub

    ''' <summary>
    ''' The loop runs Count-1 times and always removes index 1, leaving only the starting entry.
    ''' Example: Count 4 gives i = 0..2, three removals; Count 1 gives no removals.
    ''' </summary>
    Private Sub ClearBigBlindList()
        rtxtBig.Clear()
        For i As Integer = 0 To _bigBlindsTable.Count - 2
            _bigBlindsTable.RemoveAt(1)
        Next i

        ActivateOkButton()
    End Sub

    ''' <summary>
    ''' Same scheme as ClearBigBlindList: entries from index 1 are removed until only the start
    ''' remains.
    ''' </summary>
    Private Sub ClearSmallBlindList()
        rtxtSmall.Clear()
        For i As Integer = 0 To _smallBlindsTable.Count - 2
            _smallBlindsTable.RemoveAt(1)
        Next i

        ActivateOkButton()
    End Sub

    Private Sub txtRaiseByAfter_TextChanged(sender As Object, e As EventArgs) Handles txtRaiseByAfter.TextChanged
        ' TryParse writes straight into _raiseByAfterNumeric, so a failed parse leaves 0 there.
        If Not Integer.TryParse(txtRaiseByAfter.Text.Trim(), _raiseByAfterNumeric) Then
            txtRaiseByAfter.ForeColor = Color.Red
            MyErrorProvider.SetError(txtRaiseByAfter, strInvalidInteger)
            _raiseByOk = False
            ActivateOkButton()
            Return
        End If
        ' Zero and negative raise amounts are refused.
        If _raiseByAfterNumeric <= 0 Then
            txtRaiseByAfter.ForeColor = Color.Red
            MyErrorProvider.SetError(txtRaiseByAfter, strNumberHigher)
            _raiseByOk = False
            ActivateOkButton()
            Return
        End If
        MyErrorProvider.SetError(txtRaiseByAfter, String.Empty)
        txtRaiseByAfter.ForeColor = Color.Black
        _raiseByOk = True
        ActivateOkButton()
    End Sub

    ''' <summary>
    ''' Only the fixed-raise option enables the raise-by box and makes its validity count in
    ''' ActivateOkButton.
    ''' </summary>
    Private Sub radFixedRaise_CheckedChanged(sender As Object, e As EventArgs) Handles radFixedRaise.CheckedChanged
        If radFixedRaise.Checked = True Then
            txtRaiseByAfter.Enabled = True
            _afterwards = BlindsAfterListEnd.RaiseByAfter
        End If
    End Sub

    ''' <summary>
    ''' The start button is checked again, because the raise-by check applies only while fixed raise
    ''' is selected.
    ''' </summary>
    Private Sub radDoubleAfter_CheckedChanged(sender As Object, e As EventArgs) Handles radDoubleAfter.CheckedChanged
        ActivateOkButton()
        If radDoubleAfter.Checked = True Then
            txtRaiseByAfter.Enabled = False
            _afterwards = BlindsAfterListEnd.DoubleBlindsAfter
        End If
    End Sub

    ''' <summary>
    ''' Keeping the blinds after the list ends needs no raise amount, so the box is disabled.
    ''' </summary>
    Private Sub radStaySameAfter_CheckedChanged(sender As Object, e As EventArgs) Handles radStaySameAfter.CheckedChanged
        ActivateOkButton()
        If radStaySameAfter.Checked = True Then
            txtRaiseByAfter.Enabled = False
            _afterwards = BlindsAfterListEnd.StickToBlinds
        End If
    End Sub
#End Region

#Region "Aktivierung des Ok Buttons"

    ''' <summary>
    ''' Central gate for btnStart. Name and stack are always required. On tab 1 (tournament) the
    ''' starting blinds are required and, in manual mode, equal list lengths plus a valid raise
    ''' amount when fixed raise is selected. Otherwise both cash flags are required.
    ''' </summary>
    Private Sub ActivateOkButton()
        If Not _nameOk Or Not _stackOk Then
            btnStart.Enabled = False
            Return
        End If

        ' Tab index 1 is the tournament tab, the same mapping TabControlCashOrTourney_Selecting
        ' uses.
        If TabControlCashOrTourney.SelectedIndex = 1 Then 'Tournament
            If Not _smallBlindOk Or Not _bigBlindOk Then
                btnStart.Enabled = False
                Return
            End If
            'Check: Gleiche Anzahl von großen und kleinen Blinds
            If radManual.Checked Then
                ' The message gets the count of missing entries. Example: 3 small and 2 big levels
                ' puts "add 1" on txtAddBB.
                If _smallBlindsTable.Count > _bigBlindsTable.Count Then
                    MyErrorProvider.SetError(txtAddBB, String.Format(CultureInfo.InvariantCulture, strErrorAddSomeBBs, _
                                                                     _smallBlindsTable.Count - _bigBlindsTable.Count))
                    btnStart.Enabled = False
                    Return
                End If
                If _smallBlindsTable.Count < _bigBlindsTable.Count Then
                    MyErrorProvider.SetError(txtAddSB, String.Format(CultureInfo.InvariantCulture, strErrorAddSomeSBs, _
                                                                     _bigBlindsTable.Count - _smallBlindsTable.Count))
                    btnStart.Enabled = False
                    Return
                End If
                If radFixedRaise.Checked Then
                    If Not _raiseByOk Then

                        btnStart.Enabled = False
                        Return
                    End If
                End If
            End If
        Else 'Cashgame

            If Not _smallBlindOkCash Then

                btnStart.Enabled = False
                Return
            End If
            If Not _bigBlindOkCash Then

                btnStart.Enabled = False
                Return
            End If
        End If

        btnStart.Enabled = True
    End Sub

#End Region

#Region "Eingabefunktionen Blinds - Matrjoschka-Schnittstelle"

    ''' <summary>
    ''' Cash-tab small blind. TryParse writes directly into _smallBlind and _bigBlind, so those
    ''' fields always hold the latest parse, and 0 after a failure. On success the big-blind box is
    ''' cleared of errors too.
    ''' </summary>
    Private Sub txtSmallBlind_TextChanged(sender As Object, e As EventArgs) Handles txtSmallBlind.TextChanged

        If Not _
            Integer.TryParse(txtSmallBlind.Text.Trim(), _smallBlind) Then
            MyErrorProvider.SetError(txtSmallBlind, strInvalidInteger)
            txtSmallBlind.ForeColor = Color.Red
            _smallBlindOkCash = False
            ActivateOkButton()
            Return
        End If
        If _smallBlind <= 0 Then
            MyErrorProvider.SetError(txtSmallBlind, strSBErrorBiggerThanZero)
            txtSmallBlind.ForeColor = Color.Red
            _smallBlindOkCash = False
            ActivateOkButton()
            Return
        End If

        ' An unparsable big blind lets the small blind pass alone; txtBigBlind_TextChanged runs
        ' the cross check later.
        If Not Integer.TryParse(txtBigBlind.Text.Trim(), _bigBlind) Then
            MyErrorProvider.SetError(txtSmallBlind, String.Empty)
            txtSmallBlind.ForeColor = Color.Black
            _smallBlindOkCash = True
            ActivateOkButton()
            Return
        End If

        ' Equal blinds pass. Example: 50/50 is accepted, 60/50 is refused.
        If _smallBlind > _bigBlind Then
            MyErrorProvider.SetError(txtSmallBlind, strErrorBBBiggerThanSB)
            txtSmallBlind.ForeColor = Color.Red
            _smallBlindOkCash = False
            ActivateOkButton()
            Return
        End If
        MyErrorProvider.SetError(txtSmallBlind, String.Empty)
        txtSmallBlind.ForeColor = Color.Black

        _smallBlindOkCash = True

        ' The pair passes the cross check, so an error left on the big-blind box is cleared as
        ' well.
        MyErrorProvider.SetError(txtBigBlind, String.Empty)
        txtBigBlind.ForeColor = Color.Black

        _bigBlindOkCash = True
        ActivateOkButton()
    End Sub


    ''' <summary>
    ''' Mirror of txtSmallBlind_TextChanged for the cash big blind, with the same cross check and
    ''' the same update of both fields.
    ''' </summary>
    Private Sub txtBigBlind_TextChanged(sender As Object, e As EventArgs) Handles txtBigBlind.TextChanged

        If Not Integer.TryParse(txtBigBlind.Text.Trim(), _bigBlind) Then
            txtBigBlind.ForeColor = Color.Red
            MyErrorProvider.SetError(txtBigBlind, strInvalidInteger)
            _bigBlindOkCash = False
            ActivateOkButton()
            Return
        End If

        If _bigBlind <= 0 Then
            txtBigBlind.ForeColor = Color.Red
            MyErrorProvider.SetError(txtBigBlind, strBBErrorBiggerThanZero)
            _bigBlindOkCash = False
            ActivateOkButton()
            Return
        End If
        'Großer Blind ist > 0, nun muss noch der kleine Blind überprüft werden

        If Not Integer.TryParse(txtSmallBlind.Text.Trim(), _smallBlind) Then
            'Falsche Eingabe von SB, also weitermachen.
            MyErrorProvider.SetError(txtBigBlind, String.Empty)
            txtBigBlind.ForeColor = Color.Black
            _bigBlindOkCash = True
            ActivateOkButton()
            Return
        End If
        'auch kleiner Blind ist ein zweiter Int

        'Eingabefehler, wenn smallE > bigE
        If _smallBlind > _bigBlind Then
            MyErrorProvider.SetError(txtBigBlind, strErrorBBBiggerThanSB)
            txtBigBlind.ForeColor = Color.Red
            _bigBlindOkCash = False
            ActivateOkButton()
            Return
        End If

        MyErrorProvider.SetError(txtBigBlind, String.Empty)
        txtBigBlind.ForeColor = Color.Black
        _bigBlindOkCash = True

        MyErrorProvider.SetError(txtSmallBlind, String.Empty)
        txtSmallBlind.ForeColor = Color.Black
        _smallBlindOkCash = True
        ActivateOkButton()
    End Sub

#End Region

#Region "Anzahl der Runden für das Detailfenster"
    ''' <summary>
    ''' Speichert die Anzahl der Turnierroundes in die entsprechende Variable. Default ist 8
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub cmbRounds_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbRounds.SelectedIndexChanged
        ' SelectedItem is converted to an integer, so every item in cmbRounds must be numeric.
        _increaseEvery = Convert.ToInt32(cmbRounds.SelectedItem, CultureInfo.InvariantCulture)
    End Sub
#End Region
#Region "Hover Events für Labels"
    ''' <summary>
    ''' The tooltip text comes from the resources and is set again on each hover.
    ''' </summary>
    Private Sub lblSmallBlind_MouseHover(sender As Object, e As EventArgs) Handles lblSmallBlind.MouseHover
        ToolTipChoosePreSettings.SetToolTip(lblSmallBlind, strSmallBlind)
    End Sub

    Private Sub lblBigBlind_MouseHover(sender As Object, e As EventArgs) Handles lblBigBlind.MouseHover
        ToolTipChoosePreSettings.SetToolTip(lblBigBlind, strBigBlind)
    End Sub

    Private Sub lblBlinds2_MouseHover(sender As Object, e As EventArgs) Handles lblBlinds2.MouseHover
        ToolTipChoosePreSettings.SetToolTip(lblBlinds2, strFirstSmallBlind)
    End Sub

    Private Sub lblBlinds_MouseHover(sender As Object, e As EventArgs) Handles lblBlinds.MouseHover
        ToolTipChoosePreSettings.SetToolTip(lblBlinds, strFirstBigBlind)
    End Sub

    Private Sub lblBlindstable2_MouseHover(sender As Object, e As EventArgs) Handles lblBlindstable2.MouseHover
        ToolTipChoosePreSettings.SetToolTip(lblBlindstable2, strFollowingSmallBlind)
    End Sub

    Private Sub lblBlindstable_MouseHover(sender As Object, e As EventArgs) Handles lblBlindstable.MouseHover
        ToolTipChoosePreSettings.SetToolTip(lblBlindstable, strFollowingBigBlind)
    End Sub
#End Region

#Region "Funktionen für die Preset Tabellen"
    ''' <summary>
    ''' Runs a box's TextChanged handler again. Assigning unchanged text raises no event, so the box
    ''' is cleared first; this fires the handler twice, once empty and once with the restored text,
    ''' and the last run decides the state. Values 0 and 2 rewrite the small blind, 1 the big blind,
    ''' and other values do nothing.
    ''' </summary>
    Private Sub ReWriteBlinds(inWhich As Integer)
        Dim tempString As String
        Select Case inWhich
            Case 0, 2 'Rewrite sb
                tempString = txtSB.Text
                txtSB.Clear()
                txtSB.Text = tempString
                Return
            Case 1
                tempString = txtBB.Text
                txtBB.Clear()
                txtBB.Text = tempString
                Return
        End Select
    End Sub

    ''' <summary>
    ''' Cash preset: setting each Text raises the normal handlers, so the validation runs. The name
    ''' box is focused with its text selected, because the name is the one value the presets do not
    ''' fill in.
    ''' </summary>
    Private Sub HeadsUpHighBlindsToolStripMenuItem_Click(sender As Object, e As EventArgs) _
        Handles HeadsUpHighBlindsToolStripMenuItem.Click
        txtChangeStack.Text = My.Resources.Sprache.initialStack
        ' Index 0 of the player combo is the one the heads-up presets use; the ten-player presets
        ' use index 8.
        CmbNRPlayers.SelectedIndex = 0
        TabControlCashOrTourney.SelectTab(0)
        txtSmallBlind.Text = My.Resources.Sprache.initialBigSB
        txtBigBlind.Text = My.Resources.Sprache.initialBigBB
        txtYourName.Focus()
        txtYourName.SelectAll()
    End Sub

    Private Sub HeadsUpLowBlindsToolStripMenuItem_Click(sender As Object, e As EventArgs) _
        Handles HeadsUpLowBlindsToolStripMenuItem.Click
        txtChangeStack.Text = My.Resources.Sprache.initialStack
        CmbNRPlayers.SelectedIndex = 0
        TabControlCashOrTourney.SelectTab(0)
        txtSmallBlind.Text = My.Resources.Sprache.initialSmallSB
        txtBigBlind.Text = My.Resources.Sprache.initialSmallBB
        txtYourName.Focus()
        txtYourName.SelectAll()
    End Sub

    Private Sub TenPlayersHighBlindsToolStripMenuItem_Click(sender As Object, e As EventArgs) _
        Handles TenPlayersHighBlindsToolStripMenuItem.Click
        txtChangeStack.Text = My.Resources.Sprache.initialStack
        CmbNRPlayers.SelectedIndex = 8
        TabControlCashOrTourney.SelectTab(0)
        txtSmallBlind.Text = My.Resources.Sprache.initialBigSB
        txtBigBlind.Text = My.Resources.Sprache.initialBigBB
        txtYourName.Focus()
        txtYourName.SelectAll()
    End Sub

    Private Sub TenPlayersLowBlindsToolStripMenuItem_Click(sender As Object, e As EventArgs) _
        Handles TenPlayersLowBlindsToolStripMenuItem.Click
        txtChangeStack.Text = My.Resources.Sprache.initialStack
        CmbNRPlayers.SelectedIndex = 8
        TabControlCashOrTourney.SelectTab(0)
        txtSmallBlind.Text = My.Resources.Sprache.initialSmallSB
        txtBigBlind.Text = My.Resources.Sprache.initialSmallBB
        txtYourName.Focus()
        txtYourName.SelectAll()
    End Sub

    ''' <summary>
    ''' Tournament preset. The small blind is written before the big blind, and each write runs its
    ''' cross check against the other box's current text. Checking radDouble raises its handler only
    ''' if it was not already checked.
    ''' </summary>
    Private Sub HeadsUpFastGameToolStripMenuItem_Click(sender As Object, e As EventArgs) _
        Handles HeadsUpFastGameToolStripMenuItem.Click
        txtChangeStack.Text = My.Resources.Sprache.initialStack
        CmbNRPlayers.SelectedIndex = 0
        TabControlCashOrTourney.SelectTab(1)
        txtSB.Text = My.Resources.Sprache.initialBigSB
        txtBB.Text = My.Resources.Sprache.initialBigBB
        ' Fast presets pick round index 4 and slow ones index 9, each stored into _increaseEvery
        ' through the combo's handler.
        cmbRounds.SelectedIndex = 4
        radDouble.Checked = True

        txtYourName.Focus()
        txtYourName.SelectAll()
    End Sub

    Private Sub HeadsUpSlowGameToolStripMenuItem_Click(sender As Object, e As EventArgs) _
        Handles HeadsUpSlowGameToolStripMenuItem.Click
        txtChangeStack.Text = My.Resources.Sprache.initialStack
        CmbNRPlayers.SelectedIndex = 0
        TabControlCashOrTourney.SelectTab(1)
        txtSB.Text = My.Resources.Sprache.initialSmallSB
        txtBB.Text = My.Resources.Sprache.initialSmallBB
        cmbRounds.SelectedIndex = 9
        radDouble.Checked = True

        txtYourName.Focus()
        txtYourName.SelectAll()
    End Sub


    Private Sub TenPlayersFastGameToolStripMenuItem_Click(sender As Object, e As EventArgs) _
        Handles TenPlayersFastGameToolStripMenuItem.Click
        txtChangeStack.Text = My.Resources.Sprache.initialStack
        CmbNRPlayers.SelectedIndex = 8
        TabControlCashOrTourney.SelectTab(1)
        txtSB.Text = My.Resources.Sprache.initialBigSB
        txtBB.Text = My.Resources.Sprache.initialBigBB
        cmbRounds.SelectedIndex = 4
        radDouble.Checked = True

        txtYourName.Focus()
        txtYourName.SelectAll()
    End Sub

    Private Sub TenPlayersSlowGameToolStripMenuItem_Click(sender As Object, e As EventArgs) _
        Handles TenPlayersSlowGameToolStripMenuItem.Click
        txtChangeStack.Text = My.Resources.Sprache.initialStack
        CmbNRPlayers.SelectedIndex = 8
        TabControlCashOrTourney.SelectTab(1)
        txtSB.Text = My.Resources.Sprache.initialSmallSB
        txtBB.Text = My.Resources.Sprache.initialSmallBB
        cmbRounds.SelectedIndex = 9
        radDouble.Checked = True

        txtYourName.Focus()
        txtYourName.SelectAll()
    End Sub

#End Region

    ''' <summary>
    ''' Maps tab index 0 to cash game and any other index to tournament, sets the start caption to
    ''' match and checks the start button again.
    ''' </summary>
    Private Sub TabControlCashOrTourney_Selecting(sender As Object, e As TabControlCancelEventArgs) _
        Handles TabControlCashOrTourney.Selecting

        Dim tempText As String

        If TabControlCashOrTourney.SelectedIndex = 0 Then
            _cashOrToruney = CashOrTounrey.Cashgame
            tempText = strStartCashGame
        Else
            _cashOrToruney = CashOrTounrey.Tournament
            tempText = strStartTourney
        End If

        btnStart.Text = tempText
        ActivateOkButton()
    End Sub

#Region "Starte Spiel"
    ''' <summary>
    ''' Speichert die nötigen Eigenschaften ab
    ''' </summary>
    Protected Overridable Sub StartButtonClicked()
        ' Set first, because CreateGameType reads _networkType on the next line.
        TypeOfNetwork = NetworkType.Online
        Dim tempgameType As GameType = CreateGameType()
        _numberOfPlayers = Convert.ToInt32(CmbNRPlayers.SelectedItem, CultureInfo.InvariantCulture)
        ' The IPv4 radio selects InterNetwork; anything else selects InterNetworkV6.
        If _radIPv4.Checked Then
            _chosenProtocol = AddressFamily.InterNetwork
        Else
            _chosenProtocol = AddressFamily.InterNetworkV6
        End If
        ' insurance is 0 when the host plays and 1 when it does not; it shifts both the worker
        ' count and the client indices.
        Dim insurance As Integer
        ' With the host playing, the name is passed along, so the host takes one of the
        ' _numberOfPlayers places.
        If _humanOnServer Then
            _serverWaits = New FormServerWaits(_numberOfPlayers, ChosenName, NewStackSize, _chosenProtocol)
            insurance = 0
        Else
            _serverWaits = New FormServerWaits(_numberOfPlayers, NewStackSize, _chosenProtocol)
            insurance = 1
        End If
        'serverwaits ist nun auf gesetzt. Zeige Dialog:
        If _
            _serverWaits.ShowMeAsDialog() = Windows.Forms.DialogResult.OK Then
            ' Verbindungen sind da, wir können also spielen!

            'First: Werte an alle Weitergeben:
            Dim tempList As List(Of ConnectedPlayer) = _serverWaits.ConnectedPlayers()

            'This semaphore inhibits that this Window will be closed before every client retrieved the message
            _spreadSemaphore = New Semaphore(0, _numberOfPlayers - 1 + insurance)

            ' One worker per client; the semaphore's maximum count equals this worker count.
            ' Example with 4 players: host playing gives i = 0..2 and arguments 1..3; host not
            ' playing gives i = 0..3 and arguments 0..3.
            For i As Integer = 0 To _numberOfPlayers - 2 + insurance
                _backGroundWorkers(i) = New BackgroundWorker
                _backGroundWorkers(i).WorkerSupportsCancellation = True
                AddHandler _backGroundWorkers(i).DoWork, AddressOf BackgroundWorkerDoWork
                _backGroundWorkers(i).RunWorkerAsync(i + 1 - insurance)
            Next

            ' Each worker releases the semaphore once, so this loop returns after every worker has
            ' finished; the UI thread is blocked meanwhile.
            For i As Integer = 0 To _numberOfPlayers - 2 + insurance
                _spreadSemaphore.WaitOne()
            Next

            ' The table form gets the cash-tab SmallBlind and BigBlind fields plus the GameType,
            ' which carries the tournament tables.
            Dim formServerTable As New FormServerTable(SmallBlind, BigBlind, tempList, NewStackSize, tempgameType)
            formServerTable.Show()
            formServerTable.Focus()
            ' The OK result tells the code that opened this dialog that the game started; closing
            ' follows.
            DialogResult = DialogResult.OK
            Close()
        End If
    End Sub

    ''' <summary>
    ''' Creates a new instance of <see cref="GameType"/> with the values read from the PreSettingsFroms
    ''' </summary>
    ''' <returns></returns>
    Protected Function CreateGameType() As GameType
        ' ReadOnlyCollection wraps the lists rather than copying them; both lists include the
        ' starting blind at index 0.
        Return _
            New GameType(_cashOrToruney, _increaseMode, New ObjectModel.ReadOnlyCollection(Of Integer)(_smallBlindsTable),
                         New ObjectModel.ReadOnlyCollection(Of Integer)(_bigBlindsTable), _afterwards, _raiseByAfterNumeric,
                         _increaseEvery, _networkType, _humanOnServer)
    End Function

    ''' <summary>
    ''' Runs on a worker thread for one client index. It sends the new-game message, then one info
    ''' message per player, the client itself included, and finally releases the semaphore that
    ''' StartButtonClicked waits on.
    ''' </summary>
    Private Sub BackgroundWorkerDoWork(sender As Object, e As DoWorkEventArgs)
        Dim currentPlayer As Integer = CInt(e.Argument)
        Dim tempList As List(Of ConnectedPlayer) = _serverWaits.ConnectedPlayers()
        tempList(currentPlayer).SendReceiveNewgameMessage(SmallBlind, BigBlind, _numberOfPlayers)
        ' Covers all _numberOfPlayers entries, so every client hears about every player with the
        ' same stack size.
        For i As Integer = 0 To _numberOfPlayers - 1
            tempList(currentPlayer).SendReceiveInfoMessage(tempList(i), NewStackSize)
        Next
        ' Without this release, the wait loop in StartButtonClicked would never finish.
        _spreadSemaphore.Release(1)
    End Sub

#End Region


    ''' <summary>
    ''' When the host does not play, no name is needed: the box is disabled and _nameOk is forced
    ''' True so that it cannot block the start. Checking the box again runs DoNameCheck to restore
    ''' the real state.
    ''' </summary>
    Private Sub ChkPlayOnServer_CheckedChanged(sender As Object, e As EventArgs) _
        Handles ChkPlayOnServer.CheckedChanged
        If Not ChkPlayOnServer.Checked Then
            _humanOnServer = False
            txtYourName.Enabled = False
            txtYourName.BackColor = Color.LightGray
            _nameOk = True
            ActivateOkButton()
            Return
        End If
        _humanOnServer = True
        txtYourName.Enabled = True
        txtYourName.BackColor = SystemColors.Window
        DoNameCheck()
    End Sub
End Class

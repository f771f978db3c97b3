''' <summary>
''' Das Hauptfenster.
''' </summary>
Public Class frmWelcome

    ''' <summary>
    ''' Set in the constructor when the probe call to calc7 throws, and read in frmWelcome_Shown to
    ''' end the program once the window appears.
    ''' </summary>
    Dim ErrorOccurred As Boolean 'Flag für Fehlerüberprüfung
    ''' <summary>
    ''' The field initializer runs before the body of Sub New, so the constructor already sees the
    ''' OS two-letter code (for example "fr"). Setting cmbchooselanguage.SelectedIndex then raises
    ''' SelectedIndexChanged, which overwrites this with "de" or "en".
    ''' </summary>
    Dim ChosenLanguage As String = My.Application.UICulture.TwoLetterISOLanguageName  'Die Sprache (für welche der Evaluator im jeweiligen Programmfenster anfangs konfiguriert wird). Anfangs wird die Standardsprache des Betriebssystems gewählt, falls "de", dann Deutsch, sonst Englisch. Siehe auch cmbchooselanguage_SelectedIndexChanged.
    ''' <summary>
    ''' Starts at 0. Each evaluator gets the current value before the increment, so the first window
    ''' gets 0 and the second gets 1. Incrementing past UInt32.MaxValue raises an OverflowException.
    ''' </summary>
    Dim EvalIDCounter As UInt32 'Wird inkrementiert, sobald ein neuer Evaluator geöffnet wird, so dass die ID des Evaluators für diesen verfügbar ist

    Sub New()
        ' The UI culture is switched before InitializeComponent, so any culture-dependent
        ' resources the designer code loads follow it. Every code other than "de" falls back to
        ' English.
        Select Case ChosenLanguage
            Case "de"
                My.Application.ChangeUICulture("de")
            Case Else
                My.Application.ChangeUICulture("en")
        End Select

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Select Case ChosenLanguage 'Passenden Eintrag in cmbchooselanguage wählen
            Case "de"
                ' Index 0 is German and index 1 is English, the same mapping that
                ' cmbchooselanguage_SelectedIndexChanged uses.
                Me.cmbchooselanguage.SelectedIndex = 0
            Case Else
                Me.cmbchooselanguage.SelectedIndex = 1
        End Select

        Me.ErrorOccurred = False
        Dim ErrorMsg As String
        ' By this point the combo box change has normalised ChosenLanguage to "de" or "en".
        Select Case Me.ChosenLanguage
            Case "de"
                ErrorMsg = "MeltaNia wird beendet."
            Case Else
                ErrorMsg = "MeltaNia will be closed."
        End Select
        'Prüfen ob alles geladen wurde
        Dim myVar As Integer
        ' The result in myVar is never used. Only whether the call throws matters.
        Try
            myVar = calc7(1, 2, 3, 4, 5, 6, 7)
        Catch ErrVar As Exception
            ' Chr(13) + Chr(10) puts the closing notice on its own line below the exception text.
            ShowMsgBox(ErrVar.Message + Chr(13) + Chr(10) + ErrorMsg, False)
            ' The program is not ended here. The flag defers the exit to the Shown event.
            Me.ErrorOccurred = True
        End Try
    End Sub

    Private Sub btnExitProgram_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExitProgram.Click
        Application.Exit()
    End Sub

    Private Sub lblAbout_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblAbout.MouseEnter
        ' Hovering grows the label from 24 to 28 point and adds an underline. The matching
        ' MouseLeave handler restores 24 point bold.
        Me.lblAbout.Font = New System.Drawing.Font("Microsoft Sans Serif", 28.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.lblAbout.Text = Me.lblAbout.Text

    End Sub

    Private Sub lblAbout_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblAbout.MouseLeave
        Me.lblAbout.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Bold)
    End Sub

    Private Sub lblagainstBots_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblagainstBots.MouseEnter
        Me.lblagainstBots.Font = New System.Drawing.Font("Microsoft Sans Serif", 28.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))


    End Sub

    Private Sub lblagainstBots_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblagainstBots.MouseLeave
        Me.lblagainstBots.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Bold)
    End Sub

    ''' <summary>
    ''' Despite the lblEvaluator name, this handler and the ones below it are wired to
    ''' lblCalculator.
    ''' </summary>
    Private Sub lblEvaluator_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblCalculator.MouseEnter
        Me.lblCalculator.Font = New System.Drawing.Font("Microsoft Sans Serif", 28.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))

    End Sub

    Private Sub lblEvaluator_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblCalculator.MouseLeave
        Me.lblCalculator.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Bold)
    End Sub

    Private Sub lblEvaluator_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblCalculator.Click
        ' Every click opens another independent evaluator window with the language current at
        ' click time and the next ID.
        Dim frmEval As New frmEvaluator(ChosenLanguage, Me.EvalIDCounter)
        Me.EvalIDCounter = Me.EvalIDCounter + 1
        frmEval.Show()
    End Sub

    Private Sub lblagainstBots_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblagainstBots.Click
        'Öffnet neues Fenster zum Wählen der Spieler.
        Dim previewWindow As New frmPreView(ChosenLanguage)
        previewWindow.Show()

    End Sub

    Private Sub lblAbout_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblAbout.Click
        ' The about window receives the language that is current at click time.
        Dim frmaboutbox As New frmAbout(ChosenLanguage)
        frmaboutbox.Show()
    End Sub

    Private Sub cmbchooselanguage_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbchooselanguage.SelectedIndexChanged
        ' Relabels this window and records the language for windows opened later. Windows that are
        ' already open are not touched.
        Select Case Me.cmbchooselanguage.SelectedIndex
            Case 0
                Me.lblagainstBots.Text = "Gegen Meltania(s) spielen"
                Me.lblCalculator.Text = "Showdown Berechner"
                Me.lblAbout.Text = "Über MeltaNia"
                Me.lblchooselanguage.Text = "Sprache wählen:"
                Me.btnExitProgram.Text = "&MeltaNia verlassen"
                Me.ChosenLanguage = "de"

            Case 1
                Me.lblagainstBots.Text = "Play against Meltania(s)"
                Me.lblCalculator.Text = "Showdown calculator"
                Me.lblAbout.Text = "About MeltaNia"
                Me.lblchooselanguage.Text = "Choose language:"
                Me.btnExitProgram.Text = "&Exit MeltaNia"
                Me.ChosenLanguage = "en"

            ' Covers SelectedIndex -1 (no selection), which leaves the labels and ChosenLanguage
            ' unchanged.
            Case Else
                Exit Sub

        End Select


    End Sub

    Private Sub frmWelcome_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' If the probe in the constructor failed, the program ends right after the window is first
        ' displayed.
        If Me.ErrorOccurred Then
            Application.Exit()
        End If
    End Sub

End Class

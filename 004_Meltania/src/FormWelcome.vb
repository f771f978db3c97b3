' Runs the start screen. The constructor applies a UI language, picks the 32-bit or 64-bit native
' implementation, self-tests it and loads the sounds; it ends the program if the native library is
' missing or gives a wrong answer. Menu labels grow on hover, and a click opens the matching
' dialog or window. Two shared counters, changed atomically through the Increment and Decrement
' methods, track open tables and showdown calculations. Closing asks for confirmation while either
' counter is positive, then closes every open table and evaluator window.
Option Explicit On
Option Strict On
Imports System.Globalization
Imports System.Threading.Thread
Imports System.Threading
Imports Meltania.Common.Module1
Imports System.Threading.Interlocked
Imports Infralution.Localization
Imports Meltania.Gameplay.Forms
Imports Meltania.Evaluator
Imports System.Environment
Imports Meltania.Common

Friend Class FormWelcome

    ''' <summary>
    ''' Counts are shared across instances and changed only through Interlocked below; FormClosing
    ''' reads them without locking.
    ''' </summary>
    Private Shared _openTables As Integer
    Private Shared _openShowdownCalcs As Integer
    Private _aboutForm As Forms.FormAbout
    ''' <summary>
    ''' Set once closing is confirmed, so any later FormClosing call skips both the prompt and the
    ''' cleanup.
    ''' </summary>
    Private _applicationIsClosingAlready As Boolean

    Public Sub New()

        InitializeComponent()

        ' Sounds start enabled; the sound check further down may lock them.
        SoundsGesperrt = False

        _applicationIsClosingAlready = False

        ' Index 0 is German and 1 is English, so any language other than German gets English.
        ' Setting SelectedIndex raises CmbChooseLanguage_SelectedIndexChanged, which applies that
        ' culture at startup.
        Dim country As String = My.Application.UICulture.TwoLetterISOLanguageName
        If country = "de" Then
            CmbChooseLanguage.SelectedIndex = 0
        Else
            CmbChooseLanguage.SelectedIndex = 1
        End If

        ' The implementation must match the process bitness, because a 64-bit process cannot load
        ' a 32-bit native library.
        Dim is64 As Boolean = Is64BitProcess
        'ReSharper disable once ConditionIsAlwaysTrueOrFalse
        If is64 = False Then
            UnmanagedCode = New My32BitSafeNativeMethods
        Else
            If is64 = True Then
                UnmanagedCode = New My64BitSafeNativeMethods
            End If
        End If

        Try
            ' Startup self-test: one Calc7 call with fixed inputs must return 159, or the build is
            ' reported corrupt and End stops the whole program at once.
            If UnmanagedCode.Calc7(73730, 81922, 69634, 98306, 16787479, 139523, 270853) <> 159 Then
                ShowMsgBox(My.Resources.Sprache.strCorruptDll, False)
                End
            End If
        Catch ex As DllNotFoundException
            ' Only DllNotFoundException is caught here; any other exception from the self-test
            ' leaves the constructor.
            ShowMsgBox(Application.StartupPath & ex.Message & NewLine & My.Resources.Sprache.strWillBeClosed, False)
            End
        End Try

        ' A failed sound load is not fatal: sounds are locked and startup continues.
        If SoundModul.GetResourcesIntoArray() = False Then
            SoundsGesperrt = True
            ShowMsgBox(My.Resources.Sprache.strInternalSoundError, False)
        End If

        CreateEnumSatelliteLanguages()

    End Sub

    Friend Shared Property HugeArray As HugeArray

    Private Sub btnExitProgram_Click(sender As Object, e As EventArgs) Handles BtnExitProgram.Click
        Close()
    End Sub

    ''' <summary>
    ''' Each hover pair enlarges its label from 24 to 28 point bold white, and restores 24 point
    ''' black on leave.
    ''' </summary>
    Private Sub lblNetworkGameJoin_MouseEnter(sender As Object, e As EventArgs) Handles LblNetworkGameClient.MouseEnter
        LblNetworkGameClient.Font = New Font("Microsoft Sans Serif", 28, FontStyle.Bold)
        LblNetworkGameClient.ForeColor = Color.White
    End Sub

    Private Sub lblNetworkGameJoin_MouseLeave(sender As Object, e As EventArgs) Handles LblNetworkGameClient.MouseLeave
        LblNetworkGameClient.Font = New Font("Microsoft Sans Serif", 24, FontStyle.Bold)
        LblNetworkGameClient.ForeColor = Color.Black
    End Sub

    Private Sub lblNetworkGameServer_MouseEnter(sender As Object, e As EventArgs) Handles LblNetworkGameServer.MouseEnter
        LblNetworkGameServer.Font = New Font("Microsoft Sans Serif", 28, FontStyle.Bold)
        LblNetworkGameServer.ForeColor = Color.White
    End Sub

    Private Sub lblNetworkGameServer_MouseLeave(sender As Object, e As EventArgs) Handles LblNetworkGameServer.MouseLeave
        LblNetworkGameServer.Font = New Font("Microsoft Sans Serif", 24, FontStyle.Bold)
        LblNetworkGameServer.ForeColor = Color.Black
    End Sub

    Private Sub lblAbout_MouseEnter(sender As Object, e As EventArgs) Handles LblAbout.MouseEnter
        LblAbout.Font = New Font("Microsoft Sans Serif", 28, FontStyle.Bold)
        LblAbout.ForeColor = Color.White
    End Sub

    Private Sub lblAbout_MouseLeave(sender As Object, e As EventArgs) Handles LblAbout.MouseLeave
        LblAbout.Font = New Font("Microsoft Sans Serif", 24, FontStyle.Bold)
        LblAbout.ForeColor = Color.Black
    End Sub

    Private Sub lblagainstBots_MouseEnter(sender As Object, e As EventArgs) Handles LblLocalGame.MouseEnter
        LblLocalGame.Font = New Font("Microsoft Sans Serif", 28, FontStyle.Bold)
        LblLocalGame.ForeColor = Color.White
    End Sub

    Private Sub lblagainstBots_MouseLeave(sender As Object, e As EventArgs) Handles LblLocalGame.MouseLeave
        LblLocalGame.Font = New Font("Microsoft Sans Serif", 24, FontStyle.Bold)
        LblLocalGame.ForeColor = Color.Black
    End Sub

    Private Sub lblEvaluator_MouseEnter(sender As Object, e As EventArgs) Handles LblCalculator.MouseEnter
        LblCalculator.Font = New Font("Microsoft Sans Serif", 28, FontStyle.Bold)
        LblCalculator.ForeColor = Color.White
    End Sub

    Private Sub lblEvaluator_MouseLeave(sender As Object, e As EventArgs) Handles LblCalculator.MouseLeave
        LblCalculator.Font = New Font("Microsoft Sans Serif", 24, FontStyle.Bold)
        LblCalculator.ForeColor = Color.Black
    End Sub

    Private Shared Sub lblNetworkGameClient_Click(sender As Object, e As EventArgs) Handles LblNetworkGameClient.Click

        ' The client table is built from values the join dialog collected, so the dialog is
        ' disposed only after they are read; on cancel it is disposed at once.
        Dim dlg As IFormJoinGame = New FormJoinGame
        If dlg.ShowMeAsDialog = Windows.Forms.DialogResult.OK Then
            Dim clientTable As New FormClientTable(dlg.ReceivedSb, dlg.ReceivedBb, dlg.GetConnectedPlayers, dlg.TypeOfGame)
            dlg.DisposeMe()
            clientTable.Show()
            clientTable.Focus()
        Else : dlg.DisposeMe()
        End If

    End Sub

    Private Shared Sub lblNetworkGameServer_Click(sender As Object, e As EventArgs) Handles LblNetworkGameServer.Click

        ' Shown modally and disposed as soon as ShowDialog returns.
        Dim settingsDialog As New FormChoosePreSettingsNetwork
        settingsDialog.ShowDialog()
        settingsDialog.Dispose()

    End Sub

    Private Shared Sub lblEvaluator_Click(sender As Object, e As EventArgs) Handles LblCalculator.Click
        ' Opened modeless and not kept here; FormClosing finds it again through
        ' Application.OpenForms.
        Dim calculator As New FormEvaluator
        calculator.Show()
    End Sub

    Private Shared Sub LblLocalGame_Click(sender As Object, e As EventArgs) Handles LblLocalGame.Click

        Dim settingsDialog As New FormChoosePreSettings
        settingsDialog.ShowDialog()
        settingsDialog.Dispose()

    End Sub

    Private Sub LblAbout_Click(sender As Object, e As EventArgs) Handles LblAbout.Click
        ' Each click creates a new about window, and the field keeps only the latest one.
        _aboutForm = New Forms.FormAbout
        _aboutForm.Show()
    End Sub

    Private Sub CmbChooseLanguage_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbChooseLanguage.SelectedIndexChanged

        Dim euroCulture As String
        ' Any index other than 0 falls back to English, including -1 when nothing is selected.
        Select Case CmbChooseLanguage.SelectedIndex
            Case 0
                euroCulture = "de"
            Case 1
                euroCulture = "en"
            Case Else
                euroCulture = "en"
        End Select

        ' The culture is set in the localization manager and in My.Application. The defaults for
        ' threads created later then copy the current thread's culture.
        CultureManager.ApplicationUICulture = New CultureInfo(euroCulture)
        My.Application.ChangeCulture(euroCulture)

        CultureInfo.DefaultThreadCurrentCulture = CurrentThread.CurrentCulture
        CultureInfo.DefaultThreadCurrentUICulture = CurrentThread.CurrentCulture

        Me.Update()

    End Sub


    ''' <summary>
    ''' Interlocked keeps the count correct when tables open or close on different threads.
    ''' </summary>
    Friend Shared Sub IncrementOpenTables()
        'http://msdn.microsoft.com/en-us/library/system.threading.interlocked.increment(v=vs.110).aspx
        Increment(_openTables)
    End Sub

    Friend Shared Sub DecrementOpenTables()
        Decrement(_openTables)
    End Sub

    Friend Shared Sub IncrementOpenShowdownCalcs()
        'http://msdn.microsoft.com/en-us/library/system.threading.interlocked.increment(v=vs.110).aspx
        Increment(_openShowdownCalcs)
    End Sub

    Friend Shared Sub DecrementOpenShowdownCalcs()
        Decrement(_openShowdownCalcs)
    End Sub

    Private Sub FormWelcome_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        If _applicationIsClosingAlready = False Then

            ' If the user answers No, e.Cancel keeps the application running and the flag stays
            ' False, so the next close attempt asks again.
            If _openTables > 0 Or _openShowdownCalcs > 0 Then
                If MsgBox(My.Resources.Sprache.strQuitAppHeadline, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, My.Resources.Sprache.strQuitApp) = MsgBoxResult.No Then
                    e.Cancel = True
                    Exit Sub
                End If
            End If

            _applicationIsClosingAlready = True
            ' Forms are copied into an array first, because closing them while enumerating
            ' Application.OpenForms would change the collection during the loop.
            Dim nrOfOpenForms As Integer = Application.OpenForms.Count
            ' VB array bounds are inclusive, so this holds nrOfOpenForms + 1 slots, and the unused
            ' slots stay Nothing.
            Dim arrayOpenForms(nrOfOpenForms) As Form
            Dim j As Integer = 0
            For Each initForm As Form In Application.OpenForms
                If TypeOf initForm Is FormTable Or TypeOf initForm Is FormEvaluator Then
                    arrayOpenForms(j) = initForm
                    j += 1
                End If
            Next

            ' Slots past the last match are Nothing, and TypeOf Nothing Is gives False, so they
            ' are skipped. For example, with 3 open forms and one table, only slot 0 is closed.
            For j = 0 To nrOfOpenForms - 1
                Dim currentForm As Form = arrayOpenForms(j)

                If TypeOf currentForm Is FormTable Or TypeOf currentForm Is FormEvaluator Then
                    currentForm.Close()
                End If
            Next
        End If
    End Sub

End Class

' Holds the state behind the AI properties form: one reused two-column DataTable describing a
' single AI, the AI currently displayed, and an array of AIs the user has browsed to, one slot per
' seat. Browsing asks the AiManager for a neighbouring AI, records it in the selected player's
' slot and refills the table. PopulateTable prefers a recorded choice over the player's UsedKi.
' Applying hands the whole array to OfflinePlayersManager on a BackgroundWorker thread. The
' constructor also creates the form, which handles the show and close events raised here.
Imports System.ComponentModel
Imports Meltania.Common.Module1
Imports Meltania.Gameplay.Ais
Imports Meltania.Gameplay.Players
Imports Meltania.My.Resources


Namespace Gameplay.Forms
Friend Class FormAiPropertiesLogic
    Implements IDisposable
    Private ReadOnly _dt As DataTable
    Private ReadOnly _aiManager As AiManager
    Private ReadOnly _offlinePlayersManager As OfflinePlayersManager
    ''' <summary>
    ''' Slot k holds the AI chosen for the player on seat k + 1, or Nothing when that player is
    ''' unchanged; ChangeAiForPlayers passes the whole array on.
    ''' </summary>
    Private ReadOnly _changedPlayersAis(9) As Ai
    Private ReadOnly _aiChangeBackgroundWorker As BackgroundWorker
    Private _currentlyDisplayedAi As Ai
    Friend Event CloseAiFormEvent(sender As Object, e As EventArgs)
    Friend Event ShowAiFormEvent(sender As Object, e As EventArgs)

    Friend Sub New(inAiManager As AiManager, inPlayersManager As OfflinePlayersManager)
        _dt = New DataTable
        _dt.Locale = Globalization.CultureInfo.InvariantCulture
        _dt.Columns.Add(New DataColumn("Property", GetType(String)))
        _dt.Columns.Add(New DataColumn("Value", GetType(String)))

        _aiManager = inAiManager
        _offlinePlayersManager = inPlayersManager

        _aiChangeBackgroundWorker = New BackgroundWorker
        _aiChangeBackgroundWorker.WorkerReportsProgress = False
        _aiChangeBackgroundWorker.WorkerSupportsCancellation = False
        AddHandler _aiChangeBackgroundWorker.DoWork, AddressOf BackgroundWorkerDoWork

        ' The form stores this instance and handles its ShowAiFormEvent and CloseAiFormEvent; that
        ' is how ShowAiForm and CloseAiForm reach it.
        Dim x As New FormAiProperties(Me)
    End Sub

    Friend Function PopulateTable(inSelectedPlayerName As String) As DataTable
        _dt.Clear()
        Dim player As OfflineAiTablePlayer = _offlinePlayersManager.GetOfflineAiTablePlayerByName(inSelectedPlayerName)
        ' Seat 1 maps to slot 0. A recorded choice is displayed without replacing
        ' _currentlyDisplayedAi.
        If _changedPlayersAis(player.SeatNumber - 1) IsNot Nothing Then
            'There was a change before
            CreateDataTableFromAi(_changedPlayersAis(player.SeatNumber - 1))
            Return _dt
        End If
        _currentlyDisplayedAi = player.UsedKi
        CreateDataTableFromAi(_currentlyDisplayedAi)
        Return _dt
    End Function

    Friend Function BrowseAis(inIndexInArray As String, inRight As Boolean, inPlayerIndex As Integer) As DataTable
        _dt.Clear()
        ' inIndexInArray is the position/count caption, and only the number before the slash is
        ' passed on, e.g. "3/5" gives 3.
        _currentlyDisplayedAi = _aiManager.GetNeighbourAi(GetIndexFromString(inIndexInArray), inRight)
        CreateDataTableFromAi(_currentlyDisplayedAi)
        ' inPlayerIndex is the combo index, which matches the slot for seat inPlayerIndex + 1.
        _changedPlayersAis(inPlayerIndex) = _currentlyDisplayedAi
        Return _dt
    End Function

    Friend Sub ChangeAiForPlayers()
        ' A second request while the worker is still running is refused with a message, not
        ' queued.
        If Not _aiChangeBackgroundWorker.IsBusy Then
            _aiChangeBackgroundWorker.RunWorkerAsync()
        Else
            ShowMsgBox(strAlreadyChangingAIs, False)
        End If
    End Sub

    Private Sub BackgroundWorkerDoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs)
        ' Runs on the worker thread and reads the array as it stands at that moment.
        _offlinePlayersManager.ChangeAiForPlayers(_changedPlayersAis, _aiManager)
    End Sub


    Private Sub CreateDataTableFromAi(inAi As Ai)
        ' This row must stay first, because the form reads row 0, column 1 when browsing;
        ' IndexInList 2 out of 5 AIs gives "3/5".
        AddNewRow(strNumberOfAi, Int2String(inAi.IndexInList + 1) & "/" & Int2String(_aiManager.NumberDifferentAis))
        AddNewRow(strNamespaceAi, inAi.ToString)
        AddNewRow(strNameOfAi, inAi.Name)
        AddNewRow(strFile, inAi.FileLocation)
    End Sub

    Private Sub AddNewRow(column1 As String, column2 As String)
        Dim dr As DataRow = _dt.NewRow()
        dr(0) = column1
        dr(1) = column2
        _dt.Rows.Add(dr)
    End Sub

    Private Shared Function GetIndexFromString(inCaption As String) As Integer
        ' With no slash IndexOf returns -1 and Substring throws; a non-numeric prefix makes
        ' Convert throw.
        Dim indexInArray As Integer = Convert.ToInt32(inCaption.Substring(0, inCaption.IndexOf("/", StringComparison.Ordinal)), Globalization.CultureInfo.InvariantCulture)
        Return indexInArray
    End Function


    Friend Sub ClearUserChanges()
        ' Empties slots 0 to 8, so PopulateTable falls back to each of those players' UsedKi.
        For i As Integer = 0 To 8
            _changedPlayersAis(i) = Nothing
        Next
    End Sub

    Friend Function ChangeLanguage() As DataTable
        _dt.Clear()
        ' Rebuilds the rows so the property names use the resource strings of the new UI culture.
        CreateDataTableFromAi(_currentlyDisplayedAi)
        Return _dt
    End Function

    Friend Sub CloseAiForm()
        OnCloseAiForm()
    End Sub

    Friend Sub ShowAiForm()
        OnShowAiForm()
    End Sub

    Protected Overridable Sub OnCloseAiForm()
        RaiseEvent CloseAiFormEvent(Me, New EventArgs())
    End Sub

    Protected Overridable Sub OnShowAiForm()
        RaiseEvent ShowAiFormEvent(Me, New EventArgs())
    End Sub

    Friend Sub ShowAiDebugWindow()
        _aiManager.ShowFormDebugWindow()
    End Sub

    Friend Function GetOfflineAiPlayers() As List(Of String)
        Dim offlineAis As New List(Of String)
        For Each pl As OfflineAiTablePlayer In _offlinePlayersManager.GetOfflineAiTablePlayers
            ' Combo index k is entry k of _changedPlayersAis, which ChangeAiForPlayers applies to
            ' seat k + 1; an AI hero on seat 0 has no entry.
            If pl.SeatNumber = 0 Then Continue For
            offlineAis.Add(pl.NameofPlayer)
        Next
        Return offlineAis
    End Function

    Private _alreadyDisposed As Boolean

    Protected Overridable Sub Dispose(disposing As Boolean)
        ' A repeat call returns at once, and managed members are disposed only when disposing is
        ' True, as Dispose() passes.
        If _alreadyDisposed Then Return

        If disposing Then
            ' Dispose managed resources.
            If _dt IsNot Nothing Then
                _dt.Dispose()
            End If
            If _aiChangeBackgroundWorker IsNot Nothing Then
                _aiChangeBackgroundWorker.Dispose()
            End If
        End If

        ' Note that this is not thread safe.
        _alreadyDisposed = True
    End Sub
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
End Class
End Namespace

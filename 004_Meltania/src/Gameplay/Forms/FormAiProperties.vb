' Shows a two-column property table for the AI used by one offline AI player picked in a combo
' box, and lets the user step to neighbouring AIs before applying the choices.
' FormAiPropertiesLogic builds every table, records the pending choices and applies them, and this
' form only binds each returned table to the grid. The logic raises events to show the form or to
' really close it. An ordinary close only hides it, and each time the form becomes visible the
' pending choices are dropped and the table is rebuilt.
Imports Meltania.Common
Imports Meltania.Gameplay.Ais
Imports Meltania.Gameplay.Players
Imports Meltania.My.Resources

Namespace Gameplay.Forms
Friend Class FormAiProperties
    Private WithEvents _aiPropertiesLogic As FormAiPropertiesLogic
    ''' <summary>
    ''' Only CloseTable sets this; while it is False, FormClosing turns a close into a hide so the
    ''' same instance can be shown again.
    ''' </summary>
    Private _tableIsClosing As Boolean


    Friend Sub New(inFormAiPropertiesLogic As FormAiPropertiesLogic)
        InitializeComponent()
        _aiPropertiesLogic = inFormAiPropertiesLogic
        Dim offlineAis = _aiPropertiesLogic.GetOfflineAiPlayers()
        For Each playerName As String In offlineAis
            CmbPlayers.Items.Add(playerName)
        Next
        ' Selecting index 0 raises SelectedIndexChanged, which binds the first player's table, so
        ' the grid has its Property and Value columns before their widths are set below.
        CmbPlayers.SelectedIndex = 0
        DataGridViewAiInfo.Columns(0).FillWeight = 30
        DataGridViewAiInfo.Columns(1).FillWeight = 70
        _tableIsClosing = False
    End Sub

    Private Sub FormAiProperties_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Not _tableIsClosing Then
            Me.Hide()
            e.Cancel = True
        End If
    End Sub


    Private Sub RedrawTable()
        Dim tableFromPlayer As DataTable = _aiPropertiesLogic.PopulateTable(DirectCast(CmbPlayers.SelectedItem, String))
        DataGridViewAiInfo.DataSource = tableFromPlayer
    End Sub

    Private Sub CmbPlayers_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbPlayers.SelectedIndexChanged
        RedrawTable()
    End Sub

    Private Sub txtShowAiLog_Click(sender As Object, e As EventArgs) Handles TxtShowAiLog.Click
        _aiPropertiesLogic.ShowAiDebugWindow()
    End Sub

    Private Sub BtnLeft_Click(sender As Object, e As EventArgs) Handles BtnLeft.Click
        ' Cell 1 of the first row holds the position/count text that CreateDataTableFromAi writes
        ' first, e.g. "3/5"; the combo index picks this player's pending-choice slot.
        Dim newTable As DataTable = _aiPropertiesLogic.BrowseAis(CStr(DataGridViewAiInfo.Rows(0).Cells(1).Value), False, CmbPlayers.SelectedIndex)
        DataGridViewAiInfo.DataSource = newTable
    End Sub

    Private Sub BtnRight_Click(sender As Object, e As EventArgs) Handles BtnRight.Click
        Dim newTable As DataTable = _aiPropertiesLogic.BrowseAis(CStr(DataGridViewAiInfo.Rows(0).Cells(1).Value), True, CmbPlayers.SelectedIndex)
        DataGridViewAiInfo.DataSource = newTable
    End Sub

    Private Sub BtnOK_Click(sender As Object, e As EventArgs) Handles BtnOK.Click
        _aiPropertiesLogic.ChangeAiForPlayers()
        Me.Hide()
    End Sub

    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Runs on every show, so choices browsed and then cancelled are discarded and each player's
    ''' current AI is shown again.
    ''' </summary>
    Private Sub FormAiProperties_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then
            _aiPropertiesLogic.ClearUserChanges()
            RedrawTable()
        End If
    End Sub

    Private Sub CultureManagerAiProperties_UICultureChanged(newCulture As Globalization.CultureInfo) Handles CultureManagerAiProperties.UICultureChanged
        Dim table As DataTable = _aiPropertiesLogic.ChangeLanguage()
        DataGridViewAiInfo.DataSource = table
    End Sub

    ''' <summary>
    ''' This is the only path that lets FormClosing go ahead with a real close.
    ''' </summary>
    Private Sub CloseTable(sender As Object, e As EventArgs) Handles _aiPropertiesLogic.CloseAiFormEvent
        _tableIsClosing = True
        Me.Close()
    End Sub

    Private Sub ShowTable(sender As Object, e As EventArgs) Handles _aiPropertiesLogic.ShowAiFormEvent
        Me.Show()
        Me.BringToFront()
        Me.Focus()

    End Sub
End Class
End Namespace

' Runs a two-step save dialog for a showdown. In the first step the user types an English and a
' German name of 1 to 50 characters each. BtnNext_Click then hides the text boxes, shows the menu
' tree taken over from the caller, and has TunThroughAllChilds prepare it for picking a folder.
' Clicking a folder (MenuClicked) or its new-menu entry (AddNewMenu_Click) closes the form with OK
' and fills SelectedMenu and the name properties that the caller reads afterwards.
Imports System.Globalization
Imports Meltania.Common

Namespace Evaluator
Friend Class FormSaveShowdown
    Private _chosenNameEn As String
    Private _chosenNameDe As String
    Private _newContainerNameEn As String
    Private _newContainerNameDe As String
    Private _selectedMenu As ToolStripMenuItem

    Friend Sub New(inInterestingCombinationsToolStripMenuItem As ToolStripDropDownItem)
        InitializeComponent()
        ' Both names start equal, so the German box mirrors the English one until the user edits
        ' the German text.
        _chosenNameEn = String.Empty
        _chosenNameDe = String.Empty

        rootToolStripMenuItem.Text = inInterestingCombinationsToolStripMenuItem.Text
        Dim evalSetting As New EvalSetting
        evalSetting.NameOfMenuOtherLanguage = "&Showdowns"
        rootToolStripMenuItem.Tag = evalSetting

        ' The items are gathered into an array first, taken out of the caller's menu and then added
        ' under this form's root, so the picker shows the caller's folder tree. Under Mono, items
        ' left in the old menu keep its layout and show blank and dead here.
        Dim temp(inInterestingCombinationsToolStripMenuItem.DropDownItems.Count - 1) As ToolStripItem
        inInterestingCombinationsToolStripMenuItem.DropDownItems.CopyTo(temp, 0)
        inInterestingCombinationsToolStripMenuItem.DropDownItems.Clear()

        rootToolStripMenuItem.DropDownItems.AddRange(temp)
        Dim loDD As ToolStripDropDownMenu = DirectCast(rootToolStripMenuItem.DropDown, ToolStripDropDownMenu)
        loDD.ShowCheckMargin = False
        loDD.ShowImageMargin = False
    End Sub

    Friend ReadOnly Property SelectedMenu As ToolStripMenuItem
        Get
            Return _selectedMenu
        End Get
    End Property

    Friend ReadOnly Property NewContainerNameDe As String
        Get
            Return _newContainerNameDe
        End Get
    End Property

    Friend ReadOnly Property NewContainerNameEn As String
        Get
            Return _newContainerNameEn
        End Get
    End Property

    Friend ReadOnly Property ChosenNameEn As String
        Get
            Return _chosenNameEn
        End Get
    End Property

    Friend ReadOnly Property ChosenNameDe As String
        Get
            Return _chosenNameDe
        End Get
    End Property

    Private Sub TunThroughAllChilds(inToolStripMenuItem As ToolStripDropDownItem)
        Dim lsChosenName As String
        Select Case My.Application.UICulture.TwoLetterISOLanguageName
            Case "de"
                lsChosenName = _chosenNameDe
            Case Else
                lsChosenName = _chosenNameEn
        End Select
        ' Items with children count as folders. Each folder becomes clickable as a save target and
        ' gets an extra italic entry for creating a new submenu, and the recursion then visits
        ' every child. Leaves whose EvalSetting is not -1 are disabled so that an existing
        ' showdown cannot be picked.
        If inToolStripMenuItem.DropDownItems.Count > 0 Then
            AddHandler inToolStripMenuItem.Click, AddressOf MenuClicked

            Dim lsMenuItem As New ToolStripMenuItem
            lsMenuItem.Font = New Font(lsMenuItem.Font, FontStyle.Italic)
            Dim evalSetting As New EvalSetting
            ' This -1 marks the entry as a new-menu item, which keeps it enabled and lets
            ' MenuClicked skip it during the name check.
            evalSetting.Spieleranzahl = -1
            lsMenuItem.Tag = evalSetting
            lsMenuItem.Text = String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.strInThisNewMenu, lsChosenName)
            AddHandler lsMenuItem.Click, AddressOf AddNewMenu_Click
            inToolStripMenuItem.DropDownItems.Add(lsMenuItem)

            ' The loop also reaches the entry just added: for a folder with two showdowns it
            ' visits three items, disables both showdowns and leaves the new entry enabled.
            For i As Integer = 0 To inToolStripMenuItem.DropDownItems.Count - 1
                TunThroughAllChilds(DirectCast(inToolStripMenuItem.DropDownItems.Item(i), ToolStripMenuItem))
            Next
        Else
            If DirectCast(inToolStripMenuItem.Tag, EvalSetting).Spieleranzahl <> -1 Then
                inToolStripMenuItem.Enabled = False
            End If
        End If
    End Sub

    Private Sub MenuClicked(sender As Object, e As EventArgs)
        Dim lsToolStripMenuItem As ToolStripMenuItem = DirectCast(sender, ToolStripMenuItem)

        Dim lsChosenName As String
        Dim lsOtherChosenName As String
        Select Case My.Application.UICulture.TwoLetterISOLanguageName
            Case "de"
                lsChosenName = _chosenNameDe
                lsOtherChosenName = _chosenNameEn
            Case Else
                lsChosenName = _chosenNameEn
                lsOtherChosenName = _chosenNameDe
        End Select
        For Each lsMenuItem As ToolStripMenuItem In lsToolStripMenuItem.DropDownItems
            Dim lsContains As EvalSetting = DirectCast(lsMenuItem.Tag, EvalSetting)
            ' Only real showdowns (zero or more) are compared; new-menu entries carry -1 and are
            ' ignored.
            If lsContains.Spieleranzahl >= 0 Then
                ' A clash is checked in both languages: the item's Name against the name for the
                ' current UI language, and its stored other-language name against the other typed
                ' name. Either match aborts the save.
                If PrepareString(lsMenuItem.Name, True) = PrepareString(lsChosenName, True) Then
                    ShowMsgBox(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.xmlSameNameError, PrepareString(lsChosenName, False), PrepareString(lsToolStripMenuItem.Text, False)), False)
                    Return
                End If
                If PrepareString(lsContains.NameOfMenuOtherLanguage, True) = PrepareString(lsOtherChosenName, True) Then
                    ShowMsgBox(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.xmlSameNameErrorinOtherLanguage, PrepareString(lsOtherChosenName, False), PrepareString(lsToolStripMenuItem.Text, False)), False)
                    Return
                End If
            End If

        Next
        ' The drop-down is hidden so the question box is not covered, and it is shown again if the
        ' user answers No.
        rootToolStripMenuItem.HideDropDown()
        If MsgBox(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.xmlReallySave, PrepareString(lsChosenName, False), PrepareString(lsToolStripMenuItem.Text, False)), CType(MsgBoxStyle.Question + MsgBoxStyle.YesNo, MsgBoxStyle), My.Resources.Sprache.xmlHeadlineSave) = MsgBoxResult.No Then
            rootToolStripMenuItem.ShowDropDown()
            Return
        End If
        _selectedMenu = lsToolStripMenuItem
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub TxtNameOfShowDownEN_TextChanged(sender As Object, e As EventArgs) Handles txtNameOfShowDownEN.TextChanged
        ' The stored names still hold the previous texts here. If they were equal, the German box
        ' follows the edit, and its own handler then validates and stores it.
        If _chosenNameEn = _chosenNameDe Then
            txtNameOfShowDownDE.Text = txtNameOfShowDownEN.Text
        End If

        ' A name outside 1 to 50 characters turns red and blocks Next. Next is enabled again only
        ' when the other box is also black.
        If (txtNameOfShowDownEN.Text.Length > 50) Or (txtNameOfShowDownEN.Text.Length < 1) Then
            txtNameOfShowDownEN.ForeColor = Color.Red
            btnNext.Enabled = False
        Else
            txtNameOfShowDownEN.ForeColor = Color.Black
            If txtNameOfShowDownDE.ForeColor = Color.Black Then
                btnNext.Enabled = True
            End If
        End If
        _chosenNameEn = txtNameOfShowDownEN.Text
        _chosenNameDe = txtNameOfShowDownDE.Text
    End Sub

    Private Sub TxtNameOfShowDownDE_TextChanged(sender As Object, e As EventArgs) Handles txtNameOfShowDownDE.TextChanged
        If (txtNameOfShowDownDE.Text.Length > 50) Or (txtNameOfShowDownDE.Text.Length < 1) Then
            txtNameOfShowDownDE.ForeColor = Color.Red
            btnNext.Enabled = False
        Else
            txtNameOfShowDownDE.ForeColor = Color.Black
            If txtNameOfShowDownEN.ForeColor = Color.Black Then
                btnNext.Enabled = True
            End If
        End If
        _chosenNameDe = txtNameOfShowDownDE.Text
    End Sub

    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    Private Sub BtnNext_Click(sender As Object, e As EventArgs) Handles btnNext.Click
        Dim lsChosenName As String
        Select Case My.Application.UICulture.TwoLetterISOLanguageName
            Case "de"
                lsChosenName = _chosenNameDe
            Case Else
                lsChosenName = _chosenNameEn
        End Select
        ' From here on the dialog is in its second step: the title names the showdown in the UI
        ' language and only the menu strip stays visible.
        Text = String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.xmlHeadLineUnderWhich, lsChosenName)
        lblShowdownEN.Visible = False
        txtNameOfShowDownEN.Visible = False
        lblShowdownDE.Visible = False
        txtNameOfShowDownDE.Visible = False
        MyMenuStrip.Visible = True
        Size = CType(New Point(350, 200), Size)
        btnNext.Visible = False
        btnCancel.Visible = False

        ' The tree is prepared only now, so the text of each new-menu entry contains the final
        ' chosen name.
        TunThroughAllChilds(rootToolStripMenuItem)
        rootToolStripMenuItem.ShowDropDown()
    End Sub

    Private Sub AddNewMenu_Click(sender As Object, e As EventArgs)
        Dim formToAdd As New FormNameOfContainer
        formToAdd.ShowDialog()
        ' On OK the new container names are kept and the clicked new-menu entry itself becomes
        ' SelectedMenu. On cancel the picker is reopened so the user can choose again.
        If formToAdd.DialogResult = DialogResult.OK Then
            _newContainerNameEn = formToAdd.ChosenNameEn
            _newContainerNameDe = formToAdd.ChosenNameDe
            formToAdd.Dispose()
            _selectedMenu = DirectCast(sender, ToolStripMenuItem)
            DialogResult = DialogResult.OK
            Close()
        Else
            formToAdd.Dispose()
            rootToolStripMenuItem.ShowDropDown()
        End If
    End Sub
End Class
End Namespace

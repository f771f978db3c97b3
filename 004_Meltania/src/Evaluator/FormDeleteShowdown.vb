Imports System.Globalization
Imports Microsoft.VisualBasic.MsgBoxStyle
Imports Meltania.Common
Namespace Evaluator
Friend Class FormDeleteShowdown

    Private ReadOnly _caller As FormEvaluator
    Private ReadOnly _menuStructure As List(Of String)

    ''' <summary>
    ''' Shows the caller's saved-showdown menu, with each leaf entry offering deletion instead of
    ''' its usual action.
    ''' </summary>
    Friend Sub New(ByVal inInterestingCombinationsToolStripMenuItem As ToolStripDropDownItem, ByVal inCaller As FormEvaluator)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        rootToolStripMenuItem.Text = inInterestingCombinationsToolStripMenuItem.Text
        ' The items are copied into an array first because the caller's menu is emptied before
        ' AddRange gives them to this one. Mono's AddRange leaves them in the old menu, whose
        ' layout they keep, so they would show blank and take no clicks here.
        Dim newItems(inInterestingCombinationsToolStripMenuItem.DropDownItems.Count - 1) As ToolStripItem
        inInterestingCombinationsToolStripMenuItem.DropDownItems.CopyTo(newItems, 0)
        inInterestingCombinationsToolStripMenuItem.DropDownItems.Clear()
        rootToolStripMenuItem.DropDownItems.AddRange(newItems)

        Dim tDd = CType(rootToolStripMenuItem.DropDown, ToolStripDropDownMenu)
        tDd.ShowCheckMargin = False
        tDd.ShowImageMargin = False

        _caller = inCaller
        _menuStructure = New List(Of String)

        ' This must run after _caller is set, because it removes the caller's click handler.
        Call RunThroughAllChilds(rootToolStripMenuItem)
    End Sub

    Friend ReadOnly Property ChosenStringList() As List(Of String)
        Get
            Return _menuStructure
        End Get
    End Property

    ''' <summary>
    ''' Recurses down to the leaves. Every child must be a ToolStripMenuItem, or the cast throws.
    ''' </summary>
    Private Sub RunThroughAllChilds(ByVal inToolStripMenuItem As ToolStripDropDownItem)
        If inToolStripMenuItem.DropDownItems.Count > 0 Then
            For t = 0 To inToolStripMenuItem.DropDownItems.Count - 1
                RunThroughAllChilds(CType(inToolStripMenuItem.DropDownItems(t), ToolStripMenuItem))
            Next

        Else
            RemoveHandler inToolStripMenuItem.Click, AddressOf _caller.SomeInterestinGCombinationsMenuClick
            AddHandler inToolStripMenuItem.Click, AddressOf MenuClicked
        End If
    End Sub

    Private Sub MenuClicked(ByVal sender As Object, ByVal e As EventArgs)
        Dim xMenu As ToolStripItem = CType(sender, ToolStripMenuItem)

        ' Any answer except No goes ahead. The path is stored leaf first, up to the root item,
        ' whose OwnerItem is Nothing.
        If MsgBox(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.xmlReallyDelete, PrepareString(xMenu.Text, False)), YesNo Or Question, My.Resources.Sprache.xmlReallyDeleteHeadLine) <> vbNo Then
            Do
                _menuStructure.Add(xMenu.Text)
                xMenu = xMenu.OwnerItem
            Loop Until xMenu Is Nothing

            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub
End Class
End Namespace

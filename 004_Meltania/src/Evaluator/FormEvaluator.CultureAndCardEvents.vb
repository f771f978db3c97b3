' Keeps the evaluator form's menus and player card boxes in step with outside events. A UI culture
' change rebuilds the file and showdown menus in the new language, and two game events update the
' card picture boxes of one player.
Imports System.ComponentModel
Imports System.Globalization
Imports Meltania.Common
Imports Meltania.Gameplay
Imports Meltania.Gameplay.EventArguments
Imports Meltania.My.Resources

Namespace Evaluator
Partial Friend Class FormEvaluator
    Inherits Form
    Implements ICalculation

#Region "EventHandler"
    Private Sub CultureManagerEvalForm_UICultureChanged(newCulture As CultureInfo) Handles CultureManagerEvalForm.UICultureChanged

        FileToolStripMenuItem.DropDownItems.Clear()
        ShowdownsToolStripMenuItem.DropDownItems.Clear()

        ' The file menu gets a new dropdown each time, and its save and delete items are labeled
        ' from Sprache, so their texts follow the culture that was just set.
        Dim m_dddMenue = New ToolStripDropDownMenu With {.ShowImageMargin = False, .ShowCheckMargin = False}
        Dim m_tsmiSave = m_dddMenue.Items.Add(Sprache.strSaveShowdown)
        AddHandler m_tsmiSave.Click, AddressOf SaveShowodwnToolStripMenuItem_Click
        Dim m_tsmiDelete = m_dddMenue.Items.Add(Sprache.strDeleteShowdown)
        AddHandler m_tsmiDelete.Click, AddressOf DeleteShowodwnToolStripMenuItem_Click
        FileToolStripMenuItem.DropDown = m_dddMenue

        If CreateMenuesFromXml(ShowdownsToolStripMenuItem) = False Then
            m_tsmiSave.Enabled = False
            m_tsmiDelete.Enabled = False
        End If
    End Sub

#Region "Souveraenes Verhalten - Events geworfen"

    ''' <summary>
    ''' Passes the event's flag to both card boxes of player e.PlayerNr, at indices 0 and 1.
    ''' </summary>
    Private Sub OnStreicheKartenDurch(sender As Object, e As PlayerBooleanEventArgs)
        _playersCardPictureBoxes(e.PlayerNr, 0).StreicheKartedurch(e.ChangedBoolean)
        _playersCardPictureBoxes(e.PlayerNr, 1).StreicheKartedurch(e.ChangedBoolean)
    End Sub

    ''' <summary>
    ''' e.ChangedInt chooses which of the player's card boxes shows the image.
    ''' </summary>
    Private Sub SetImageOnPlayersCard(sender As Object, e As PlayerIntImageBoolEventArgs)
        _playersCardPictureBoxes(e.PlayerNr, e.ChangedInt).ShowCardImage(e.ChangedImage, e.ChangedBoolean)
    End Sub

#End Region

#End Region

#Region "Controls"

#Region "Converted Controls"

#Region "primitive hand cards"

#End Region

#Region "unconverted controls"
#End Region

#End Region

#End Region

End Class
End Namespace

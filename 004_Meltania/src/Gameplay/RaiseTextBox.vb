' Implements a raise-amount text box that keeps a track bar and a raise button in step with what
' the user types. Every text change parses the text and moves the track bar. It then either
' disables the button and shows red text, or enables the button with the amount in its caption.
' When the amount equals the player's stack, the caption adds an all-in note. Player must be set
' before a valid amount is typed, because that check reads its stack.
Imports Meltania.Gameplay.Players
Imports Meltania.Common
Imports Meltania.My.Resources
Imports System.Globalization
Namespace Gameplay
Friend Class RaiseTextBox
    Inherits TextBox

#Region "Fields"
    Private _player As TablePlayer
    Private ReadOnly _raiseButton As Button
    Private ReadOnly _trackBar As TrackBar
#End Region
    Friend WriteOnly Property Player() As TablePlayer
        Set(ByVal value As TablePlayer)
            _player = value
        End Set
    End Property

#Region "Ctor"

    Public Sub New(ByVal inTrkRaise As TrackBar, ByVal inRaiseBtn As Button)
        _raiseButton = inRaiseBtn
        _trackBar = inTrkRaise
    End Sub

#End Region
#Region "Dings"

    Friend Sub ChangeRaiseTextBoxAppearance()
        Font = New Font("Microsoft Sans Serif", 8.0!, FontStyle.Regular)
        ForeColor = Color.Black
    End Sub

    Private Sub txtRaise_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Enter
        Me.ChangeRaiseTextBoxAppearance()
        ' Clearing fires TextChanged only if the text was not already empty; that event resets the
        ' track bar and disables the button.
        Text = String.Empty
    End Sub

    Friend Sub ResetMe()
        ChangeRaiseTextBoxAppearance()
        Text = String.Empty
    End Sub
    Private Sub txtRaise_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.TextChanged
        Dim ls As New LanguageStrings(Text, False, True)

        Tag = ls
        Dim raisevalue As Integer
        If Text = String.Empty Then

            _trackBar.Value = _trackBar.Minimum
        End If


        Dim ls2 As New LanguageStrings()
        _raiseButton.Tag = ls2
        ' The range comes from the track bar's Minimum and Maximum. With a range of 20 to 500,
        ' "600" or "abc" turns the text red, sets the bar to 20 and disables the button.
        If Not Integer.TryParse(Text.Trim, raisevalue) Or raisevalue > _trackBar.Maximum Or raisevalue < _trackBar.Minimum Then
            _trackBar.Value = _trackBar.Minimum
            ForeColor = Color.Red
            ls2.AddString("strButtonRaise", True, False)
            _raiseButton.Enabled = False
            _raiseButton.Text = Sprache.strButtonRaise
            Exit Sub
        End If
        _trackBar.Value = Convert.ToInt32(Text, CultureInfo.InvariantCulture)
        ForeColor = Color.Black
        _raiseButton.Enabled = True


        ls2.AddString("strButtonRaise", True, False)
        ' With a stack of 500, typing 500 puts the amount and the all-in word on a second caption
        ' line.
        If Convert.ToInt32(Me.Text, CultureInfo.InvariantCulture) = _player.Stack Then
            ls2.AddString(Environment.NewLine & Text.Trim, False, False)
            ls2.AddString("strButtonAllIn", True, False)
            _raiseButton.Text = Sprache.strButtonRaise & Environment.NewLine & Text.Trim & " " & Sprache.strButtonAllIn
        Else
            ls2.AddString(Text.Trim, False, False)
            _raiseButton.Text = Sprache.strButtonRaise & " " & Text.Trim
        End If
    End Sub
#End Region

End Class
End Namespace

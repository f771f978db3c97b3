' Lets the user rename one table player and returns the accepted name. The constructor takes the
' player being renamed and the full player list, fills the box with the current name, and the
' text-changed handler checks each edit against length, names used at other seats, and forbidden
' characters. The OK button is enabled only while the text passes all three checks. NewName is
' assigned only when OK is clicked, so it stays Nothing after Cancel. Callers use the interface:
' ShowMeAsDialog, then read NewName, then DisposeMe.
Imports System.Globalization

Namespace Gameplay.Forms
Friend Class FormChangeName
    Implements IFormChangeName

    ReadOnly _tempPlayers As List(Of Players.TablePlayer)
    Private _newName As String
    ReadOnly _playerToChange As Players.TablePlayer

    Friend ReadOnly Property NewName() As String Implements IFormChangeName.NewName
        Get
            Return _newName
        End Get
    End Property

    Friend Sub New(inPlayerToChange As Players.TablePlayer, inPlayers As List(Of Players.TablePlayer))
        InitializeComponent()

        _tempPlayers = inPlayers
        _playerToChange = inPlayerToChange
        ' Assigning the current name raises TextChanged, so validation runs before the dialog
        ' opens. The player's own seat is skipped there, so the unchanged name is not reported as
        ' in use.
        TxtChangeName.Text = _playerToChange.NameofPlayer
        Me.Text = My.Resources.Sprache.strChangeName & _playerToChange.NameofPlayer
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnOK.Click
        ' This is the only place the result is captured. The button can only be clicked while the
        ' text is valid.
        _newName = TxtChangeName.Text
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub DlgChangeName_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Selecting the whole text lets typing replace the old name at once.
        TxtChangeName.SelectAll()
        TxtChangeName.Focus()
    End Sub

    ''' <summary>
    ''' Expects the list to hold at least ten entries, with list position matching SeatNumber.
    ''' Returns True when any other position already carries the exact name.
    ''' </summary>
    Private Function CheckIfDouble(inStr As String) As Boolean
        For i = 0 To 9
            If i = _playerToChange.SeatNumber Then
                Continue For
            End If

            If _tempPlayers(i).NameofPlayer = inStr Then
                Return True
            End If
        Next

        Return False
    End Function

    Private Sub TxtChangeName_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TxtChangeName.TextChanged
        ' The checks run in a fixed order, and each failure returns early, so only one error is
        ' shown at a time. For example, an empty box reports the length error even though it
        ' contains no invalid characters.
        If TxtChangeName.Text.Length > Common.MaxNameLength Or TxtChangeName.Text.Length = 0 Then
            NameErrorProvider.SetError(TxtChangeName, String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.strNameOfPlayerError, Common.MaxNameLength))
            TxtChangeName.ForeColor = Drawing.Color.Red
            BtnOK.Enabled = False
            Return
        End If

        If CheckIfDouble(TxtChangeName.Text) Then
            NameErrorProvider.SetError(TxtChangeName, My.Resources.Sprache.strNameInUse)
            TxtChangeName.ForeColor = Drawing.Color.Red
            BtnOK.Enabled = False
            Return
        Else
            ' Spaces count as forbidden here as well, so a name such as "Ann Lee" is rejected.
            If TxtChangeName.Text.Contains(vbCr) Or TxtChangeName.Text.Contains(vbLf) Or TxtChangeName.Text.Contains(vbNullChar) Or TxtChangeName.Text.Contains(vbBack) Or TxtChangeName.Text.Contains(vbTab) Or TxtChangeName.Text.Contains(vbVerticalTab) Or TxtChangeName.Text.Contains(" ") Then
                NameErrorProvider.SetError(TxtChangeName, My.Resources.Sprache.strNameOfPlayerErrorInvalidChars)
                TxtChangeName.ForeColor = Drawing.Color.Red
                BtnOK.Enabled = False
                Return
            End If
        End If

        ' Reached only when every check passes, so this clears any earlier error.
        NameErrorProvider.SetError(TxtChangeName, String.Empty)
        TxtChangeName.ForeColor = Drawing.Color.Black
        BtnOK.Enabled = True
    End Sub

    Public Sub DisposeMe() Implements IFormChangeName.DisposeMe
        MyBase.Dispose()
    End Sub

    Public Function ShowMeAsDialog() As System.Windows.Forms.DialogResult Implements IFormChangeName.ShowMeAsDialog
        Return Me.ShowDialog()
    End Function
End Class
End Namespace

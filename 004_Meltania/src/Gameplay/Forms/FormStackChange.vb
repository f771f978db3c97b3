' Lets the user set one player's chip stack to a non-negative integer. The constructor pre-fills
' the old value. Every edit is parsed straight into _newStackSize, which NewStackSize exposes
' after ShowMeAsDialog returns OK. Callers dispose the dialog through DisposeMe.
Namespace Gameplay.Forms
Friend Class FormStackChange
    Implements IFormStackChange

    Private _newStackSize As Integer

    Friend ReadOnly Property NewStackSize() As Integer Implements IFormStackChange.NewStackSize
        Get
            Return Me._newStackSize
        End Get
    End Property

    Friend Sub New(ByVal inOldStackValue As Integer, inPlayer As Players.TablePlayer)
        InitializeComponent()
        ' Raises TextChanged, so the old value is parsed into _newStackSize before any edit.
        txtChangeStack.Text = Convert.ToString(inOldStackValue, Globalization.CultureInfo.InvariantCulture)
        Me.Text = My.Resources.Sprache.strChangeStack & inPlayer.NameofPlayer

    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub DlgChangeStack_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        txtChangeStack.SelectAll()
        txtChangeStack.Focus()
    End Sub

    Private Sub TxtChangeStack_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtChangeStack.TextChanged
        ' TryParse overwrites _newStackSize even when parsing fails. Input " 250 " is trimmed and
        ' stored as 250. Input "-5" parses but keeps OK disabled, and "abc" stores 0 and also
        ' disables OK.
        If Int32.TryParse(txtChangeStack.Text.Trim(), Me._newStackSize) = True Then
            If Me._newStackSize >= 0 Then
                txtChangeStack.ForeColor = Drawing.Color.Black
                OK_Button.Enabled = True
            Else
                txtChangeStack.ForeColor = Drawing.Color.Red
                OK_Button.Enabled = False
            End If
        Else
            txtChangeStack.ForeColor = Drawing.Color.Red
            OK_Button.Enabled = False
        End If
    End Sub

    Private Sub DisposeMe() Implements IFormStackChange.DisposeMe
        MyBase.Dispose()
    End Sub

    Private Function ShowMeAsDialog() As System.Windows.Forms.DialogResult Implements IFormStackChange.ShowMeAsDialog
        Return Me.ShowDialog()
    End Function
End Class
End Namespace

' Debug window that becomes visible whenever a line is appended and only really closes after
' CloseMe, otherwise it just hides. Lines from other threads are handed to the UI thread, and the
' text can be copied to the clipboard.
Imports Meltania.Common.Forms
Namespace Gameplay.Forms
Friend Class FormDebugWindow
    Implements IFormDebugWindow

    Private Delegate Sub AddDebugLineDelegate(ByVal inLine As String)

    Private _tableIsClosing As Boolean

    Friend Sub New()
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
        _tableIsClosing = False

    End Sub

    Private Sub AddMyDebugLine(ByVal inLine As String)
        Me.Visible = True
        TxtDebug.AppendText(inLine + Environment.NewLine)
    End Sub

    Private Sub FormDebugWindow_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' A user close keeps the form and its text for later lines; only CloseMe sets the flag
        ' that lets it close.
        If _tableIsClosing = False Then
            Me.Hide()
            e.Cancel = True
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        Me.Hide()
    End Sub

    Private Sub btnClipboard_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClipboard.Click
        Clipboard.Clear()

        If Not String.IsNullOrEmpty(TxtDebug.Text) Then
            Clipboard.SetText(TxtDebug.Text)
        End If
    End Sub

    Private Sub CloseMe() Implements IFormDebugWindow.CloseMe
        _tableIsClosing = True

        Me.Close()
    End Sub

    Private Sub AddDebugLine(ByVal inLine As String) Implements IFormDebugWindow.AddDebugLine
        If Me.InvokeRequired Then
            Dim d As New AddDebugLineDelegate(AddressOf AddMyDebugLine)

            Dim result As IAsyncResult = Me.BeginInvoke(d, New Object() {inLine})
            ' EndInvoke blocks the calling thread until the line has been appended on the UI
            ' thread.
            Me.EndInvoke(result)
        Else
            AddMyDebugLine(inLine)
        End If
    End Sub
End Class
End Namespace

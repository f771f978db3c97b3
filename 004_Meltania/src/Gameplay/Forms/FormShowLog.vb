' Log window that keeps its text as accumulated language strings and shows it in the current
' thread culture's two-letter language. UpdateLogText adds to both the store and the visible text,
' while ChangeLanguageLogText and the Shown handler rebuild the display from the store. Closing by
' the user only hides the form, and CloseMe must be called to really close it.
Namespace Gameplay.Forms
Friend Class FormShowLog
    Implements IFormShowLog


    ''' <summary>
    ''' Holds every appended entry, so the whole log can be redrawn in another language.
    ''' </summary>
    Private ReadOnly _textString As Common.LanguageStrings
    Private _tableIsClosing As Boolean


    Friend Sub New()
        InitializeComponent()
        _textString = New Common.LanguageStrings
        _tableIsClosing = False
    End Sub


    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Hide()
    End Sub

    Private Sub FormShowlog_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Until CloseMe sets the flag, closing is cancelled and the form hidden, so it keeps its
        ' log and can be shown again.
        If Not _tableIsClosing Then
            e.Cancel = True
            Hide()
        End If
    End Sub

    Private Sub Showlog_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        LogWindow.Text = _textString.GetString(Threading.Thread.CurrentThread.CurrentCulture.TwoLetterISOLanguageName)
    End Sub

    Private Sub btnClipboard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClipboard.Click
        ' Clipboard.SetText throws on an empty log, so an empty log only clears the clipboard.
        Clipboard.Clear()
        If Not String.IsNullOrEmpty(LogWindow.Text) Then
            Clipboard.SetText(LogWindow.Text)
        End If
    End Sub


    Private Sub UpdateLogText(ByVal inAppendText As Common.LanguageStrings) Implements IFormShowLog.UpdateLogText
        _textString.AddLanguageStrings(inAppendText)
        LogWindow.AppendText(inAppendText.GetString(Threading.Thread.CurrentThread.CurrentCulture.TwoLetterISOLanguageName))
        ' Scrolls to the newly appended end and repaints at once, so each new entry is visible
        ' right away.
        LogWindow.ScrollToCaret()
        LogWindow.Update()
    End Sub

    Private Sub ChangeLanguageLogText() Implements IFormShowLog.ChangeLanguageLogText
        LogWindow.Clear()
        LogWindow.AppendText(_textString.GetString(Threading.Thread.CurrentThread.CurrentCulture.TwoLetterISOLanguageName))
        LogWindow.ScrollToCaret()
        LogWindow.Update()
    End Sub

    Private Sub CloseMe() Implements IFormShowLog.CloseMe
        _tableIsClosing = True
        Close()
    End Sub

    Private Sub ShowMe() Implements IFormShowLog.ShowMe
        MyBase.Show()
        BringToFront()
        Focus()
    End Sub

End Class
End Namespace

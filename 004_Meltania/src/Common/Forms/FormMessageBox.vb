Namespace Common.Forms
''' <summary>
''' Modal message with an information or a warning icon and an OK button. Module1.ShowMsgBox shows
''' and disposes it.
''' </summary>
Friend Class FormMessageBox

    ''' <param name="inInformation">True shows the information icon, False the warning icon.</param>
    ''' <param name="inMessageText">The text shown.</param>
    Friend Sub New(inInformation As Boolean, inMessageText As String)
        InitializeComponent()
        If inInformation Then
            PctIcon.Image = SystemIcons.Information.ToBitmap()
        Else
            PctIcon.Image = SystemIcons.Warning.ToBitmap()
        End If
        ' The label gets the size of the text wrapped at 400 pixels; the button and the form follow
        ' it.
        LblMessage.Text = inMessageText
        LblMessage.Size = TextRenderer.MeasureText(inMessageText, LblMessage.Font, New Size(400, 0), TextFormatFlags.WordBreak)
        Dim width As Integer = Math.Max(LblMessage.Right + 12, 200)
        BtnOK.Location = New Point(width - BtnOK.Width - 12, Math.Max(LblMessage.Bottom, PctIcon.Bottom) + 12)
        ClientSize = New Size(width, BtnOK.Bottom + 12)
    End Sub

End Class
End Namespace

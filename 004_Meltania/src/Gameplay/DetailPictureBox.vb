' Displays a large card-detail picture and can draw over it a 192 × 61 panel with a win, tie and
' loss percentage in three colored boxes. Callers on any thread use WritePercentageString, which
' moves the drawing onto the UI thread. The last percentages are stored so ChangeLanguage can
' redraw the panel in the new UI language.
Imports MeltaNia.Enums

Namespace Gameplay
''' <summary>Class for showing cards bigger as 64 x 49</summary>
Friend Class DetailPictureBox
    Inherits PictureBox

    ''' <summary>
    ''' Holds the last drawn percentages. It stays Nothing until the first draw, so ChangeLanguage
    ''' does nothing before then.
    ''' </summary>
    Private _percentages As Single()

    Public Sub New()
        Dock = DockStyle.Fill
        BackColor = Color.FromArgb(211, 211, 211)
        Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Bottom Or AnchorStyles.Right
        SizeMode = PictureBoxSizeMode.Zoom
        Margin = New Padding(0)
    End Sub

    Private Delegate Sub WritePercentageStringDelegate(percentages As Single())

    ''' <summary>
    ''' Writes the win tie loss percentages to feature pics
    ''' </summary>
    ''' <param name="percentages"></param>
    ''' <remarks></remarks>
    Friend Sub WritePercentageString(percentages As Single())
        ' Drawing must run on the control's thread, so calls from other threads are queued with
        ' BeginInvoke and return at once.
        If Me.InvokeRequired Then
            Me.BeginInvoke(New WritePercentageStringDelegate(AddressOf WriteMyPercentageString), percentages)
        Else
            WriteMyPercentageString(percentages)
        End If
    End Sub

    Friend Sub ChangeLanguage()
        If _percentages Is Nothing Then Return
        If Me.InvokeRequired Then
            Me.BeginInvoke(New WritePercentageStringDelegate(AddressOf WriteMyPercentageString), _percentages)
        Else
            WriteMyPercentageString(_percentages)
        End If
    End Sub

    Private Sub WriteMyPercentageString(percentages As Single())
        Const img_Width As Integer = 192
        Const img_Height As Integer = 61
        Dim objBitmap As New Bitmap(img_Width, img_Height,
                                    System.Drawing.Imaging.PixelFormat.Format32bppArgb)
        Using objGraphics As Graphics = Graphics.FromImage(objBitmap)
            objGraphics.DrawImage(My.Resources.gray, 0, 0, img_Width, img_Height)
            ' The new bitmap is shown before the old image is disposed, so the control never holds
            ' a disposed image.
            Dim oldImage As Image = Image
            Image = objBitmap
            If oldImage IsNot Nothing Then oldImage.Dispose()
            'print WIN TIE LOSS in picture box
            Dim fontSize As Integer
            Dim fs As FontStyle
            Dim leftBorder As Integer
            ' German uses a smaller regular font with no left margin for the heading, and every
            ' other culture gets a larger bold font with a 10 px margin.
            Select Case My.Application.UICulture.TwoLetterISOLanguageName
                Case "de" 'German
                    fontSize = 7
                    fs = FontStyle.Regular
                    leftBorder = 0
                Case Else 'make english as default, if new language is added, this has to be edited
                    fontSize = 12
                    fs = FontStyle.Bold
                    leftBorder = 10
            End Select
            Using fontText As New Font("Arial", fontSize, fs)
                objGraphics.DrawString(My.Resources.Sprache.strWinTieLoss, fontText, Brushes.Black, leftBorder, 7)
            End Using
            WritePercentageString(WinLossTie.Win, percentages, objGraphics)
            WritePercentageString(WinLossTie.Tie, percentages, objGraphics)
            WritePercentageString(WinLossTie.Loss, percentages, objGraphics)

            ' Saved only after drawing, so ChangeLanguage repeats exactly what is on screen.
            _percentages = percentages
        End Using
        Update()
    End Sub

    ''' <summary>
    ''' Draws one result box. The enum value selects both the entry in the percentage list and the
    ''' horizontal slot: an enum value of 1 reads inPercentages(1) and moves the box 64 px to the
    ''' right.
    ''' </summary>
    Private Shared Sub WritePercentageString(inWinLossOrTie As WinLossTie, inPercentages As IList(Of Single), inObjGraphics As Graphics)
        Dim myString As String = Format(inPercentages(inWinLossOrTie), "#0.0") & " %"
        ' Centers the text roughly 5 px per character: 45.3 gives "45.3 %", 6 characters, so x is
        ' 36 − 30 = 6, while 5 gives "5.0 %" and x = 11.
        Dim xLeft As Integer = Convert.ToInt32(36 - Len(myString) * 5)  'Calculate X left border for writeing
        Dim polygonPoints(3) As PointF
        Dim addForBottom As Integer = Convert.ToInt32(inWinLossOrTie) * 64

        'prepare black points for square
        polygonPoints(0) = New PointF(0 + addForBottom, 26)
        polygonPoints(1) = New PointF(64 + addForBottom, 26)
        polygonPoints(2) = New PointF(64 + addForBottom, 56)
        polygonPoints(3) = New PointF(0 + addForBottom, 56)

        'draw black square
        inObjGraphics.FillPolygon(Brushes.Black, polygonPoints)

        'prepare white points for inside draw
        polygonPoints(0) = New PointF(3 + addForBottom, 29)
        polygonPoints(1) = New PointF(61 + addForBottom, 29)
        polygonPoints(2) = New PointF(61 + addForBottom, 53)
        polygonPoints(3) = New PointF(3 + addForBottom, 53)

        'draw white square
        inObjGraphics.FillPolygon(Brushes.White, polygonPoints)

        ' Brown remains only for an enum value other than Win, Tie or Loss.
        Dim whichBrush As Brush = Brushes.Brown
        Select Case inWinLossOrTie
            Case Enums.WinLossTie.Win
                whichBrush = Brushes.Green
            Case Enums.WinLossTie.Tie
                whichBrush = Brushes.Black
            Case Enums.WinLossTie.Loss
                whichBrush = Brushes.Red
        End Select

        Using fontText As New Font("Arial", 12, FontStyle.Bold)
            inObjGraphics.DrawString(myString, fontText, whichBrush, xLeft + addForBottom, 33)
        End Using
    End Sub
End Class
End Namespace

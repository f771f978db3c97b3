' A PictureBox that shows a card image and stamps game actions (winner, raise, call or check,
' fold, all-in and others) or a percentage onto it, draws a cross through it, or turns it to
' grayscale. Each Friend method either runs its private worker directly or hands it to the UI
' thread with BeginInvoke and waits with EndInvoke, so callers on other threads block until the
' drawing is done. Every worker renders the current Image into a fresh 261×379 bitmap, paints on
' top of it, assigns the result to Image and calls Update. FlyInCard uses a timer and a semaphore
' to grow the control in eight timed steps before docking it to fill its parent.
Imports System.Timers

Namespace Common

''' <summary>
''' Zoom size mode lets the fixed 261×379 bitmaps built here scale into whatever size the control
''' has, including the small sizes used while a card flies in.
''' </summary>
Friend Class CardPictureBox
    Inherits PictureBox
    ''' <summary>
    ''' One delegate type per worker, used only so BeginInvoke can carry the call and its arguments
    ''' to the UI thread.
    ''' </summary>
    Private Delegate Sub SchreibeAllInDelegate()
    Private Delegate Sub SchreibeAlreadyInUseDelegate()
    Private Delegate Sub SchreibeAussetzenDelegate()
    Private Delegate Sub SchreibeCallOrCheckDelegate(ByVal inCall As Boolean)
    Private Delegate Sub SchreibeFoldDelegate()
    Private Delegate Sub SchreibeMuckDelegate()
    Private Delegate Sub SchreibeProzentDelegate(ByVal inPercent As Single)
    Private Delegate Sub SchreibeRaiseDelegate(ByVal inRaiseValue As Integer)
    Private Delegate Sub SchreibeWinnerDelegate()
    Private Delegate Sub SetGrayImageDelegate(ByVal inImage As Image)
    Private Delegate Sub ShowCardImageDelegate(ByVal inCard As Image)
    Private Delegate Sub StreicheKartedurchDelegate(ByVal inGrayScaleIt As Boolean)
    Private Delegate Sub ResetCardDockStyle(ByVal inDockStyle As DockStyle)
    Private Delegate Sub FlyInCardInitial(ByVal inCard As Image)
    Private Delegate Sub FlyInCardDelegate(ByVal inWidth As Integer, ByVal inHeight As Integer)
    ''' <summary>
    ''' Paces FlyInCard: while enabled, each Elapsed event adds one count to _waitSemaphore.
    ''' </summary>
    Private WithEvents _waitTimter As Timers.Timer
    ''' <summary>
    ''' Starts at zero, so a WaitOne blocks until the timer has ticked at least once. Counts left
    ''' over from ticks that arrive while a step is drawing are kept, so the next WaitOne returns at
    ''' once. The maximum is 999; a Release beyond it would throw.
    ''' </summary>
    Private ReadOnly _waitSemaphore As Threading.Semaphore

    ''' <summary>
    ''' The timer is created disabled and only runs during FlyInCard.
    ''' </summary>
    Friend Sub New()
        MyBase.New()
        Me.SizeMode = PictureBoxSizeMode.Zoom
        _waitTimter = New Timers.Timer()
        AddHandler _waitTimter.Elapsed, AddressOf OnTimedEventWait
        _waitTimter.Enabled = False
        _waitSemaphore = New Threading.Semaphore(0, 999)
    End Sub
    ''' <summary>
    ''' No SynchronizingObject is set on the timer, so this runs on a thread-pool thread. That lets
    ''' it release a waiter even when FlyInCard is blocking the UI thread.
    ''' </summary>
    Private Sub OnTimedEventWait(myObject As Object, myEventArgs As System.EventArgs)
        _waitSemaphore.Release(1)
    End Sub
    ''' <summary>
    ''' With inGrayScaleIt set, the card goes through SetMyGrayImage, which shows a grayscale copy
    ''' of it. Otherwise the given image is shown as is. EndInvoke makes the cross-thread call
    ''' synchronous.
    ''' </summary>
    Friend Sub ShowCardImage(ByVal inCardImage As Image, ByVal inGrayScaleIt As Boolean)
        If Me.InvokeRequired Then
            Dim myresult As IAsyncResult
            If inGrayScaleIt = False Then
                myresult = Me.BeginInvoke(New ShowCardImageDelegate(AddressOf ShowMyCardImage), inCardImage)
            Else
                myresult = Me.BeginInvoke(New SetGrayImageDelegate(AddressOf SetMyGrayImage), inCardImage)
            End If
            Me.EndInvoke(myresult)
        Else
            If inGrayScaleIt = False Then
                ShowMyCardImage(inCardImage)
            Else
                SetMyGrayImage(inCardImage)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Restores the image saved by SetCurrentImageAsTag. If Tag is Nothing, Image becomes Nothing;
    ''' a Tag holding something other than an Image makes CType throw.
    ''' </summary>
    Friend Sub ShowCardImageFromTag()

        If Me.InvokeRequired Then
            Dim myresult As IAsyncResult = Me.BeginInvoke(New ShowCardImageDelegate(AddressOf ShowMyCardImage), CType(Tag, Image))
            Me.EndInvoke(myresult)
        Else
            ShowMyCardImage(CType(Tag, Image))
        End If
        ' Clearing Tag means a second call without a new SetCurrentImageAsTag shows no image at
        ' all.
        Tag = Nothing

    End Sub
    ''' <summary>
    ''' Saves the current image, for example before a stamp replaces it, so ShowCardImageFromTag can
    ''' bring it back. Only the reference is stored.
    ''' </summary>
    Friend Sub SetCurrentImageAsTag()
        Tag = Image
    End Sub
    ''' <summary>
    ''' Update forces the repaint now rather than waiting for the message loop, so the change is
    ''' visible even if the caller keeps the UI busy afterwards.
    ''' </summary>
    Private Sub ShowMyCardImage(ByVal inCardImage As Image)
        Image = inCardImage
        Update()
    End Sub

    ''' <summary>
    ''' Synchronous wrapper: off the UI thread it marshals SchreibeMyWinner and waits for it.
    ''' </summary>
    Friend Sub SchreibeWinner()

        If Me.InvokeRequired Then
            Dim myresult As IAsyncResult = Me.BeginInvoke(New SchreibeWinnerDelegate(AddressOf SchreibeMyWinner))
            Me.EndInvoke(myresult)
        Else
            SchreibeMyWinner()
        End If

    End Sub
    ''' <summary>
    ''' Writes the localized winner text in gold on a white panel framed in black across the middle
    ''' of the card. An Image must already be set, because DrawImage throws on Nothing.
    ''' </summary>
    Private Sub SchreibeMyWinner()
        Dim myBmp As Bitmap = New Bitmap(261, 379, Imaging.PixelFormat.Format32bppArgb)

        Using G As Graphics = Graphics.FromImage(myBmp)

            ' Scales whatever the current image is to the fixed 261×379 canvas, so every stamp
            ' works on the same coordinates.
            G.DrawImage(Image, 0, 0, 261, 379)
            ' Image points at myBmp before the text is drawn. The later drawing still lands in
            ' that same bitmap, and the Update after the Using shows it.
            Image = myBmp
            Dim yPos, FontHeight, Offset As Integer
            Dim myDots(3) As PointF
            ' German text uses a smaller font placed lower: y 177, x 15, size 30 versus y 174, x
            ' 24, size 36.
            Select Case My.Application.UICulture.TwoLetterISOLanguageName
                Case "de"
                    yPos = 177 : Offset = 15 : FontHeight = 30
                Case Else
                    yPos = 174 : Offset = 24 : FontHeight = 36
            End Select
            ' The outer black band spans the full width from y 153 to 249 (96 px tall).
            myDots(0) = New PointF(0, 153)
            myDots(1) = New PointF(261, 153)
            myDots(2) = New PointF(261, 249)
            myDots(3) = New PointF(0, 249)
            G.FillPolygon(Brushes.Black, myDots)

            ' The white panel is inset 9 px on every side (9..252 by 162..240), which leaves a 9
            ' px black frame.
            myDots(0) = New PointF(9, 162)
            myDots(1) = New PointF(252, 162)
            myDots(2) = New PointF(252, 240)
            myDots(3) = New PointF(9, 240)
            G.FillPolygon(Brushes.White, myDots)
            Using myFont As New Font("Arial", FontHeight, FontStyle.Bold)

                G.DrawString(My.Resources.Sprache.strCardWinner, myFont, Brushes.Gold, Offset, yPos)
            End Using

        End Using

        Update()

    End Sub

    ''' <summary>
    ''' Synchronous wrapper for SchreibeMyAussetzen.
    ''' </summary>
    Friend Sub SchreibeAussetzen()

        If Me.InvokeRequired Then
            Dim myresult As IAsyncResult = Me.BeginInvoke(New SchreibeAussetzenDelegate(AddressOf SchreibeMyAussetzen))
            Me.EndInvoke(myresult)
        Else
            SchreibeMyAussetzen()
        End If

    End Sub
    ''' <summary>
    ''' Same black-frame and white-panel layout as the winner stamp, with the localized text in
    ''' black at x 6, y 177, in 27 pt bold for both cultures. Image is replaced only after drawing
    ''' finishes.
    ''' </summary>
    Private Sub SchreibeMyAussetzen()
        Dim myBmp As Bitmap = New Bitmap(261, 379, Imaging.PixelFormat.Format32bppArgb)

        Using G As Graphics = Graphics.FromImage(myBmp)

            G.DrawImage(Image, 0, 0, 261, 379)
            Dim xStart, xEnd, YPos, FontHeight As Integer
            Dim fStyle As FontStyle
            Dim myDots(3) As PointF
            Select Case My.Application.UICulture.TwoLetterISOLanguageName
                Case "de"
                    xStart = 0 : xEnd = 261
                Case Else
                    xStart = 0 : xEnd = 261
            End Select
            myDots(0) = New PointF(xStart, 153)
            myDots(1) = New PointF(xEnd, 153)
            myDots(2) = New PointF(xEnd, 249)
            myDots(3) = New PointF(xStart, 249)
            G.FillPolygon(Brushes.Black, myDots)

            myDots(0) = New PointF(xStart + 9, 162)
            myDots(1) = New PointF(xEnd - 9, 162)
            myDots(2) = New PointF(xEnd - 9, 240)
            myDots(3) = New PointF(xStart + 9, 240)
            G.FillPolygon(Brushes.White, myDots)

            Select Case My.Application.UICulture.TwoLetterISOLanguageName
                Case "de"
                    xStart = 6 : YPos = 177 : FontHeight = 27 : fStyle = FontStyle.Bold
                Case Else
                    xStart = 6 : YPos = 177 : FontHeight = 27 : fStyle = FontStyle.Bold
            End Select
            Using myFont As New Font("Arial", FontHeight, fStyle)
                G.DrawString(My.Resources.Sprache.strCardAussetzen, myFont, Brushes.Black, xStart, YPos)
            End Using

        End Using
        ' The original image object is left untouched; only the control's Image reference changes.
        Image = myBmp

        Update()

    End Sub

    ''' <summary>
    ''' Synchronous wrapper for SchreibeMyRaise.
    ''' </summary>
    Friend Sub SchreibeRaise(ByVal inRaiseValue As Integer)

        If Me.InvokeRequired Then
            Dim myresult As IAsyncResult = Me.BeginInvoke(New SchreibeRaiseDelegate(AddressOf SchreibeMyRaise), inRaiseValue)
            Me.EndInvoke(myresult)
        Else
            SchreibeMyRaise(inRaiseValue)
        End If

    End Sub
    ''' <summary>
    ''' Draws a taller panel (y 143..271) holding two lines: the localized raise label, then the
    ''' amount below it at y 210, both in lime green 33 pt.
    ''' </summary>
    Private Sub SchreibeMyRaise(ByVal inRaiseValue As Integer)
        Dim myBmp As Bitmap = New Bitmap(261, 379, Imaging.PixelFormat.Format32bppArgb)

        Using G As Graphics = Graphics.FromImage(myBmp)

            G.DrawImage(Image, 0, 0, 261, 379)
            ' As in the winner stamp, Image is switched to myBmp first, and the drawing still
            ' reaches it through G.
            Image = myBmp
            Dim StartPointRaise As Integer
            Dim myDots(3) As PointF

            Select Case My.Application.UICulture.TwoLetterISOLanguageName
                Case "de"
                    StartPointRaise = 21
                Case Else
                    StartPointRaise = 48
            End Select
            myDots(0) = New PointF(0, 143)
            myDots(1) = New PointF(261, 143)
            myDots(2) = New PointF(261, 271)
            myDots(3) = New PointF(0, 271)
            G.FillPolygon(Brushes.Black, myDots)

            myDots(0) = New PointF(9, 152)
            myDots(1) = New PointF(252, 152)
            myDots(2) = New PointF(252, 260)
            myDots(3) = New PointF(9, 260)
            G.FillPolygon(Brushes.White, myDots)
            Using myFont As New Font("Arial", 33, FontStyle.Bold)

                G.DrawString(My.Resources.Sprache.strCardRaise, myFont, Brushes.LimeGreen, StartPointRaise, 159)

                ' Bis zu dreistellige Zahl kann geschrieben werden (interpoliert !!!)
                Dim myPos As Integer = CInt((Len(Convert.ToString(inRaiseValue, Globalization.CultureInfo.InvariantCulture)) - 1) * 4.3) * 3
                G.DrawString(Convert.ToString(inRaiseValue, Globalization.CultureInfo.InvariantCulture), myFont, Brushes.LimeGreen, 108 - myPos, 210)
            End Using


        End Using

        Update()

    End Sub

    ''' <summary>
    ''' Synchronous wrapper for SchreibeMyCallOrCheck.
    ''' </summary>
    Friend Sub SchreibeCallOrCheck(ByVal inCall As Boolean)

        If Me.InvokeRequired Then
            Dim myresult As IAsyncResult = Me.BeginInvoke(New SchreibeCallOrCheckDelegate(AddressOf SchreibeMyCallOrCheck), inCall)
            Me.EndInvoke(myresult)
        Else
            SchreibeMyCallOrCheck(inCall)
        End If

    End Sub
    ''' <summary>
    ''' Uses the standard 153..249 band. inCall selects the call text and its x offset; False
    ''' selects the check text and its own x offset.
    ''' </summary>
    Private Sub SchreibeMyCallOrCheck(ByVal inCall As Boolean)
        Dim myBmp As Bitmap = New Bitmap(261, 379, Imaging.PixelFormat.Format32bppArgb)

        Using G As Graphics = Graphics.FromImage(myBmp)

            G.DrawImage(Image, 0, 0, 261, 379)
            Dim StartPointCallcheck, StartPointRaise As Integer
            Dim myDots(3) As PointF
            Select Case My.Application.UICulture.TwoLetterISOLanguageName
                Case "de"
                    StartPointCallcheck = 12 : StartPointRaise = 21
                Case Else
                    StartPointCallcheck = 60 : StartPointRaise = 42
            End Select
            myDots(0) = New PointF(0, 153)
            myDots(1) = New PointF(261, 153)
            myDots(2) = New PointF(261, 249)
            myDots(3) = New PointF(0, 249)
            G.FillPolygon(Brushes.Black, myDots)

            myDots(0) = New PointF(9, 162)
            myDots(1) = New PointF(252, 162)
            myDots(2) = New PointF(252, 240)
            myDots(3) = New PointF(9, 240)
            G.FillPolygon(Brushes.White, myDots)
            Using myFont As New Font("Arial", 33, FontStyle.Bold)
                ' The two words have different widths, so each has its own start x per culture:
                ' 12/21 for German, 60/42 otherwise.
                If inCall = True Then
                    G.DrawString(My.Resources.Sprache.strCardCalls, myFont, Brushes.LimeGreen, StartPointCallcheck, 177)
                Else
                    G.DrawString(My.Resources.Sprache.strCardChecks, myFont, Brushes.LimeGreen, StartPointRaise, 177)
                End If
            End Using
        End Using
        Image = myBmp

        Update()

    End Sub

    ''' <summary>
    ''' Synchronous wrapper for SchreibeMyMuck.
    ''' </summary>
    Friend Sub SchreibeMuck()

        If Me.InvokeRequired Then
            Dim myresult As IAsyncResult = Me.BeginInvoke(New SchreibeMuckDelegate(AddressOf SchreibeMyMuck))
            Me.EndInvoke(myresult)
        Else
            SchreibeMyMuck()
        End If

    End Sub
    ''' <summary>
    ''' Like the other full-width stamps, but the band sits 2 px lower (155..251 outer, 164..242
    ''' inner). The text is black, and German uses 28 pt at x 6 versus 33 pt at x 55.
    ''' </summary>
    Private Sub SchreibeMyMuck()
        Dim myBmp As Bitmap = New Bitmap(261, 379, Imaging.PixelFormat.Format32bppArgb)

        Using G As Graphics = Graphics.FromImage(myBmp)

            G.DrawImage(Image, 0, 0, 261, 379)
            Dim xStart, xEnd, StartPointPasses, FontHeight As Integer
            Dim myDots(3) As PointF
            Select Case My.Application.UICulture.TwoLetterISOLanguageName
                Case "de"
                    xStart = 0 : xEnd = 261
                Case Else
                    xStart = 0 : xEnd = 261
            End Select

            ' xStart and xEnd are 0 and 261 in both branches, so the band spans the full card
            ' width.
            myDots(0) = New PointF(xStart, 155)
            myDots(1) = New PointF(xEnd, 155)
            myDots(2) = New PointF(xEnd, 251)
            myDots(3) = New PointF(xStart, 251)
            G.FillPolygon(Brushes.Black, myDots)

            myDots(0) = New PointF(xStart + 9, 164)
            myDots(1) = New PointF(xEnd - 9, 164)
            myDots(2) = New PointF(xEnd - 9, 242)
            myDots(3) = New PointF(xStart + 9, 242)
            G.FillPolygon(Brushes.White, myDots)

            Select Case My.Application.UICulture.TwoLetterISOLanguageName
                Case "de"
                    StartPointPasses = 6 : FontHeight = 28
                Case Else
                    StartPointPasses = 55 : FontHeight = 33
            End Select
            Using myFont As New Font("Arial", FontHeight, FontStyle.Bold)
                G.DrawString(My.Resources.Sprache.strCardMucks, myFont, Brushes.Black, StartPointPasses, 177)
            End Using
        End Using
        Image = myBmp

        Update()

    End Sub
    ''' <summary>
    ''' Synchronous wrapper for SchreibeMyFold.
    ''' </summary>
    Friend Sub SchreibeFold()

        If Me.InvokeRequired Then
            Dim myresult As IAsyncResult = Me.BeginInvoke(New SchreibeFoldDelegate(AddressOf SchreibeMyFold))
            Me.EndInvoke(myresult)
        Else
            SchreibeMyFold()
        End If

    End Sub
    ''' <summary>
    ''' Unlike the other stamps, the black box does not reach the card edges. It runs from x 50 to
    ''' 216 (German) or 218, with the white panel again inset 9 px, and the text is black 33 pt.
    ''' </summary>
    Private Sub SchreibeMyFold()
        Dim myBmp As Bitmap = New Bitmap(261, 379, Imaging.PixelFormat.Format32bppArgb)

        Using G As Graphics = Graphics.FromImage(myBmp)

            G.DrawImage(Image, 0, 0, 261, 379)
            Dim xStart, xEnd, StartPointPasses As Integer
            Dim myDots(3) As PointF
            ' The box is sized to the localized word; its text start is 52 or 62.
            Select Case My.Application.UICulture.TwoLetterISOLanguageName
                Case "de"
                    xStart = 50 : xEnd = 216
                Case Else
                    xStart = 50 : xEnd = 218
            End Select
            myDots(0) = New PointF(xStart, 155)
            myDots(1) = New PointF(xEnd, 155)
            myDots(2) = New PointF(xEnd, 251)
            myDots(3) = New PointF(xStart, 251)
            G.FillPolygon(Brushes.Black, myDots)

            myDots(0) = New PointF(xStart + 9, 164)
            myDots(1) = New PointF(xEnd - 9, 164)
            myDots(2) = New PointF(xEnd - 9, 242)
            myDots(3) = New PointF(xStart + 9, 242)
            G.FillPolygon(Brushes.White, myDots)

            Select Case My.Application.UICulture.TwoLetterISOLanguageName
                Case "de"
                    StartPointPasses = 52
                Case Else
                    StartPointPasses = 62
            End Select
            Using myFont As New Font("Arial", 33, FontStyle.Bold)

                G.DrawString(My.Resources.Sprache.strCardPasses, myFont, Brushes.Black, StartPointPasses, 177)

            End Using
        End Using
        Image = myBmp

        Update()

    End Sub
    ''' <summary>
    ''' Synchronous wrapper for SchreibeMyProzent.
    ''' </summary>
    Friend Sub SchreibeProzent(ByVal inPercent As Single)

        If Me.InvokeRequired Then
            Dim myresult As IAsyncResult = Me.BeginInvoke(New SchreibeProzentDelegate(AddressOf SchreibeMyProzent), inPercent)
            Me.EndInvoke(myresult)
        Else
            SchreibeMyProzent(inPercent)
        End If

    End Sub
    ''' <summary>
    ''' Prints inPercent as given, without scaling, centred on the standard band; 50 and above is
    ''' green, below 50 is red.
    ''' </summary>
    Private Sub SchreibeMyProzent(ByVal inPercent As Single)
        Dim myBmp As Bitmap = New Bitmap(261, 379, Imaging.PixelFormat.Format32bppArgb)

        Using G As Graphics = Graphics.FromImage(myBmp)

            G.DrawImage(Image, 0, 0, 261, 379)
            Image = myBmp
            Dim StartPoint As Integer

            ' Format uses the current culture, so the decimal separator may be a comma. That does
            ' not change the string length, which is all the positioning uses.
            Dim MyPercent As String = Format(inPercent, "#0.00") & " %"

            ' Centring by length: "55.50 %" has 7 characters, so (48 - 35) * 3 = 39. "5.00 %"
            ' gives 54. "100.00 %" gives 24.
            StartPoint = Convert.ToInt32(48 - Len(MyPercent) * 5, Globalization.CultureInfo.InvariantCulture) * 3

            Dim myDots(3) As PointF

            myDots(0) = New PointF(0, 153)
            myDots(1) = New PointF(261, 153)
            myDots(2) = New PointF(261, 249)
            myDots(3) = New PointF(0, 249)
            G.FillPolygon(Brushes.Black, myDots)

            myDots(0) = New PointF(9, 162)
            myDots(1) = New PointF(252, 162)
            myDots(2) = New PointF(252, 240)
            myDots(3) = New PointF(9, 240)
            G.FillPolygon(Brushes.White, myDots)

            Dim myBrush As Brush
            ' Exactly 50.0 counts as green.
            If inPercent >= 50.0F Then
                myBrush = Brushes.Green
            Else
                myBrush = Brushes.Red
            End If
            Using myFont As New Font("Arial", 36, FontStyle.Bold)

                G.DrawString(MyPercent, myFont, myBrush, StartPoint, 174)

            End Using
        End Using

        Update()

    End Sub

    ''' <summary>
    ''' Synchronous wrapper for StreicheMyKartedurch.
    ''' </summary>
    Friend Sub StreicheKartedurch(ByVal inGrayScaleIt As Boolean)

        If Me.InvokeRequired Then
            Dim myresult As IAsyncResult = Me.BeginInvoke(New StreicheKartedurchDelegate(AddressOf StreicheMyKartedurch), inGrayScaleIt)
            Me.EndInvoke(myresult)
        Else
            StreicheMyKartedurch(inGrayScaleIt)
        End If

    End Sub
    ''' <summary>
    ''' Crosses out the card with two black diagonals, optionally then turning the whole result
    ''' gray.
    ''' </summary>
    Private Sub StreicheMyKartedurch(ByVal inGrayScaleIt As Boolean)
        Dim myBmp As Bitmap = New Bitmap(261, 379, Imaging.PixelFormat.Format32bppArgb)

        Using G As Graphics = Graphics.FromImage(myBmp)

            G.DrawImage(Image, 0, 0, 261, 379)
            ' Four passes, each shifted by one pixel, thicken each diagonal to about 4 px. The
            ' first line runs from the top-left toward the bottom-right; the second runs from the
            ' top-right toward the bottom-left.
            For myCounter As Integer = 0 To 3
                G.DrawLine(Pens.Black, myCounter, 0, 261, 379 - myCounter)
                G.DrawLine(Pens.Black, 261 - myCounter, 0, 3, 379 - myCounter)
            Next

        End Using
        ' This worker already runs on the UI thread, so SetGrayImage calls SetMyGrayImage directly
        ' without another BeginInvoke.
        If inGrayScaleIt = False Then
            Image = myBmp
        Else
            SetGrayImage(myBmp)
        End If


        Update()

    End Sub

    ''' <summary>
    ''' Synchronous wrapper for SetMyGrayImage; the control shows a converted copy, not inImage
    ''' itself.
    ''' </summary>
    Friend Sub SetGrayImage(ByVal inImage As Image)

        If Me.InvokeRequired Then
            Dim myresult As IAsyncResult = Me.BeginInvoke(New SetGrayImageDelegate(AddressOf SetMyGrayImage), inImage)
            Me.EndInvoke(myresult)
        Else
            SetMyGrayImage(inImage)
        End If

    End Sub
    ''' <summary>
    ''' Grayscale conversion through a ColorMatrix. Each output channel gets 0.3 R + 0.59 G + 0.11
    ''' B, and alpha passes through unchanged.
    ''' </summary>
    Private Sub SetMyGrayImage(ByVal inImage As Image)
        ' Rows are input channels and columns are output channels. For example, pure red (255,0,0)
        ' becomes 0.3 * 255 ≈ 77 in all three channels.
        Dim myMatrix As Imaging.ColorMatrix = New Imaging.ColorMatrix( _
             New Single()() {New [Single]() {0.3F, 0.3F, 0.3F, 0, 0}, _
                             New [Single]() {0.59F, 0.59F, 0.59F, 0, 0}, _
                             New [Single]() {0.11F, 0.11F, 0.11F, 0, 0}, _
                             New [Single]() {0, 0, 0, 1, 0}, _
                             New [Single]() {0, 0, 0, 0, 1} _
                            })

        Dim newBMP As New Bitmap(261, 379, Imaging.PixelFormat.Format32bppArgb)

        Using G As Graphics = Graphics.FromImage(newBMP)
            Using myImageAttributes As Imaging.ImageAttributes = New Imaging.ImageAttributes()

                myImageAttributes.SetColorMatrix(myMatrix)
                ' Copies the top-left 261×379 pixel region of inImage without scaling, so inputs
                ' are expected at that card size, such as the bitmaps built by the stamps here.
                G.DrawImage(inImage, New Rectangle(0, 0, 261, 379), 0, 0, 261, 379, GraphicsUnit.Pixel, myImageAttributes)
            End Using

        End Using
        Image = newBMP

        Update()

    End Sub

    ''' <summary>
    ''' Synchronous wrapper for SchreibeMyAlreadyInUse.
    ''' </summary>
    Friend Sub SchreibeAlreadyInUse()

        If Me.InvokeRequired Then
            Dim myresult As IAsyncResult = Me.BeginInvoke(New SchreibeAlreadyInUseDelegate(AddressOf SchreibeMyAlreadyInUse))
            Me.EndInvoke(myresult)
        Else
            SchreibeMyAlreadyInUse()
        End If

    End Sub
    ''' <summary>
    ''' The only stamp without a band: the localized text is drawn in red straight onto the card at
    ''' y 163. The 24-bit format drops the alpha channel, so transparent parts of the card come out
    ''' opaque.
    ''' </summary>
    Private Sub SchreibeMyAlreadyInUse()
        Dim myBmp As Bitmap = New Bitmap(261, 379, Imaging.PixelFormat.Format24bppRgb)

        Using G As Graphics = Graphics.FromImage(myBmp)

            G.DrawImage(Image, 0, 0, 261, 379)
            Dim XPos, FontHeight As Integer
            Select Case My.Application.UICulture.TwoLetterISOLanguageName
                Case "de"
                    XPos = 0 : FontHeight = 32
                Case Else
                    XPos = 43 : FontHeight = 36
            End Select
            Using myFont As New Font("Arial", FontHeight, FontStyle.Bold)

                G.DrawString(My.Resources.Sprache.strInUse, myFont, Brushes.Red, XPos, 163)

            End Using
        End Using
        Image = myBmp

        Update()

    End Sub
    ''' <summary>
    ''' Synchronous wrapper for SchreibeMyAllIn.
    ''' </summary>
    Friend Sub SchreibeAllIn()

        If Me.InvokeRequired Then
            Dim myresult As IAsyncResult = Me.BeginInvoke(New SchreibeAllInDelegate(AddressOf SchreibeMyAllIn))
            Me.EndInvoke(myresult)
        Else
            SchreibeMyAllIn()
        End If

    End Sub
    ''' <summary>
    ''' Full-width band as in the other stamps, with black text. German uses 27 pt at (6, 177);
    ''' other cultures use 36 pt at (45, 173).
    ''' </summary>
    Private Sub SchreibeMyAllIn()
        Dim myBmp As Bitmap = New Bitmap(261, 379, Imaging.PixelFormat.Format32bppArgb)

        Using G As Graphics = Graphics.FromImage(myBmp)

            G.DrawImage(Image, 0, 0, 261, 379)
            Dim xStart, xEnd, yPos, FontHeight As Integer
            Dim fstyle As FontStyle
            Dim myDots(3) As PointF
            Select Case My.Application.UICulture.TwoLetterISOLanguageName
                Case "de"
                    xStart = 0 : xEnd = 261
                Case Else
                    xStart = 0 : xEnd = 261
            End Select
            myDots(0) = New PointF(xStart, 153)
            myDots(1) = New PointF(xEnd, 153)
            myDots(2) = New PointF(xEnd, 249)
            myDots(3) = New PointF(xStart, 249)
            G.FillPolygon(Brushes.Black, myDots)

            myDots(0) = New PointF(xStart + 9, 162)
            myDots(1) = New PointF(xEnd - 9, 162)
            myDots(2) = New PointF(xEnd - 9, 240)
            myDots(3) = New PointF(xStart + 9, 240)
            G.FillPolygon(Brushes.White, myDots)
            Select Case My.Application.UICulture.TwoLetterISOLanguageName
                Case "de"
                    xStart = 6 : yPos = 177 : FontHeight = 27 : fstyle = FontStyle.Bold
                Case Else
                    xStart = 45 : yPos = 173 : FontHeight = 36 : fstyle = FontStyle.Bold
            End Select
            Using myFont As New Font("Arial", FontHeight, fstyle)
                G.DrawString(My.Resources.Sprache.strCardAllin, myFont, Brushes.Black, xStart, yPos)
            End Using


        End Using
        Image = myBmp

        Update()

    End Sub

    ''' <summary>
    ''' Blocks the caller for about eight timer intervals while the card grows. The delay parameter
    ''' sets the time between steps, not a single wait.
    ''' </summary>
    Friend Sub FlyInCard(inCard As Image, ByVal inMilliSecsToDelay As Integer)
        Dim xPos, yPos As Integer
        ' The +1 keeps the interval above zero when a delay of 0 is passed, because Timers.Timer
        ' rejects intervals of zero or less.
        _waitTimter.Interval = inMilliSecsToDelay + 1
        _waitTimter.Enabled = True

        ' Sets the new image and undocks the control first. While it is docked to fill, the Width
        ' and Height set in the loop would be overridden by the layout.
        If Me.InvokeRequired Then
            Dim myresult As IAsyncResult = Me.BeginInvoke(New FlyInCardInitial(AddressOf FlyInMyCardInitial), inCard)
            Me.EndInvoke(myresult)
        Else
            FlyInMyCardInitial(inCard)
        End If

        ' Eight steps grow the control from 4×6 to 87×126. The width/height ratio stays close to
        ' 261/379, and the last step is one third of the bitmap size (87*3 = 261, 126*3 = 378).
        For i As Integer = 8 To 1 Step -1
            Select Case i
                Case 8
                    xPos = 4 : yPos = 6
                Case 7
                    xPos = 16 : yPos = 23
                Case 6
                    xPos = 28 : yPos = 41
                Case 5
                    xPos = 40 : yPos = 58
                Case 4
                    xPos = 52 : yPos = 75
                Case 3
                    xPos = 64 : yPos = 93
                Case 2
                    xPos = 76 : yPos = 110
                Case 1
                    xPos = 87 : yPos = 126
            End Select

            If Me.InvokeRequired Then
                Dim myresult As IAsyncResult = Me.BeginInvoke(New FlyInCardDelegate(AddressOf FlyInMyCard), xPos, yPos)
                Me.EndInvoke(myresult)
            Else
                FlyInMyCard(xPos, yPos)
            End If
            ' Waits for a timer tick before the next size step; the last wait also delays the
            ' final dock.
            _waitSemaphore.WaitOne()
        Next
        ' Docking to Fill ends the animation by letting the parent layout size the card again.
        If Me.InvokeRequired Then
            Dim myresult As IAsyncResult = Me.BeginInvoke(New ResetCardDockStyle(AddressOf SetMyDockStyle), DockStyle.Fill)
            Me.EndInvoke(myresult)
        Else
            SetMyDockStyle(DockStyle.Fill)
        End If
        ' Stops further releases. The semaphore count itself is not reset here.
        _waitTimter.Enabled = False
    End Sub
    ''' <summary>
    ''' Runs on the UI thread. With Dock set to None, these sizes take effect directly, and Zoom
    ''' scales the image to fit them.
    ''' </summary>
    Private Sub FlyInMyCard(ByVal inWidth As Integer, ByVal inHeight As Integer)
        Width = inWidth
        Height = inHeight
    End Sub
    ''' <summary>
    ''' Image and Dock are set together on the UI thread so the first size step already shows the
    ''' new card.
    ''' </summary>
    Private Sub FlyInMyCardInitial(ByVal inCard As Image)
        Image = inCard
        Dock = DockStyle.None
    End Sub
    ''' <summary>
    ''' Shared helper for the final Dock change, invoked through the ResetCardDockStyle delegate.
    ''' </summary>
    Private Sub SetMyDockStyle(ByVal inDockStyle As DockStyle)
        Dock = inDockStyle
    End Sub

End Class
End Namespace

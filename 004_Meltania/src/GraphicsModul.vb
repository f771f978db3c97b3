' Supplies card pictures and changes how they are shown. CallByName maps a card number to an
' embedded resource image. The other routines copy a PictureBox's current image onto a new 261 by
' 379 bitmap, draw on that copy and hand the copy back to the PictureBox. StreicheKartedurch draws
' a thick X over the card and can pass the result through ConvertToGrayscale;
' SchreibeAlreadyInUseAufCard stamps red text on it. The gray matrix is built once in the module's
' constructor and shared by every ConvertToGrayscale call. The drawing routines expect the
' PictureBox to already hold an image, because that image is what gets copied.
Imports System.Drawing.Imaging

Module GraphicsModul 'needed to achieve a grayscale-version of every card

    Private cm As ColorMatrix
    ''' <summary>
    ''' Runs once, before the module is first used, so cm exists for any ConvertToGrayscale call.
    ''' GDI+ multiplies a row vector by this matrix, so each of the first three rows feeds one input
    ''' channel into all three outputs. Every output channel therefore becomes 0.3*R + 0.59*G +
    ''' 0.11*B, alpha passes through unchanged and nothing is added.
    ''' </summary>
    Sub New()
        Dim colorMatrixElements As Single()() = New Single()() _
        {New Single() {0.3F, 0.3F, 0.3F, 0, 0},
         New Single() {0.59F, 0.59F, 0.59F, 0, 0},
         New Single() {0.11F, 0.11F, 0.11F, 0, 0},
         New Single() {0, 0, 0, 1, 0}, New Single() {0, 0, 0, 0, 1}}
        cm = New ColorMatrix(colorMatrixElements)
    End Sub

    Public Function CallByName(ByVal cardvalue As Integer) As Image

        ' Numbers 0 to 51 run in blocks of 13 per suit (hearts, diamonds, spades, clubs), each
        ' block ordered from 2 up to ace. For example, 27 is 27 - 26 = 1 into the spade block,
        ' which gives spade_3. -1 gives the card back, and any other number gives Nothing, which
        ' callers must handle.
        Select Case cardvalue
            Case -1

                Return My.Resources.back
            Case 0
                Return My.Resources.heart_2
            Case 1
                Return My.Resources.heart_3
            Case 2
                Return My.Resources.heart_4
            Case 3
                Return My.Resources.heart_5
            Case 4
                Return My.Resources.heart_6
            Case 5
                Return My.Resources.heart_7
            Case 6
                Return My.Resources.heart_8
            Case 7
                Return My.Resources.heart_9
            Case 8
                Return My.Resources.heart_10
            Case 9
                Return My.Resources.heart_jack
            Case 10
                Return My.Resources.heart_queen
            Case 11
                Return My.Resources.heart_king
            Case 12
                Return My.Resources.heart_ace

            Case 13
                Return My.Resources.diamond_2
            Case 14
                Return My.Resources.diamond_3
            Case 15
                Return My.Resources.diamond_4
            Case 16
                Return My.Resources.diamond_5
            Case 17
                Return My.Resources.diamond_6
            Case 18
                Return My.Resources.diamond_7
            Case 19
                Return My.Resources.diamond_8
            Case 20
                Return My.Resources.diamond_9
            Case 21
                Return My.Resources.diamond_10
            Case 22
                Return My.Resources.diamond_jack
            Case 23
                Return My.Resources.diamond_queen
            Case 24
                Return My.Resources.diamond_king
            Case 25
                Return My.Resources.diamond_ace

            Case 26
                Return My.Resources.spade_2
            Case 27
                Return My.Resources.spade_3
            Case 28
                Return My.Resources.spade_4
            Case 29
                Return My.Resources.spade_5
            Case 30
                Return My.Resources.spade_6
            Case 31
                Return My.Resources.spade_7
            Case 32
                Return My.Resources.spade_8
            Case 33
                Return My.Resources.spade_9
            Case 34
                Return My.Resources.spade_10
            Case 35
                Return My.Resources.spade_jack
            Case 36
                Return My.Resources.spade_queen
            Case 37
                Return My.Resources.spade_king
            Case 38
                Return My.Resources.spade_ace

            Case 39
                Return My.Resources.clubs_2
            Case 40
                Return My.Resources.clubs_3
            Case 41
                Return My.Resources.clubs_4
            Case 42
                Return My.Resources.clubs_5
            Case 43
                Return My.Resources.clubs_6
            Case 44
                Return My.Resources.clubs_7
            Case 45
                Return My.Resources.clubs_8
            Case 46
                Return My.Resources.clubs_9
            Case 47
                Return My.Resources.clubs_10
            Case 48
                Return My.Resources.clubs_jack
            Case 49
                Return My.Resources.clubs_queen
            Case 50
                Return My.Resources.clubs_king
            Case 51
                Return My.Resources.clubs_ace

            Case Else
                Return Nothing
        End Select

    End Function

    Public Sub StreicheKartedurch(ByVal pct As PictureBox, ByVal InGrayScaleIt As Boolean)
        ' The copy always has this fixed card size, whatever pct.Image measures. pct.Image must
        ' not be Nothing, because DrawImage rejects a null image.
        Dim bmpscratch As Bitmap = New Bitmap(261, 379, Imaging.PixelFormat.Format24bppRgb)
        Dim gr As Graphics = Graphics.FromImage(bmpscratch)
        Dim p As Image = pct.Image
        gr.DrawImage(p, 0, 0)
        ' Nine passes, each shifted by one pixel, widen both diagonals into bars about nine pixels
        ' thick, forming an X from corner to corner.
        For i As Integer = 0 To 8
            gr.DrawLine(Pens.Black, i, 0, 261, 379 - i)
            gr.DrawLine(Pens.Black, 261 - i, 0, 3, 376 - i)
        Next i
        gr.Dispose()
        ' The plain bitmap is handed to the PictureBox, so it must stay alive. In the gray path
        ' ConvertToGrayscale returns a separate bitmap, so the scratch copy is no longer needed
        ' and is disposed.
        Select Case InGrayScaleIt
            Case False
                pct.Image = bmpscratch
            Case True
                pct.Image = ConvertToGrayscale(bmpscratch)
                bmpscratch.Dispose()
        End Select
    End Sub

    Public Sub SchreibeAlreadyInUseAufCard(ByVal pct As PictureBox, ByVal InChosenLanguage As String)
        Dim strAlreadyInUse As String
        Dim FontSize As Integer
        Dim LeftMargin As Integer
        Dim bmpcard As Bitmap = New Bitmap(261, 379, Imaging.PixelFormat.Format24bppRgb)
        Dim gr As Graphics = Graphics.FromImage(bmpcard)
        Dim p As Image = pct.Image
        gr.DrawImage(p, 0, 0)

        ' The German text is longer, so it uses a smaller font and starts at the left edge. Every
        ' other language gets the shorter English text, indented 43 pixels. Both are drawn at y =
        ' 163.
        Select Case InChosenLanguage
            Case "de"
                strAlreadyInUse = "NICHT FREI"
                LeftMargin = 0
                FontSize = 32
            Case Else
                strAlreadyInUse = "IN USE"
                LeftMargin = 43
                FontSize = 36
        End Select

        Dim drawFont As New Font("Arial", FontSize, FontStyle.Bold)

        gr.DrawString(strAlreadyInUse, drawFont, Brushes.Red, LeftMargin, 163)
        drawFont.Dispose()
        gr.Dispose()
        pct.Image = bmpcard
        ' Update makes the PictureBox repaint now instead of waiting for the message loop.
        pct.Update()
    End Sub

    Public Function ConvertToGrayscale(ByVal source As Image) As Bitmap
        ' The output is always card-sized and uses the default Bitmap pixel format; any part of
        ' the source beyond 261 by 379 is cut off.
        Dim bm As Bitmap = New Bitmap(261, 379)
        Dim g As Graphics = Graphics.FromImage(bm)
        ' ColorMatrix object  

        Dim ia As New ImageAttributes()
        ia.SetColorMatrix(cm)
        ' Drawing through ImageAttributes applies cm to every pixel. The caller keeps ownership of
        ' both the source and the returned bitmap.
        g.DrawImage(source, New Rectangle(0, 0, 261, 379), 0, 0, 261, 379, GraphicsUnit.Pixel, ia)
        g.Dispose()
        ia.Dispose()
        Return bm
    End Function
End Module

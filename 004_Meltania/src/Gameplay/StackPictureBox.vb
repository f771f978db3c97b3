' Renders an integer amount as a row or column of labelled coloured discs on a PictureBox,
' splitting the amount greedily into the denominations in Chips. ZeichneStack draws the whole
' image off-screen on a 180-by-25 or 25-by-180 bitmap, then hands it to the UI thread, where
' SetImageAndUpdate swaps it in and disposes the previous image. ReinitStackPicture and DisposeMe
' also run their work on the UI thread, but wait until it has finished. All three are reached only
' through IStackPictureBox.
Imports System.Globalization
Imports Meltania.Common

Namespace Gameplay
Friend Class StackPictureBox
    Inherits PictureBox
    Implements IStackPictureBox


    ''' <summary>
    ''' True lays discs out top to bottom in a 25-wide, 180-tall bitmap; False lays them out left to
    ''' right in a 180-wide, 25-tall one, with x and y swapped in every drawing call.
    ''' </summary>
    Private ReadOnly _printVertikal As Boolean


    Friend Sub New(ByVal inVertikal As Boolean)

        _printVertikal = inVertikal
    End Sub

    ''' <summary>
    ''' The denominations are in descending order, which the greedy split relies on, and each index
    ''' is also the Select Case key for that denomination's colour and label.
    ''' </summary>
    Private Shared ReadOnly Chips() As Integer = {1000000000, 500000000, 100000000, 50000000, 10000000, 5000000, 1000000, 500000, 100000, 50000, 10000, 5000, 1000, 500, 100, 50, 10, 5, 1}

    ''' <summary>
    ''' Works in two phases. It first counts the discs of each denomination, then draws them: spread
    ''' out at 19 pixels each when there are at most seven, or overlapped 3 pixels apart and grouped
    ''' by denomination when there are more.
    ''' </summary>
    Private Sub IStackPictureBox_ZeichneStack(inStack As Integer) Implements IStackPictureBox.ZeichneStack
        Dim MyBitmap As Bitmap
        If _printVertikal Then
            MyBitmap = New Bitmap(25, 180, Imaging.PixelFormat.Format32bppArgb)
        Else
            MyBitmap = New Bitmap(180, 25, Imaging.PixelFormat.Format32bppArgb)
        End If

        Dim MyGraphics As Graphics = Graphics.FromImage(MyBitmap)
        Dim q As Integer = 0
        Dim ZahlOderBuntstein As Integer = 0
        Dim PassendeChips(Chips.Length - 1) As Integer

        ' The split takes the current denomination while it fits and otherwise moves to the next
        ' smaller one. For example, 4444 gives four each of 1000, 100, 10 and 1, sixteen discs in
        ' all. Zero skips the loop entirely.
        Do While inStack <> 0
            If inStack >= Chips(q) Then
                PassendeChips(q) += 1
                ZahlOderBuntstein += 1
                inStack -= Chips(q)
                If inStack = 0 Then Exit Do
            Else
                q += 1
            End If
        Loop
        Dim verschiebXY As Integer = 0
        ' Seven or fewer discs are centred along the 180 pixels. One disc is 24 wide, giving (180
        ' - 24) / 2 = 78; three discs give (180 - 57) / 2 = 61.5, which Convert.ToInt32 rounds to
        ' 62. From here on ZahlOderBuntstein acts as a flag: 0 means spread out, 1 means
        ' overlapped.
        If ZahlOderBuntstein <= 7 Then
            If ZahlOderBuntstein = 1 Then
                verschiebXY = Convert.ToInt32((180 - (ZahlOderBuntstein * 24)) / 2)
            Else
                verschiebXY = Convert.ToInt32((180 - (ZahlOderBuntstein * 19)) / 2)
            End If
            ZahlOderBuntstein = 0
        Else
            ZahlOderBuntstein = 1
        End If

        Dim SchriftArtFett = New Font("Arial", 8, FontStyle.Bold)
        Dim SchriftArt = New Font("Arial", 8)
        Dim SchriftArtKlein = New Font("Arial", 7)

        Dim StackHoehe As Integer

        ' _isFilled turns True once something is drawn, which ends the loop. While _countFild is
        ' False, overlapped passes only measure the stack.
        Dim _isFilled As Boolean
        Dim iChipReihe As Integer = 0
        Dim _countFild As Boolean = False
        ' Each pass restarts StackHoehe, the running offset along the stack. In spread-out mode
        ' the first pass draws and ends the loop. In overlapped mode, passes measure until the
        ' length is under 160, and one more pass draws. With no discs, StackHoehe stays 0 and the
        ' bitmap is left blank.
        Do
            StackHoehe = 0
            iChipReihe += 1
            For i As Integer = 0 To Chips.Length - 1
                If PassendeChips(i) <> 0 Then

                    Dim VerschiebVarX As Integer
                    Dim VerschiebVarY As Integer
                    Dim FontVariable As Font
                    Dim FarbeChips As Brush
                    Dim ChipName As String

                    ' Cases 0 to 18 match the 19 entries of Chips. VerschiebVarX and VerschiebVarY
                    ' position each label inside its disc. A new denomination needs a case here,
                    ' or Case Else throws.
                    Select Case i
                        Case 0
                            VerschiebVarX = 4
                            VerschiebVarY = 5
                            FontVariable = SchriftArtFett
                            FarbeChips = Brushes.Goldenrod
                            ChipName = "1b"

                        Case 1
                            VerschiebVarX = 0
                            VerschiebVarY = 7
                            FontVariable = SchriftArtKlein
                            FarbeChips = Brushes.Khaki
                            ChipName = "500m"

                        Case 2
                            VerschiebVarX = 0
                            VerschiebVarY = 7
                            FontVariable = SchriftArtKlein
                            FarbeChips = Brushes.Gray
                            ChipName = "100m"

                        Case 3
                            VerschiebVarX = 1
                            VerschiebVarY = 5
                            FontVariable = SchriftArt
                            FarbeChips = Brushes.Pink
                            ChipName = "50m"

                        Case 4
                            VerschiebVarX = 1
                            VerschiebVarY = 5
                            FontVariable = SchriftArt
                            FarbeChips = Brushes.Firebrick
                            ChipName = "10m"

                        Case 5
                            VerschiebVarX = 3
                            VerschiebVarY = 5
                            FontVariable = SchriftArtFett
                            FarbeChips = Brushes.Cornsilk
                            ChipName = "5m"

                        Case 6
                            VerschiebVarX = 3
                            VerschiebVarY = 5
                            FontVariable = SchriftArtFett
                            FarbeChips = Brushes.Red
                            ChipName = "1m"

                        Case 7
                            VerschiebVarX = 1
                            VerschiebVarY = 7
                            FontVariable = SchriftArtKlein
                            FarbeChips = Brushes.White
                            ChipName = "500k"

                        Case 8
                            VerschiebVarX = 0
                            VerschiebVarY = 7
                            FontVariable = SchriftArtKlein
                            FarbeChips = Brushes.Gold
                            ChipName = "100k"

                        Case 9
                            VerschiebVarX = 2
                            VerschiebVarY = 5
                            FontVariable = SchriftArtFett
                            FarbeChips = Brushes.Orange
                            ChipName = "50k"

                        Case 10
                            VerschiebVarX = 2
                            VerschiebVarY = 5
                            FontVariable = SchriftArtFett
                            FarbeChips = Brushes.Silver
                            ChipName = "10k"

                        Case 11
                            VerschiebVarX = 5
                            VerschiebVarY = 5
                            FontVariable = SchriftArtFett
                            FarbeChips = Brushes.Purple
                            ChipName = "5k"

                        Case 12
                            VerschiebVarX = 5
                            VerschiebVarY = 5
                            FontVariable = SchriftArtFett
                            FarbeChips = Brushes.Crimson
                            ChipName = "1k"

                        Case 13
                            VerschiebVarX = 1
                            VerschiebVarY = 5
                            FontVariable = SchriftArtFett
                            FarbeChips = Brushes.RoyalBlue
                            ChipName = "500"

                        Case 14
                            VerschiebVarX = 1
                            VerschiebVarY = 5
                            FontVariable = SchriftArtFett
                            FarbeChips = Brushes.Chartreuse
                            ChipName = "100"

                        Case 15
                            VerschiebVarX = 5
                            VerschiebVarY = 5
                            FontVariable = SchriftArtFett
                            FarbeChips = Brushes.BlueViolet
                            ChipName = "50"

                        Case 16
                            VerschiebVarX = 4
                            VerschiebVarY = 5
                            FontVariable = SchriftArtFett
                            FarbeChips = Brushes.Brown
                            ChipName = "10"

                        Case 17
                            VerschiebVarX = 8
                            VerschiebVarY = 5
                            FontVariable = SchriftArtFett
                            FarbeChips = Brushes.BurlyWood
                            ChipName = "5"

                        Case 18
                            VerschiebVarX = 8
                            VerschiebVarY = 5
                            FontVariable = SchriftArtFett
                            FarbeChips = Brushes.Coral
                            ChipName = "1"

                        Case Else
                            Throw New Exceptions.InternalErrorException(My.Resources.Sprache.errIntGuiDrawStack & " " & Convert.ToString(i, CultureInfo.InvariantCulture))
                    End Select
                    ' Each disc is a 24-pixel black circle with a 22-pixel coloured circle inset
                    ' by 1 pixel. The 19-pixel step makes neighbours overlap by 5 pixels.
                    If (ZahlOderBuntstein = 0) Then
                        _isFilled = True
                        For j = 1 To PassendeChips(i)
                            If _printVertikal Then

                                MyGraphics.FillEllipse(Brushes.Black, 0, StackHoehe + verschiebXY, 24, 24)
                                MyGraphics.FillEllipse(FarbeChips, 1, StackHoehe + verschiebXY + 1, 22, 22)

                                MyGraphics.DrawString(ChipName, FontVariable, Brushes.Black, VerschiebVarX, VerschiebVarY + StackHoehe + verschiebXY)

                            Else
                                MyGraphics.FillEllipse(Brushes.Black, StackHoehe + verschiebXY, 0, 24, 24)
                                MyGraphics.FillEllipse(FarbeChips, StackHoehe + verschiebXY + 1, 1, 22, 22)
                                MyGraphics.DrawString(ChipName, FontVariable, Brushes.Black, StackHoehe + VerschiebVarX + verschiebXY, VerschiebVarY)

                            End If
                            StackHoehe += 19
                        Next
                    Else

                        For j = 1 To PassendeChips(i)
                            ' Measuring and drawing passes both add 3 pixels per disc, so drawn
                            ' positions match the length that was measured.
                            If _countFild = True Then
                                If _printVertikal Then
                                    MyGraphics.FillEllipse(Brushes.Black, 0, StackHoehe + verschiebXY, 24, 24)
                                    MyGraphics.FillEllipse(FarbeChips, 1, StackHoehe + verschiebXY + 1, 22, 22)
                                    MyGraphics.DrawString(ChipName, FontVariable, Brushes.Black, VerschiebVarX, StackHoehe + VerschiebVarY + verschiebXY)
                                    _isFilled = True
                                Else
                                    MyGraphics.FillEllipse(Brushes.Black, StackHoehe + verschiebXY, 0, 24, 24)
                                    MyGraphics.FillEllipse(FarbeChips, StackHoehe + verschiebXY + 1, 1, 22, 22)
                                    MyGraphics.DrawString(ChipName, FontVariable, Brushes.Black, StackHoehe + VerschiebVarX + verschiebXY, VerschiebVarY)
                                    _isFilled = True
                                End If
                            End If
                            StackHoehe += 3
                        Next
                        ' A 15-pixel gap after a group keeps the label of its top disc visible.
                        ' The first row gives every group a gap; when that was too long, later
                        ' rows keep the gap only where i Mod iChipReihe is 0, for example every
                        ' second index on row two.
                        If iChipReihe = 1 Then
                            If PassendeChips(i) > 0 Then StackHoehe += 15
                        Else
                            If PassendeChips(i) > 0 And Not i Mod iChipReihe <> 0 Then StackHoehe += 15
                        End If


                    End If
                End If
            Next
            ' A fitting length is centred on the next pass. For 4444 the length is 16 × 3 + 4 × 15
            ' = 108, so the offset is (180 - 128) / 2 = 26; offsets of 10 or less become 0. The
            ' decrement makes the drawing pass repeat the measured row. Lengths of 160 or more
            ' leave everything unchanged, so the next pass tries fewer gaps.
            If StackHoehe < 160 Then
                verschiebXY = Convert.ToInt32((180 - (StackHoehe + 20)) / 2)
                If verschiebXY <= 10 Then verschiebXY = 0
                _countFild = True
                iChipReihe -= 1
            End If
        Loop Until _isFilled OrElse StackHoehe = 0

        MyGraphics.Dispose()
        SchriftArtFett.Dispose()
        SchriftArt.Dispose()
        SchriftArtKlein.Dispose()

        ' The bitmap is posted without waiting, so the caller never blocks on the UI thread.
        If InvokeRequired() Then
            BeginInvoke(New SetImageAndUpdateDelegate(AddressOf SetImageAndUpdate), MyBitmap)
        Else
            SetImageAndUpdate(MyBitmap)
        End If
    End Sub

    Private Delegate Sub SetImageAndUpdateDelegate(inBitmap As Bitmap)
    ''' <summary>
    ''' The old image is disposed only after the new one is assigned, so the control never holds a
    ''' disposed image. Update repaints at once.
    ''' </summary>
    Private Sub SetImageAndUpdate(inBitmap As Bitmap)
        Dim altesBild As System.Drawing.Image = Image
        Image = inBitmap
        If altesBild IsNot Nothing Then altesBild.Dispose()
        Update()
    End Sub

    ''' <summary>
    ''' BeginInvoke followed by EndInvoke waits until the picture has been cleared on the UI thread.
    ''' </summary>
    Private Sub IStackPictureBox_ReinitStackPicture() Implements IStackPictureBox.ReinitStackPicture
        If InvokeRequired() Then

            Dim mdDele As New ReinitStackPictureDelegate(AddressOf ReinitMyStackPicture)
            Dim dAsync As IAsyncResult = BeginInvoke(mdDele)
            EndInvoke(dAsync)
        Else
            ReinitMyStackPicture()
        End If
    End Sub

    Private Delegate Sub ReinitStackPictureDelegate()
    Private Sub ReinitMyStackPicture()
        ' This replaces the picture with a transparent bitmap the size of the control, disposing
        ' the old image after the swap.
        Dim bmBitmap As New Bitmap(Width, Height)
        bmBitmap.MakeTransparent()
        Dim altesBild As System.Drawing.Image = Image
        Image = bmBitmap
        If altesBild IsNot Nothing Then altesBild.Dispose()
    End Sub

    ''' <summary>
    ''' Disposes the control on its owning thread and waits until that has finished.
    ''' </summary>
    Private Sub IStackPictureBox_DisposeMe() Implements IStackPictureBox.DisposeMe
        If InvokeRequired() Then

            Dim mdDisposeDele As New DisposeDelegate(AddressOf MyDisposeMe)
            Dim daAsync As IAsyncResult = BeginInvoke(mdDisposeDele)
            EndInvoke(daAsync)
        Else
            MyDisposeMe()
        End If
    End Sub

    Private Delegate Sub DisposeDelegate()
    Private Sub MyDisposeMe()
        MyBase.Dispose()
    End Sub

End Class


End Namespace

''' <summary>
''' Builds, stores and loads a table of 32,487,834 integers in which each set of up to six cards
''' owns a block of 53 slots. Slot 0 can hold that set's evaluation, and slots 1 to 52 hold, per
''' added card, either the start of the next block or a final evaluation. CreateArray builds the
''' table on a BackgroundWorker with MakeID, SaveID and DoEval, then writes HandRanks.dat next to
''' the program. CheckIfValidFileIsThere judges that file by its length, and
''' ReadArrayFromFileIntoMemory refills the table from it. getArray's result holds data only after
''' one of the two fill methods has finished.
''' </summary>
Public Class HugeArray


    ' Members
    Private HR(32487833) As Integer

    'Funktion, um auf das Array aus den anderen Klassen zugreifen zu können
    Public Function getArray() As Integer()
        ' Returns the live array rather than a copy, so later fills and caller changes are seen on
        ' both sides.
        Return HR
    End Function

    Private ChosenLanguage As String
    ''' <summary>
    ''' Every file path below is this program folder plus the file name.
    ''' </summary>
    Private DirPlusBackSlash As String


    ' Functions
    Sub New(ByVal inChosenLanguage As String)
        ChosenLanguage = inChosenLanguage
        DirPlusBackSlash = Application.StartupPath
        ' Adding the separator only when it is missing keeps the later concatenation correct
        ' either way.
        If Not (DirPlusBackSlash.EndsWith("\")) Then
            DirPlusBackSlash += "\"
        End If
    End Sub

    Public Function CreateArray(ByVal InBackgroundWorker As System.ComponentModel.BackgroundWorker, ByVal e As System.ComponentModel.DoWorkEventArgs) As Boolean
        Dim newcard As Integer

        Dim num As Integer = 0
        Dim prevs As Integer = 0
        Dim percentDoneNow As Integer
        Dim strErrorWriting As String
        Dim strAsktoRecreate As String

        ' SaveID keeps IDs sorted in ascending order. IDs(0) stays 0 and stands for the empty set,
        ' which is why numIDs starts at 1. Its 612,978 entries times 53 slots equal exactly the
        ' 32,487,834 entries of HR.
        Dim IDs(612977) As Long
        Dim IDnum As Integer
        Dim maxID As Long
        Dim numprevs As Integer
        Dim numIDs As Integer
        Dim IDnext As Long
        Dim ScoreNow As Integer
        Dim Score As Integer
        Dim position As Integer

        Select Case ChosenLanguage
            Case "de"

                strAsktoRecreate = "Konnte Datei HandRanks.dat nicht löschen."
                strErrorWriting = "Konnte Datei HandRanks.dat nicht schreiben."
            Case Else

                strAsktoRecreate = "Couldn't delete file HandRanks.dat."
                strErrorWriting = "Couldn't write file HandRanks.dat"
        End Select

        numIDs = 1
        ' First pass: walks IDs in order and, for every card 1 to 52, records the resulting set
        ' when it has fewer than seven cards. A set with one card more has a nonzero byte above
        ' all bytes of smaller sets, so its ID is larger than every smaller set's ID. SaveID
        ' therefore inserts it after IDnum, and the walk reaches each saved set once, in order of
        ' size.
        Do

            If ((InBackgroundWorker.CancellationPending = True)) Then
                e.Cancel = True

                Return False
            Else
                For newcard = 1 To 52
                    ' MakeID passes back the card count, including newcard, through its ByRef
                    ' parameter ScoreNow. An ID of 0 marks a rejected set, and SaveID ignores it.
                    IDnext = MakeID(IDs(IDnum), newcard, ScoreNow)
                    If (ScoreNow < 7) Then

                        numprevs = SaveID(IDnext, maxID, IDs, numIDs)
                    End If
                Next newcard

                ' The loop ends at the first unused slot of IDs, whose value is 0. IDnum = 0 is
                ' exempt because IDs(0) is the empty set's own 0.
                IDnum = IDnum + 1
                num = num + 1
                ' Both passes share num and prevs, so progress keeps rising across them. A report
                ' is sent only when the whole-number percentage grows, and Math.Min keeps it at or
                ' below 100.
                percentDoneNow = CInt((num / 1400000) * 100)

                If (percentDoneNow > prevs) Then
                    prevs = percentDoneNow

                    InBackgroundWorker.ReportProgress(Math.Min(percentDoneNow, 100))

                End If
            End If

        Loop While Not (IDs(IDnum) = 0) Or IDnum = 0

        ' Second pass over the same IDs, now filling HR. numIDs and maxID carry over, so SaveID
        ' returns the positions the first pass already stored.
        IDnum = 0
        Do

            If ((InBackgroundWorker.CancellationPending = True)) Then
                e.Cancel = True

                Return False
            Else
                For newcard = 1 To 52
                    IDnext = MakeID(IDs(IDnum), newcard, ScoreNow)
                    If (ScoreNow < 7) Then

                        ' A set still short of seven cards links to its block: index k becomes k *
                        ' 53 + 53, the start of that block. Index 2, for example, gives 159, and
                        ' its card slots are 160 to 211. A rejected set gets index 0 and so links
                        ' to 53.
                        Score = SaveID(IDnext, maxID, IDs, numIDs) * 53 + 53

                    Else
                        ' Seven cards: the slot stores the evaluation itself instead of a link.
                        Score = DoEval(IDnext)

                    End If
                    ' This matches the link formula: card c of block k sits at k * 53 + 53 + c, so
                    ' block 0 uses 54 to 105. The highest index, 612,976 * 53 + 105 = 32,487,833,
                    ' is the last element of HR.
                    position = IDnum * 53 + newcard + 53

                    HR(position) = Score
                Next newcard

                ' ScoreNow still holds the count from the last MakeID call, which is one more than
                ' the current set's size. So 6 or 7 means a set of five or six cards, and that
                ' set's own evaluation goes into slot 0 of its block.
                If ScoreNow = 6 Or ScoreNow = 7 Then
                    HR(IDnum * 53 + 53) = DoEval(IDs(IDnum))
                End If

                IDnum = IDnum + 1
                num = num + 1
                percentDoneNow = CInt((num / 1400000) * 100)

                If (percentDoneNow > prevs) Then
                    prevs = percentDoneNow

                    InBackgroundWorker.ReportProgress(Math.Min(percentDoneNow, 100))

                End If
            End If

        Loop While Not (IDs(IDnum) = 0) Or IDnum = 0

        'deleting old file, if present.

        If (System.IO.File.Exists(DirPlusBackSlash + "HandRanks.dat")) Then
            ' The old file must go first because the writer below opens with CreateNew; if
            ' deletion fails, the method reports it and stops.
            Try
                System.IO.File.Delete(DirPlusBackSlash + "HandRanks.dat")
            Catch ex As Exception
                ShowMsgBox(strAsktoRecreate, False)
                Return False
            End Try
        End If

        'writing array to file in FileMode.CreateNew

        Try

            ' CreateNew throws if the file exists. Any failure while opening or writing is
            ' reported with strErrorWriting and returns False.
            Using fs As New IO.FileStream(DirPlusBackSlash + "HandRanks.dat", IO.FileMode.CreateNew)
            Using out As New System.IO.BinaryWriter(fs)

            For ind = 0 To 32487833

                ' Maps the write phase onto 88 to 100 percent: ind 0 gives 88 and the last index
                ' gives 100, continuing the rising prevs from the build.
                Dim barwert As Integer = CInt((ind / 32487833) * 12) + 88

                If barwert > prevs Then

                    prevs = barwert


                    InBackgroundWorker.ReportProgress(Math.Min(barwert, 100))

                End If

                ' BinaryWriter writes each Integer as four little-endian bytes. The file therefore
                ' holds 32,487,834 * 4 = 129,951,336 bytes, the size CheckIfValidFileIsThere
                ' requires.
                out.Write(HR(ind))

            Next ind

            out.Close()

            fs.Close()
            End Using
            End Using

        Catch ex As Exception

            ShowMsgBox(strErrorWriting, False)
            Return False
        End Try
        Return True

    End Function

    ''' <summary>
    ''' Returns 2 when the user asks to create the file and 1 when they decline. When the file
    ''' exists with exactly 129,951,336 bytes, no Return is reached, so the result is the Byte
    ''' default 0.
    ''' </summary>
    Public Function CheckIfValidFileIsThere() As Byte

        Dim StrCreateFileNow As String
        Dim StrNotFound As String
        Dim StrInvalid As String
        Dim fileLength As Long

        Select Case ChosenLanguage
            Case "de"
                StrNotFound = "Konnte Datei HandRanks.dat nicht lesen. Wollen Sie die Datei erstellen ?"
                StrInvalid = "Datei HandRanks.dat ist ungültig. Wollen Sie die Datei neu erstellen ?"
                StrCreateFileNow = "Datei HandRanks.Dat erzeugen ?"
            Case Else
                StrNotFound = "Couldn't read file HandRanks.dat. Do you want to create it ?"
                StrInvalid = "File HandRanks.dat is invalid. Do you want to create it again ?"
                StrCreateFileNow = "Create file HandRanks.Dat ?"

        End Select

        Try
            ' FileInfo.Length throws when the file is missing, so any exception here counts as not
            ' found.
            Dim file As New System.IO.FileInfo(DirPlusBackSlash + "HandRanks.dat")

            fileLength = file.Length
        Catch newex As Exception
            Select Case MsgBox(StrNotFound, MsgBoxStyle.Question + MsgBoxStyle.YesNo, StrCreateFileNow)
                Case MsgBoxResult.Yes
                    Return 2
                Case MsgBoxResult.No
                    Return 1
                Case Else
                    MsgBox("Should never happen !")
                    Return 1 'falls alle Möglichkeiten ausgeschöpft worden sind
            End Select
        End Try

        ' Only the length is compared; the contents are not examined.
        If (fileLength <> 129951336) Then
            Select Case MsgBox(StrInvalid, MsgBoxStyle.YesNo, StrCreateFileNow)
                Case MsgBoxResult.Yes
                    Return 2
                Case MsgBoxResult.No
                    Return 1
                Case Else
                    MsgBox("Should never happen !")
                    Return 1 'falls alle Möglichkeiten ausgeschöpft worden sind

            End Select

        End If

    End Function

    ''' <summary>
    ''' Fills HR in file order, four bytes per slot, matching CreateArray's write loop. A
    ''' cancellation returns False with HR partly overwritten.
    ''' </summary>
    Public Function ReadArrayFromFileIntoMemory(ByVal InBackgroundWorker As System.ComponentModel.BackgroundWorker, ByVal e As System.ComponentModel.DoWorkEventArgs) As Boolean
        Dim percentdone As Integer
        Dim outFile As System.IO.BinaryReader
        Try
            ' If the file cannot be opened, the method returns False before touching HR.
            outFile = New System.IO.BinaryReader(System.IO.File.Open(DirPlusBackSlash + "HandRanks.dat", IO.FileMode.Open))

        Catch ex As Exception
            Return False
        End Try
        Try
            For ind = 0 To 32487833
                If (InBackgroundWorker.CancellationPending = True) Then
                    e.Cancel = True

                    Return False
                Else


                    ' The Finally below closes the reader on every exit from this loop, including
                    ' a cancellation.
                    HR(ind) = outFile.ReadInt32
                    Dim percent As Integer = CInt((ind / 32487833) * 100)
                    If percent > percentdone Then
                        percentdone = percent
                        InBackgroundWorker.ReportProgress(Math.Min(percent, 100))
                    End If

                End If

            Next ind
        Catch ex As System.IO.EndOfStreamException

            ' A file that is too short runs out of data and shows the exception's message. Other
            ' exceptions are not caught here; they leave the method after Finally closes the
            ' reader.
            ShowMsgBox(ex.Message, False)
            Return False

        Finally
            outFile.Close()
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Decodes an ID back into cards and gives suits back to cards whose suit was cleared. It then
    ''' builds the values passed to calc5, calc6 or calc7 and turns the result into a banded score.
    ''' An ID of 0 returns 0.
    ''' </summary>
    Private Function DoEval(ByVal IDin As Long) As Integer
        Const LoveCreator As Integer = 1
        Dim iInt As Integer
        Dim cards(7) As Integer
        Dim MaskCards(7) As Integer
        Dim numcards As Integer
        Dim flushsuit, card, suit As Integer
        Dim evaluation As Integer
        Dim crdnumber As Integer
        Dim retval As Integer
        Dim cardnumber As Integer


        If (IDin <> 0) Then
            flushsuit = 20
            crdnumber = 1
            ' Bytes are read lowest first until a zero byte. flushsuit ends as the suit of the
            ' last card that kept one, or stays 20, which matches no suit from 1 to 4.
            For cardnumber = 0 To 6

                cards(cardnumber) = IDin >> (8 * cardnumber) And &HFF
                If cards(cardnumber) = 0 Then
                    Exit For
                End If


                numcards = numcards + 1
                suit = cards(cardnumber) And &HF
                If (suit <> 0) Then
                    flushsuit = suit
                End If

            Next

            cardnumber = 0
            Do Until (cardnumber >= numcards)

                card = cards(cardnumber)
                ' The high nibble holds the rank as 1 to 13, so iInt runs from 0 to 12.
                iInt = (card >> 4) - 1
                suit = card And &HF
                ' A cleared suit is replaced by cycling through 1 to 4 and skipping flushsuit, so
                ' filled-in cards never get the kept suit. Seven cards spread over three or four
                ' suits leave at most three in any one of them.
                If (suit = 0) Then
                    suit = crdnumber
                    crdnumber = crdnumber + 1
                    If crdnumber = 5 Then
                        crdnumber = 1
                    End If
                    If (suit = flushsuit) Then
                        suit = crdnumber
                        crdnumber = crdnumber + 1
                        If crdnumber = 5 Then
                            crdnumber = 1
                        End If

                    End If
                End If


                ' Packs one card into one value: primes(iInt) in the low bits, iInt in bits 8 to
                ' 11, one bit from 12 to 15 for suits 1 to 4, and one bit from 16 to 28 for the
                ' rank.
                MaskCards(cardnumber) = primes(iInt) Or (iInt << 8) Or (1 << (suit + 11)) _
                    Or (1 << (16 + iInt))

                cardnumber = cardnumber + 1
            Loop

            ' Only 5, 6 or 7 cards are evaluated; any other count shows a message and leaves
            ' evaluation at 0.
            Select Case numcards
                Case 5
                    evaluation = calc5(MaskCards(0), MaskCards(1), MaskCards(2), _
                          MaskCards(3), MaskCards(4))

                Case 6
                    evaluation = calc6(MaskCards(0), MaskCards(1), MaskCards(2), _
                          MaskCards(3), MaskCards(4), MaskCards(5))

                Case 7
                    evaluation = calc7(MaskCards(0), MaskCards(1), MaskCards(2), _
                          MaskCards(3), MaskCards(4), MaskCards(5), MaskCards(6))
                Case Else
                    MsgBox("Houston, we have a problem")
            End Select

            ' Inverts the result and splits it into nine bands. Each band is renumbered from 1 and
            ' tagged with its band number times 4096, since LoveCreator is 1. For example, 5860
            ' falls below 5864 and gives 5860 - 5853 + 20480 = 20487, which is band 5.
            retval = 7463 - evaluation

            If (retval < 1278) Then
                retval = retval - 0 + LoveCreator * 4096
            Else
                If (retval < 4138) Then
                    retval = retval - 1277 + LoveCreator * 8192
                Else
                    If (retval < 4996) Then
                        retval = retval - 4137 + LoveCreator * 12288
                    Else
                        If (retval < 5854) Then
                            retval = retval - 4995 + LoveCreator * 16384
                        Else
                            If (retval < 5864) Then
                                retval = retval - 5853 + LoveCreator * 20480
                            Else
                                If (retval < 7141) Then
                                    retval = retval - 5863 + LoveCreator * 24576
                                Else
                                    If (retval < 7297) Then
                                        retval = retval - 7140 + LoveCreator * 28672
                                    Else
                                        If (retval < 7453) Then
                                            retval = retval - 7296 + LoveCreator * 32768
                                        Else
                                            retval = retval - 7452 + LoveCreator * 36864
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If

        End If

        Return retval
    End Function

    ''' <summary>
    ''' Adds newcard (1 to 52) to the set in iDin and returns the ordered ID of the result. It
    ''' returns 0 for a repeated card or a rank held more than four times. inNumcards passes back
    ''' the card count, including the new card.
    ''' </summary>
    Private Function MakeID(ByVal iDin As Long, ByVal newcard As Integer, ByRef inNumcards As Integer) As Long
        Dim duplicates As Integer
        Dim tempCardNumg As Integer
        Dim retIDwert As Long
        Dim tempCardsNum(4) As Integer
        Dim workcardgroup(13) As Integer
        Dim workcards(7) As Integer


        ' Up to six existing card bytes go into slots 1 to 6. Slot 7 stays 0, so the counting loop
        ' below always stops.
        For ind = 0 To 5
            workcards(ind + 1) = (iDin >> (8 * ind)) And &HFF
        Next ind


        newcard = newcard - 1
        ' Card n = newcard - 1 becomes a byte with rank (n >> 2) + 1 in the high nibble and suit
        ' (n And 3) + 1 in the low nibble. newcard 1 gives 17 (rank 1, suit 1), and newcard 52
        ' gives 212 (rank 13, suit 4).
        workcards(0) = (((newcard >> 2) + 1) << 4) + (newcard And 3) + 1
        inNumcards = 0
        While workcards(inNumcards) <> 0
            ' Counts cards per suit, using index 0 for cleared suits, and per rank.
            tempCardsNum(workcards(inNumcards) And 15) = tempCardsNum(workcards(inNumcards) And 15) + 1
            workcardgroup(workcards(inNumcards) >> 4 And 15) = workcardgroup(workcards(inNumcards) >> 4 And 15) + 1
            If inNumcards <> 0 Then
                ' Only the new card in slot 0 is compared against the others, byte for byte.
                If workcards(0) = workcards(inNumcards) Then
                    duplicates = 1
                End If
            End If
            inNumcards = inNumcards + 1
        End While
        If duplicates <> 0 Then
            MakeID = 0
            Exit Function
        End If

        tempCardNumg = inNumcards - 2
        If inNumcards > 4 Then
            For ind = 1 To 13

                If workcardgroup(ind) > 4 Then
                    MakeID = 0
                    Exit Function
                End If
            Next ind
        End If
        ' From four cards on, a card keeps its suit only if that suit already has at least count -
        ' 2 cards. A smaller suit could hold at most four cards even after the 7 - count cards
        ' still to come. With five cards, for example, the cards of any suit holding fewer than
        ' three lose their suit.
        If tempCardNumg > 1 Then
            For crtIndex = 0 To inNumcards - 1

                If tempCardsNum(workcards(crtIndex) And 15) < tempCardNumg Then
                    workcards(crtIndex) = workcards(crtIndex) And &HF0
                End If
            Next crtIndex
        End If
        ' This fixed series of 16 compare-exchange steps puts the seven slots in order, largest
        ' first. Empty zero slots end up last, and any order of the same cards gives the same ID.
        Swap(0, 4, workcards)
        Swap(1, 5, workcards)
        Swap(2, 6, workcards)
        Swap(0, 2, workcards)
        Swap(1, 3, workcards)
        Swap(4, 6, workcards)
        Swap(2, 4, workcards)
        Swap(3, 5, workcards)
        Swap(0, 1, workcards)
        Swap(2, 3, workcards)
        Swap(4, 5, workcards)
        Swap(1, 4, workcards)
        Swap(3, 6, workcards)
        Swap(1, 2, workcards)
        Swap(3, 4, workcards)
        Swap(5, 6, workcards)

        ' Slot 0, the largest card, becomes the lowest byte. CLng is needed because shifting an
        ' Integer by 32 or more would not move it into the upper bytes.
        retIDwert = workcards(0) + (CLng(workcards(1)) << 8) + (CLng(workcards(2)) << 16) + (CLng(workcards(3)) << 24) _
        + (CLng(workcards(4)) << 32) _
        + (CLng(workcards(5)) << 40) _
        + (CLng(workcards(6)) << 48)

        MakeID = retIDwert

    End Function

    ''' <summary>
    ''' Exchanges without a temporary so the larger value ends at index i. The caller's array
    ''' changes in place, because an array passed ByVal still refers to the same elements.
    ''' </summary>
    Private Sub Swap(ByVal i As Integer, ByVal j As Integer, ByVal inWorkcards As Integer())
        If inWorkcards(i) < inWorkcards(j) Then

            inWorkcards(i) = inWorkcards(i) Xor inWorkcards(j)
            inWorkcards(j) = inWorkcards(j) Xor inWorkcards(i)
            inWorkcards(i) = inWorkcards(i) Xor inWorkcards(j)
        End If
    End Sub


    ''' <summary>
    ''' Returns the index of inID in the ascending, repeat-free list inIDs, inserting it if it is
    ''' new and updating innumIDs and inMaxID by reference. An inID of 0 returns 0 and stores
    ''' nothing.
    ''' </summary>
    Private Function SaveID(ByVal inID As Long, ByRef inMaxID As Long, ByVal inIDs() As Long, ByRef innumIDs As Integer) As Integer
        If inID = 0 Then
            SaveID = 0
            Exit Function
        End If
        ' An ID larger than every stored ID is appended. An ID equal to the maximum returns the
        ' last index.
        If inID >= inMaxID Then
            If inID > inMaxID Then
                inIDs(innumIDs) = inID
                innumIDs = innumIDs + 1
                inMaxID = inID
            End If
            SaveID = innumIDs - 1
            Exit Function
        End If
        Dim end1 As Integer
        Dim begin1 As Integer
        begin1 = 0
        end1 = innumIDs - 1

        ' Keeps inIDs(begin1) < inID < inIDs(end1). This holds at the start because the caller
        ' keeps 0 at index 0 and the last entry is inMaxID. Once the two indexes are neighbours,
        ' end1 is where inID belongs.
        While (end1 - begin1) > 1
            Dim mid As Integer = Int((end1 + begin1 + 1) / 2)
            Dim diff As Long
            diff = inIDs(mid) - inID
            ' If the ID lies after 'mid' in the sequence, begin becomes mid.
            ' Otherwise end becomes mid.
            If diff > 0 Then
                end1 = mid
            Else
                If diff < 0 Then
                    begin1 = mid
                Else

                    SaveID = mid 'returning position of the found ID
                    Exit Function
                End If
            End If
        End While

        ' Shifts the entries from end1 up one place to open a gap. For example, with [0, 10, 20,
        ' 30] and inID 25, mid 2 moves begin1 to 2 and the loop stops with end1 = 3. The list
        ' becomes [0, 10, 20, 25, 30], and 3 is returned. The array must have room for innumIDs +
        ' 1 entries.
        Array.Copy(inIDs, end1, inIDs, end1 + 1, innumIDs - end1)
        inIDs(end1) = inID

        innumIDs = innumIDs + 1
        SaveID = end1 'returning position where the ID was inserted

    End Function

End Class

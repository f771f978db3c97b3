' Builds, saves, checks and loads one Integer lookup table, _hr, for scoring card hands.
' CreateArray makes two passes over the sorted hashts list of packed card-set IDs: MakeId adds one
' card to an ID, SaveId finds or inserts the result, and DoEval scores sets of five to seven cards
' through UnmanagedCode. The table is written as raw Int32 values to HandRanks.dat in the common
' application data folder. CheckIfValidFileIsThere and ReadArrayFromFileIntoMemory let a later run
' load that file instead of rebuilding the table, and the long loops poll a BackgroundWorker for
' cancellation.
Imports System.ComponentModel
Imports System.IO
Imports System.Security
Imports Meltania.Common.Module1
Imports Meltania.Exceptions
Imports Meltania.My.Resources

Namespace Evaluator
Friend Class HugeArray

    Private Shared _creationInProgress As Boolean
    Private Shared ReadOnly Primes As Integer() = {2, 3, 5, 7, 11, 13, 17, 19, 23, 29, 31, 37, 41}
    Private ReadOnly _hr As Integer()
    Private ReadOnly _pathToHugeFile As String

    Friend Sub New()
        ' Upper bound 32487833 gives 32487834 entries. The file length check and both file loops
        ' use the same count, so all of them must change together.
        _hr = New Integer(32487833) {}
        _pathToHugeFile = Path.Combine(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), AppDataDir), "HandRanks.dat")
    End Sub

#Region "Creation + Saving"

    Friend Shared Property IsCreationInProgress() As Boolean
        Get
            Return _creationInProgress
        End Get
        Set(ByVal value As Boolean)
            _creationInProgress = value
        End Set
    End Property

    Friend Function GetHugeIntegerArray() As Integer()
        Return _hr
    End Function

    ''' <summary>
    ''' Erstellt das riesige Array, wirft keine Exception bei Abbruch, es schreibt stattdessen cancel = true
    ''' </summary>
    Friend Function CreateArray(ByVal inBackgroundWorker As BackgroundWorker, ByVal e As CancelEventArgs) As Boolean

        ' last is SaveId's running maximum ID and numcards receives each MakeId card count. klevel
        ' is the last reported percentage, so reports only ever rise.
        Dim last = 0L
        Dim c = 0, id = 0, n = 0, numcards = 0
        Dim klevel = 0, calc = 0
        Dim current As Long
        Dim pos As Integer

        _creationInProgress = True

        ' Sorted list of distinct IDs. Slot 0 stays 0 as the empty set, which is why numids starts
        ' at 1 and both passes begin there.
        Dim hashts(612977) As Long
        Dim numids = 1

        ' The first pass only grows hashts. Each stored ID is extended by each of the 52 cards,
        ' and results with fewer than seven cards are stored, until a zero slot is reached; c = 0
        ' lets the loop enter on the empty ID.
        While Not hashts(id) = 0 Or c = 0
            If inBackgroundWorker.CancellationPending Then
                e.Cancel = True
                Return False
            End If
            For n = 1 To 52 Step 1
                current = MakeId(hashts(id), n, numcards)
                If numcards < 7 Then
                    SaveId(current, last, hashts, numids)
                End If
            Next
            id += 1
            c += 1
            ' c is not reset between passes. For example, c = 700000 reports 50, and Math.Min
            ' keeps the value at most 100.
            Dim k = Convert.ToInt32(c / 1400000 * 100)
            If k > klevel Then
                klevel = k
                inBackgroundWorker.ReportProgress(Math.Min(k, 100))
            End If
        End While

        ' The second pass fills the table. The ID at index id owns the 53 slots starting at id *
        ' 53 + 53, and slot n is for card n; for example, id 0 with card 1 lands at 54.
        id = 0
        While Not hashts(id) = 0 Or id = 0
            If inBackgroundWorker.CancellationPending Then
                e.Cancel = True
                Return False
            End If

            For n = 1 To 52 Step 1
                current = MakeId(hashts(id), n, numcards)

                If numcards < 7 Then
                    ' With fewer than seven cards, the slot links to the successor's block, e.g.
                    ' SaveId index 2 gives 159. A duplicate card makes MakeId return 0, which
                    ' links back to the root block at 53. A seventh card instead stores the final
                    ' DoEval score.
                    calc = SaveId(current, last, hashts, numids) * 53 + 53
                Else
                    calc = DoEval(current)
                End If
                pos = id * 53 + n + 53
                _hr(pos) = calc

            Next
            ' numcards comes from the last MakeId call and counts the added card. So 6 or 7 means
            ' the ID itself has 5 or 6 cards, and its own score goes in slot 0 of its block.
            If numcards = 6 Or numcards = 7 Then
                _hr(id * 53 + 53) = DoEval(hashts(id))
            End If
            id += 1
            c += 1
            Dim k = Convert.ToInt32(c / 1400000 * 100)
            If k > klevel Then
                klevel = k
                inBackgroundWorker.ReportProgress(Math.Min(k, 100))
            End If
        End While

        ' FileMode.CreateNew below throws if the file exists, so the old table is removed first. A
        ' failed delete aborts with a message.
        If File.Exists(_pathToHugeFile) Then
            Try
                File.Delete(_pathToHugeFile)
            Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is UnauthorizedAccessException
                ShowMsgBox(Sprache.strCouldntDeleteFile, False)
                Return False
            End Try
        End If

        'Dann schreiben wirs in ne Datei 
        Dim bw As BinaryWriter = Nothing
        Dim fs As FileStream
        Try
            fs = New FileStream(_pathToHugeFile, FileMode.CreateNew)
            bw = New BinaryWriter(fs)
            For index = 0 To 32487833 Step 1
                ' c is reused here, and the write maps onto progress 88 to 100; for example,
                ' halfway gives 88 + 6 = 94.
                c = Convert.ToInt32(index / 32487833 * 12)
                If c + 88 > klevel Then
                    klevel = c + 88
                    inBackgroundWorker.ReportProgress(Math.Min(c + 88, 100))
                End If
                bw.Write(Convert.ToInt32(_hr(index)))
            Next
        Catch ex As Exception When TypeOf ex Is FileNotFoundException OrElse TypeOf ex Is IOException OrElse TypeOf ex Is SecurityException OrElse TypeOf ex Is UnauthorizedAccessException
            'most likely folder is readonly
            ShowMsgBox(Sprache.strCouldntCreateFile, False)
            Return False
        Finally
            ' Closing the BinaryWriter also closes its FileStream. If the FileStream constructor
            ' failed, bw is still Nothing.
            If bw IsNot Nothing Then
                bw.Close()
            End If
        End Try
        Return True
    End Function
#End Region

#Region "Include"

    ''' <summary>
    ''' The codes CheckIfValidFileIsThere returns.
    ''' </summary>
    Friend Enum State As Byte
        ''' <summary>The file is there with the expected size and can be read.</summary>
        Ok = 0
        ''' <summary>No valid file, and the user declined to create one.</summary>
        UserWasAsked = 1
        ''' <summary>No valid file, and the user agreed to create it.</summary>
        FileIsMissing = 2
    End Enum

    ''' <summary>
    ''' Returns the State codes as a Byte. It gives 0 when the length equals the 32487834 * 4 bytes
    ''' CreateArray writes; otherwise the Yes/No answer gives 2 (create) or 1.
    ''' </summary>
    Friend Function CheckIfValidFileIsThere() As Byte
        Dim fi As FileInfo
        Dim f As Long
        Try
            fi = New FileInfo(_pathToHugeFile)
            f = fi.Length
        Catch ex As FileNotFoundException
            Select Case MsgBox(Sprache.strCouldntRead, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Sprache.strCreate)
                Case MsgBoxResult.Yes
                    Return 2
                Case MsgBoxResult.No
                    Return 1
                Case Else
                    Return 1
            End Select
        End Try

        'validate datei
        If Not f = 32487834 * 4 Then
            Select Case MsgBox(Sprache.strFileNotValid, MsgBoxStyle.YesNo, Sprache.strCreate)
                Case MsgBoxResult.Yes
                    Return 2
                Case MsgBoxResult.No
                    Return 1
                Case Else
                    Return 1
            End Select
        End If

        Return 0
    End Function

    ''' <summary>
    ''' Fills _hr in the order CreateArray wrote it. If the file can't be opened it returns False
    ''' with no message; cancellation sets e.Cancel and also returns False.
    ''' </summary>
    Friend Function ReadArrayFromFileIntoMemory(ByVal inBackgroundWorker As BackgroundWorker, ByVal e As CancelEventArgs) As Boolean
        Dim dateinput As BinaryReader
        Try
            dateinput = New BinaryReader(File.Open(Me._pathToHugeFile, FileMode.Open, FileAccess.Read))
        Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is FileNotFoundException OrElse TypeOf ex Is ArgumentException
            Return False
        End Try

        'Datei einlesen
        Dim lastProgress = 0, progress2 = 0, j = 0
        Try
            Do While j <= 32487833
                If inBackgroundWorker.CancellationPending Then
                    e.Cancel = True
                    Return False
                End If
                _hr(j) = dateinput.ReadInt32
                progress2 = Convert.ToInt32((j / 32487833) * 100)
                If progress2 > lastProgress Then
                    lastProgress = progress2
                    inBackgroundWorker.ReportProgress(Math.Min(progress2, 100))
                End If
                j += 1
            Loop
        Catch exEOS As EndOfStreamException
            ' A file shorter than the table ends here; the message is shown and the function
            ' returns False.
            ShowMsgBox(exEOS.Message, False)
            Return False
        Finally
            dateinput.Close()
        End Try
        Return True
    End Function
#End Region

#Region "Kernroutine"
    ''' <summary>
    ''' Scores a packed ID of five to seven cards. It unpacks the bytes, gives suits back to cards
    ''' MakeId stripped, builds one code per card and calls UnmanagedCode, then splits the result
    ''' into a bucket in bits 12 to 15 plus an offset. ID 0 scores 0.
    ''' </summary>
    Private Shared Function DoEval(ByVal idin As Long) As Integer
        Dim onecard As Integer, ncards As Integer, hand As Integer, highcard As Integer
        Dim cards As Integer(), newvalue As Integer
        Dim i As Integer, rc As Integer(), card As Integer
        Dim suitsum As Integer = 20
        Dim newsuit As Integer
        Dim s As Integer = 1

        ReDim cards(7)
        ReDim rc(7)

        If idin = 0 Then Return 0

        ' Reads bytes from the low end until the first zero, at most seven. suitsum ends up as the
        ' suit of the last suited card, or keeps 20, outside suits 1 to 4, when there is none.
        While i <= 6
            rc(i) = Convert.ToInt32((idin >> (8 * i)) And &HFF)
            If rc(i) = 0 Then Exit While
            ncards += 1
            onecard = (rc(i) And &HF)
            If onecard <> 0 Then suitsum = onecard
            i += 1
        End While

        For i = 0 To ncards - 1
            card = rc(i)
            ' onecard is the rank index 0 to 12. The code built below holds the rank's prime in
            ' bits 0 to 7, the index in bits 8 to 11, a suit bit in bits 12 to 15 and a rank bit
            ' in bits 16 to 28.
            onecard = (card >> 4) - 1
            newsuit = (card And &HF)

            ' A stripped card gets a rotating suit 1 to 4 that skips suitsum. For example, with
            ' suitsum = 1 the first such card gets 2 and the next gets 3.
            If newsuit = 0 Then
                newsuit = s
                s = s + 1
                If s = 5 Then
                    s = 1
                End If
                If newsuit = suitsum Then
                    newsuit = s
                    s = s + 1
                    If s = 5 Then
                        s = 1
                    End If
                End If
            End If
            'primes, high, newsuit, 2^suit
            cards(i) = (Primes(onecard) Or (CInt(onecard) << 8)) Or (1 << (newsuit + 11)) Or (1 << (16 + onecard))

        Next

        'new hr value with 5, 6, 7 cards
        Select Case ncards
            Case 5
                hand = UnmanagedCode.Calc5(cards(0), cards(1), cards(2), cards(3),
                                           cards(4))
            Case 6
                hand = UnmanagedCode.Calc6(cards(0), cards(1), cards(2), cards(3),
                                           cards(4), cards(5))
            Case 7
                hand = UnmanagedCode.Calc7(cards(0), cards(1), cards(2), cards(3),
                                           cards(4), cards(5), cards(6))
            Case Else
                Throw New InternalErrorException(Sprache.errIntCouldntCalcHandValue)
        End Select

        'split-up
        highcard = 7463 - hand

        ' highcard = 7463 - hand is split at fixed bounds into a bucket from 1 to 9, times 4096,
        ' plus a 1-based offset. For example, highcard 1 gives 4097 and highcard 1278 gives 1 +
        ' 8192 = 8193.
        If highcard < 1278 Then
            newvalue = highcard - 0 + (1 << 12)
        ElseIf highcard < 4138 Then
            newvalue = highcard - 1277 + (1 << 13)
        ElseIf highcard < 4996 Then
            newvalue = highcard - 4137 + (1 << 12) + (1 << 13)
        ElseIf highcard < 5854 Then
            newvalue = highcard - 4995 + (1 << 14)
        ElseIf highcard < 5864 Then
            newvalue = highcard - 5853 + (1 << 12) + (1 << 14)
        ElseIf highcard < 7141 Then
            newvalue = highcard - 5863 + (1 << 13) + (1 << 14)
        ElseIf highcard < 7297 Then
            newvalue = highcard - 7140 + (1 << 12) + (1 << 13) + (1 << 14)
        ElseIf highcard < 7453 Then
            newvalue = highcard - 7296 + (1 << 15)
        Else
            newvalue = highcard - 7452 + (1 << 12) + (1 << 15)
        End If

        Return newvalue
    End Function

    ''' <summary>
    ''' Adds card newcard (1 to 52) to the packed ID idin and returns the new ID. It returns 0 for a
    ''' duplicate or for more than four of one rank. inNumcards gets the count including the new
    ''' card, even when 0 is returned.
    ''' </summary>
    Private Shared Function MakeId(ByVal idin As Long, ByVal newcard As Integer,
                                   ByRef inNumcards As Integer) As Long
        Dim i As Integer, duplicate As Integer, rm As Integer
        ' Slot 7 is never written, so it stops the count loop after seven cards. The old ID fills
        ' slots 1 to 6.
        Dim numcards As Integer, oneach(4) As Integer, numeach(13) As Integer, allcards(7) As Integer

        'Allcards
        While i <= 5
            allcards(i + 1) = CInt((idin >> (8 * i)) And &HFF)
            i += 1
        End While

        'Allcards
        newcard -= 1
        ' Card n becomes rank (n - 1) \ 4 + 1 in the high nibble and suit (n - 1) Mod 4 + 1 in the
        ' low nibble. For example, card 1 is &H11 and card 52 is &HD4.
        allcards(0) = (((newcard >> 2) + 1) << 4) + (newcard And 3) + 1
        inNumcards = 0

        'Oneeach, Numeach
        While allcards(inNumcards) <> 0
            oneach(allcards(inNumcards) And &HF) += 1
            numeach(allcards(inNumcards) >> 4 And &HF) += 1
            If (inNumcards <> 0) AndAlso (allcards(0) = allcards(inNumcards)) Then duplicate = 1
            inNumcards += 1
        End While

        'bei doppelkarte return 0L
        If duplicate <> 0 Then
            Return 0L
        End If

        rm = inNumcards - 2
        numcards = inNumcards

        If numcards > 4 Then
            For i = 1 To 13
                If numeach(i) > 4 Then Return 0L
            Next
        End If

        ' From four cards on, a card keeps its suit only if that suit occurs at least rm = count -
        ' 2 times; with five cards, a suit seen twice is cleared. IDs that differ only in cleared
        ' suits then coincide.
        If rm >= 2 Then
            For i = 0 To inNumcards - 1
                If oneach(allcards(i) And &HF) < rm Then allcards(i) = allcards(i) And &HF0
            Next
        End If

        ' Sixteen compare-exchange steps sort slots 0 to 6 in descending order, which moves zero
        ' slots to the end. The ID then keeps slot 0 in its lowest byte.
        Swap(0, 4, allcards)
        Swap(1, 5, allcards)
        Swap(2, 6, allcards)
        Swap(0, 2, allcards)
        Swap(1, 3, allcards)
        Swap(4, 6, allcards)
        Swap(2, 4, allcards)
        Swap(3, 5, allcards)
        Swap(0, 1, allcards)
        Swap(2, 3, allcards)
        Swap(4, 5, allcards)
        Swap(1, 4, allcards)
        Swap(3, 6, allcards)
        Swap(1, 2, allcards)
        Swap(3, 4, allcards)
        Swap(5, 6, allcards)

        'new id
        MakeId = allcards(0) Or CLng(allcards(1)) << 8 Or CLng(allcards(2)) << 16 Or CLng(allcards(3)) << 24 Or _
                 CLng(allcards(4)) << 32 Or CLng(allcards(5)) << 40 Or CLng(allcards(6)) << 48
    End Function

    ''' <summary>
    ''' Swaps by XOR when slot i is smaller than slot j, so the larger value moves to the lower
    ''' index. The list is changed in place.
    ''' </summary>
    Private Shared Sub Swap(ByVal i As Integer, ByVal j As Integer, ByVal inWorkcards As IList(Of Integer))
        If inWorkcards(i) < inWorkcards(j) Then
            inWorkcards(i) = inWorkcards(i) Xor inWorkcards(j)
            inWorkcards(j) = inWorkcards(j) Xor inWorkcards(i)
            inWorkcards(i) = inWorkcards(i) Xor inWorkcards(j)
        End If
    End Sub

    ''' <summary>
    ''' Keeps inIds(0 to innumIds - 1) sorted ascending, with inMaxId as its largest entry, and
    ''' returns inId's index, adding inId if it is new. ID 0 returns 0 without being stored, and a
    ''' new maximum is appended without a search.
    ''' </summary>
    Private Shared Function SaveId(ByVal inId As Long, ByRef inMaxId As Long,
                                   ByVal inIds As Long(), ByRef innumIds As Integer) As Integer
        Dim below As Integer, above As Integer, middle As Integer, difference As Long

        If inId = 0 Then
            Return 0
        End If

        If inId >= inMaxId Then
            If inId > inMaxId Then
                inIds(innumIds) = inId
                innumIds += 1
                inMaxId = inId
            End If
            Return innumIds - 1
        End If

        below = 0
        above = innumIds - 1

        ' Keeps inIds(below) < inId < inIds(above). Slot 0 holds 0 and the last slot holds the
        ' maximum, so the bounds hold from the start.
        While above - below > 1
            middle = Convert.ToInt32(Int((above + below + 1) / 2))
            difference = (inIds(middle) - inId)
            If difference > 0 Then
                above = middle
            ElseIf difference < 0 Then
                below = middle
            Else
                Return middle
            End If
        End While
        ' Not found: the entries from above onward shift one place right and inId takes slot
        ' above. Indexes returned earlier for larger IDs therefore grow by one.
        Array.Copy(inIds, above, inIds, above + 1, innumIds - above)
        inIds(above) = inId
        innumIds += 1
        Return above
    End Function

#End Region

End Class
End Namespace

' Builds short sounds in memory by placing randomly picked clips behind a fixed 70-byte header,
' then starts them playing asynchronously. GetResourcesIntoArray fills Clacks (six entries) and
' Mischen (three entries) from embedded resources. PlaySoundKartenGeben and PlaySoundMischen pick
' clips from those arrays, write the total clip length into header bytes 66 to 69, and pass the
' buffer to PlayPinned. PlayPinned keeps the playing buffer pinned until the next one replaces it,
' under a lock shared by all callers. A playback error either disables sounds with a message or is
' ignored, depending on the message frequency option.
Namespace Common
Module SoundModul
    ' Buffer of the sound currently handed to the player, kept fixed in memory while it plays.
    Private PinnedSound As Runtime.InteropServices.GCHandle
    ' Tables play on their own threads, so only one of them at a time swaps PinnedSound.
    Private ReadOnly PinnedSoundLock As New Object

    ''' <summary>
    ''' Joins inNrKarten randomly chosen Clacks clips into one buffer and plays it, so the sound
    ''' grows longer with the number of cards.
    ''' </summary>
    Friend Sub PlaySoundKartenGeben(inNrKarten As Integer, inSoundOn As Boolean, inOptMessageBoxFrequency As Enums.MessageFrequency)
        Dim i As Integer
        If Not inSoundOn Then
            Return
        End If
        Dim Soundheader As Byte() = New [Byte](69) {82, 73, 70, 70, 0, 0, 0, 1, 87, 65, 86, 69, 102, 109, 116, _
            32, 30, 0, 0, 0, 85, 0, _
            2, 0, 128, 187, 0, 0, 64, _
            156, 0, 0, 1, 0, 0, 0, 12, _
            0, 1, 0, 2, 0, 0, 0, 192, _
            3, 1, 0, 113, 5, 102, 97, _
            99, 116, 4, 0, 0, 0, 0, 0, _
            0, 0, 100, 97, 116, 97, 0, _
            0, 0, 0}
        Try
            ' With zero cards the bare header is played here; the steps below then run with an
            ' empty Sound array and a length of zero.
            If inNrKarten = 0 Then
                Call PlayPinned(Soundheader)
            End If
        Catch ex As Exception
            ' An error stops the method and switches sounds off only when message boxes are
            ' enabled (frequency above zero); otherwise the error is dropped and the method
            ' carries on.
            If inOptMessageBoxFrequency > 0 Then
                SoundsGesperrt = True
                ShowMsgBox(ex.Message & Environment.NewLine & My.Resources.Sprache.strWillDisableSounds, False)
                Exit Sub
            End If
        End Try
        Dim Byteconverter() As Byte = {0}
        Dim LaengeSound As Integer = 0
        Dim Sound() As Byte = {0}
        ReDim Sound(inNrKarten - 1)
        For i = 0 To inNrKarten - 1
            Dim rn As Security.Cryptography.RandomNumberGenerator = Security.Cryptography.RandomNumberGenerator.Create()
            rn.GetNonZeroBytes(Byteconverter)
            ' A non-zero random byte (1 to 255) taken Mod 6 picks one of the six Clacks entries;
            ' for example, 200 Mod 6 = 2 picks Clacks(2).
            Sound(i) = Byteconverter(0) Mod 6
            LaengeSound += Clacks(Sound(i)).Length
        Next
        Dim Soundmischbyte() As Byte = {0}
        ' Upper bound LaengeSound + 69 gives LaengeSound + 70 bytes: the header first, then every
        ' clip back to back from offset 70.
        ReDim Soundmischbyte(LaengeSound + 69)
        Array.Copy(Soundheader, 0, Soundmischbyte, 0, 70)
        Dim Sp As Integer = 70
        For i = 0 To inNrKarten - 1
            Array.Copy(Clacks(Sound(i)), 0, Soundmischbyte, Sp, Clacks(Sound(i)).Length)
            Sp += Clacks(Sound(i)).Length
        Next

        ' Writes LaengeSound into bytes 66 to 69, least significant first; for example, 70000
        ' becomes 112, 17, 1, 0. This must follow the loop above, which sums the length.
        For i = 0 To 3
            Dim lengthByte As Byte
            lengthByte = LaengeSound Mod 256
            Soundmischbyte(66 + i) = lengthByte
            LaengeSound -= lengthByte
            LaengeSound = CInt(Fix(LaengeSound / 256))
        Next

        Try
            Call PlayPinned(Soundmischbyte)
        Catch ex As Exception
            If inOptMessageBoxFrequency > 0 Then
                SoundsGesperrt = True
                ShowMsgBox(ex.Message & Environment.NewLine & My.Resources.Sprache.strWillDisableSounds, False)
                Exit Sub
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Works like PlaySoundKartenGeben with a fixed count of three clips, each taken from the three
    ''' Mischen entries by a non-zero random byte Mod 3 (for example, 200 Mod 3 = 2).
    ''' </summary>
    Friend Sub PlaySoundMischen(inSoundOn As Boolean, inOptMessageBoxFrequency As Enums.MessageFrequency)
        Dim i As Integer
        If Not inSoundOn Then
            Return
        End If
        Dim Soundheader As Byte() = New [Byte](69) {82, 73, 70, 70, 0, 0, 0, 1, 87, 65, 86, 69, 102, 109, 116, _
            32, 30, 0, 0, 0, 85, 0, _
            2, 0, 128, 187, 0, 0, 64, _
            156, 0, 0, 1, 0, 0, 0, 12, _
            0, 1, 0, 2, 0, 0, 0, 192, _
            3, 1, 0, 113, 5, 102, 97, _
            99, 116, 4, 0, 0, 0, 0, 0, _
            0, 0, 100, 97, 116, 97, 0, _
            0, 0, 0}
        Dim Byteconverter() As Byte = {0}
        Dim LaengeSound As Integer = 0
        Dim Sound() As Byte = {0}
        ReDim Sound(2)
        For i = 0 To 2
            Dim rn As Security.Cryptography.RandomNumberGenerator = Security.Cryptography.RandomNumberGenerator.Create()
            rn.GetNonZeroBytes(Byteconverter)
            Sound(i) = Byteconverter(0) Mod 3
            LaengeSound += Mischen(Sound(i)).Length
        Next
        Dim Soundmischbyte() As Byte = {0}
        ReDim Soundmischbyte(LaengeSound + 69)
        Array.Copy(Soundheader, 0, Soundmischbyte, 0, 70)
        Dim Sp As Integer = 70
        For i = 0 To 2
            Array.Copy(Mischen(Sound(i)), 0, Soundmischbyte, Sp, Mischen(Sound(i)).Length)
            Sp += Mischen(Sound(i)).Length
        Next

        For i = 0 To 3
            Dim lengthByte As Byte
            lengthByte = LaengeSound Mod 256
            Soundmischbyte(66 + i) = lengthByte
            LaengeSound -= lengthByte
            LaengeSound = CInt(Fix(LaengeSound / 256))
        Next

        Try
            Call PlayPinned(Soundmischbyte)
        Catch ex As Exception
            If inOptMessageBoxFrequency > 0 Then
                SoundsGesperrt = True
                ShowMsgBox(ex.Message & Environment.NewLine & My.Resources.Sprache.strWillDisableSounds, False)
                Exit Sub
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Copies the six clack resources into Clacks(0) to Clacks(5) and the three mischen resources
    ''' into Mischen(0) to Mischen(2). It returns False at the first resource it cannot find and
    ''' leaves the entries loaded before it in place. The play methods index these arrays, so they
    ''' rely on this having run.
    ''' </summary>
    Friend Function GetResourcesIntoArray() As Boolean
        Dim myStream As IO.Stream

        myStream = Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("Meltania.clack1.dat")

        If myStream Is Nothing Then
            Return False
        End If
        ' Each array is sized to the stream length (upper bound Length - 1) and filled with a
        ' single Read of that many bytes.
        Clacks(0) = New Byte(CInt(myStream.Length - 1)) {}
        myStream.Read(Clacks(0), 0, CInt(myStream.Length))
        myStream = Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("Meltania.clack2.dat")
        If myStream Is Nothing Then
            Return False
        End If
        Clacks(1) = New Byte(CInt(myStream.Length - 1)) {}
        myStream.Read(Clacks(1), 0, CInt(myStream.Length))
        myStream = Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("Meltania.clack3.dat")
        If myStream Is Nothing Then
            Return False
        End If
        Clacks(2) = New Byte(CInt(myStream.Length - 1)) {}
        myStream.Read(Clacks(2), 0, CInt(myStream.Length))
        myStream = Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("Meltania.clack4.dat")
        If myStream Is Nothing Then
            Return False
        End If
        Clacks(3) = New Byte(CInt(myStream.Length - 1)) {}
        myStream.Read(Clacks(3), 0, CInt(myStream.Length))
        myStream = Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("Meltania.clack5.dat")
        If myStream Is Nothing Then
            Return False
        End If
        Clacks(4) = New Byte(CInt(myStream.Length - 1)) {}
        myStream.Read(Clacks(4), 0, CInt(myStream.Length))
        myStream = Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("Meltania.clack6.dat")
        If myStream Is Nothing Then
            Return False
        End If
        Clacks(5) = New Byte(CInt(myStream.Length - 1)) {}
        myStream.Read(Clacks(5), 0, CInt(myStream.Length))

        myStream = Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("Meltania.mischen1.dat")
        If myStream Is Nothing Then
            Return False
        End If
        Mischen(0) = New Byte(CInt(myStream.Length - 1)) {}
        myStream.Read(Mischen(0), 0, CInt(myStream.Length))
        myStream = Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("Meltania.mischen2.dat")
        If myStream Is Nothing Then
            Return False
        End If
        Mischen(1) = New Byte(CInt(myStream.Length - 1)) {}
        myStream.Read(Mischen(1), 0, CInt(myStream.Length))
        myStream = Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("Meltania.mischen3.dat")
        If myStream Is Nothing Then
            Return False
        End If
        Mischen(2) = New Byte(CInt(myStream.Length - 1)) {}
        myStream.Read(Mischen(2), 0, CInt(myStream.Length))
        Return True

    End Function

    ' Starts asynchronous playback of inSound and keeps it fixed in memory until the next sound
    ' replaces it; the previously kept buffer is then released.
    Private Sub PlayPinned(inSound As Byte())
        SyncLock PinnedSoundLock
            ' Asynchronous playback still reads the buffer after PLaySound returns, so its address
            ' is fixed before the call.
            Dim neu As Runtime.InteropServices.GCHandle = Runtime.InteropServices.GCHandle.Alloc(inSound, Runtime.InteropServices.GCHandleType.Pinned)
            Try
                Call SafeNativeMethods.PLaySound(inSound, IntPtr.Zero, SndAsync Or SndNodefault Or SndMemory)
            Catch
                ' If playback cannot start, the new pin is released and the error is passed on, so
                ' the buffer that was already playing stays pinned.
                neu.Free()
                Throw
            End Try
            ' The old buffer is freed only after the new sound has started. On the first call
            ' PinnedSound is still the default handle, so IsAllocated is False and nothing is
            ' freed.
            Dim alt As Runtime.InteropServices.GCHandle = PinnedSound
            PinnedSound = neu
            If alt.IsAllocated Then
                alt.Free()
            End If
        End SyncLock
    End Sub
End Module
End Namespace

Imports System.ComponentModel
Imports System.Globalization
Imports System.Net.Sockets
Imports System.Text
Imports Meltania.Enums
Imports Meltania.Exceptions
Imports Meltania.Gameplay.Decisions
Imports Meltania.Gameplay.EventArguments
Imports Meltania.Gameplay.OnlineMessages
Imports Meltania.Gameplay.Players
Imports Meltania.My.Resources

Namespace Gameplay
''' <summary>
''' This class allows to send to and receive from the network.
''' </summary>
''' <remarks></remarks>
Friend NotInheritable Class SenderAndReceiver : Implements IDisposable
    ''' <summary>
    ''' Event that reports incoming intermediate requests to a InputStreamStateMachine (or, probably also an OnlinePlayer).
    ''' </summary>
    ''' <param name="sender">Because an event needs a sender.</param>
    ''' <param name="e">Attached is an IntermediateRequest along with some more information.</param>
    ''' <remarks></remarks>
    Friend Event IntermediateReceived(ByVal sender As Object, ByVal e As IntermediateRequestEventArgs)
    ''' <summary>
    ''' The socket for communication.
    ''' </summary>
    ''' <remarks></remarks>
    Private ReadOnly _socket As Socket

    ''' <summary>
    ''' The protocol object.
    ''' </summary>
    ''' <remarks></remarks>
    Private ReadOnly _protocol As IPokerProtocol

    ''' <summary>
    ''' The BYTE buffer for all sending actions. FOR SENDING ONLY!
    ''' </summary>
    ''' <remarks></remarks>
    Private ReadOnly _sendBuffer As Byte() = New Byte(4000) {}

    ''' <summary>
    ''' The BYTE buffer to receive data. FOR RECEIVING ONLY!
    ''' </summary>
    ''' <remarks></remarks>
    Private ReadOnly _receiveBuffer As Byte() = New Byte(4000) {}

    ''' <summary>
    ''' Offset for receive.
    ''' </summary>
    ''' <remarks></remarks>
    Private _receiveBufferOffset As Integer

    ''' <summary>
    ''' Asynch receiver for async stream reading to prevent message destruction.
    ''' </summary>
    ''' <remarks></remarks>
    Private WithEvents _asynchReceiver As BackgroundWorker

    ''' <summary>
    ''' How many seconds are left for a regular answer (turn, blind,...)
    ''' </summary>
    ''' <remarks></remarks>
    Private _secondsLeftRegular As Integer

    ''' <summary>
    ''' How many seconds are left for an intermediate answer (ack, ok)
    ''' </summary>
    ''' <remarks></remarks>
    Private _secondsLeftIntermediate As Integer

    ''' <summary>
    ''' The list containing all the arrived intermediate answers.
    ''' </summary>
    ''' <remarks></remarks>
    Private ReadOnly _intermediateAnswers As List(Of IntermediateAnswer)

    ''' <summary>
    ''' The list containing all the arrived regular messages (flop, turn, beat, show, action information)
    ''' </summary>
    ''' <remarks></remarks>
    Private ReadOnly _regularMessages As List(Of String())

    ''' <summary>
    ''' The lock object for intermediate answers.
    ''' </summary>
    ''' <remarks></remarks>
    Private ReadOnly _intermediateAnswersLock As Object

    ''' <summary>
    ''' Semaphore for counting the available intermediate answers.
    ''' </summary>
    ''' <remarks></remarks>
    Private ReadOnly _intermediateAnswersArrivedSemaphore As System.Threading.Semaphore

    ''' <summary>
    ''' The lock object for regular messages.
    ''' </summary>
    ''' <remarks></remarks>
    Private ReadOnly _regularMessagesLock As Object

    ''' <summary>
    ''' Semaphore for counting the available regular messages.
    ''' </summary>
    ''' <remarks></remarks>
    Private ReadOnly _regularMessagesArrivedSemaphore As System.Threading.Semaphore

    ''' <summary>
    ''' The lock object for exclusive send process.
    ''' </summary>
    ''' <remarks></remarks>
    Private ReadOnly _sendLock As Object

    ''' <summary>
    ''' Timer generating a timed event for regular messages.
    ''' </summary>
    ''' <remarks></remarks>
    Private WithEvents _timeToAnswerRegular As System.Timers.Timer

    ''' <summary>
    ''' Timer generating a timed event for intermediate messages.
    ''' </summary>
    ''' <remarks></remarks>
    Private WithEvents _timeToAnswerIntermediate As System.Timers.Timer

    ''' <summary>
    ''' Checks for excessive incoming data.
    ''' </summary>
    ''' <remarks></remarks>
    Private ReadOnly _antiFloodingQueue As TimeStampCheckQueue

    ''' <summary>
    ''' Obsolete argument.
    ''' </summary>
    ''' <remarks></remarks>
    Friend ReadOnly Property Protocol As IPokerProtocol
        Get
            Return _protocol
        End Get
    End Property

    ''' <summary>
    ''' Use this function to raise the event IntermediateReceived.
    ''' </summary>
    ''' <param name="e">Arguments for the event.</param>
    ''' <remarks></remarks>
    Private Function OnIntermediateRequest(ByVal e As IntermediateRequestEventArgs) As Boolean
        ' Handlers run synchronously here, so the flag read below reflects what they set. A True
        ' result stops the receive cycle in the completion handler.
        RaiseEvent IntermediateReceived(Me, e)
        Return e.KickedDueToCorruptMessage
    End Function

    ''' <summary>
    ''' Construct the object with a provided socket.
    ''' </summary>
    ''' <param name="inSocket"></param>
    ''' <param name="inProtocol"></param>
    ''' <remarks></remarks>
    Friend Sub New(ByVal inSocket As Socket, ByVal inProtocol As IPokerProtocol)
        _socket = inSocket
        _protocol = inProtocol

        _intermediateAnswers = New List(Of IntermediateAnswer)
        _regularMessages = New List(Of String())

        _asynchReceiver = New BackgroundWorker() With {.WorkerSupportsCancellation = True}
        _timeToAnswerRegular = New System.Timers.Timer()
        _timeToAnswerIntermediate = New System.Timers.Timer()

        AddHandler _timeToAnswerRegular.Elapsed, AddressOf Me.OnTimedEventRegular
        ' Both timers tick once per second on a thread-pool thread, concurrently with the waiting
        ' reader. The receive methods arm them by setting the seconds counters before enabling
        ' them.
        _timeToAnswerRegular.Interval = 1000D
        _timeToAnswerRegular.Enabled = False

        AddHandler _timeToAnswerIntermediate.Elapsed, AddressOf Me.OnTimedEventIntermediate
        _timeToAnswerIntermediate.Interval = 1000D
        _timeToAnswerIntermediate.Enabled = False

        _regularMessagesLock = New Object()
        _intermediateAnswersLock = New Object()
        _sendLock = New Object()

        ' Each enqueue helper releases once per item, and each consumer waits once before taking
        ' index 0. Releasing past 999 throws SemaphoreFullException, so at most 999 items may be
        ' pending.
        _regularMessagesArrivedSemaphore = New System.Threading.Semaphore(0, 999)
        _intermediateAnswersArrivedSemaphore = New System.Threading.Semaphore(0, 999)

        _antiFloodingQueue = New TimeStampCheckQueue()

        ' Started last, because the completion handler uses the lists, locks and semaphores
        ' created above.
        _asynchReceiver.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Send the regular string representing the message.
    ''' Only used with string templates. DO NOT USE WITH FORMAT!
    ''' </summary>
    ''' <param name="messageText">The format-ready string with the message text.</param>
    ''' <remarks>
    ''' In this procedure a distinct race condition could happen: If a StreamReader reads data inside an After method,
    ''' it is possible that there IS NO DATA because another thread sends something in this procedure in the moment,
    ''' the first thread reads the data. Then it is empty. <br></br>
    ''' This race-condition could destroy the messagestamps. And this is the reason why each StreamReader waits for
    ''' only ONE incoming answer at a time.</remarks>
    Private Sub SendMessage(ByVal messageText As String)
        ' Frame layout: three ASCII digits giving the Base64 length, then the Base64 of the UTF-8
        ' text plus CRLF. For example, "OK" becomes 4 bytes, then 8 Base64 chars, then header
        ' "008", so 11 bytes go on the wire. The Base64 bytes written at offset 3 overwrite the
        ' raw UTF-8 bytes, which is harmless because the Base64 string was already built from
        ' them. The header is written last into bytes 0 to 2. It stays three digits only while the
        ' Base64 text is at most 999 chars, that is at most 747 UTF-8 bytes including the CRLF,
        ' since the receiver always reads exactly three header bytes. The lock keeps frames from
        ' interleaving when an ACK sent from the receive completion meets a caller's send, and it
        ' guards the shared _sendBuffer.
        SyncLock _sendLock
            ' Addition of "enter" final signal
            messageText += vbCrLf
            ' Conversion from string to bytestream
            Dim numberOfBytes As Integer = Encoding.UTF8.GetBytes(messageText, 0, messageText.Length, _sendBuffer, 0)
            ' Get the string to use TO SEND
            Dim stringToSend As String = Convert.ToBase64String(_sendBuffer, 0, numberOfBytes)
            ' Get the bytes to use TO SEND
            numberOfBytes = Encoding.UTF8.GetBytes(stringToSend, 0, stringToSend.Length, _sendBuffer, 3)
            ' Get the size of bytes to use AS HEADER
            Dim lengthString As String = stringToSend.Length.ToString("D3", CultureInfo.InvariantCulture)
            ' Addition of length-string to stream
            numberOfBytes += Encoding.UTF8.GetBytes(lengthString, 0, lengthString.Length, _sendBuffer, 0)
            ' The failsafe stuff... takes 3 tries max
            Dim sendTries As Integer = 0
            ' Up to three attempts. The third caught exception becomes a SendFailedException
            ' carrying its message. Only the four listed exception types are retried; any other
            ' propagates at once.
            Dim sendSuccess As Boolean = True
            Dim trueSend As Integer
            Do
                Try
                    ' Actual communication
                    trueSend = _socket.Send(_sendBuffer, 0, numberOfBytes, SocketFlags.None)
                    sendSuccess = True
                Catch ex As Exception When TypeOf ex Is SocketException OrElse
                                           TypeOf ex Is ObjectDisposedException OrElse
                                           TypeOf ex Is ArgumentNullException OrElse
                                           TypeOf ex Is ArgumentOutOfRangeException
                    sendSuccess = False
                    sendTries += 1
                    If sendTries = Common.MaxSendTries Then
                        Throw New SendFailedException(Sprache.errSendError + ": " + ex.Message)
                    End If
                End Try
            Loop Until sendSuccess
            ' Base64 and the digit header are ASCII, so their character counts equal their byte
            ' counts and can be compared with the byte count the socket reported. A short send
            ' raises SendFailedException; the rest is not resent.
            If trueSend <> (stringToSend.Length + lengthString.Length) Then
                Throw New SendFailedException(Sprache.errSendError + ". " + String.Format(CultureInfo.InvariantCulture,
                                                                   Sprache.errSendErrorBytes,
                                                                   Convert.ToString(trueSend, CultureInfo.InvariantCulture),
                                                                   Convert.ToString(stringToSend.Length + lengthString.Length,
                                                                                    CultureInfo.InvariantCulture)))
            End If
        End SyncLock
    End Sub

    ''' <summary>
    ''' Receives the incoming message.
    ''' </summary>
    ''' <param name="expectedRegularMessage">The already received message object.
    ''' It now gets completed with values from the arrived message.</param>
    ''' <param name="addTimeToAnswer">When the player is intelligent, there can be more seconds to answer.</param>
    ''' <remarks>When a message has arrived, the semaphore is set to positive (+1).
    ''' Then another thread wakes up and reads the incoming message.
    ''' The read message then completes the object "expectedRegularMessage" to return it to the Online_Player.</remarks>
    Private Sub GetReceivedData(ByVal expectedRegularMessage As RegularMessage,
                                Optional ByVal addTimeToAnswer As TimeForAnswer = TimeForAnswer.None)
        ' Reset the timer in case we waited for a long time to start the timer on zero.
        _secondsLeftRegular = 4 + CInt(addTimeToAnswer)
        ' Start the clock for a timed event due to overstepping: Enable the timer.
        _timeToAnswerRegular.Enabled = True

        ' Decreases by one when the incoming message is there - and sleeps otherwise.
        _regularMessagesArrivedSemaphore.WaitOne()

        ' Remove the timer.
        SyncLock _regularMessagesLock
            _timeToAnswerRegular.Enabled = False
        End SyncLock
        ' The wait above has no limit of its own. It ends when a network message, the timeout's
        ' "noanswer", a ShutMeDown sentinel or a FakeCheckFold decision is queued. The timeout is
        ' 4 seconds plus the TimeForAnswer value taken as whole seconds.
        Try
            ' Start working on the message.
            _protocol.ValidateRegularMessage(_regularMessages(0), expectedRegularMessage)
        Finally
            ' Anyway remove the message from List_Messages.
            SyncLock _regularMessagesLock
                ' Removing in Finally drops the entry even when validation throws, so a rejected
                ' message never blocks the next reader.
                _regularMessages.RemoveAt(0)
            End SyncLock
        End Try
    End Sub

    ''' <summary>
    ''' Receives the incoming message.
    ''' </summary>
    ''' <param name="expectedIntermediateMessage">The object to compare the received message with.</param>
    ''' <remarks></remarks>
    Private Sub GetReceivedData(ByVal expectedIntermediateMessage As IntermediateAnswer)
        ' Receive the answer.
        Dim intermediateMessage As IntermediateAnswer = ConsumeIntermediateAnswerMandatory()

        ' Check for a manually stopped message.
        If intermediateMessage.GetType() Is GetType(ManuallyStoppedMessage) Then
            ' Only the exact ManuallyStoppedMessage type queued by ShutMeDown ends listening here.
            ' A timeout entry or a ReceiveFailedMessage goes to the protocol validation below.
            Throw New ManualStopListeningException()
        End If

        ' Check for a proper answer.
        If Not _protocol.ValidateIntermediateMessage(intermediateMessage, expectedIntermediateMessage) Then
            Throw New InvalidRemoteAnswerException(Sprache.errRecWrongAnswer)
        End If
    End Sub

    ''' <summary>
    ''' Receives an answer to an intermediate question.
    ''' </summary>
    ''' <returns>The Intermediate_Answer message(Object).</returns>
    ''' <remarks></remarks>
    Private Function ConsumeIntermediateAnswerMandatory() As IntermediateAnswer
        ' Start the clock for a timed event due to overstepping: Enable the timer
        _secondsLeftIntermediate = 4
        ' The four-second budget is reset on every call. The tick that reaches zero queues
        ' IntermediateNoAnswerGiven, so the wait ends even if the peer stays silent.
        _timeToAnswerIntermediate.Enabled = True

        ' Decreases by one when the incoming message is there - and sleeps otherwise.
        _intermediateAnswersArrivedSemaphore.WaitOne()

        ' The timer is disabled under the same lock the tick handler takes. A later tick therefore
        ' sees Enabled as False and queues no timeout entry.
        SyncLock _intermediateAnswersLock
            ' Remove the timer.
            _timeToAnswerIntermediate.Enabled = False

            Dim workCopy As IntermediateAnswer = _intermediateAnswers(0)
            _intermediateAnswers.RemoveAt(0)
            Return workCopy
        End SyncLock
    End Function

    ''' <summary>
    ''' Receives data from the network.
    ''' ATTENTION: #THREAD#
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub myAsynchReceiver_DoWork(sender As Object, e As DoWorkEventArgs) Handles _asynchReceiver.DoWork
        ' Keep the number of received bytes so it can be dealt with possible receive chaos.
        Dim chunkOfBytes As Integer

        ' Receive the chunk:
        Do
            Try
                ' Only the first 1000 bytes of the 4001-byte buffer are used. The offset carries
                ' over from earlier runs, so an incomplete frame left behind last time is
                ' completed here. A socket error or a closed socket, for example after ShutMeDown,
                ' cancels the run. That ends the receive cycle without a shutdown.
                chunkOfBytes = _socket.Receive(_receiveBuffer, _receiveBufferOffset, 1000 - _receiveBufferOffset, SocketFlags.None)
            Catch ex As Exception When TypeOf ex Is SocketException OrElse
                                       TypeOf ex Is ObjectDisposedException
                e.Cancel = True
                Return
            End Try
            ' A zero-byte read means the peer closed the connection.
            If chunkOfBytes = 0 Then
                Throw New SocketException(CInt(SocketError.ConnectionReset))
            End If
            ' Repeats until at least the three header bytes are buffered.
            _receiveBufferOffset += chunkOfBytes
        Loop While _receiveBufferOffset < 3     ' Is there a minimum length?

        ' Look for possible receive chaos through large incoming amounts of data: If so, leave the method.
        If chunkOfBytes >= 1000 Then
            ' Reached only when a single Receive filled all 1000 bytes starting from offset zero.
            ' Exceptions thrown in DoWork surface as e.Error in RunWorkerCompleted, which shuts
            ' the connection down.
            Throw New ReceiveFailedException(Sprache.errRecTooLong)
        End If

        Dim retval As New List(Of String)
        ' Hier wird die Spam-Barriere passiert.
        ' Ein Blick ins Automaten-Diagramm erklärt warum:
        ' It costs me too much time. Anyway, I think it was inside an intermediate ACK OK state(Activity diagram) when
        ' this SPR was fixed. I made the incoming messages pass SEPARATELY because I was not sure whether it would cause
        ' any flawless passing into regular message states and in conclusion make fatal #RACE# conditions in the regular
        ' and intermediate message receive sequences. ;)
        If _antiFloodingQueue.Enqueue(DateTime.Now) Then
            ' Each receive run counts once for flood detection, however many frames it brings. A
            ' True result from Enqueue ends the connection through the same e.Error path.
            Throw New ReceiveFailedException(My.Resources.Sprache.strFlooding)
        End If
        ' Extracts every complete frame in the buffer; a trailing partial frame stays at the front
        ' for the next run. For example, 16 bytes buffered with header "008" yield one 11-byte
        ' frame, and the remaining 5 bytes move to index 0 with the offset set to 5.
        Do
            Dim stringStuff As String = String.Empty
            Dim i As Integer
            ' Read the length header and convert it to a number:
            Try
                ' Read length of incoming message.
                stringStuff = Encoding.UTF8.GetString(_receiveBuffer, 0, 3)
                ' The length cannot be OVER 999, because the stream is three chars long.
                i = Convert.ToInt32(stringStuff, CultureInfo.InvariantCulture)
            Catch ex As FormatException
                Throw New ReceiveFailedException(String.Format(
                    CultureInfo.InvariantCulture, Sprache.errRecIllegalLengthHeader, stringStuff))
            Catch exception1 As Exception When TypeOf exception1 Is DecoderFallbackException OrElse
                                               TypeOf exception1 Is ArgumentException OrElse
                                               TypeOf exception1 Is ArgumentNullException
                Throw New ReceiveFailedException(Sprache.errRecCouldntConvert + " '" + stringStuff + "'")
            End Try
            ' A zero or negative length such as "000" or "-12" cannot describe a frame and ends
            ' the connection.
            If i <= 0 Then
                Throw New ReceiveFailedException(Sprache.errRecWrongHeader)
            End If
            ' The whole frame must be buffered before decoding; otherwise the loop exits and the
            ' bytes wait for more data.
            If i + 3 <= _receiveBufferOffset Then
                ' So it is a complete message in stock and ready to filter.
                Try
                    ' A frame built by SendMessage still ends with CRLF after decoding.
                    stringStuff = Encoding.UTF8.GetString(_receiveBuffer, 3, i)
                    ' Convert to real bytes again
                    Dim stringSeparated As Byte() = Convert.FromBase64String(stringStuff)
                    ' And back to string
                    stringStuff = Encoding.UTF8.GetString(stringSeparated)
                Catch exception2 As FormatException
                    Throw New ReceiveFailedException(Sprache.errRecNoBase64 + "'" + stringStuff + "'")
                Catch exception3 As Exception When TypeOf exception3 Is DecoderFallbackException OrElse
                                                   TypeOf exception3 Is ArgumentException OrElse
                                                   TypeOf exception3 Is ArgumentNullException
                    Throw New ReceiveFailedException(Sprache.errRecCouldntConvert + " '" + stringStuff + "'")
                End Try
                ' Saving of the substring
                retval.Add(stringStuff)
                ' Prepare next token extraction
                Buffer.BlockCopy(_receiveBuffer, i + 3, _receiveBuffer, 0, _receiveBufferOffset - (i + 3))
                ' Shifting the rest to index 0 keeps the next header at offset 0, where parsing
                ' always looks.
                _receiveBufferOffset -= (i + 3)
            Else
                Exit Do
            End If
        Loop While _receiveBufferOffset >= 3
        ' The list can be empty when only a partial frame arrived; the completion handler then
        ' just starts the next receive.
        e.Result = retval

        ' NOTHING MORE TO DO HERE. THIS IS ROCKET SCIENCE!
    End Sub

    ''' <summary>
    ''' Gets the received data stream.
    ''' ATTENTION: #THREAD#
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e">The WorkerCompletedEventArgs.</param>
    ''' <remarks></remarks>
    Private Sub myAsynchReceiver_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs) _
        Handles _asynchReceiver.RunWorkerCompleted
        ' First: Check, if the worker had problems.
        If Not e.Error Is Nothing Then
            ' If this is the case: Shut the simulation down.
            ShutMeDown(ShutDownReason.ReceiveFailedException)
            Return
        End If

        ' Second: Check, if the worker was cancelled; this means meanwhile an invalid message was sent.
        If Not e.Cancelled Then
            ' Result is read only for a run that neither faulted nor was cancelled, because
            ' RunWorkerCompletedEventArgs.Result throws in those cases. A cancelled run ends the
            ' receive cycle: no shutdown is signalled and the worker is not restarted.
            Dim stringList As List(Of String) = CType(e.Result, List(Of String))

            ' Dealing with possibly more than one incoming message.
            For Each s As String In stringList
                ' Any Return inside this loop skips the RunWorkerAsync below. Receiving then stops
                ' for good, and the remaining strings of this batch are dropped.
                Dim prepared As PreparedMessage = _protocol.PrepareMessage(s)

                ' Is it a regular message?
                If Not prepared.GetSplittedRegularMessage() Is Nothing Then
                    ' Yes. :O
                    AddRegularMessageToListSynch(prepared.GetSplittedRegularMessage())
                    Continue For
                End If

                ' Is it an intermediate request message?
                If Not prepared.IntermediateRequestMessage Is Nothing Then
                    ' Yes. :O
                    If DealWithIntermediateRequest(prepared.IntermediateRequestMessage) Then
                        ' Successfully filtered a corrupt message. Leave everything at once.
                        Return
                    End If
                    ' This is an intermediate request...
                    If TypeOf prepared.IntermediateRequestMessage Is LogOffMessage Or
                       TypeOf prepared.IntermediateRequestMessage Is InvalidMessage Then
                        ' ...but not in this case.
                        Continue For
                    End If
                    ' Send an OK message right now.
                    Try
                        SendMessage(prepared.IntermediateRequestMessage.GetAckOkString)
                    Catch ex As SendFailedException
                        ShutMeDown(ShutDownReason.ReceiveFailedException)
                        Return
                    End Try
                    Continue For
                End If

                ' Is it an intermediate answer message?
                If Not prepared.IntermediateAnswerMessage Is Nothing Then
                    ' Yes. :O
                    AddIntermediateAnswerToListSynch(prepared.IntermediateAnswerMessage)
                    Continue For
                End If

                ' Something went bad with the message. Should NOT happen...
                ShutMeDown(ShutDownReason.ReceiveFailedException)
                ' A message of no known kind shuts the connection down and, by returning, stops
                ' receiving.
                Return
            Next

            ' NOTHING MORE TO DO HERE. THIS IS ROCKET SCIENCE!
            ' Start the next receive process.
            _asynchReceiver.RunWorkerAsync()
        End If
    End Sub

    ''' <summary>
    ''' The text giving information about the connection.
    ''' </summary>
    ''' <value>A string about the connection.</value>
    ''' <remarks>Currently used for logging purpose only.</remarks>
    Friend ReadOnly Property SocketInfo() As String
        Get
            Return Convert.ToString(_socket.LocalEndPoint, CultureInfo.InvariantCulture)
        End Get
    End Property

    ''' <summary>
    ''' Called after elapsing time for regular messages (turn, blind, actions).
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub OnTimedEventRegular(ByVal myObject As Object, ByVal myEventArgs As EventArgs)
        ' Granularity: One second.
        SyncLock _regularMessagesLock
            ' System.Timers.Timer can still raise Elapsed after Enabled was set to False, so
            ' Enabled is checked under the lock before acting. AddRegularMessageToListSynch takes
            ' this same lock again; Monitor locks are reentrant, so that does not deadlock.
            _secondsLeftRegular -= 1
            If Not _timeToAnswerRegular.Enabled Then
                ' Has already been stopped.
                Return
            End If
            ' "noanswer" is queued like a network message, so the waiting GetReceivedData wakes
            ' and hands it to ValidateRegularMessage.
            If _secondsLeftRegular = 0 Then
                ' Stop the timer.
                _timeToAnswerRegular.Enabled = False
                ' The timer reached zero: The timeout has been triggered.
                ' So go on with a NO_ANSWER string.
                AddRegularMessageToListSynch({"noanswer"})
            End If
        End SyncLock
    End Sub

    ''' <summary>
    ''' Called after elapsing time for intermediate messages (waiting for ACKs).
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub OnTimedEventIntermediate(ByVal myObject As Object, ByVal myEventArgs As EventArgs)
        ' Granularity: One second.
        SyncLock _intermediateAnswersLock
            ' The same reentrant use of the queue lock as in the regular handler applies when the
            ' timeout entry is added.
            _secondsLeftIntermediate -= 1
            If Not _timeToAnswerIntermediate.Enabled Then
                ' Has already been stopped.
                Return
            End If
            If _secondsLeftIntermediate = 0 Then
                ' Stop the timer.
                _timeToAnswerIntermediate.Enabled = False
                ' The timer reached zero: The timeout has been triggered.
                ' So go on with an IntermediateNoAnswerGiven object.
                _intermediateAnswers.Add(New IntermediateNoAnswerGiven())
                ' Unlocking is done in the ConsumeWAA method.

                ' But now the "problem" arises that we need to release the semaphore here as if it were in
                ' in the ConsumeWIA method.
                _intermediateAnswersArrivedSemaphore.Release(1)
            End If
        End SyncLock
    End Sub

    ''' <summary>
    ''' Shuts the activity down and informs not initialized clients.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ShutMeDown(ByVal inShutDownReason As ShutDownReason)
        ' Closing the socket first makes a pending Receive fail, which cancels the worker so it is
        ' not restarted. The timers are stopped next and produce no more timeout entries, so the
        ' sentinels below are what wake a thread blocked in either GetReceivedData.
        _socket.Close()
        _timeToAnswerRegular.Stop()
        _timeToAnswerIntermediate.Stop()
        ' Let these guys know what to respond.
        Select Case inShutDownReason
            Case ShutDownReason.ManualStopException
                ' GUI_Forced_Stop; not initialized.
                AddRegularMessageToListSynch({"manualstop"})
                AddIntermediateAnswerToListSynch(New ManuallyStoppedMessage())
            Case ShutDownReason.ReceiveFailedException
                ' Online_Player: Self-destruction(unable to send...)
                AddRegularMessageToListSynch({"receivefailed"})
                AddIntermediateAnswerToListSynch(New ReceiveFailedMessage())
            ' PlayerKicked queues nothing, so no reader blocked on either semaphore is woken from
            ' here.
            Case ShutDownReason.PlayerKicked
                ' Here come other reasons(maybe hacking, etc)
                ' Nothing should be done, it is the job of the client to terminate itself after receiving "kicked".
        End Select
    End Sub

    ''' <summary>
    ''' Adds a message to the list of regular messages, thread-safe.
    ''' </summary>
    ''' <param name="inRegularMessage">The message to add.</param>
    ''' <remarks></remarks>
    Private Sub AddRegularMessageToListSynch(ByVal inRegularMessage() As String)
        SyncLock _regularMessagesLock
            _regularMessages.Add(inRegularMessage)
        End SyncLock
        ' The item is in the list before the release, so a woken consumer finds it at index 0.
        _regularMessagesArrivedSemaphore.Release(1)
    End Sub

    ''' <summary>
    ''' Raises the IntermediateReceived event.
    ''' </summary>
    ''' <param name="inIntermediateRequest">The intermediate request object to give away.</param>
    ''' <remarks></remarks>
    Private Function DealWithIntermediateRequest(ByVal inIntermediateRequest As IntermediateRequestMessage) As Boolean
        Return OnIntermediateRequest(New IntermediateRequestEventArgs(inIntermediateRequest))
    End Function

    ''' <summary>
    ''' Adds a message to the list of intermediate answers, thread-safe.
    ''' </summary>
    ''' <param name="inIntermediateAnswer">The message to add.</param>
    ''' <remarks></remarks>
    Private Sub AddIntermediateAnswerToListSynch(ByVal inIntermediateAnswer As IntermediateAnswer)
        SyncLock _intermediateAnswersLock
            _intermediateAnswers.Add(inIntermediateAnswer)
            _intermediateAnswersArrivedSemaphore.Release(1)
        End SyncLock
    End Sub

    ''' <summary>
    ''' Sends a SHOWDOWN question ("Beat?", "Show?").
    ''' </summary>
    ''' <param name="inPlayer">Null = negative answer</param>
    ''' <remarks></remarks>
    Friend Sub SendShowdownMessageBeat(Optional ByVal inPlayer As TablePlayer = Nothing)
        ' Nothing selects the negative variant; a player selects the positive variant naming that
        ' player.
        If inPlayer Is Nothing Then
            SendMessage(_protocol.MakeShowdownmessageBeatNoString())
        Else
            SendMessage(_protocol.MakeShowdownmessageBeatYesString(inPlayer))
        End If
    End Sub

    ''' <summary>
    ''' Sends a SHOWDOWN answer ("Show", player1, ...).
    ''' </summary>
    ''' <param name="inPlayer">The player to show.</param>
    ''' <remarks></remarks>
    Friend Sub SendShowdownMessageShow(ByVal inPlayer As TablePlayer)
        SendMessage(_protocol.MakeShowdownmessageShowString(inPlayer))
    End Sub

    ''' <summary>
    ''' Sends a plain OK.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub SendOkMessage()
        SendMessage("OK")
    End Sub

    ''' <summary>
    ''' Sends the string giving the decision.
    ''' </summary>
    ''' <param name="inDecision">The decision name.</param>
    ''' <remarks></remarks>
    Friend Sub SendDecisionMessage(ByVal inDecision As Decision)
        SendMessage(inDecision.Name)
    End Sub

    ''' <summary>
    ''' Sends a CHAT message.
    ''' </summary>
    ''' <param name="inMessage">The message to send.</param>
    ''' <remarks></remarks>
    Friend Sub SendChatMessage(ByVal inMessage As String)
        SendMessage(_protocol.MakeChatMessageString(inMessage))
    End Sub

    ''' <summary>
    ''' Sends an infomessage "NEWGAME".
    ''' </summary>
    ''' <param name="inSb">Small Blind</param>
    ''' <param name="inBb">Big Blind</param>
    ''' <param name="inNrPlayers">The number of players</param>
    ''' <remarks></remarks>
    Friend Sub SendNewgameMessage(ByVal inSb As Integer, ByVal inBb As Integer, ByVal inNrPlayers As Integer)
        SendMessage(_protocol.MakeInfomessageNewgameString(inSb, inBb, inNrPlayers))
    End Sub

    ''' <summary>
    ''' Sends an infomessage "PLAYER".
    ''' </summary>
    ''' <param name="inConnectedPlayer">The newly connected player.</param>
    ''' <param name="inBuyIn">The BuyIn for all players (chips).</param>
    ''' <remarks></remarks>
    Friend Sub SendInfoMessage(ByVal inConnectedPlayer As ConnectedPlayer, ByVal inBuyIn As Integer)
        SendMessage(_protocol.MakeInfomessagePlayerString(inConnectedPlayer, inBuyIn))
    End Sub

    ''' <summary>
    ''' Sends a BUYIN hello message.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub SendHandshakeBuyInMessage(ByVal nameOfPlayer As String, ByVal amount As String)
        SendMessage(_protocol.MakeHandshakeBuyInString(nameOfPlayer, amount))
    End Sub

    ''' <summary>
    ''' Sends a "LOGOFF" message.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub SendLogoutMessage()
        SendMessage("LOGOFF")
    End Sub

    ''' <summary>
    ''' Sends an IPP search result (list of ipp IP+ports).
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub SendHandshakeIppMessage()
        SendMessage(_protocol.MakeHandshakeIppString())
    End Sub

    ''' <summary>
    ''' Sends a WELCOME message.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub SendHandshakeWelcomeMessage(ByVal inHandshakeBuyIn As HandshakeBuyInMessage)
        SendMessage(_protocol.MakeHandshakeWelcomeString(inHandshakeBuyIn))
    End Sub

    ''' <summary>
    ''' Sends a kicked out string.
    ''' </summary>
    ''' <param name="inPlayerName"></param>
    ''' <param name="inReason">Reason for kickout.</param>
    ''' <remarks></remarks>
    Friend Sub SendKickedOutMessage(ByVal inPlayerName As String, ByVal inReason As String)
        SendMessage(_protocol.MakeKickedOutString(inPlayerName, inReason))
    End Sub

    ''' <summary>
    ''' Only used for IPP.
    ''' </summary>
    ''' <param name="inText"></param>
    ''' <remarks></remarks>
    Friend Sub SendPlainText(ByVal inText As String)
        SendMessage(inText)
    End Sub

    ''' <summary>
    ''' Sends a message informing a player's timedout state.
    ''' </summary>
    ''' <param name="timedOutPlayer">The player.</param>
    Friend Sub SendMiscPlayerTimedoutMessage(ByVal timedOutPlayer As TablePlayer)
        SendMessage(_protocol.MakeMiscPlayerTimedoutString(timedOutPlayer))
    End Sub

    ''' <summary>
    ''' Sends and then receives a flop, turn, showaction, actioninfo.
    ''' </summary>
    ''' <param name="inSpreadInfo"></param>
    ''' <remarks></remarks>
    Friend Sub SendAndReceiveSpreadInfo(ByVal inSpreadInfo As SpreadRegularInformation)
        SendMessage(inSpreadInfo.StringToSend)
        GetReceivedData(inSpreadInfo.ReceivedMessage)
    End Sub

    ''' <summary>
    ''' Sends and then receives a new Game.
    ''' </summary>
    ''' <param name="inSpreadInfo"></param>
    ''' <remarks></remarks>
    Friend Sub SendAndReceiveSpreadInfo(ByVal inSpreadInfo As SpreadIntermediateInformation)
        SendMessage(inSpreadInfo.StringToSend)
        GetReceivedData(inSpreadInfo.ReceivedMessage)
    End Sub

    ''' <summary>
    ''' Sends an ACTION question message.
    ''' </summary>
    ''' <param name="inOws">The amount of chips that need to be added.</param>
    ''' <remarks></remarks>
    Friend Sub SendBetmessageActionQuOwing(ByVal inOws As Integer)
        ' This string commonly contains three blanks for amount, bet_active and bet_all.
        SendMessage(_protocol.MakeBetmessageActionQuOwingString(inOws))
    End Sub

    ''' <summary>
    ''' Sends a question to SHOW.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub SendShowdownmessageShowQu()
        SendMessage(_protocol.MakeShowdownmessageShowQuString())
    End Sub

    ''' <summary>
    ''' Sends a question to BEAT.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub SendShowdownmessageBeatQu()
        SendMessage(_protocol.MakeShowdownmessageBeatQuString())
    End Sub

    ''' <summary>
    ''' Sends a test message.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub SendTestMessage()
        SendMessage("##todo##")
    End Sub

    ''' <summary>
    ''' Receives the FlopMessage, a type of RegularMessage object.
    ''' </summary>
    ''' <returns>The FlopMessage object.</returns>
    ''' <remarks></remarks>
    Friend Function ReceiveFlopMessage() As FlopMessage
        Dim retval As New FlopMessage()
        GetReceivedData(retval)
        Return retval
    End Function

    ''' <summary>
    ''' Receives the TurnMessage, a type of RegularMessage object.
    ''' </summary>
    ''' <returns>The TurnMessage object.</returns>
    ''' <remarks></remarks>
    Friend Function ReceiveTurnMessage() As TurnMessage
        Dim retval As New TurnMessage()
        GetReceivedData(retval)
        Return retval
    End Function

    ''' <summary>
    ''' Receives the RiverMessage, a type of RegularMessage object.
    ''' </summary>
    ''' <returns>The RiverMessage object.</returns>
    ''' <remarks></remarks>
    Friend Function ReceiveRiverMessage() As RiverMessage
        Dim retval As New RiverMessage()
        GetReceivedData(retval)
        Return retval
    End Function

    ''' <summary>
    ''' Receives the DealMessage, a type of RegularMessage object.
    ''' </summary>
    ''' <returns>The DealMessage object.</returns>
    ''' <remarks></remarks>
    Friend Function ReceiveDealMessage() As DealMessage
        Dim retval As New DealMessage()
        GetReceivedData(retval)
        Return retval
    End Function

    ''' <summary>
    ''' Receives the GameOverMessage, a type of RegularMessage object.
    ''' </summary>
    ''' <returns>The GameOverMessage object.</returns>
    ''' <remarks></remarks>
    Friend Function ReceiveGameOverMessage() As GameOverMessage
        Dim retval As New GameOverMessage()
        GetReceivedData(retval)
        Return retval
    End Function

    ''' <summary>
    ''' Receives the BlindInfoFromMessage, a type of RegularMessage object.
    ''' </summary>
    ''' <returns>The BlindInfoFromMessage object.</returns>
    ''' <remarks></remarks>
    Friend Function ReceiveBlindInfoFromMessage() As BlindInfoFromMessage
        Dim retval As New BlindInfoFromMessage()
        GetReceivedData(retval)
        Return retval
    End Function

    ''' <summary>
    ''' Receives the BeatInfoFromMessage, a type of RegularMessage object.
    ''' </summary>
    ''' <param name="addTimeToAnswer">Additional time to answer if intelligent.</param>
    ''' <returns>The BeatInfoFromMessage object.</returns>
    ''' <remarks></remarks>
    Friend Function ReceiveBeatInfoFromMessage(ByVal addTimeToAnswer As TimeForAnswer) As BeatInfoFromMessage
        Dim retval As New BeatInfoFromMessage()
        GetReceivedData(retval, addTimeToAnswer)
        Return retval
    End Function

    ''' <summary>
    ''' Receives the ShowInfoFromMessage, a type of RegularMessage object.
    ''' </summary>
    ''' <param name="addTimeToAnswer">Additional time to answer if intelligent.</param>
    ''' <returns>The ShowInfoFromMessage object.</returns>
    ''' <remarks></remarks>
    Friend Function ReceiveShowInfoFromMessage(ByVal addTimeToAnswer As TimeForAnswer) As ShowInfoFromMessage
        Dim retval As New ShowInfoFromMessage()
        GetReceivedData(retval, addTimeToAnswer)
        Return retval
    End Function

    ''' <summary>
    ''' Receives the ActionInfoFromMessage, a type of RegularMessage object.
    ''' </summary>
    ''' <param name="addTimeToAnswer">Additional time to answer if intelligent.</param>
    ''' <returns>The ActionInfoFromMessage object.</returns>
    ''' <remarks></remarks>
    Friend Function ReceiveActionInfoFromMessage(ByVal addTimeToAnswer As TimeForAnswer) As ActionInfoFromMessage
        Dim retval As New ActionInfoFromMessage()
        GetReceivedData(retval, addTimeToAnswer)
        Return retval
    End Function

    ''' <summary>
    ''' Receives the AckOkMessage, a type of RegularMessage object.
    ''' </summary>
    ''' <returns>The AckOkMessage object.</returns>
    ''' <remarks></remarks>
    Friend Function ReceiveAckOkMessage() As AckOkMessage
        Dim retval As New AckOkMessage()
        GetReceivedData(retval)
        Return retval
    End Function

    ''' <summary>
    ''' Receives the ActionAnswerMessage, a type of RegularMessage object.
    ''' </summary>
    ''' <param name="addTimeToAnswer">Additional time to answer if intelligent.</param>
    ''' <returns>The ActionAnswerMessage object.</returns>
    ''' <remarks></remarks>
    Friend Function ReceiveActionAnswerMessage(ByVal addTimeToAnswer As TimeForAnswer) _
        As ActionAnswerMessage
        Dim retval As New ActionAnswerMessage()
        GetReceivedData(retval, addTimeToAnswer)
        Return retval
    End Function

    ''' <summary>
    ''' Receives the ActionQuestionMessage, a type of RegularMessage object.
    ''' </summary>
    ''' <param name="addTimeToAnswer">Additional time to answer if intelligent.</param>
    ''' <returns>The ActionQuestionMessage object.</returns>
    ''' <remarks></remarks>
    Friend Function ReceiveActionQuestionMessage(ByVal addTimeToAnswer As TimeForAnswer) _
        As ActionQuestionMessage
        Dim retval As New ActionQuestionMessage()
        GetReceivedData(retval, addTimeToAnswer)
        Return retval
    End Function

    ''' <summary>
    ''' Receives the BeatAnswerMessage, a type of RegularMessage object.
    ''' </summary>
    ''' <param name="addTimeToAnswer">Additional time to answer if intelligent.</param>
    ''' <returns>The BeatAnswerMessage object.</returns>
    ''' <remarks></remarks>
    Friend Function ReceiveBeatAnswerMessage(ByVal addTimeToAnswer As TimeForAnswer) _
        As BeatAnswerMessage
        Dim retval As New BeatAnswerMessage()
        GetReceivedData(retval, addTimeToAnswer)
        Return retval
    End Function

    ''' <summary>
    ''' Receives the BeatQuestionMessage, a type of RegularMessage object.
    ''' </summary>
    ''' <param name="addTimeToAnswer">Additional time to answer if intelligent.</param>
    ''' <returns>The BeatQuestionMessage object.</returns>
    ''' <remarks></remarks>
    Friend Function ReceiveBeatQuestionMessage(ByVal addTimeToAnswer As TimeForAnswer) _
        As BeatQuestionMessage
        Dim retval As New BeatQuestionMessage()
        GetReceivedData(retval, addTimeToAnswer)
        Return retval
    End Function

    ''' <summary>
    ''' Receives the BlindAnswerMessage, a type of RegularMessage object.
    ''' </summary>
    ''' <returns>The BlindAnswerMessage object.</returns>
    ''' <remarks></remarks>
    Friend Function ReceiveBlindAnswerMessage() As BlindAnswerMessage
        Dim retval As New BlindAnswerMessage()
        GetReceivedData(retval)
        Return retval
    End Function

    ''' <summary>
    ''' Receives the BustedMessage, a type of RegularMessage object.
    ''' </summary>
    ''' <returns>The BustedMessage object.</returns>
    ''' <remarks></remarks>
    Friend Function ReceiveBustedMessage() As BustedMessage
        Dim retval As New BustedMessage()
        GetReceivedData(retval)
        Return retval
    End Function

    ''' <summary>
    ''' Receives the ButtonMessage, a type of RegularMessage object.
    ''' </summary>
    ''' <returns>The ButtonMessage object.</returns>
    ''' <remarks></remarks>
    Friend Function ReceiveButtonMessage() As ButtonMessage
        Dim retval As New ButtonMessage()
        GetReceivedData(retval)
        Return retval
    End Function

    ''' <summary>
    ''' Receives the ChatOkMessage, an intermediate answer
    ''' </summary>
    ''' <returns>The ChatOkMessage object.</returns>
    ''' <remarks></remarks>
    Friend Function ReceiveChatOkMessage() As ChatOkMessage
        Dim retval As New ChatOkMessage()
        GetReceivedData(retval)
        Return retval
    End Function

    ''' <summary>
    ''' Receives the HandshakeBuyInMessage, a type of RegularMessage object.
    ''' </summary>
    ''' <returns>The HandshakeBuyInMessage object.</returns>
    ''' <remarks></remarks>
    Friend Function ReceiveHandshakeBuyInMessage() As HandshakeBuyInMessage
        Dim retval As New HandshakeBuyInMessage()
        GetReceivedData(retval)
        Return retval
    End Function

    ''' <summary>
    ''' Receives the HandshakeIppMessage, a type of RegularMessage object.
    ''' </summary>
    ''' <returns>The HandshakeIppMessage object.</returns>
    ''' <remarks></remarks>
    Friend Function ReceiveHandshakeIppMessage() As HandshakeIppMessage
        Dim retval As New HandshakeIppMessage()
        GetReceivedData(retval)
        Return retval
    End Function

    ''' <summary>
    ''' Receives the HandshakeWelcome, a type of RegularMessage object.
    ''' </summary>
    ''' <returns>The HandshakeWelcome object.</returns>
    ''' <remarks></remarks>
    Friend Function ReceiveHandshakeWelcomeMessage() As HandshakeWelcome
        Dim retval As New HandshakeWelcome()
        GetReceivedData(retval)
        Return retval
    End Function

    ''' <summary>
    ''' Receives the NewGameMessage, a type of RegularMessage object.
    ''' </summary>
    ''' <param name="addTimeToAnswer">Additional time to answer if intelligent.</param>
    ''' <returns>The NewGameMessage object.</returns>
    ''' <remarks></remarks>
    Friend Function ReceiveNewGameMessage(ByVal addTimeToAnswer As TimeForAnswer) _
        As NewGameMessage
        Dim retval As New NewGameMessage()
        GetReceivedData(retval, addTimeToAnswer)
        Return retval
    End Function

    ''' <summary>
    ''' Receives the PlayerInfoMessage, a type of RegularMessage object.
    ''' </summary>
    ''' <returns>The PlayerInfoMessage object.</returns>
    ''' <remarks></remarks>
    Friend Function ReceivePlayerInfoMessage() As PlayerInfoMessage
        Dim retval As New PlayerInfoMessage()
        GetReceivedData(retval)
        Return retval
    End Function

    ''' <summary>
    ''' Receives the PlayerTimedOutOkMessage, an intermediate answer.
    ''' </summary>
    ''' <returns>The PlayerTimedOutOkMessage object.</returns>
    ''' <remarks></remarks>
    Friend Function ReceivePlayerTimedOutOkMessage() As PlayerTimedOutOkMessage
        Dim retval As New PlayerTimedOutOkMessage()
        ' The cast selects the IntermediateAnswer overload of GetReceivedData, which waits on the
        ' intermediate queue rather than the regular one.
        GetReceivedData(CType(retval, IntermediateAnswer))
        Return retval
    End Function

    ''' <summary>
    ''' Receives the ShowAnswerMessage, a type of RegularMessage object.
    ''' </summary>
    ''' <returns>The ShowAnswerMessage object.</returns>
    ''' <remarks></remarks>
    Friend Function ReceiveShowAnswerMessage() As ShowAnswerMessage
        Dim retval As New ShowAnswerMessage()
        GetReceivedData(retval)
        Return retval
    End Function

    ''' <summary>
    ''' Receives the ShowQuestionMessage, a type of RegularMessage object.
    ''' </summary>
    ''' <returns>The ShowQuestionMessage object.</returns>
    ''' <remarks></remarks>
    Friend Function ReceiveShowQuestionMessage() As ShowQuestionMessage
        Dim retval As New ShowQuestionMessage()
        GetReceivedData(retval)
        Return retval
    End Function

    ''' <summary>
    ''' Receives the WinnerMessage, a type of RegularMessage object.
    ''' </summary>
    ''' <returns>The WinnerMessage object.</returns>
    ''' <remarks></remarks>
    Friend Function ReceiveWinnerMessage() As WinnerMessage
        Dim retval As New WinnerMessage()
        GetReceivedData(retval)
        Return retval
    End Function

    ''' <summary>
    ''' Repairs the input stream after a manual check or fold.
    ''' </summary>
    ''' <remarks>This is necessary as it adds a faked ACTION_ANSWER message to the queue.</remarks>
    Friend Sub FakeCheckFold(ByVal inDecision As Decision)
        ' The decision name is queued as if it had come from the peer, so the next regular receive
        ' returns it without waiting for the network.
        AddRegularMessageToListSynch(New String() {inDecision.Name})
    End Sub

    ''' <summary>
    ''' The normal Dispose structure. Use all things you need this object for ***before*** this method.<br></br>
    ''' When using this structure you must not touch the pointers in any other thread!
    ''' </summary>
    ''' <param name="disposing">If false, then the finalizer was called; Else the function was called directly.</param>
    ''' <remarks></remarks>
    Protected Sub Dispose(ByVal disposing As Boolean)
        ' A second call does nothing. After the first, the semaphores are disposed and any later
        ' wait on them throws ObjectDisposedException, so no thread may still be blocked in a
        ' receive.
        If Not _alreadyDisposed Then
            If disposing Then
                ' Managed resources only.
                If _socket IsNot Nothing Then
                    _socket.Close()
                End If
                If _timeToAnswerRegular IsNot Nothing Then
                    _timeToAnswerRegular.Dispose()
                End If
                If _timeToAnswerIntermediate IsNot Nothing Then
                    _timeToAnswerIntermediate.Dispose()
                End If
                If _asynchReceiver IsNot Nothing Then
                    _asynchReceiver.Dispose()
                End If
                If _intermediateAnswersArrivedSemaphore IsNot Nothing Then
                    _intermediateAnswersArrivedSemaphore.Dispose()
                End If
                If _regularMessagesArrivedSemaphore IsNot Nothing Then
                    _regularMessagesArrivedSemaphore.Dispose()
                End If

            End If
        End If
        _alreadyDisposed = True
    End Sub

    ''' <summary>
    ''' Just a stupid boolean variable needed for the dispose method structure.
    ''' </summary>
    ''' <remarks></remarks>
    Private _alreadyDisposed As Boolean

    ''' <summary>
    ''' For explicit deletion of all managed resources if they exist.
    ''' ######NO ACCESS TO OBJECT ANY MORE WILL BE ALLOWED######
    ''' </summary>
    Friend Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
    End Sub
End Class
End Namespace

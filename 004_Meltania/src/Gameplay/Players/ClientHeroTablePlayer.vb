' Checks the server's end-of-hand messages against this client's own table state for the player
' seated at this machine, and answers the server's showdown questions. Each receive or send goes
' through MyClientTableLogic.SenderAndReceiver. Any no-answer, invalid-answer, receive or send
' failure is rethrown as ClientOutOfSynchException, keeping the original as the inner exception,
' so callers handle a single desync type. Values are checked before anything is acknowledged: an
' OK is sent only after every comparison passes, so a mismatch throws without sending it. Pocket
' changes also refresh the hand-luck display once both cards are known.
Imports System.Globalization
Imports Meltania.Gameplay.EventArguments

Namespace Gameplay.Players
Friend MustInherit Class ClientHeroTablePlayer
    Inherits OnlineTablePlayer


    Friend Sub New(ByVal inConnectedPlayer As ConnectedPlayer, ByVal inSeatNumber As Integer, ByVal inTable As TableLogic)
        MyBase.New(inConnectedPlayer, inSeatNumber, inTable)
    End Sub
    ''' <summary>
    ''' Mucking and showing as the uncontested winner both go through OpenMyCards, differing only in
    ''' the flag they pass.
    ''' </summary>
    Protected Overrides Sub MuckMyCards()
        OpenMyCards(True)
    End Sub
    Protected Overrides Sub ShowUncontestedWinnerCards()
        OpenMyCards(False)
    End Sub
    ''' <summary>
    ''' Opens a new picture box of a poker card and flies it into the gamescreen.
    ''' </summary>
    ''' <param name="inWhich">which pocket card</param>
    Friend Overrides Sub FlyInPocketCard(ByVal inWhich As Integer, ByVal inOpenHandedCheat As Boolean)
        ' A folded seat or a seat that is not playing gets no card image. This method returns
        ' before GetPocket is read.
        If GetStateOfPlayer = Enums.StateOfPlayer.Folded Or GetStateOfPlayer = Enums.StateOfPlayer.Doesntplay Then Exit Sub
        OnFlyInCardImage(Me, New PlayerTwoIntegersImageEventArgs(SeatNumber, inWhich, 2, GetPocket(inWhich).Image))
    End Sub

    ''' <summary>
    ''' Waits for the winner message and checks it against the real winner and his amount
    ''' </summary>
    ''' <param name="inWinMoneyPerPlayer">amount the winner wins</param>
    ''' <param name="inRealWinner">the real winner</param>
    Friend Sub ReceiveWinnerMessage(ByVal inWinMoneyPerPlayer As Integer, ByVal inRealWinner As TablePlayer)
        ' The message is read first and compared afterwards, so the transport exceptions and the
        ' content mismatches both end as ClientOutOfSynchException.
        Dim winningMessage As Gameplay.OnlineMessages.WinnerMessage
        Try
            winningMessage = MyClientTableLogic.SenderAndReceiver.ReceiveWinnerMessage
        Catch ex As Exceptions.NoAnswerException
            Throw New Exceptions.ClientOutOfSynchException(ex.Message, ex)
        Catch ex As Exceptions.InvalidRemoteAnswerException
            Throw New Exceptions.ClientOutOfSynchException(ex.Message, ex)
        Catch ex As Exceptions.ReceiveFailedException
            Throw New Exceptions.ClientOutOfSynchException(ex.Message, ex)
        End Try
        ' The winner is matched by name and then by amount. For example, a message naming the
        ' right player with 150 when inWinMoneyPerPlayer is 100 fails on the second check, with
        ' "WINNER", 150 and 100 as the format arguments.
        If winningMessage.WinnerPlayer <> inRealWinner.NameofPlayer Then Throw New Exceptions.ClientOutOfSynchException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesRecWrongPlayer, "WINNER", winningMessage.WinnerPlayer, inRealWinner.NameofPlayer))
        If winningMessage.WinAmount <> inWinMoneyPerPlayer Then Throw New Exceptions.ClientOutOfSynchException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesWrongAmount, "WINNER", Convert.ToString(winningMessage.WinAmount, CultureInfo.InvariantCulture), Convert.ToString(inWinMoneyPerPlayer, CultureInfo.InvariantCulture)))
        Try
            ' The OK confirms the winner only after both checks passed. A failed send is treated
            ' as a desync as well.
            MyClientTableLogic.SenderAndReceiver.SendOkMessage()
        Catch ex As Exceptions.SendFailedException
            Throw New Exceptions.ClientOutOfSynchException(ex.Message, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Waits for GameOverMessage and checks it against the winning player and his stack
    ''' </summary>
    ''' <param name="inLastPlayerLeft">real winner</param>
    Friend Overrides Sub ReceivegameOverMessage(ByVal inLastPlayerLeft As TablePlayer)
        Dim gameOverMessage As OnlineMessages.GameOverMessage
        Try
            gameOverMessage = MyClientTableLogic.SenderAndReceiver.ReceiveGameOverMessage()
        Catch ex As Exceptions.NoAnswerException
            Throw New Exceptions.ClientOutOfSynchException(ex.Message, ex)
        Catch ex As Exceptions.InvalidRemoteAnswerException
            Throw New Exceptions.ClientOutOfSynchException(ex.Message, ex)
        Catch ex As Exceptions.ReceiveFailedException
            Throw New Exceptions.ClientOutOfSynchException(ex.Message, ex)
        End Try
        ' The real winner is inLastPlayerLeft, and the expected amount is that player's current
        ' Stack. The stack must therefore already hold the final winnings before this method is
        ' called.
        If gameOverMessage.WinningPlayer <> inLastPlayerLeft.NameofPlayer Then Throw New Exceptions.ClientOutOfSynchException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesRecWrongPlayer, "GAMEOVER", gameOverMessage.WinningPlayer, inLastPlayerLeft.NameofPlayer))
        If gameOverMessage.AmountOfWinner <> inLastPlayerLeft.Stack Then Throw New Exceptions.ClientOutOfSynchException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesWrongAmount, "GAMEOVER", Convert.ToString(gameOverMessage.AmountOfWinner, CultureInfo.InvariantCulture), Convert.ToString(inLastPlayerLeft.Stack, CultureInfo.InvariantCulture)))
        Try
            MyClientTableLogic.SenderAndReceiver.SendOkMessage()
        Catch ex As Exceptions.SendFailedException
            Throw New Exceptions.ClientOutOfSynchException(ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Waits for BustedMessage and checks that it names the players that are really busted
    ''' </summary>
    ''' <param name="inRealBusted">busted players which everybody should loose</param>
    Friend Sub ReceiveBustedMessage(ByVal inRealBusted As List(Of TablePlayer))
        Dim messageAmountCheck As Integer
        Dim bustedMessage As Gameplay.OnlineMessages.BustedMessage
        Try
            bustedMessage = MyClientTableLogic.SenderAndReceiver.ReceiveBustedMessage
        Catch ex As Exceptions.NoAnswerException
            Throw New Exceptions.ClientOutOfSynchException(ex.Message, ex)
        Catch ex As Exceptions.InvalidRemoteAnswerException
            Throw New Exceptions.ClientOutOfSynchException(ex.Message, ex)
        Catch ex As Exceptions.ReceiveFailedException
            Throw New Exceptions.ClientOutOfSynchException(ex.Message, ex)
        End Try
        ' The counts are compared first. The loop below only proves that each real busted player
        ' appears in the message, so together the two checks require the same set of names.
        If bustedMessage.NamesOfBustedPlayers.Count <> inRealBusted.Count Then Throw New Exceptions.ClientOutOfSynchException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesWrongNrPlayers, "BUSTED", Convert.ToString(bustedMessage.NamesOfBustedPlayers.Count, CultureInfo.InvariantCulture), Convert.ToString(inRealBusted.Count, CultureInfo.InvariantCulture)))
        ' Each real busted player adds at most one to the counter, because the inner loop exits on
        ' the first match. For example, real {A, B} and a message {B, C} pass the count check (2 =
        ' 2) but reach only 1, which throws errMesWrongBusted.
        For Each bustedoP As TablePlayer In inRealBusted
            For Each name As String In bustedMessage.NamesOfBustedPlayers
                ' Names are compared with String.Equals, which is an ordinal, case-sensitive
                ' match.
                If name.Equals(bustedoP.NameofPlayer) Then
                    messageAmountCheck += 1
                    Exit For
                End If
            Next
        Next
        If messageAmountCheck <> inRealBusted.Count Then Throw New Exceptions.ClientOutOfSynchException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errMesWrongBusted, "BUSTED"))
        ' This OK is wrapped, so a SendFailedException here reaches the caller as ClientOutOfSynchException.
        Try
            MyClientTableLogic.SenderAndReceiver.SendOkMessage()
        Catch ex As Exceptions.SendFailedException
            Throw New Exceptions.ClientOutOfSynchException(ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Waits for ShowquestionMessage, answers that I show my cards, shows them and returns them
    ''' </summary>
    ''' <param name="inLanguageString">language for the outputs</param>
    ''' <returns>my cards</returns>
    Friend Overrides Function SendreceiveShowQuMessage(ByVal inLanguageString As Common.LanguageStrings) As Common.Card()
        Try
            ' The server's show question must arrive before this seat's own cards are sent back.
            ' Both calls share one Try, so a failure in either becomes a desync.
            MyClientTableLogic.SenderAndReceiver.ReceiveShowQuestionMessage()
            MyClientTableLogic.SenderAndReceiver.SendShowdownMessageShow(Me)
        Catch ex As Exceptions.NoAnswerException
            Throw New Exceptions.ClientOutOfSynchException(ex.Message, ex)
        Catch ex As Exceptions.InvalidRemoteAnswerException
            Throw New Exceptions.ClientOutOfSynchException(ex.Message, ex)
        Catch ex As Exceptions.SendFailedException
            Throw New Exceptions.ClientOutOfSynchException(ex.Message, ex)
        Catch ex As Exceptions.ReceiveFailedException
            Throw New Exceptions.ClientOutOfSynchException(ex.Message, ex)
        End Try
        ' The cards are revealed locally only after the show message was sent. If the exchange
        ' fails, the exception leaves before anything is shown.
        Return Me.ShowMyCards(inLanguageString)
    End Function

    ''' <summary>
    ''' Sets a card in one pocket
    ''' </summary>
    ''' <param name="inCard">card to put in pocket</param>
    ''' <param name="inWhichPocket">pocket 0 or 1</param>
    Friend Overrides Sub SetPocket(ByVal inCard As Common.Card, ByVal inWhichPocket As Integer)
        ' The base stores the card first, so GetPocket below already sees the new card.
        MyBase.SetPocket(inCard, inWhichPocket)
        ' Update the luck percentage if we have 2 pocket cards
        If inWhichPocket = 1 AndAlso GetPocket(0).Number(True) <> -1 AndAlso _
            GetPocket(1).Number(True) <> -1 Then UpdateMyPocketLuck()
    End Sub

    Protected ReadOnly Property MyClientTableLogic As ClientTableLogic
        Get
            ' DirectCast requires the table passed to the constructor to be a ClientTableLogic.
            ' Otherwise every network call in this class fails with InvalidCastException.
            Return DirectCast(TableLogic, ClientTableLogic)
        End Get
    End Property
End Class
End Namespace

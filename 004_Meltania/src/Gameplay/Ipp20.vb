' Translates game events into the space-separated text lines of the IPP poker protocol, and turns
' received lines back into typed message objects. Each Make...String method builds one outgoing
' line from players, cards, decisions or amounts; integers are written through Int2String or an
' invariant-culture conversion. PrepareMessage is the inbound path. It strips control characters,
' splits on spaces and tabs, and dispatches on the first token (and, for OK and FROM, on a later
' one). The result is a concrete message, an InvalidMessage, or a PreparedMessage holding the raw
' tokens. The two Validate methods then check messages against what the caller expected, leaving
' the field rules to the message classes.
Imports Meltania.Gameplay.Decisions
Imports Meltania.Gameplay.Players
Imports Meltania.Gameplay.OnlineMessages
Imports Meltania.Common
Imports Meltania.Common.Module1
Imports System.Globalization
Namespace Gameplay
''' <summary>
''' Holds no fields besides the two constants, so one instance carries no per-connection state. Each
''' Make, Validate and Prepare method is Private and is reached only through the IPokerProtocol
''' interface.
''' </summary>
Friend Class Ipp20
    Implements IPokerProtocol


#Region "Constants"
    ''' <summary>
    ''' Used in the handshake, which gives "IPP 2.0 MeltaNia's_Poker_Suite_1.0". Info has no spaces,
    ''' so it stays a single word when the receiver splits on spaces.
    ''' </summary>
    Friend Const Version As String = "2.0"
    Friend Const Info As String = "MeltaNia's_Poker_Suite_1.0"

#End Region


#Region "MakeStrings-Methods"

#Region "Kickedout"

    ''' <summary>
    ''' The reason is appended as is, but PrepareMessage's KICKEDOUT case reads back only the word
    ''' after the player name. For example, "KICKEDOUT P1 too slow" arrives as P1 with the reason
    ''' "too".
    ''' </summary>
    Private Function MakeKickedOutString(ByVal inPlayerName As String, ByVal inReason As String) As String Implements IPokerProtocol.MakeKickedOutString
        Return "KICKEDOUT " & inPlayerName & " " & inReason
    End Function

#End Region
#Region "Actionmessages"

    ''' <summary>
    ''' Amounts are converted with the invariant culture, so digits and sign do not depend on the
    ''' machine's locale; 50 gives "ACTION? BLIND 50".
    ''' </summary>
    Private Function MakeBetmessageActionQuBlindString(ByVal inBlindAmount As Integer) As String Implements IPokerProtocol.MakeBetmessageActionQuBlindString
        Return "ACTION? BLIND " & Convert.ToString(inBlindAmount, CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' The reply echoes the same blind amount, so 50 gives "OK BLIND 50".
    ''' </summary>
    Private Function MakeBetmessageAnswerActionQuBlindString(ByVal inBlindAmount As Integer) As String Implements IPokerProtocol.MakeBetmessageAnswerActionQuBlindString
        Return "OK BLIND " & Convert.ToString(inBlindAmount, CultureInfo.InvariantCulture)
    End Function

    Private Function MakeBetmessageActionQuOwingString(ByVal inOws As Integer) As String Implements IPokerProtocol.MakeBetmessageActionQuOwingString
        Return "ACTION? OWING " & Convert.ToString(inOws, CultureInfo.InvariantCulture)
    End Function
    ''' <summary>
    ''' OPEN and TAPOUT are the two answers to an owing request. OPEN carries the amount passed in,
    ''' while TAPOUT always carries the player's whole current stack.
    ''' </summary>
    Private Function MakeBetAnswerActionQuOwingOpenString(ByVal inAmount As Integer) As String Implements IPokerProtocol.MakeBetAnswerActionQuOwingOpenString
        Return "OPEN " & Int2String(inAmount)
    End Function
    Private Function MakeBetAnswerActionQuOwingTapoutString(ByVal inPlayer As TablePlayer) As String Implements IPokerProtocol.MakeBetAnswerActionQuOwingTapoutString
        Return "TAPOUT " & Int2String(inPlayer.Stack)
    End Function

    Private Function MakeBetmessageActionQuStraddleString() As String Implements IPokerProtocol.MakeBetmessageActionQuStraddleString
        Return "NOT YET IMPLEMENTED!"
    End Function
#End Region
#Region "Infomessages"

    Private Function MakeInfomessageAnteString() As String Implements IPokerProtocol.MakeInfomessageAnteString
        Return "NOT YET IMPLEMENTED!"
    End Function
#End Region


#Region "EndOfHandmessages"


    ''' <summary>
    ''' The count comes before the names so a receiver knows how many name tokens follow. Names are
    ''' joined by single spaces, so each name has to be one token to be told apart. An empty list
    ''' gives only the keyword and the count.
    ''' </summary>
    Private Function MakeEndOfHandmessageBustedString(ByVal inPlayers As List(Of TablePlayer)) As String Implements IPokerProtocol.MakeEndOfHandmessageBustedString
        Dim message As New Text.StringBuilder("BUSTED " & Int2String(inPlayers.Count))
        For Each player As TablePlayer In inPlayers
            message.Append(" " & player.NameofPlayer)
        Next
        Return message.ToString
    End Function
    ''' <summary>
    ''' The final stack is read from the player at the time of the call.
    ''' </summary>
    Private Function MakeEndOfHandmessageGameOverString(ByVal inPlayer As TablePlayer) As String Implements IPokerProtocol.MakeEndOfHandmessageGameOverString
        Return "GAMEOVER " & inPlayer.NameofPlayer & " " & Int2String(inPlayer.Stack)
    End Function
    Private Function MakeEndOfHandmessageWinnerString(ByVal inPlayer As TablePlayer, ByVal inAmount As Integer) As String Implements IPokerProtocol.MakeEndOfHandmessageWinnerString
        Return "WINNER " & inPlayer.NameofPlayer & " " & Int2String(inAmount)
    End Function
#End Region


#Region "Handshakemessages"

    ''' <summary>
    ''' The amount arrives already as a string and is inserted without conversion or checking.
    ''' </summary>
    Private Function MakeHandshakeBuyInString(ByVal nameOfPlayer As String, ByVal amount As String) As String Implements IPokerProtocol.MakeHandshakeBuyInString
        Return "BUYIN " & nameOfPlayer & " " & amount
    End Function

    Private Function MakeHandshakeIppString() As String Implements IPokerProtocol.MakeHandshakeIppString
        ' Here come all constants together. As the whole makestring-part is attended to here, all correct strings are centralized here.
        Return "IPP " & Version & " " & Info
    End Function

    ''' <summary>
    ''' Overload for a caller-supplied info text. Because PrepareMessage splits on spaces and tabs,
    ''' an inInfo containing spaces arrives on the other side as several tokens.
    ''' </summary>
    Private Function MakeHandshakeIppString(ByVal inInfo As String) As String Implements IPokerProtocol.MakeHandshakeIppString
        ' Here come all constants together. As the whole makestring-part is attended to here, all correct strings are centralized here.
        Return "IPP " & Version & " " & inInfo
    End Function

    ''' <summary>
    ''' Echoes the name carried by the received buy-in message, not a name looked up elsewhere.
    ''' </summary>
    Private Function MakeHandshakeWelcomeString(ByVal inHandshakeBuyIn As HandshakeBuyInMessage) As String Implements IPokerProtocol.MakeHandshakeWelcomeString
        Return "WELCOME " & inHandshakeBuyIn.NameOfPlayer
    End Function
#End Region
#Region "ChatMessage"
    ''' <summary>
    ''' The text is appended unchanged. On receipt, PrepareMessage hands the whole token array,
    ''' keyword included, to ChatMessage.
    ''' </summary>
    Private Function MakeChatMessageString(ByVal inMessage As String) As String Implements IPokerProtocol.MakeChatMessageString
        Return "CHAT " & inMessage
    End Function

    ''' <summary>
    ''' Relayed chat puts CHAT as the third token, which is exactly what PrepareMessage's FROM
    ''' branch tests. At least one word must follow CHAT for the line to come back as a
    ''' ChatFromMessage.
    ''' </summary>
    Private Function MakeChatFromMessageString(ByVal fromWhom As Players.TablePlayer, ByVal inMessage As String) As String Implements IPokerProtocol.MakeChatFromMessageString
        Return "FROM " & fromWhom.NameofPlayer & " CHAT " & inMessage
    End Function

#End Region
#Region "Infomessages"

    Private Function MakeInfomessageButtonString(ByVal inDealer As TablePlayer) As String Implements IPokerProtocol.MakeInfomessageButtonString
        Return "BUTTON " & inDealer.NameofPlayer
    End Function
    Private Function MakeInfomessageDealString(ByVal inPlayer As TablePlayer) As String Implements IPokerProtocol.MakeInfomessageDealString
        ' Both pocket cards are written by Name, so the player must already hold two pockets;
        ' GetPockets is called once for each card.
        Return "DEAL " & inPlayer.GetPockets()(0).Name & " " & inPlayer.GetPockets()(1).Name
    End Function
    ''' <summary>
    ''' Overload taking ready-made text after the name. The Decision overload below produces the
    ''' same shape from the decision's Name: a DecisionRaise of 40 gives "FROM P1 RAISE 40", and a
    ''' DecisionCall adds the owed amount after CALL.
    ''' </summary>
    Private Function MakeInfomessageFromDecisionString(ByVal fromWhom As Players.TablePlayer, ByVal message As String) As String Implements IPokerProtocol.MakeInfomessageFromDecisionString
        Return "FROM " & fromWhom.NameofPlayer & " " & message
    End Function
    Private Function MakeInfomessageFromBlindString(ByVal fromWhom As Players.TablePlayer, ByVal inBlind As Integer) As String Implements IPokerProtocol.MakeInfomessageFromBlindString
        Return "FROM " & fromWhom.NameofPlayer & " BLIND " & Int2String(inBlind)
    End Function
    ''' <summary>
    ''' CHECK and FOLD decisions contribute a single word, while CALL and RAISE contribute a word
    ''' followed by a number.
    ''' </summary>
    Private Function MakeInfomessageFromDecisionString(ByVal fromWhom As Players.TablePlayer, ByVal inDecsion As Decision) As String Implements IPokerProtocol.MakeInfomessageFromDecisionString
        Return "FROM " & fromWhom.NameofPlayer & " " & inDecsion.Name
    End Function
    Private Function MakeInfomessageNewgameString(ByVal inSb As Integer, ByVal inBb As Integer, ByVal inNrPlayers As Integer) As String Implements IPokerProtocol.MakeInfomessageNewgameString
        ' Fields follow in the order game type, small blind, big blind and player count; the game
        ' type is always HOLDEM.
        Return "NEWGAME HOLDEM " & Int2String(inSb) & " " & _
            Convert.ToString(inBb, CultureInfo.InvariantCulture) & " " & Int2String(inNrPlayers)
    End Function

    ''' <summary>
    ''' Takes the name from the ConnectedPlayer, not a TablePlayer, so it can be sent before a seat
    ''' exists.
    ''' </summary>
    Private Function MakeInfomessagePlayerString(ByVal inConnectedPlayer As ConnectedPlayer, ByVal inBuyIn As Integer) As String Implements IPokerProtocol.MakeInfomessagePlayerString
        Return "PLAYER " & inConnectedPlayer.Name & " " & Int2String(inBuyIn)
    End Function
#End Region

#Region "Miscmessages"
    Private Function MakeMiscPlayerTimedoutString(ByVal inTablePlayer As Players.TablePlayer) As String Implements IPokerProtocol.MakeMiscPlayerTimedoutString
        Return "PLAYERTIMEDOUT " & inTablePlayer.NameofPlayer
    End Function
    Private Function MakeMiscQuitString(ByVal inTablePlayer As Players.TablePlayer) As String Implements IPokerProtocol.MakeMiscQuitString
        Return "QUIT " & inTablePlayer.NameofPlayer
    End Function
#End Region


#Region "Showdownmessages"
    ''' <summary>
    ''' BEAT? and SHOW? are bare questions. The answers built below are NO, or YES followed by the
    ''' two pocket cards.
    ''' </summary>
    Private Function MakeShowdownmessageBeatQuString() As String Implements IPokerProtocol.MakeShowdownmessageBeatQuString
        Return "BEAT?"
    End Function

    ''' <summary>
    ''' Yields only the two pocket card names with no keyword. MakeShowdownmessageBeatYesString puts
    ''' YES in front of the same pair.
    ''' </summary>
    Private Function MakeShowdownmessageShowString(ByVal inPlayer As TablePlayer) As String Implements IPokerProtocol.MakeShowdownmessageShowString
        ' Don't make a showdown-message and somehow give it back, as it uses a whole object's capacities just for two ints.
        Return inPlayer.GetPocket(0).Name & " " & inPlayer.GetPocket(1).Name
    End Function

    Private Function MakeShowdownmessageShowQuString() As String Implements IPokerProtocol.MakeShowdownmessageShowQuString
        Return "SHOW?"
    End Function

    Private Function MakeShowdownmessageBeatNoString() As String Implements IPokerProtocol.MakeShowdownmessageBeatNoString
        Return "NO"
    End Function

    Private Function MakeShowdownmessageBeatYesString(ByVal inPlayer As TablePlayer) As String Implements IPokerProtocol.MakeShowdownmessageBeatYesString
        Return "YES " & inPlayer.GetPocket(0).Name & " " & inPlayer.GetPocket(1).Name
    End Function

#End Region


#Region "Movemessages"

    ''' <summary>
    ''' Board cards are indexed in dealing order: 0 to 2 form the flop, 3 the turn and 4 the river.
    ''' Each method therefore needs the bridge to hold at least that many cards.
    ''' </summary>
    Private Function MakeFlopString(ByVal inBridge As Bridge) As String Implements IPokerProtocol.MakeFlopString
        Return "FLOP " & inBridge.GetBridgeCard(0).Name & " " & inBridge.GetBridgeCard(1).Name & _
               " " & inBridge.GetBridgeCard(2).Name
    End Function

    Private Function MakeTurnString(ByVal inBridge As Bridge) As String Implements IPokerProtocol.MakeTurnString
        Return "TURN " & inBridge.GetBridgeCard(3).Name
    End Function

    Private Function MakeRiverString(ByVal inBridge As Bridge) As String Implements IPokerProtocol.MakeRiverString
        Return "RIVER " & inBridge.GetBridgeCard(4).Name
    End Function

#End Region

    ''' <summary>
    ''' A Nothing card array yields NO. Otherwise the line reads YES followed by the first two
    ''' cards, so a shown array needs at least two entries.
    ''' </summary>
    Private Function MakeInfomessageFromShowMuckString(ByVal fromWhom As Players.TablePlayer, ByVal inCards As Common.Card()) As String Implements IPokerProtocol.MakeInfomessageFromShowMuckString
        If inCards Is Nothing Then
            Return "FROM " & fromWhom.NameofPlayer & " NO"
        Else
            Return "FROM " & fromWhom.NameofPlayer & " YES " & inCards(0).Name & " " & inCards(1).Name
        End If
    End Function
#End Region

#Region "ValidateMessage-Methods"
    ''' <summary>
    ''' The received tokens pass through RegularMessage.CheckForManualMessages before the expected
    ''' message validates them. The return value is whatever Validate gives back.
    ''' </summary>
    Private Function ValidateRegularMessage(ByVal inMessage As String(), ByVal expectedMessage As RegularMessage) As RegularMessage Implements IPokerProtocol.ValidateRegularMessage
        RegularMessage.CheckForManualMessages(inMessage)
        Return expectedMessage.Validate(inMessage)
    End Function

    ''' <summary>
    ''' The expected message decides, and the received one is only its argument, so the comparison
    ''' rules live in the IntermediateMessage classes.
    ''' </summary>
    Private Function ValidateIntermediateMessage(ByVal recIntermediateMessage As IntermediateMessage, _
                                         ByVal expectedMessage As IntermediateMessage) As Boolean Implements IPokerProtocol.ValidateIntermediateMessage
        Return expectedMessage.Validate(recIntermediateMessage)
    End Function

#End Region
#Region "Preparemessage"
    ''' <summary>
    ''' Checks the type of RawMessage to be returned or to be used.
    ''' </summary>
    ''' <param name="inMessageToCheck">New incoming message which has to be checked.</param>
    ''' <returns>A prepared message with the checked RawMessage.</returns>
    ''' <remarks></remarks>
    Private Function PrepareMessage(ByVal inMessageToCheck As String) As PreparedMessage Implements IPokerProtocol.PrepareMessage

        ' Spaces and tabs are the only separators, and runs of them produce empty tokens. For
        ' example, "OK  CHAT" with two spaces splits into OK, an empty string and CHAT, and falls
        ' into the invalid case.
        Dim whitespaces As Char() = {ChrW(32), ChrW(9)}


        ' Line endings, NUL, backspace and vertical tab are removed before splitting. This way
        ' "LOGOFF" followed by CR LF still becomes the single token LOGOFF and passes the
        ' exact-length check.
        inMessageToCheck = inMessageToCheck.Replace(ChrW(13), String.Empty)
        inMessageToCheck = inMessageToCheck.Replace(ChrW(10), String.Empty)
        inMessageToCheck = inMessageToCheck.Replace(ChrW(0), String.Empty)
        inMessageToCheck = inMessageToCheck.Replace(ChrW(8), String.Empty)
        inMessageToCheck = inMessageToCheck.Replace(ChrW(11), String.Empty)
        Dim splitted As String()
        splitted = inMessageToCheck.Split(whitespaces)


        If splitted.Length = 0 Then
            ' If it is sent there'll be at worst really many whitespaces, even so, an error is reported later on.
            Return New PreparedMessage(New InvalidMessage(MakeStringFromSplitted(splitted)))
        End If
        ' Dispatch is on the first token. Fixed-format commands check their exact token count, and
        ' a mismatch becomes an InvalidMessage built from MakeStringFromSplitted of the tokens.
        Select Case splitted(0)
            Case "LOGOFF"
                If splitted.Length = 1 Then
                    Return New PreparedMessage(New LogOffMessage())
                Else
                    Return New PreparedMessage(New InvalidMessage(MakeStringFromSplitted(splitted)))
                End If

            Case "PLAYERTIMEDOUT"
                If splitted.Length = 2 Then
                    Return New PreparedMessage(New PlayerTimedOutMessage(splitted(1)))
                Else
                    Return New PreparedMessage(New InvalidMessage(MakeStringFromSplitted(splitted)))
                End If

            Case "KICKEDOUT"
                ' At least three tokens are required; words after the reason are accepted but not
                ' used.
                If splitted.Length >= 3 Then
                    Return New PreparedMessage(New KickedOutMessage(splitted(1), splitted(2)))
                Else
                    Return New PreparedMessage(New InvalidMessage(MakeStringFromSplitted(splitted)))
                End If

            ' There is no length check, so even a bare CHAT yields a ChatMessage.
            Case "CHAT"
                ' ChatMessage is used for any mandatory plain message without message typing at the beginning, 
                ' as for example the chat message used in an advice/matched-note to give it back to the recipient.
                Return New PreparedMessage(New ChatMessage(splitted))

            Case "OK"
                ' It doesn't contain information, if it's OK NAME <...>, on what it refers too, this will be realised by the recieving server.
                If splitted.Length >= 2 Then
                    ' Only OK CHAT, OK PLAYERTIMEDOUT and OK KICKEDOUT are recognised here, each
                    ' exactly two tokens long; any other second word becomes an InvalidMessage.
                    Select Case splitted(1)
                        Case "CHAT"
                            If splitted.Length = 2 Then
                                Return New PreparedMessage(New ChatOkMessage())
                            Else
                                Return New PreparedMessage(New InvalidMessage(MakeStringFromSplitted(splitted)))
                            End If
                        Case "PLAYERTIMEDOUT"
                            If splitted.Length = 2 Then
                                Return New PreparedMessage(New PlayerTimedOutOkMessage())
                            Else
                                Return New PreparedMessage(New InvalidMessage(MakeStringFromSplitted(splitted)))
                            End If
                        Case "KICKEDOUT"
                            If splitted.Length = 2 Then
                                Return New PreparedMessage(New KickedOutOkMessage())
                            Else
                                Return New PreparedMessage(New InvalidMessage(MakeStringFromSplitted(splitted)))
                            End If
                        Case Else
                            Return New PreparedMessage(New InvalidMessage(MakeStringFromSplitted(splitted)))
                    End Select

                Else
                    ' A lone OK is passed on as raw tokens instead of being classified.
                    Return New PreparedMessage(splitted)
                End If
            Case "FROM"
                ' Tested first because splitted(2) below would otherwise be out of range; "FROM
                ' P1" alone is invalid.
                If splitted.Length < 3 Then
                    Return New PreparedMessage(New InvalidMessage(MakeStringFromSplitted(splitted)))
                End If

                Select Case splitted(2)
                        ' FROM NAME CHAT message, has to be covered as fundamental.
                    Case "CHAT"
                        If splitted.Length >= 4 Then
                            Return New PreparedMessage(New ChatFromMessage(splitted))
                        Else
                            Return New PreparedMessage(New InvalidMessage(MakeStringFromSplitted(splitted)))
                        End If

                        ' All other FROM NAME ... messages.
                    Case Else
                        ' Other FROM lines, such as "FROM P1 RAISE 40" from
                        ' MakeInfomessageFromDecisionString, stay raw tokens.
                        Return New PreparedMessage(splitted)
                End Select

                ' FROM NAME ... messages. For SHOW YES and Show NO messages there comes a third param which is checked during the method.

            Case "manualstop", "noanswer", "receivefailed"
                ' And error is sent to a server which has to tell several other servers, in those several clients have to be notified,
                ' that someone dropped. The error message is just chosen as default one.
                Return New PreparedMessage(New InvalidMessage(MakeStringFromSplitted(splitted)))
            ' Unknown keywords are not rejected here. They go out as raw tokens, leaving the
            ' decision to whoever validates them.
            Case Else
                Return New PreparedMessage(splitted)
        End Select
    End Function
#End Region
End Class
End Namespace

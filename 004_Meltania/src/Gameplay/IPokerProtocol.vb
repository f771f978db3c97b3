' Declares the contract for turning game events into outgoing protocol text and for checking text
' that comes back. Each Make function takes table objects, cards or amounts and returns one
' string, grouped by the phase of a hand: handshake, info, chat, board, betting, showdown, end of
' hand and misc. The Validate functions and PrepareMessage work the other way, taking received
' text and comparing it against an expected message type. Game code depends only on this
' interface, so the concrete protocol class can be replaced without touching callers.
Imports Meltania.Enums

''' <summary>
''' What a poker protocol class should be able to do
''' </summary>
Namespace Gameplay
  ''' <summary>
  ''' Friend, so only code inside this assembly can use or implement it.
  ''' </summary>
  Friend Interface IPokerProtocol

#Region "Make string methods"


#Region "handshake"

    ''' <summary>
    ''' When timed out...
    ''' </summary>
    Function MakeKickedOutString(ByVal inPlayerName As String,
                               ByVal inReason As String) As String

    ''' <summary>
    ''' Overloaded with the parameterless form below; this one carries an extra info text.
    ''' </summary>
    Function MakeHandshakeIppString(ByVal inInfo As String) As String

    Function MakeHandshakeIppString() As String
    ''' <summary>
    ''' The amount is a String here, unlike the Integer amounts elsewhere, so any number must be
    ''' converted before the call.
    ''' </summary>
    Function MakeHandshakeBuyInString(ByVal nameOfPlayer As String,
                                      ByVal amount As String) As String
    ''' <summary>
    ''' Server sends the welcome message to the players
    ''' </summary>
    Function MakeHandshakeWelcomeString(ByVal inHandshakeBuyIn As OnlineMessages.HandshakeBuyInMessage) As String

#End Region

#Region "Infomessage"

    ''' <summary>
    ''' Announces a new game with both blind sizes and the number of players.
    ''' </summary>
    Function MakeInfomessageNewgameString(ByVal inSb As Integer,
                                       ByVal inBb As Integer,
                                       ByVal inNrPlayers As Integer) As String

    Function MakeInfomessagePlayerString(ByVal inConnectedPlayer As Gameplay.Players.ConnectedPlayer,
                                           ByVal inBuyIn As Integer) As String

    Function MakeInfomessageButtonString(ByVal inDealer As Gameplay.Players.TablePlayer) As String

    Function MakeInfomessageAnteString() As String

    Function MakeInfomessageDealString(ByVal inPlayer As Gameplay.Players.TablePlayer) As String

    ''' <summary>
    ''' Overloaded: this form sends free text as the decision, the next one builds it from a
    ''' Decision object.
    ''' </summary>
    Function MakeInfomessageFromDecisionString(ByVal fromWhom As Players.TablePlayer,
                                               ByVal message As String) As String

    Function MakeInfomessageFromDecisionString(ByVal fromWhom As Gameplay.Players.TablePlayer,
                                               ByVal inDecsion As Gameplay.Decisions.Decision) As String

    ''' <summary>
    ''' Cards shown or mucked are passed as an array, so one call covers the whole hand.
    ''' </summary>
    Function MakeInfomessageFromShowMuckString(ByVal fromWhom As Gameplay.Players.TablePlayer,
                                               ByVal inCards As Common.Card()) As String

    Function MakeInfomessageFromBlindString(ByVal fromWhom As Players.TablePlayer,
                                               ByVal inBlind As Integer) As String

#End Region

#Region "Chatmessage"
    Function MakeChatMessageString(ByVal inMessage As String) As String

    Function MakeChatFromMessageString(fromWhom As Gameplay.Players.TablePlayer,
                                       inMessage As String) As String

#End Region

#Region "board"

    ''' <summary>
    ''' Flop, turn and river each take the whole Bridge rather than the new cards, so the
    ''' implementation picks which of its cards belong to that street.
    ''' </summary>
    Function MakeFlopString(ByVal inBridge As Common.Bridge) As String

    Function MakeTurnString(ByVal inBridge As Common.Bridge) As String

    Function MakeRiverString(ByVal inBridge As Common.Bridge) As String

#End Region

#Region "Betting string"


    ''' <summary>
    ''' Question and answer for a blind share the same amount parameter, so both sides can be
    ''' checked against each other.
    ''' </summary>
    Function MakeBetmessageActionQuBlindString(ByVal inBlindAmount As Integer) As String

    Function MakeBetmessageAnswerActionQuBlindString(ByVal inBlindAmount As Integer) As String

    Function MakeBetmessageActionQuStraddleString() As String

    Function MakeBetmessageActionQuOwingString(ByVal inOws As Integer) As String

    ''' <summary>
    ''' An owed amount is answered either with an amount to open or, in the next method, with a
    ''' tapout naming the player.
    ''' </summary>
    Function MakeBetAnswerActionQuOwingOpenString(ByVal inAmount As Integer) As String

    Function MakeBetAnswerActionQuOwingTapoutString(ByVal inPlayer As Gameplay.Players.TablePlayer) As String

#End Region

#Region "Showdown string"

    ''' <summary>
    ''' Showdown runs as a question followed by answers; only the positive beat answer names a
    ''' player.
    ''' </summary>
    Function MakeShowdownmessageShowQuString() As String

    Function MakeShowdownmessageShowString(ByVal inPlayer As Gameplay.Players.TablePlayer) As String


    Function MakeShowdownmessageBeatQuString() As String


    Function MakeShowdownmessageBeatNoString() As String

    Function MakeShowdownmessageBeatYesString(ByVal inPlayer As Gameplay.Players.TablePlayer) As String

#End Region

#Region "End of Hand"

    Function MakeEndOfHandmessageWinnerString(ByVal inPlayer As Gameplay.Players.TablePlayer,
                                             ByVal inAmount As Integer) As String

    ''' <summary>
    ''' Takes a list, so several players busted in the same hand fit in one message.
    ''' </summary>
    Function MakeEndOfHandmessageBustedString(ByVal inPlayers As List(Of Gameplay.Players.TablePlayer)) As String

    Function MakeEndOfHandmessageGameOverString(ByVal inPlayer As Gameplay.Players.TablePlayer) As String


#End Region


#Region "Misc"

    Function MakeMiscPlayerTimedoutString(ByVal inTablePlayer As Gameplay.Players.TablePlayer) As String
    Function MakeMiscQuitString(ByVal inTablePlayer As Gameplay.Players.TablePlayer) As String
#End Region
#End Region

#Region "Validate strings"

    ''' <summary>
    ''' Receives the message already split into parts and returns a RegularMessage, whereas the
    ''' intermediate check below only answers true or false.
    ''' </summary>
    Function ValidateRegularMessage(ByVal inMessage As String(),
                                    expectedMessage As OnlineMessages.RegularMessage) As OnlineMessages.RegularMessage

    Function ValidateIntermediateMessage(ByVal recIntermediateMessage As OnlineMessages.IntermediateMessage,
                                         expectedMessage As OnlineMessages.IntermediateMessage) As Boolean

    ''' <summary>
    ''' Takes the raw received text, before any splitting, and returns it as a PreparedMessage.
    ''' </summary>
    Function PrepareMessage(ByVal inMessageToCheck As String) As PreparedMessage

#End Region

  End Interface
End Namespace

Imports Meltania.Enums

Namespace Gameplay.Forms
  ''' <summary>
  ''' Dialog to let cheat choose pockets or send cards
  ''' </summary>
  Friend Interface IFormOfflineOptions

    ''' <summary>
    ''' Returns checked seats
    ''' </summary>
    Function GetTopBottomPercentage() As Byte(,)

    ''' <summary>
    ''' Returns which players receive net cards
    ''' </summary>
    Function GetPocketsCheat() As Byte()

    ''' <summary>
    ''' Read and write, unlike the other options here, so the form can be given a dealer and also
    ''' report a changed one.
    ''' </summary>
    Property NewDealer As Gameplay.Players.TablePlayer

    ReadOnly Property PeekingAllowed As Boolean

    ReadOnly Property ShowLuck As Boolean

    ReadOnly Property OpenHanded As Boolean

    ''' <summary>
    ''' Default indexer taking a player number and a card number, so callers can write
    ''' options(player, card) to get the chosen pocket card.
    ''' </summary>
    Default ReadOnly Property GetAlwaysPocketsChosen(inPlayerNr As Integer, inCardNr As Integer) As Common.Card
  
    ReadOnly Property ShowAgain As Boolean


    ReadOnly Property ShowDetailBox As Boolean

  End Interface

  ''' <summary>
  ''' Shows who is already registered at server and who still is not
  ''' </summary>
  Friend Interface IFormServerWaits

    ''' <summary>
    ''' Returns a list of all connected players
    ''' --> At end of form creation, you can call for connect players
    ''' </summary>
    Function ConnectedPlayers() As List(Of Players.ConnectedPlayer)

    ''' <summary>
    ''' Show that form
    ''' </summary>
    Function ShowMeAsDialog() As DialogResult


  End Interface

  Friend Interface IFormDebugWindow

    Sub AddDebugLine(ByVal inLine As String)
    ''' <summary>
    ''' Close this debug window
    ''' </summary>
    Sub CloseMe()
  End Interface

  Friend Interface IFormChangeName

    ''' <summary>
    ''' Show this form as dialog
    ''' </summary>
    Function ShowMeAsDialog() As DialogResult

    ''' <summary>
    ''' Separate from ShowMeAsDialog, so the caller decides when the form is released after the
    ''' dialog has returned.
    ''' </summary>
    Sub DisposeMe()

    ReadOnly Property NewName As String

  End Interface

  Friend Interface IFormStackChange
    ''' <summary>
    ''' Show this form as dialog
    ''' </summary>
    Function ShowMeAsDialog() As DialogResult
    Sub DisposeMe()
    ReadOnly Property NewStackSize As Integer
  End Interface


  Friend Interface IFormOptions

    ''' <summary>
    ''' Close this form when appropriate
    ''' </summary>
    Sub CloseMe()

    ''' <summary>
    ''' Show this form as dialog
    ''' </summary>
    Function ShowMeAsDialog() As DialogResult

    ReadOnly Property AutoMuck As Boolean
    ReadOnly Property Sounds As Boolean
    ReadOnly Property Speed As Byte
    Property MessageBoxDetail As MessageFrequency

  End Interface

  Friend Interface IFormStats
    ''' <summary>
    ''' Mostly for cheating. If inStage = -100, 'Player started' is incremented
    ''' </summary>
    Sub IncrementHandCorrStage(ByVal inStage As StageOfHand,
                               ByVal inStartedIntoHand As Integer)

    Function ShowMeAsDialog() As DialogResult
    Sub CloseMe()

    ''' <summary>
    ''' Adds one stack value for one player at one hand number.
    ''' </summary>
    Sub AddStackHistoryPoints(inHand As Integer,
                                     ByVal inStack As Integer,
                                     ByVal inPlayerNr As Integer)


    ''' <summary>
    ''' Set the property of cheat to true/false
    ''' </summary>
    WriteOnly Property CheatShowLuck As Boolean

    ''' <summary>
    ''' Refreshes all texts of this form
    ''' </summary>
    Sub ChangeLanguageStats()
  End Interface

  Friend Interface IFormJoinGame
    Function GetConnectedPlayers() As List(Of Gameplay.Players.ConnectedPlayer)
    ReadOnly Property TypeOfGame As GameType
    Function ShowMeAsDialog() As DialogResult

    ''' <summary>
    ''' Read-only values for the caller to read after ShowMeAsDialog returns and before DisposeMe.
    ''' </summary>
    ReadOnly Property ReceivedSb As Integer
    ReadOnly Property ReceivedBb As Integer
    Sub DisposeMe()
  End Interface

  Friend Interface IFormGeneralStats
    Sub ShowAndFocus()
    Sub CloseMe()
  End Interface

  Friend Interface IFormShowLog
    ''' <summary>
    ''' Takes LanguageStrings rather than plain text, and ChangeLanguageLogText refreshes the log
    ''' text for the current language.
    ''' </summary>
    Sub UpdateLogText(ByVal inAppendText As Common.LanguageStrings)

    Sub ChangeLanguageLogText()

    Sub ShowMe()
    Sub CloseMe()


  End Interface

End Namespace

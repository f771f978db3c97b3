Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  Eine stark typisierte Ressourcenklasse zum Suchen von lokalisierten Zeichenfolgen usw.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Class Sprache
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        Friend Sub New()
            MyBase.New
        End Sub
        
        '''<summary>
        '''  Gibt die zwischengespeicherte ResourceManager-Instanz zurück, die von dieser Klasse verwendet wird.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Meltania.Sprache", GetType(Sprache).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Überschreibt die CurrentUICulture-Eigenschaft des aktuellen Threads für alle
        '''  Ressourcenzuordnungen, die diese stark typisierte Ressourcenklasse verwenden.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Friend Shared ReadOnly Property ChooseCard() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ChooseCard", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die "Choose the only dead card:" ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property strChooseDeadCard() As String
            Get
                Return ResourceManager.GetString("strChooseDeadCard", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strInfoAbout() As String
            Get
                Return ResourceManager.GetString("strInfoAbout", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property errAiHandEnded() As String
            Get
                Return ResourceManager.GetString("errAiHandEnded", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property errAtLeastTwoPlayers() As String
            Get
                Return ResourceManager.GetString("errAtLeastTwoPlayers", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property errCardInvalidValue() As String
            Get
                Return ResourceManager.GetString("errCardInvalidValue", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property errChatSendError() As String
            Get
                Return ResourceManager.GetString("errChatSendError", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property errClientReceive() As String
            Get
                Return ResourceManager.GetString("errClientReceive", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property errClientSend() As String
            Get
                Return ResourceManager.GetString("errClientSend", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property errComparisonFailed() As String
            Get
                Return ResourceManager.GetString("errComparisonFailed", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property errConnectionToRemoteLost() As String
            Get
                Return ResourceManager.GetString("errConnectionToRemoteLost", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property errCouldntDeactivatePlayer() As String
            Get
                Return ResourceManager.GetString("errCouldntDeactivatePlayer", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property errDealAlreadyInUse() As String
            Get
                Return ResourceManager.GetString("errDealAlreadyInUse", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property errEmptyCard() As String
            Get
                Return ResourceManager.GetString("errEmptyCard", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property errError() As String
            Get
                Return ResourceManager.GetString("errError", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property errErrorInOnlineMessage() As String
            Get
                Return ResourceManager.GetString("errErrorInOnlineMessage", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property errIntBlindAllin() As String
            Get
                Return ResourceManager.GetString("errIntBlindAllin", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property errIntCodeReached() As String
            Get
                Return ResourceManager.GetString("errIntCodeReached", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property errIntCouldntCalcHandValue() As String
            Get
                Return ResourceManager.GetString("errIntCouldntCalcHandValue", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property errIntCouldntCalcRank() As String
            Get
                Return ResourceManager.GetString("errIntCouldntCalcRank", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property errIntCouldntDeleteFromPot() As String
            Get
                Return ResourceManager.GetString("errIntCouldntDeleteFromPot", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property errIntCouldntFindPot() As String
            Get
                Return ResourceManager.GetString("errIntCouldntFindPot", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property errIntDecAlreadySet() As String
            Get
                Return ResourceManager.GetString("errIntDecAlreadySet", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property errIntGuiDrawStack() As String
            Get
                Return ResourceManager.GetString("errIntGuiDrawStack", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property errIntGuiUnknownMove() As String
            Get
                Return ResourceManager.GetString("errIntGuiUnknownMove", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property errIntHasMoneyLeft() As String
            Get
                Return ResourceManager.GetString("errIntHasMoneyLeft", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property errIntInvalidCaller() As String
            Get
                Return ResourceManager.GetString("errIntInvalidCaller", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property errIntInvalidStage() As String
            Get
                Return ResourceManager.GetString("errIntInvalidStage", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property errIntNoCaller() As String
            Get
                Return ResourceManager.GetString("errIntNoCaller", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property errIntNoDecision() As String
            Get
                Return ResourceManager.GetString("errIntNoDecision", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property errIntNoHandstageFound() As String
            Get
                Return ResourceManager.GetString("errIntNoHandstageFound", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property errIntNoNameForHandValue() As String
            Get
                Return ResourceManager.GetString("errIntNoNameForHandValue", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property errIntNoPlayerShows() As String
            Get
                Return ResourceManager.GetString("errIntNoPlayerShows", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property errIntNoRaiser() As String
            Get
                Return ResourceManager.GetString("errIntNoRaiser", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property errIntNoWinnersInPot() As String
            Get
                Return ResourceManager.GetString("errIntNoWinnersInPot", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property errIntPaysWrong() As String
            Get
                Return ResourceManager.GetString("errIntPaysWrong", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property errIntPlayerLeftInPot() As String
            Get
                Return ResourceManager.GetString("errIntPlayerLeftInPot", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property errIntSBPlayerInot() As String
            Get
                Return ResourceManager.GetString("errIntSBPlayerInot", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property errIntServerNeverGets() As String
            Get
                Return ResourceManager.GetString("errIntServerNeverGets", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property errIntWrongPlayerSelected() As String
            Get
                Return ResourceManager.GetString("errIntWrongPlayerSelected", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property errInvalidAi() As String
            Get
                Return ResourceManager.GetString("errInvalidAi", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property errMesNoInt() As String
            Get
                Return ResourceManager.GetString("errMesNoInt", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property errMesNotExpected() As String
            Get
                Return ResourceManager.GetString("errMesNotExpected", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property errMesNotExpectedParam() As String
            Get
                Return ResourceManager.GetString("errMesNotExpectedParam", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property errMesRecWrongPlayer() As String
            Get
                Return ResourceManager.GetString("errMesRecWrongPlayer", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property errMesValidCards() As String
            Get
                Return ResourceManager.GetString("errMesValidCards", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property errMesWrongAmount() As String
            Get
                Return ResourceManager.GetString("errMesWrongAmount", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property errMesWrongBusted() As String
            Get
                Return ResourceManager.GetString("errMesWrongBusted", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property errMesWrongNrParams() As String
            Get
                Return ResourceManager.GetString("errMesWrongNrParams", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property errMesWrongNrPlayers() As String
            Get
                Return ResourceManager.GetString("errMesWrongNrPlayers", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property errNegativeRaiseValue() As String
            Get
                Return ResourceManager.GetString("errNegativeRaiseValue", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property errNoAis() As String
            Get
                Return ResourceManager.GetString("errNoAis", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property errNotImplemented() As String
            Get
                Return ResourceManager.GetString("errNotImplemented", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property errPlayerNotFound() As String
            Get
                Return ResourceManager.GetString("errPlayerNotFound", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property errPortNumber() As String
            Get
                Return ResourceManager.GetString("errPortNumber", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property errRecCouldntConvert() As String
            Get
                Return ResourceManager.GetString("errRecCouldntConvert", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property errReceivedWrongDirection() As String
            Get
                Return ResourceManager.GetString("errReceivedWrongDirection", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property errRecIllegalLengthHeader() As String
            Get
                Return ResourceManager.GetString("errRecIllegalLengthHeader", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property errRecNoBase64() As String
            Get
                Return ResourceManager.GetString("errRecNoBase64", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property errRecTooLong() As String
            Get
                Return ResourceManager.GetString("errRecTooLong", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property errRecWrongAnswer() As String
            Get
                Return ResourceManager.GetString("errRecWrongAnswer", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property errRecWrongHeader() As String
            Get
                Return ResourceManager.GetString("errRecWrongHeader", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property errSendError() As String
            Get
                Return ResourceManager.GetString("errSendError", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property errSendErrorBytes() As String
            Get
                Return ResourceManager.GetString("errSendErrorBytes", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property errTimeout() As String
            Get
                Return ResourceManager.GetString("errTimeout", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property errWrongCardToFly() As String
            Get
                Return ResourceManager.GetString("errWrongCardToFly", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property errWrongPlayerActivationMode() As String
            Get
                Return ResourceManager.GetString("errWrongPlayerActivationMode", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property errWrongProportion() As String
            Get
                Return ResourceManager.GetString("errWrongProportion", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property initialBigBB() As String
            Get
                Return ResourceManager.GetString("initialBigBB", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property initialBigSB() As String
            Get
                Return ResourceManager.GetString("initialBigSB", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property initialSmallBB() As String
            Get
                Return ResourceManager.GetString("initialSmallBB", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property initialSmallSB() As String
            Get
                Return ResourceManager.GetString("initialSmallSB", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property initialStack() As String
            Get
                Return ResourceManager.GetString("initialStack", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property menuactPlayers() As String
            Get
                Return ResourceManager.GetString("menuactPlayers", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property menuGameStatistcs() As String
            Get
                Return ResourceManager.GetString("menuGameStatistcs", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property menuGeneralStats() As String
            Get
                Return ResourceManager.GetString("menuGeneralStats", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property menuLeaveTable() As String
            Get
                Return ResourceManager.GetString("menuLeaveTable", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property menuOptions() As String
            Get
                Return ResourceManager.GetString("menuOptions", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property menuShowLog() As String
            Get
                Return ResourceManager.GetString("menuShowLog", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property menuStartCalculator() As String
            Get
                Return ResourceManager.GetString("menuStartCalculator", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property menuTable() As String
            Get
                Return ResourceManager.GetString("menuTable", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property NamePrefixOfPlayer() As String
            Get
                Return ResourceManager.GetString("NamePrefixOfPlayer", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property pctStackPicture() As String
            Get
                Return ResourceManager.GetString("pctStackPicture", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strAce() As String
            Get
                Return ResourceManager.GetString("strAce", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strAceHigh() As String
            Get
                Return ResourceManager.GetString("strAceHigh", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strAces() As String
            Get
                Return ResourceManager.GetString("strAces", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strAddedToGame() As String
            Get
                Return ResourceManager.GetString("strAddedToGame", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strAfterDealCards() As String
            Get
                Return ResourceManager.GetString("strAfterDealCards", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strAfterHand() As String
            Get
                Return ResourceManager.GetString("strAfterHand", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strAI() As String
            Get
                Return ResourceManager.GetString("strAI", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strAiFilter() As String
            Get
                Return ResourceManager.GetString("strAiFilter", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strAllPlayerNrs() As String
            Get
                Return ResourceManager.GetString("strAllPlayerNrs", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strAllPlayers() As String
            Get
                Return ResourceManager.GetString("strAllPlayers", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strallstages() As String
            Get
                Return ResourceManager.GetString("strallstages", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strAlreadyChangingAIs() As String
            Get
                Return ResourceManager.GetString("strAlreadyChangingAIs", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strAlwaysPockets() As String
            Get
                Return ResourceManager.GetString("strAlwaysPockets", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strAlwaysPockets2() As String
            Get
                Return ResourceManager.GetString("strAlwaysPockets2", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strAnd() As String
            Get
                Return ResourceManager.GetString("strAnd", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strAtLeastTwo() As String
            Get
                Return ResourceManager.GetString("strAtLeastTwo", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strAutoShowMuck1() As String
            Get
                Return ResourceManager.GetString("strAutoShowMuck1", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strAutoShowMuck2() As String
            Get
                Return ResourceManager.GetString("strAutoShowMuck2", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strBBErrorBiggerThanZero() As String
            Get
                Return ResourceManager.GetString("strBBErrorBiggerThanZero", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strBBErrorHigher() As String
            Get
                Return ResourceManager.GetString("strBBErrorHigher", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strBBErrorLowerThanSB() As String
            Get
                Return ResourceManager.GetString("strBBErrorLowerThanSB", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strBeforeDealCards() As String
            Get
                Return ResourceManager.GetString("strBeforeDealCards", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strBigBlind() As String
            Get
                Return ResourceManager.GetString("strBigBlind", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strButtonAllIn() As String
            Get
                Return ResourceManager.GetString("strButtonAllIn", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strButtonCall() As String
            Get
                Return ResourceManager.GetString("strButtonCall", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strButtonCheck() As String
            Get
                Return ResourceManager.GetString("strButtonCheck", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strButtonRaise() As String
            Get
                Return ResourceManager.GetString("strButtonRaise", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strCalcInProgress() As String
            Get
                Return ResourceManager.GetString("strCalcInProgress", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strCall() As String
            Get
                Return ResourceManager.GetString("strCall", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strCallFirstUpper() As String
            Get
                Return ResourceManager.GetString("strCallFirstUpper", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strCalls() As String
            Get
                Return ResourceManager.GetString("strCalls", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strCantAfford() As String
            Get
                Return ResourceManager.GetString("strCantAfford", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strCardAllin() As String
            Get
                Return ResourceManager.GetString("strCardAllin", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strCardAussetzen() As String
            Get
                Return ResourceManager.GetString("strCardAussetzen", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strCardCalls() As String
            Get
                Return ResourceManager.GetString("strCardCalls", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strCardChecks() As String
            Get
                Return ResourceManager.GetString("strCardChecks", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strCardMucks() As String
            Get
                Return ResourceManager.GetString("strCardMucks", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strCardPasses() As String
            Get
                Return ResourceManager.GetString("strCardPasses", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strCardRaise() As String
            Get
                Return ResourceManager.GetString("strCardRaise", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strCardWinner() As String
            Get
                Return ResourceManager.GetString("strCardWinner", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strCashgame() As String
            Get
                Return ResourceManager.GetString("strCashgame", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strChangeAppearance() As String
            Get
                Return ResourceManager.GetString("strChangeAppearance", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strChangeName() As String
            Get
                Return ResourceManager.GetString("strChangeName", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strChangeNameToolTip() As String
            Get
                Return ResourceManager.GetString("strChangeNameToolTip", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strChangeStack() As String
            Get
                Return ResourceManager.GetString("strChangeStack", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strChangeStackTooltip() As String
            Get
                Return ResourceManager.GetString("strChangeStackTooltip", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strCheck() As String
            Get
                Return ResourceManager.GetString("strCheck", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strCheckFirstUpper() As String
            Get
                Return ResourceManager.GetString("strCheckFirstUpper", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strChecks() As String
            Get
                Return ResourceManager.GetString("strChecks", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strClickToChoose() As String
            Get
                Return ResourceManager.GetString("strClickToChoose", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strClient() As String
            Get
                Return ResourceManager.GetString("strClient", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strConfirmFold() As String
            Get
                Return ResourceManager.GetString("strConfirmFold", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strConfirmFoldHeadline() As String
            Get
                Return ResourceManager.GetString("strConfirmFoldHeadline", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strConnecting() As String
            Get
                Return ResourceManager.GetString("strConnecting", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strConnectionEstablished() As String
            Get
                Return ResourceManager.GetString("strConnectionEstablished", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strConnectionNotEstablished() As String
            Get
                Return ResourceManager.GetString("strConnectionNotEstablished", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strCorruptDll() As String
            Get
                Return ResourceManager.GetString("strCorruptDll", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strCouldntCreateFile() As String
            Get
                Return ResourceManager.GetString("strCouldntCreateFile", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strCouldntDeleteFile() As String
            Get
                Return ResourceManager.GetString("strCouldntDeleteFile", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strCouldntRead() As String
            Get
                Return ResourceManager.GetString("strCouldntRead", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strCreate() As String
            Get
                Return ResourceManager.GetString("strCreate", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strDeleteShowdown() As String
            Get
                Return ResourceManager.GetString("strDeleteShowdown", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strDoesntShow() As String
            Get
                Return ResourceManager.GetString("strDoesntShow", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strEightHigh() As String
            Get
                Return ResourceManager.GetString("strEightHigh", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strErrorAddSomeBBs() As String
            Get
                Return ResourceManager.GetString("strErrorAddSomeBBs", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strErrorAddSomeSBs() As String
            Get
                Return ResourceManager.GetString("strErrorAddSomeSBs", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strErrorBBBiggerThanSB() As String
            Get
                Return ResourceManager.GetString("strErrorBBBiggerThanSB", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strEvent() As String
            Get
                Return ResourceManager.GetString("strEvent", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strExistingPots() As String
            Get
                Return ResourceManager.GetString("strExistingPots", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strFile() As String
            Get
                Return ResourceManager.GetString("strFile", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strFileCreated() As String
            Get
                Return ResourceManager.GetString("strFileCreated", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strFileFilter() As String
            Get
                Return ResourceManager.GetString("strFileFilter", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strFileNotCreated() As String
            Get
                Return ResourceManager.GetString("strFileNotCreated", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strFileNotRead() As String
            Get
                Return ResourceManager.GetString("strFileNotRead", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strFileNotValid() As String
            Get
                Return ResourceManager.GetString("strFileNotValid", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strFileRead() As String
            Get
                Return ResourceManager.GetString("strFileRead", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strFirstBigBlind() As String
            Get
                Return ResourceManager.GetString("strFirstBigBlind", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strFirstSmallBlind() As String
            Get
                Return ResourceManager.GetString("strFirstSmallBlind", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strFiveHigh() As String
            Get
                Return ResourceManager.GetString("strFiveHigh", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strFlooding() As String
            Get
                Return ResourceManager.GetString("strFlooding", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strFlush() As String
            Get
                Return ResourceManager.GetString("strFlush", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strFold() As String
            Get
                Return ResourceManager.GetString("strFold", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strFoldFirstUpper() As String
            Get
                Return ResourceManager.GetString("strFoldFirstUpper", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strFolds() As String
            Get
                Return ResourceManager.GetString("strFolds", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strFollowingBigBlind() As String
            Get
                Return ResourceManager.GetString("strFollowingBigBlind", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strFollowingSmallBlind() As String
            Get
                Return ResourceManager.GetString("strFollowingSmallBlind", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strForPlayer() As String
            Get
                Return ResourceManager.GetString("strForPlayer", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strFourOfAKind() As String
            Get
                Return ResourceManager.GetString("strFourOfAKind", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strFullHouse() As String
            Get
                Return ResourceManager.GetString("strFullHouse", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strGameEnds() As String
            Get
                Return ResourceManager.GetString("strGameEnds", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strGameFull() As String
            Get
                Return ResourceManager.GetString("strGameFull", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strGamesPerSecond() As String
            Get
                Return ResourceManager.GetString("strGamesPerSecond", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strGameStarts() As String
            Get
                Return ResourceManager.GetString("strGameStarts", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strHand() As String
            Get
                Return ResourceManager.GetString("strHand", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strHeadLineAlwaysPocket() As String
            Get
                Return ResourceManager.GetString("strHeadLineAlwaysPocket", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strheadlineBridge() As String
            Get
                Return ResourceManager.GetString("strheadlineBridge", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strHeadlineHash() As String
            Get
                Return ResourceManager.GetString("strHeadlineHash", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strHeadlineHole() As String
            Get
                Return ResourceManager.GetString("strHeadlineHole", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strHeadlineMinus() As String
            Get
                Return ResourceManager.GetString("strHeadlineMinus", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strHeadlineQuit() As String
            Get
                Return ResourceManager.GetString("strHeadlineQuit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strHeadlineSlash() As String
            Get
                Return ResourceManager.GetString("strHeadlineSlash", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strHelpFile() As String
            Get
                Return ResourceManager.GetString("strHelpFile", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strHighCard() As String
            Get
                Return ResourceManager.GetString("strHighCard", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strHighestGS() As String
            Get
                Return ResourceManager.GetString("strHighestGS", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strHugeFileIsBeingCreated() As String
            Get
                Return ResourceManager.GetString("strHugeFileIsBeingCreated", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strHundredPercent() As String
            Get
                Return ResourceManager.GetString("strHundredPercent", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strInternalSoundError() As String
            Get
                Return ResourceManager.GetString("strInternalSoundError", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strIntErrBlindsAfterList() As String
            Get
                Return ResourceManager.GetString("strIntErrBlindsAfterList", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strInThisNewMenu() As String
            Get
                Return ResourceManager.GetString("strInThisNewMenu", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strIntMoreThanPossible() As String
            Get
                Return ResourceManager.GetString("strIntMoreThanPossible", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strIntWrongCheatHoles() As String
            Get
                Return ResourceManager.GetString("strIntWrongCheatHoles", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strInUse() As String
            Get
                Return ResourceManager.GetString("strInUse", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strInvalidInteger() As String
            Get
                Return ResourceManager.GetString("strInvalidInteger", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strInvalidIPAddress() As String
            Get
                Return ResourceManager.GetString("strInvalidIPAddress", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strJack() As String
            Get
                Return ResourceManager.GetString("strJack", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strJackHigh() As String
            Get
                Return ResourceManager.GetString("strJackHigh", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strJacks() As String
            Get
                Return ResourceManager.GetString("strJacks", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strKicker() As String
            Get
                Return ResourceManager.GetString("strKicker", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strKickers() As String
            Get
                Return ResourceManager.GetString("strKickers", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strKing() As String
            Get
                Return ResourceManager.GetString("strKing", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strKingHigh() As String
            Get
                Return ResourceManager.GetString("strKingHigh", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strKings() As String
            Get
                Return ResourceManager.GetString("strKings", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strLocalHost() As String
            Get
                Return ResourceManager.GetString("strLocalHost", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strLogAllIn() As String
            Get
                Return ResourceManager.GetString("strLogAllIn", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strLoggedOff() As String
            Get
                Return ResourceManager.GetString("strLoggedOff", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strLoggedOn() As String
            Get
                Return ResourceManager.GetString("strLoggedOn", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strLost() As String
            Get
                Return ResourceManager.GetString("strLost", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strMainPot() As String
            Get
                Return ResourceManager.GetString("strMainPot", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strMessageBoxes() As String
            Get
                Return ResourceManager.GetString("strMessageBoxes", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strMovesByPlayers() As String
            Get
                Return ResourceManager.GetString("strMovesByPlayers", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strMuck() As String
            Get
                Return ResourceManager.GetString("strMuck", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strna() As String
            Get
                Return ResourceManager.GetString("strna", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strNameAlreadyExists() As String
            Get
                Return ResourceManager.GetString("strNameAlreadyExists", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strNameInUse() As String
            Get
                Return ResourceManager.GetString("strNameInUse", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strNameOfAi() As String
            Get
                Return ResourceManager.GetString("strNameOfAi", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strNameOfPlayerError() As String
            Get
                Return ResourceManager.GetString("strNameOfPlayerError", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strNameOfPlayerErrorInvalidChars() As String
            Get
                Return ResourceManager.GetString("strNameOfPlayerErrorInvalidChars", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strNamespaceAi() As String
            Get
                Return ResourceManager.GetString("strNamespaceAi", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strNetworkGame() As String
            Get
                Return ResourceManager.GetString("strNetworkGame", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strNextVersion() As String
            Get
                Return ResourceManager.GetString("strNextVersion", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strNineHigh() As String
            Get
                Return ResourceManager.GetString("strNineHigh", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strNone() As String
            Get
                Return ResourceManager.GetString("strNone", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strNoValidFile() As String
            Get
                Return ResourceManager.GetString("strNoValidFile", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strNumberHigher() As String
            Get
                Return ResourceManager.GetString("strNumberHigher", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strNumberOfAi() As String
            Get
                Return ResourceManager.GetString("strNumberOfAi", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strNumberPlural() As String
            Get
                Return ResourceManager.GetString("strNumberPlural", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strOdds() As String
            Get
                Return ResourceManager.GetString("strOdds", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strOfflineGame() As String
            Get
                Return ResourceManager.GetString("strOfflineGame", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strOKExclamation() As String
            Get
                Return ResourceManager.GetString("strOKExclamation", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strOnePair() As String
            Get
                Return ResourceManager.GetString("strOnePair", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strOnlyOneLeft() As String
            Get
                Return ResourceManager.GetString("strOnlyOneLeft", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strOpenSettings() As String
            Get
                Return ResourceManager.GetString("strOpenSettings", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strOrBetter() As String
            Get
                Return ResourceManager.GetString("strOrBetter", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strOver() As String
            Get
                Return ResourceManager.GetString("strOver", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strPaysBB() As String
            Get
                Return ResourceManager.GetString("strPaysBB", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strPaysSB() As String
            Get
                Return ResourceManager.GetString("strPaysSB", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strPlayerOnTable() As String
            Get
                Return ResourceManager.GetString("strPlayerOnTable", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strPlayersInPot() As String
            Get
                Return ResourceManager.GetString("strPlayersInPot", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strPocketAA() As String
            Get
                Return ResourceManager.GetString("strPocketAA", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strPocketAKo() As String
            Get
                Return ResourceManager.GetString("strPocketAKo", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strPocketAKs() As String
            Get
                Return ResourceManager.GetString("strPocketAKs", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strPocketAKsOrAK() As String
            Get
                Return ResourceManager.GetString("strPocketAKsOrAK", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strPocketConnectors() As String
            Get
                Return ResourceManager.GetString("strPocketConnectors", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strPocketPair() As String
            Get
                Return ResourceManager.GetString("strPocketPair", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strPocketSuited() As String
            Get
                Return ResourceManager.GetString("strPocketSuited", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strPotDetails() As String
            Get
                Return ResourceManager.GetString("strPotDetails", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strQueen() As String
            Get
                Return ResourceManager.GetString("strQueen", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strQueenHigh() As String
            Get
                Return ResourceManager.GetString("strQueenHigh", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strQueens() As String
            Get
                Return ResourceManager.GetString("strQueens", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strQuit() As String
            Get
                Return ResourceManager.GetString("strQuit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strQuitApp() As String
            Get
                Return ResourceManager.GetString("strQuitApp", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strQuitAppHeadline() As String
            Get
                Return ResourceManager.GetString("strQuitAppHeadline", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strRaise3() As String
            Get
                Return ResourceManager.GetString("strRaise3", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strRaiseKITip() As String
            Get
                Return ResourceManager.GetString("strRaiseKITip", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strRaises() As String
            Get
                Return ResourceManager.GetString("strRaises", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strRandomlyChosen() As String
            Get
                Return ResourceManager.GetString("strRandomlyChosen", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strReadIntoMem() As String
            Get
                Return ResourceManager.GetString("strReadIntoMem", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strReady() As String
            Get
                Return ResourceManager.GetString("strReady", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strReceive() As String
            Get
                Return ResourceManager.GetString("strReceive", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strRedealCards() As String
            Get
                Return ResourceManager.GetString("strRedealCards", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strRemovedFromGame() As String
            Get
                Return ResourceManager.GetString("strRemovedFromGame", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strRoyalFlush() As String
            Get
                Return ResourceManager.GetString("strRoyalFlush", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strSaveSettings() As String
            Get
                Return ResourceManager.GetString("strSaveSettings", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strSaveShowdown() As String
            Get
                Return ResourceManager.GetString("strSaveShowdown", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strSBErrorBiggerThanZero() As String
            Get
                Return ResourceManager.GetString("strSBErrorBiggerThanZero", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strSBErrorHigher() As String
            Get
                Return ResourceManager.GetString("strSBErrorHigher", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strServer() As String
            Get
                Return ResourceManager.GetString("strServer", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strServerBusy() As String
            Get
                Return ResourceManager.GetString("strServerBusy", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strServerResponds() As String
            Get
                Return ResourceManager.GetString("strServerResponds", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strSevenHigh() As String
            Get
                Return ResourceManager.GetString("strSevenHigh", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strShow() As String
            Get
                Return ResourceManager.GetString("strShow", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strShowAdvise() As String
            Get
                Return ResourceManager.GetString("strShowAdvise", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strShowdown() As String
            Get
                Return ResourceManager.GetString("strShowdown", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strShowPocketLuck() As String
            Get
                Return ResourceManager.GetString("strShowPocketLuck", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strShows() As String
            Get
                Return ResourceManager.GetString("strShows", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strSidePot() As String
            Get
                Return ResourceManager.GetString("strSidePot", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strSixHigh() As String
            Get
                Return ResourceManager.GetString("strSixHigh", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strSklanskyMalmuth() As String
            Get
                Return ResourceManager.GetString("strSklanskyMalmuth", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strSmallBlind() As String
            Get
                Return ResourceManager.GetString("strSmallBlind", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strSneak() As String
            Get
                Return ResourceManager.GetString("strSneak", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strSoundProblems() As String
            Get
                Return ResourceManager.GetString("strSoundProblems", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strStack() As String
            Get
                Return ResourceManager.GetString("strStack", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strStackHistory() As String
            Get
                Return ResourceManager.GetString("strStackHistory", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strStackOfPlayerErrorHigher() As String
            Get
                Return ResourceManager.GetString("strStackOfPlayerErrorHigher", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strStageAfterBegins() As String
            Get
                Return ResourceManager.GetString("strStageAfterBegins", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strStageAfterCompleted() As String
            Get
                Return ResourceManager.GetString("strStageAfterCompleted", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strStageBegins() As String
            Get
                Return ResourceManager.GetString("strStageBegins", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strStageCompleted() As String
            Get
                Return ResourceManager.GetString("strStageCompleted", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strStartCashGame() As String
            Get
                Return ResourceManager.GetString("strStartCashGame", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strStartTourney() As String
            Get
                Return ResourceManager.GetString("strStartTourney", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strStatsHoleLuckPockets() As String
            Get
                Return ResourceManager.GetString("strStatsHoleLuckPockets", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strStraight() As String
            Get
                Return ResourceManager.GetString("strStraight", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strStraightFlush() As String
            Get
                Return ResourceManager.GetString("strStraightFlush", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strSuitedConnectors() As String
            Get
                Return ResourceManager.GetString("strSuitedConnectors", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strTenHigh() As String
            Get
                Return ResourceManager.GetString("strTenHigh", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strThreeOfAKind() As String
            Get
                Return ResourceManager.GetString("strThreeOfAKind", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strTie() As String
            Get
                Return ResourceManager.GetString("strTie", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strTooManyCombinations() As String
            Get
                Return ResourceManager.GetString("strTooManyCombinations", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strTournament() As String
            Get
                Return ResourceManager.GetString("strTournament", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strTTDealAgain() As String
            Get
                Return ResourceManager.GetString("strTTDealAgain", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strTTopenhanded() As String
            Get
                Return ResourceManager.GetString("strTTopenhanded", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strTTprecise() As String
            Get
                Return ResourceManager.GetString("strTTprecise", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strTurn() As String
            Get
                Return ResourceManager.GetString("strTurn", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strTwoPairs() As String
            Get
                Return ResourceManager.GetString("strTwoPairs", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strUnableResolveHost() As String
            Get
                Return ResourceManager.GetString("strUnableResolveHost", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strUncontested() As String
            Get
                Return ResourceManager.GetString("strUncontested", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strUsedKI() As String
            Get
                Return ResourceManager.GetString("strUsedKI", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strValid() As String
            Get
                Return ResourceManager.GetString("strValid", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strValidPlayer() As String
            Get
                Return ResourceManager.GetString("strValidPlayer", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strWaitingForGameToStart() As String
            Get
                Return ResourceManager.GetString("strWaitingForGameToStart", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strWarning() As String
            Get
                Return ResourceManager.GetString("strWarning", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strWillBeClosed() As String
            Get
                Return ResourceManager.GetString("strWillBeClosed", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strWillDisableSounds() As String
            Get
                Return ResourceManager.GetString("strWillDisableSounds", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strWin() As String
            Get
                Return ResourceManager.GetString("strWin", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strWinnersOf() As String
            Get
                Return ResourceManager.GetString("strWinnersOf", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strWinTieLoss() As String
            Get
                Return ResourceManager.GetString("strWinTieLoss", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strWith() As String
            Get
                Return ResourceManager.GetString("strWith", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strWrongSenderReceiver() As String
            Get
                Return ResourceManager.GetString("strWrongSenderReceiver", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strYourTurn() As String
            Get
                Return ResourceManager.GetString("strYourTurn", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strZero() As String
            Get
                Return ResourceManager.GetString("strZero", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strZeroPercent() As String
            Get
                Return ResourceManager.GetString("strZeroPercent", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property txtChatHere() As String
            Get
                Return ResourceManager.GetString("txtChatHere", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property xmlAtLeastTwoMenues() As String
            Get
                Return ResourceManager.GetString("xmlAtLeastTwoMenues", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property xmlAtLeastTwoPlayerMaxTen() As String
            Get
                Return ResourceManager.GetString("xmlAtLeastTwoPlayerMaxTen", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property xmlHeadlineSave() As String
            Get
                Return ResourceManager.GetString("xmlHeadlineSave", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property xmlHeadLineUnderWhich() As String
            Get
                Return ResourceManager.GetString("xmlHeadLineUnderWhich", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property xmlHighestMenuError() As String
            Get
                Return ResourceManager.GetString("xmlHighestMenuError", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property xmlMaxFiveCards() As String
            Get
                Return ResourceManager.GetString("xmlMaxFiveCards", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property xmlMaxOneBoard() As String
            Get
                Return ResourceManager.GetString("xmlMaxOneBoard", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property xmlMaxOneDeadCards() As String
            Get
                Return ResourceManager.GetString("xmlMaxOneDeadCards", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property xmlMaxTenCards() As String
            Get
                Return ResourceManager.GetString("xmlMaxTenCards", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property xmlMaxTwoCards() As String
            Get
                Return ResourceManager.GetString("xmlMaxTwoCards", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property xmlNoAttrForCard() As String
            Get
                Return ResourceManager.GetString("xmlNoAttrForCard", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property xmlParseError() As String
            Get
                Return ResourceManager.GetString("xmlParseError", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property xmlReallyDelete() As String
            Get
                Return ResourceManager.GetString("xmlReallyDelete", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property xmlReallyDeleteHeadLine() As String
            Get
                Return ResourceManager.GetString("xmlReallyDeleteHeadLine", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property xmlReallySave() As String
            Get
                Return ResourceManager.GetString("xmlReallySave", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property xmlSameNameError() As String
            Get
                Return ResourceManager.GetString("xmlSameNameError", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property xmlSameNameErrorinOtherLanguage() As String
            Get
                Return ResourceManager.GetString("xmlSameNameErrorinOtherLanguage", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property xmlSameNameinMenuError() As String
            Get
                Return ResourceManager.GetString("xmlSameNameinMenuError", resourceCulture)
            End Get
        End Property
    End Class
End Namespace

Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  Eine stark typisierte Ressourcenklasse zum Suchen von lokalisierten Zeichenfolgen usw.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  Gibt die zwischengespeicherte ResourceManager-Instanz zurück, die von dieser Klasse verwendet wird.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Meltania.Resources", GetType(Resources).Assembly)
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
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Friend ReadOnly Property _10() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_10", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property _2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property _3() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_3", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property _4() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_4", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property _5() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_5", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property _6() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_6", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property _7() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_7", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property _8() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_8", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property _9() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property About() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("About", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property ace() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ace", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property back() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("back", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property clubs_10() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("clubs_10", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property clubs_2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("clubs_2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property clubs_3() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("clubs_3", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property clubs_4() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("clubs_4", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property clubs_5() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("clubs_5", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property clubs_6() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("clubs_6", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property clubs_7() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("clubs_7", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property clubs_8() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("clubs_8", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property clubs_9() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("clubs_9", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property clubs_ace() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("clubs_ace", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property clubs_jack() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("clubs_jack", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property clubs_king() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("clubs_king", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property clubs_queen() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("clubs_queen", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property diamond_10() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("diamond_10", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property diamond_2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("diamond_2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property diamond_3() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("diamond_3", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property diamond_4() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("diamond_4", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property diamond_5() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("diamond_5", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property diamond_6() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("diamond_6", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property diamond_7() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("diamond_7", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property diamond_8() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("diamond_8", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property diamond_9() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("diamond_9", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property diamond_ace() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("diamond_ace", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property diamond_jack() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("diamond_jack", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property diamond_king() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("diamond_king", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property diamond_queen() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("diamond_queen", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property heart_10() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("heart_10", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property heart_2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("heart_2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property heart_3() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("heart_3", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property heart_4() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("heart_4", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property heart_5() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("heart_5", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property heart_6() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("heart_6", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property heart_7() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("heart_7", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property heart_8() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("heart_8", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property heart_9() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("heart_9", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property heart_ace() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("heart_ace", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property heart_jack() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("heart_jack", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property heart_king() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("heart_king", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property heart_queen() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("heart_queen", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property HERZ() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("HERZ", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property icon() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icon", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property info() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("info", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property jack() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("jack", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property KARO() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("KARO", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property king() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("king", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property KREUZ() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("KREUZ", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property PIK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PIK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property queen() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("queen", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property ScreenShot() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ScreenShot", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property spade_10() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("spade_10", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property spade_2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("spade_2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property spade_3() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("spade_3", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property spade_4() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("spade_4", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property spade_5() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("spade_5", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property spade_6() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("spade_6", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property spade_7() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("spade_7", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property spade_8() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("spade_8", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property spade_9() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("spade_9", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property spade_ace() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("spade_ace", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property spade_jack() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("spade_jack", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property spade_king() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("spade_king", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property spade_queen() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("spade_queen", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Warning() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Warning", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Welcome() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Welcome", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property greencard() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("greencard", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Dealerbutton() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Dealerbutton", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property DealerbuttonGold() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("DealerbuttonGold", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property DealerbuttonLime() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("DealerbuttonLime", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property DealerbuttonRed() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("DealerbuttonRed", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property gold() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("gold", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property limegreen() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("limegreen", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property gray() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("gray", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Colors() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Colors", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property wood() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("wood", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property showdowns() As String
            Get
                Return ResourceManager.GetString("showdowns", resourceCulture)
            End Get
        End Property
        
        ' Language strings read unqualified through Imports Meltania.My.Resources.
        Friend ReadOnly Property errErrorInOnlineMessage() As String
            Get
                Return Sprache.errErrorInOnlineMessage
            End Get
        End Property
        Friend ReadOnly Property errIntDecAlreadySet() As String
            Get
                Return Sprache.errIntDecAlreadySet
            End Get
        End Property
        Friend ReadOnly Property errInvalidAi() As String
            Get
                Return Sprache.errInvalidAi
            End Get
        End Property
        Friend ReadOnly Property errPortNumber() As String
            Get
                Return Sprache.errPortNumber
            End Get
        End Property
        Friend ReadOnly Property errTimeout() As String
            Get
                Return Sprache.errTimeout
            End Get
        End Property
        Friend ReadOnly Property initialBigBB() As String
            Get
                Return Sprache.initialBigBB
            End Get
        End Property
        Friend ReadOnly Property initialBigSB() As String
            Get
                Return Sprache.initialBigSB
            End Get
        End Property
        Friend ReadOnly Property initialSmallBB() As String
            Get
                Return Sprache.initialSmallBB
            End Get
        End Property
        Friend ReadOnly Property initialSmallSB() As String
            Get
                Return Sprache.initialSmallSB
            End Get
        End Property
        Friend ReadOnly Property initialStack() As String
            Get
                Return Sprache.initialStack
            End Get
        End Property
        Friend ReadOnly Property strAddedToGame() As String
            Get
                Return Sprache.strAddedToGame
            End Get
        End Property
        Friend ReadOnly Property strAiFilter() As String
            Get
                Return Sprache.strAiFilter
            End Get
        End Property
        Friend ReadOnly Property strAlreadyChangingAIs() As String
            Get
                Return Sprache.strAlreadyChangingAIs
            End Get
        End Property
        Friend ReadOnly Property strBBErrorBiggerThanZero() As String
            Get
                Return Sprache.strBBErrorBiggerThanZero
            End Get
        End Property
        Friend ReadOnly Property strBBErrorHigher() As String
            Get
                Return Sprache.strBBErrorHigher
            End Get
        End Property
        Friend ReadOnly Property strBBErrorLowerThanSB() As String
            Get
                Return Sprache.strBBErrorLowerThanSB
            End Get
        End Property
        Friend ReadOnly Property strBigBlind() As String
            Get
                Return Sprache.strBigBlind
            End Get
        End Property
        Friend ReadOnly Property strConnecting() As String
            Get
                Return Sprache.strConnecting
            End Get
        End Property
        Friend ReadOnly Property strConnectionEstablished() As String
            Get
                Return Sprache.strConnectionEstablished
            End Get
        End Property
        Friend ReadOnly Property strConnectionNotEstablished() As String
            Get
                Return Sprache.strConnectionNotEstablished
            End Get
        End Property
        Friend ReadOnly Property strErrorAddSomeBBs() As String
            Get
                Return Sprache.strErrorAddSomeBBs
            End Get
        End Property
        Friend ReadOnly Property strErrorAddSomeSBs() As String
            Get
                Return Sprache.strErrorAddSomeSBs
            End Get
        End Property
        Friend ReadOnly Property strErrorBBBiggerThanSB() As String
            Get
                Return Sprache.strErrorBBBiggerThanSB
            End Get
        End Property
        Friend ReadOnly Property strFile() As String
            Get
                Return Sprache.strFile
            End Get
        End Property
        Friend ReadOnly Property strFirstBigBlind() As String
            Get
                Return Sprache.strFirstBigBlind
            End Get
        End Property
        Friend ReadOnly Property strFirstSmallBlind() As String
            Get
                Return Sprache.strFirstSmallBlind
            End Get
        End Property
        Friend ReadOnly Property strFollowingBigBlind() As String
            Get
                Return Sprache.strFollowingBigBlind
            End Get
        End Property
        Friend ReadOnly Property strFollowingSmallBlind() As String
            Get
                Return Sprache.strFollowingSmallBlind
            End Get
        End Property
        Friend ReadOnly Property strInvalidIPAddress() As String
            Get
                Return Sprache.strInvalidIPAddress
            End Get
        End Property
        Friend ReadOnly Property strInvalidInteger() As String
            Get
                Return Sprache.strInvalidInteger
            End Get
        End Property
        Friend ReadOnly Property strNameOfAi() As String
            Get
                Return Sprache.strNameOfAi
            End Get
        End Property
        Friend ReadOnly Property strNameOfPlayerError() As String
            Get
                Return Sprache.strNameOfPlayerError
            End Get
        End Property
        Friend ReadOnly Property strNameOfPlayerErrorInvalidChars() As String
            Get
                Return Sprache.strNameOfPlayerErrorInvalidChars
            End Get
        End Property
        Friend ReadOnly Property strNamespaceAi() As String
            Get
                Return Sprache.strNamespaceAi
            End Get
        End Property
        Friend ReadOnly Property strNumberHigher() As String
            Get
                Return Sprache.strNumberHigher
            End Get
        End Property
        Friend ReadOnly Property strNumberOfAi() As String
            Get
                Return Sprache.strNumberOfAi
            End Get
        End Property
        Friend ReadOnly Property strOpenSettings() As String
            Get
                Return Sprache.strOpenSettings
            End Get
        End Property
        Friend ReadOnly Property strRaiseKITip() As String
            Get
                Return Sprache.strRaiseKITip
            End Get
        End Property
        Friend ReadOnly Property strRemovedFromGame() As String
            Get
                Return Sprache.strRemovedFromGame
            End Get
        End Property
        Friend ReadOnly Property strSBErrorBiggerThanZero() As String
            Get
                Return Sprache.strSBErrorBiggerThanZero
            End Get
        End Property
        Friend ReadOnly Property strSBErrorHigher() As String
            Get
                Return Sprache.strSBErrorHigher
            End Get
        End Property
        Friend ReadOnly Property strServerResponds() As String
            Get
                Return Sprache.strServerResponds
            End Get
        End Property
        Friend ReadOnly Property strSmallBlind() As String
            Get
                Return Sprache.strSmallBlind
            End Get
        End Property
        Friend ReadOnly Property strStackOfPlayerErrorHigher() As String
            Get
                Return Sprache.strStackOfPlayerErrorHigher
            End Get
        End Property
        Friend ReadOnly Property strStartCashGame() As String
            Get
                Return Sprache.strStartCashGame
            End Get
        End Property
        Friend ReadOnly Property strStartTourney() As String
            Get
                Return Sprache.strStartTourney
            End Get
        End Property
        Friend ReadOnly Property strWaitingForGameToStart() As String
            Get
                Return Sprache.strWaitingForGameToStart
            End Get
        End Property
    End Module
End Namespace

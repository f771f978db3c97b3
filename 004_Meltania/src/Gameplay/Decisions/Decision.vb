Imports Meltania.Gameplay.Ais
Imports Meltania.Gameplay.Players
Imports Meltania.Exceptions
Imports Meltania.My.Resources
Imports System.Globalization

Namespace Gameplay.Decisions
#Region "Documentation"
'''<summary>
''' Namespace for all decision classes.
''' </summary>
''' <remarks></remarks>
#End Region
''' <summary>
''' NotInheritable with a private constructor, so this class can never be created or derived from;
''' it only carries the namespace documentation above.
''' </summary>
NotInheritable Class NamespaceDoc
    Private Sub New()
    End Sub

End Class

''' <summary>
''' One betting decision made by an Ai for a TablePlayer. Subclasses supply the protocol text
''' (Name), the tip text, and how the decision is applied to the player (DoDecision).
''' </summary>
Public MustInherit Class Decision
    Inherits MarshalByRefObject

    ''' <summary>
    ''' Set once in the constructor and never changed afterwards.
    ''' </summary>
    Private ReadOnly _kiIThatDecided As Ai

    ''' <summary>
    ''' Set either in the constructor or later through ConcernedPlayer, but at most once.
    ''' </summary>
    Private _concernedPlayer As TablePlayer
#Region "Decision Interface"


    Friend MustOverride ReadOnly Property Name() As String
    Friend MustOverride ReadOnly Property GetKIsTip() As String

    ''' <summary>
    ''' Gets called when the user makes the decision; i.e. when he presses one of the decision-buttons, delegates the difference things it has to do
    ''' inserting the Player-related data and the data of the decision to the TablePlayer-Class.
    ''' </summary>
    ''' <remarks></remarks>
    Friend MustOverride Function DoDecision() As TablePlayer
#End Region
#Region "Ctor & Baseproperties"
    ''' <summary>
    ''' The player may be passed as Nothing here and assigned later through ConcernedPlayer.
    ''' </summary>
    Protected Sub New(ByVal inKiThatDecided As Ai, ByVal inConcernedPlayer As TablePlayer)
        _kiIThatDecided = inKiThatDecided
        _concernedPlayer = inConcernedPlayer
    End Sub

    ''' <summary>
    ''' Returning Nothing gives the remoting lease an unlimited lifetime, so a decision used across
    ''' an AppDomain boundary stays alive while a proxy refers to it.
    ''' </summary>
    Public Overrides Function InitializeLifetimeService() As Object
        Return Nothing
    End Function

    Friend ReadOnly Property KIthatDecided() As Ai
        Get
            Return _kiIThatDecided
        End Get
    End Property
    Friend Property ConcernedPlayer() As TablePlayer
        Get
            Return _concernedPlayer
        End Get
        Set(ByVal value As TablePlayer)
            ' The player can only be assigned while the field is still Nothing. A second
            ' assignment throws, even with the same player.
            If _concernedPlayer IsNot Nothing Then
                Throw New InternalErrorException(errIntDecAlreadySet)
            Else
                _concernedPlayer = value
            End If
        End Set
    End Property
#End Region
End Class

Friend Class DecisionCall
    Inherits Decision

#Region "Constants"
    Const KeyMessageword As String = "CALL"
#End Region
#Region "Ctor"
    ''' <summary>
    ''' CTor, see base.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub New(ByVal inKiThatDecided As Ai, ByVal inConcernedPlayer As TablePlayer)
        MyBase.New(inKiThatDecided, inConcernedPlayer)
    End Sub
#End Region
#Region "Properties & Methods"


    Friend Overrides ReadOnly Property GetKIsTip() As String
        Get
            ' The tip is the localized word wrapped in literal double quotes.
            Return """" & Sprache.strCallFirstUpper & """"
        End Get
    End Property

    ''' <summary>
    ''' Gets called when the user makes the decision; i.e. when he presses one of the decision-buttons, delegates the difference things it has to do
    ''' inserting the player-related data and the data of the decision in the player data.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Overrides Function DoDecision() As TablePlayer
        ' Call and check both go through CallOrCheckIt, with this decision passed in.
        Return ConcernedPlayer.CallOrCheckIt(Me)
    End Function

    Friend Overrides ReadOnly Property Name() As String
        Get
            ' The amount is read from the player each time Name is read, so it is what the player
            ' owes at that moment. For example, owing 20 gives "CALL 20".
            Return "CALL " & Convert.ToString(ConcernedPlayer.GetOwesPotts, CultureInfo.InvariantCulture)
        End Get
    End Property

#End Region

End Class

Friend Class DecisionCheck
    Inherits Decision

#Region "Constants"
    Const KeyMessageword As String = "CHECK"
#End Region
#Region "Ctor"
    ''' <summary>
    ''' CTor, see base.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub New(ByVal inKiThatDecided As Ai, ByVal inConcernedPlayer As TablePlayer)
        MyBase.New(inKiThatDecided, inConcernedPlayer)
    End Sub
#End Region
#Region "Properties & Methods"


    Friend Overrides ReadOnly Property GetKIsTip() As String
        Get
            Return """" & Sprache.strCheckFirstUpper & """"
        End Get
    End Property

    ''' <summary>
    ''' Gets called when the user makes the decision; i.e. when he presses one of the decision-buttons, delegates the difference things it has to do
    ''' inserting the player-related data and the data of the decision in the player data.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Overrides Function DoDecision() As TablePlayer
        Return ConcernedPlayer.CallOrCheckIt(Me)
    End Function

    Friend Overrides ReadOnly Property Name() As String
        Get
            Return KeyMessageword
        End Get
    End Property

#End Region

End Class

Friend Class DecisionFold
    Inherits Decision

#Region "Constants"
    Const KeyMessageword As String = "FOLD"
#End Region
#Region "Ctor"
    ''' <summary>
    ''' CTor, see base.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub New(ByVal inKiThatDecided As Ai, ByVal inConcernedPlayer As TablePlayer)
        MyBase.New(inKiThatDecided, inConcernedPlayer)
    End Sub
#End Region
#Region "Properties & Methods"

    Friend Overrides ReadOnly Property GetKIsTip() As String
        Get
            Return """" & Sprache.strFoldFirstUpper & """"
        End Get
    End Property

    ''' <summary>
    ''' Gets called when the user makes the decision; i.e. when he presses one of the decision-buttons, delegates the difference things it has to do
    ''' inserting the player-related data and the data of the decision in the player data.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Overrides Function DoDecision() As TablePlayer
        Return ConcernedPlayer.FoldIt(Me)
    End Function

    Friend Overrides ReadOnly Property Name() As String
        Get
            Return KeyMessageword
        End Get
    End Property
#End Region

End Class

''' <summary>
''' Carries the raise amount, which is fixed at construction.
''' </summary>
Friend Class DecisionRaise
    Inherits Decision

#Region "Constants"
    Const KeyMessageword As String = "RAISE"
#End Region
#Region "Fields"
    Private ReadOnly _raiseValue As Integer
#End Region
#Region "Ctor"
    ''' <summary>
    ''' CTor, see base.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub New(ByVal inKiThatDecided As Ai, ByVal inConcernedPlayer As TablePlayer, _
                   ByVal inRaiseValue As Integer)
        MyBase.New(inKiThatDecided, inConcernedPlayer)
        _raiseValue = inRaiseValue
    End Sub
#End Region
#Region "Properties & Methods"
    Friend Overrides ReadOnly Property GetKIsTip() As String
        Get
            ' The resource format string receives the raise value as argument 0. Invariant culture
            ' keeps the number format independent of the user's locale.
            Return """" & String.Format(CultureInfo.InvariantCulture, strRaiseKITip, _raiseValue) & """"
        End Get
    End Property
    Friend ReadOnly Property RaiseValue() As Integer
        Get
            Return _raiseValue
        End Get
    End Property
    ''' <summary>
    ''' Gets called when the user makes the decision; i.e. when he presses one of the decision-buttons, delegates the difference things it has to do
    ''' inserting the player-related data and the data of the decision in the player data.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Overrides Function DoDecision() As TablePlayer
        Return ConcernedPlayer.RaiseIt(Me)
    End Function
    Friend Overrides ReadOnly Property Name() As String
        Get
            ' For example, a raise of 50 gives "RAISE 50", which is the text sent after "FROM
            ' name".
            Return "RAISE " & Convert.ToString(_raiseValue, CultureInfo.InvariantCulture)
        End Get
    End Property
#End Region
End Class
End Namespace

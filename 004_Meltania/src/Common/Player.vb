Imports Meltania.Enums
Imports Meltania.Gameplay
Imports Meltania.Gameplay.EventArguments
Namespace Common
''' <summary>
''' Abstract seat at a table. Two players count as equal when their seat numbers match. It derives
''' from MarshalByRefObject, so it can be used through a proxy from another application domain.
''' </summary>
Public MustInherit Class Player
    Inherits MarshalByRefObject
    Implements IEquatable(Of Player)

#Region "Delegates"
    Friend Delegate Sub SetCurrentImagesAsTagsEventEventHandler(sender As Object, e As PlayerChangedEventArgs)
    Friend Delegate Sub SetImageOnPlayersCardEventEventHandler(sender As Object, e As PlayerIntImageBoolEventArgs)
    Friend Delegate Sub StreicheKartenDurchEventEventHandler(sender As Object, e As PlayerBooleanEventArgs)
    Friend Delegate Sub MakePlayersPanelVisibleEventEventHandler(sender As Object, e As PlayerBooleanEventArgs)
#End Region

#Region "Events"
    Friend Event SetCurrentImagesAsTagsEvent As SetCurrentImagesAsTagsEventEventHandler
    Friend Event SetImageOnPlayersCardEvent As SetImageOnPlayersCardEventEventHandler
    Friend Event StreicheKartenDurchEvent As StreicheKartenDurchEventEventHandler
    Friend Event MakePlayersPanelVisibleEvent As MakePlayersPanelVisibleEventEventHandler
#End Region

#Region "Member variables"
    Private ReadOnly _pocketcards(1) As Card
    Private ReadOnly _seatNumber As Integer
    Private _myState As StateOfPlayer
    Private ReadOnly _tableLogic As TableLogic
#End Region

    ''' <summary>
    ''' This override is required to prevent the object that represents a remote host from deleting itself 
    ''' by making it immortal 
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function InitializeLifetimeService() As Object
        ' The infinite lease means the object is not released while the domain that created it
        ' runs.
        Return Nothing
    End Function

#Region "Constructors"
    ''' <summary>
    ''' Creates a new Player
    ''' </summary>
    ''' <param name="inSeatNumber"></param>
    ''' <param name="inTable"></param>
    ''' <remarks></remarks>
    Protected Sub New(inSeatNumber As Integer, inTable As TableLogic)
        _seatNumber = inSeatNumber
        ' This is the same empty card that SetEmptyPockets uses, so neither pocket is ever Nothing
        ' after construction.
        _pocketcards(0) = New Card(-1)
        _pocketcards(1) = New Card(-1)
        _myState = StateOfPlayer.InTheGame
        _tableLogic = inTable
    End Sub
#End Region

#Region "PublicFunctions"

    Friend ReadOnly Property TableLogic As TableLogic
        Get
            Return _tableLogic
        End Get
    End Property

#Region "Get/Setpocket(s)"
    ''' <summary>
    ''' Returns the array of pocket cards
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Function GetPockets() As Card()
        ' This is the internal array itself, not a copy. Writing to it changes this player's
        ' pockets without going through the overridable SetPocket.
        Return _pocketcards
    End Function

    ''' <summary>
    ''' Returns one of the player's pockets
    ''' </summary>
    ''' <param name="inWhich"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Function GetPocket(inWhich As Integer) As Card
        ' inWhich must be 0 or 1. Any other value throws IndexOutOfRangeException.
        Return _pocketcards(inWhich)
    End Function

    ''' <summary>
    ''' Sets one of the pockets
    ''' </summary>
    ''' <param name="inCard"></param>
    ''' <param name="inWhichPocket"></param>
    ''' <remarks></remarks>
    Friend Overridable Sub SetPocket(inCard As Card, inWhichPocket As Integer)
        ' No event is raised here, so the display keeps the old image until OpenMyCards or
        ' SetImageOnPlayersCard runs.
        _pocketcards(inWhichPocket) = inCard
    End Sub

    ''' <summary>
    ''' Sets the player's pockets to empty cards
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub SetEmptyPockets()
        ' This goes through SetPocket so that an override sees both changes.
        SetPocket(New Card(-1), 0)
        SetPocket(New Card(-1), 1)
    End Sub

    ''' <summary>
    ''' Sets the player's pockets to the values in the array
    ''' </summary>
    ''' <param name="inCards"></param>
    ''' <remarks></remarks>
    Friend Sub SetPockets(inCards As Card())
        ' Only elements 0 and 1 are read. For a one-element array, pocket 0 is already replaced
        ' before inCards(1) throws.
        SetPocket(inCards(0), 0)
        SetPocket(inCards(1), 1)
    End Sub
#End Region

    ''' <summary>
    ''' Streichs a player's pockets (but does NOT set the pocketcards to empty)
    ''' </summary>
    ''' <param name="inGrayScaleIt"></param>
    ''' <remarks></remarks>
    Friend Sub StreichePlayersCards(inGrayScaleIt As Boolean)
        ' This only raises the event and leaves the pockets and the state unchanged.
        OnStreicheKartenDurch(Me, New PlayerBooleanEventArgs(_seatNumber, inGrayScaleIt))
    End Sub

    Friend Sub MakePlayersPanelVisible(visible As Boolean)
        OnMakePlayersPanelVisible(Me, New PlayerBooleanEventArgs(_seatNumber, visible))
    End Sub

    ''' <summary>
    ''' This is write-only and raises no event. Read the value back through GetState.
    ''' </summary>
    Friend WriteOnly Property SetState As StateOfPlayer
        Set(value As StateOfPlayer)
            _myState = value
        End Set
    End Property

    ''' <summary>
    ''' Sets an image on the player's card
    ''' </summary>
    ''' <param name="inWhichPocket">Which pocket</param>
    ''' <param name="inImage">Image (of the card)</param>
    ''' <param name="inGreyScaleIt">Gray scale (folded or not)</param>
    ''' <remarks></remarks>
    Friend Sub SetImageOnPlayersCard(inWhichPocket As Integer, inImage As Image, inGreyScaleIt As Boolean)
        OnSetImageOnPlayersCard(Me, New PlayerIntImageBoolEventArgs(_seatNumber, inWhichPocket, inImage, inGreyScaleIt))
    End Sub

    ''' <summary>
    ''' Opens the Pockets of a player (only the image). DEOsn't flip a pocketcard.
    ''' By setting a pocket to empty and then opening the pockets you FLIP the pockets.
    ''' </summary>
    ''' <param name="inGray"></param>
    ''' <remarks></remarks>
    Friend Sub OpenMyCards(inGray As Boolean)
        ' The tag event goes out before the two image events, so handlers get it while the
        ' previous images are still shown.
        OnSetCurrentImagesAsTags(Me)
        ' An empty pocket passes on the image of its empty card.
        OnSetImageOnPlayersCard(Me, New PlayerIntImageBoolEventArgs(_seatNumber, 0, _pocketcards(0).Image, inGray))
        OnSetImageOnPlayersCard(Me, New PlayerIntImageBoolEventArgs(_seatNumber, 1, _pocketcards(1).Image, inGray))
    End Sub
#End Region

#Region "Overrides"
    ''' <summary>
    ''' Checks if two given player equals to each other
    ''' </summary>
    ''' <param name="other"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Function Equals(other As Player) As Boolean Implements IEquatable(Of Player).Equals
        If ReferenceEquals(Nothing, other) Then
            Return False
        End If

        If ReferenceEquals(Me, other) Then
            Return True
        End If

        ' Table and state are not compared, so players with the same seat on different tables are
        ' equal here.
        Return _seatNumber = other._seatNumber
    End Function

    ''' <summary>
    ''' Checks if two given objects equals to each other
    ''' </summary>
    ''' <param name="obj"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function Equals(obj As Object) As Boolean
        If ReferenceEquals(Nothing, obj) Then
            Return False
        End If

        If ReferenceEquals(Me, obj) Then
            Return True
        End If

        ' An exact type match is required here, whereas Equals(Player) compares only seats. Two
        ' derived types at one seat are equal through one overload and not through the other.
        If obj.GetType() IsNot Me.GetType() Then
            Return False
        End If

        Return Equals(DirectCast(obj, Player))
    End Function

    Public Overrides Function GetHashCode() As Integer
        ' The seat number is the hash, which keeps it consistent with Equals.
        Return _seatNumber
    End Function

#End Region

#Region "PrivateSubs"
    Protected Sub OnSetCurrentImagesAsTags(inPlayer As Player)
        ' The sender and the seat come from inPlayer, not from Me.
        RaiseEvent SetCurrentImagesAsTagsEvent(inPlayer, New PlayerChangedEventArgs(inPlayer.SeatNumber))
    End Sub

    Protected Overridable Sub OnSetImageOnPlayersCard(sender As Object, e As PlayerIntImageBoolEventArgs)
        RaiseEvent SetImageOnPlayersCardEvent(sender, e)
    End Sub

    Protected Overridable Sub OnStreicheKartenDurch(sender As Object, e As PlayerBooleanEventArgs)
        RaiseEvent StreicheKartenDurchEvent(sender, e)
    End Sub

    Protected Overridable Sub OnMakePlayersPanelVisible(sender As Object, e As PlayerBooleanEventArgs)
        RaiseEvent MakePlayersPanelVisibleEvent(sender, e)
    End Sub
#End Region

#Region "Properties"
    ''' <summary>
    ''' Current state of the player
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend ReadOnly Property GetState() As StateOfPlayer
        Get
            Return _myState
        End Get
    End Property

    ''' <summary>
    ''' Returns the player's seatnumber
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend ReadOnly Property SeatNumber() As Integer
        Get
            Return _seatNumber
        End Get
    End Property
#End Region

End Class
End Namespace

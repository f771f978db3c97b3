' Stores one player's table options and the per-seat cheat settings as a serializable, cloneable
' set of values. The constructor fills in defaults: speed 1, no message boxes, and for each of ten
' seats a pockets-cheat value of 0, top and bottom percentages of 5, and two placeholder cards.
' Scalar options are plain read-write properties. The three cheat arrays go through Get and Set
' methods whose getters return copies.
Imports Meltania.Enums
Imports Meltania.Common

Namespace Gameplay
<Serializable()>
Public Class OptionsData : Implements ICloneable

#Region "Fields"
    Private _speedfactor As Byte
    Private _openhanded As Boolean
    Private _showAgainButton As Boolean
    Private _showAdviseButton As Boolean
    Private _messageBoxDetail As MessageFrequency
    Private _sounds As Boolean
    Private _autoShowMuck As Boolean
    Private _showLuckOfAll As Boolean
    Private _allowPeeking As Boolean

#Region "ActionOnPocketsChosen & CheatMenu"
    ' Has to be 10 fields because only each player an see them, the client has to look them up by his numbers (stored in table sorting).
    Private _pocketsCheat As Byte() = New Byte(9) {}
    ''' <summary>
    ''' Indexed by seat 0 to 9 and by column 0 or 1; both columns start at 5.
    ''' </summary>
    Private _topBottomPer As Byte(,) = New Byte(9, 1) {}
    ''' <summary>
    ''' Two cards per seat, one for each pocket card, across ten seats.
    ''' </summary>
    Private _alwaysPocketsChosen As Card(,) = New Card(9, 1) {}
#End Region
#End Region


    ''' <summary>
    ''' Ctor; sets the needed cheat probabilities (5%).
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub New()

        _speedfactor = 1
        _messageBoxDetail = MessageFrequency.NoMsgBoxes
        For i As Integer = 0 To 9
            _pocketsCheat(i) = 0

            ' The Default-cheat setting is 5% for each.
            _topBottomPer(i, 0) = 5 ' 5 is index of the constant [ TopBottomPercentage.BottomPerc5 / TopPerc5 ] 
            _topBottomPer(i, 1) = 5
            ' Each slot gets a newly constructed Card from -1, so no entry is left empty after
            ' construction.
            _alwaysPocketsChosen(i, 0) = New Card(-1)
            _alwaysPocketsChosen(i, 1) = New Card(-1)
        Next i
    End Sub


#Region "Properties"

#Region "OFD-Pockets Cheat"

    ' Returns ByVal Copy( => clone) so that there no one (i.e. settings.vb) can change the field if set up.
    Friend Function GetAlwaysPocketsChosen() As Card(,)
        ' Array.Clone gives a new array of the same shape, so assigning into the returned array
        ' does not change these settings.
        Return CType(_alwaysPocketsChosen.Clone, Card(,))
    End Function

    Friend Sub SetAlwaysPocketsChosen(ByVal inAlwaysPocketsChosen As Card(,))
        ' Stores the passed array itself rather than a copy, and nothing checks that it has the 10
        ' by 2 layout the constructor builds.
        _alwaysPocketsChosen = inAlwaysPocketsChosen
    End Sub

    Friend Function GetTopBottomPercentage() As Byte(,)
        Return CType(_topBottomPer.Clone, Byte(,))
    End Function

    Friend Sub SetTopBottomPercentage(ByVal inTopBottomPercentage As Byte(,))
        _topBottomPer = inTopBottomPercentage
    End Sub

    Friend Function GetPocketsCheat() As Byte()
        Return CType(_pocketsCheat.Clone, Byte())
    End Function

    Friend Sub SetPocketsCheat(ByVal inMyPocketsCheat As Byte())
        _pocketsCheat = inMyPocketsCheat
    End Sub

#End Region

    Friend Property PeekingAllowed() As Boolean
        Get
            Return _allowPeeking
        End Get
        Set(ByVal inAllowPeeking As Boolean)
            _allowPeeking = inAllowPeeking
        End Set
    End Property

    Friend Property ShowLuck() As Boolean
        Get
            Return _showLuckOfAll
        End Get
        Set(ByVal inShowLuckOfAll As Boolean)
            _showLuckOfAll = inShowLuckOfAll
        End Set
    End Property


    Friend Property AutoMuck() As Boolean
        Get
            Return _autoShowMuck
        End Get
        Set(ByVal inAutoShowMuck As Boolean)
            _autoShowMuck = inAutoShowMuck
        End Set
    End Property

    Friend Property Sounds() As Boolean
        Get
            Return _sounds
        End Get
        Set(ByVal inSounds As Boolean)
            _sounds = inSounds
        End Set
    End Property

    ''' <summary>
    ''' Byte-typed, so the factor ranges from 0 to 255; the constructor starts it at 1.
    ''' </summary>
    Friend Property Speed() As Byte
        Get
            Return _speedfactor
        End Get
        Set(ByVal inSpeed As Byte)
            _speedfactor = inSpeed
        End Set
    End Property

    Friend Property MessageBoxDetail() As MessageFrequency
        Get
            Return _messageBoxDetail
        End Get
        Set(ByVal inMsgBoxDetail As MessageFrequency)
            _messageBoxDetail = inMsgBoxDetail
        End Set
    End Property

    Friend Property OpenHanded() As Boolean
        Get
            Return _openhanded
        End Get
        Set(ByVal inOpenhanded As Boolean)
            _openhanded = inOpenhanded
        End Set
    End Property

    Friend Property ShowAgain() As Boolean
        Get
            Return _showAgainButton
        End Get
        Set(ByVal inAgainButton As Boolean)
            _showAgainButton = inAgainButton
        End Set
    End Property

    Friend Property ShowAdvise() As Boolean
        Get
            Return _showAdviseButton
        End Get
        Set(ByVal inAdviseButton As Boolean)
            _showAdviseButton = inAdviseButton
        End Set
    End Property

    ''' <summary>
    ''' Builds a fresh instance and copies the nine scalar options onto it through their property
    ''' setters.
    ''' </summary>
    Friend Function Clone() As Object Implements ICloneable.Clone
        Return New OptionsData With {.Speed = _speedfactor, .OpenHanded = _openhanded, .ShowAgain = _showAgainButton, _
                                     .ShowAdvise = _showAdviseButton, .MessageBoxDetail = _messageBoxDetail, _
                                     .Sounds = _sounds, .AutoMuck = _autoShowMuck, .ShowLuck = _showLuckOfAll, _
                                     .PeekingAllowed = _allowPeeking}
    End Function

#End Region

End Class
End Namespace

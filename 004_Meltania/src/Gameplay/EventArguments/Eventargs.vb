Namespace Gameplay.EventArguments
''' <summary>
''' Like the other classes here, every value is set once in the Friend constructor and only read
''' afterwards, so only this assembly can create one.
''' </summary>
Public Class BooleanEventArgs
    Inherits EventArgs

    ''' <summary>
    ''' Holds the flag exactly as the sender passed it; being ReadOnly, no handler can flip it after
    ''' the event is raised.
    ''' </summary>
    Private ReadOnly _onOrOff As Boolean

    ''' <summary>
    ''' Any Boolean is accepted with no check, so the two values mean only what the raising code
    ''' gives them.
    ''' </summary>
    Friend Sub New(ByVal inOnOrOff As Boolean)
        _onOrOff = inOnOrOff
    End Sub

    ''' <summary>
    ''' Returns the stored flag unchanged, so every handler of one raised event sees the same value.
    ''' </summary>
    Public ReadOnly Property OnOrOff As Boolean
        Get
            Return _onOrOff
        End Get
    End Property

End Class

''' <summary>
''' Friend, so handlers outside this assembly cannot see this type.
''' </summary>
Friend Class IntegerEventArgs
    Inherits EventArgs

    ''' <summary>
    ''' Stores any Integer as given, including zero and negatives; no range is enforced here.
    ''' </summary>
    Private ReadOnly _changedInteger As Integer

    Friend Sub New(ByVal inChangedInteger As Integer)
        _changedInteger = inChangedInteger
    End Sub

    ''' <summary>
    ''' Although the property is Public, the class is Friend, so only code in this assembly can name
    ''' the type and read this value.
    ''' </summary>
    Public ReadOnly Property ChangedInteger As Integer
        Get
            Return _changedInteger
        End Get
    End Property

End Class

''' <summary>
''' Pairs a Common.LanguageStrings value with a flag in one event, so a handler gets both without a
''' second call back to the sender.
''' </summary>
Public Class LanguageStringsBooleanEventArgs
    Inherits EventArgs

    Private ReadOnly _languageStrings As Common.LanguageStrings
    Private ReadOnly _changedBoolean As Boolean

    ''' <summary>
    ''' Neither argument is checked; a Nothing passed for inLanguageStrings comes back as Nothing
    ''' from LanguageStrings.
    ''' </summary>
    Friend Sub New(ByVal inLanguageStrings As Common.LanguageStrings, ByVal inChangedBoolean As Boolean)
        _languageStrings = inLanguageStrings
        _changedBoolean = inChangedBoolean
    End Sub

    Public ReadOnly Property LanguageStrings As Common.LanguageStrings
        Get
            Return _languageStrings
        End Get
    End Property

    Public ReadOnly Property ChangedBoolean As Boolean
        Get
            Return _changedBoolean
        End Get
    End Property

End Class


''' <summary>
''' Carries only the Common.LanguageStrings value, for events where no flag is needed alongside it.
''' </summary>
Public Class LanguageStringsEventArgs
    Inherits EventArgs

    Private ReadOnly _languageStrings As Common.LanguageStrings

    Friend Sub New(ByVal inLanguageStrings As Common.LanguageStrings)
        _languageStrings = inLanguageStrings
    End Sub

    Public ReadOnly Property LanguageStrings As Common.LanguageStrings
        Get
            Return _languageStrings
        End Get
    End Property

End Class

''' <summary>
''' Combines a player number with a flag; the player number is not range-checked, so zero or a
''' negative value is stored as given.
''' </summary>
Public Class PlayerBooleanEventArgs
    Inherits EventArgs

    Private ReadOnly _playerNr As Integer
    Private ReadOnly _changedBoolean As Boolean

    ''' <summary>
    ''' The parameter is named inChangedPlayer but lands in _playerNr, which PlayerNr reads back
    ''' directly.
    ''' </summary>
    Friend Sub New(ByVal inChangedPlayer As Integer, ByVal inChangedBoolean As Boolean)
        _playerNr = inChangedPlayer
        _changedBoolean = inChangedBoolean
    End Sub

    Public ReadOnly Property PlayerNr As Integer
        Get
            Return _playerNr
        End Get
    End Property

    Public ReadOnly Property ChangedBoolean As Boolean
        Get
            Return _changedBoolean
        End Get
    End Property

End Class


''' <summary>
''' Carries only the player number, for events whose handler needs nothing beyond which player
''' changed.
''' </summary>
Public Class PlayerChangedEventArgs
    Inherits EventArgs

    Private ReadOnly _playerNr As Integer

    Friend Sub New(ByVal inPlayerNr As Integer)
        _playerNr = inPlayerNr
    End Sub

    Public ReadOnly Property PlayerNr As Integer
        Get
            Return _playerNr
        End Get
    End Property

End Class


''' <summary>
''' Bundles a player number, a colour and a flag in one event object.
''' </summary>
Public Class PlayerColorBooleanEventArgs
    Inherits EventArgs

    Private ReadOnly _playerNr As Integer
    ''' <summary>
    ''' Drawing.Color is a structure, so this field holds its own copy of the colour; changing the
    ''' sender's variable afterwards does not alter what handlers read.
    ''' </summary>
    Private ReadOnly _changedColor As Drawing.Color
    Private ReadOnly _changedBoolean As Boolean

    Friend Sub New(ByVal inChangedPlayer As Integer, ByVal inChangedColor As Drawing.Color, ByVal inChangedBoolean As Boolean)
        _playerNr = inChangedPlayer
        _changedColor = inChangedColor
        _changedBoolean = inChangedBoolean
    End Sub

    Public ReadOnly Property PlayerNr As Integer
        Get
            Return _playerNr
        End Get
    End Property

    Public ReadOnly Property ChangedColor As Drawing.Color
        Get
            Return _changedColor
        End Get
    End Property

    Public ReadOnly Property ChangedBoolean As Boolean
        Get
            Return _changedBoolean
        End Get
    End Property

End Class

''' <summary>
''' Same as PlayerColorBooleanEventArgs without the flag; the colour is likewise held as a copied
''' structure value.
''' </summary>
Public Class PlayerColorEventArgs
    Inherits EventArgs

    Private ReadOnly _playerNr As Integer
    Private ReadOnly _changedColor As Drawing.Color

    Friend Sub New(ByVal inChangedPlayer As Integer, ByVal inChangedColor As Drawing.Color)
        _playerNr = inChangedPlayer
        _changedColor = inChangedColor
    End Sub

    Public ReadOnly Property PlayerNr As Integer
        Get
            Return _playerNr
        End Get
    End Property

    Public ReadOnly Property ChangedColor As Drawing.Color
        Get
            Return _changedColor
        End Get
    End Property

End Class

''' <summary>
''' Player number plus one Integer, both stored as given, with no crossing between fields and
''' properties.
''' </summary>
Public Class PlayerIntegerChangedEventArgs
    Inherits EventArgs

    Private ReadOnly _playerNr As Integer
    Private ReadOnly _changedInteger As Integer

    Friend Sub New(ByVal inChangedPlayer As Integer, ByVal inChangedInteger As Integer)
        _playerNr = inChangedPlayer
        _changedInteger = inChangedInteger
    End Sub

    Public ReadOnly Property PlayerNr As Integer
        Get
            Return _playerNr
        End Get
    End Property

    Public ReadOnly Property ChangedInteger As Integer
        Get
            Return _changedInteger
        End Get
    End Property

End Class


''' <summary>
''' Image arguments are held by reference, not copied, and these classes never dispose them; the
''' image's owner decides its lifetime.
''' </summary>
Public Class PlayerIntImageBoolEventArgs
    Inherits EventArgs

    Private ReadOnly _playerNr As Integer
    Private ReadOnly _changedInteger As Integer
    Private ReadOnly _changedImage As Drawing.Image
    Private ReadOnly _changedBoolean As Boolean

    ''' <summary>
    ''' Fields are assigned in a different order from the parameters, but each field takes its own
    ''' matching parameter, so New(2, 5, img, True) gives PlayerNr = 2, ChangedInt = 5 and
    ''' ChangedBoolean = True.
    ''' </summary>
    Friend Sub New(ByVal inChangedPlayer As Integer, ByVal inChangedInteger As Integer, ByVal inChangedImage As Drawing.Image, ByVal inChangedBoolean As Boolean)
        _playerNr = inChangedPlayer
        _changedBoolean = inChangedBoolean
        _changedImage = inChangedImage
        _changedInteger = inChangedInteger

    End Sub

    Public ReadOnly Property PlayerNr As Integer
        Get
            Return _playerNr
        End Get
    End Property

    Public ReadOnly Property ChangedBoolean As Boolean
        Get
            Return _changedBoolean
        End Get
    End Property

    ''' <summary>
    ''' This property is named ChangedInt, not ChangedInteger as in the other classes, so handlers
    ''' must use this exact name.
    ''' </summary>
    Public ReadOnly Property ChangedInt As Integer
        Get
            Return _changedInteger
        End Get
    End Property

    Public ReadOnly Property ChangedImage As Drawing.Image
        Get
            ' A Nothing passed for the image is returned as Nothing; no default image is
            ' substituted.
            Return _changedImage
        End Get
    End Property

End Class

''' <summary>
''' The Single is stored as given; NaN, infinities and negative values are not filtered.
''' </summary>
Public Class PlayerSingleEventArgs
    Inherits EventArgs

    Private ReadOnly _playerNr As Integer
    Private ReadOnly _changedSingle As Single

    Friend Sub New(ByVal inChangedPlayer As Integer, ByVal inChangedSingle As Single)
        _playerNr = inChangedPlayer
        _changedSingle = inChangedSingle
    End Sub

    Public ReadOnly Property PlayerNr As Integer
        Get
            Return _playerNr
        End Get
    End Property

    Public ReadOnly Property ChangedSingle As Single
        Get
            Return _changedSingle
        End Get
    End Property

End Class


''' <summary>
''' Unlike TwoIntegersEventArgs, fields map straight through: New(1, 3, 7, img) gives
''' ChangedIntegerOne = 3 and ChangedIntegerTwo = 7.
''' </summary>
Public Class PlayerTwoIntegersImageEventArgs
    Inherits EventArgs

    Private ReadOnly _playerNr As Integer
    Private ReadOnly _changedIntegerOne As Integer
    Private ReadOnly _changedIntegerTwo As Integer
    Private ReadOnly _changedImage As Drawing.Image

    Friend Sub New(ByVal inChangedPlayer As Integer, ByVal inChangedIntegerOne As Integer, ByVal inChangedIntegerTwo As Integer, ByVal inChangedImage As Drawing.Image)
        _playerNr = inChangedPlayer
        _changedIntegerOne = inChangedIntegerOne
        _changedIntegerTwo = inChangedIntegerTwo
        ' The image reference is kept as passed, so every handler reads the same Image instance
        ' that the sender supplied.
        _changedImage = inChangedImage

    End Sub

    Public ReadOnly Property PlayerNr As Integer
        Get
            Return _playerNr
        End Get
    End Property

    Public ReadOnly Property ChangedIntegerOne As Integer
        Get
            Return _changedIntegerOne
        End Get
    End Property

    Public ReadOnly Property ChangedIntegerTwo As Integer
        Get
            Return _changedIntegerTwo
        End Get
    End Property

    Public ReadOnly Property ChangedImage As Drawing.Image
        Get
            Return _changedImage
        End Get
    End Property

End Class


''' <summary>
''' Starts empty and is filled through the Friend Add methods before being raised. Nothing links the
''' two lists: entry i of ExistingPots matches entry i of PlayersInPot only if the caller adds pots
''' and player lists in the same order.
''' </summary>
Public Class PotDetailsEventArgs
    Inherits EventArgs

    Private ReadOnly _existingPots As List(Of String)
    ''' <summary>
    ''' One inner list per pot, each starting with the localized header line from AddPlayersInPot.
    ''' </summary>
    Private ReadOnly _playersInPot As List(Of List(Of String))

    ''' <summary>
    ''' Both lists begin empty, so Count is 0 until the first Add call; AddPlayerDetail cannot be
    ''' called at this point.
    ''' </summary>
    Friend Sub New()
        _existingPots = New List(Of String)
        _playersInPot = New List(Of List(Of String))
    End Sub

    ''' <summary>
    ''' Returns the live list, not a copy; callers can change the event's contents.
    ''' </summary>
    Friend ReadOnly Property ExistingPots As List(Of String)
        Get
            Return _existingPots
        End Get
    End Property

    ''' <summary>
    ''' Like ExistingPots, this hands out the live outer list and its inner lists, so changes a
    ''' handler makes are visible to the sender and to later handlers.
    ''' </summary>
    Friend ReadOnly Property PlayersInPot As List(Of List(Of String))
        Get
            Return _playersInPot
        End Get
    End Property

    ''' <summary>
    ''' Appends without any check, so duplicate names and Nothing are both stored.
    ''' </summary>
    Friend Sub AddExistingPot(ByVal inPotName As String)
        _existingPots.Add(inPotName)
    End Sub

    ''' <summary>
    ''' Call this before any AddPlayerDetail for a pot; the detail calls after it fill this new
    ''' inner list.
    ''' </summary>
    Friend Sub AddPlayersInPot()
        ' The new inner list goes at the end, which makes it the one AddPlayerDetail writes to
        ' from now on.
        _playersInPot.Add(New List(Of String))
        ' The header is added through AddPlayerDetail, which makes it entry 0 of the new list;
        ' after AddPlayersInPot and then two AddPlayerDetail calls, that inner list holds three
        ' strings.
        AddPlayerDetail(My.Resources.Sprache.strPlayersInPot)
    End Sub

    ''' <summary>
    ''' Always writes to the last inner list. Before the first AddPlayersInPot the index is -1 and
    ''' List throws ArgumentOutOfRangeException.
    ''' </summary>
    Friend Sub AddPlayerDetail(ByVal inValue As String)
        ' Count - 1 selects the newest inner list: with two lists it writes to index 1, leaving
        ' the earlier pot's list untouched.
        _playersInPot(_playersInPot.Count - 1).Add(inValue)
    End Sub

End Class


''' <summary>
''' Carries an array of Single values; its length is not checked, so handlers must check it before
''' indexing.
''' </summary>
Public Class SingleArrayEventArgs
    Inherits EventArgs

    Private ReadOnly _changedSingles As Single()

    ''' <summary>
    ''' Keeps the caller's array reference, so changes made through SingleArray are seen by the
    ''' sender and every other handler.
    ''' </summary>
    Friend Sub New(ByVal inChangedSingles As Single())
        _changedSingles = inChangedSingles
    End Sub

    ''' <summary>
    ''' Returns the same array the constructor received; if Nothing was passed in, Nothing comes
    ''' back.
    ''' </summary>
    Friend Function SingleArray() As Single()
        Return _changedSingles
    End Function

End Class

''' <summary>
''' The text is stored as given, so handlers may receive an empty string or Nothing.
''' </summary>
Public Class StringEventArgs
    Inherits EventArgs

    Private ReadOnly _text As String

    Friend Sub New(ByVal inText As String)
        _text = inText
    End Sub

    Public ReadOnly Property Text As String
        Get
            Return _text
        End Get
    End Property

End Class

''' <summary>
''' Carries two integers and a Decisions.Decision value, read back through the three ReadOnly
''' properties below.
''' </summary>
Public Class TwoIntegersDecisionEventArgs
    Inherits EventArgs

    Private ReadOnly _changedIntegerOne As Integer
    Private ReadOnly _changedIntegerTwo As Integer
    ''' <summary>
    ''' Stored as given and returned unchanged by the Decision property.
    ''' </summary>
    Private ReadOnly _decision As Decisions.Decision

    ''' <summary>
    ''' Each value is stored in the other field and the properties read them crossed back. So New(3,
    ''' 7, d) gives ChangedIntegerOne = 3 and ChangedIntegerTwo = 7. Change fields and properties
    ''' together or the values swap.
    ''' </summary>
    Friend Sub New(ByVal inChangedIntegerOne As Integer, ByVal inChangedIntegerTwo As Integer, ByVal inDecision As Decisions.Decision)
        _changedIntegerTwo = inChangedIntegerOne
        _changedIntegerOne = inChangedIntegerTwo
        _decision = inDecision

    End Sub

    Public ReadOnly Property ChangedIntegerOne As Integer
        Get
            Return _changedIntegerTwo
        End Get
    End Property

    Public ReadOnly Property ChangedIntegerTwo As Integer
        Get
            Return _changedIntegerOne
        End Get
    End Property

    ''' <summary>
    ''' Unlike the two integers, the decision takes no crossed path: it goes from inDecision to
    ''' _decision and back out unchanged.
    ''' </summary>
    Public ReadOnly Property Decision As Decisions.Decision
        Get
            Return _decision
        End Get
    End Property
End Class

''' <summary>
''' The same two integers as TwoIntegersDecisionEventArgs, without the decision.
''' </summary>
Public Class TwoIntegersEventArgs
    Inherits EventArgs

    Private ReadOnly _changedIntegerOne As Integer
    Private ReadOnly _changedIntegerTwo As Integer

    ''' <summary>
    ''' Same crossing as above: New(3, 7) stores 3 in _changedIntegerTwo, yet ChangedIntegerOne
    ''' returns 3.
    ''' </summary>
    Friend Sub New(ByVal inChangedIntegerOne As Integer, ByVal inChangedIntegerTwo As Integer)
        _changedIntegerTwo = inChangedIntegerOne
        _changedIntegerOne = inChangedIntegerTwo
    End Sub

    ''' <summary>
    ''' Reads _changedIntegerTwo, which holds the first constructor argument, so property and
    ''' argument order still agree.
    ''' </summary>
    Public ReadOnly Property ChangedIntegerOne As Integer
        Get
            Return _changedIntegerTwo
        End Get
    End Property

    Public ReadOnly Property ChangedIntegerTwo As Integer
        Get
            Return _changedIntegerOne
        End Get
    End Property
End Class

''' <summary>
''' Two integers plus an image, with fields mapped straight through and the image held by reference
''' as passed.
''' </summary>
Public Class TwoIntegersImageEventArgs
    Inherits EventArgs

    Private ReadOnly _changedIntegerOne As Integer
    Private ReadOnly _changedIntegerTwo As Integer
    Private ReadOnly _changedImage As Drawing.Image

    ''' <summary>
    ''' Here fields map straight to properties, with no crossing.
    ''' </summary>
    Friend Sub New(ByVal inChangedIntegerOne As Integer, ByVal inChangedIntegerTwo As Integer, ByVal inChangedImage As Drawing.Image)
        _changedIntegerOne = inChangedIntegerOne
        _changedIntegerTwo = inChangedIntegerTwo
        _changedImage = inChangedImage

    End Sub

    Public ReadOnly Property ChangedIntegerOne As Integer
        Get
            Return _changedIntegerOne
        End Get
    End Property

    Public ReadOnly Property ChangedIntegerTwo As Integer
        Get
            Return _changedIntegerTwo
        End Get
    End Property

    Public ReadOnly Property ChangedImage As Drawing.Image
        Get
            Return _changedImage
        End Get
    End Property
End Class


''' <summary>
''' Carries two strings, which may each be Nothing or empty; neither is checked.
''' </summary>
Public Class TwoStringsEventArgs
    Inherits EventArgs

    Private ReadOnly _changedStringOne As String
    Private ReadOnly _changedStringTwo As String

    ''' <summary>
    ''' Despite the Integer names these are strings, crossed as above: New("a",
    ''' "b").ChangedIntegerOne returns "a".
    ''' </summary>
    Friend Sub New(ByVal inChangedIntegerOne As String, ByVal inChangedIntegerTwo As String)
        _changedStringTwo = inChangedIntegerOne
        _changedStringOne = inChangedIntegerTwo
    End Sub

    ''' <summary>
    ''' Returns _changedStringTwo, which holds the first constructor argument.
    ''' </summary>
    Public ReadOnly Property ChangedIntegerOne As String
        Get
            Return _changedStringTwo
        End Get
    End Property

    Public ReadOnly Property ChangedIntegerTwo As String
        Get
            Return _changedStringOne
        End Get
    End Property
End Class
End Namespace

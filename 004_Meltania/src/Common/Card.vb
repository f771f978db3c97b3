' Represents one playing card, built from a single integer index from -2 to 51. Indexes 0 to 51
' run through hearts, diamonds, spades and clubs in blocks of 13, from two up to ace, and -1 and
' -2 are two special values that name no real card and show the card back. The constructor derives
' every other value from that index through the shared lookup functions: a two-letter name, a
' second numbering, a table integer and a resource image. It then computes face and suit
' arithmetically. All derived fields are read-only except InUse, and GetCardNrByName is the
' reverse path, turning a name back into a fresh Card, while bad indexes or names throw
' InvalidCardException.
Imports System.Globalization

Namespace Common

''' <summary>
''' Inherits MarshalByRefObject, so remoting callers reach the instance through a proxy. After
''' construction the InUse flag is the only state that can change.
''' </summary>
<Serializable()> Public Class Card
    Inherits MarshalByRefObject

    Private ReadOnly _face As Enums.CardFace
    Private ReadOnly _suit As Enums.CardSuit
    Private ReadOnly _name As String
    ''' <summary>
    ''' This is the only mutable field. Nothing in this class sets it, so it starts False on every
    ''' new Card, including those returned by GetCardNrByName.
    ''' </summary>
    Private _inUse As Boolean
    ''' <summary>
    ''' Holds the index the card was built from, -2 to 51. Every other field is derived from it, and
    ''' Number(True) returns it.
    ''' </summary>
    Private ReadOnly _kevNumber As Integer
    ''' <summary>
    ''' Holds the second numbering, 1 to 52 for real cards, with -1 and -2 passed through unchanged.
    ''' Number(False) returns it.
    ''' </summary>
    Private ReadOnly _twoPlusTwoNumber As Integer
    ''' <summary>
    ''' Holds the entry from the fixed table in GetKevInt for indexes 0 to 51, or the negative index
    ''' itself for -1 and -2.
    ''' </summary>
    Private ReadOnly _kevInt As Integer
    Private ReadOnly _image As Image

    ''' <summary>
    ''' Creates new card
    ''' </summary>
    Friend Sub New(ByVal inKevNumber As Integer)
        _kevNumber = inKevNumber
        ' GetTwoPlusTwoPocket runs first and throws for any index outside -2 to 51. The later
        ' lookups, the table indexing in GetKevInt and the suit tests below therefore only ever
        ' see valid values, so keep this call first if the order changes.
        _twoPlusTwoNumber = GetTwoPlusTwoPocket(inKevNumber)
        _name = GetCardName(inKevNumber)
        _kevInt = GetKevInt(inKevNumber)
        _image = GetCardImage(inKevNumber)

        ' Face is the position within a 13-card suit block, from two (0) to ace (12); e.g. index
        ' 27 (3S) gives 27 Mod 13 = 1. VB's Mod keeps the sign of the dividend, so -1 and -2 yield
        ' -1 and -2, which are cast to the enum as they are.
        _face = CType((_kevNumber Mod 13), Enums.CardFace)

        ' Suit follows the 13-card blocks, tested from the top down so each branch needs only a
        ' lower bound: 39-51 clubs, 26-38 spades, 13-25 diamonds, 0-12 hearts. -1 gets None; -2
        ' matches no branch, and _suit keeps the enum's default value.
        If inKevNumber > 38 Then
            _suit = Enums.CardSuit.Clubs
        ElseIf inKevNumber > 25 Then
            _suit = Enums.CardSuit.Spade
        ElseIf inKevNumber > 12 Then
            _suit = Enums.CardSuit.Diamonds
        ElseIf inKevNumber > -1 Then
            _suit = Enums.CardSuit.Heart
        ElseIf inKevNumber = -1 Then
            _suit = Enums.CardSuit.None
        End If


    End Sub

    ''' <summary>
    ''' set this to nothing to allow the object to live forever in .Net remoting (Distributed network).
    ''' </summary>
    Public Overrides Function InitializeLifetimeService() As Object
        Return Nothing
    End Function

    Friend ReadOnly Property Face() As Enums.CardFace
        Get
            Return _face
        End Get
    End Property

    Friend ReadOnly Property Suit() As Enums.CardSuit
        Get
            Return _suit
        End Get
    End Property

    ''' <summary>
    ''' Callers set and clear this flag; the class itself never reads it.
    ''' </summary>
    Friend Property InUse() As Boolean
        Get
            Return _inUse
        End Get
        Set(ByVal value As Boolean)
            _inUse = value
        End Set
    End Property

    ''' <summary>
    ''' This default indexed property is keyed by a Boolean, so callers write card(True) for the
    ''' index and card(False) for the second numbering. For 3S these are 27 and 7.
    ''' </summary>
    Friend Default ReadOnly Property Number(ByVal inKev As Boolean) As Integer
        Get
            If inKev Then
                Return _kevNumber
            Else
                Return _twoPlusTwoNumber
            End If
        End Get
    End Property

    ''' <summary>
    ''' Returns a shared resource image chosen by index. -1 and -2 both return the card back.
    ''' </summary>
    Friend ReadOnly Property Image() As Image
        Get
            Return _image
        End Get
    End Property

#Region "Shared methods"

    ''' <summary>
    ''' Returns the name of the card, e.g. AH, TC.
    ''' </summary>
    ''' <param name="inCardNr">KevNumber of the card.</param>
    Private Shared Function GetCardName(ByVal inCardNr As Integer) As String
        ' A name is the rank character followed by the suit letter, with T for ten. For 0 to 51
        ' this switch is the exact inverse of GetCardNrByName. The two negative indexes get
        ' descriptive names that GetCardNrByName does not accept back.
        Select Case inCardNr
            Case -2
                Return "CardGestrichen"
            Case -1
                Return "NoCardSelected"
            Case 0
                Return "2H"
            Case 1
                Return "3H"
            Case 2
                Return "4H"
            Case 3
                Return "5H"
            Case 4
                Return "6H"
            Case 5
                Return "7H"
            Case 6
                Return "8H"
            Case 7
                Return "9H"
            Case 8
                Return "TH"
            Case 9
                Return "JH"
            Case 10
                Return "QH"
            Case 11
                Return "KH"
            Case 12
                Return "AH"
            Case 13
                Return "2D"
            Case 14
                Return "3D"
            Case 15
                Return "4D"
            Case 16
                Return "5D"
            Case 17
                Return "6D"
            Case 18
                Return "7D"
            Case 19
                Return "8D"
            Case 20
                Return "9D"
            Case 21
                Return "TD"
            Case 22
                Return "JD"
            Case 23
                Return "QD"
            Case 24
                Return "KD"
            Case 25
                Return "AD"
            Case 26
                Return "2S"
            Case 27
                Return "3S"
            Case 28
                Return "4S"
            Case 29
                Return "5S"
            Case 30
                Return "6S"
            Case 31
                Return "7S"
            Case 32
                Return "8S"
            Case 33
                Return "9S"
            Case 34
                Return "TS"
            Case 35
                Return "JS"
            Case 36
                Return "QS"
            Case 37
                Return "KS"
            Case 38
                Return "AS"
            Case 39
                Return "2C"
            Case 40
                Return "3C"
            Case 41
                Return "4C"
            Case 42
                Return "5C"
            Case 43
                Return "6C"
            Case 44
                Return "7C"
            Case 45
                Return "8C"
            Case 46
                Return "9C"
            Case 47
                Return "TC"
            Case 48
                Return "JC"
            Case 49
                Return "QC"
            Case 50
                Return "KC"
            Case 51
                Return "AC"
            Case Else
                Throw New Exceptions.InvalidCardException(My.Resources.Sprache.errCardInvalidValue & " " & Convert.ToString(inCardNr, CultureInfo.InvariantCulture))
        End Select
    End Function

    ''' <summary>
    ''' Despite its name, this returns a new Card, not a number. The input is upper-cased with the
    ''' invariant culture, so "th", "Th" and "TH" all give index 8. A Nothing argument throws
    ''' NullReferenceException at the upper-casing. Any unmatched string, including
    ''' "NoCardSelected", throws InvalidCardException with the original text appended.
    ''' </summary>
    Friend Shared Function GetCardNrByName(ByVal inName As String) As Card
        Dim name As String = inName.ToUpperInvariant

        Select Case name
            Case "2H"
                ' Each call constructs a fresh Card, so two lookups of the same name give distinct
                ' objects, each with InUse False and each loading its own derived values.
                Return New Card(0)
            Case "3H"
                Return New Card(1)
            Case "4H"
                Return New Card(2)
            Case "5H"
                Return New Card(3)
            Case "6H"
                Return New Card(4)
            Case "7H"
                Return New Card(5)
            Case "8H"
                Return New Card(6)
            Case "9H"
                Return New Card(7)
            Case "TH"
                Return New Card(8)
            Case "JH"
                Return New Card(9)
            Case "QH"
                Return New Card(10)
            Case "KH"
                Return New Card(11)
            Case "AH"
                Return New Card(12)
            Case "2D"
                Return New Card(13)
            Case "3D"
                Return New Card(14)
            Case "4D"
                Return New Card(15)
            Case "5D"
                Return New Card(16)
            Case "6D"
                Return New Card(17)
            Case "7D"
                Return New Card(18)
            Case "8D"
                Return New Card(19)
            Case "9D"
                Return New Card(20)
            Case "TD"
                Return New Card(21)
            Case "JD"
                Return New Card(22)
            Case "QD"
                Return New Card(23)
            Case "KD"
                Return New Card(24)
            Case "AD"
                Return New Card(25)
            Case "2S"
                Return New Card(26)
            Case "3S"
                Return New Card(27)
            Case "4S"
                Return New Card(28)
            Case "5S"
                Return New Card(29)
            Case "6S"
                Return New Card(30)
            Case "7S"
                Return New Card(31)
            Case "8S"
                Return New Card(32)
            Case "9S"
                Return New Card(33)
            Case "TS"
                Return New Card(34)
            Case "JS"
                Return New Card(35)
            Case "QS"
                Return New Card(36)
            Case "KS"
                Return New Card(37)
            Case "AS"
                Return New Card(38)
            Case "2C"
                Return New Card(39)
            Case "3C"
                Return New Card(40)
            Case "4C"
                Return New Card(41)
            Case "5C"
                Return New Card(42)
            Case "6C"
                Return New Card(43)
            Case "7C"
                Return New Card(44)
            Case "8C"
                Return New Card(45)
            Case "9C"
                Return New Card(46)
            Case "TC"
                Return New Card(47)
            Case "JC"
                Return New Card(48)
            Case "QC"
                Return New Card(49)
            Case "KC"
                Return New Card(50)
            Case "AC"
                Return New Card(51)
            Case Else
                Throw New Exceptions.InvalidCardException(My.Resources.Sprache.errCardInvalidValue & " " & inName)
        End Select
    End Function

    ''' <summary>
    ''' Returns an image of the card.
    ''' </summary>
    Private Shared Function GetCardImage(ByVal inCardNr As Integer) As Image
        ' Only -2 and -1 (both shown as the card back) and 0 to 51 have images. Any other value
        ' throws InvalidCardException.
        Select Case inCardNr
            Case -2, -1
                Return My.Resources.back
                'Heart
            Case 0
                ' Within each suit block the resources run from two to ace, in the same order as
                ' the names and the constructor's Mod 13 face.
                Return My.Resources.heart_2
            Case 1
                Return My.Resources.heart_3
            Case 2
                Return My.Resources.heart_4
            Case 3
                Return My.Resources.heart_5
            Case 4
                Return My.Resources.heart_6
            Case 5
                Return My.Resources.heart_7
            Case 6
                Return My.Resources.heart_8
            Case 7
                Return My.Resources.heart_9
            Case 8
                ' Resource names use the numeral 10 where the card name uses T, so index 8 maps to
                ' heart_10 here and to TH in GetCardName.
                Return My.Resources.heart_10
            Case 9
                Return My.Resources.heart_jack
            Case 10
                Return My.Resources.heart_queen
            Case 11
                Return My.Resources.heart_king
            Case 12
                Return My.Resources.heart_ace

                'Diamonds
            Case 13
                ' The block order of hearts, diamonds, spades and clubs must match the suit ranges
                ' tested in the constructor, or an image would disagree with its Suit.
                Return My.Resources.diamond_2
            Case 14
                Return My.Resources.diamond_3
            Case 15
                Return My.Resources.diamond_4
            Case 16
                Return My.Resources.diamond_5
            Case 17
                Return My.Resources.diamond_6
            Case 18
                Return My.Resources.diamond_7
            Case 19
                Return My.Resources.diamond_8
            Case 20
                Return My.Resources.diamond_9
            Case 21
                Return My.Resources.diamond_10
            Case 22
                Return My.Resources.diamond_jack
            Case 23
                Return My.Resources.diamond_queen
            Case 24
                Return My.Resources.diamond_king
            Case 25
                Return My.Resources.diamond_ace

                'Spade
            Case 26
                Return My.Resources.spade_2
            Case 27
                Return My.Resources.spade_3
            Case 28
                Return My.Resources.spade_4
            Case 29
                Return My.Resources.spade_5
            Case 30
                Return My.Resources.spade_6
            Case 31
                Return My.Resources.spade_7
            Case 32
                Return My.Resources.spade_8
            Case 33
                Return My.Resources.spade_9
            Case 34
                Return My.Resources.spade_10
            Case 35
                Return My.Resources.spade_jack
            Case 36
                Return My.Resources.spade_queen
            Case 37
                Return My.Resources.spade_king
            Case 38
                Return My.Resources.spade_ace

                'Clubs
            Case 39
                Return My.Resources.clubs_2
            Case 40
                Return My.Resources.clubs_3
            Case 41
                Return My.Resources.clubs_4
            Case 42
                Return My.Resources.clubs_5
            Case 43
                Return My.Resources.clubs_6
            Case 44
                Return My.Resources.clubs_7
            Case 45
                Return My.Resources.clubs_8
            Case 46
                Return My.Resources.clubs_9
            Case 47
                Return My.Resources.clubs_10
            Case 48
                Return My.Resources.clubs_jack
            Case 49
                Return My.Resources.clubs_queen
            Case 50
                Return My.Resources.clubs_king
            Case 51
                Return My.Resources.clubs_ace
            Case Else
                Throw New Exceptions.InvalidCardException(My.Resources.Sprache.errCardInvalidValue & " " & Convert.ToString(inCardNr, CultureInfo.InvariantCulture))
        End Select
    End Function

    ''' <summary>
    ''' converts kev notation to 2+2 notation.
    ''' </summary>
    ''' <param name="inKevPocket">Pocket value</param>
    ''' <returns>Returns the 2+2 pocket value.</returns>
    ''' <remarks>See Documentation.txt</remarks>
    Private Shared Function GetTwoPlusTwoPocket(ByVal inKevPocket As Integer) As Integer
        ' The table follows one rule: result = 4 * (index Mod 13) + (index \ 13) + 1. Rank
        ' therefore varies slowest, and suits cycle hearts, diamonds, spades, clubs within each
        ' rank. E.g. index 27 (3S) gives 4*1 + 2 + 1 = 7, and index 51 (AC) gives 4*12 + 3 + 1 =
        ' 52. The two negative values pass through unchanged.
        Select Case inKevPocket
            Case -2
                Return -2
            Case -1
                Return -1
            Case 0
                Return 1
            Case 1
                Return 5
            Case 2
                Return 9
            Case 3
                Return 13
            Case 4
                Return 17
            Case 5
                Return 21
            Case 6
                Return 25
            Case 7
                Return 29
            Case 8
                Return 33
            Case 9
                Return 37
            Case 10
                Return 41
            Case 11
                Return 45
            Case 12
                Return 49

            ' Diamonds take the second slot of each rank, so 2D gets 2, directly after 2H's 1.
            Case 13
                Return 2
            Case 14
                Return 6
            Case 15
                Return 10
            Case 16
                Return 14
            Case 17
                Return 18
            Case 18
                Return 22
            Case 19
                Return 26
            Case 20
                Return 30
            Case 21
                Return 34
            Case 22
                Return 38
            Case 23
                Return 42
            Case 24
                Return 46
            Case 25
                Return 50
            Case 26
                Return 3

            ' Spades take the third slot, so each spade value is three more than four times its
            ' rank, e.g. 3S = 7.
            Case 27
                Return 7
            Case 28
                Return 11
            Case 29
                Return 15
            Case 30
                Return 19
            Case 31
                Return 23
            Case 32
                Return 27
            Case 33
                Return 31
            Case 34
                Return 35
            Case 35
                Return 39
            Case 36
                Return 43
            Case 37
                Return 47
            Case 38
                Return 51

            ' Clubs take the fourth slot, so every club value is a multiple of 4, ending with AC
            ' at 52.
            Case 39
                Return 4
            Case 40
                Return 8
            Case 41
                Return 12
            Case 42
                Return 16
            Case 43
                Return 20
            Case 44
                Return 24
            Case 45
                Return 28
            Case 46
                Return 32
            Case 47
                Return 36
            Case 48
                Return 40
            Case 49
                Return 44
            Case 50
                Return 48
            Case 51
                Return 52

            Case Else
                ' This throw is the constructor's range check. Because this is the first lookup it
                ' performs, any index below -2 or above 51 is rejected here before the other
                ' lookups run.
                Throw New Exceptions.InvalidCardException(My.Resources.Sprache.errCardInvalidValue & " " & Convert.ToString(inKevPocket, CultureInfo.InvariantCulture))
        End Select
    End Function

    ''' <summary>
    ''' calculates the kev Value of the card 
    ''' </summary>
    Private Shared Function GetKevInt(ByVal inKevPocket As Integer) As Integer
        ' Negative indexes are returned unchanged and never touch the table, so -1 yields -1 and
        ' -2 yields -2.
        If inKevPocket < 0 Then
            Return inKevPocket
        End If
        ' Dim with upper bound 51 gives 52 slots, one per index 0 to 51. The array is rebuilt on
        ' every call, and the values are used exactly as given.
        Dim myIntArray(51) As Integer
        myIntArray(0) = 73730
        myIntArray(1) = 139523
        myIntArray(2) = 270853
        myIntArray(3) = 533255
        myIntArray(4) = 1057803
        myIntArray(5) = 2106637
        myIntArray(6) = 4204049
        myIntArray(7) = 8398611
        myIntArray(8) = 16787479
        myIntArray(9) = 33564957
        myIntArray(10) = 67119647
        myIntArray(11) = 134228773
        myIntArray(12) = 268446761
        myIntArray(13) = 81922
        myIntArray(14) = 147715
        myIntArray(15) = 279045
        myIntArray(16) = 541447
        myIntArray(17) = 1065995
        myIntArray(18) = 2114829
        myIntArray(19) = 4212241
        myIntArray(20) = 8406803
        myIntArray(21) = 16795671
        myIntArray(22) = 33573149
        myIntArray(23) = 67127839
        myIntArray(24) = 134236965
        myIntArray(25) = 268454953
        myIntArray(26) = 69634
        myIntArray(27) = 135427
        myIntArray(28) = 266757
        myIntArray(29) = 529159
        myIntArray(30) = 1053707
        myIntArray(31) = 2102541
        myIntArray(32) = 4199953
        myIntArray(33) = 8394515
        myIntArray(34) = 16783383
        myIntArray(35) = 33560861
        myIntArray(36) = 67115551
        myIntArray(37) = 134224677
        myIntArray(38) = 268442665
        myIntArray(39) = 98306
        myIntArray(40) = 164099
        myIntArray(41) = 295429
        myIntArray(42) = 557831
        myIntArray(43) = 1082379
        myIntArray(44) = 2131213
        myIntArray(45) = 4228625
        myIntArray(46) = 8423187
        myIntArray(47) = 16812055
        myIntArray(48) = 33589533
        myIntArray(49) = 67144223
        myIntArray(50) = 134253349
        myIntArray(51) = 268471337

        ' An index above 51 would raise IndexOutOfRangeException here, but the constructor has
        ' already rejected such values in GetTwoPlusTwoPocket.
        Return myIntArray(inKevPocket)
    End Function

#End Region

#Region "Readonly properties"

    ''' <summary>
    ''' Unlike the Friend properties, this one is Public, so code in other assemblies can read it.
    ''' For -1 and -2 it returns the descriptive names from GetCardName.
    ''' </summary>
    Public ReadOnly Property Name() As String
        Get
            Return _name
        End Get
    End Property

    ''' <summary>
    ''' Returns the table value from GetKevInt, or -1 or -2 for the special indexes. Callers must
    ''' check for a negative value before treating it as a table entry.
    ''' </summary>
    Public ReadOnly Property KevInt() As Integer
        Get
            Return _kevInt
        End Get
    End Property

#End Region
End Class

End Namespace

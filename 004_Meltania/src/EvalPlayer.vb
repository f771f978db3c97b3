' Holds one player's display controls and evaluation results. These are three result labels, a
' result panel, and two pocket-card picture boxes tagged with an evaluation ID. Pocket cards are
' kept in two parallel forms: the plain card number and the value from
' Module1.getTwoPlusTwoPocket. Both start at -1 until setPockets fills them. Win, tie and loss
' counts and percentages are stored only through the setters; nothing here computes them. The
' array getters hand out the internal arrays, so callers share this object's state.
Option Strict On
Public Class EvalPlayer
    ' Use the object as an array
    ' e.g. EvalPlayer(1) for player #2
    Private MyWinLabel As Label
    Private MyTieLabel As Label
    Private MyLostLabel As Label
    Private MyPocketsPics(1) As PictureBox
    Private MyPocketcards(1) As Integer
    Private MyPocketcardsTwoPlusTwo(1) As Integer
    Private MyNumber As Integer
    Private MyPanel As Panel

    ''' <summary>
    ''' Counts by outcome: index 0 wins, 1 ties, 2 losses.
    ''' </summary>
    Private MyWinTieReady(2) As ULong
    ''' <summary>
    ''' Percentages in the same index order as MyWinTieReady.
    ''' </summary>
    Private MypercentagesReady(2) As Single

    Sub New(ByVal InMyNumber As Integer, ByVal InMyWinLabel As Label, ByVal inMyTieLabel As Label, ByVal InMyLostLabel As Label, _
            ByVal InMyPocket1Pic As PictureBox, ByVal InMyPocket2Pic As PictureBox, ByVal InTempMyPanel As Panel, ByVal InMyEvalID As UInt32)
        ' Der Konstruktor, wie der Name schon sagt, erstellt ein neues Objekt der Klasse
        MyNumber = InMyNumber

        MyWinLabel = InMyWinLabel
        MyTieLabel = inMyTieLabel
        MyLostLabel = InMyLostLabel

        MyPocketsPics(0) = InMyPocket1Pic
        ' Both pictures carry the same ID, so code reading either Tag gets the same value for this
        ' player.
        MyPocketsPics(0).Tag = InMyEvalID
        MyPocketsPics(1) = InMyPocket2Pic
        MyPocketsPics(1).Tag = InMyEvalID

        ' -1 marks a pocket with no card assigned yet, in both arrays.
        MyPocketcards(0) = -1
        MyPocketcards(1) = -1
        MyPocketcardsTwoPlusTwo(0) = -1
        MyPocketcardsTwoPlusTwo(1) = -1

        MyPanel = InTempMyPanel

        MyWinTieReady(0) = 0
        MyWinTieReady(1) = 0
        MyWinTieReady(2) = 0
        MypercentagesReady(0) = 0
        MypercentagesReady(1) = 0
        MypercentagesReady(2) = 0
    End Sub

    Public Function getWinPer() As Single
        getWinPer = MypercentagesReady(0)
    End Function
    Public Function getTiePer() As Single
        getTiePer = MypercentagesReady(1)
    End Function
    Public Function getLostPer() As Single
        getLostPer = MypercentagesReady(2)
    End Function

    Public Function getWinNum() As ULong
        getWinNum = MyWinTieReady(0)
    End Function
    Public Function getTieNum() As ULong
        getTieNum = MyWinTieReady(1)
    End Function
    Public Function getLostNum() As ULong
        getLostNum = MyWinTieReady(2)
    End Function
    Public Sub setWinPer(ByVal inValuePer As Single)
        MypercentagesReady(0) = inValuePer
    End Sub
    Public Sub setTiePer(ByVal inValuePer As Single)
        MypercentagesReady(1) = inValuePer
    End Sub
    Public Sub setLostPer(ByVal inValuePer As Single)
        MypercentagesReady(2) = inValuePer
    End Sub
    Public Sub setWinNum(ByVal inValueNum As ULong)
        MyWinTieReady(0) = inValueNum
    End Sub
    Public Sub setTieNum(ByVal inValueNum As ULong)
        MyWinTieReady(1) = inValueNum
    End Sub
    Public Sub setLostNum(ByVal inValueNum As ULong)
        MyWinTieReady(2) = inValueNum
    End Sub


    Public Function getResultPanel() As Panel
        ' Returns the Panel, in which the results are shown
        getResultPanel = MyPanel
    End Function

    Public Function getWinLabel() As Label
        getWinLabel = MyWinLabel
    End Function
    Public Function getTieLabel() As Label
        getTieLabel = MyTieLabel
    End Function
    Public Function getLostLabel() As Label
        getLostLabel = MyLostLabel
    End Function

    Public Function getMyNumber() As Integer
        getMyNumber = MyNumber
    End Function

    Public Function getMyCardPics() As PictureBox()
        ' Returns the internal array, not a copy.
        getMyCardPics = MyPocketsPics
    End Function
    Public Function getPockets() As Integer()
        ' The internal array is returned, so a caller's writes change this player's pockets
        ' without updating MyPocketcardsTwoPlusTwo.
        getPockets = MyPocketcards
    End Function
    Public Function getPocketsTwoPlusTwo() As Integer()
        getPocketsTwoPlusTwo = MyPocketcardsTwoPlusTwo
    End Function


    Public Sub setPockets(ByVal InCardNumber As Integer, ByVal InWhichPocket As Integer)
        ' InWhichPocket must be 0 or 1; both arrays are written together so the two forms stay in
        ' step.
        MyPocketcards(InWhichPocket) = InCardNumber
        MyPocketcardsTwoPlusTwo(InWhichPocket) = Module1.getTwoPlusTwoPocket(InCardNumber)
    End Sub
End Class

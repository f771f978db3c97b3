' Holds the input for one evaluation: ten player seats, ten dead-card slots, a bridge, a player
' count and a menu name. Setters take card abbreviations and convert them with
' Card.GetCardNrByName before storing them. Getters return the stored Card objects.
Imports Meltania.Common

Namespace Evaluator
    Friend Class EvalSetting

        Private ReadOnly _players As Player()
        Private ReadOnly _bridge As Bridge
        Private ReadOnly _deadCards As Card()
        Private _NameOfMenuOtherLanguage As String
        Private _Spieleranzahl As Integer

        ''' <summary>
        ''' Fills every seat and dead-card slot up front, so indices 0 to 9 are valid before any
        ''' setter runs. Dead cards start as Card(-1).
        ''' </summary>
        Friend Sub New()
            _players = New Player(9) {}
            _deadCards = New Card(9) {}
            _bridge = New Bridge

            For t = 0 To 9
                _deadCards(t) = New Card(-1)
                _players(t) = New EvalPlayer(t, Nothing, Nothing, Nothing)
            Next
        End Sub


        Friend Property NameOfMenuOtherLanguage As String
            Get
                Return _NameOfMenuOtherLanguage
            End Get
            Set(ByVal inName As String)
                _NameOfMenuOtherLanguage = inName
            End Set
        End Property

        ''' <summary>
        ''' Not checked against the ten seats, and setting it does not resize _players.
        ''' </summary>
        Friend Property Spieleranzahl As Integer
            Get
                Return _Spieleranzahl
            End Get
            Set(ByVal value As Integer)
                _Spieleranzahl = value
            End Set
        End Property

        Friend Function GetPockets(ByVal inWhichPlayer As Integer, ByVal inWhich As Integer) As Card
            Return (_players(inWhichPlayer)).GetPocket(inWhich)
        End Function

        Friend Sub SetPockets(ByVal inWhichPlayer As Integer, ByVal inCardAbbr As String, ByVal inWhichPocket As Integer)
            ' inWhichPocket selects the pocket slot, the same index that GetPockets reads back
            ' through GetPocket.
            _players(inWhichPlayer).SetPocket(Card.GetCardNrByName(inCardAbbr), inWhichPocket)
        End Sub

        Friend Sub SetDeadCard(ByVal inWhichCardIndex As Integer, ByVal inCardAbbr As String)
            _deadCards(inWhichCardIndex) = Card.GetCardNrByName(inCardAbbr)
        End Sub

        Friend Function GetDeadCard(ByVal inWhichCardIndex As Integer) As Card
            Return _deadCards(inWhichCardIndex)
        End Function

        Friend Sub SetBridgeCard(ByVal index As Integer, ByVal inCardAbbr As String)
            _bridge.SetBridgeCard(index, Card.GetCardNrByName(inCardAbbr))
        End Sub

        Friend Function GetBridgeCardStandard(ByVal inWhichCard As Integer) As Card
            Return _bridge.GetBridgeCard(inWhichCard)
        End Function
    End Class
End Namespace

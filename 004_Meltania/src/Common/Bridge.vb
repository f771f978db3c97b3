Option Explicit On
Option Infer On
Option Strict On

Imports Meltania.Exceptions

Namespace Common

    ''' <summary>
    ''' Class for containing the bridge cards of the river.
    ''' </summary>
    Public Class Bridge
        Inherits MarshalByRefObject


#Region "fields"

        ''' <summary>
        ''' Contains the 5 bridge cards
        ''' </summary>
        Private ReadOnly _bridgeCards(4) As Card

#End Region

#Region "methods"

        ''' <summary>
        ''' Creates a new bridge as ineffective as needed for this AI version
        ''' </summary>
        ''' <remarks>no client should be able to create an ineffective bridge on its own</remarks>
        Friend Sub New()
            ' Every slot starts as Card(-1), so a new bridge never hands out Nothing from
            ' GetBridgeCard.
            ResetBridge()
        End Sub

        ''' <summary>
        ''' Shall never allow time-based destruction of the object
        ''' </summary>
        ''' <returns>A nothing-object (null)</returns>
        Public Overrides Function InitializeLifetimeService() As Object
            ' A null lease means the remoting infrastructure never disconnects this
            ' MarshalByRefObject after idle time; clients may hold the proxy for as long as they
            ' need.
            Return Nothing
        End Function

        ''' <summary>
        ''' Resets bridge object
        ''' </summary>
        Friend Sub ResetBridge()
            Dim tCount As Integer
            For tCount = 0 To 4
                ' A separate Card object goes into each slot, so the five slots never share one
                ' instance.
                _bridgeCards(tCount) = New Card(-1)
            Next tCount
        End Sub
        ''' <summary>
        ''' Sets a card to a bridge field
        ''' </summary>
        ''' <param name="index">which card (0..4 are legal)</param>
        ''' <param name="incard">which card</param>
        Friend Sub SetBridgeCard(ByVal index As Integer, ByVal inCard As Card)
            ' There is no range check here, unlike GetBridgeCard; an index outside 0..4 raises
            ' IndexOutOfRangeException from the array access.
            _bridgeCards(index) = inCard
        End Sub

        ''' <summary>
        ''' Returns a given bridge card
        ''' </summary>
        ''' <param name="inwhich">0..4 is legal</param>
        ''' <remarks>Front-end for bridge property, which can not be a property because you can have more than one card, can you?</remarks>
        Public Function GetBridgeCard(ByVal inwhich As Integer) As Card
            ' Or evaluates both comparisons, which costs nothing here. For inwhich = 5 the message
            ' ends in ": 5", formatted the same under every culture.
            If inwhich < 0 Or inwhich > 4 Then Throw New InvalidAiDecisionException(My.Resources.Sprache.errCardInvalidValue & ": " & Convert.ToString(inwhich, Globalization.CultureInfo.InvariantCulture))
            Return _bridgeCards(inwhich)
        End Function


        ''' <summary>
        ''' Used to access cards in objects derived from this class.
        ''' </summary>
        ''' <returns>The bridge cards</returns>
        Protected Function Bridgecards() As Card()
            ' This returns the field's own array, so writes by a derived class change this bridge
            ' directly.
            Return _bridgeCards
        End Function
#End Region

    End Class
End Namespace

' Sets up and serves the ten seats of an offline table. Seat 0 is the hero, a human unless an Ai
' was chosen for it, and seats 1 to 9 are computer players, each given a random Ai from the
' manager. Dealing runs in two passes so that seats with fixed cards take them from the deck
' before other seats draw at random or by a hand percentage. Ais can be swapped during play under
' a lock, and the new Ai is given the seat's current pockets.
Imports Meltania.Common
Imports Meltania.Exceptions
Imports Meltania.Enums
Imports Meltania.Gameplay.Ais
Imports Meltania.Gameplay.Forms

Namespace Gameplay.Players

    Friend Class OfflinePlayersManager

        Inherits PlayersManager

        ''' <summary>
        ''' Serialises ChangeAiForPlayers so two Ai changes do not run at once.
        ''' </summary>
        Private ReadOnly _clickLock As Object

        ''' <summary>
        ''' Players are added in seat order, so each list index equals the seat number given to that
        ''' player's constructor.
        ''' </summary>
        Friend Sub New(ByVal inNewStackSize As Integer, ByVal inKiManager As AiManager, ByVal inChosenNameForHuman As String, ByVal inTableLogic As TableLogic, ByVal inChosenAi As Ai)
            Dim myTablePlayer As TablePlayer
            If inChosenAi Is Nothing Then
                myTablePlayer = New OfflineHumanTablePlayer(inChosenNameForHuman, inNewStackSize, 0, inTableLogic)
            Else
                ' A hero played by the chosen Ai gets the generated name ending in 0 instead of
                ' the entered human name.
                myTablePlayer = New OfflineAiHeroTablePlayer(My.Resources.Sprache.NamePrefixOfPlayer + Convert.ToString(0, Globalization.CultureInfo.InvariantCulture), inNewStackSize, 0, inTableLogic, inChosenAi)
            End If
            Players().Add(myTablePlayer)
            For i As Integer = 1 To 9
                myTablePlayer = New OfflineAiTablePlayer(My.Resources.Sprache.NamePrefixOfPlayer + Convert.ToString(i, Globalization.CultureInfo.InvariantCulture), inNewStackSize, i, inTableLogic, inKiManager.GetRandomAi)
                Players().Add(myTablePlayer)
            Next i
            _clickLock = New Object
            ' Handlers are attached only after all ten seats exist.
            AddHandlers()
        End Sub

        ''' <summary>
        ''' The hero's cards are opened unless the hero does not play or has folded; seats 1 to 9
        ''' still in the hand show their card backs.
        ''' </summary>
        Friend Sub OpenHeroCardsCloseAllOthers()
            Select Case GetHeroPlayer.GetStateOfPlayer
                Case StateOfPlayer.Doesntplay, StateOfPlayer.Folded
                Case Else
                    GetHeroPlayer.OpenMyCards(False)
            End Select
            For i = 1 To 9
                If Not (Players(i).GetStateOfPlayer = StateOfPlayer.Doesntplay Or Players(i).GetStateOfPlayer = StateOfPlayer.Folded) Then
                    Players(i).ShowBackPlayerCards()
                End If
            Next i
        End Sub

        ''' <summary>
        ''' Deals one hand's pockets according to each seat's pocket mode in the offline options;
        ''' seats that do not play are skipped in both passes.
        ''' </summary>
        Friend Sub DealCardsToPlayers(ByVal inCardDeck As TableCardDeck, ByVal inFormOfflineOptions As IFormOfflineOptions, ByVal inStartedIntoHand As Integer)
            Dim ii, i As Integer
            Dim myCardsByPercentage() As Byte
            Dim myCard, myDealedCard As Card
            For i = 0 To 9
                ' Mode 3 seats are dealt first so their named cards leave the deck before any
                ' random or percentage deal can draw them; a slot whose configured card has a
                ' negative number gets a random free card instead.
                If Players(i).GetStateOfPlayer <> StateOfPlayer.Doesntplay AndAlso inFormOfflineOptions.GetPocketsCheat(i) = 3 Then
                    For ii = 0 To 1
                        If inFormOfflineOptions(i, ii).Number(True) >= 0 Then
                            Dim myWantedCard As Card = inFormOfflineOptions(i, ii)
                            myWantedCard = inCardDeck.DealCard(myWantedCard)
                            Players(i).SetPocket(myWantedCard, ii)
                        Else
                            Dim myHandCard As Card = inCardDeck.DealRandomFreeCard()
                            Players(i).SetPocket(myHandCard, ii)
                        End If
                    Next ii
                    ' Pocket luck is updated once both pockets of the seat are set.
                    Players(i).UpdateMyPocketLuck()
                End If
            Next i
            For i = 0 To 9
                If Players(i).GetStateOfPlayer <> StateOfPlayer.Doesntplay AndAlso inFormOfflineOptions.GetPocketsCheat(i) <> 3 Then
                    ' In this pass ii is the pocket index for mode 0 but the percentage for modes
                    ' 1 and 2. The outer loop repeats only for mode 0, dealing pocket 0 then
                    ' pocket 1; modes 1 and 2 deal both pockets once and leave it.
                    ii = 0
                    Do While True
                        Select Case inFormOfflineOptions.GetPocketsCheat(i)
                            Case 0
                                Dim myRandomHandCard As Card = inCardDeck.DealRandomFreeCard()
                                Players(i).SetPocket(myRandomHandCard, ii)
                                ii = ii + 1
                                If ii > 1 Then Exit Do
                            Case 1
                                ' Starts at the form's percentage in column 1 and moves one step
                                ' higher while the first returned byte is 255; a setting of 20
                                ' asks for 20, then 21 and so on. The two returned bytes become
                                ' pockets 0 and 1.
                                ii = inFormOfflineOptions.GetTopBottomPercentage(i, 1) - 1
                                Do
                                    ii = ii + 1
                                    Try
                                        myCardsByPercentage = inCardDeck.GetCardsByPercentage(ii, False, inStartedIntoHand)
                                    Catch ex As InvalidCardException
                                        ' A card error from the deck is rethrown as the
                                        ' Microsoft.VisualBasic InternalErrorException, keeping
                                        ' the original as inner exception.
                                        Throw New Microsoft.VisualBasic.CompilerServices.InternalErrorException(ex.Message, ex)
                                    End Try
                                Loop Until myCardsByPercentage(0) <> 255
                                myCard = New Card(myCardsByPercentage(0))
                                myDealedCard = inCardDeck.DealCard(myCard)
                                Players(i).SetPocket(myDealedCard, 0)
                                myCard = New Card(myCardsByPercentage(1))
                                myDealedCard = inCardDeck.DealCard(myCard)
                                Players(i).SetPocket(myDealedCard, 1)
                                Exit Do
                            Case 2
                                ' Mode 2 does the same with the percentage in column 0 and the
                                ' flag set to True.
                                ii = inFormOfflineOptions.GetTopBottomPercentage(i, 0) - 1
                                Do
                                    ii = ii + 1
                                    Try
                                        myCardsByPercentage = inCardDeck.GetCardsByPercentage(ii, True, inStartedIntoHand)
                                    Catch ex As InvalidCardException
                                        Throw New Microsoft.VisualBasic.CompilerServices.InternalErrorException(ex.Message, ex)
                                    End Try
                                Loop Until myCardsByPercentage(0) <> 255
                                myCard = New Card(myCardsByPercentage(0))
                                myDealedCard = inCardDeck.DealCard(myCard)
                                Players(i).SetPocket(myDealedCard, 0)
                                myCard = New Card(myCardsByPercentage(1))
                                myDealedCard = inCardDeck.DealCard(myCard)
                                Players(i).SetPocket(myDealedCard, 1)
                                Exit Do
                            Case Else
                                ' Any other mode leaves the whole method, so neither this seat nor
                                ' any later seat in the loop is dealt in this pass.
                                Exit Sub
                        End Select
                    Loop
                    Players(i).UpdateMyPocketLuck()
                End If
            Next i
        End Sub

        Friend Function GetOfflinePlayer(ByVal inPlayerNr As Integer) As OfflineTablePlayer
            ' The cast fails with InvalidCastException when the seat does not hold an
            ' OfflineTablePlayer.
            Return CType(Players(inPlayerNr), OfflineTablePlayer)
        End Function

        ''' <summary>
        ''' Names are compared case-sensitively; NoSuchPlayerException is thrown when no computer
        ''' player has the name.
        ''' </summary>
        Friend Function GetOfflineAiTablePlayerByName(ByVal inName As String) As OfflineAiTablePlayer
            For Each myPlayer As OfflineAiTablePlayer In GetOfflineAiTablePlayers()
                If myPlayer.NameofPlayer.Equals(inName) Then Return myPlayer
            Next
            Throw New NoSuchPlayerException("Player " & inName & " Doesn't Exist")
        End Function

        ''' <summary>
        ''' Entry k of inChangedData belongs to seat k+1, hence the position is raised before use
        ''' and the array is read at position minus 1. Nothing entries and seats that are not
        ''' offline computer players are skipped, and the Ai is loaded again from the entry's file
        ''' location rather than taken as passed.
        ''' </summary>
        Friend Sub ChangeAiForPlayers(ByVal inChangedData As Ai(), ByVal inAiManager As AiManager)
            SyncLock _clickLock
                Dim myCurrentPos As Integer = 0
                For Each myAi As Ai In inChangedData
                    myCurrentPos = myCurrentPos + 1
                    If myAi Is Nothing Then Continue For
                    Dim myAiPlayer As OfflineAiTablePlayer = TryCast(Players()(myCurrentPos), OfflineAiTablePlayer)
                    If myAiPlayer Is Nothing Then Continue For

                    ' With no current player the Ai is swapped at once; otherwise, if this seat is
                    ' the one to act, the thread polls every 200 ms until the turn moves on, so
                    ' the Ai is not replaced while this seat is deciding.
                    If GetHeroPlayer.TableLogic.CurrentHandState.GetCurrentPlayer Is Nothing Then
                        myAiPlayer.UsedKi = inAiManager.GetAiFromFileName(inChangedData(myCurrentPos - 1).FileLocation)
                    Else
                        If myAiPlayer.Equals(GetHeroPlayer.TableLogic.CurrentHandState.GetCurrentPlayer) Then
                            Do While myAiPlayer.Equals(GetHeroPlayer.TableLogic.CurrentHandState.GetCurrentPlayer)
                                System.Threading.Thread.Sleep(200)
                            Loop
                        End If
                        myAiPlayer.UsedKi = inAiManager.GetAiFromFileName(inChangedData(myCurrentPos - 1).FileLocation)
                    End If
                    ' Through SetPocket the new Ai gets the seat's pockets and hole rank of the hand
                    ' in play, as the deal gives them.
                    myAiPlayer.SetPockets(myAiPlayer.GetPockets)
                Next myAi
            End SyncLock
        End Sub

#Region "Iterators"

        ''' <summary>
        ''' Yields only seats holding an OfflineAiTablePlayer; the result is non-generic, so a typed
        ''' For Each, as in GetOfflineAiTablePlayerByName, casts each element again.
        ''' </summary>
        Friend Iterator Function GetOfflineAiTablePlayers() As System.Collections.IEnumerable
            For Each myPlayer As TablePlayer In Players()
                If TypeOf (myPlayer) IsNot OfflineAiTablePlayer Then Continue For
                Yield (CType(myPlayer, OfflineAiTablePlayer))
            Next
        End Function

        ''' <summary>
        ''' Same type filter for OfflineTablePlayer seats.
        ''' </summary>
        Friend Iterator Function GetOfflineTablePlayers() As System.Collections.IEnumerable
            For Each myPlayer As TablePlayer In Players()
                If TypeOf (myPlayer) IsNot OfflineTablePlayer Then Continue For
                Yield (CType(myPlayer, OfflineTablePlayer))
            Next
        End Function

#End Region 'Iterators

    End Class 'OfflinePlayersManager

End Namespace

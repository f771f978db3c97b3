' Keeps the chip pots of one poker hand. A Pot holds its players, what each seat has put in, the
' amount to call, the best hand value seen and its winners; PotsManager keeps the ordered list of
' pots, with the newest at index 0 and the main pot at the last index. Raises, regular calls,
' all-in calls and folds spread a player's money over several pots and check the paid total,
' throwing InternalErrorException on a mismatch. At showdown, hand values are fed in through
' SetWinnerInAllPotsIfInAndBetter, and each Pot then marks and pays its winners with
' PayToWinnersInOfPot.
Imports Meltania.Gameplay.Players
Imports Meltania.Enums
Imports System.Security.Cryptography
Imports Meltania.Exceptions
Imports System.Globalization

Namespace Gameplay
    ''' <summary>
    ''' One pot of the hand. Players are matched by SeatNumber throughout, never by reference, so
    ''' two TablePlayer objects with the same seat count as the same player here.
    ''' </summary>
    Friend Class Pot
        Inherits MarshalByRefObject

        ''' <summary>
        ''' A lower hand value counts as better (see SetWinnerInAllPotsIfInAndBetter), so
        ''' _bestCardValueInPot starts at 9999 and only drops as players show their hands.
        ''' </summary>
        Private _moneyInPot, _valueToCall, _bestCardValueInPot As Integer

        ''' <summary>
        ''' New members and winners are inserted at index 0, so both lists run from the most
        ''' recently added to the earliest.
        ''' </summary>
        Private ReadOnly _playersInPot, _winnerPlayersInPot As List(Of TablePlayer)

        ''' <summary>
        ''' One slot per seat, indexed by SeatNumber, so seats must lie in 0 to 9; any other seat
        ''' raises IndexOutOfRangeException on every read or write.
        ''' </summary>
        Private ReadOnly _moneyPlayerHasInPot(9) As Integer

        ''' <summary>
        ''' Passing Nothing for either list gives the pot its own empty list; a passed list is kept
        ''' as it is, so ShallowClone hands in fresh copies to keep the clone apart from the source
        ''' pot.
        ''' </summary>
        Friend Sub New(inValueToCall As Integer, inOpenInHandStage As StageOfHand, inMoneyInPot As Integer,
                       Optional ByVal inPlayersInPot As List(Of TablePlayer) = Nothing,
                       Optional ByVal inWinnerPlayersInPot As List(Of TablePlayer) = Nothing)

            _valueToCall = inValueToCall
            _moneyInPot = inMoneyInPot
            OpenInHandStage = inOpenInHandStage
            ' The start value sits above any hand value a player reaches, so the first
            ' SetWinnerInAllPotsIfInAndBetter call always replaces it.
            _bestCardValueInPot = 9999
            If inPlayersInPot Is Nothing Then
                _playersInPot = New List(Of TablePlayer)
            Else
                _playersInPot = inPlayersInPot
            End If
            If inWinnerPlayersInPot Is Nothing Then
                _winnerPlayersInPot = New List(Of TablePlayer)
            Else
                _winnerPlayersInPot = inWinnerPlayersInPot
            End If
        End Sub

        ''' <summary>
        ''' Returning Nothing gives the remoted object an infinite lease, so the remoting layer
        ''' never drops it while clients still hold a proxy.
        ''' </summary>
        Public Overrides Function InitializeLifetimeService() As Object
            Return Nothing
        End Function

        'returns an enumeration of all players that play this pot
        Friend ReadOnly Property PlayersInPot As IEnumerable(Of TablePlayer)
            Get
                Return _playersInPot
            End Get
        End Property

        'And thos are the players that will probably win the pot
        Friend ReadOnly Property WinnerPlayersInPot As List(Of TablePlayer)
            Get
                Return _winnerPlayersInPot
            End Get
        End Property

        ''' <summary>
        ''' Written from PotsManager: lowered per player at showdown, or set to 1 for every pot by
        ''' SetValueForOnePlayerLeftInPots.
        ''' </summary>
        Friend Property BestCardValueInPot As Integer
            Get
                Return _bestCardValueInPot
            End Get
            Set(value As Integer)
                _bestCardValueInPot = value
            End Set
        End Property

        ''' <summary>
        ''' The stage in which this pot takes bets; PotsManager pays only into pots whose stage
        ''' equals the current hand stage, or into PreDeal pots on a regular call.
        ''' </summary>
        Friend Property OpenInHandStage As StageOfHand

        Friend ReadOnly Property MoneyInPot As Integer
            Get
                Return _moneyInPot
            End Get
        End Property

        Friend Sub AddValueToMoneyInPot(inValue As Integer)
            _moneyInPot += inValue
        End Sub

        Friend ReadOnly Property ValueToCall As Integer
            Get
                Return _valueToCall
            End Get
        End Property
        Friend Sub AddValueToCall(inValue As Integer)
            _valueToCall += inValue
        End Sub

        Friend Function CountPlayers() As Integer
            Return _playersInPot.Count
        End Function


        ''' <summary>
        ''' Takes a Common.Player rather than a TablePlayer, since only SeatNumber is compared.
        ''' </summary>
        Friend Function IsPlayerInPot(inPlayer As Common.Player) As Boolean

            Dim aTablePlayer As TablePlayer

            For Each aTablePlayer In _playersInPot
                If aTablePlayer.SeatNumber = inPlayer.SeatNumber Then
                    Return True
                End If
            Next

            Return False
        End Function

        ''' <summary>
        ''' Returns False and changes nothing when the seat is already a member, so
        ''' CopyAllPlayersPot2Pot can copy into a pot that already holds some of the players.
        ''' </summary>
        Friend Function AddPlayerToPot(inPlayer As TablePlayer) As Boolean
            Dim aTablePlayer As TablePlayer

            For Each aTablePlayer In _playersInPot
                If aTablePlayer.SeatNumber = inPlayer.SeatNumber Then
                    Return False
                End If
            Next

            ' Insert at the front keeps the newest member first, matching the order used for
            ' winners.
            _playersInPot.Insert(0, inPlayer)

            Return True
        End Function

        'deletes a player from the pot with out payouts, this has to be done externally
        'if there are no players left in _playersInPot then this function will set the player
        'that tries to delete himself as a winner of the pot
        Friend Sub DelPlayerFromPot(inPlayer As TablePlayer)
            Dim aTablePlayer As TablePlayer

            For Each aTablePlayer In _playersInPot
                If aTablePlayer.SeatNumber = inPlayer.SeatNumber Then
                    ' The last remaining player is never removed; he stays in the pot and is
                    ' recorded as its winner. Removing inside the For Each is harmless because the
                    ' method returns at once.
                    If _playersInPot.Count > 1 Then
                        _playersInPot.Remove(aTablePlayer)
                    Else
                        'There's only one left, so pot is won
                        _winnerPlayersInPot.Add(inPlayer)
                    End If
                    Return
                End If
            Next

            ' Callers must only delete players that are in this pot; a seat that is not found is
            ' an internal error.
            Throw New InternalErrorException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errIntCouldntDeleteFromPot, inPlayer.NameofPlayer))
        End Sub

        ''' <summary>
        ''' Front insertion, so after MarkWinnerPlayersInPot the winners appear in reverse order of
        ''' _playersInPot.
        ''' </summary>
        Private Sub AddAWinnerPlayer(inPlayer As TablePlayer)
            _winnerPlayersInPot.Insert(0, inPlayer)
        End Sub

        Friend ReadOnly Property GetNrWinners As Integer
            Get
                Return _winnerPlayersInPot.Count
            End Get
        End Property

        Friend Sub AddMoneyInPotOfPlayer(inPlayer As Common.Player, inValue As Integer)
            AddMoneyInPotOfPlayer(inPlayer.SeatNumber, inValue)
        End Sub
        ''' <summary>
        ''' The Integer overload lets ShallowClone copy all ten seat slots without a player object.
        ''' </summary>
        Private Sub AddMoneyInPotOfPlayer(inPlayerNr As Integer, inValue As Integer)
            _moneyPlayerHasInPot(inPlayerNr) += inValue
        End Sub

        Friend Function GetMoneyInPotOfPlayer(inPlayer As Common.Player) As Integer
            Return _moneyPlayerHasInPot(inPlayer.SeatNumber)
        End Function

        ''' <summary>
        ''' Uses the default ordering of TablePlayer, so the sort order is whatever that type's
        ''' comparison defines.
        ''' </summary>
        Friend Sub SortWinnerPlayers()
            _winnerPlayersInPot.Sort()
        End Sub

        'marks winners in this pot
        Private Sub MarkWinnerPlayersInPot()
            Dim i As Integer

            'IMPORTANT: We're not allowed to add players to Winnerplayers or remove them
            'from playersInPot while iterating!!!
            For i = 0 To _playersInPot.Count - 1
                ' Only players who show their cards can be marked, and only those whose HandValue
                ' equals the pot's best value, so several players tie when their values match.
                If _playersInPot(i).ShowsCardsOnShowDown Then
                    If _playersInPot(i).HandValue = _bestCardValueInPot Then
                        AddAWinnerPlayer(_playersInPot(i))
                    End If
                End If
            Next
        End Sub

        ''' <summary>
        ''' Marks winners, splits _moneyInPot evenly among them, gives any remainder to one winner
        ''' picked at random, credits each through AddWinnings, and returns the message text for the
        ''' payout. Example: 100 in the pot and 3 winners gives rest 1 and grobteil 33; one random
        ''' winner receives 34, the other two 33, which sums back to 100.
        ''' </summary>
        Friend Function PayToWinnersInOfPot(showWinnerHand As Boolean) As Common.LanguageStrings
            Dim i, grobteil, rest As Integer

            MarkWinnerPlayersInPot()
            Dim MSg As New Common.LanguageStrings
            ' One random byte serves as the index of the winner who gets the remainder; it stays 0
            ' and is never read when the split is even.
            Dim buffer(0) As Byte

            If _winnerPlayersInPot.Count = 0 Then
                Throw New InternalErrorException(My.Resources.Sprache.errIntNoWinnersInPot)
            End If

            'If it does not share perfectly
            rest = _moneyInPot Mod _winnerPlayersInPot.Count

            ' Bytes at or above the winner count are redrawn instead of reduced with Mod, so each
            ' winner index in 0 to Count-1 is equally likely; with 3 winners, byte values 3 to 255
            ' are thrown away.
            If rest <> 0 Then
                Do
                    'fills random number
                    RandomNumberGenerator.Create().GetBytes(buffer)
                    'makes sure that a) rest always goes to a winning player in the pot and b) that
                    'densities (i.e mod does not play a role). 
                Loop While buffer(0) >= _winnerPlayersInPot.Count
            End If

            'this division is necessary because it relatively increases the chance a person
            'to win random money if the money cannot be shared perfectly
            grobteil = CInt(Fix(_moneyInPot / _winnerPlayersInPot.Count))

            For i = 0 To _winnerPlayersInPot.Count - 1
                ' Only the chosen index receives grobteil plus the remainder, and the message
                ' names that winner as randomly chosen with the extra amount in brackets before
                ' listing his total.
                If rest <> 0 And buffer(0) = i Then
                    MSg.AddString(Environment.NewLine, False, True)
                    MSg.AddString("[" + WinnerPlayersInPot(i).NameofPlayer, False, False)
                    MSg.AddString("strRandomlyChosen", True, False)
                    MSg.AddString("(" + CStr(rest) + ")]" + Environment.NewLine, False, True)
                    MSg.AddString(WinnerPlayersInPot(i).NameofPlayer + " (" + CStr(grobteil + rest) + ")", False, False)
                    WinnerPlayersInPot(i).AddWinnings(grobteil + rest)
                Else
                    MSg.AddString(Environment.NewLine, False, True)
                    MSg.AddString(WinnerPlayersInPot(i).NameofPlayer + " (" + CStr(grobteil) + ")", False, False)
                    WinnerPlayersInPot(i).AddWinnings(grobteil)
                End If

                ' When the flag is set, each winner's line is followed by the name of his hand
                ' from NameOfHand.
                If showWinnerHand Then
                    MSg.AddString("strWith", True, False)
                    MSg.AddLanguageStrings(WinnerPlayersInPot(i).NameOfHand())
                End If

                WinnerPlayersInPot(i).UpdateStackLabel()
            Next

            Return MSg
        End Function

        ''' <summary>
        ''' The clone gets its own player and winner lists and the same per-seat sums, but it shares
        ''' the TablePlayer objects and starts again with best value 9999, since BestCardValueInPot
        ''' is not copied. MoneyPlayerCanWin changes such clones without touching the real pots.
        ''' </summary>
        Public Function ShallowClone() As Pot
            Dim aPot As New Pot(_valueToCall, OpenInHandStage, _moneyInPot,
                            New List(Of TablePlayer)(_playersInPot), New List(Of TablePlayer)(_winnerPlayersInPot))

            For i = 0 To 9
                aPot.AddMoneyInPotOfPlayer(i, _moneyPlayerHasInPot(i))
            Next

            Return aPot
        End Function
    End Class

    ''' <summary>
    ''' Owns the list of pots for the current hand and turns each betting action into payments
    ''' across those pots.
    ''' </summary>
    Public Class PotsManager
        Inherits MarshalByRefObject

        ''' <summary>
        ''' Index 0 is the newest pot and the last index the main pot; GetPotName and the
        ''' right-to-left searches depend on this order.
        ''' </summary>
        Private ReadOnly _pots As List(Of Pot)

        Friend Sub New()
            _pots = New List(Of Pot)
        End Sub

        Public Overrides Function InitializeLifetimeService() As Object
            Return Nothing
        End Function

        ''' <summary>
        ''' Names the pot from its position: the last index is the main pot and index i is side pot
        ''' number Count-i-1. With three pots, index 2 is the main pot, index 1 side pot 1 and index
        ''' 0 side pot 2.
        ''' </summary>
        Friend Function GetPotName(ByVal inWhichPot As Pot) As Common.LanguageStrings
            Dim i As Integer

            For i = 0 To _pots.Count - 1
                If inWhichPot Is _pots(i) Then
                    Exit For
                End If
            Next

            If i = _pots.Count - 1 Then
                Return New Common.LanguageStrings("strMainPot", True, True)
            Else
                Dim LanguageString As New Common.LanguageStrings("strSidePot", True, False)
                LanguageString.AddString(CStr(_pots.Count - i - 1), False, True)

                Return LanguageString
            End If
        End Function

        ''' <summary>
        ''' Sums MoneyInPot over all pots; with no pots the result is 0.
        ''' </summary>
        Public ReadOnly Property SizeOfAllPots As Integer
            Get
                Dim sum As Integer

                Dim aPot As Pot
                For Each aPot In _pots
                    sum += aPot.MoneyInPot
                Next

                Return sum
            End Get
        End Property

        ''' <summary>
        ''' Starts a hand's pot at stage PreDeal, holding every player whose state is neither
        ''' Doesntplay nor Folded. Because AddPlayerToPot inserts at the front, the pot's list ends
        ''' up in reverse order of the players manager.
        ''' </summary>
        Friend Sub CreateFirstPot(inPlayersManager As PlayersManager)
            Dim FirstPot As New Pot(0, StageOfHand.PreDeal, 0)

            Dim aPlayer As TablePlayer
            'first pot has all players in it
            For Each aPlayer In inPlayersManager.Players()
                If Not (aPlayer.GetStateOfPlayer = StateOfPlayer.Doesntplay _
                   Or aPlayer.GetStateOfPlayer = StateOfPlayer.Folded) Then 'take out players that don't play
                    FirstPot.AddPlayerToPot(aPlayer)
                End If
            Next

            _pots.Insert(0, FirstPot)
        End Sub

        ''' <summary>
        ''' Looks only at the newest pot and expects at least one pot to exist.
        ''' </summary>
        Friend Sub RemoveFirstPotIfEmpty()
            If _pots(0).MoneyInPot = 0 Then
                _pots.RemoveAt(0)
            End If
        End Sub

        ''' <summary>
        ''' A blind raises the call value of the newest pot, and every player still waiting at the
        ''' big blind owes that amount on top of what he already owed.
        ''' </summary>
        Friend Sub UpdateBlindsPot(sizeOfBlindToAdd As Integer, inPlayersManager As PlayersManager)
            _pots(0).AddValueToCall(sizeOfBlindToAdd)

            Dim aPlayer As TablePlayer
            For Each aPlayer In inPlayersManager.Players()
                If aPlayer.GetStateOfPlayer = StateOfPlayer.Waitingatbigblind Then
                    aPlayer.AddToOwesPotts(sizeOfBlindToAdd)
                End If
            Next
        End Sub

        Friend ReadOnly Property Pots As List(Of Pot)
            Get
                Return _pots
            End Get
        End Property

        ''' <summary>
        ''' Walks from the main pot toward the newest and counts only pots open in the current
        ''' stage, returning the match with zero-based number inNrRightest. With matches at indices
        ''' 2 and 0, number 0 returns index 2, number 1 index 0, and any higher number falls back to
        ''' _pots(0).
        ''' </summary>
        Private Function GetRightestOpenPot(inNrRightest As Integer, inCurrentHandState As CurrentHandState) As Pot
            Dim actNr As Integer

            For i = _pots.Count - 1 To 0 Step -1
                If _pots(i).OpenInHandStage = inCurrentHandState.GetHandStage Then
                    If actNr = inNrRightest Then
                        Return _pots(i)
                    Else
                        actNr += 1
                    End If
                End If
            Next

            Return _pots(0)
        End Function

        ''' <summary>
        ''' Finds the pot by reference identity, not by equal content.
        ''' </summary>
        Private Function GetIndexOfPotInArraylist(inpot As Pot) As Integer
            Dim i As Integer

            For i = 0 To _pots.Count - 1
                If _pots(i) Is inpot Then
                    Return i
                End If
            Next

            Throw New InternalErrorException(My.Resources.Sprache.errIntCouldntFindPot)
        End Function

        ''' <summary>
        ''' Skips players the destination already holds, since AddPlayerToPot refuses a seat twice.
        ''' </summary>
        Private Shared Sub CopyAllPlayersPot2Pot(sourcePot As Pot, destPot As Pot)
            Dim aTablePlayer As TablePlayer

            For Each aTablePlayer In sourcePot.PlayersInPot
                destPot.AddPlayerToPot(aTablePlayer)
            Next
        End Sub

        ''' <summary>
        ''' First tops the player up to the call value in every older pot open in this stage, then
        ''' puts what is left of the raise into pot 0 and sets pot 0's call value to the player's
        ''' new total there. Example: pot 0 calls 20, the player has 5 in it and 40 is left; the
        ''' call grows by 40-20+5 = 25 to 45, which equals his 5+40.
        ''' </summary>
        Friend Sub DoRaiseInPots(inPlayer As TablePlayer, inRaiseBy As Integer)
            Dim LeftToRaise As Integer
            Dim aPot As Pot
            Dim CallingHere As Integer

            LeftToRaise = inRaiseBy

            'We cycle through all pots that are open because these are where he needs to raise
            'but exept pot 0 (because he possibly has to pay less in there)
            For j = _pots.Count - 1 To 1 Step -1
                aPot = _pots(j)
                ' Only pots open in the current stage take money here; pots closed in an earlier
                ' stage are already settled.
                If aPot.OpenInHandStage = inPlayer.TableLogic.CurrentHandState.GetHandStage Then
                    'additional money player has to pay to this pot
                    CallingHere = aPot.ValueToCall - aPot.GetMoneyInPotOfPlayer(inPlayer)
                    aPot.AddValueToMoneyInPot(CallingHere)
                    aPot.AddMoneyInPotOfPlayer(inPlayer, CallingHere)

                    ' What the older pots took is subtracted, so pot 0 receives only the part of
                    ' the raise beyond those calls.
                    LeftToRaise = LeftToRaise - CallingHere
                End If
            Next

            '----
            'we now payout to pot 0
            aPot = _pots(0)
            '----

            aPot.AddValueToCall(LeftToRaise - aPot.ValueToCall + aPot.GetMoneyInPotOfPlayer(inPlayer))
            aPot.AddValueToMoneyInPot(LeftToRaise)
            aPot.AddMoneyInPotOfPlayer(inPlayer, LeftToRaise)

            ' The pots only record the money; the player's own stack and display are updated by
            ' PayRaise and DrawStack.
            inPlayer.PayRaise(inRaiseBy, inPlayer.TableLogic.CurrentHandState.GetHandStage)
            inPlayer.DrawStack()
            ' Other players' debts grow by the raise minus what this player owed before raising,
            ' and his own debt is then cleared because the raise paid it.
            inPlayer.TableLogic.TablePlayersManager.UpdateSchuldetToCall(inPlayer, inRaiseBy - inPlayer.GetOwesPotts)
            inPlayer.SetOwesPotts = 0

            ' A raise that empties the stack makes the player all in: pot 0 is marked open in this
            ' stage, and a new empty pot is opened at index 0 for everyone else.
            If inPlayer.Stack = 0 Then
                inPlayer.SetState = StateOfPlayer.Allin
                inPlayer.TableLogic.CurrentHandState.AddToNumberOfPlayers(-1)

                'add new pot which is now open
                aPot.OpenInHandStage = inPlayer.TableLogic.CurrentHandState.GetHandStage

                Dim lastPot As New Pot(0, StageOfHand.PreDeal, 0)
                _pots.Insert(0, lastPot)
                ' After the insert the old pot 0 sits at index 1; its players are copied into the
                ' new pot and the all-in player is removed, or recorded as its winner if he was
                ' the only one.
                CopyAllPlayersPot2Pot(_pots(1), _pots(0))
                lastPot.DelPlayerFromPot(inPlayer)
            End If
        End Sub

        ''' <summary>
        ''' The player must be a member of every pot, since DelPlayerFromPot throws otherwise; a pot
        ''' where he is the last player keeps him as its winner instead of dropping him.
        ''' </summary>
        Friend Sub DoFoldinPots(inPlayer As TablePlayer)
            For i = _pots.Count - 1 To 0 Step -1
                Dim aPot = _pots(i)
                aPot.DelPlayerFromPot(inPlayer)
            Next
        End Sub

        ''' <summary>
        ''' Places the player's whole stack into the pots, open pots taken from the main pot toward
        ''' the newest. Each pot he can fully call is paid and the loop goes on; when his stack
        ''' matches a call exactly he stops there; when it falls short, that pot is split so he is
        ''' all in for a smaller pot. The stack itself is not reduced here, and the final check
        ''' compares the sum placed against it.
        ''' </summary>
        Friend Sub DoAllInCallinPots(inPlayer As TablePlayer)

            Dim paidSum As Integer
            Dim PotNumber As Integer
            Dim HisMoney As Integer = inPlayer.Stack

            Dim aPot As Pot = Nothing, newPot As Pot
            Dim callToHere, playerCountsInThisPot As Integer
            'pays summs to all pots in which has to pay to but not the value that is called here
            While True
                ' PotNumber advances by one after each fully paid pot, so each pass takes the next
                ' open pot toward the newest.
                aPot = GetRightestOpenPot(PotNumber, inPlayer.TableLogic.CurrentHandState)
                ' The amount still missing for this player to match the pot's call value.
                callToHere = aPot.ValueToCall - aPot.GetMoneyInPotOfPlayer(inPlayer)

                'no change in pots needed, player is all in in last pot
                If HisMoney - callToHere = 0 Then
                    ' An exact call ends the loop: he pays this pot and is then removed from every
                    ' newer pot, all of which must hold none of his money.
                    aPot.AddValueToMoneyInPot(callToHere)
                    aPot.AddMoneyInPotOfPlayer(inPlayer, callToHere)

                    playerCountsInThisPot = GetIndexOfPotInArraylist(aPot)

                    For i = 0 To playerCountsInThisPot - 1
                        Dim lastPot As Pot = _pots(i)
                        lastPot.DelPlayerFromPot(inPlayer)

                        If lastPot.GetMoneyInPotOfPlayer(inPlayer) <> 0 Then
                            Throw New InternalErrorException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errIntHasMoneyLeft,
                                                                           inPlayer.NameofPlayer, CStr(lastPot.GetMoneyInPotOfPlayer(inPlayer))))
                        End If
                    Next

                    paidSum += callToHere

                    ' Index 0 means he is all in in the newest pot, so that pot is marked open in
                    ' this stage and a fresh pot is opened for the remaining players, as in
                    ' DoRaiseInPots.
                    If playerCountsInThisPot = 0 Then
                        'he is all in in the newest pot, so a new pot is opened for the others
                        aPot.OpenInHandStage = inPlayer.TableLogic.CurrentHandState.GetHandStage
                        newPot = New Pot(0, StageOfHand.PreDeal, 0)
                        _pots.Insert(0, newPot)
                        CopyAllPlayersPot2Pot(_pots(1), _pots(0))
                        newPot.DelPlayerFromPot(inPlayer)
                    End If
                    Exit While
                End If

                ' With money left over he pays this pot in full, and the next pass moves on to the
                ' next open pot.
                If HisMoney - callToHere > 0 Then
                    aPot.AddValueToMoneyInPot(callToHere)
                    aPot.AddMoneyInPotOfPlayer(inPlayer, callToHere)

                    paidSum += callToHere
                    HisMoney = HisMoney - callToHere
                Else
                    'We reach here so he does not bet enough so he remains all in under calling the value he
                    'has left in supporting the values of all pots
                    newPot = New Pot(HisMoney + aPot.GetMoneyInPotOfPlayer(inPlayer), inPlayer.TableLogic.CurrentHandState.GetHandStage,
                                HisMoney + aPot.GetMoneyInPotOfPlayer(inPlayer))
                    ' The new pot's call value and money are his full stake in the cut pot: what
                    ' he had in it plus his remaining stack. Example: stack 30, call 50, already
                    ' 10 in it; the new pot calls 40 and starts with 40.
                    paidSum += HisMoney + aPot.GetMoneyInPotOfPlayer(inPlayer)
                    newPot.AddMoneyInPotOfPlayer(inPlayer, HisMoney + aPot.GetMoneyInPotOfPlayer(inPlayer))

                    ' Everyone in the cut pot also joins the new pot, since every one of them may
                    ' still win it.
                    CopyAllPlayersPot2Pot(aPot, newPot)

                    'remove all his money from the pot that's cut and bets into a new pot
                    aPot.AddValueToMoneyInPot(-aPot.GetMoneyInPotOfPlayer(inPlayer))
                    ' His old stake moves out of the cut pot; adding and then subtracting it
                    ' leaves paidSum raised by only his stack, 30 in the example.
                    paidSum -= aPot.GetMoneyInPotOfPlayer(inPlayer)
                    aPot.AddMoneyInPotOfPlayer(inPlayer, -aPot.GetMoneyInPotOfPlayer(inPlayer))

                    'now he pays to all remaining players in the cutted pot to NewPot
                    For Each aTablePlayer As TablePlayer In aPot.PlayersInPot
                        If Not aTablePlayer.Equals(inPlayer) Then
                            ' Each other player moves at most the new call value from the cut pot
                            ' into the new pot. In the example, a player with 50 in the cut pot
                            ' moves 40, leaving 10 there; a player with less moves all of it.
                            Dim moneyToPayToNewPot As Integer = Math.Min(newPot.ValueToCall, aPot.GetMoneyInPotOfPlayer(aTablePlayer))
                            aPot.AddValueToMoneyInPot(-moneyToPayToNewPot)
                            aPot.AddMoneyInPotOfPlayer(aTablePlayer, -moneyToPayToNewPot)
                            newPot.AddValueToMoneyInPot(moneyToPayToNewPot)
                            newPot.AddMoneyInPotOfPlayer(aTablePlayer, moneyToPayToNewPot)
                        End If
                    Next

                    ' The cut pot now only asks for the excess over the new pot, 50-40 = 10 in the
                    ' example.
                    aPot.AddValueToCall(-newPot.ValueToCall)

                    Dim IndexOfPot As Integer = GetIndexOfPotInArraylist(aPot)
                    ' The new pot goes just after the cut pot, on the main-pot side, because it
                    ' holds the lower all-in level.
                    _pots.Insert(IndexOfPot + 1, newPot)

                    'remove him from all other pots
                    For i = 0 To IndexOfPot
                        ' He is removed from the cut pot and every newer pot, keeping only the new
                        ' pot and older ones; any money left in those pots for him is an internal
                        ' error.
                        Dim lastPot As Pot = _pots(i)
                        lastPot.DelPlayerFromPot(inPlayer)
                        If lastPot.GetMoneyInPotOfPlayer(inPlayer) <> 0 Then
                            Throw New InternalErrorException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errIntHasMoneyLeft, inPlayer.NameofPlayer,
                                                                           CStr(lastPot.GetMoneyInPotOfPlayer(inPlayer))))
                        End If
                    Next

                    Exit While
                End If

                PotNumber += 1
            End While
            '-------------------- End Removing Money ------------

            If paidSum <> inPlayer.Stack Then
                ' Every branch must have placed exactly his stack, so a different paidSum means
                ' the pot bookkeeping is inconsistent.
                Throw New InternalErrorException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errIntPaysWrong,
                                                               inPlayer.NameofPlayer, CStr(paidSum), CStr(inPlayer.Stack)))
            End If
        End Sub

        ''' <summary>
        ''' Returns the total of all pots the player would be eligible for if he called or went all
        ''' in now, without changing the real pots.
        ''' </summary>
        Public Function MoneyPlayerCanWin(inPlayer As TablePlayer) As Integer
            Dim aPot As Pot = Nothing, newPot As Pot
            Dim callToHere, playerCountsInThisPot, moneyPlayerWants As Integer
            Dim result As Integer
            Dim paidSum As Integer

            ' A player who can call is counted with all pots he is already in, plus what he still
            ' owes, capped at his stack.
            If inPlayer.CanPlayerCall() Then
                'A player that can call can always win back all the money he has put in the pots
                'until call, hence it is sufficient (and maybe faster) to return the rest of the current pots he is in
                'When a player by calling, on the other hand, will join additional pots that he is not
                'currently in, then we need to do the more (CPU) expensive calculation as we do when this player is raising
                For Each aPot In _pots
                    If aPot.IsPlayerInPot(inPlayer) Then
                        result += aPot.MoneyInPot
                    End If
                Next
                result += (Math.Min(inPlayer.GetOwesPotts, inPlayer.Stack))
                Return result
            End If

            'Virtual all in-made until here, work with clones from here!
            Dim ListOfCloneOfPots As New List(Of Pot)
            ' The all-in walk below runs on clones, so splitting pots and removing the player only
            ' changes these copies and their lists.
            For Each aPot In _pots
                ListOfCloneOfPots.Add(aPot.ShallowClone)
            Next

            'find out what player has in pots after all in-bet has been made
            Dim PotNumber As Integer
            moneyPlayerWants = inPlayer.Stack
            While True
                ' Same walk as DoAllInCallinPots, with moneyPlayerWants in place of HisMoney and
                ' the cloned list in place of _pots.
                aPot = GetRightestOpenClonedPot(PotNumber, inPlayer.TableLogic.CurrentHandState, ListOfCloneOfPots)
                callToHere = aPot.ValueToCall - aPot.GetMoneyInPotOfPlayer(inPlayer)

                'no change in pots needed, player is all in in last pot
                If moneyPlayerWants - callToHere = 0 Then
                    aPot.AddValueToMoneyInPot(callToHere)
                    aPot.AddMoneyInPotOfPlayer(inPlayer, callToHere)

                    playerCountsInThisPot = GetIndexOfClonePotInArraylist(aPot, ListOfCloneOfPots)

                    For i = 0 To playerCountsInThisPot - 1
                        Dim lastPot As Pot = ListOfCloneOfPots(i)
                        lastPot.DelPlayerFromPot(inPlayer)

                        If lastPot.GetMoneyInPotOfPlayer(inPlayer) <> 0 Then
                            Throw New InternalErrorException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errIntHasMoneyLeft,
                                                                           inPlayer.NameofPlayer, CStr(lastPot.GetMoneyInPotOfPlayer(inPlayer))))
                        End If
                    Next

                    paidSum += callToHere

                    If playerCountsInThisPot = 0 Then
                        'he is all in in the newest pot, so a new pot is opened for the others
                        aPot.OpenInHandStage = inPlayer.TableLogic.CurrentHandState.GetHandStage
                        newPot = New Pot(0, StageOfHand.PreDeal, 0)
                        ListOfCloneOfPots.Insert(0, newPot)
                        CopyAllPlayersPot2Pot(ListOfCloneOfPots(1), ListOfCloneOfPots(0))
                        newPot.DelPlayerFromPot(inPlayer)
                    End If
                    Exit While
                End If

                If moneyPlayerWants - callToHere > 0 Then
                    'PotSplit
                    aPot.AddValueToMoneyInPot(callToHere)
                    ' A full call on a cloned pot; the loop then goes on to the next open clone.
                    aPot.AddMoneyInPotOfPlayer(inPlayer, callToHere)

                    paidSum += callToHere
                    moneyPlayerWants -= callToHere
                Else
                    'We reach here so he does not bet enough so he remains all in under calling the value he
                    'has left in supporting the values of all pots
                    newPot = New Pot(moneyPlayerWants + aPot.GetMoneyInPotOfPlayer(inPlayer), inPlayer.TableLogic.CurrentHandState.GetHandStage,
                                     moneyPlayerWants + aPot.GetMoneyInPotOfPlayer(inPlayer))
                    ' Splits the cloned pot exactly as DoAllInCallinPots does, so the clones end
                    ' up with the amounts real pots would hold after this all-in.
                    paidSum += moneyPlayerWants + aPot.GetMoneyInPotOfPlayer(inPlayer)
                    newPot.AddMoneyInPotOfPlayer(inPlayer, moneyPlayerWants + aPot.GetMoneyInPotOfPlayer(inPlayer))

                    CopyAllPlayersPot2Pot(aPot, newPot)

                    'remove all his money from the pot that's cut and bets into a new pot
                    aPot.AddValueToMoneyInPot(-aPot.GetMoneyInPotOfPlayer(inPlayer))
                    paidSum -= aPot.GetMoneyInPotOfPlayer(inPlayer)
                    aPot.AddMoneyInPotOfPlayer(inPlayer, -aPot.GetMoneyInPotOfPlayer(inPlayer))

                    'now he pays to all remaining players in the cutted pot to NewPot
                    For Each aTablePlayer As TablePlayer In aPot.PlayersInPot
                        If Not aTablePlayer.Equals(inPlayer) Then
                            Dim moneyToPayToNewPot As Integer = Math.Min(newPot.ValueToCall, aPot.GetMoneyInPotOfPlayer(aTablePlayer))
                            aPot.AddValueToMoneyInPot(-moneyToPayToNewPot)
                            aPot.AddMoneyInPotOfPlayer(aTablePlayer, -moneyToPayToNewPot)
                            newPot.AddValueToMoneyInPot(moneyToPayToNewPot)
                            newPot.AddMoneyInPotOfPlayer(aTablePlayer, moneyToPayToNewPot)
                        End If
                    Next

                    ' The cloned cut pot keeps only the call value above the new pot.
                    aPot.AddValueToCall(-newPot.ValueToCall)

                    ' The lookup runs on the clone list, because the cut pot is a clone and is not
                    ' in _pots.
                    Dim IndexOfPot As Integer = GetIndexOfClonePotInArraylist(aPot, ListOfCloneOfPots)
                    ListOfCloneOfPots.Insert(IndexOfPot + 1, newPot)

                    'remove him from all other pots
                    For i = 0 To IndexOfPot
                        Dim lastPot As Pot = ListOfCloneOfPots(i)
                        lastPot.DelPlayerFromPot(inPlayer)
                        If lastPot.GetMoneyInPotOfPlayer(inPlayer) <> 0 Then
                            Throw New InternalErrorException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errIntHasMoneyLeft, inPlayer.NameofPlayer,
                                                                           CStr(lastPot.GetMoneyInPotOfPlayer(inPlayer))))
                        End If
                    Next

                    Exit While
                End If

                PotNumber += 1
            End While
            '-------------------- End Removing Money ------------

            If paidSum <> inPlayer.Stack Then
                ' Same consistency check as the real all-in: the virtual payments must add up to
                ' the whole stack.
                Throw New InternalErrorException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errIntPaysWrong,
                                                               inPlayer.NameofPlayer, CStr(paidSum), CStr(inPlayer.Stack)))
            End If

            'the virtually called pots now hold his whole stack, so the money of all pots
            'he is still in is what he can win
            For Each aPot In ListOfCloneOfPots
                ' Pots he has been removed from hold money he cannot win, so only clones still
                ' listing him are added up.
                If aPot.IsPlayerInPot(inPlayer) Then
                    result += aPot.MoneyInPot
                End If
            Next

            Return result
        End Function

        ''' <summary>
        ''' Same search as GetRightestOpenPot on a given list, falling back to its first entry when
        ''' fewer matches exist.
        ''' </summary>
        Private Shared Function GetRightestOpenClonedPot(inNrRightest As Integer, inCurrentHandState As CurrentHandState,
                                                         ByVal inPots As IReadOnlyList(Of Pot)) As Pot
            Dim actNr As Integer

            For i = inPots.Count - 1 To 0 Step -1
                If inPots(i).OpenInHandStage = inCurrentHandState.GetHandStage Then
                    If actNr = inNrRightest Then
                        Return inPots(i)
                    Else
                        actNr += 1
                    End If
                End If
            Next

            Return inPots(0)
        End Function

        ''' <summary>
        ''' Reference lookup in a given list, used because cloned pots are distinct objects from
        ''' those in _pots.
        ''' </summary>
        Private Shared Function GetIndexOfClonePotInArraylist(inpot As Pot, ByVal inPots As IReadOnlyList(Of Pot)) As Integer
            Dim i As Integer

            For i = 0 To inPots.Count - 1
                If inPots(i) Is inpot Then
                    Return i
                End If
            Next

            Throw New InternalErrorException(My.Resources.Sprache.errIntCouldntFindPot)
        End Function

        ''' <summary>
        ''' Pays the player up to the call value in every pot open in this stage or still at
        ''' PreDeal, and requires the total to equal what he owed. Example: owing 30, with 20
        ''' missing in one pot and 10 in another, the sum is 30 and the check passes.
        ''' </summary>
        Friend Sub DoRegularCallinPots(inPlayer As TablePlayer)
            Dim sum As Integer
            Dim owedHere As Integer

            For Each aPot In _pots
                ' PreDeal pots are included, so a pot opened by CreateFirstPot or by an all-in
                ' still takes calls before its stage is set.
                If aPot.OpenInHandStage = inPlayer.TableLogic.CurrentHandState.GetHandStage _
                   Or aPot.OpenInHandStage = StageOfHand.PreDeal Then
                    ' What he is missing in this pot; it is 0 when he has already matched the call
                    ' value.
                    owedHere = aPot.ValueToCall - aPot.GetMoneyInPotOfPlayer(inPlayer)

                    aPot.AddValueToMoneyInPot(owedHere)
                    aPot.AddMoneyInPotOfPlayer(inPlayer, owedHere)

                    sum += owedHere
                End If
            Next

            If sum <> inPlayer.GetOwesPotts Then
                ' The pots do not change the player's stack or debt; the check only confirms they
                ' agree with his owed amount.
                Throw New InternalErrorException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errIntPaysWrong,
                                                               inPlayer.NameofPlayer, CStr(sum), CStr(inPlayer.GetOwesPotts)))
            End If
        End Sub

        ''' <summary>
        ''' Called once per player at showdown; each pot he is in keeps the lowest hand value seen
        ''' so far. Example: best 9999 and a player at 120 sets 120; a later player at 300 leaves it
        ''' at 120.
        ''' </summary>
        Friend Sub SetWinnerInAllPotsIfInAndBetter(inPlayer As TablePlayer)
            Dim aPot As Pot

            For Each aPot In _pots
                'doesn't have to return up
                If aPot.IsPlayerInPot(inPlayer) Then
                    ' Strictly lower only, so an equal value leaves the best unchanged and both
                    ' players are marked as tied winners later.
                    If inPlayer.HandValue < aPot.BestCardValueInPot Then
                        aPot.BestCardValueInPot = inPlayer.HandValue
                    End If
                End If
            Next
        End Sub

        ''' <summary>
        ''' Used when a single player is left: every pot's best value becomes 1, so
        ''' MarkWinnerPlayersInPot only marks a player who shows cards and has a HandValue equal to
        ''' 1.
        ''' </summary>
        Friend Sub SetValueForOnePlayerLeftInPots()
            Dim aPot As Pot

            For Each aPot In _pots
                aPot.BestCardValueInPot = 1
            Next
        End Sub

    End Class
End Namespace

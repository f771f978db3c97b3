' Chooses every betting move of a rule-based poker player by overriding the inherited per-street
' decision methods. Each override returns a Decision from helpers such as MakeRaiseDecision,
' Raise, CheckOrCall or Fold. Before the flop, an unraised pot is sent by opponent count to one of
' nine tables keyed by position and fold count, while a raised pot uses one small table keyed by
' live players and seat parity. The flop walks fixed HandValue bands and, in some of them, weighs
' the amount owed against MoneyPlayerCanWin and ResultPercent; turn and river share one rule.
' AiStateObject is the only state written, and most unexpected counts throw.
Imports Meltania.Gameplay
Imports Meltania.Gameplay.Decisions
Imports Meltania.Enums
Imports Meltania.Gameplay.Ais

''' <summary>
''' Declares nothing but the MyName constant. Hand state, rankings and helpers all come from members
''' this class does not declare, such as CurrentHandState, PlayersManager, PotsManager, HoleRank,
''' HandValue and ResultPercent. The private methods are reached only through MakePreflopDecision.
''' Editing one PreFlopNoRaise table therefore changes unraised preflop play for that table size
''' alone and leaves the raised-pot table, the flop, the turn and the river untouched.
''' </summary>
Public Class ExpertOne
    Inherits Ai


    ' CLASS PROPERTIES
    ' ****************


    Public Overrides ReadOnly Property Name() As String
        Get
            ' Returns the compile-time constant, so every instance reports the same name and
            ' nothing can change it at run time.
            Return MyName
        End Get
    End Property


    ''' <summary>
    ''' Name is the only reader of this value in the class; changing the text changes what every
    ''' instance of this player reports.
    ''' </summary>
    Private Const MyName As String = "AiExpertOne"

    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' Visual Basic requires the call to the inherited constructor to be the first statement,
        ' so the base setup always runs before this class overwrites AiStateObject.
        MyBase.New()
        ' Starting from an empty string, the first preflop decision leaves the record as a space,
        ' the first pocket card name, a space and the second name, and each later preflop call
        ' appends another such group. Within this class only the constructor resets it, and
        ' HandHasEnded leaves it untouched, so one instance accumulates every hand it has played.
        AiStateObject = ""
    End Sub


    ''' <summary>
    ''' End of the Hand
    ''' </summary>
    ''' <param name="inPlayerWithThisKi"></param>
    ''' <remarks></remarks>
    Public Overrides Sub HandHasEnded(inPlayerWithThisKi As Players.TablePlayer)

    End Sub






    ''' <summary>
    ''' Records both pocket cards, then branches once on AnyBodyRaisedPreFlop for the current
    ''' player. With no raise, control passes through PreflopNobodyRaisedYet into a threshold table
    ''' chosen by opponent count, position and fold count. After any raise, PreflopSomebodyRaised
    ''' decides from a single table. Both pocket cards are read by index 0 and 1 before any test, so
    ''' the append runs on every preflop call whichever branch follows, and the string keeps
    ''' growing.
    ''' </summary>
    Protected Overrides Function MakePreflopDecision() As Decision



        ' Record my Pocket Cards for AiState-Object Purposes
        ' **************************************************
        AiStateObject = AiStateObject & " " & Me.Pocketcard(0).Name & " " & Me.Pocketcard(1).Name


        ' PreFlop
        ' *******

        ' This Player going First ?
        ' *************************
        If PlayersManager.AnyBodyRaisedPreFlop(CurrentHandState.GetCurrentPlayer) = False Then

            ' Nobody raised yet
            ' *****************
            Return PreflopNobodyRaisedYet()


        Else

            ' Betting is reopened due to a raise
            ' **********************************
            Return PreflopSomebodyRaised()

        End If


    End Function

    ''' <summary>
    ''' Turns the table size into one of nine routines. Each routine reads position, fold count and
    ''' the hand measures itself, so this method passes nothing on and only decides which threshold
    ''' table applies. The count adds the folders back to the players still able to win, which means
    ''' a fold earlier in the hand does not by itself move the decision to a smaller table.
    ''' </summary>
    Private Function PreflopNobodyRaisedYet() As Decision

        Dim WhichDecision As Decision
        ' Fetched here only as one term of the opponent count; whichever routine is chosen fetches
        ' the fold count again to choose its own row.
        Dim Fol = PlayersManager.GetNRfolders
        ' The minus one removes the current player. Example: 6 players still able to win and 2
        ' folders give 6 + 2 - 1 = 7, so PreFlopNoRaise7Opps decides; a heads-up hand in which
        ' nobody has folded gives 2 + 0 - 1 = 1 and goes to PreFlopNoRaise1Opps.
        Dim NrOpp As Integer = PlayersManager.GetPlayersWhoStillCanWin + Fol - 1

        ' Cases 1 to 9 cover two to ten players dealt in. Every case assigns WhichDecision, and
        ' the Case Else throws, so the value returned below is always set.
        Select Case NrOpp
            Case 1
                WhichDecision = PreFlopNoRaise1Opps()
            Case 2
                WhichDecision = PreFlopNoRaise2Opps()
            Case 3
                WhichDecision = PreFlopNoRaise3Opps()
            Case 4
                WhichDecision = PreFlopNoRaise4Opps()
            Case 5
                WhichDecision = PreFlopNoRaise5Opps()
            Case 6
                WhichDecision = PreFlopNoRaise6Opps()
            Case 7
                WhichDecision = PreFlopNoRaise7Opps()
            Case 8
                WhichDecision = PreFlopNoRaise8Opps()
            Case 9
                WhichDecision = PreFlopNoRaise9Opps()
            Case Else
                ' Zero opponents or more than nine, for example a count of 10, stops play with an
                ' Exception. DeclaringType names the class rather than the method, so the message
                ' is the class name followed by " opps", with no count attached to help tell which
                ' value arrived.
                Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & " opps")
        End Select

        ' Returns whatever the table routine built; this method adds no adjustment of its own.
        Return WhichDecision

    End Function

    ''' <summary>
    ''' Heads-up routine. Only positions 1 and 2 with a fold count of 0 are accepted; anything else
    ''' throws. Position 1 raises with rank 35 or better or any positive HasPair, checks or calls up
    ''' to the blind-scaled limit dd and folds beyond it. Position 2 never folds: it raises on rank
    ''' 11 or better while the small blind's last move type is -1, on 42 or better otherwise, and
    ''' checks or calls the rest.
    ''' </summary>
    Private Function PreFlopNoRaise1Opps() As Decision

        Dim WhichDecision As Decision

        Dim Fol = PlayersManager.GetNRfolders
        Dim Hr = HoleRank
        Dim Pos = PlayersManager.GetPositionPreFlop(CurrentHandState.GetCurrentPlayer)

        ' Only the sign of HasPair is tested in this routine, and the suited-connector measure
        ' that the larger tables consult is not read at all here.
        Dim Ht = HasPair()

        ' The outer Select is position and the inner test is fold count; an unknown position
        ' throws with the " rel:" tag and an unknown fold count with " fol:", each followed by the
        ' value.
        Select Case Pos

            Case 1

                ' Call limit that shrinks as the big blind grows relative to the small blind, with
                ' a floor of 85. Blinds of 10 and 20 give 20 / 10 = 2 and 300 / 2 = 150, so dd is
                ' 150; blinds of 10 and 40 give 300 / 4 = 75, which Math.Max lifts to 85.
                ' Convert.ToInt32 rounds the quotient to the nearest integer, halves to even,
                ' before the floor is applied.
                Dim dd As Integer = Math.Max(Convert.ToInt32(300 / (CurrentHandState.GetBigBlind / CurrentHandState.GetSmallBlind)), 85)

                If Fol = 0 Then
                    ' Tests run top-down, so a rank of 35 or less raises before the pair test is
                    ' reached; rank 20, for instance, raises whether or not HasPair is positive.
                    If Hr <= 35 Then
                        WhichDecision = MakeRaiseDecision(1.7, 2.4)
                        'Hand has miracle rank

                    ElseIf Ht > 0 Then
                        ' Any positive HasPair value raises with the same factors as a rank of 35
                        ' or better, so a pair is raised even when its rank lies beyond dd and
                        ' would otherwise fold.
                        WhichDecision = MakeRaiseDecision(1.7, 2.4)

                    ElseIf Hr <= dd Then
                        ' With dd at 150 an unpaired rank from 36 to 150 checks or calls; with dd
                        ' at 85 that band shrinks to 36 to 85.
                        WhichDecision = CheckOrCall()

                    Else
                        ' Reached only with a rank above dd and HasPair not positive; rank 100
                        ' folds at blinds of 10 and 40 but checks or calls at 10 and 20.
                        WhichDecision = Fold()
                        'Hand is worthless

                    End If

                Else
                    ' A nonzero fold count is not accepted in this position and aborts with "
                    ' fol:" and the count.
                    Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & " fol:" & Fol.ToString)
                End If


            ' Last position heads-up. Every path ends in a raise or a check or call, so this seat
            ' never folds an unraised pot, whatever its rank.
            Case 2

                If Fol = 0 Then
                    ' The raise limit hangs on this test: rank 11 or better while it holds, rank
                    ' 42 or better once the small blind shows any other move type. A hand of rank
                    ' 30 therefore checks or calls in the first case and raises in the second. The
                    ' identical block closes the last-position branch of every larger table.
                    If CurrentHandState.GetSmallBlindPlayer.LastMove.MoveType = -1 Then ' The smallblind Player did not move yet
                        If Hr <= 11 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.4)
                            'Hand has good rank

                        Else
                            WhichDecision = CheckOrCall()


                        End If

                    Else 'Sb player has moved

                        ' Example: rank 42 raises and rank 43 checks or calls; there is no fold
                        ' branch beneath this test.
                        If Hr <= 42 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.4)
                            'Hand has good rank

                        Else
                            WhichDecision = CheckOrCall()


                        End If

                    End If

                Else
                    ' Same guard as position 1: a fold count other than 0 is rejected here.
                    Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & " fol:" & Fol.ToString)
                End If


            Case Else
                ' Heads-up allows only positions 1 and 2; any other value from GetPositionPreFlop
                ' aborts with " rel:" and that value.
                Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & " rel:" & Pos.ToString)


        End Select


        Return WhichDecision

    End Function

    ''' <summary>
    ''' Three-handed routine. Valid fold counts are 0 at position 1 and 0 or 1 at positions 2 and 3.
    ''' Position 1 uses fixed rank bands with pair and suited-connector fallbacks, position 2
    ''' applies the blind-scaled limit dd and may fold, and position 3 only raises or checks or
    ''' calls. The same roles recur in every larger table: the second-to-last position uses dd, and
    ''' the last one ends with the small blind test.
    ''' </summary>
    Private Function PreFlopNoRaise2Opps() As Decision

        Dim WhichDecision As Decision

        Dim Fol = PlayersManager.GetNRfolders
        Dim Hr = HoleRank
        Dim Pos = PlayersManager.GetPositionPreFlop(CurrentHandState.GetCurrentPlayer)

        ' Across all tables HasGoodSuitedConnectors appears only in the last test before Fold,
        ' where a value under the given limit turns a would-be fold into a check or call; it never
        ' causes a raise. Changing a connector limit therefore only widens or narrows the set of
        ' weak ranks that stay in.
        Dim Ht2 = HasGoodSuitedConnectors()
        ' HasPair is used in three ways below: a value of 7 or more (9 in some rows) raises once
        ' the rank bands have failed, any positive value keeps a hand in for a check or call, and
        ' in the dd rows with the largest fold count any positive value raises outright.
        Dim Ht = HasPair()


        Select Case Pos

            Case 1

                If Fol = 0 Then
                    ' Rank 17 or better raises with 2.2 and 2.5; ranks 18 to 81 check or call.
                    ' Only ranks beyond 81 reach the pair and connector tests below.
                    If Hr <= 17 Then
                        WhichDecision = MakeRaiseDecision(2.2, 2.5)

                    ElseIf Hr <= 81 Then
                        WhichDecision = CheckOrCall()
                        'Hand has good rank

                    ElseIf Ht >= 7 Then
                        ' Reached only above rank 81: a HasPair value of at least 7 still raises,
                        ' with the same factors as the top rank band.
                        WhichDecision = MakeRaiseDecision(2.2, 2.5)

                    ElseIf Ht2 < 100 Or Ht > 0 Then
                        ' Visual Basic's Or evaluates both operands; either a connector value
                        ' below 100 or any positive HasPair keeps the hand in for a check or call.
                        WhichDecision = CheckOrCall()

                    Else
                        ' Folds only when the rank exceeds 81, HasPair is zero or less and the
                        ' connector value is 100 or more.
                        WhichDecision = Fold()
                        ' hand is worthless

                    End If

                Else
                    Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & " fol:" & Fol.ToString)
                End If


            Case 2

                ' Same blind-scaled limit as heads-up position 1, recomputed here: at blinds of 10
                ' and 20 it is 150, so with no folds ranks 10 to 150 check or call and ranks above
                ' 150 fold.
                Dim dd As Integer = Math.Max(Convert.ToInt32(300 / (CurrentHandState.GetBigBlind / CurrentHandState.GetSmallBlind)), 85)

                Select Case Fol

                    Case 0
                        ' With no folds only rank 9 or better raises, and pairs get no special
                        ' treatment in this row.
                        If Hr <= 9 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.4)

                        ElseIf Hr <= dd Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If

                    Case 1
                        ' After one fold the raise limit widens to 35 and the pair raise below
                        ' applies, matching the heads-up position 1 row exactly.
                        If Hr <= 35 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.4)

                        ElseIf Ht > 0 Then
                            ' Any positive HasPair raises even beyond dd, so in this row only
                            ' unpaired ranks above dd fold.
                            WhichDecision = MakeRaiseDecision(1.7, 2.4)

                        ElseIf Hr <= dd Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()
                        End If

                    Case Else
                        ' More than one fold at position 2 of a three-handed table is rejected
                        ' with " fol:".
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & " fol:" & Fol.ToString)

                End Select

            ' Last of three: with no folds rank 12 or better raises and everything else checks or
            ' calls; one fold switches to the small blind test. Nothing in this position folds.
            Case 3

                Select Case Fol

                    Case 0

                        If Hr <= 12 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.4)
                            'Hand has good rank

                        Else
                            WhichDecision = CheckOrCall()
                            'Hand has no rank at all

                        End If

                    Case 1

                        ' A rank of 11 or better raises either way; ranks 12 to 42 raise only when
                        ' the small blind's last move type is not -1, and otherwise check or call.
                        If CurrentHandState.GetSmallBlindPlayer.LastMove.MoveType = -1 Then ' The smallblind Player did not move yet
                            If Hr <= 11 Then
                                WhichDecision = MakeRaiseDecision(1.7, 2.4)
                                'Hand has good rank

                            Else
                                WhichDecision = CheckOrCall()


                            End If

                        Else 'Sb player has moved

                            If Hr <= 42 Then
                                WhichDecision = MakeRaiseDecision(1.7, 2.4)
                                'Hand has good rank

                            Else
                                WhichDecision = CheckOrCall()


                            End If

                        End If


                    Case Else
                        ' Only fold counts 0 and 1 have rows in the last position of this table.
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & " fol:" & Fol.ToString)

                End Select


                ' Rest
            Case Else

                ' Three-handed play has no position beyond 3; larger values abort with " rel:".
                Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & " rel:" & Pos.ToString)


        End Select


        Return WhichDecision

    End Function

    ''' <summary>
    ''' Four-handed routine over positions 1 to 4. Fold counts accepted: 0 at position 1, 0 or 1 at
    ''' position 2, and 0 to 2 at positions 3 and 4. The dd row at position 3 raises on 7, then 9,
    ''' then 35 plus any pair as folds rise; the last position raises on 12 or better until two
    ''' folds bring in the small blind test.
    ''' </summary>
    Private Function PreFlopNoRaise3Opps() As Decision

        Dim WhichDecision As Decision

        Dim Fol = PlayersManager.GetNRfolders
        Dim Hr = HoleRank
        Dim Pos = PlayersManager.GetPositionPreFlop(CurrentHandState.GetCurrentPlayer)

        Dim Ht2 = HasGoodSuitedConnectors()
        Dim Ht = HasPair()


        Select Case Pos

            Case 1

                If Fol = 0 Then
                    ' Rank 19 or better raises with 1.7 and 2.2, ranks 20 to 24 check or call, and
                    ' from 25 upward only a connector value under 100 or a positive pair keeps the
                    ' hand in.
                    If Hr <= 19 Then
                        WhichDecision = MakeRaiseDecision(1.7, 2.2)
                        'Hand has good rank

                    ElseIf Hr < 25 Then
                        ' The strict less-than puts rank 25 into the fallback test below rather
                        ' than into this check-or-call band.
                        WhichDecision = CheckOrCall()

                    ElseIf Ht2 < 100 Or Ht > 0 Then
                        WhichDecision = CheckOrCall()

                    Else
                        WhichDecision = Fold()

                    End If

                Else
                    Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & " fol:" & Fol.ToString)
                End If

            Case 2

                Select Case Fol

                    Case 0
                        ' With no folds the fallback has no connector test: beyond rank 81 a
                        ' HasPair of 9 or more raises, any positive pair checks or calls, and
                        ' everything else folds.
                        If Hr <= 17 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)

                        ElseIf Hr <= 81 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht >= 9 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)

                        ElseIf Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If

                    Case 1
                        ' One fold relaxes the fallback: a HasPair of 7 or more raises and a
                        ' connector value under 100 also keeps the hand in.
                        If Hr <= 17 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)

                        ElseIf Hr <= 81 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht >= 7 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)

                        ElseIf Ht2 < 100 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If


                    Case Else
                        ' Position 2 accepts at most one fold in this table.
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & " fol:" & Fol.ToString)

                End Select

            Case 3

                ' Blind-scaled call limit for the second-to-last position, computed as in heads-up
                ' play: blinds of 10 and 20 give 150, blinds of 10 and 40 give the floor 85.
                Dim dd As Integer = Math.Max(Convert.ToInt32(300 / (CurrentHandState.GetBigBlind / CurrentHandState.GetSmallBlind)), 85)


                Select Case Fol

                    Case 0
                        ' No folds: rank 7 or better raises, ranks up to dd check or call, and the
                        ' rest fold; with dd at 150, rank 120 checks or calls and rank 151 folds.
                        If Hr <= 7 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.4)

                        ElseIf Hr <= dd Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If

                    Case 1

                        ' One fold: the raise limit moves to 9 while the dd call limit stays the
                        ' same.
                        If Hr <= 9 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.4)
                            'Hand has good rank

                        ElseIf Hr <= dd Then
                            WhichDecision = CheckOrCall()
                            'Hand has no rank at all

                        Else
                            WhichDecision = Fold()

                        End If

                    Case 2

                        ' Two folds: raise on 35 or better or any positive pair. This shape is
                        ' used in every table whenever the second-to-last position has the largest
                        ' fold count its table accepts.
                        If Hr <= 35 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.4)

                        ElseIf Ht > 0 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.4)

                        ElseIf Hr <= dd Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If


                    Case Else
                        ' Any fold count above 2 is rejected at this position.
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & " fol:" & Fol.ToString)

                End Select

            ' Last of four: rank 12 or better raises with no fold or one fold; two folds switch to
            ' the small blind test; nothing here folds.
            Case 4

                Select Case Fol

                    Case 0
                        If Hr <= 12 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.4)
                            'Hand has good rank

                        Else
                            WhichDecision = CheckOrCall()
                            'Hand has no rank at all

                        End If

                    Case 1

                        If Hr <= 12 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.4)
                            'Hand has good rank

                        Else
                            WhichDecision = CheckOrCall()


                        End If

                    Case 2

                        ' Rank 11 or better raises while the small blind's last move type is -1
                        ' and rank 42 or better otherwise; the remaining ranks check or call.
                        If CurrentHandState.GetSmallBlindPlayer.LastMove.MoveType = -1 Then ' The smallblind Player did not move yet
                            If Hr <= 11 Then
                                WhichDecision = MakeRaiseDecision(1.7, 2.4)
                                'Hand has good rank

                            Else
                                WhichDecision = CheckOrCall()


                            End If

                        Else 'Sb player has moved

                            If Hr <= 42 Then
                                WhichDecision = MakeRaiseDecision(1.7, 2.4)
                                'Hand has good rank

                            Else
                                WhichDecision = CheckOrCall()


                            End If

                        End If


                    Case Else
                        ' Only fold counts 0 to 2 have rows in this position.
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & " fol:" & Fol.ToString)

                End Select


                ' Rest
            Case Else

                ' Positions above 4 are rejected in the four-handed routine.
                Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & " rel:" & Pos.ToString)


        End Select


        Return WhichDecision

    End Function

    ''' <summary>
    ''' Five-handed routine over positions 1 to 5. Position 1 splits raises into three factor tiers,
    ''' positions 2 and 3 mix rank bands with connector and pair fallbacks, position 4 is the dd row
    ''' and position 5 never folds. The accepted fold counts rise from 0 only at position 1 to 0
    ''' through 3 at positions 4 and 5.
    ''' </summary>
    Private Function PreFlopNoRaise4Opps() As Decision


        Dim WhichDecision As Decision

        Dim Fol = PlayersManager.GetNRfolders
        Dim Hr = HoleRank
        Dim Pos = PlayersManager.GetPositionPreFlop(CurrentHandState.GetCurrentPlayer)

        Dim Ht2 = HasGoodSuitedConnectors()
        Dim Ht = HasPair()


        Select Case Pos

            Case 1

                If Fol = 0 Then
                    ' Three raise tiers by rank: 6 or better passes 1.7 and 2.2, 7 to 11 passes
                    ' 2.2 and 2.5, and 12 to 22 passes 2.4 and 3.0, so the best ranks pass the
                    ' smallest pair of numbers to MakeRaiseDecision. Ranks 23 and 24 check or
                    ' call.
                    If Hr <= 6 Then
                        WhichDecision = MakeRaiseDecision(1.7, 2.2)
                        'Hand has good rank

                    ElseIf Hr <= 11 Then
                        WhichDecision = MakeRaiseDecision(2.2, 2.5)

                    ElseIf Hr <= 22 Then
                        WhichDecision = MakeRaiseDecision(2.4, 3.0)

                    ElseIf Hr < 25 Then
                        WhichDecision = CheckOrCall()

                    ElseIf Ht2 < 100 Or Ht > 0 Then
                        ' From rank 25 a connector value under 100 or a positive pair checks or
                        ' calls; anything else folds.
                        WhichDecision = CheckOrCall()

                    Else
                        WhichDecision = Fold()

                    End If


                Else
                    Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & " fol:" & Fol.ToString)
                End If


            Case 2

                Select Case Fol

                    Case 0
                        ' No folds: rank 19 or better raises, 20 to 24 check or call, and the
                        ' fallback connector limit is 26 or less rather than under 100.
                        If Hr <= 19 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.2)

                        ElseIf Hr < 25 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht2 <= 26 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If

                    Case 1
                        ' One fold keeps the same rank bands but relaxes the connector limit to
                        ' under 100.
                        If Hr <= 19 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.2)

                        ElseIf Hr < 25 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht2 < 100 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If

                    Case Else
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & " fol:" & Fol.ToString)

                End Select

            Case 3

                Select Case Fol

                    Case 0
                        ' Position 3 with no folds: raise on rank 8 or better, check or call up to
                        ' 81, then a HasPair of 9 or more raises and the connector or pair test
                        ' keeps the rest in.
                        If Hr <= 8 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)

                        ElseIf Hr <= 81 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht >= 9 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)

                        ElseIf Ht2 < 100 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If

                    Case 1
                        ' One fold: the raise limit rises to 17, but the fallback has no connector
                        ' test, so beyond rank 81 only a positive pair stays in.
                        If Hr <= 17 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)

                        ElseIf Hr <= 81 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht >= 9 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)

                        ElseIf Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If


                    Case 2
                        ' Two folds: raise limit 17, the pair raise threshold falls to 7, and the
                        ' connector test returns.
                        If Hr <= 17 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)

                        ElseIf Hr <= 81 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht >= 7 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)

                        ElseIf Ht2 < 100 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()
                        End If

                    Case Else
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & " fol:" & Fol.ToString)

                End Select

            Case 4

                ' Second-to-last of five: dd as before, with raise limits 6, 7 and 9 for 0 to 2
                ' folds and then 35 plus any pair at three folds.
                Dim dd As Integer = Math.Max(Convert.ToInt32(300 / (CurrentHandState.GetBigBlind / CurrentHandState.GetSmallBlind)), 85)

                Select Case Fol

                    Case 0
                        If Hr <= 6 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.4)

                        ElseIf Hr <= dd Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If


                    Case 1
                        If Hr <= 7 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.4)

                        ElseIf Hr <= dd Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If

                    Case 2
                        If Hr <= 9 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.4)

                        ElseIf Hr <= dd Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If


                    Case 3
                        If Hr <= 35 Then
                            ' Three folds, the most this row accepts: any positive HasPair raises
                            ' even beyond dd, so only unpaired ranks above dd fold.
                            WhichDecision = MakeRaiseDecision(1.7, 2.4)

                        ElseIf Ht > 0 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.4)

                        ElseIf Hr <= dd Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()
                        End If

                    Case Else
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & " fol:" & Fol.ToString)

                End Select

            ' Last of five: rank 6 or better raises with 2.2 and 2.5 when nobody has folded, rank
            ' 12 or better with 1.7 and 2.4 after one or two folds, and three folds bring the
            ' small blind test.
            Case 5

                Select Case Fol

                    Case 0
                        If Hr <= 6 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)
                            'Hand has good rank

                        Else
                            WhichDecision = CheckOrCall()


                        End If

                    Case 1
                        If Hr <= 12 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.4)
                            'Hand has good rank

                        Else
                            WhichDecision = CheckOrCall()


                        End If

                    Case 2
                        If Hr <= 12 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.4)
                            'Hand has good rank

                        Else
                            WhichDecision = CheckOrCall()


                        End If

                    Case 3
                        ' The small blind split again: rank 11 or better raises while its last
                        ' move type is -1, rank 42 or better after it has changed, and no branch
                        ' folds.
                        If CurrentHandState.GetSmallBlindPlayer.LastMove.MoveType = -1 Then ' The smallblind Player did not move yet
                            If Hr <= 11 Then
                                WhichDecision = MakeRaiseDecision(1.7, 2.4)
                                'Hand has good rank

                            Else
                                WhichDecision = CheckOrCall()


                            End If

                        Else 'Sb player has moved

                            If Hr <= 42 Then
                                WhichDecision = MakeRaiseDecision(1.7, 2.4)
                                'Hand has good rank

                            Else
                                WhichDecision = CheckOrCall()


                            End If

                        End If

                    Case Else
                        ' Fold counts above 3 are rejected in the last position.
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & " fol:" & Fol.ToString)

                End Select


                ' Rest
            Case Else

                ' The five-handed routine has no position beyond 5.
                Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & " rel:" & Pos.ToString)


        End Select


        Return WhichDecision

    End Function

    ''' <summary>
    ''' Six-handed routine over positions 1 to 6. It introduces the row that singles out rank 6:
    ''' ranks 5 or better pass 1.7 and 2.2, rank 6 passes 2.4 and 3.0, ranks 7 to 11 pass 1.7 and
    ''' 2.4, and 12 to 14 pass 2.2 and 3.0. Positions 3 and 4 accept up to 2 and 3 folds, position 5
    ''' is the dd row and position 6 never folds.
    ''' </summary>
    Private Function PreFlopNoRaise5Opps() As Decision


        Dim WhichDecision As Decision

        Dim Fol = PlayersManager.GetNRfolders
        Dim Hr = HoleRank
        Dim Pos = PlayersManager.GetPositionPreFlop(CurrentHandState.GetCurrentPlayer)

        Dim Ht2 = HasGoodSuitedConnectors()
        Dim Ht = HasPair()


        Select Case Pos

            Case 1

                If Fol = 0 Then
                    If Hr <= 5 Then
                        WhichDecision = MakeRaiseDecision(1.7, 2.2)
                        'Hand has good rank

                    ElseIf Hr = 6 Then
                        ' Rank 6 alone gets the largest factor pair in this row, larger than the
                        ' pairs used for the ranks on either side of it.
                        WhichDecision = MakeRaiseDecision(2.4, 3.0)

                    ElseIf Hr <= 11 Then
                        WhichDecision = MakeRaiseDecision(1.7, 2.4)

                    ElseIf Hr <= 14 Then
                        WhichDecision = MakeRaiseDecision(2.2, 3.0)

                    ElseIf Hr < 25 Then
                        ' Ranks 15 to 24 check or call; from 25 the connector limit here is 23 or
                        ' less, with any positive pair also staying in.
                        WhichDecision = CheckOrCall()

                    ElseIf Ht2 <= 23 Or Ht > 0 Then
                        WhichDecision = CheckOrCall()

                    Else
                        WhichDecision = Fold()

                    End If


                Else
                    Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & " fol:" & Fol.ToString)
                End If


            Case 2

                Select Case Fol

                    Case 0
                        ' Position 2, no folds: raise on 8 or better, check or call below 15, then
                        ' keep the hand only with a connector value of 19 or less or a positive
                        ' pair.
                        If Hr <= 8 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.2)

                        ElseIf Hr < 15 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht2 <= 19 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If


                    Case 1
                        ' One fold at position 2 reuses the three-tier raise row from position 1
                        ' of the five-handed routine, including its under-100 connector test.
                        If Hr <= 6 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.2)
                            'Hand has good rank

                        ElseIf Hr <= 11 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)

                        ElseIf Hr <= 22 Then
                            WhichDecision = MakeRaiseDecision(2.4, 3.0)

                        ElseIf Hr < 25 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht2 < 100 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If

                    Case Else
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & " fol:" & Fol.ToString)

                End Select

            Case 3

                Select Case Fol

                    Case 0
                        ' Position 3 with no folds: rank 18 or better raises, ranks 19 to 21 check
                        ' or call, and the fallback connector limit is 12.
                        If Hr <= 18 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.2)

                        ElseIf Hr < 22 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht2 <= 12 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()
                        End If


                    Case 1
                        ' One fold: raise on 19 or better, call below 25, connector limit 26.
                        If Hr <= 19 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.2)

                        ElseIf Hr < 25 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht2 <= 26 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If


                    Case 2
                        ' Two folds: the same rank bands with the connector limit relaxed to under
                        ' 100.
                        If Hr <= 19 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.2)

                        ElseIf Hr < 25 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht2 < 100 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If


                    Case Else
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & " fol:" & Fol.ToString)

                End Select

            Case 4

                Select Case Fol

                    Case 0
                        ' Position 4 with zero or one fold: raise on 8 or better, call up to 81,
                        ' raise again on a HasPair of 9 or more, then the connector or pair test.
                        If Hr <= 8 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)

                        ElseIf Hr <= 81 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht >= 9 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)

                        ElseIf Ht2 < 100 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()
                        End If

                    Case 1
                        If Hr <= 8 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)

                        ElseIf Hr <= 81 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht >= 9 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)

                        ElseIf Ht2 < 100 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()
                        End If


                    Case 2
                        ' Two folds: raise limit 17 and no connector fallback, so beyond rank 81
                        ' only a positive pair avoids the fold.
                        If Hr <= 17 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)

                        ElseIf Hr <= 81 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht >= 9 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)

                        ElseIf Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()
                        End If


                    Case 3
                        ' Three folds: the HasPair threshold for a raise drops to 7 and the
                        ' connector test returns.
                        If Hr <= 17 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)

                        ElseIf Hr <= 81 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht >= 7 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)

                        ElseIf Ht2 < 100 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If


                    Case Else
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & " fol:" & Fol.ToString)

                End Select

            Case 5

                ' The dd row of the six-handed table: raise limits 6 with 2.2 and 2.5, then 6, 7
                ' and 9 with 1.7 and 2.4 as folds go from 0 to 3, and four folds use the
                ' 35-plus-pair shape.
                Dim dd As Integer = Math.Max(Convert.ToInt32(300 / (CurrentHandState.GetBigBlind / CurrentHandState.GetSmallBlind)), 85)

                Select Case Fol

                    Case 0
                        If Hr <= 6 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)

                        ElseIf Hr <= dd Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()
                        End If



                    Case 1
                        If Hr <= 6 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.4)

                        ElseIf Hr <= dd Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If

                    Case 2
                        If Hr <= 7 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.4)

                        ElseIf Hr <= dd Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If


                    Case 3
                        If Hr <= 9 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.4)

                        ElseIf Hr <= dd Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If


                    Case 4
                        ' Four folds: the pair raise applies here, so only an unpaired rank above
                        ' dd folds.
                        If Hr <= 35 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.4)

                        ElseIf Ht > 0 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.4)

                        ElseIf Hr <= dd Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()
                        End If

                    Case Else
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & " fol:" & Fol.ToString)

                End Select


            ' Last of six: rank 6 or better raises with 2.2 and 2.5 for zero or one fold, 12 or
            ' better with 1.7 and 2.4 for two or three, and four folds bring the small blind test.
            Case 6

                Select Case Fol

                    Case 0
                        If Hr <= 6 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)
                            'Hand has good rank

                        Else
                            WhichDecision = CheckOrCall()
                            ' Hand has no rank at all

                        End If


                    Case 1
                        If Hr <= 6 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)
                            'Hand has good rank

                        Else
                            WhichDecision = CheckOrCall()
                            'Hand has no rank at all

                        End If


                    Case 2
                        If Hr <= 12 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.4)
                            'Hand has good rank

                        Else
                            WhichDecision = CheckOrCall()
                            'Hand has no rank at all

                        End If

                    Case 3
                        If Hr <= 12 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.4)
                            'Hand has good rank

                        Else
                            WhichDecision = CheckOrCall()
                            'Hand has no rank at all

                        End If


                    Case 4
                        ' Same split as the other last positions: rank 11 while the small blind's
                        ' last move type is -1, rank 42 otherwise; nothing folds.
                        If CurrentHandState.GetSmallBlindPlayer.LastMove.MoveType = -1 Then ' The smallblind Player did not move yet
                            If Hr <= 11 Then
                                WhichDecision = MakeRaiseDecision(1.7, 2.4)
                                'Hand has good rank

                            Else
                                WhichDecision = CheckOrCall()


                            End If

                        Else 'Sb player has moved

                            If Hr <= 42 Then
                                WhichDecision = MakeRaiseDecision(1.7, 2.4)
                                'Hand has good rank

                            Else
                                WhichDecision = CheckOrCall()


                            End If

                        End If


                    Case Else
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & " fol:" & Fol.ToString)

                End Select


                ' Rest
            Case Else

                ' The six-handed routine has no position beyond 6.
                Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & " rel:" & Pos.ToString)


        End Select


        Return WhichDecision

    End Function

    ''' <summary>
    ''' Seven-handed routine over positions 1 to 7. Position 1 raises on rank 9 or better in two
    ''' factor tiers, positions 2 to 5 widen their raise and call bands as the fold count rises,
    ''' position 6 is the dd row and position 7 never folds.
    ''' </summary>
    Private Function PreFlopNoRaise6Opps() As Decision

        Dim WhichDecision As Decision

        Dim Fol = PlayersManager.GetNRfolders
        Dim Hr = HoleRank
        Dim Pos = PlayersManager.GetPositionPreFlop(CurrentHandState.GetCurrentPlayer)

        Dim Ht2 = HasGoodSuitedConnectors()
        Dim Ht = HasPair()


        Select Case Pos

            Case 1

                If Fol = 0 Then
                    If Hr <= 4 Then
                        ' Ranks 4 or better and 7 to 9 pass 2.2 and 3, while 5 and 6 pass the
                        ' smaller 1.7 and 2.2; ranks 10 to 14 check or call; from 15 the connector
                        ' limit is 21.
                        WhichDecision = MakeRaiseDecision(2.2, 3)

                    ElseIf Hr <= 6 Then
                        WhichDecision = MakeRaiseDecision(1.7, 2.2)

                    ElseIf Hr <= 9 Then
                        WhichDecision = MakeRaiseDecision(2.2, 3)

                    ElseIf Hr < 15 Then
                        WhichDecision = CheckOrCall()

                    ElseIf Ht2 <= 21 Or Ht > 0 Then
                        WhichDecision = CheckOrCall()

                    Else
                        WhichDecision = Fold()

                    End If


                Else
                    Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & " fol:" & Fol.ToString)
                End If


            Case 2

                Select Case Fol

                    Case 0
                        ' Position 2 with zero or one fold repeats position 1 of the five-opponent
                        ' routine: the rank 6 special case, the 12-to-14 tier and connector limit
                        ' 23. Both fold counts share identical branches.
                        If Hr <= 5 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.2)


                        ElseIf Hr = 6 Then
                            WhichDecision = MakeRaiseDecision(2.4, 3)

                        ElseIf Hr <= 11 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.4)

                        ElseIf Hr <= 14 Then
                            WhichDecision = MakeRaiseDecision(2.2, 3)

                        ElseIf Hr < 25 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht2 <= 23 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If


                    Case 1

                        If Hr <= 5 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.2)


                        ElseIf Hr = 6 Then
                            WhichDecision = MakeRaiseDecision(2.4, 3)

                        ElseIf Hr <= 11 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.4)

                        ElseIf Hr <= 14 Then
                            WhichDecision = MakeRaiseDecision(2.2, 3)

                        ElseIf Hr < 25 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht2 <= 23 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()
                        End If


                    Case Else
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & " fol:" & Fol.ToString)

                End Select

            Case 3

                Select Case Fol

                    Case 0
                        ' Position 3, no folds: a narrow row that raises on 6 or better, calls
                        ' below 10 and uses connector limit 20.
                        If Hr <= 6 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.2)


                        ElseIf Hr < 10 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht2 <= 20 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If


                    Case 1
                        ' One fold: rank 8 or better raises, below 15 checks or calls, connector
                        ' limit 19.
                        If Hr <= 8 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.2)


                        ElseIf Hr < 15 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht2 <= 19 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If


                    Case 2
                        ' Two folds: the three-tier raise row up to rank 22 with the under-100
                        ' connector test.
                        If Hr <= 6 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.2)


                        ElseIf Hr <= 11 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)

                        ElseIf Hr <= 22 Then
                            WhichDecision = MakeRaiseDecision(2.4, 3)

                        ElseIf Hr < 25 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht2 < 100 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If


                    Case Else
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & " fol:" & Fol.ToString)

                End Select

            Case 4

                Select Case Fol

                    Case 0
                        ' Position 4 with zero or one fold: rank 18 or better raises, 19 to 21
                        ' check or call, connector limit 12.
                        If Hr <= 18 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.2)

                        ElseIf Hr < 22 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht2 <= 12 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If


                    Case 1
                        If Hr <= 18 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.2)

                        ElseIf Hr < 22 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht2 <= 12 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If


                    Case 2
                        ' Two folds relax the connector limit to 26 and three folds to under 100,
                        ' with the rank limits 19 and 25 in both rows.
                        If Hr <= 19 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.2)

                        ElseIf Hr < 25 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht2 <= 26 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If


                    Case 3
                        If Hr <= 19 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.2)

                        ElseIf Hr < 25 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht2 < 100 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If


                    Case Else
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & " fol:" & Fol.ToString)

                End Select

            Case 5

                Select Case Fol

                    Case 0
                        ' Position 5, no folds: only rank 4 or better raises, check or call
                        ' reaches rank 81, and this row has no HasPair raise.
                        If Hr <= 4 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)

                        ElseIf Hr <= 81 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht2 < 100 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()
                        End If


                    Case 1
                        ' One or two folds: raise limit 8, with a HasPair of 9 or more raising
                        ' beyond rank 81.
                        If Hr <= 8 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)

                        ElseIf Hr <= 81 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht >= 9 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)

                        ElseIf Ht2 < 100 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()
                        End If


                    Case 2

                        If Hr <= 8 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)

                        ElseIf Hr <= 81 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht >= 9 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)

                        ElseIf Ht2 < 100 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()
                        End If


                    Case 3

                        ' Three folds: raise limit 17 and no connector fallback beyond rank 81, so
                        ' only a positive pair stays in there.
                        If Hr <= 17 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)

                        ElseIf Hr <= 81 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht >= 9 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)

                        ElseIf Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()
                        End If


                    Case 4
                        ' Four folds: a HasPair of 7 or more raises past 81 and the connector test
                        ' comes back.
                        If Hr <= 17 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)

                        ElseIf Hr <= 81 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht >= 7 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)

                        ElseIf Ht2 < 100 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()
                        End If


                    Case Else
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & " fol:" & Fol.ToString)

                End Select

            Case 6

                ' Second-to-last of seven: raise limits 5, 6, 6, 7 and 9 as folds go 0 to 4, the
                ' first two passing 2.2 and 2.5 and the rest 1.7 and 2.4; five folds use the
                ' 35-plus-pair shape.
                Dim dd As Integer = Math.Max(Convert.ToInt32(300 / (CurrentHandState.GetBigBlind / CurrentHandState.GetSmallBlind)), 85)

                Select Case Fol

                    Case 0
                        If Hr <= 5 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)

                        ElseIf Hr <= dd Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()
                        End If



                    Case 1
                        If Hr <= 6 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)

                        ElseIf Hr <= dd Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()
                        End If


                    Case 2
                        If Hr <= 6 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.4)

                        ElseIf Hr <= dd Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()
                        End If

                    Case 3
                        If Hr <= 7 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.4)

                        ElseIf Hr <= dd Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()
                        End If


                    Case 4
                        If Hr <= 9 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.4)

                        ElseIf Hr <= dd Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()
                        End If


                    Case 5
                        If Hr <= 35 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.4)

                        ElseIf Ht > 0 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.4)

                        ElseIf Hr <= dd Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()
                        End If


                    Case Else
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & " fol:" & Fol.ToString)

                End Select


            ' Last of seven: rank 6 or better raises with 2.2 and 2.5 for up to two folds, 12 or
            ' better with 1.7 and 2.4 for three or four, and five folds bring the small blind
            ' test.
            Case 7
                Select Case Fol

                    Case 0
                        If Hr <= 6 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)
                            'Hand has good rank

                        Else
                            WhichDecision = CheckOrCall()


                        End If

                    Case 1
                        If Hr <= 6 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)
                            'Hand has good rank

                        Else
                            WhichDecision = CheckOrCall()


                        End If


                    Case 2
                        If Hr <= 6 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)
                            'Hand has good rank

                        Else
                            WhichDecision = CheckOrCall()


                        End If


                    Case 3
                        If Hr <= 12 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.4)
                            'Hand has good rank

                        Else
                            WhichDecision = CheckOrCall()


                        End If


                    Case 4
                        If Hr <= 12 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.4)
                            'Hand has good rank

                        Else
                            WhichDecision = CheckOrCall()


                        End If


                    Case 5
                        ' Rank 11 or rank 42 is the raise limit depending on the small blind's
                        ' last move type; every other rank checks or calls.
                        If CurrentHandState.GetSmallBlindPlayer.LastMove.MoveType = -1 Then ' The smallblind Player did not move yet
                            If Hr <= 11 Then
                                WhichDecision = MakeRaiseDecision(1.7, 2.4)
                                'Hand has good rank

                            Else
                                WhichDecision = CheckOrCall()


                            End If

                        Else 'Sb player has moved

                            If Hr <= 42 Then
                                WhichDecision = MakeRaiseDecision(1.7, 2.4)
                                'Hand has good rank

                            Else
                                WhichDecision = CheckOrCall()


                            End If

                        End If

                    Case Else
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & " fol:" & Fol.ToString)

                End Select


                ' Rest
            Case Else

                ' The seven-handed routine has no position beyond 7.
                Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & " rel:" & Pos.ToString)


        End Select


        Return WhichDecision

    End Function

    ''' <summary>
    ''' Eight-handed routine over positions 1 to 8. Position 1 passes 2.4 and 3 for ranks 4 or
    ''' better and 8 to 12, and 2.0 and 2.5 for 5 to 7. Position 2 with no folds only checks or
    ''' calls ranks 5 and 6 while raising 7 to 9. Position 7 is the dd row and position 8 never
    ''' folds.
    ''' </summary>
    Private Function PreFlopNoRaise7Opps() As Decision


        Dim WhichDecision As Decision

        Dim Fol = PlayersManager.GetNRfolders
        Dim Hr = HoleRank
        Dim Pos = PlayersManager.GetPositionPreFlop(CurrentHandState.GetCurrentPlayer)

        Dim Ht2 = HasGoodSuitedConnectors()
        Dim Ht = HasPair()


        Select Case Pos

            Case 1

                If Fol = 0 Then
                    If Hr <= 4 Then
                        ' Three raise bands through rank 12 with the factors named above, then
                        ' ranks 13 and 14 check or call, and beyond that a connector value of 19
                        ' or less or a pair keeps the hand in.
                        WhichDecision = MakeRaiseDecision(2.4, 3)

                    ElseIf Hr <= 7 Then
                        WhichDecision = MakeRaiseDecision(2.0, 2.5)

                    ElseIf Hr <= 12 Then
                        WhichDecision = MakeRaiseDecision(2.4, 3)

                    ElseIf Hr < 15 Then
                        WhichDecision = CheckOrCall()

                    ElseIf Ht2 <= 19 Or Ht > 0 Then
                        WhichDecision = CheckOrCall()

                    Else
                        WhichDecision = Fold()

                    End If


                Else
                    Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & " fol:" & Fol.ToString)
                End If


            Case 2

                Select Case Fol

                    Case 0
                        If Hr <= 4 Then
                            ' No folds at position 2: ranks 5 and 6 fall between two raise bands
                            ' and only check or call.
                            WhichDecision = MakeRaiseDecision(2.2, 3)

                        ElseIf Hr <= 6 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Hr <= 9 Then
                            WhichDecision = MakeRaiseDecision(2.2, 3)

                        ElseIf Hr < 15 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht2 <= 19 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If


                    Case 1

                        ' One fold: ranks 5 and 6 raise with 1.7 and 2.2 and the connector limit
                        ' becomes 21; this row equals position 1 of the six-opponent routine.
                        If Hr <= 4 Then
                            WhichDecision = MakeRaiseDecision(2.2, 3)

                        ElseIf Hr <= 6 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.2)


                        ElseIf Hr <= 9 Then
                            WhichDecision = MakeRaiseDecision(2.2, 3)

                        ElseIf Hr < 15 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht2 <= 21 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()
                        End If


                    Case Else
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & " fol:" & Fol.ToString)

                End Select

            Case 3

                Select Case Fol

                    Case 0
                        ' Position 3, no folds: raise through rank 11 with the rank 6 special
                        ' case, call below 25, connector limit 19, and no 12-to-14 raise tier.
                        If Hr <= 5 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.2)


                        ElseIf Hr = 6 Then
                            WhichDecision = MakeRaiseDecision(2.4, 3)


                        ElseIf Hr <= 11 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.4)

                        ElseIf Hr < 25 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht2 <= 19 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()
                        End If


                    Case 1
                        ' One or two folds add a 12-to-14 raise tier with 2.2 and 3 and relax the
                        ' connector limit to 23.
                        If Hr <= 5 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.2)


                        ElseIf Hr = 6 Then
                            WhichDecision = MakeRaiseDecision(2.4, 3)


                        ElseIf Hr <= 11 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.4)


                        ElseIf Hr <= 14 Then
                            WhichDecision = MakeRaiseDecision(2.2, 3)

                        ElseIf Hr < 25 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht2 <= 23 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()
                        End If


                    Case 2

                        If Hr <= 5 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.2)


                        ElseIf Hr = 6 Then
                            WhichDecision = MakeRaiseDecision(2.4, 3)


                        ElseIf Hr <= 11 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.4)

                        ElseIf Hr <= 14 Then
                            WhichDecision = MakeRaiseDecision(2.2, 3)

                        ElseIf Hr < 25 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht2 <= 23 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()
                        End If


                    Case Else
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & " fol:" & Fol.ToString)

                End Select

            Case 4


                Select Case Fol

                    Case 0
                        ' Position 4, no folds: 6 or better raises, 7 to 11 only check or call, 12
                        ' to 22 raise with 2.4 and 3, 23 and 24 check or call, and beyond that
                        ' only a positive pair stays in.
                        If Hr <= 6 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.2)

                        ElseIf Hr <= 11 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Hr <= 22 Then
                            WhichDecision = MakeRaiseDecision(2.4, 3)

                        ElseIf Hr < 25 Then
                            WhichDecision = CheckOrCall()


                        ElseIf Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If


                    Case 1
                        ' One fold: rank 6 or better raises, below 10 checks or calls, connector
                        ' limit 20.
                        If Hr <= 6 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.2)

                        ElseIf Hr < 10 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht2 <= 20 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If


                    Case 2
                        ' Two folds: rank 8 or better raises, below 15 checks or calls, connector
                        ' limit 19.
                        If Hr <= 8 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.2)

                        ElseIf Hr < 15 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht2 <= 19 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If


                    Case 3
                        ' Three folds: the three-tier raise row through rank 22 with the under-100
                        ' connector test.
                        If Hr <= 6 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.2)


                        ElseIf Hr <= 11 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)

                        ElseIf Hr <= 22 Then
                            WhichDecision = MakeRaiseDecision(2.4, 3)

                        ElseIf Hr < 25 Then
                            WhichDecision = CheckOrCall()


                        ElseIf Ht2 < 100 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()
                        End If


                    Case Else
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & " fol:" & Fol.ToString)

                End Select

            Case 5

                Select Case Fol

                    Case 0
                        ' Position 5 with no folds copies position 4's no-fold row, including the
                        ' check-or-call gap for ranks 7 to 11.
                        If Hr <= 6 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.2)

                        ElseIf Hr <= 11 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Hr <= 22 Then
                            WhichDecision = MakeRaiseDecision(2.4, 3)

                        ElseIf Hr < 25 Then
                            WhichDecision = CheckOrCall()


                        ElseIf Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()
                        End If


                    Case 1
                        ' One or two folds: raise on 18 or better, call below 22, connector limit
                        ' 12.
                        If Hr <= 18 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.2)

                        ElseIf Hr < 22 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht2 <= 12 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()
                        End If


                    Case 2
                        If Hr <= 18 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.2)

                        ElseIf Hr < 22 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht2 <= 12 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()
                        End If


                    Case 3
                        ' Three folds: limits 19 and 25 with connector limit 26; four folds below
                        ' keep the ranks and relax the connector test to under 100.
                        If Hr <= 19 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.2)

                        ElseIf Hr < 25 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht2 <= 26 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()
                        End If


                    Case 4
                        If Hr <= 19 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.2)

                        ElseIf Hr < 25 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht2 < 100 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()
                        End If


                    Case Else
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & " fol:" & Fol.ToString)

                End Select

            Case 6

                Select Case Fol

                    Case 0
                        ' Position 6, zero or one fold: raise only on 4 or better, check or call
                        ' up to 81, and no HasPair raise.
                        If Hr <= 4 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)

                        ElseIf Hr <= 81 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht2 < 100 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()
                        End If


                    Case 1
                        If Hr <= 4 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)

                        ElseIf Hr <= 81 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht2 < 100 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()
                        End If


                    Case 2
                        ' Two or three folds: raise limit 8 and a HasPair raise at 9 or more
                        ' beyond rank 81.
                        If Hr <= 8 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)

                        ElseIf Hr <= 81 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht >= 9 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)

                        ElseIf Ht2 < 100 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()
                        End If


                    Case 3
                        If Hr <= 8 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)

                        ElseIf Hr <= 81 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht >= 9 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)

                        ElseIf Ht2 < 100 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()
                        End If


                    Case 4
                        ' Four folds: limit 17 with no connector fallback; five folds below lower
                        ' the HasPair raise to 7 and restore the connector test.
                        If Hr <= 17 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)

                        ElseIf Hr <= 81 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht >= 9 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)

                        ElseIf Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()
                        End If


                    Case 5
                        If Hr <= 17 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)

                        ElseIf Hr <= 81 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht >= 7 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)

                        ElseIf Ht2 < 100 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()
                        End If


                    Case Else
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & " fol:" & Fol.ToString)

                End Select


            Case 7


                ' Second-to-last of eight: raise limits 3, 5, 6, 6, 7 and 9 as folds go 0 to 5,
                ' the first three passing 2.2 and 2.5; six folds use the 35-plus-pair shape.
                Dim dd As Integer = Math.Max(Convert.ToInt32(300 / (CurrentHandState.GetBigBlind / CurrentHandState.GetSmallBlind)), 85)


                Select Case Fol

                    Case 0
                        If Hr <= 3 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)

                        ElseIf Hr <= dd Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If

                    Case 1

                        If Hr <= 5 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)

                        ElseIf Hr <= dd Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If

                    Case 2

                        If Hr <= 6 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)

                        ElseIf Hr <= dd Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If

                    Case 3

                        If Hr <= 6 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.4)

                        ElseIf Hr <= dd Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If


                    Case 4

                        If Hr <= 7 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.4)

                        ElseIf Hr <= dd Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If

                    Case 5
                        If Hr <= 9 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.4)

                        ElseIf Hr <= dd Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If



                    Case 6

                        ' Six folds, the largest count here: rank 35 or better or any positive
                        ' pair raises.
                        If Hr <= 35 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.4)

                        ElseIf Ht > 0 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.4)

                        ElseIf Hr <= dd Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If

                    Case Else
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & " fol:" & Fol.ToString)

                End Select


            ' Last of eight: rank 5 or better raises with no folds, 6 or better for one to three
            ' folds, 12 or better for four or five, and six folds bring the small blind test.
            Case 8

                Select Case Fol

                    Case 0
                        If Hr <= 5 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)
                            'Hand has good rank

                        Else
                            WhichDecision = CheckOrCall()


                        End If

                    Case 1
                        If Hr <= 6 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)
                            'Hand has good rank

                        Else
                            WhichDecision = CheckOrCall()


                        End If


                    Case 2
                        If Hr <= 6 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)
                            'Hand has good rank

                        Else
                            WhichDecision = CheckOrCall()


                        End If

                    Case 3
                        If Hr <= 6 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)
                            'Hand has good rank

                        Else
                            WhichDecision = CheckOrCall()


                        End If


                    Case 4
                        If Hr <= 12 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.4)
                            'Hand has good rank

                        Else
                            WhichDecision = CheckOrCall()


                        End If


                    Case 5
                        If Hr <= 12 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.4)
                            'Hand has good rank

                        Else
                            WhichDecision = CheckOrCall()


                        End If


                    Case 6
                        ' The small blind's last move type decides between raise limits 11 and 42;
                        ' there is no fold here.
                        If CurrentHandState.GetSmallBlindPlayer.LastMove.MoveType = -1 Then ' The smallblind Player did not move yet
                            If Hr <= 11 Then
                                WhichDecision = MakeRaiseDecision(1.7, 2.4)
                                'Hand has good rank

                            Else
                                WhichDecision = CheckOrCall()


                            End If

                        Else 'Sb player has moved

                            If Hr <= 42 Then
                                WhichDecision = MakeRaiseDecision(1.7, 2.4)
                                'Hand has good rank

                            Else
                                WhichDecision = CheckOrCall()


                            End If

                        End If

                    Case Else
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & " fol:" & Fol.ToString)

                End Select


                ' Rest
            Case Else

                ' The eight-handed routine has no position beyond 8.
                Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & " rel:" & Pos.ToString)


        End Select


        Return WhichDecision

    End Function

    ''' <summary>
    ''' Nine-handed routine over positions 1 to 9. Position 1 gives each of ranks 4, 5 and 6 its own
    ''' raise case. Every row at positions 2 to 7 matches a row of the previous position in
    ''' PreFlopNoRaise7Opps, with the extra fold count repeating a neighbouring row. Position 8 is
    ''' the dd row and position 9 never folds.
    ''' </summary>
    Private Function PreFlopNoRaise8Opps() As Decision

        Dim WhichDecision As Decision

        Dim Fol = PlayersManager.GetNRfolders
        Dim Hr = HoleRank
        Dim Pos = PlayersManager.GetPositionPreFlop(CurrentHandState.GetCurrentPlayer)

        Dim Ht2 = HasGoodSuitedConnectors()
        Dim Ht = HasPair()


        Select Case Pos

            Case 1

                If Fol = 0 Then
                    ' Rank 3 or better passes 1.7 and 2.3, rank 4 passes 2.2 and 2.5, and ranks 5
                    ' and 6 each pass 2.4 and 3 from separate cases; 7 to 9 check or call; from 10
                    ' the connector limit is 12.
                    If Hr <= 3 Then
                        WhichDecision = MakeRaiseDecision(1.7, 2.3)

                    ElseIf Hr = 4 Then
                        WhichDecision = MakeRaiseDecision(2.2, 2.5)

                    ElseIf Hr = 5 Then
                        WhichDecision = MakeRaiseDecision(2.4, 3)

                    ElseIf Hr = 6 Then
                        WhichDecision = MakeRaiseDecision(2.4, 3)

                    ElseIf Hr < 10 Then
                        WhichDecision = CheckOrCall()

                    ElseIf Ht2 <= 12 Or Ht > 0 Then
                        WhichDecision = CheckOrCall()

                    Else
                        WhichDecision = Fold()

                    End If

                Else
                    Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & " fol:" & Fol.ToString)
                End If


            Case 2

                Select Case Fol

                    Case 0
                        ' Both fold counts at position 2 repeat position 1 of the seven-opponent
                        ' routine, with connector limit 19.
                        If Hr <= 4 Then
                            WhichDecision = MakeRaiseDecision(2.4, 3)

                        ElseIf Hr <= 7 Then
                            WhichDecision = MakeRaiseDecision(2.0, 2.5)

                        ElseIf Hr <= 12 Then
                            WhichDecision = MakeRaiseDecision(2.4, 3)

                        ElseIf Hr < 15 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht2 <= 19 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If

                    Case 1

                        If Hr <= 4 Then
                            WhichDecision = MakeRaiseDecision(2.4, 3)

                        ElseIf Hr <= 7 Then
                            WhichDecision = MakeRaiseDecision(2.0, 2.5)

                        ElseIf Hr <= 12 Then
                            WhichDecision = MakeRaiseDecision(2.4, 3)

                        ElseIf Hr < 15 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht2 <= 19 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If

                    Case Else
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & " fol:" & Fol.ToString)

                End Select

            Case 3

                Select Case Fol

                    Case 0
                        ' Position 3: with zero or one fold ranks 5 and 6 check or call between
                        ' two raise bands; two folds raise them with 1.7 and 2.2 and use connector
                        ' limit 21.
                        If Hr <= 4 Then
                            WhichDecision = MakeRaiseDecision(2.2, 3)

                        ElseIf Hr <= 6 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Hr <= 9 Then
                            WhichDecision = MakeRaiseDecision(2.2, 3)

                        ElseIf Hr < 15 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht2 <= 19 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If


                    Case 1
                        If Hr <= 4 Then
                            WhichDecision = MakeRaiseDecision(2.2, 3)

                        ElseIf Hr <= 6 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Hr <= 9 Then
                            WhichDecision = MakeRaiseDecision(2.2, 3)

                        ElseIf Hr < 15 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht2 <= 19 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If


                    Case 2
                        If Hr <= 4 Then
                            WhichDecision = MakeRaiseDecision(2.2, 3)

                        ElseIf Hr <= 6 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.2)

                        ElseIf Hr <= 9 Then
                            WhichDecision = MakeRaiseDecision(2.2, 3)

                        ElseIf Hr < 15 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht2 <= 21 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If


                    Case Else
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & " fol:" & Fol.ToString)

                End Select

            Case 4

                Select Case Fol

                    Case 0
                        ' Position 4: up to one fold raises through 11 with the rank 6 special
                        ' case and connector limit 19; two or three folds add the 12-to-14 tier
                        ' and limit 23.
                        If Hr <= 5 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.2)

                        ElseIf Hr = 6 Then
                            WhichDecision = MakeRaiseDecision(2.4, 3)


                        ElseIf Hr <= 11 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.4)


                        ElseIf Hr < 25 Then
                            WhichDecision = CheckOrCall()


                        ElseIf Ht2 <= 19 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If


                    Case 1
                        If Hr <= 5 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.2)


                        ElseIf Hr = 6 Then
                            WhichDecision = MakeRaiseDecision(2.4, 3)


                        ElseIf Hr <= 11 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.4)


                        ElseIf Hr < 25 Then
                            WhichDecision = CheckOrCall()


                        ElseIf Ht2 <= 19 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If


                    Case 2
                        If Hr <= 5 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.2)


                        ElseIf Hr = 6 Then
                            WhichDecision = MakeRaiseDecision(2.4, 3)


                        ElseIf Hr <= 11 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.4)


                        ElseIf Hr <= 14 Then
                            WhichDecision = MakeRaiseDecision(2.2, 3)


                        ElseIf Hr < 25 Then
                            WhichDecision = CheckOrCall()


                        ElseIf Ht2 <= 23 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If

                    Case 3
                        If Hr <= 5 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.2)


                        ElseIf Hr = 6 Then
                            WhichDecision = MakeRaiseDecision(2.4, 3)


                        ElseIf Hr <= 11 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.4)


                        ElseIf Hr <= 14 Then
                            WhichDecision = MakeRaiseDecision(2.2, 3)


                        ElseIf Hr < 25 Then
                            WhichDecision = CheckOrCall()


                        ElseIf Ht2 <= 23 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If


                    Case Else
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & " fol:" & Fol.ToString)

                End Select

            Case 5

                Select Case Fol

                    Case 0
                        ' Position 5 with up to one fold: ranks 7 to 11 only check or call between
                        ' raise bands, and beyond 24 only a positive pair stays in.
                        If Hr <= 6 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.2)

                        ElseIf Hr <= 11 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Hr <= 22 Then
                            WhichDecision = MakeRaiseDecision(2.4, 3)

                        ElseIf Hr < 25 Then
                            WhichDecision = CheckOrCall()


                        ElseIf Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()


                        End If


                    Case 1
                        If Hr <= 6 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.2)

                        ElseIf Hr <= 11 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Hr <= 22 Then
                            WhichDecision = MakeRaiseDecision(2.4, 3)

                        ElseIf Hr < 25 Then
                            WhichDecision = CheckOrCall()


                        ElseIf Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()


                        End If


                    Case 2
                        ' Two folds: rank 6 or better raises, below 10 checks or calls, connector
                        ' limit 20; three folds below raise on 8 and call below 15.
                        If Hr <= 6 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.2)


                        ElseIf Hr < 10 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht2 <= 20 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If


                    Case 3
                        If Hr <= 8 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.2)


                        ElseIf Hr < 15 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht2 <= 19 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If

                    Case 4
                        ' Four folds: the three-tier raise row through rank 22.
                        If Hr <= 6 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.2)


                        ElseIf Hr <= 11 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)


                        ElseIf Hr <= 22 Then
                            WhichDecision = MakeRaiseDecision(2.4, 3)

                        ElseIf Hr < 25 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht2 < 100 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If


                    Case Else
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & " fol:" & Fol.ToString)

                End Select

            Case 6


                Select Case Fol

                    Case 0
                        ' Position 6 follows position 5's pattern one fold later: up to one fold
                        ' uses the split-band row, two or three raise on 18 with connector limit
                        ' 12, and four and five use limits 19 and 25 with connector limits 26 and
                        ' under 100.
                        If Hr <= 6 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.2)

                        ElseIf Hr <= 11 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Hr <= 22 Then
                            WhichDecision = MakeRaiseDecision(2.4, 3)

                        ElseIf Hr < 25 Then
                            WhichDecision = CheckOrCall()


                        ElseIf Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()


                        End If


                    Case 1
                        If Hr <= 6 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.2)

                        ElseIf Hr <= 11 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Hr <= 22 Then
                            WhichDecision = MakeRaiseDecision(2.4, 3)

                        ElseIf Hr < 25 Then
                            WhichDecision = CheckOrCall()


                        ElseIf Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()


                        End If


                    Case 2
                        If Hr <= 18 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.2)

                        ElseIf Hr < 22 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht2 <= 12 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()


                        End If


                    Case 3
                        If Hr <= 18 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.2)

                        ElseIf Hr < 22 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht2 <= 12 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()


                        End If


                    Case 4
                        If Hr <= 19 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.2)

                        ElseIf Hr < 25 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht2 <= 26 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()


                        End If


                    Case 5
                        If Hr <= 19 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.2)

                        ElseIf Hr < 25 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht2 < 100 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()


                        End If


                    Case Else
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & " fol:" & Fol.ToString)

                End Select

            Case 7
                Select Case Fol

                    Case 0
                        ' Position 7 with up to two folds: raise only on 4 or better, check or
                        ' call up to 81, with no HasPair raise.
                        If Hr <= 4 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)

                        ElseIf Hr <= 81 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht2 < 100 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()
                        End If


                    Case 1
                        If Hr <= 4 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)

                        ElseIf Hr <= 81 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht2 < 100 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()
                        End If


                    Case 2

                        If Hr <= 4 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)

                        ElseIf Hr <= 81 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht2 < 100 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()
                        End If



                    Case 3

                        If Hr <= 8 Then
                            ' Three or four folds: raise on 8 or better and on a HasPair of 9 or
                            ' more beyond rank 81.
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)

                        ElseIf Hr <= 81 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht >= 9 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)

                        ElseIf Ht2 < 100 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()
                        End If


                    Case 4
                        If Hr <= 8 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)

                        ElseIf Hr <= 81 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht >= 9 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)

                        ElseIf Ht2 < 100 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()
                        End If


                    Case 5
                        ' Five folds drop the connector fallback; six folds below lower the
                        ' HasPair raise to 7 and restore it.
                        If Hr <= 17 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)

                        ElseIf Hr <= 81 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht >= 9 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)

                        ElseIf Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()
                        End If


                    Case 6
                        If Hr <= 17 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)

                        ElseIf Hr <= 81 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht >= 7 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)


                        ElseIf Ht2 < 100 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()
                        End If


                    Case Else
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & " fol:" & Fol.ToString)

                End Select


            Case 8
                ' Second-to-last of nine: raise limits 3, 3, 5, 6, 6, 7 and 9 as folds go 0 to 6,
                ' the first four passing 2.2 and 2.5; seven folds use the 35-plus-pair shape.
                Dim dd As Integer = Math.Max(Convert.ToInt32(300 / (CurrentHandState.GetBigBlind / CurrentHandState.GetSmallBlind)), 85)

                Select Case Fol

                    Case 0
                        If Hr <= 3 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)

                        ElseIf Hr <= dd Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If

                    Case 1

                        If Hr <= 3 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)

                        ElseIf Hr <= dd Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If


                    Case 2
                        If Hr <= 5 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)

                        ElseIf Hr <= dd Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If


                    Case 3
                        If Hr <= 6 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)

                        ElseIf Hr <= dd Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If


                    Case 4
                        If Hr <= 6 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.4)

                        ElseIf Hr <= dd Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If


                    Case 5
                        If Hr <= 7 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.4)

                        ElseIf Hr <= dd Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If


                    Case 6
                        If Hr <= 9 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.4)

                        ElseIf Hr <= dd Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If


                    Case 7
                        ' Seven folds: rank 35 or better raises and any positive pair raises
                        ' regardless of rank.
                        If Hr <= 35 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.4)

                        ElseIf Ht > 0 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.4)

                        ElseIf Hr <= dd Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If


                    Case Else
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & " fol:" & Fol.ToString)

                End Select


            ' Last of nine: rank 5 or better raises for up to one fold, 6 for two to four folds,
            ' 12 for five or six, and seven folds bring the small blind test.
            Case 9

                Select Case Fol

                    Case 0
                        If Hr <= 5 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)
                            'Hand has good rank

                        Else
                            WhichDecision = CheckOrCall()


                        End If
                    Case 1
                        If Hr <= 5 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)
                            'Hand has good rank

                        Else
                            WhichDecision = CheckOrCall()


                        End If


                    Case 2
                        If Hr <= 6 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)
                            'Hand has good rank

                        Else
                            WhichDecision = CheckOrCall()


                        End If

                    Case 3
                        If Hr <= 6 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)
                            'Hand has good rank

                        Else
                            WhichDecision = CheckOrCall()


                        End If

                    Case 4
                        If Hr <= 6 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)
                            'Hand has good rank

                        Else
                            WhichDecision = CheckOrCall()


                        End If

                    Case 5
                        If Hr <= 12 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.4)
                            'Hand has good rank

                        Else
                            WhichDecision = CheckOrCall()


                        End If

                    Case 6
                        If Hr <= 12 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.4)
                            'Hand has good rank

                        Else
                            WhichDecision = CheckOrCall()


                        End If


                    Case 7
                        ' Rank 11 before the small blind's last move type changes from -1, rank 42
                        ' after; nothing here folds.
                        If CurrentHandState.GetSmallBlindPlayer.LastMove.MoveType = -1 Then ' The smallblind Player did not move yet
                            If Hr <= 11 Then
                                WhichDecision = MakeRaiseDecision(1.7, 2.4)
                                'Hand has good rank

                            Else
                                WhichDecision = CheckOrCall()


                            End If

                        Else 'Sb player has moved

                            If Hr <= 42 Then
                                WhichDecision = MakeRaiseDecision(1.7, 2.4)
                                'Hand has good rank

                            Else
                                WhichDecision = CheckOrCall()


                            End If

                        End If

                    Case Else
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & " fol:" & Fol.ToString)

                End Select

            Case Else
                ' The nine-handed routine has no position beyond 9.
                Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & " rel:" & Pos.ToString)

        End Select


        Return WhichDecision

    End Function

    ''' <summary>
    ''' Ten-handed routine over positions 1 to 10, the largest table handled. Its position 1 row has
    ''' no fold-count guard, so any fold count reaches the same rank tests there. Position 9 is the
    ''' dd row and position 10 never folds; the rows between vary the same rank, pair and connector
    ''' bands used in the smaller tables.
    ''' </summary>
    Private Function PreFlopNoRaise9Opps() As Decision

        Dim WhichDecision As Decision

        Dim Fol = PlayersManager.GetNRfolders
        Dim Hr = HoleRank
        Dim Pos = PlayersManager.GetPositionPreFlop(CurrentHandState.GetCurrentPlayer)

        Dim Ht2 = HasGoodSuitedConnectors()
        Dim Ht = HasPair()

        Select Case Pos

            Case 1

                ' Rank 3 or better passes 1.7 and 2.3, rank 4 passes 2.0 and 2.5, rank 5 passes
                ' 2.4 and 2.8 and rank 6 passes 2.4 and 3; ranks 7 to 9 check or call; from 10 a
                ' connector value of 12 or less or any pair keeps the hand in.
                If Hr <= 3 Then
                    WhichDecision = MakeRaiseDecision(1.7, 2.3)

                ElseIf Hr = 4 Then
                    WhichDecision = MakeRaiseDecision(2.0, 2.5)

                ElseIf Hr = 5 Then
                    WhichDecision = MakeRaiseDecision(2.4, 2.8)

                ElseIf Hr = 6 Then
                    WhichDecision = MakeRaiseDecision(2.4, 3)

                ElseIf Hr < 10 Then
                    WhichDecision = CheckOrCall()

                ElseIf Ht2 <= 12 Or Ht > 0 Then
                    WhichDecision = CheckOrCall()

                Else
                    WhichDecision = Fold()

                End If


            Case 2

                Select Case Fol

                    Case 0
                        ' No folds at position 2 repeats the position 1 row; one fold switches
                        ' rank 4 to 2.2 and 2.5 and rank 5 to 2.4 and 3.
                        If Hr <= 3 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.3)

                        ElseIf Hr = 4 Then
                            WhichDecision = MakeRaiseDecision(2.0, 2.5)

                        ElseIf Hr = 5 Then
                            WhichDecision = MakeRaiseDecision(2.4, 2.8)

                        ElseIf Hr = 6 Then
                            WhichDecision = MakeRaiseDecision(2.4, 3)

                        ElseIf Hr < 10 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht2 <= 12 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If

                    Case 1

                        If Hr <= 3 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.3)

                        ElseIf Hr = 4 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)

                        ElseIf Hr = 5 Then
                            WhichDecision = MakeRaiseDecision(2.4, 3)

                        ElseIf Hr = 6 Then
                            WhichDecision = MakeRaiseDecision(2.4, 3)

                        ElseIf Hr < 10 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht2 <= 12 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If

                    Case Else
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & " fol:" & Fol.ToString)

                End Select

            Case 3

                Select Case Fol

                    Case 0

                        ' Position 3: three raise bands through rank 12, check or call for 13 and
                        ' 14; connector limit 18 with no folds and 19 after one or two.
                        If Hr <= 4 Then
                            WhichDecision = MakeRaiseDecision(2.4, 3)

                        ElseIf Hr <= 7 Then
                            WhichDecision = MakeRaiseDecision(2.0, 2.5)

                        ElseIf Hr <= 12 Then
                            WhichDecision = MakeRaiseDecision(2.4, 3)

                        ElseIf Hr < 15 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht2 <= 18 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If

                    Case 1
                        If Hr <= 4 Then
                            WhichDecision = MakeRaiseDecision(2.4, 3)

                        ElseIf Hr <= 7 Then
                            WhichDecision = MakeRaiseDecision(2.0, 2.5)

                        ElseIf Hr <= 12 Then
                            WhichDecision = MakeRaiseDecision(2.4, 3)

                        ElseIf Hr < 15 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht2 <= 19 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If

                    Case 2

                        If Hr <= 4 Then
                            WhichDecision = MakeRaiseDecision(2.4, 3)

                        ElseIf Hr <= 7 Then
                            WhichDecision = MakeRaiseDecision(2.0, 2.5)

                        ElseIf Hr <= 12 Then
                            WhichDecision = MakeRaiseDecision(2.4, 3)

                        ElseIf Hr < 15 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht2 <= 19 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If

                    Case Else
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & " fol:" & Fol.ToString)

                End Select

            Case 4

                Select Case Fol

                    Case 0
                        ' Position 4 with no folds: ranks 5 and 6, and 10 to 14 across two
                        ' branches with the same result, check or call between raise bands;
                        ' connector limit 18.
                        If Hr <= 4 Then
                            WhichDecision = MakeRaiseDecision(2.2, 3)

                        ElseIf Hr <= 6 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Hr <= 9 Then
                            WhichDecision = MakeRaiseDecision(2.2, 3)

                        ElseIf Hr <= 12 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Hr < 15 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht2 <= 18 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If


                    Case 1
                        ' One or two folds keep the bands with connector limit 19; three folds
                        ' raise ranks 5 and 6 with 1.7 and 2.2 and use limit 21.
                        If Hr <= 4 Then
                            WhichDecision = MakeRaiseDecision(2.2, 3)

                        ElseIf Hr <= 6 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Hr <= 9 Then
                            WhichDecision = MakeRaiseDecision(2.2, 3)

                        ElseIf Hr < 15 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht2 <= 19 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If

                    Case 2

                        If Hr <= 4 Then
                            WhichDecision = MakeRaiseDecision(2.2, 3)

                        ElseIf Hr <= 6 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Hr <= 9 Then
                            WhichDecision = MakeRaiseDecision(2.2, 3)

                        ElseIf Hr < 15 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht2 <= 19 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If


                    Case 3
                        If Hr <= 4 Then
                            WhichDecision = MakeRaiseDecision(2.2, 3)

                        ElseIf Hr <= 6 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.2)

                        ElseIf Hr <= 9 Then
                            WhichDecision = MakeRaiseDecision(2.2, 3)

                        ElseIf Hr < 15 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht2 <= 21 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If


                    Case Else
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & " fol:" & Fol.ToString)

                End Select

            Case 5

                Select Case Fol

                    Case 0
                        ' Position 5, no folds: raise through 11 with the rank 6 special case,
                        ' check or call below 20, connector limit 18.
                        If Hr <= 5 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.2)


                        ElseIf Hr = 6 Then
                            WhichDecision = MakeRaiseDecision(2.4, 3)


                        ElseIf Hr <= 11 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.4)

                        ElseIf Hr < 20 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht2 <= 18 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()
                        End If


                    Case 1
                        ' One or two folds widen the call band to below 25 with connector limit
                        ' 19; three or four folds add the 12-to-14 raise tier and limit 23.
                        If Hr <= 5 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.2)


                        ElseIf Hr = 6 Then
                            WhichDecision = MakeRaiseDecision(2.4, 3)


                        ElseIf Hr <= 11 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.4)


                        ElseIf Hr < 25 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht2 <= 19 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If


                    Case 2
                        If Hr <= 5 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.2)


                        ElseIf Hr = 6 Then
                            WhichDecision = MakeRaiseDecision(2.4, 3)


                        ElseIf Hr <= 11 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.4)


                        ElseIf Hr < 25 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht2 <= 19 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If


                    Case 3
                        If Hr <= 5 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.2)


                        ElseIf Hr = 6 Then
                            WhichDecision = MakeRaiseDecision(2.4, 3)


                        ElseIf Hr <= 11 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.4)


                        ElseIf Hr <= 14 Then
                            WhichDecision = MakeRaiseDecision(2.2, 3)

                        ElseIf Hr < 25 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht2 <= 23 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If

                    Case 4
                        If Hr <= 5 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.2)


                        ElseIf Hr = 6 Then
                            WhichDecision = MakeRaiseDecision(2.4, 3)


                        ElseIf Hr <= 11 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.4)


                        ElseIf Hr <= 14 Then
                            WhichDecision = MakeRaiseDecision(2.2, 3)


                        ElseIf Hr < 25 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht2 <= 23 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If

                    Case Else
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & " fol:" & Fol.ToString)

                End Select

            Case 6

                Select Case Fol

                    Case 0
                        ' Position 6 with up to two folds: raise on 6 or better and on 12 to 22,
                        ' only check or call 7 to 11 and 23 to 24, and beyond that only a positive
                        ' pair stays in.
                        If Hr <= 6 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.2)

                        ElseIf Hr <= 11 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Hr <= 22 Then
                            WhichDecision = MakeRaiseDecision(2.4, 3)

                        ElseIf Hr < 25 Then
                            WhichDecision = CheckOrCall()


                        ElseIf Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()


                        End If


                    Case 1
                        If Hr <= 6 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.2)

                        ElseIf Hr <= 11 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Hr <= 22 Then
                            WhichDecision = MakeRaiseDecision(2.4, 3)

                        ElseIf Hr < 25 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()


                        End If


                    Case 2
                        If Hr <= 6 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.2)

                        ElseIf Hr <= 11 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Hr <= 22 Then
                            WhichDecision = MakeRaiseDecision(2.4, 3)

                        ElseIf Hr < 25 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()


                        End If


                    Case 3
                        ' Three folds: raise on 6 or better, call below 10, connector limit 20;
                        ' four folds raise on 8 and call below 15; five folds use the three-tier
                        ' row.
                        If Hr <= 6 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.2)

                        ElseIf Hr < 10 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht2 <= 20 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If


                    Case 4
                        If Hr <= 8 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.2)

                        ElseIf Hr < 15 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht2 <= 19 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If


                    Case 5
                        If Hr <= 6 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.2)


                        ElseIf Hr <= 11 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)

                        ElseIf Hr <= 22 Then
                            WhichDecision = MakeRaiseDecision(2.4, 3)

                        ElseIf Hr < 25 Then
                            WhichDecision = CheckOrCall()


                        ElseIf Ht2 < 100 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()


                        End If


                    Case Else
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & " fol:" & Fol.ToString)

                End Select

            Case 7

                Select Case Fol

                    Case 0
                        ' Position 7 with up to two folds uses the same split-band row as position
                        ' 6.
                        If Hr <= 6 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.2)

                        ElseIf Hr <= 11 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Hr <= 22 Then
                            WhichDecision = MakeRaiseDecision(2.4, 3)

                        ElseIf Hr < 25 Then
                            WhichDecision = CheckOrCall()


                        ElseIf Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()


                        End If


                    Case 1
                        If Hr <= 6 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.2)

                        ElseIf Hr <= 11 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Hr <= 22 Then
                            WhichDecision = MakeRaiseDecision(2.4, 3)

                        ElseIf Hr < 25 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()


                        End If


                    Case 2
                        If Hr <= 6 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.2)

                        ElseIf Hr <= 11 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Hr <= 22 Then
                            WhichDecision = MakeRaiseDecision(2.4, 3)

                        ElseIf Hr < 25 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()


                        End If


                    Case 3
                        ' Three or four folds: raise on 18, call below 22, connector limit 12;
                        ' five and six folds use 19 and 25 with connector limits 26 and under 100.
                        If Hr <= 18 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.2)

                        ElseIf Hr < 22 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht2 <= 12 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()


                        End If


                    Case 4
                        If Hr <= 18 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.2)

                        ElseIf Hr < 22 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht2 <= 12 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()


                        End If


                    Case 5
                        If Hr <= 19 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.2)

                        ElseIf Hr < 25 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht2 <= 26 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()


                        End If


                    Case 6
                        If Hr <= 19 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.2)

                        ElseIf Hr < 25 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht2 < 100 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()


                        End If


                    Case Else
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & " fol:" & Fol.ToString)

                End Select

            Case 8

                Select Case Fol

                    Case 0
                        ' Position 8 with up to three folds: only rank 4 or better raises, and
                        ' check or call reaches rank 81.
                        If Hr <= 4 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)

                        ElseIf Hr <= 81 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht2 < 100 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()
                        End If


                    Case 1
                        If Hr <= 4 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)

                        ElseIf Hr <= 81 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht2 < 100 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()
                        End If


                    Case 2

                        If Hr <= 4 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)

                        ElseIf Hr <= 81 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht2 < 100 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()
                        End If

                    Case 3

                        If Hr <= 4 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)

                        ElseIf Hr <= 81 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht2 < 100 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()
                        End If


                    Case 4
                        ' Four or five folds: raise on 8 or better and on a HasPair of 9 or more
                        ' past 81; six folds raise on 17 and drop the connector test; seven folds
                        ' lower the pair raise to 7.
                        If Hr <= 8 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)

                        ElseIf Hr <= 81 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht >= 9 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)

                        ElseIf Ht2 < 100 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()
                        End If


                    Case 5
                        If Hr <= 8 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)

                        ElseIf Hr <= 81 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht >= 9 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)

                        ElseIf Ht2 < 100 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()
                        End If


                    Case 6
                        If Hr <= 17 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)

                        ElseIf Hr <= 81 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht >= 9 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)

                        ElseIf Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()
                        End If


                    Case 7
                        If Hr <= 17 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)

                        ElseIf Hr <= 81 Then
                            WhichDecision = CheckOrCall()

                        ElseIf Ht >= 7 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)


                        ElseIf Ht2 < 100 Or Ht > 0 Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()
                        End If


                    Case Else
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & " fol:" & Fol.ToString)

                End Select


            Case 9
                ' Second-to-last of ten: raise limit 3 for up to two folds, then 5, 6, 6, 7 and 9;
                ' eight folds use the 35-plus-pair shape. As elsewhere, dd is 150 at blinds of 10
                ' and 20.
                Dim dd As Integer = Math.Max(Convert.ToInt32(300 / (CurrentHandState.GetBigBlind / CurrentHandState.GetSmallBlind)), 85)

                Select Case Fol

                    Case 0
                        If Hr <= 3 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)

                        ElseIf Hr <= dd Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If

                    Case 1

                        If Hr <= 3 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)

                        ElseIf Hr <= dd Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If

                    Case 2

                        If Hr <= 3 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)

                        ElseIf Hr <= dd Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If

                    Case 3

                        If Hr <= 5 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)

                        ElseIf Hr <= dd Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If


                    Case 4

                        If Hr <= 6 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)

                        ElseIf Hr <= dd Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If


                    Case 5

                        If Hr <= 6 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.4)

                        ElseIf Hr <= dd Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If


                    Case 6

                        If Hr <= 7 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.4)

                        ElseIf Hr <= dd Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If

                    Case 7
                        If Hr <= 9 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.4)

                        ElseIf Hr <= dd Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If

                    Case 8

                        If Hr <= 35 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.4)

                        ElseIf Ht > 0 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.4)

                        ElseIf Hr <= dd Then
                            WhichDecision = CheckOrCall()

                        Else
                            WhichDecision = Fold()

                        End If

                    Case Else
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & " fol:" & Fol.ToString)

                End Select


            ' Last of ten: rank 4 or better raises with no folds, 5 with one or two, 6 with three
            ' to five, 12 with six or seven, and eight folds bring the small blind test; nothing
            ' folds.
            Case 10
                Select Case Fol

                    Case 0
                        If Hr <= 4 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)
                            'Hand has good rank

                        Else
                            WhichDecision = CheckOrCall()


                        End If


                    Case 1
                        If Hr <= 5 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)
                            'Hand has good rank

                        Else
                            WhichDecision = CheckOrCall()


                        End If


                    Case 2
                        If Hr <= 5 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)
                            'Hand has good rank

                        Else
                            WhichDecision = CheckOrCall()


                        End If

                    Case 3
                        If Hr <= 6 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)
                            'Hand has good rank

                        Else
                            WhichDecision = CheckOrCall()


                        End If


                    Case 4
                        If Hr <= 6 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)
                            'Hand has good rank

                        Else
                            WhichDecision = CheckOrCall()


                        End If

                    Case 5
                        If Hr <= 6 Then
                            WhichDecision = MakeRaiseDecision(2.2, 2.5)
                            'Hand has good rank

                        Else
                            WhichDecision = CheckOrCall()


                        End If

                    Case 6
                        If Hr <= 12 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.4)
                            'Hand has good rank

                        Else
                            WhichDecision = CheckOrCall()


                        End If


                    Case 7
                        If Hr <= 12 Then
                            WhichDecision = MakeRaiseDecision(1.7, 2.4)
                            'Hand has good rank

                        Else
                            WhichDecision = CheckOrCall()


                        End If


                    Case 8
                        ' The small blind's last move type again chooses between raise limits 11
                        ' and 42.
                        If CurrentHandState.GetSmallBlindPlayer.LastMove.MoveType = -1 Then ' The smallblind Player did not move yet
                            If Hr <= 11 Then
                                WhichDecision = MakeRaiseDecision(1.7, 2.4)
                                'Hand has good rank

                            Else
                                WhichDecision = CheckOrCall()


                            End If

                        Else 'Sb player has moved

                            If Hr <= 42 Then
                                WhichDecision = MakeRaiseDecision(1.7, 2.4)
                                'Hand has good rank

                            Else
                                WhichDecision = CheckOrCall()


                            End If

                        End If

                    Case Else
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & " fol:" & Fol.ToString)

                End Select

            Case Else
                ' Positions above 10 are rejected with " rel:" and the value.
                Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & " rel:" & Pos.ToString)


        End Select

        ' Every accepted position and fold count assigns WhichDecision before reaching this
        ' Return.
        Return WhichDecision

    End Function


    ''' <summary>
    ''' Decides every preflop move after a raise from one table instead of the per-position ones;
    ''' position and fold count play no part. The number of players still able to win picks a row
    ''' holding a raise limit and a fold limit, both shifted by 5 for even seat numbers. Ranks at or
    ''' below the raise limit raise about a third of the stack, ranks at or above the fold limit
    ''' fold, and ranks between check or call.
    ''' </summary>
    Private Function PreflopSomebodyRaised() As Decision


        ' HoleRank is read once and compared with both limits, so the raise, call and fold bands
        ' cannot overlap.
        Dim Hr = HoleRank
        Dim LowerPair, UpperPair As Integer
        ' Seat parity shifts both limits together: even seats add 5, so they raise and call with
        ' ranks 5 worse than odd seats in the same row.
        Dim OddPosition As Integer


        ' Example: seat 4 gives 4 Mod 2 = 0 and an offset of 5; seat 7 gives 1 and no offset.
        If CurrentHandState.GetCurrentPlayer.SeatNumber Mod 2 = 0 Then
            OddPosition = 5
        Else
            OddPosition = 0
        End If


        ' Nine rows for 2 to 10 live players: the first holds raise limit 2 and fold limit 86,
        ' after which the raise limit stays 0 and the fold limit falls through 18, 12, 8, 7 and 6
        ' to 5, all plus the seat offset.
        Dim StartEnd(,) As Integer = {{2 + OddPosition, 86 + OddPosition}, {0 + OddPosition, 18 + OddPosition}, _
                                      {0 + OddPosition, 12 + OddPosition}, {0 + OddPosition, 8 + OddPosition}, _
                                        {0 + OddPosition, 7 + OddPosition}, {0 + OddPosition, 6 + OddPosition}, _
                                        {0 + OddPosition, 5 + OddPosition}, {0 + OddPosition, 5 + OddPosition}, _
                                        {0 + OddPosition, 5 + OddPosition}}


        ' The row index is live players minus 2, so 2 players read row 0 and 10 read row 8; fewer
        ' than 2 or more than 10 index outside the array and throw IndexOutOfRangeException.
        ' Example: 4 players and an even seat give row 2, with limits 5 and 17.
        LowerPair = StartEnd(PlayersManager.GetPlayersWhoStillCanWin - 2, 0)
        ' Upper limit from the same row; for two players on an odd seat it is 86, so ranks 3 to 85
        ' check or call.
        UpperPair = StartEnd(PlayersManager.GetPlayersWhoStillCanWin - 2, 1)


        ' With an odd seat and three or more players the raise limit is 0, so only a rank of 0 or
        ' less raises; with two players on an even seat, ranks up to 7 raise.
        If Hr <= LowerPair Then

            ' The raise amount is a third of the stack, truncated by Fix, but never below the big
            ' blind. Example: a stack of 900 gives 300; a stack of 45 with a big blind of 20 gives
            ' Fix(15) = 15, which Math.Max lifts to 20.
            Dim dd As Integer = Math.Max(CurrentHandState.GetBigBlind, Convert.ToInt32(Fix(CurrentHandState.GetCurrentPlayer.Stack / 3)))

            ' Owed chips are added before comparing with the stack, so the raise must fit on top
            ' of the call; if it does not, the method checks or calls instead. Example: dd of 300
            ' and 40 owed make 340, within a 900 stack.
            If dd + CurrentHandState.GetCurrentPlayer.GetOwesPotts > CurrentHandState.GetCurrentPlayer.Stack Then

                Return CheckOrCall()


            End If

            ' The amount passed is dd plus what is owed, 340 in the example above, so a larger
            ' amount owed raises the figure by the same sum.
            Return Raise(dd + CurrentHandState.GetCurrentPlayer.GetOwesPotts)
            'Hand has good rank

        End If


        ' Ranks equal to the upper limit fold as well, because the test is greater-or-equal; with
        ' limit 17, rank 17 folds and rank 16 checks or calls.
        If Hr >= UpperPair Then

            Return Fold()
            'Hand has low rank

        Else

            ' Ranks strictly between the two limits check or call without any stack test.
            Return CheckOrCall()
        End If


    End Function


    ''' <summary>
    ''' FlopDecision
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overrides Function MakeFlopDecision() As Decision

        ' So did I need to make a Desicion
        ' ********************************
        Dim playerstotype = CurrentHandState.PlayersStillToCome

        ' PlayersStillToCome must lie between 0 and 9; after this guard, every Select on
        ' playerstotype below sees only those values. The method then walks HandValue thresholds
        ' from the top down, and because each ElseIf calls HandValue again, it is evaluated once
        ' for every band passed through.
        If playerstotype < 0 Or playerstotype > 9 Then

            ' The message is the class name, " paft: " and the count.
            Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & " paft: " & playerstotype.ToString)

        End If

        ' Do I have a Good Hand
        ' *********************
        If HandValue() > 6185 Then

            ' Values above 6185 never raise: they check or call when nothing is owed and the
            ' player's state is DealerButtonPlayer, and fold otherwise. Visual Basic's And
            ' evaluates both operands, so both getters run even when the first comparison is
            ' already False.
            If CurrentHandState.GetCurrentPlayer.GetOwesPotts = 0 And CurrentHandState.GetCurrentPlayer.GetStateOfPlayer = StateOfPlayer.DealerButtonPlayer Then


                ' Every valid count returns CheckOrCall; only the player-count check made when the
                ' count is 0 can still throw.
                Select Case playerstotype
                    Case 0
                        ' Tables of 2 to 10 players are accepted; any other GetNumberOfPlayers
                        ' value aborts.
                        Select Case CurrentHandState.GetNumberOfPlayers
                            Case 2
                                ' Raise 4th betting not outspoken
                                ' *******************************
                                Return CheckOrCall()

                            Case 3
                                ' Raise 4th betting not outspoken
                                ' *******************************
                                Return CheckOrCall()

                            Case 4
                                ' Raise 4th betting not outspoken
                                ' *******************************
                                Return CheckOrCall()

                            Case 5
                                Return CheckOrCall()

                            Case 6
                                Return CheckOrCall()

                            Case 7
                                Return CheckOrCall()

                            Case 8
                                Return CheckOrCall()

                            Case 9
                                Return CheckOrCall()

                            Case 10
                                Return CheckOrCall()

                            Case Else
                                ' The message carries " nrpl:" and the player count, which is read
                                ' a second time to build it.
                                Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & " nrpl:" & CurrentHandState.GetNumberOfPlayers.ToString)
                        End Select

                    Case 1
                        ' Raise 4th betting not outspoken
                        ' *******************************

                        Return CheckOrCall()


                    Case 2
                        Return CheckOrCall()

                    Case 3
                        Return CheckOrCall()

                    Case 4
                        Return CheckOrCall()

                    Case 5
                        Return CheckOrCall()

                    Case 6
                        Return CheckOrCall()

                    Case 7
                        Return CheckOrCall()

                    Case 8
                        Return CheckOrCall()

                    Case 9
                        Return CheckOrCall()


                    Case Else
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & " nrpla:" & playerstotype.ToString)
                End Select

            Else

                ' No need To enter the Round
                ' **************************
                ' Getting out While you are still trying / while u'r still a winner
                ' *****************************************************************
                Select Case playerstotype
                    ' Owing anything, or holding any state other than DealerButtonPlayer, folds at
                    ' every valid count in this band.
                    Case 0
                        Return Fold()
                    Case 1
                        Return Fold()
                    Case 2
                        Return Fold()
                    Case 3
                        Return Fold()
                    Case 4
                        Return Fold()
                    Case 5
                        Return Fold()
                    Case 6
                        Return Fold()
                    Case 7
                        Return Fold()
                    Case 8
                        Return Fold()
                    Case 9
                        Return Fold()
                    Case Else
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & " paft:" & playerstotype.ToString)
                End Select

            End If

        ElseIf HandValue() > 3325 Then

            ' Do I have an avarage Hand
            ' *************************

            ' Having a pair after Flop
            ' ************************
            If CurrentHandState.GetCurrentPlayer.GetOwesPotts = 0 And CurrentHandState.GetCurrentPlayer.GetStateOfPlayer = StateOfPlayer.DealerButtonPlayer Then

                ' Reached for values above 3325 up to 6185 when nothing is owed and the state is
                ' DealerButtonPlayer; DoPairCheck's WhichPair then picks a rule. Owing something
                ' or another state sends the hand to the pot-odds test in the Else part instead.
                Dim dd = DoPairCheck()

                ' Accepted WhichPair values are 3 to 9 and 12; any other value throws with "
                ' wpair:" and that value.
                Select Case dd.WhichPair

                    ' Case 3: with 0 or 1 still to come at a table of 5 or fewer the factors are
                    ' 0.9 and 1.1; otherwise they scale with the player count.
                    Case 3
                        Select Case playerstotype
                            Case 0, 1
                                If CurrentHandState.GetNumberOfPlayers <= 5 Then
                                    ' Raise 4th betting not outspoken
                                    ' *******************************
                                    Return MakeRaiseDecision(0.9, 1.1)
                                    'We have a reasonable high pair - if nobody raised
                                Else
                                    ' Scaled factors: 1 plus 0.1 per player above two, and 1 plus
                                    ' 0.2 per player above two. Six players give 1.4 and 1.8; ten
                                    ' players give 1.8 and 2.6.
                                    Return MakeRaiseDecision(1 + (0.1 * (CurrentHandState.GetNumberOfPlayers - 2)), 1 + (0.2 * (CurrentHandState.GetNumberOfPlayers - 2)))
                                End If

                            ' With two or more still to come the scaled factors apply even at
                            ' small tables; three players give 1.1 and 1.2.
                            Case 2, 3, 4, 5, 6, 7, 8, 9
                                ' Raise 4th betting not outspoken
                                ' *******************************
                                Return MakeRaiseDecision(1 + (0.1 * (CurrentHandState.GetNumberOfPlayers - 2)), 1 + (0.2 * (CurrentHandState.GetNumberOfPlayers - 2)))
                                'We have a reasonable high pair - if nobody raised

                            Case Else
                                Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & " paft:" & playerstotype.ToString)
                        End Select


                    ' Case 4 raises with 0.8 and 1.2 at tables of 5 or fewer and checks or calls
                    ' otherwise, whatever the count still to come.
                    Case 4
                        If CurrentHandState.GetNumberOfPlayers <= 5 Then
                            ' Raise 4th betting not outspoken
                            ' *******************************
                            Return MakeRaiseDecision(0.8, 1.2)
                            'We have a reasonable high pair - if nobody raised
                        Else
                            Return CheckOrCall()
                        End If

                    ' Case 5 applies the same rule with a limit of 4 players.
                    Case 5
                        If CurrentHandState.GetNumberOfPlayers <= 4 Then
                            ' Raise 4th betting not outspoken
                            ' *******************************
                            Return MakeRaiseDecision(0.8, 1.2)
                            'We have a reasonable high pair - if nobody raised
                        Else
                            Return CheckOrCall()
                        End If

                    ' Case 6 raises only at a table of 2 players or fewer.
                    Case 6
                        ' have a low pair
                        ' ***************
                        If CurrentHandState.GetNumberOfPlayers <= 2 Then
                            ' Raise 4th betting not outspoken
                            ' *******************************
                            Return MakeRaiseDecision(0.8, 1.2)
                            'We have a reasonable high pair - if nobody raised
                        Else
                            Return CheckOrCall()
                        End If

                    ' Case 7 follows case 3, but the small-table factors 0.9 and 1.1 stop at 4
                    ' players rather than 5.
                    Case 7
                        Select Case playerstotype
                            Case 0, 1
                                If CurrentHandState.GetNumberOfPlayers <= 4 Then
                                    ' Raise 4th betting not outspoken
                                    ' *******************************
                                    Return MakeRaiseDecision(0.9, 1.1)
                                    'We have a reasonable high pair - if nobody raised
                                Else
                                    Return MakeRaiseDecision(1 + (0.1 * (CurrentHandState.GetNumberOfPlayers - 2)), 1 + (0.2 * (CurrentHandState.GetNumberOfPlayers - 2)))
                                End If

                            Case 2, 3, 4, 5, 6, 7, 8, 9
                                ' Raise 4th betting not outspoken
                                ' *******************************
                                Return MakeRaiseDecision(1 + (0.1 * (CurrentHandState.GetNumberOfPlayers - 2)), 1 + (0.2 * (CurrentHandState.GetNumberOfPlayers - 2)))
                                'We have a reasonable high pair - if nobody raised

                            Case Else
                                Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & " paft:" & playerstotype.ToString)
                        End Select


                    ' Case 8 depends on how many are still to come, not on table size: 0 to 2
                    ' raise, 3 to 9 check or call.
                    Case 8
                        ' have a low pair
                        ' ***************
                        Select Case playerstotype
                            Case 0, 1, 2
                                ' Raise 4th betting not outspoken
                                ' *******************************
                                Return MakeRaiseDecision(0.8, 1.2)
                                'We have a low pair - if nobody raised

                            Case 3, 4, 5, 6, 7, 8, 9
                                Return CheckOrCall()

                            Case Else
                                Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & " paft:" & playerstotype.ToString)
                        End Select


                    ' Case 9 raises only at tables of 3 or fewer players.
                    Case 9
                        ' have a low pair
                        ' ***************
                        If CurrentHandState.GetNumberOfPlayers <= 3 Then
                            ' Raise 4th betting not outspoken
                            ' *******************************
                            Return MakeRaiseDecision(0.8, 1.2)
                            'We have a reasonable high pair - if nobody raised
                        Else
                            Return CheckOrCall()
                        End If

                    ' Case 12 raises when ResultPercent(0) and ResultPercent(1) sum to 85 or more,
                    ' for example 60 and 30, and checks or calls on a lower sum such as 50 and 20.
                    Case 12
                        ' flushDraw
                        If (ResultPercent(0) + ResultPercent(1)) >= 85 Then
                            Return MakeRaiseDecision(0.8, 1.2)
                        Else
                            Return CheckOrCall()
                        End If

                    Case Else
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & " wpair:" & dd.WhichPair.ToString)

                End Select

            Else

                ' Defending against some raising 
                ' ******************************
                If ((CurrentHandState.GetCurrentPlayer.GetOwesPotts / PotsManager.MoneyPlayerCanWin(CurrentHandState.GetCurrentPlayer)) * 100) <= ResultPercent(0) Then
                    ' Compares the owed amount as a percentage of MoneyPlayerCanWin with
                    ' ResultPercent(0). Owing 30 with 150 to win gives 20, so a ResultPercent(0)
                    ' of 20 or more checks or calls. Visual Basic's / is floating-point division,
                    ' so owing 25 of 150 gives 16.67 rather than 16.
                    Return CheckOrCall()

                Else
                    ' Folds when the percentage exceeds ResultPercent(0), for example 20 against
                    ' 15.
                    Return Fold()

                End If

            End If

        ElseIf HandValue() > 2467 Then
            ' Hand has a low Three Of A Kind
            ' ******************************
            If CurrentHandState.GetCurrentPlayer.GetOwesPotts = 0 Then
                ' Band above 2467 up to 3325: raises with 0.8 and 1.2 whenever nothing is owed,
                ' without the DealerButtonPlayer condition the higher band requires, and checks or
                ' calls otherwise; this band never folds.
                Return MakeRaiseDecision(0.8, 1.2)
            Else
                Return CheckOrCall()
            End If


        ElseIf HandValue() > 1609 Then
            ' Hand has a low twopair

            If CurrentHandState.GetCurrentPlayer.GetOwesPotts = 0 Then
                ' Above 1609 up to 2467: the same rule, raising when nothing is owed and otherwise
                ' checking or calling.
                Return MakeRaiseDecision(0.8, 1.2)
            Else
                Return CheckOrCall()
            End If

        ElseIf HandValue() > 1599 Then
            ' Hand has a low twopair

            If CurrentHandState.GetCurrentPlayer.GetOwesPotts = 0 Then
                ' The values above 1599 up to 1609 take the same two outcomes as the band just
                ' above.
                Return MakeRaiseDecision(0.8, 1.2)
            Else
                Return CheckOrCall()
            End If


        ElseIf HandValue() > 322 Then
            ' Hand has a high Pair
            ' ********************

            If CurrentHandState.GetCurrentPlayer.GetOwesPotts = 0 Then
                ' Above 322 up to 1599: the last band that can raise; from here down every value
                ' checks or calls.
                Return MakeRaiseDecision(0.8, 1.2)
            Else
                Return CheckOrCall()
            End If

        ElseIf HandValue() > 166 Then
            ' Hand has a low Pair
            ' ********************
            Return CheckOrCall()

        ElseIf HandValue() > 10 Then

            ' Above 10 up to 166 checks or calls whatever is owed, as does the band above 166 up
            ' to 322.
            Return CheckOrCall()

        ElseIf HandValue() > 1 Then

            ' Above 1 up to 10: check or call regardless of the amount owed.
            Return CheckOrCall()


        ElseIf HandValue = 1 Then

            ' A HandValue of exactly 1 also checks or calls; it is the lowest value accepted.
            Return CheckOrCall()

        Else
            ' Any value not matched above, such as 0 or a negative number, aborts with " hv:" and
            ' a fresh HandValue call in the message.
            Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & " hv:" & HandValue.ToString)
        End If


    End Function

    ''' <summary>
    ''' The turn rule, identical to the river's: no position, table-size or HandValue checks, only
    ''' the ResultPercent figures and the amount owed compared with what can be won.
    ''' </summary>
    Protected Overrides Function MakeTurnDecision() As Decision

        ' A combined ResultPercent(0) + ResultPercent(1) of 85 or more raises even when something
        ' is owed; 70 and 20, for example, give 90.
        If ResultPercent(0) + ResultPercent(1) >= 85 Then

            ' Passes 2.0 and 3.0, larger than any pair of numbers the flop passes to
            ' MakeRaiseDecision.
            Return MakeRaiseDecision(2.0, 3.0)

        ElseIf ((CurrentHandState.GetCurrentPlayer.GetOwesPotts / PotsManager.MoneyPlayerCanWin(CurrentHandState.GetCurrentPlayer)) * 100) <= ResultPercent(0) Then

            ' Otherwise the flop's pot-odds test: owing 50 with 400 to win gives 12.5, so a
            ' ResultPercent(0) of 12.5 or more checks or calls.
            Return CheckOrCall()
        Else

            ' Folds when the owed share exceeds ResultPercent(0); with nothing owed and a positive
            ' amount to win the share is 0, so any non-negative ResultPercent(0) checks instead.
            Return Fold()
        End If

    End Function

    ''' <summary>
    ''' The river rule matches MakeTurnDecision line for line, so a change meant for both streets
    ''' has to be made in both methods.
    ''' </summary>
    Protected Overrides Function MakeRiverDecision() As Decision

        ' Example: 40 and 50 sum to 90 and raise; 40 and 30 sum to 70 and fall through to the
        ' pot-odds test.
        If ResultPercent(0) + ResultPercent(1) >= 85 Then

            Return MakeRaiseDecision(2.0, 3.0)

        ElseIf ((CurrentHandState.GetCurrentPlayer.GetOwesPotts / PotsManager.MoneyPlayerCanWin(CurrentHandState.GetCurrentPlayer)) * 100) <= ResultPercent(0) Then

            ' Owing 100 with 250 to win gives 40; a ResultPercent(0) of 40 checks or calls, while
            ' 39 folds.
            Return CheckOrCall()

        Else
            Return Fold()
        End If
    End Function


End Class

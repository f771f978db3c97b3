Imports Meltania.Enums
Imports Meltania.Gameplay.Decisions
Imports Meltania.Gameplay.AIs
Imports Meltania.Gameplay.Players
Imports System.Security.Cryptography
''' <summary>
''' Rule-based opponent. Preflop it uses fixed seat tables when nobody has raised and a weighted
''' formula once someone has. Flop, turn and river walk a HandValue cascade and use
''' WegenDrawDochCallen to decide calls on draws. Lower HoleRank values are played more
''' aggressively throughout. Unexpected states throw an Exception whose message is the class
''' name plus a short tag and the offending value.
''' </summary>
Public Class Expert2
    Inherits Meltania.Gameplay.AIs.Ai
#Region "Normal ExpertAi stuff"
    ''' <summary>
    ''' Only the Name property reads this constant. Every thrown message in the class takes the
    ''' declaring type's name through reflection instead, so renaming this constant changes what
    ''' Name reports but leaves all exception texts as they are.
    ''' </summary>
    Const MyName As String = "AiExpertTwo"

    ''' <summary>
    ''' The constructor sets nothing because the class keeps no instance fields. Every decision
    ''' reads hand state at the moment it runs, through members reached unqualified such as
    ''' CurrentHandState, PlayersManager, PotsManager and HoleRank.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Overrides the inherited Name with the fixed string from MyName, so every instance reports
    ''' the same name whatever its seat or table.
    ''' </summary>
    Public Overrides ReadOnly Property Name As String
        Get
            Return MyName
        End Get
    End Property

    ''' <summary>
    ''' The class carries no values from one hand to the next, so there is nothing to reset when a
    ''' hand ends. The player argument is accepted only because the override requires it.
    ''' </summary>
    Public Overrides Sub HandHasEnded(ByVal inPlayerWithThisKi As TablePlayer)
        ' nothing currently 
    End Sub

#End Region

    '
    '   PREFLOP
    '

    Protected Overrides Function MakePreflopDecision() As Decision
        ' Preflop entry. When AnyBodyRaisedPreFlop reports a raise, the formula path is used,
        ' and that path throws unless something is owed.
        Dim myD As Decision

        ' The current player is passed so the raise test is made from this seat's point of view.
        ' Only the boolean result is used here. How many players raised, called or were re-raised
        ' is counted separately inside PreflopSomebodyRaised.
        If Not PlayersManager.AnyBodyRaisedPreFlop(CurrentHandState.GetCurrentPlayer) Then
            myD = PreflopNobodyRaisedYet()
        Else
            myD = PreflopSomebodyRaised()
        End If


        ' Both branches assign myD before this point, and neither helper catches its own
        ' exceptions. A throw from any seat table or from the formula path therefore leaves this
        ' method without a Decision and reaches whoever called MakePreflopDecision.
        Return myD
    End Function


    ''' <summary>
    ''' Used when nobody has raised preflop. It picks one of nine seat tables by
    ''' GetPlayersWhoStillCanWin plus GetNRfolders minus 1; for example, 6 and 3 give 8, which
    ''' selects PreFlopNoRaise8Opps. A sum outside 1 to 9 throws with only the class name.
    ''' </summary>
    Private Function PreflopNobodyRaisedYet() As Decision
        ' Every Case below either assigns myD or throws, so the Return at the end never sees an
        ' unassigned value.
        Dim myD As Decision
        ' This read of GetNRfolders is used only to choose a table. Each table then calls
        ' GetNRfolders again and switches on that second value, so both reads see the same count
        ' only as long as nothing changes the hand state between them.
        Dim numberOfPlayerstToComeBehindMe As Integer = PlayersManager.GetNRfolders()


        ' The selector is GetPlayersWhoStillCanWin plus the value read above, minus 1. With 3
        ' players still able to win and a value of 1 the sum is 3, which runs PreFlopNoRaise3Opps.
        ' With 2 and 0 the sum is 1, which runs the single-opponent table.
        Select Case PlayersManager.GetPlayersWhoStillCanWin + numberOfPlayerstToComeBehindMe - 1


            Case Is = 1
                ' The single-opponent table handles only positions 1 and 2. Any other preflop
                ' position throws inside it with the " rel: " tag, even though this selector
                ' accepted the sum.
                myD = PreFlopNoRaise1Opps()

            Case Is = 2
                myD = PreFlopNoRaise2Opps()


            Case Is = 3
                myD = PreFlopNoRaise3Opps()

            Case Is = 4
                myD = PreFlopNoRaise4Opps()

            Case Is = 5
                myD = PreFlopNoRaise5Opps()

            Case Is = 6
                myD = PreFlopNoRaise6Opps()

            Case Is = 7
                myD = PreFlopNoRaise7Opps()

            Case Is = 8
                myD = PreFlopNoRaise8Opps()

            Case Is = 9
                ' Nine opponents is the largest table. That table covers positions 1 to 10, so it
                ' needs the widest range of GetNRfolders values at each seat.
                myD = PreFlopNoRaise9Opps()

            ' A sum of 0 or less, or above 9, ends up here. For example, 1 player still able to
            ' win and a value of 0 give 1 + 0 - 1 = 0, and this throw fires.
            Case Else
                ' This message carries only the class name, with no tag and no value. That sets it
                ' apart from the tagged messages the seat tables throw, so a log shows whether the
                ' table choice or the table itself rejected the state.
                Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name)
        End Select

        ' This is reached only after one of the nine tables has returned a Decision.
        Return myD
    End Function
#Region "Preflop NoRaise x players in Hand"
    ''' <summary>
    ''' Table for a single opponent, covering positions 1 and 2. Position 1 never folds.
    ''' </summary>
    Private Function PreFlopNoRaise1Opps() As Decision
        ' In this table myD is assigned by every accepted position and value combination. Any
        ' other combination throws before the Return.
        Dim myD As Decision
        ' This is read again rather than passed in from PreflopNobodyRaisedYet. In this table both
        ' positions accept only the value 0, and any other value throws with a tag that shows
        ' which position rejected it.
        Dim numberOfPlayerstToComeBehindMe As Integer = PlayersManager.GetNRfolders()
        ' HoleRank is copied once so every comparison in this call sees the same number. Lower
        ' values are played more aggressively, so each test below reads "rank at or below a
        ' cut-off".
        Dim myHoleRank As Integer = HoleRank
        ' The preflop position of the current player drives the outer Select. This table knows
        ' only positions 1 and 2.
        Dim myPosition As Integer = PlayersManager.GetPositionPreFlop(CurrentHandState.GetCurrentPlayer)
        ' Only the sign of lRes matters in this table. Any value above 0 counts as a pair at
        ' position 2, whatever its size, while later tables also compare iPair with 7 and 9.
        Dim lRes As Integer = HasPair()

        ' Position 1 never folds here and position 2 can fold. Each position accepts a
        ' GetNRfolders value of 0 only.
        Select Case myPosition
            ' Position 1 accepts only a GetNRfolders value of 0; any other value throws with "
            ' fold: " and the value. Ranks below 35 raise and the rest call.
            Case Is = 1
                ' A GetNRfolders value of 0 is the only one this seat accepts. With any other
                ' value no decision is made, and the Else throws.
                If numberOfPlayerstToComeBehindMe = 0 Then
                    If myHoleRank < 35 Then
                        ' Raise bounds are 1.7 and 2.4. Position 2 below uses the same pair of
                        ' numbers, so both seats size their raises alike and differ only in which
                        ' ranks raise.
                        myD = MakeRaiseDecision(1.7, 2.4)
                    Else
                        ' Every rank from 35 upward reaches this call, however large, because
                        ' position 1 in this table has no fold branch.
                        myD = CheckOrCall()
                    End If
                Else
                    ' The tag is " fold: " with a space and a colon, unlike the " fol: " at
                    ' position 2. The message text therefore shows which position rejected the
                    ' value.
                    Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " fold: " & numberOfPlayerstToComeBehindMe.ToString)
                End If

            ' Position 2 is the only place in this table that computes myPaarUsopt and the only
            ' place that can fold.
            Case Is = 2
                ' myPaarUsopt is 300 divided by the ratio of big blind to small blind, never
                ' below 85. Blinds of 1:2 give 150, 1:3 give 100, and 1:4 give 75, which is
                ' lifted to 85. The floor takes over once the ratio passes about 3.5.
                Dim myPaarUsopt As Integer = Math.Max(Convert.ToInt32(300 / (CurrentHandState.GetBigBlind / CurrentHandState.GetSmallBlind)), 85)
                ' myPaarUsopt is computed before this test, so a rejected value still reads both
                ' blinds. At blinds of 1:2, rank 35 raises, an unpaired rank 100 calls because 100
                ' is at most 150, and an unpaired rank 151 folds.
                If numberOfPlayerstToComeBehindMe = 0 Then
                    ' Rank 35 or better raises, and any HasPair result above 0 also raises.
                    ' Ranks up to myPaarUsopt call, and worse folds. A pair ranked above 35
                    ' raises only because the pair test comes before the myPaarUsopt test.
                    If myHoleRank <= 35 Then
                        ' Ranks up to and including 35 raise at this seat. The inclusive test
                        ' means rank 35 raises here but only calls at position 1.
                        myD = MakeRaiseDecision(1.7, 2.4)
                    ElseIf lRes > 0 Then
                        ' Any positive lRes raises from this line, however poorly ranked the hand
                        ' is. Putting the myPaarUsopt test above this one would turn pairs beyond
                        ' that cut-off into folds.
                        myD = MakeRaiseDecision(1.7, 2.4)
                    ElseIf myHoleRank <= myPaarUsopt Then
                        ' Ranks from 36 to myPaarUsopt call when unpaired. At blinds of 1:3 that
                        ' range is 36 to 100.
                        myD = CheckOrCall()
                    Else
                        ' An unpaired rank beyond myPaarUsopt folds. At blinds of 1:4 the floor
                        ' holds myPaarUsopt at 85, so rank 86 folds.
                        myD = Fold()
                    End If
                Else
                    ' The tag is " fol: " with a colon, while the larger tables use " fol" with no
                    ' colon and no trailing space.
                    Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " fol: " & numberOfPlayerstToComeBehindMe.ToString)
                End If

            Case Else
                ' Any position other than 1 or 2 throws with " rel: " followed by the position
                ' number.
                Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " rel: " & myPosition.ToString)
        End Select

        Return myD
    End Function

    ''' <summary>
    ''' Two-opponent table, covering positions 1 to 3. Like every PreFlopNoRaise table, it reads
    ''' GetNRfolders again and switches on position, then on that value, and unlisted
    ''' combinations throw. Position 1 accepts only 0, and positions 2 and 3 accept 0 and 1.
    ''' Within a branch the tests run top down and the first match wins.
    ''' </summary>
    Private Function PreFlopNoRaise2Opps() As Decision
        ' The same layout is used in every larger table. Position drives the outer Select, and the
        ' GetNRfolders value drives the inner one.
        Dim myD As Decision
        ' This value is read independently of the one PreflopNobodyRaisedYet used to choose this
        ' table.
        Dim numberOfPlayerstToComeBehindMe As Integer = PlayersManager.GetNRfolders()
        Dim myHoleRank As Integer = HoleRank
        ' This table covers positions 1 to 3. A fourth position or higher throws with the " rpos"
        ' tag.
        Dim myPosition As Integer = PlayersManager.GetPositionPreFlop(CurrentHandState.GetCurrentPlayer)
        ' iSuited is only ever compared with fixed cut-offs such as 100, 26 or 12, so a smaller
        ' value passes more of them. At position 1 here, any value under 100 is enough to call
        ' beyond rank 81.
        Dim iSuited As Integer = HasGoodSuitedConnectors()
        ' iPair is used in two ways. A value above 0 counts as a pair, and a threshold of 7 or 9
        ' decides whether a pair ranked beyond 81 raises instead of calling.
        Dim iPair As Integer = HasPair()

        Select Case myPosition
            Case Is = 1
                ' Position 1 accepts only a GetNRfolders value of 0.
                If numberOfPlayerstToComeBehindMe = 0 Then
                    ' Ranks up to 22 raise with bounds 2.2 and 2.5, larger than the 1.7 and 2.4
                    ' used at the later positions of this table.
                    If myHoleRank <= 22 Then
                        myD = MakeRaiseDecision(2.2, 2.5)
                    ElseIf myHoleRank <= 81 Then
                        ' Ranks 23 to 81 call without any look at pairs or connectors.
                        myD = CheckOrCall()
                    ElseIf iPair >= 7 Then
                        ' This is reached only beyond rank 81. An iPair of 7 or more raises, so
                        ' rank 90 with iPair 8 raises while rank 90 with iPair 3 falls through to
                        ' the call test below.
                        myD = MakeRaiseDecision(2.2, 2.5)
                    ElseIf iSuited < 100 Or iPair > 0 Then
                        ' VB's Or evaluates both sides, which does no harm here because both are
                        ' plain locals. An unpaired rank 90 calls if iSuited is under 100 and
                        ' folds otherwise.
                        myD = CheckOrCall()
                    Else
                        ' A fold here needs a rank beyond 81, no pair at all, and an iSuited of
                        ' 100 or more.
                        myD = Fold()
                    End If
                Else
                    ' The tag " fol" has no trailing space, so a value of 1 produces the class
                    ' name followed by " fol1".
                    Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " fol" & numberOfPlayerstToComeBehindMe.ToString)
                End If


            ' Position 2 accepts GetNRfolders values 0 and 1, and it folds unpaired hands beyond
            ' myPaarUsopt with either value.
            Case Is = 2
                ' At blinds of 1:2, myPaarUsopt is 150, so every rank up to 150 calls at this
                ' seat.
                Dim myPaarUsopt As Integer = Math.Max(Convert.ToInt32(300 / (CurrentHandState.GetBigBlind / CurrentHandState.GetSmallBlind)), 85)
                ' Values of 2 or more reach the inner Case Else and throw.
                Select Case numberOfPlayerstToComeBehindMe
                    Case Is = 0
                        ' At a GetNRfolders value of 0, only ranks up to 9 raise. At 1, the
                        ' raise range widens to rank 35 plus any pair.
                        If myHoleRank <= 9 Then
                            ' With value 0 only ranks up to 9 raise, using bounds 1.7 and 2.4.
                            myD = MakeRaiseDecision(1.7, 2.4)
                        ElseIf myHoleRank <= myPaarUsopt Then
                            ' Ranks 10 to myPaarUsopt call. At blinds of 1:3 that is 10 to 100, so
                            ' rank 101 folds.
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    ' With value 1 the raise range grows from rank 9 to rank 35, and any pair
                    ' raises as well.
                    Case Is = 1
                        If myHoleRank <= 35 Then
                            ' Rank 35 raises here under the inclusive test.
                            myD = MakeRaiseDecision(1.7, 2.4)
                        ElseIf iPair > 0 Then
                            ' A pair beyond rank 35 raises whatever its rank, because this test
                            ' comes before the myPaarUsopt test.
                            myD = MakeRaiseDecision(1.7, 2.4)
                        ElseIf myHoleRank <= myPaarUsopt Then
                            ' An unpaired rank from 36 to myPaarUsopt calls.
                            myD = CheckOrCall()
                        Else
                            ' An unpaired rank beyond myPaarUsopt folds, as with value 0.
                            myD = Fold()
                        End If
                    Case Else
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " fol" & numberOfPlayerstToComeBehindMe.ToString)
                End Select

            ' The last position never folds; it either raises or calls.
            Case Is = 3
                ' Player is assigned only in the value-1 branch. With value 0 no other player is
                ' looked up.
                Dim Player As TablePlayer
                ' PlayerPosition holds the preflop position of the other caller, and it selects
                ' the raise cut-off used with value 1.
                Dim PlayerPosition As Integer

                ' Position 3 accepts GetNRfolders values 0 and 1.
                Select Case numberOfPlayerstToComeBehindMe
                    Case Is = 0
                        ' Ranks up to 12 raise with value 0. Every other rank calls, since this
                        ' seat has no fold branch.
                        If myHoleRank <= 12 Then
                            myD = MakeRaiseDecision(1.7, 2.4)
                        Else
                            ' Rank 13 and above call here whatever the pair or connector values.
                            myD = CheckOrCall()
                        End If
                    Case Is = 1
                        ' At a GetNRfolders value of 1, the other caller's preflop position
                        ' sets the raise cut-off: a caller in position 1 needs rank below 30,
                        ' and one in position 2 below 35. Any other position throws with "
                        ' rcall".
                        Player = PlayersManager.WhoCalledExceptMe(CurrentHandState.GetCurrentPlayer)
                        ' The caller's position must be 1 or 2, the other positions this table
                        ' handles. Any other number throws " rcall".
                        PlayerPosition = PlayersManager.GetPositionPreFlop(Player)
                        Select Case PlayerPosition
                            Case Is = 1
                                ' The test is strict here, so rank 30 calls rather than
                                ' raises.
                                If myHoleRank < 30 Then
                                    ' Against a caller in position 1, ranks 1 to 29 raise.
                                    myD = MakeRaiseDecision(1.7, 2.4)
                                Else
                                    myD = CheckOrCall()
                                End If
                            Case Is = 2
                                ' Against a caller in position 2 the cut-off rises to below 35.
                                ' Rank 32 therefore raises against a position-2 caller and calls
                                ' against a position-1 caller.
                                If myHoleRank < 35 Then
                                    myD = MakeRaiseDecision(1.7, 2.4)
                                Else
                                    ' Rank 35 and above call against a position-2 caller.
                                    myD = CheckOrCall()
                                End If

                            Case Else
                                ' The tag " rcall" is followed by the caller's position, so a
                                ' value such as 3 points at WhoCalledExceptMe rather than at this
                                ' seat.
                                Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " rcall" & PlayerPosition.ToString)
                        End Select

                    Case Else
                        ' A GetNRfolders value of 2 or more at position 3 throws with " fol".
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " fol" & numberOfPlayerstToComeBehindMe.ToString)
                End Select

            Case Else
                ' The tag " rpos" reports this seat's own position when it falls outside 1 to 3.
                Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " rpos" & myPosition.ToString)
        End Select

        Return myD
    End Function

    ''' <summary>
    ''' Three-opponent table, covering positions 1 to 4. Position p accepts GetNRfolders values
    ''' 0 to p - 1, and position 4 accepts 0 to 2. Position 3 folds beyond myPaarUsopt, and
    ''' position 4 never folds.
    ''' </summary>
    Private Function PreFlopNoRaise3Opps() As Decision
        ' As in every table, each accepted combination assigns myD, and every other one throws.
        Dim myD As Decision
        Dim numberOfPlayerstToComeBehindMe As Integer = PlayersManager.GetNRfolders()
        Dim myHoleRank As Integer = HoleRank
        ' This table covers positions 1 to 4.
        Dim myPosition As Integer = PlayersManager.GetPositionPreFlop(CurrentHandState.GetCurrentPlayer)
        ' iSuited is compared with 100 at positions 1 and 2. Unlike some larger tables, no tighter
        ' connector cut-off appears here.
        Dim iSuited As Integer = HasGoodSuitedConnectors()
        ' iPair thresholds of 9 and 7 appear at position 2, and the sign alone counts at position
        ' 3.
        Dim iPair As Integer = HasPair()

        Select Case myPosition


            Case Is = 1
                ' Position 1 accepts only a GetNRfolders value of 0.
                If numberOfPlayerstToComeBehindMe = 0 Then
                    ' Position 1 raises ranks up to 22 with the smaller bounds 1.7 and 2.2. The
                    ' two-opponent table used 2.2 and 2.5 at the same seat.
                    If myHoleRank <= 22 Then
                        myD = MakeRaiseDecision(1.7, 2.2)
                    ElseIf myHoleRank < 25 Then
                        ' The strict test means ranks 23 and 24 call outright. From 25 on, the
                        ' connector-or-pair test decides.
                        myD = CheckOrCall()
                    ElseIf iSuited < 100 Or iPair > 0 Then
                        ' Beyond rank 24, an iSuited under 100 or any pair calls. An unpaired rank
                        ' 40 with iSuited 100 folds.
                        myD = CheckOrCall()
                    Else
                        myD = Fold()
                    End If
                Else
                    ' Any value other than 0 at position 1 throws " fol".
                    Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " fol" & numberOfPlayerstToComeBehindMe.ToString)
                End If

            Case Is = 2
                ' Position 2 accepts values 0 and 1, and it raises beyond rank 81 only with a
                ' large enough pair.
                Select Case numberOfPlayerstToComeBehindMe
                    Case Is = 0
                        ' With value 0, position 2 raises only ranks up to 17. Value 1 below
                        ' widens that to 22.
                        If myHoleRank <= 17 Then
                            myD = MakeRaiseDecision(2.2, 2.5)
                        ElseIf myHoleRank <= 81 Then
                            ' Ranks 18 to 81 call with value 0.
                            myD = CheckOrCall()
                        ElseIf iPair >= 9 Then
                            ' With value 0, a pair beyond rank 81 raises only when iPair is 9 or
                            ' more.
                            myD = MakeRaiseDecision(2.2, 2.5)
                        ElseIf iPair > 0 Then
                            ' Any smaller pair calls. iSuited is not read in this branch, so an
                            ' unpaired hand beyond 81 folds whatever its connectors.
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 1
                        If myHoleRank <= 22 Then
                            ' With value 1, ranks up to 22 raise with bounds 2.2 and 2.5.
                            myD = MakeRaiseDecision(2.2, 2.5)
                        ElseIf myHoleRank <= 81 Then
                            myD = CheckOrCall()
                        ElseIf iPair >= 7 Then
                            ' With value 1 the pair threshold for raising beyond rank 81 drops
                            ' from 9 to 7.
                            myD = MakeRaiseDecision(2.2, 2.5)
                        ElseIf iSuited < 100 Or iPair > 0 Then
                            ' Connectors under 100 call again with value 1, unlike value 0.
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Else
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " fol" & numberOfPlayerstToComeBehindMe.ToString)
                End Select
            Case Is = 3
                ' At position 3, myPaarUsopt at blinds of 2:4 has the same ratio as 1:2 and gives
                ' 150. Only the ratio matters, not the size of the blinds.
                Dim myPaarUsopt As Integer = Math.Max(Convert.ToInt32(300 / (CurrentHandState.GetBigBlind / CurrentHandState.GetSmallBlind)), 85)
                ' Position 3 accepts values 0 to 2, and the raise cut-off grows with the value.
                Select Case numberOfPlayerstToComeBehindMe
                    Case Is = 0
                        ' The raise cut-off is 7 with value 0, 9 with value 1 and 35 with value 2.
                        ' Rank 8 calls with value 0 but raises with value 1.
                        If myHoleRank <= 7 Then
                            myD = MakeRaiseDecision(1.7, 2.4)
                        ElseIf myHoleRank <= myPaarUsopt Then
                            myD = CheckOrCall()
                        Else
                            ' With values 0 and 1, ranks beyond myPaarUsopt fold even when paired.
                            ' Only with value 2 does a pair raise regardless of rank.
                            myD = Fold()
                        End If

                    Case Is = 1
                        ' Value 1 moves the raise cut-off from 7 to 9, and the call range is still
                        ' bounded by myPaarUsopt.
                        If myHoleRank <= 9 Then
                            myD = MakeRaiseDecision(1.7, 2.4)
                        ElseIf myHoleRank <= myPaarUsopt Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 2
                        ' At the highest GetNRfolders value for this seat, the raise range
                        ' widens from rank 9 to rank 35 plus any pair.
                        If myHoleRank <= 35 Then
                            ' Rank 35 or better raises with value 2, using bounds 1.7 and 2.4.
                            myD = MakeRaiseDecision(1.7, 2.4)
                        ElseIf iPair > 0 Then
                            ' A pair raises from here whatever its rank, even one beyond
                            ' myPaarUsopt.
                            myD = MakeRaiseDecision(1.7, 2.4)
                        ElseIf myHoleRank <= myPaarUsopt Then
                            myD = CheckOrCall()
                        Else
                            ' Only unpaired ranks beyond myPaarUsopt fold with value 2.
                            myD = Fold()
                        End If
                    Case Else
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " fol" & numberOfPlayerstToComeBehindMe.ToString)
                End Select

            ' Position 4 accepts values 0 to 2 and has no fold branch.
            Case Is = 4
                Dim Player As TablePlayer
                Dim PlayerPosition As Integer
                Select Case numberOfPlayerstToComeBehindMe
                    Case Is = 0
                        ' Ranks up to 12 raise with value 0, and everything else calls.
                        If myHoleRank <= 12 Then
                            myD = MakeRaiseDecision(1.7, 2.4)
                        Else
                            myD = CheckOrCall()
                        End If
                    Case Is = 1
                        ' Value 1 uses the same cut-off of 12 as value 0.
                        If myHoleRank <= 12 Then
                            myD = MakeRaiseDecision(1.7, 2.4)
                        Else
                            myD = CheckOrCall()
                        End If
                    Case Is = 2
                        ' The caller in position 1, 2 or 3 sets the cut-off at below 23, 30 or
                        ' 35.
                        Player = PlayersManager.WhoCalledExceptMe(CurrentHandState.GetCurrentPlayer)
                        ' With value 2, the other caller's preflop position must be 1, 2 or 3. Any
                        ' other number throws " rcall".
                        PlayerPosition = PlayersManager.GetPositionPreFlop(Player)
                        Select Case PlayerPosition
                            Case Is = 1
                                ' Rank 25 calls against a position-1 caller because it is not
                                ' below 23, and it raises against callers in positions 2 and 3.
                                If myHoleRank < 23 Then
                                    myD = MakeRaiseDecision(1.7, 2.4)
                                Else
                                    myD = CheckOrCall()
                                End If
                            Case Is = 2
                                ' Rank 32 calls against callers in positions 1 and 2, and it
                                ' raises only against one in position 3.
                                If myHoleRank < 30 Then
                                    myD = MakeRaiseDecision(1.7, 2.4)
                                Else
                                    myD = CheckOrCall()
                                End If
                            Case Is = 3
                                If myHoleRank < 35 Then
                                    myD = MakeRaiseDecision(1.7, 2.4)
                                Else
                                    myD = CheckOrCall()
                                End If
                            Case Else
                                Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " rcall" & PlayerPosition.ToString)
                        End Select

                    Case Else
                        ' A value of 3 or more at position 4 throws " fol".
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " fol" & numberOfPlayerstToComeBehindMe.ToString)
                End Select

            Case Else
                ' A position outside 1 to 4 throws " rpos".
                Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " rpos" & myPosition.ToString)
        End Select

        Return myD
    End Function

    ''' <summary>
    ''' Four-opponent table, covering positions 1 to 5. Position 4 folds beyond myPaarUsopt, and
    ''' position 5 never folds.
    ''' </summary>
    Private Function PreFlopNoRaise4Opps() As Decision
        ' Every accepted position and value combination assigns myD.
        Dim myD As Decision
        Dim numberOfPlayerstToComeBehindMe As Integer = PlayersManager.GetNRfolders()
        Dim myHoleRank As Integer = HoleRank
        ' This table covers positions 1 to 5.
        Dim myPosition As Integer = PlayersManager.GetPositionPreFlop(CurrentHandState.GetCurrentPlayer)
        ' iSuited cut-offs in this table are 100 and 26, the latter at position 2 with value 0.
        Dim iSuited As Integer = HasGoodSuitedConnectors()
        Dim iPair As Integer = HasPair()

        Select Case myPosition
            Case Is = 1
                ' Position 1 accepts only a value of 0.
                If numberOfPlayerstToComeBehindMe = 0 Then
                    ' Position 1 sizes the raise by rank: ranks up to 6 raise 1.7 to 2.2,
                    ' ranks 7 to 11 raise 2.2 to 2.5, and ranks 12 to 22 raise 2.4 to 3.
                    If myHoleRank <= 6 Then
                        myD = MakeRaiseDecision(1.7, 2.2)
                    ElseIf myHoleRank <= 11 Then
                        myD = MakeRaiseDecision(2.2, 2.5)
                    ElseIf myHoleRank <= 22 Then
                        myD = MakeRaiseDecision(2.4, 3)
                    ElseIf myHoleRank < 25 Then
                        ' Ranks 23 and 24 call. Beyond 24, connectors or a pair decide.
                        myD = CheckOrCall()
                    ElseIf iSuited < 100 Or iPair > 0 Then
                        ' An unpaired rank 30 calls if iSuited is under 100 and folds at 100 or
                        ' more.
                        myD = CheckOrCall()
                    Else
                        myD = Fold()
                    End If
                Else
                    Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " fol" & numberOfPlayerstToComeBehindMe.ToString)
                End If


            Case Is = 2
                ' Position 2 accepts values 0 and 1.
                Select Case numberOfPlayerstToComeBehindMe
                    Case Is = 0
                        ' With value 0, position 2 raises ranks up to 19 with bounds 1.7 and 2.2,
                        ' and calls ranks 20 to 24.
                        If myHoleRank <= 19 Then
                            myD = MakeRaiseDecision(1.7, 2.2)
                        ElseIf myHoleRank < 25 Then
                            myD = CheckOrCall()
                        ElseIf iSuited <= 26 Or iPair > 0 Then
                            ' Beyond rank 24, value 0 needs an iSuited of 26 or less to call an
                            ' unpaired hand, while value 1 relaxes this to under 100. Rank 40 with
                            ' iSuited 30 folds with value 0 but calls with value 1.
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If

                    Case Is = 1
                        ' Value 1 raises ranks up to 22.
                        If myHoleRank <= 22 Then
                            myD = MakeRaiseDecision(1.7, 2.2)
                        ElseIf myHoleRank < 25 Then
                            myD = CheckOrCall()
                        ElseIf iSuited < 100 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If

                    Case Else
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " fol" & numberOfPlayerstToComeBehindMe.ToString)
                End Select

            Case Is = 3


                ' Position 3 accepts values 0 to 2, and it reuses the three-opponent table's
                ' position-2 pattern with one more value.
                Select Case numberOfPlayerstToComeBehindMe
                    Case Is = 0
                        ' The raise cut-off is 8, 17 and 22 for values 0, 1 and 2, all with bounds
                        ' 2.2 and 2.5.
                        If myHoleRank <= 8 Then
                            myD = MakeRaiseDecision(2.2, 2.5)
                        ElseIf myHoleRank <= 81 Then
                            ' Ranks up to 81 call in every branch of this position.
                            myD = CheckOrCall()
                        ElseIf iPair >= 9 Then
                            ' With value 0, a pair beyond 81 with iPair 9 or more raises.
                            ' Connectors under 100 or a smaller pair call.
                            myD = MakeRaiseDecision(2.2, 2.5)
                        ElseIf iSuited < 100 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 1
                        If myHoleRank <= 17 Then
                            ' With value 1, ranks 9 to 17 now raise instead of calling.
                            myD = MakeRaiseDecision(2.2, 2.5)
                        ElseIf myHoleRank <= 81 Then
                            myD = CheckOrCall()
                        ElseIf iPair >= 9 Then
                            myD = MakeRaiseDecision(2.2, 2.5)
                        ElseIf iPair > 0 Then
                            ' With value 1 iSuited is not consulted beyond rank 81. A pair below 9
                            ' calls, and an unpaired hand folds.
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 2
                        If myHoleRank <= 22 Then
                            myD = MakeRaiseDecision(2.2, 2.5)
                        ElseIf myHoleRank <= 81 Then
                            myD = CheckOrCall()
                        ElseIf iPair >= 7 Then
                            ' With value 2 the pair threshold drops to 7, and connectors under 100
                            ' call again.
                            myD = MakeRaiseDecision(2.2, 2.5)
                        ElseIf iSuited < 100 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Else
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " fol" & numberOfPlayerstToComeBehindMe.ToString)
                End Select

            Case Is = 4
                ' At position 4, myPaarUsopt bounds the call range with values 0 to 2 and the
                ' unpaired call range with value 3.
                Dim myPaarUsopt As Integer = Math.Max(Convert.ToInt32(300 / (CurrentHandState.GetBigBlind / CurrentHandState.GetSmallBlind)), 85)
                ' Position 4 accepts values 0 to 3.
                Select Case numberOfPlayerstToComeBehindMe
                    Case Is = 0
                        ' The raise cut-off is 6, 7, 9 and 35 for values 0 to 3. Rank 8 calls with
                        ' value 0 or 1 and raises with value 2.
                        If myHoleRank <= 6 Then
                            myD = MakeRaiseDecision(1.7, 2.4)
                        ElseIf myHoleRank <= myPaarUsopt Then
                            myD = CheckOrCall()
                        Else
                            ' With values 0 to 2 a pair gets no special treatment, so a paired
                            ' rank beyond myPaarUsopt folds.
                            myD = Fold()
                        End If
                    Case Is = 1
                        If myHoleRank <= 7 Then
                            myD = MakeRaiseDecision(1.7, 2.4)
                        ElseIf myHoleRank <= myPaarUsopt Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 2
                        If myHoleRank <= 9 Then
                            myD = MakeRaiseDecision(1.7, 2.4)
                        ElseIf myHoleRank <= myPaarUsopt Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 3
                        If myHoleRank <= 35 Then
                            ' With value 3, rank 35 or better raises.
                            myD = MakeRaiseDecision(1.7, 2.4)
                        ElseIf iPair > 0 Then
                            ' At blinds of 1:2, myPaarUsopt is 150. A pair ranked 200 raises here,
                            ' while an unpaired 200 folds.
                            myD = MakeRaiseDecision(1.7, 2.4)
                        ElseIf myHoleRank <= myPaarUsopt Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Else
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " fol" & numberOfPlayerstToComeBehindMe.ToString)
                End Select

            Case Is = 5
                Dim Player As TablePlayer
                Dim PlayerPosition As Integer
                ' Position 5 accepts values 0 to 3 and never folds.
                Select Case numberOfPlayerstToComeBehindMe
                    Case Is = 0
                        ' With a GetNRfolders value of 0, only ranks up to 6 raise, at the
                        ' larger 2.2 to 2.5 size. With 1 or 2, ranks up to 12 raise at 1.7 to
                        ' 2.4.
                        If myHoleRank <= 6 Then
                            myD = MakeRaiseDecision(2.2, 2.5)
                        Else
                            myD = CheckOrCall()
                        End If
                    Case Is = 1
                        ' With value 1, ranks 7 to 12 raise, while with value 0 they only call.
                        If myHoleRank <= 12 Then
                            myD = MakeRaiseDecision(1.7, 2.4)
                        Else
                            myD = CheckOrCall()
                        End If
                    Case Is = 2
                        If myHoleRank <= 12 Then
                            myD = MakeRaiseDecision(1.7, 2.4)
                        Else
                            myD = CheckOrCall()
                        End If
                    Case Is = 3
                        ' The caller in position 1 to 4 sets the cut-off at below 23, 23, 30
                        ' or 35.
                        Player = PlayersManager.WhoCalledExceptMe(CurrentHandState.GetCurrentPlayer)
                        ' With value 3 the caller's position must be 1 to 4. Any other number
                        ' throws " rcall".
                        PlayerPosition = PlayersManager.GetPositionPreFlop(Player)
                        Select Case PlayerPosition
                            Case Is = 1
                                ' Rank 26 calls against callers in positions 1 and 2, and it
                                ' raises against positions 3 and 4, because 26 is below both 30
                                ' and 35.
                                If myHoleRank < 23 Then
                                    myD = MakeRaiseDecision(1.7, 2.4)
                                Else
                                    myD = CheckOrCall()
                                End If
                            Case Is = 2
                                If myHoleRank < 23 Then
                                    myD = MakeRaiseDecision(1.7, 2.4)
                                Else
                                    myD = CheckOrCall()
                                End If
                            Case Is = 3
                                ' Against a position-3 caller, rank 29 raises and rank 30 calls.
                                If myHoleRank < 30 Then
                                    myD = MakeRaiseDecision(1.7, 2.4)
                                Else
                                    myD = CheckOrCall()
                                End If
                            Case Is = 4
                                ' Against a position-4 caller, ranks up to 34 raise.
                                If myHoleRank < 35 Then
                                    myD = MakeRaiseDecision(1.7, 2.4)
                                Else
                                    myD = CheckOrCall()
                                End If
                            Case Else
                                Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " rcall" & PlayerPosition.ToString)
                        End Select

                    Case Else
                        ' A value of 4 or more at position 5 throws " fol".
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " fol" & numberOfPlayerstToComeBehindMe.ToString)
                End Select

            Case Else
                ' A position outside 1 to 5 throws " rpos".
                Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " rpos" & myPosition.ToString)
        End Select

        Return myD
    End Function

    ''' <summary>
    ''' Five-opponent table, covering positions 1 to 6. Position 5 folds beyond myPaarUsopt, and
    ''' position 6 never folds.
    ''' </summary>
    Private Function PreFlopNoRaise5Opps() As Decision
        ' myD is assigned on every accepted path of this table.
        Dim myD As Decision
        Dim numberOfPlayerstToComeBehindMe As Integer = PlayersManager.GetNRfolders()
        Dim myHoleRank As Integer = HoleRank
        ' This table covers positions 1 to 6.
        Dim myPosition As Integer = PlayersManager.GetPositionPreFlop(CurrentHandState.GetCurrentPlayer)
        ' iSuited cut-offs here range from 12 to 100, depending on position and value.
        Dim iSuited As Integer = HasGoodSuitedConnectors()
        Dim iPair As Integer = HasPair()

        Select Case myPosition
            Case Is = 1
                ' Position 1 accepts only a value of 0.
                If numberOfPlayerstToComeBehindMe = 0 Then
                    ' At position 1 the raise sizes change by rank. Ranks up to 5 use 1.7 to 2.2,
                    ' rank 6 alone uses 2.4 to 3, ranks 7 to 11 use 1.7 to 2.4, and ranks 12 to 14
                    ' use 2.2 to 3.
                    If myHoleRank <= 5 Then
                        myD = MakeRaiseDecision(1.7, 2.2)
                    ElseIf myHoleRank = 6 Then
                        ' Only rank 6 takes these bounds, through the equality test above. Ranks 5
                        ' and 7 use smaller ones.
                        myD = MakeRaiseDecision(2.4, 3)
                    ElseIf myHoleRank <= 11 Then
                        myD = MakeRaiseDecision(1.7, 2.4)
                    ElseIf myHoleRank <= 14 Then
                        myD = MakeRaiseDecision(2.2, 3)
                    ElseIf myHoleRank < 25 Then
                        ' Ranks 15 to 24 call.
                        myD = CheckOrCall()
                    ElseIf iSuited <= 23 Or iPair > 0 Then
                        ' Beyond rank 24, an unpaired rank 30 with iSuited 23 calls, while the
                        ' same hand with iSuited 24 folds.
                        myD = CheckOrCall()
                    Else
                        myD = Fold()
                    End If
                Else
                    Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " fol" & numberOfPlayerstToComeBehindMe.ToString)
                End If


            Case Is = 2


                ' Position 2 accepts values 0 and 1.
                Select Case numberOfPlayerstToComeBehindMe
                    Case Is = 0
                        ' With value 0, position 2 raises only ranks up to 8 and calls ranks 9 to
                        ' 14.
                        If myHoleRank <= 8 Then
                            myD = MakeRaiseDecision(1.7, 2.2)
                        ElseIf myHoleRank < 15 Then
                            myD = CheckOrCall()
                        ElseIf iSuited <= 19 Or iPair > 0 Then
                            ' With value 0, an unpaired hand beyond rank 14 needs an iSuited of 19
                            ' or less to call.
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 1


                        If myHoleRank <= 6 Then
                            ' With value 1, position 2 raises in three size bands up to rank 22:
                            ' up to 6 with 1.7 to 2.2, 7 to 11 with 2.2 to 2.5, and 12 to 22 with
                            ' 2.4 to 3.
                            myD = MakeRaiseDecision(1.7, 2.2)
                        ElseIf myHoleRank <= 11 Then
                            myD = MakeRaiseDecision(2.2, 2.5)
                        ElseIf myHoleRank <= 22 Then
                            myD = MakeRaiseDecision(2.4, 3)
                        ElseIf myHoleRank < 25 Then
                            myD = CheckOrCall()
                        ElseIf iSuited < 100 Or iPair > 0 Then
                            ' With value 1 the connector cut-off relaxes to under 100.
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Else
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " fol" & numberOfPlayerstToComeBehindMe.ToString)
                End Select

            Case Is = 3

                ' Position 3 accepts values 0 to 2.
                Select Case numberOfPlayerstToComeBehindMe
                    Case Is = 0
                        If myHoleRank <= 18 Then
                            ' The raise cut-off here is 18, 19 and 22 for values 0 to 2, all with
                            ' bounds 1.7 and 2.2.
                            myD = MakeRaiseDecision(1.7, 2.2)
                        ElseIf myHoleRank < 22 Then
                            ' Ranks 19 to 21 call. From rank 22 on, only an iSuited of 12 or
                            ' less or a pair calls.
                            myD = CheckOrCall()
                        ElseIf iSuited <= 12 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 1
                        If myHoleRank <= 19 Then
                            ' With value 1, ranks up to 19 raise.
                            myD = MakeRaiseDecision(1.7, 2.2)
                        ElseIf myHoleRank < 25 Then
                            myD = CheckOrCall()
                        ElseIf iSuited <= 26 Or iPair > 0 Then
                            ' With value 1, ranks 20 to 24 call. Beyond that, an iSuited of 26 or
                            ' less or a pair calls.
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 2
                        If myHoleRank <= 22 Then
                            ' With value 2, ranks up to 22 raise, and beyond 24 connectors under
                            ' 100 call.
                            myD = MakeRaiseDecision(1.7, 2.2)
                        ElseIf myHoleRank < 25 Then
                            myD = CheckOrCall()
                        ElseIf iSuited < 100 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Else
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " fol" & numberOfPlayerstToComeBehindMe.ToString)
                End Select

            Case Is = 4
                ' Position 4 accepts values 0 to 3.
                Select Case numberOfPlayerstToComeBehindMe
                    Case Is = 0
                        If myHoleRank <= 8 Then
                            ' Values 0 and 1 are identical here. Ranks up to 8 raise, ranks up to
                            ' 81 call, a pair of 9 or more beyond 81 raises, and connectors or a
                            ' smaller pair call.
                            myD = MakeRaiseDecision(2.2, 2.5)
                        ElseIf myHoleRank <= 81 Then
                            myD = CheckOrCall()
                        ElseIf iPair >= 9 Then
                            myD = MakeRaiseDecision(2.2, 2.5)
                        ElseIf iSuited < 100 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 1
                        If myHoleRank <= 8 Then
                            myD = MakeRaiseDecision(2.2, 2.5)
                        ElseIf myHoleRank <= 81 Then
                            myD = CheckOrCall()
                        ElseIf iPair >= 9 Then
                            myD = MakeRaiseDecision(2.2, 2.5)
                        ElseIf iSuited < 100 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 2
                        If myHoleRank <= 17 Then
                            ' With value 2 the raise cut-off rises to 17. Beyond 81, iSuited is
                            ' not read, so only a pair can avoid folding.
                            myD = MakeRaiseDecision(2.2, 2.5)
                        ElseIf myHoleRank <= 81 Then
                            myD = CheckOrCall()
                        ElseIf iPair >= 9 Then
                            myD = MakeRaiseDecision(2.2, 2.5)
                        ElseIf iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 3
                        If myHoleRank <= 22 Then
                            ' With value 3, ranks up to 22 raise, and beyond 81 a pair of 7 or
                            ' more raises.
                            myD = MakeRaiseDecision(2.2, 2.5)
                        ElseIf myHoleRank <= 81 Then
                            myD = CheckOrCall()
                        ElseIf iPair >= 7 Then
                            myD = MakeRaiseDecision(2.2, 2.5)
                        ElseIf iSuited < 100 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Else
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " fol" & numberOfPlayerstToComeBehindMe.ToString)
                End Select

            Case Is = 5
                ' Position 5 uses myPaarUsopt and accepts values 0 to 4.
                Dim myPaarUsopt As Integer = Math.Max(Convert.ToInt32(300 / (CurrentHandState.GetBigBlind / CurrentHandState.GetSmallBlind)), 85)
                ' The raise cut-off is 6, 6, 7, 9 and 35 for values 0 to 4.
                Select Case numberOfPlayerstToComeBehindMe
                    Case Is = 0
                        If myHoleRank <= 6 Then
                            ' With value 0 the raise uses bounds 2.2 and 2.5. With value 1 it uses
                            ' 1.7 and 2.4 at the same cut-off of 6.
                            myD = MakeRaiseDecision(2.2, 2.5)
                        ElseIf myHoleRank <= myPaarUsopt Then
                            ' With values 0 to 3, ranks above the raise cut-off call up to
                            ' myPaarUsopt and fold beyond it, whether paired or not.
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 1
                        If myHoleRank <= 6 Then
                            myD = MakeRaiseDecision(1.7, 2.4)
                        ElseIf myHoleRank <= myPaarUsopt Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 2
                        If myHoleRank <= 7 Then
                            myD = MakeRaiseDecision(1.7, 2.4)
                        ElseIf myHoleRank <= myPaarUsopt Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 3
                        If myHoleRank <= 9 Then
                            myD = MakeRaiseDecision(1.7, 2.4)
                        ElseIf myHoleRank <= myPaarUsopt Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 4
                        If myHoleRank <= 35 Then
                            ' With value 4, rank 35 or better raises, and so does any pair below.
                            myD = MakeRaiseDecision(1.7, 2.4)
                        ElseIf iPair > 0 Then
                            myD = MakeRaiseDecision(1.7, 2.4)
                        ElseIf myHoleRank <= myPaarUsopt Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Else
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " fol" & numberOfPlayerstToComeBehindMe.ToString)
                End Select

            Case Is = 6
                Dim Player As TablePlayer
                Dim PlayerPosition As Integer
                ' Position 6 accepts values 0 to 4 and never folds.
                Select Case numberOfPlayerstToComeBehindMe
                    Case Is = 0
                        ' Ranks up to 6 raise with values 0 and 1, using bounds 2.2 and 2.5.
                        ' Values 2 and 3 widen the cut-off to 12, using 1.7 and 2.4.
                        If myHoleRank <= 6 Then
                            myD = MakeRaiseDecision(2.2, 2.5)
                        Else
                            myD = CheckOrCall()
                        End If
                    Case Is = 1
                        If myHoleRank <= 6 Then
                            myD = MakeRaiseDecision(2.2, 2.5)
                        Else
                            myD = CheckOrCall()
                        End If
                    Case Is = 2
                        If myHoleRank <= 12 Then
                            myD = MakeRaiseDecision(1.7, 2.4)
                        Else
                            myD = CheckOrCall()
                        End If
                    Case Is = 3
                        If myHoleRank <= 12 Then
                            myD = MakeRaiseDecision(1.7, 2.4)
                        Else
                            myD = CheckOrCall()
                        End If
                    Case Is = 4
                        ' The caller in position 1 to 5 sets the cut-off at below 15, 23, 23,
                        ' 30 or 35.
                        Player = PlayersManager.WhoCalledExceptMe(CurrentHandState.GetCurrentPlayer)
                        ' With value 4 the caller's position must be 1 to 5. Any other number
                        ' throws " rcall".
                        PlayerPosition = PlayersManager.GetPositionPreFlop(Player)
                        Select Case PlayerPosition
                            Case Is = 1
                                ' Rank 14 raises against a caller in any of positions 1 to 5. Rank
                                ' 20 calls against position 1 and raises against 2 to 5. Rank 28
                                ' calls against 1 to 3 and raises against 4 and 5.
                                If myHoleRank < 15 Then
                                    myD = MakeRaiseDecision(1.7, 2.4)
                                Else
                                    myD = CheckOrCall()
                                End If
                            Case Is = 2
                                If myHoleRank < 23 Then
                                    myD = MakeRaiseDecision(1.7, 2.4)
                                Else
                                    myD = CheckOrCall()
                                End If
                            Case Is = 3
                                If myHoleRank < 23 Then
                                    myD = MakeRaiseDecision(1.7, 2.4)
                                Else
                                    myD = CheckOrCall()
                                End If
                            Case Is = 4
                                If myHoleRank < 30 Then
                                    myD = MakeRaiseDecision(1.7, 2.4)
                                Else
                                    myD = CheckOrCall()
                                End If
                            Case Is = 5
                                If myHoleRank < 35 Then
                                    myD = MakeRaiseDecision(1.7, 2.4)
                                Else
                                    myD = CheckOrCall()
                                End If
                            Case Else
                                Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " rcall" & PlayerPosition.ToString)
                        End Select

                    Case Else
                        ' A value of 5 or more at position 6 throws " fol".
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " fol" & numberOfPlayerstToComeBehindMe.ToString)
                End Select

            Case Else
                ' A position outside 1 to 6 throws " rpos".
                Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " rpos" & myPosition.ToString)
        End Select

        Return myD
    End Function

    ''' <summary>
    ''' Six-opponent table, covering positions 1 to 7. Position 6 folds beyond myPaarUsopt, and
    ''' position 7 never folds.
    ''' </summary>
    Private Function PreFlopNoRaise6Opps() As Decision
        ' myD is assigned on every accepted path of this table.
        Dim myD As Decision
        Dim numberOfPlayerstToComeBehindMe As Integer = PlayersManager.GetNRfolders()
        Dim myHoleRank As Integer = HoleRank
        ' This table covers positions 1 to 7.
        Dim myPosition As Integer = PlayersManager.GetPositionPreFlop(CurrentHandState.GetCurrentPlayer)
        Dim iSuited As Integer = HasGoodSuitedConnectors()
        Dim iPair As Integer = HasPair()

        Select Case myPosition
            Case Is = 1
                ' Position 1 accepts only a value of 0.
                If numberOfPlayerstToComeBehindMe = 0 Then
                    ' At position 1, ranks up to 4 raise 2.2 to 3, ranks 5 and 6 raise 1.7 to
                    ' 2.2, and ranks 7 to 12 raise 2.2 to 3 again. Ranks 13 and 14 call, and
                    ' after that only an iSuited of 21 or less or a pair calls.
                    If myHoleRank <= 4 Then
                        myD = MakeRaiseDecision(2.2, 3)
                    ElseIf myHoleRank <= 6 Then
                        myD = MakeRaiseDecision(1.7, 2.2)
                    ElseIf myHoleRank <= 12 Then
                        myD = MakeRaiseDecision(2.2, 3)
                    ElseIf myHoleRank < 15 Then
                        myD = CheckOrCall()
                    ElseIf iSuited <= 21 Or iPair > 0 Then
                        ' An unpaired rank 20 calls with iSuited 21 and folds with 22.
                        myD = CheckOrCall()
                    Else
                        myD = Fold()
                    End If
                Else
                    Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " fol" & numberOfPlayerstToComeBehindMe.ToString)
                End If


            Case Is = 2

                ' Position 2 accepts values 0 and 1.
                Select Case numberOfPlayerstToComeBehindMe
                    Case Is = 0
                        ' Values 0 and 1 at position 2 behave the same. Both repeat position 1 of
                        ' the five-opponent table: rank-6 bounds of 2.4 to 3, the 12 to 14 band,
                        ' and iSuited 23 or less beyond rank 24.
                        If myHoleRank <= 5 Then
                            myD = MakeRaiseDecision(1.7, 2.2)
                        ElseIf myHoleRank = 6 Then
                            myD = MakeRaiseDecision(2.4, 3)
                        ElseIf myHoleRank <= 11 Then
                            myD = MakeRaiseDecision(1.7, 2.4)
                        ElseIf myHoleRank <= 14 Then
                            myD = MakeRaiseDecision(2.2, 3)
                        ElseIf myHoleRank < 25 Then
                            myD = CheckOrCall()
                        ElseIf iSuited <= 23 Or iPair > 0 Then
                            ' Beyond rank 24, an iSuited of 23 or less or a pair calls.
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 1
                        If myHoleRank <= 5 Then
                            myD = MakeRaiseDecision(1.7, 2.2)
                        ElseIf myHoleRank = 6 Then
                            myD = MakeRaiseDecision(2.4, 3)
                        ElseIf myHoleRank <= 11 Then
                            myD = MakeRaiseDecision(1.7, 2.4)
                        ElseIf myHoleRank <= 14 Then
                            myD = MakeRaiseDecision(2.2, 3)
                        ElseIf myHoleRank < 25 Then
                            myD = CheckOrCall()
                        ElseIf iSuited <= 23 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Else
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " fol" & numberOfPlayerstToComeBehindMe.ToString)
                End Select

            Case Is = 3


                ' Position 3 accepts values 0 to 2.
                Select Case numberOfPlayerstToComeBehindMe
                    Case Is = 0
                        ' With value 0, ranks up to 6 raise and ranks 7 to 9 call. Beyond that, an
                        ' iSuited of 20 or less or a pair calls.
                        If myHoleRank <= 6 Then
                            myD = MakeRaiseDecision(1.7, 2.2)
                        ElseIf myHoleRank < 10 Then
                            myD = CheckOrCall()
                        ElseIf iSuited <= 20 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 1
                        ' With value 1, ranks up to 8 raise and 9 to 14 call. Beyond that, an
                        ' iSuited of 19 or less or a pair calls.
                        If myHoleRank <= 8 Then
                            myD = MakeRaiseDecision(1.7, 2.2)
                        ElseIf myHoleRank < 15 Then
                            myD = CheckOrCall()
                        ElseIf iSuited <= 19 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 2


                        ' With value 2 the three raise bands reach rank 22, and beyond 24
                        ' connectors under 100 call.
                        If myHoleRank <= 6 Then
                            myD = MakeRaiseDecision(1.7, 2.2)
                        ElseIf myHoleRank <= 11 Then
                            myD = MakeRaiseDecision(2.2, 2.5)
                        ElseIf myHoleRank <= 22 Then
                            myD = MakeRaiseDecision(2.4, 3)
                        ElseIf myHoleRank < 25 Then
                            myD = CheckOrCall()
                        ElseIf iSuited < 100 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Else
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " fol" & numberOfPlayerstToComeBehindMe.ToString)
                End Select

            Case Is = 4

                ' Position 4 accepts values 0 to 3.
                Select Case numberOfPlayerstToComeBehindMe
                    Case Is = 0
                        ' Values 0 and 1 are identical. Ranks up to 18 raise and ranks 19 to 21
                        ' call. Beyond that, an iSuited of 12 or less or a pair calls.
                        If myHoleRank <= 18 Then
                            myD = MakeRaiseDecision(1.7, 2.2)
                        ElseIf myHoleRank < 22 Then
                            myD = CheckOrCall()
                        ElseIf iSuited <= 12 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 1
                        If myHoleRank <= 18 Then
                            myD = MakeRaiseDecision(1.7, 2.2)
                        ElseIf myHoleRank < 22 Then
                            myD = CheckOrCall()
                        ElseIf iSuited <= 12 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 2
                        ' With value 2 the raise cut-off is 19, and the connector cut-off beyond
                        ' rank 24 is 26.
                        If myHoleRank <= 19 Then
                            myD = MakeRaiseDecision(1.7, 2.2)
                        ElseIf myHoleRank < 25 Then
                            myD = CheckOrCall()
                        ElseIf iSuited <= 26 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 3
                        ' With value 3, ranks up to 22 raise, and connectors under 100 call beyond
                        ' rank 24.
                        If myHoleRank <= 22 Then
                            myD = MakeRaiseDecision(1.7, 2.2)
                        ElseIf myHoleRank < 25 Then
                            myD = CheckOrCall()
                        ElseIf iSuited < 100 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Else
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " fol" & numberOfPlayerstToComeBehindMe.ToString)
                End Select

            Case Is = 5
                ' Position 5 accepts values 0 to 4.
                Select Case numberOfPlayerstToComeBehindMe
                    Case Is = 0
                        ' At a GetNRfolders value of 0, only ranks up to 4 raise, and every
                        ' rank up to 81 calls. Beyond 81 there is no pair raise; an iSuited
                        ' below 100 or a pair just calls.
                        If myHoleRank <= 4 Then
                            myD = MakeRaiseDecision(2.2, 2.5)
                        ElseIf myHoleRank <= 81 Then
                            myD = CheckOrCall()
                        ElseIf iSuited < 100 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 1
                        If myHoleRank <= 8 Then
                            ' Values 1 and 2 are identical. Ranks up to 8 raise, and a pair of 9
                            ' or more beyond 81 raises.
                            myD = MakeRaiseDecision(2.2, 2.5)
                        ElseIf myHoleRank <= 81 Then
                            myD = CheckOrCall()
                        ElseIf iPair >= 9 Then
                            myD = MakeRaiseDecision(2.2, 2.5)
                        ElseIf iSuited < 100 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 2
                        If myHoleRank <= 8 Then
                            myD = MakeRaiseDecision(2.2, 2.5)
                        ElseIf myHoleRank <= 81 Then
                            myD = CheckOrCall()
                        ElseIf iPair >= 9 Then
                            myD = MakeRaiseDecision(2.2, 2.5)
                        ElseIf iSuited < 100 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 3
                        If myHoleRank <= 17 Then
                            ' With value 3, ranks up to 17 raise. Beyond 81 iSuited is not read,
                            ' so an unpaired hand folds.
                            myD = MakeRaiseDecision(2.2, 2.5)
                        ElseIf myHoleRank <= 81 Then
                            myD = CheckOrCall()
                        ElseIf iPair >= 9 Then
                            myD = MakeRaiseDecision(2.2, 2.5)
                        ElseIf iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 4
                        If myHoleRank <= 17 Then
                            ' With value 4, ranks up to 17 still raise, the pair threshold drops
                            ' to 7, and connectors under 100 call again.
                            myD = MakeRaiseDecision(2.2, 2.5)
                        ElseIf myHoleRank <= 81 Then
                            myD = CheckOrCall()
                        ElseIf iPair >= 7 Then
                            myD = MakeRaiseDecision(2.2, 2.5)
                        ElseIf iSuited < 100 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Else
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " fol" & numberOfPlayerstToComeBehindMe.ToString)
                End Select

            Case Is = 6
                ' Position 6 uses myPaarUsopt and accepts values 0 to 5.
                Dim myPaarUsopt As Integer = Math.Max(Convert.ToInt32(300 / (CurrentHandState.GetBigBlind / CurrentHandState.GetSmallBlind)), 85)
                Select Case numberOfPlayerstToComeBehindMe
                    Case Is = 0
                        ' The raise cut-off is 5, 6, 6, 7, 9 and 35 for values 0 to 5. Bounds of
                        ' 2.2 and 2.5 apply with values 0 and 1, and 1.7 and 2.4 from value 2.
                        If myHoleRank <= 5 Then
                            myD = MakeRaiseDecision(2.2, 2.5)
                        ElseIf myHoleRank <= myPaarUsopt Then
                            ' Unpaired and paired hands alike fold beyond myPaarUsopt with values
                            ' 0 to 4.
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 1
                        If myHoleRank <= 6 Then
                            myD = MakeRaiseDecision(2.2, 2.5)
                        ElseIf myHoleRank <= myPaarUsopt Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 2
                        If myHoleRank <= 6 Then
                            myD = MakeRaiseDecision(1.7, 2.4)
                        ElseIf myHoleRank <= myPaarUsopt Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 3
                        If myHoleRank <= 7 Then
                            myD = MakeRaiseDecision(1.7, 2.4)
                        ElseIf myHoleRank <= myPaarUsopt Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 4
                        If myHoleRank <= 9 Then
                            myD = MakeRaiseDecision(1.7, 2.4)
                        ElseIf myHoleRank <= myPaarUsopt Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 5
                        If myHoleRank <= 35 Then
                            ' With value 5, rank 35 or better raises, and any pair raises too.
                            myD = MakeRaiseDecision(1.7, 2.4)
                        ElseIf iPair > 0 Then
                            myD = MakeRaiseDecision(1.7, 2.4)
                        ElseIf myHoleRank <= myPaarUsopt Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Else
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " fol" & numberOfPlayerstToComeBehindMe.ToString)
                End Select

            Case Is = 7
                Dim Player As TablePlayer
                Dim PlayerPosition As Integer
                ' Position 7 accepts values 0 to 5 and never folds.
                Select Case numberOfPlayerstToComeBehindMe
                    Case Is = 0
                        ' Ranks up to 6 raise with values 0 to 2, using bounds 2.2 and 2.5. Values
                        ' 3 and 4 widen the cut-off to 12, using 1.7 and 2.4.
                        If myHoleRank <= 6 Then
                            myD = MakeRaiseDecision(2.2, 2.5)
                        Else
                            myD = CheckOrCall()
                        End If
                    Case Is = 1
                        If myHoleRank <= 6 Then
                            myD = MakeRaiseDecision(2.2, 2.5)
                        Else
                            myD = CheckOrCall()
                        End If
                    Case Is = 2
                        If myHoleRank <= 6 Then
                            myD = MakeRaiseDecision(2.2, 2.5)
                        Else
                            myD = CheckOrCall()
                        End If
                    Case Is = 3
                        If myHoleRank <= 12 Then
                            myD = MakeRaiseDecision(1.7, 2.4)
                        Else
                            myD = CheckOrCall()
                        End If
                    Case Is = 4
                        If myHoleRank <= 12 Then
                            myD = MakeRaiseDecision(1.7, 2.4)
                        Else
                            myD = CheckOrCall()
                        End If
                    Case Is = 5
                        ' The caller in position 1 to 6 sets the cut-off at below 13, 15, 23,
                        ' 23, 30 or 35.
                        Player = PlayersManager.WhoCalledExceptMe(CurrentHandState.GetCurrentPlayer)
                        ' With value 5 the caller's position must be 1 to 6. Any other number
                        ' throws " rcall".
                        PlayerPosition = PlayersManager.GetPositionPreFlop(Player)
                        Select Case PlayerPosition
                            Case Is = 1
                                ' Rank 14 calls against a position-1 caller because it is not
                                ' below 13, and it raises against callers in positions 2 to 6.
                                If myHoleRank < 13 Then
                                    myD = MakeRaiseDecision(1.7, 2.4)
                                Else
                                    myD = CheckOrCall()
                                End If
                            Case Is = 2
                                If myHoleRank < 15 Then
                                    myD = MakeRaiseDecision(1.7, 2.4)
                                Else
                                    myD = CheckOrCall()
                                End If
                            Case Is = 3
                                If myHoleRank < 23 Then
                                    myD = MakeRaiseDecision(1.7, 2.4)
                                Else
                                    myD = CheckOrCall()
                                End If
                            Case Is = 4
                                If myHoleRank < 23 Then
                                    myD = MakeRaiseDecision(1.7, 2.4)
                                Else
                                    myD = CheckOrCall()
                                End If
                            Case Is = 5
                                ' Against a position-5 caller, rank 29 raises and rank 30 calls.
                                If myHoleRank < 30 Then
                                    myD = MakeRaiseDecision(1.7, 2.4)
                                Else
                                    myD = CheckOrCall()
                                End If
                            Case Is = 6
                                If myHoleRank < 35 Then
                                    myD = MakeRaiseDecision(1.7, 2.4)
                                Else
                                    myD = CheckOrCall()
                                End If
                            Case Else
                                Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " rcall" & PlayerPosition.ToString)
                        End Select

                    Case Else
                        ' A value of 6 or more at position 7 throws " fol".
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " fol" & numberOfPlayerstToComeBehindMe.ToString)
                End Select

            Case Else
                ' A position outside 1 to 7 throws " rpos".
                Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " rpos" & myPosition.ToString)
        End Select

        Return myD

    End Function

    ''' <summary>
    ''' Seven-opponent table, covering positions 1 to 8. Position 7 folds beyond myPaarUsopt,
    ''' and position 8 never folds.
    ''' </summary>
    Private Function PreFlopNoRaise7Opps() As Decision
        ' myD is assigned on every accepted path of this table.
        Dim myD As Decision
        Dim numberOfPlayerstToComeBehindMe As Integer = PlayersManager.GetNRfolders()
        Dim myHoleRank As Integer = HoleRank
        ' This table covers positions 1 to 8.
        Dim myPosition As Integer = PlayersManager.GetPositionPreFlop(CurrentHandState.GetCurrentPlayer)
        Dim iSuited As Integer = HasGoodSuitedConnectors()
        Dim iPair As Integer = HasPair()

        Select Case myPosition
            Case Is = 1

                ' Position 1 accepts only a value of 0.
                If numberOfPlayerstToComeBehindMe = 0 Then
                    ' Position 1 raises in three bands: ranks up to 4 with 2.4 to 3, ranks 5 to 7
                    ' with 2 to 2.5, and ranks 8 to 12 with 2.4 to 3 again.
                    If myHoleRank <= 4 Then
                        myD = MakeRaiseDecision(2.4, 3)
                    ElseIf myHoleRank <= 7 Then
                        myD = MakeRaiseDecision(2, 2.5)
                    ElseIf myHoleRank <= 12 Then
                        myD = MakeRaiseDecision(2.4, 3)
                    ElseIf myHoleRank < 15 Then
                        ' Ranks 13 and 14 call.
                        myD = CheckOrCall()
                    ElseIf iSuited <= 19 Or iPair > 0 Then
                        ' Beyond rank 14, an iSuited of 19 or less or a pair calls. An unpaired
                        ' rank 20 with iSuited 20 folds.
                        myD = CheckOrCall()
                    Else
                        myD = Fold()
                    End If
                Else
                    Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " fol" & numberOfPlayerstToComeBehindMe.ToString)
                End If


            Case Is = 2
                ' Position 2 accepts values 0 and 1.
                Select Case numberOfPlayerstToComeBehindMe
                    Case Is = 0
                        ' Ranks 5 and 6 call while ranks 7 to 9 raise. The ranges are tested
                        ' in order, so moving one test changes which ranks raise.
                        If myHoleRank <= 4 Then
                            myD = MakeRaiseDecision(2.2, 3)
                        ElseIf myHoleRank <= 6 Then
                            myD = CheckOrCall()
                        ElseIf myHoleRank <= 9 Then
                            myD = MakeRaiseDecision(2.2, 3)
                        ElseIf myHoleRank < 15 Then
                            myD = CheckOrCall()
                        ElseIf iSuited <= 19 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 1
                        If myHoleRank <= 4 Then
                            ' With value 1, ranks 5 and 6 raise with 1.7 to 2.2 instead of
                            ' calling, and the third band reaches rank 12.
                            myD = MakeRaiseDecision(2.2, 3)
                        ElseIf myHoleRank <= 6 Then
                            myD = MakeRaiseDecision(1.7, 2.2)
                        ElseIf myHoleRank <= 12 Then
                            myD = MakeRaiseDecision(2.2, 3)
                        ElseIf myHoleRank < 15 Then
                            myD = CheckOrCall()
                        ElseIf iSuited <= 21 Or iPair > 0 Then
                            ' With value 1 the connector cut-off beyond rank 14 is 21. With value
                            ' 0 it is 19.
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Else
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " fol" & numberOfPlayerstToComeBehindMe.ToString)
                End Select

            Case Is = 3

                ' Position 3 accepts values 0 to 2.
                Select Case numberOfPlayerstToComeBehindMe
                    Case Is = 0
                        ' With value 0, ranks up to 5 raise with 1.7 to 2.2, rank 6 with 2.4 to 3,
                        ' and ranks 7 to 11 with 1.7 to 2.4. There is no 12 to 14 band, so ranks
                        ' 12 to 24 call.
                        If myHoleRank <= 5 Then
                            myD = MakeRaiseDecision(1.7, 2.2)
                        ElseIf myHoleRank = 6 Then
                            myD = MakeRaiseDecision(2.4, 3)
                        ElseIf myHoleRank <= 11 Then
                            myD = MakeRaiseDecision(1.7, 2.4)
                        ElseIf myHoleRank < 25 Then
                            myD = CheckOrCall()
                        ElseIf iSuited <= 19 Or iPair > 0 Then
                            ' Beyond rank 24 with value 0, an iSuited of 19 or less or a pair
                            ' calls.
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 1
                        If myHoleRank <= 5 Then
                            myD = MakeRaiseDecision(1.7, 2.2)
                        ElseIf myHoleRank = 6 Then
                            myD = MakeRaiseDecision(2.4, 3)
                        ElseIf myHoleRank <= 11 Then
                            myD = MakeRaiseDecision(1.7, 2.4)
                        ElseIf myHoleRank <= 14 Then
                            ' Values 1 and 2 add a raise band for ranks 12 to 14 with 2.2 to 3.
                            ' Their connector cut-off beyond 24 becomes 23.
                            myD = MakeRaiseDecision(2.2, 3)
                        ElseIf myHoleRank < 25 Then
                            myD = CheckOrCall()
                        ElseIf iSuited <= 23 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 2
                        If myHoleRank <= 5 Then
                            myD = MakeRaiseDecision(1.7, 2.2)
                        ElseIf myHoleRank = 6 Then
                            myD = MakeRaiseDecision(2.4, 3)
                        ElseIf myHoleRank <= 11 Then
                            myD = MakeRaiseDecision(1.7, 2.4)
                        ElseIf myHoleRank <= 14 Then
                            myD = MakeRaiseDecision(2.2, 3)
                        ElseIf myHoleRank < 25 Then
                            myD = CheckOrCall()
                        ElseIf iSuited <= 23 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Else
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " fol" & numberOfPlayerstToComeBehindMe.ToString)
                End Select

            Case Is = 4
                ' Position 4 accepts values 0 to 3.
                Select Case numberOfPlayerstToComeBehindMe
                    Case Is = 0
                        ' Ranks 7 to 11 call but ranks 12 to 22 raise 2.4 to 3. From rank 25
                        ' on, only a pair calls, and iSuited is not consulted.
                        If myHoleRank <= 6 Then
                            myD = MakeRaiseDecision(1.7, 2.2)
                        ElseIf myHoleRank <= 11 Then
                            myD = CheckOrCall()
                        ElseIf myHoleRank <= 22 Then
                            myD = MakeRaiseDecision(2.4, 3)
                        ElseIf myHoleRank < 25 Then
                            myD = CheckOrCall()
                        ElseIf iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 1
                        If myHoleRank <= 6 Then
                            ' With value 1, ranks up to 6 raise and 7 to 9 call. Beyond that, an
                            ' iSuited of 20 or less or a pair calls.
                            myD = MakeRaiseDecision(1.7, 2.2)
                        ElseIf myHoleRank < 10 Then
                            myD = CheckOrCall()
                        ElseIf iSuited <= 20 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 2
                        If myHoleRank <= 8 Then
                            ' With value 2, ranks up to 8 raise and 9 to 14 call, with a connector
                            ' cut-off of 19.
                            myD = MakeRaiseDecision(1.7, 2.2)
                        ElseIf myHoleRank < 15 Then
                            myD = CheckOrCall()
                        ElseIf iSuited <= 19 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 3
                        If myHoleRank <= 6 Then
                            ' With value 3 the three raise bands reach rank 22.
                            myD = MakeRaiseDecision(1.7, 2.2)
                        ElseIf myHoleRank <= 11 Then
                            myD = MakeRaiseDecision(2.2, 2.5)
                        ElseIf myHoleRank <= 22 Then
                            myD = MakeRaiseDecision(2.4, 3)
                        ElseIf myHoleRank < 25 Then
                            myD = CheckOrCall()
                        ElseIf iSuited < 100 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Else
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " fol" & numberOfPlayerstToComeBehindMe.ToString)
                End Select

            Case Is = 5

                ' Position 5 accepts values 0 to 4.
                Select Case numberOfPlayerstToComeBehindMe
                    Case Is = 0
                        If myHoleRank <= 6 Then
                            ' Value 0 here repeats position 4's value-0 rule exactly, with ranks 7
                            ' to 11 calling between two raise bands.
                            myD = MakeRaiseDecision(1.7, 2.2)
                        ElseIf myHoleRank <= 11 Then
                            myD = CheckOrCall()
                        ElseIf myHoleRank <= 22 Then
                            myD = MakeRaiseDecision(2.4, 3)
                        ElseIf myHoleRank < 25 Then
                            myD = CheckOrCall()
                        ElseIf iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 1
                        If myHoleRank <= 18 Then
                            ' Values 1 and 2 are identical. Ranks up to 18 raise, 19 to 21 call,
                            ' and beyond that an iSuited of 12 or less or a pair calls.
                            myD = MakeRaiseDecision(1.7, 2.2)
                        ElseIf myHoleRank < 22 Then
                            myD = CheckOrCall()
                        ElseIf iSuited <= 12 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 2
                        If myHoleRank <= 18 Then
                            myD = MakeRaiseDecision(1.7, 2.2)
                        ElseIf myHoleRank < 22 Then
                            myD = CheckOrCall()
                        ElseIf iSuited <= 12 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 3
                        If myHoleRank <= 19 Then
                            ' With value 3 the raise cut-off is 19, and the connector cut-off
                            ' beyond rank 24 is 26.
                            myD = MakeRaiseDecision(1.7, 2.2)
                        ElseIf myHoleRank < 25 Then
                            myD = CheckOrCall()
                        ElseIf iSuited <= 26 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 4
                        If myHoleRank <= 22 Then
                            ' With value 4, ranks up to 22 raise, and connectors under 100 call
                            ' beyond rank 24.
                            myD = MakeRaiseDecision(1.7, 2.2)
                        ElseIf myHoleRank < 25 Then
                            myD = CheckOrCall()
                        ElseIf iSuited < 100 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Else
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " fol" & numberOfPlayerstToComeBehindMe.ToString)
                End Select

            Case Is = 6
                ' Position 6 accepts values 0 to 5.
                Select Case numberOfPlayerstToComeBehindMe
                    Case Is = 0
                        If myHoleRank <= 4 Then
                            ' Values 0 and 1 raise only ranks up to 4 and have no pair-raise step
                            ' beyond rank 81. Connectors or a pair just call there.
                            myD = MakeRaiseDecision(2.2, 2.5)
                        ElseIf myHoleRank <= 81 Then
                            myD = CheckOrCall()
                        ElseIf iSuited < 100 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 1
                        If myHoleRank <= 4 Then
                            myD = MakeRaiseDecision(2.2, 2.5)
                        ElseIf myHoleRank <= 81 Then
                            myD = CheckOrCall()
                        ElseIf iSuited < 100 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 2
                        If myHoleRank <= 8 Then
                            ' Values 2 and 3 raise ranks up to 8, and a pair of 9 or more beyond
                            ' 81 raises.
                            myD = MakeRaiseDecision(2.2, 2.5)
                        ElseIf myHoleRank <= 81 Then
                            myD = CheckOrCall()
                        ElseIf iPair >= 9 Then
                            myD = MakeRaiseDecision(2.2, 2.5)
                        ElseIf iSuited < 100 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 3
                        If myHoleRank <= 8 Then
                            myD = MakeRaiseDecision(2.2, 2.5)
                        ElseIf myHoleRank <= 81 Then
                            myD = CheckOrCall()
                        ElseIf iPair >= 9 Then
                            myD = MakeRaiseDecision(2.2, 2.5)
                        ElseIf iSuited < 100 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 4
                        If myHoleRank <= 17 Then
                            ' With value 4, ranks up to 17 raise. Beyond 81 only a pair avoids
                            ' folding.
                            myD = MakeRaiseDecision(2.2, 2.5)
                        ElseIf myHoleRank <= 81 Then
                            myD = CheckOrCall()
                        ElseIf iPair >= 9 Then
                            myD = MakeRaiseDecision(2.2, 2.5)
                        ElseIf iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 5
                        If myHoleRank <= 22 Then
                            ' With value 5, ranks up to 22 raise, the pair threshold is 7, and
                            ' connectors under 100 call.
                            myD = MakeRaiseDecision(2.2, 2.5)
                        ElseIf myHoleRank <= 81 Then
                            myD = CheckOrCall()
                        ElseIf iPair >= 7 Then
                            myD = MakeRaiseDecision(2.2, 2.5)
                        ElseIf iSuited < 100 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Else
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " fol" & numberOfPlayerstToComeBehindMe.ToString)
                End Select

            Case Is = 7
                ' Position 7 uses myPaarUsopt and accepts values 0 to 6.
                Dim myPaarUsopt As Integer = Math.Max(Convert.ToInt32(300 / (CurrentHandState.GetBigBlind / CurrentHandState.GetSmallBlind)), 85)
                Select Case numberOfPlayerstToComeBehindMe
                    Case Is = 0
                        ' The raise cut-off is 3, 5, 6, 6, 7, 9 and 35 for values 0 to 6. The
                        ' bounds switch from 2.2 to 2.5 over to 1.7 to 2.4 at value 3.
                        If myHoleRank <= 3 Then
                            myD = MakeRaiseDecision(2.2, 2.5)
                        ElseIf myHoleRank <= myPaarUsopt Then
                            ' With values 0 to 5, everything between the raise cut-off and
                            ' myPaarUsopt calls, and beyond it folds.
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 1
                        If myHoleRank <= 5 Then
                            myD = MakeRaiseDecision(2.2, 2.5)
                        ElseIf myHoleRank <= myPaarUsopt Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 2
                        If myHoleRank <= 6 Then
                            myD = MakeRaiseDecision(2.2, 2.5)
                        ElseIf myHoleRank <= myPaarUsopt Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 3
                        If myHoleRank <= 6 Then
                            myD = MakeRaiseDecision(1.7, 2.4)
                        ElseIf myHoleRank <= myPaarUsopt Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 4
                        If myHoleRank <= 7 Then
                            myD = MakeRaiseDecision(1.7, 2.4)
                        ElseIf myHoleRank <= myPaarUsopt Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 5
                        If myHoleRank <= 9 Then
                            myD = MakeRaiseDecision(1.7, 2.4)
                        ElseIf myHoleRank <= myPaarUsopt Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 6
                        If myHoleRank <= 35 Then
                            ' With value 6, rank 35 or better or any pair raises.
                            myD = MakeRaiseDecision(1.7, 2.4)
                        ElseIf iPair > 0 Then
                            myD = MakeRaiseDecision(1.7, 2.4)
                        ElseIf myHoleRank <= myPaarUsopt Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Else
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " fol" & numberOfPlayerstToComeBehindMe.ToString)
                End Select

            Case Is = 8
                Dim Player As TablePlayer
                Dim PlayerPosition As Integer
                ' Position 8 accepts values 0 to 6 and never folds.
                Select Case numberOfPlayerstToComeBehindMe
                    Case Is = 0
                        ' The raise cut-off is 5 with value 0, and 6 with values 1 to 3, using
                        ' bounds 2.2 and 2.5. With values 4 and 5 it is 12, using 1.7 and 2.4.
                        If myHoleRank <= 5 Then
                            myD = MakeRaiseDecision(2.2, 2.5)
                        Else
                            myD = CheckOrCall()
                        End If
                    Case Is = 1
                        If myHoleRank <= 6 Then
                            myD = MakeRaiseDecision(2.2, 2.5)
                        Else
                            myD = CheckOrCall()
                        End If
                    Case Is = 2
                        If myHoleRank <= 6 Then
                            myD = MakeRaiseDecision(2.2, 2.5)
                        Else
                            myD = CheckOrCall()
                        End If
                    Case Is = 3
                        If myHoleRank <= 6 Then
                            myD = MakeRaiseDecision(2.2, 2.5)
                        Else
                            myD = CheckOrCall()
                        End If
                    Case Is = 4
                        If myHoleRank <= 12 Then
                            myD = MakeRaiseDecision(1.7, 2.4)
                        Else
                            myD = CheckOrCall()
                        End If
                    Case Is = 5
                        If myHoleRank <= 12 Then
                            myD = MakeRaiseDecision(1.7, 2.4)
                        Else
                            myD = CheckOrCall()
                        End If
                    Case Is = 6
                        Player = PlayersManager.WhoCalledExceptMe(CurrentHandState.GetCurrentPlayer)
                        ' With value 6 the caller's position must be 1 to 7. Any other number
                        ' throws " rcall".
                        PlayerPosition = PlayersManager.GetPositionPreFlop(Player)
                        Select Case PlayerPosition
                            ' Callers in positions 1 and 2 share the below-13 cut-off, and the
                            ' thresholds then rise to below 35 for a caller in position 7.
                            Case Is = 1, 2
                                ' Rank 20 calls against callers in positions 1 to 3 and raises
                                ' against callers in positions 4 to 7.
                                If myHoleRank < 13 Then
                                    myD = MakeRaiseDecision(1.7, 2.4)
                                Else
                                    myD = CheckOrCall()
                                End If
                            Case Is = 3
                                If myHoleRank < 15 Then
                                    myD = MakeRaiseDecision(1.7, 2.4)
                                Else
                                    myD = CheckOrCall()
                                End If
                            Case Is = 4
                                If myHoleRank < 23 Then
                                    myD = MakeRaiseDecision(1.7, 2.4)
                                Else
                                    myD = CheckOrCall()
                                End If
                            Case Is = 5
                                If myHoleRank < 23 Then
                                    myD = MakeRaiseDecision(1.7, 2.4)
                                Else
                                    myD = CheckOrCall()
                                End If
                            Case Is = 6
                                If myHoleRank < 30 Then
                                    myD = MakeRaiseDecision(1.7, 2.4)
                                Else
                                    myD = CheckOrCall()
                                End If
                            Case Is = 7
                                ' Against a position-7 caller, ranks up to 34 raise.
                                If myHoleRank < 35 Then
                                    myD = MakeRaiseDecision(1.7, 2.4)
                                Else
                                    myD = CheckOrCall()
                                End If
                            Case Else
                                Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " rcall" & PlayerPosition.ToString)
                        End Select

                    Case Else
                        ' A value of 7 or more at position 8 throws " fol".
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " fol" & numberOfPlayerstToComeBehindMe.ToString)
                End Select

            Case Else
                ' A position outside 1 to 8 throws " rpos".
                Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " rpos" & myPosition.ToString)
        End Select

        Return myD
    End Function

    ''' <summary>
    ''' Eight-opponent table, covering positions 1 to 9. Position 8 folds beyond myPaarUsopt,
    ''' and position 9 never folds.
    ''' </summary>
    Private Function PreFlopNoRaise8Opps() As Decision
        ' myD is assigned on every accepted path of this table.
        Dim myD As Decision
        Dim numberOfPlayerstToComeBehindMe As Integer = PlayersManager.GetNRfolders()
        Dim myHoleRank As Integer = HoleRank
        ' This table covers positions 1 to 9.
        Dim myPosition As Integer = PlayersManager.GetPositionPreFlop(CurrentHandState.GetCurrentPlayer)
        Dim iSuited As Integer = HasGoodSuitedConnectors()
        Dim iPair As Integer = HasPair()

        Select Case myPosition
            Case Is = 1
                ' Position 1 accepts only a value of 0.
                If numberOfPlayerstToComeBehindMe = 0 Then
                    ' At position 1, ranks up to 3 raise 1.7 to 2.3, rank 4 raises 2.2 to 2.5,
                    ' and ranks 5 and 6 raise 2.4 to 3. Ranks 7 to 9 call, and after that only
                    ' an iSuited of 12 or less or a pair calls.
                    If myHoleRank <= 3 Then
                        myD = MakeRaiseDecision(1.7, 2.3)
                    ElseIf myHoleRank = 4 Then
                        myD = MakeRaiseDecision(2.2, 2.5)
                    ElseIf myHoleRank = 5 Then
                        ' Ranks 5 and 6 get the same bounds through two separate equality tests.
                        myD = MakeRaiseDecision(2.4, 3)
                    ElseIf myHoleRank = 6 Then
                        myD = MakeRaiseDecision(2.4, 3)
                    ElseIf myHoleRank < 10 Then
                        myD = CheckOrCall()
                    ElseIf iSuited <= 12 Or iPair > 0 Then
                        ' An unpaired rank 30 with iSuited 13 folds at position 1 here. With
                        ' iSuited 12 it calls.
                        myD = CheckOrCall()
                    Else
                        myD = Fold()
                    End If
                Else
                    Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " fol" & numberOfPlayerstToComeBehindMe.ToString)
                End If

            Case Is = 2

                ' Position 2 accepts values 0 and 1.
                Select Case numberOfPlayerstToComeBehindMe
                    Case Is = 0
                        If myHoleRank <= 4 Then
                            ' Values 0 and 1 at position 2 are identical, and both repeat position
                            ' 1 of the seven-opponent table.
                            myD = MakeRaiseDecision(2.4, 3)
                        ElseIf myHoleRank <= 7 Then
                            myD = MakeRaiseDecision(2, 2.5)
                        ElseIf myHoleRank <= 12 Then
                            myD = MakeRaiseDecision(2.4, 3)
                        ElseIf myHoleRank < 15 Then
                            myD = CheckOrCall()
                        ElseIf iSuited <= 19 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 1
                        If myHoleRank <= 4 Then
                            myD = MakeRaiseDecision(2.4, 3)
                        ElseIf myHoleRank <= 7 Then
                            myD = MakeRaiseDecision(2, 2.5)
                        ElseIf myHoleRank <= 12 Then
                            myD = MakeRaiseDecision(2.4, 3)
                        ElseIf myHoleRank < 15 Then
                            myD = CheckOrCall()
                        ElseIf iSuited <= 19 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Else
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " fol" & numberOfPlayerstToComeBehindMe.ToString)
                End Select

            Case Is = 3

                ' Position 3 accepts values 0 to 2.
                Select Case numberOfPlayerstToComeBehindMe
                    Case Is = 0
                        If myHoleRank <= 4 Then
                            ' With values 0 and 1, ranks 5 and 6 call between raise bands at ranks
                            ' up to 4 and 7 to 9, and ranks 10 to 14 call.
                            myD = MakeRaiseDecision(2.2, 3)
                        ElseIf myHoleRank <= 6 Then
                            myD = CheckOrCall()
                        ElseIf myHoleRank <= 9 Then
                            myD = MakeRaiseDecision(2.2, 3)
                        ElseIf myHoleRank < 15 Then
                            myD = CheckOrCall()
                        ElseIf iSuited <= 19 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 1
                        If myHoleRank <= 4 Then
                            myD = MakeRaiseDecision(2.2, 3)
                        ElseIf myHoleRank <= 6 Then
                            myD = CheckOrCall()
                        ElseIf myHoleRank <= 9 Then
                            myD = MakeRaiseDecision(2.2, 3)
                        ElseIf myHoleRank < 15 Then
                            myD = CheckOrCall()
                        ElseIf iSuited <= 19 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 2
                        If myHoleRank <= 4 Then
                            ' With value 2, ranks 5 and 6 raise with 1.7 to 2.2, the third band
                            ' reaches rank 12, and the connector cut-off is 21.
                            myD = MakeRaiseDecision(2.2, 3)
                        ElseIf myHoleRank <= 6 Then
                            myD = MakeRaiseDecision(1.7, 2.2)
                        ElseIf myHoleRank <= 12 Then
                            myD = MakeRaiseDecision(2.2, 3)
                        ElseIf myHoleRank < 15 Then
                            myD = CheckOrCall()
                        ElseIf iSuited <= 21 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Else
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " fol" & numberOfPlayerstToComeBehindMe.ToString)
                End Select

            Case Is = 4

                ' Position 4 accepts values 0 to 3.
                Select Case numberOfPlayerstToComeBehindMe
                    Case Is = 0
                        If myHoleRank <= 5 Then
                            ' Values 0 and 1 have no 12 to 14 raise band, so ranks 12 to 24 call.
                            ' Beyond that the connector cut-off is 19.
                            myD = MakeRaiseDecision(1.7, 2.2)
                        ElseIf myHoleRank = 6 Then
                            myD = MakeRaiseDecision(2.4, 3)
                        ElseIf myHoleRank <= 11 Then
                            myD = MakeRaiseDecision(1.7, 2.4)
                        ElseIf myHoleRank < 25 Then
                            myD = CheckOrCall()
                        ElseIf iSuited <= 19 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 1
                        If myHoleRank <= 5 Then
                            myD = MakeRaiseDecision(1.7, 2.2)
                        ElseIf myHoleRank = 6 Then
                            myD = MakeRaiseDecision(2.4, 3)
                        ElseIf myHoleRank <= 11 Then
                            myD = MakeRaiseDecision(1.7, 2.4)
                        ElseIf myHoleRank < 25 Then
                            myD = CheckOrCall()
                        ElseIf iSuited <= 19 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 2
                        If myHoleRank <= 5 Then
                            ' Values 2 and 3 add the 12 to 14 raise band and relax the connector
                            ' cut-off to 23.
                            myD = MakeRaiseDecision(1.7, 2.2)
                        ElseIf myHoleRank = 6 Then
                            myD = MakeRaiseDecision(2.4, 3)
                        ElseIf myHoleRank <= 11 Then
                            myD = MakeRaiseDecision(1.7, 2.4)
                        ElseIf myHoleRank <= 14 Then
                            myD = MakeRaiseDecision(2.2, 3)
                        ElseIf myHoleRank < 25 Then
                            myD = CheckOrCall()
                        ElseIf iSuited <= 23 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 3
                        If myHoleRank <= 5 Then
                            myD = MakeRaiseDecision(1.7, 2.2)
                        ElseIf myHoleRank = 6 Then
                            myD = MakeRaiseDecision(2.4, 3)
                        ElseIf myHoleRank <= 11 Then
                            myD = MakeRaiseDecision(1.7, 2.4)
                        ElseIf myHoleRank <= 14 Then
                            myD = MakeRaiseDecision(2.2, 3)
                        ElseIf myHoleRank < 25 Then
                            myD = CheckOrCall()
                        ElseIf iSuited <= 23 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Else
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " fol" & numberOfPlayerstToComeBehindMe.ToString)
                End Select

            Case Is = 5
                ' Position 5 accepts values 0 to 4.
                Select Case numberOfPlayerstToComeBehindMe
                    Case Is = 0
                        If myHoleRank <= 6 Then
                            ' Values 0 and 1 use the pattern where ranks 7 to 11 call between
                            ' raise bands, and only a pair calls beyond rank 24.
                            myD = MakeRaiseDecision(1.7, 2.2)
                        ElseIf myHoleRank <= 11 Then
                            myD = CheckOrCall()
                        ElseIf myHoleRank <= 22 Then
                            myD = MakeRaiseDecision(2.4, 3)
                        ElseIf myHoleRank < 25 Then
                            myD = CheckOrCall()
                        ElseIf iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 1
                        If myHoleRank <= 6 Then
                            myD = MakeRaiseDecision(1.7, 2.2)
                        ElseIf myHoleRank <= 11 Then
                            myD = CheckOrCall()
                        ElseIf myHoleRank <= 22 Then
                            myD = MakeRaiseDecision(2.4, 3)
                        ElseIf myHoleRank < 25 Then
                            myD = CheckOrCall()
                        ElseIf iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 2
                        If myHoleRank <= 6 Then
                            ' With value 2, ranks up to 6 raise and 7 to 9 call, with a connector
                            ' cut-off of 20.
                            myD = MakeRaiseDecision(1.7, 2.2)
                        ElseIf myHoleRank < 10 Then
                            myD = CheckOrCall()
                        ElseIf iSuited <= 20 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 3
                        If myHoleRank <= 8 Then
                            ' With value 3, ranks up to 8 raise and 9 to 14 call, with a connector
                            ' cut-off of 19.
                            myD = MakeRaiseDecision(1.7, 2.2)
                        ElseIf myHoleRank < 15 Then
                            myD = CheckOrCall()
                        ElseIf iSuited <= 19 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 4
                        If myHoleRank <= 6 Then
                            ' With value 4 the three raise bands reach rank 22.
                            myD = MakeRaiseDecision(1.7, 2.2)
                        ElseIf myHoleRank <= 11 Then
                            myD = MakeRaiseDecision(2.2, 2.5)
                        ElseIf myHoleRank <= 22 Then
                            myD = MakeRaiseDecision(2.4, 3)
                        ElseIf myHoleRank < 25 Then
                            myD = CheckOrCall()
                        ElseIf iSuited < 100 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Else
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " fol" & numberOfPlayerstToComeBehindMe.ToString)
                End Select

            Case Is = 6
                ' Position 6 accepts values 0 to 5.
                Select Case numberOfPlayerstToComeBehindMe
                    Case Is = 0
                        If myHoleRank <= 6 Then
                            ' Values 0 and 1 repeat position 5's value-0 pattern, where only a
                            ' pair can call beyond rank 24.
                            myD = MakeRaiseDecision(1.7, 2.2)
                        ElseIf myHoleRank <= 11 Then
                            myD = CheckOrCall()
                        ElseIf myHoleRank <= 22 Then
                            myD = MakeRaiseDecision(2.4, 3)
                        ElseIf myHoleRank < 25 Then
                            myD = CheckOrCall()
                        ElseIf iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 1
                        If myHoleRank <= 6 Then
                            myD = MakeRaiseDecision(1.7, 2.2)
                        ElseIf myHoleRank <= 11 Then
                            myD = CheckOrCall()
                        ElseIf myHoleRank <= 22 Then
                            myD = MakeRaiseDecision(2.4, 3)
                        ElseIf myHoleRank < 25 Then
                            myD = CheckOrCall()
                        ElseIf iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 2
                        If myHoleRank <= 18 Then
                            ' Values 2 and 3 raise ranks up to 18, call 19 to 21, and then need an
                            ' iSuited of 12 or less or a pair.
                            myD = MakeRaiseDecision(1.7, 2.2)
                        ElseIf myHoleRank < 22 Then
                            myD = CheckOrCall()
                        ElseIf iSuited <= 12 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 3
                        If myHoleRank <= 18 Then
                            myD = MakeRaiseDecision(1.7, 2.2)
                        ElseIf myHoleRank < 22 Then
                            myD = CheckOrCall()
                        ElseIf iSuited <= 12 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 4
                        If myHoleRank <= 19 Then
                            ' With value 4 the raise cut-off is 19, and the connector cut-off is
                            ' 26.
                            myD = MakeRaiseDecision(1.7, 2.2)
                        ElseIf myHoleRank < 25 Then
                            myD = CheckOrCall()
                        ElseIf iSuited <= 26 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 5
                        If myHoleRank <= 22 Then
                            ' With value 5, ranks up to 22 raise, and connectors under 100 call
                            ' beyond rank 24.
                            myD = MakeRaiseDecision(1.7, 2.2)
                        ElseIf myHoleRank < 25 Then
                            myD = CheckOrCall()
                        ElseIf iSuited < 100 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Else
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " fol" & numberOfPlayerstToComeBehindMe.ToString)
                End Select

            Case Is = 7
                ' Position 7 accepts values 0 to 6.
                Select Case numberOfPlayerstToComeBehindMe
                    Case Is = 0
                        If myHoleRank <= 4 Then
                            ' Values 0 to 2 raise only ranks up to 4 and have no pair-raise step
                            ' beyond 81.
                            myD = MakeRaiseDecision(2.2, 2.5)
                        ElseIf myHoleRank <= 81 Then
                            myD = CheckOrCall()
                        ElseIf iSuited < 100 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 1
                        If myHoleRank <= 4 Then
                            myD = MakeRaiseDecision(2.2, 2.5)
                        ElseIf myHoleRank <= 81 Then
                            myD = CheckOrCall()
                        ElseIf iSuited < 100 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 2
                        If myHoleRank <= 4 Then
                            myD = MakeRaiseDecision(2.2, 2.5)
                        ElseIf myHoleRank <= 81 Then
                            myD = CheckOrCall()
                        ElseIf iSuited < 100 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 3
                        If myHoleRank <= 8 Then
                            ' Values 3 and 4 raise ranks up to 8, and a pair of 9 or more beyond
                            ' 81 raises.
                            myD = MakeRaiseDecision(2.2, 2.5)
                        ElseIf myHoleRank <= 81 Then
                            myD = CheckOrCall()
                        ElseIf iPair >= 9 Then
                            myD = MakeRaiseDecision(2.2, 2.5)
                        ElseIf iSuited < 100 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 4
                        If myHoleRank <= 8 Then
                            myD = MakeRaiseDecision(2.2, 2.5)
                        ElseIf myHoleRank <= 81 Then
                            myD = CheckOrCall()
                        ElseIf iPair >= 9 Then
                            myD = MakeRaiseDecision(2.2, 2.5)
                        ElseIf iSuited < 100 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 5
                        If myHoleRank <= 17 Then
                            ' With value 5, ranks up to 17 raise, and iSuited is not read beyond
                            ' 81.
                            myD = MakeRaiseDecision(2.2, 2.5)
                        ElseIf myHoleRank <= 81 Then
                            myD = CheckOrCall()
                        ElseIf iPair >= 9 Then
                            myD = MakeRaiseDecision(2.2, 2.5)
                        ElseIf iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 6
                        If myHoleRank <= 22 Then
                            ' With value 6, ranks up to 22 raise, and the pair threshold drops to
                            ' 7.
                            myD = MakeRaiseDecision(2.2, 2.5)
                        ElseIf myHoleRank <= 81 Then
                            myD = CheckOrCall()
                        ElseIf iPair >= 7 Then
                            myD = MakeRaiseDecision(2.2, 2.5)
                        ElseIf iSuited < 100 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Else
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " fol" & numberOfPlayerstToComeBehindMe.ToString)
                End Select


            Case Is = 8
                ' Position 8 uses myPaarUsopt and accepts values 0 to 7.
                Dim myPaarUsopt As Integer = Math.Max(Convert.ToInt32(300 / (CurrentHandState.GetBigBlind / CurrentHandState.GetSmallBlind)), 85)
                Select Case numberOfPlayerstToComeBehindMe
                    Case Is = 0
                        ' The raise cut-off is 3, 3, 5, 6, 6, 7, 9 and 35 for values 0 to 7.
                        ' Bounds of 2.2 and 2.5 apply up to value 3, and 1.7 and 2.4 from value 4.
                        If myHoleRank <= 3 Then
                            myD = MakeRaiseDecision(2.2, 2.5)
                        ElseIf myHoleRank <= myPaarUsopt Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 1
                        If myHoleRank <= 3 Then
                            myD = MakeRaiseDecision(2.2, 2.5)
                        ElseIf myHoleRank <= myPaarUsopt Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 2
                        If myHoleRank <= 5 Then
                            myD = MakeRaiseDecision(2.2, 2.5)
                        ElseIf myHoleRank <= myPaarUsopt Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 3
                        If myHoleRank <= 6 Then
                            myD = MakeRaiseDecision(2.2, 2.5)
                        ElseIf myHoleRank <= myPaarUsopt Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 4
                        If myHoleRank <= 6 Then
                            myD = MakeRaiseDecision(1.7, 2.4)
                        ElseIf myHoleRank <= myPaarUsopt Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 5
                        If myHoleRank <= 7 Then
                            myD = MakeRaiseDecision(1.7, 2.4)
                        ElseIf myHoleRank <= myPaarUsopt Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 6
                        If myHoleRank <= 9 Then
                            myD = MakeRaiseDecision(1.7, 2.4)
                        ElseIf myHoleRank <= myPaarUsopt Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 7
                        If myHoleRank <= 35 Then
                            ' With value 7, rank 35 or better or any pair raises.
                            myD = MakeRaiseDecision(1.7, 2.4)
                        ElseIf iPair > 0 Then
                            myD = MakeRaiseDecision(1.7, 2.4)
                        ElseIf myHoleRank <= myPaarUsopt Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Else
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " fol" & numberOfPlayerstToComeBehindMe.ToString)
                End Select

            Case Is = 9
                Dim Player As TablePlayer
                Dim PlayerPosition As Integer
                ' Position 9 accepts values 0 to 7 and never folds.
                Select Case numberOfPlayerstToComeBehindMe
                    Case Is = 0
                        ' The raise cut-off is 5 with values 0 and 1, and 6 with values 2 to 4,
                        ' using bounds 2.2 and 2.5. With values 5 and 6 it is 12, using 1.7 and
                        ' 2.4.
                        If myHoleRank <= 5 Then
                            myD = MakeRaiseDecision(2.2, 2.5)
                        Else
                            myD = CheckOrCall()
                        End If
                    Case Is = 1
                        If myHoleRank <= 5 Then
                            myD = MakeRaiseDecision(2.2, 2.5)
                        Else
                            myD = CheckOrCall()
                        End If
                    Case Is = 2
                        If myHoleRank <= 6 Then
                            myD = MakeRaiseDecision(2.2, 2.5)
                        Else
                            myD = CheckOrCall()
                        End If
                    Case Is = 3
                        If myHoleRank <= 6 Then
                            myD = MakeRaiseDecision(2.2, 2.5)
                        Else
                            myD = CheckOrCall()
                        End If
                    Case Is = 4
                        If myHoleRank <= 6 Then
                            myD = MakeRaiseDecision(2.2, 2.5)
                        Else
                            myD = CheckOrCall()
                        End If
                    Case Is = 5
                        If myHoleRank <= 12 Then
                            myD = MakeRaiseDecision(1.7, 2.4)
                        Else
                            myD = CheckOrCall()
                        End If
                    Case Is = 6
                        If myHoleRank <= 12 Then
                            myD = MakeRaiseDecision(1.7, 2.4)
                        Else
                            myD = CheckOrCall()
                        End If
                    Case Is = 7
                        Player = PlayersManager.WhoCalledExceptMe(CurrentHandState.GetCurrentPlayer)
                        ' With value 7 the caller's position must be 1 to 8. Any other number
                        ' throws " rcall".
                        PlayerPosition = PlayersManager.GetPositionPreFlop(Player)
                        Select Case PlayerPosition
                            Case Is = 1
                                ' Rank 10 calls against a position-1 caller and raises against
                                ' callers in positions 2 and 3. Rank 14 calls against positions 1
                                ' to 3 and raises from position 4 on.
                                If myHoleRank < 7 Then
                                    myD = MakeRaiseDecision(1.7, 2.4)
                                Else
                                    myD = CheckOrCall()
                                End If
                            ' Callers in positions 2 and 3 share the below-13 cut-off, while a
                            ' caller in position 1 requires a rank below 7.
                            Case Is = 2, 3
                                If myHoleRank < 13 Then
                                    myD = MakeRaiseDecision(1.7, 2.4)
                                Else
                                    myD = CheckOrCall()
                                End If
                            Case Is = 4
                                If myHoleRank < 15 Then
                                    myD = MakeRaiseDecision(1.7, 2.4)
                                Else
                                    myD = CheckOrCall()
                                End If
                            Case Is = 5
                                If myHoleRank < 23 Then
                                    myD = MakeRaiseDecision(1.7, 2.4)
                                Else
                                    myD = CheckOrCall()
                                End If
                            Case Is = 6
                                If myHoleRank < 23 Then
                                    myD = MakeRaiseDecision(1.7, 2.4)
                                Else
                                    myD = CheckOrCall()
                                End If
                            Case Is = 7
                                If myHoleRank < 30 Then
                                    myD = MakeRaiseDecision(1.7, 2.4)
                                Else
                                    myD = CheckOrCall()
                                End If
                            Case Is = 8
                                ' Against a position-8 caller, ranks up to 34 raise.
                                If myHoleRank < 35 Then
                                    myD = MakeRaiseDecision(1.7, 2.4)
                                Else
                                    myD = CheckOrCall()
                                End If
                            Case Else
                                Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " rcall" & PlayerPosition.ToString)
                        End Select

                    Case Else
                        ' A value of 8 or more at position 9 throws " fol".
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " fol" & numberOfPlayerstToComeBehindMe.ToString)
                End Select

            Case Else
                ' A position outside 1 to 9 throws " rpos".
                Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " rpos" & myPosition.ToString)
        End Select

        Return myD
    End Function

    ''' <summary>
    ''' Nine-opponent table, covering positions 1 to 10. Position 9 folds beyond myPaarUsopt,
    ''' and position 10 never folds.
    ''' </summary>
    Private Function PreFlopNoRaise9Opps() As Decision
        ' myD is assigned on every accepted path of this table.
        Dim myD As Decision
        Dim numberOfPlayerstToComeBehindMe As Integer = PlayersManager.GetNRfolders()
        Dim myHoleRank As Integer = HoleRank
        ' This table covers positions 1 to 10, the widest range of any table.
        Dim myPosition As Integer = PlayersManager.GetPositionPreFlop(CurrentHandState.GetCurrentPlayer)

        ' iSuited cut-offs here range from 12 to 100.
        Dim iSuited As Integer = HasGoodSuitedConnectors()
        Dim iPair As Integer = HasPair()

        Select Case myPosition

            ' Position 1 does not check GetNRfolders here, so any value uses the same ranking.
            Case Is = 1

                ' Position 1 raises only ranks up to 6. Ranks up to 3 use 1.7 to 2.3, rank 4 uses
                ' 2 to 2.5, rank 5 uses 2.4 to 2.8, and rank 6 uses 2.4 to 3.
                If myHoleRank <= 3 Then
                    myD = MakeRaiseDecision(1.7, 2.3)
                ElseIf myHoleRank = 4 Then
                    myD = MakeRaiseDecision(2, 2.5)
                ElseIf myHoleRank = 5 Then
                    myD = MakeRaiseDecision(2.4, 2.8)
                ElseIf myHoleRank = 6 Then
                    myD = MakeRaiseDecision(2.4, 3)
                ElseIf myHoleRank < 10 Then
                    ' Ranks 7 to 9 call.
                    myD = CheckOrCall()
                ElseIf iSuited <= 12 Or iPair > 0 Then
                    ' Beyond rank 9, an iSuited of 12 or less or a pair calls. An unpaired rank 15
                    ' with iSuited 13 folds.
                    myD = CheckOrCall()
                Else
                    myD = Fold()
                End If


            Case Is = 2

                ' Position 2 accepts values 0 and 1.
                Select Case numberOfPlayerstToComeBehindMe
                    Case Is = 0
                        ' Value 0 here matches position 1 exactly.
                        If myHoleRank <= 3 Then
                            myD = MakeRaiseDecision(1.7, 2.3)
                        ElseIf myHoleRank = 4 Then
                            myD = MakeRaiseDecision(2, 2.5)
                        ElseIf myHoleRank = 5 Then
                            myD = MakeRaiseDecision(2.4, 2.8)
                        ElseIf myHoleRank = 6 Then
                            myD = MakeRaiseDecision(2.4, 3)
                        ElseIf myHoleRank < 10 Then
                            myD = CheckOrCall()
                        ElseIf iSuited <= 12 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 1
                        If myHoleRank <= 3 Then
                            ' Value 1 differs from value 0 only in the bounds for ranks 4 and 5,
                            ' which become 2.2 to 2.5 and 2.4 to 3.
                            myD = MakeRaiseDecision(1.7, 2.3)
                        ElseIf myHoleRank = 4 Then
                            myD = MakeRaiseDecision(2.2, 2.5)
                        ElseIf myHoleRank = 5 Then
                            myD = MakeRaiseDecision(2.4, 3)
                        ElseIf myHoleRank = 6 Then
                            myD = MakeRaiseDecision(2.4, 3)
                        ElseIf myHoleRank < 10 Then
                            myD = CheckOrCall()
                        ElseIf iSuited <= 12 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Else
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " fol" & numberOfPlayerstToComeBehindMe.ToString)
                End Select


            Case Is = 3
                ' Position 3 accepts values 0 to 2.
                Select Case numberOfPlayerstToComeBehindMe
                    Case Is = 0
                        If myHoleRank <= 4 Then
                            ' All three values raise in the same bands: ranks up to 4 with 2.4 to
                            ' 3, 5 to 7 with 2 to 2.5, and 8 to 12 with 2.4 to 3. Ranks 13 and 14
                            ' call.
                            myD = MakeRaiseDecision(2.4, 3)
                        ElseIf myHoleRank <= 7 Then
                            myD = MakeRaiseDecision(2, 2.5)
                        ElseIf myHoleRank <= 12 Then
                            myD = MakeRaiseDecision(2.4, 3)
                        ElseIf myHoleRank < 15 Then
                            myD = CheckOrCall()
                        ElseIf iSuited <= 18 Or iPair > 0 Then
                            ' With value 0 the connector cut-off beyond rank 14 is 18. Values 1
                            ' and 2 use 19.
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 1
                        If myHoleRank <= 4 Then
                            myD = MakeRaiseDecision(2.4, 3)
                        ElseIf myHoleRank <= 7 Then
                            myD = MakeRaiseDecision(2, 2.5)
                        ElseIf myHoleRank <= 12 Then
                            myD = MakeRaiseDecision(2.4, 3)
                        ElseIf myHoleRank < 15 Then
                            myD = CheckOrCall()
                        ElseIf iSuited <= 19 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 2
                        If myHoleRank <= 4 Then
                            myD = MakeRaiseDecision(2.4, 3)
                        ElseIf myHoleRank <= 7 Then
                            myD = MakeRaiseDecision(2, 2.5)
                        ElseIf myHoleRank <= 12 Then
                            myD = MakeRaiseDecision(2.4, 3)
                        ElseIf myHoleRank < 15 Then
                            myD = CheckOrCall()
                        ElseIf iSuited <= 19 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Else
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " fol" & numberOfPlayerstToComeBehindMe.ToString)
                End Select

            Case Is = 4
                ' Position 4 accepts values 0 to 3.
                Select Case numberOfPlayerstToComeBehindMe
                    Case Is = 0
                        If myHoleRank <= 4 Then
                            ' With value 0, ranks 5 and 6 call between the raise bands at ranks up
                            ' to 4 and 7 to 9.
                            myD = MakeRaiseDecision(2.2, 3)
                        ElseIf myHoleRank <= 6 Then
                            myD = CheckOrCall()
                        ElseIf myHoleRank <= 9 Then
                            myD = MakeRaiseDecision(2.2, 3)
                        ElseIf myHoleRank <= 12 Then
                            ' Ranks 10 to 12 and 13 to 14 both call, through two separate tests.
                            myD = CheckOrCall()
                        ElseIf myHoleRank < 15 Then
                            myD = CheckOrCall()
                        ElseIf iSuited <= 18 Or iPair > 0 Then
                            ' With value 0 the connector cut-off is 18. Values 1 and 2 use 19.
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 1
                        If myHoleRank <= 4 Then
                            myD = MakeRaiseDecision(2.2, 3)
                        ElseIf myHoleRank <= 6 Then
                            myD = CheckOrCall()
                        ElseIf myHoleRank <= 9 Then
                            myD = MakeRaiseDecision(2.2, 3)
                        ElseIf myHoleRank < 15 Then
                            myD = CheckOrCall()
                        ElseIf iSuited <= 19 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 2
                        If myHoleRank <= 4 Then
                            myD = MakeRaiseDecision(2.2, 3)
                        ElseIf myHoleRank <= 6 Then
                            myD = CheckOrCall()
                        ElseIf myHoleRank <= 9 Then
                            myD = MakeRaiseDecision(2.2, 3)
                        ElseIf myHoleRank < 15 Then
                            myD = CheckOrCall()
                        ElseIf iSuited <= 19 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 3
                        If myHoleRank <= 4 Then
                            ' With value 3, ranks 5 and 6 raise with 1.7 to 2.2, the band of 2.2
                            ' to 3 reaches rank 12, and the connector cut-off is 21.
                            myD = MakeRaiseDecision(2.2, 3)
                        ElseIf myHoleRank <= 6 Then
                            myD = MakeRaiseDecision(1.7, 2.2)
                        ElseIf myHoleRank <= 12 Then
                            myD = MakeRaiseDecision(2.2, 3)
                        ElseIf myHoleRank < 15 Then
                            myD = CheckOrCall()
                        ElseIf iSuited <= 21 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Else
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " fol" & numberOfPlayerstToComeBehindMe.ToString)
                End Select

            Case Is = 5

                ' Position 5 accepts values 0 to 4.
                Select Case numberOfPlayerstToComeBehindMe
                    Case Is = 0
                        If myHoleRank <= 5 Then
                            ' With value 0, ranks 12 to 19 call, and from rank 20 the connector
                            ' cut-off is 18. This is the only branch in the file that stops its
                            ' call range at 19.
                            myD = MakeRaiseDecision(1.7, 2.2)
                        ElseIf myHoleRank = 6 Then
                            myD = MakeRaiseDecision(2.4, 3)
                        ElseIf myHoleRank <= 11 Then
                            myD = MakeRaiseDecision(1.7, 2.4)
                        ElseIf myHoleRank < 20 Then
                            myD = CheckOrCall()
                        ElseIf iSuited <= 18 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 1
                        If myHoleRank <= 5 Then
                            myD = MakeRaiseDecision(1.7, 2.2)
                        ElseIf myHoleRank = 6 Then
                            myD = MakeRaiseDecision(2.4, 3)
                        ElseIf myHoleRank <= 11 Then
                            myD = MakeRaiseDecision(1.7, 2.4)
                        ElseIf myHoleRank < 25 Then
                            ' With values 1 and 2, ranks 12 to 24 call, and beyond that the
                            ' connector cut-off is 19.
                            myD = CheckOrCall()
                        ElseIf iSuited <= 19 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 2
                        If myHoleRank <= 5 Then
                            myD = MakeRaiseDecision(1.7, 2.2)
                        ElseIf myHoleRank = 6 Then
                            myD = MakeRaiseDecision(2.4, 3)
                        ElseIf myHoleRank <= 11 Then
                            myD = MakeRaiseDecision(1.7, 2.4)
                        ElseIf myHoleRank < 25 Then
                            myD = CheckOrCall()
                        ElseIf iSuited <= 19 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 3
                        If myHoleRank <= 5 Then
                            myD = MakeRaiseDecision(1.7, 2.2)
                        ElseIf myHoleRank = 6 Then
                            myD = MakeRaiseDecision(2.4, 3)
                        ElseIf myHoleRank <= 11 Then
                            myD = MakeRaiseDecision(1.7, 2.4)
                        ElseIf myHoleRank <= 14 Then
                            ' Values 3 and 4 add a raise band for ranks 12 to 14 with 2.2 to 3,
                            ' and use a connector cut-off of 23.
                            myD = MakeRaiseDecision(2.2, 3)
                        ElseIf myHoleRank < 25 Then
                            myD = CheckOrCall()
                        ElseIf iSuited <= 23 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 4
                        If myHoleRank <= 5 Then
                            myD = MakeRaiseDecision(1.7, 2.2)
                        ElseIf myHoleRank = 6 Then
                            myD = MakeRaiseDecision(2.4, 3)
                        ElseIf myHoleRank <= 11 Then
                            myD = MakeRaiseDecision(1.7, 2.4)
                        ElseIf myHoleRank <= 14 Then
                            myD = MakeRaiseDecision(2.2, 3)
                        ElseIf myHoleRank < 25 Then
                            myD = CheckOrCall()
                        ElseIf iSuited <= 23 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Else
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " fol" & numberOfPlayerstToComeBehindMe.ToString)
                End Select

            Case Is = 6
                ' Position 6 accepts values 0 to 5.
                Select Case numberOfPlayerstToComeBehindMe
                    Case Is = 0
                        If myHoleRank <= 6 Then
                            ' Values 0 to 2 use the pattern where ranks 7 to 11 call between raise
                            ' bands and only a pair calls beyond 24.
                            myD = MakeRaiseDecision(1.7, 2.2)
                        ElseIf myHoleRank <= 11 Then
                            myD = CheckOrCall()
                        ElseIf myHoleRank <= 22 Then
                            myD = MakeRaiseDecision(2.4, 3)
                        ElseIf myHoleRank < 25 Then
                            myD = CheckOrCall()
                        ElseIf iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 1
                        If myHoleRank <= 6 Then
                            myD = MakeRaiseDecision(1.7, 2.2)
                        ElseIf myHoleRank <= 11 Then
                            myD = CheckOrCall()
                        ElseIf myHoleRank <= 22 Then
                            myD = MakeRaiseDecision(2.4, 3)
                        ElseIf myHoleRank < 25 Then
                            myD = CheckOrCall()
                        ElseIf iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 2
                        If myHoleRank <= 6 Then
                            myD = MakeRaiseDecision(1.7, 2.2)
                        ElseIf myHoleRank <= 11 Then
                            myD = CheckOrCall()
                        ElseIf myHoleRank <= 22 Then
                            myD = MakeRaiseDecision(2.4, 3)
                        ElseIf myHoleRank < 25 Then
                            myD = CheckOrCall()
                        ElseIf iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 3
                        If myHoleRank <= 6 Then
                            ' With value 3, ranks up to 6 raise and 7 to 9 call, with a connector
                            ' cut-off of 20.
                            myD = MakeRaiseDecision(1.7, 2.2)
                        ElseIf myHoleRank < 10 Then
                            myD = CheckOrCall()
                        ElseIf iSuited <= 20 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 4
                        If myHoleRank <= 8 Then
                            ' With value 4, ranks up to 8 raise and 9 to 14 call, with a connector
                            ' cut-off of 19.
                            myD = MakeRaiseDecision(1.7, 2.2)
                        ElseIf myHoleRank < 15 Then
                            myD = CheckOrCall()
                        ElseIf iSuited <= 19 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 5
                        If myHoleRank <= 6 Then
                            ' With value 5 the three raise bands reach rank 22.
                            myD = MakeRaiseDecision(1.7, 2.2)
                        ElseIf myHoleRank <= 11 Then
                            myD = MakeRaiseDecision(2.2, 2.5)
                        ElseIf myHoleRank <= 22 Then
                            myD = MakeRaiseDecision(2.4, 3)
                        ElseIf myHoleRank < 25 Then
                            myD = CheckOrCall()
                        ElseIf iSuited < 100 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Else
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " fol" & numberOfPlayerstToComeBehindMe.ToString)
                End Select

            Case Is = 7
                ' Position 7 accepts values 0 to 6.
                Select Case numberOfPlayerstToComeBehindMe
                    Case Is = 0
                        If myHoleRank <= 6 Then
                            ' Values 0 to 2 use the banded pattern where only a pair calls beyond
                            ' rank 24.
                            myD = MakeRaiseDecision(1.7, 2.2)
                        ElseIf myHoleRank <= 11 Then
                            myD = CheckOrCall()
                        ElseIf myHoleRank <= 22 Then
                            myD = MakeRaiseDecision(2.4, 3)
                        ElseIf myHoleRank < 25 Then
                            myD = CheckOrCall()
                        ElseIf iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 1
                        If myHoleRank <= 6 Then
                            myD = MakeRaiseDecision(1.7, 2.2)
                        ElseIf myHoleRank <= 11 Then
                            myD = CheckOrCall()
                        ElseIf myHoleRank <= 22 Then
                            myD = MakeRaiseDecision(2.4, 3)
                        ElseIf myHoleRank < 25 Then
                            myD = CheckOrCall()
                        ElseIf iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 2
                        If myHoleRank <= 6 Then
                            myD = MakeRaiseDecision(1.7, 2.2)
                        ElseIf myHoleRank <= 11 Then
                            myD = CheckOrCall()
                        ElseIf myHoleRank <= 22 Then
                            myD = MakeRaiseDecision(2.4, 3)
                        ElseIf myHoleRank < 25 Then
                            myD = CheckOrCall()
                        ElseIf iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 3
                        If myHoleRank <= 18 Then
                            ' Values 3 and 4 raise ranks up to 18, call 19 to 21, and then need an
                            ' iSuited of 12 or less or a pair.
                            myD = MakeRaiseDecision(1.7, 2.2)
                        ElseIf myHoleRank < 22 Then
                            myD = CheckOrCall()
                        ElseIf iSuited <= 12 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 4
                        If myHoleRank <= 18 Then
                            myD = MakeRaiseDecision(1.7, 2.2)
                        ElseIf myHoleRank < 22 Then
                            myD = CheckOrCall()
                        ElseIf iSuited <= 12 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 5
                        If myHoleRank <= 19 Then
                            ' With value 5 the raise cut-off is 19, and the connector cut-off is
                            ' 26.
                            myD = MakeRaiseDecision(1.7, 2.2)
                        ElseIf myHoleRank < 25 Then
                            myD = CheckOrCall()
                        ElseIf iSuited <= 26 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 6
                        If myHoleRank <= 22 Then
                            ' With value 6, ranks up to 22 raise, and connectors under 100 call.
                            myD = MakeRaiseDecision(1.7, 2.2)
                        ElseIf myHoleRank < 25 Then
                            myD = CheckOrCall()
                        ElseIf iSuited < 100 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Else
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " fol" & numberOfPlayerstToComeBehindMe.ToString)
                End Select

            Case Is = 8
                ' Position 8 accepts values 0 to 7.
                Select Case numberOfPlayerstToComeBehindMe
                    Case Is = 0
                        If myHoleRank <= 4 Then
                            ' Values 0 to 3 raise only ranks up to 4 and have no pair-raise step
                            ' beyond 81.
                            myD = MakeRaiseDecision(2.2, 2.5)
                        ElseIf myHoleRank <= 81 Then
                            myD = CheckOrCall()
                        ElseIf iSuited < 100 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 1
                        If myHoleRank <= 4 Then
                            myD = MakeRaiseDecision(2.2, 2.5)
                        ElseIf myHoleRank <= 81 Then
                            myD = CheckOrCall()
                        ElseIf iSuited < 100 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 2
                        If myHoleRank <= 4 Then
                            myD = MakeRaiseDecision(2.2, 2.5)
                        ElseIf myHoleRank <= 81 Then
                            myD = CheckOrCall()
                        ElseIf iSuited < 100 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 3
                        If myHoleRank <= 4 Then
                            myD = MakeRaiseDecision(2.2, 2.5)
                        ElseIf myHoleRank <= 81 Then
                            myD = CheckOrCall()
                        ElseIf iSuited < 100 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 4
                        If myHoleRank <= 8 Then
                            ' Values 4 and 5 raise ranks up to 8, and a pair of 9 or more beyond
                            ' 81 raises.
                            myD = MakeRaiseDecision(2.2, 2.5)
                        ElseIf myHoleRank <= 81 Then
                            myD = CheckOrCall()
                        ElseIf iPair >= 9 Then
                            myD = MakeRaiseDecision(2.2, 2.5)
                        ElseIf iSuited < 100 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 5
                        If myHoleRank <= 8 Then
                            myD = MakeRaiseDecision(2.2, 2.5)
                        ElseIf myHoleRank <= 81 Then
                            myD = CheckOrCall()
                        ElseIf iPair >= 9 Then
                            myD = MakeRaiseDecision(2.2, 2.5)
                        ElseIf iSuited < 100 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 6
                        If myHoleRank <= 17 Then
                            ' With value 6, ranks up to 17 raise, and only a pair avoids folding
                            ' beyond 81.
                            myD = MakeRaiseDecision(2.2, 2.5)
                        ElseIf myHoleRank <= 81 Then
                            myD = CheckOrCall()
                        ElseIf iPair >= 9 Then
                            myD = MakeRaiseDecision(2.2, 2.5)
                        ElseIf iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 7
                        If myHoleRank <= 22 Then
                            ' With value 7, ranks up to 22 raise, and the pair threshold is 7.
                            myD = MakeRaiseDecision(2.2, 2.5)
                        ElseIf myHoleRank <= 81 Then
                            myD = CheckOrCall()
                        ElseIf iPair >= 7 Then
                            myD = MakeRaiseDecision(2.2, 2.5)
                        ElseIf iSuited < 100 Or iPair > 0 Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Else
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " fol" & numberOfPlayerstToComeBehindMe.ToString)
                End Select

            Case Is = 9
                ' Position 9 uses myPaarUsopt and accepts values 0 to 8.
                Dim myPaarUsopt As Integer = Math.Max(Convert.ToInt32(300 / (CurrentHandState.GetBigBlind / CurrentHandState.GetSmallBlind)), 85)
                Select Case numberOfPlayerstToComeBehindMe
                    Case Is = 0
                        ' The raise cut-off is 3, 3, 3, 5, 6, 6, 7, 9 and 35 for values 0 to 8.
                        ' Bounds of 2.2 and 2.5 apply up to value 4, and 1.7 and 2.4 from value 5.
                        If myHoleRank <= 3 Then
                            myD = MakeRaiseDecision(2.2, 2.5)
                        ElseIf myHoleRank <= myPaarUsopt Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 1
                        If myHoleRank <= 3 Then
                            myD = MakeRaiseDecision(2.2, 2.5)
                        ElseIf myHoleRank <= myPaarUsopt Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 2
                        If myHoleRank <= 3 Then
                            myD = MakeRaiseDecision(2.2, 2.5)
                        ElseIf myHoleRank <= myPaarUsopt Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 3
                        If myHoleRank <= 5 Then
                            myD = MakeRaiseDecision(2.2, 2.5)
                        ElseIf myHoleRank <= myPaarUsopt Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 4
                        If myHoleRank <= 6 Then
                            myD = MakeRaiseDecision(2.2, 2.5)
                        ElseIf myHoleRank <= myPaarUsopt Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 5
                        If myHoleRank <= 6 Then
                            myD = MakeRaiseDecision(1.7, 2.4)
                        ElseIf myHoleRank <= myPaarUsopt Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 6
                        If myHoleRank <= 7 Then
                            myD = MakeRaiseDecision(1.7, 2.4)
                        ElseIf myHoleRank <= myPaarUsopt Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 7
                        If myHoleRank <= 9 Then
                            myD = MakeRaiseDecision(1.7, 2.4)
                        ElseIf myHoleRank <= myPaarUsopt Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Is = 8
                        If myHoleRank <= 35 Then
                            ' With value 8, rank 35 or better or any pair raises.
                            myD = MakeRaiseDecision(1.7, 2.4)
                        ElseIf iPair > 0 Then
                            myD = MakeRaiseDecision(1.7, 2.4)
                        ElseIf myHoleRank <= myPaarUsopt Then
                            myD = CheckOrCall()
                        Else
                            myD = Fold()
                        End If
                    Case Else
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " fol" & numberOfPlayerstToComeBehindMe.ToString)
                End Select

            Case Is = 10
                Dim Player As TablePlayer
                Dim PlayerPosition As Integer
                ' Position 10 accepts values 0 to 8 and never folds.
                Select Case numberOfPlayerstToComeBehindMe
                    Case Is = 0
                        ' The raise cut-off is 4 with value 0, 5 with values 1 and 2, and 6 with
                        ' values 3 to 5, using bounds 2.2 and 2.5. With values 6 and 7 it is 12,
                        ' using 1.7 and 2.4.
                        If myHoleRank <= 4 Then
                            myD = MakeRaiseDecision(2.2, 2.5)
                        Else
                            myD = CheckOrCall()
                        End If
                    Case Is = 1
                        If myHoleRank <= 5 Then
                            myD = MakeRaiseDecision(2.2, 2.5)
                        Else
                            myD = CheckOrCall()
                        End If
                    Case Is = 2
                        If myHoleRank <= 5 Then
                            myD = MakeRaiseDecision(2.2, 2.5)
                        Else
                            myD = CheckOrCall()
                        End If
                    Case Is = 3
                        If myHoleRank <= 6 Then
                            myD = MakeRaiseDecision(2.2, 2.5)
                        Else
                            myD = CheckOrCall()
                        End If
                    Case Is = 4
                        If myHoleRank <= 6 Then
                            myD = MakeRaiseDecision(2.2, 2.5)
                        Else
                            myD = CheckOrCall()
                        End If
                    Case Is = 5
                        If myHoleRank <= 6 Then
                            myD = MakeRaiseDecision(2.2, 2.5)
                        Else
                            myD = CheckOrCall()
                        End If
                    Case Is = 6
                        If myHoleRank <= 12 Then
                            myD = MakeRaiseDecision(1.7, 2.4)
                        Else
                            myD = CheckOrCall()
                        End If
                    Case Is = 7
                        If myHoleRank <= 12 Then
                            myD = MakeRaiseDecision(1.7, 2.4)
                        Else
                            myD = CheckOrCall()
                        End If
                    Case Is = 8
                        Player = PlayersManager.WhoCalledExceptMe(CurrentHandState.GetCurrentPlayer)
                        ' With value 8 the caller's position must be 1 to 9. Any other number
                        ' throws " rcall".
                        PlayerPosition = PlayersManager.GetPositionPreFlop(Player)
                        Select Case PlayerPosition
                            ' Callers in positions 1 and 2 need a rank below 7, positions 3
                            ' and 4 below 13, position 5 below 15, positions 6 and 7 below 23,
                            ' position 8 below 30 and position 9 below 35.
                            Case Is = 1, 2
                                ' Rank 10 calls against callers in positions 1 and 2 and raises
                                ' against positions 3 to 9. Rank 20 calls against positions 1 to 5
                                ' and raises against 6 to 9.
                                If myHoleRank < 7 Then
                                    myD = MakeRaiseDecision(1.7, 2.4)
                                Else
                                    myD = CheckOrCall()
                                End If
                            Case Is = 3, 4
                                If myHoleRank < 13 Then
                                    myD = MakeRaiseDecision(1.7, 2.4)
                                Else
                                    myD = CheckOrCall()
                                End If
                            Case Is = 5
                                If myHoleRank < 15 Then
                                    myD = MakeRaiseDecision(1.7, 2.4)
                                Else
                                    myD = CheckOrCall()
                                End If
                            Case Is = 6
                                If myHoleRank < 23 Then
                                    myD = MakeRaiseDecision(1.7, 2.4)
                                Else
                                    myD = CheckOrCall()
                                End If
                            Case Is = 7
                                If myHoleRank < 23 Then
                                    myD = MakeRaiseDecision(1.7, 2.4)
                                Else
                                    myD = CheckOrCall()
                                End If
                            Case Is = 8
                                If myHoleRank < 30 Then
                                    myD = MakeRaiseDecision(1.7, 2.4)
                                Else
                                    myD = CheckOrCall()
                                End If
                            Case Is = 9
                                If myHoleRank < 35 Then
                                    myD = MakeRaiseDecision(1.7, 2.4)
                                Else
                                    myD = CheckOrCall()
                                End If
                            Case Else
                                Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " rcall" & PlayerPosition.ToString)
                        End Select

                    Case Else
                        ' A value of 9 or more at position 10 throws " fol".
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " fol" & numberOfPlayerstToComeBehindMe.ToString)
                End Select

            Case Else
                ' A position outside 1 to 10 throws " rpos".
                Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " rpos" & myPosition.ToString)
        End Select

        Return myD
    End Function
#End Region

    '''
    ''' PREFLOP
    ''' Somebody Raised
    '''

    Private Function PreflopSomebodyRaised() As Decision

        ' get number of Players in Hand

        Dim nrOfPlayersBeforeMeWhoRaisedLastMove As Integer = PlayersManager.GetNrPlayersLastMoveRaise(CurrentHandState.GetCurrentPlayer)
        ' Preflop choice once someone has raised. Instead of the seat tables, it condenses the
        ' betting into one number, myPos, and picks one of three tiers by it.
        Dim nrOfPlayersBeforeMeWhoCalledLastMove As Integer = PlayersManager.GetNrPlayersCalledLastRaise(CurrentHandState)
        ' Re-raised callers are subtracted in full when counting players still to act, but they
        ' count only half in myPos.
        Dim nrOfPlayersBeforeMeWhoCalledAndGotRaisedAfterLastRaise As Integer = PlayersManager.GetNrCalledAndGotRaised(CurrentHandState.GetCurrentPlayer)
        ' All four PlayersManager counts are read before the owed test below, so they are taken
        ' even when the method then throws.
        Dim nrOfPotsWaitingToComeBehindMe As Integer = PlayersManager.GetNrLimpersAndBlindPlayers(CurrentHandState.GetCurrentPlayer, False)
        ' Players still to act behind are what is left of the table after removing the
        ' last-move callers, the raisers, the re-raised callers, the waiting limper and blind
        ' pots, and the bot itself. Example: 9 players, 2 callers, 1 raiser, 0 re-raised and 2
        ' waiting pots give 9 - 2 - 1 - 0 - 2 - 1 = 3.
        Dim numberOfPlayerstToComeBehindMe As Integer = CurrentHandState.GetNumberOfPlayers - nrOfPlayersBeforeMeWhoCalledLastMove - nrOfPlayersBeforeMeWhoRaisedLastMove - nrOfPlayersBeforeMeWhoCalledAndGotRaisedAfterLastRaise - nrOfPotsWaitingToComeBehindMe - 1

        ' The all-in units enter myPos at full weight and are the only fractional term taken
        ' straight from PlayersManager. They play no part in the players-to-come count above.
        Dim allInPlayersUnits As Double = PlayersManager.GetAllInPlayersUnits()
        ' In the top tier the rank is compared with cut-offs derived from myPos, so the same rank
        ' can raise at a small myPos and fold at a large one.
        Dim myRank As Integer = HoleRank

        ' This path requires an owed amount. Owing 0 or less throws here rather than checking.
        If CurrentHandState.GetCurrentPlayer.GetOwesPotts <= 0 Then
            ' The tag " owem" marks an owed amount of 0 or less on this path.
            Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " owem")
        End If

        ' The weighted count of players in the pot is squared, then scaled by the amount owed
        ' in big blinds. Callers and raisers count fully, re-raised callers count half,
        ' waiting limper or blind pots count 0.2 and players still to act count 0.1. Example:
        ' one raiser, two waiting pots and five players to come give 1 + 0.4 + 0.5 = 1.9.
        ' Squared that is 3.61, and owing 3 big blinds makes myPos 10.83.
        Dim myPos As Double = Math.Pow(nrOfPlayersBeforeMeWhoCalledLastMove + nrOfPlayersBeforeMeWhoRaisedLastMove + allInPlayersUnits + (nrOfPlayersBeforeMeWhoCalledAndGotRaisedAfterLastRaise * 0.5) + (nrOfPotsWaitingToComeBehindMe * 0.2) + (numberOfPlayerstToComeBehindMe * 0.1), 2) * (CurrentHandState.GetCurrentPlayer.GetOwesPotts() / CurrentHandState.GetBigBlind)
        ' With the owed amount already positive, myPos comes out at 0 when the weighted sum is
        ' 0, that is, when nothing at all is counted. That state throws instead of falling
        ' into the lowest tier.
        If myPos <= 0 Then
            ' The tag " mpos" marks a myPos of 0 or below, which the tiers below never handle.
            Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " mpos")
        End If

        ' The tiers are tested in order with Case Is <=, so each boundary belongs to the lower
        ' tier. With one raiser as the only weighted term, owing half a big blind gives 0.5 (first
        ' tier), owing one gives 1 (second tier), and owing two gives 2 (third tier).
        Select Case myPos
            ' For myPos up to 0.5, ranks below 5 raise between 3 and 5, and every other rank
            ' calls. Nothing folds in this tier.
            Case Is <= 0.5
                ' ca 43% win 2-3 players
                If myRank < 5 Then
                    ' Ranks 1 to 4 raise with bounds 3 and 5, the largest bounds in this class.
                    ' The same bounds are used in every tier of this method.
                    Return MakeRaiseDecision(3, 5)
                Else
                    ' Every rank from 5 up calls in this tier, whatever ResultPercent reports.
                    Return CheckOrCall()
                End If
            ' For myPos above 0.5 up to 1, ranks below 4 raise. Otherwise the bot calls only
            ' if the first two ResultPercent entries add up to 50 or less.
            Case Is <= 1
                ' ca 49% win 4 - 5players
                ' don't play against AAKKQQ
                If myRank < 4 Then
                    ' In the second tier the raise cut-off tightens from below 5 to below 4, so
                    ' rank 4 no longer raises.
                    Return MakeRaiseDecision(3, 5)
                ElseIf ResultPercent()(0) + ResultPercent()(1) <= 50 Then
                    ' ResultPercent is called twice, and only its first two entries are used.
                    ' Their sum decides, so 30 and 20 allow a call while 30 and 21 fold.
                    Return CheckOrCall()
                Else
                    ' A rank of 4 or more folds here when the first two ResultPercent entries add
                    ' up to more than 50.
                    Return Fold()
                End If
            ' At myPos 2, 55 / 2 = 27.5 rounds to 28 and 15 / 2 = 7.5 rounds to 8. Ranks up to 8
            ' raise, 9 to 28 call, and worse fold.
            Case Else
                ' Above 1, both cut-offs shrink as myPos grows: foldOrCallUs = 55 / myPos and
                ' raiseUs = 15 / myPos. Convert.ToInt32 rounds to the nearest integer, and
                ' halves go to the even number. At myPos 10.83 this gives 5 and 1, so rank 1
                ' raises, ranks 2 to 5 call and the rest fold. At myPos 22, 55 / 22 = 2.5
                ' rounds down to 2.
                Dim foldOrCallUs As Integer = Convert.ToInt32(55 / myPos)
                ' raiseUs drops to 0 once myPos passes 30, because 15 / 30 = 0.5 rounds to 0.
                ' foldOrCallUs drops to 0 beyond 110, and from then on every rank of 1 or more
                ' folds.
                Dim raiseUs As Integer = Convert.ToInt32(15 / myPos)

                ' Raise is tested first, so a rank inside both cut-offs raises rather than
                ' calls.
                If myRank <= raiseUs Then
                    ' This line is reached only while raiseUs is at least the rank. Once raiseUs
                    ' is 0, no positive rank raises in this tier.
                    Return MakeRaiseDecision(3, 5)
                ElseIf myRank <= foldOrCallUs Then
                    Return CheckOrCall()
                Else
                    ' Any rank beyond foldOrCallUs folds, and the cut-off keeps shrinking as the
                    ' owed amount or the weighted player count grows.
                    Return Fold()
                End If
        End Select
    End Function


    '
    '   FLOP
    '
    Protected Overrides Function MakeFlopDecision() As Decision

        ' Flop decision. It works down HandValue tiers from the top: each block tests
        ' HandValue against a HandRank member, and every path inside a block returns or
        ' throws. A value that passes one test therefore never reaches a later block, so block
        ' order is priority order. Draw information is computed once here and shared by every
        ' WegenDrawDochCallen call on this street.
        Dim flushInfo As FlushDrawCheckResult = DoFlushDrawCheck()
        ' Both draw checks run first, even when the hand later lands in a tier that never reads
        ' them, such as trips or straights.
        Dim straightInfo As StraightDrawCheckResult = DoStraightDrawCheck()
        ' PlayersStillToCome feeds the free-to-act pair branches. The flush path and the owing
        ' pair path use their own recount instead.
        Dim numberOfPlayersToComeBehindMe As Integer = CurrentHandState.PlayersStillToCome()
        ' PlayersStillToCome must lie between 0 and NrPlayersToComeEnum.Nine; otherwise the
        ' stage throws before any decision.
        If numberOfPlayersToComeBehindMe < 0 Or numberOfPlayersToComeBehindMe > NrPlayersToComeEnum.Nine Then
            ' The tag " paft " is followed by the rejected count, and the same tag is reused by
            ' the Case Else branches further down.
            Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " paft " & numberOfPlayersToComeBehindMe.ToString)
        End If

        ' FLUSH
        If HandValue > HandRank.Flush Then

            ' With nothing owed this block only checks. The opponent count below is worked out
            ' only when something is owed.
            If CurrentHandState.GetCurrentPlayer.GetOwesPotts = 0 Then
                ' With nothing owed the flush block always checks, even with a combined draw, so
                ' no raise ever comes from here without a bet to face.
                Return CheckOrCall()
            End If


            ' These three counts describe this street's betting so far. They are read only after
            ' the free check returns, so a check never consults them.
            Dim nrOfPlayersBeforeMeWhoRaisedLastMove As Integer = PlayersManager.GetNrPlayersLastMoveRaise(CurrentHandState.GetCurrentPlayer)
            Dim nrOfPlayersBeforeMeWhoCalledLastMove As Integer = PlayersManager.GetNrPlayersCalledLastRaise(CurrentHandState)
            Dim nrOfPlayersBeforeMeWhoCalledAndGotRaised As Integer = PlayersManager.GetNrCalledAndGotRaised(CurrentHandState.GetCurrentPlayer)
            ' This recount of players to come is separate from numberOfPlayersToComeBehindMe
            ' above. It subtracts this street's callers, raisers and re-raised callers from
            ' the table size, and it feeds only the opponent estimate below.
            Dim numberOfPlayerstToComeBehindMe As Integer = CurrentHandState.GetNumberOfPlayers() - nrOfPlayersBeforeMeWhoCalledLastMove - nrOfPlayersBeforeMeWhoRaisedLastMove - nrOfPlayersBeforeMeWhoCalledAndGotRaised - 1
            ' The all-in units are added together with a tenth per player still to act before
            ' rounding. The two are never rounded separately.
            Dim allInPlayersUnits As Double = PlayersManager.GetAllInPlayersUnits()

            ' Opponents are counted from this street's action. All-in units and a tenth per
            ' player still to act are added, and those two are rounded together by
            ' Convert.ToInt32 with halves going to even. Example: one raiser, one caller, no
            ' all-in units and four to come give 2 + 0 = 2. With five to come, 0.5 still
            ' rounds to 0. With six, 0.6 rounds to 1, making 3.
            Dim numberOfOpponents As Integer = nrOfPlayersBeforeMeWhoCalledLastMove + nrOfPlayersBeforeMeWhoRaisedLastMove + nrOfPlayersBeforeMeWhoCalledAndGotRaised + Convert.ToInt32(allInPlayersUnits + (numberOfPlayerstToComeBehindMe * 0.1))
            ' A count outside One to Nine throws before any decision is made.
            If numberOfOpponents < NrPlayersEnum.One Or numberOfOpponents > NrPlayersEnum.Nine Then
                ' The tag " geg " and the count make clear that the opponent estimate, not the
                ' table size, was out of range.
                Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " geg " & numberOfOpponents.ToString)
            End If
            ' me and 2 opponents :D
            Select Case numberOfOpponents
                Case NrPlayersEnum.One, NrPlayersEnum.Two
                    ' Both a flush and a straight draw in hand. The bot re-raises only if it
                    ' did not already raise this stage and owes less than 6 to 8 big blinds,
                    ' with the multiple drawn by GetRandomInBetween. Example with a big blind
                    ' of 10 and 70 owed: a drawn multiple of 7 or less calls, and 8 raises.
                    If flushInfo.FlushDrawCardsInMyHand = 2 And straightInfo.NrCardsThatMakeMeStraight = 2 And straightInfo.StraightDrawInMyHand >= 2 Then
                        ' Checked first, so on this draw the bot never raises twice in one
                        ' stage.
                        If CurrentHandState.GetCurrentPlayer.WasMyLastMoveInStageARaise Then
                            ' A raise earlier in this stage turns the combined draw into a plain
                            ' call, whatever the owed amount.
                            Return CheckOrCall()
                        ElseIf CurrentHandState.GetCurrentPlayer.GetOwesPotts >= CurrentHandState.GetBigBlind * GetRandomInBetween(6, 8) Then
                            ' Owing is compared with the big blind times a freshly drawn multiple,
                            ' so the same owed amount can call on one decision and raise on the
                            ' next.
                            Return CheckOrCall()
                        Else
                            ' The raise bounds 1.1 and 1.3 are used only here in the whole class.
                            Return MakeRaiseDecision(1.1, 1.3)
                        End If
                    ElseIf WegenDrawDochCallen(flushInfo.FlushDrawCardsInMyHand, straightInfo.NrCardsThatMakeMeStraight, straightInfo.StraightDrawInMyHand, flushInfo.FlushDrawOvercards, PotsManager.MoneyPlayerCanWin(CurrentHandState.GetCurrentPlayer)) Then
                        ' This is reached only when the combined draw test above failed, so
                        ' WegenDrawDochCallen's first branch cannot match here. A one-card flush
                        ' draw with the straight draw, a two-card flush draw, or a straight draw
                        ' alone can still earn a call. The winnable amount is read fresh for this
                        ' call.
                        Return CheckOrCall()
                    Else
                        ' With no qualifying draw or too little to win, the hand folds to the bet.
                        Return Fold()
                    End If
                ' Against three or more opponents, a HandValue above HandRank.Flush folds to a
                ' bet whatever the draws.
                Case Is = NrPlayersEnum.Three
                    ' With three opponents the hand folds, even with both draws that would earn a
                    ' call or raise against one or two.
                    Return Fold()
                Case Is = NrPlayersEnum.Four
                    Return Fold()
                Case Is = NrPlayersEnum.Five
                    Return Fold()
                Case Is = NrPlayersEnum.Six
                    Return Fold()
                Case Is = NrPlayersEnum.Seven
                    Return Fold()
                Case Is = NrPlayersEnum.Eight
                    Return Fold()
                Case Is = NrPlayersEnum.Nine
                    Return Fold()
                Case Is = NrPlayersEnum.Ten
                    Return Fold()
                Case Else
                    ' The tag " geg " and the count are reused here for any opponent count the
                    ' Case list does not cover.
                    Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " geg " & numberOfOpponents.ToString)
            End Select
        End If
        ' PAIR
        If HandValue > HandRank.Pair Then
            ' When free to act, DoPairCheck's WhichPair alone picks between betting and
            ' checking. A KickerSituation not listed here throws.
            If CurrentHandState.GetCurrentPlayer.GetOwesPotts = 0 Then
                ' DoPairCheck is called here only when nothing is owed. The owing path below calls
                ' it again into its own variable.
                Dim myFirstPair As OnePairCheckResult = DoPairCheck()
                ' Only WhichPair is read in this free path, and NrHighestKicker is ignored until
                ' the owing path.
                Select Case myFirstPair.WhichPair
                    Case KickerSituation.HighPair
                        ' The number of players still to come is tested first, and the table size
                        ' then refines the bet only when at most one player is behind.
                        Select Case numberOfPlayersToComeBehindMe
                            Case NrPlayersToComeEnum.Zero, NrPlayersToComeEnum.One
                                ' Heads-up with at most one player behind, a suited board
                                ' (IsBridgeSuited) always bets; otherwise the coin flip below
                                ' decides.
                                If CurrentHandState.GetNumberOfPlayers = NrPlayersEnum.Two Then
                                    ' Heads-up here means exactly NrPlayersEnum.Two players at the
                                    ' table.
                                    If IsBridgeSuited() Then
                                        ' Bounds of 0.8 and 1.2 are the standard flop bet size in
                                        ' this class, used by most free-to-act raises.
                                        Return MakeRaiseDecision(0.8, 1.2)
                                    Else
                                        Dim rndy(0) As Byte
                                        ' This takes one byte from the cryptographic
                                        ' generator. Even and odd values are each 128 of the
                                        ' 256, so raising and checking are equally likely.
                                        RandomNumberGenerator.Create().GetBytes(rndy)
                                        If rndy(0) Mod 2 = 0 Then
                                            Return MakeRaiseDecision(0.8, 1.2)
                                        Else
                                            Return CheckOrCall()
                                        End If
                                    End If
                                ElseIf CurrentHandState.GetNumberOfPlayers <= NrPlayersEnum.Five Then
                                    ' Three to five players with at most one still to come bet
                                    ' with bounds 0.9 and 1.1.
                                    Return MakeRaiseDecision(0.9, 1.1)
                                Else
                                    ' Raise bounds grow with the number of players. At 6
                                    ' players they are 1.4 to 1.8, and at 9 players 1.7 to
                                    ' 2.4.
                                    Return MakeRaiseDecision(1 + 0.1 * (CurrentHandState.GetNumberOfPlayers - 2), 1 + 0.2 * (CurrentHandState.GetNumberOfPlayers - 2))
                                End If
                            ' With two or more still to come the table size alone sets the size,
                            ' so at 5 players the bounds are 1.3 and 1.6.
                            Case NrPlayersToComeEnum.Two, NrPlayersToComeEnum.Three, NrPlayersToComeEnum.Four, NrPlayersToComeEnum.Five, NrPlayersToComeEnum.Six, NrPlayersToComeEnum.Seven, NrPlayersToComeEnum.Eight, NrPlayersToComeEnum.Nine
                                ' With two or more players still to come, the growing size
                                ' formula is used at any table size. At 3 players the bounds
                                ' are 1.1 to 1.2, and at 2 players both are 1.0.
                                Return MakeRaiseDecision(1 + 0.1 * (CurrentHandState.GetNumberOfPlayers - 2), 1 + 0.2 * (CurrentHandState.GetNumberOfPlayers - 2))
                            Case Else
                                ' A count the Case list does not name throws " paft ".
                                Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " paft " & numberOfPlayersToComeBehindMe.ToString)
                        End Select

                    ' The player-count limit for betting differs per KickerSituation.
                    ' LowFullHouse bets with up to Five players, HighQuads up to Four,
                    ' LowStraight only up to Two and PairOfKings up to Three.
                    Case KickerSituation.LowFullHouse
                        ' LowFullHouse bets at 5 players and checks at 6.
                        If CurrentHandState.GetNumberOfPlayers <= NrPlayersEnum.Five Then
                            Return MakeRaiseDecision(0.8, 1.2)
                        Else
                            Return CheckOrCall()
                        End If
                    Case KickerSituation.HighQuads
                        ' HighQuads bets at 4 players and checks at 5.
                        If CurrentHandState.GetNumberOfPlayers <= NrPlayersEnum.Four Then
                            Return MakeRaiseDecision(0.8, 1.2)
                        Else
                            Return CheckOrCall()
                        End If
                    Case KickerSituation.LowStraight
                        ' LowStraight bets only heads-up.
                        If CurrentHandState.GetNumberOfPlayers <= NrPlayersEnum.Two Then
                            Return MakeRaiseDecision(0.8, 1.2)
                        Else
                            Return CheckOrCall()
                        End If
                    Case KickerSituation.LowThree
                        ' LowThree follows HighPair's structure except for its player limit.
                        Select Case numberOfPlayersToComeBehindMe
                            Case NrPlayersToComeEnum.Zero, NrPlayersToComeEnum.One
                                If CurrentHandState.GetNumberOfPlayers = NrPlayersEnum.Two Then
                                    If IsBridgeSuited() Then
                                        ' As with HighPair, a suited board always bets heads-up,
                                        ' and otherwise one random byte decides.
                                        Return MakeRaiseDecision(0.8, 1.2)
                                    Else
                                        Dim rndy(0) As Byte
                                        RandomNumberGenerator.Create().GetBytes(rndy)
                                        If rndy(0) Mod 2 = 0 Then
                                            Return MakeRaiseDecision(0.8, 1.2)
                                        Else
                                            Return CheckOrCall()
                                        End If
                                    End If
                                ElseIf CurrentHandState.GetNumberOfPlayers <= NrPlayersEnum.Four Then
                                    ' LowThree stops betting above Four players, where
                                    ' HighPair used Five.
                                    Return MakeRaiseDecision(0.9, 1.1)
                                Else
                                    ' At 7 players these bounds are 1.5 and 2.0.
                                    Return MakeRaiseDecision(1 + 0.1 * (CurrentHandState.GetNumberOfPlayers - 2), 1 + 0.2 * (CurrentHandState.GetNumberOfPlayers - 2))
                                End If
                            Case NrPlayersToComeEnum.Two, NrPlayersToComeEnum.Three, NrPlayersToComeEnum.Four, NrPlayersToComeEnum.Five, NrPlayersToComeEnum.Six, NrPlayersToComeEnum.Seven, NrPlayersToComeEnum.Eight, NrPlayersToComeEnum.Nine
                                ' With two or more still to come, LowThree bets with the growing
                                ' bounds at any table size.
                                Return MakeRaiseDecision(1 + 0.1 * (CurrentHandState.GetNumberOfPlayers - 2), 1 + 0.2 * (CurrentHandState.GetNumberOfPlayers - 2))
                            Case Else
                                Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " paft " & numberOfPlayersToComeBehindMe.ToString)
                        End Select

                    Case KickerSituation.LowTwo
                        Select Case numberOfPlayersToComeBehindMe
                            ' LowTwo bets with up to two players still to come and only checks
                            ' with three or more.
                            Case NrPlayersToComeEnum.Zero, NrPlayersToComeEnum.One, NrPlayersToComeEnum.Two
                                ' LowTwo uses the standard bounds, with no dependence on table
                                ' size.
                                Return MakeRaiseDecision(0.8, 1.2)
                            Case NrPlayersToComeEnum.Three, NrPlayersToComeEnum.Four, NrPlayersToComeEnum.Five, NrPlayersToComeEnum.Six, NrPlayersToComeEnum.Seven, NrPlayersToComeEnum.Eight, NrPlayersToComeEnum.Nine
                                ' Three or more still to come only check.
                                Return CheckOrCall()
                            Case Else
                                Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " paft " & numberOfPlayersToComeBehindMe.ToString)
                        End Select
                    Case KickerSituation.PairOfKings
                        ' PairOfKings bets with up to three players and checks with more.
                        If CurrentHandState.GetNumberOfPlayers <= NrPlayersEnum.Three Then
                            Return MakeRaiseDecision(0.8, 1.2)
                        Else
                            Return CheckOrCall()
                        End If
                    Case KickerSituation.PairOfTensTWOPLAYERS
                        ' PairOfTensTWOPLAYERS never bets when free on the flop.
                        Return CheckOrCall()

                    Case Else
                        ' The tag " pair " carries the unhandled WhichPair value.
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " pair " & myFirstPair.WhichPair.ToString)
                End Select
            End If

            ' Reached only when something is owed, because every free path above returns.
            Dim nrOfPlayersBeforeMeWhoRaisedLastMove As Integer = PlayersManager.GetNrPlayersLastMoveRaise(CurrentHandState.GetCurrentPlayer)
            ' This street's callers count in full toward the opponent estimate.
            Dim nrOfPlayersBeforeMeWhoCalledLastMove As Integer = PlayersManager.GetNrPlayersCalledLastRaise(CurrentHandState)
            Dim nrOfPlayersBeforeMeWhoCalledAndGotRaised As Integer = PlayersManager.GetNrCalledAndGotRaised(CurrentHandState.GetCurrentPlayer)
            Dim numberOfPlayerstToComeBehindMe As Integer = CurrentHandState.GetNumberOfPlayers() - nrOfPlayersBeforeMeWhoCalledLastMove - nrOfPlayersBeforeMeWhoRaisedLastMove - nrOfPlayersBeforeMeWhoCalledAndGotRaised - 1
            Dim allInPlayersUnits As Double = PlayersManager.GetAllInPlayersUnits()
            ' moneyCanWin is read once here and passed to every WegenDrawDochCallen call in this
            ' owing block.
            Dim moneyCanWin As Integer = PotsManager.MoneyPlayerCanWin(CurrentHandState.GetCurrentPlayer)

            ' The formula matches the flush block's, so the same state gives the same opponent
            ' count in both.
            Dim numberOfOpponents As Integer = nrOfPlayersBeforeMeWhoCalledLastMove + nrOfPlayersBeforeMeWhoRaisedLastMove + nrOfPlayersBeforeMeWhoCalledAndGotRaised + Convert.ToInt32(allInPlayersUnits + (numberOfPlayerstToComeBehindMe * 0.1))
            If numberOfOpponents < NrPlayersEnum.One Or numberOfOpponents > NrPlayersEnum.Nine Then
                ' This range check comes before the suited-board fold below, so an out-of-range
                ' count throws even when a fold would follow.
                Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " geg " & numberOfOpponents.ToString)
            End If
            ' On a suited board, the -1 flush value from DoFlushDrawCheck folds whenever more
            ' than one opponent is counted. This happens before the pair itself is looked at.
            If IsBridgeSuited() AndAlso flushInfo.FlushDrawCardsInMyHand = -1 AndAlso numberOfOpponents > NrPlayersEnum.One Then
                ' FlushDrawCardsInMyHand equal to -1 is treated as its own case. The fold here
                ' applies only with two or more opponents and only when IsBridgeSuited is true.
                Return Fold()
            End If
            ' mini handvaluecheck
            Dim myPair As OnePairCheckResult = DoPairCheck()
            ' This second DoPairCheck result, myPair, drives all owing decisions. NrHighestKicker
            ' is read only for LowThree.
            Select Case myPair.WhichPair
                ' When owing, HighPair calls without looking at draws, while most other
                ' situations need WegenDrawDochCallen to allow a call.
                Case KickerSituation.HighPair
                    ' HighPair calls regardless of opponents or draws.
                    Return CheckOrCall()
                Case KickerSituation.LowFullHouse
                    Select Case numberOfOpponents
                        Case NrPlayersEnum.One
                            ' Heads-up, LowFullHouse calls outright.
                            Return CheckOrCall()
                        Case Else
                            ' letzter versuch zu entkommen
                            ' bei 3+ spielern auf der onepair ebene rummeiern
                            If WegenDrawDochCallen(flushInfo.FlushDrawCardsInMyHand, straightInfo.NrCardsThatMakeMeStraight, straightInfo.StraightDrawInMyHand, flushInfo.FlushDrawOvercards, moneyCanWin) Then
                                ' With two or more opponents, LowFullHouse needs a qualifying draw
                                ' and enough to win.
                                Return CheckOrCall()
                            Else
                                Return Fold()
                            End If
                    End Select
                Case KickerSituation.HighQuads

                    ' HighQuads gets no opponent-based shortcut and goes straight to the draw
                    ' test.
                    If WegenDrawDochCallen(flushInfo.FlushDrawCardsInMyHand, straightInfo.NrCardsThatMakeMeStraight, straightInfo.StraightDrawInMyHand, flushInfo.FlushDrawOvercards, moneyCanWin) Then
                        Return CheckOrCall()
                    Else
                        Return Fold()
                    End If
                Case KickerSituation.LowStraight
                    ' LowStraight uses the draw test whatever the opponent count.
                    If WegenDrawDochCallen(flushInfo.FlushDrawCardsInMyHand, straightInfo.NrCardsThatMakeMeStraight, straightInfo.StraightDrawInMyHand, flushInfo.FlushDrawOvercards, moneyCanWin) Then
                        Return CheckOrCall()
                    Else
                        Return Fold()
                    End If
                Case KickerSituation.LowThree
                    Select Case numberOfOpponents
                        Case NrPlayersEnum.One
                            ' Heads-up, LowThree calls.
                            Return CheckOrCall()
                        Case Else
                            ' With more than one opponent, LowThree still calls when
                            ' NrHighestKicker is 2 or less, without the draw test.
                            If myPair.NrHighestKicker <= 2 Then
                                Return CheckOrCall()
                            Else
                                ' This is reached with more than one opponent and NrHighestKicker
                                ' above 2.
                                If WegenDrawDochCallen(flushInfo.FlushDrawCardsInMyHand, straightInfo.NrCardsThatMakeMeStraight, straightInfo.StraightDrawInMyHand, flushInfo.FlushDrawOvercards, moneyCanWin) Then
                                    Return CheckOrCall()
                                Else
                                    Return Fold()
                                End If
                            End If
                    End Select
                Case KickerSituation.LowTwo
                    ' LowTwo relies on the draw test alone.
                    If WegenDrawDochCallen(flushInfo.FlushDrawCardsInMyHand, straightInfo.NrCardsThatMakeMeStraight, straightInfo.StraightDrawInMyHand, flushInfo.FlushDrawOvercards, moneyCanWin) Then
                        Return CheckOrCall()
                    Else
                        Return Fold()
                    End If
                Case KickerSituation.PairOfKings
                    ' PairOfKings relies on the draw test alone when owing.
                    If WegenDrawDochCallen(flushInfo.FlushDrawCardsInMyHand, straightInfo.NrCardsThatMakeMeStraight, straightInfo.StraightDrawInMyHand, flushInfo.FlushDrawOvercards, moneyCanWin) Then
                        Return CheckOrCall()
                    Else
                        Return Fold()
                    End If
                Case KickerSituation.PairOfTensTWOPLAYERS
                    ' PairOfTensTWOPLAYERS checks when free but folds to any bet.
                    Return Fold()
                Case Else
                    ' This tag is " geg " followed by the WhichPair value, the same tag used for
                    ' the opponent count.
                    Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " geg " & myPair.WhichPair.ToString)
            End Select
        End If
        ' TWO PAIRS
        If HandValue > HandRank.TwoPairs Then
            ' Two pairs are judged by how many of the pairs lie on the board
            ' (NrPairsOnBridge). When exactly one does, AdditionalInfo refines the choice.
            Dim twoPairs As TwoPairsCheckResult = TwoPairsCheck()
            ' TwoPairsCheck runs before the owed test, so the free and owing paths read the same
            ' result.
            If CurrentHandState.GetCurrentPlayer.GetOwesPotts = 0 Then
                ' With no pair on the board and nothing owed, a suited board bets; otherwise a
                ' coin flip picks between betting and checking.
                If twoPairs.NrPairsOnBridge = 0 Then
                    If IsBridgeSuited() = True Then
                        ' A suited board always bets when free with no board pair.
                        Return MakeRaiseDecision(0.8, 1.2)
                    Else
                        Dim rndy(0) As Byte
                        RandomNumberGenerator.Create().GetBytes(rndy)
                        If rndy(0) Mod 2 = 0 Then
                            ' A random byte decides between betting and checking, with one byte
                            ' drawn per decision.
                            Return MakeRaiseDecision(0.8, 1.2)
                        Else
                            Return CheckOrCall()
                        End If
                    End If
                ElseIf twoPairs.NrPairsOnBridge = 1 Then
                    ' With one pair on the board, AdditionalInfo refines the choice.
                    Select Case twoPairs.AdditionalInfo
                        Case TwoPairsSituation.LeastKickerOnBridge
                            ' LeastKickerOnBridge bets when free.
                            Return MakeRaiseDecision(0.8, 1.2)
                        Case TwoPairsSituation.LeastTwoNotOnBridge
                            ' LeastTwoNotOnBridge checks when free.
                            Return CheckOrCall()
                        Case TwoPairsSituation.TwoPairsNoRiskNorBridge, TwoPairsSituation.MostKickerOnBridge
                            ' TwoPairsNoRiskNorBridge and MostKickerOnBridge bet when free.
                            Return MakeRaiseDecision(0.8, 1.2)
                        Case Else
                            ' Any other AdditionalInfo checks when free and never throws.
                            Return CheckOrCall()
                    End Select
                Else
                    ' Any other NrPairsOnBridge value only checks when free.
                    Return CheckOrCall()
                End If
            Else
                ' When owing with no board pair, the bot raises instead of calling.
                If twoPairs.NrPairsOnBridge = 0 Then
                    Return MakeRaiseDecision(0.8, 1.2)
                ElseIf twoPairs.NrPairsOnBridge = 1 Then
                    ' When owing with one board pair, each of the three listed situations calls.
                    Select Case twoPairs.AdditionalInfo
                        Case TwoPairsSituation.LeastKickerOnBridge
                            Return CheckOrCall()
                        Case TwoPairsSituation.LeastTwoNotOnBridge
                            Return CheckOrCall()
                        Case TwoPairsSituation.TwoPairsNoRiskNorBridge, TwoPairsSituation.MostKickerOnBridge
                            Return CheckOrCall()
                        ' When owing, an AdditionalInfo outside the three listed folds, and so
                        ' does any NrPairsOnBridge other than 0 or 1.
                        Case Else
                            Return Fold()
                    End Select
                Else
                    ' Two or more board pairs, or any other NrPairsOnBridge value, fold when
                    ' owing.
                    Return Fold()
                End If
            End If
        End If
        ' Trips
        If HandValue > HandRank.ThreeOfAKind Then
            ' A ThreeOfAKindCheck result of 0 checks when free and folds when owing. Any other
            ' value bets (or flips a coin) when free, and calls when owing.
            Dim threeOfAKind As Integer = ThreeOfAKindCheck()
            ' Only whether ThreeOfAKindCheck is zero matters, not its size.
            If CurrentHandState.GetCurrentPlayer.GetOwesPotts = 0 Then
                If threeOfAKind = 0 Then
                    ' With a zero check result the hand never bets.
                    Return CheckOrCall()
                Else
                    If IsBridgeSuited() = True Then
                        ' A suited board always bets non-zero trips when free.
                        Return MakeRaiseDecision(0.8, 1.2)
                    Else
                        Dim rndy(0) As Byte
                        ' Otherwise one random byte decides between betting and checking.
                        RandomNumberGenerator.Create().GetBytes(rndy)
                        If rndy(0) Mod 2 = 0 Then
                            Return MakeRaiseDecision(0.8, 1.2)
                        Else
                            Return CheckOrCall()
                        End If
                    End If
                End If
            Else
                If threeOfAKind = 0 Then
                    ' A zero check result folds to any bet.
                    Return Fold()
                Else
                    ' A non-zero check result calls any bet and never raises.
                    Return CheckOrCall()
                End If
            End If
        End If
        ' Straight
        If HandValue > HandRank.Straight Then
            ' The straight and lower tiers never look at the owed amount. The top two always
            ' raise, and the rest raise or call on a coin flip. A HandValue that is neither
            ' above HandRank.Low7 nor equal to HandRank.High throws.
            Return MakeRaiseDecision(0.8, 1.2)
        ElseIf HandValue > HandRank.StraightLow Then
            ' The StraightLow tier also raises outright, like the tier above.
            Return MakeRaiseDecision(0.8, 1.2)
        ElseIf HandValue > HandRank.Straight8 Then
            ' The Straight8, Low10 and Low7 tiers and High each draw their own random byte.
            Dim rndy(0) As Byte
            RandomNumberGenerator.Create().GetBytes(rndy)
            If rndy(0) Mod 2 = 0 Then
                Return MakeRaiseDecision(0.8, 1.2)
            Else
                Return CheckOrCall()
            End If
        ElseIf HandValue > HandRank.Low10 Then
            Dim rndy(0) As Byte
            RandomNumberGenerator.Create().GetBytes(rndy)
            If rndy(0) Mod 2 = 0 Then
                Return MakeRaiseDecision(0.8, 1.2)
            Else
                Return CheckOrCall()
            End If
        ElseIf HandValue > HandRank.Low7 Then
            Dim rndy(0) As Byte
            RandomNumberGenerator.Create().GetBytes(rndy)
            If rndy(0) Mod 2 = 0 Then
                Return MakeRaiseDecision(0.8, 1.2)
            Else
                Return CheckOrCall()
            End If
        ElseIf HandValue = HandRank.High Then
            Dim rndy(0) As Byte
            RandomNumberGenerator.Create().GetBytes(rndy)
            If rndy(0) Mod 2 = 0 Then
                Return MakeRaiseDecision(0.8, 1.2)
            Else
                Return CheckOrCall()
            End If
        Else
            ' The tag " hv" carries the HandValue that matched no tier.
            Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " hv" & HandValue.ToString)
        End If
    End Function

    '
    '   TURN
    '
    Protected Overrides Function MakeTurnDecision() As Decision

        ' Turn decision, using the same top-down HandValue cascade as the flop. Every block
        ' returns or throws on all paths, so block order sets priority. The winnable amount is
        ' read once and shared by all WegenDrawDochCallen calls.
        Dim flushInfo As FlushDrawCheckResult = DoFlushDrawCheck()
        ' The turn keeps both draw checks for the flush and pair blocks.
        Dim straightInfo As StraightDrawCheckResult = DoStraightDrawCheck()
        ' As on the flop, the count of players still to come must lie between 0 and Nine.
        Dim numberOfPlayersToComeBehindMe As Integer = CurrentHandState.PlayersStillToCome()
        If numberOfPlayersToComeBehindMe < 0 Or numberOfPlayersToComeBehindMe > NrPlayersToComeEnum.Nine Then
            ' The tag " paft " is reused here.
            Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " paft " & numberOfPlayersToComeBehindMe.ToString)
        End If
        ' moneyCanWin is read once before the cascade and shared by every later block. The flop
        ' reads it inside each block instead.
        Dim moneyCanWin As Integer = PotsManager.MoneyPlayerCanWin(CurrentHandState.GetCurrentPlayer)

        ' FLUSH
        If HandValue > HandRank.Flush Then

            ' On the turn the flush block also checks when free, never betting.
            If CurrentHandState.GetCurrentPlayer.GetOwesPotts = 0 Then
                Return CheckOrCall()
            End If


            ' These counts are read only after the free check.
            Dim nrOfPlayersBeforeMeWhoRaisedLastMove As Integer = PlayersManager.GetNrPlayersLastMoveRaise(CurrentHandState.GetCurrentPlayer)
            Dim nrOfPlayersBeforeMeWhoCalledLastMove As Integer = PlayersManager.GetNrPlayersCalledLastRaise(CurrentHandState)
            Dim nrOfPlayersBeforeMeWhoCalledAndGotRaised As Integer = PlayersManager.GetNrCalledAndGotRaised(CurrentHandState.GetCurrentPlayer)
            Dim numberOfPlayerstToComeBehindMe As Integer = CurrentHandState.GetNumberOfPlayers() - nrOfPlayersBeforeMeWhoCalledLastMove - nrOfPlayersBeforeMeWhoRaisedLastMove - nrOfPlayersBeforeMeWhoCalledAndGotRaised - 1
            Dim allInPlayersUnits As Double = PlayersManager.GetAllInPlayersUnits()

            ' The opponent estimate uses the same formula as on the flop.
            Dim numberOfOpponents As Integer = nrOfPlayersBeforeMeWhoCalledLastMove + nrOfPlayersBeforeMeWhoRaisedLastMove + nrOfPlayersBeforeMeWhoCalledAndGotRaised + Convert.ToInt32(allInPlayersUnits + (numberOfPlayerstToComeBehindMe * 0.1))
            If numberOfOpponents < NrPlayersEnum.One Or numberOfOpponents > NrPlayersEnum.Nine Then
                ' The tag here is " geg" with no trailing space, unlike the flop's " geg ".
                Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " geg" & numberOfOpponents.ToString)
            End If
            ' me and 2 opponents :D
            Select Case numberOfOpponents
                ' On the turn, up to three opponents get the draw test, and four or more fold.
                Case NrPlayersEnum.One, NrPlayersEnum.Two, NrPlayersEnum.Three

                    ' On the turn the combined draw has no special raise path. The draw test can
                    ' still match its first branch, whose turn multiple is 3.
                    If WegenDrawDochCallen(flushInfo.FlushDrawCardsInMyHand, straightInfo.NrCardsThatMakeMeStraight, straightInfo.StraightDrawInMyHand, flushInfo.FlushDrawOvercards, moneyCanWin) Then
                        Return CheckOrCall()
                    Else
                        Return Fold()
                    End If
                Case Is = NrPlayersEnum.Four
                    ' Four or more opponents fold on the turn.
                    Return Fold()
                Case Is = NrPlayersEnum.Five
                    Return Fold()
                Case Is = NrPlayersEnum.Six
                    Return Fold()
                Case Is = NrPlayersEnum.Seven
                    Return Fold()
                Case Is = NrPlayersEnum.Eight
                    Return Fold()
                Case Is = NrPlayersEnum.Nine
                    Return Fold()
                Case Is = NrPlayersEnum.Ten
                    Return Fold()
                Case Else
                    ' A count the Case list does not name throws " geg".
                    Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " geg" & numberOfOpponents.ToString)
            End Select
        End If
        ' PAIR
        If HandValue > HandRank.Pair Then
            ' When free, the turn checks or bets depending on WhichPair and table size.
            If CurrentHandState.GetCurrentPlayer.GetOwesPotts = 0 Then
                ' When free with a suited board and the -1 flush value, the bot checks without
                ' evaluating the pair.
                If IsBridgeSuited() AndAlso flushInfo.FlushDrawCardsInMyHand = -1 Then
                    Return CheckOrCall()
                End If
                ' DoPairCheck is called here only when free. The owing path calls it again.
                Dim myFirstPair As OnePairCheckResult = DoPairCheck()
                Select Case myFirstPair.WhichPair
                    ' LowTripps and HighPair share one branch on the turn.
                    Case KickerSituation.LowTripps, KickerSituation.HighPair
                        ' Unlike the flop, the turn branches on table size, not on players still
                        ' to come.
                        Select Case CurrentHandState.GetNumberOfPlayers
                            ' With two or three players, a raise needs NrHighestKicker at or
                            ' below NrPlayersToComeEnum.One. Four to ten players only check,
                            ' and any other count throws.
                            Case NrPlayersEnum.Two, NrPlayersEnum.Three
                                If myFirstPair.NrHighestKicker <= NrPlayersToComeEnum.One Then
                                    ' The turn raise uses bounds 0.9 and 1.1.
                                    Return MakeRaiseDecision(0.9, 1.1)
                                Else
                                    Return CheckOrCall()
                                End If
                            Case NrPlayersEnum.Four, NrPlayersEnum.Five, NrPlayersEnum.Six, NrPlayersEnum.Seven, NrPlayersEnum.Eight, NrPlayersEnum.Nine, NrPlayersEnum.Ten
                                ' Four to ten players only check.
                                Return CheckOrCall()
                            Case Else
                                ' The tag " opps" carries the table size.
                                Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " opps" & CurrentHandState.GetNumberOfPlayers.ToString)
                        End Select
                    Case KickerSituation.LowFullHouse
                        ' LowFullHouse only checks when free on the turn, while the flop bets with
                        ' up to five players.
                        Return CheckOrCall()
                    Case KickerSituation.HighQuads
                        ' HighQuads only checks when free on the turn.
                        Return CheckOrCall()
                    Case KickerSituation.LowStraight
                        ' LowStraight only checks when free on the turn.
                        Return CheckOrCall()
                    Case KickerSituation.LowThree
                        ' LowThree raises only heads-up, under the same kicker test.
                        Select Case CurrentHandState.GetNumberOfPlayers
                            Case NrPlayersEnum.Two
                                ' Heads-up LowThree raises only when NrHighestKicker passes the
                                ' same test used above.
                                If myFirstPair.NrHighestKicker <= NrPlayersToComeEnum.One Then
                                    Return MakeRaiseDecision(0.9, 1.1)
                                Else
                                    Return CheckOrCall()
                                End If
                            Case NrPlayersEnum.Three, NrPlayersEnum.Four, NrPlayersEnum.Five, NrPlayersEnum.Six, NrPlayersEnum.Seven, NrPlayersEnum.Eight, NrPlayersEnum.Nine, NrPlayersEnum.Ten
                                ' Three or more players only check with LowThree.
                                Return CheckOrCall()
                            Case Else
                                Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " opps" & CurrentHandState.GetNumberOfPlayers.ToString)
                        End Select
                    Case KickerSituation.LowTwo
                        ' LowTwo only checks when free on the turn.
                        Return CheckOrCall()
                    ' PairOfAces is handled on the turn together with PairOfKings. The flop
                    ' lists no case for it and would throw.
                    Case KickerSituation.PairOfKings, KickerSituation.PairOfAces
                        Return CheckOrCall()
                    Case KickerSituation.PairOfTensTWOPLAYERS
                        ' PairOfTensTWOPLAYERS checks when free.
                        Return CheckOrCall()
                    Case Else
                        ' The tag " pair" carries the WhichPair value.
                        Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " pair" & myFirstPair.WhichPair.ToString)
                End Select

            End If

            ' These counts feed the turn's owing-pair opponent estimate.
            Dim nrOfPlayersBeforeMeWhoRaisedLastMove As Integer = PlayersManager.GetNrPlayersLastMoveRaise(CurrentHandState.GetCurrentPlayer)
            Dim nrOfPlayersBeforeMeWhoCalledLastMove As Integer = PlayersManager.GetNrPlayersCalledLastRaise(CurrentHandState)
            Dim nrOfPlayersBeforeMeWhoCalledAndGotRaised As Integer = PlayersManager.GetNrCalledAndGotRaised(CurrentHandState.GetCurrentPlayer)
            Dim numberOfPlayerstToComeBehindMe As Integer = CurrentHandState.GetNumberOfPlayers - nrOfPlayersBeforeMeWhoCalledLastMove - nrOfPlayersBeforeMeWhoRaisedLastMove - nrOfPlayersBeforeMeWhoCalledAndGotRaised - 1
            Dim allInPlayersUnits As Double = PlayersManager.GetAllInPlayersUnits()

            ' The opponent estimate uses the same formula again.
            Dim numberOfOpponents As Integer = nrOfPlayersBeforeMeWhoCalledLastMove + nrOfPlayersBeforeMeWhoRaisedLastMove + nrOfPlayersBeforeMeWhoCalledAndGotRaised + Convert.ToInt32(allInPlayersUnits + (numberOfPlayerstToComeBehindMe * 0.1))
            If numberOfOpponents < NrPlayersEnum.One Or numberOfOpponents > NrPlayersEnum.Nine Then
                ' The tag " opps" is used here, where the flop used " geg ".
                Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " opps" & numberOfOpponents.ToString)
            End If
            ' This is the same early fold as on the flop: suited board, -1 flush value and
            ' more than one opponent.
            If IsBridgeSuited() AndAlso flushInfo.FlushDrawCardsInMyHand = -1 AndAlso numberOfOpponents > NrPlayersEnum.One Then
                ' The fold applies only with more than one opponent.
                Return Fold()
            End If
            ' mini handvaluecheck
            Dim myPair As OnePairCheckResult = DoPairCheck()
            ' WhichPair from this second DoPairCheck drives every owing decision below.
            Select Case myPair.WhichPair
                Case KickerSituation.LowTripps, KickerSituation.HighPair
                    ' LowTripps and HighPair call any bet on the turn.
                    Return CheckOrCall()
                Case KickerSituation.LowFullHouse
                    If numberOfOpponents = NrPlayersEnum.One Then
                        ' Heads-up, LowFullHouse calls.
                        Return CheckOrCall()
                    Else
                        ' With two or more opponents, LowFullHouse uses the draw test.
                        If WegenDrawDochCallen(flushInfo.FlushDrawCardsInMyHand, straightInfo.NrCardsThatMakeMeStraight, straightInfo.StraightDrawInMyHand, flushInfo.FlushDrawOvercards, moneyCanWin) Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If
                    End If
                Case KickerSituation.HighQuads
                    ' Owing with HighQuads folds on the turn, without the draw test the flop
                    ' applies.
                    Return Fold()
                Case KickerSituation.LowStraight
                    ' LowStraight uses the draw test.
                    If WegenDrawDochCallen(flushInfo.FlushDrawCardsInMyHand, straightInfo.NrCardsThatMakeMeStraight, straightInfo.StraightDrawInMyHand, flushInfo.FlushDrawOvercards, moneyCanWin) Then
                        Return CheckOrCall()
                    Else
                        Return Fold()
                    End If
                Case KickerSituation.LowThree
                    ' On the turn LowThree goes straight to the draw test with any opponent count.
                    ' The flop called heads-up or with a small kicker count first.
                    If WegenDrawDochCallen(flushInfo.FlushDrawCardsInMyHand, straightInfo.NrCardsThatMakeMeStraight, straightInfo.StraightDrawInMyHand, flushInfo.FlushDrawOvercards, moneyCanWin) Then
                        Return CheckOrCall()
                    Else
                        Return Fold()
                    End If
                Case KickerSituation.LowTwo
                    ' LowTwo uses the draw test.
                    If WegenDrawDochCallen(flushInfo.FlushDrawCardsInMyHand, straightInfo.NrCardsThatMakeMeStraight, straightInfo.StraightDrawInMyHand, flushInfo.FlushDrawOvercards, moneyCanWin) Then
                        Return CheckOrCall()
                    Else
                        Return Fold()
                    End If
                Case KickerSituation.PairOfKings, KickerSituation.PairOfAces
                    ' PairOfKings and PairOfAces use the draw test.
                    If WegenDrawDochCallen(flushInfo.FlushDrawCardsInMyHand, straightInfo.NrCardsThatMakeMeStraight, straightInfo.StraightDrawInMyHand, flushInfo.FlushDrawOvercards, moneyCanWin) Then
                        Return CheckOrCall()
                    Else
                        Return Fold()
                    End If
                Case KickerSituation.PairOfTensTWOPLAYERS
                    ' PairOfTensTWOPLAYERS folds to any bet.
                    Return Fold()
                Case Else
                    ' The tag " wpair" carries the WhichPair value.
                    Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " wpair" & myPair.WhichPair.ToString)
            End Select
        End If
        ' TWO PAIRS
        If HandValue > HandRank.TwoPairs Then
            ' TwoPairsCheck runs before the owed test.
            Dim twoPairs As TwoPairsCheckResult = TwoPairsCheck()
            If CurrentHandState.GetCurrentPlayer.GetOwesPotts = 0 Then
                If twoPairs.NrPairsOnBridge = 0 Then
                    ' On the turn, a free two pair with no board pair always bets. The flop
                    ' flips a coin when the board is not suited.
                    Return MakeRaiseDecision(0.8, 1.2)
                ElseIf twoPairs.NrPairsOnBridge = 1 Then
                    ' With one board pair, AdditionalInfo picks the free action.
                    Select Case twoPairs.AdditionalInfo
                        Case TwoPairsSituation.LeastKickerOnBridge
                            ' LeastKickerOnBridge bets.
                            Return MakeRaiseDecision(0.8, 1.2)
                        Case TwoPairsSituation.LeastTwoNotOnBridge
                            ' LeastTwoNotOnBridge checks.
                            Return CheckOrCall()
                        Case TwoPairsSituation.TwoPairsNoRiskNorBridge, TwoPairsSituation.MostKickerOnBridge
                            ' TwoPairsNoRiskNorBridge and MostKickerOnBridge bet.
                            Return MakeRaiseDecision(0.8, 1.2)
                        Case Else
                            Return CheckOrCall()
                    End Select
                Else
                    ' Two or more board pairs check when free.
                    Return CheckOrCall()
                End If
            Else
                If twoPairs.NrPairsOnBridge = 0 Then
                    ' With no board pair, the hand raises even when owing.
                    Return MakeRaiseDecision(0.8, 1.2)
                ElseIf twoPairs.NrPairsOnBridge = 1 Then
                    Select Case twoPairs.AdditionalInfo
                        Case TwoPairsSituation.LeastKickerOnBridge
                            ' The three listed situations call.
                            Return CheckOrCall()
                        Case TwoPairsSituation.LeastTwoNotOnBridge
                            Return CheckOrCall()
                        Case TwoPairsSituation.TwoPairsNoRiskNorBridge, TwoPairsSituation.MostKickerOnBridge
                            Return CheckOrCall()
                        Case Else
                            ' When owing on the turn, AdditionalInfo values not listed get the
                            ' draw test instead of an outright fold.
                            If WegenDrawDochCallen(flushInfo.FlushDrawCardsInMyHand, straightInfo.NrCardsThatMakeMeStraight, straightInfo.StraightDrawInMyHand, flushInfo.FlushDrawOvercards, moneyCanWin) Then
                                ' A qualifying draw with enough to win turns an unlisted situation
                                ' into a call.
                                Return CheckOrCall()
                            Else
                                Return Fold()
                            End If
                    End Select
                Else
                    ' Two or more board pairs fold when owing.
                    Return Fold()
                End If
            End If
        End If
        ' Trips
        If HandValue > HandRank.ThreeOfAKind Then
            ' Only whether ThreeOfAKindCheck is zero matters.
            Dim threeOfAKind As Integer = ThreeOfAKindCheck()
            If CurrentHandState.GetCurrentPlayer.GetOwesPotts = 0 Then
                If threeOfAKind = 0 Then
                    ' A zero check result checks when free.
                    Return CheckOrCall()
                Else
                    ' On the turn, free trips with a non-zero ThreeOfAKindCheck always bet,
                    ' with no coin flip.
                    Return MakeRaiseDecision(0.8, 1.2)
                End If
            Else
                If threeOfAKind = 0 Then
                    ' A zero check result folds to any bet.
                    Return Fold()
                Else
                    ' A non-zero check result calls and never raises when owing.
                    Return CheckOrCall()
                End If
            End If
        End If
        ' Straight
        If HandValue > HandRank.Straight Then

            ' The top two straight tiers bet when free and call when owing. The lower tiers
            ' only check or call.
            If CurrentHandState.GetCurrentPlayer.GetOwesPotts = 0 Then
                ' The top straight tier bets when free.
                Return MakeRaiseDecision(0.8, 1.2)
            Else
                ' It calls when owing.
                Return CheckOrCall()
            End If

        ElseIf HandValue > HandRank.StraightLow Then
            If CurrentHandState.GetCurrentPlayer.GetOwesPotts = 0 Then
                Return MakeRaiseDecision(0.8, 1.2)
            Else
                Return CheckOrCall()
            End If
        ElseIf HandValue > HandRank.Straight8 Then
            ' From Straight8 down, every tier checks or calls on the turn.
            Return CheckOrCall()
        ElseIf HandValue > HandRank.Low10 Then
            Return CheckOrCall()
        ElseIf HandValue > HandRank.Low7 Then
            Return CheckOrCall()
        ElseIf HandValue = HandRank.High Then
            ' High only checks or calls on the turn.
            Return CheckOrCall()
        Else
            ' The tag " hv" carries the HandValue.
            Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " hv" & HandValue.ToString)
        End If
    End Function

    '
    '   RIVER
    '
    Protected Overrides Function MakeRiverDecision() As Decision

        ' River decision, using the same top-down HandValue cascade without any draw check.
        ' Several blocks treat NrMostBridgeColor equal to BridgeColorOnTable.VierzahnOpfer as
        ' a reason to fold or to check instead of bet.
        Dim numberOfPlayersToComeBehindMe As Integer = CurrentHandState.PlayersStillToCome()
        ' The river makes no draw checks; only the count of players still to come is validated.
        If numberOfPlayersToComeBehindMe < 0 Or numberOfPlayersToComeBehindMe > NrPlayersToComeEnum.Nine Then
            ' The tag " paft " is reused here.
            Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " paft " & numberOfPlayersToComeBehindMe.ToString)
        End If

        ' FLUSH
        If HandValue > HandRank.Flush Then
            ' On the river, a HandValue above HandRank.Flush checks when free and folds to any
            ' bet.
            If CurrentHandState.GetCurrentPlayer.GetOwesPotts = 0 Then
                ' The flush block checks when free.
                Return CheckOrCall()
            Else
                Return Fold()
            End If
        End If
        ' PAIR
        If HandValue > HandRank.Pair Then
            ' DoPairCheck runs before the owed test, so it is evaluated even when the bot will
            ' just check.
            Dim myPair As OnePairCheckResult = DoPairCheck()

            ' Pairs never bet on the river when free.
            If CurrentHandState.GetCurrentPlayer.GetOwesPotts = 0 Then
                Return CheckOrCall()
            End If
            ' The opponent count matters only once something is owed.
            Dim nrOfPlayersBeforeMeWhoRaisedLastMove As Integer = PlayersManager.GetNrPlayersLastMoveRaise(CurrentHandState.GetCurrentPlayer)
            ' These counts feed the river's opponent estimate.
            Dim nrOfPlayersBeforeMeWhoCalledLastMove As Integer = PlayersManager.GetNrPlayersCalledLastRaise(CurrentHandState)
            Dim nrOfPlayersBeforeMeWhoCalledAndGotRaised As Integer = PlayersManager.GetNrCalledAndGotRaised(CurrentHandState.GetCurrentPlayer)
            Dim numberOfPlayerstToComeBehindMe As Integer = CurrentHandState.GetNumberOfPlayers - nrOfPlayersBeforeMeWhoCalledLastMove - nrOfPlayersBeforeMeWhoRaisedLastMove - nrOfPlayersBeforeMeWhoCalledAndGotRaised - 1
            Dim allInPlayersUnits As Double = PlayersManager.GetAllInPlayersUnits()

            ' The opponent estimate uses the same formula as the other streets.
            Dim numberOfOpponents As Integer = nrOfPlayersBeforeMeWhoCalledLastMove + nrOfPlayersBeforeMeWhoRaisedLastMove + nrOfPlayersBeforeMeWhoCalledAndGotRaised + Convert.ToInt32(allInPlayersUnits + (numberOfPlayerstToComeBehindMe * 0.1))
            If numberOfOpponents < NrPlayersEnum.One Or numberOfOpponents > NrPlayersEnum.Nine Then
                ' The tag " opps" carries the count.
                Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " opps" & numberOfOpponents.ToString)
            End If

            ' mini handvaluecheck

            Select Case myPair.WhichPair
                ' LowPair appears only in the river's list, and so does HighStraight further down.
                ' On the flop or turn either would reach a Case Else and throw.
                Case KickerSituation.LowPair, KickerSituation.LowTripps, KickerSituation.HighPair
                    ' These pairs call only heads-up, and only when NrMostBridgeColor is not
                    ' VierzahnOpfer.
                    If numberOfOpponents >= NrPlayersEnum.Two Then
                        ' Two or more opponents fold these pairs.
                        Return Fold()
                    Else
                        ' Heads-up, NrMostBridgeColor decides.
                        If NrMostBridgeColor() = BridgeColorOnTable.VierzahnOpfer Then
                            Return Fold()
                        Else
                            ' The hand calls only heads-up and without VierzahnOpfer.
                            Return CheckOrCall()
                        End If
                    End If
                ' On the river, these situations fold to any bet regardless of opponents.
                Case KickerSituation.LowFullHouse
                    ' LowFullHouse folds to any bet on the river.
                    Return Fold()
                Case KickerSituation.HighQuads
                    ' HighQuads folds.
                    Return Fold()
                Case KickerSituation.LowStraight
                    ' LowStraight folds.
                    Return Fold()
                Case KickerSituation.LowThree
                    ' Two or more opponents fold LowThree.
                    If numberOfOpponents >= NrPlayersEnum.Two Then
                        Return Fold()
                    Else
                        If NrMostBridgeColor() = BridgeColorOnTable.VierzahnOpfer Then
                            ' VierzahnOpfer folds LowThree heads-up.
                            Return Fold()
                        Else
                            ' Heads-up LowThree also needs NrHighestKicker of 2 or less to
                            ' call.
                            If myPair.NrHighestKicker <= 2 Then
                                Return CheckOrCall()
                            Else
                                ' A kicker count above 2 folds.
                                Return Fold()
                            End If
                        End If
                    End If
                Case KickerSituation.LowTwo
                    ' LowTwo folds.
                    Return Fold()
                Case KickerSituation.PairOfKings, KickerSituation.PairOfAces, KickerSituation.HighStraight
                    ' PairOfKings, PairOfAces and HighStraight fold.
                    Return Fold()
                Case KickerSituation.PairOfTensTWOPLAYERS
                    ' PairOfTensTWOPLAYERS folds.
                    Return Fold()
                Case Else
                    ' The tag " wpair" carries the WhichPair value.
                    Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " wpair" & myPair.WhichPair.ToString)
            End Select
        End If
        ' TWO PAIRS
        If HandValue > HandRank.TwoPairs Then
            ' TwoPairsCheck runs before the owed test.
            Dim twoPairs As TwoPairsCheckResult = TwoPairsCheck()
            If CurrentHandState.GetCurrentPlayer.GetOwesPotts = 0 Then
                ' A free two pair with no board pair checks instead of betting when
                ' NrMostBridgeColor is VierzahnOpfer.
                If twoPairs.NrPairsOnBridge = 0 Then
                    ' VierzahnOpfer turns the free bet into a check.
                    If NrMostBridgeColor() = BridgeColorOnTable.VierzahnOpfer Then
                        Return CheckOrCall()
                    Else
                        ' Otherwise it bets with bounds 0.8 and 1.2.
                        Return MakeRaiseDecision(0.8, 1.2)
                    End If
                ElseIf twoPairs.NrPairsOnBridge = 1 Then
                    Select Case twoPairs.AdditionalInfo
                        Case TwoPairsSituation.LeastKickerOnBridge
                            ' LeastKickerOnBridge bets when free.
                            Return MakeRaiseDecision(0.8, 1.2)
                        Case TwoPairsSituation.LeastTwoNotOnBridge
                            Return CheckOrCall()
                        Case TwoPairsSituation.TwoPairsNoRiskNorBridge, TwoPairsSituation.MostKickerOnBridge
                            ' TwoPairsNoRiskNorBridge and MostKickerOnBridge check on the river,
                            ' where the flop and turn bet them.
                            Return CheckOrCall()
                        Case Else
                            Return CheckOrCall()
                    End Select
                Else
                    ' Two or more board pairs check.
                    Return CheckOrCall()
                End If
            Else
                ' Here the opponent count only guards the range: an out-of-range count throws,
                ' and the decision below does not depend on it.
                Dim nrOfPlayersBeforeMeWhoRaisedLastMove As Integer = PlayersManager.GetNrPlayersLastMoveRaise(CurrentHandState.GetCurrentPlayer)
                ' These counts feed only the range check.
                Dim nrOfPlayersBeforeMeWhoCalledLastMove As Integer = PlayersManager.GetNrPlayersCalledLastRaise(CurrentHandState)
                Dim nrOfPlayersBeforeMeWhoCalledAndGotRaised As Integer = PlayersManager.GetNrCalledAndGotRaised(CurrentHandState.GetCurrentPlayer)
                Dim numberOfPlayerstToComeBehindMe As Integer = CurrentHandState.GetNumberOfPlayers - nrOfPlayersBeforeMeWhoCalledLastMove - nrOfPlayersBeforeMeWhoRaisedLastMove - nrOfPlayersBeforeMeWhoCalledAndGotRaised - 1
                Dim allInPlayersUnits As Double = PlayersManager.GetAllInPlayersUnits()

                ' The opponent estimate uses the same formula.
                Dim numberOfOpponents As Integer = nrOfPlayersBeforeMeWhoCalledLastMove + nrOfPlayersBeforeMeWhoRaisedLastMove + nrOfPlayersBeforeMeWhoCalledAndGotRaised + Convert.ToInt32(allInPlayersUnits + (numberOfPlayerstToComeBehindMe * 0.1))
                If numberOfOpponents < NrPlayersEnum.One Or numberOfOpponents > NrPlayersEnum.Nine Then
                    ' The tag " opps" carries the count.
                    Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " opps" & numberOfOpponents.ToString)
                End If

                ' VierzahnOpfer folds every owing two pair before NrPairsOnBridge is examined.
                If NrMostBridgeColor() = BridgeColorOnTable.VierzahnOpfer Then
                    Return Fold()
                Else
                    If twoPairs.NrPairsOnBridge = 0 Then
                        ' With no board pair, the owing river hand calls, where the flop and turn
                        ' raise.
                        Return CheckOrCall()
                    ElseIf twoPairs.NrPairsOnBridge = 1 Then
                        Select Case twoPairs.AdditionalInfo
                            Case TwoPairsSituation.LeastKickerOnBridge
                                ' LeastKickerOnBridge calls.
                                Return CheckOrCall()
                            ' When owing on the river, LeastTwoNotOnBridge folds, while
                            ' LeastKickerOnBridge and TwoPairsNoRiskNorBridge call.
                            Case TwoPairsSituation.LeastTwoNotOnBridge
                                Return Fold()
                            Case TwoPairsSituation.TwoPairsNoRiskNorBridge
                                ' TwoPairsNoRiskNorBridge calls.
                                Return CheckOrCall()
                            Case Else
                                ' MostKickerOnBridge reaches this Case Else on the river and
                                ' folds.
                                Return Fold()
                        End Select
                    Else
                        ' Two or more board pairs fold.
                        Return Fold()
                    End If
                End If
            End If
        End If
        ' Trips
        If HandValue > HandRank.ThreeOfAKind Then
            ' Only whether ThreeOfAKindCheck is zero matters.
            Dim threeOfAKind As Integer = ThreeOfAKindCheck()
            If CurrentHandState.GetCurrentPlayer.GetOwesPotts = 0 Then
                If threeOfAKind = 0 Then
                    ' A zero check result checks when free.
                    Return CheckOrCall()
                Else
                    ' A non-zero check result always bets when free, as on the turn.
                    Return MakeRaiseDecision(0.8, 1.2)
                End If
            Else
                ' Owing trips fold on a ThreeOfAKindCheck of 0. Any other value calls unless
                ' NrMostBridgeColor is VierzahnOpfer.
                If threeOfAKind = 0 Then
                    Return Fold()
                Else
                    If NrMostBridgeColor() = BridgeColorOnTable.VierzahnOpfer Then
                        ' VierzahnOpfer folds owing trips.
                        Return Fold()
                    Else
                        ' Otherwise owing trips call.
                        Return CheckOrCall()
                    End If
                End If
            End If
        End If
        ' Straight
        If HandValue > HandRank.Straight Then


            ' The top straight tier bets when free. When owing, it calls unless
            ' NrMostBridgeColor is VierzahnOpfer.
            If CurrentHandState.GetCurrentPlayer.GetOwesPotts = 0 Then
                Return MakeRaiseDecision(0.8, 1.2)
            Else
                ' VierzahnOpfer folds the top straight tier when owing.
                If NrMostBridgeColor() = BridgeColorOnTable.VierzahnOpfer Then
                    Return Fold()
                Else
                    Return CheckOrCall()
                End If
            End If

        ElseIf HandValue > HandRank.StraightLow Then
            If CurrentHandState.GetCurrentPlayer.GetOwesPotts = 0 Then
                ' The StraightLow tier bets when free, with no board-color test.
                Return MakeRaiseDecision(0.8, 1.2)
            Else
                ' It calls when owing.
                Return CheckOrCall()
            End If
        ElseIf HandValue > HandRank.Straight8 Then
            If CurrentHandState.GetCurrentPlayer.GetOwesPotts = 0 Then
                ' The Straight8 tier calls whether or not anything is owed.
                Return CheckOrCall()
            Else
                Return CheckOrCall()
            End If
        ElseIf HandValue > HandRank.Low10 Then
            ' Low10 calls.
            Return CheckOrCall()
        ElseIf HandValue > HandRank.Low7 Then
            ' Low7 calls.
            Return CheckOrCall()
        ElseIf HandValue = HandRank.High Then
            ' This is the only place in the class that calls MakeAllInDecision, and it does so
            ' whatever is owed.
            Return MakeAllInDecision()
        Else
            ' The tag " hv" carries the HandValue.
            Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & " hv" & HandValue.ToString)
        End If

    End Function

    ''' <summary>
    ''' Decides whether a draw is worth a call. The money the bot can win must be at least the
    ''' owed amount times a multiple chosen by draw type and stage. The branches are tested in
    ''' order, and the first one whose draw pattern matches decides, even if its money test then
    ''' fails.
    ''' </summary>
    Private Function WegenDrawDochCallen(inFlushDrawCardsInMyHand As Integer, inNrCardsThatMakeMeStraight As Integer, inStraightDrawInMyHand As Integer, inFlushDrawOvercards As Integer, inMoneyPlayerCanWin As Integer) As Boolean
        ' two, tres, trum and straphiang hold the multiples for the four draw patterns, in test
        ' order.
        Dim two As Integer
        ' tres applies to a one-card flush draw together with the straight draw.
        Dim tres As Integer
        ' trum applies to a two-card flush draw on its own.
        Dim trum As Integer
        ' straphiang applies to a straight draw on its own.
        Dim straphiang As Integer
        ' Only Flop and Turn set the multiples, and in this class the function is called only
        ' from the flop and turn decisions. For any other stage all four stay 0, so a matching
        ' draw passes whenever the winnable amount is 0 or more.
        Select Case CurrentHandState.GetHandStage()
            ' The flop sets the smaller multiples.
            Case Is = Meltania.Enums.StageOfHand.Flop
                ' The flop multiples are 2, 2, 3 and 3; the turn multiples are 3, 3, 5 and 6.
                ' Example on the flop owing 50: a combined flush and straight draw needs 100
                ' winnable, while a flush draw alone needs 150.
                two = 2
                ' On the flop the one-card combined draw uses the same multiple of 2 as the
                ' two-card one.
                tres = 2
                ' The flush-only pattern on the flop needs three times the owed amount.
                trum = 3
                ' The straight-only pattern on the flop also needs three times the owed amount.
                straphiang = 3
            ' The turn raises every multiple.
            Case Is = Meltania.Enums.StageOfHand.Turn
                ' The two-card combined draw needs three times the owed amount on the turn.
                two = 3
                ' The one-card combined draw also needs three times on the turn.
                tres = 3
                ' The flush-only pattern needs five times on the turn.
                trum = 5
                ' The straight-only pattern needs six times on the turn.
                straphiang = 6
        End Select
        ' Two flush cards in hand plus a two-card straight draw with at most one flush
        ' overcard gets the lowest requirement. Because this branch is tested first, such a
        ' hand never reaches the flush-only branch below.
        If inFlushDrawCardsInMyHand = 2 And inNrCardsThatMakeMeStraight = 2 And inStraightDrawInMyHand >= 2 And inFlushDrawOvercards <= 1 Then
            ' The comparison is inclusive. On the turn, owing 40 with exactly 120 winnable passes.
            If inMoneyPlayerCanWin >= (CurrentHandState.GetCurrentPlayer.GetOwesPotts * two) Then
                ' The first draw pattern passes its money test.
                Return True
            Else
                ' The pattern matched but the money test failed.
                Return False
            End If

        ElseIf inFlushDrawCardsInMyHand = 1 And inNrCardsThatMakeMeStraight = 2 And inStraightDrawInMyHand >= 2 And inFlushDrawOvercards = 0 Then
            ' One flush card in hand with the same straight draw and no flush overcards uses
            ' tres. On the turn, owing 100 needs 300 winnable.
            If inMoneyPlayerCanWin >= (CurrentHandState.GetCurrentPlayer.GetOwesPotts * tres) Then
                ' The second pattern requires exactly zero flush overcards. A one-card flush draw
                ' with one overcard skips it and reaches the straight-only branch, where the
                ' multiple is straphiang. On the flop, owing 50 then needs 150.
                Return True
            Else
                ' The second pattern matched but its money test failed.
                Return False
            End If
        ElseIf inFlushDrawCardsInMyHand = 2 And inFlushDrawOvercards < 2 Then
            ' Two flush cards without the straight condition, and fewer than two overcards. On
            ' the turn, owing 100 needs 500 winnable.
            If inMoneyPlayerCanWin >= (CurrentHandState.GetCurrentPlayer.GetOwesPotts * trum) Then
                ' Two flush cards with fewer than two overcards pass. On the flop, owing 50 needs
                ' 150.
                Return True
            Else
                ' The flush-only pattern matched but its money test failed.
                Return False
            End If
        ElseIf inNrCardsThatMakeMeStraight = 2 And inStraightDrawInMyHand >= 2 Then
            ' A straight draw alone needs the highest multiple. On the turn, owing 100 needs
            ' 600 winnable.
            If inMoneyPlayerCanWin >= (CurrentHandState.GetCurrentPlayer.GetOwesPotts * straphiang) Then
                ' A two-card flush draw with two overcards and the straight draw skips the first
                ' three branches and lands here, needing straphiang times the owed amount.
                Return True
            Else
                ' The straight-only pattern matched but its money test failed.
                Return False
            End If
        Else
            ' Any other draw pattern never justifies a call.
            Return False
        End If


    End Function
End Class

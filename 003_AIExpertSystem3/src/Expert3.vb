' Chooses fold, check or call, raise, bluff or all-in actions for a poker AI by overriding the Ai
' base class's stage hooks. Preflop, MakePreflopDecision checks whether anybody has raised.
' Unraised pots go to one hard-coded table per opponent count, keyed by preflop position and
' folder count, comparing HoleRank, HasPair and HasGoodSuitedConnectors against fixed cut-offs;
' raised pots get a single weighted score that scales HoleRank limits. Flop, turn and river sort
' HandValue into descending bands, then refine with pair, two-pair and three-of-a-kind checks, the
' amount owed, an estimated opponent count and, on flop and turn, the pot-versus-debt draw test
' WegenDrawDochCallen. Every input comes from inherited members such as CurrentHandState,
' PlayersManager and PotsManager, and unexpected counts or positions throw exceptions whose
' message starts with the class name.
Imports Meltania.Gameplay.Ais
Imports Meltania.Enums
Imports Meltania.Gameplay.Decisions
Imports Meltania.Gameplay.Hands
Imports Meltania.Gameplay.Players
Imports Meltania.Cards.Holecards
Imports System.Reflection

''' <summary>
''' Holds no mutable fields. Each decision method reads the inherited CurrentHandState,
''' PlayersManager and PotsManager again, so a decision depends only on the table state at the
''' moment of the call, and nothing carries over from one call or one hand to the next.
''' </summary>
Public Class Expert3 : Inherits Ai

    ''' <summary>
    ''' Returned unchanged by Name, so this text is the only identity the class reports through that
    ''' property.
    ''' </summary>
    Const MyName = "AiExpertThree"

    ''' <summary>
    ''' The empty constructor still implicitly runs the parameterless Ai constructor. Nothing else
    ''' is needed because the class caches nothing.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Reports MyName. The parentheses around it do not change the value.
    ''' </summary>
    Public Overrides ReadOnly Property Name As String
        Get
            Return (MyName)
        End Get
    End Property

    ''' <summary>
    ''' Empty override that ignores the player argument. The class keeps no per-hand state, so there
    ''' is nothing to clear when a hand ends.
    ''' </summary>
    Public Overrides Sub HandHasEnded(inPlayerWithThisKi As TablePlayer)
    End Sub

    ''' <summary>
    ''' Preflop entry point. AnyBodyRaisedPreFlop, asked for the current player, chooses between the
    ''' fixed position tables used when nobody has raised and the scored limits used after a raise.
    ''' </summary>
    Protected Overrides Function MakePreflopDecision() As Decision
        ' Comparing with False means only an explicit False reaches the unraised tables; True goes
        ' to PreflopSomebodyRaised.
        If PlayersManager.AnyBodyRaisedPreFlop(CurrentHandState.GetCurrentPlayer) = False Then
            Return Me.PreflopNobodyRaisedYet
        Else
            Return Me.PreflopSomebodyRaised
        End If
    End Function

    ''' <summary>
    ''' Routes an unraised pot to the table for its opponent count. Each table reads NrFolders,
    ''' HoleRank and the position again itself instead of receiving them, so all reads happen within
    ''' the same decision call.
    ''' </summary>
    Private Function PreflopNobodyRaisedYet() As Decision

        ' Players who have already folded this round; together with those still able to win, it
        ' rebuilds the number of opponents dealt in.
        Dim NrFolders As Integer = Me.PlayersManager.GetNRfolders

        ' The minus one below treats this count as including the current player.
        Dim PlayerStillInHand As Integer = Me.PlayersManager.GetPlayersWhoStillCanWin

        '// nog niemand van de medespelers heeft ingezet/verhoogd

        Dim Opps As Integer = NrFolders + PlayerStillInHand - 1
        ' Opps counts everyone in the round except this player: folders plus players still able to
        ' win, minus one. Example: 2 folders and 4 still in give 2 + 4 - 1 = 5, so
        ' PreFlopNoRaise5Opps decides. A heads-up spot gives 1, and 0 or more than 9 reaches Case
        ' Else and throws.
        Select Case Opps
            Case 1 : Return Me.PreFlopNoRaise1Opps
            Case 2 : Return Me.PreFlopNoRaise2Opps
            Case 3 : Return Me.PreFlopNoRaise3Opps
            Case 4 : Return Me.PreFlopNoRaise4Opps
            Case 5 : Return Me.PreFlopNoRaise5Opps
            Case 6 : Return Me.PreFlopNoRaise6Opps
            Case 7 : Return Me.PreFlopNoRaise7Opps
            Case 8 : Return Me.PreFlopNoRaise8Opps
            Case 9 : Return Me.PreFlopNoRaise9Opps
            Case Else
                ' The message carries only the class name, with no suffix. That sets this failure
                ' apart from the tables' failures, which append a tag and the bad value.
                Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name)
        End Select

    End Function

    ''' <summary>
    ''' One-opponent table. It accepts positions 1 and 2, and only with NrFolders 0, because Opps =
    ''' NrFolders + stillIn - 1 gives stillIn = 2 - NrFolders and one folder would leave this player
    ''' alone. Position 1 never folds; position 2 folds weak hands above the V ceiling.
    ''' </summary>
    Private Function PreFlopNoRaise1Opps() As Decision
        Dim NrFolders As Integer = Me.PlayersManager.GetNRfolders
        ' In all the unraised tables a lower HoleRank is played more aggressively, and every
        ' branch of them raises rank 1.
        Dim Holerank As Integer = Me.HoleRank
        Dim MyHandPos As Integer = Me.PlayersManager.GetPositionPreFlop(CurrentHandState.GetCurrentPlayer)
        ' HasPair is compared as a number. Any positive value passes the pair tests, and some
        ' tables raise only on values of 7 or 9 and above.
        Dim HasPair As Integer = Me.HasPair

        Select Case MyHandPos
            Case 1
                Select Case NrFolders
                    Case 0
                        ' Strictly below 35 raises with factors 1.7 and 2.4. Position 2 below uses
                        ' 35 inclusive, so rank 35 itself raises only there.
                        If Holerank < 35 Then Return MakeRaiseDecision(1.7, 2.4)
                        Dim B(0) As Byte
                        ' A newly created RandomNumberGenerator fills one byte uniformly in 0 to
                        ' 255, so each byte threshold below is a probability out of 256.
                        Security.Cryptography.RandomNumberGenerator.Create().GetBytes(B)
                        ' 25 of the 256 byte values raise, about 9.8%. The other 231 check or
                        ' call, so this position never folds.
                        If B(0) < 25 Then
                            Return MakeRaiseDecision(1.7, 2.4)
                        Else
                            Return CheckOrCall()
                        End If
                    Case Else

                        ' Any folder count other than 0 is an impossible state for this table and
                        ' is reported with the count appended.
                        Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " " &
                                            NrFolders.ToString)
                End Select

            Case 2

                ' V is the HoleRank call ceiling: 300 divided by the big-to-small blind ratio,
                ' rounded by Convert.ToInt32 and never below 85. Blinds 20/10 give 300 / 2 = 150;
                ' blinds 40/10 give 75, which is lifted to 85. A small blind closer to the big
                ' blind raises V and widens the calling range.
                Dim V As Integer = Math.Max(Convert.ToInt32((300 / (CurrentHandState.GetBigBlind / CurrentHandState.GetSmallBlind)), Globalization.CultureInfo.InvariantCulture), 85)

                Select Case NrFolders
                    Case 0

                        '// have alsof ik er 1 goede speler bij heb zitten

                        If Holerank <= 35 Then
                            ' Rank 35 or better raises. The pair test comes next, so a pair ranked
                            ' 35 or better never reaches it.
                            Return MakeRaiseDecision(1.7, 2.4)
                        ElseIf HasPair > 0 Then
                            ' Any pair ranked worse than 35 also raises, because it is tested
                            ' before the V ceiling.
                            Return MakeRaiseDecision(1.7, 2.4)
                        ElseIf Holerank <= V Then
                            ' Non-pair hands up to V only call. With blinds 20/10 that covers
                            ' ranks 36 to 150.
                            Return CheckOrCall()

                        Else

                            ' Hands above V raise or call only on a small random share and fold
                            ' otherwise.
                            Dim B(0) As Byte
                            Security.Cryptography.RandomNumberGenerator.Create().GetBytes(B)
                            If B(0) < 25 Then
                                ' Of the 25 qualifying bytes 0 to 24, the nine multiples of 3 (0,
                                ' 3, ..., 24) call and the other 16 raise. That is about 3.5%
                                ' call, 6.3% raise and 231/256, about 90.2%, fold.
                                If B(0) Mod 3 = 0 Then

                                    Return CheckOrCall()
                                Else
                                    Return MakeRaiseDecision(1.7, 2.4)
                                End If

                            Else

                                Return Fold()
                            End If

                        End If
                    Case Else
                        Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name &
                                            " " & NrFolders.ToString)

                End Select

        End Select

        ' Reached only when MyHandPos is neither 1 nor 2, since every inner branch above returns
        ' or throws. The " rel:" suffix tags the position.
        Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " rel:" & MyHandPos.ToString)

    End Function
    ''' <summary>
    ''' Two-opponent table for positions 1 to 3. In every table a position p accepts NrFolders from
    ''' 0 up to the smaller of p - 1 and Opps - 1, and any other count throws. From this table
    ''' upward, the highest position never folds directly, and once only one other player remains it
    ''' bases its raise limit on that player's position.
    ''' </summary>
    Private Function PreFlopNoRaise2Opps() As Decision
        Dim NrFolders As Integer = Me.PlayersManager.GetNRfolders
        Dim Holerank As Integer = Me.HoleRank
        Dim MyHandPos As Integer = Me.PlayersManager.GetPositionPreFlop(CurrentHandState.GetCurrentPlayer)
        ' HasBridge holds the HasGoodSuitedConnectors score. The tables compare it against
        ' cut-offs such as 100, 26, 19 or 12, with lower scores passing.
        Dim HasBridge As Integer = Me.HasGoodSuitedConnectors
        Dim Haspair As Integer = Me.HasPair

        Select Case MyHandPos
            Case 1
                ' Position 1 only ever sees NrFolders 0 here, because any other count throws in
                ' Case Else.
                Select Case NrFolders
                    Case 0
                        ' Cascade for position 1. Ranks 1-22 raise (2.2, 2.5) and 23-81 call; the
                        ' pair and HasBridge tests apply only above 81. Example: rank 90 with
                        ' HasPair 8 raises, with HasPair 3 it calls, and with no pair but
                        ' HasBridge 40 it still calls.
                        If Holerank <= 22 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        ElseIf Holerank <= 81 Then
                            Return CheckOrCall()
                        ElseIf Haspair >= 7 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        ElseIf HasBridge < 100 Or Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Dim B(0) As Byte
                            Security.Cryptography.RandomNumberGenerator.Create().GetBytes(B)
                            ' 23 bytes (0 to 22) act. Their eight multiples of 3 call and the
                            ' other 15 raise with the smaller 1.7/2.4 factors, while 233 of 256,
                            ' about 91%, fold.
                            If B(0) < 23 Then
                                If B(0) Mod 3 = 0 Then
                                    Return CheckOrCall()
                                Else
                                    Return MakeRaiseDecision(1.7, 2.4)
                                End If
                            Else
                                Return Fold()
                            End If

                        End If

                    Case Else

                        ' Messages tag the bad value with a short suffix: " fol:" before a folder
                        ' count, and " rel:" or " pos:" before a position.
                        Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " fol:" &
                                            NrFolders.ToString)
                End Select

            Case 2

                ' Same V formula as the one-opponent table. V is at least 85, so in the branches
                ' below every non-raising rank up to 85 at least calls.
                Dim V As Integer = Math.Max(Convert.ToInt32((300 / (CurrentHandState.GetBigBlind / CurrentHandState.GetSmallBlind)), Globalization.CultureInfo.InvariantCulture), 85)

                Select Case NrFolders

                    Case 0
                        ' With no folder only ranks 1-9 raise. After one fold the raise range
                        ' widens to 35.
                        If Holerank <= 9 Then
                            Return MakeRaiseDecision(1.7, 2.4)
                        ElseIf Holerank <= V Then
                            Return CheckOrCall()
                        Else

                            Dim B(0) As Byte
                            Security.Cryptography.RandomNumberGenerator.Create().GetBytes(B)
                            ' 17 bytes act: the six multiples of 3 in 0 to 16 call and 11 raise,
                            ' while 239 of 256, about 93%, fold.
                            If B(0) < 17 Then
                                If B(0) Mod 3 = 0 Then
                                    Return CheckOrCall
                                Else
                                    Return MakeRaiseDecision(1.7, 2.4)
                                End If
                            Else
                                Return Fold()
                            End If
                        End If
                    ' One folder ahead: ranks up to 35 and any pair raise before V is consulted,
                    ' the same rule as position 2 of the one-opponent table.
                    Case 1
                        If Holerank <= 35 Then Return MakeRaiseDecision(1.7, 2.4)
                        If Haspair > 0 Then Return MakeRaiseDecision(1.7, 2.4)
                        If Holerank <= V Then
                            Return CheckOrCall()
                        Else
                            Dim B(0) As Byte
                            Security.Cryptography.RandomNumberGenerator.Create().GetBytes(B)
                            ' Same split as the one-opponent table: 9 bytes call, 16 raise and 231
                            ' fold out of 256.
                            If B(0) < 25 Then
                                If B(0) Mod 3 = 0 Then
                                    Return CheckOrCall
                                Else
                                    Return MakeRaiseDecision(1.7, 2.4)
                                End If

                            Else
                                Return Fold()
                            End If
                        End If
                    Case Else
                        Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " fol:" &
                                    NrFolders.ToString)
                End Select

            ' Highest position for two opponents. No branch here folds, so every hand at least
            ' checks or calls.
            Case 3

                Select Case NrFolders
                    Case 0
                        ' With no folders, ranks up to 12 raise. Weaker hands raise on 12 of 256
                        ' bytes, about 4.7%, and otherwise check or call.
                        If Holerank <= 12 Then
                            Return MakeRaiseDecision(1.7, 2.4)
                        Else
                            Dim B(0) As Byte
                            Security.Cryptography.RandomNumberGenerator.Create().GetBytes(B)
                            If B(0) < 12 Then
                                Return MakeRaiseDecision(1.7, 2.4)
                            Else
                                Return CheckOrCall
                            End If
                        End If

                    Case 1

                        ' With NrFolders 1 exactly one other player remains (stillIn = 2 - 1 + 1 =
                        ' 2). The raise limit depends on the preflop position of the player
                        ' WhoCalledExceptMe returns.
                        Dim Eerstwell As TablePlayer = PlayersManager.WhoCalledExceptMe(CurrentHandState.GetCurrentPlayer)
                        Dim PositionEerstWell As Integer = PlayersManager.GetPositionPreFlop(Eerstwell)
                        Select Case PositionEerstWell
                            ' That player at position 1: ranks below 30 raise, and weaker hands
                            ' raise on 25 of 256 bytes and otherwise call.
                            Case 1
                                '6 hands bij PP vs  1
                                If Holerank < 30 Then
                                    Return MakeRaiseDecision(1.7, 2.4)
                                Else
                                    Dim B(0) As Byte
                                    Security.Cryptography.RandomNumberGenerator.Create().GetBytes(B)
                                    If B(0) < 25 Then
                                        Return MakeRaiseDecision(1.7, 2.4)
                                    Else
                                        Return CheckOrCall()
                                    End If
                                End If

                            ' That player at position 2 allows more: ranks below 35 raise, and
                            ' weaker hands raise on 37 of 256 bytes, about 14.5%.
                            Case 2
                                '7 hands bij PP vs  2
                                If Holerank < 35 Then
                                    Return MakeRaiseDecision(1.7, 2.4)
                                Else
                                    Dim B(0) As Byte
                                    Security.Cryptography.RandomNumberGenerator.Create().GetBytes(B)
                                    If B(0) < 37 Then
                                        Return MakeRaiseDecision(1.7, 2.4)
                                    Else
                                        Return CheckOrCall()
                                    End If
                                End If

                            ' That player at any position other than 1 or 2 is unexpected for two
                            ' opponents and throws.
                            Case Else
                                Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " wcall:" &
    NrFolders.ToString)

                        End Select

                    Case Else
                        Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " fol:" &
                    NrFolders.ToString)

                End Select
            ' Positions outside 1 to 3 throw.
            Case Else
                Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " caseelse:" &
                    NrFolders.ToString)
        End Select
    End Function

    ''' <summary>
    ''' Three-opponent table for positions 1 to 4, with no random choices. Positions 1 and 2 use
    ''' fixed rank windows with pair and HasBridge fallbacks, position 3 uses the V ceiling, and
    ''' position 4 never folds.
    ''' </summary>
    Private Function PreFlopNoRaise3Opps() As Decision
        Dim NrFolders As Integer = Me.PlayersManager.GetNRfolders
        Dim Holerank As Integer = Me.HoleRank
        Dim MyHandPos As Integer = Me.PlayersManager.GetPositionPreFlop(CurrentHandState.GetCurrentPlayer)
        Dim HasBridge As Integer = Me.HasGoodSuitedConnectors
        Dim Haspair As Integer = Me.HasPair

        Select Case MyHandPos
            Case 1
                Select Case NrFolders
                    Case 0
                        ' Position 1: ranks 1-22 raise (1.7, 2.2), 23 and 24 call, and weaker
                        ' hands stay in only with a HasBridge score under 100 or a pair;
                        ' everything else folds.
                        If Holerank <= 22 Then
                            Return MakeRaiseDecision(1.7, 2.2)
                        ElseIf Holerank < 25 Then
                            Return CheckOrCall()
                        ElseIf HasBridge < 100 Or Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If

                    Case Else

                        Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " fol:" &
                                            NrFolders.ToString)
                End Select

            Case 2

                ' Position 2 with no folders: ranks up to 17 raise and up to 81 call. Above 81,
                ' HasPair 9 or more raises and any other pair calls. HasBridge plays no part in
                ' this branch.
                Select Case NrFolders
                    Case 0
                        If Holerank <= 17 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        ElseIf Holerank <= 81 Then
                            Return CheckOrCall()
                        ElseIf Haspair >= 9 Then
                            Return MakeRaiseDecision(2.2, 2.5)

                        ElseIf Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If
                    Case 1
                        ' One folder widens the raise range to 22, lowers the pair-raise bar to 7,
                        ' and lets a HasBridge score under 100 call.
                        If Holerank <= 22 Then
                            Return MakeRaiseDecision(2.2, 2.5)

                        ElseIf Holerank <= 81 Then
                            Return CheckOrCall()
                        ElseIf Haspair >= 7 Then
                            Return MakeRaiseDecision(2.2, 2.5)

                        ElseIf HasBridge < 100 Or Haspair > 0 Then
                            Return CheckOrCall()

                        Else
                            Return Fold()
                        End If
                    Case Else
                        Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " fol:" &
                                           NrFolders.ToString)
                End Select

            Case 3

                ' Position 3 uses V. Its raise limit grows with the folder count: ranks up to 7,
                ' then 9, then 35 plus any pair when NrFolders is 2.
                Dim V As Integer = Math.Max(Convert.ToInt32((300 / (CurrentHandState.GetBigBlind / CurrentHandState.GetSmallBlind)), Globalization.CultureInfo.InvariantCulture), 85)

                Select Case NrFolders
                    Case 0
                        If Holerank <= 7 Then
                            Return MakeRaiseDecision(1.7, 2.4)
                        ElseIf Holerank <= V Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If

                    Case 1
                        If Holerank <= 9 Then
                            Return MakeRaiseDecision(1.7, 2.4)
                        ElseIf Holerank <= V Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If

                    Case 2


                        ' NrFolders 2 is the most this position accepts. With V at 150, rank 40
                        ' without a pair calls and rank 200 folds.
                        If Holerank <= 35 Then Return MakeRaiseDecision(1.7, 2.4)
                        If Haspair > 0 Then Return MakeRaiseDecision(1.7, 2.4)
                        If Holerank <= V Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If

                    Case Else
                        Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " fol:" &
                                           NrFolders.ToString)
                End Select

            ' Position 4, the highest here, never folds. With 0 or 1 folders, ranks up to 12 raise
            ' and the rest check or call.
            Case 4

                Select Case NrFolders
                    Case 0
                        If Holerank <= 12 Then
                            Return MakeRaiseDecision(1.7, 2.4)
                        Else
                            Return CheckOrCall()
                        End If
                    Case 1

                        If Holerank <= 12 Then
                            Return MakeRaiseDecision(1.7, 2.4)
                        Else
                            Return CheckOrCall()
                        End If

                    Case 2
                        ' With NrFolders 2 only one other player remains (stillIn = 3 - 2 + 1 =
                        ' 2), and that player's position sets the raise limit.
                        Dim Eerstwell As TablePlayer = PlayersManager.WhoCalledExceptMe(CurrentHandState.GetCurrentPlayer)
                        Dim PositionEerstWell As Integer = PlayersManager.GetPositionPreFlop(Eerstwell)

                        ' A Case that does not raise drops out of this Select into the CheckOrCall
                        ' after it. Example: that player at position 2 and rank 32 is not below
                        ' 30, so the hand calls.
                        Select Case PositionEerstWell
                            Case 1
                                '1 WP
                                If Holerank < 23 Then Return MakeRaiseDecision(1.7, 2.4)
                            Case 2
                                '2 WP
                                If Holerank < 30 Then Return MakeRaiseDecision(1.7, 2.4)
                            Case 3

                                '4
                                If Holerank < 35 Then Return MakeRaiseDecision(1.7, 2.4)
                            ' A position outside 1 to 3 for that player throws, with the position
                            ' appended.
                            Case Else
                                Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " wcall:" &
        PositionEerstWell.ToString)

                        End Select
                        Return CheckOrCall()

                    Case Else
                        Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " fol:" &
                                           NrFolders.ToString)

                End Select

            Case Else

                Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " pos:" &
                                    MyHandPos.ToString)

        End Select

    End Function

    ''' <summary>
    ''' Four-opponent table for positions 1 to 5, same layout as the others. Early positions use
    ''' rank windows with pair and HasBridge fallbacks, position 4 uses V, and position 5 never
    ''' folds and reads the remaining player's position once three have folded.
    ''' </summary>
    Private Function PreFlopNoRaise4Opps() As Decision
        Dim NrFolders As Integer = Me.PlayersManager.GetNRfolders
        Dim Holerank As Integer = Me.HoleRank
        Dim MyHandPos As Integer = Me.PlayersManager.GetPositionPreFlop(CurrentHandState.GetCurrentPlayer)
        Dim HasBridge As Integer = Me.HasGoodSuitedConnectors()
        Dim Haspair As Integer = Me.HasPair

        Select Case MyHandPos
            Case 1
                Select Case NrFolders
                    Case 0
                        ' At position 1 the raise factors step with rank: 1-6 use (1.7, 2.2), 7-11
                        ' (2.2, 2.5) and 12-22 (2.4, 3). The order of the tests assigns each band,
                        ' so a new band must go in rank order.
                        If Holerank <= 6 Then
                            Return MakeRaiseDecision(1.7, 2.2)
                        ElseIf Holerank <= 11 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        ElseIf Holerank <= 22 Then
                            Return MakeRaiseDecision(2.4, 3)
                        ElseIf Holerank < 25 Then
                            Return CheckOrCall
                        ElseIf HasBridge < 100 Or Haspair > 0 Then
                            Return CheckOrCall
                        Else
                            Return Fold()
                        End If
                    Case Else
                        Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " fol:" &
                                           NrFolders.ToString)
                End Select

            Case 2

                Select Case NrFolders
                    Case 0
                        ' Position 2 with no folders: ranks up to 19 raise, 20-24 call, and weaker
                        ' hands need a pair or a HasBridge score of 26 or less. One folder relaxes
                        ' this to rank 22 and any HasBridge score under 100.
                        If Holerank <= 19 Then
                            Return MakeRaiseDecision(1.7, 2.2)
                        ElseIf Holerank < 25 Then
                            Return CheckOrCall()
                        ElseIf HasBridge <= 26 Or Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If
                    Case 1
                        If Holerank <= 22 Then
                            Return MakeRaiseDecision(1.7, 2.2)
                        ElseIf Holerank < 25 Then
                            Return CheckOrCall
                        ElseIf HasBridge < 100 Or Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Fold()

                        End If

                    Case Else

                        Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " fol:" &
                                            NrFolders.ToString)

                End Select
            ' Position 3 uses the 81 call window. Its raise limit grows 8, 17, 22 with the folder
            ' count, and the pair-raise bar is 9, 9, then 7.
            Case 3
                Select Case NrFolders
                    Case 0

                        If Holerank <= 8 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        ElseIf Holerank <= 81 Then
                            Return CheckOrCall()
                        ElseIf Haspair >= 9 Then
                            Return MakeRaiseDecision(2.2, 2.5)

                        ElseIf HasBridge < 100 Or Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If


                    ' NrFolders 1 here ignores HasBridge: beyond rank 81 only a pair keeps the
                    ' hand in.
                    Case 1
                        If Holerank <= 17 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        ElseIf Holerank <= 81 Then
                            Return CheckOrCall()
                        ElseIf Haspair >= 9 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        ElseIf Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If

                    Case 2
                        If Holerank <= 22 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        ElseIf Holerank <= 81 Then
                            Return CheckOrCall()
                        ElseIf Haspair >= 7 Then
                            Return MakeRaiseDecision(2.2, 2.5)

                        ElseIf HasBridge < 100 Or Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If

                    Case Else
                        Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " fol:" &
                                           NrFolders.ToString)

                End Select
            Case 4
                ' Position 4 uses V. Raise limits are 6, 7 and 9 for 0-2 folders, then 35 plus any
                ' pair for 3.
                Dim V As Integer = Math.Max(Convert.ToInt32((300 / (CurrentHandState.GetBigBlind / CurrentHandState.GetSmallBlind)), Globalization.CultureInfo.InvariantCulture), 85)
                Select Case NrFolders
                    Case 0

                        If Holerank <= 6 Then
                            Return MakeRaiseDecision(1.7, 2.4)
                        ElseIf Holerank <= V Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If


                    Case 1

                        If Holerank <= 7 Then
                            Return MakeRaiseDecision(1.7, 2.4)
                        ElseIf Holerank <= V Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If

                    Case 2

                        If Holerank <= 9 Then
                            Return MakeRaiseDecision(1.7, 2.4)
                        ElseIf Holerank <= V Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If

                    Case 3


                        If Holerank <= 35 Then Return MakeRaiseDecision(1.7, 2.4)
                        If Haspair > 0 Then Return MakeRaiseDecision(1.7, 2.4)
                        If Holerank <= V Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If


                    Case Else
                        Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " fol:" &
                                           NrFolders.ToString)

                End Select
            ' Position 5, the highest here, never folds. With no folders only ranks up to 6 raise,
            ' with the larger (2.2, 2.5) factors; one or two folders raise up to 12 with (1.7,
            ' 2.4).
            Case 5
                Select Case NrFolders
                    Case 0
                        If Holerank <= 6 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        Else
                            Return CheckOrCall()
                        End If

                    Case 1
                        If Holerank <= 12 Then
                            Return MakeRaiseDecision(1.7, 2.4)
                        Else
                            Return CheckOrCall()
                        End If
                    Case 2
                        If Holerank <= 12 Then
                            Return MakeRaiseDecision(1.7, 2.4)
                        Else
                            Return CheckOrCall()
                        End If

                    Case 3

                        ' NrFolders 3 leaves a single other player (stillIn = 4 - 3 + 1 = 2). That
                        ' player's position 1 to 4 selects the strict limit 23, 23, 30 or 35, and
                        ' a rank at or above it falls through to CheckOrCall.
                        Dim Eerstwell As TablePlayer = PlayersManager.WhoCalledExceptMe(CurrentHandState.GetCurrentPlayer)
                        Dim PositionEerstWell As Integer = PlayersManager.GetPositionPreFlop(Eerstwell)

                        Select Case PositionEerstWell
                            Case 1
                                '1 WP
                                If Holerank < 23 Then Return MakeRaiseDecision(1.7, 2.4)
                            Case 2
                                '2 WP
                                If Holerank < 23 Then Return MakeRaiseDecision(1.7, 2.4)
                            Case 3
                                '3 WP
                                If Holerank < 30 Then Return MakeRaiseDecision(1.7, 2.4)
                            Case 4

                                '5
                                If Holerank < 35 Then Return MakeRaiseDecision(1.7, 2.4)

                            Case Else
                                Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " rcall:" &
                PositionEerstWell.ToString)
                        End Select
                        Return CheckOrCall()
                    Case Else
                        Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " fol:" &
                                           NrFolders.ToString)

                End Select

            Case Else
                Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " rel:" &
                                     MyHandPos.ToString)
        End Select
    End Function
    ''' <summary>
    ''' Five-opponent table for positions 1 to 6, same layout. The first two positions use finer
    ''' raise-factor bands by rank, and the HasBridge cut-off tightens toward early positions.
    ''' </summary>
    Private Function PreFlopNoRaise5Opps() As Decision
        Dim NrFolders As Integer = Me.PlayersManager.GetNRfolders
        Dim Holerank As Integer = Me.HoleRank
        Dim MyHandPos As Integer = Me.PlayersManager.GetPositionPreFlop(CurrentHandState.GetCurrentPlayer)
        Dim HasBridge As Integer = Me.HasGoodSuitedConnectors
        Dim Haspair As Integer = Me.HasPair
        Select Case MyHandPos
            Case 1

                Select Case NrFolders
                    Case 0
                        ' Position 1: ranks 1-5 raise (1.7, 2.2), exactly 6 raises with the larger
                        ' (2.4, 3), 7-11 go back to (1.7, 2.4) and 12-14 use (2.2, 3). Ranks 15-24
                        ' call; weaker hands need HasBridge 23 or less or a pair.
                        If Holerank <= 5 Then
                            Return MakeRaiseDecision(1.7, 2.2)
                        ElseIf Holerank = 6 Then
                            Return MakeRaiseDecision(2.4, 3)
                        ElseIf Holerank <= 11 Then
                            Return MakeRaiseDecision(1.7, 2.4)
                        ElseIf Holerank <= 14 Then
                            Return MakeRaiseDecision(2.2, 3)
                        ElseIf Holerank < 25 Then
                            Return CheckOrCall
                        ElseIf HasBridge <= 23 Or Haspair > 0 Then
                            Return CheckOrCall
                        Else
                            Return Fold()
                        End If
                    Case Else

                        Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " fol:" &
                                           NrFolders.ToString)

                End Select

            Case 2

                Select Case NrFolders

                    Case 0
                        ' Position 2 with no folders: ranks up to 8 raise, 9-14 call, and the
                        ' HasBridge cut-off is 19.
                        If Holerank <= 8 Then
                            Return MakeRaiseDecision(1.7, 2.2)
                        ElseIf Holerank < 15 Then
                            Return CheckOrCall
                        ElseIf HasBridge <= 19 Or Haspair > 0 Then
                            Return CheckOrCall
                        Else
                            Return Fold()
                        End If
                    Case 1
                        ' One folder switches to the stepped factors: 1-6 (1.7, 2.2), 7-11 (2.2,
                        ' 2.5), 12-22 (2.4, 3), with 23 and 24 calling.
                        If Holerank <= 6 Then
                            Return MakeRaiseDecision(1.7, 2.2)
                        ElseIf Holerank <= 11 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        ElseIf Holerank <= 22 Then
                            Return MakeRaiseDecision(2.4, 3)
                        ElseIf Holerank < 25 Then
                            Return CheckOrCall
                        ElseIf HasBridge < 100 Or Haspair > 0 Then
                            Return CheckOrCall
                        Else
                            Return Fold()
                        End If
                    Case Else

                        Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " fol:" &
                                           NrFolders.ToString)

                End Select
            Case 3

                ' Position 3: for 0-2 folders the raise limits are 18, 19, 22, the call windows
                ' end below 22, 25, 25, and the HasBridge cut-offs are 12, 26 and under 100. Each
                ' extra folder loosens all three.
                Select Case NrFolders
                    Case 0
                        If Holerank <= 18 Then
                            Return MakeRaiseDecision(1.7, 2.2)
                        ElseIf Holerank < 22 Then
                            Return CheckOrCall
                        ElseIf HasBridge <= 12 Or Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If
                    Case 1
                        If Holerank <= 19 Then
                            Return MakeRaiseDecision(1.7, 2.2)
                        ElseIf Holerank < 25 Then
                            Return CheckOrCall()
                        ElseIf HasBridge <= 26 Or Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If
                    Case 2
                        If Holerank <= 22 Then
                            Return MakeRaiseDecision(1.7, 2.2)
                        ElseIf Holerank < 25 Then
                            Return CheckOrCall()
                        ElseIf HasBridge < 100 Or Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If
                    Case Else

                        Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " fol:" &
                                           NrFolders.ToString)

                End Select

            ' Position 4 calls everything up to rank 81. Its raise limit is 8, 8, 17, 22 for 0-3
            ' folders, and with 2 folders HasBridge is ignored beyond 81.
            Case 4
                Select Case NrFolders
                    Case 0

                        If Holerank <= 8 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        ElseIf Holerank <= 81 Then
                            Return CheckOrCall()
                        ElseIf Haspair >= 9 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        ElseIf HasBridge < 100 Or Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If

                    Case 1
                        If Holerank <= 8 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        ElseIf Holerank <= 81 Then
                            Return CheckOrCall()
                        ElseIf Haspair >= 9 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        ElseIf HasBridge < 100 Or Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If

                    Case 2

                        If Holerank <= 17 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        ElseIf Holerank <= 81 Then
                            Return CheckOrCall()
                        ElseIf Haspair >= 9 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        ElseIf Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If

                    Case 3

                        If Holerank <= 22 Then
                            Return MakeRaiseDecision(2.2, 2.5)

                        ElseIf Holerank <= 81 Then
                            Return CheckOrCall()
                        ElseIf Haspair >= 7 Then
                            Return MakeRaiseDecision(2.2, 2.5)

                        ElseIf HasBridge < 100 Or Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If

                    Case Else
                        Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " fol:" &
                                           NrFolders.ToString)
                End Select
            Case 5
                ' Position 5 uses V. Raise limits are 6, 6, 7, 9 for 0-3 folders, the first with
                ' (2.2, 2.5), then 35 plus any pair at 4 folders.
                Dim V As Integer = Math.Max(Convert.ToInt32((300 / (CurrentHandState.GetBigBlind / CurrentHandState.GetSmallBlind)), Globalization.CultureInfo.InvariantCulture), 85)

                Select Case NrFolders
                    Case 0

                        If Holerank <= 6 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        ElseIf Holerank <= V Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If
                    Case 1
                        If Holerank <= 6 Then
                            Return MakeRaiseDecision(1.7, 2.4)
                        ElseIf Holerank <= V Then
                            Return CheckOrCall
                        Else
                            Return Fold()
                        End If


                    Case 2

                        If Holerank <= 7 Then
                            Return MakeRaiseDecision(1.7, 2.4)
                        ElseIf Holerank <= V Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If


                    Case 3
                        If Holerank <= 9 Then
                            Return MakeRaiseDecision(1.7, 2.4)
                        ElseIf Holerank <= V Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If

                    Case 4


                        If Holerank <= 35 Then Return MakeRaiseDecision(1.7, 2.4)
                        If Haspair > 0 Then Return MakeRaiseDecision(1.7, 2.4)
                        If Holerank <= V Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If

                    Case Else
                        Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " fol:" &
                                           NrFolders.ToString)

                End Select
            ' Position 6, the highest here, never folds. Raise limits are 6, 6, 12, 12 for 0-3
            ' folders.
            Case 6
                Select Case NrFolders
                    Case 0
                        If Holerank <= 6 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        Else
                            Return CheckOrCall()
                        End If

                    Case 1
                        If Holerank <= 6 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        Else
                            Return CheckOrCall()
                        End If
                    Case 2
                        If Holerank <= 12 Then
                            Return MakeRaiseDecision(1.7, 2.4)
                        Else
                            Return CheckOrCall
                        End If
                    Case 3
                        If Holerank <= 12 Then
                            Return MakeRaiseDecision(1.7, 2.4)
                        Else
                            Return CheckOrCall()
                        End If

                    Case 4
                        ' With 4 folders the one remaining player's position 1-5 picks the strict
                        ' limits 15, 23, 23, 30, 35, so a later position for that player allows
                        ' wider raises.
                        Dim Eerstwell As TablePlayer = PlayersManager.WhoCalledExceptMe(CurrentHandState.GetCurrentPlayer)
                        Dim PositionEerstWell As Integer = PlayersManager.GetPositionPreFlop(Eerstwell)

                        Select Case PositionEerstWell
                            Case 1
                                '1 'WP
                                If Holerank < 15 Then Return MakeRaiseDecision(1.7, 2.4)
                            Case 2
                                '1
                                If Holerank < 23 Then Return MakeRaiseDecision(1.7, 2.4)
                            Case 3
                                '2

                                If Holerank < 23 Then Return MakeRaiseDecision(1.7, 2.4)


                            Case 4
                                '3 WP
                                If Holerank < 30 Then Return MakeRaiseDecision(1.7, 2.4)

                            Case 5

                                '6
                                If Holerank < 35 Then Return MakeRaiseDecision(1.7, 2.4)


                            Case Else
                                Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " rcall:" &
                PositionEerstWell.ToString)
                        End Select
                        Return CheckOrCall()
                    Case Else
                        Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " fol:" &
                                           NrFolders.ToString)
                End Select
            Case Else
                Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " rel:" &
               MyHandPos.ToString)
        End Select

    End Function

    ''' <summary>
    ''' Six-opponent table for positions 1 to 7, same layout. Positions 1-4 use rank windows with
    ''' HasBridge cut-offs, position 5 an 81 call window, position 6 V, and position 7 never folds.
    ''' </summary>
    Private Function PreFlopNoRaise6Opps() As Decision
        Dim NrFolders As Integer = Me.PlayersManager.GetNRfolders
        Dim Holerank As Integer = Me.HoleRank
        Dim MyHandPos As Integer = Me.PlayersManager.GetPositionPreFlop(CurrentHandState.GetCurrentPlayer)
        Dim HasBridge As Integer = Me.HasGoodSuitedConnectors()
        Dim Haspair As Integer = Me.HasPair

        Select Case MyHandPos
            Case 1

                Select Case NrFolders
                    Case 0
                        ' Position 1: ranks 1-4 raise with (2.2, 3), 5-6 with the smaller (1.7,
                        ' 2.2), and 7-12 again with (2.2, 3). Ranks 13 and 14 call; weaker hands
                        ' need HasBridge 21 or less or a pair.
                        If Holerank <= 4 Then
                            Return MakeRaiseDecision(2.2, 3)
                        ElseIf Holerank <= 6 Then
                            Return MakeRaiseDecision(1.7, 2.2)
                        ElseIf Holerank <= 12 Then
                            Return MakeRaiseDecision(2.2, 3)
                        ElseIf Holerank < 15 Then
                            Return CheckOrCall
                        ElseIf HasBridge <= 21 Or Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If

                    Case Else

                        Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " fol:" &
                                            NrFolders.ToString)

                End Select
            Case 2

                Select Case NrFolders

                    Case 0
                        ' Position 2: the 0- and 1-folder branches are identical. Rank 6 alone
                        ' gets (2.4, 3), and ranks 15-24 call.
                        If Holerank <= 5 Then
                            Return MakeRaiseDecision(1.7, 2.2)
                        ElseIf Holerank = 6 Then
                            Return MakeRaiseDecision(2.4, 3)
                        ElseIf Holerank <= 11 Then
                            Return MakeRaiseDecision(1.7, 2.4)
                        ElseIf Holerank <= 14 Then
                            Return MakeRaiseDecision(2.2, 3)
                        ElseIf Holerank < 25 Then
                            Return CheckOrCall
                        ElseIf HasBridge <= 23 Or Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If
                    Case 1
                        If Holerank <= 5 Then
                            Return MakeRaiseDecision(1.7, 2.2)
                        ElseIf Holerank = 6 Then
                            Return MakeRaiseDecision(2.4, 3)
                        ElseIf Holerank <= 11 Then
                            Return MakeRaiseDecision(1.7, 2.4)
                        ElseIf Holerank <= 14 Then
                            Return MakeRaiseDecision(2.2, 3)
                        ElseIf Holerank < 25 Then
                            Return CheckOrCall
                        ElseIf HasBridge <= 23 Or Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If
                    Case Else

                        Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " fol:" &
                                          NrFolders.ToString)

                End Select
            Case 3

                Select Case NrFolders
                    Case 0
                        ' Position 3: with 0 folders, raise up to 6, call 7-9, HasBridge cut-off
                        ' 20; with 1 folder, raise up to 8, call below 15, cut-off 19; with 2
                        ' folders, the stepped 6/11/22 factor bands.
                        If Holerank <= 6 Then
                            Return MakeRaiseDecision(1.7, 2.2)
                        ElseIf Holerank < 10 Then
                            Return CheckOrCall
                        ElseIf HasBridge <= 20 Or Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If
                    Case 1
                        If Holerank <= 8 Then
                            Return MakeRaiseDecision(1.7, 2.2)
                        ElseIf Holerank < 15 Then
                            Return CheckOrCall()
                        ElseIf HasBridge <= 19 Or Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If
                    Case 2
                        If Holerank <= 6 Then
                            Return MakeRaiseDecision(1.7, 2.2)
                        ElseIf Holerank <= 11 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        ElseIf Holerank <= 22 Then
                            Return MakeRaiseDecision(2.4, 3)
                        ElseIf Holerank < 25 Then
                            Return CheckOrCall()
                        ElseIf HasBridge < 100 Or Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If

                    Case Else

                        Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " fol:" &
                                           NrFolders.ToString)

                End Select

            Case 4
                Select Case NrFolders
                    Case 0
                        ' Position 4: 0 and 1 folder share one rule (raise up to 18, call below
                        ' 22, HasBridge 12). Two folders loosen to 19 and 26, three to 22 and any
                        ' score under 100.
                        If Holerank <= 18 Then
                            Return MakeRaiseDecision(1.7, 2.2)
                        ElseIf Holerank < 22 Then
                            Return CheckOrCall
                        ElseIf HasBridge <= 12 Or Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If
                    Case 1
                        If Holerank <= 18 Then
                            Return MakeRaiseDecision(1.7, 2.2)
                        ElseIf Holerank < 22 Then
                            Return CheckOrCall
                        ElseIf HasBridge <= 12 Or Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If

                    Case 2
                        If Holerank <= 19 Then
                            Return MakeRaiseDecision(1.7, 2.2)
                        ElseIf Holerank < 25 Then
                            Return CheckOrCall()
                        ElseIf HasBridge <= 26 Or Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If

                    Case 3

                        If Holerank <= 22 Then
                            Return MakeRaiseDecision(1.7, 2.2)
                        ElseIf Holerank < 25 Then
                            Return CheckOrCall()
                        ElseIf HasBridge < 100 Or Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If


                    Case Else

                        Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " fol:" &
   NrFolders.ToString)
                End Select
            Case 5
                Select Case NrFolders
                    Case 0


                        ' Position 5 with no folders raises only ranks up to 4. Unlike the 1- and
                        ' 2-folder branches, it has no HasPair 9 raise beyond rank 81, only a
                        ' call.
                        If Holerank <= 4 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        ElseIf Holerank <= 81 Then
                            Return CheckOrCall()
                        ElseIf HasBridge < 100 Or Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If

                    Case 1
                        ' One and two folders are identical here: raise up to 8, call to 81, and
                        ' raise on HasPair 9 or more.
                        If Holerank <= 8 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        ElseIf Holerank <= 81 Then
                            Return CheckOrCall()
                        ElseIf Haspair >= 9 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        ElseIf HasBridge < 100 Or Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If

                    Case 2

                        If Holerank <= 8 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        ElseIf Holerank <= 81 Then
                            Return CheckOrCall()
                        ElseIf Haspair >= 9 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        ElseIf HasBridge < 100 Or Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If

                    Case 3
                        '4 hands bij UTG + 4
                        If Holerank <= 17 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        ElseIf Holerank <= 81 Then
                            Return CheckOrCall()
                        ElseIf Haspair >= 9 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        ElseIf Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If

                    Case 4
                        If Holerank <= 17 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        ElseIf Holerank <= 81 Then
                            Return CheckOrCall()
                        ElseIf Haspair >= 7 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        ElseIf HasBridge < 100 Or Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If


                    Case Else
                        Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " fol:" & NrFolders.ToString)
                End Select
            Case 6
                ' Position 6 uses V. Raise limits are 5 and 6 with (2.2, 2.5), then 6, 7, 9 with
                ' (1.7, 2.4), then 35 plus any pair at 5 folders.
                Dim V As Integer = Math.Max(Convert.ToInt32((300 / (CurrentHandState.GetBigBlind / CurrentHandState.GetSmallBlind)), Globalization.CultureInfo.InvariantCulture), 85)

                Select Case NrFolders
                    Case 0

                        If Holerank <= 5 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        ElseIf Holerank <= V Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If

                    Case 1
                        If Holerank <= 6 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        ElseIf Holerank <= V Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If


                    Case 2

                        If Holerank <= 6 Then
                            Return MakeRaiseDecision(1.7, 2.4)
                        ElseIf Holerank <= V Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If


                    Case 3
                        If Holerank <= 7 Then
                            Return MakeRaiseDecision(1.7, 2.4)
                        ElseIf Holerank <= V Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If

                    Case 4
                        If Holerank <= 9 Then
                            Return MakeRaiseDecision(1.7, 2.4)
                        ElseIf Holerank <= V Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If

                    Case 5


                        If Holerank <= 35 Then Return MakeRaiseDecision(1.7, 2.4)
                        If Haspair > 0 Then Return MakeRaiseDecision(1.7, 2.4)
                        If Holerank <= V Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If

                    Case Else
                        Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " fol:" &
                                   NrFolders.ToString)

                End Select
            ' Position 7, the highest here, never folds. Ranks up to 6 raise with (2.2, 2.5) for
            ' 0-2 folders, and up to 12 with (1.7, 2.4) for 3-4 folders.
            Case 7
                Select Case NrFolders
                    Case 0
                        If Holerank <= 6 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        Else
                            Return CheckOrCall()
                        End If

                    Case 1
                        If Holerank <= 6 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        Else
                            Return CheckOrCall()
                        End If

                    Case 2
                        If Holerank <= 6 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        Else
                            Return CheckOrCall()
                        End If

                    Case 3
                        If Holerank <= 12 Then
                            Return MakeRaiseDecision(1.7, 2.4)
                        Else
                            Return CheckOrCall()
                        End If

                    Case 4
                        If Holerank <= 12 Then
                            Return MakeRaiseDecision(1.7, 2.4)
                        Else
                            Return CheckOrCall()
                        End If

                    Case 5
                        ' Five folders leave one other player. That player's position 1-6 sets the
                        ' strict limits 13, 15, 23, 23, 30, 35.
                        Dim Eerstwell As TablePlayer = PlayersManager.WhoCalledExceptMe(CurrentHandState.GetCurrentPlayer)
                        Dim PositionEerstWell As Integer = PlayersManager.GetPositionPreFlop(Eerstwell)

                        Select Case PositionEerstWell
                            Case 1
                                If Holerank < 13 Then Return MakeRaiseDecision(1.7, 2.4)
                            Case 2
                                If Holerank < 15 Then Return MakeRaiseDecision(1.7, 2.4)
                            Case 3
                                If Holerank < 23 Then Return MakeRaiseDecision(1.7, 2.4)
                            Case 4
                                If Holerank < 23 Then Return MakeRaiseDecision(1.7, 2.4)
                            Case 5
                                If Holerank < 30 Then Return MakeRaiseDecision(1.7, 2.4)
                            Case 6
                                If Holerank < 35 Then Return MakeRaiseDecision(1.7, 2.4)
                            Case Else
                                Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " rcall:" &
                PositionEerstWell.ToString)
                        End Select
                        Return CheckOrCall()

                    Case Else

                        Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " fol:" &
                                            NrFolders.ToString)

                End Select
            Case Else
                Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " rel:" & MyHandPos.ToString)
        End Select

    End Function
    ''' <summary>
    ''' Seven-opponent table for positions 1 to 8. Several branches raise a middle rank band while
    ''' only calling a stronger one, so the tests depend strictly on their order. Position 7 uses V
    ''' and position 8 never folds.
    ''' </summary>
    Private Function PreFlopNoRaise7Opps() As Decision
        Dim NrFolders As Integer = Me.PlayersManager.GetNRfolders
        Dim Holerank As Integer = Me.HoleRank
        Dim MyHandPos As Integer = Me.PlayersManager.GetPositionPreFlop(CurrentHandState.GetCurrentPlayer)
        Dim HasBridge As Integer = Me.HasGoodSuitedConnectors()
        Dim Haspair As Integer = Me.HasPair

        Select Case MyHandPos
            Case 1

                Select Case NrFolders
                    Case 0

                        ' Position 1: 1-4 raise (2.4, 3), 5-7 raise (2, 2.5), 8-12 raise (2.4, 3),
                        ' and 13 and 14 call. Beyond that, HasBridge 19 or less or a pair calls.
                        If Holerank <= 4 Then
                            Return MakeRaiseDecision(2.4, 3)
                        ElseIf Holerank <= 7 Then
                            Return MakeRaiseDecision(2, 2.5)
                        ElseIf Holerank <= 12 Then
                            Return MakeRaiseDecision(2.4, 3)
                        ElseIf Holerank < 15 Then
                            Return CheckOrCall
                        ElseIf HasBridge <= 19 Or Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If


                    Case Else
                        Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " fol:" &
                                           NrFolders.ToString)
                End Select
            Case 2

                Select Case NrFolders
                    Case 0
                        ' Position 2 with no folders: ranks 5 and 6 only call while 7-9 raise,
                        ' because the rank-6 test returns CheckOrCall before the rank-9 test is
                        ' reached. Reordering these tests changes which band raises.
                        If Holerank <= 4 Then
                            Return MakeRaiseDecision(2.2, 3)
                        ElseIf Holerank <= 6 Then
                            Return CheckOrCall()
                        ElseIf Holerank <= 9 Then
                            Return MakeRaiseDecision(2.2, 3)
                        ElseIf Holerank < 15 Then
                            Return CheckOrCall
                        ElseIf HasBridge <= 19 Or Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If

                    Case 1
                        ' One folder: ranks 5 and 6 raise with (1.7, 2.2) instead of calling, and
                        ' the HasBridge cut-off loosens to 21.
                        If Holerank <= 4 Then
                            Return MakeRaiseDecision(2.2, 3)
                        ElseIf Holerank <= 6 Then
                            Return MakeRaiseDecision(1.7, 2.2)
                        ElseIf Holerank <= 12 Then
                            Return MakeRaiseDecision(2.2, 3)
                        ElseIf Holerank < 15 Then
                            Return CheckOrCall
                        ElseIf HasBridge <= 21 Or Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If


                    Case Else

                        Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " fol:" &
                                            NrFolders.ToString)


                End Select
            Case 3

                Select Case NrFolders
                    Case 0
                        ' Position 3 with no folders: ranks 1-5 raise (1.7, 2.2), 6 raises (2.4,
                        ' 3), 7-11 raise (1.7, 2.4), and the call window runs to 24. The HasBridge
                        ' 19 test sits in a nested If but decides the same way as the flat chains.
                        If Holerank <= 5 Then
                            Return MakeRaiseDecision(1.7, 2.2)
                        ElseIf Holerank = 6 Then
                            Return MakeRaiseDecision(2.4, 3)
                        ElseIf Holerank <= 11 Then
                            Return MakeRaiseDecision(1.7, 2.4)
                        ElseIf Holerank < 25 Then
                            Return CheckOrCall()
                        Else
                            If HasBridge <= 19 Or Haspair > 0 Then
                                Return CheckOrCall
                            Else
                                Return Fold()
                            End If
                        End If


                    Case 1
                        ' One and two folders share a single rule: an extra 12-14 band raises with
                        ' (2.2, 3), and the HasBridge cut-off is 23.
                        If Holerank <= 5 Then
                            Return MakeRaiseDecision(1.7, 2.2)

                        ElseIf Holerank = 6 Then
                            Return MakeRaiseDecision(2.4, 3)
                        ElseIf Holerank <= 11 Then

                            Return MakeRaiseDecision(1.7, 2.4)
                        ElseIf Holerank <= 14 Then
                            Return MakeRaiseDecision(2.2, 3)
                        ElseIf Holerank < 25 Then
                            Return CheckOrCall()
                        ElseIf HasBridge <= 23 Or Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If

                    Case 2
                        If Holerank <= 5 Then
                            Return MakeRaiseDecision(1.7, 2.2)
                        ElseIf Holerank = 6 Then
                            Return MakeRaiseDecision(2.4, 3)
                        ElseIf Holerank <= 11 Then
                            Return MakeRaiseDecision(1.7, 2.4)
                        ElseIf Holerank <= 14 Then
                            Return MakeRaiseDecision(2.2, 3)
                        ElseIf Holerank < 25 Then
                            Return CheckOrCall()
                        ElseIf HasBridge <= 23 Or Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If
                    Case Else

                        Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " fol:" &
                                            NrFolders.ToString)
                End Select
            Case 4

                Select Case NrFolders
                    Case 0
                        ' Position 4 with no folders: 1-6 raise, 7-11 call, 12-22 raise (2.4, 3),
                        ' 23-24 call, and beyond that only a pair keeps the hand in; HasBridge
                        ' plays no part.
                        If Holerank <= 6 Then
                            Return MakeRaiseDecision(1.7, 2.2)
                        ElseIf Holerank <= 11 Then
                            Return CheckOrCall
                        ElseIf Holerank <= 22 Then
                            Return MakeRaiseDecision(2.4, 3)


                        ElseIf Holerank < 25 Then
                            Return CheckOrCall()
                        ElseIf Haspair > 0 Then
                            Return CheckOrCall
                        Else
                            Return Fold()
                        End If
                    Case 1
                        ' From 1 to 3 folders, position 4 follows the rules of position 3 in the
                        ' six-opponent table at 0 to 2 folders.
                        If Holerank <= 6 Then
                            Return MakeRaiseDecision(1.7, 2.2)

                        ElseIf Holerank < 10 Then
                            Return CheckOrCall
                        ElseIf HasBridge <= 20 Or Haspair > 0 Then
                            Return CheckOrCall
                        Else
                            Return Fold()
                        End If

                    Case 2
                        If Holerank <= 8 Then
                            Return MakeRaiseDecision(1.7, 2.2)
                        ElseIf Holerank < 15 Then
                            Return CheckOrCall
                        ElseIf HasBridge <= 19 Or Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If

                    Case 3

                        If Holerank <= 6 Then
                            Return MakeRaiseDecision(1.7, 2.2)

                        ElseIf Holerank <= 11 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        ElseIf Holerank <= 22 Then
                            Return MakeRaiseDecision(2.4, 3)

                        ElseIf Holerank < 25 Then
                            Return CheckOrCall()
                        ElseIf HasBridge < 100 Or Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If
                    Case Else

                        Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " fol:" &
                                            NrFolders.ToString)
                End Select
            Case 5
                Select Case NrFolders
                    Case 0
                        ' Position 5 with no folders repeats position 4's no-folder rule. One and
                        ' two folders raise up to 18 with HasBridge 12, three up to 19 with 26,
                        ' and four up to 22 with any HasBridge under 100.
                        If Holerank <= 6 Then
                            Return MakeRaiseDecision(1.7, 2.2)
                        ElseIf Holerank <= 11 Then
                            Return CheckOrCall
                        ElseIf Holerank <= 22 Then
                            Return MakeRaiseDecision(2.4, 3)


                        ElseIf Holerank < 25 Then
                            Return CheckOrCall()
                        ElseIf Haspair > 0 Then
                            Return CheckOrCall
                        Else
                            Return Fold()
                        End If


                    Case 1
                        If Holerank <= 18 Then
                            Return MakeRaiseDecision(1.7, 2.2)
                        ElseIf Holerank < 22 Then
                            Return CheckOrCall
                        ElseIf HasBridge <= 12 Or Haspair > 0 Then
                            Return CheckOrCall
                        Else
                            Return Fold()
                        End If
                    Case 2
                        If Holerank <= 18 Then
                            Return MakeRaiseDecision(1.7, 2.2)
                        ElseIf Holerank < 22 Then
                            Return CheckOrCall
                        ElseIf HasBridge <= 12 Or Haspair > 0 Then
                            Return CheckOrCall
                        Else
                            Return Fold()
                        End If
                    Case 3

                        If Holerank <= 19 Then
                            Return MakeRaiseDecision(1.7, 2.2)
                        ElseIf Holerank < 25 Then
                            Return CheckOrCall()
                        ElseIf HasBridge <= 26 Or Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If

                    Case 4

                        If Holerank <= 22 Then
                            Return MakeRaiseDecision(1.7, 2.2)
                        ElseIf Holerank < 25 Then
                            Return CheckOrCall()
                        ElseIf HasBridge < 100 Or Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If
                    Case Else

                        Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " fol:" &
                                            NrFolders.ToString)

                End Select
            Case 6
                Select Case NrFolders
                    Case 0
                        ' Position 6 calls everything up to rank 81. Raise limits are 4, 4, 8, 8,
                        ' 17, 22 for 0-5 folders, and the 0- and 1-folder branches lack the
                        ' HasPair 9 raise.
                        If Holerank <= 4 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        ElseIf Holerank <= 81 Then
                            Return CheckOrCall()
                        ElseIf HasBridge < 100 Or Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If

                    Case 1
                        If Holerank <= 4 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        ElseIf Holerank <= 81 Then
                            Return CheckOrCall()
                        ElseIf HasBridge < 100 Or Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If

                    Case 2

                        If Holerank <= 8 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        ElseIf Holerank <= 81 Then
                            Return CheckOrCall()
                        ElseIf Haspair >= 9 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        ElseIf HasBridge < 100 Or Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If


                    Case 3
                        If Holerank <= 8 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        ElseIf Holerank <= 81 Then
                            Return CheckOrCall()
                        ElseIf Haspair >= 9 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        ElseIf HasBridge < 100 Or Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If
                    Case 4
                        If Holerank <= 17 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        ElseIf Holerank <= 81 Then
                            Return CheckOrCall()
                        ElseIf Haspair >= 9 Then
                            Return MakeRaiseDecision(2.2, 2.5)

                        ElseIf Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If


                    Case 5

                        If Holerank <= 22 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        ElseIf Holerank <= 81 Then
                            Return CheckOrCall()
                        ElseIf Haspair >= 7 Then
                            Return MakeRaiseDecision(2.2, 2.5)

                        ElseIf HasBridge < 100 Or Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If
                    Case Else
                        Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " fol:" & NrFolders.ToString)
                End Select
            Case 7

                ' Position 7 uses V. Raise limits are 3, 5, 6 with (2.2, 2.5), then 6, 7, 9 with
                ' (1.7, 2.4), then 35 plus any pair at 6 folders.
                Dim V As Integer = Math.Max(Convert.ToInt32((300 / (CurrentHandState.GetBigBlind / CurrentHandState.GetSmallBlind)), Globalization.CultureInfo.InvariantCulture), 85)

                Select Case NrFolders
                    Case 0

                        If Holerank <= 3 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        ElseIf Holerank <= V Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If

                    Case 1
                        If Holerank <= 5 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        ElseIf Holerank <= V Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If

                    Case 2
                        If Holerank <= 6 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        ElseIf Holerank <= V Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If

                    Case 3
                        If Holerank <= 6 Then
                            Return MakeRaiseDecision(1.7, 2.4)
                        ElseIf Holerank <= V Then
                            Return CheckOrCall
                        Else
                            Return Fold()
                        End If
                    Case 4

                        If Holerank <= 7 Then
                            Return MakeRaiseDecision(1.7, 2.4)
                        ElseIf Holerank <= V Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If
                    Case 5


                        If Holerank <= 9 Then
                            Return MakeRaiseDecision(1.7, 2.4)

                        ElseIf Holerank <= V Then
                            Return CheckOrCall
                        Else
                            Return Fold()
                        End If


                    Case 6


                        If Holerank <= 35 Then Return MakeRaiseDecision(1.7, 2.4)
                        If Haspair > 0 Then Return MakeRaiseDecision(1.7, 2.4)

                        If Holerank <= V Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If

                    Case Else
                        Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " fol:" &
                                           NrFolders.ToString)

                End Select
            ' Position 8, the highest here, never folds. Ranks up to 5 or 6 raise with (2.2, 2.5)
            ' for 0-3 folders, and up to 12 with (1.7, 2.4) for 4-5.
            Case 8
                Select Case NrFolders
                    Case 0
                        If Holerank <= 5 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        Else
                            Return CheckOrCall()
                        End If

                    Case 1
                        If Holerank <= 6 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        Else
                            Return CheckOrCall()
                        End If

                    Case 2

                        If Holerank <= 6 Then
                            Return MakeRaiseDecision(2.2, 2.5)

                        Else
                            Return CheckOrCall()
                        End If
                    Case 3
                        If Holerank <= 6 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        Else
                            Return CheckOrCall()
                        End If
                    Case 4
                        If Holerank <= 12 Then
                            Return MakeRaiseDecision(1.7, 2.4)
                        Else
                            Return CheckOrCall()
                        End If
                    Case 5


                        If Holerank <= 12 Then
                            Return MakeRaiseDecision(1.7, 2.4)
                        Else
                            Return CheckOrCall()
                        End If

                    Case 6
                        Dim Eerstwell As TablePlayer = PlayersManager.WhoCalledExceptMe(CurrentHandState.GetCurrentPlayer)
                        Dim PositionEerstWell As Integer = PlayersManager.GetPositionPreFlop(Eerstwell)

                        ' If the remaining player sits at position 1 or 2, the limit is 13;
                        ' positions 3-7 step through 15, 23, 23, 30, 35.
                        Select Case PositionEerstWell
                            Case 1, 2
                                If Holerank < 13 Then Return MakeRaiseDecision(1.7, 2.4)
                            Case 3

                                '  1 WP
                                If Holerank < 15 Then Return MakeRaiseDecision(1.7, 2.4)
                            Case 4

                                '2
                                If Holerank < 23 Then Return MakeRaiseDecision(1.7, 2.4)
                            Case 5

                                '3
                                If Holerank < 23 Then Return MakeRaiseDecision(1.7, 2.4)
                            Case 6

                                '4
                                If Holerank < 30 Then Return MakeRaiseDecision(1.7, 2.4)

                            Case 7

                                '7
                                If Holerank < 35 Then Return MakeRaiseDecision(1.7, 2.4)


                            Case Else
                                Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " rcall:" &
                PositionEerstWell.ToString)
                        End Select
                        Return CheckOrCall()
                    Case Else
                        Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " fol:" &
       NrFolders.ToString)
                End Select

            Case Else
                Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " rel:" &
MyHandPos.ToString)
        End Select
    End Function
    ''' <summary>
    ''' Eight-opponent table for positions 1 to 9, same layout as the smaller tables. Position 8
    ''' uses V and position 9 never folds.
    ''' </summary>
    Private Function PreFlopNoRaise8Opps() As Decision
        Dim NrFolders As Integer = Me.PlayersManager.GetNRfolders
        Dim Holerank As Integer = Me.HoleRank
        Dim MyHandPos As Integer = Me.PlayersManager.GetPositionPreFlop(CurrentHandState.GetCurrentPlayer)
        Dim HasBridge As Integer = Me.HasGoodSuitedConnectors()
        Dim Haspair As Integer = Me.HasPair

        Select Case MyHandPos
            Case 1

                Select Case NrFolders
                    Case 0

                        ' Position 1: ranks 1-3 raise (1.7, 2.3), 4 raises (2.2, 2.5), and 5 and 6
                        ' raise (2.4, 3). Ranks 7-9 call; weaker hands need HasBridge 12 or less
                        ' or a pair.
                        If Holerank <= 3 Then
                            Return MakeRaiseDecision(1.7, 2.3)
                        ElseIf Holerank = 4 Then
                            Return MakeRaiseDecision(2.2, 2.5)


                        ElseIf Holerank = 5 Then
                            Return MakeRaiseDecision(2.4, 3)
                        ElseIf Holerank = 6 Then
                            Return MakeRaiseDecision(2.4, 3)
                        ElseIf Holerank < 10 Then
                            Return CheckOrCall

                        ElseIf HasBridge <= 12 Or Haspair > 0 Then
                            Return CheckOrCall
                        Else
                            Return Fold()
                        End If

                    Case Else
                        Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " fol:" &
                                           NrFolders.ToString)

                End Select
            Case 2

                Select Case NrFolders
                    Case 0
                        ' Position 2: 0 and 1 folders are identical and equal to position 1 of the
                        ' seven-opponent table.
                        If Holerank <= 4 Then
                            Return MakeRaiseDecision(2.4, 3)
                        ElseIf Holerank <= 7 Then
                            Return MakeRaiseDecision(2, 2.5)
                        ElseIf Holerank <= 12 Then
                            Return MakeRaiseDecision(2.4, 3)
                        ElseIf Holerank < 15 Then
                            Return CheckOrCall
                        ElseIf HasBridge <= 19 Or Haspair > 0 Then
                            Return CheckOrCall
                        Else
                            Return Fold()
                        End If


                    Case 1

                        If Holerank <= 4 Then
                            Return MakeRaiseDecision(2.4, 3)
                        ElseIf Holerank <= 7 Then
                            Return MakeRaiseDecision(2, 2.5)
                        ElseIf Holerank <= 12 Then
                            Return MakeRaiseDecision(2.4, 3)
                        ElseIf Holerank < 15 Then
                            Return CheckOrCall
                        ElseIf HasBridge <= 19 Or Haspair > 0 Then
                            Return CheckOrCall
                        Else
                            Return Fold()
                        End If

                    Case Else
                        Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " fol:" &
                                           NrFolders.ToString)

                End Select

            Case 3

                Select Case NrFolders
                    Case 0
                        ' Position 3 matches position 2 of the seven-opponent table. With 0 or 1
                        ' folders, ranks 5 and 6 call between two raising bands; with 2 folders
                        ' they raise with (1.7, 2.2) and HasBridge loosens to 21.
                        If Holerank <= 4 Then
                            Return MakeRaiseDecision(2.2, 3)
                        ElseIf Holerank <= 6 Then
                            Return CheckOrCall
                        ElseIf Holerank <= 9 Then
                            Return MakeRaiseDecision(2.2, 3)
                        ElseIf Holerank < 15 Then
                            Return CheckOrCall()
                        ElseIf HasBridge <= 19 Or Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If

                    Case 1
                        If Holerank <= 4 Then
                            Return MakeRaiseDecision(2.2, 3)
                        ElseIf Holerank <= 6 Then
                            Return CheckOrCall()
                        ElseIf Holerank <= 9 Then
                            Return MakeRaiseDecision(2.2, 3)
                        ElseIf Holerank < 15 Then
                            Return CheckOrCall
                        ElseIf HasBridge <= 19 Or Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If


                    Case 2
                        If Holerank <= 4 Then
                            Return MakeRaiseDecision(2.2, 3)
                        ElseIf Holerank <= 6 Then
                            Return MakeRaiseDecision(1.7, 2.2)
                        ElseIf Holerank <= 12 Then
                            Return MakeRaiseDecision(2.2, 3)
                        ElseIf Holerank < 15 Then
                            Return CheckOrCall
                        ElseIf HasBridge <= 21 Or Haspair > 0 Then
                            Return CheckOrCall
                        Else
                            Return Fold()
                        End If


                    Case Else
                        Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " fol:" &
                                            NrFolders.ToString)

                End Select
            Case 4
                Select Case NrFolders
                    Case 0
                        ' Position 4: 0 and 1 folders use the 5/6/11 factor bands with a call
                        ' window to 24 and HasBridge 19. Two and three folders add a 12-14 band at
                        ' (2.2, 3) and loosen HasBridge to 23.
                        If Holerank <= 5 Then
                            Return MakeRaiseDecision(1.7, 2.2)
                        ElseIf Holerank = 6 Then
                            Return MakeRaiseDecision(2.4, 3)
                        ElseIf Holerank <= 11 Then
                            Return MakeRaiseDecision(1.7, 2.4)
                        ElseIf Holerank < 25 Then
                            Return CheckOrCall()
                        ElseIf HasBridge <= 19 Or Haspair > 0 Then
                            Return CheckOrCall
                        Else
                            Return Fold()
                        End If

                    Case 1
                        If Holerank <= 5 Then
                            Return MakeRaiseDecision(1.7, 2.2)

                        ElseIf Holerank = 6 Then
                            Return MakeRaiseDecision(2.4, 3)
                        ElseIf Holerank <= 11 Then

                            Return MakeRaiseDecision(1.7, 2.4)

                        ElseIf Holerank < 25 Then
                            Return CheckOrCall()
                        ElseIf HasBridge <= 19 Or Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If
                    Case 2
                        If Holerank <= 5 Then
                            Return MakeRaiseDecision(1.7, 2.2)

                        ElseIf Holerank = 6 Then
                            Return MakeRaiseDecision(2.4, 3)
                        ElseIf Holerank <= 11 Then
                            Return MakeRaiseDecision(1.7, 2.4)
                        ElseIf Holerank <= 14 Then
                            Return MakeRaiseDecision(2.2, 3)

                        ElseIf Holerank < 25 Then
                            Return CheckOrCall()
                        ElseIf HasBridge <= 23 Or Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If

                    Case 3
                        If Holerank <= 5 Then
                            Return MakeRaiseDecision(1.7, 2.2)

                        ElseIf Holerank = 6 Then
                            Return MakeRaiseDecision(2.4, 3)
                        ElseIf Holerank <= 11 Then
                            Return MakeRaiseDecision(1.7, 2.4)

                        ElseIf Holerank <= 14 Then
                            Return MakeRaiseDecision(2.2, 3)
                        ElseIf Holerank < 25 Then
                            Return CheckOrCall()
                        ElseIf HasBridge <= 23 Or Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If


                    Case Else
                        Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " fol:" &
                                           NrFolders.ToString)
                End Select
            Case 5
                Select Case NrFolders
                    Case 0
                        ' Position 5 with 0 or 1 folders raises a 12-22 band while calling 7-11,
                        ' and ignores HasBridge. Two folders raise to 6 with HasBridge 20, three
                        ' to 8 with 19, and four use the stepped 6/11/22 factors.
                        If Holerank <= 6 Then
                            Return MakeRaiseDecision(1.7, 2.2)

                        ElseIf Holerank <= 11 Then
                            Return CheckOrCall

                        ElseIf Holerank <= 22 Then

                            Return MakeRaiseDecision(2.4, 3)
                        ElseIf Holerank < 25 Then
                            Return CheckOrCall()

                        ElseIf Haspair > 0 Then
                            Return CheckOrCall
                        Else
                            Return Fold()
                        End If

                    Case 1
                        If Holerank <= 6 Then
                            Return MakeRaiseDecision(1.7, 2.2)


                        ElseIf Holerank <= 11 Then
                            Return CheckOrCall

                        ElseIf Holerank <= 22 Then

                            Return MakeRaiseDecision(2.4, 3)
                        ElseIf Holerank < 25 Then
                            Return CheckOrCall()

                        ElseIf Haspair > 0 Then
                            Return CheckOrCall
                        Else
                            Return Fold()
                        End If


                    Case 2

                        If Holerank <= 6 Then
                            Return MakeRaiseDecision(1.7, 2.2)


                        ElseIf Holerank < 10 Then
                            Return CheckOrCall
                        ElseIf HasBridge <= 20 Or Haspair > 0 Then
                            Return CheckOrCall
                        Else
                            Return Fold()
                        End If

                    Case 3

                        If Holerank <= 8 Then
                            Return MakeRaiseDecision(1.7, 2.2)
                        ElseIf Holerank < 15 Then
                            Return CheckOrCall
                        ElseIf HasBridge <= 19 Or Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If
                    Case 4
                        If Holerank <= 6 Then
                            Return MakeRaiseDecision(1.7, 2.2)
                        ElseIf Holerank <= 11 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        ElseIf Holerank <= 22 Then
                            Return MakeRaiseDecision(2.4, 3)
                        ElseIf Holerank < 25 Then
                            Return CheckOrCall()

                        ElseIf HasBridge < 100 Or Haspair > 0 Then
                            Return CheckOrCall
                        Else
                            Return Fold()
                        End If
                    Case Else
                        Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " fol:" &
                                          NrFolders.ToString)
                End Select
            Case 6

                Select Case NrFolders
                    Case 0
                        ' Position 6 with 0 or 1 folders repeats position 5's rule. Two or three
                        ' folders raise to 18 with HasBridge 12, four to 19 with 26, and five to
                        ' 22 with any HasBridge under 100.
                        If Holerank <= 6 Then
                            Return MakeRaiseDecision(1.7, 2.2)

                        ElseIf Holerank <= 11 Then
                            Return CheckOrCall

                        ElseIf Holerank <= 22 Then

                            Return MakeRaiseDecision(2.4, 3)
                        ElseIf Holerank < 25 Then
                            Return CheckOrCall()

                        ElseIf Haspair > 0 Then
                            Return CheckOrCall
                        Else
                            Return Fold()
                        End If

                    Case 1
                        If Holerank <= 6 Then
                            Return MakeRaiseDecision(1.7, 2.2)


                        ElseIf Holerank <= 11 Then
                            Return CheckOrCall

                        ElseIf Holerank <= 22 Then

                            Return MakeRaiseDecision(2.4, 3)
                        ElseIf Holerank < 25 Then
                            Return CheckOrCall()

                        ElseIf Haspair > 0 Then
                            Return CheckOrCall
                        Else
                            Return Fold()
                        End If


                    Case 2

                        If Holerank <= 18 Then
                            Return MakeRaiseDecision(1.7, 2.2)
                        ElseIf Holerank < 22 Then
                            Return CheckOrCall
                        ElseIf HasBridge <= 12 Or Haspair > 0 Then
                            Return CheckOrCall
                        Else
                            Return Fold()
                        End If

                    Case 3

                        If Holerank <= 18 Then
                            Return MakeRaiseDecision(1.7, 2.2)
                        ElseIf Holerank < 22 Then
                            Return CheckOrCall
                        ElseIf HasBridge <= 12 Or Haspair > 0 Then
                            Return CheckOrCall
                        Else
                            Return Fold()
                        End If
                    Case 4

                        If Holerank <= 19 Then
                            Return MakeRaiseDecision(1.7, 2.2)
                        ElseIf Holerank < 25 Then
                            Return CheckOrCall()
                        ElseIf HasBridge <= 26 Or Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If
                    Case 5

                        If Holerank <= 22 Then
                            Return MakeRaiseDecision(1.7, 2.2)
                        ElseIf Holerank < 25 Then
                            Return CheckOrCall()
                        ElseIf HasBridge < 100 Or Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If
                    Case Else
                        Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " fol:" &
                                          NrFolders.ToString)

                End Select
            Case 7
                Select Case NrFolders
                    Case 0
                        ' Position 7 calls up to rank 81. Raise limits are 4, 4, 4, 8, 8, 17, 22
                        ' for 0-6 folders, and the HasPair 9 raise appears only from 3 folders on.
                        If Holerank <= 4 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        ElseIf Holerank <= 81 Then
                            Return CheckOrCall()
                        ElseIf HasBridge < 100 Or Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If

                    Case 1
                        If Holerank <= 4 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        ElseIf Holerank <= 81 Then
                            Return CheckOrCall()
                        ElseIf HasBridge < 100 Or Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If

                    Case 2
                        '5 hands vs UTG
                        If Holerank <= 4 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        ElseIf Holerank <= 81 Then
                            Return CheckOrCall()
                        ElseIf HasBridge < 100 Or Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If
                    Case 3

                        If Holerank <= 8 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        ElseIf Holerank <= 81 Then
                            Return CheckOrCall()
                        ElseIf Haspair >= 9 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        ElseIf HasBridge < 100 Or Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If

                    Case 4
                        If Holerank <= 8 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        ElseIf Holerank <= 81 Then
                            Return CheckOrCall()
                        ElseIf Haspair >= 9 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        ElseIf HasBridge < 100 Or Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If

                    Case 5

                        If Holerank <= 17 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        ElseIf Holerank <= 81 Then
                            Return CheckOrCall()
                        ElseIf Haspair >= 9 Then
                            Return MakeRaiseDecision(2.2, 2.5)

                        ElseIf Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If

                    Case 6

                        If Holerank <= 22 Then
                            Return MakeRaiseDecision(2.2, 2.5)

                        ElseIf Holerank <= 81 Then
                            Return CheckOrCall()
                        ElseIf Haspair >= 7 Then
                            Return MakeRaiseDecision(2.2, 2.5)

                        ElseIf HasBridge < 100 Or Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If
                    Case Else
                        Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " fol:" & NrFolders.ToString)
                End Select
            Case 8
                ' Position 8 uses V. Raise limits are 3, 3, 5, 6 with (2.2, 2.5), then 6, 7, 9
                ' with (1.7, 2.4), then 35 plus any pair at 7 folders.
                Dim V As Integer = Math.Max(Convert.ToInt32((300 / (CurrentHandState.GetBigBlind / CurrentHandState.GetSmallBlind)), Globalization.CultureInfo.InvariantCulture), 85)

                Select Case NrFolders
                    Case 0

                        If Holerank <= 3 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        ElseIf Holerank <= V Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If

                    Case 1
                        If Holerank <= 3 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        ElseIf Holerank <= V Then
                            Return CheckOrCall
                        Else
                            Return Fold()
                        End If


                    Case 2

                        If Holerank <= 5 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        ElseIf Holerank <= V Then
                            Return CheckOrCall
                        Else
                            Return Fold()
                        End If


                    Case 3
                        If Holerank <= 6 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        ElseIf Holerank <= V Then
                            Return CheckOrCall
                        Else
                            Return Fold()
                        End If
                    Case 4

                        If Holerank <= 6 Then
                            Return MakeRaiseDecision(1.7, 2.4)

                        ElseIf Holerank <= V Then
                            Return CheckOrCall
                        Else
                            Return Fold()
                        End If
                    Case 5

                        If Holerank <= 7 Then
                            Return MakeRaiseDecision(1.7, 2.4)
                        ElseIf Holerank <= V Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If
                    Case 6
                        If Holerank <= 9 Then
                            Return MakeRaiseDecision(1.7, 2.4)

                        ElseIf Holerank <= V Then
                            Return CheckOrCall
                        Else
                            Return Fold()
                        End If
                    Case 7

                        If Holerank <= 35 Then Return MakeRaiseDecision(1.7, 2.4)
                        If Haspair > 0 Then Return MakeRaiseDecision(1.7, 2.4)

                        If Holerank <= V Then
                            Return CheckOrCall()
                        Else
                            Return Fold()
                        End If

                    Case Else
                        Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " fol:" &
                           NrFolders.ToString)

                End Select
            Case 9
                ' Position 9, the highest here, never folds. Ranks up to 5 or 6 raise with (2.2,
                ' 2.5) for 0-4 folders, and up to 12 for 5-6.
                Select Case NrFolders
                    Case 0
                        If Holerank <= 5 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        Else
                            Return CheckOrCall()
                        End If

                    Case 1
                        If Holerank <= 5 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        Else
                            Return CheckOrCall()
                        End If

                    Case 2

                        If Holerank <= 6 Then
                            Return MakeRaiseDecision(2.2, 2.5)

                        Else
                            Return CheckOrCall()
                        End If
                    Case 3
                        If Holerank <= 6 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        Else
                            Return CheckOrCall()
                        End If
                    Case 4

                        If Holerank <= 6 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        Else
                            Return CheckOrCall()
                        End If
                    Case 5


                        If Holerank <= 12 Then
                            Return MakeRaiseDecision(1.7, 2.4)
                        Else
                            Return CheckOrCall()
                        End If

                    Case 6


                        If Holerank <= 12 Then
                            Return MakeRaiseDecision(1.7, 2.4)
                        Else
                            Return CheckOrCall()
                        End If

                    Case 7
                        Dim Eerstwell As TablePlayer = PlayersManager.WhoCalledExceptMe(CurrentHandState.GetCurrentPlayer)
                        Dim PositionEerstWell As Integer = PlayersManager.GetPositionPreFlop(Eerstwell)

                        ' With 7 folders the remaining player's position sets the strict limit: 7
                        ' for position 1, 13 for 2 or 3, then 15, 23, 23, 30, 35 for positions
                        ' 4-8.
                        Select Case PositionEerstWell
                            Case 1
                                If Holerank < 7 Then Return MakeRaiseDecision(1.7, 2.4)
                            Case 2, 3
                                If Holerank < 13 Then Return MakeRaiseDecision(1.7, 2.4)
                            Case 4
                                '4 WP
                                If Holerank < 15 Then Return MakeRaiseDecision(1.7, 2.4)
                            Case 5

                                '5
                                If Holerank < 23 Then Return MakeRaiseDecision(1.7, 2.4)

                            Case 6

                                '6
                                If Holerank < 23 Then Return MakeRaiseDecision(1.7, 2.4)

                            Case 7

                                '7
                                If Holerank < 30 Then Return MakeRaiseDecision(1.7, 2.4)
                            Case 8

                                If Holerank < 35 Then Return MakeRaiseDecision(1.7, 2.4)

                            Case Else
                                Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " rcall:" &
                                                   PositionEerstWell.ToString)
                        End Select
                        Return CheckOrCall()
                    Case Else
                        Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " fol:" & NrFolders.ToString)
                End Select

            Case Else
                Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " rel:" & MyHandPos.ToString)
        End Select
    End Function
    ''' <summary>
    ''' Nine-opponent table for positions 1 to 10. Where the other tables fold, this one passes Fold
    ''' to MaybeDoABluff with two integers that never decrease as the folder count grows within a
    ''' position. Position 10 never folds directly and sends weak hands to MaybeDoABluff with
    ''' CheckOrCall as the fallback.
    ''' </summary>
    Private Function PreFlopNoRaise9Opps() As Decision
        Dim NrFolders As Integer = Me.PlayersManager.GetNRfolders
        Dim Holerank As Integer = Me.HoleRank
        Dim MyHandPos As Integer = Me.PlayersManager.GetPositionPreFlop(CurrentHandState.GetCurrentPlayer)
        Dim HasBridge As Integer = Me.HasGoodSuitedConnectors()
        Dim Haspair As Integer = Me.HasPair

        Select Case MyHandPos
            Case 1

                ' Position 1 has no NrFolders switch, so every folder count takes this one rule:
                ' raise up to 8 with (1.7, 2.3), call below 12, and call with HasBridge 12 or less
                ' or a pair.
                If Holerank <= 8 Then
                    Return MakeRaiseDecision(1.7, 2.3)
                ElseIf Holerank < 12 Then
                    Return CheckOrCall()
                ElseIf HasBridge <= 12 Or Haspair > 0 Then
                    Return CheckOrCall()
                Else
                    ' VB evaluates every argument before the call, so Me.Fold() builds the
                    ' fallback decision whether or not MaybeDoABluff uses it.
                    Return Me.MaybeDoABluff(2, 35, 1.7, 2.4, Me.Fold())
                End If

            Case 2
                Select Case NrFolders
                    Case 0
                        ' Position 2: raise limits 7 then 9, call windows below 10 then 15, and
                        ' the MaybeDoABluff integers step from (2, 35) to (4, 40) after one fold.
                        If Holerank <= 7 Then
                            Return MakeRaiseDecision(1.7, 2.3)
                        ElseIf Holerank < 10 Then
                            Return CheckOrCall()
                        ElseIf HasBridge <= 12 Or Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Me.MaybeDoABluff(2, 35, 1.7, 2.4, Me.Fold())
                        End If

                    Case 1
                        If Holerank <= 9 Then
                            Return MakeRaiseDecision(1.7, 2.3)

                        ElseIf Holerank < 15 Then
                            Return CheckOrCall()
                        ElseIf HasBridge <= 12 Or Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Me.MaybeDoABluff(4, 40, 1.7, 2.4, Me.Fold())
                        End If

                    Case Else
                        Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " fol:" &
                                                     NrFolders.ToString)

                End Select


            Case 3

                Select Case NrFolders
                    Case 0
                        ' Position 3 raises with the larger (2.4, 3) factors. Limits are 5, 8, 10
                        ' and call windows end below 8, 10, 17 for 0-2 folders.
                        If Holerank <= 5 Then
                            Return MakeRaiseDecision(2.4, 3)

                        ElseIf Holerank < 8 Then
                            Return CheckOrCall()
                        ElseIf HasBridge <= 18 Or Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Me.MaybeDoABluff(2, 10, 1.7, 2.4, Me.Fold())
                        End If

                    Case 1
                        If Holerank <= 8 Then
                            Return MakeRaiseDecision(2.4, 3)
                        ElseIf Holerank < 10 Then
                            Return CheckOrCall()
                        ElseIf HasBridge <= 19 Or Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Me.MaybeDoABluff(4, 40, 1.7, 2.4, Me.Fold())
                        End If

                    Case 2

                        If Holerank <= 10 Then
                            Return MakeRaiseDecision(2.4, 3)
                        ElseIf Holerank < 17 Then
                            Return CheckOrCall()
                        ElseIf HasBridge <= 19 Or Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Me.MaybeDoABluff(6, 45, 1.7, 2.4, Me.Fold())
                        End If

                    Case Else
                        Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " fol:" &
                                                     NrFolders.ToString)

                End Select
            Case 4

                Select Case NrFolders
                    Case 0
                        ' Position 4 raises with (2.2, 3) at limits 5, 7, 8, 12. Call windows end
                        ' below 7, 9, 15, 20, and HasBridge cut-offs are 18, 19, 19, 21.
                        If Holerank <= 5 Then
                            Return MakeRaiseDecision(2.2, 3)
                        ElseIf Holerank < 7 Then
                            Return CheckOrCall()
                        ElseIf HasBridge <= 18 Or Haspair > 0 Then
                            Return CheckOrCall
                        Else
                            Return Me.MaybeDoABluff(2, 5, 1.7, 2.4, Me.Fold())
                        End If

                    Case 1
                        If Holerank <= 7 Then
                            Return MakeRaiseDecision(2.2, 3)
                        ElseIf Holerank < 9 Then
                            Return CheckOrCall
                        ElseIf HasBridge <= 19 Or Haspair > 0 Then
                            Return CheckOrCall
                        Else
                            Return Me.MaybeDoABluff(4, 15, 1.7, 2.4, Me.Fold())
                        End If

                    Case 2

                        If Holerank <= 8 Then
                            Return MakeRaiseDecision(2.2, 3)

                        ElseIf Holerank < 15 Then
                            Return CheckOrCall()
                        ElseIf HasBridge <= 19 Or Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Me.MaybeDoABluff(5, 45, 1.7, 2.4, Me.Fold())
                        End If

                    Case 3

                        If Holerank <= 12 Then
                            Return MakeRaiseDecision(2.2, 3)

                        ElseIf Holerank < 20 Then
                            Return CheckOrCall()
                        ElseIf HasBridge <= 21 Or Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Me.MaybeDoABluff(8, 50, 1.7, 2.4, Me.Fold())
                        End If

                    Case Else
                        Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " fol:" &
                                                     NrFolders.ToString)

                End Select
            Case 5
                Select Case NrFolders
                    Case 0
                        ' Position 5: raise limits 5, 6, 7, 9, 14, call windows below 7, 8, 10,
                        ' 16, 25, and MaybeDoABluff integers rising from (2, 1) to (10, 55).
                        If Holerank <= 5 Then
                            Return MakeRaiseDecision(1.7, 2.2)
                        ElseIf Holerank < 7 Then
                            Return CheckOrCall()
                        ElseIf HasBridge <= 18 Or Haspair > 0 Then
                            Return CheckOrCall
                        Else
                            Return Me.MaybeDoABluff(2, 1, 1.7, 2.4, Me.Fold())
                        End If

                    Case 1
                        If Holerank <= 6 Then
                            Return MakeRaiseDecision(1.7, 2.2)

                        ElseIf Holerank < 8 Then
                            Return CheckOrCall()
                        ElseIf HasBridge <= 19 Or Haspair > 0 Then
                            Return CheckOrCall
                        Else
                            Return Me.MaybeDoABluff(3, 10, 1.7, 2.4, Me.Fold())
                        End If

                    Case 2

                        If Holerank <= 7 Then
                            Return MakeRaiseDecision(1.7, 2.2)

                        ElseIf Holerank < 10 Then
                            Return CheckOrCall()
                        ElseIf HasBridge <= 19 Or Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Me.MaybeDoABluff(4, 20, 1.7, 2.4, Me.Fold())
                        End If


                    Case 3
                        If Holerank <= 9 Then
                            Return MakeRaiseDecision(1.7, 2.2)

                        ElseIf Holerank < 16 Then
                            Return CheckOrCall()
                        ElseIf HasBridge <= 23 Or Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Me.MaybeDoABluff(5, 50, 1.7, 2.4, Me.Fold())
                        End If

                    Case 4
                        If Holerank <= 14 Then
                            Return MakeRaiseDecision(1.7, 2.2)

                        ElseIf Holerank < 25 Then
                            Return CheckOrCall()
                        ElseIf HasBridge <= 23 Or Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Me.MaybeDoABluff(10, 55, 1.7, 2.4, Me.Fold())
                        End If

                    Case Else
                        Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " fol:" &
                                                     NrFolders.ToString)


                End Select

            Case 6
                Select Case NrFolders
                    Case 0
                        ' Position 6: for 0-2 folders only a pair, not HasBridge, keeps a hand
                        ' beyond the call window. HasBridge returns from 3 folders on, with
                        ' cut-offs 20, 19, then under 100.
                        If Holerank <= 4 Then
                            Return MakeRaiseDecision(1.7, 2.2)
                        ElseIf Holerank < 6 Then
                            Return CheckOrCall()
                        ElseIf Haspair > 0 Then
                            Return CheckOrCall
                        Else
                            Return Me.MaybeDoABluff(1, 1, 1.7, 2.4, Me.Fold())
                        End If

                    Case 1
                        If Holerank <= 5 Then
                            Return MakeRaiseDecision(1.7, 2.2)

                        ElseIf Holerank < 7 Then
                            Return CheckOrCall()
                        ElseIf Haspair > 0 Then
                            Return CheckOrCall
                        Else
                            Return Me.MaybeDoABluff(2, 5, 1.7, 2.4, Me.Fold())
                        End If

                    Case 2

                        If Holerank <= 6 Then
                            Return MakeRaiseDecision(1.7, 2.2)

                        ElseIf Holerank < 9 Then
                            Return CheckOrCall()
                        ElseIf Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Me.MaybeDoABluff(3, 15, 1.7, 2.4, Me.Fold())
                        End If


                    Case 3
                        If Holerank <= 7 Then
                            Return MakeRaiseDecision(1.7, 2.2)

                        ElseIf Holerank < 13 Then
                            Return CheckOrCall()
                        ElseIf HasBridge <= 20 Or Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Me.MaybeDoABluff(5, 25, 1.7, 2.4, Me.Fold())
                        End If

                    Case 4
                        If Holerank <= 10 Then
                            Return MakeRaiseDecision(1.7, 2.2)

                        ElseIf Holerank < 17 Then
                            Return CheckOrCall()
                        ElseIf HasBridge <= 19 Or Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Me.MaybeDoABluff(6, 55, 1.7, 2.4, Me.Fold())
                        End If

                    Case 5
                        If Holerank <= 15 Then
                            Return MakeRaiseDecision(1.7, 2.2)
                        ElseIf Holerank < 28 Then
                            Return CheckOrCall()
                        ElseIf HasBridge < 100 Or Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Me.MaybeDoABluff(12, 60, 1.7, 2.4, Me.Fold())
                        End If

                    Case Else
                        Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " fol:" &
                                                     NrFolders.ToString)


                End Select
            Case 7
                Select Case NrFolders
                    Case 0
                        ' Position 7: raise limits 3, 4, 5, 6, 7, 14, 20 for 0-6 folders. A pair
                        ' alone keeps weaker hands in for 0-2 folders, and HasBridge joins from 3.
                        If Holerank <= 3 Then
                            Return MakeRaiseDecision(1.7, 2.2)
                        ElseIf Holerank < 6 Then
                            Return CheckOrCall()
                        ElseIf Haspair > 0 Then
                            Return CheckOrCall
                        Else
                            Return Me.MaybeDoABluff(1, 1, 1.7, 2.4, Me.Fold())
                        End If

                    Case 1
                        If Holerank <= 4 Then
                            Return MakeRaiseDecision(1.7, 2.2)
                        ElseIf Holerank < 7 Then
                            Return CheckOrCall()
                        ElseIf Haspair > 0 Then
                            Return CheckOrCall
                        Else
                            Return Me.MaybeDoABluff(1, 1, 1.7, 2.4, Me.Fold())
                        End If

                    Case 2

                        If Holerank <= 5 Then
                            Return MakeRaiseDecision(1.7, 2.2)
                        ElseIf Holerank < 8 Then
                            Return CheckOrCall()
                        ElseIf Haspair > 0 Then
                            Return CheckOrCall
                        Else
                            Return Me.MaybeDoABluff(2, 10, 1.7, 2.4, Me.Fold())
                        End If


                    Case 3

                        If Holerank <= 6 Then
                            Return MakeRaiseDecision(1.7, 2.2)

                        ElseIf Holerank < 10 Then
                            Return CheckOrCall()
                        ElseIf HasBridge <= 12 Or Haspair > 0 Then
                            Return CheckOrCall
                        Else
                            Return Me.MaybeDoABluff(3, 20, 1.7, 2.4, Me.Fold())
                        End If


                    Case 4

                        If Holerank <= 7 Then
                            Return MakeRaiseDecision(1.7, 2.2)

                        ElseIf Holerank < 14 Then
                            Return CheckOrCall()
                        ElseIf HasBridge <= 12 Or Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Me.MaybeDoABluff(5, 30, 1.7, 2.4, Me.Fold())
                        End If

                    Case 5
                        If Holerank <= 14 Then
                            Return MakeRaiseDecision(1.7, 2.2)
                        ElseIf Holerank < 18 Then
                            Return CheckOrCall()
                        ElseIf HasBridge <= 26 Or Haspair > 0 Then
                            Return CheckOrCall
                        Else
                            Return Me.MaybeDoABluff(6, 60, 1.7, 2.4, Me.Fold())
                        End If

                    Case 6
                        If Holerank <= 20 Then
                            Return MakeRaiseDecision(1.7, 2.2)

                        ElseIf Holerank < 30 Then
                            Return CheckOrCall()
                        ElseIf HasBridge < 100 Or Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Me.MaybeDoABluff(14, 65, 1.7, 2.4, Me.Fold())
                        End If

                    Case Else
                        Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " fol:" &
                                                     NrFolders.ToString)


                End Select
            Case 8
                Select Case NrFolders
                    Case 0
                        ' Position 8 raises with (2.2, 2.5). Inclusive call limits are 5, 6, 7,
                        ' 10, 12, 15, 20, 35 for 0-7 folders; the HasPair 9 raise appears from 4
                        ' folders and drops to 7 at 7 folders.
                        If Holerank <= 3 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        ElseIf Holerank <= 5 Then
                            Return CheckOrCall()
                        ElseIf HasBridge < 100 Or Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Me.MaybeDoABluff(1, 1, 1.7, 2.4, Me.Fold())
                        End If

                    Case 1
                        If Holerank <= 3 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        ElseIf Holerank <= 6 Then
                            Return CheckOrCall()
                        ElseIf HasBridge < 100 Or Haspair > 0 Then
                            Return CheckOrCall
                        Else
                            Return Me.MaybeDoABluff(1, 1, 1.7, 2.4, Me.Fold())
                        End If

                    Case 2

                        If Holerank <= 4 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        ElseIf Holerank <= 7 Then
                            Return CheckOrCall
                        ElseIf HasBridge < 100 Or Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Me.MaybeDoABluff(1, 1, 1.7, 2.4, Me.Fold())
                        End If


                    Case 3

                        If Holerank <= 5 Then
                            Return MakeRaiseDecision(2.2, 2.5)

                        ElseIf Holerank <= 10 Then
                            Return CheckOrCall()
                        ElseIf HasBridge < 100 Or Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Me.MaybeDoABluff(2, 15, 1.7, 2.4, Me.Fold())
                        End If


                    Case 4

                        If Holerank <= 6 Then
                            Return MakeRaiseDecision(2.2, 2.5)

                        ElseIf Holerank <= 12 Then
                            Return CheckOrCall()
                        ElseIf Haspair >= 9 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        ElseIf HasBridge < 100 Or Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Me.MaybeDoABluff(3, 25, 1.7, 2.4, Me.Fold())
                        End If

                    Case 5
                        If Holerank <= 8 Then
                            Return MakeRaiseDecision(2.2, 2.5)

                        ElseIf Holerank <= 15 Then
                            Return CheckOrCall()
                        ElseIf Haspair >= 9 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        ElseIf HasBridge < 100 Or Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Me.MaybeDoABluff(5, 35, 1.7, 2.4, Me.Fold())
                        End If

                    Case 6
                        If Holerank <= 17 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        ElseIf Holerank <= 20 Then
                            Return CheckOrCall()
                        ElseIf Haspair >= 9 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        ElseIf Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Me.MaybeDoABluff(7, 65, 1.7, 2.4, Me.Fold())
                        End If

                    Case 7

                        If Holerank <= 22 Then
                            Return MakeRaiseDecision(2.2, 2.5)

                        ElseIf Holerank <= 35 Then
                            Return CheckOrCall()
                        ElseIf Haspair >= 7 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        ElseIf HasBridge < 100 Or Haspair > 0 Then
                            Return CheckOrCall()
                        Else
                            Return Me.MaybeDoABluff(16, 70, 1.7, 2.4, Me.Fold())
                        End If

                    Case Else
                        Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " fol:" &
                                                     NrFolders.ToString)


                End Select
            Case 9
                Select Case NrFolders
                    Case 0
                        ' Position 9 has no pair or HasBridge fallback before 8 folders: beyond
                        ' the inclusive call limit, every hand goes straight to MaybeDoABluff.
                        If Holerank <= 3 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        ElseIf Holerank <= 5 Then
                            Return CheckOrCall()
                        Else
                            Return Me.MaybeDoABluff(1, 1, 1.7, 2.4, Me.Fold())
                        End If

                    Case 1
                        If Holerank <= 3 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        ElseIf Holerank <= 5 Then
                            Return CheckOrCall()
                        Else
                            Return Me.MaybeDoABluff(1, 1, 1.7, 2.4, Me.Fold())
                        End If

                    Case 2

                        If Holerank <= 3 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        ElseIf Holerank <= 6 Then
                            Return CheckOrCall()
                        Else
                            Return Me.MaybeDoABluff(2, 1, 1.7, 2.4, Me.Fold())
                        End If


                    Case 3


                        If Holerank <= 5 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        ElseIf Holerank <= 9 Then
                            Return CheckOrCall()
                        Else
                            Return Me.MaybeDoABluff(2, 1, 1.7, 2.4, Me.Fold())
                        End If


                    Case 4
                        If Holerank <= 6 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        ElseIf Holerank <= 10 Then
                            Return CheckOrCall()
                        Else
                            Return Me.MaybeDoABluff(2, 20, 1.7, 2.4, Me.Fold())
                        End If

                    Case 5
                        If Holerank <= 6 Then
                            Return MakeRaiseDecision(1.7, 2.4)
                        ElseIf Holerank <= 12 Then
                            Return CheckOrCall()
                        Else
                            Return Me.MaybeDoABluff(3, 30, 1.7, 2.4, Me.Fold())
                        End If

                    Case 6

                        If Holerank <= 10 Then
                            Return MakeRaiseDecision(1.7, 2.4)
                        ElseIf Holerank <= 15 Then
                            Return CheckOrCall()
                        Else
                            Return Me.MaybeDoABluff(5, 40, 1.7, 2.4, Me.Fold())
                        End If

                    Case 7

                        If Holerank <= 20 Then
                            Return MakeRaiseDecision(1.7, 2.4)
                        ElseIf Holerank <= 30 Then
                            Return CheckOrCall()
                        Else
                            Return Me.MaybeDoABluff(8, 60, 1.7, 2.4, Me.Fold())
                        End If

                    Case 8

                        ' With 8 folders a fixed ceiling of 70 takes the place of the V formula
                        ' that the other tables use at this relative position, after ranks up to
                        ' 35 and any pair have raised.
                        If Holerank <= 35 Then Return MakeRaiseDecision(1.7, 2.4)
                        If Haspair > 0 Then Return MakeRaiseDecision(1.7, 2.4)

                        If Holerank <= 70 Then
                            Return CheckOrCall()
                        Else
                            Return Me.MaybeDoABluff(18, 75, 1.7, 2.4, Me.Fold())
                        End If

                    Case Else
                        Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " fol:" &
                                                     NrFolders.ToString)


                End Select
            ' Position 10, the highest here, never folds directly. Its weak hands go to
            ' MaybeDoABluff with a second integer of 100 and CheckOrCall as the fallback.
            Case 10

                Select Case NrFolders
                    Case 0
                        '47 hands bij CO
                        If Holerank <= 4 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        Else
                            Return CheckOrCall()
                        End If

                    Case 1
                        '83 hands bij BTN
                        If Holerank <= 5 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        Else
                            Return CheckOrCall()
                        End If

                    Case 2
                        '60 hands bij SB
                        If Holerank <= 5 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        Else
                            Return CheckOrCall()
                        End If

                    Case 3
                        If Holerank <= 6 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        Else
                            Return CheckOrCall()
                        End If
                    Case 4

                        If Holerank <= 6 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        Else
                            ' From 4 folders on, hands above rank 6 pass through MaybeDoABluff
                            ' instead of calling directly. The first integer rises 1, 3, 4, 5 with
                            ' the folder count.
                            Return Me.MaybeDoABluff(1, 100, 1.7, 2.4, Me.CheckOrCall())
                        End If


                    Case 5
                        If Holerank <= 6 Then
                            Return MakeRaiseDecision(2.2, 2.5)
                        Else

                            Return Me.MaybeDoABluff(3, 100, 1.7, 2.4, Me.CheckOrCall())
                        End If


                    Case 6
                        If Holerank <= 12 Then
                            Return MakeRaiseDecision(1.7, 2.4)
                        Else
                            Return Me.MaybeDoABluff(4, 100, 1.7, 2.4, Me.CheckOrCall())
                        End If

                    Case 7

                        If Holerank <= 12 Then
                            Return MakeRaiseDecision(1.7, 2.4)
                        Else
                            Return Me.MaybeDoABluff(5, 100, 1.7, 2.4, Me.CheckOrCall())
                        End If

                    Case 8

                        ' With 8 folders one other player remains. Every branch of the Select
                        ' below returns, so unlike the smaller tables no CheckOrCall follows it.
                        Dim Eerstwell As TablePlayer = PlayersManager.WhoCalledExceptMe(CurrentHandState.GetCurrentPlayer)
                        Dim PositionEerstWell As Integer = PlayersManager.GetPositionPreFlop(Eerstwell)

                        Select Case PositionEerstWell
                            ' Positions 1-2 for the remaining player allow raises below 7, 3-4
                            ' below 13, then 15, 23, 23, 30, 35 for 5-9. The first MaybeDoABluff
                            ' integer grows from 1 to 20 in the same order.
                            Case 1, 2
                                If Holerank < 7 Then
                                    Return MakeRaiseDecision(1.7, 2.4)

                                Else
                                    Return Me.MaybeDoABluff(1, 100, 1.7, 2.4, Me.CheckOrCall())

                                End If
                            Case 3, 4

                                If Holerank < 13 Then
                                    Return MakeRaiseDecision(1.7, 2.4)

                                Else
                                    Return Me.MaybeDoABluff(5, 100, 1.7, 2.4, Me.CheckOrCall())
                                End If


                            Case 5

                                If Holerank < 15 Then
                                    Return MakeRaiseDecision(1.7, 2.4)

                                Else
                                    Return Me.MaybeDoABluff(6, 100, 1.7, 2.4, Me.CheckOrCall())
                                End If

                            Case 6

                                If Holerank < 23 Then
                                    Return MakeRaiseDecision(1.7, 2.4)

                                Else
                                    Return Me.MaybeDoABluff(7, 100, 1.7, 2.4, Me.CheckOrCall())

                                End If

                            Case 7

                                If Holerank < 23 Then
                                    Return MakeRaiseDecision(1.7, 2.4)

                                Else
                                    Return Me.MaybeDoABluff(8, 100, 1.7, 2.4, Me.CheckOrCall())
                                End If

                            Case 8

                                If Holerank < 30 Then
                                    Return MakeRaiseDecision(1.7, 2.4)

                                Else
                                    Return Me.MaybeDoABluff(10, 100, 1.7, 2.4, Me.CheckOrCall())
                                End If
                            Case 9

                                If Holerank < 35 Then
                                    Return MakeRaiseDecision(1.7, 2.4)

                                Else
                                    Return Me.MaybeDoABluff(20, 100, 1.7, 2.4, Me.CheckOrCall())
                                End If


                            Case Else
                                Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " rcall:" &
                                                    PositionEerstWell.ToString)
                        End Select
                    Case Else
                        Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " fol:" &
                                                     NrFolders.ToString)


                End Select

            Case Else
                Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " rel:" &
                                            MyHandPos.ToString)
        End Select


    End Function

    ''' <summary>
    ''' Scores how threatening a raised pot is and scales the HoleRank limits by that score. Each
    ''' raiser, caller and all-in unit weighs 1, a player who called and was re-raised 0.5, a limper
    ''' or blind 0.2, and a player still to move 0.1. The sum is squared, then multiplied by the
    ''' amount owed in big blinds.
    ''' </summary>
    Private Function PreflopSomebodyRaised() As Decision
        ' Players whose last action this round was a raise, counted relative to the current
        ' player; each weighs fully in the score.
        Dim NrPlayersLastMoveRaised As Integer = PlayersManager.GetNrPlayersLastMoveRaise(CurrentHandState.GetCurrentPlayer)
        ' Callers of the last raise. This count is asked of the whole hand state rather than a
        ' player.
        Dim NrPlayersCalledLastRaise As Integer = PlayersManager.GetNrPlayersCalledLastRaise(CurrentHandState)
        ' Players who called and then faced a re-raise; they enter the score at half weight.
        Dim NrCalledAndGotReraised As Integer = PlayersManager.GetNrCalledAndGotRaised(CurrentHandState.GetCurrentPlayer)
        ' Limpers and blind players, weighted 0.2 in the score. The False argument is passed
        ' through unchanged.
        Dim NrLimpers As Integer = PlayersManager.GetNrLimpersAndBlindPlayers(CurrentHandState.GetCurrentPlayer, False)
        ' Players still to move are whatever is left of the table after the counted groups and
        ' this player. Example: 6 players, 1 raiser and no other action gives 6 - 1 - 0 - 0 - 0 -
        ' 1 = 4.
        Dim NrPlayersStillMove As Integer = (CurrentHandState.GetNumberOfPlayers - NrPlayersLastMoveRaised -
                                             NrPlayersCalledLastRaise - NrCalledAndGotReraised - NrLimpers - 1)
        ' All-in players as a Double number of units, added at full weight alongside raisers and
        ' callers.
        Dim AllInPlayersUnits As Double = PlayersManager.GetAllInPlayersUnits
        Dim HRank As Integer = HoleRank
        ' A raised pot must leave something owed. Zero or less would zero the score, so it throws
        ' with the amount in the message.
        If CurrentHandState.GetCurrentPlayer.GetOwesPotts <= 0 Then Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " owes:" & CurrentHandState.GetCurrentPlayer.GetOwesPotts.ToString)
        ' Exponentiation binds tighter than multiplication, so only the weighted count is squared.
        ' Continuing the example with 3 big blinds owed: (1 + 0.4)^2 × 3 = 5.88.
        Dim NrPositons As Double = (((((NrPlayersLastMoveRaised + NrPlayersCalledLastRaise + AllInPlayersUnits) + 0.5 * NrCalledAndGotReraised) +
                                     0.2 * NrLimpers) + 0.1 * NrPlayersStillMove) ^ 2 * (CurrentHandState.GetCurrentPlayer.GetOwesPotts / CurrentHandState.GetBigBlind))
        ' Guards the divisions by NrPositons further down. A score of zero or less throws here.
        If NrPositons <= 0 Then Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " pos:" & NrPositons.ToString)

        ' A score of 0.5 or less, for instance a weighted count of 1 with 0.4 big blinds owed,
        ' re-raises ranks below 5 with (3, 5) and calls with everything else.
        If NrPositons <= 0.5 Then
            If HRank < 5 Then
                Return MakeRaiseDecision(3, 5)
            Else
                Return CheckOrCall()
            End If
        ElseIf NrPositons <= 1 Then
            ' A score in (0.5, 1] re-raises ranks below 4. Other hands call only when the first
            ' two ResultPercent entries together are 50 or less, and fold otherwise; ResultPercent
            ' is evaluated twice.
            If HRank < 4 Then
                Return MakeRaiseDecision(3, 5)

            ElseIf Me.ResultPercent()(0) + Me.ResultPercent()(1) <= 50 Then
                Return CheckOrCall
            Else

                Return Fold()
            End If
        Else

            ' Above 1, both limits shrink as the score grows. With 5.88, Limit1 = 55 / 5.88 ≈ 9.35
            ' → 9 and Limit2 = 15 / 5.88 ≈ 2.55 → 3, so ranks 1-3 re-raise, 4-9 call, and 10 or
            ' worse fold. Convert.ToInt32 rounds to nearest, halves to even.
            Dim Limit1 As Integer = Convert.ToInt32(55 / NrPositons, Globalization.CultureInfo.InvariantCulture)
            Dim Limit2 As Integer = Convert.ToInt32(15 / NrPositons, Globalization.CultureInfo.InvariantCulture)
            If HRank <= Limit2 Then
                Return MakeRaiseDecision(3, 5)
            ElseIf HRank <= Limit1 Then
                Return CheckOrCall()
            Else
                Return Fold()
            End If
        End If
    End Function

    ''' <summary>
    ''' Flop decision. HandValue bands are tested from the highest threshold down, so each band
    ''' covers values above its own threshold up to the previous one, and lower bands are played
    ''' more aggressively. The upper bands are refined by DoPairCheck, TwoPairsCheck,
    ''' ThreeOfAKindCheck and whether anything is owed.
    ''' </summary>
    Protected Overrides Function MakeFlopDecision() As Decision
        ' Both draw results are computed up front. They feed the combined-draw test,
        ' IsBridgeSuited folds and every WegenDrawDochCallen call below.
        Dim FlushDraw As FlushDrawCheckResult = DoFlushDrawCheck()
        Dim StraightDraw As StraightDrawCheckResult = DoStraightDrawCheck()
        Dim PlayersToCome As Integer = CurrentHandState.PlayersStillToCome
        ' PlayersStillToCome outside 0 to 9 is treated as corrupt state and throws before any
        ' decision is made.
        If PlayersToCome < 0 Or PlayersToCome > 9 Then Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " paft: " & PlayersToCome.ToString)
        ' The amount weighed against the debt in every WegenDrawDochCallen call made by this
        ' method.
        Dim MoneyPlayerCanWin As Integer = PotsManager.MoneyPlayerCanWin(CurrentHandState.GetCurrentPlayer)
        ' Highest band, above 6185. With nothing owed it only checks; when owing, it continues
        ' only against one or two estimated opponents and only with a draw.
        If HandValue > 6185 Then
            If CurrentHandState.GetCurrentPlayer.GetOwesPotts = 0 Then
                Return CheckOrCall()
            Else

                Dim NrPlayersLastMoveRaised As Integer = PlayersManager.GetNrPlayersLastMoveRaise(CurrentHandState.GetCurrentPlayer)
                Dim NrPlayersCalledLastRaise As Integer = PlayersManager.GetNrPlayersCalledLastRaise(CurrentHandState)
                Dim NrCalledAndGotReraised As Integer = PlayersManager.GetNrCalledAndGotRaised(CurrentHandState.GetCurrentPlayer)
                ' Unlike the preflop score, limpers are not subtracted here, so everyone who did
                ' not raise, call or get re-raised, minus this player, counts as still to move.
                Dim NrPlayersStillMove As Integer = (CurrentHandState.GetNumberOfPlayers - NrPlayersLastMoveRaised -
                                                     NrPlayersCalledLastRaise - NrCalledAndGotReraised - 1)
                Dim AllInPlayersUnits As Double = PlayersManager.GetAllInPlayersUnits
                ' NrOpps adds raisers, callers and re-raised callers to CInt of the all-in units
                ' plus a tenth per player still to move. CInt rounds halves to even: 5 still to
                ' move gives 0.5 → 0, and 6 give 0.6 → 1. Example: one raiser at a 6-player table
                ' leaves 4 to move, 0.4 → 0, so NrOpps is 1.
                Dim NrOpps As Integer = NrPlayersLastMoveRaised + NrPlayersCalledLastRaise + NrCalledAndGotReraised + CInt(AllInPlayersUnits + NrPlayersStillMove * 0.1)
                ' An estimate outside 1 to 9 throws with the value appended.
                If NrOpps < 1 Or NrOpps > 9 Then Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " opps:" & NrOpps.ToString)
                Select Case NrOpps
                    Case 1, 2
                        ' A combined draw needs two flush cards in hand, NrCardsThatMakeMeStraight
                        ' equal to 2 and StraightDrawInMyHand of at least 2. It raises (1.1, 1.3)
                        ' unless its own last move this stage was a raise or the debt reaches the
                        ' random big-blind multiple.
                        If ((FlushDraw.FlushDrawCardsInMyHand = 2) And (StraightDraw.NrCardsThatMakeMeStraight = 2) And
                            (StraightDraw.StraightDrawInMyHand >= 2)) Then
                            If CurrentHandState.GetCurrentPlayer.WasMyLastMoveInStageARaise = True Then
                                Return CheckOrCall()
                            ElseIf CurrentHandState.GetCurrentPlayer.GetOwesPotts >= CurrentHandState.GetBigBlind * Me.GetRandomInBetween(6, 8) Then
                                Return CheckOrCall()
                            Else
                                Return MakeRaiseDecision(1.1, 1.3)
                            End If
                        Else
                            ' Without the combined draw, it calls only when WegenDrawDochCallen
                            ' finds the pot big enough for the draw held, and folds otherwise.
                            If WegenDrawDochCallen(FlushDraw.FlushDrawCardsInMyHand, StraightDraw.NrCardsThatMakeMeStraight,
                                                    StraightDraw.StraightDrawInMyHand, FlushDraw.FlushDrawOvercards,
                                                   MoneyPlayerCanWin) = True Then
                                Return CheckOrCall()
                            Else
                                Return Fold()
                            End If
                        End If
                    ' Three or more estimated opponents always fold in this band.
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
                    Case 10
                        Return Fold()
                    Case Else
                        Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " opps:" & NrOpps.ToString)
                End Select
            End If
        ElseIf HandValue > 3325 Then
            '// paar
            Dim OnePairCheckResult As OnePairCheckResult
            ' Second band, (3325, 6185]. With nothing owed, DoPairCheck's WhichPair decides
            ' between betting and checking, mostly by player count.
            If CurrentHandState.GetCurrentPlayer.GetOwesPotts = 0 Then
                OnePairCheckResult = DoPairCheck()
                Select Case OnePairCheckResult.WhichPair
                    Case 3
                        ' For WhichPair 3, zero or one player still to come splits into heads-up,
                        ' small and larger tables. Two or more still to come always raise, with
                        ' factors scaled by table size.
                        Select Case PlayersToCome
                            Case 0, 1
                                'heads-up
                                If CurrentHandState.GetNumberOfPlayers = 2 Then
                                    ' Heads-up with IsBridgeSuited always raises. Otherwise an
                                    ' even random byte (128 of 256, 50%) raises and an odd one
                                    ' checks.
                                    If Me.IsBridgeSuited Then
                                        Return MakeRaiseDecision(0.8, 1.2)
                                    Else
                                        Dim B(0) As Byte
                                        Security.Cryptography.RandomNumberGenerator.Create().GetBytes(B)
                                        If B(0) Mod 2 = 0 Then
                                            Return MakeRaiseDecision(0.8, 1.2)
                                        Else
                                            Return CheckOrCall
                                        End If
                                    End If
                                ElseIf CurrentHandState.GetNumberOfPlayers <= 5 Then
                                    Return MakeRaiseDecision(0.9, 1.1)
                                Else
                                    ' Factors grow with the player count n as (1 + 0.1(n - 2), 1 +
                                    ' 0.2(n - 2)): n = 6 gives (1.4, 1.8) and n = 9 gives (1.7,
                                    ' 2.4).
                                    Return MakeRaiseDecision(1 + 0.1 * (CurrentHandState.GetNumberOfPlayers - 2), 1 + 0.2 * (CurrentHandState.GetNumberOfPlayers - 2))
                                End If

                            Case 2, 3, 4, 5, 6, 7, 8, 9
                                Return MakeRaiseDecision(1 + 0.1 * (CurrentHandState.GetNumberOfPlayers - 2), 1 + 0.2 * (CurrentHandState.GetNumberOfPlayers - 2))
                            Case Else
                                Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " plaft:" & PlayersToCome.ToString)
                        End Select
                    ' WhichPair 4 raises at up to 5 players, 5 at up to 4, and 6 only heads-up;
                    ' larger tables check.
                    Case 4
                        If CurrentHandState.GetNumberOfPlayers <= 5 Then
                            Return MakeRaiseDecision(0.8, 1.2)
                        Else
                            Return CheckOrCall
                        End If
                    Case 5
                        If CurrentHandState.GetNumberOfPlayers <= 4 Then
                            Return MakeRaiseDecision(0.8, 1.2)
                        Else
                            Return CheckOrCall
                        End If


                    Case 6
                        '// PP
                        If CurrentHandState.GetNumberOfPlayers <= 2 Then
                            Return MakeRaiseDecision(0.8, 1.2)
                        Else
                            Return CheckOrCall
                        End If


                    ' WhichPair 7 repeats the WhichPair 3 logic, except that the small-table raise
                    ' stops at 4 players instead of 5.
                    Case 7
                        Select Case PlayersToCome
                            Case 0, 1
                                'heads-up
                                If CurrentHandState.GetNumberOfPlayers = 2 Then
                                    If Me.IsBridgeSuited Then
                                        Return MakeRaiseDecision(0.8, 1.2)
                                    Else
                                        Dim B(0) As Byte
                                        Security.Cryptography.RandomNumberGenerator.Create().GetBytes(B)
                                        If B(0) Mod 2 = 0 Then
                                            Return MakeRaiseDecision(0.8, 1.2)
                                        Else
                                            Return CheckOrCall
                                        End If
                                    End If
                                ElseIf CurrentHandState.GetNumberOfPlayers <= 4 Then
                                    Return MakeRaiseDecision(0.9, 1.1)
                                Else
                                    Return MakeRaiseDecision(1 + 0.1 * (CurrentHandState.GetNumberOfPlayers - 2), 1 + 0.2 * (CurrentHandState.GetNumberOfPlayers - 2))

                                End If


                            Case 2, 3, 4, 5, 6, 7, 8, 9
                                Return MakeRaiseDecision(1 + 0.1 * (CurrentHandState.GetNumberOfPlayers - 2), 1 + 0.2 * (CurrentHandState.GetNumberOfPlayers - 2))

                            Case Else
                                Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " plaft:" & PlayersToCome.ToString)
                        End Select

                    Case 8
                        '// lage kaartwaarde/even
                        Select Case PlayersToCome
                            ' WhichPair 8 raises (0.8, 1.2) when at most two players are still to
                            ' come and checks otherwise.
                            Case 0, 1, 2
                                Return MakeRaiseDecision(0.8, 1.2)
                            Case 3, 4, 5, 6, 7, 8, 9
                                Return CheckOrCall
                            Case Else
                                Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " plaft:" & PlayersToCome.ToString)
                        End Select
                    ' WhichPair 9 raises at tables of up to three players and checks at larger
                    ' ones.
                    Case 9
                        '// 2 highcards heads-up niet opgooien
                        If CurrentHandState.GetNumberOfPlayers <= 3 Then
                            Return MakeRaiseDecision(0.8, 1.2)
                        Else
                            Return CheckOrCall

                        End If
                    ' WhichPair 12 always checks. Any WhichPair value without a Case here throws
                    ' with the value appended.
                    Case 12
                        Return CheckOrCall
                    Case Else
                        Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " wpair:" & OnePairCheckResult.WhichPair.ToString)
                End Select

            Else
                ' When owing, the opponent estimate is rebuilt exactly as in the top band.
                Dim NrPlayersLastMoveRaised As Integer = PlayersManager.GetNrPlayersLastMoveRaise(CurrentHandState.GetCurrentPlayer)
                Dim NrPlayersCalledLastRaise As Integer = PlayersManager.GetNrPlayersCalledLastRaise(CurrentHandState)
                Dim NrCalledAndGotReraised As Integer = PlayersManager.GetNrCalledAndGotRaised(CurrentHandState.GetCurrentPlayer)
                Dim NrPlayersStillMove As Integer = (CurrentHandState.GetNumberOfPlayers - NrPlayersLastMoveRaised -
                                                    NrPlayersCalledLastRaise - NrCalledAndGotReraised - 1)
                Dim AllInPlayersUnits As Double = PlayersManager.GetAllInPlayersUnits
                Dim NrOpps As Integer = NrPlayersLastMoveRaised + NrPlayersCalledLastRaise + NrCalledAndGotReraised + CInt(AllInPlayersUnits + NrPlayersStillMove * 0.1)
                If NrOpps < 1 Or NrOpps > 9 Then Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " opps:" & NrOpps.ToString)
                ' A suited board with FlushDrawCardsInMyHand of -1 folds against more than one
                ' estimated opponent before the pair is examined. Against one opponent it falls
                ' through to the pair rules.
                If Me.IsBridgeSuited = True Then
                    If FlushDraw.FlushDrawCardsInMyHand = -1 Then
                        '// speel me niet dood wegens twee suited kaarten en bodem
                        If NrOpps > 1 Then
                            Return Fold()
                        End If
                    End If
                End If

                ' Owing with a pair: WhichPair 3 always calls and 12 always folds. WhichPair 4 and
                ' 7 call outright against one opponent, 7 also with NrHighestKicker 2 or less, and
                ' every other row calls only when WegenDrawDochCallen approves.
                OnePairCheckResult = DoPairCheck()
                Select Case OnePairCheckResult.WhichPair
                    Case 3
                        Return CheckOrCall

                    Case 4
                        '//Narsten met hand o.a. 44(T.P)
                        If NrOpps = 1 Then
                            Return CheckOrCall
                        ElseIf WegenDrawDochCallen(FlushDraw.FlushDrawCardsInMyHand, StraightDraw.NrCardsThatMakeMeStraight,
                                                    StraightDraw.StraightDrawInMyHand, FlushDraw.FlushDrawOvercards,
                                                   MoneyPlayerCanWin) = True Then
                            Return CheckOrCall
                        Else
                            Return Fold()
                        End If

                    Case 5
                        '//narsten met handen o.a. 55 (TP)
                        If WegenDrawDochCallen(FlushDraw.FlushDrawCardsInMyHand, StraightDraw.NrCardsThatMakeMeStraight,
                                                    StraightDraw.StraightDrawInMyHand, FlushDraw.FlushDrawOvercards,
                                                   MoneyPlayerCanWin) = True Then
                            Return CheckOrCall
                        Else
                            Return Fold()
                        End If

                    Case 6
                        If WegenDrawDochCallen(FlushDraw.FlushDrawCardsInMyHand, StraightDraw.NrCardsThatMakeMeStraight,
                                                    StraightDraw.StraightDrawInMyHand, FlushDraw.FlushDrawOvercards,
                                                   MoneyPlayerCanWin) = True Then
                            Return CheckOrCall
                        Else
                            Return Fold()
                        End If

                    Case 7

                        If NrOpps = 1 Then
                            Return CheckOrCall
                        ElseIf OnePairCheckResult.NrHighestKicker <= 2 Then
                            Return CheckOrCall
                        ElseIf WegenDrawDochCallen(FlushDraw.FlushDrawCardsInMyHand, StraightDraw.NrCardsThatMakeMeStraight,
                                                    StraightDraw.StraightDrawInMyHand, FlushDraw.FlushDrawOvercards,
                                                   MoneyPlayerCanWin) = True Then
                            Return CheckOrCall
                        Else
                            Return Fold()
                        End If


                    Case 8
                        If WegenDrawDochCallen(FlushDraw.FlushDrawCardsInMyHand, StraightDraw.NrCardsThatMakeMeStraight,
                                                    StraightDraw.StraightDrawInMyHand, FlushDraw.FlushDrawOvercards,
                                                   MoneyPlayerCanWin) = True Then
                            Return CheckOrCall
                        Else
                            Return Fold()
                        End If
                    Case 9
                        If WegenDrawDochCallen(FlushDraw.FlushDrawCardsInMyHand, StraightDraw.NrCardsThatMakeMeStraight,
                                                    StraightDraw.StraightDrawInMyHand, FlushDraw.FlushDrawOvercards,
                                                   MoneyPlayerCanWin) = True Then
                            Return CheckOrCall
                        Else
                            Return Fold()
                        End If

                    Case 12
                        Return Fold()
                    Case Else
                        Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " wpair:" & OnePairCheckResult.WhichPair.ToString)
                End Select

            End If
        ElseIf HandValue > 2467 Then
            '// twee paren
            Dim TwoPairsCheckResult As TwoPairsCheckResult = Me.TwoPairsCheck
            ' Third band, (2467, 3325], decided by TwoPairsCheck. With nothing owed and no pair on
            ' the board, it bets every time when IsBridgeSuited and otherwise on an even byte.
            ' With one board pair it bets for AdditionalInfo -1, 0 or 1 and checks otherwise; with
            ' two or more it checks.
            If CurrentHandState.GetCurrentPlayer.GetOwesPotts = 0 Then

                If TwoPairsCheckResult.NrPairsOnBridge = 0 Then
                    'ondersteunende kaarten konden niet verhinderen dat er geen twee hoempelen op de bridge terechtkwamen
                    If Me.IsBridgeSuited Then
                        Return MakeRaiseDecision(0.8, 1.2)
                    Else

                        Dim B(0) As Byte
                        Security.Cryptography.RandomNumberGenerator.Create().GetBytes(B)
                        If B(0) Mod 2 = 0 Then
                            Return MakeRaiseDecision(0.8, 1.2)
                        Else
                            Return CheckOrCall
                        End If

                    End If

                ElseIf TwoPairsCheckResult.NrPairsOnBridge = 1 Then
                    Select Case TwoPairsCheckResult.AdditionalInfo
                        '// One of the two pairs could be made with two cards regarding to the bridge
                        Case -1
                            '// 76
                            Return MakeRaiseDecision(0.8, 1.2)
                        Case -2
                            '// -99, A4 enzo
                            Return CheckOrCall
                        Case 0, 1
                            '// twee paren heersen op de bodem overpair + hoempel
                            Return MakeRaiseDecision(0.8, 1.2)

                        Case Else
                            '// 59 heads-up
                            Return CheckOrCall
                    End Select
                Else
                    '// twee kaarten op bodem ok
                    Return CheckOrCall
                End If
            Else
                ' Owing: no board pair raises. With one, AdditionalInfo -1, -2, 0 and 1 call and
                ' any other value folds; two or more board pairs fold.
                If TwoPairsCheckResult.NrPairsOnBridge = 0 Then
                    '// hoe kan je gaan in een handen spel als 2 paren niet door volle bridgedekking
                    Return MakeRaiseDecision(0.8, 1.2)
                Else
                    If TwoPairsCheckResult.NrPairsOnBridge = 1 Then
                        Select Case TwoPairsCheckResult.AdditionalInfo
                            '// One of the two pairs could be made with two cards regarding to the bridge
                            Case -1
                                '// 76
                                Return CheckOrCall
                            Case -2
                                '// -99, A4 enzo
                                Return CheckOrCall
                            Case 0, 1
                                '// twee paren heersen op de bodem overpair + hoempel
                                Return CheckOrCall
                            Case Else
                                '// top/ 2, co ok
                                Return Fold()

                        End Select
                    Else
                        '// meerdere paren op bodem
                        Return Fold()
                    End If
                End If
            End If
        ElseIf HandValue > 1609 Then
            '// drilling
            Dim ThreeOfAKindHasBridge As Integer = Me.ThreeOfAKindCheck
            ' Fourth band, (1609, 2467]. A ThreeOfAKindCheck of 0 checks when free and folds when
            ' owing. Any other value calls when owing, and when free bets every time on a suited
            ' board and otherwise on an even byte.
            If CurrentHandState.GetCurrentPlayer.GetOwesPotts = 0 Then
                If ThreeOfAKindHasBridge = 0 Then
                    Return CheckOrCall
                ElseIf Me.IsBridgeSuited Then
                    Return MakeRaiseDecision(0.8, 1.2)

                Else
                    Dim B(0) As Byte
                    Security.Cryptography.RandomNumberGenerator.Create().GetBytes(B)
                    If B(0) Mod 2 = 0 Then
                        Return MakeRaiseDecision(0.8, 1.2)
                    Else
                        Return CheckOrCall
                    End If
                End If
            Else
                If ThreeOfAKindHasBridge = 0 Then
                    Return Fold()
                Else
                    Return CheckOrCall
                End If
            End If
        ElseIf HandValue > 1599 Then
            '// straat

            Return MakeRaiseDecision(0.8, 1.2)
        ElseIf HandValue > 322 Then
            ' Both (1599, 1609] above and (322, 1599] here raise (0.8, 1.2) on the flop, whether
            ' or not anything is owed.
            Return MakeRaiseDecision(0.8, 1.2)
        ElseIf HandValue > 166 Then
            ' The bands (166, 322], (10, 166], (1, 10] and exactly 1 each raise on an even random
            ' byte and otherwise check or call, whatever is owed.
            Dim B(0) As Byte
            Security.Cryptography.RandomNumberGenerator.Create().GetBytes(B)
            If B(0) Mod 2 = 0 Then
                Return MakeRaiseDecision(0.8, 1.2)
            Else
                Return CheckOrCall
            End If
        ElseIf HandValue > 10 Then
            Dim B(0) As Byte
            Security.Cryptography.RandomNumberGenerator.Create().GetBytes(B)
            If B(0) Mod 2 = 0 Then
                Return MakeRaiseDecision(0.8, 1.2)
            Else
                Return CheckOrCall
            End If
        ElseIf HandValue > 1 Then
            Dim B(0) As Byte
            Security.Cryptography.RandomNumberGenerator.Create().GetBytes(B)
            If B(0) Mod 2 = 0 Then
                Return MakeRaiseDecision(0.8, 1.2)
            Else
                Return CheckOrCall
            End If
        ElseIf HandValue = 1 Then
            Dim B(0) As Byte
            Security.Cryptography.RandomNumberGenerator.Create().GetBytes(B)
            If B(0) Mod 2 = 0 Then
                Return MakeRaiseDecision(0.8, 1.2)
            Else
                Return CheckOrCall
            End If
        Else
            ' A HandValue of 0 or below throws with the value.
            Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " hv:" & HandValue.ToString)
        End If

    End Function

    ''' <summary>
    ''' Turn decision over the same HandValue bands as the flop. The top band lets up to three
    ''' opponents through WegenDrawDochCallen, the pair band bets less when free, (1599, 1609] and
    ''' (322, 1599] raise only when nothing is owed, and everything from 166 down just checks or
    ''' calls.
    ''' </summary>
    Protected Overrides Function MakeTurnDecision() As Decision
        Dim FlushDraw As FlushDrawCheckResult = DoFlushDrawCheck()
        Dim StraightDraw As StraightDrawCheckResult = DoStraightDrawCheck()
        Dim PlayersToCome As Integer = CurrentHandState.PlayersStillToCome
        If PlayersToCome < 0 Or PlayersToCome > 9 Then Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " paft: " & PlayersToCome.ToString)
        ' The amount weighed against the debt in every WegenDrawDochCallen call made by this
        ' method.
        Dim MoneyPlayerCanWin As Integer = PotsManager.MoneyPlayerCanWin(CurrentHandState.GetCurrentPlayer)
        If HandValue > 6185 Then
            If CurrentHandState.GetCurrentPlayer.GetOwesPotts = 0 Then
                Return CheckOrCall()
            Else

                Dim NrPlayersLastMoveRaised As Integer = PlayersManager.GetNrPlayersLastMoveRaise(CurrentHandState.GetCurrentPlayer)
                Dim NrPlayersCalledLastRaise As Integer = PlayersManager.GetNrPlayersCalledLastRaise(CurrentHandState)
                Dim NrCalledAndGotReraised As Integer = PlayersManager.GetNrCalledAndGotRaised(CurrentHandState.GetCurrentPlayer)
                Dim NrPlayersStillMove As Integer = (CurrentHandState.GetNumberOfPlayers - NrPlayersLastMoveRaised -
                                                     NrPlayersCalledLastRaise - NrCalledAndGotReraised - 1)
                Dim AllInPlayersUnits As Double = PlayersManager.GetAllInPlayersUnits
                Dim NrOpps As Integer = NrPlayersLastMoveRaised + NrPlayersCalledLastRaise + NrCalledAndGotReraised + CInt(AllInPlayersUnits + NrPlayersStillMove * 0.1)
                If NrOpps < 1 Or NrOpps > 9 Then Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " opps:" & NrOpps.ToString)
                ' Up to three estimated opponents get the draw test; four or more fold.
                Select Case NrOpps
                    Case 1, 2, 3
                        If WegenDrawDochCallen(FlushDraw.FlushDrawCardsInMyHand, StraightDraw.NrCardsThatMakeMeStraight,
                                                    StraightDraw.StraightDrawInMyHand, FlushDraw.FlushDrawOvercards,
                                                   MoneyPlayerCanWin) = True Then
                            Return CheckOrCall
                        Else
                            Return Fold()
                        End If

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
                    Case 10
                        Return Fold()
                    Case Else
                        Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " opps:" & NrOpps.ToString)
                End Select
            End If
        ElseIf HandValue > 3325 Then
            '// paar
            Dim OnePairCheckResult As OnePairCheckResult
            ' Free action with a pair: a suited board with FlushDrawCardsInMyHand -1 checks at
            ' once. Otherwise WhichPair 2 or 3 bets (0.9, 1.1) at 2-3 players when NrHighestKicker
            ' is 1 or less, WhichPair 7 bets only heads-up on the same kicker rule, and every
            ' other row checks.
            If CurrentHandState.GetCurrentPlayer.GetOwesPotts = 0 Then
                If Me.IsBridgeSuited = True Then
                    If FlushDraw.FlushDrawCardsInMyHand = -1 Then
                        '// speel me niet dood wegens twee suited kaarten en bodem
                        Return CheckOrCall
                    End If
                End If
                OnePairCheckResult = DoPairCheck()
                Select Case OnePairCheckResult.WhichPair
                    Case 2, 3

                        Select Case CurrentHandState.GetNumberOfPlayers
                            Case 2, 3
                                If OnePairCheckResult.NrHighestKicker <= 1 Then
                                    Return MakeRaiseDecision(0.9, 1.1)
                                Else
                                    Return CheckOrCall
                                End If
                            Case 4, 5, 6, 7, 8, 9, 10
                                Return CheckOrCall
                            Case Else
                                ' Player counts outside 2 to 10 throw with the count appended.
                                Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " opps:" & CurrentHandState.GetNumberOfPlayers.ToString)
                        End Select
                    Case 4
                        Return CheckOrCall
                    Case 5
                        Return CheckOrCall
                    Case 6
                        Return CheckOrCall
                    Case 7
                        Select Case CurrentHandState.GetNumberOfPlayers

                            Case 2
                                If OnePairCheckResult.NrHighestKicker <= 1 Then
                                    Return MakeRaiseDecision(0.9, 1.1)
                                Else
                                    Return CheckOrCall
                                End If

                            Case 3, 4, 5, 6, 7, 8, 9, 10
                                Return CheckOrCall
                            Case Else
                                Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " opps:" & CurrentHandState.GetNumberOfPlayers.ToString)


                        End Select
                    Case 8
                        Return CheckOrCall

                    Case 9, 10
                        '// 53o heads-up

                        Return CheckOrCall

                    Case 12
                        Return CheckOrCall
                    Case Else
                        Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " wpair:" & OnePairCheckResult.WhichPair.ToString)

                End Select

            Else
                ' Owing with a pair on the turn: the suited-board fold against more than one
                ' opponent applies, as on the flop, before DoPairCheck is consulted.
                Dim NrPlayersLastMoveRaised As Integer = PlayersManager.GetNrPlayersLastMoveRaise(CurrentHandState.GetCurrentPlayer)
                Dim NrPlayersCalledLastRaise As Integer = PlayersManager.GetNrPlayersCalledLastRaise(CurrentHandState)
                Dim NrCalledAndGotReraised As Integer = PlayersManager.GetNrCalledAndGotRaised(CurrentHandState.GetCurrentPlayer)
                Dim NrPlayersStillMove As Integer = (CurrentHandState.GetNumberOfPlayers - NrPlayersLastMoveRaised -
                                                    NrPlayersCalledLastRaise - NrCalledAndGotReraised - 1)
                Dim AllInPlayersUnits As Double = PlayersManager.GetAllInPlayersUnits
                Dim NrOpps As Integer = NrPlayersLastMoveRaised + NrPlayersCalledLastRaise + NrCalledAndGotReraised + CInt(AllInPlayersUnits + NrPlayersStillMove * 0.1)
                If NrOpps < 1 Or NrOpps > 9 Then Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " opps:" & NrOpps.ToString)


                If Me.IsBridgeSuited = True Then
                    If FlushDraw.FlushDrawCardsInMyHand = -1 Then
                        '// speel me niet dood wegens twee suited kaarten en bodem
                        If NrOpps > 1 Then
                            Return Fold()
                        End If
                    End If
                End If

                OnePairCheckResult = DoPairCheck()
                Select Case OnePairCheckResult.WhichPair
                    ' When owing, WhichPair 2 and 3 always call. Rows 5 and 12 always fold, and 4
                    ' calls outright against a single opponent. The other rows call only on
                    ' the draw test.
                    Case 2, 3
                        '//Narsten met handen o.a. 55 (TP)
                        Return CheckOrCall

                    Case 4
                        '// 44(top pair 3 pljrs)
                        If NrOpps = 1 Then
                            Return CheckOrCall
                        ElseIf WegenDrawDochCallen(FlushDraw.FlushDrawCardsInMyHand, StraightDraw.NrCardsThatMakeMeStraight,
                                                    StraightDraw.StraightDrawInMyHand, FlushDraw.FlushDrawOvercards,
                                                   MoneyPlayerCanWin) = True Then
                            Return CheckOrCall
                        Else
                            Return Fold()
                        End If

                    Case 5
                        Return Fold()

                    Case 6
                        If WegenDrawDochCallen(FlushDraw.FlushDrawCardsInMyHand, StraightDraw.NrCardsThatMakeMeStraight,
                                                    StraightDraw.StraightDrawInMyHand, FlushDraw.FlushDrawOvercards,
                                                   MoneyPlayerCanWin) = True Then
                            Return CheckOrCall
                        Else
                            Return Fold()
                        End If

                    Case 7


                        If WegenDrawDochCallen(FlushDraw.FlushDrawCardsInMyHand, StraightDraw.NrCardsThatMakeMeStraight,
                                                    StraightDraw.StraightDrawInMyHand, FlushDraw.FlushDrawOvercards,
                                                   MoneyPlayerCanWin) = True Then
                            Return CheckOrCall
                        Else
                            Return Fold()
                        End If

                    Case 8

                        If WegenDrawDochCallen(FlushDraw.FlushDrawCardsInMyHand, StraightDraw.NrCardsThatMakeMeStraight,
                                                    StraightDraw.StraightDrawInMyHand, FlushDraw.FlushDrawOvercards,
                                                   MoneyPlayerCanWin) = True Then
                            Return CheckOrCall
                        Else
                            Return Fold()
                        End If

                    Case 9, 10
                        If WegenDrawDochCallen(FlushDraw.FlushDrawCardsInMyHand, StraightDraw.NrCardsThatMakeMeStraight,
                                                    StraightDraw.StraightDrawInMyHand, FlushDraw.FlushDrawOvercards,
                                                   MoneyPlayerCanWin) = True Then
                            Return CheckOrCall
                        Else
                            Return Fold()
                        End If

                    Case 12

                        Return Fold()
                    Case Else
                        Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " wpair:" & OnePairCheckResult.WhichPair.ToString)
                End Select
            End If
        ElseIf HandValue > 2467 Then
            '// twee paren
            Dim TwoPairsCheckResult As TwoPairsCheckResult = Me.TwoPairsCheck
            ' Free action with two pairs: no board pair bets. With one board pair, AdditionalInfo
            ' -1, 0 or 1 bets and the rest check; with two or more it checks.
            If CurrentHandState.GetCurrentPlayer.GetOwesPotts = 0 Then
                If TwoPairsCheckResult.NrPairsOnBridge = 0 Then
                    '// hoe kan je gaan in een handen spel als 2 paren niet door volle bridgedekking
                    Return MakeRaiseDecision(0.8, 1.2)
                Else
                    If TwoPairsCheckResult.NrPairsOnBridge = 1 Then
                        Select Case TwoPairsCheckResult.AdditionalInfo
                            '// One of the two pairs could be made with two cards regarding to the bridge
                            Case -1
                                '// 76

                                Return MakeRaiseDecision(0.8, 1.2)

                            Case -2
                                '// -99, A4 enzo
                                Return CheckOrCall
                            Case 0, 1
                                '// twee paren heersen op de bodem overpair + hoempel
                                Return MakeRaiseDecision(0.8, 1.2)
                            Case Else
                                '// top/ 2, co ok
                                Return CheckOrCall
                        End Select
                    Else
                        '// meerdere paren op bodem
                        Return CheckOrCall
                    End If
                End If
            Else
                ' Owing: no board pair raises. With one board pair, AdditionalInfo -1, -2, 0 and 1
                ' call and any other value is settled by WegenDrawDochCallen; two or more fold.
                If TwoPairsCheckResult.NrPairsOnBridge = 0 Then
                    '// hoe kan je gaan in een handen spel als 2 paren niet door volle bridgedekking
                    Return MakeRaiseDecision(0.8, 1.2)
                Else
                    If TwoPairsCheckResult.NrPairsOnBridge = 1 Then
                        Select Case TwoPairsCheckResult.AdditionalInfo
                            '// One of the two pairs could be made with two cards regarding to the bridge
                            Case -1
                                '// 76
                                Return CheckOrCall
                            Case -2
                                '// -99, A4 enzo
                                Return CheckOrCall
                            Case 0, 1
                                '// twee paren heersen op de bodem overpair + hoempel
                                Return CheckOrCall

                            Case Else
                                '// top/ 2, co ok
                                If WegenDrawDochCallen(FlushDraw.FlushDrawCardsInMyHand, StraightDraw.NrCardsThatMakeMeStraight, StraightDraw.StraightDrawInMyHand, FlushDraw.FlushDrawOvercards, MoneyPlayerCanWin) = True Then
                                    Return CheckOrCall
                                Else
                                    Return Fold()
                                End If
                        End Select
                    Else
                        '// meerdere paren op bodem
                        Return Fold()
                    End If
                End If


            End If
        ElseIf HandValue > 1609 Then
            '// drilling
            Dim ThreeOfAKindHasBridge As Integer = Me.ThreeOfAKindCheck
            ' Three-of-a-kind band, with no random choice. Free, a ThreeOfAKindCheck of 0 checks
            ' and any other value bets; owing, 0 folds and anything else calls.
            If CurrentHandState.GetCurrentPlayer.GetOwesPotts = 0 Then
                If ThreeOfAKindHasBridge = 0 Then
                    Return CheckOrCall()
                Else
                    '// Hier wel op korte termijn met mijn hand geld verdienen en niet zoals bij twee paren
                    Return MakeRaiseDecision(0.8, 1.2)
                End If
            Else
                If ThreeOfAKindHasBridge = 0 Then
                    Return Fold()
                Else
                    Return CheckOrCall
                End If
            End If
        ElseIf HandValue > 1599 Then
            '// straat

            If CurrentHandState.GetCurrentPlayer.GetOwesPotts = 0 Then
                Return MakeRaiseDecision(0.8, 1.2)
            Else
                Return CheckOrCall()
            End If
        ElseIf HandValue > 322 Then
            ' Like (1599, 1609] just above, the band (322, 1599] bets when free and calls when
            ' owing.
            If CurrentHandState.GetCurrentPlayer.GetOwesPotts = 0 Then
                Return MakeRaiseDecision(0.8, 1.2)
            Else
                Return CheckOrCall()
            End If
        ElseIf HandValue > 166 Then
            ' Every band from 166 down checks or calls on the turn, with no randomness.
            Return CheckOrCall
        ElseIf HandValue > 10 Then
            Return CheckOrCall
        ElseIf HandValue > 1 Then
            Return CheckOrCall
        ElseIf HandValue = 1 Then
            Return CheckOrCall
        Else
            ' A HandValue of 0 or below throws with the value.
            Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " hv:" & HandValue.ToString)
        End If
    End Function

    ''' <summary>
    ''' River decision. No draw checks remain, so it relies on NrOpps, WhichPair, NrHighestKicker
    ''' and NrMostBridgeColor; a NrMostBridgeColor of 4 turns several calls into folds, and
    ''' HandValue exactly 1 goes all in.
    ''' </summary>
    Protected Overrides Function MakeRiverDecision() As Decision
        Dim PlayersToCome As Integer = CurrentHandState.PlayersStillToCome
        If PlayersToCome < 0 Or PlayersToCome > 9 Then Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " paft: " & PlayersToCome.ToString)
        ' The top band checks when free and folds to any bet.
        If HandValue > 6185 Then
            If CurrentHandState.GetCurrentPlayer.GetOwesPotts = 0 Then
                Return CheckOrCall()
            Else
                Return Fold()
            End If

        ElseIf HandValue > 3325 Then
            '// paar
            Dim OnePairCheckResult As OnePairCheckResult = DoPairCheck()
            ' Pair band: free action always checks. When owing, only WhichPair 1-3 and 7 can call,
            ' and only against one estimated opponent with NrMostBridgeColor other than 4;
            ' WhichPair 7 also needs NrHighestKicker 2 or less.
            If CurrentHandState.GetCurrentPlayer.GetOwesPotts = 0 Then
                Return CheckOrCall
            Else
                Dim NrPlayersLastMoveRaised As Integer = PlayersManager.GetNrPlayersLastMoveRaise(CurrentHandState.GetCurrentPlayer)
                Dim NrPlayersCalledLastRaise As Integer = PlayersManager.GetNrPlayersCalledLastRaise(CurrentHandState)
                Dim NrCalledAndGotReraised As Integer = PlayersManager.GetNrCalledAndGotRaised(CurrentHandState.GetCurrentPlayer)
                Dim NrPlayersStillMove As Integer = (CurrentHandState.GetNumberOfPlayers - NrPlayersLastMoveRaised -
                                                    NrPlayersCalledLastRaise - NrCalledAndGotReraised - 1)
                Dim AllInPlayersUnits As Double = PlayersManager.GetAllInPlayersUnits
                Dim NrOpps As Integer = NrPlayersLastMoveRaised + NrPlayersCalledLastRaise + NrCalledAndGotReraised + CInt(AllInPlayersUnits + NrPlayersStillMove * 0.1)
                If NrOpps < 1 Or NrOpps > 9 Then Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " opps:" & NrOpps.ToString)

                Select Case OnePairCheckResult.WhichPair
                    Case 1, 2, 3
                        If NrOpps >= 2 Then
                            Return Fold()
                        Else
                            ' Even against a single opponent, a NrMostBridgeColor of 4 folds.
                            If Me.NrMostBridgeColor = 4 Then
                                Return Fold()
                            Else
                                Return CheckOrCall
                            End If
                        End If

                    Case 4
                        Return Fold()
                    Case 5
                        Return Fold()
                    Case 6
                        Return Fold()
                    Case 7
                        If NrOpps >= 2 Then
                            Return Fold()
                        Else
                            If Me.NrMostBridgeColor = 4 Then
                                Return Fold()
                            Else
                                If OnePairCheckResult.NrHighestKicker <= 2 Then
                                    Return CheckOrCall
                                Else
                                    Return Fold()
                                End If
                            End If
                        End If

                    Case 8
                        Return Fold()
                    Case 9, 10, 11
                        Return Fold()
                    Case 12
                        Return Fold()
                    Case Else
                        Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " wpair:" & OnePairCheckResult.WhichPair.ToString)
                End Select
            End If
        ElseIf HandValue > 2467 Then
            '// twee paren
            Dim TwoPairsCheckResult As TwoPairsCheckResult = Me.TwoPairsCheck
            ' Two-pairs band, free action. No board pair bets unless NrMostBridgeColor is 4; one
            ' board pair bets only for AdditionalInfo -1; everything else checks.
            If CurrentHandState.GetCurrentPlayer.GetOwesPotts = 0 Then
                If TwoPairsCheckResult.NrPairsOnBridge = 0 Then
                    If Me.NrMostBridgeColor = 4 Then
                        Return CheckOrCall
                    Else
                        '// hoe kan je gaan in een handen spel als 2 paren niet door volle bridgedekking
                        Return MakeRaiseDecision(0.8, 1.2)
                    End If

                Else
                    If TwoPairsCheckResult.NrPairsOnBridge = 1 Then
                        Select Case TwoPairsCheckResult.AdditionalInfo
                            '// One of the two pairs could be made with two cards regarding to the bridge
                            Case -1
                                '// 76
                                Return MakeRaiseDecision(0.8, 1.2)
                            Case -2
                                '// -99, A4 enzo
                                Return CheckOrCall
                            Case 0, 1
                                '// twee paren heersen op de bodem overpair + hoempel
                                Return CheckOrCall
                            Case Else
                                '// top/ 2, co ok
                                Return CheckOrCall
                        End Select
                    Else
                        '// meerdere paren op bodem
                        Return CheckOrCall
                    End If
                End If
            Else
                ' Owing: a NrMostBridgeColor of 4 folds first. Then no board pair calls, one board
                ' pair calls only for AdditionalInfo -1 or 0, and two or more fold. AdditionalInfo
                ' 1, which calls on flop and turn, folds here.
                Dim NrPlayersLastMoveRaised As Integer = PlayersManager.GetNrPlayersLastMoveRaise(CurrentHandState.GetCurrentPlayer)
                Dim NrPlayersCalledLastRaise As Integer = PlayersManager.GetNrPlayersCalledLastRaise(CurrentHandState)
                Dim NrCalledAndGotReraised As Integer = PlayersManager.GetNrCalledAndGotRaised(CurrentHandState.GetCurrentPlayer)
                Dim NrPlayersStillMove As Integer = (CurrentHandState.GetNumberOfPlayers - NrPlayersLastMoveRaised -
                                                    NrPlayersCalledLastRaise - NrCalledAndGotReraised - 1)
                Dim AllInPlayersUnits As Double = PlayersManager.GetAllInPlayersUnits
                Dim NrOpps As Integer = NrPlayersLastMoveRaised + NrPlayersCalledLastRaise + NrCalledAndGotReraised + CInt(AllInPlayersUnits + NrPlayersStillMove * 0.1)
                If NrOpps < 1 Or NrOpps > 9 Then Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " opps:" & NrOpps.ToString)

                If Me.NrMostBridgeColor = 4 Then
                    '// not semi bluff
                    Return Fold()
                Else
                    If TwoPairsCheckResult.NrPairsOnBridge = 0 Then
                        Return CheckOrCall
                    Else
                        If TwoPairsCheckResult.NrPairsOnBridge = 1 Then
                            Select Case TwoPairsCheckResult.AdditionalInfo
                                '// One of the two pairs could be made with two cards regarding to the bridge
                                Case -1
                                    '// 76
                                    Return CheckOrCall
                                Case -2
                                    '// -99, A4 enzo
                                    Return Fold()
                                Case 0
                                    '// twee paren heersen op de bodem overpair + hoempel
                                    Return CheckOrCall
                                Case Else
                                    '// top/ 2, co ok
                                    Return Fold()
                            End Select
                        Else
                            '// meerdere paren op bodem
                            Return Fold()
                        End If
                    End If

                End If

            End If

        ElseIf HandValue > 1609 Then


            '// drilling
            Dim ThreeOfAKindHasBridge As Integer = Me.ThreeOfAKindCheck
            ' Three-of-a-kind band. Free, 0 checks and any other value bets; owing, 0 folds, a
            ' NrMostBridgeColor of 4 folds, and anything else calls.
            If CurrentHandState.GetCurrentPlayer.GetOwesPotts = 0 Then
                If ThreeOfAKindHasBridge = 0 Then
                    Return CheckOrCall
                Else
                    Return MakeRaiseDecision(0.8, 1.2)
                End If
            Else
                If ThreeOfAKindHasBridge = 0 Then
                    Return Fold()
                ElseIf Me.NrMostBridgeColor = 4 Then
                    Return Fold()
                Else
                    Return CheckOrCall
                End If
            End If
        ElseIf HandValue > 1599 Then
            '// straat


            If CurrentHandState.GetCurrentPlayer.GetOwesPotts = 0 Then
                Return MakeRaiseDecision(0.8, 1.2)
            Else
                ' In the (1599, 1609] band, owing folds only when NrMostBridgeColor is 4.
                If Me.NrMostBridgeColor = 4 Then
                    Return Fold()
                Else
                    Return CheckOrCall
                End If
            End If

        ElseIf HandValue > 322 Then
            ' (322, 1599] bets when free and calls when owing, without the colour check.
            If CurrentHandState.GetCurrentPlayer.GetOwesPotts = 0 Then
                Return MakeRaiseDecision(0.8, 1.2)
            Else
                Return CheckOrCall()
            End If
        ElseIf HandValue > 166 Then
            ' Bands from 166 down to 2 only check or call.
            Return CheckOrCall
        ElseIf HandValue > 10 Then
            Return CheckOrCall
        ElseIf HandValue > 1 Then
            Return CheckOrCall
        ElseIf HandValue = 1 Then
            ' HandValue exactly 1 is the only case in this class that goes all in.
            Return MakeAllInDecision()
        Else
            ' A HandValue of 0 or below throws with the value.
            Throw New Exception(MethodInfo.GetCurrentMethod.DeclaringType.Name & " hv:" & HandValue.ToString)
        End If
    End Function

    ''' <summary>
    ''' Decides whether a draw justifies calling by comparing the winnable pot with the amount owed
    ''' times a stage-specific factor. Draw types are tested in a fixed order, so a hand matching
    ''' several uses the first match; a hand matching none returns False. Called only from the flop
    ''' and turn decisions in this class.
    ''' </summary>
    Private Function WegenDrawDochCallen(ByVal inFlushDrawCardsInMyHand As Integer,
                                     ByVal inNrCardsThatMakeMeStraight As Integer, ByVal inStraightDrawInMyHand As Integer,
                                     ByVal inFlushDrawOvercards As Integer, ByVal inMoneyPlayerCanWin As Integer) As Boolean

        Dim FlushDraw2_1_BBFactor As Integer
        Dim FlushDraw1_2_BBFactor As Integer
        Dim FlushDraw2_BBfactor As Integer
        Dim StraightDraw2_BBFactor As Integer
        ' Flop factors are 2, 2, 3, 3 and turn factors 3, 3, 5, 6 for the four draw types below,
        ' so every draw needs a larger pot on the turn.
        Select Case CurrentHandState.GetHandStage
            Case StageOfHand.Flop
                FlushDraw2_1_BBFactor = 2
                FlushDraw1_2_BBFactor = 2
                FlushDraw2_BBfactor = 3
                StraightDraw2_BBFactor = 3

            Case StageOfHand.Turn
                FlushDraw2_1_BBFactor = 3
                FlushDraw1_2_BBFactor = 3
                FlushDraw2_BBfactor = 5
                StraightDraw2_BBFactor = 6
        End Select

        ' First test: two flush cards in hand, NrCardsThatMakeMeStraight 2 with at least 2 in
        ' hand, and at most one FlushDrawOvercards. It is checked before the plain flush test,
        ' which such a hand also passes, so it gets the smaller factor. Flop example: a debt of 10
        ' needs at least 20 in the pot.
        If (inFlushDrawCardsInMyHand = 2) And (inNrCardsThatMakeMeStraight = 2) And (inStraightDrawInMyHand >= 2) And (inFlushDrawOvercards <= 1) Then
            '// double gutshot
            If inMoneyPlayerCanWin >= CurrentHandState.GetCurrentPlayer.GetOwesPotts * FlushDraw2_1_BBFactor Then
                Return True
            Else

                Return False
            End If
        ElseIf (inFlushDrawCardsInMyHand = 1) And (inNrCardsThatMakeMeStraight = 2) And (inStraightDrawInMyHand >= 2) And (inFlushDrawOvercards = 0) Then
            '// dikke gutshot

            If inMoneyPlayerCanWin >= CurrentHandState.GetCurrentPlayer.GetOwesPotts * FlushDraw1_2_BBFactor Then
                ' Reached when the second test holds: one flush card in hand, the same straight
                ' condition and no FlushDrawOvercards, with the same factor as the first test.
                Return True
            Else

                Return False
            End If
        ElseIf (inFlushDrawCardsInMyHand = 2) And (inFlushDrawOvercards < 2) Then
            '// flushdraw
            If inMoneyPlayerCanWin >= CurrentHandState.GetCurrentPlayer.GetOwesPotts * FlushDraw2_BBfactor Then
                ' Plain flush test: two flush cards in hand and fewer than two FlushDrawOvercards.
                ' On the flop, with factor 3, a debt of 10 returns False against 25 in the pot and
                ' True against 30; on the turn, factor 5 needs 50.
                Return True
            Else

                Return False
            End If
        ElseIf (inNrCardsThatMakeMeStraight = 2) And (inStraightDrawInMyHand >= 2) Then
            '// straightdraw
            If inMoneyPlayerCanWin >= CurrentHandState.GetCurrentPlayer.GetOwesPotts * StraightDraw2_BBFactor Then
                ' The straight-only test has the highest factors: 3 on the flop and 6 on the turn,
                ' so a debt of 10 on the turn needs 60.
                Return True
            Else

                Return False
            End If
        Else

            ' No recognised draw, so the call is never justified on draw grounds.
            Return False
        End If
    End Function

End Class

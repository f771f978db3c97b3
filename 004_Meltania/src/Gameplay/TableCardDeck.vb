' Draws a random two-card starting hand from the free cards of an inherited deck, limited to the
' top or bottom share of a 169-entry hand ranking picked by a count argument. It also turns a
' ranking position into the percentage of all two-card combinations it covers.
' GetCardsByPercentage shuffles the allowed ranking positions, then walks them until one can be
' dealt from free cards. It returns two card indices of the form suit * 13 + rank - 1.
' HolePercentage reads the same shared table and deals nothing.
Option Explicit On
Option Strict On

Imports System.Reflection
Imports System.Security.Cryptography

Namespace Gameplay
   ''' <summary>
   ''' MyRanktable has nine rows of 169 three-character entries: two rank letters, then 's' for
   ''' suited or 'o' for offsuit, with pairs also marked 'o'. A row is chosen by the caller's count
   ''' argument (inStartedIntoHand or inNrPlayers) minus 2, so that argument must be 2 to 10.
   ''' GetCard and the InUse flag come from Common.CardDeck.
   ''' </summary>
   Friend Class TableCardDeck : Inherits Common.CardDeck
      'Constants
      Friend Shared ReadOnly MyRanktable(,) As String = {
       {"AAo", "KKo", "QQo", "JJo", "TTo", "99o", "88o", "AKs", "77o", "AQs", "AJs", "AKo", "ATs", "AQo", "AJo", _
         "KQs", "66o", "A9s", "ATo", "KJs", "A8s", "KTs", "KQo", "A7s", "A9o", "KJo", "QJs", "55o", "A8o", "K9s", _
         "A6s", "A5s", "KTo", "QTs", "A7o", "A4s", "K8s", "QJo", "A3s", "K9o", "Q9s", "K7s", "A6o", "A5o", "JTs", _
         "QTo", "A2s", "44o", "K6s", "A4o", "K8o", "Q8s", "J9s", "K5s", "A3o", "Q9o", "JTo", "K7o", "K4s", "A2o", _
         "Q7s", "T9s", "K6o", "J8s", "K3s", "Q6s", "Q8o", "33o", "J9o", "K5o", "K2s", "Q5s", "T8s", "J7s", "K4o", _
         "Q7o", "Q4s", "T9o", "J8o", "K3o", "98s", "Q6o", "T7s", "J6s", "Q3s", "22o", "K2o", "Q5o", "J5s", "T8o", _
         "Q2s", "J7o", "97s", "T6s", "J4s", "Q4o", "98o", "87s", "T7o", "J3s", "J6o", "Q3o", "96s", "T5s", "J2s", _
         "J5o", "Q2o", "97o", "86s", "T4s", "T6o", "J4o", "95s", "76s", "T3s", "87o", "J3o", "96o", "85s", "T2s", _
         "T5o", "J2o", "75s", "94s", "86o", "T4o", "65s", "93s", "95o", "84s", "76o", "T3o", "92s", "74s", "85o", _
         "T2o", "64s", "54s", "83s", "75o", "94o", "82s", "65o", "73s", "93o", "84o", "63s", "53s", "92o", "74o", _
         "72s", "43s", "64o", "54o", "52s", "62s", "83o", "82o", "73o", "42s", "63o", "53o", "32s", "72o", "43o", _
         "62o", "52o", "42o", "32o"},
       {"AAo", "KKo", "QQo", "JJo", "TTo", "99o", "AKs", "88o", "AQs", "AJs", "AKo", "KQs", "ATs", "AQo", "77o", _
         "KJs", "AJo", "KTs", "A9s", "KQo", "ATo", "QJs", "A8s", "66o", "QTs", "KJo", "A7s", "K9s", "KTo", "JTs", _
         "A9o", "A5s", "QJo", "A6s", "A8o", "Q9s", "A4s", "K8s", "QTo", "55o", "J9s", "K9o", "A3s", "K7s", "A7o", _
         "JTo", "T9s", "Q8s", "A2s", "K6s", "A5o", "A6o", "Q9o", "J8s", "K5s", "K8o", "T8s", "A4o", "44o", "Q7s", _
         "J9o", "K4s", "K7o", "98s", "A3o", "Q6s", "T9o", "K3s", "J7s", "Q8o", "A2o", "K6o", "T7s", "Q5s", "K2s", _
         "97s", "J8o", "K5o", "87s", "Q4s", "J6s", "T8o", "33o", "Q7o", "Q3s", "98o", "T6s", "J5s", "K4o", "96s", _
         "Q6o", "Q2s", "J7o", "76s", "86s", "K3o", "J4s", "T7o", "Q5o", "J3s", "97o", "K2o", "T5s", "22o", "87o", _
         "95s", "65s", "85s", "Q4o", "75s", "J2s", "T4s", "J6o", "T3s", "T6o", "Q3o", "J5o", "54s", "96o", "86o", _
         "64s", "T2s", "76o", "94s", "Q2o", "74s", "84s", "J4o", "93s", "53s", "T5o", "J3o", "92s", "65o", "95o", _
         "63s", "75o", "85o", "T4o", "73s", "83s", "43s", "J2o", "82s", "T3o", "52s", "54o", "62s", "64o", "T2o", _
         "42s", "94o", "72s", "74o", "84o", "93o", "32s", "53o", "92o", "63o", "73o", "83o", "43o", "82o", "52o", _
         "62o", "42o", "72o", "32o"},
       {"AAo", "KKo", "QQo", "JJo", "TTo", "AKs", "99o", "AQs", "AKo", "AJs", "KQs", "88o", "ATs", "AQo", "KJs", _
         "KTs", "QJs", "AJo", "KQo", "QTs", "A9s", "77o", "ATo", "JTs", "A8s", "KJo", "K9s", "A7s", "QJo", "KTo", _
         "Q9s", "A5s", "66o", "A6s", "J9s", "QTo", "A9o", "T9s", "A4s", "K8s", "JTo", "K7s", "A8o", "A3s", "Q8s", _
         "K9o", "A2s", "J8s", "K6s", "T8s", "A7o", "55o", "98s", "Q9o", "K5s", "Q7s", "J9o", "A5o", "T9o", "A6o", _
         "K4s", "K8o", "J7s", "Q6s", "T7s", "A4o", "97s", "K3s", "87s", "44o", "Q5s", "K7o", "Q8o", "A3o", "K2s", _
         "J8o", "Q4s", "J6s", "T8o", "K6o", "A2o", "76s", "T6s", "98o", "86s", "96s", "Q3s", "J5s", "K5o", "Q2s", _
         "J4s", "Q7o", "33o", "65s", "J7o", "75s", "T7o", "K4o", "T5s", "85s", "J3s", "95s", "87o", "Q6o", "97o", _
         "T4s", "K3o", "54s", "J2s", "Q5o", "64s", "22o", "T3s", "K2o", "74s", "76o", "84s", "T2s", "Q4o", "J6o", _
         "94s", "86o", "96o", "T6o", "53s", "93s", "Q3o", "J5o", "63s", "43s", "92s", "73s", "65o", "Q2o", "J4o", _
         "83s", "75o", "52s", "82s", "85o", "T5o", "95o", "J3o", "42s", "62s", "54o", "T4o", "72s", "J2o", "64o", _
         "32s", "T3o", "74o", "84o", "T2o", "94o", "53o", "93o", "63o", "43o", "73o", "92o", "83o", "52o", "82o", _
         "42o", "62o", "72o", "32o"},
       {"AAo", "KKo", "QQo", "JJo", "TTo", "AKs", "AQs", "99o", "KQs", "AKo", "AJs", "KJs", "ATs", "AQo", "QJs", _
         "KTs", "88o", "KQo", "QTs", "AJo", "JTs", "A9s", "KJo", "ATo", "A8s", "K9s", "QJo", "77o", "A7s", "KTo", _
         "Q9s", "J9s", "T9s", "A5s", "QTo", "A6s", "A4s", "JTo", "K8s", "A9o", "A3s", "K7s", "66o", "Q8s", "T8s", _
         "J8s", "A2s", "K6s", "A8o", "98s", "K9o", "K5s", "Q9o", "Q7s", "A7o", "T9o", "J9o", "55o", "K4s", "T7s", _
         "J7s", "97s", "87s", "A5o", "Q6s", "K3s", "A6o", "Q5s", "K8o", "K2s", "A4o", "76s", "Q4s", "44o", "86s", _
         "J6s", "Q8o", "T6s", "K7o", "96s", "T8o", "A3o", "J8o", "Q3s", "98o", "J5s", "65s", "K6o", "A2o", "Q2s", _
         "75s", "J4s", "85s", "33o", "K5o", "54s", "T5s", "J3s", "95s", "Q7o", "87o", "64s", "T4s", "97o", "T7o", _
         "J2s", "J7o", "K4o", "74s", "Q6o", "22o", "T3s", "K3o", "53s", "84s", "T2s", "94s", "Q5o", "76o", "43s", _
         "86o", "K2o", "63s", "93s", "96o", "T6o", "J6o", "73s", "92s", "Q4o", "52s", "83s", "65o", "Q3o", "J5o", _
         "42s", "82s", "75o", "62s", "Q2o", "J4o", "85o", "72s", "54o", "32s", "95o", "T5o", "J3o", "64o", "T4o", _
         "J2o", "74o", "T3o", "53o", "84o", "T2o", "94o", "43o", "63o", "93o", "73o", "92o", "52o", "83o", "42o", _
         "82o", "62o", "32o", "72o"},
       {"AAo", "KKo", "QQo", "JJo", "AKs", "TTo", "AQs", "KQs", "AKo", "AJs", "KJs", "ATs", "99o", "QJs", "AQo", _
         "KTs", "QTs", "KQo", "JTs", "AJo", "A9s", "88o", "KJo", "A8s", "K9s", "ATo", "QJo", "T9s", "Q9s", "A7s", _
         "J9s", "KTo", "A5s", "77o", "A6s", "A4s", "QTo", "JTo", "K8s", "A3s", "K7s", "Q8s", "T8s", "J8s", "A2s", _
         "A9o", "98s", "66o", "K6s", "K5s", "K9o", "A8o", "Q7s", "T7s", "K4s", "Q9o", "87s", "97s", "J7s", "T9o", _
         "J9o", "55o", "Q6s", "K3s", "A7o", "K2s", "Q5s", "76s", "A5o", "86s", "Q4s", "A6o", "96s", "T6s", "J6s", _
         "K8o", "44o", "A4o", "65s", "Q3s", "J5s", "T8o", "Q8o", "J8o", "75s", "A3o", "K7o", "Q2s", "98o", "54s", _
         "J4s", "85s", "33o", "A2o", "J3s", "95s", "T5s", "K6o", "64s", "J2s", "T4s", "22o", "87o", "K5o", "74s", _
         "53s", "T3s", "97o", "T7o", "Q7o", "J7o", "84s", "T2s", "43s", "K4o", "94s", "63s", "Q6o", "93s", "76o", _
         "K3o", "52s", "73s", "92s", "86o", "Q5o", "42s", "K2o", "83s", "96o", "T6o", "62s", "82s", "65o", "Q4o", _
         "J6o", "32s", "72s", "75o", "Q3o", "J5o", "54o", "85o", "Q2o", "J4o", "64o", "95o", "T5o", "J3o", "T4o", _
         "53o", "74o", "J2o", "T3o", "84o", "43o", "63o", "T2o", "94o", "93o", "52o", "73o", "92o", "42o", "83o", _
         "62o", "82o", "32o", "72o"},
       {"AAo", "KKo", "QQo", "JJo", "AKs", "AQs", "TTo", "KQs", "AJs", "AKo", "KJs", "ATs", "QJs", "KTs", "AQo", _
         "99o", "QTs", "JTs", "KQo", "A9s", "AJo", "A8s", "K9s", "88o", "KJo", "T9s", "QJo", "ATo", "J9s", "Q9s", _
         "A5s", "A7s", "KTo", "A4s", "A6s", "77o", "K8s", "JTo", "QTo", "A3s", "T8s", "K7s", "A2s", "Q8s", "J8s", _
         "98s", "K6s", "66o", "A9o", "K5s", "87s", "Q7s", "97s", "T7s", "K4s", "K9o", "J7s", "K3s", "T9o", "A8o", _
         "Q6s", "Q9o", "55o", "76s", "K2s", "J9o", "Q5s", "86s", "Q4s", "A7o", "96s", "44o", "65s", "T6s", "J6s", _
         "A5o", "Q3s", "54s", "75s", "J5s", "A4o", "A6o", "33o", "Q2s", "K8o", "T8o", "85s", "J4s", "22o", "64s", _
         "98o", "A3o", "J8o", "Q8o", "J3s", "95s", "T5s", "K7o", "53s", "J2s", "T4s", "A2o", "74s", "K6o", "T3s", _
         "43s", "87o", "84s", "T2s", "63s", "K5o", "97o", "T7o", "94s", "52s", "93s", "Q7o", "J7o", "42s", "73s", _
         "K4o", "92s", "76o", "Q6o", "83s", "K3o", "62s", "86o", "32s", "82s", "Q5o", "65o", "K2o", "96o", "72s", _
         "T6o", "54o", "75o", "Q4o", "J6o", "Q3o", "J5o", "85o", "64o", "Q2o", "J4o", "95o", "53o", "T5o", "J3o", _
         "74o", "T4o", "J2o", "43o", "63o", "T3o", "84o", "T2o", "94o", "52o", "73o", "42o", "93o", "92o", "83o", _
         "62o", "32o", "82o", "72o"},
       {"AAo", "KKo", "QQo", "AKs", "JJo", "AQs", "KQs", "AJs", "TTo", "AKo", "KJs", "ATs", "QJs", "KTs", "QTs", _
         "JTs", "AQo", "99o", "KQo", "A9s", "AJo", "K9s", "A8s", "T9s", "88o", "KJo", "J9s", "Q9s", "A5s", "A7s", _
         "QJo", "ATo", "A4s", "A6s", "KTo", "A3s", "K8s", "77o", "JTo", "QTo", "T8s", "A2s", "K7s", "Q8s", "98s", _
         "J8s", "K6s", "66o", "K5s", "87s", "97s", "T7s", "K4s", "Q7s", "A9o", "J7s", "K3s", "76s", "55o", "K2s", _
         "Q6s", "86s", "Q5s", "T9o", "K9o", "44o", "A8o", "65s", "J9o", "Q9o", "96s", "Q4s", "T6s", "33o", "54s", _
         "J6s", "75s", "22o", "Q3s", "A7o", "Q2s", "J5s", "A5o", "64s", "85s", "J4s", "A4o", "A6o", "53s", "J3s", _
         "T8o", "K8o", "95s", "T5s", "98o", "74s", "J2s", "A3o", "J8o", "T4s", "Q8o", "43s", "T3s", "K7o", "63s", _
         "84s", "A2o", "T2s", "87o", "52s", "94s", "K6o", "42s", "73s", "93s", "97o", "T7o", "K5o", "92s", "76o", _
         "32s", "62s", "83s", "J7o", "Q7o", "82s", "K4o", "86o", "65o", "K3o", "72s", "Q6o", "54o", "96o", "K2o", _
         "Q5o", "75o", "T6o", "Q4o", "J6o", "64o", "85o", "Q3o", "J5o", "53o", "Q2o", "J4o", "74o", "95o", "T5o", _
         "43o", "J3o", "T4o", "63o", "J2o", "84o", "T3o", "52o", "T2o", "42o", "94o", "73o", "93o", "32o", "62o", _
         "92o", "83o", "82o", "72o"},
       {"AAo", "KKo", "QQo", "AKs", "JJo", "AQs", "KQs", "AJs", "KJs", "AKo", "TTo", "ATs", "QJs", "KTs", "QTs", _
         "JTs", "AQo", "99o", "A9s", "KQo", "K9s", "T9s", "A8s", "AJo", "J9s", "A5s", "Q9s", "88o", "A7s", "KJo", _
         "A4s", "A6s", "QJo", "A3s", "ATo", "77o", "T8s", "K8s", "KTo", "A2s", "98s", "K7s", "JTo", "Q8s", "J8s", _
         "QTo", "66o", "K6s", "87s", "K5s", "97s", "T7s", "K4s", "Q7s", "76s", "55o", "J7s", "K3s", "K2s", "44o", _
         "86s", "Q6s", "A9o", "65s", "Q5s", "33o", "T9o", "22o", "54s", "96s", "Q4s", "75s", "T6s", "K9o", "Q3s", _
         "J6s", "J9o", "Q9o", "A8o", "64s", "Q2s", "85s", "J5s", "53s", "J4s", "A5o", "A7o", "J3s", "95s", "74s", _
         "T5s", "43s", "J2s", "T4s", "T8o", "A4o", "98o", "A6o", "63s", "K8o", "T3s", "A3o", "J8o", "84s", "52s", _
         "T2s", "Q8o", "42s", "94s", "87o", "A2o", "K7o", "73s", "93s", "32s", "92s", "62s", "97o", "K6o", "83s", _
         "T7o", "82s", "76o", "K5o", "72s", "65o", "86o", "J7o", "Q7o", "K4o", "54o", "K3o", "Q6o", "75o", "96o", _
         "K2o", "Q5o", "64o", "T6o", "85o", "Q4o", "53o", "J6o", "Q3o", "Q2o", "J5o", "74o", "43o", "J4o", "95o", _
         "63o", "T5o", "J3o", "J2o", "T4o", "52o", "84o", "T3o", "42o", "T2o", "73o", "94o", "32o", "93o", "62o", _
         "92o", "83o", "82o", "72o"},
       {"AAo", "KKo", "QQo", "AKs", "AQs", "JJo", "KQs", "AJs", "KJs", "ATs", "AKo", "TTo", "QJs", "KTs", "QTs", _
         "JTs", "99o", "AQo", "A9s", "KQo", "T9s", "A8s", "K9s", "J9s", "A5s", "Q9s", "88o", "AJo", "A7s", "A4s", _
         "A6s", "A3s", "KJo", "QJo", "77o", "T8s", "K8s", "ATo", "A2s", "98s", "K7s", "Q8s", "J8s", "KTo", "JTo", _
         "66o", "QTo", "K6s", "87s", "K5s", "97s", "T7s", "K4s", "76s", "55o", "K3s", "Q7s", "44o", "J7s", "33o", _
         "22o", "K2s", "86s", "65s", "Q6s", "54s", "Q5s", "96s", "75s", "Q4s", "T9o", "A9o", "T6s", "Q3s", "J6s", _
         "64s", "Q2s", "85s", "K9o", "J9o", "J5s", "53s", "Q9o", "A8o", "J4s", "J3s", "74s", "95s", "43s", "J2s", _
         "T5s", "A7o", "A5o", "T4s", "63s", "T8o", "98o", "A4o", "T3s", "84s", "52s", "T2s", "A6o", "42s", "A3o", _
         "J8o", "K8o", "94s", "87o", "73s", "Q8o", "93s", "32s", "A2o", "92s", "62s", "K7o", "83s", "97o", "82s", _
         "76o", "K6o", "T7o", "72s", "65o", "K5o", "86o", "54o", "J7o", "K4o", "Q7o", "75o", "K3o", "96o", "K2o", _
         "Q6o", "64o", "Q5o", "T6o", "85o", "53o", "Q4o", "J6o", "Q3o", "Q2o", "74o", "43o", "J5o", "95o", "J4o", _
         "63o", "T5o", "J3o", "J2o", "T4o", "52o", "84o", "T3o", "42o", "T2o", "73o", "94o", "32o", "93o", "62o", _
         "92o", "83o", "82o", "72o"}
      }

      'Constructors
      Friend Sub New()
         MyBase.New()
      End Sub

      'Instance methods
      Friend Function GetCardsByPercentage(ByVal inPercentage As Integer, ByVal inTop As Boolean, ByVal inStartedIntoHand As Integer) As Byte()
         ' inPercentage sets how many ranking positions are eligible, counting hand types rather
         ' than combinations: Fix(1.69 * 10) gives 16 positions for 10 percent, and 100 gives all
         ' 169. inTop takes them from the strongest end, otherwise from the weakest. Candidates
         ' are tried in random order and the first one whose cards are free is returned.
         Dim nTotal As Integer = 0
         ' Sentinel returned when no candidate can be dealt, including inPercentage 0, where
         ' nCards is 0 and both loops are skipped.
         Dim _bNewCards() As Byte = {255, 255}
         Dim nCards As Integer = CInt(Fix(1.69 * inPercentage))
         Dim _bPercentage() As Byte

         'Deal preflop cards with a maximum percentage.
         _bPercentage = New Byte(nCards - 1) {}
         ' Marks ranking positions already drawn, so each position appears once in _bPercentage.
         Dim _bUsedCards(nCards - 1) As Boolean
         Dim r(0) As Byte

         'Create an array with possible cards.
         Dim i As Integer
         ' Rejection sampling: a random byte from 0 to 255 is kept only if it is below nCards and
         ' not yet drawn, so the result is a random ordering of 0 to nCards - 1. With nCards 16,
         ' only 16 of the 256 byte values can ever be accepted.
         Do Until nTotal > nCards - 1
            ' A new generator supplies one cryptographic random byte per attempt.
            RandomNumberGenerator.Create().GetBytes(r)
            If r(0) < nCards AndAlso _bUsedCards(r(0)) = False Then
               _bUsedCards(r(0)) = True
               Select Case inTop
                  Case False
                     ' Mirrors the position to the weak end: 0 becomes 168, the last entry of the
                     ' row.
                     _bPercentage(nTotal) = CByte(168 - r(0))
                  Case True
                     _bPercentage(nTotal) = r(0)
               End Select
               nTotal += 1
            End If
         Loop

         ' _bInUse(t, suit) is True when that card is free (GetCard reports InUse False), for the
         ' candidate's first (t = 0) and second (t = 1) rank. nT holds those two ranks as 1
         ' (deuce) to 13 (ace).
         Dim _bInUse(1, 3) As Boolean
         Dim nT(1) As Integer
         Dim nInDeck As Integer

         For i = 0 To nCards - 1
            ' Reset for each candidate so flags from a previously rejected hand do not carry over.
            Array.Clear(_bInUse, 0, _bInUse.Length)
            ' Row inStartedIntoHand - 2, at the next position from the shuffled list.
            Dim st As String = MyRanktable(inStartedIntoHand - 2, _bPercentage(i))
            Dim t As Integer = 0
            Dim nCount As Integer
            For nCount = 0 To 1
               ' Characters 0 and 1 are the two ranks; the suitedness letter at index 2 is read
               ' later.
               Dim _s As String = st.Substring(0 + nCount, 1)
               Select Case _s
                  'Set the numerical value of the cards between 2 and A.
                  Case "A"
                     nT(t) = 13
                  Case "K"
                     nT(t) = 12
                  Case "Q"
                     nT(t) = 11
                  Case "J"
                     nT(t) = 10
                  Case "T"
                     nT(t) = 9
                  Case "9"
                     nT(t) = 8
                  Case "8"
                     nT(t) = 7
                  Case "7"
                     nT(t) = 6
                  Case "6"
                     nT(t) = 5
                  Case "5"
                     nT(t) = 4
                  Case "4"
                     nT(t) = 3
                  Case "3"
                     nT(t) = 2
                  Case "2"
                     nT(t) = 1
                  ' Any other character means the table entry is malformed.
                  Case Else
                     Throw New Exceptions.InvalidCardException(MethodBase.GetCurrentMethod().DeclaringType.Name & " #1")
               End Select
               For nInDeck = 0 To 3
                  ' Card index is suit * 13 + rank - 1, so each suit takes 13 consecutive indices
                  ' within 0 to 51; the ace (13) of suit 2 is 2 * 13 + 13 - 1 = 38.
                  Dim nValue1 As Byte = CByte(nInDeck * 13 + nT(t) - 1)
                  If GetCard(nValue1).InUse = False Then _bInUse(t, nInDeck) = True
               Next nInDeck

               t += 1
            Next nCount

            ' A rank with no free card in any suit cannot form this hand, so the next candidate is
            ' tried.
            If _bInUse(0, 0) = False And _
              _bInUse(0, 1) = False And _
              _bInUse(0, 2) = False And _
              _bInUse(0, 3) = False Then
               Continue For
            End If

            ' Same check for the second rank.
            If _bInUse(1, 0) = False And _
              _bInUse(1, 1) = False And _
              _bInUse(1, 2) = False And _
              _bInUse(1, 3) = False Then
               Continue For
            End If

            Dim r1(0) As Byte
            Dim r2(0) As Byte
            Dim s As String = st.Substring(2, 1)
            Select Case s
               ' 'o' covers both offsuit hands and pairs; each needs two cards of different suits,
               ' so one procedure serves both.
               Case "o"
                  ' Are both cards still available? If not then get a different pairing.
                  Dim nCount1 As Integer = 0
                  Dim nCount2 As Integer = 0
                  Dim nValidCard1 As Integer = 0
                  Dim nValidCard2 As Integer = 0
                  For nInDeck = 0 To 3
                     If _bInUse(0, nInDeck) = True Then
                        nCount1 += 1
                        nValidCard1 = nInDeck
                     End If
                     If _bInUse(1, nInDeck) = True Then
                        nCount2 += 1
                        nValidCard2 = nInDeck
                     End If
                  Next nInDeck
                  ' With exactly one free card per rank and both in the same suit, no two-suit
                  ' combination exists. Skipping here also guarantees that the two probing loops
                  ' below find a suit and terminate.
                  If nCount1 = 1 And nCount2 = 1 And nValidCard1 = nValidCard2 Then
                     Continue For ' When both cards are in the same suit take another pairing.
                  Else

                     ' Deal both cards.
                     RandomNumberGenerator.Create().GetBytes(r1)
                     ' 256 byte values divide evenly by 4, so the starting suit is uniform; the
                     ' loop then steps to the next suit with wraparound.
                     r1(0) = CByte(r1(0) Mod 4)
                     Do
                        ' Is the selected card in deck and it's not the only one 
                        ' left for the second card then the first card is chosen.
                        If _bInUse(0, CInt(r1(0))) = True AndAlso _
                          Not (nCount2 = 1 And _bInUse(1, CInt(r1(0))) = True) Then Exit Do
                        r1(0) = CByte((r1(0) + 1) Mod 4)
                     Loop
                     RandomNumberGenerator.Create().GetBytes(r2)
                     ' The second card starts from its own random suit and probes forward. The
                     ' first loop never takes the second rank's only free suit, so a different
                     ' free suit always exists here.
                     r2(0) = CByte(r2(0) Mod 4)
                     Do
                        ' Is the selected card in deck and not in the suit of 
                        ' the first card then the second card is chosen.
                        If _bInUse(1, CInt(r2(0))) = True AndAlso r1(0) <> r2(0) Then Exit Do
                        ' Wraps to suit 0 after suit 3.
                        r2(0) = CByte((r2(0) + 1) Mod 4)
                     Loop
                     ' Converts the chosen suits back to card indices: 'AKo' with suits 1 and 3
                     ' gives 1 * 13 + 12 = 25 and 3 * 13 + 11 = 50.
                     _bNewCards(0) = CByte(r1(0) * 13 + nT(0) - 1)
                     _bNewCards(1) = CByte(r2(0) * 13 + nT(1) - 1)

                     ' Consistency check: the picked cards must still be free, otherwise the suit
                     ' flags were built wrongly.
                     If GetCard(_bNewCards(0)).InUse Then Throw New Exceptions.InvalidCardException(MethodBase.GetCurrentMethod().DeclaringType.Name & " #2")
                     If GetCard(_bNewCards(1)).InUse Then Throw New Exceptions.InvalidCardException(MethodBase.GetCurrentMethod().DeclaringType.Name & " #3")
                     Return _bNewCards
                  End If

               Case "s"
                  ' Deal both cards in one suit.
                  Dim _rBytes(0) As Byte
                  RandomNumberGenerator.Create().GetBytes(_rBytes)
                  _rBytes(0) = CByte(_rBytes(0) Mod 4)
                  For nInDeck = 0 To 3
                     ' The offsets add up on top of the random start, visiting start, start + 1,
                     ' start + 3 and start + 6, which modulo 4 are four different suits; a start
                     ' of 2 tries suits 2, 3, 1, 0.
                     _rBytes(0) = CByte((_rBytes(0) + nInDeck) Mod 4)
                     ' A suited hand needs both ranks free in one suit; the first such suit found
                     ' is dealt.
                     If _bInUse(0, CInt(_rBytes(0))) = True And _bInUse(1, CInt(_rBytes(0))) = True Then
                        _bNewCards(0) = CByte(_rBytes(0) * 13 + nT(0) - 1)
                        _bNewCards(1) = CByte(_rBytes(0) * 13 + nT(1) - 1)
                        If GetCard(_bNewCards(0)).InUse Then Throw New Exceptions.InvalidCardException(MethodBase.GetCurrentMethod().DeclaringType.Name & " #4")
                        If GetCard(_bNewCards(1)).InUse Then Throw New Exceptions.InvalidCardException(MethodBase.GetCurrentMethod().DeclaringType.Name & " #5")
                        Return _bNewCards
                     End If
                  Next nInDeck
                  ' No common free suit, so leave the Select and try the next candidate.
                  Exit Select
               Case Else
                  ' The third character must be 'o' or 's'.
                  Throw New Exceptions.InvalidCardException(MethodBase.GetCurrentMethod().DeclaringType.Name & " #6")
            End Select
         Next i

         ' Reached only when every candidate was skipped; the array still holds 255, 255.
         Return _bNewCards
      End Function

      'Static
      Friend Shared Function HolePercentage(ByVal inHoleRank As Integer, ByVal inNrPlayers As Integer) As Single
         ' Sums the combination share of every ranking position from 0 through inHoleRank
         ' inclusive, in the row for inNrPlayers, and returns a percentage. inHoleRank 0 (AA)
         ' gives about 0.45, and 168 covers all 1326 combinations for 100.
         Dim i As Integer
         Dim x As Double = 0
         For i = 0 To inHoleRank
            Dim s As String = MyRanktable(inNrPlayers - 2, i)
            'This decides if we have a pair, suited or offsuited.
            If s.Substring(0, 1) = s.Substring(1, 1) Then
               ' A pair has 6 of the 1326 two-card combinations, which is 1/221.
               x = x + 0.004524886877828055 ' In % count 1/221
            ElseIf s.Substring(2, 1) = "o" Then
               ' An offsuit non-pair has 12 combinations and a suited hand 4; across a row, 13
               ' pairs, 78 offsuit and 78 suited give 78 + 936 + 312 = 1326.
               x = x + 0.00904977375565611 '2/221
            ElseIf s.Substring(2, 1) = "s" Then
               ' 4 of the 1326 combinations.
               x = x + 0.0030165912518853697 '0.6667/221
            Else
               Throw New Exceptions.InvalidCardException(MethodBase.GetCurrentMethod().DeclaringType.Name & " #1")
            End If
         Next i
         ' x is a fraction of all combinations; it is scaled to percent and narrowed to Single.
         Return CSng(x * 100)
      End Function
   End Class
End Namespace

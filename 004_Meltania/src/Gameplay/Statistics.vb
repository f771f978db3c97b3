' Counts hand occurrences in a 4-by-10 table indexed by stage and inStartedIntoHand - 1, written
' by IncrementHandCorrStage and read one cell at a time through GetHandCorrStage.
Option Explicit On
Option Strict On

Namespace Gameplay
   Friend Class Statistics
      Private ReadOnly _lastSeenHandStage(3, 9) As Integer

      Friend Sub New()
         MyBase.New()
      End Sub

      Friend Sub IncrementHandCorrStage(ByVal inHandStage As Integer, ByVal inStartedIntoHand As Integer)
         _lastSeenHandStage(inHandStage, inStartedIntoHand - 1) += 1
         ' Column 0 is also bumped on every call, so it holds a running total for the stage.
         _lastSeenHandStage(inHandStage, 0) += 1
      End Sub

      Friend Function GetHandCorrStage(ByVal inWhichStage As Integer, ByVal whichY As Integer) As Integer
         Return _lastSeenHandStage(inWhichStage, whichY)
      End Function
   End Class
End Namespace

Namespace Gameplay

	''' <summary>
	''' This class provides a limited queue for time stamps, to see if something happened to often in the last second.
	''' You can enqueue elements, and check if an element is dequeued, so the enqueued element is older than 1000ms. 
	''' </summary>
	Friend Class TimeStampCheckQueue
		Private ReadOnly _queue As Queue(Of Date)
		Private Const MinDifference As Integer = 1000 'in ms
		Private Const MaxElements As Integer = 20

		Friend Sub New()
			_queue = New Queue(Of Date)(MaxElements)
		End Sub

		''' <summary>
		''' Enqueues the given element in the queue and checks if another element should be dequeued.
		''' </summary>
		''' <param name="element"></param>
		''' <returns>true iff the last dequeued element less than 1000ms away from the newly enqueued element</returns>
		''' <remarks></remarks>
		Friend Function Enqueue(ByVal element As Date) As Boolean
			_queue.Enqueue(element)
			If _queue.Count >= MaxElements Then
				Dim lastDequeued As Date = _queue.Dequeue()
				' True when 20 events span under 1000 ms; e.g. 20 calls 50 ms apart span 19 × 50 =
				' 950 ms.
				Return ((element - lastDequeued).TotalMilliseconds < MinDifference)
			End If
			Return False
		End Function

	End Class


End Namespace

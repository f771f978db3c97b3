' Holds exactly one of three message forms: an already split regular message, an intermediate
' request or an intermediate answer. Each constructor sets its own field and clears the other two,
' so a reader tells the forms apart by which accessor returns a value other than Nothing.
Namespace Gameplay
Friend Class PreparedMessage
    Friend Sub New(ByVal inIntermediateRequestMessage As Gameplay.OnlineMessages.IntermediateRequestMessage)
        _intermediateRequestMessage = inIntermediateRequestMessage
        _splittedRegularMessage = Nothing
        _intermediateAnswerMessage = Nothing
    End Sub
    Friend Sub New(ByVal inInterMediateAnswerMessage As Gameplay.OnlineMessages.IntermediateAnswer)
        _intermediateAnswerMessage = inInterMediateAnswerMessage
        _intermediateRequestMessage = Nothing
        _splittedRegularMessage = Nothing
    End Sub
    ''' <summary>
    ''' The array reference is stored as passed, so later changes the caller makes to its elements
    ''' show through GetSplittedRegularMessage.
    ''' </summary>
    Friend Sub New(ByVal inSplittedRegularMessage As String())
        _splittedRegularMessage = inSplittedRegularMessage
        _intermediateAnswerMessage = Nothing
        _intermediateRequestMessage = Nothing
    End Sub
    Private ReadOnly _splittedRegularMessage As String()
    Private ReadOnly _intermediateRequestMessage As Gameplay.OnlineMessages.IntermediateRequestMessage
    Private ReadOnly _intermediateAnswerMessage As Gameplay.OnlineMessages.IntermediateAnswer
    Friend Function GetSplittedRegularMessage() As String()
        Return _splittedRegularMessage
    End Function
    Friend ReadOnly Property IntermediateRequestMessage() As Gameplay.OnlineMessages.IntermediateRequestMessage
        Get
            Return _intermediateRequestMessage
        End Get
    End Property
    Friend ReadOnly Property IntermediateAnswerMessage As Gameplay.OnlineMessages.IntermediateAnswer
        Get
            Return _intermediateAnswerMessage
        End Get
    End Property
End Class
End Namespace

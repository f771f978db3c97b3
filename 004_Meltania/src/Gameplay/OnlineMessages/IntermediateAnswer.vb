Namespace Gameplay.OnlineMessages
    ''' <summary>
    ''' An intermediate message that answers an intermediate request (the OK ... acknowledgements),
    ''' or an internal stand-in queued in place of such an answer (no answer, manual stop, receive
    ''' failed).
    ''' </summary>
    Friend MustInherit Class IntermediateAnswer
        Inherits IntermediateMessage

#Region "Methods"
        Protected Sub New()
        End Sub
#End Region
    End Class
End Namespace

' Exception type with no members of its own; each constructor hands its arguments straight to
' MeltaNiaException.
Namespace Exceptions
''' <summary>
''' Der Clientgameablauf ist nicht mehr synchron mit dem Servergameablauf
''' </summary>
<Serializable()> _
Friend Class ClientOutOfSynchException
    Inherits MeltaNiaException

#Region "Standard Konstruktoren"
    Friend Sub New()
        MyBase.New()
    End Sub

    Friend Sub New(ByVal excMessage As String)
        MyBase.New(excMessage)
    End Sub

    Friend Sub New(ByVal excMessage As String, ByVal inInnerException As Exception)
        MyBase.New(excMessage, inInnerException)
    End Sub

    ''' <summary>
    ''' Serialization constructor, called by the runtime when it rebuilds the exception from a
    ''' SerializationInfo, as the Serializable attribute allows.
    ''' </summary>
    Protected Sub New(ByVal inInfo As System.Runtime.Serialization.SerializationInfo, ByVal inContext As System.Runtime.Serialization.StreamingContext)
        MyBase.New(inInfo, inContext)
    End Sub
#End Region
End Class
End Namespace

Namespace Exceptions
''' <summary>
''' Wird geworfen, wenn wir beim Datenaustausch merken, dass Client und Server eine
''' ungleiche Versionsnummer haben, was nicht funktionieren wuerde
''' </summary>
<Serializable()> _
Friend Class DifferentVersionException
    Inherits MeltaNiaException

#Region "Standard Konstruktoren"
    ''' <summary>
    ''' Raised when client and server versions differ; every constructor only passes its arguments
    ''' through to MeltaNiaException.
    ''' </summary>
    Friend Sub New()
        MyBase.New()
    End Sub

    Friend Sub New(ByVal excMessage As String)
        MyBase.New(excMessage)
    End Sub

    Friend Sub New(ByVal excMessage As String, ByVal inInnerException As Exception)
        MyBase.New(excMessage, inInnerException)
    End Sub

    Protected Sub New(ByVal inInfo As System.Runtime.Serialization.SerializationInfo, ByVal inContext As System.Runtime.Serialization.StreamingContext)
        MyBase.New(inInfo, inContext)
    End Sub
#End Region
End Class
End Namespace

' Exception type built on MeltaNiaException that only forwards its constructor arguments. Code
' that catches it can read InnerException for the underlying failure when the two-argument form
' was used.
Namespace Exceptions
''' <summary>
''' Wird geworfen, wenn etwas schief geht beim Datenempfang
''' </summary>
<Serializable()>
Friend Class ReceiveFailedException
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

    Protected Sub New(ByVal inInfo As System.Runtime.Serialization.SerializationInfo, ByVal inContext As System.Runtime.Serialization.StreamingContext)
        MyBase.New(inInfo, inContext)
    End Sub
#End Region
End Class
End Namespace

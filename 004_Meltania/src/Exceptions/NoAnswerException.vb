' Exception type that adds nothing to MeltaNiaException. It is Serializable, and the Protected
' constructor supports rebuilding it from serialized data.
Namespace Exceptions
<Serializable()> _
Friend Class NoAnswerException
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

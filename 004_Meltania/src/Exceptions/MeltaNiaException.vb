' Abstract base for the program's exceptions. It is MustInherit and has only Protected
' constructors, so it is never thrown directly, and a Catch of MeltaNiaException covers every
' subclass.
Namespace Exceptions
<Serializable()> _
Friend MustInherit Class MeltaNiaException
    Inherits Exception

    Protected Sub New()
        MyBase.New()
    End Sub

    Protected Sub New(ByVal excMessage As String)
        MyBase.New(excMessage)
    End Sub

    Protected Sub New(ByVal excMessage As String, ByVal inInnerException As Exception)
        MyBase.New(excMessage, inInnerException)
    End Sub

    Protected Sub New(ByVal inInfo As System.Runtime.Serialization.SerializationInfo, ByVal inContext As System.Runtime.Serialization.StreamingContext)
        MyBase.New(inInfo, inContext)
    End Sub
End Class
End Namespace

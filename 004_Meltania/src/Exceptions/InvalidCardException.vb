' Exception type derived from MeltaNiaException; it holds nothing beyond a message and an optional
' inner exception, both passed up unchanged.
Namespace Exceptions
''' <summary>
''' Wird geworfen, wenn in einer Methode falsche Werte an Spielkarten uebergeben wurden
''' </summary>
<Serializable()> _
Friend Class InvalidCardException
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
    ''' Kept Protected so that only deserialization and subclasses reach it.
    ''' </summary>
    Protected Sub New(ByVal inInfo As System.Runtime.Serialization.SerializationInfo, ByVal inContext As System.Runtime.Serialization.StreamingContext)
        MyBase.New(inInfo, inContext)
    End Sub
#End Region
End Class
End Namespace

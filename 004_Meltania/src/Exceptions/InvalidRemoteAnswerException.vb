Namespace Exceptions
''' <summary>
''' Ein Spieler antwortet falsch -> ungueltige Eingabe
''' </summary>
<Serializable()> _
Friend Class InvalidRemoteAnswerException
    Inherits MeltaNiaException

#Region "Standard Konstruktoren"
    ''' <summary>
    ''' The constructors add nothing; they exist because MeltaNiaException only offers Protected ones,
    ''' so each subclass must declare its own.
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

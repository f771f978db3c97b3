Namespace Common

    ''' <summary>
    ''' Insert something that's not of interest IntelliSense here in order to get it
    ''' shown in the IntelliSense collapsed at the end of the namespace dropdown box.
    ''' </summary>
    Friend NotInheritable Class NamespaceDoc
        ''' <summary>
        ''' The private constructor keeps this documentation-only class from ever being created.
        ''' </summary>
        Private Sub New()
        End Sub
    End Class

End Namespace

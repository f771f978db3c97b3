Namespace Enums
''' <summary>
''' The Meltania.Enums namespace is used to host enumeration 
''' datatypes.
''' </summary>
NotInheritable Class NamespaceDoc

    ''' <summary>
    ''' Private constructor so this documentation-only class is never instantiated.
    ''' </summary>
    Private Sub New()
    End Sub

End Class

End Namespace

' Holds an uninstantiable marker class with only a private constructor.
Namespace Gameplay
NotInheritable Class NamespaceDoca
    Private Sub New()
    End Sub

End Class
End Namespace

Namespace Gameplay.Players
''' <summary>
''' This is an abstraction of a team around a poker table.
''' In form of a class we hold all references to the important class concerning the game Texas Holdem Pokers and we implement behavior.
''' </summary>
Friend NotInheritable Class NamespaceDoc
    ''' <summary>
    ''' Private constructor, because this class only carries namespace documentation.
    ''' </summary>
    Private Sub New()
    End Sub
End Class
End Namespace

Namespace Gameplay
''' <summary>
''' The Game namespace includes the central gameclass and all elements, which are needed for running the game.
''' It contains gameforms, game objects and a class for calculations.
''' </summary>
''' <remarks></remarks>
Friend NotInheritable Class NamespaceDoc
    ''' <summary>
    ''' Private constructor keeps this documentation-only class from ever being instantiated.
    ''' </summary>
    Private Sub New()
    End Sub
End Class
End Namespace

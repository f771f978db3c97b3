Namespace Gameplay
  ''' <summary>
  ''' To switch between non-designed stackbar with ZedGraph control
  ''' Or designed stackbar with normal picture control
  ''' </summary>
  Public Interface IStackPictureBox

    Sub ZeichneStack(ByVal inStack As Integer)

    ''' <summary>
    ''' Redraws the stack picture
    ''' </summary>
    Sub ReinitStackPicture()

    ''' <summary>
    ''' Releases the control behind this interface, whichever of the two stack bars is in use.
    ''' </summary>
    Sub DisposeMe()
  End Interface
End Namespace

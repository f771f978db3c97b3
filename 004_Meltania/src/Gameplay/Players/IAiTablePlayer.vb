Namespace Gameplay.Players
''' <summary>
''' A seat whose moves an ai decides.
''' </summary>
Friend Interface IAiTablePlayer
    ''' <summary>
    ''' The ai that decides for this seat.
    ''' </summary>
    Property UsedKi As Ais.Ai
End Interface
End Namespace

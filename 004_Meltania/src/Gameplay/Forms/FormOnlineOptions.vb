' Options dialog for online games: it reuses the base options form and removes its second tab page
' when constructed.
Imports Meltania.Gameplay.Players

Namespace Gameplay.Forms
Friend Class FormOnlineOptions
    Inherits FormOptions

    Friend Sub New(ByVal inPlayers As List(Of TablePlayer))
        MyBase.New(inPlayers)

        'AI-depending-scores can not be set here 
        Me.TabControlOptions.Controls.RemoveAt(1)
    End Sub

End Class
End Namespace

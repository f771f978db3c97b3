' Builds the ten seats of an online client table from the connected-player list and finds remote
' players by name. Seat 0 is always the local player: human when UsedAi is Nothing, AI otherwise.
' Seats 1 to 9 take the remaining entries in list order and fall back to filler players. Name
' lookups search only the remote seats that are not offline, and an unknown name is treated as a
' desync.
Imports System.Globalization

Namespace Gameplay.Players
Friend Class ClientPlayersManager
    Inherits PlayersManager

    Friend Sub New(ByVal inConnectedPlayers As IReadOnlyList(Of ConnectedPlayer), ByVal inTableLogic As TableLogic)
        MyBase.New()

        ' The list must contain at least one entry, because seat 0 and every filler's buy-in come
        ' from Item(0).
        If inConnectedPlayers.Item(0).UsedAi Is Nothing Then
            Players.Add(New ClientHumanTablePlayer(inConnectedPlayers.Item(0), 0, inTableLogic))
        Else
            Players.Add(New ClientAiTablePlayer(inConnectedPlayers.Item(0), 0, inTableLogic))
        End If
        For i As Integer = 1 To 9
            ' For example, with 4 connected players, seats 1 to 3 are remote and seats 4 to 9 are
            ' filler players named NamePrefixOfPlayer plus "4" through "9".
            If inConnectedPlayers.Count > i Then
                Players.Add(New ClientRemoteTablePlayer(inConnectedPlayers.Item(i), i, inTableLogic))
            Else
                Players.Add(New OnlineDummyFillPlayer(New ConnectedPlayer(My.Resources.Sprache.NamePrefixOfPlayer & Convert.ToString(i, CultureInfo.InvariantCulture), Nothing, inConnectedPlayers.Item(0).BuyIn, Nothing), i, inTableLogic))
            End If
        Next
        ' The event handlers are attached only after all ten seats exist, so every seat is
        ' included.
        AddHandlers()
    End Sub
    Friend Function GetClientRemoteOnlinePlayerByName(ByVal inName As String) As OnlineTablePlayer
        For Each pl As ClientRemoteTablePlayer In GetClientRemoteOnlinePlayers()
            If pl.NameofPlayer = inName Then Return pl
        Next
        ' If no online remote player has this name, ClientOutOfSynchException is thrown. The
        ' lookup never returns Nothing.
        Throw New Exceptions.ClientOutOfSynchException(String.Format(CultureInfo.InvariantCulture, My.Resources.Sprache.errPlayerNotFound, inName))
    End Function
    Private Iterator Function GetClientRemoteOnlinePlayers() As IEnumerable
        For Each player As TablePlayer In Players
            ' TryCast skips seat 0 and the fillers, and offline remote players are skipped as
            ' well. The iterator runs again on each call, so it reflects the current offline
            ' state.
            Dim reamoteplayer As ClientRemoteTablePlayer = TryCast(player, ClientRemoteTablePlayer)
            If reamoteplayer Is Nothing OrElse reamoteplayer.OfflineState = True Then Continue For
            Yield reamoteplayer
        Next

    End Function
End Class
End Namespace

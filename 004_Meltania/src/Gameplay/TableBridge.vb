' Places the shared cards into the inherited Bridgecards slots and raises events so listeners can
' animate their images, returning one line of log text per step. The three flop cards fill slots 0
' to 2, the turn slot 3 and the river slot 4. ResetAllPics asks listeners to clear every card
' image.
Imports Meltania.Common
Imports Meltania.Enums

Namespace Gameplay
Public NotInheritable Class TableBridge
    Inherits Bridge

    Friend Event FlyInBridgeCardImageEvent(ByVal sender As Object, ByVal e As Gameplay.EventArguments.TwoIntegersImageEventArgs)
    Friend Event ResetAllBridgeCardImagesEvent(ByVal sender As Object, ByVal e As System.EventArgs)

    Friend Sub New()

    End Sub

    ''' <summary>
    ''' inMode separates storing from showing: JustOptical raises the fly-in events but leaves
    ''' Bridgecards unchanged, JustDeal stores the cards silently, and any other mode does both.
    ''' Only the first three entries of inFlopCards are read.
    ''' </summary>
    Friend Function SetBridgeFlop(ByVal inFlopCards As Card(), ByVal inMilliSecsToDelay As Integer, ByVal inMode As FlopMode) As String
        For i = 0 To 2
            If inMode <> FlopMode.JustOptical Then

                Bridgecards(i) = inFlopCards(i)
            End If
            If inMode <> FlopMode.JustDeal Then OnFlyInBridgeCardImage(Me, New Gameplay.EventArguments.TwoIntegersImageEventArgs(i, inMilliSecsToDelay, inFlopCards(i).Image))
        Next

        Return Environment.NewLine & "FLOP: " & inFlopCards(0).Name & " " & inFlopCards(1).Name & " " & inFlopCards(2).Name & Environment.NewLine
    End Function

    ''' <summary>
    ''' The delay is passed on unchanged to listeners in the event arguments, together with slot 3.
    ''' </summary>
    Friend Function SetBridgeTurn(ByVal inTurnCard As Card, ByVal inMilliSecsToDelay As Integer) As String
        Bridgecards(3) = inTurnCard
        OnFlyInBridgeCardImage(Me, New Gameplay.EventArguments.TwoIntegersImageEventArgs(3, inMilliSecsToDelay, inTurnCard.Image))
        Return Environment.NewLine & "TURN: " & inTurnCard.Name & Environment.NewLine
    End Function


    Friend Function SetBridgeRiver(ByVal inRiverCard As Card, ByVal inMilliSecsToDelay As Integer) As String
        Bridgecards(4) = inRiverCard
        OnFlyInBridgeCardImage(Me, New Gameplay.EventArguments.TwoIntegersImageEventArgs(4, inMilliSecsToDelay, inRiverCard.Image))
        Return Environment.NewLine & "RIVER: " & inRiverCard.Name & Environment.NewLine
    End Function


    Friend Sub ResetAllPics()
        OnResetAllBridgeCardImages()
    End Sub

    Private Sub OnFlyInBridgeCardImage(ByVal sender As Object, ByVal e As Gameplay.EventArguments.TwoIntegersImageEventArgs)
        RaiseEvent FlyInBridgeCardImageEvent(sender, e)
    End Sub

    Private Sub OnResetAllBridgeCardImages()
        RaiseEvent ResetAllBridgeCardImagesEvent(Me, New System.EventArgs)
    End Sub

End Class
End Namespace

' Base for table players at a local table, adding manual seat activation and deactivation, card
' display rules and a stack-change dialog on top of TablePlayer. DeactivateForNextHand records a
' request made between hands, and ResetMeForNextHand applies it through ActivateMeOverMenu before
' the shared reset runs. ActivatedManually raises the hand state's player count itself, while
' DeactivatedManually leaves the count to its callers, which lower it first. The stack dialog uses
' the same helpers, so a seat whose stack drops to zero leaves the game unless only one player
' would remain.
Option Explicit On
Option Infer Off

Imports Meltania.Common
Imports Meltania.Gameplay.EventArguments
Imports Meltania.Gameplay.Forms
Imports Meltania.Enums

Namespace Gameplay.Players
    Friend MustInherit Class OfflineTablePlayer
        Inherits TablePlayer

        ''' <summary>
        ''' Pending activation change for the next hand, starting at NoChange; ActivateMeOverMenu
        ''' reads it and does not change it.
        ''' </summary>
        Friend Property DeactivateForNextHand As PlayerActivationMode

        'von tableplayer ueberschrieben
        Protected Sub New(ByVal inName As String, ByVal inStack As Integer, ByVal inSeatNumber As Integer, ByVal inTable As TableLogic)
            MyBase.New(inName, inStack, inSeatNumber, inTable)
            DeactivateForNextHand = PlayerActivationMode.NoChange
        End Sub

        ''' <summary>
        ''' Casts the shared table logic to the offline kind; the cast throws if this player sits at
        ''' another kind of table.
        ''' </summary>
        Protected ReadOnly Property GetOfflineTableLogic As OfflineTableLogic
            Get
                Return CType(TableLogic, OfflineTableLogic)
            End Get
        End Property

        ''' <summary>
        ''' The highlight and any pending activation change are applied before the base reset, so
        ''' the base reset runs on the seat state chosen here.
        ''' </summary>
        Friend Overrides Sub ResetMeForNextHand(ByVal inGameNumber As Integer)
            HighLight(Color.Green)
            ActivateMeOverMenu()
            'allgemein
            MyBase.ResetMeForNextHand(inGameNumber)
        End Sub

        Friend Overrides Sub FlyInPocketCard(ByVal inWhich As Integer, inOpenHandedCheat As Boolean)
            ' Folded and non-playing seats get no card animation; the card face is shown only when
            ' the open-handed option is passed, and the card back is used otherwise.
            If GetStateOfPlayer = StateOfPlayer.Folded Or GetStateOfPlayer = StateOfPlayer.Doesntplay Then
                'do nothing
            Else
                If inOpenHandedCheat Then
                    OnFlyInCardImage(Me, New PlayerTwoIntegersImageEventArgs(SeatNumber, inWhich, 2, GetPocket(inWhich).Image))
                Else
                    OnFlyInCardImage(Me, New PlayerTwoIntegersImageEventArgs(SeatNumber, inWhich, 2, My.Resources.Resources.back))
                End If
            End If
        End Sub

        Friend Overrides Sub ReinitCards()
            ' All-in, folded and non-playing seats keep their current display; seat 0, or any seat
            ' with the open-handed option, has its cards opened, and every other seat shows backs.
            If GetStateOfPlayer = StateOfPlayer.Allin Or GetStateOfPlayer = StateOfPlayer.Folded Or
               GetStateOfPlayer = StateOfPlayer.Doesntplay Then
                'do not forget player in table without cards
            ElseIf GetOfflineTableLogic.FormOfflineOptions.OpenHanded Or SeatNumber = 0 Then
                OpenMyCards(False)
            Else
                ShowBackPlayerCards()
            End If
        End Sub

        'nur buyin dialog handling wichtig
        Friend Sub StackChangedManually(ByVal inToolStripCurrentlyChecked As Boolean)    'wird beim verlassen dialog aufgerufen
            ' The old stack lets the zero-crossing checks below detect transitions, and lets a
            ' refused removal restore the previous value.
            Dim oldShowStack As Integer = Stack
            Dim stackchangeInfo As IFormStackChange = New FormStackChange(Stack, Me)
            If stackchangeInfo.ShowMeAsDialog = DialogResult.OK Then
                Stack = stackchangeInfo.NewStackSize 'active methods
                ' A stack falling from positive to zero while the menu option is checked takes the
                ' seat out. Example: with three counted players the count drops to 2 and the seat
                ' is deactivated; with two it drops to 1, so the stack and count are restored and
                ' a message may be shown.
                If Stack = 0 And oldShowStack > 0 And inToolStripCurrentlyChecked = True Then
                    TableLogic.CurrentHandState.AddToNumberOfPlayers(-1)
                    If TableLogic.CurrentHandState.GetNumberOfPlayers = 1 Then
                        Stack = oldShowStack
                        TableLogic.CurrentHandState.AddToNumberOfPlayers(1)
                        If TableLogic.TableFormOptions.MessageBoxDetail > MessageFrequency.NoMsgBoxes Then
                            Module1.ShowMsgBox(My.Resources.Sprache.strAtLeastTwo, False)
                        End If
                    Else
                        'more than two players left
                        DeactivatedManually()
                        ' If the removed seat held the dealer button, the button passes to the
                        ' next player still in the game, and both seats' dealer images are
                        ' updated.
                        If TableLogic.CurrentHandState.GetDealer Is Me Then
                            'set nextplayer as new dealer, if dealer
                            SetDealerImage(False)
                            TableLogic.CurrentHandState.SetDealer = TableLogic.TablePlayersManager.GetNextPlayer(Me, NextPlayerMode.OnlyInTheGame)
                            TableLogic.CurrentHandState.GetDealer.SetDealerImage(True)
                        End If
                    End If
                End If
                ' A stack rising from zero to positive with the option checked brings the seat
                ' back in, and ActivatedManually raises the player count.
                If oldShowStack = 0 And Stack > 0 And inToolStripCurrentlyChecked = True Then
                    ActivatedManually()
                End If

                ' A zero stack is drawn red and any other stack black, including a stack restored
                ' after a refused removal.
                Select Case Stack
                    Case 0
                        OnSetStackLabelColor(Me, New PlayerColorBooleanEventArgs(SeatNumber, Color.Red, False))
                    Case Else
                        OnSetStackLabelColor(Me, New PlayerColorBooleanEventArgs(SeatNumber, Color.Black, False))
                End Select
                UpdateStackLabel()
            End If
            ' The dialog is disposed whether or not OK was chosen.
            stackchangeInfo.DisposeMe()
        End Sub

        Private Sub ActivateMeOverMenu()
            ' Both branches act only on a nonzero stack; a zero-stack seat is brought back through
            ' the stack dialog instead.
            Select Case DeactivateForNextHand
                Case PlayerActivationMode.ActivateMe
                    'if 0 stack activate by stackform
                    If Stack <> 0 Then ActivatedManually()
                Case PlayerActivationMode.DeactivateMe
                    If Stack <> 0 Then
                        ' The count is lowered here rather than inside DeactivatedManually,
                        ' matching the stack dialog, which lowers it before the same call.
                        TableLogic.CurrentHandState.AddToNumberOfPlayers(-1)
                        DeactivatedManually()
                    End If
            End Select
        End Sub

        ''' <summary>
        ''' Shows the panel, clears the pockets and counts the seat in, then clears what it owes
        ''' before marking it InTheGame.
        ''' </summary>
        Friend Sub ActivatedManually()
            MakePlayersPanelVisible(True)
            SetEmptyPockets()
            TableLogic.CurrentHandState.AddToNumberOfPlayers(1)

            SetOwesPotts = 0
            SetState = StateOfPlayer.InTheGame
        End Sub

        'setzt in oberklasse
        Private Sub DeactivatedManually()
            SetState = StateOfPlayer.Doesntplay
            MakePlayersPanelVisible(False)
            SetEmptyPockets()
        End Sub

    End Class
End Namespace

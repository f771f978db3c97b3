' Server-side online table. The constructor builds the base online table, creates a
' ServerTableLogic from the blinds, stack size, game type and connected players, wires its chat
' and countdown events to the inherited handlers, and installs it as TableLogic. When the game
' type has no human on the server, the first seat label gets the other seats' font and the chat
' input is disabled and greyed. It then binds the raise box to the hero player, adds one tip row
' per AI kind, deactivates seats beyond the connected count and refreshes the headline. UI culture
' changes are routed to the inherited ChangeCulture.
Imports System.Globalization
Imports Meltania.Gameplay.Players

Namespace Gameplay.Forms
Partial Friend Class FormServerTable
    Inherits FormOnlineTable

    Friend Sub New(ByVal inSb As Integer,
                   ByVal inBb As Integer,
                   ByVal inConnectedPlayers As System.Collections.Generic.IReadOnlyList(Of ConnectedPlayer),
                   ByVal inNewStackSize As Integer,
                   ByVal inGameType As GameType)
        ' The base constructor fills the seat labels and creates TxtChatMessage and the countdown
        ' bars, so both exist before the event wiring and the disabling below.
        MyBase.New(inConnectedPlayers)
        InitializeComponent()
        'TableLogic InitializeComponent

        Dim serverLogic As New ServerTableLogic(inSb,
                                                inBb,
                                                inNewStackSize,
                                                inGameType,
                                                inConnectedPlayers)

        'InformUserInterface
        AddHandler serverLogic.AddChatMessageEvent, AddressOf OnAddChatMessage
        AddHandler serverLogic.SetCountDownProgressVisibleEvent, AddressOf OnSetCountDownProgressVisible
        AddHandler serverLogic.SetCountDownProgressValueEvent, AddressOf OnSetCountDownProgressValue

        ' This must be set before ServerTableLogic, OnlineTableLogic or any chat send is used,
        ' since those casts read it.
        Me.TableLogic = serverLogic

        If inGameType.HumanOnServer = False Then
            ' Cloning gives seat 0 its own copy of seat 1's font instead of a shared instance.
            Me.LblOpp0.Font = CType(Me.LblOpp1.Font.Clone(), Font)
            Me.TxtChatMessage.Enabled = Me.TableLogic.GameType.HumanOnServer
            If Me.TableLogic.GameType.HumanOnServer = False Then
                Me.TxtChatMessage.BackColor = Color.Gray
            End If
        End If

        ' Reads the hero through the ServerTableLogic cast of the logic assigned above.
        TxtRaise.Player = Me.ServerTableLogic.ServerPlayersManager.GetHeroPlayer

        'always one table with only one difficulty
        For aiCounter = 1 To Me.TableLogic.AiManager.NumberDifferentAis
            Me.GrdPotBotsTips.Rows.Add()
        Next

        ' Receives the number of connected players, matching the seats labelled with real names in
        ' the base constructor.
        Me.TableLogic.DeactivateDoesNotPlayAtBegin(inConnectedPlayers.Count)
        UpdateHeadline()
    End Sub

    Private ReadOnly Property ServerTableLogic() As ServerTableLogic
        Get
            Return CType(Me.TableLogic, ServerTableLogic)
        End Get
    End Property

    'use ChangeCulture from frmTable
    Private Sub CultureManagerServerTable_UICultureChanged(ByVal newCulture As CultureInfo) Handles CultureManagerServerTable.UICultureChanged
        ' Delegates to the inherited override, which hides or shows cards before the base
        ' retranslation.
        ChangeCulture()
    End Sub
End Class
End Namespace

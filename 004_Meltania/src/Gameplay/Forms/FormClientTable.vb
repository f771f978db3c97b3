' Builds the client side of a table form: the constructor creates a ClientTableLogic, routes its
' chat and countdown events to form handlers, then installs it as the base table logic before
' wiring the raise box and tips grid.
Imports Meltania.Gameplay.Players
Imports System.Globalization

Namespace Gameplay.Forms
Friend Class FormClientTable

#Region "Constructor"
  Friend Sub New(ByVal inSb As Integer, ByVal inBb As Integer, ByVal inConnectedPlayers As IReadOnlyList(Of ConnectedPlayer), ByVal inGameType As GameType)
    MyBase.New(inConnectedPlayers)
    Me.InitializeComponent()

    Dim ClientTableLogic As New ClientTableLogic(inSb, inBb, inGameType, inConnectedPlayers)
    AddHandler ClientTableLogic.AddChatMessageEvent, AddressOf OnAddChatMessage
    AddHandler ClientTableLogic.SetCountDownProgressVisibleEvent, AddressOf OnSetCountDownProgressVisible
    AddHandler ClientTableLogic.SetCountDownProgressValueEvent, AddressOf OnSetCountDownProgressValue

    MyBase.TableLogic = ClientTableLogic
    ' The property casts MyBase.TableLogic, so this only works after the assignment above.
    Me.TxtRaise.Player = Me.ClientTableLogic.GetHeroClientPlayer

    ' Adds one grid row per distinct AI; zero AIs add none.
    For rowNumber As Integer = 1 To MyBase.TableLogic.AiManager.NumberDifferentAis
      Me.GrdPotBotsTips.Rows.Add()
    Next rowNumber

    MyBase.TableLogic.DeactivateDoesNotPlayAtBegin(inConnectedPlayers.Count)

    MyBase.UpdateHeadline()

  End Sub

#End Region

#Region "Properties"
  Private ReadOnly Property ClientTableLogic As ClientTableLogic
    Get
      ' Throws InvalidCastException if the base holds another logic type.
      Return DirectCast(MyBase.TableLogic, ClientTableLogic)
    End Get
  End Property

#End Region

#Region "Change Culture"
  ''' <summary>
  ''' Reapplies localized texts whenever the UI culture changes.
  ''' </summary>
  Private Sub CultureManagerClientTable_UICultureChanged(ByVal newCulture As CultureInfo) Handles CultureManagerClientTable.UICultureChanged
    Me.ChangeCulture()
  End Sub

#End Region

End Class

End Namespace

Namespace Gameplay.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormTable
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormTable))
        Me.LblOpp8Stack = New System.Windows.Forms.Label()
        Me.LblOpp7Stack = New System.Windows.Forms.Label()
        Me.LblOpp8 = New System.Windows.Forms.Label()
        Me.LblOpp7 = New System.Windows.Forms.Label()
        Me.MenuStripMain = New System.Windows.Forms.MenuStrip()
        Me.MeltaNiaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GameInfoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatisticsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LblOpp2Stack = New System.Windows.Forms.Label()
        Me.LblOpp2 = New System.Windows.Forms.Label()
        Me.PnlOpp2 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanelPlayer2 = New System.Windows.Forms.TableLayoutPanel()
        Me.PctDeal2 = New System.Windows.Forms.PictureBox()
        Me.PnlOpp7 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanelPlayer7 = New System.Windows.Forms.TableLayoutPanel()
        Me.PctDeal7 = New System.Windows.Forms.PictureBox()
        Me.PnlOpp8 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanelPlayer8 = New System.Windows.Forms.TableLayoutPanel()
        Me.PctDeal8 = New System.Windows.Forms.PictureBox()
        Me.TableLayoutButtonsAndSlider = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanelButtons = New System.Windows.Forms.TableLayoutPanel()
        Me.BtnRaise = New System.Windows.Forms.Button()
        Me.BtnCall = New System.Windows.Forms.Button()
        Me.BtnFold = New System.Windows.Forms.Button()
        Me.PnlRaiseSlider = New System.Windows.Forms.Panel()
        Me.BtnHalfPotSize = New System.Windows.Forms.Button()
        Me.BtnPotSize = New System.Windows.Forms.Button()
        Me.LblMin = New System.Windows.Forms.Label()
        Me.LblMax = New System.Windows.Forms.Label()
        Me.TrkRaise = New System.Windows.Forms.TrackBar()
        Me.GrpCurrentAction = New System.Windows.Forms.GroupBox()
        Me.TxtLog = New System.Windows.Forms.RichTextBox()
        Me.TableLayoutPanelRightPlayers = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanelLeftPlayers = New System.Windows.Forms.TableLayoutPanel()
        Me.PnlOpp3 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanelPlayer3 = New System.Windows.Forms.TableLayoutPanel()
        Me.PctDeal3 = New System.Windows.Forms.PictureBox()
        Me.LblOpp3Stack = New System.Windows.Forms.Label()
        Me.LblOpp3 = New System.Windows.Forms.Label()
        Me.TableLayoutPanelAll = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanelTopPlayers = New System.Windows.Forms.TableLayoutPanel()
        Me.PnlOpp6 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanelPlayer6 = New System.Windows.Forms.TableLayoutPanel()
        Me.LblOpp6 = New System.Windows.Forms.Label()
        Me.LblOpp6Stack = New System.Windows.Forms.Label()
        Me.PctDeal6 = New System.Windows.Forms.PictureBox()
        Me.PnlOpp5 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanelPlayer5 = New System.Windows.Forms.TableLayoutPanel()
        Me.LblOpp5Stack = New System.Windows.Forms.Label()
        Me.LblOpp5 = New System.Windows.Forms.Label()
        Me.PctDeal5 = New System.Windows.Forms.PictureBox()
        Me.PnlOpp4 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanelPlayer4 = New System.Windows.Forms.TableLayoutPanel()
        Me.PctDeal4 = New System.Windows.Forms.PictureBox()
        Me.LblOpp4Stack = New System.Windows.Forms.Label()
        Me.LblOpp4 = New System.Windows.Forms.Label()
        Me.TableLayoutPanelBridge = New System.Windows.Forms.TableLayoutPanel()
        Me.GrpPotSize = New System.Windows.Forms.GroupBox()
        Me.LblCurrPottSize = New System.Windows.Forms.Label()
        Me.GrpRiver = New System.Windows.Forms.GroupBox()
        Me.TableLayoutRiverCard = New System.Windows.Forms.TableLayoutPanel()
        Me.GrpFlop = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanelFlopCards = New System.Windows.Forms.TableLayoutPanel()
        Me.GrpTurn = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanelTurnCard = New System.Windows.Forms.TableLayoutPanel()
        Me.BtnStartAgain = New System.Windows.Forms.Button()
        Me.BtnStart = New System.Windows.Forms.Button()
        Me.TxtMessageAfterHand = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanelBottomPlayers = New System.Windows.Forms.TableLayoutPanel()
        Me.PnlOpp1 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanelPlayer1 = New System.Windows.Forms.TableLayoutPanel()
        Me.LblOpp1Stack = New System.Windows.Forms.Label()
        Me.PctDeal1 = New System.Windows.Forms.PictureBox()
        Me.LblOpp1 = New System.Windows.Forms.Label()
        Me.PnlOpp0 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanelPlayerYou = New System.Windows.Forms.TableLayoutPanel()
        Me.PctDeal0 = New System.Windows.Forms.PictureBox()
        Me.LblOpp0Stack = New System.Windows.Forms.Label()
        Me.LblOpp0 = New System.Windows.Forms.Label()
        Me.PnlOpp9 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanelPlayer9 = New System.Windows.Forms.TableLayoutPanel()
        Me.PctDeal9 = New System.Windows.Forms.PictureBox()
        Me.LblOpp9Stack = New System.Windows.Forms.Label()
        Me.LblOpp9 = New System.Windows.Forms.Label()
        Me.TableLayoutPanelDetailBox = New System.Windows.Forms.TableLayoutPanel()
        Me.ToolTipAll = New System.Windows.Forms.ToolTip(Me.components)
        Me.PctWoodFrame = New System.Windows.Forms.PictureBox()
        Me.MenuStripMain.SuspendLayout()
        Me.PnlOpp2.SuspendLayout()
        CType(Me.PctDeal2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlOpp7.SuspendLayout()
        CType(Me.PctDeal7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlOpp8.SuspendLayout()
        CType(Me.PctDeal8, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutButtonsAndSlider.SuspendLayout()
        Me.TableLayoutPanelButtons.SuspendLayout()
        Me.PnlRaiseSlider.SuspendLayout()
        CType(Me.TrkRaise, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpCurrentAction.SuspendLayout()
        Me.TableLayoutPanelRightPlayers.SuspendLayout()
        Me.TableLayoutPanelLeftPlayers.SuspendLayout()
        Me.PnlOpp3.SuspendLayout()
        CType(Me.PctDeal3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanelAll.SuspendLayout()
        Me.TableLayoutPanelTopPlayers.SuspendLayout()
        Me.PnlOpp6.SuspendLayout()
        CType(Me.PctDeal6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlOpp5.SuspendLayout()
        CType(Me.PctDeal5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlOpp4.SuspendLayout()
        CType(Me.PctDeal4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanelBridge.SuspendLayout()
        Me.GrpPotSize.SuspendLayout()
        Me.GrpRiver.SuspendLayout()
        Me.GrpFlop.SuspendLayout()
        Me.GrpTurn.SuspendLayout()
        Me.TableLayoutPanelBottomPlayers.SuspendLayout()
        Me.PnlOpp1.SuspendLayout()
        CType(Me.PctDeal1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlOpp0.SuspendLayout()
        CType(Me.PctDeal0, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlOpp9.SuspendLayout()
        CType(Me.PctDeal9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PctWoodFrame, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LblOpp8Stack
        '
        resources.ApplyResources(Me.LblOpp8Stack, "LblOpp8Stack")
        Me.LblOpp8Stack.Name = "LblOpp8Stack"
        '
        'LblOpp7Stack
        '
        resources.ApplyResources(Me.LblOpp7Stack, "LblOpp7Stack")
        Me.LblOpp7Stack.Name = "LblOpp7Stack"
        '
        'LblOpp8
        '
        resources.ApplyResources(Me.LblOpp8, "LblOpp8")
        Me.LblOpp8.Name = "LblOpp8"
        '
        'LblOpp7
        '
        resources.ApplyResources(Me.LblOpp7, "LblOpp7")
        Me.LblOpp7.Name = "LblOpp7"
        '
        'MenuStripMain
        '
        Me.MenuStripMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MeltaNiaToolStripMenuItem, Me.GameInfoToolStripMenuItem, Me.StatisticsToolStripMenuItem, Me.HelpToolStripMenuItem})
        resources.ApplyResources(Me.MenuStripMain, "MenuStripMain")
        Me.MenuStripMain.Name = "MenuStripMain"
        '
        'MeltaNiaToolStripMenuItem
        '
        Me.MeltaNiaToolStripMenuItem.Name = "MeltaNiaToolStripMenuItem"
        resources.ApplyResources(Me.MeltaNiaToolStripMenuItem, "MeltaNiaToolStripMenuItem")
        '
        'GameInfoToolStripMenuItem
        '
        Me.GameInfoToolStripMenuItem.Name = "GameInfoToolStripMenuItem"
        resources.ApplyResources(Me.GameInfoToolStripMenuItem, "GameInfoToolStripMenuItem")
        '
        'StatisticsToolStripMenuItem
        '
        Me.StatisticsToolStripMenuItem.Name = "StatisticsToolStripMenuItem"
        resources.ApplyResources(Me.StatisticsToolStripMenuItem, "StatisticsToolStripMenuItem")
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        resources.ApplyResources(Me.HelpToolStripMenuItem, "HelpToolStripMenuItem")
        '
        'LblOpp2Stack
        '
        resources.ApplyResources(Me.LblOpp2Stack, "LblOpp2Stack")
        Me.LblOpp2Stack.Name = "LblOpp2Stack"
        '
        'LblOpp2
        '
        resources.ApplyResources(Me.LblOpp2, "LblOpp2")
        Me.LblOpp2.ForeColor = System.Drawing.Color.Black
        Me.LblOpp2.Name = "LblOpp2"
        '
        'PnlOpp2
        '
        Me.PnlOpp2.BackColor = System.Drawing.Color.Green
        Me.PnlOpp2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PnlOpp2.Controls.Add(Me.TableLayoutPanelPlayer2)
        Me.PnlOpp2.Controls.Add(Me.LblOpp2)
        Me.PnlOpp2.Controls.Add(Me.PctDeal2)
        Me.PnlOpp2.Controls.Add(Me.LblOpp2Stack)
        resources.ApplyResources(Me.PnlOpp2, "PnlOpp2")
        Me.PnlOpp2.Name = "PnlOpp2"
        '
        'TableLayoutPanelPlayer2
        '
        resources.ApplyResources(Me.TableLayoutPanelPlayer2, "TableLayoutPanelPlayer2")
        Me.TableLayoutPanelPlayer2.Name = "TableLayoutPanelPlayer2"
        '
        'PctDeal2
        '
        resources.ApplyResources(Me.PctDeal2, "PctDeal2")
        Me.PctDeal2.Name = "PctDeal2"
        Me.PctDeal2.TabStop = False
        '
        'PnlOpp7
        '
        Me.PnlOpp7.BackColor = System.Drawing.Color.Green
        Me.PnlOpp7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PnlOpp7.Controls.Add(Me.TableLayoutPanelPlayer7)
        Me.PnlOpp7.Controls.Add(Me.LblOpp7Stack)
        Me.PnlOpp7.Controls.Add(Me.LblOpp7)
        Me.PnlOpp7.Controls.Add(Me.PctDeal7)
        resources.ApplyResources(Me.PnlOpp7, "PnlOpp7")
        Me.PnlOpp7.Name = "PnlOpp7"
        '
        'TableLayoutPanelPlayer7
        '
        resources.ApplyResources(Me.TableLayoutPanelPlayer7, "TableLayoutPanelPlayer7")
        Me.TableLayoutPanelPlayer7.Name = "TableLayoutPanelPlayer7"
        '
        'PctDeal7
        '
        resources.ApplyResources(Me.PctDeal7, "PctDeal7")
        Me.PctDeal7.Name = "PctDeal7"
        Me.PctDeal7.TabStop = False
        '
        'PnlOpp8
        '
        Me.PnlOpp8.BackColor = System.Drawing.Color.Green
        Me.PnlOpp8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PnlOpp8.Controls.Add(Me.TableLayoutPanelPlayer8)
        Me.PnlOpp8.Controls.Add(Me.PctDeal8)
        Me.PnlOpp8.Controls.Add(Me.LblOpp8)
        Me.PnlOpp8.Controls.Add(Me.LblOpp8Stack)
        resources.ApplyResources(Me.PnlOpp8, "PnlOpp8")
        Me.PnlOpp8.Name = "PnlOpp8"
        '
        'TableLayoutPanelPlayer8
        '
        resources.ApplyResources(Me.TableLayoutPanelPlayer8, "TableLayoutPanelPlayer8")
        Me.TableLayoutPanelPlayer8.Name = "TableLayoutPanelPlayer8"
        '
        'PctDeal8
        '
        resources.ApplyResources(Me.PctDeal8, "PctDeal8")
        Me.PctDeal8.Name = "PctDeal8"
        Me.PctDeal8.TabStop = False
        '
        'TableLayoutButtonsAndSlider
        '
        Me.TableLayoutButtonsAndSlider.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.TableLayoutButtonsAndSlider, "TableLayoutButtonsAndSlider")
        Me.TableLayoutPanelAll.SetColumnSpan(Me.TableLayoutButtonsAndSlider, 5)
        Me.TableLayoutButtonsAndSlider.Controls.Add(Me.TableLayoutPanelButtons, 0, 0)
        Me.TableLayoutButtonsAndSlider.Controls.Add(Me.PnlRaiseSlider, 1, 0)
        Me.TableLayoutButtonsAndSlider.Name = "TableLayoutButtonsAndSlider"
        '
        'TableLayoutPanelButtons
        '
        resources.ApplyResources(Me.TableLayoutPanelButtons, "TableLayoutPanelButtons")
        Me.TableLayoutPanelButtons.Controls.Add(Me.BtnRaise, 2, 0)
        Me.TableLayoutPanelButtons.Controls.Add(Me.BtnCall, 1, 0)
        Me.TableLayoutPanelButtons.Controls.Add(Me.BtnFold, 0, 0)
        Me.TableLayoutPanelButtons.Name = "TableLayoutPanelButtons"
        '
        'BtnRaise
        '
        Me.BtnRaise.BackColor = System.Drawing.Color.Chartreuse
        resources.ApplyResources(Me.BtnRaise, "BtnRaise")
        Me.BtnRaise.Name = "BtnRaise"
        Me.BtnRaise.UseVisualStyleBackColor = False
        '
        'BtnCall
        '
        Me.BtnCall.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        resources.ApplyResources(Me.BtnCall, "BtnCall")
        Me.BtnCall.Name = "BtnCall"
        Me.BtnCall.UseVisualStyleBackColor = False
        '
        'BtnFold
        '
        Me.BtnFold.BackColor = System.Drawing.Color.Red
        resources.ApplyResources(Me.BtnFold, "BtnFold")
        Me.BtnFold.Name = "BtnFold"
        Me.BtnFold.UseVisualStyleBackColor = False
        '
        'PnlRaiseSlider
        '
        resources.ApplyResources(Me.PnlRaiseSlider, "PnlRaiseSlider")
        Me.PnlRaiseSlider.BackColor = System.Drawing.Color.Green
        Me.PnlRaiseSlider.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PnlRaiseSlider.Controls.Add(Me.BtnHalfPotSize)
        Me.PnlRaiseSlider.Controls.Add(Me.BtnPotSize)
        Me.PnlRaiseSlider.Controls.Add(Me.LblMin)
        Me.PnlRaiseSlider.Controls.Add(Me.LblMax)
        Me.PnlRaiseSlider.Controls.Add(Me.TrkRaise)
        Me.PnlRaiseSlider.Name = "PnlRaiseSlider"
        '
        'BtnHalfPotSize
        '
        resources.ApplyResources(Me.BtnHalfPotSize, "BtnHalfPotSize")
        Me.BtnHalfPotSize.BackColor = System.Drawing.SystemColors.Control
        Me.BtnHalfPotSize.Name = "BtnHalfPotSize"
        Me.BtnHalfPotSize.UseVisualStyleBackColor = False
        '
        'BtnPotSize
        '
        resources.ApplyResources(Me.BtnPotSize, "BtnPotSize")
        Me.BtnPotSize.BackColor = System.Drawing.SystemColors.Control
        Me.BtnPotSize.Name = "BtnPotSize"
        Me.BtnPotSize.UseVisualStyleBackColor = False
        '
        'LblMin
        '
        resources.ApplyResources(Me.LblMin, "LblMin")
        Me.LblMin.Name = "LblMin"
        '
        'LblMax
        '
        resources.ApplyResources(Me.LblMax, "LblMax")
        Me.LblMax.Name = "LblMax"
        '
        'TrkRaise
        '
        resources.ApplyResources(Me.TrkRaise, "TrkRaise")
        Me.TrkRaise.Name = "TrkRaise"
        Me.TrkRaise.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'GrpCurrentAction
        '
        Me.GrpCurrentAction.BackColor = System.Drawing.Color.Transparent
        Me.GrpCurrentAction.Controls.Add(Me.TxtLog)
        resources.ApplyResources(Me.GrpCurrentAction, "GrpCurrentAction")
        Me.GrpCurrentAction.ForeColor = System.Drawing.Color.Chartreuse
        Me.GrpCurrentAction.Name = "GrpCurrentAction"
        Me.GrpCurrentAction.TabStop = False
        '
        'TxtLog
        '
        Me.TxtLog.BackColor = System.Drawing.Color.LightGray
        Me.TxtLog.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.TxtLog, "TxtLog")
        Me.TxtLog.Name = "TxtLog"
        Me.TxtLog.ReadOnly = True
        Me.TxtLog.TabStop = False
        '
        'TableLayoutPanelRightPlayers
        '
        Me.TableLayoutPanelRightPlayers.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.TableLayoutPanelRightPlayers, "TableLayoutPanelRightPlayers")
        Me.TableLayoutPanelRightPlayers.Controls.Add(Me.PnlOpp7, 1, 0)
        Me.TableLayoutPanelRightPlayers.Controls.Add(Me.PnlOpp8, 1, 1)
        Me.TableLayoutPanelRightPlayers.Name = "TableLayoutPanelRightPlayers"
        Me.TableLayoutPanelAll.SetRowSpan(Me.TableLayoutPanelRightPlayers, 3)
        '
        'TableLayoutPanelLeftPlayers
        '
        Me.TableLayoutPanelLeftPlayers.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.TableLayoutPanelLeftPlayers, "TableLayoutPanelLeftPlayers")
        Me.TableLayoutPanelLeftPlayers.Controls.Add(Me.PnlOpp3, 0, 0)
        Me.TableLayoutPanelLeftPlayers.Controls.Add(Me.PnlOpp2, 0, 1)
        Me.TableLayoutPanelLeftPlayers.Name = "TableLayoutPanelLeftPlayers"
        Me.TableLayoutPanelAll.SetRowSpan(Me.TableLayoutPanelLeftPlayers, 3)
        '
        'PnlOpp3
        '
        Me.PnlOpp3.BackColor = System.Drawing.Color.Green
        Me.PnlOpp3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PnlOpp3.Controls.Add(Me.TableLayoutPanelPlayer3)
        Me.PnlOpp3.Controls.Add(Me.PctDeal3)
        Me.PnlOpp3.Controls.Add(Me.LblOpp3Stack)
        Me.PnlOpp3.Controls.Add(Me.LblOpp3)
        resources.ApplyResources(Me.PnlOpp3, "PnlOpp3")
        Me.PnlOpp3.Name = "PnlOpp3"
        '
        'TableLayoutPanelPlayer3
        '
        resources.ApplyResources(Me.TableLayoutPanelPlayer3, "TableLayoutPanelPlayer3")
        Me.TableLayoutPanelPlayer3.Name = "TableLayoutPanelPlayer3"
        '
        'PctDeal3
        '
        resources.ApplyResources(Me.PctDeal3, "PctDeal3")
        Me.PctDeal3.Name = "PctDeal3"
        Me.PctDeal3.TabStop = False
        '
        'LblOpp3Stack
        '
        resources.ApplyResources(Me.LblOpp3Stack, "LblOpp3Stack")
        Me.LblOpp3Stack.Name = "LblOpp3Stack"
        '
        'LblOpp3
        '
        resources.ApplyResources(Me.LblOpp3, "LblOpp3")
        Me.LblOpp3.ForeColor = System.Drawing.Color.Black
        Me.LblOpp3.Name = "LblOpp3"
        '
        'TableLayoutPanelAll
        '
        resources.ApplyResources(Me.TableLayoutPanelAll, "TableLayoutPanelAll")
        Me.TableLayoutPanelAll.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanelAll.Controls.Add(Me.TableLayoutPanelTopPlayers, 1, 0)
        Me.TableLayoutPanelAll.Controls.Add(Me.TableLayoutPanelRightPlayers, 6, 1)
        Me.TableLayoutPanelAll.Controls.Add(Me.TableLayoutButtonsAndSlider, 1, 2)
        Me.TableLayoutPanelAll.Controls.Add(Me.TableLayoutPanelLeftPlayers, 0, 1)
        Me.TableLayoutPanelAll.Controls.Add(Me.GrpCurrentAction, 0, 0)
        Me.TableLayoutPanelAll.Controls.Add(Me.TableLayoutPanelBridge, 1, 1)
        Me.TableLayoutPanelAll.Controls.Add(Me.TableLayoutPanelBottomPlayers, 1, 3)
        Me.TableLayoutPanelAll.Controls.Add(Me.TableLayoutPanelDetailBox, 6, 0)
        Me.TableLayoutPanelAll.Name = "TableLayoutPanelAll"
        '
        'TableLayoutPanelTopPlayers
        '
        Me.TableLayoutPanelTopPlayers.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.TableLayoutPanelTopPlayers, "TableLayoutPanelTopPlayers")
        Me.TableLayoutPanelAll.SetColumnSpan(Me.TableLayoutPanelTopPlayers, 5)
        Me.TableLayoutPanelTopPlayers.Controls.Add(Me.PnlOpp6, 2, 0)
        Me.TableLayoutPanelTopPlayers.Controls.Add(Me.PnlOpp5, 1, 0)
        Me.TableLayoutPanelTopPlayers.Controls.Add(Me.PnlOpp4, 0, 0)
        Me.TableLayoutPanelTopPlayers.Name = "TableLayoutPanelTopPlayers"
        '
        'PnlOpp6
        '
        Me.PnlOpp6.BackColor = System.Drawing.Color.Green
        Me.PnlOpp6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PnlOpp6.CausesValidation = False
        Me.PnlOpp6.Controls.Add(Me.TableLayoutPanelPlayer6)
        Me.PnlOpp6.Controls.Add(Me.LblOpp6)
        Me.PnlOpp6.Controls.Add(Me.LblOpp6Stack)
        Me.PnlOpp6.Controls.Add(Me.PctDeal6)
        resources.ApplyResources(Me.PnlOpp6, "PnlOpp6")
        Me.PnlOpp6.Name = "PnlOpp6"
        '
        'TableLayoutPanelPlayer6
        '
        resources.ApplyResources(Me.TableLayoutPanelPlayer6, "TableLayoutPanelPlayer6")
        Me.TableLayoutPanelPlayer6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TableLayoutPanelPlayer6.Name = "TableLayoutPanelPlayer6"
        '
        'LblOpp6
        '
        resources.ApplyResources(Me.LblOpp6, "LblOpp6")
        Me.LblOpp6.Name = "LblOpp6"
        '
        'LblOpp6Stack
        '
        resources.ApplyResources(Me.LblOpp6Stack, "LblOpp6Stack")
        Me.LblOpp6Stack.Name = "LblOpp6Stack"
        '
        'PctDeal6
        '
        resources.ApplyResources(Me.PctDeal6, "PctDeal6")
        Me.PctDeal6.BackColor = System.Drawing.Color.Green
        Me.PctDeal6.Name = "PctDeal6"
        Me.PctDeal6.TabStop = False
        '
        'PnlOpp5
        '
        Me.PnlOpp5.BackColor = System.Drawing.Color.Green
        Me.PnlOpp5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PnlOpp5.Controls.Add(Me.TableLayoutPanelPlayer5)
        Me.PnlOpp5.Controls.Add(Me.LblOpp5Stack)
        Me.PnlOpp5.Controls.Add(Me.LblOpp5)
        Me.PnlOpp5.Controls.Add(Me.PctDeal5)
        resources.ApplyResources(Me.PnlOpp5, "PnlOpp5")
        Me.PnlOpp5.Name = "PnlOpp5"
        '
        'TableLayoutPanelPlayer5
        '
        resources.ApplyResources(Me.TableLayoutPanelPlayer5, "TableLayoutPanelPlayer5")
        Me.TableLayoutPanelPlayer5.Name = "TableLayoutPanelPlayer5"
        '
        'LblOpp5Stack
        '
        resources.ApplyResources(Me.LblOpp5Stack, "LblOpp5Stack")
        Me.LblOpp5Stack.Name = "LblOpp5Stack"
        '
        'LblOpp5
        '
        resources.ApplyResources(Me.LblOpp5, "LblOpp5")
        Me.LblOpp5.Name = "LblOpp5"
        '
        'PctDeal5
        '
        resources.ApplyResources(Me.PctDeal5, "PctDeal5")
        Me.PctDeal5.Name = "PctDeal5"
        Me.PctDeal5.TabStop = False
        '
        'PnlOpp4
        '
        Me.PnlOpp4.BackColor = System.Drawing.Color.Green
        Me.PnlOpp4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PnlOpp4.Controls.Add(Me.TableLayoutPanelPlayer4)
        Me.PnlOpp4.Controls.Add(Me.PctDeal4)
        Me.PnlOpp4.Controls.Add(Me.LblOpp4Stack)
        Me.PnlOpp4.Controls.Add(Me.LblOpp4)
        resources.ApplyResources(Me.PnlOpp4, "PnlOpp4")
        Me.PnlOpp4.Name = "PnlOpp4"
        '
        'TableLayoutPanelPlayer4
        '
        resources.ApplyResources(Me.TableLayoutPanelPlayer4, "TableLayoutPanelPlayer4")
        Me.TableLayoutPanelPlayer4.Name = "TableLayoutPanelPlayer4"
        '
        'PctDeal4
        '
        resources.ApplyResources(Me.PctDeal4, "PctDeal4")
        Me.PctDeal4.Name = "PctDeal4"
        Me.PctDeal4.TabStop = False
        '
        'LblOpp4Stack
        '
        resources.ApplyResources(Me.LblOpp4Stack, "LblOpp4Stack")
        Me.LblOpp4Stack.Name = "LblOpp4Stack"
        '
        'LblOpp4
        '
        resources.ApplyResources(Me.LblOpp4, "LblOpp4")
        Me.LblOpp4.Name = "LblOpp4"
        '
        'TableLayoutPanelBridge
        '
        Me.TableLayoutPanelBridge.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.TableLayoutPanelBridge, "TableLayoutPanelBridge")
        Me.TableLayoutPanelAll.SetColumnSpan(Me.TableLayoutPanelBridge, 5)
        Me.TableLayoutPanelBridge.Controls.Add(Me.GrpPotSize, 0, 0)
        Me.TableLayoutPanelBridge.Controls.Add(Me.GrpRiver, 4, 1)
        Me.TableLayoutPanelBridge.Controls.Add(Me.GrpFlop, 0, 1)
        Me.TableLayoutPanelBridge.Controls.Add(Me.GrpTurn, 3, 1)
        Me.TableLayoutPanelBridge.Controls.Add(Me.BtnStartAgain, 5, 1)
        Me.TableLayoutPanelBridge.Controls.Add(Me.BtnStart, 5, 2)
        Me.TableLayoutPanelBridge.Controls.Add(Me.TxtMessageAfterHand, 1, 0)
        Me.TableLayoutPanelBridge.Name = "TableLayoutPanelBridge"
        '
        'GrpPotSize
        '
        Me.GrpPotSize.BackColor = System.Drawing.Color.Transparent
        Me.GrpPotSize.Controls.Add(Me.LblCurrPottSize)
        resources.ApplyResources(Me.GrpPotSize, "GrpPotSize")
        Me.GrpPotSize.ForeColor = System.Drawing.Color.Chartreuse
        Me.GrpPotSize.Name = "GrpPotSize"
        Me.GrpPotSize.TabStop = False
        '
        'LblCurrPottSize
        '
        resources.ApplyResources(Me.LblCurrPottSize, "LblCurrPottSize")
        Me.LblCurrPottSize.Name = "LblCurrPottSize"
        '
        'GrpRiver
        '
        Me.GrpRiver.BackColor = System.Drawing.Color.Transparent
        Me.GrpRiver.Controls.Add(Me.TableLayoutRiverCard)
        resources.ApplyResources(Me.GrpRiver, "GrpRiver")
        Me.GrpRiver.ForeColor = System.Drawing.Color.Chartreuse
        Me.GrpRiver.Name = "GrpRiver"
        Me.TableLayoutPanelBridge.SetRowSpan(Me.GrpRiver, 2)
        Me.GrpRiver.TabStop = False
        '
        'TableLayoutRiverCard
        '
        resources.ApplyResources(Me.TableLayoutRiverCard, "TableLayoutRiverCard")
        Me.TableLayoutRiverCard.Name = "TableLayoutRiverCard"
        '
        'GrpFlop
        '
        Me.GrpFlop.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanelBridge.SetColumnSpan(Me.GrpFlop, 3)
        Me.GrpFlop.Controls.Add(Me.TableLayoutPanelFlopCards)
        resources.ApplyResources(Me.GrpFlop, "GrpFlop")
        Me.GrpFlop.ForeColor = System.Drawing.Color.Chartreuse
        Me.GrpFlop.Name = "GrpFlop"
        Me.TableLayoutPanelBridge.SetRowSpan(Me.GrpFlop, 2)
        Me.GrpFlop.TabStop = False
        '
        'TableLayoutPanelFlopCards
        '
        resources.ApplyResources(Me.TableLayoutPanelFlopCards, "TableLayoutPanelFlopCards")
        Me.TableLayoutPanelFlopCards.Name = "TableLayoutPanelFlopCards"
        '
        'GrpTurn
        '
        Me.GrpTurn.BackColor = System.Drawing.Color.Transparent
        Me.GrpTurn.Controls.Add(Me.TableLayoutPanelTurnCard)
        resources.ApplyResources(Me.GrpTurn, "GrpTurn")
        Me.GrpTurn.ForeColor = System.Drawing.Color.Chartreuse
        Me.GrpTurn.Name = "GrpTurn"
        Me.TableLayoutPanelBridge.SetRowSpan(Me.GrpTurn, 2)
        Me.GrpTurn.TabStop = False
        '
        'TableLayoutPanelTurnCard
        '
        resources.ApplyResources(Me.TableLayoutPanelTurnCard, "TableLayoutPanelTurnCard")
        Me.TableLayoutPanelTurnCard.Name = "TableLayoutPanelTurnCard"
        '
        'BtnStartAgain
        '
        Me.BtnStartAgain.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.BtnStartAgain, "BtnStartAgain")
        Me.BtnStartAgain.Name = "BtnStartAgain"
        Me.BtnStartAgain.UseVisualStyleBackColor = False
        '
        'BtnStart
        '
        Me.BtnStart.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.BtnStart, "BtnStart")
        Me.BtnStart.Name = "BtnStart"
        Me.BtnStart.UseVisualStyleBackColor = False
        '
        'TxtMessageAfterHand
        '
        Me.TxtMessageAfterHand.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.TxtMessageAfterHand.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TableLayoutPanelBridge.SetColumnSpan(Me.TxtMessageAfterHand, 5)
        resources.ApplyResources(Me.TxtMessageAfterHand, "TxtMessageAfterHand")
        Me.TxtMessageAfterHand.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TxtMessageAfterHand.Name = "TxtMessageAfterHand"
        Me.TxtMessageAfterHand.ReadOnly = True
        '
        'TableLayoutPanelBottomPlayers
        '
        Me.TableLayoutPanelBottomPlayers.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.TableLayoutPanelBottomPlayers, "TableLayoutPanelBottomPlayers")
        Me.TableLayoutPanelAll.SetColumnSpan(Me.TableLayoutPanelBottomPlayers, 5)
        Me.TableLayoutPanelBottomPlayers.Controls.Add(Me.PnlOpp1, 0, 1)
        Me.TableLayoutPanelBottomPlayers.Controls.Add(Me.PnlOpp0, 1, 1)
        Me.TableLayoutPanelBottomPlayers.Controls.Add(Me.PnlOpp9, 2, 1)
        Me.TableLayoutPanelBottomPlayers.Name = "TableLayoutPanelBottomPlayers"
        Me.TableLayoutPanelAll.SetRowSpan(Me.TableLayoutPanelBottomPlayers, 2)
        '
        'PnlOpp1
        '
        Me.PnlOpp1.BackColor = System.Drawing.Color.Green
        Me.PnlOpp1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PnlOpp1.Controls.Add(Me.TableLayoutPanelPlayer1)
        Me.PnlOpp1.Controls.Add(Me.LblOpp1Stack)
        Me.PnlOpp1.Controls.Add(Me.PctDeal1)
        Me.PnlOpp1.Controls.Add(Me.LblOpp1)
        resources.ApplyResources(Me.PnlOpp1, "PnlOpp1")
        Me.PnlOpp1.Name = "PnlOpp1"
        '
        'TableLayoutPanelPlayer1
        '
        resources.ApplyResources(Me.TableLayoutPanelPlayer1, "TableLayoutPanelPlayer1")
        Me.TableLayoutPanelPlayer1.Name = "TableLayoutPanelPlayer1"
        '
        'LblOpp1Stack
        '
        resources.ApplyResources(Me.LblOpp1Stack, "LblOpp1Stack")
        Me.LblOpp1Stack.Name = "LblOpp1Stack"
        '
        'PctDeal1
        '
        resources.ApplyResources(Me.PctDeal1, "PctDeal1")
        Me.PctDeal1.Name = "PctDeal1"
        Me.PctDeal1.TabStop = False
        '
        'LblOpp1
        '
        resources.ApplyResources(Me.LblOpp1, "LblOpp1")
        Me.LblOpp1.ForeColor = System.Drawing.Color.Black
        Me.LblOpp1.Name = "LblOpp1"
        '
        'PnlOpp0
        '
        Me.PnlOpp0.BackColor = System.Drawing.Color.Green
        Me.PnlOpp0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PnlOpp0.Controls.Add(Me.TableLayoutPanelPlayerYou)
        Me.PnlOpp0.Controls.Add(Me.PctDeal0)
        Me.PnlOpp0.Controls.Add(Me.LblOpp0Stack)
        Me.PnlOpp0.Controls.Add(Me.LblOpp0)
        resources.ApplyResources(Me.PnlOpp0, "PnlOpp0")
        Me.PnlOpp0.Name = "PnlOpp0"
        '
        'TableLayoutPanelPlayerYou
        '
        resources.ApplyResources(Me.TableLayoutPanelPlayerYou, "TableLayoutPanelPlayerYou")
        Me.TableLayoutPanelPlayerYou.Name = "TableLayoutPanelPlayerYou"
        '
        'PctDeal0
        '
        resources.ApplyResources(Me.PctDeal0, "PctDeal0")
        Me.PctDeal0.Name = "PctDeal0"
        Me.PctDeal0.TabStop = False
        '
        'LblOpp0Stack
        '
        resources.ApplyResources(Me.LblOpp0Stack, "LblOpp0Stack")
        Me.LblOpp0Stack.BackColor = System.Drawing.Color.Green
        Me.LblOpp0Stack.ForeColor = System.Drawing.Color.Black
        Me.LblOpp0Stack.Name = "LblOpp0Stack"
        '
        'LblOpp0
        '
        Me.LblOpp0.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        resources.ApplyResources(Me.LblOpp0, "LblOpp0")
        Me.LblOpp0.BackColor = System.Drawing.Color.Green
        Me.LblOpp0.ForeColor = System.Drawing.Color.Black
        Me.LblOpp0.Name = "LblOpp0"
        '
        'PnlOpp9
        '
        Me.PnlOpp9.BackColor = System.Drawing.Color.Green
        Me.PnlOpp9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PnlOpp9.Controls.Add(Me.TableLayoutPanelPlayer9)
        Me.PnlOpp9.Controls.Add(Me.PctDeal9)
        Me.PnlOpp9.Controls.Add(Me.LblOpp9Stack)
        Me.PnlOpp9.Controls.Add(Me.LblOpp9)
        resources.ApplyResources(Me.PnlOpp9, "PnlOpp9")
        Me.PnlOpp9.Name = "PnlOpp9"
        '
        'TableLayoutPanelPlayer9
        '
        resources.ApplyResources(Me.TableLayoutPanelPlayer9, "TableLayoutPanelPlayer9")
        Me.TableLayoutPanelPlayer9.Name = "TableLayoutPanelPlayer9"
        '
        'PctDeal9
        '
        resources.ApplyResources(Me.PctDeal9, "PctDeal9")
        Me.PctDeal9.Name = "PctDeal9"
        Me.PctDeal9.TabStop = False
        '
        'LblOpp9Stack
        '
        resources.ApplyResources(Me.LblOpp9Stack, "LblOpp9Stack")
        Me.LblOpp9Stack.Name = "LblOpp9Stack"
        '
        'LblOpp9
        '
        resources.ApplyResources(Me.LblOpp9, "LblOpp9")
        Me.LblOpp9.Name = "LblOpp9"
        '
        'TableLayoutPanelDetailBox
        '
        Me.TableLayoutPanelDetailBox.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.TableLayoutPanelDetailBox, "TableLayoutPanelDetailBox")
        Me.TableLayoutPanelDetailBox.Name = "TableLayoutPanelDetailBox"
        '
        'PctWoodFrame
        '
        resources.ApplyResources(Me.PctWoodFrame, "PctWoodFrame")
        Me.PctWoodFrame.Image = Global.Meltania.My.Resources.Resources.wood
        Me.PctWoodFrame.Name = "PctWoodFrame"
        Me.PctWoodFrame.TabStop = False
        '
        'FormTable
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.TableLayoutPanelAll)
        Me.Controls.Add(Me.MenuStripMain)
        Me.Controls.Add(Me.PctWoodFrame)
        Me.MainMenuStrip = Me.MenuStripMain
        Me.Name = "FormTable"
        Me.MenuStripMain.ResumeLayout(False)
        Me.MenuStripMain.PerformLayout()
        Me.PnlOpp2.ResumeLayout(False)
        Me.PnlOpp2.PerformLayout()
        CType(Me.PctDeal2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PnlOpp7.ResumeLayout(False)
        Me.PnlOpp7.PerformLayout()
        CType(Me.PctDeal7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PnlOpp8.ResumeLayout(False)
        Me.PnlOpp8.PerformLayout()
        CType(Me.PctDeal8, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutButtonsAndSlider.ResumeLayout(False)
        Me.TableLayoutPanelButtons.ResumeLayout(False)
        Me.PnlRaiseSlider.ResumeLayout(False)
        Me.PnlRaiseSlider.PerformLayout()
        CType(Me.TrkRaise, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpCurrentAction.ResumeLayout(False)
        Me.TableLayoutPanelRightPlayers.ResumeLayout(False)
        Me.TableLayoutPanelLeftPlayers.ResumeLayout(False)
        Me.PnlOpp3.ResumeLayout(False)
        Me.PnlOpp3.PerformLayout()
        CType(Me.PctDeal3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanelAll.ResumeLayout(False)
        Me.TableLayoutPanelTopPlayers.ResumeLayout(False)
        Me.PnlOpp6.ResumeLayout(False)
        Me.PnlOpp6.PerformLayout()
        CType(Me.PctDeal6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PnlOpp5.ResumeLayout(False)
        Me.PnlOpp5.PerformLayout()
        CType(Me.PctDeal5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PnlOpp4.ResumeLayout(False)
        Me.PnlOpp4.PerformLayout()
        CType(Me.PctDeal4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanelBridge.ResumeLayout(False)
        Me.TableLayoutPanelBridge.PerformLayout()
        Me.GrpPotSize.ResumeLayout(False)
        Me.GrpRiver.ResumeLayout(False)
        Me.GrpFlop.ResumeLayout(False)
        Me.GrpTurn.ResumeLayout(False)
        Me.TableLayoutPanelBottomPlayers.ResumeLayout(False)
        Me.PnlOpp1.ResumeLayout(False)
        Me.PnlOpp1.PerformLayout()
        CType(Me.PctDeal1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PnlOpp0.ResumeLayout(False)
        Me.PnlOpp0.PerformLayout()
        CType(Me.PctDeal0, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PnlOpp9.ResumeLayout(False)
        Me.PnlOpp9.PerformLayout()
        CType(Me.PctDeal9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PctWoodFrame, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents PctDeal7 As System.Windows.Forms.PictureBox
    Private WithEvents PctDeal8 As System.Windows.Forms.PictureBox
    Private WithEvents PctDeal2 As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' the table Panel containing the buttons and trackbar
    ''' </summary>
    ''' <value>The panel containing the buttons and trackbar for raises</value>
    ''' <remarks></remarks>
    Private WithEvents TableLayoutButtonsAndSlider As System.Windows.Forms.TableLayoutPanel
    Private WithEvents GrpCurrentAction As System.Windows.Forms.GroupBox
    Private WithEvents PctDeal6 As System.Windows.Forms.PictureBox
    Private WithEvents PctDeal5 As System.Windows.Forms.PictureBox
    Private WithEvents PctDeal4 As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' the middle table panel containing all three card stacks
    ''' </summary>
    ''' <value>table panel containing all three card stacks, cards for flop, turn, or river</value>
    ''' <remarks></remarks>
    Private WithEvents TableLayoutPanelBridge As System.Windows.Forms.TableLayoutPanel
    Private WithEvents PctDeal1 As System.Windows.Forms.PictureBox
    Private WithEvents PctDeal0 As System.Windows.Forms.PictureBox
    Private WithEvents PctDeal9 As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' TableLayoutPanelPlayers contains the cards of the player
    ''' </summary>
    ''' <value>TableLayoutPanelPlayer2 contains the cards of the player</value>
    ''' <remarks></remarks>
    Private WithEvents TableLayoutPanelPlayer2 As System.Windows.Forms.TableLayoutPanel
    Private WithEvents TableLayoutPanelPlayer7 As System.Windows.Forms.TableLayoutPanel
    Private WithEvents TableLayoutPanelPlayer8 As System.Windows.Forms.TableLayoutPanel
    Private WithEvents TableLayoutPanelPlayer6 As System.Windows.Forms.TableLayoutPanel
    Private WithEvents TableLayoutPanelPlayer5 As System.Windows.Forms.TableLayoutPanel
    Private WithEvents TableLayoutPanelPlayer4 As System.Windows.Forms.TableLayoutPanel
    Private WithEvents TableLayoutPanelPlayer1 As System.Windows.Forms.TableLayoutPanel
    Private WithEvents TableLayoutPanelPlayerYou As System.Windows.Forms.TableLayoutPanel
    Private WithEvents TableLayoutPanelPlayer9 As System.Windows.Forms.TableLayoutPanel
    Private WithEvents GrpPotSize As System.Windows.Forms.GroupBox
    Private WithEvents LblCurrPottSize As System.Windows.Forms.Label
    Private WithEvents GrpRiver As System.Windows.Forms.GroupBox
    Private WithEvents TableLayoutRiverCard As System.Windows.Forms.TableLayoutPanel
    Private WithEvents GrpFlop As System.Windows.Forms.GroupBox
    Private WithEvents TableLayoutPanelFlopCards As System.Windows.Forms.TableLayoutPanel
    Private WithEvents GrpTurn As System.Windows.Forms.GroupBox
    Private WithEvents TableLayoutPanelTurnCard As System.Windows.Forms.TableLayoutPanel
    Private WithEvents BtnStart As System.Windows.Forms.Button
    Private WithEvents TableLayoutPanelPlayer3 As System.Windows.Forms.TableLayoutPanel
    Private WithEvents PctDeal3 As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' right table panel, containing the two players
    ''' </summary>
    ''' <value>right table panel, containing the two players PnlOpp7, PnlOpp8</value>
    ''' <remarks></remarks>
    Private WithEvents TableLayoutPanelRightPlayers As System.Windows.Forms.TableLayoutPanel
    ''' <summary>
    ''' left table panel, containing the two players PnlOpp3, PnlOpp2
    ''' </summary>
    ''' <value>left table panel, containing the two players PnlOpp3, PnlOpp2</value>
    ''' <remarks></remarks>
    Private WithEvents TableLayoutPanelLeftPlayers As System.Windows.Forms.TableLayoutPanel
    ''' <summary>
    ''' upper table Panel, containing the three players PnlOpp6, PnlOpp5, PnlOpp4
    ''' </summary>
    ''' <value>upper table Panel, containing the three players PnlOpp6, PnlOpp5, PnlOpp4</value>
    ''' <remarks></remarks>
    Private WithEvents TableLayoutPanelTopPlayers As System.Windows.Forms.TableLayoutPanel
    ''' <summary>
    ''' lower table panel, containing the three players PnlOpp1, PnlOpp0, PnlOpp9
    ''' </summary>
    ''' <value>lower table panel, containing the three players PnlOpp1, PnlOpp0, PnlOpp9</value>
    ''' <remarks></remarks>
    Private WithEvents TableLayoutPanelBottomPlayers As System.Windows.Forms.TableLayoutPanel
    ''' <summary>
    ''' table layout control containg the details box
    ''' </summary>
    ''' <value>table layout control containg the details box</value>
    ''' <remarks></remarks>
    Private WithEvents TableLayoutPanelDetailBox As System.Windows.Forms.TableLayoutPanel
    Private WithEvents PctWoodFrame As System.Windows.Forms.PictureBox
    Private WithEvents TxtLog As System.Windows.Forms.RichTextBox
    ''' <summary>
    ''' control panel containing the fold, call and raise buttons
    ''' </summary>
    ''' <value>control panel containing the fold, call and raise buttons</value>
    ''' <remarks></remarks>
    Private WithEvents TableLayoutPanelButtons As System.Windows.Forms.TableLayoutPanel
    ''' <summary>
    ''' the RaiseClicked button
    ''' </summary>
    ''' <value>the RaiseClicked button</value>
    ''' <remarks></remarks>
    Private WithEvents BtnRaise As System.Windows.Forms.Button
    ''' <summary>
    ''' the CallClicked button
    ''' </summary>
    ''' <value>the CallClicked button</value>
    ''' <remarks></remarks>
    Private WithEvents BtnCall As System.Windows.Forms.Button
    ''' <summary>
    ''' the FoldClicked button
    ''' </summary>
    ''' <value> the FoldClicked button</value>
    ''' <remarks></remarks>
    Private WithEvents BtnFold As System.Windows.Forms.Button
    ''' <summary>
    ''' Panel containing the trackbar and its labels
    ''' </summary>
    ''' <value>Panel containing the trackbar and its labels and buttons</value>
    ''' <remarks></remarks>
    Private WithEvents PnlRaiseSlider As System.Windows.Forms.Panel
    ''' <summary>
    ''' RaiseClicked button showing half of the current pot size
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Private WithEvents BtnHalfPotSize As System.Windows.Forms.Button
    ''' <summary>
    ''' RaiseClicked button showing the entire pot size
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Private WithEvents BtnPotSize As System.Windows.Forms.Button
    ''' <summary>
    ''' Label showing the minimum value the trackbar allows
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Private WithEvents LblMin As System.Windows.Forms.Label
    ''' <summary>
    ''' Label showing the maximal value the trackbar allows
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Private WithEvents LblMax As System.Windows.Forms.Label
    ''' <summary>
    ''' Trackbar to determine the RaiseClicked value
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Private WithEvents TrkRaise As System.Windows.Forms.TrackBar
    Protected WithEvents PnlOpp0 As System.Windows.Forms.Panel
    Protected WithEvents PnlOpp7 As System.Windows.Forms.Panel
    Protected WithEvents PnlOpp2 As System.Windows.Forms.Panel
    Protected WithEvents PnlOpp8 As System.Windows.Forms.Panel
    Protected WithEvents PnlOpp6 As System.Windows.Forms.Panel
    Protected WithEvents PnlOpp5 As System.Windows.Forms.Panel
    Protected WithEvents PnlOpp4 As System.Windows.Forms.Panel
    Protected WithEvents PnlOpp1 As System.Windows.Forms.Panel
    Protected WithEvents PnlOpp9 As System.Windows.Forms.Panel
    Protected WithEvents PnlOpp3 As System.Windows.Forms.Panel
    Protected WithEvents ToolTipAll As System.Windows.Forms.ToolTip
    Protected WithEvents LblOpp8 As System.Windows.Forms.Label
    Protected WithEvents LblOpp7 As System.Windows.Forms.Label
    Protected WithEvents LblOpp2 As System.Windows.Forms.Label
    Protected WithEvents LblOpp6 As System.Windows.Forms.Label
    Protected WithEvents LblOpp5 As System.Windows.Forms.Label
    Protected WithEvents LblOpp4 As System.Windows.Forms.Label
    Protected WithEvents LblOpp1 As System.Windows.Forms.Label
    Protected WithEvents LblOpp9 As System.Windows.Forms.Label
    Protected WithEvents LblOpp3 As System.Windows.Forms.Label
    Protected WithEvents LblOpp0Stack As System.Windows.Forms.Label
    Protected WithEvents LblOpp8Stack As System.Windows.Forms.Label
    Protected WithEvents LblOpp7Stack As System.Windows.Forms.Label
    Protected WithEvents LblOpp2Stack As System.Windows.Forms.Label
    Protected WithEvents LblOpp6Stack As System.Windows.Forms.Label
    Protected WithEvents LblOpp5Stack As System.Windows.Forms.Label
    Protected WithEvents LblOpp4Stack As System.Windows.Forms.Label
    Protected WithEvents LblOpp1Stack As System.Windows.Forms.Label
    Protected WithEvents LblOpp9Stack As System.Windows.Forms.Label
    Protected WithEvents LblOpp3Stack As System.Windows.Forms.Label
    Protected WithEvents LblOpp0 As System.Windows.Forms.Label
    ''' <summary>
    ''' Zone showing special messages after a hand
    '''  such as questions to previous players etc.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Protected WithEvents TxtMessageAfterHand As System.Windows.Forms.TextBox
#Region "Private Members"
    Private WithEvents MenuStripMain As System.Windows.Forms.MenuStrip
    Protected WithEvents MeltaNiaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents GameInfoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents StatisticsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents BtnStartAgain As System.Windows.Forms.Button
    Protected WithEvents TableLayoutPanelAll As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

#End Region
End Class
End Namespace

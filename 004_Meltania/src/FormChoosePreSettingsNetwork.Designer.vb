<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FormChoosePreSettingsNetwork
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormChoosePreSettingsNetwork))
        Me.MenuStripPreDefined = New System.Windows.Forms.MenuStrip()
        Me.PredefinedTablesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CashgameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HeadsUpLowBlindsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HeadsUpHighBlindsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.TenPlayersLowBlindsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TenPlayersHighBlindsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TournamentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HeadsUpSlowGameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HeadsUpFastGameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.TenPlayersSlowGameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TenPlayersFastGameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TableLayoutPanelAll = New System.Windows.Forms.TableLayoutPanel()
        Me.PnPlayOnServer = New System.Windows.Forms.Panel()
        Me.ChkPlayOnServer = New System.Windows.Forms.CheckBox()
        Me.LblChooseName = New System.Windows.Forms.Label()
        Me.txtYourName = New System.Windows.Forms.TextBox()
        Me.TabControlCashOrTourney = New System.Windows.Forms.TabControl()
        Me.TabPageCashgame = New System.Windows.Forms.TabPage()
        Me.grpCashgame = New System.Windows.Forms.GroupBox()
        Me.lblBigBlind = New System.Windows.Forms.Label()
        Me.lblSmallBlind = New System.Windows.Forms.Label()
        Me.txtSmallBlind = New System.Windows.Forms.TextBox()
        Me.txtBigBlind = New System.Windows.Forms.TextBox()
        Me.TabPageTournament = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanelInnerTourney = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanelIncreaseEvery = New System.Windows.Forms.TableLayoutPanel()
        Me.cmbRounds = New System.Windows.Forms.ComboBox()
        Me.lblErhoehen = New System.Windows.Forms.Label()
        Me.lblRounds = New System.Windows.Forms.Label()
        Me.grpAfterwards = New System.Windows.Forms.GroupBox()
        Me.txtRaiseByAfter = New System.Windows.Forms.TextBox()
        Me.radFixedRaise = New System.Windows.Forms.RadioButton()
        Me.radDoubleAfter = New System.Windows.Forms.RadioButton()
        Me.radStaySameAfter = New System.Windows.Forms.RadioButton()
        Me.lblBlinds = New System.Windows.Forms.Label()
        Me.btnClearSB = New System.Windows.Forms.Button()
        Me.btnClearBB = New System.Windows.Forms.Button()
        Me.lblBlindstable2 = New System.Windows.Forms.Label()
        Me.btnAddSB = New System.Windows.Forms.Button()
        Me.txtAddSB = New System.Windows.Forms.TextBox()
        Me.btnAddBB = New System.Windows.Forms.Button()
        Me.lblBlinds2 = New System.Windows.Forms.Label()
        Me.rtxtSmall = New System.Windows.Forms.RichTextBox()
        Me.grpIncreaseMode = New System.Windows.Forms.GroupBox()
        Me.radManual = New System.Windows.Forms.RadioButton()
        Me.radDouble = New System.Windows.Forms.RadioButton()
        Me.rtxtBig = New System.Windows.Forms.RichTextBox()
        Me.txtSB = New System.Windows.Forms.TextBox()
        Me.lblBlindstable = New System.Windows.Forms.Label()
        Me.txtBB = New System.Windows.Forms.TextBox()
        Me.txtAddBB = New System.Windows.Forms.TextBox()
        Me.grpTournament = New System.Windows.Forms.GroupBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.lblStack = New System.Windows.Forms.Label()
        Me.lblAnzahlSpieler = New System.Windows.Forms.Label()
        Me.txtChangeStack = New System.Windows.Forms.TextBox()
        Me.btnStart = New System.Windows.Forms.Button()
        Me.CmbNRPlayers = New System.Windows.Forms.ComboBox()
        Me._pnlProtocol = New System.Windows.Forms.Panel()
        Me._radIPv6 = New System.Windows.Forms.RadioButton()
        Me._radIPv4 = New System.Windows.Forms.RadioButton()
        Me.ToolTipChoosePreSettings = New System.Windows.Forms.ToolTip(Me.components)
        Me.MyErrorProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.MenuStripPreDefined.SuspendLayout()
        Me.TableLayoutPanelAll.SuspendLayout()
        Me.PnPlayOnServer.SuspendLayout()
        Me.TabControlCashOrTourney.SuspendLayout()
        Me.TabPageCashgame.SuspendLayout()
        Me.grpCashgame.SuspendLayout()
        Me.TabPageTournament.SuspendLayout()
        Me.TableLayoutPanelInnerTourney.SuspendLayout()
        Me.TableLayoutPanelIncreaseEvery.SuspendLayout()
        Me.grpAfterwards.SuspendLayout()
        Me.grpIncreaseMode.SuspendLayout()
        Me._pnlProtocol.SuspendLayout()
        CType(Me.MyErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStripPreDefined
        '
        resources.ApplyResources(Me.MenuStripPreDefined, "MenuStripPreDefined")
        Me.MyErrorProvider.SetError(Me.MenuStripPreDefined, resources.GetString("MenuStripPreDefined.Error"))
        Me.MyErrorProvider.SetIconAlignment(Me.MenuStripPreDefined, CType(resources.GetObject("MenuStripPreDefined.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.MyErrorProvider.SetIconPadding(Me.MenuStripPreDefined, CType(resources.GetObject("MenuStripPreDefined.IconPadding"), Integer))
        Me.MenuStripPreDefined.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PredefinedTablesToolStripMenuItem})
        Me.MenuStripPreDefined.Name = "MenuStripPreDefined"
        Me.ToolTipChoosePreSettings.SetToolTip(Me.MenuStripPreDefined, resources.GetString("MenuStripPreDefined.ToolTip"))
        '
        'PredefinedTablesToolStripMenuItem
        '
        resources.ApplyResources(Me.PredefinedTablesToolStripMenuItem, "PredefinedTablesToolStripMenuItem")
        Me.PredefinedTablesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CashgameToolStripMenuItem, Me.TournamentToolStripMenuItem})
        Me.PredefinedTablesToolStripMenuItem.Name = "PredefinedTablesToolStripMenuItem"
        '
        'CashgameToolStripMenuItem
        '
        resources.ApplyResources(Me.CashgameToolStripMenuItem, "CashgameToolStripMenuItem")
        Me.CashgameToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HeadsUpLowBlindsToolStripMenuItem, Me.HeadsUpHighBlindsToolStripMenuItem, Me.ToolStripSeparator1, Me.TenPlayersLowBlindsToolStripMenuItem, Me.TenPlayersHighBlindsToolStripMenuItem})
        Me.CashgameToolStripMenuItem.Name = "CashgameToolStripMenuItem"
        '
        'HeadsUpLowBlindsToolStripMenuItem
        '
        resources.ApplyResources(Me.HeadsUpLowBlindsToolStripMenuItem, "HeadsUpLowBlindsToolStripMenuItem")
        Me.HeadsUpLowBlindsToolStripMenuItem.Name = "HeadsUpLowBlindsToolStripMenuItem"
        '
        'HeadsUpHighBlindsToolStripMenuItem
        '
        resources.ApplyResources(Me.HeadsUpHighBlindsToolStripMenuItem, "HeadsUpHighBlindsToolStripMenuItem")
        Me.HeadsUpHighBlindsToolStripMenuItem.Name = "HeadsUpHighBlindsToolStripMenuItem"
        '
        'ToolStripSeparator1
        '
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        '
        'TenPlayersLowBlindsToolStripMenuItem
        '
        resources.ApplyResources(Me.TenPlayersLowBlindsToolStripMenuItem, "TenPlayersLowBlindsToolStripMenuItem")
        Me.TenPlayersLowBlindsToolStripMenuItem.Name = "TenPlayersLowBlindsToolStripMenuItem"
        '
        'TenPlayersHighBlindsToolStripMenuItem
        '
        resources.ApplyResources(Me.TenPlayersHighBlindsToolStripMenuItem, "TenPlayersHighBlindsToolStripMenuItem")
        Me.TenPlayersHighBlindsToolStripMenuItem.Name = "TenPlayersHighBlindsToolStripMenuItem"
        '
        'TournamentToolStripMenuItem
        '
        resources.ApplyResources(Me.TournamentToolStripMenuItem, "TournamentToolStripMenuItem")
        Me.TournamentToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HeadsUpSlowGameToolStripMenuItem, Me.HeadsUpFastGameToolStripMenuItem, Me.ToolStripSeparator2, Me.TenPlayersSlowGameToolStripMenuItem, Me.TenPlayersFastGameToolStripMenuItem})
        Me.TournamentToolStripMenuItem.Name = "TournamentToolStripMenuItem"
        '
        'HeadsUpSlowGameToolStripMenuItem
        '
        resources.ApplyResources(Me.HeadsUpSlowGameToolStripMenuItem, "HeadsUpSlowGameToolStripMenuItem")
        Me.HeadsUpSlowGameToolStripMenuItem.Name = "HeadsUpSlowGameToolStripMenuItem"
        '
        'HeadsUpFastGameToolStripMenuItem
        '
        resources.ApplyResources(Me.HeadsUpFastGameToolStripMenuItem, "HeadsUpFastGameToolStripMenuItem")
        Me.HeadsUpFastGameToolStripMenuItem.Name = "HeadsUpFastGameToolStripMenuItem"
        '
        'ToolStripSeparator2
        '
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        '
        'TenPlayersSlowGameToolStripMenuItem
        '
        resources.ApplyResources(Me.TenPlayersSlowGameToolStripMenuItem, "TenPlayersSlowGameToolStripMenuItem")
        Me.TenPlayersSlowGameToolStripMenuItem.Name = "TenPlayersSlowGameToolStripMenuItem"
        '
        'TenPlayersFastGameToolStripMenuItem
        '
        resources.ApplyResources(Me.TenPlayersFastGameToolStripMenuItem, "TenPlayersFastGameToolStripMenuItem")
        Me.TenPlayersFastGameToolStripMenuItem.Name = "TenPlayersFastGameToolStripMenuItem"
        '
        'TableLayoutPanelAll
        '
        resources.ApplyResources(Me.TableLayoutPanelAll, "TableLayoutPanelAll")
        Me.TableLayoutPanelAll.Controls.Add(Me.PnPlayOnServer, 0, 0)
        Me.TableLayoutPanelAll.Controls.Add(Me.TabControlCashOrTourney, 0, 4)
        Me.TableLayoutPanelAll.Controls.Add(Me.btnCancel, 1, 5)
        Me.TableLayoutPanelAll.Controls.Add(Me.lblStack, 0, 2)
        Me.TableLayoutPanelAll.Controls.Add(Me.lblAnzahlSpieler, 0, 3)
        Me.TableLayoutPanelAll.Controls.Add(Me.txtChangeStack, 1, 2)
        Me.TableLayoutPanelAll.Controls.Add(Me.btnStart, 2, 5)
        Me.TableLayoutPanelAll.Controls.Add(Me.CmbNRPlayers, 1, 3)
        Me.TableLayoutPanelAll.Controls.Add(Me._pnlProtocol, 2, 3)
        Me.MyErrorProvider.SetError(Me.TableLayoutPanelAll, resources.GetString("TableLayoutPanelAll.Error"))
        Me.MyErrorProvider.SetIconAlignment(Me.TableLayoutPanelAll, CType(resources.GetObject("TableLayoutPanelAll.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.MyErrorProvider.SetIconPadding(Me.TableLayoutPanelAll, CType(resources.GetObject("TableLayoutPanelAll.IconPadding"), Integer))
        Me.TableLayoutPanelAll.Name = "TableLayoutPanelAll"
        Me.ToolTipChoosePreSettings.SetToolTip(Me.TableLayoutPanelAll, resources.GetString("TableLayoutPanelAll.ToolTip"))
        '
        'PnPlayOnServer
        '
        resources.ApplyResources(Me.PnPlayOnServer, "PnPlayOnServer")
        Me.PnPlayOnServer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TableLayoutPanelAll.SetColumnSpan(Me.PnPlayOnServer, 3)
        Me.PnPlayOnServer.Controls.Add(Me.ChkPlayOnServer)
        Me.PnPlayOnServer.Controls.Add(Me.LblChooseName)
        Me.PnPlayOnServer.Controls.Add(Me.txtYourName)
        Me.MyErrorProvider.SetError(Me.PnPlayOnServer, resources.GetString("PnPlayOnServer.Error"))
        Me.MyErrorProvider.SetIconAlignment(Me.PnPlayOnServer, CType(resources.GetObject("PnPlayOnServer.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.MyErrorProvider.SetIconPadding(Me.PnPlayOnServer, CType(resources.GetObject("PnPlayOnServer.IconPadding"), Integer))
        Me.PnPlayOnServer.Name = "PnPlayOnServer"
        Me.TableLayoutPanelAll.SetRowSpan(Me.PnPlayOnServer, 2)
        Me.ToolTipChoosePreSettings.SetToolTip(Me.PnPlayOnServer, resources.GetString("PnPlayOnServer.ToolTip"))
        '
        'ChkPlayOnServer
        '
        resources.ApplyResources(Me.ChkPlayOnServer, "ChkPlayOnServer")
        Me.ChkPlayOnServer.Checked = True
        Me.ChkPlayOnServer.CheckState = System.Windows.Forms.CheckState.Checked
        Me.MyErrorProvider.SetError(Me.ChkPlayOnServer, resources.GetString("ChkPlayOnServer.Error"))
        Me.MyErrorProvider.SetIconAlignment(Me.ChkPlayOnServer, CType(resources.GetObject("ChkPlayOnServer.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.MyErrorProvider.SetIconPadding(Me.ChkPlayOnServer, CType(resources.GetObject("ChkPlayOnServer.IconPadding"), Integer))
        Me.ChkPlayOnServer.Name = "ChkPlayOnServer"
        Me.ToolTipChoosePreSettings.SetToolTip(Me.ChkPlayOnServer, resources.GetString("ChkPlayOnServer.ToolTip"))
        Me.ChkPlayOnServer.UseVisualStyleBackColor = True
        '
        'LblChooseName
        '
        resources.ApplyResources(Me.LblChooseName, "LblChooseName")
        Me.MyErrorProvider.SetError(Me.LblChooseName, resources.GetString("LblChooseName.Error"))
        Me.MyErrorProvider.SetIconAlignment(Me.LblChooseName, CType(resources.GetObject("LblChooseName.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.MyErrorProvider.SetIconPadding(Me.LblChooseName, CType(resources.GetObject("LblChooseName.IconPadding"), Integer))
        Me.LblChooseName.Name = "LblChooseName"
        Me.ToolTipChoosePreSettings.SetToolTip(Me.LblChooseName, resources.GetString("LblChooseName.ToolTip"))
        '
        'txtYourName
        '
        resources.ApplyResources(Me.txtYourName, "txtYourName")
        Me.MyErrorProvider.SetError(Me.txtYourName, resources.GetString("txtYourName.Error"))
        Me.MyErrorProvider.SetIconAlignment(Me.txtYourName, CType(resources.GetObject("txtYourName.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.MyErrorProvider.SetIconPadding(Me.txtYourName, CType(resources.GetObject("txtYourName.IconPadding"), Integer))
        Me.txtYourName.Name = "txtYourName"
        Me.ToolTipChoosePreSettings.SetToolTip(Me.txtYourName, resources.GetString("txtYourName.ToolTip"))
        '
        'TabControlCashOrTourney
        '
        resources.ApplyResources(Me.TabControlCashOrTourney, "TabControlCashOrTourney")
        Me.TableLayoutPanelAll.SetColumnSpan(Me.TabControlCashOrTourney, 3)
        Me.TabControlCashOrTourney.Controls.Add(Me.TabPageCashgame)
        Me.TabControlCashOrTourney.Controls.Add(Me.TabPageTournament)
        Me.MyErrorProvider.SetError(Me.TabControlCashOrTourney, resources.GetString("TabControlCashOrTourney.Error"))
        Me.MyErrorProvider.SetIconAlignment(Me.TabControlCashOrTourney, CType(resources.GetObject("TabControlCashOrTourney.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.MyErrorProvider.SetIconPadding(Me.TabControlCashOrTourney, CType(resources.GetObject("TabControlCashOrTourney.IconPadding"), Integer))
        Me.TabControlCashOrTourney.Name = "TabControlCashOrTourney"
        Me.TabControlCashOrTourney.SelectedIndex = 0
        Me.ToolTipChoosePreSettings.SetToolTip(Me.TabControlCashOrTourney, resources.GetString("TabControlCashOrTourney.ToolTip"))
        '
        'TabPageCashgame
        '
        resources.ApplyResources(Me.TabPageCashgame, "TabPageCashgame")
        Me.TabPageCashgame.BackColor = System.Drawing.SystemColors.Control
        Me.TabPageCashgame.Controls.Add(Me.grpCashgame)
        Me.TabPageCashgame.Name = "TabPageCashgame"
        Me.ToolTipChoosePreSettings.SetToolTip(Me.TabPageCashgame, resources.GetString("TabPageCashgame.ToolTip"))
        '
        'grpCashgame
        '
        resources.ApplyResources(Me.grpCashgame, "grpCashgame")
        Me.grpCashgame.Controls.Add(Me.lblBigBlind)
        Me.grpCashgame.Controls.Add(Me.lblSmallBlind)
        Me.grpCashgame.Controls.Add(Me.txtSmallBlind)
        Me.grpCashgame.Controls.Add(Me.txtBigBlind)
        Me.MyErrorProvider.SetError(Me.grpCashgame, resources.GetString("grpCashgame.Error"))
        Me.grpCashgame.ForeColor = System.Drawing.Color.Black
        Me.MyErrorProvider.SetIconAlignment(Me.grpCashgame, CType(resources.GetObject("grpCashgame.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.MyErrorProvider.SetIconPadding(Me.grpCashgame, CType(resources.GetObject("grpCashgame.IconPadding"), Integer))
        Me.grpCashgame.Name = "grpCashgame"
        Me.grpCashgame.TabStop = False
        Me.ToolTipChoosePreSettings.SetToolTip(Me.grpCashgame, resources.GetString("grpCashgame.ToolTip"))
        '
        'lblBigBlind
        '
        resources.ApplyResources(Me.lblBigBlind, "lblBigBlind")
        Me.MyErrorProvider.SetError(Me.lblBigBlind, resources.GetString("lblBigBlind.Error"))
        Me.lblBigBlind.ForeColor = System.Drawing.Color.Black
        Me.MyErrorProvider.SetIconAlignment(Me.lblBigBlind, CType(resources.GetObject("lblBigBlind.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.MyErrorProvider.SetIconPadding(Me.lblBigBlind, CType(resources.GetObject("lblBigBlind.IconPadding"), Integer))
        Me.lblBigBlind.Name = "lblBigBlind"
        Me.ToolTipChoosePreSettings.SetToolTip(Me.lblBigBlind, resources.GetString("lblBigBlind.ToolTip"))
        '
        'lblSmallBlind
        '
        resources.ApplyResources(Me.lblSmallBlind, "lblSmallBlind")
        Me.MyErrorProvider.SetError(Me.lblSmallBlind, resources.GetString("lblSmallBlind.Error"))
        Me.lblSmallBlind.ForeColor = System.Drawing.Color.Black
        Me.MyErrorProvider.SetIconAlignment(Me.lblSmallBlind, CType(resources.GetObject("lblSmallBlind.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.MyErrorProvider.SetIconPadding(Me.lblSmallBlind, CType(resources.GetObject("lblSmallBlind.IconPadding"), Integer))
        Me.lblSmallBlind.Name = "lblSmallBlind"
        Me.ToolTipChoosePreSettings.SetToolTip(Me.lblSmallBlind, resources.GetString("lblSmallBlind.ToolTip"))
        '
        'txtSmallBlind
        '
        resources.ApplyResources(Me.txtSmallBlind, "txtSmallBlind")
        Me.MyErrorProvider.SetError(Me.txtSmallBlind, resources.GetString("txtSmallBlind.Error"))
        Me.MyErrorProvider.SetIconAlignment(Me.txtSmallBlind, CType(resources.GetObject("txtSmallBlind.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.MyErrorProvider.SetIconPadding(Me.txtSmallBlind, CType(resources.GetObject("txtSmallBlind.IconPadding"), Integer))
        Me.txtSmallBlind.Name = "txtSmallBlind"
        Me.ToolTipChoosePreSettings.SetToolTip(Me.txtSmallBlind, resources.GetString("txtSmallBlind.ToolTip"))
        '
        'txtBigBlind
        '
        resources.ApplyResources(Me.txtBigBlind, "txtBigBlind")
        Me.MyErrorProvider.SetError(Me.txtBigBlind, resources.GetString("txtBigBlind.Error"))
        Me.MyErrorProvider.SetIconAlignment(Me.txtBigBlind, CType(resources.GetObject("txtBigBlind.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.MyErrorProvider.SetIconPadding(Me.txtBigBlind, CType(resources.GetObject("txtBigBlind.IconPadding"), Integer))
        Me.txtBigBlind.Name = "txtBigBlind"
        Me.ToolTipChoosePreSettings.SetToolTip(Me.txtBigBlind, resources.GetString("txtBigBlind.ToolTip"))
        '
        'TabPageTournament
        '
        resources.ApplyResources(Me.TabPageTournament, "TabPageTournament")
        Me.TabPageTournament.BackColor = System.Drawing.SystemColors.Control
        Me.TabPageTournament.Controls.Add(Me.TableLayoutPanelInnerTourney)
        Me.TabPageTournament.Controls.Add(Me.grpTournament)
        Me.TabPageTournament.Name = "TabPageTournament"
        Me.ToolTipChoosePreSettings.SetToolTip(Me.TabPageTournament, resources.GetString("TabPageTournament.ToolTip"))
        '
        'TableLayoutPanelInnerTourney
        '
        resources.ApplyResources(Me.TableLayoutPanelInnerTourney, "TableLayoutPanelInnerTourney")
        Me.TableLayoutPanelInnerTourney.Controls.Add(Me.TableLayoutPanelIncreaseEvery, 0, 0)
        Me.TableLayoutPanelInnerTourney.Controls.Add(Me.grpAfterwards, 0, 9)
        Me.TableLayoutPanelInnerTourney.Controls.Add(Me.lblBlinds, 1, 2)
        Me.TableLayoutPanelInnerTourney.Controls.Add(Me.btnClearSB, 0, 8)
        Me.TableLayoutPanelInnerTourney.Controls.Add(Me.btnClearBB, 1, 8)
        Me.TableLayoutPanelInnerTourney.Controls.Add(Me.lblBlindstable2, 0, 4)
        Me.TableLayoutPanelInnerTourney.Controls.Add(Me.btnAddSB, 0, 7)
        Me.TableLayoutPanelInnerTourney.Controls.Add(Me.txtAddSB, 0, 6)
        Me.TableLayoutPanelInnerTourney.Controls.Add(Me.btnAddBB, 1, 7)
        Me.TableLayoutPanelInnerTourney.Controls.Add(Me.lblBlinds2, 0, 2)
        Me.TableLayoutPanelInnerTourney.Controls.Add(Me.rtxtSmall, 0, 5)
        Me.TableLayoutPanelInnerTourney.Controls.Add(Me.grpIncreaseMode, 0, 1)
        Me.TableLayoutPanelInnerTourney.Controls.Add(Me.rtxtBig, 1, 5)
        Me.TableLayoutPanelInnerTourney.Controls.Add(Me.txtSB, 0, 3)
        Me.TableLayoutPanelInnerTourney.Controls.Add(Me.lblBlindstable, 1, 4)
        Me.TableLayoutPanelInnerTourney.Controls.Add(Me.txtBB, 1, 3)
        Me.TableLayoutPanelInnerTourney.Controls.Add(Me.txtAddBB, 1, 6)
        Me.MyErrorProvider.SetError(Me.TableLayoutPanelInnerTourney, resources.GetString("TableLayoutPanelInnerTourney.Error"))
        Me.MyErrorProvider.SetIconAlignment(Me.TableLayoutPanelInnerTourney, CType(resources.GetObject("TableLayoutPanelInnerTourney.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.MyErrorProvider.SetIconPadding(Me.TableLayoutPanelInnerTourney, CType(resources.GetObject("TableLayoutPanelInnerTourney.IconPadding"), Integer))
        Me.TableLayoutPanelInnerTourney.Name = "TableLayoutPanelInnerTourney"
        Me.ToolTipChoosePreSettings.SetToolTip(Me.TableLayoutPanelInnerTourney, resources.GetString("TableLayoutPanelInnerTourney.ToolTip"))
        '
        'TableLayoutPanelIncreaseEvery
        '
        resources.ApplyResources(Me.TableLayoutPanelIncreaseEvery, "TableLayoutPanelIncreaseEvery")
        Me.TableLayoutPanelInnerTourney.SetColumnSpan(Me.TableLayoutPanelIncreaseEvery, 2)
        Me.TableLayoutPanelIncreaseEvery.Controls.Add(Me.cmbRounds, 1, 0)
        Me.TableLayoutPanelIncreaseEvery.Controls.Add(Me.lblErhoehen, 0, 0)
        Me.TableLayoutPanelIncreaseEvery.Controls.Add(Me.lblRounds, 2, 0)
        Me.MyErrorProvider.SetError(Me.TableLayoutPanelIncreaseEvery, resources.GetString("TableLayoutPanelIncreaseEvery.Error"))
        Me.MyErrorProvider.SetIconAlignment(Me.TableLayoutPanelIncreaseEvery, CType(resources.GetObject("TableLayoutPanelIncreaseEvery.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.MyErrorProvider.SetIconPadding(Me.TableLayoutPanelIncreaseEvery, CType(resources.GetObject("TableLayoutPanelIncreaseEvery.IconPadding"), Integer))
        Me.TableLayoutPanelIncreaseEvery.Name = "TableLayoutPanelIncreaseEvery"
        Me.ToolTipChoosePreSettings.SetToolTip(Me.TableLayoutPanelIncreaseEvery, resources.GetString("TableLayoutPanelIncreaseEvery.ToolTip"))
        '
        'cmbRounds
        '
        resources.ApplyResources(Me.cmbRounds, "cmbRounds")
        Me.cmbRounds.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.MyErrorProvider.SetError(Me.cmbRounds, resources.GetString("cmbRounds.Error"))
        Me.cmbRounds.FormattingEnabled = True
        Me.MyErrorProvider.SetIconAlignment(Me.cmbRounds, CType(resources.GetObject("cmbRounds.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.MyErrorProvider.SetIconPadding(Me.cmbRounds, CType(resources.GetObject("cmbRounds.IconPadding"), Integer))
        Me.cmbRounds.Items.AddRange(New Object() {resources.GetString("cmbRounds.Items"), resources.GetString("cmbRounds.Items1"), resources.GetString("cmbRounds.Items2"), resources.GetString("cmbRounds.Items3"), resources.GetString("cmbRounds.Items4"), resources.GetString("cmbRounds.Items5"), resources.GetString("cmbRounds.Items6"), resources.GetString("cmbRounds.Items7"), resources.GetString("cmbRounds.Items8"), resources.GetString("cmbRounds.Items9"), resources.GetString("cmbRounds.Items10"), resources.GetString("cmbRounds.Items11"), resources.GetString("cmbRounds.Items12"), resources.GetString("cmbRounds.Items13"), resources.GetString("cmbRounds.Items14")})
        Me.cmbRounds.Name = "cmbRounds"
        Me.ToolTipChoosePreSettings.SetToolTip(Me.cmbRounds, resources.GetString("cmbRounds.ToolTip"))
        '
        'lblErhoehen
        '
        resources.ApplyResources(Me.lblErhoehen, "lblErhoehen")
        Me.MyErrorProvider.SetError(Me.lblErhoehen, resources.GetString("lblErhoehen.Error"))
        Me.lblErhoehen.ForeColor = System.Drawing.Color.Black
        Me.MyErrorProvider.SetIconAlignment(Me.lblErhoehen, CType(resources.GetObject("lblErhoehen.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.MyErrorProvider.SetIconPadding(Me.lblErhoehen, CType(resources.GetObject("lblErhoehen.IconPadding"), Integer))
        Me.lblErhoehen.Name = "lblErhoehen"
        Me.ToolTipChoosePreSettings.SetToolTip(Me.lblErhoehen, resources.GetString("lblErhoehen.ToolTip"))
        '
        'lblRounds
        '
        resources.ApplyResources(Me.lblRounds, "lblRounds")
        Me.MyErrorProvider.SetError(Me.lblRounds, resources.GetString("lblRounds.Error"))
        Me.lblRounds.ForeColor = System.Drawing.Color.Black
        Me.MyErrorProvider.SetIconAlignment(Me.lblRounds, CType(resources.GetObject("lblRounds.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.MyErrorProvider.SetIconPadding(Me.lblRounds, CType(resources.GetObject("lblRounds.IconPadding"), Integer))
        Me.lblRounds.Name = "lblRounds"
        Me.ToolTipChoosePreSettings.SetToolTip(Me.lblRounds, resources.GetString("lblRounds.ToolTip"))
        '
        'grpAfterwards
        '
        resources.ApplyResources(Me.grpAfterwards, "grpAfterwards")
        Me.TableLayoutPanelInnerTourney.SetColumnSpan(Me.grpAfterwards, 2)
        Me.grpAfterwards.Controls.Add(Me.txtRaiseByAfter)
        Me.grpAfterwards.Controls.Add(Me.radFixedRaise)
        Me.grpAfterwards.Controls.Add(Me.radDoubleAfter)
        Me.grpAfterwards.Controls.Add(Me.radStaySameAfter)
        Me.MyErrorProvider.SetError(Me.grpAfterwards, resources.GetString("grpAfterwards.Error"))
        Me.MyErrorProvider.SetIconAlignment(Me.grpAfterwards, CType(resources.GetObject("grpAfterwards.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.MyErrorProvider.SetIconPadding(Me.grpAfterwards, CType(resources.GetObject("grpAfterwards.IconPadding"), Integer))
        Me.grpAfterwards.Name = "grpAfterwards"
        Me.grpAfterwards.TabStop = False
        Me.ToolTipChoosePreSettings.SetToolTip(Me.grpAfterwards, resources.GetString("grpAfterwards.ToolTip"))
        '
        'txtRaiseByAfter
        '
        resources.ApplyResources(Me.txtRaiseByAfter, "txtRaiseByAfter")
        Me.MyErrorProvider.SetError(Me.txtRaiseByAfter, resources.GetString("txtRaiseByAfter.Error"))
        Me.MyErrorProvider.SetIconAlignment(Me.txtRaiseByAfter, CType(resources.GetObject("txtRaiseByAfter.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.MyErrorProvider.SetIconPadding(Me.txtRaiseByAfter, CType(resources.GetObject("txtRaiseByAfter.IconPadding"), Integer))
        Me.txtRaiseByAfter.Name = "txtRaiseByAfter"
        Me.ToolTipChoosePreSettings.SetToolTip(Me.txtRaiseByAfter, resources.GetString("txtRaiseByAfter.ToolTip"))
        '
        'radFixedRaise
        '
        resources.ApplyResources(Me.radFixedRaise, "radFixedRaise")
        Me.MyErrorProvider.SetError(Me.radFixedRaise, resources.GetString("radFixedRaise.Error"))
        Me.radFixedRaise.ForeColor = System.Drawing.Color.Black
        Me.MyErrorProvider.SetIconAlignment(Me.radFixedRaise, CType(resources.GetObject("radFixedRaise.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.MyErrorProvider.SetIconPadding(Me.radFixedRaise, CType(resources.GetObject("radFixedRaise.IconPadding"), Integer))
        Me.radFixedRaise.Name = "radFixedRaise"
        Me.ToolTipChoosePreSettings.SetToolTip(Me.radFixedRaise, resources.GetString("radFixedRaise.ToolTip"))
        Me.radFixedRaise.UseVisualStyleBackColor = True
        '
        'radDoubleAfter
        '
        resources.ApplyResources(Me.radDoubleAfter, "radDoubleAfter")
        Me.MyErrorProvider.SetError(Me.radDoubleAfter, resources.GetString("radDoubleAfter.Error"))
        Me.radDoubleAfter.ForeColor = System.Drawing.Color.Black
        Me.MyErrorProvider.SetIconAlignment(Me.radDoubleAfter, CType(resources.GetObject("radDoubleAfter.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.MyErrorProvider.SetIconPadding(Me.radDoubleAfter, CType(resources.GetObject("radDoubleAfter.IconPadding"), Integer))
        Me.radDoubleAfter.Name = "radDoubleAfter"
        Me.ToolTipChoosePreSettings.SetToolTip(Me.radDoubleAfter, resources.GetString("radDoubleAfter.ToolTip"))
        Me.radDoubleAfter.UseVisualStyleBackColor = True
        '
        'radStaySameAfter
        '
        resources.ApplyResources(Me.radStaySameAfter, "radStaySameAfter")
        Me.radStaySameAfter.Checked = True
        Me.MyErrorProvider.SetError(Me.radStaySameAfter, resources.GetString("radStaySameAfter.Error"))
        Me.radStaySameAfter.ForeColor = System.Drawing.Color.Black
        Me.MyErrorProvider.SetIconAlignment(Me.radStaySameAfter, CType(resources.GetObject("radStaySameAfter.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.MyErrorProvider.SetIconPadding(Me.radStaySameAfter, CType(resources.GetObject("radStaySameAfter.IconPadding"), Integer))
        Me.radStaySameAfter.Name = "radStaySameAfter"
        Me.radStaySameAfter.TabStop = True
        Me.ToolTipChoosePreSettings.SetToolTip(Me.radStaySameAfter, resources.GetString("radStaySameAfter.ToolTip"))
        Me.radStaySameAfter.UseVisualStyleBackColor = True
        '
        'lblBlinds
        '
        resources.ApplyResources(Me.lblBlinds, "lblBlinds")
        Me.MyErrorProvider.SetError(Me.lblBlinds, resources.GetString("lblBlinds.Error"))
        Me.lblBlinds.ForeColor = System.Drawing.Color.Black
        Me.MyErrorProvider.SetIconAlignment(Me.lblBlinds, CType(resources.GetObject("lblBlinds.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.MyErrorProvider.SetIconPadding(Me.lblBlinds, CType(resources.GetObject("lblBlinds.IconPadding"), Integer))
        Me.lblBlinds.Name = "lblBlinds"
        Me.ToolTipChoosePreSettings.SetToolTip(Me.lblBlinds, resources.GetString("lblBlinds.ToolTip"))
        '
        'btnClearSB
        '
        resources.ApplyResources(Me.btnClearSB, "btnClearSB")
        Me.btnClearSB.BackColor = System.Drawing.SystemColors.Control
        Me.MyErrorProvider.SetError(Me.btnClearSB, resources.GetString("btnClearSB.Error"))
        Me.btnClearSB.ForeColor = System.Drawing.Color.Black
        Me.MyErrorProvider.SetIconAlignment(Me.btnClearSB, CType(resources.GetObject("btnClearSB.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.MyErrorProvider.SetIconPadding(Me.btnClearSB, CType(resources.GetObject("btnClearSB.IconPadding"), Integer))
        Me.btnClearSB.Name = "btnClearSB"
        Me.ToolTipChoosePreSettings.SetToolTip(Me.btnClearSB, resources.GetString("btnClearSB.ToolTip"))
        Me.btnClearSB.UseVisualStyleBackColor = False
        '
        'btnClearBB
        '
        resources.ApplyResources(Me.btnClearBB, "btnClearBB")
        Me.btnClearBB.BackColor = System.Drawing.SystemColors.Control
        Me.MyErrorProvider.SetError(Me.btnClearBB, resources.GetString("btnClearBB.Error"))
        Me.btnClearBB.ForeColor = System.Drawing.Color.Black
        Me.MyErrorProvider.SetIconAlignment(Me.btnClearBB, CType(resources.GetObject("btnClearBB.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.MyErrorProvider.SetIconPadding(Me.btnClearBB, CType(resources.GetObject("btnClearBB.IconPadding"), Integer))
        Me.btnClearBB.Name = "btnClearBB"
        Me.ToolTipChoosePreSettings.SetToolTip(Me.btnClearBB, resources.GetString("btnClearBB.ToolTip"))
        Me.btnClearBB.UseVisualStyleBackColor = False
        '
        'lblBlindstable2
        '
        resources.ApplyResources(Me.lblBlindstable2, "lblBlindstable2")
        Me.MyErrorProvider.SetError(Me.lblBlindstable2, resources.GetString("lblBlindstable2.Error"))
        Me.lblBlindstable2.ForeColor = System.Drawing.Color.Black
        Me.MyErrorProvider.SetIconAlignment(Me.lblBlindstable2, CType(resources.GetObject("lblBlindstable2.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.MyErrorProvider.SetIconPadding(Me.lblBlindstable2, CType(resources.GetObject("lblBlindstable2.IconPadding"), Integer))
        Me.lblBlindstable2.Name = "lblBlindstable2"
        Me.ToolTipChoosePreSettings.SetToolTip(Me.lblBlindstable2, resources.GetString("lblBlindstable2.ToolTip"))
        '
        'btnAddSB
        '
        resources.ApplyResources(Me.btnAddSB, "btnAddSB")
        Me.btnAddSB.BackColor = System.Drawing.SystemColors.Control
        Me.MyErrorProvider.SetError(Me.btnAddSB, resources.GetString("btnAddSB.Error"))
        Me.btnAddSB.ForeColor = System.Drawing.Color.Black
        Me.MyErrorProvider.SetIconAlignment(Me.btnAddSB, CType(resources.GetObject("btnAddSB.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.MyErrorProvider.SetIconPadding(Me.btnAddSB, CType(resources.GetObject("btnAddSB.IconPadding"), Integer))
        Me.btnAddSB.Name = "btnAddSB"
        Me.ToolTipChoosePreSettings.SetToolTip(Me.btnAddSB, resources.GetString("btnAddSB.ToolTip"))
        Me.btnAddSB.UseVisualStyleBackColor = False
        '
        'txtAddSB
        '
        resources.ApplyResources(Me.txtAddSB, "txtAddSB")
        Me.MyErrorProvider.SetError(Me.txtAddSB, resources.GetString("txtAddSB.Error"))
        Me.MyErrorProvider.SetIconAlignment(Me.txtAddSB, CType(resources.GetObject("txtAddSB.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.MyErrorProvider.SetIconPadding(Me.txtAddSB, CType(resources.GetObject("txtAddSB.IconPadding"), Integer))
        Me.txtAddSB.Name = "txtAddSB"
        Me.ToolTipChoosePreSettings.SetToolTip(Me.txtAddSB, resources.GetString("txtAddSB.ToolTip"))
        '
        'btnAddBB
        '
        resources.ApplyResources(Me.btnAddBB, "btnAddBB")
        Me.btnAddBB.BackColor = System.Drawing.SystemColors.Control
        Me.MyErrorProvider.SetError(Me.btnAddBB, resources.GetString("btnAddBB.Error"))
        Me.btnAddBB.ForeColor = System.Drawing.Color.Black
        Me.MyErrorProvider.SetIconAlignment(Me.btnAddBB, CType(resources.GetObject("btnAddBB.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.MyErrorProvider.SetIconPadding(Me.btnAddBB, CType(resources.GetObject("btnAddBB.IconPadding"), Integer))
        Me.btnAddBB.Name = "btnAddBB"
        Me.ToolTipChoosePreSettings.SetToolTip(Me.btnAddBB, resources.GetString("btnAddBB.ToolTip"))
        Me.btnAddBB.UseVisualStyleBackColor = False
        '
        'lblBlinds2
        '
        resources.ApplyResources(Me.lblBlinds2, "lblBlinds2")
        Me.MyErrorProvider.SetError(Me.lblBlinds2, resources.GetString("lblBlinds2.Error"))
        Me.lblBlinds2.ForeColor = System.Drawing.Color.Black
        Me.MyErrorProvider.SetIconAlignment(Me.lblBlinds2, CType(resources.GetObject("lblBlinds2.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.MyErrorProvider.SetIconPadding(Me.lblBlinds2, CType(resources.GetObject("lblBlinds2.IconPadding"), Integer))
        Me.lblBlinds2.Name = "lblBlinds2"
        Me.ToolTipChoosePreSettings.SetToolTip(Me.lblBlinds2, resources.GetString("lblBlinds2.ToolTip"))
        '
        'rtxtSmall
        '
        resources.ApplyResources(Me.rtxtSmall, "rtxtSmall")
        Me.rtxtSmall.BackColor = System.Drawing.Color.White
        Me.MyErrorProvider.SetError(Me.rtxtSmall, resources.GetString("rtxtSmall.Error"))
        Me.MyErrorProvider.SetIconAlignment(Me.rtxtSmall, CType(resources.GetObject("rtxtSmall.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.MyErrorProvider.SetIconPadding(Me.rtxtSmall, CType(resources.GetObject("rtxtSmall.IconPadding"), Integer))
        Me.rtxtSmall.Name = "rtxtSmall"
        Me.rtxtSmall.ReadOnly = True
        Me.ToolTipChoosePreSettings.SetToolTip(Me.rtxtSmall, resources.GetString("rtxtSmall.ToolTip"))
        '
        'grpIncreaseMode
        '
        resources.ApplyResources(Me.grpIncreaseMode, "grpIncreaseMode")
        Me.TableLayoutPanelInnerTourney.SetColumnSpan(Me.grpIncreaseMode, 2)
        Me.grpIncreaseMode.Controls.Add(Me.radManual)
        Me.grpIncreaseMode.Controls.Add(Me.radDouble)
        Me.MyErrorProvider.SetError(Me.grpIncreaseMode, resources.GetString("grpIncreaseMode.Error"))
        Me.MyErrorProvider.SetIconAlignment(Me.grpIncreaseMode, CType(resources.GetObject("grpIncreaseMode.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.MyErrorProvider.SetIconPadding(Me.grpIncreaseMode, CType(resources.GetObject("grpIncreaseMode.IconPadding"), Integer))
        Me.grpIncreaseMode.Name = "grpIncreaseMode"
        Me.grpIncreaseMode.TabStop = False
        Me.ToolTipChoosePreSettings.SetToolTip(Me.grpIncreaseMode, resources.GetString("grpIncreaseMode.ToolTip"))
        '
        'radManual
        '
        resources.ApplyResources(Me.radManual, "radManual")
        Me.MyErrorProvider.SetError(Me.radManual, resources.GetString("radManual.Error"))
        Me.radManual.ForeColor = System.Drawing.Color.Black
        Me.MyErrorProvider.SetIconAlignment(Me.radManual, CType(resources.GetObject("radManual.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.MyErrorProvider.SetIconPadding(Me.radManual, CType(resources.GetObject("radManual.IconPadding"), Integer))
        Me.radManual.Name = "radManual"
        Me.ToolTipChoosePreSettings.SetToolTip(Me.radManual, resources.GetString("radManual.ToolTip"))
        Me.radManual.UseVisualStyleBackColor = True
        '
        'radDouble
        '
        resources.ApplyResources(Me.radDouble, "radDouble")
        Me.radDouble.Checked = True
        Me.MyErrorProvider.SetError(Me.radDouble, resources.GetString("radDouble.Error"))
        Me.radDouble.ForeColor = System.Drawing.Color.Black
        Me.MyErrorProvider.SetIconAlignment(Me.radDouble, CType(resources.GetObject("radDouble.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.MyErrorProvider.SetIconPadding(Me.radDouble, CType(resources.GetObject("radDouble.IconPadding"), Integer))
        Me.radDouble.Name = "radDouble"
        Me.radDouble.TabStop = True
        Me.ToolTipChoosePreSettings.SetToolTip(Me.radDouble, resources.GetString("radDouble.ToolTip"))
        Me.radDouble.UseVisualStyleBackColor = True
        '
        'rtxtBig
        '
        resources.ApplyResources(Me.rtxtBig, "rtxtBig")
        Me.rtxtBig.BackColor = System.Drawing.Color.White
        Me.MyErrorProvider.SetError(Me.rtxtBig, resources.GetString("rtxtBig.Error"))
        Me.MyErrorProvider.SetIconAlignment(Me.rtxtBig, CType(resources.GetObject("rtxtBig.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.MyErrorProvider.SetIconPadding(Me.rtxtBig, CType(resources.GetObject("rtxtBig.IconPadding"), Integer))
        Me.rtxtBig.Name = "rtxtBig"
        Me.rtxtBig.ReadOnly = True
        Me.ToolTipChoosePreSettings.SetToolTip(Me.rtxtBig, resources.GetString("rtxtBig.ToolTip"))
        '
        'txtSB
        '
        resources.ApplyResources(Me.txtSB, "txtSB")
        Me.MyErrorProvider.SetError(Me.txtSB, resources.GetString("txtSB.Error"))
        Me.MyErrorProvider.SetIconAlignment(Me.txtSB, CType(resources.GetObject("txtSB.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.MyErrorProvider.SetIconPadding(Me.txtSB, CType(resources.GetObject("txtSB.IconPadding"), Integer))
        Me.txtSB.Name = "txtSB"
        Me.ToolTipChoosePreSettings.SetToolTip(Me.txtSB, resources.GetString("txtSB.ToolTip"))
        '
        'lblBlindstable
        '
        resources.ApplyResources(Me.lblBlindstable, "lblBlindstable")
        Me.MyErrorProvider.SetError(Me.lblBlindstable, resources.GetString("lblBlindstable.Error"))
        Me.lblBlindstable.ForeColor = System.Drawing.Color.Black
        Me.MyErrorProvider.SetIconAlignment(Me.lblBlindstable, CType(resources.GetObject("lblBlindstable.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.MyErrorProvider.SetIconPadding(Me.lblBlindstable, CType(resources.GetObject("lblBlindstable.IconPadding"), Integer))
        Me.lblBlindstable.Name = "lblBlindstable"
        Me.ToolTipChoosePreSettings.SetToolTip(Me.lblBlindstable, resources.GetString("lblBlindstable.ToolTip"))
        '
        'txtBB
        '
        resources.ApplyResources(Me.txtBB, "txtBB")
        Me.MyErrorProvider.SetError(Me.txtBB, resources.GetString("txtBB.Error"))
        Me.MyErrorProvider.SetIconAlignment(Me.txtBB, CType(resources.GetObject("txtBB.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.MyErrorProvider.SetIconPadding(Me.txtBB, CType(resources.GetObject("txtBB.IconPadding"), Integer))
        Me.txtBB.Name = "txtBB"
        Me.ToolTipChoosePreSettings.SetToolTip(Me.txtBB, resources.GetString("txtBB.ToolTip"))
        '
        'txtAddBB
        '
        resources.ApplyResources(Me.txtAddBB, "txtAddBB")
        Me.MyErrorProvider.SetError(Me.txtAddBB, resources.GetString("txtAddBB.Error"))
        Me.MyErrorProvider.SetIconAlignment(Me.txtAddBB, CType(resources.GetObject("txtAddBB.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.MyErrorProvider.SetIconPadding(Me.txtAddBB, CType(resources.GetObject("txtAddBB.IconPadding"), Integer))
        Me.txtAddBB.Name = "txtAddBB"
        Me.ToolTipChoosePreSettings.SetToolTip(Me.txtAddBB, resources.GetString("txtAddBB.ToolTip"))
        '
        'grpTournament
        '
        resources.ApplyResources(Me.grpTournament, "grpTournament")
        Me.MyErrorProvider.SetError(Me.grpTournament, resources.GetString("grpTournament.Error"))
        Me.grpTournament.ForeColor = System.Drawing.Color.Black
        Me.MyErrorProvider.SetIconAlignment(Me.grpTournament, CType(resources.GetObject("grpTournament.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.MyErrorProvider.SetIconPadding(Me.grpTournament, CType(resources.GetObject("grpTournament.IconPadding"), Integer))
        Me.grpTournament.Name = "grpTournament"
        Me.grpTournament.TabStop = False
        Me.ToolTipChoosePreSettings.SetToolTip(Me.grpTournament, resources.GetString("grpTournament.ToolTip"))
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.MyErrorProvider.SetError(Me.btnCancel, resources.GetString("btnCancel.Error"))
        Me.MyErrorProvider.SetIconAlignment(Me.btnCancel, CType(resources.GetObject("btnCancel.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.MyErrorProvider.SetIconPadding(Me.btnCancel, CType(resources.GetObject("btnCancel.IconPadding"), Integer))
        Me.btnCancel.Name = "btnCancel"
        Me.ToolTipChoosePreSettings.SetToolTip(Me.btnCancel, resources.GetString("btnCancel.ToolTip"))
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'lblStack
        '
        resources.ApplyResources(Me.lblStack, "lblStack")
        Me.MyErrorProvider.SetError(Me.lblStack, resources.GetString("lblStack.Error"))
        Me.MyErrorProvider.SetIconAlignment(Me.lblStack, CType(resources.GetObject("lblStack.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.MyErrorProvider.SetIconPadding(Me.lblStack, CType(resources.GetObject("lblStack.IconPadding"), Integer))
        Me.lblStack.Name = "lblStack"
        Me.ToolTipChoosePreSettings.SetToolTip(Me.lblStack, resources.GetString("lblStack.ToolTip"))
        '
        'lblAnzahlSpieler
        '
        resources.ApplyResources(Me.lblAnzahlSpieler, "lblAnzahlSpieler")
        Me.MyErrorProvider.SetError(Me.lblAnzahlSpieler, resources.GetString("lblAnzahlSpieler.Error"))
        Me.MyErrorProvider.SetIconAlignment(Me.lblAnzahlSpieler, CType(resources.GetObject("lblAnzahlSpieler.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.MyErrorProvider.SetIconPadding(Me.lblAnzahlSpieler, CType(resources.GetObject("lblAnzahlSpieler.IconPadding"), Integer))
        Me.lblAnzahlSpieler.Name = "lblAnzahlSpieler"
        Me.ToolTipChoosePreSettings.SetToolTip(Me.lblAnzahlSpieler, resources.GetString("lblAnzahlSpieler.ToolTip"))
        '
        'txtChangeStack
        '
        resources.ApplyResources(Me.txtChangeStack, "txtChangeStack")
        Me.TableLayoutPanelAll.SetColumnSpan(Me.txtChangeStack, 2)
        Me.MyErrorProvider.SetError(Me.txtChangeStack, resources.GetString("txtChangeStack.Error"))
        Me.MyErrorProvider.SetIconAlignment(Me.txtChangeStack, CType(resources.GetObject("txtChangeStack.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.MyErrorProvider.SetIconPadding(Me.txtChangeStack, CType(resources.GetObject("txtChangeStack.IconPadding"), Integer))
        Me.txtChangeStack.Name = "txtChangeStack"
        Me.ToolTipChoosePreSettings.SetToolTip(Me.txtChangeStack, resources.GetString("txtChangeStack.ToolTip"))
        '
        'btnStart
        '
        resources.ApplyResources(Me.btnStart, "btnStart")
        Me.btnStart.BackColor = System.Drawing.SystemColors.Control
        Me.MyErrorProvider.SetError(Me.btnStart, resources.GetString("btnStart.Error"))
        Me.MyErrorProvider.SetIconAlignment(Me.btnStart, CType(resources.GetObject("btnStart.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.MyErrorProvider.SetIconPadding(Me.btnStart, CType(resources.GetObject("btnStart.IconPadding"), Integer))
        Me.btnStart.Name = "btnStart"
        Me.ToolTipChoosePreSettings.SetToolTip(Me.btnStart, resources.GetString("btnStart.ToolTip"))
        Me.btnStart.UseVisualStyleBackColor = False
        '
        'CmbNRPlayers
        '
        resources.ApplyResources(Me.CmbNRPlayers, "CmbNRPlayers")
        Me.CmbNRPlayers.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.MyErrorProvider.SetError(Me.CmbNRPlayers, resources.GetString("CmbNRPlayers.Error"))
        Me.CmbNRPlayers.FormattingEnabled = True
        Me.MyErrorProvider.SetIconAlignment(Me.CmbNRPlayers, CType(resources.GetObject("CmbNRPlayers.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.MyErrorProvider.SetIconPadding(Me.CmbNRPlayers, CType(resources.GetObject("CmbNRPlayers.IconPadding"), Integer))
        Me.CmbNRPlayers.Items.AddRange(New Object() {resources.GetString("CmbNRPlayers.Items"), resources.GetString("CmbNRPlayers.Items1"), resources.GetString("CmbNRPlayers.Items2"), resources.GetString("CmbNRPlayers.Items3"), resources.GetString("CmbNRPlayers.Items4"), resources.GetString("CmbNRPlayers.Items5"), resources.GetString("CmbNRPlayers.Items6"), resources.GetString("CmbNRPlayers.Items7"), resources.GetString("CmbNRPlayers.Items8")})
        Me.CmbNRPlayers.Name = "CmbNRPlayers"
        Me.ToolTipChoosePreSettings.SetToolTip(Me.CmbNRPlayers, resources.GetString("CmbNRPlayers.ToolTip"))
        '
        '_pnlProtocol
        '
        resources.ApplyResources(Me._pnlProtocol, "_pnlProtocol")
        Me._pnlProtocol.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._pnlProtocol.Controls.Add(Me._radIPv6)
        Me._pnlProtocol.Controls.Add(Me._radIPv4)
        Me.MyErrorProvider.SetError(Me._pnlProtocol, resources.GetString("_pnlProtocol.Error"))
        Me.MyErrorProvider.SetIconAlignment(Me._pnlProtocol, CType(resources.GetObject("_pnlProtocol.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.MyErrorProvider.SetIconPadding(Me._pnlProtocol, CType(resources.GetObject("_pnlProtocol.IconPadding"), Integer))
        Me._pnlProtocol.Name = "_pnlProtocol"
        Me.ToolTipChoosePreSettings.SetToolTip(Me._pnlProtocol, resources.GetString("_pnlProtocol.ToolTip"))
        '
        '_radIPv6
        '
        resources.ApplyResources(Me._radIPv6, "_radIPv6")
        Me.MyErrorProvider.SetError(Me._radIPv6, resources.GetString("_radIPv6.Error"))
        Me.MyErrorProvider.SetIconAlignment(Me._radIPv6, CType(resources.GetObject("_radIPv6.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.MyErrorProvider.SetIconPadding(Me._radIPv6, CType(resources.GetObject("_radIPv6.IconPadding"), Integer))
        Me._radIPv6.Name = "_radIPv6"
        Me._radIPv6.TabStop = True
        Me.ToolTipChoosePreSettings.SetToolTip(Me._radIPv6, resources.GetString("_radIPv6.ToolTip"))
        Me._radIPv6.UseVisualStyleBackColor = True
        '
        '_radIPv4
        '
        resources.ApplyResources(Me._radIPv4, "_radIPv4")
        Me._radIPv4.Checked = True
        Me.MyErrorProvider.SetError(Me._radIPv4, resources.GetString("_radIPv4.Error"))
        Me.MyErrorProvider.SetIconAlignment(Me._radIPv4, CType(resources.GetObject("_radIPv4.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.MyErrorProvider.SetIconPadding(Me._radIPv4, CType(resources.GetObject("_radIPv4.IconPadding"), Integer))
        Me._radIPv4.Name = "_radIPv4"
        Me._radIPv4.TabStop = True
        Me.ToolTipChoosePreSettings.SetToolTip(Me._radIPv4, resources.GetString("_radIPv4.ToolTip"))
        Me._radIPv4.UseVisualStyleBackColor = True
        '
        'MyErrorProvider
        '
        Me.MyErrorProvider.BlinkStyle = System.Windows.Forms.ErrorBlinkStyle.NeverBlink
        Me.MyErrorProvider.ContainerControl = Me
        resources.ApplyResources(Me.MyErrorProvider, "MyErrorProvider")
        '
        'FormChoosePreSettingsNetwork
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.TableLayoutPanelAll)
        Me.Controls.Add(Me.MenuStripPreDefined)
        Me.Name = "FormChoosePreSettingsNetwork"
        Me.ToolTipChoosePreSettings.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.MenuStripPreDefined.ResumeLayout(False)
        Me.MenuStripPreDefined.PerformLayout()
        Me.TableLayoutPanelAll.ResumeLayout(False)
        Me.TableLayoutPanelAll.PerformLayout()
        Me.PnPlayOnServer.ResumeLayout(False)
        Me.PnPlayOnServer.PerformLayout()
        Me.TabControlCashOrTourney.ResumeLayout(False)
        Me.TabPageCashgame.ResumeLayout(False)
        Me.grpCashgame.ResumeLayout(False)
        Me.grpCashgame.PerformLayout()
        Me.TabPageTournament.ResumeLayout(False)
        Me.TableLayoutPanelInnerTourney.ResumeLayout(False)
        Me.TableLayoutPanelInnerTourney.PerformLayout()
        Me.TableLayoutPanelIncreaseEvery.ResumeLayout(False)
        Me.TableLayoutPanelIncreaseEvery.PerformLayout()
        Me.grpAfterwards.ResumeLayout(False)
        Me.grpAfterwards.PerformLayout()
        Me.grpIncreaseMode.ResumeLayout(False)
        Me.grpIncreaseMode.PerformLayout()
        Me._pnlProtocol.ResumeLayout(False)
        Me._pnlProtocol.PerformLayout()
        CType(Me.MyErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents MenuStripPreDefined As MenuStrip
    Private WithEvents PredefinedTablesToolStripMenuItem As ToolStripMenuItem
    Private WithEvents CashgameToolStripMenuItem As ToolStripMenuItem
    Private WithEvents HeadsUpLowBlindsToolStripMenuItem As ToolStripMenuItem
    Private WithEvents HeadsUpHighBlindsToolStripMenuItem As ToolStripMenuItem
    Private WithEvents ToolStripSeparator1 As ToolStripSeparator
    Private WithEvents TenPlayersLowBlindsToolStripMenuItem As ToolStripMenuItem
    Private WithEvents TenPlayersHighBlindsToolStripMenuItem As ToolStripMenuItem
    Private WithEvents TournamentToolStripMenuItem As ToolStripMenuItem
    Private WithEvents HeadsUpSlowGameToolStripMenuItem As ToolStripMenuItem
    Private WithEvents HeadsUpFastGameToolStripMenuItem As ToolStripMenuItem
    Private WithEvents ToolStripSeparator2 As ToolStripSeparator
    Private WithEvents TenPlayersSlowGameToolStripMenuItem As ToolStripMenuItem
    Private WithEvents TenPlayersFastGameToolStripMenuItem As ToolStripMenuItem
    Protected WithEvents TableLayoutPanelAll As TableLayoutPanel
    Private WithEvents TabControlCashOrTourney As TabControl
    Private WithEvents TabPageCashgame As TabPage
    Private WithEvents grpCashgame As GroupBox
    Private WithEvents lblBigBlind As Label
    Private WithEvents lblSmallBlind As Label
    Private WithEvents txtSmallBlind As TextBox
    Private WithEvents txtBigBlind As TextBox
    Private WithEvents TabPageTournament As TabPage
    Private WithEvents TableLayoutPanelInnerTourney As TableLayoutPanel
    Private WithEvents TableLayoutPanelIncreaseEvery As TableLayoutPanel
    Private WithEvents cmbRounds As ComboBox
    Private WithEvents lblErhoehen As Label
    Private WithEvents lblRounds As Label
    Private WithEvents grpAfterwards As GroupBox
    Private WithEvents txtRaiseByAfter As TextBox
    Private WithEvents radFixedRaise As RadioButton
    Private WithEvents radDoubleAfter As RadioButton
    Private WithEvents radStaySameAfter As RadioButton
    Private WithEvents lblBlinds As Label
    Private WithEvents btnClearSB As Button
    Private WithEvents btnClearBB As Button
    Private WithEvents lblBlindstable2 As Label
    Private WithEvents btnAddSB As Button
    Private WithEvents txtAddSB As TextBox
    Private WithEvents btnAddBB As Button
    Private WithEvents lblBlinds2 As Label
    Private WithEvents rtxtSmall As RichTextBox
    Private WithEvents grpIncreaseMode As GroupBox
    Private WithEvents radManual As RadioButton
    Private WithEvents radDouble As RadioButton
    Private WithEvents rtxtBig As RichTextBox
    Private WithEvents txtSB As TextBox
    Private WithEvents lblBlindstable As Label
    Private WithEvents txtBB As TextBox
    Private WithEvents txtAddBB As TextBox
    Private WithEvents grpTournament As GroupBox
    Private WithEvents btnCancel As Button
    Private WithEvents lblStack As Label
    Private WithEvents lblAnzahlSpieler As Label
    Private WithEvents txtChangeStack As TextBox
    Private WithEvents btnStart As Button
    Protected WithEvents CmbNRPlayers As ComboBox
    Private WithEvents ToolTipChoosePreSettings As ToolTip
    Private WithEvents MyErrorProvider As ErrorProvider
    Friend WithEvents _pnlProtocol As Panel
    Friend WithEvents _radIPv4 As RadioButton
    Friend WithEvents _radIPv6 As RadioButton
    Friend WithEvents PnPlayOnServer As Panel
    Friend WithEvents ChkPlayOnServer As CheckBox
    Private WithEvents LblChooseName As Label
    Private WithEvents txtYourName As TextBox
End Class

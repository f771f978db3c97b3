Namespace Gameplay.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormChoosePreSettings
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormChoosePreSettings))
        Me.lblStack = New System.Windows.Forms.Label()
        Me.txtChangeStack = New System.Windows.Forms.TextBox()
        Me.lblAnzahlSpieler = New System.Windows.Forms.Label()
        Me.CmbNRPlayers = New System.Windows.Forms.ComboBox()
        Me.ToolTipChoosePreSettings = New System.Windows.Forms.ToolTip(Me.components)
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
        Me.TableLayoutPanelAll = New System.Windows.Forms.TableLayoutPanel()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnStart = New System.Windows.Forms.Button()
        Me.GrpConnect = New System.Windows.Forms.GroupBox()
        Me.ChkAI = New System.Windows.Forms.CheckBox()
        Me.TxtAiInfo = New System.Windows.Forms.Label()
        Me.BtnBrowse = New System.Windows.Forms.Button()
        Me.TxtNameOfPlayer = New System.Windows.Forms.TextBox()
        Me.LblEnterName = New System.Windows.Forms.Label()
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
        Me.MyErrorProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.TabControlCashOrTourney.SuspendLayout()
        Me.TabPageCashgame.SuspendLayout()
        Me.grpCashgame.SuspendLayout()
        Me.TabPageTournament.SuspendLayout()
        Me.TableLayoutPanelInnerTourney.SuspendLayout()
        Me.TableLayoutPanelIncreaseEvery.SuspendLayout()
        Me.grpAfterwards.SuspendLayout()
        Me.grpIncreaseMode.SuspendLayout()
        Me.TableLayoutPanelAll.SuspendLayout()
        Me.GrpConnect.SuspendLayout()
        Me.MenuStripPreDefined.SuspendLayout()
        CType(Me.MyErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        'lblAnzahlSpieler
        '
        resources.ApplyResources(Me.lblAnzahlSpieler, "lblAnzahlSpieler")
        Me.MyErrorProvider.SetError(Me.lblAnzahlSpieler, resources.GetString("lblAnzahlSpieler.Error"))
        Me.MyErrorProvider.SetIconAlignment(Me.lblAnzahlSpieler, CType(resources.GetObject("lblAnzahlSpieler.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.MyErrorProvider.SetIconPadding(Me.lblAnzahlSpieler, CType(resources.GetObject("lblAnzahlSpieler.IconPadding"), Integer))
        Me.lblAnzahlSpieler.Name = "lblAnzahlSpieler"
        Me.ToolTipChoosePreSettings.SetToolTip(Me.lblAnzahlSpieler, resources.GetString("lblAnzahlSpieler.ToolTip"))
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
        'TableLayoutPanelAll
        '
        resources.ApplyResources(Me.TableLayoutPanelAll, "TableLayoutPanelAll")
        Me.TableLayoutPanelAll.Controls.Add(Me.TabControlCashOrTourney, 0, 3)
        Me.TableLayoutPanelAll.Controls.Add(Me.btnCancel, 1, 4)
        Me.TableLayoutPanelAll.Controls.Add(Me.lblStack, 0, 1)
        Me.TableLayoutPanelAll.Controls.Add(Me.lblAnzahlSpieler, 0, 2)
        Me.TableLayoutPanelAll.Controls.Add(Me.txtChangeStack, 1, 1)
        Me.TableLayoutPanelAll.Controls.Add(Me.btnStart, 2, 4)
        Me.TableLayoutPanelAll.Controls.Add(Me.CmbNRPlayers, 1, 2)
        Me.TableLayoutPanelAll.Controls.Add(Me.GrpConnect, 0, 0)
        Me.MyErrorProvider.SetError(Me.TableLayoutPanelAll, resources.GetString("TableLayoutPanelAll.Error"))
        Me.MyErrorProvider.SetIconAlignment(Me.TableLayoutPanelAll, CType(resources.GetObject("TableLayoutPanelAll.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.MyErrorProvider.SetIconPadding(Me.TableLayoutPanelAll, CType(resources.GetObject("TableLayoutPanelAll.IconPadding"), Integer))
        Me.TableLayoutPanelAll.Name = "TableLayoutPanelAll"
        Me.ToolTipChoosePreSettings.SetToolTip(Me.TableLayoutPanelAll, resources.GetString("TableLayoutPanelAll.ToolTip"))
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
        'GrpConnect
        '
        resources.ApplyResources(Me.GrpConnect, "GrpConnect")
        Me.TableLayoutPanelAll.SetColumnSpan(Me.GrpConnect, 3)
        Me.GrpConnect.Controls.Add(Me.ChkAI)
        Me.GrpConnect.Controls.Add(Me.TxtAiInfo)
        Me.GrpConnect.Controls.Add(Me.BtnBrowse)
        Me.GrpConnect.Controls.Add(Me.TxtNameOfPlayer)
        Me.GrpConnect.Controls.Add(Me.LblEnterName)
        Me.MyErrorProvider.SetError(Me.GrpConnect, resources.GetString("GrpConnect.Error"))
        Me.MyErrorProvider.SetIconAlignment(Me.GrpConnect, CType(resources.GetObject("GrpConnect.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.MyErrorProvider.SetIconPadding(Me.GrpConnect, CType(resources.GetObject("GrpConnect.IconPadding"), Integer))
        Me.GrpConnect.Name = "GrpConnect"
        Me.GrpConnect.TabStop = False
        Me.ToolTipChoosePreSettings.SetToolTip(Me.GrpConnect, resources.GetString("GrpConnect.ToolTip"))
        '
        'ChkAI
        '
        resources.ApplyResources(Me.ChkAI, "ChkAI")
        Me.MyErrorProvider.SetError(Me.ChkAI, resources.GetString("ChkAI.Error"))
        Me.MyErrorProvider.SetIconAlignment(Me.ChkAI, CType(resources.GetObject("ChkAI.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.MyErrorProvider.SetIconPadding(Me.ChkAI, CType(resources.GetObject("ChkAI.IconPadding"), Integer))
        Me.ChkAI.Name = "ChkAI"
        Me.ToolTipChoosePreSettings.SetToolTip(Me.ChkAI, resources.GetString("ChkAI.ToolTip"))
        Me.ChkAI.UseVisualStyleBackColor = True
        '
        'TxtAiInfo
        '
        resources.ApplyResources(Me.TxtAiInfo, "TxtAiInfo")
        Me.MyErrorProvider.SetError(Me.TxtAiInfo, resources.GetString("TxtAiInfo.Error"))
        Me.TxtAiInfo.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.MyErrorProvider.SetIconAlignment(Me.TxtAiInfo, CType(resources.GetObject("TxtAiInfo.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.MyErrorProvider.SetIconPadding(Me.TxtAiInfo, CType(resources.GetObject("TxtAiInfo.IconPadding"), Integer))
        Me.TxtAiInfo.Name = "TxtAiInfo"
        Me.ToolTipChoosePreSettings.SetToolTip(Me.TxtAiInfo, resources.GetString("TxtAiInfo.ToolTip"))
        '
        'BtnBrowse
        '
        resources.ApplyResources(Me.BtnBrowse, "BtnBrowse")
        Me.MyErrorProvider.SetError(Me.BtnBrowse, resources.GetString("BtnBrowse.Error"))
        Me.MyErrorProvider.SetIconAlignment(Me.BtnBrowse, CType(resources.GetObject("BtnBrowse.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.MyErrorProvider.SetIconPadding(Me.BtnBrowse, CType(resources.GetObject("BtnBrowse.IconPadding"), Integer))
        Me.BtnBrowse.Name = "BtnBrowse"
        Me.ToolTipChoosePreSettings.SetToolTip(Me.BtnBrowse, resources.GetString("BtnBrowse.ToolTip"))
        Me.BtnBrowse.UseVisualStyleBackColor = True
        '
        'TxtNameOfPlayer
        '
        resources.ApplyResources(Me.TxtNameOfPlayer, "TxtNameOfPlayer")
        Me.MyErrorProvider.SetError(Me.TxtNameOfPlayer, resources.GetString("TxtNameOfPlayer.Error"))
        Me.MyErrorProvider.SetIconAlignment(Me.TxtNameOfPlayer, CType(resources.GetObject("TxtNameOfPlayer.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.MyErrorProvider.SetIconPadding(Me.TxtNameOfPlayer, CType(resources.GetObject("TxtNameOfPlayer.IconPadding"), Integer))
        Me.TxtNameOfPlayer.Name = "TxtNameOfPlayer"
        Me.ToolTipChoosePreSettings.SetToolTip(Me.TxtNameOfPlayer, resources.GetString("TxtNameOfPlayer.ToolTip"))
        '
        'LblEnterName
        '
        resources.ApplyResources(Me.LblEnterName, "LblEnterName")
        Me.MyErrorProvider.SetError(Me.LblEnterName, resources.GetString("LblEnterName.Error"))
        Me.MyErrorProvider.SetIconAlignment(Me.LblEnterName, CType(resources.GetObject("LblEnterName.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.MyErrorProvider.SetIconPadding(Me.LblEnterName, CType(resources.GetObject("LblEnterName.IconPadding"), Integer))
        Me.LblEnterName.Name = "LblEnterName"
        Me.ToolTipChoosePreSettings.SetToolTip(Me.LblEnterName, resources.GetString("LblEnterName.ToolTip"))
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
        'MyErrorProvider
        '
        Me.MyErrorProvider.BlinkStyle = System.Windows.Forms.ErrorBlinkStyle.NeverBlink
        Me.MyErrorProvider.ContainerControl = Me
        resources.ApplyResources(Me.MyErrorProvider, "MyErrorProvider")
        '
        'FormChoosePreSettings
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.TableLayoutPanelAll)
        Me.Controls.Add(Me.MenuStripPreDefined)
        Me.Name = "FormChoosePreSettings"
        Me.ToolTipChoosePreSettings.SetToolTip(Me, resources.GetString("$this.ToolTip"))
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
        Me.TableLayoutPanelAll.ResumeLayout(False)
        Me.TableLayoutPanelAll.PerformLayout()
        Me.GrpConnect.ResumeLayout(False)
        Me.GrpConnect.PerformLayout()
        Me.MenuStripPreDefined.ResumeLayout(False)
        Me.MenuStripPreDefined.PerformLayout()
        CType(Me.MyErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents lblStack As System.Windows.Forms.Label
    Private WithEvents txtChangeStack As System.Windows.Forms.TextBox
    Private WithEvents lblAnzahlSpieler As System.Windows.Forms.Label
    Protected WithEvents CmbNRPlayers As System.Windows.Forms.ComboBox
    Private WithEvents ToolTipChoosePreSettings As System.Windows.Forms.ToolTip
    Private WithEvents TabControlCashOrTourney As System.Windows.Forms.TabControl
    Private WithEvents TabPageCashgame As System.Windows.Forms.TabPage
    Private WithEvents grpCashgame As System.Windows.Forms.GroupBox
    Private WithEvents lblBigBlind As System.Windows.Forms.Label
    Private WithEvents lblSmallBlind As System.Windows.Forms.Label
    Private WithEvents txtSmallBlind As System.Windows.Forms.TextBox
    Private WithEvents txtBigBlind As System.Windows.Forms.TextBox
    Private WithEvents TabPageTournament As System.Windows.Forms.TabPage
    Private WithEvents grpTournament As System.Windows.Forms.GroupBox
    Private WithEvents lblBlinds As System.Windows.Forms.Label
    Private WithEvents grpAfterwards As System.Windows.Forms.GroupBox
    Private WithEvents txtRaiseByAfter As System.Windows.Forms.TextBox
    Private WithEvents radFixedRaise As System.Windows.Forms.RadioButton
    Private WithEvents radDoubleAfter As System.Windows.Forms.RadioButton
    Private WithEvents radStaySameAfter As System.Windows.Forms.RadioButton
    Private WithEvents lblBlindstable2 As System.Windows.Forms.Label
    Private WithEvents lblBlinds2 As System.Windows.Forms.Label
    Private WithEvents grpIncreaseMode As System.Windows.Forms.GroupBox
    Private WithEvents radManual As System.Windows.Forms.RadioButton
    Private WithEvents radDouble As System.Windows.Forms.RadioButton
    Private WithEvents btnClearSB As System.Windows.Forms.Button
    Private WithEvents txtAddSB As System.Windows.Forms.TextBox
    Private WithEvents btnAddSB As System.Windows.Forms.Button
    Private WithEvents btnClearBB As System.Windows.Forms.Button
    Private WithEvents rtxtSmall As System.Windows.Forms.RichTextBox
    Private WithEvents cmbRounds As System.Windows.Forms.ComboBox
    Private WithEvents txtAddBB As System.Windows.Forms.TextBox
    Private WithEvents lblErhoehen As System.Windows.Forms.Label
    Private WithEvents lblBlindstable As System.Windows.Forms.Label
    Private WithEvents txtSB As System.Windows.Forms.TextBox
    Private WithEvents btnAddBB As System.Windows.Forms.Button
    Private WithEvents txtBB As System.Windows.Forms.TextBox
    Private WithEvents rtxtBig As System.Windows.Forms.RichTextBox
    Protected WithEvents TableLayoutPanelAll As System.Windows.Forms.TableLayoutPanel
    Private WithEvents TableLayoutPanelInnerTourney As System.Windows.Forms.TableLayoutPanel
    Private WithEvents TableLayoutPanelIncreaseEvery As System.Windows.Forms.TableLayoutPanel
    Private WithEvents lblRounds As System.Windows.Forms.Label
    Private WithEvents MyErrorProvider As System.Windows.Forms.ErrorProvider
    Private WithEvents MenuStripPreDefined As System.Windows.Forms.MenuStrip
    Private WithEvents PredefinedTablesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents TournamentToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents CashgameToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents HeadsUpLowBlindsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents HeadsUpHighBlindsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents TenPlayersLowBlindsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents TenPlayersHighBlindsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents HeadsUpSlowGameToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents HeadsUpFastGameToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents TenPlayersSlowGameToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents TenPlayersFastGameToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents btnCancel As System.Windows.Forms.Button
    Private WithEvents btnStart As System.Windows.Forms.Button
    Friend WithEvents GrpConnect As System.Windows.Forms.GroupBox
    Friend WithEvents TxtAiInfo As System.Windows.Forms.Label
    Friend WithEvents BtnBrowse As System.Windows.Forms.Button
    Private WithEvents TxtNameOfPlayer As System.Windows.Forms.TextBox
    Private WithEvents LblEnterName As System.Windows.Forms.Label
    Friend WithEvents ChkAI As System.Windows.Forms.CheckBox
End Class
End Namespace

Namespace Evaluator
Partial Friend Class FormEvaluator
    Inherits System.Windows.Forms.Form
    Implements ICalculation

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormEvaluator))
        Me.MenuStripEvalMain = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowdownsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MethodToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StandardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TwoPlusTwoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetDeadCardsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GrpEvalControls = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanelControls = New System.Windows.Forms.TableLayoutPanel()
        Me.GrpProgess = New System.Windows.Forms.GroupBox()
        Me.LblTimeNeeded = New System.Windows.Forms.Label()
        Me.PrgEvaluator = New System.Windows.Forms.ProgressBar()
        Me.BtnCancel = New System.Windows.Forms.Button()
        Me.LblEnd = New System.Windows.Forms.Label()
        Me.CmbNumberPlayers = New System.Windows.Forms.ComboBox()
        Me.BtnEnumeration = New System.Windows.Forms.Button()
        Me.LblNRPlayers = New System.Windows.Forms.Label()
        Me.BtnSimulation = New System.Windows.Forms.Button()
        Me.LblIterations = New System.Windows.Forms.Label()
        Me.TxtIterations = New System.Windows.Forms.TextBox()
        Me.LblAllPossible = New System.Windows.Forms.Label()
        Me.HugeFileLoaderBGW = New System.ComponentModel.BackgroundWorker()
        Me.HugeFileCreatorBGW = New System.ComponentModel.BackgroundWorker()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.GrpPlayersCards = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanelPlayers = New System.Windows.Forms.TableLayoutPanel()
        Me.PnlOpp0 = New System.Windows.Forms.Panel()
        Me.LblWin0 = New System.Windows.Forms.Label()
        Me.LblTie0 = New System.Windows.Forms.Label()
        Me.LblLost0 = New System.Windows.Forms.Label()
        Me.BtnClearPlayers = New System.Windows.Forms.Button()
        Me.PnlOpp1 = New System.Windows.Forms.Panel()
        Me.LblWin1 = New System.Windows.Forms.Label()
        Me.LblTie1 = New System.Windows.Forms.Label()
        Me.LblLost1 = New System.Windows.Forms.Label()
        Me.PnlOpp9 = New System.Windows.Forms.Panel()
        Me.LblWin9 = New System.Windows.Forms.Label()
        Me.LblLost9 = New System.Windows.Forms.Label()
        Me.LblTie9 = New System.Windows.Forms.Label()
        Me.PnlOpp8 = New System.Windows.Forms.Panel()
        Me.LblWin8 = New System.Windows.Forms.Label()
        Me.LblTie8 = New System.Windows.Forms.Label()
        Me.LblLost8 = New System.Windows.Forms.Label()
        Me.PnlOpp7 = New System.Windows.Forms.Panel()
        Me.LblWin7 = New System.Windows.Forms.Label()
        Me.LblTie7 = New System.Windows.Forms.Label()
        Me.LblLost7 = New System.Windows.Forms.Label()
        Me.PnlOpp4 = New System.Windows.Forms.Panel()
        Me.LblWin4 = New System.Windows.Forms.Label()
        Me.LblTie4 = New System.Windows.Forms.Label()
        Me.LblLost4 = New System.Windows.Forms.Label()
        Me.PnlOpp3 = New System.Windows.Forms.Panel()
        Me.LblWin3 = New System.Windows.Forms.Label()
        Me.LblTie3 = New System.Windows.Forms.Label()
        Me.LblLost3 = New System.Windows.Forms.Label()
        Me.PnlOpp2 = New System.Windows.Forms.Panel()
        Me.LblWin2 = New System.Windows.Forms.Label()
        Me.LblTie2 = New System.Windows.Forms.Label()
        Me.LblLost2 = New System.Windows.Forms.Label()
        Me.PnlOpp5 = New System.Windows.Forms.Panel()
        Me.LblTie5 = New System.Windows.Forms.Label()
        Me.LblLost5 = New System.Windows.Forms.Label()
        Me.LblWin5 = New System.Windows.Forms.Label()
        Me.PnlOpp6 = New System.Windows.Forms.Panel()
        Me.LblWin6 = New System.Windows.Forms.Label()
        Me.LblTie6 = New System.Windows.Forms.Label()
        Me.LblLost6 = New System.Windows.Forms.Label()
        Me.GrpBridge = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanelBridge = New System.Windows.Forms.TableLayoutPanel()
        Me.Btnclearbridge = New System.Windows.Forms.Button()
        Me.ToolTipEval = New System.Windows.Forms.ToolTip(Me.components)
        Me.CultureManagerEvalForm = New Infralution.Localization.CultureManager(Me.components)
        Me.MenuStripEvalMain.SuspendLayout()
        Me.GrpEvalControls.SuspendLayout()
        Me.TableLayoutPanelControls.SuspendLayout()
        Me.GrpProgess.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.GrpPlayersCards.SuspendLayout()
        Me.TableLayoutPanelPlayers.SuspendLayout()
        Me.PnlOpp0.SuspendLayout()
        Me.PnlOpp1.SuspendLayout()
        Me.PnlOpp9.SuspendLayout()
        Me.PnlOpp8.SuspendLayout()
        Me.PnlOpp7.SuspendLayout()
        Me.PnlOpp4.SuspendLayout()
        Me.PnlOpp3.SuspendLayout()
        Me.PnlOpp2.SuspendLayout()
        Me.PnlOpp5.SuspendLayout()
        Me.PnlOpp6.SuspendLayout()
        Me.GrpBridge.SuspendLayout()
        Me.TableLayoutPanelBridge.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStripEvalMain
        '
        resources.ApplyResources(Me.MenuStripEvalMain, "MenuStripEvalMain")
        Me.MenuStripEvalMain.BackColor = System.Drawing.SystemColors.Control
        Me.MenuStripEvalMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.ShowdownsToolStripMenuItem, Me.MethodToolStripMenuItem, Me.SetDeadCardsToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStripEvalMain.Name = "MenuStripEvalMain"
        Me.ToolTipEval.SetToolTip(Me.MenuStripEvalMain, resources.GetString("MenuStripEvalMain.ToolTip"))
        '
        'FileToolStripMenuItem
        '
        resources.ApplyResources(Me.FileToolStripMenuItem, "FileToolStripMenuItem")
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        '
        'ShowdownsToolStripMenuItem
        '
        resources.ApplyResources(Me.ShowdownsToolStripMenuItem, "ShowdownsToolStripMenuItem")
        Me.ShowdownsToolStripMenuItem.Name = "ShowdownsToolStripMenuItem"
        '
        'MethodToolStripMenuItem
        '
        resources.ApplyResources(Me.MethodToolStripMenuItem, "MethodToolStripMenuItem")
        Me.MethodToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StandardToolStripMenuItem, Me.TwoPlusTwoToolStripMenuItem})
        Me.MethodToolStripMenuItem.Name = "MethodToolStripMenuItem"
        '
        'StandardToolStripMenuItem
        '
        resources.ApplyResources(Me.StandardToolStripMenuItem, "StandardToolStripMenuItem")
        Me.StandardToolStripMenuItem.Checked = True
        Me.StandardToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.StandardToolStripMenuItem.Name = "StandardToolStripMenuItem"
        '
        'TwoPlusTwoToolStripMenuItem
        '
        resources.ApplyResources(Me.TwoPlusTwoToolStripMenuItem, "TwoPlusTwoToolStripMenuItem")
        Me.TwoPlusTwoToolStripMenuItem.Name = "TwoPlusTwoToolStripMenuItem"
        '
        'SetDeadCardsToolStripMenuItem
        '
        resources.ApplyResources(Me.SetDeadCardsToolStripMenuItem, "SetDeadCardsToolStripMenuItem")
        Me.SetDeadCardsToolStripMenuItem.Name = "SetDeadCardsToolStripMenuItem"
        '
        'HelpToolStripMenuItem
        '
        resources.ApplyResources(Me.HelpToolStripMenuItem, "HelpToolStripMenuItem")
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        '
        'GrpEvalControls
        '
        resources.ApplyResources(Me.GrpEvalControls, "GrpEvalControls")
        Me.GrpEvalControls.Controls.Add(Me.TableLayoutPanelControls)
        Me.GrpEvalControls.ForeColor = System.Drawing.Color.Chartreuse
        Me.GrpEvalControls.Name = "GrpEvalControls"
        Me.GrpEvalControls.TabStop = False
        Me.ToolTipEval.SetToolTip(Me.GrpEvalControls, resources.GetString("GrpEvalControls.ToolTip"))
        '
        'TableLayoutPanelControls
        '
        resources.ApplyResources(Me.TableLayoutPanelControls, "TableLayoutPanelControls")
        Me.TableLayoutPanelControls.Controls.Add(Me.GrpProgess, 0, 2)
        Me.TableLayoutPanelControls.Controls.Add(Me.CmbNumberPlayers, 0, 0)
        Me.TableLayoutPanelControls.Controls.Add(Me.BtnEnumeration, 3, 1)
        Me.TableLayoutPanelControls.Controls.Add(Me.LblNRPlayers, 1, 0)
        Me.TableLayoutPanelControls.Controls.Add(Me.BtnSimulation, 3, 0)
        Me.TableLayoutPanelControls.Controls.Add(Me.LblIterations, 5, 0)
        Me.TableLayoutPanelControls.Controls.Add(Me.TxtIterations, 4, 0)
        Me.TableLayoutPanelControls.Controls.Add(Me.LblAllPossible, 4, 1)
        Me.TableLayoutPanelControls.Name = "TableLayoutPanelControls"
        Me.ToolTipEval.SetToolTip(Me.TableLayoutPanelControls, resources.GetString("TableLayoutPanelControls.ToolTip"))
        '
        'GrpProgess
        '
        resources.ApplyResources(Me.GrpProgess, "GrpProgess")
        Me.TableLayoutPanelControls.SetColumnSpan(Me.GrpProgess, 6)
        Me.GrpProgess.Controls.Add(Me.LblTimeNeeded)
        Me.GrpProgess.Controls.Add(Me.PrgEvaluator)
        Me.GrpProgess.Controls.Add(Me.BtnCancel)
        Me.GrpProgess.Controls.Add(Me.LblEnd)
        Me.GrpProgess.ForeColor = System.Drawing.Color.Black
        Me.GrpProgess.Name = "GrpProgess"
        Me.GrpProgess.TabStop = False
        Me.ToolTipEval.SetToolTip(Me.GrpProgess, resources.GetString("GrpProgess.ToolTip"))
        '
        'LblTimeNeeded
        '
        resources.ApplyResources(Me.LblTimeNeeded, "LblTimeNeeded")
        Me.LblTimeNeeded.ForeColor = System.Drawing.Color.Black
        Me.LblTimeNeeded.Name = "LblTimeNeeded"
        Me.ToolTipEval.SetToolTip(Me.LblTimeNeeded, resources.GetString("LblTimeNeeded.ToolTip"))
        '
        'PrgEvaluator
        '
        resources.ApplyResources(Me.PrgEvaluator, "PrgEvaluator")
        Me.PrgEvaluator.BackColor = System.Drawing.Color.White
        Me.PrgEvaluator.Name = "PrgEvaluator"
        Me.ToolTipEval.SetToolTip(Me.PrgEvaluator, resources.GetString("PrgEvaluator.ToolTip"))
        '
        'BtnCancel
        '
        resources.ApplyResources(Me.BtnCancel, "BtnCancel")
        Me.BtnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.BtnCancel.ForeColor = System.Drawing.Color.Black
        Me.BtnCancel.Name = "BtnCancel"
        Me.ToolTipEval.SetToolTip(Me.BtnCancel, resources.GetString("BtnCancel.ToolTip"))
        Me.BtnCancel.UseVisualStyleBackColor = False
        '
        'LblEnd
        '
        resources.ApplyResources(Me.LblEnd, "LblEnd")
        Me.LblEnd.ForeColor = System.Drawing.Color.Black
        Me.LblEnd.Name = "LblEnd"
        Me.ToolTipEval.SetToolTip(Me.LblEnd, resources.GetString("LblEnd.ToolTip"))
        '
        'CmbNumberPlayers
        '
        resources.ApplyResources(Me.CmbNumberPlayers, "CmbNumberPlayers")
        Me.CmbNumberPlayers.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbNumberPlayers.FormattingEnabled = True
        Me.CmbNumberPlayers.Items.AddRange(New Object() {resources.GetString("CmbNumberPlayers.Items"), resources.GetString("CmbNumberPlayers.Items1"), resources.GetString("CmbNumberPlayers.Items2"), resources.GetString("CmbNumberPlayers.Items3"), resources.GetString("CmbNumberPlayers.Items4"), resources.GetString("CmbNumberPlayers.Items5"), resources.GetString("CmbNumberPlayers.Items6"), resources.GetString("CmbNumberPlayers.Items7"), resources.GetString("CmbNumberPlayers.Items8")})
        Me.CmbNumberPlayers.Name = "CmbNumberPlayers"
        Me.ToolTipEval.SetToolTip(Me.CmbNumberPlayers, resources.GetString("CmbNumberPlayers.ToolTip"))
        '
        'BtnEnumeration
        '
        resources.ApplyResources(Me.BtnEnumeration, "BtnEnumeration")
        Me.BtnEnumeration.BackColor = System.Drawing.SystemColors.Control
        Me.BtnEnumeration.ForeColor = System.Drawing.Color.Black
        Me.BtnEnumeration.Name = "BtnEnumeration"
        Me.ToolTipEval.SetToolTip(Me.BtnEnumeration, resources.GetString("BtnEnumeration.ToolTip"))
        Me.BtnEnumeration.UseVisualStyleBackColor = False
        '
        'LblNRPlayers
        '
        resources.ApplyResources(Me.LblNRPlayers, "LblNRPlayers")
        Me.LblNRPlayers.ForeColor = System.Drawing.Color.Black
        Me.LblNRPlayers.Name = "LblNRPlayers"
        Me.ToolTipEval.SetToolTip(Me.LblNRPlayers, resources.GetString("LblNRPlayers.ToolTip"))
        '
        'BtnSimulation
        '
        resources.ApplyResources(Me.BtnSimulation, "BtnSimulation")
        Me.BtnSimulation.BackColor = System.Drawing.SystemColors.Control
        Me.BtnSimulation.ForeColor = System.Drawing.Color.Black
        Me.BtnSimulation.Name = "BtnSimulation"
        Me.BtnSimulation.TabStop = False
        Me.ToolTipEval.SetToolTip(Me.BtnSimulation, resources.GetString("BtnSimulation.ToolTip"))
        Me.BtnSimulation.UseVisualStyleBackColor = False
        '
        'LblIterations
        '
        resources.ApplyResources(Me.LblIterations, "LblIterations")
        Me.LblIterations.ForeColor = System.Drawing.Color.Black
        Me.LblIterations.Name = "LblIterations"
        Me.ToolTipEval.SetToolTip(Me.LblIterations, resources.GetString("LblIterations.ToolTip"))
        '
        'TxtIterations
        '
        resources.ApplyResources(Me.TxtIterations, "TxtIterations")
        Me.TxtIterations.Name = "TxtIterations"
        Me.ToolTipEval.SetToolTip(Me.TxtIterations, resources.GetString("TxtIterations.ToolTip"))
        '
        'LblAllPossible
        '
        resources.ApplyResources(Me.LblAllPossible, "LblAllPossible")
        Me.TableLayoutPanelControls.SetColumnSpan(Me.LblAllPossible, 2)
        Me.LblAllPossible.ForeColor = System.Drawing.Color.Black
        Me.LblAllPossible.Name = "LblAllPossible"
        Me.ToolTipEval.SetToolTip(Me.LblAllPossible, resources.GetString("LblAllPossible.ToolTip"))
        '
        'HugeFileLoaderBGW
        '
        Me.HugeFileLoaderBGW.WorkerReportsProgress = True
        Me.HugeFileLoaderBGW.WorkerSupportsCancellation = True
        '
        'HugeFileCreatorBGW
        '
        Me.HugeFileCreatorBGW.WorkerReportsProgress = True
        Me.HugeFileCreatorBGW.WorkerSupportsCancellation = True
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.Controls.Add(Me.GrpPlayersCards, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.GrpBridge, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.GrpEvalControls, 1, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.ToolTipEval.SetToolTip(Me.TableLayoutPanel2, resources.GetString("TableLayoutPanel2.ToolTip"))
        '
        'GrpPlayersCards
        '
        resources.ApplyResources(Me.GrpPlayersCards, "GrpPlayersCards")
        Me.TableLayoutPanel2.SetColumnSpan(Me.GrpPlayersCards, 2)
        Me.GrpPlayersCards.Controls.Add(Me.TableLayoutPanelPlayers)
        Me.GrpPlayersCards.Name = "GrpPlayersCards"
        Me.GrpPlayersCards.TabStop = False
        Me.ToolTipEval.SetToolTip(Me.GrpPlayersCards, resources.GetString("GrpPlayersCards.ToolTip"))
        '
        'TableLayoutPanelPlayers
        '
        resources.ApplyResources(Me.TableLayoutPanelPlayers, "TableLayoutPanelPlayers")
        Me.TableLayoutPanelPlayers.Controls.Add(Me.PnlOpp0, 0, 1)
        Me.TableLayoutPanelPlayers.Controls.Add(Me.BtnClearPlayers, 12, 4)
        Me.TableLayoutPanelPlayers.Controls.Add(Me.PnlOpp1, 3, 1)
        Me.TableLayoutPanelPlayers.Controls.Add(Me.PnlOpp9, 12, 3)
        Me.TableLayoutPanelPlayers.Controls.Add(Me.PnlOpp8, 9, 3)
        Me.TableLayoutPanelPlayers.Controls.Add(Me.PnlOpp7, 6, 3)
        Me.TableLayoutPanelPlayers.Controls.Add(Me.PnlOpp4, 12, 1)
        Me.TableLayoutPanelPlayers.Controls.Add(Me.PnlOpp3, 9, 1)
        Me.TableLayoutPanelPlayers.Controls.Add(Me.PnlOpp2, 6, 1)
        Me.TableLayoutPanelPlayers.Controls.Add(Me.PnlOpp5, 0, 3)
        Me.TableLayoutPanelPlayers.Controls.Add(Me.PnlOpp6, 3, 3)
        Me.TableLayoutPanelPlayers.Name = "TableLayoutPanelPlayers"
        Me.ToolTipEval.SetToolTip(Me.TableLayoutPanelPlayers, resources.GetString("TableLayoutPanelPlayers.ToolTip"))
        '
        'PnlOpp0
        '
        resources.ApplyResources(Me.PnlOpp0, "PnlOpp0")
        Me.TableLayoutPanelPlayers.SetColumnSpan(Me.PnlOpp0, 2)
        Me.PnlOpp0.Controls.Add(Me.LblWin0)
        Me.PnlOpp0.Controls.Add(Me.LblTie0)
        Me.PnlOpp0.Controls.Add(Me.LblLost0)
        Me.PnlOpp0.Name = "PnlOpp0"
        Me.ToolTipEval.SetToolTip(Me.PnlOpp0, resources.GetString("PnlOpp0.ToolTip"))
        '
        'LblWin0
        '
        resources.ApplyResources(Me.LblWin0, "LblWin0")
        Me.LblWin0.ForeColor = System.Drawing.Color.Black
        Me.LblWin0.Name = "LblWin0"
        Me.ToolTipEval.SetToolTip(Me.LblWin0, resources.GetString("LblWin0.ToolTip"))
        '
        'LblTie0
        '
        resources.ApplyResources(Me.LblTie0, "LblTie0")
        Me.LblTie0.ForeColor = System.Drawing.Color.Black
        Me.LblTie0.Name = "LblTie0"
        Me.ToolTipEval.SetToolTip(Me.LblTie0, resources.GetString("LblTie0.ToolTip"))
        '
        'LblLost0
        '
        resources.ApplyResources(Me.LblLost0, "LblLost0")
        Me.LblLost0.ForeColor = System.Drawing.Color.Black
        Me.LblLost0.Name = "LblLost0"
        Me.ToolTipEval.SetToolTip(Me.LblLost0, resources.GetString("LblLost0.ToolTip"))
        '
        'BtnClearPlayers
        '
        resources.ApplyResources(Me.BtnClearPlayers, "BtnClearPlayers")
        Me.TableLayoutPanelPlayers.SetColumnSpan(Me.BtnClearPlayers, 2)
        Me.BtnClearPlayers.Name = "BtnClearPlayers"
        Me.ToolTipEval.SetToolTip(Me.BtnClearPlayers, resources.GetString("BtnClearPlayers.ToolTip"))
        '
        'PnlOpp1
        '
        resources.ApplyResources(Me.PnlOpp1, "PnlOpp1")
        Me.TableLayoutPanelPlayers.SetColumnSpan(Me.PnlOpp1, 2)
        Me.PnlOpp1.Controls.Add(Me.LblWin1)
        Me.PnlOpp1.Controls.Add(Me.LblTie1)
        Me.PnlOpp1.Controls.Add(Me.LblLost1)
        Me.PnlOpp1.Name = "PnlOpp1"
        Me.ToolTipEval.SetToolTip(Me.PnlOpp1, resources.GetString("PnlOpp1.ToolTip"))
        '
        'LblWin1
        '
        resources.ApplyResources(Me.LblWin1, "LblWin1")
        Me.LblWin1.ForeColor = System.Drawing.Color.Black
        Me.LblWin1.Name = "LblWin1"
        Me.ToolTipEval.SetToolTip(Me.LblWin1, resources.GetString("LblWin1.ToolTip"))
        '
        'LblTie1
        '
        resources.ApplyResources(Me.LblTie1, "LblTie1")
        Me.LblTie1.ForeColor = System.Drawing.Color.Black
        Me.LblTie1.Name = "LblTie1"
        Me.ToolTipEval.SetToolTip(Me.LblTie1, resources.GetString("LblTie1.ToolTip"))
        '
        'LblLost1
        '
        resources.ApplyResources(Me.LblLost1, "LblLost1")
        Me.LblLost1.ForeColor = System.Drawing.Color.Black
        Me.LblLost1.Name = "LblLost1"
        Me.ToolTipEval.SetToolTip(Me.LblLost1, resources.GetString("LblLost1.ToolTip"))
        '
        'PnlOpp9
        '
        resources.ApplyResources(Me.PnlOpp9, "PnlOpp9")
        Me.TableLayoutPanelPlayers.SetColumnSpan(Me.PnlOpp9, 2)
        Me.PnlOpp9.Controls.Add(Me.LblWin9)
        Me.PnlOpp9.Controls.Add(Me.LblLost9)
        Me.PnlOpp9.Controls.Add(Me.LblTie9)
        Me.PnlOpp9.Name = "PnlOpp9"
        Me.ToolTipEval.SetToolTip(Me.PnlOpp9, resources.GetString("PnlOpp9.ToolTip"))
        '
        'LblWin9
        '
        resources.ApplyResources(Me.LblWin9, "LblWin9")
        Me.LblWin9.ForeColor = System.Drawing.Color.Black
        Me.LblWin9.Name = "LblWin9"
        Me.ToolTipEval.SetToolTip(Me.LblWin9, resources.GetString("LblWin9.ToolTip"))
        '
        'LblLost9
        '
        resources.ApplyResources(Me.LblLost9, "LblLost9")
        Me.LblLost9.ForeColor = System.Drawing.Color.Black
        Me.LblLost9.Name = "LblLost9"
        Me.ToolTipEval.SetToolTip(Me.LblLost9, resources.GetString("LblLost9.ToolTip"))
        '
        'LblTie9
        '
        resources.ApplyResources(Me.LblTie9, "LblTie9")
        Me.LblTie9.ForeColor = System.Drawing.Color.Black
        Me.LblTie9.Name = "LblTie9"
        Me.ToolTipEval.SetToolTip(Me.LblTie9, resources.GetString("LblTie9.ToolTip"))
        '
        'PnlOpp8
        '
        resources.ApplyResources(Me.PnlOpp8, "PnlOpp8")
        Me.TableLayoutPanelPlayers.SetColumnSpan(Me.PnlOpp8, 2)
        Me.PnlOpp8.Controls.Add(Me.LblWin8)
        Me.PnlOpp8.Controls.Add(Me.LblTie8)
        Me.PnlOpp8.Controls.Add(Me.LblLost8)
        Me.PnlOpp8.Name = "PnlOpp8"
        Me.ToolTipEval.SetToolTip(Me.PnlOpp8, resources.GetString("PnlOpp8.ToolTip"))
        '
        'LblWin8
        '
        resources.ApplyResources(Me.LblWin8, "LblWin8")
        Me.LblWin8.ForeColor = System.Drawing.Color.Black
        Me.LblWin8.Name = "LblWin8"
        Me.ToolTipEval.SetToolTip(Me.LblWin8, resources.GetString("LblWin8.ToolTip"))
        '
        'LblTie8
        '
        resources.ApplyResources(Me.LblTie8, "LblTie8")
        Me.LblTie8.ForeColor = System.Drawing.Color.Black
        Me.LblTie8.Name = "LblTie8"
        Me.ToolTipEval.SetToolTip(Me.LblTie8, resources.GetString("LblTie8.ToolTip"))
        '
        'LblLost8
        '
        resources.ApplyResources(Me.LblLost8, "LblLost8")
        Me.LblLost8.ForeColor = System.Drawing.Color.Black
        Me.LblLost8.Name = "LblLost8"
        Me.ToolTipEval.SetToolTip(Me.LblLost8, resources.GetString("LblLost8.ToolTip"))
        '
        'PnlOpp7
        '
        resources.ApplyResources(Me.PnlOpp7, "PnlOpp7")
        Me.TableLayoutPanelPlayers.SetColumnSpan(Me.PnlOpp7, 2)
        Me.PnlOpp7.Controls.Add(Me.LblWin7)
        Me.PnlOpp7.Controls.Add(Me.LblTie7)
        Me.PnlOpp7.Controls.Add(Me.LblLost7)
        Me.PnlOpp7.Name = "PnlOpp7"
        Me.ToolTipEval.SetToolTip(Me.PnlOpp7, resources.GetString("PnlOpp7.ToolTip"))
        '
        'LblWin7
        '
        resources.ApplyResources(Me.LblWin7, "LblWin7")
        Me.LblWin7.ForeColor = System.Drawing.Color.Black
        Me.LblWin7.Name = "LblWin7"
        Me.ToolTipEval.SetToolTip(Me.LblWin7, resources.GetString("LblWin7.ToolTip"))
        '
        'LblTie7
        '
        resources.ApplyResources(Me.LblTie7, "LblTie7")
        Me.LblTie7.ForeColor = System.Drawing.Color.Black
        Me.LblTie7.Name = "LblTie7"
        Me.ToolTipEval.SetToolTip(Me.LblTie7, resources.GetString("LblTie7.ToolTip"))
        '
        'LblLost7
        '
        resources.ApplyResources(Me.LblLost7, "LblLost7")
        Me.LblLost7.ForeColor = System.Drawing.Color.Black
        Me.LblLost7.Name = "LblLost7"
        Me.ToolTipEval.SetToolTip(Me.LblLost7, resources.GetString("LblLost7.ToolTip"))
        '
        'PnlOpp4
        '
        resources.ApplyResources(Me.PnlOpp4, "PnlOpp4")
        Me.TableLayoutPanelPlayers.SetColumnSpan(Me.PnlOpp4, 2)
        Me.PnlOpp4.Controls.Add(Me.LblWin4)
        Me.PnlOpp4.Controls.Add(Me.LblTie4)
        Me.PnlOpp4.Controls.Add(Me.LblLost4)
        Me.PnlOpp4.Name = "PnlOpp4"
        Me.ToolTipEval.SetToolTip(Me.PnlOpp4, resources.GetString("PnlOpp4.ToolTip"))
        '
        'LblWin4
        '
        resources.ApplyResources(Me.LblWin4, "LblWin4")
        Me.LblWin4.ForeColor = System.Drawing.Color.Black
        Me.LblWin4.Name = "LblWin4"
        Me.ToolTipEval.SetToolTip(Me.LblWin4, resources.GetString("LblWin4.ToolTip"))
        '
        'LblTie4
        '
        resources.ApplyResources(Me.LblTie4, "LblTie4")
        Me.LblTie4.ForeColor = System.Drawing.Color.Black
        Me.LblTie4.Name = "LblTie4"
        Me.ToolTipEval.SetToolTip(Me.LblTie4, resources.GetString("LblTie4.ToolTip"))
        '
        'LblLost4
        '
        resources.ApplyResources(Me.LblLost4, "LblLost4")
        Me.LblLost4.ForeColor = System.Drawing.Color.Black
        Me.LblLost4.Name = "LblLost4"
        Me.ToolTipEval.SetToolTip(Me.LblLost4, resources.GetString("LblLost4.ToolTip"))
        '
        'PnlOpp3
        '
        resources.ApplyResources(Me.PnlOpp3, "PnlOpp3")
        Me.TableLayoutPanelPlayers.SetColumnSpan(Me.PnlOpp3, 2)
        Me.PnlOpp3.Controls.Add(Me.LblWin3)
        Me.PnlOpp3.Controls.Add(Me.LblTie3)
        Me.PnlOpp3.Controls.Add(Me.LblLost3)
        Me.PnlOpp3.Name = "PnlOpp3"
        Me.ToolTipEval.SetToolTip(Me.PnlOpp3, resources.GetString("PnlOpp3.ToolTip"))
        '
        'LblWin3
        '
        resources.ApplyResources(Me.LblWin3, "LblWin3")
        Me.LblWin3.ForeColor = System.Drawing.Color.Black
        Me.LblWin3.Name = "LblWin3"
        Me.ToolTipEval.SetToolTip(Me.LblWin3, resources.GetString("LblWin3.ToolTip"))
        '
        'LblTie3
        '
        resources.ApplyResources(Me.LblTie3, "LblTie3")
        Me.LblTie3.ForeColor = System.Drawing.Color.Black
        Me.LblTie3.Name = "LblTie3"
        Me.ToolTipEval.SetToolTip(Me.LblTie3, resources.GetString("LblTie3.ToolTip"))
        '
        'LblLost3
        '
        resources.ApplyResources(Me.LblLost3, "LblLost3")
        Me.LblLost3.ForeColor = System.Drawing.Color.Black
        Me.LblLost3.Name = "LblLost3"
        Me.ToolTipEval.SetToolTip(Me.LblLost3, resources.GetString("LblLost3.ToolTip"))
        '
        'PnlOpp2
        '
        resources.ApplyResources(Me.PnlOpp2, "PnlOpp2")
        Me.TableLayoutPanelPlayers.SetColumnSpan(Me.PnlOpp2, 2)
        Me.PnlOpp2.Controls.Add(Me.LblWin2)
        Me.PnlOpp2.Controls.Add(Me.LblTie2)
        Me.PnlOpp2.Controls.Add(Me.LblLost2)
        Me.PnlOpp2.Name = "PnlOpp2"
        Me.ToolTipEval.SetToolTip(Me.PnlOpp2, resources.GetString("PnlOpp2.ToolTip"))
        '
        'LblWin2
        '
        resources.ApplyResources(Me.LblWin2, "LblWin2")
        Me.LblWin2.ForeColor = System.Drawing.Color.Black
        Me.LblWin2.Name = "LblWin2"
        Me.ToolTipEval.SetToolTip(Me.LblWin2, resources.GetString("LblWin2.ToolTip"))
        '
        'LblTie2
        '
        resources.ApplyResources(Me.LblTie2, "LblTie2")
        Me.LblTie2.ForeColor = System.Drawing.Color.Black
        Me.LblTie2.Name = "LblTie2"
        Me.ToolTipEval.SetToolTip(Me.LblTie2, resources.GetString("LblTie2.ToolTip"))
        '
        'LblLost2
        '
        resources.ApplyResources(Me.LblLost2, "LblLost2")
        Me.LblLost2.ForeColor = System.Drawing.Color.Black
        Me.LblLost2.Name = "LblLost2"
        Me.ToolTipEval.SetToolTip(Me.LblLost2, resources.GetString("LblLost2.ToolTip"))
        '
        'PnlOpp5
        '
        resources.ApplyResources(Me.PnlOpp5, "PnlOpp5")
        Me.TableLayoutPanelPlayers.SetColumnSpan(Me.PnlOpp5, 2)
        Me.PnlOpp5.Controls.Add(Me.LblTie5)
        Me.PnlOpp5.Controls.Add(Me.LblLost5)
        Me.PnlOpp5.Controls.Add(Me.LblWin5)
        Me.PnlOpp5.Name = "PnlOpp5"
        Me.ToolTipEval.SetToolTip(Me.PnlOpp5, resources.GetString("PnlOpp5.ToolTip"))
        '
        'LblTie5
        '
        resources.ApplyResources(Me.LblTie5, "LblTie5")
        Me.LblTie5.ForeColor = System.Drawing.Color.Black
        Me.LblTie5.Name = "LblTie5"
        Me.ToolTipEval.SetToolTip(Me.LblTie5, resources.GetString("LblTie5.ToolTip"))
        '
        'LblLost5
        '
        resources.ApplyResources(Me.LblLost5, "LblLost5")
        Me.LblLost5.ForeColor = System.Drawing.Color.Black
        Me.LblLost5.Name = "LblLost5"
        Me.ToolTipEval.SetToolTip(Me.LblLost5, resources.GetString("LblLost5.ToolTip"))
        '
        'LblWin5
        '
        resources.ApplyResources(Me.LblWin5, "LblWin5")
        Me.LblWin5.ForeColor = System.Drawing.Color.Black
        Me.LblWin5.Name = "LblWin5"
        Me.ToolTipEval.SetToolTip(Me.LblWin5, resources.GetString("LblWin5.ToolTip"))
        '
        'PnlOpp6
        '
        resources.ApplyResources(Me.PnlOpp6, "PnlOpp6")
        Me.TableLayoutPanelPlayers.SetColumnSpan(Me.PnlOpp6, 2)
        Me.PnlOpp6.Controls.Add(Me.LblWin6)
        Me.PnlOpp6.Controls.Add(Me.LblTie6)
        Me.PnlOpp6.Controls.Add(Me.LblLost6)
        Me.PnlOpp6.Name = "PnlOpp6"
        Me.ToolTipEval.SetToolTip(Me.PnlOpp6, resources.GetString("PnlOpp6.ToolTip"))
        '
        'LblWin6
        '
        resources.ApplyResources(Me.LblWin6, "LblWin6")
        Me.LblWin6.ForeColor = System.Drawing.Color.Black
        Me.LblWin6.Name = "LblWin6"
        Me.ToolTipEval.SetToolTip(Me.LblWin6, resources.GetString("LblWin6.ToolTip"))
        '
        'LblTie6
        '
        resources.ApplyResources(Me.LblTie6, "LblTie6")
        Me.LblTie6.ForeColor = System.Drawing.Color.Black
        Me.LblTie6.Name = "LblTie6"
        Me.ToolTipEval.SetToolTip(Me.LblTie6, resources.GetString("LblTie6.ToolTip"))
        '
        'LblLost6
        '
        resources.ApplyResources(Me.LblLost6, "LblLost6")
        Me.LblLost6.ForeColor = System.Drawing.Color.Black
        Me.LblLost6.Name = "LblLost6"
        Me.ToolTipEval.SetToolTip(Me.LblLost6, resources.GetString("LblLost6.ToolTip"))
        '
        'GrpBridge
        '
        resources.ApplyResources(Me.GrpBridge, "GrpBridge")
        Me.GrpBridge.Controls.Add(Me.TableLayoutPanelBridge)
        Me.GrpBridge.ForeColor = System.Drawing.Color.Black
        Me.GrpBridge.Name = "GrpBridge"
        Me.GrpBridge.TabStop = False
        Me.ToolTipEval.SetToolTip(Me.GrpBridge, resources.GetString("GrpBridge.ToolTip"))
        '
        'TableLayoutPanelBridge
        '
        resources.ApplyResources(Me.TableLayoutPanelBridge, "TableLayoutPanelBridge")
        Me.TableLayoutPanelBridge.Controls.Add(Me.Btnclearbridge, 3, 1)
        Me.TableLayoutPanelBridge.Name = "TableLayoutPanelBridge"
        Me.ToolTipEval.SetToolTip(Me.TableLayoutPanelBridge, resources.GetString("TableLayoutPanelBridge.ToolTip"))
        '
        'Btnclearbridge
        '
        resources.ApplyResources(Me.Btnclearbridge, "Btnclearbridge")
        Me.Btnclearbridge.BackColor = System.Drawing.SystemColors.Control
        Me.TableLayoutPanelBridge.SetColumnSpan(Me.Btnclearbridge, 2)
        Me.Btnclearbridge.ForeColor = System.Drawing.Color.Black
        Me.Btnclearbridge.Name = "Btnclearbridge"
        Me.ToolTipEval.SetToolTip(Me.Btnclearbridge, resources.GetString("Btnclearbridge.ToolTip"))
        Me.Btnclearbridge.UseVisualStyleBackColor = False
        '
        'CultureManagerEvalForm
        '
        Me.CultureManagerEvalForm.ManagedControl = Me
        '
        'FormEvaluator
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.MenuStripEvalMain)
        Me.MainMenuStrip = Me.MenuStripEvalMain
        Me.Name = "FormEvaluator"
        Me.ToolTipEval.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.MenuStripEvalMain.ResumeLayout(False)
        Me.MenuStripEvalMain.PerformLayout()
        Me.GrpEvalControls.ResumeLayout(False)
        Me.TableLayoutPanelControls.ResumeLayout(False)
        Me.TableLayoutPanelControls.PerformLayout()
        Me.GrpProgess.ResumeLayout(False)
        Me.GrpProgess.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.GrpPlayersCards.ResumeLayout(False)
        Me.TableLayoutPanelPlayers.ResumeLayout(False)
        Me.PnlOpp0.ResumeLayout(False)
        Me.PnlOpp0.PerformLayout()
        Me.PnlOpp1.ResumeLayout(False)
        Me.PnlOpp1.PerformLayout()
        Me.PnlOpp9.ResumeLayout(False)
        Me.PnlOpp9.PerformLayout()
        Me.PnlOpp8.ResumeLayout(False)
        Me.PnlOpp8.PerformLayout()
        Me.PnlOpp7.ResumeLayout(False)
        Me.PnlOpp7.PerformLayout()
        Me.PnlOpp4.ResumeLayout(False)
        Me.PnlOpp4.PerformLayout()
        Me.PnlOpp3.ResumeLayout(False)
        Me.PnlOpp3.PerformLayout()
        Me.PnlOpp2.ResumeLayout(False)
        Me.PnlOpp2.PerformLayout()
        Me.PnlOpp5.ResumeLayout(False)
        Me.PnlOpp5.PerformLayout()
        Me.PnlOpp6.ResumeLayout(False)
        Me.PnlOpp6.PerformLayout()
        Me.GrpBridge.ResumeLayout(False)
        Me.TableLayoutPanelBridge.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace

Partial Class frmEvaluator
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEvaluator))
        Me.Opp0_2 = New System.Windows.Forms.PictureBox
        Me.Opp1_1 = New System.Windows.Forms.PictureBox
        Me.Opp1_2 = New System.Windows.Forms.PictureBox
        Me.Opp4_1 = New System.Windows.Forms.PictureBox
        Me.Opp4_2 = New System.Windows.Forms.PictureBox
        Me.Opp5_1 = New System.Windows.Forms.PictureBox
        Me.Opp5_2 = New System.Windows.Forms.PictureBox
        Me.Opp2_1 = New System.Windows.Forms.PictureBox
        Me.Opp2_2 = New System.Windows.Forms.PictureBox
        Me.Opp6_1 = New System.Windows.Forms.PictureBox
        Me.Opp6_2 = New System.Windows.Forms.PictureBox
        Me.Opp7_1 = New System.Windows.Forms.PictureBox
        Me.Opp0_1 = New System.Windows.Forms.PictureBox
        Me.Opp7_2 = New System.Windows.Forms.PictureBox
        Me.Opp8_1 = New System.Windows.Forms.PictureBox
        Me.Opp8_2 = New System.Windows.Forms.PictureBox
        Me.Opp3_1 = New System.Windows.Forms.PictureBox
        Me.Opp3_2 = New System.Windows.Forms.PictureBox
        Me.Bridge0 = New System.Windows.Forms.PictureBox
        Me.Bridge1 = New System.Windows.Forms.PictureBox
        Me.Bridge2 = New System.Windows.Forms.PictureBox
        Me.grpBridge = New System.Windows.Forms.GroupBox
        Me.Bridge4 = New System.Windows.Forms.PictureBox
        Me.Bridge3 = New System.Windows.Forms.PictureBox
        Me.Opp9_2 = New System.Windows.Forms.PictureBox
        Me.Opp9_1 = New System.Windows.Forms.PictureBox
        Me.cmbNumberPlayers = New System.Windows.Forms.ComboBox
        Me.lblNrPlayers = New System.Windows.Forms.Label
        Me.lblIterations = New System.Windows.Forms.Label
        Me.txtIterations = New System.Windows.Forms.TextBox
        Me.btnSimulation = New System.Windows.Forms.Button
        Me.lblWin0 = New System.Windows.Forms.Label
        Me.lblTie0 = New System.Windows.Forms.Label
        Me.lblLost0 = New System.Windows.Forms.Label
        Me.lblLost1 = New System.Windows.Forms.Label
        Me.lblTie1 = New System.Windows.Forms.Label
        Me.lblWin1 = New System.Windows.Forms.Label
        Me.lblLost2 = New System.Windows.Forms.Label
        Me.lblTie2 = New System.Windows.Forms.Label
        Me.lblWin2 = New System.Windows.Forms.Label
        Me.lblLost3 = New System.Windows.Forms.Label
        Me.lblTie3 = New System.Windows.Forms.Label
        Me.lblWin3 = New System.Windows.Forms.Label
        Me.lblLost4 = New System.Windows.Forms.Label
        Me.lblTie4 = New System.Windows.Forms.Label
        Me.lblWin4 = New System.Windows.Forms.Label
        Me.lblLost5 = New System.Windows.Forms.Label
        Me.lblTie5 = New System.Windows.Forms.Label
        Me.lblWin5 = New System.Windows.Forms.Label
        Me.lblLost6 = New System.Windows.Forms.Label
        Me.lblTie6 = New System.Windows.Forms.Label
        Me.lblWin6 = New System.Windows.Forms.Label
        Me.lblLost7 = New System.Windows.Forms.Label
        Me.lblTie7 = New System.Windows.Forms.Label
        Me.lblWin7 = New System.Windows.Forms.Label
        Me.lblLost8 = New System.Windows.Forms.Label
        Me.lblTie8 = New System.Windows.Forms.Label
        Me.lblWin8 = New System.Windows.Forms.Label
        Me.lblLost9 = New System.Windows.Forms.Label
        Me.lblTie9 = New System.Windows.Forms.Label
        Me.lblWin9 = New System.Windows.Forms.Label
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnclearbridge = New System.Windows.Forms.Button
        Me.btnclearplayers = New System.Windows.Forms.Button
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.SetDeadCardsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.InterestingCombinationsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PercentagesYouShouldKnowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PreflopToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PocketvsTwoOverToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TenPocketsvsTwoOverToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OnFlopToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HeadsUpFlushDrawVsHighPairToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PlayersFlushDrawVsHighPairToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HeadsUpFlushVsSetToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.WouldYouHaveKnownToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExactlyTheSameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.K2VsKKBiggestUnderdogToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RunnerRunnerBiggestUnderdogInTexasHoldEmToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MethodToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.StandardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TwoPlusTwoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.btnEnumeration = New System.Windows.Forms.Button
        Me.grpProgess = New System.Windows.Forms.GroupBox
        Me.lbl0 = New System.Windows.Forms.Label
        Me.lblEnd = New System.Windows.Forms.Label
        Me.prgEvaluator = New System.Windows.Forms.ProgressBar
        Me.txtAllPossible = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.pnOpp0 = New System.Windows.Forms.Panel
        Me.pnOpp1 = New System.Windows.Forms.Panel
        Me.pnOpp2 = New System.Windows.Forms.Panel
        Me.pnOpp3 = New System.Windows.Forms.Panel
        Me.pnOpp4 = New System.Windows.Forms.Panel
        Me.pnOpp5 = New System.Windows.Forms.Panel
        Me.pnOpp6 = New System.Windows.Forms.Panel
        Me.pnOpp7 = New System.Windows.Forms.Panel
        Me.pnOpp8 = New System.Windows.Forms.Panel
        Me.pnOpp9 = New System.Windows.Forms.Panel
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.BackgroundWorker2 = New System.ComponentModel.BackgroundWorker
        Me.BackgroundWorker3 = New System.ComponentModel.BackgroundWorker
        CType(Me.Opp0_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Opp1_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Opp1_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Opp4_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Opp4_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Opp5_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Opp5_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Opp2_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Opp2_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Opp6_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Opp6_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Opp7_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Opp0_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Opp7_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Opp8_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Opp8_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Opp3_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Opp3_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Bridge0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Bridge1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Bridge2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpBridge.SuspendLayout()
        CType(Me.Bridge4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Bridge3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Opp9_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Opp9_1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.grpProgess.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.pnOpp0.SuspendLayout()
        Me.pnOpp1.SuspendLayout()
        Me.pnOpp2.SuspendLayout()
        Me.pnOpp3.SuspendLayout()
        Me.pnOpp4.SuspendLayout()
        Me.pnOpp5.SuspendLayout()
        Me.pnOpp6.SuspendLayout()
        Me.pnOpp7.SuspendLayout()
        Me.pnOpp8.SuspendLayout()
        Me.pnOpp9.SuspendLayout()
        Me.SuspendLayout()
        '
        'Opp0_2
        '
        Me.Opp0_2.AllowDrop = True
        resources.ApplyResources(Me.Opp0_2, "Opp0_2")
        Me.Opp0_2.Name = "Opp0_2"
        Me.Opp0_2.TabStop = False
        Me.Opp0_2.Tag = ""
        '
        'Opp1_1
        '
        Me.Opp1_1.AllowDrop = True
        resources.ApplyResources(Me.Opp1_1, "Opp1_1")
        Me.Opp1_1.Name = "Opp1_1"
        Me.Opp1_1.TabStop = False
        Me.Opp1_1.Tag = ""
        '
        'Opp1_2
        '
        Me.Opp1_2.AllowDrop = True
        resources.ApplyResources(Me.Opp1_2, "Opp1_2")
        Me.Opp1_2.Name = "Opp1_2"
        Me.Opp1_2.TabStop = False
        Me.Opp1_2.Tag = ""
        '
        'Opp4_1
        '
        Me.Opp4_1.AllowDrop = True
        resources.ApplyResources(Me.Opp4_1, "Opp4_1")
        Me.Opp4_1.Name = "Opp4_1"
        Me.Opp4_1.TabStop = False
        Me.Opp4_1.Tag = ""
        '
        'Opp4_2
        '
        Me.Opp4_2.AllowDrop = True
        resources.ApplyResources(Me.Opp4_2, "Opp4_2")
        Me.Opp4_2.Name = "Opp4_2"
        Me.Opp4_2.TabStop = False
        Me.Opp4_2.Tag = ""
        '
        'Opp5_1
        '
        Me.Opp5_1.AllowDrop = True
        resources.ApplyResources(Me.Opp5_1, "Opp5_1")
        Me.Opp5_1.Name = "Opp5_1"
        Me.Opp5_1.TabStop = False
        Me.Opp5_1.Tag = ""
        '
        'Opp5_2
        '
        Me.Opp5_2.AllowDrop = True
        resources.ApplyResources(Me.Opp5_2, "Opp5_2")
        Me.Opp5_2.Name = "Opp5_2"
        Me.Opp5_2.TabStop = False
        Me.Opp5_2.Tag = ""
        '
        'Opp2_1
        '
        Me.Opp2_1.AllowDrop = True
        resources.ApplyResources(Me.Opp2_1, "Opp2_1")
        Me.Opp2_1.Name = "Opp2_1"
        Me.Opp2_1.TabStop = False
        Me.Opp2_1.Tag = ""
        '
        'Opp2_2
        '
        Me.Opp2_2.AllowDrop = True
        resources.ApplyResources(Me.Opp2_2, "Opp2_2")
        Me.Opp2_2.Name = "Opp2_2"
        Me.Opp2_2.TabStop = False
        Me.Opp2_2.Tag = ""
        '
        'Opp6_1
        '
        Me.Opp6_1.AllowDrop = True
        resources.ApplyResources(Me.Opp6_1, "Opp6_1")
        Me.Opp6_1.Name = "Opp6_1"
        Me.Opp6_1.TabStop = False
        Me.Opp6_1.Tag = ""
        '
        'Opp6_2
        '
        Me.Opp6_2.AllowDrop = True
        resources.ApplyResources(Me.Opp6_2, "Opp6_2")
        Me.Opp6_2.Name = "Opp6_2"
        Me.Opp6_2.TabStop = False
        Me.Opp6_2.Tag = ""
        '
        'Opp7_1
        '
        Me.Opp7_1.AllowDrop = True
        resources.ApplyResources(Me.Opp7_1, "Opp7_1")
        Me.Opp7_1.Name = "Opp7_1"
        Me.Opp7_1.TabStop = False
        Me.Opp7_1.Tag = ""
        '
        'Opp0_1
        '
        Me.Opp0_1.AllowDrop = True
        resources.ApplyResources(Me.Opp0_1, "Opp0_1")
        Me.Opp0_1.Name = "Opp0_1"
        Me.Opp0_1.TabStop = False
        Me.Opp0_1.Tag = ""
        '
        'Opp7_2
        '
        Me.Opp7_2.AllowDrop = True
        resources.ApplyResources(Me.Opp7_2, "Opp7_2")
        Me.Opp7_2.Name = "Opp7_2"
        Me.Opp7_2.TabStop = False
        Me.Opp7_2.Tag = ""
        '
        'Opp8_1
        '
        Me.Opp8_1.AllowDrop = True
        resources.ApplyResources(Me.Opp8_1, "Opp8_1")
        Me.Opp8_1.Name = "Opp8_1"
        Me.Opp8_1.TabStop = False
        Me.Opp8_1.Tag = ""
        '
        'Opp8_2
        '
        Me.Opp8_2.AllowDrop = True
        resources.ApplyResources(Me.Opp8_2, "Opp8_2")
        Me.Opp8_2.Name = "Opp8_2"
        Me.Opp8_2.TabStop = False
        Me.Opp8_2.Tag = ""
        '
        'Opp3_1
        '
        Me.Opp3_1.AllowDrop = True
        resources.ApplyResources(Me.Opp3_1, "Opp3_1")
        Me.Opp3_1.Name = "Opp3_1"
        Me.Opp3_1.TabStop = False
        Me.Opp3_1.Tag = ""
        '
        'Opp3_2
        '
        Me.Opp3_2.AllowDrop = True
        resources.ApplyResources(Me.Opp3_2, "Opp3_2")
        Me.Opp3_2.Name = "Opp3_2"
        Me.Opp3_2.TabStop = False
        Me.Opp3_2.Tag = ""
        '
        'Bridge0
        '
        Me.Bridge0.AllowDrop = True
        resources.ApplyResources(Me.Bridge0, "Bridge0")
        Me.Bridge0.Name = "Bridge0"
        Me.Bridge0.TabStop = False
        Me.Bridge0.Tag = ""
        '
        'Bridge1
        '
        Me.Bridge1.AllowDrop = True
        resources.ApplyResources(Me.Bridge1, "Bridge1")
        Me.Bridge1.Name = "Bridge1"
        Me.Bridge1.TabStop = False
        Me.Bridge1.Tag = ""
        '
        'Bridge2
        '
        Me.Bridge2.AllowDrop = True
        resources.ApplyResources(Me.Bridge2, "Bridge2")
        Me.Bridge2.Name = "Bridge2"
        Me.Bridge2.TabStop = False
        Me.Bridge2.Tag = ""
        '
        'grpBridge
        '
        Me.grpBridge.Controls.Add(Me.Bridge4)
        Me.grpBridge.Controls.Add(Me.Bridge3)
        Me.grpBridge.Controls.Add(Me.Bridge2)
        Me.grpBridge.Controls.Add(Me.Bridge1)
        Me.grpBridge.Controls.Add(Me.Bridge0)
        resources.ApplyResources(Me.grpBridge, "grpBridge")
        Me.grpBridge.ForeColor = System.Drawing.Color.Chartreuse
        Me.grpBridge.Name = "grpBridge"
        Me.grpBridge.TabStop = False
        '
        'Bridge4
        '
        Me.Bridge4.AllowDrop = True
        resources.ApplyResources(Me.Bridge4, "Bridge4")
        Me.Bridge4.Name = "Bridge4"
        Me.Bridge4.TabStop = False
        Me.Bridge4.Tag = ""
        '
        'Bridge3
        '
        Me.Bridge3.AllowDrop = True
        resources.ApplyResources(Me.Bridge3, "Bridge3")
        Me.Bridge3.Name = "Bridge3"
        Me.Bridge3.TabStop = False
        Me.Bridge3.Tag = ""
        '
        'Opp9_2
        '
        Me.Opp9_2.AllowDrop = True
        resources.ApplyResources(Me.Opp9_2, "Opp9_2")
        Me.Opp9_2.Name = "Opp9_2"
        Me.Opp9_2.TabStop = False
        Me.Opp9_2.Tag = ""
        '
        'Opp9_1
        '
        Me.Opp9_1.AllowDrop = True
        resources.ApplyResources(Me.Opp9_1, "Opp9_1")
        Me.Opp9_1.Name = "Opp9_1"
        Me.Opp9_1.TabStop = False
        Me.Opp9_1.Tag = ""
        '
        'cmbNumberPlayers
        '
        Me.cmbNumberPlayers.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbNumberPlayers, "cmbNumberPlayers")
        Me.cmbNumberPlayers.FormattingEnabled = True
        Me.cmbNumberPlayers.Items.AddRange(New Object() {resources.GetString("cmbNumberPlayers.Items"), resources.GetString("cmbNumberPlayers.Items1"), resources.GetString("cmbNumberPlayers.Items2"), resources.GetString("cmbNumberPlayers.Items3"), resources.GetString("cmbNumberPlayers.Items4"), resources.GetString("cmbNumberPlayers.Items5"), resources.GetString("cmbNumberPlayers.Items6"), resources.GetString("cmbNumberPlayers.Items7"), resources.GetString("cmbNumberPlayers.Items8")})
        Me.cmbNumberPlayers.Name = "cmbNumberPlayers"
        '
        'lblNrPlayers
        '
        resources.ApplyResources(Me.lblNrPlayers, "lblNrPlayers")
        Me.lblNrPlayers.ForeColor = System.Drawing.Color.Chartreuse
        Me.lblNrPlayers.Name = "lblNrPlayers"
        '
        'lblIterations
        '
        resources.ApplyResources(Me.lblIterations, "lblIterations")
        Me.lblIterations.ForeColor = System.Drawing.Color.Chartreuse
        Me.lblIterations.Name = "lblIterations"
        '
        'txtIterations
        '
        resources.ApplyResources(Me.txtIterations, "txtIterations")
        Me.txtIterations.Name = "txtIterations"
        '
        'btnSimulation
        '
        Me.btnSimulation.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.btnSimulation, "btnSimulation")
        Me.btnSimulation.ForeColor = System.Drawing.Color.Black
        Me.btnSimulation.Name = "btnSimulation"
        Me.btnSimulation.TabStop = False
        Me.btnSimulation.UseVisualStyleBackColor = False
        '
        'lblWin0
        '
        resources.ApplyResources(Me.lblWin0, "lblWin0")
        Me.lblWin0.ForeColor = System.Drawing.Color.Chartreuse
        Me.lblWin0.Name = "lblWin0"
        '
        'lblTie0
        '
        resources.ApplyResources(Me.lblTie0, "lblTie0")
        Me.lblTie0.ForeColor = System.Drawing.Color.Chartreuse
        Me.lblTie0.Name = "lblTie0"
        '
        'lblLost0
        '
        resources.ApplyResources(Me.lblLost0, "lblLost0")
        Me.lblLost0.ForeColor = System.Drawing.Color.Chartreuse
        Me.lblLost0.Name = "lblLost0"
        '
        'lblLost1
        '
        resources.ApplyResources(Me.lblLost1, "lblLost1")
        Me.lblLost1.ForeColor = System.Drawing.Color.Chartreuse
        Me.lblLost1.Name = "lblLost1"
        '
        'lblTie1
        '
        resources.ApplyResources(Me.lblTie1, "lblTie1")
        Me.lblTie1.ForeColor = System.Drawing.Color.Chartreuse
        Me.lblTie1.Name = "lblTie1"
        '
        'lblWin1
        '
        resources.ApplyResources(Me.lblWin1, "lblWin1")
        Me.lblWin1.ForeColor = System.Drawing.Color.Chartreuse
        Me.lblWin1.Name = "lblWin1"
        '
        'lblLost2
        '
        resources.ApplyResources(Me.lblLost2, "lblLost2")
        Me.lblLost2.ForeColor = System.Drawing.Color.Chartreuse
        Me.lblLost2.Name = "lblLost2"
        '
        'lblTie2
        '
        resources.ApplyResources(Me.lblTie2, "lblTie2")
        Me.lblTie2.ForeColor = System.Drawing.Color.Chartreuse
        Me.lblTie2.Name = "lblTie2"
        '
        'lblWin2
        '
        resources.ApplyResources(Me.lblWin2, "lblWin2")
        Me.lblWin2.ForeColor = System.Drawing.Color.Chartreuse
        Me.lblWin2.Name = "lblWin2"
        '
        'lblLost3
        '
        resources.ApplyResources(Me.lblLost3, "lblLost3")
        Me.lblLost3.ForeColor = System.Drawing.Color.Chartreuse
        Me.lblLost3.Name = "lblLost3"
        '
        'lblTie3
        '
        resources.ApplyResources(Me.lblTie3, "lblTie3")
        Me.lblTie3.ForeColor = System.Drawing.Color.Chartreuse
        Me.lblTie3.Name = "lblTie3"
        '
        'lblWin3
        '
        resources.ApplyResources(Me.lblWin3, "lblWin3")
        Me.lblWin3.ForeColor = System.Drawing.Color.Chartreuse
        Me.lblWin3.Name = "lblWin3"
        '
        'lblLost4
        '
        resources.ApplyResources(Me.lblLost4, "lblLost4")
        Me.lblLost4.ForeColor = System.Drawing.Color.Chartreuse
        Me.lblLost4.Name = "lblLost4"
        '
        'lblTie4
        '
        resources.ApplyResources(Me.lblTie4, "lblTie4")
        Me.lblTie4.ForeColor = System.Drawing.Color.Chartreuse
        Me.lblTie4.Name = "lblTie4"
        '
        'lblWin4
        '
        resources.ApplyResources(Me.lblWin4, "lblWin4")
        Me.lblWin4.ForeColor = System.Drawing.Color.Chartreuse
        Me.lblWin4.Name = "lblWin4"
        '
        'lblLost5
        '
        resources.ApplyResources(Me.lblLost5, "lblLost5")
        Me.lblLost5.ForeColor = System.Drawing.Color.Chartreuse
        Me.lblLost5.Name = "lblLost5"
        '
        'lblTie5
        '
        resources.ApplyResources(Me.lblTie5, "lblTie5")
        Me.lblTie5.ForeColor = System.Drawing.Color.Chartreuse
        Me.lblTie5.Name = "lblTie5"
        '
        'lblWin5
        '
        resources.ApplyResources(Me.lblWin5, "lblWin5")
        Me.lblWin5.ForeColor = System.Drawing.Color.Chartreuse
        Me.lblWin5.Name = "lblWin5"
        '
        'lblLost6
        '
        resources.ApplyResources(Me.lblLost6, "lblLost6")
        Me.lblLost6.ForeColor = System.Drawing.Color.Chartreuse
        Me.lblLost6.Name = "lblLost6"
        '
        'lblTie6
        '
        resources.ApplyResources(Me.lblTie6, "lblTie6")
        Me.lblTie6.ForeColor = System.Drawing.Color.Chartreuse
        Me.lblTie6.Name = "lblTie6"
        '
        'lblWin6
        '
        resources.ApplyResources(Me.lblWin6, "lblWin6")
        Me.lblWin6.ForeColor = System.Drawing.Color.Chartreuse
        Me.lblWin6.Name = "lblWin6"
        '
        'lblLost7
        '
        resources.ApplyResources(Me.lblLost7, "lblLost7")
        Me.lblLost7.ForeColor = System.Drawing.Color.Chartreuse
        Me.lblLost7.Name = "lblLost7"
        '
        'lblTie7
        '
        resources.ApplyResources(Me.lblTie7, "lblTie7")
        Me.lblTie7.ForeColor = System.Drawing.Color.Chartreuse
        Me.lblTie7.Name = "lblTie7"
        '
        'lblWin7
        '
        resources.ApplyResources(Me.lblWin7, "lblWin7")
        Me.lblWin7.ForeColor = System.Drawing.Color.Chartreuse
        Me.lblWin7.Name = "lblWin7"
        '
        'lblLost8
        '
        resources.ApplyResources(Me.lblLost8, "lblLost8")
        Me.lblLost8.ForeColor = System.Drawing.Color.Chartreuse
        Me.lblLost8.Name = "lblLost8"
        '
        'lblTie8
        '
        resources.ApplyResources(Me.lblTie8, "lblTie8")
        Me.lblTie8.ForeColor = System.Drawing.Color.Chartreuse
        Me.lblTie8.Name = "lblTie8"
        '
        'lblWin8
        '
        resources.ApplyResources(Me.lblWin8, "lblWin8")
        Me.lblWin8.ForeColor = System.Drawing.Color.Chartreuse
        Me.lblWin8.Name = "lblWin8"
        '
        'lblLost9
        '
        resources.ApplyResources(Me.lblLost9, "lblLost9")
        Me.lblLost9.ForeColor = System.Drawing.Color.Chartreuse
        Me.lblLost9.Name = "lblLost9"
        '
        'lblTie9
        '
        resources.ApplyResources(Me.lblTie9, "lblTie9")
        Me.lblTie9.ForeColor = System.Drawing.Color.Chartreuse
        Me.lblTie9.Name = "lblTie9"
        '
        'lblWin9
        '
        resources.ApplyResources(Me.lblWin9, "lblWin9")
        Me.lblWin9.ForeColor = System.Drawing.Color.Chartreuse
        Me.lblWin9.Name = "lblWin9"
        '
        'BackgroundWorker1
        '
        Me.BackgroundWorker1.WorkerReportsProgress = True
        Me.BackgroundWorker1.WorkerSupportsCancellation = True
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.ForeColor = System.Drawing.Color.Black
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnclearbridge
        '
        Me.btnclearbridge.BackColor = System.Drawing.SystemColors.Control
        Me.btnclearbridge.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.btnclearbridge, "btnclearbridge")
        Me.btnclearbridge.Name = "btnclearbridge"
        Me.btnclearbridge.UseVisualStyleBackColor = False
        '
        'btnclearplayers
        '
        Me.btnclearplayers.BackColor = System.Drawing.SystemColors.Control
        Me.btnclearplayers.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.btnclearplayers, "btnclearplayers")
        Me.btnclearplayers.Name = "btnclearplayers"
        Me.btnclearplayers.UseVisualStyleBackColor = False
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SetDeadCardsToolStripMenuItem, Me.InterestingCombinationsToolStripMenuItem, Me.MethodToolStripMenuItem, Me.HelpToolStripMenuItem})
        resources.ApplyResources(Me.MenuStrip1, "MenuStrip1")
        Me.MenuStrip1.Name = "MenuStrip1"
        '
        'SetDeadCardsToolStripMenuItem
        '
        Me.SetDeadCardsToolStripMenuItem.Name = "SetDeadCardsToolStripMenuItem"
        resources.ApplyResources(Me.SetDeadCardsToolStripMenuItem, "SetDeadCardsToolStripMenuItem")
        '
        'InterestingCombinationsToolStripMenuItem
        '
        Me.InterestingCombinationsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PercentagesYouShouldKnowToolStripMenuItem, Me.WouldYouHaveKnownToolStripMenuItem})
        Me.InterestingCombinationsToolStripMenuItem.Name = "InterestingCombinationsToolStripMenuItem"
        resources.ApplyResources(Me.InterestingCombinationsToolStripMenuItem, "InterestingCombinationsToolStripMenuItem")
        '
        'PercentagesYouShouldKnowToolStripMenuItem
        '
        Me.PercentagesYouShouldKnowToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PreflopToolStripMenuItem, Me.OnFlopToolStripMenuItem})
        Me.PercentagesYouShouldKnowToolStripMenuItem.Name = "PercentagesYouShouldKnowToolStripMenuItem"
        resources.ApplyResources(Me.PercentagesYouShouldKnowToolStripMenuItem, "PercentagesYouShouldKnowToolStripMenuItem")
        '
        'PreflopToolStripMenuItem
        '
        Me.PreflopToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PocketvsTwoOverToolStripMenuItem, Me.TenPocketsvsTwoOverToolStripMenuItem})
        Me.PreflopToolStripMenuItem.Name = "PreflopToolStripMenuItem"
        resources.ApplyResources(Me.PreflopToolStripMenuItem, "PreflopToolStripMenuItem")
        '
        'PocketvsTwoOverToolStripMenuItem
        '
        Me.PocketvsTwoOverToolStripMenuItem.Name = "PocketvsTwoOverToolStripMenuItem"
        resources.ApplyResources(Me.PocketvsTwoOverToolStripMenuItem, "PocketvsTwoOverToolStripMenuItem")
        '
        'TenPocketsvsTwoOverToolStripMenuItem
        '
        Me.TenPocketsvsTwoOverToolStripMenuItem.Name = "TenPocketsvsTwoOverToolStripMenuItem"
        resources.ApplyResources(Me.TenPocketsvsTwoOverToolStripMenuItem, "TenPocketsvsTwoOverToolStripMenuItem")
        '
        'OnFlopToolStripMenuItem
        '
        Me.OnFlopToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HeadsUpFlushDrawVsHighPairToolStripMenuItem, Me.PlayersFlushDrawVsHighPairToolStripMenuItem, Me.HeadsUpFlushVsSetToolStripMenuItem})
        Me.OnFlopToolStripMenuItem.Name = "OnFlopToolStripMenuItem"
        resources.ApplyResources(Me.OnFlopToolStripMenuItem, "OnFlopToolStripMenuItem")
        '
        'HeadsUpFlushDrawVsHighPairToolStripMenuItem
        '
        Me.HeadsUpFlushDrawVsHighPairToolStripMenuItem.Name = "HeadsUpFlushDrawVsHighPairToolStripMenuItem"
        resources.ApplyResources(Me.HeadsUpFlushDrawVsHighPairToolStripMenuItem, "HeadsUpFlushDrawVsHighPairToolStripMenuItem")
        '
        'PlayersFlushDrawVsHighPairToolStripMenuItem
        '
        Me.PlayersFlushDrawVsHighPairToolStripMenuItem.Name = "PlayersFlushDrawVsHighPairToolStripMenuItem"
        resources.ApplyResources(Me.PlayersFlushDrawVsHighPairToolStripMenuItem, "PlayersFlushDrawVsHighPairToolStripMenuItem")
        '
        'HeadsUpFlushVsSetToolStripMenuItem
        '
        Me.HeadsUpFlushVsSetToolStripMenuItem.Name = "HeadsUpFlushVsSetToolStripMenuItem"
        resources.ApplyResources(Me.HeadsUpFlushVsSetToolStripMenuItem, "HeadsUpFlushVsSetToolStripMenuItem")
        '
        'WouldYouHaveKnownToolStripMenuItem
        '
        Me.WouldYouHaveKnownToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExactlyTheSameToolStripMenuItem, Me.TToolStripMenuItem, Me.K2VsKKBiggestUnderdogToolStripMenuItem, Me.RunnerRunnerBiggestUnderdogInTexasHoldEmToolStripMenuItem})
        Me.WouldYouHaveKnownToolStripMenuItem.Name = "WouldYouHaveKnownToolStripMenuItem"
        resources.ApplyResources(Me.WouldYouHaveKnownToolStripMenuItem, "WouldYouHaveKnownToolStripMenuItem")
        '
        'ExactlyTheSameToolStripMenuItem
        '
        Me.ExactlyTheSameToolStripMenuItem.Name = "ExactlyTheSameToolStripMenuItem"
        resources.ApplyResources(Me.ExactlyTheSameToolStripMenuItem, "ExactlyTheSameToolStripMenuItem")
        '
        'TToolStripMenuItem
        '
        Me.TToolStripMenuItem.Name = "TToolStripMenuItem"
        resources.ApplyResources(Me.TToolStripMenuItem, "TToolStripMenuItem")
        '
        'K2VsKKBiggestUnderdogToolStripMenuItem
        '
        Me.K2VsKKBiggestUnderdogToolStripMenuItem.Name = "K2VsKKBiggestUnderdogToolStripMenuItem"
        resources.ApplyResources(Me.K2VsKKBiggestUnderdogToolStripMenuItem, "K2VsKKBiggestUnderdogToolStripMenuItem")
        '
        'RunnerRunnerBiggestUnderdogInTexasHoldEmToolStripMenuItem
        '
        Me.RunnerRunnerBiggestUnderdogInTexasHoldEmToolStripMenuItem.Name = "RunnerRunnerBiggestUnderdogInTexasHoldEmToolStripMenuItem"
        resources.ApplyResources(Me.RunnerRunnerBiggestUnderdogInTexasHoldEmToolStripMenuItem, "RunnerRunnerBiggestUnderdogInTexasHoldEmToolStripMenuItem")
        '
        'MethodToolStripMenuItem
        '
        Me.MethodToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StandardToolStripMenuItem, Me.TwoPlusTwoToolStripMenuItem})
        Me.MethodToolStripMenuItem.Name = "MethodToolStripMenuItem"
        resources.ApplyResources(Me.MethodToolStripMenuItem, "MethodToolStripMenuItem")
        '
        'StandardToolStripMenuItem
        '
        Me.StandardToolStripMenuItem.Checked = True
        Me.StandardToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.StandardToolStripMenuItem.Name = "StandardToolStripMenuItem"
        resources.ApplyResources(Me.StandardToolStripMenuItem, "StandardToolStripMenuItem")
        '
        'TwoPlusTwoToolStripMenuItem
        '
        Me.TwoPlusTwoToolStripMenuItem.Name = "TwoPlusTwoToolStripMenuItem"
        resources.ApplyResources(Me.TwoPlusTwoToolStripMenuItem, "TwoPlusTwoToolStripMenuItem")
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        resources.ApplyResources(Me.HelpToolStripMenuItem, "HelpToolStripMenuItem")
        '
        'btnEnumeration
        '
        Me.btnEnumeration.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.btnEnumeration, "btnEnumeration")
        Me.btnEnumeration.ForeColor = System.Drawing.Color.Black
        Me.btnEnumeration.Name = "btnEnumeration"
        Me.btnEnumeration.UseVisualStyleBackColor = False
        '
        'grpProgess
        '
        Me.grpProgess.Controls.Add(Me.lbl0)
        Me.grpProgess.Controls.Add(Me.lblEnd)
        Me.grpProgess.Controls.Add(Me.prgEvaluator)
        Me.grpProgess.Controls.Add(Me.btnCancel)
        Me.grpProgess.ForeColor = System.Drawing.Color.Chartreuse
        resources.ApplyResources(Me.grpProgess, "grpProgess")
        Me.grpProgess.Name = "grpProgess"
        Me.grpProgess.TabStop = False
        '
        'lbl0
        '
        resources.ApplyResources(Me.lbl0, "lbl0")
        Me.lbl0.Name = "lbl0"
        '
        'lblEnd
        '
        resources.ApplyResources(Me.lblEnd, "lblEnd")
        Me.lblEnd.Name = "lblEnd"
        '
        'prgEvaluator
        '
        Me.prgEvaluator.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.prgEvaluator, "prgEvaluator")
        Me.prgEvaluator.Name = "prgEvaluator"
        '
        'txtAllPossible
        '
        resources.ApplyResources(Me.txtAllPossible, "txtAllPossible")
        Me.txtAllPossible.ForeColor = System.Drawing.Color.Chartreuse
        Me.txtAllPossible.Name = "txtAllPossible"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtAllPossible)
        Me.GroupBox1.Controls.Add(Me.btnclearplayers)
        Me.GroupBox1.Controls.Add(Me.cmbNumberPlayers)
        Me.GroupBox1.Controls.Add(Me.btnclearbridge)
        Me.GroupBox1.Controls.Add(Me.btnSimulation)
        Me.GroupBox1.Controls.Add(Me.lblNrPlayers)
        Me.GroupBox1.Controls.Add(Me.btnEnumeration)
        Me.GroupBox1.Controls.Add(Me.lblIterations)
        Me.GroupBox1.Controls.Add(Me.txtIterations)
        Me.GroupBox1.ForeColor = System.Drawing.Color.Chartreuse
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'pnOpp0
        '
        Me.pnOpp0.Controls.Add(Me.lblWin0)
        Me.pnOpp0.Controls.Add(Me.lblTie0)
        Me.pnOpp0.Controls.Add(Me.lblLost0)
        resources.ApplyResources(Me.pnOpp0, "pnOpp0")
        Me.pnOpp0.Name = "pnOpp0"
        '
        'pnOpp1
        '
        Me.pnOpp1.Controls.Add(Me.lblWin1)
        Me.pnOpp1.Controls.Add(Me.lblTie1)
        Me.pnOpp1.Controls.Add(Me.lblLost1)
        resources.ApplyResources(Me.pnOpp1, "pnOpp1")
        Me.pnOpp1.Name = "pnOpp1"
        '
        'pnOpp2
        '
        Me.pnOpp2.Controls.Add(Me.lblWin2)
        Me.pnOpp2.Controls.Add(Me.lblTie2)
        Me.pnOpp2.Controls.Add(Me.lblLost2)
        resources.ApplyResources(Me.pnOpp2, "pnOpp2")
        Me.pnOpp2.Name = "pnOpp2"
        '
        'pnOpp3
        '
        Me.pnOpp3.Controls.Add(Me.lblWin3)
        Me.pnOpp3.Controls.Add(Me.lblTie3)
        Me.pnOpp3.Controls.Add(Me.lblLost3)
        resources.ApplyResources(Me.pnOpp3, "pnOpp3")
        Me.pnOpp3.Name = "pnOpp3"
        '
        'pnOpp4
        '
        Me.pnOpp4.Controls.Add(Me.lblWin4)
        Me.pnOpp4.Controls.Add(Me.lblTie4)
        Me.pnOpp4.Controls.Add(Me.lblLost4)
        resources.ApplyResources(Me.pnOpp4, "pnOpp4")
        Me.pnOpp4.Name = "pnOpp4"
        '
        'pnOpp5
        '
        Me.pnOpp5.Controls.Add(Me.lblWin5)
        Me.pnOpp5.Controls.Add(Me.lblTie5)
        Me.pnOpp5.Controls.Add(Me.lblLost5)
        resources.ApplyResources(Me.pnOpp5, "pnOpp5")
        Me.pnOpp5.Name = "pnOpp5"
        '
        'pnOpp6
        '
        Me.pnOpp6.Controls.Add(Me.lblWin6)
        Me.pnOpp6.Controls.Add(Me.lblTie6)
        Me.pnOpp6.Controls.Add(Me.lblLost6)
        resources.ApplyResources(Me.pnOpp6, "pnOpp6")
        Me.pnOpp6.Name = "pnOpp6"
        '
        'pnOpp7
        '
        Me.pnOpp7.Controls.Add(Me.lblWin7)
        Me.pnOpp7.Controls.Add(Me.lblTie7)
        Me.pnOpp7.Controls.Add(Me.lblLost7)
        resources.ApplyResources(Me.pnOpp7, "pnOpp7")
        Me.pnOpp7.Name = "pnOpp7"
        '
        'pnOpp8
        '
        Me.pnOpp8.Controls.Add(Me.lblWin8)
        Me.pnOpp8.Controls.Add(Me.lblTie8)
        Me.pnOpp8.Controls.Add(Me.lblLost8)
        resources.ApplyResources(Me.pnOpp8, "pnOpp8")
        Me.pnOpp8.Name = "pnOpp8"
        '
        'pnOpp9
        '
        Me.pnOpp9.Controls.Add(Me.lblWin9)
        Me.pnOpp9.Controls.Add(Me.lblLost9)
        Me.pnOpp9.Controls.Add(Me.lblTie9)
        resources.ApplyResources(Me.pnOpp9, "pnOpp9")
        Me.pnOpp9.Name = "pnOpp9"
        '
        'BackgroundWorker2
        '
        Me.BackgroundWorker2.WorkerReportsProgress = True
        Me.BackgroundWorker2.WorkerSupportsCancellation = True
        '
        'BackgroundWorker3
        '
        Me.BackgroundWorker3.WorkerReportsProgress = True
        Me.BackgroundWorker3.WorkerSupportsCancellation = True
        '
        'frmEvaluator
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkGreen
        Me.Controls.Add(Me.pnOpp0)
        Me.Controls.Add(Me.grpProgess)
        Me.Controls.Add(Me.Opp9_2)
        Me.Controls.Add(Me.Opp9_1)
        Me.Controls.Add(Me.grpBridge)
        Me.Controls.Add(Me.Opp3_2)
        Me.Controls.Add(Me.Opp3_1)
        Me.Controls.Add(Me.Opp8_2)
        Me.Controls.Add(Me.Opp8_1)
        Me.Controls.Add(Me.Opp7_2)
        Me.Controls.Add(Me.Opp0_1)
        Me.Controls.Add(Me.Opp7_1)
        Me.Controls.Add(Me.Opp6_2)
        Me.Controls.Add(Me.Opp6_1)
        Me.Controls.Add(Me.Opp2_2)
        Me.Controls.Add(Me.Opp2_1)
        Me.Controls.Add(Me.Opp5_2)
        Me.Controls.Add(Me.Opp5_1)
        Me.Controls.Add(Me.Opp4_2)
        Me.Controls.Add(Me.Opp4_1)
        Me.Controls.Add(Me.Opp1_2)
        Me.Controls.Add(Me.Opp1_1)
        Me.Controls.Add(Me.Opp0_2)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.pnOpp1)
        Me.Controls.Add(Me.pnOpp2)
        Me.Controls.Add(Me.pnOpp3)
        Me.Controls.Add(Me.pnOpp4)
        Me.Controls.Add(Me.pnOpp5)
        Me.Controls.Add(Me.pnOpp6)
        Me.Controls.Add(Me.pnOpp7)
        Me.Controls.Add(Me.pnOpp8)
        Me.Controls.Add(Me.pnOpp9)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "frmEvaluator"
        CType(Me.Opp0_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Opp1_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Opp1_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Opp4_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Opp4_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Opp5_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Opp5_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Opp2_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Opp2_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Opp6_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Opp6_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Opp7_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Opp0_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Opp7_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Opp8_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Opp8_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Opp3_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Opp3_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Bridge0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Bridge1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Bridge2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpBridge.ResumeLayout(False)
        CType(Me.Bridge4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Bridge3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Opp9_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Opp9_1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.grpProgess.ResumeLayout(False)
        Me.grpProgess.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.pnOpp0.ResumeLayout(False)
        Me.pnOpp0.PerformLayout()
        Me.pnOpp1.ResumeLayout(False)
        Me.pnOpp1.PerformLayout()
        Me.pnOpp2.ResumeLayout(False)
        Me.pnOpp2.PerformLayout()
        Me.pnOpp3.ResumeLayout(False)
        Me.pnOpp3.PerformLayout()
        Me.pnOpp4.ResumeLayout(False)
        Me.pnOpp4.PerformLayout()
        Me.pnOpp5.ResumeLayout(False)
        Me.pnOpp5.PerformLayout()
        Me.pnOpp6.ResumeLayout(False)
        Me.pnOpp6.PerformLayout()
        Me.pnOpp7.ResumeLayout(False)
        Me.pnOpp7.PerformLayout()
        Me.pnOpp8.ResumeLayout(False)
        Me.pnOpp8.PerformLayout()
        Me.pnOpp9.ResumeLayout(False)
        Me.pnOpp9.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class

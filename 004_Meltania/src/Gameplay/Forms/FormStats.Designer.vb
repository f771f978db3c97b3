Namespace Gameplay.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FormStats
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormStats))
        Me.TabStats = New System.Windows.Forms.TabControl()
        Me.TabHandStructure = New System.Windows.Forms.TabPage()
        Me.ChartHandstages = New ZedGraph.ZedGraphControl()
        Me.CmbHowManyPlayers = New System.Windows.Forms.ComboBox()
        Me.PnlFront1 = New System.Windows.Forms.Panel()
        Me.LblHandsCompleted = New System.Windows.Forms.Label()
        Me.LblHandsFinishedInfo = New System.Windows.Forms.Label()
        Me.LblPer3 = New System.Windows.Forms.Label()
        Me.LblTurn = New System.Windows.Forms.Label()
        Me.LblNoFlop = New System.Windows.Forms.Label()
        Me.LblPer2 = New System.Windows.Forms.Label()
        Me.LblRiver = New System.Windows.Forms.Label()
        Me.LblFlop = New System.Windows.Forms.Label()
        Me.LblPer0 = New System.Windows.Forms.Label()
        Me.LblPer1 = New System.Windows.Forms.Label()
        Me.Pnl1Back1 = New System.Windows.Forms.Panel()
        Me.Pnl1Back2 = New System.Windows.Forms.Panel()
        Me.TabStackHistory = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanelStackHostory = New System.Windows.Forms.TableLayoutPanel()
        Me.ChartStackHistory = New ZedGraph.ZedGraphControl()
        Me.ChkPlayer0 = New System.Windows.Forms.CheckBox()
        Me.ChkPlayer1 = New System.Windows.Forms.CheckBox()
        Me.ChkPlayer2 = New System.Windows.Forms.CheckBox()
        Me.ChkPlayer3 = New System.Windows.Forms.CheckBox()
        Me.ChkPlayer4 = New System.Windows.Forms.CheckBox()
        Me.ChkPlayer5 = New System.Windows.Forms.CheckBox()
        Me.ChkPlayer6 = New System.Windows.Forms.CheckBox()
        Me.ChkPlayer7 = New System.Windows.Forms.CheckBox()
        Me.ChkPlayer8 = New System.Windows.Forms.CheckBox()
        Me.ChkPlayer9 = New System.Windows.Forms.CheckBox()
        Me.BtnCheckAll = New System.Windows.Forms.Button()
        Me.BtnUnCheckAll = New System.Windows.Forms.Button()
        Me.TabLuck = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanelBadLuck = New System.Windows.Forms.TableLayoutPanel()
        Me.GrpLuckPockets9 = New System.Windows.Forms.GroupBox()
        Me.LblPercentage9 = New System.Windows.Forms.Label()
        Me.LblZeroPercent9 = New System.Windows.Forms.Label()
        Me.LblHundertPercent9 = New System.Windows.Forms.Label()
        Me.PctColors9 = New System.Windows.Forms.PictureBox()
        Me.TrkHoleLuck9 = New System.Windows.Forms.TrackBar()
        Me.GrpLuckPockets8 = New System.Windows.Forms.GroupBox()
        Me.LblPercentage8 = New System.Windows.Forms.Label()
        Me.LblZeroPercent8 = New System.Windows.Forms.Label()
        Me.LblHundertPercent8 = New System.Windows.Forms.Label()
        Me.PctColors8 = New System.Windows.Forms.PictureBox()
        Me.TrkHoleLuck8 = New System.Windows.Forms.TrackBar()
        Me.GrpLuckPockets0 = New System.Windows.Forms.GroupBox()
        Me.LblPercentage0 = New System.Windows.Forms.Label()
        Me.LblZeroPercent0 = New System.Windows.Forms.Label()
        Me.LblHundertPercent0 = New System.Windows.Forms.Label()
        Me.PctColors0 = New System.Windows.Forms.PictureBox()
        Me.TrkHoleLuck0 = New System.Windows.Forms.TrackBar()
        Me.GrpLuckPockets6 = New System.Windows.Forms.GroupBox()
        Me.LblPercentage6 = New System.Windows.Forms.Label()
        Me.LblZeroPercent6 = New System.Windows.Forms.Label()
        Me.LblHundertPercent6 = New System.Windows.Forms.Label()
        Me.PctColors6 = New System.Windows.Forms.PictureBox()
        Me.TrkHoleLuck6 = New System.Windows.Forms.TrackBar()
        Me.GrpLuckPockets7 = New System.Windows.Forms.GroupBox()
        Me.LblPercentage7 = New System.Windows.Forms.Label()
        Me.LblZeroPercent7 = New System.Windows.Forms.Label()
        Me.LblHundertPercent7 = New System.Windows.Forms.Label()
        Me.PctColors7 = New System.Windows.Forms.PictureBox()
        Me.TrkHoleLuck7 = New System.Windows.Forms.TrackBar()
        Me.GrpLuckPockets1 = New System.Windows.Forms.GroupBox()
        Me.LblPercentage1 = New System.Windows.Forms.Label()
        Me.LblZeroPercent1 = New System.Windows.Forms.Label()
        Me.LblHundertPercent1 = New System.Windows.Forms.Label()
        Me.PctColors1 = New System.Windows.Forms.PictureBox()
        Me.TrkHoleLuck1 = New System.Windows.Forms.TrackBar()
        Me.GrpLuckPockets2 = New System.Windows.Forms.GroupBox()
        Me.LblPercentage2 = New System.Windows.Forms.Label()
        Me.LblZeroPercent2 = New System.Windows.Forms.Label()
        Me.LblHundertPercent2 = New System.Windows.Forms.Label()
        Me.PctColors2 = New System.Windows.Forms.PictureBox()
        Me.TrkHoleLuck2 = New System.Windows.Forms.TrackBar()
        Me.GrpLuckPockets3 = New System.Windows.Forms.GroupBox()
        Me.LblPercentage3 = New System.Windows.Forms.Label()
        Me.LblZeroPercent3 = New System.Windows.Forms.Label()
        Me.LblHundertPercent3 = New System.Windows.Forms.Label()
        Me.PctColors3 = New System.Windows.Forms.PictureBox()
        Me.TrkHoleLuck3 = New System.Windows.Forms.TrackBar()
        Me.GrpLuckPockets5 = New System.Windows.Forms.GroupBox()
        Me.LblPercentage5 = New System.Windows.Forms.Label()
        Me.LblZeroPercent5 = New System.Windows.Forms.Label()
        Me.LblHundertPercent5 = New System.Windows.Forms.Label()
        Me.PctColors5 = New System.Windows.Forms.PictureBox()
        Me.TrkHoleLuck5 = New System.Windows.Forms.TrackBar()
        Me.GrpLuckPockets4 = New System.Windows.Forms.GroupBox()
        Me.LblPercentage4 = New System.Windows.Forms.Label()
        Me.LblZeroPercent4 = New System.Windows.Forms.Label()
        Me.LblHundertPercent4 = New System.Windows.Forms.Label()
        Me.PctColors4 = New System.Windows.Forms.PictureBox()
        Me.TrkHoleLuck4 = New System.Windows.Forms.TrackBar()
        Me.TabPlayersMoves = New System.Windows.Forms.TabPage()
        Me.ChartMoves = New ZedGraph.ZedGraphControl()
        Me.CmbWhichStage = New System.Windows.Forms.ComboBox()
        Me.CmbWhichPlayer = New System.Windows.Forms.ComboBox()
        Me.PnlFront2 = New System.Windows.Forms.Panel()
        Me.LblDoneMovesInfo = New System.Windows.Forms.Label()
        Me.LblDoneMoves = New System.Windows.Forms.Label()
        Me.Lbl2Per3 = New System.Windows.Forms.Label()
        Me.LblRaise = New System.Windows.Forms.Label()
        Me.Lbl2Per2 = New System.Windows.Forms.Label()
        Me.LblCall = New System.Windows.Forms.Label()
        Me.Lbl2Per0 = New System.Windows.Forms.Label()
        Me.LblCheck = New System.Windows.Forms.Label()
        Me.Lbl2Per1 = New System.Windows.Forms.Label()
        Me.LblFold = New System.Windows.Forms.Label()
        Me.Pnl2Back1 = New System.Windows.Forms.Panel()
        Me.Pnl2Back2 = New System.Windows.Forms.Panel()
        Me.BtnCancel = New System.Windows.Forms.Button()
        Me.BtnOK = New System.Windows.Forms.Button()
        Me.TableLayoutPanelAll = New System.Windows.Forms.TableLayoutPanel()
        Me.CultureManagerStats = New Infralution.Localization.CultureManager(Me.components)
        Me.TabStats.SuspendLayout()
        Me.TabHandStructure.SuspendLayout()
        Me.PnlFront1.SuspendLayout()
        Me.TabStackHistory.SuspendLayout()
        Me.TableLayoutPanelStackHostory.SuspendLayout()
        Me.TabLuck.SuspendLayout()
        Me.TableLayoutPanelBadLuck.SuspendLayout()
        Me.GrpLuckPockets9.SuspendLayout()
        CType(Me.PctColors9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrkHoleLuck9, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpLuckPockets8.SuspendLayout()
        CType(Me.PctColors8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrkHoleLuck8, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpLuckPockets0.SuspendLayout()
        CType(Me.PctColors0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrkHoleLuck0, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpLuckPockets6.SuspendLayout()
        CType(Me.PctColors6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrkHoleLuck6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpLuckPockets7.SuspendLayout()
        CType(Me.PctColors7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrkHoleLuck7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpLuckPockets1.SuspendLayout()
        CType(Me.PctColors1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrkHoleLuck1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpLuckPockets2.SuspendLayout()
        CType(Me.PctColors2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrkHoleLuck2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpLuckPockets3.SuspendLayout()
        CType(Me.PctColors3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrkHoleLuck3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpLuckPockets5.SuspendLayout()
        CType(Me.PctColors5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrkHoleLuck5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpLuckPockets4.SuspendLayout()
        CType(Me.PctColors4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrkHoleLuck4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPlayersMoves.SuspendLayout()
        Me.PnlFront2.SuspendLayout()
        Me.TableLayoutPanelAll.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabStats
        '
        resources.ApplyResources(Me.TabStats, "TabStats")
        Me.TabStats.Controls.Add(Me.TabHandStructure)
        Me.TabStats.Controls.Add(Me.TabStackHistory)
        Me.TabStats.Controls.Add(Me.TabLuck)
        Me.TabStats.Controls.Add(Me.TabPlayersMoves)
        Me.TabStats.Name = "TabStats"
        Me.TabStats.SelectedIndex = 0
        '
        'TabHandStructure
        '
        resources.ApplyResources(Me.TabHandStructure, "TabHandStructure")
        Me.TabHandStructure.BackColor = System.Drawing.SystemColors.Control
        Me.TabHandStructure.Controls.Add(Me.ChartHandstages)
        Me.TabHandStructure.Controls.Add(Me.CmbHowManyPlayers)
        Me.TabHandStructure.Controls.Add(Me.PnlFront1)
        Me.TabHandStructure.Controls.Add(Me.Pnl1Back1)
        Me.TabHandStructure.Controls.Add(Me.Pnl1Back2)
        Me.TabHandStructure.Name = "TabHandStructure"
        '
        'ChartHandstages
        '
        resources.ApplyResources(Me.ChartHandstages, "ChartHandstages")
        Me.ChartHandstages.Name = "ChartHandstages"
        Me.ChartHandstages.ScrollGrace = 0R
        Me.ChartHandstages.ScrollMaxX = 0R
        Me.ChartHandstages.ScrollMaxY = 0R
        Me.ChartHandstages.ScrollMaxY2 = 0R
        Me.ChartHandstages.ScrollMinX = 0R
        Me.ChartHandstages.ScrollMinY = 0R
        Me.ChartHandstages.ScrollMinY2 = 0R
        '
        'CmbHowManyPlayers
        '
        resources.ApplyResources(Me.CmbHowManyPlayers, "CmbHowManyPlayers")
        Me.CmbHowManyPlayers.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbHowManyPlayers.FormattingEnabled = True
        Me.CmbHowManyPlayers.Name = "CmbHowManyPlayers"
        '
        'PnlFront1
        '
        resources.ApplyResources(Me.PnlFront1, "PnlFront1")
        Me.PnlFront1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PnlFront1.Controls.Add(Me.LblHandsCompleted)
        Me.PnlFront1.Controls.Add(Me.LblHandsFinishedInfo)
        Me.PnlFront1.Controls.Add(Me.LblPer3)
        Me.PnlFront1.Controls.Add(Me.LblTurn)
        Me.PnlFront1.Controls.Add(Me.LblNoFlop)
        Me.PnlFront1.Controls.Add(Me.LblPer2)
        Me.PnlFront1.Controls.Add(Me.LblRiver)
        Me.PnlFront1.Controls.Add(Me.LblFlop)
        Me.PnlFront1.Controls.Add(Me.LblPer0)
        Me.PnlFront1.Controls.Add(Me.LblPer1)
        Me.PnlFront1.Name = "PnlFront1"
        '
        'LblHandsCompleted
        '
        resources.ApplyResources(Me.LblHandsCompleted, "LblHandsCompleted")
        Me.LblHandsCompleted.Name = "LblHandsCompleted"
        '
        'LblHandsFinishedInfo
        '
        resources.ApplyResources(Me.LblHandsFinishedInfo, "LblHandsFinishedInfo")
        Me.LblHandsFinishedInfo.Name = "LblHandsFinishedInfo"
        '
        'LblPer3
        '
        resources.ApplyResources(Me.LblPer3, "LblPer3")
        Me.LblPer3.Name = "LblPer3"
        '
        'LblTurn
        '
        resources.ApplyResources(Me.LblTurn, "LblTurn")
        Me.LblTurn.Name = "LblTurn"
        '
        'LblNoFlop
        '
        resources.ApplyResources(Me.LblNoFlop, "LblNoFlop")
        Me.LblNoFlop.Name = "LblNoFlop"
        '
        'LblPer2
        '
        resources.ApplyResources(Me.LblPer2, "LblPer2")
        Me.LblPer2.Name = "LblPer2"
        '
        'LblRiver
        '
        resources.ApplyResources(Me.LblRiver, "LblRiver")
        Me.LblRiver.Name = "LblRiver"
        '
        'LblFlop
        '
        resources.ApplyResources(Me.LblFlop, "LblFlop")
        Me.LblFlop.Name = "LblFlop"
        '
        'LblPer0
        '
        resources.ApplyResources(Me.LblPer0, "LblPer0")
        Me.LblPer0.Name = "LblPer0"
        '
        'LblPer1
        '
        resources.ApplyResources(Me.LblPer1, "LblPer1")
        Me.LblPer1.Name = "LblPer1"
        '
        'Pnl1Back1
        '
        resources.ApplyResources(Me.Pnl1Back1, "Pnl1Back1")
        Me.Pnl1Back1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Pnl1Back1.Name = "Pnl1Back1"
        '
        'Pnl1Back2
        '
        resources.ApplyResources(Me.Pnl1Back2, "Pnl1Back2")
        Me.Pnl1Back2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Pnl1Back2.Name = "Pnl1Back2"
        '
        'TabStackHistory
        '
        resources.ApplyResources(Me.TabStackHistory, "TabStackHistory")
        Me.TabStackHistory.BackColor = System.Drawing.SystemColors.Control
        Me.TabStackHistory.Controls.Add(Me.TableLayoutPanelStackHostory)
        Me.TabStackHistory.Name = "TabStackHistory"
        '
        'TableLayoutPanelStackHostory
        '
        resources.ApplyResources(Me.TableLayoutPanelStackHostory, "TableLayoutPanelStackHostory")
        Me.TableLayoutPanelStackHostory.Controls.Add(Me.ChartStackHistory, 0, 0)
        Me.TableLayoutPanelStackHostory.Controls.Add(Me.ChkPlayer0, 0, 1)
        Me.TableLayoutPanelStackHostory.Controls.Add(Me.ChkPlayer1, 1, 1)
        Me.TableLayoutPanelStackHostory.Controls.Add(Me.ChkPlayer2, 2, 1)
        Me.TableLayoutPanelStackHostory.Controls.Add(Me.ChkPlayer3, 3, 1)
        Me.TableLayoutPanelStackHostory.Controls.Add(Me.ChkPlayer4, 4, 1)
        Me.TableLayoutPanelStackHostory.Controls.Add(Me.ChkPlayer5, 5, 1)
        Me.TableLayoutPanelStackHostory.Controls.Add(Me.ChkPlayer6, 6, 1)
        Me.TableLayoutPanelStackHostory.Controls.Add(Me.ChkPlayer7, 7, 1)
        Me.TableLayoutPanelStackHostory.Controls.Add(Me.ChkPlayer8, 8, 1)
        Me.TableLayoutPanelStackHostory.Controls.Add(Me.ChkPlayer9, 9, 1)
        Me.TableLayoutPanelStackHostory.Controls.Add(Me.BtnCheckAll, 0, 2)
        Me.TableLayoutPanelStackHostory.Controls.Add(Me.BtnUnCheckAll, 1, 2)
        Me.TableLayoutPanelStackHostory.Name = "TableLayoutPanelStackHostory"
        '
        'ChartStackHistory
        '
        resources.ApplyResources(Me.ChartStackHistory, "ChartStackHistory")
        Me.TableLayoutPanelStackHostory.SetColumnSpan(Me.ChartStackHistory, 10)
        Me.ChartStackHistory.Name = "ChartStackHistory"
        Me.ChartStackHistory.ScrollGrace = 0R
        Me.ChartStackHistory.ScrollMaxX = 0R
        Me.ChartStackHistory.ScrollMaxY = 0R
        Me.ChartStackHistory.ScrollMaxY2 = 0R
        Me.ChartStackHistory.ScrollMinX = 0R
        Me.ChartStackHistory.ScrollMinY = 0R
        Me.ChartStackHistory.ScrollMinY2 = 0R
        '
        'ChkPlayer0
        '
        resources.ApplyResources(Me.ChkPlayer0, "ChkPlayer0")
        Me.ChkPlayer0.Name = "ChkPlayer0"
        Me.ChkPlayer0.UseVisualStyleBackColor = True
        '
        'ChkPlayer1
        '
        resources.ApplyResources(Me.ChkPlayer1, "ChkPlayer1")
        Me.ChkPlayer1.Name = "ChkPlayer1"
        Me.ChkPlayer1.UseVisualStyleBackColor = True
        '
        'ChkPlayer2
        '
        resources.ApplyResources(Me.ChkPlayer2, "ChkPlayer2")
        Me.ChkPlayer2.Name = "ChkPlayer2"
        Me.ChkPlayer2.UseVisualStyleBackColor = True
        '
        'ChkPlayer3
        '
        resources.ApplyResources(Me.ChkPlayer3, "ChkPlayer3")
        Me.ChkPlayer3.Name = "ChkPlayer3"
        Me.ChkPlayer3.UseVisualStyleBackColor = True
        '
        'ChkPlayer4
        '
        resources.ApplyResources(Me.ChkPlayer4, "ChkPlayer4")
        Me.ChkPlayer4.Name = "ChkPlayer4"
        Me.ChkPlayer4.UseVisualStyleBackColor = True
        '
        'ChkPlayer5
        '
        resources.ApplyResources(Me.ChkPlayer5, "ChkPlayer5")
        Me.ChkPlayer5.Name = "ChkPlayer5"
        Me.ChkPlayer5.UseVisualStyleBackColor = True
        '
        'ChkPlayer6
        '
        resources.ApplyResources(Me.ChkPlayer6, "ChkPlayer6")
        Me.ChkPlayer6.Name = "ChkPlayer6"
        Me.ChkPlayer6.UseVisualStyleBackColor = True
        '
        'ChkPlayer7
        '
        resources.ApplyResources(Me.ChkPlayer7, "ChkPlayer7")
        Me.ChkPlayer7.Name = "ChkPlayer7"
        Me.ChkPlayer7.UseVisualStyleBackColor = True
        '
        'ChkPlayer8
        '
        resources.ApplyResources(Me.ChkPlayer8, "ChkPlayer8")
        Me.ChkPlayer8.Name = "ChkPlayer8"
        Me.ChkPlayer8.UseVisualStyleBackColor = True
        '
        'ChkPlayer9
        '
        resources.ApplyResources(Me.ChkPlayer9, "ChkPlayer9")
        Me.ChkPlayer9.Name = "ChkPlayer9"
        Me.ChkPlayer9.UseVisualStyleBackColor = True
        '
        'BtnCheckAll
        '
        resources.ApplyResources(Me.BtnCheckAll, "BtnCheckAll")
        Me.BtnCheckAll.Name = "BtnCheckAll"
        Me.BtnCheckAll.UseVisualStyleBackColor = True
        '
        'BtnUnCheckAll
        '
        resources.ApplyResources(Me.BtnUnCheckAll, "BtnUnCheckAll")
        Me.BtnUnCheckAll.Name = "BtnUnCheckAll"
        Me.BtnUnCheckAll.UseVisualStyleBackColor = True
        '
        'TabLuck
        '
        resources.ApplyResources(Me.TabLuck, "TabLuck")
        Me.TabLuck.BackColor = System.Drawing.SystemColors.Control
        Me.TabLuck.Controls.Add(Me.TableLayoutPanelBadLuck)
        Me.TabLuck.Name = "TabLuck"
        '
        'TableLayoutPanelBadLuck
        '
        resources.ApplyResources(Me.TableLayoutPanelBadLuck, "TableLayoutPanelBadLuck")
        Me.TableLayoutPanelBadLuck.Controls.Add(Me.GrpLuckPockets9, 1, 4)
        Me.TableLayoutPanelBadLuck.Controls.Add(Me.GrpLuckPockets8, 1, 3)
        Me.TableLayoutPanelBadLuck.Controls.Add(Me.GrpLuckPockets0, 0, 0)
        Me.TableLayoutPanelBadLuck.Controls.Add(Me.GrpLuckPockets6, 1, 1)
        Me.TableLayoutPanelBadLuck.Controls.Add(Me.GrpLuckPockets7, 1, 2)
        Me.TableLayoutPanelBadLuck.Controls.Add(Me.GrpLuckPockets1, 0, 1)
        Me.TableLayoutPanelBadLuck.Controls.Add(Me.GrpLuckPockets2, 0, 2)
        Me.TableLayoutPanelBadLuck.Controls.Add(Me.GrpLuckPockets3, 0, 3)
        Me.TableLayoutPanelBadLuck.Controls.Add(Me.GrpLuckPockets5, 1, 0)
        Me.TableLayoutPanelBadLuck.Controls.Add(Me.GrpLuckPockets4, 0, 4)
        Me.TableLayoutPanelBadLuck.Name = "TableLayoutPanelBadLuck"
        '
        'GrpLuckPockets9
        '
        resources.ApplyResources(Me.GrpLuckPockets9, "GrpLuckPockets9")
        Me.GrpLuckPockets9.Controls.Add(Me.LblPercentage9)
        Me.GrpLuckPockets9.Controls.Add(Me.LblZeroPercent9)
        Me.GrpLuckPockets9.Controls.Add(Me.LblHundertPercent9)
        Me.GrpLuckPockets9.Controls.Add(Me.PctColors9)
        Me.GrpLuckPockets9.Controls.Add(Me.TrkHoleLuck9)
        Me.GrpLuckPockets9.Name = "GrpLuckPockets9"
        Me.GrpLuckPockets9.TabStop = False
        '
        'LblPercentage9
        '
        resources.ApplyResources(Me.LblPercentage9, "LblPercentage9")
        Me.LblPercentage9.Name = "LblPercentage9"
        '
        'LblZeroPercent9
        '
        resources.ApplyResources(Me.LblZeroPercent9, "LblZeroPercent9")
        Me.LblZeroPercent9.Name = "LblZeroPercent9"
        '
        'LblHundertPercent9
        '
        resources.ApplyResources(Me.LblHundertPercent9, "LblHundertPercent9")
        Me.LblHundertPercent9.Name = "LblHundertPercent9"
        '
        'PctColors9
        '
        resources.ApplyResources(Me.PctColors9, "PctColors9")
        Me.PctColors9.Image = My.Resources.Resources.Colors
        Me.PctColors9.Name = "PctColors9"
        Me.PctColors9.TabStop = False
        '
        'TrkHoleLuck9
        '
        resources.ApplyResources(Me.TrkHoleLuck9, "TrkHoleLuck9")
        Me.TrkHoleLuck9.Maximum = 10000
        Me.TrkHoleLuck9.Minimum = 45
        Me.TrkHoleLuck9.Name = "TrkHoleLuck9"
        Me.TrkHoleLuck9.TickFrequency = 0
        Me.TrkHoleLuck9.Value = 4977
        '
        'GrpLuckPockets8
        '
        resources.ApplyResources(Me.GrpLuckPockets8, "GrpLuckPockets8")
        Me.GrpLuckPockets8.Controls.Add(Me.LblPercentage8)
        Me.GrpLuckPockets8.Controls.Add(Me.LblZeroPercent8)
        Me.GrpLuckPockets8.Controls.Add(Me.LblHundertPercent8)
        Me.GrpLuckPockets8.Controls.Add(Me.PctColors8)
        Me.GrpLuckPockets8.Controls.Add(Me.TrkHoleLuck8)
        Me.GrpLuckPockets8.Name = "GrpLuckPockets8"
        Me.GrpLuckPockets8.TabStop = False
        '
        'LblPercentage8
        '
        resources.ApplyResources(Me.LblPercentage8, "LblPercentage8")
        Me.LblPercentage8.Name = "LblPercentage8"
        '
        'LblZeroPercent8
        '
        resources.ApplyResources(Me.LblZeroPercent8, "LblZeroPercent8")
        Me.LblZeroPercent8.Name = "LblZeroPercent8"
        '
        'LblHundertPercent8
        '
        resources.ApplyResources(Me.LblHundertPercent8, "LblHundertPercent8")
        Me.LblHundertPercent8.Name = "LblHundertPercent8"
        '
        'PctColors8
        '
        resources.ApplyResources(Me.PctColors8, "PctColors8")
        Me.PctColors8.Image = My.Resources.Resources.Colors
        Me.PctColors8.Name = "PctColors8"
        Me.PctColors8.TabStop = False
        '
        'TrkHoleLuck8
        '
        resources.ApplyResources(Me.TrkHoleLuck8, "TrkHoleLuck8")
        Me.TrkHoleLuck8.Maximum = 10000
        Me.TrkHoleLuck8.Minimum = 45
        Me.TrkHoleLuck8.Name = "TrkHoleLuck8"
        Me.TrkHoleLuck8.TickFrequency = 0
        Me.TrkHoleLuck8.Value = 4977
        '
        'GrpLuckPockets0
        '
        resources.ApplyResources(Me.GrpLuckPockets0, "GrpLuckPockets0")
        Me.GrpLuckPockets0.Controls.Add(Me.LblPercentage0)
        Me.GrpLuckPockets0.Controls.Add(Me.LblZeroPercent0)
        Me.GrpLuckPockets0.Controls.Add(Me.LblHundertPercent0)
        Me.GrpLuckPockets0.Controls.Add(Me.PctColors0)
        Me.GrpLuckPockets0.Controls.Add(Me.TrkHoleLuck0)
        Me.GrpLuckPockets0.Name = "GrpLuckPockets0"
        Me.GrpLuckPockets0.TabStop = False
        '
        'LblPercentage0
        '
        resources.ApplyResources(Me.LblPercentage0, "LblPercentage0")
        Me.LblPercentage0.Name = "LblPercentage0"
        '
        'LblZeroPercent0
        '
        resources.ApplyResources(Me.LblZeroPercent0, "LblZeroPercent0")
        Me.LblZeroPercent0.Name = "LblZeroPercent0"
        '
        'LblHundertPercent0
        '
        resources.ApplyResources(Me.LblHundertPercent0, "LblHundertPercent0")
        Me.LblHundertPercent0.Name = "LblHundertPercent0"
        '
        'PctColors0
        '
        resources.ApplyResources(Me.PctColors0, "PctColors0")
        Me.PctColors0.Image = My.Resources.Resources.Colors
        Me.PctColors0.Name = "PctColors0"
        Me.PctColors0.TabStop = False
        '
        'TrkHoleLuck0
        '
        resources.ApplyResources(Me.TrkHoleLuck0, "TrkHoleLuck0")
        Me.TrkHoleLuck0.Maximum = 10000
        Me.TrkHoleLuck0.Minimum = 45
        Me.TrkHoleLuck0.Name = "TrkHoleLuck0"
        Me.TrkHoleLuck0.TickFrequency = 0
        Me.TrkHoleLuck0.Value = 4977
        '
        'GrpLuckPockets6
        '
        resources.ApplyResources(Me.GrpLuckPockets6, "GrpLuckPockets6")
        Me.GrpLuckPockets6.Controls.Add(Me.LblPercentage6)
        Me.GrpLuckPockets6.Controls.Add(Me.LblZeroPercent6)
        Me.GrpLuckPockets6.Controls.Add(Me.LblHundertPercent6)
        Me.GrpLuckPockets6.Controls.Add(Me.PctColors6)
        Me.GrpLuckPockets6.Controls.Add(Me.TrkHoleLuck6)
        Me.GrpLuckPockets6.Name = "GrpLuckPockets6"
        Me.GrpLuckPockets6.TabStop = False
        '
        'LblPercentage6
        '
        resources.ApplyResources(Me.LblPercentage6, "LblPercentage6")
        Me.LblPercentage6.Name = "LblPercentage6"
        '
        'LblZeroPercent6
        '
        resources.ApplyResources(Me.LblZeroPercent6, "LblZeroPercent6")
        Me.LblZeroPercent6.Name = "LblZeroPercent6"
        '
        'LblHundertPercent6
        '
        resources.ApplyResources(Me.LblHundertPercent6, "LblHundertPercent6")
        Me.LblHundertPercent6.Name = "LblHundertPercent6"
        '
        'PctColors6
        '
        resources.ApplyResources(Me.PctColors6, "PctColors6")
        Me.PctColors6.Image = My.Resources.Resources.Colors
        Me.PctColors6.Name = "PctColors6"
        Me.PctColors6.TabStop = False
        '
        'TrkHoleLuck6
        '
        resources.ApplyResources(Me.TrkHoleLuck6, "TrkHoleLuck6")
        Me.TrkHoleLuck6.Maximum = 10000
        Me.TrkHoleLuck6.Minimum = 45
        Me.TrkHoleLuck6.Name = "TrkHoleLuck6"
        Me.TrkHoleLuck6.TickFrequency = 0
        Me.TrkHoleLuck6.Value = 4977
        '
        'GrpLuckPockets7
        '
        resources.ApplyResources(Me.GrpLuckPockets7, "GrpLuckPockets7")
        Me.GrpLuckPockets7.Controls.Add(Me.LblPercentage7)
        Me.GrpLuckPockets7.Controls.Add(Me.LblZeroPercent7)
        Me.GrpLuckPockets7.Controls.Add(Me.LblHundertPercent7)
        Me.GrpLuckPockets7.Controls.Add(Me.PctColors7)
        Me.GrpLuckPockets7.Controls.Add(Me.TrkHoleLuck7)
        Me.GrpLuckPockets7.Name = "GrpLuckPockets7"
        Me.GrpLuckPockets7.TabStop = False
        '
        'LblPercentage7
        '
        resources.ApplyResources(Me.LblPercentage7, "LblPercentage7")
        Me.LblPercentage7.Name = "LblPercentage7"
        '
        'LblZeroPercent7
        '
        resources.ApplyResources(Me.LblZeroPercent7, "LblZeroPercent7")
        Me.LblZeroPercent7.Name = "LblZeroPercent7"
        '
        'LblHundertPercent7
        '
        resources.ApplyResources(Me.LblHundertPercent7, "LblHundertPercent7")
        Me.LblHundertPercent7.Name = "LblHundertPercent7"
        '
        'PctColors7
        '
        resources.ApplyResources(Me.PctColors7, "PctColors7")
        Me.PctColors7.Image = My.Resources.Resources.Colors
        Me.PctColors7.Name = "PctColors7"
        Me.PctColors7.TabStop = False
        '
        'TrkHoleLuck7
        '
        resources.ApplyResources(Me.TrkHoleLuck7, "TrkHoleLuck7")
        Me.TrkHoleLuck7.Maximum = 10000
        Me.TrkHoleLuck7.Minimum = 45
        Me.TrkHoleLuck7.Name = "TrkHoleLuck7"
        Me.TrkHoleLuck7.TickFrequency = 0
        Me.TrkHoleLuck7.Value = 4977
        '
        'GrpLuckPockets1
        '
        resources.ApplyResources(Me.GrpLuckPockets1, "GrpLuckPockets1")
        Me.GrpLuckPockets1.Controls.Add(Me.LblPercentage1)
        Me.GrpLuckPockets1.Controls.Add(Me.LblZeroPercent1)
        Me.GrpLuckPockets1.Controls.Add(Me.LblHundertPercent1)
        Me.GrpLuckPockets1.Controls.Add(Me.PctColors1)
        Me.GrpLuckPockets1.Controls.Add(Me.TrkHoleLuck1)
        Me.GrpLuckPockets1.Name = "GrpLuckPockets1"
        Me.GrpLuckPockets1.TabStop = False
        '
        'LblPercentage1
        '
        resources.ApplyResources(Me.LblPercentage1, "LblPercentage1")
        Me.LblPercentage1.Name = "LblPercentage1"
        '
        'LblZeroPercent1
        '
        resources.ApplyResources(Me.LblZeroPercent1, "LblZeroPercent1")
        Me.LblZeroPercent1.Name = "LblZeroPercent1"
        '
        'LblHundertPercent1
        '
        resources.ApplyResources(Me.LblHundertPercent1, "LblHundertPercent1")
        Me.LblHundertPercent1.Name = "LblHundertPercent1"
        '
        'PctColors1
        '
        resources.ApplyResources(Me.PctColors1, "PctColors1")
        Me.PctColors1.Image = My.Resources.Resources.Colors
        Me.PctColors1.Name = "PctColors1"
        Me.PctColors1.TabStop = False
        '
        'TrkHoleLuck1
        '
        resources.ApplyResources(Me.TrkHoleLuck1, "TrkHoleLuck1")
        Me.TrkHoleLuck1.Maximum = 10000
        Me.TrkHoleLuck1.Minimum = 45
        Me.TrkHoleLuck1.Name = "TrkHoleLuck1"
        Me.TrkHoleLuck1.TickFrequency = 0
        Me.TrkHoleLuck1.Value = 4977
        '
        'GrpLuckPockets2
        '
        resources.ApplyResources(Me.GrpLuckPockets2, "GrpLuckPockets2")
        Me.GrpLuckPockets2.Controls.Add(Me.LblPercentage2)
        Me.GrpLuckPockets2.Controls.Add(Me.LblZeroPercent2)
        Me.GrpLuckPockets2.Controls.Add(Me.LblHundertPercent2)
        Me.GrpLuckPockets2.Controls.Add(Me.PctColors2)
        Me.GrpLuckPockets2.Controls.Add(Me.TrkHoleLuck2)
        Me.GrpLuckPockets2.Name = "GrpLuckPockets2"
        Me.GrpLuckPockets2.TabStop = False
        '
        'LblPercentage2
        '
        resources.ApplyResources(Me.LblPercentage2, "LblPercentage2")
        Me.LblPercentage2.Name = "LblPercentage2"
        '
        'LblZeroPercent2
        '
        resources.ApplyResources(Me.LblZeroPercent2, "LblZeroPercent2")
        Me.LblZeroPercent2.Name = "LblZeroPercent2"
        '
        'LblHundertPercent2
        '
        resources.ApplyResources(Me.LblHundertPercent2, "LblHundertPercent2")
        Me.LblHundertPercent2.Name = "LblHundertPercent2"
        '
        'PctColors2
        '
        resources.ApplyResources(Me.PctColors2, "PctColors2")
        Me.PctColors2.Image = My.Resources.Resources.Colors
        Me.PctColors2.Name = "PctColors2"
        Me.PctColors2.TabStop = False
        '
        'TrkHoleLuck2
        '
        resources.ApplyResources(Me.TrkHoleLuck2, "TrkHoleLuck2")
        Me.TrkHoleLuck2.Maximum = 10000
        Me.TrkHoleLuck2.Minimum = 45
        Me.TrkHoleLuck2.Name = "TrkHoleLuck2"
        Me.TrkHoleLuck2.TickFrequency = 0
        Me.TrkHoleLuck2.Value = 4977
        '
        'GrpLuckPockets3
        '
        resources.ApplyResources(Me.GrpLuckPockets3, "GrpLuckPockets3")
        Me.GrpLuckPockets3.Controls.Add(Me.LblPercentage3)
        Me.GrpLuckPockets3.Controls.Add(Me.LblZeroPercent3)
        Me.GrpLuckPockets3.Controls.Add(Me.LblHundertPercent3)
        Me.GrpLuckPockets3.Controls.Add(Me.PctColors3)
        Me.GrpLuckPockets3.Controls.Add(Me.TrkHoleLuck3)
        Me.GrpLuckPockets3.Name = "GrpLuckPockets3"
        Me.GrpLuckPockets3.TabStop = False
        '
        'LblPercentage3
        '
        resources.ApplyResources(Me.LblPercentage3, "LblPercentage3")
        Me.LblPercentage3.Name = "LblPercentage3"
        '
        'LblZeroPercent3
        '
        resources.ApplyResources(Me.LblZeroPercent3, "LblZeroPercent3")
        Me.LblZeroPercent3.Name = "LblZeroPercent3"
        '
        'LblHundertPercent3
        '
        resources.ApplyResources(Me.LblHundertPercent3, "LblHundertPercent3")
        Me.LblHundertPercent3.Name = "LblHundertPercent3"
        '
        'PctColors3
        '
        resources.ApplyResources(Me.PctColors3, "PctColors3")
        Me.PctColors3.Image = My.Resources.Resources.Colors
        Me.PctColors3.Name = "PctColors3"
        Me.PctColors3.TabStop = False
        '
        'TrkHoleLuck3
        '
        resources.ApplyResources(Me.TrkHoleLuck3, "TrkHoleLuck3")
        Me.TrkHoleLuck3.Maximum = 10000
        Me.TrkHoleLuck3.Minimum = 45
        Me.TrkHoleLuck3.Name = "TrkHoleLuck3"
        Me.TrkHoleLuck3.TickFrequency = 0
        Me.TrkHoleLuck3.Value = 4977
        '
        'GrpLuckPockets5
        '
        resources.ApplyResources(Me.GrpLuckPockets5, "GrpLuckPockets5")
        Me.GrpLuckPockets5.Controls.Add(Me.LblPercentage5)
        Me.GrpLuckPockets5.Controls.Add(Me.LblZeroPercent5)
        Me.GrpLuckPockets5.Controls.Add(Me.LblHundertPercent5)
        Me.GrpLuckPockets5.Controls.Add(Me.PctColors5)
        Me.GrpLuckPockets5.Controls.Add(Me.TrkHoleLuck5)
        Me.GrpLuckPockets5.Name = "GrpLuckPockets5"
        Me.GrpLuckPockets5.TabStop = False
        '
        'LblPercentage5
        '
        resources.ApplyResources(Me.LblPercentage5, "LblPercentage5")
        Me.LblPercentage5.Name = "LblPercentage5"
        '
        'LblZeroPercent5
        '
        resources.ApplyResources(Me.LblZeroPercent5, "LblZeroPercent5")
        Me.LblZeroPercent5.Name = "LblZeroPercent5"
        '
        'LblHundertPercent5
        '
        resources.ApplyResources(Me.LblHundertPercent5, "LblHundertPercent5")
        Me.LblHundertPercent5.Name = "LblHundertPercent5"
        '
        'PctColors5
        '
        resources.ApplyResources(Me.PctColors5, "PctColors5")
        Me.PctColors5.Image = My.Resources.Resources.Colors
        Me.PctColors5.Name = "PctColors5"
        Me.PctColors5.TabStop = False
        '
        'TrkHoleLuck5
        '
        resources.ApplyResources(Me.TrkHoleLuck5, "TrkHoleLuck5")
        Me.TrkHoleLuck5.Maximum = 10000
        Me.TrkHoleLuck5.Minimum = 45
        Me.TrkHoleLuck5.Name = "TrkHoleLuck5"
        Me.TrkHoleLuck5.TickFrequency = 0
        Me.TrkHoleLuck5.Value = 4977
        '
        'GrpLuckPockets4
        '
        resources.ApplyResources(Me.GrpLuckPockets4, "GrpLuckPockets4")
        Me.GrpLuckPockets4.Controls.Add(Me.LblPercentage4)
        Me.GrpLuckPockets4.Controls.Add(Me.LblZeroPercent4)
        Me.GrpLuckPockets4.Controls.Add(Me.LblHundertPercent4)
        Me.GrpLuckPockets4.Controls.Add(Me.PctColors4)
        Me.GrpLuckPockets4.Controls.Add(Me.TrkHoleLuck4)
        Me.GrpLuckPockets4.Name = "GrpLuckPockets4"
        Me.GrpLuckPockets4.TabStop = False
        '
        'LblPercentage4
        '
        resources.ApplyResources(Me.LblPercentage4, "LblPercentage4")
        Me.LblPercentage4.Name = "LblPercentage4"
        '
        'LblZeroPercent4
        '
        resources.ApplyResources(Me.LblZeroPercent4, "LblZeroPercent4")
        Me.LblZeroPercent4.Name = "LblZeroPercent4"
        '
        'LblHundertPercent4
        '
        resources.ApplyResources(Me.LblHundertPercent4, "LblHundertPercent4")
        Me.LblHundertPercent4.Name = "LblHundertPercent4"
        '
        'PctColors4
        '
        resources.ApplyResources(Me.PctColors4, "PctColors4")
        Me.PctColors4.Image = My.Resources.Resources.Colors
        Me.PctColors4.Name = "PctColors4"
        Me.PctColors4.TabStop = False
        '
        'TrkHoleLuck4
        '
        resources.ApplyResources(Me.TrkHoleLuck4, "TrkHoleLuck4")
        Me.TrkHoleLuck4.Maximum = 10000
        Me.TrkHoleLuck4.Minimum = 45
        Me.TrkHoleLuck4.Name = "TrkHoleLuck4"
        Me.TrkHoleLuck4.TickFrequency = 0
        Me.TrkHoleLuck4.Value = 4977
        '
        'TabPlayersMoves
        '
        resources.ApplyResources(Me.TabPlayersMoves, "TabPlayersMoves")
        Me.TabPlayersMoves.BackColor = System.Drawing.SystemColors.Control
        Me.TabPlayersMoves.Controls.Add(Me.ChartMoves)
        Me.TabPlayersMoves.Controls.Add(Me.CmbWhichStage)
        Me.TabPlayersMoves.Controls.Add(Me.CmbWhichPlayer)
        Me.TabPlayersMoves.Controls.Add(Me.PnlFront2)
        Me.TabPlayersMoves.Controls.Add(Me.Pnl2Back1)
        Me.TabPlayersMoves.Controls.Add(Me.Pnl2Back2)
        Me.TabPlayersMoves.Name = "TabPlayersMoves"
        '
        'ChartMoves
        '
        resources.ApplyResources(Me.ChartMoves, "ChartMoves")
        Me.ChartMoves.Name = "ChartMoves"
        Me.ChartMoves.ScrollGrace = 0R
        Me.ChartMoves.ScrollMaxX = 0R
        Me.ChartMoves.ScrollMaxY = 0R
        Me.ChartMoves.ScrollMaxY2 = 0R
        Me.ChartMoves.ScrollMinX = 0R
        Me.ChartMoves.ScrollMinY = 0R
        Me.ChartMoves.ScrollMinY2 = 0R
        '
        'CmbWhichStage
        '
        resources.ApplyResources(Me.CmbWhichStage, "CmbWhichStage")
        Me.CmbWhichStage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbWhichStage.FormattingEnabled = True
        Me.CmbWhichStage.Items.AddRange(New Object() {resources.GetString("CmbWhichStage.Items"), resources.GetString("CmbWhichStage.Items1"), resources.GetString("CmbWhichStage.Items2"), resources.GetString("CmbWhichStage.Items3")})
        Me.CmbWhichStage.Name = "CmbWhichStage"
        '
        'CmbWhichPlayer
        '
        resources.ApplyResources(Me.CmbWhichPlayer, "CmbWhichPlayer")
        Me.CmbWhichPlayer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbWhichPlayer.FormattingEnabled = True
        Me.CmbWhichPlayer.Name = "CmbWhichPlayer"
        '
        'PnlFront2
        '
        resources.ApplyResources(Me.PnlFront2, "PnlFront2")
        Me.PnlFront2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PnlFront2.Controls.Add(Me.LblDoneMovesInfo)
        Me.PnlFront2.Controls.Add(Me.LblDoneMoves)
        Me.PnlFront2.Controls.Add(Me.Lbl2Per3)
        Me.PnlFront2.Controls.Add(Me.LblRaise)
        Me.PnlFront2.Controls.Add(Me.Lbl2Per2)
        Me.PnlFront2.Controls.Add(Me.LblCall)
        Me.PnlFront2.Controls.Add(Me.Lbl2Per0)
        Me.PnlFront2.Controls.Add(Me.LblCheck)
        Me.PnlFront2.Controls.Add(Me.Lbl2Per1)
        Me.PnlFront2.Controls.Add(Me.LblFold)
        Me.PnlFront2.Name = "PnlFront2"
        '
        'LblDoneMovesInfo
        '
        resources.ApplyResources(Me.LblDoneMovesInfo, "LblDoneMovesInfo")
        Me.LblDoneMovesInfo.Name = "LblDoneMovesInfo"
        '
        'LblDoneMoves
        '
        resources.ApplyResources(Me.LblDoneMoves, "LblDoneMoves")
        Me.LblDoneMoves.Name = "LblDoneMoves"
        '
        'Lbl2Per3
        '
        resources.ApplyResources(Me.Lbl2Per3, "Lbl2Per3")
        Me.Lbl2Per3.Name = "Lbl2Per3"
        '
        'LblRaise
        '
        resources.ApplyResources(Me.LblRaise, "LblRaise")
        Me.LblRaise.Name = "LblRaise"
        '
        'Lbl2Per2
        '
        resources.ApplyResources(Me.Lbl2Per2, "Lbl2Per2")
        Me.Lbl2Per2.Name = "Lbl2Per2"
        '
        'LblCall
        '
        resources.ApplyResources(Me.LblCall, "LblCall")
        Me.LblCall.Name = "LblCall"
        '
        'Lbl2Per0
        '
        resources.ApplyResources(Me.Lbl2Per0, "Lbl2Per0")
        Me.Lbl2Per0.Name = "Lbl2Per0"
        '
        'LblCheck
        '
        resources.ApplyResources(Me.LblCheck, "LblCheck")
        Me.LblCheck.Name = "LblCheck"
        '
        'Lbl2Per1
        '
        resources.ApplyResources(Me.Lbl2Per1, "Lbl2Per1")
        Me.Lbl2Per1.Name = "Lbl2Per1"
        '
        'LblFold
        '
        resources.ApplyResources(Me.LblFold, "LblFold")
        Me.LblFold.Name = "LblFold"
        '
        'Pnl2Back1
        '
        resources.ApplyResources(Me.Pnl2Back1, "Pnl2Back1")
        Me.Pnl2Back1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Pnl2Back1.Name = "Pnl2Back1"
        '
        'Pnl2Back2
        '
        resources.ApplyResources(Me.Pnl2Back2, "Pnl2Back2")
        Me.Pnl2Back2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Pnl2Back2.Name = "Pnl2Back2"
        '
        'BtnCancel
        '
        resources.ApplyResources(Me.BtnCancel, "BtnCancel")
        Me.BtnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnCancel.Name = "BtnCancel"
        '
        'BtnOK
        '
        resources.ApplyResources(Me.BtnOK, "BtnOK")
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.UseVisualStyleBackColor = True
        '
        'TableLayoutPanelAll
        '
        resources.ApplyResources(Me.TableLayoutPanelAll, "TableLayoutPanelAll")
        Me.TableLayoutPanelAll.Controls.Add(Me.TabStats, 0, 0)
        Me.TableLayoutPanelAll.Controls.Add(Me.BtnOK, 0, 1)
        Me.TableLayoutPanelAll.Name = "TableLayoutPanelAll"
        '
        'CultureManagerStats
        '
        Me.CultureManagerStats.ManagedControl = Me
        '
        'FormStats
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.TableLayoutPanelAll)
        Me.Name = "FormStats"
        Me.TabStats.ResumeLayout(False)
        Me.TabHandStructure.ResumeLayout(False)
        Me.PnlFront1.ResumeLayout(False)
        Me.PnlFront1.PerformLayout()
        Me.TabStackHistory.ResumeLayout(False)
        Me.TableLayoutPanelStackHostory.ResumeLayout(False)
        Me.TableLayoutPanelStackHostory.PerformLayout()
        Me.TabLuck.ResumeLayout(False)
        Me.TableLayoutPanelBadLuck.ResumeLayout(False)
        Me.GrpLuckPockets9.ResumeLayout(False)
        Me.GrpLuckPockets9.PerformLayout()
        CType(Me.PctColors9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrkHoleLuck9, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpLuckPockets8.ResumeLayout(False)
        Me.GrpLuckPockets8.PerformLayout()
        CType(Me.PctColors8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrkHoleLuck8, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpLuckPockets0.ResumeLayout(False)
        Me.GrpLuckPockets0.PerformLayout()
        CType(Me.PctColors0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrkHoleLuck0, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpLuckPockets6.ResumeLayout(False)
        Me.GrpLuckPockets6.PerformLayout()
        CType(Me.PctColors6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrkHoleLuck6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpLuckPockets7.ResumeLayout(False)
        Me.GrpLuckPockets7.PerformLayout()
        CType(Me.PctColors7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrkHoleLuck7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpLuckPockets1.ResumeLayout(False)
        Me.GrpLuckPockets1.PerformLayout()
        CType(Me.PctColors1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrkHoleLuck1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpLuckPockets2.ResumeLayout(False)
        Me.GrpLuckPockets2.PerformLayout()
        CType(Me.PctColors2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrkHoleLuck2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpLuckPockets3.ResumeLayout(False)
        Me.GrpLuckPockets3.PerformLayout()
        CType(Me.PctColors3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrkHoleLuck3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpLuckPockets5.ResumeLayout(False)
        Me.GrpLuckPockets5.PerformLayout()
        CType(Me.PctColors5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrkHoleLuck5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpLuckPockets4.ResumeLayout(False)
        Me.GrpLuckPockets4.PerformLayout()
        CType(Me.PctColors4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrkHoleLuck4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPlayersMoves.ResumeLayout(False)
        Me.PnlFront2.ResumeLayout(False)
        Me.PnlFront2.PerformLayout()
        Me.TableLayoutPanelAll.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents TabStats As TabControl
    Private WithEvents TabHandStructure As TabPage
    Private WithEvents TabLuck As TabPage
    Private WithEvents GrpLuckPockets0 As GroupBox
    Private WithEvents LblPercentage0 As Label
    Private WithEvents LblZeroPercent0 As Label
    Private WithEvents LblHundertPercent0 As Label
    Private WithEvents PctColors0 As PictureBox
    Private WithEvents TrkHoleLuck0 As TrackBar
    Private WithEvents BtnCancel As Button
    Private WithEvents BtnOK As Button
    Private WithEvents GrpLuckPockets6 As GroupBox
    Private WithEvents LblPercentage6 As Label
    Private WithEvents LblZeroPercent6 As Label
    Private WithEvents LblHundertPercent6 As Label
    Private WithEvents PctColors6 As PictureBox
    Private WithEvents TrkHoleLuck6 As TrackBar
    Private WithEvents GrpLuckPockets7 As GroupBox
    Private WithEvents LblPercentage7 As Label
    Private WithEvents LblZeroPercent7 As Label
    Private WithEvents LblHundertPercent7 As Label
    Private WithEvents PctColors7 As PictureBox
    Private WithEvents TrkHoleLuck7 As TrackBar
    Private WithEvents GrpLuckPockets5 As GroupBox
    Private WithEvents LblPercentage5 As Label
    Private WithEvents LblZeroPercent5 As Label
    Private WithEvents LblHundertPercent5 As Label
    Private WithEvents PctColors5 As PictureBox
    Private WithEvents TrkHoleLuck5 As TrackBar
    Private WithEvents GrpLuckPockets2 As GroupBox
    Private WithEvents LblPercentage2 As Label
    Private WithEvents LblZeroPercent2 As Label
    Private WithEvents LblHundertPercent2 As Label
    Private WithEvents PctColors2 As PictureBox
    Private WithEvents TrkHoleLuck2 As TrackBar
    Private WithEvents GrpLuckPockets1 As GroupBox
    Private WithEvents LblPercentage1 As Label
    Private WithEvents LblZeroPercent1 As Label
    Private WithEvents LblHundertPercent1 As Label
    Private WithEvents PctColors1 As PictureBox
    Private WithEvents TrkHoleLuck1 As TrackBar
    Private WithEvents GrpLuckPockets8 As GroupBox
    Private WithEvents LblPercentage8 As Label
    Private WithEvents LblZeroPercent8 As Label
    Private WithEvents LblHundertPercent8 As Label
    Private WithEvents PctColors8 As PictureBox
    Private WithEvents TrkHoleLuck8 As TrackBar
    Private WithEvents GrpLuckPockets9 As GroupBox
    Private WithEvents LblPercentage9 As Label
    Private WithEvents LblZeroPercent9 As Label
    Private WithEvents LblHundertPercent9 As Label
    Private WithEvents PctColors9 As PictureBox
    Private WithEvents TrkHoleLuck9 As TrackBar
    Private WithEvents GrpLuckPockets4 As GroupBox
    Private WithEvents LblPercentage4 As Label
    Private WithEvents LblZeroPercent4 As Label
    Private WithEvents LblHundertPercent4 As Label
    Private WithEvents PctColors4 As PictureBox
    Private WithEvents TrkHoleLuck4 As TrackBar
    Private WithEvents GrpLuckPockets3 As GroupBox
    Private WithEvents LblPercentage3 As Label
    Private WithEvents LblZeroPercent3 As Label
    Private WithEvents LblHundertPercent3 As Label
    Private WithEvents PctColors3 As PictureBox
    Private WithEvents TrkHoleLuck3 As TrackBar
    Private WithEvents TabStackHistory As TabPage
    Private WithEvents CmbHowManyPlayers As ComboBox
    Private WithEvents PnlFront1 As Panel
    Private WithEvents LblHandsCompleted As Label
    Private WithEvents LblHandsFinishedInfo As Label
    Private WithEvents LblPer3 As Label
    Private WithEvents LblTurn As Label
    Private WithEvents LblNoFlop As Label
    Private WithEvents LblPer2 As Label
    Private WithEvents LblRiver As Label
    Private WithEvents LblFlop As Label
    Private WithEvents LblPer0 As Label
    Private WithEvents LblPer1 As Label
    Private WithEvents Pnl1Back1 As Panel
    Private WithEvents Pnl1Back2 As Panel
    Private WithEvents ChartHandstages As ZedGraph.ZedGraphControl
    Private WithEvents TabPlayersMoves As TabPage
    Private WithEvents ChartMoves As ZedGraph.ZedGraphControl
    Private WithEvents CmbWhichStage As ComboBox
    Private WithEvents CmbWhichPlayer As ComboBox
    Private WithEvents PnlFront2 As Panel
    Private WithEvents LblDoneMovesInfo As Label
    Private WithEvents LblDoneMoves As Label
    Private WithEvents Lbl2Per3 As Label
    Private WithEvents LblRaise As Label
    Private WithEvents Lbl2Per2 As Label
    Private WithEvents LblCall As Label
    Private WithEvents Lbl2Per0 As Label
    Private WithEvents LblCheck As Label
    Private WithEvents Lbl2Per1 As Label
    Private WithEvents LblFold As Label
    Private WithEvents Pnl2Back1 As Panel
    Private WithEvents Pnl2Back2 As Panel
    Private WithEvents BtnUnCheckAll As Button
    Private WithEvents BtnCheckAll As Button
    Private WithEvents TableLayoutPanelStackHostory As TableLayoutPanel
    Private WithEvents ChartStackHistory As ZedGraph.ZedGraphControl
    Private WithEvents ChkPlayer0 As CheckBox
    Private WithEvents ChkPlayer1 As CheckBox
    Private WithEvents ChkPlayer2 As CheckBox
    Private WithEvents ChkPlayer3 As CheckBox
    Private WithEvents ChkPlayer4 As CheckBox
    Private WithEvents ChkPlayer5 As CheckBox
    Private WithEvents ChkPlayer6 As CheckBox
    Private WithEvents ChkPlayer7 As CheckBox
    Private WithEvents ChkPlayer8 As CheckBox
    Private WithEvents ChkPlayer9 As CheckBox
    Private WithEvents TableLayoutPanelBadLuck As TableLayoutPanel
    Private WithEvents TableLayoutPanelAll As TableLayoutPanel
    Private WithEvents CultureManagerStats As Infralution.Localization.CultureManager
End Class
End Namespace

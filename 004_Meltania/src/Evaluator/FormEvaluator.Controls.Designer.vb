Namespace Evaluator
Partial Class FormEvaluator
    Inherits System.Windows.Forms.Form
    Implements ICalculation

    Private WithEvents MenuStripEvalMain As MenuStrip
    Private WithEvents ShowdownsToolStripMenuItem As ToolStripMenuItem
    Private WithEvents GrpEvalControls As GroupBox
    Private WithEvents SetDeadCardsToolStripMenuItem As ToolStripMenuItem
    Private WithEvents HelpToolStripMenuItem As ToolStripMenuItem
    Private WithEvents MethodToolStripMenuItem As ToolStripMenuItem
    Private WithEvents StandardToolStripMenuItem As ToolStripMenuItem
    Private WithEvents TwoPlusTwoToolStripMenuItem As ToolStripMenuItem
    Private WithEvents HugeFileLoaderBGW As System.ComponentModel.BackgroundWorker
    Private WithEvents HugeFileCreatorBGW As System.ComponentModel.BackgroundWorker
    Private WithEvents FileToolStripMenuItem As ToolStripMenuItem
    Private WithEvents TableLayoutPanelControls As TableLayoutPanel
    Private WithEvents CmbNumberPlayers As ComboBox
    Private WithEvents BtnEnumeration As Button
    Private WithEvents LblNRPlayers As Label
    Private WithEvents BtnSimulation As Button
    Private WithEvents LblIterations As Label
    Private WithEvents TxtIterations As TextBox
    Private WithEvents LblAllPossible As Label
    Private WithEvents GrpProgess As GroupBox
    Private WithEvents LblTimeNeeded As Label
    Private WithEvents PrgEvaluator As ProgressBar
    Private WithEvents BtnCancel As Button
    Private WithEvents LblEnd As Label
    Private WithEvents TableLayoutPanel2 As TableLayoutPanel
    Private WithEvents GrpPlayersCards As GroupBox
    Private WithEvents TableLayoutPanelPlayers As TableLayoutPanel

    Private WithEvents PnlOpp0 As Panel
    Private WithEvents LblWin0 As Label
    Private WithEvents LblTie0 As Label
    Private WithEvents LblLost0 As Label
    Private WithEvents BtnClearPlayers As Button

    Private WithEvents PnlOpp1 As Panel
    Private WithEvents LblWin1 As Label
    Private WithEvents LblTie1 As Label
    Private WithEvents LblLost1 As Label

    Private WithEvents PnlOpp9 As Panel
    Private WithEvents LblWin9 As Label
    Private WithEvents LblLost9 As Label
    Private WithEvents LblTie9 As Label

    Private WithEvents PnlOpp8 As Panel
    Private WithEvents LblWin8 As Label
    Private WithEvents LblTie8 As Label
    Private WithEvents LblLost8 As Label

    Private WithEvents PnlOpp7 As Panel

End Class
End Namespace

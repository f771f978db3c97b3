Partial Class frmEvaluator
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblWin5 As System.Windows.Forms.Label
    Friend WithEvents lblLost6 As System.Windows.Forms.Label
    Friend WithEvents lblTie6 As System.Windows.Forms.Label
    Friend WithEvents lblWin6 As System.Windows.Forms.Label
    Friend WithEvents lblLost7 As System.Windows.Forms.Label
    Friend WithEvents lblTie7 As System.Windows.Forms.Label
    Friend WithEvents lblWin7 As System.Windows.Forms.Label
    Friend WithEvents lblLost8 As System.Windows.Forms.Label
    Friend WithEvents lblTie8 As System.Windows.Forms.Label
    Friend WithEvents lblWin8 As System.Windows.Forms.Label
    Friend WithEvents lblLost9 As System.Windows.Forms.Label
    Friend WithEvents lblTie9 As System.Windows.Forms.Label
    Friend WithEvents lblWin9 As System.Windows.Forms.Label
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnclearbridge As System.Windows.Forms.Button
    Friend WithEvents btnclearplayers As System.Windows.Forms.Button
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents InterestingCombinationsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PercentagesYouShouldKnowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnEnumeration As System.Windows.Forms.Button
    Friend WithEvents grpProgess As System.Windows.Forms.GroupBox
    Friend WithEvents prgEvaluator As System.Windows.Forms.ProgressBar
    Friend WithEvents txtAllPossible As System.Windows.Forms.Label
    Friend WithEvents lbl0 As System.Windows.Forms.Label
    Friend WithEvents lblEnd As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents pnOpp0 As System.Windows.Forms.Panel
    Friend WithEvents pnOpp1 As System.Windows.Forms.Panel
    Friend WithEvents pnOpp2 As System.Windows.Forms.Panel
    Friend WithEvents pnOpp3 As System.Windows.Forms.Panel
    Friend WithEvents pnOpp4 As System.Windows.Forms.Panel
    Friend WithEvents pnOpp5 As System.Windows.Forms.Panel
    Friend WithEvents pnOpp6 As System.Windows.Forms.Panel
    Friend WithEvents pnOpp7 As System.Windows.Forms.Panel
    Friend WithEvents pnOpp8 As System.Windows.Forms.Panel
    Friend WithEvents pnOpp9 As System.Windows.Forms.Panel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents SetDeadCardsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WouldYouHaveKnownToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExactlyTheSameToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents K2VsKKBiggestUnderdogToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class

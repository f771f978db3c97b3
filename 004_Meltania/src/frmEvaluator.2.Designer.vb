Partial Class frmEvaluator
    Inherits System.Windows.Forms.Form

    Friend WithEvents Opp3_2 As System.Windows.Forms.PictureBox
    Friend WithEvents Bridge0 As System.Windows.Forms.PictureBox
    Friend WithEvents Bridge1 As System.Windows.Forms.PictureBox
    Friend WithEvents Bridge2 As System.Windows.Forms.PictureBox
    Friend WithEvents grpBridge As System.Windows.Forms.GroupBox
    Friend WithEvents Bridge3 As System.Windows.Forms.PictureBox
    Friend WithEvents Bridge4 As System.Windows.Forms.PictureBox
    Friend WithEvents Opp9_2 As System.Windows.Forms.PictureBox
    Friend WithEvents Opp9_1 As System.Windows.Forms.PictureBox
    Friend WithEvents cmbNumberPlayers As System.Windows.Forms.ComboBox
    Friend WithEvents lblNrPlayers As System.Windows.Forms.Label
    Friend WithEvents lblIterations As System.Windows.Forms.Label
    Friend WithEvents txtIterations As System.Windows.Forms.TextBox
    Friend WithEvents btnSimulation As System.Windows.Forms.Button
    Friend WithEvents lblWin0 As System.Windows.Forms.Label
    Friend WithEvents lblTie0 As System.Windows.Forms.Label
    Friend WithEvents lblLost0 As System.Windows.Forms.Label
    Friend WithEvents lblLost1 As System.Windows.Forms.Label
    Friend WithEvents lblTie1 As System.Windows.Forms.Label
    Friend WithEvents lblWin1 As System.Windows.Forms.Label
    Friend WithEvents lblLost2 As System.Windows.Forms.Label
    Friend WithEvents lblTie2 As System.Windows.Forms.Label
    Friend WithEvents lblWin2 As System.Windows.Forms.Label
    Friend WithEvents lblLost3 As System.Windows.Forms.Label
    Friend WithEvents lblTie3 As System.Windows.Forms.Label
    Friend WithEvents lblWin3 As System.Windows.Forms.Label
    Friend WithEvents lblLost4 As System.Windows.Forms.Label
    Friend WithEvents lblTie4 As System.Windows.Forms.Label
    Friend WithEvents lblWin4 As System.Windows.Forms.Label
    Friend WithEvents lblLost5 As System.Windows.Forms.Label
    Friend WithEvents lblTie5 As System.Windows.Forms.Label
End Class

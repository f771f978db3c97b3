<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWelcome
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWelcome))
        Me.lblagainstBots = New System.Windows.Forms.Label
        Me.lblCalculator = New System.Windows.Forms.Label
        Me.btnExitProgram = New System.Windows.Forms.Button
        Me.lblAbout = New System.Windows.Forms.Label
        Me.cmbchooselanguage = New System.Windows.Forms.ComboBox
        Me.lblchooselanguage = New System.Windows.Forms.Label
        Me.pctWelcome = New System.Windows.Forms.PictureBox
        CType(Me.pctWelcome, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblagainstBots
        '
        Me.lblagainstBots.AccessibleDescription = Nothing
        Me.lblagainstBots.AccessibleName = Nothing
        resources.ApplyResources(Me.lblagainstBots, "lblagainstBots")
        Me.lblagainstBots.Name = "lblagainstBots"
        '
        'lblCalculator
        '
        Me.lblCalculator.AccessibleDescription = Nothing
        Me.lblCalculator.AccessibleName = Nothing
        resources.ApplyResources(Me.lblCalculator, "lblCalculator")
        Me.lblCalculator.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCalculator.Name = "lblCalculator"
        '
        'btnExitProgram
        '
        Me.btnExitProgram.AccessibleDescription = Nothing
        Me.btnExitProgram.AccessibleName = Nothing
        resources.ApplyResources(Me.btnExitProgram, "btnExitProgram")
        Me.btnExitProgram.BackColor = System.Drawing.SystemColors.Control
        Me.btnExitProgram.BackgroundImage = Nothing
        Me.btnExitProgram.Font = Nothing
        Me.btnExitProgram.Name = "btnExitProgram"
        Me.btnExitProgram.UseVisualStyleBackColor = False
        '
        'lblAbout
        '
        Me.lblAbout.AccessibleDescription = Nothing
        Me.lblAbout.AccessibleName = Nothing
        resources.ApplyResources(Me.lblAbout, "lblAbout")
        Me.lblAbout.Name = "lblAbout"
        '
        'cmbchooselanguage
        '
        Me.cmbchooselanguage.AccessibleDescription = Nothing
        Me.cmbchooselanguage.AccessibleName = Nothing
        resources.ApplyResources(Me.cmbchooselanguage, "cmbchooselanguage")
        Me.cmbchooselanguage.BackgroundImage = Nothing
        Me.cmbchooselanguage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbchooselanguage.Font = Nothing
        Me.cmbchooselanguage.FormattingEnabled = True
        Me.cmbchooselanguage.Items.AddRange(New Object() {resources.GetString("cmbchooselanguage.Items"), resources.GetString("cmbchooselanguage.Items1")})
        Me.cmbchooselanguage.Name = "cmbchooselanguage"
        '
        'lblchooselanguage
        '
        Me.lblchooselanguage.AccessibleDescription = Nothing
        Me.lblchooselanguage.AccessibleName = Nothing
        resources.ApplyResources(Me.lblchooselanguage, "lblchooselanguage")
        Me.lblchooselanguage.Font = Nothing
        Me.lblchooselanguage.Name = "lblchooselanguage"
        '
        'pctWelcome
        '
        Me.pctWelcome.AccessibleDescription = Nothing
        Me.pctWelcome.AccessibleName = Nothing
        resources.ApplyResources(Me.pctWelcome, "pctWelcome")
        Me.pctWelcome.BackgroundImage = Nothing
        Me.pctWelcome.Font = Nothing
        Me.pctWelcome.ImageLocation = Nothing
        Me.pctWelcome.Name = "pctWelcome"
        Me.pctWelcome.TabStop = False
        '
        'frmWelcome
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkGreen
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.lblchooselanguage)
        Me.Controls.Add(Me.cmbchooselanguage)
        Me.Controls.Add(Me.lblAbout)
        Me.Controls.Add(Me.lblCalculator)
        Me.Controls.Add(Me.lblagainstBots)
        Me.Controls.Add(Me.btnExitProgram)
        Me.Controls.Add(Me.pctWelcome)
        Me.Font = Nothing
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmWelcome"
        CType(Me.pctWelcome, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblagainstBots As System.Windows.Forms.Label
    Friend WithEvents lblCalculator As System.Windows.Forms.Label
    Friend WithEvents btnExitProgram As System.Windows.Forms.Button
    Friend WithEvents lblAbout As System.Windows.Forms.Label
    Friend WithEvents cmbchooselanguage As System.Windows.Forms.ComboBox
    Friend WithEvents lblchooselanguage As System.Windows.Forms.Label
    Friend WithEvents pctWelcome As System.Windows.Forms.PictureBox
End Class

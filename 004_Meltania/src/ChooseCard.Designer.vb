<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ChooseCard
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ChooseCard))
        Me.btnSelect = New System.Windows.Forms.Button()
        Me.pct_8 = New System.Windows.Forms.PictureBox()
        Me.pct_Ace = New System.Windows.Forms.PictureBox()
        Me.pct_King = New System.Windows.Forms.PictureBox()
        Me.pct_7 = New System.Windows.Forms.PictureBox()
        Me.pct_6 = New System.Windows.Forms.PictureBox()
        Me.pct_Queen = New System.Windows.Forms.PictureBox()
        Me.pct_Jack = New System.Windows.Forms.PictureBox()
        Me.pct_10 = New System.Windows.Forms.PictureBox()
        Me.pct_9 = New System.Windows.Forms.PictureBox()
        Me.pct_5 = New System.Windows.Forms.PictureBox()
        Me.pct_4 = New System.Windows.Forms.PictureBox()
        Me.pct_3 = New System.Windows.Forms.PictureBox()
        Me.pct_2 = New System.Windows.Forms.PictureBox()
        Me.pctKreuz = New System.Windows.Forms.PictureBox()
        Me.pctKaro = New System.Windows.Forms.PictureBox()
        Me.pctPik = New System.Windows.Forms.PictureBox()
        Me.pctHerz = New System.Windows.Forms.PictureBox()
        Me.pctResultcard = New System.Windows.Forms.PictureBox()
        Me.pctBack = New System.Windows.Forms.PictureBox()
        Me.grpsuit = New System.Windows.Forms.GroupBox()
        Me.grpface = New System.Windows.Forms.GroupBox()
        Me.grpResultcard = New System.Windows.Forms.GroupBox()
        Me.lblCardName = New System.Windows.Forms.Label()
        CType(Me.pct_8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pct_Ace, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pct_King, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pct_7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pct_6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pct_Queen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pct_Jack, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pct_10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pct_9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pct_5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pct_4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pct_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pct_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctKreuz, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctKaro, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctPik, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctHerz, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctResultcard, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctBack, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpsuit.SuspendLayout()
        Me.grpface.SuspendLayout()
        Me.grpResultcard.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSelect
        '
        Me.btnSelect.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.btnSelect, "btnSelect")
        Me.btnSelect.ForeColor = System.Drawing.Color.Black
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.UseVisualStyleBackColor = False
        '
        'pct_8
        '
        Me.pct_8.Image = Global.Meltania.My.Resources.Resources._8
        resources.ApplyResources(Me.pct_8, "pct_8")
        Me.pct_8.Name = "pct_8"
        Me.pct_8.TabStop = False
        '
        'pct_Ace
        '
        Me.pct_Ace.Image = Global.Meltania.My.Resources.Resources.ace
        resources.ApplyResources(Me.pct_Ace, "pct_Ace")
        Me.pct_Ace.Name = "pct_Ace"
        Me.pct_Ace.TabStop = False
        '
        'pct_King
        '
        Me.pct_King.Image = Global.Meltania.My.Resources.Resources.king
        resources.ApplyResources(Me.pct_King, "pct_King")
        Me.pct_King.Name = "pct_King"
        Me.pct_King.TabStop = False
        '
        'pct_7
        '
        Me.pct_7.Image = Global.Meltania.My.Resources.Resources._7
        resources.ApplyResources(Me.pct_7, "pct_7")
        Me.pct_7.Name = "pct_7"
        Me.pct_7.TabStop = False
        '
        'pct_6
        '
        Me.pct_6.Image = Global.Meltania.My.Resources.Resources._6
        resources.ApplyResources(Me.pct_6, "pct_6")
        Me.pct_6.Name = "pct_6"
        Me.pct_6.TabStop = False
        '
        'pct_Queen
        '
        Me.pct_Queen.Image = Global.Meltania.My.Resources.Resources.queen
        resources.ApplyResources(Me.pct_Queen, "pct_Queen")
        Me.pct_Queen.Name = "pct_Queen"
        Me.pct_Queen.TabStop = False
        '
        'pct_Jack
        '
        Me.pct_Jack.Image = Global.Meltania.My.Resources.Resources.jack
        resources.ApplyResources(Me.pct_Jack, "pct_Jack")
        Me.pct_Jack.Name = "pct_Jack"
        Me.pct_Jack.TabStop = False
        '
        'pct_10
        '
        Me.pct_10.Image = Global.Meltania.My.Resources.Resources._10
        resources.ApplyResources(Me.pct_10, "pct_10")
        Me.pct_10.Name = "pct_10"
        Me.pct_10.TabStop = False
        '
        'pct_9
        '
        Me.pct_9.Image = Global.Meltania.My.Resources.Resources._9
        resources.ApplyResources(Me.pct_9, "pct_9")
        Me.pct_9.Name = "pct_9"
        Me.pct_9.TabStop = False
        '
        'pct_5
        '
        Me.pct_5.Image = Global.Meltania.My.Resources.Resources._5
        resources.ApplyResources(Me.pct_5, "pct_5")
        Me.pct_5.Name = "pct_5"
        Me.pct_5.TabStop = False
        '
        'pct_4
        '
        Me.pct_4.Image = Global.Meltania.My.Resources.Resources._4
        resources.ApplyResources(Me.pct_4, "pct_4")
        Me.pct_4.Name = "pct_4"
        Me.pct_4.TabStop = False
        '
        'pct_3
        '
        Me.pct_3.Image = Global.Meltania.My.Resources.Resources._3
        resources.ApplyResources(Me.pct_3, "pct_3")
        Me.pct_3.Name = "pct_3"
        Me.pct_3.TabStop = False
        '
        'pct_2
        '
        Me.pct_2.Image = Global.Meltania.My.Resources.Resources._2
        resources.ApplyResources(Me.pct_2, "pct_2")
        Me.pct_2.Name = "pct_2"
        Me.pct_2.TabStop = False
        '
        'pctKreuz
        '
        resources.ApplyResources(Me.pctKreuz, "pctKreuz")
        Me.pctKreuz.Name = "pctKreuz"
        Me.pctKreuz.TabStop = False
        '
        'pctKaro
        '
        resources.ApplyResources(Me.pctKaro, "pctKaro")
        Me.pctKaro.Name = "pctKaro"
        Me.pctKaro.TabStop = False
        '
        'pctPik
        '
        resources.ApplyResources(Me.pctPik, "pctPik")
        Me.pctPik.Name = "pctPik"
        Me.pctPik.TabStop = False
        '
        'pctHerz
        '
        resources.ApplyResources(Me.pctHerz, "pctHerz")
        Me.pctHerz.Name = "pctHerz"
        Me.pctHerz.TabStop = False
        '
        'pctResultcard
        '
        Me.pctResultcard.BackColor = System.Drawing.SystemColors.ActiveBorder
        resources.ApplyResources(Me.pctResultcard, "pctResultcard")
        Me.pctResultcard.Name = "pctResultcard"
        Me.pctResultcard.TabStop = False
        '
        'pctBack
        '
        Me.pctBack.Image = Global.Meltania.My.Resources.Resources.back
        resources.ApplyResources(Me.pctBack, "pctBack")
        Me.pctBack.Name = "pctBack"
        Me.pctBack.TabStop = False
        '
        'grpsuit
        '
        Me.grpsuit.Controls.Add(Me.pctKreuz)
        Me.grpsuit.Controls.Add(Me.pctHerz)
        Me.grpsuit.Controls.Add(Me.pctPik)
        Me.grpsuit.Controls.Add(Me.pctKaro)
        resources.ApplyResources(Me.grpsuit, "grpsuit")
        Me.grpsuit.ForeColor = System.Drawing.Color.Chartreuse
        Me.grpsuit.Name = "grpsuit"
        Me.grpsuit.TabStop = False
        '
        'grpface
        '
        Me.grpface.Controls.Add(Me.btnSelect)
        Me.grpface.Controls.Add(Me.grpResultcard)
        Me.grpface.Controls.Add(Me.pctBack)
        Me.grpface.Controls.Add(Me.pct_5)
        Me.grpface.Controls.Add(Me.pct_4)
        Me.grpface.Controls.Add(Me.pct_Ace)
        Me.grpface.Controls.Add(Me.pct_8)
        Me.grpface.Controls.Add(Me.pct_King)
        Me.grpface.Controls.Add(Me.pct_3)
        Me.grpface.Controls.Add(Me.pct_Queen)
        Me.grpface.Controls.Add(Me.pct_2)
        Me.grpface.Controls.Add(Me.pct_Jack)
        Me.grpface.Controls.Add(Me.pct_6)
        Me.grpface.Controls.Add(Me.pct_10)
        Me.grpface.Controls.Add(Me.pct_7)
        Me.grpface.Controls.Add(Me.pct_9)
        resources.ApplyResources(Me.grpface, "grpface")
        Me.grpface.ForeColor = System.Drawing.Color.Chartreuse
        Me.grpface.Name = "grpface"
        Me.grpface.TabStop = False
        '
        'grpResultcard
        '
        Me.grpResultcard.Controls.Add(Me.lblCardName)
        Me.grpResultcard.Controls.Add(Me.pctResultcard)
        Me.grpResultcard.ForeColor = System.Drawing.Color.Chartreuse
        resources.ApplyResources(Me.grpResultcard, "grpResultcard")
        Me.grpResultcard.Name = "grpResultcard"
        Me.grpResultcard.TabStop = False
        '
        'lblCardName
        '
        resources.ApplyResources(Me.lblCardName, "lblCardName")
        Me.lblCardName.Name = "lblCardName"
        '
        'ChooseCard
        '
        Me.AcceptButton = Me.btnSelect
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkGreen
        Me.Controls.Add(Me.grpsuit)
        Me.Controls.Add(Me.grpface)
        Me.ForeColor = System.Drawing.Color.Chartreuse
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ChooseCard"
        Me.ShowInTaskbar = False
        CType(Me.pct_8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pct_Ace, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pct_King, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pct_7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pct_6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pct_Queen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pct_Jack, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pct_10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pct_9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pct_5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pct_4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pct_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pct_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctKreuz, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctKaro, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctPik, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctHerz, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctResultcard, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctBack, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpsuit.ResumeLayout(False)
        Me.grpface.ResumeLayout(False)
        Me.grpResultcard.ResumeLayout(False)
        Me.grpResultcard.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnSelect As System.Windows.Forms.Button
    Friend WithEvents pct_8 As System.Windows.Forms.PictureBox
    Friend WithEvents pct_Ace As System.Windows.Forms.PictureBox
    Friend WithEvents pct_King As System.Windows.Forms.PictureBox
    Friend WithEvents pct_7 As System.Windows.Forms.PictureBox
    Friend WithEvents pct_6 As System.Windows.Forms.PictureBox
    Friend WithEvents pct_Queen As System.Windows.Forms.PictureBox
    Friend WithEvents pct_Jack As System.Windows.Forms.PictureBox
    Friend WithEvents pct_10 As System.Windows.Forms.PictureBox
    Friend WithEvents pct_9 As System.Windows.Forms.PictureBox
    Friend WithEvents pct_5 As System.Windows.Forms.PictureBox
    Friend WithEvents pct_4 As System.Windows.Forms.PictureBox
    Friend WithEvents pct_3 As System.Windows.Forms.PictureBox
    Friend WithEvents pct_2 As System.Windows.Forms.PictureBox
    Friend WithEvents pctKreuz As System.Windows.Forms.PictureBox
    Friend WithEvents pctKaro As System.Windows.Forms.PictureBox
    Friend WithEvents pctPik As System.Windows.Forms.PictureBox
    Friend WithEvents pctHerz As System.Windows.Forms.PictureBox
    Friend WithEvents pctResultcard As System.Windows.Forms.PictureBox
    Friend WithEvents pctBack As System.Windows.Forms.PictureBox
    Friend WithEvents grpsuit As System.Windows.Forms.GroupBox
    Friend WithEvents grpface As System.Windows.Forms.GroupBox
    Friend WithEvents grpResultcard As System.Windows.Forms.GroupBox
    Friend WithEvents lblCardName As Windows.Forms.Label
End Class

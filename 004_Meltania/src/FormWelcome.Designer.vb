Option Explicit On
Option Strict On

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormWelcome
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormWelcome))
        Me.LblLocalGame = New System.Windows.Forms.Label()
        Me.LblCalculator = New System.Windows.Forms.Label()
        Me.BtnExitProgram = New System.Windows.Forms.Button()
        Me.LblAbout = New System.Windows.Forms.Label()
        Me.CmbChooseLanguage = New System.Windows.Forms.ComboBox()
        Me.LblChooseLanguage = New System.Windows.Forms.Label()
        Me.PctWelcome = New System.Windows.Forms.PictureBox()
        Me.LblNetworkGameServer = New System.Windows.Forms.Label()
        Me.LblNetworkGameClient = New System.Windows.Forms.Label()
        Me.CultureManagerWelcome = New Infralution.Localization.CultureManager(Me.components)
        CType(Me.PctWelcome, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LblLocalGame
        '
        resources.ApplyResources(Me.LblLocalGame, "LblLocalGame")
        Me.LblLocalGame.Name = "LblLocalGame"
        '
        'LblCalculator
        '
        resources.ApplyResources(Me.LblCalculator, "LblCalculator")
        Me.LblCalculator.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblCalculator.Name = "LblCalculator"
        '
        'BtnExitProgram
        '
        resources.ApplyResources(Me.BtnExitProgram, "BtnExitProgram")
        Me.BtnExitProgram.BackColor = System.Drawing.SystemColors.Control
        Me.BtnExitProgram.Name = "BtnExitProgram"
        Me.BtnExitProgram.UseVisualStyleBackColor = False
        '
        'LblAbout
        '
        resources.ApplyResources(Me.LblAbout, "LblAbout")
        Me.LblAbout.Name = "LblAbout"
        '
        'CmbChooseLanguage
        '
        resources.ApplyResources(Me.CmbChooseLanguage, "CmbChooseLanguage")
        Me.CmbChooseLanguage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbChooseLanguage.FormattingEnabled = True
        Me.CmbChooseLanguage.Items.AddRange(New Object() {resources.GetString("CmbChooseLanguage.Items"), resources.GetString("CmbChooseLanguage.Items1")})
        Me.CmbChooseLanguage.Name = "CmbChooseLanguage"
        '
        'LblChooseLanguage
        '
        resources.ApplyResources(Me.LblChooseLanguage, "LblChooseLanguage")
        Me.LblChooseLanguage.Name = "LblChooseLanguage"
        '
        'PctWelcome
        '
        resources.ApplyResources(Me.PctWelcome, "PctWelcome")
        Me.PctWelcome.Name = "PctWelcome"
        Me.PctWelcome.TabStop = False
        '
        'LblNetworkGameServer
        '
        resources.ApplyResources(Me.LblNetworkGameServer, "LblNetworkGameServer")
        Me.LblNetworkGameServer.Name = "LblNetworkGameServer"
        '
        'LblNetworkGameClient
        '
        resources.ApplyResources(Me.LblNetworkGameClient, "LblNetworkGameClient")
        Me.LblNetworkGameClient.Name = "LblNetworkGameClient"
        '
        'CultureManagerWelcome
        '
        Me.CultureManagerWelcome.ManagedControl = Me
        '
        'FormWelcome
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkGreen
        Me.Controls.Add(Me.LblNetworkGameClient)
        Me.Controls.Add(Me.LblNetworkGameServer)
        Me.Controls.Add(Me.LblChooseLanguage)
        Me.Controls.Add(Me.CmbChooseLanguage)
        Me.Controls.Add(Me.LblAbout)
        Me.Controls.Add(Me.LblCalculator)
        Me.Controls.Add(Me.LblLocalGame)
        Me.Controls.Add(Me.BtnExitProgram)
        Me.Controls.Add(Me.PctWelcome)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "FormWelcome"
        CType(Me.PctWelcome, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Private WithEvents LblLocalGame As Label
    Private WithEvents LblCalculator As Label
    Private WithEvents BtnExitProgram As Button
    Private WithEvents LblAbout As Label
    Private WithEvents CmbChooseLanguage As ComboBox
    Private WithEvents LblChooseLanguage As Label
    Private WithEvents PctWelcome As PictureBox
    Private WithEvents LblNetworkGameServer As Label
    Private WithEvents LblNetworkGameClient As Label
    Private WithEvents CultureManagerWelcome As Infralution.Localization.CultureManager


End Class

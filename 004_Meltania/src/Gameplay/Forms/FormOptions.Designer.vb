Namespace Gameplay.Forms

    Partial Class FormOptions
        Inherits System.Windows.Forms.Form

        'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
        <System.Diagnostics.DebuggerNonUserCode()>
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
        <System.Diagnostics.DebuggerStepThrough()>
        Private Sub InitializeComponent()
            Me.components = New System.ComponentModel.Container()
            Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormOptions))
            Me.TableLayoutPanelButtons = New System.Windows.Forms.TableLayoutPanel()
            Me.BtnOk = New System.Windows.Forms.Button()
            Me.BtnCancel = New System.Windows.Forms.Button()
            Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
            Me.TabControlOptions = New System.Windows.Forms.TabControl()
            Me.TabPagePreferences = New System.Windows.Forms.TabPage()
            Me.TableLayoutPanelPreferences = New System.Windows.Forms.TableLayoutPanel()
            Me.ChkAutoShowMuck = New System.Windows.Forms.CheckBox()
            Me.GrpSpeed = New System.Windows.Forms.GroupBox()
            Me.LblMax = New System.Windows.Forms.Label()
            Me.LblMin = New System.Windows.Forms.Label()
            Me.TrkSimSpeed = New System.Windows.Forms.TrackBar()
            Me.GrpMessageBoxes = New System.Windows.Forms.GroupBox()
            Me.LblSome = New System.Windows.Forms.Label()
            Me.LblAll = New System.Windows.Forms.Label()
            Me.LblMandatory = New System.Windows.Forms.Label()
            Me.TrkMsgBoxes = New System.Windows.Forms.TrackBar()
            Me.GrpSounds = New System.Windows.Forms.GroupBox()
            Me.LblSoundsOn = New System.Windows.Forms.Label()
            Me.LblSoundsOff = New System.Windows.Forms.Label()
            Me.TrkSounds = New System.Windows.Forms.TrackBar()
            Me.TabCheatoptions = New System.Windows.Forms.TabPage()
            Me.TableLayoutPanelAllCheats = New System.Windows.Forms.TableLayoutPanel()
            Me.GrpDealer = New System.Windows.Forms.GroupBox()
            Me.CmbDealer = New System.Windows.Forms.ComboBox()
            Me.ChkPeeking = New System.Windows.Forms.CheckBox()
            Me.GrpCheatMode = New System.Windows.Forms.GroupBox()
            Me.LblSelectCheatMode = New System.Windows.Forms.Label()
            Me.TableLayoutPanelAlwaysPockets = New System.Windows.Forms.TableLayoutPanel()
            Me.CmbPlayersHoles = New System.Windows.Forms.ComboBox()
            Me.LblPercent2 = New System.Windows.Forms.Label()
            Me.LblPercent1 = New System.Windows.Forms.Label()
            Me.NumTop = New System.Windows.Forms.NumericUpDown()
            Me.NumBottom = New System.Windows.Forms.NumericUpDown()
            Me.RadBottom = New System.Windows.Forms.RadioButton()
            Me.RadAlwaysDeal = New System.Windows.Forms.RadioButton()
            Me.RadTop = New System.Windows.Forms.RadioButton()
            Me.RadRandomHoles = New System.Windows.Forms.RadioButton()
            Me.ChkOpenHanded = New System.Windows.Forms.CheckBox()
            Me.ChkShowLuck = New System.Windows.Forms.CheckBox()
            Me.ChkShowAgainButton = New System.Windows.Forms.CheckBox()
            Me.ChkAdvise = New System.Windows.Forms.CheckBox()
            Me.MenuStripOptions = New System.Windows.Forms.MenuStrip()
            Me.SaveSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.LoadSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.TableLayoutPanelAll = New System.Windows.Forms.TableLayoutPanel()
            Me.CultureManager1 = New Infralution.Localization.CultureManager(Me.components)
            Me.TableLayoutPanelButtons.SuspendLayout()
            Me.TabControlOptions.SuspendLayout()
            Me.TabPagePreferences.SuspendLayout()
            Me.TableLayoutPanelPreferences.SuspendLayout()
            Me.GrpSpeed.SuspendLayout()
            CType(Me.TrkSimSpeed, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.GrpMessageBoxes.SuspendLayout()
            CType(Me.TrkMsgBoxes, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.GrpSounds.SuspendLayout()
            CType(Me.TrkSounds, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.TabCheatoptions.SuspendLayout()
            Me.TableLayoutPanelAllCheats.SuspendLayout()
            Me.GrpDealer.SuspendLayout()
            Me.GrpCheatMode.SuspendLayout()
            CType(Me.NumTop, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.NumBottom, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.MenuStripOptions.SuspendLayout()
            Me.TableLayoutPanelAll.SuspendLayout()
            Me.SuspendLayout()
            '
            'TableLayoutPanelButtons
            '
            resources.ApplyResources(Me.TableLayoutPanelButtons, "TableLayoutPanelButtons")
            Me.TableLayoutPanelButtons.Controls.Add(Me.BtnOk, 0, 0)
            Me.TableLayoutPanelButtons.Controls.Add(Me.BtnCancel, 1, 0)
            Me.TableLayoutPanelButtons.Name = "TableLayoutPanelButtons"
            '
            'BtnOk
            '
            resources.ApplyResources(Me.BtnOk, "BtnOk")
            Me.BtnOk.Name = "BtnOk"
            '
            'BtnCancel
            '
            resources.ApplyResources(Me.BtnCancel, "BtnCancel")
            Me.BtnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.BtnCancel.Name = "BtnCancel"
            '
            'TabControlOptions
            '
            Me.TableLayoutPanelAll.SetColumnSpan(Me.TabControlOptions, 2)
            Me.TabControlOptions.Controls.Add(Me.TabPagePreferences)
            Me.TabControlOptions.Controls.Add(Me.TabCheatoptions)
            resources.ApplyResources(Me.TabControlOptions, "TabControlOptions")
            Me.TabControlOptions.Name = "TabControlOptions"
            Me.TabControlOptions.SelectedIndex = 0
            '
            'TabPagePreferences
            '
            Me.TabPagePreferences.BackColor = System.Drawing.SystemColors.Control
            Me.TabPagePreferences.Controls.Add(Me.TableLayoutPanelPreferences)
            resources.ApplyResources(Me.TabPagePreferences, "TabPagePreferences")
            Me.TabPagePreferences.Name = "TabPagePreferences"
            '
            'TableLayoutPanelPreferences
            '
            resources.ApplyResources(Me.TableLayoutPanelPreferences, "TableLayoutPanelPreferences")
            Me.TableLayoutPanelPreferences.Controls.Add(Me.ChkAutoShowMuck, 0, 4)
            Me.TableLayoutPanelPreferences.Controls.Add(Me.GrpSpeed, 0, 0)
            Me.TableLayoutPanelPreferences.Controls.Add(Me.GrpMessageBoxes, 0, 1)
            Me.TableLayoutPanelPreferences.Controls.Add(Me.GrpSounds, 0, 2)
            Me.TableLayoutPanelPreferences.Name = "TableLayoutPanelPreferences"
            '
            'ChkAutoShowMuck
            '
            resources.ApplyResources(Me.ChkAutoShowMuck, "ChkAutoShowMuck")
            Me.ChkAutoShowMuck.Name = "ChkAutoShowMuck"
            Me.ChkAutoShowMuck.UseVisualStyleBackColor = True
            '
            'GrpSpeed
            '
            Me.GrpSpeed.BackColor = System.Drawing.SystemColors.Control
            Me.GrpSpeed.Controls.Add(Me.LblMax)
            Me.GrpSpeed.Controls.Add(Me.LblMin)
            Me.GrpSpeed.Controls.Add(Me.TrkSimSpeed)
            resources.ApplyResources(Me.GrpSpeed, "GrpSpeed")
            Me.GrpSpeed.ForeColor = System.Drawing.Color.Black
            Me.GrpSpeed.Name = "GrpSpeed"
            Me.GrpSpeed.TabStop = False
            '
            'LblMax
            '
            resources.ApplyResources(Me.LblMax, "LblMax")
            Me.LblMax.Name = "LblMax"
            '
            'LblMin
            '
            resources.ApplyResources(Me.LblMin, "LblMin")
            Me.LblMin.Name = "LblMin"
            '
            'TrkSimSpeed
            '
            Me.TrkSimSpeed.BackColor = System.Drawing.SystemColors.Control
            resources.ApplyResources(Me.TrkSimSpeed, "TrkSimSpeed")
            Me.TrkSimSpeed.Maximum = 100
            Me.TrkSimSpeed.Minimum = 1
            Me.TrkSimSpeed.Name = "TrkSimSpeed"
            Me.TrkSimSpeed.SmallChange = 5
            Me.TrkSimSpeed.TickFrequency = 5
            Me.TrkSimSpeed.Value = 15
            '
            'GrpMessageBoxes
            '
            Me.GrpMessageBoxes.BackColor = System.Drawing.SystemColors.Control
            Me.GrpMessageBoxes.Controls.Add(Me.LblSome)
            Me.GrpMessageBoxes.Controls.Add(Me.LblAll)
            Me.GrpMessageBoxes.Controls.Add(Me.LblMandatory)
            Me.GrpMessageBoxes.Controls.Add(Me.TrkMsgBoxes)
            resources.ApplyResources(Me.GrpMessageBoxes, "GrpMessageBoxes")
            Me.GrpMessageBoxes.ForeColor = System.Drawing.Color.Black
            Me.GrpMessageBoxes.Name = "GrpMessageBoxes"
            Me.GrpMessageBoxes.TabStop = False
            '
            'LblSome
            '
            resources.ApplyResources(Me.LblSome, "LblSome")
            Me.LblSome.Name = "LblSome"
            '
            'LblAll
            '
            resources.ApplyResources(Me.LblAll, "LblAll")
            Me.LblAll.Name = "LblAll"
            '
            'LblMandatory
            '
            resources.ApplyResources(Me.LblMandatory, "LblMandatory")
            Me.LblMandatory.Name = "LblMandatory"
            '
            'TrkMsgBoxes
            '
            Me.TrkMsgBoxes.BackColor = System.Drawing.SystemColors.Control
            resources.ApplyResources(Me.TrkMsgBoxes, "TrkMsgBoxes")
            Me.TrkMsgBoxes.Maximum = 2
            Me.TrkMsgBoxes.Name = "TrkMsgBoxes"
            Me.TrkMsgBoxes.Value = 2
            '
            'GrpSounds
            '
            Me.GrpSounds.BackColor = System.Drawing.SystemColors.Control
            Me.GrpSounds.Controls.Add(Me.LblSoundsOn)
            Me.GrpSounds.Controls.Add(Me.LblSoundsOff)
            Me.GrpSounds.Controls.Add(Me.TrkSounds)
            resources.ApplyResources(Me.GrpSounds, "GrpSounds")
            Me.GrpSounds.ForeColor = System.Drawing.Color.Black
            Me.GrpSounds.Name = "GrpSounds"
            Me.GrpSounds.TabStop = False
            '
            'LblSoundsOn
            '
            resources.ApplyResources(Me.LblSoundsOn, "LblSoundsOn")
            Me.LblSoundsOn.BackColor = System.Drawing.Color.Transparent
            Me.LblSoundsOn.ForeColor = System.Drawing.Color.Black
            Me.LblSoundsOn.Name = "LblSoundsOn"
            '
            'LblSoundsOff
            '
            resources.ApplyResources(Me.LblSoundsOff, "LblSoundsOff")
            Me.LblSoundsOff.BackColor = System.Drawing.Color.Red
            Me.LblSoundsOff.Name = "LblSoundsOff"
            '
            'TrkSounds
            '
            Me.TrkSounds.BackColor = System.Drawing.SystemColors.Control
            resources.ApplyResources(Me.TrkSounds, "TrkSounds")
            Me.TrkSounds.Maximum = 1
            Me.TrkSounds.Name = "TrkSounds"
            '
            'TabCheatoptions
            '
            Me.TabCheatoptions.BackColor = System.Drawing.SystemColors.Control
            Me.TabCheatoptions.Controls.Add(Me.TableLayoutPanelAllCheats)
            resources.ApplyResources(Me.TabCheatoptions, "TabCheatoptions")
            Me.TabCheatoptions.Name = "TabCheatoptions"
            '
            'TableLayoutPanelAllCheats
            '
            resources.ApplyResources(Me.TableLayoutPanelAllCheats, "TableLayoutPanelAllCheats")
            Me.TableLayoutPanelAllCheats.Controls.Add(Me.GrpDealer, 0, 6)
            Me.TableLayoutPanelAllCheats.Controls.Add(Me.ChkPeeking, 0, 4)
            Me.TableLayoutPanelAllCheats.Controls.Add(Me.GrpCheatMode, 0, 5)
            Me.TableLayoutPanelAllCheats.Controls.Add(Me.ChkOpenHanded, 0, 0)
            Me.TableLayoutPanelAllCheats.Controls.Add(Me.ChkShowLuck, 0, 3)
            Me.TableLayoutPanelAllCheats.Controls.Add(Me.ChkShowAgainButton, 0, 1)
            Me.TableLayoutPanelAllCheats.Controls.Add(Me.ChkAdvise, 0, 2)
            Me.TableLayoutPanelAllCheats.Name = "TableLayoutPanelAllCheats"
            '
            'GrpDealer
            '
            resources.ApplyResources(Me.GrpDealer, "GrpDealer")
            Me.GrpDealer.Controls.Add(Me.CmbDealer)
            Me.GrpDealer.ForeColor = System.Drawing.Color.Black
            Me.GrpDealer.Name = "GrpDealer"
            Me.GrpDealer.TabStop = False
            '
            'CmbDealer
            '
            Me.CmbDealer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            resources.ApplyResources(Me.CmbDealer, "CmbDealer")
            Me.CmbDealer.FormattingEnabled = True
            Me.CmbDealer.Name = "CmbDealer"
            '
            'ChkPeeking
            '
            resources.ApplyResources(Me.ChkPeeking, "ChkPeeking")
            Me.ChkPeeking.Name = "ChkPeeking"
            Me.ChkPeeking.UseVisualStyleBackColor = True
            '
            'GrpCheatMode
            '
            Me.GrpCheatMode.Controls.Add(Me.LblSelectCheatMode)
            Me.GrpCheatMode.Controls.Add(Me.TableLayoutPanelAlwaysPockets)
            Me.GrpCheatMode.Controls.Add(Me.CmbPlayersHoles)
            Me.GrpCheatMode.Controls.Add(Me.LblPercent2)
            Me.GrpCheatMode.Controls.Add(Me.LblPercent1)
            Me.GrpCheatMode.Controls.Add(Me.NumTop)
            Me.GrpCheatMode.Controls.Add(Me.NumBottom)
            Me.GrpCheatMode.Controls.Add(Me.RadBottom)
            Me.GrpCheatMode.Controls.Add(Me.RadAlwaysDeal)
            Me.GrpCheatMode.Controls.Add(Me.RadTop)
            Me.GrpCheatMode.Controls.Add(Me.RadRandomHoles)
            resources.ApplyResources(Me.GrpCheatMode, "GrpCheatMode")
            Me.GrpCheatMode.Name = "GrpCheatMode"
            Me.GrpCheatMode.TabStop = False
            '
            'LblSelectCheatMode
            '
            resources.ApplyResources(Me.LblSelectCheatMode, "LblSelectCheatMode")
            Me.LblSelectCheatMode.Name = "LblSelectCheatMode"
            '
            'TableLayoutPanelAlwaysPockets
            '
            resources.ApplyResources(Me.TableLayoutPanelAlwaysPockets, "TableLayoutPanelAlwaysPockets")
            Me.TableLayoutPanelAlwaysPockets.Name = "TableLayoutPanelAlwaysPockets"
            '
            'CmbPlayersHoles
            '
            Me.CmbPlayersHoles.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            Me.CmbPlayersHoles.FormattingEnabled = True
            resources.ApplyResources(Me.CmbPlayersHoles, "CmbPlayersHoles")
            Me.CmbPlayersHoles.Name = "CmbPlayersHoles"
            '
            'LblPercent2
            '
            resources.ApplyResources(Me.LblPercent2, "LblPercent2")
            Me.LblPercent2.Name = "LblPercent2"
            '
            'LblPercent1
            '
            resources.ApplyResources(Me.LblPercent1, "LblPercent1")
            Me.LblPercent1.Name = "LblPercent1"
            '
            'NumTop
            '
            resources.ApplyResources(Me.NumTop, "NumTop")
            Me.NumTop.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
            Me.NumTop.Name = "NumTop"
            Me.NumTop.Value = New Decimal(New Integer() {5, 0, 0, 0})
            '
            'NumBottom
            '
            resources.ApplyResources(Me.NumBottom, "NumBottom")
            Me.NumBottom.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
            Me.NumBottom.Name = "NumBottom"
            Me.NumBottom.Value = New Decimal(New Integer() {5, 0, 0, 0})
            '
            'RadBottom
            '
            resources.ApplyResources(Me.RadBottom, "RadBottom")
            Me.RadBottom.Name = "RadBottom"
            Me.RadBottom.TabStop = True
            Me.RadBottom.UseVisualStyleBackColor = True
            '
            'RadAlwaysDeal
            '
            resources.ApplyResources(Me.RadAlwaysDeal, "RadAlwaysDeal")
            Me.RadAlwaysDeal.Name = "RadAlwaysDeal"
            Me.RadAlwaysDeal.TabStop = True
            Me.RadAlwaysDeal.UseVisualStyleBackColor = True
            '
            'RadTop
            '
            resources.ApplyResources(Me.RadTop, "RadTop")
            Me.RadTop.Name = "RadTop"
            Me.RadTop.TabStop = True
            Me.RadTop.UseVisualStyleBackColor = True
            '
            'RadRandomHoles
            '
            resources.ApplyResources(Me.RadRandomHoles, "RadRandomHoles")
            Me.RadRandomHoles.Name = "RadRandomHoles"
            Me.RadRandomHoles.TabStop = True
            Me.RadRandomHoles.UseVisualStyleBackColor = True
            '
            'ChkOpenHanded
            '
            resources.ApplyResources(Me.ChkOpenHanded, "ChkOpenHanded")
            Me.ChkOpenHanded.Name = "ChkOpenHanded"
            Me.ChkOpenHanded.UseVisualStyleBackColor = True
            '
            'ChkShowLuck
            '
            resources.ApplyResources(Me.ChkShowLuck, "ChkShowLuck")
            Me.ChkShowLuck.Name = "ChkShowLuck"
            Me.ChkShowLuck.UseVisualStyleBackColor = True
            '
            'ChkShowAgainButton
            '
            resources.ApplyResources(Me.ChkShowAgainButton, "ChkShowAgainButton")
            Me.ChkShowAgainButton.Name = "ChkShowAgainButton"
            Me.ChkShowAgainButton.UseVisualStyleBackColor = True
            '
            'ChkAdvise
            '
            resources.ApplyResources(Me.ChkAdvise, "ChkAdvise")
            Me.ChkAdvise.Name = "ChkAdvise"
            Me.ChkAdvise.UseVisualStyleBackColor = True
            '
            'MenuStripOptions
            '
            Me.MenuStripOptions.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SaveSettingsToolStripMenuItem, Me.LoadSettingsToolStripMenuItem})
            resources.ApplyResources(Me.MenuStripOptions, "MenuStripOptions")
            Me.MenuStripOptions.Name = "MenuStripOptions"
            '
            'SaveSettingsToolStripMenuItem
            '
            Me.SaveSettingsToolStripMenuItem.Name = "SaveSettingsToolStripMenuItem"
            resources.ApplyResources(Me.SaveSettingsToolStripMenuItem, "SaveSettingsToolStripMenuItem")
            '
            'LoadSettingsToolStripMenuItem
            '
            Me.LoadSettingsToolStripMenuItem.Name = "LoadSettingsToolStripMenuItem"
            resources.ApplyResources(Me.LoadSettingsToolStripMenuItem, "LoadSettingsToolStripMenuItem")
            '
            'TableLayoutPanelAll
            '
            resources.ApplyResources(Me.TableLayoutPanelAll, "TableLayoutPanelAll")
            Me.TableLayoutPanelAll.Controls.Add(Me.TableLayoutPanelButtons, 1, 1)
            Me.TableLayoutPanelAll.Controls.Add(Me.TabControlOptions, 0, 0)
            Me.TableLayoutPanelAll.Name = "TableLayoutPanelAll"
            '
            'CultureManager1
            '
            Me.CultureManager1.ManagedControl = Me
            '
            'FormOptions
            '
            resources.ApplyResources(Me, "$this")
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.Controls.Add(Me.TableLayoutPanelAll)
            Me.Controls.Add(Me.MenuStripOptions)
            Me.MainMenuStrip = Me.MenuStripOptions
            Me.Name = "FormOptions"
            Me.TableLayoutPanelButtons.ResumeLayout(False)
            Me.TabControlOptions.ResumeLayout(False)
            Me.TabPagePreferences.ResumeLayout(False)
            Me.TableLayoutPanelPreferences.ResumeLayout(False)
            Me.GrpSpeed.ResumeLayout(False)
            Me.GrpSpeed.PerformLayout()
            CType(Me.TrkSimSpeed, System.ComponentModel.ISupportInitialize).EndInit()
            Me.GrpMessageBoxes.ResumeLayout(False)
            Me.GrpMessageBoxes.PerformLayout()
            CType(Me.TrkMsgBoxes, System.ComponentModel.ISupportInitialize).EndInit()
            Me.GrpSounds.ResumeLayout(False)
            Me.GrpSounds.PerformLayout()
            CType(Me.TrkSounds, System.ComponentModel.ISupportInitialize).EndInit()
            Me.TabCheatoptions.ResumeLayout(False)
            Me.TableLayoutPanelAllCheats.ResumeLayout(False)
            Me.TableLayoutPanelAllCheats.PerformLayout()
            Me.GrpDealer.ResumeLayout(False)
            Me.GrpCheatMode.ResumeLayout(False)
            Me.GrpCheatMode.PerformLayout()
            CType(Me.NumTop, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.NumBottom, System.ComponentModel.ISupportInitialize).EndInit()
            Me.MenuStripOptions.ResumeLayout(False)
            Me.MenuStripOptions.PerformLayout()
            Me.TableLayoutPanelAll.ResumeLayout(False)
            Me.ResumeLayout(False)
            Me.PerformLayout()

        End Sub

        Private WithEvents TableLayoutPanelButtons As TableLayoutPanel
        Protected WithEvents BtnOk As Button
        Private WithEvents BtnCancel As Button
        Protected WithEvents ToolTip2 As ToolTip
        Protected WithEvents TabControlOptions As TabControl
        Private WithEvents TabPagePreferences As TabPage
        Private WithEvents GrpSpeed As GroupBox
        Private WithEvents LblMax As Label
        Private WithEvents LblMin As Label
        Private WithEvents TrkSimSpeed As TrackBar
        Private WithEvents GrpMessageBoxes As GroupBox
        Private WithEvents LblAll As Label
        Private WithEvents TrkMsgBoxes As TrackBar
        Private WithEvents LblSome As Label
        Private WithEvents LblMandatory As Label
        Private WithEvents GrpSounds As GroupBox
        Private WithEvents LblSoundsOn As Label
        Private WithEvents LblSoundsOff As Label
        Private WithEvents TrkSounds As TrackBar
        Private WithEvents TabCheatoptions As TabPage
        Private WithEvents GrpCheatMode As GroupBox
        Protected WithEvents GrpDealer As GroupBox
        Private WithEvents ChkAutoShowMuck As CheckBox
        Private WithEvents MenuStripOptions As MenuStrip
        Private WithEvents SaveSettingsToolStripMenuItem As ToolStripMenuItem
        Private WithEvents LoadSettingsToolStripMenuItem As ToolStripMenuItem
        Private WithEvents TableLayoutPanelPreferences As TableLayoutPanel
        Private WithEvents TableLayoutPanelAll As TableLayoutPanel
        Private WithEvents TableLayoutPanelAllCheats As TableLayoutPanel
        Protected WithEvents NumBottom As NumericUpDown
        Protected WithEvents ChkShowAgainButton As CheckBox
        Protected WithEvents ChkOpenHanded As CheckBox
        Protected WithEvents ChkAdvise As CheckBox
        Protected WithEvents CmbDealer As ComboBox
        Protected WithEvents ChkShowLuck As CheckBox
        Protected WithEvents RadTop As RadioButton
        Protected WithEvents RadRandomHoles As RadioButton
        Protected WithEvents RadAlwaysDeal As RadioButton
        Protected WithEvents RadBottom As RadioButton
        Protected WithEvents NumTop As NumericUpDown
        Protected WithEvents LblPercent1 As Label
        Protected WithEvents LblPercent2 As Label
        Protected WithEvents CmbPlayersHoles As ComboBox
        Protected WithEvents ChkPeeking As CheckBox
        Protected WithEvents TableLayoutPanelAlwaysPockets As TableLayoutPanel
        Protected WithEvents LblSelectCheatMode As Label
        Friend WithEvents CultureManager1 As Infralution.Localization.CultureManager
    End Class
End Namespace

Imports Infralution.Localization
Namespace Gameplay.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormAiProperties
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormAiProperties))
        Me.TableLayoutPanelAll = New System.Windows.Forms.TableLayoutPanel()
        Me.CmbPlayers = New System.Windows.Forms.ComboBox()
        Me.LblPlayer = New System.Windows.Forms.Label()
        Me.TxtShowAiLog = New System.Windows.Forms.Button()
        Me.DataGridViewAiInfo = New System.Windows.Forms.DataGridView()
        Me.BtnRight = New System.Windows.Forms.Button()
        Me.BtnLeft = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.BtnOK = New System.Windows.Forms.Button()
        Me.BtnCancel = New System.Windows.Forms.Button()
        Me.LblPickAnother = New System.Windows.Forms.Label()
        Me.CultureManagerAiProperties = New Infralution.Localization.CultureManager(Me.components)
        Me.TableLayoutPanelAll.SuspendLayout()
        CType(Me.DataGridViewAiInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanelAll
        '
        resources.ApplyResources(Me.TableLayoutPanelAll, "TableLayoutPanelAll")
        Me.TableLayoutPanelAll.Controls.Add(Me.CmbPlayers, 0, 1)
        Me.TableLayoutPanelAll.Controls.Add(Me.LblPlayer, 0, 0)
        Me.TableLayoutPanelAll.Controls.Add(Me.TxtShowAiLog, 0, 3)
        Me.TableLayoutPanelAll.Controls.Add(Me.DataGridViewAiInfo, 1, 1)
        Me.TableLayoutPanelAll.Controls.Add(Me.BtnRight, 4, 0)
        Me.TableLayoutPanelAll.Controls.Add(Me.BtnLeft, 3, 0)
        Me.TableLayoutPanelAll.Controls.Add(Me.TableLayoutPanel1, 2, 3)
        Me.TableLayoutPanelAll.Controls.Add(Me.LblPickAnother, 1, 0)
        Me.TableLayoutPanelAll.Name = "TableLayoutPanelAll"
        '
        'CmbPlayers
        '
        resources.ApplyResources(Me.CmbPlayers, "CmbPlayers")
        Me.CmbPlayers.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbPlayers.FormattingEnabled = True
        Me.CmbPlayers.Name = "CmbPlayers"
        '
        'LblPlayer
        '
        resources.ApplyResources(Me.LblPlayer, "LblPlayer")
        Me.LblPlayer.Name = "LblPlayer"
        '
        'TxtShowAiLog
        '
        resources.ApplyResources(Me.TxtShowAiLog, "TxtShowAiLog")
        Me.TxtShowAiLog.Name = "TxtShowAiLog"
        Me.TxtShowAiLog.UseVisualStyleBackColor = True
        '
        'DataGridViewAiInfo
        '
        resources.ApplyResources(Me.DataGridViewAiInfo, "DataGridViewAiInfo")
        Me.DataGridViewAiInfo.AllowUserToAddRows = False
        Me.DataGridViewAiInfo.AllowUserToDeleteRows = False
        Me.DataGridViewAiInfo.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridViewAiInfo.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewAiInfo.ColumnHeadersVisible = False
        Me.TableLayoutPanelAll.SetColumnSpan(Me.DataGridViewAiInfo, 4)
        Me.DataGridViewAiInfo.Name = "DataGridViewAiInfo"
        Me.DataGridViewAiInfo.ReadOnly = True
        Me.DataGridViewAiInfo.RowHeadersVisible = False
        Me.TableLayoutPanelAll.SetRowSpan(Me.DataGridViewAiInfo, 2)
        '
        'BtnRight
        '
        resources.ApplyResources(Me.BtnRight, "BtnRight")
        Me.BtnRight.Name = "BtnRight"
        Me.BtnRight.UseVisualStyleBackColor = True
        '
        'BtnLeft
        '
        resources.ApplyResources(Me.BtnLeft, "BtnLeft")
        Me.BtnLeft.Name = "BtnLeft"
        Me.BtnLeft.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanelAll.SetColumnSpan(Me.TableLayoutPanel1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.BtnOK, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.BtnCancel, 1, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'BtnOK
        '
        resources.ApplyResources(Me.BtnOK, "BtnOK")
        Me.BtnOK.Name = "BtnOK"
        '
        'BtnCancel
        '
        resources.ApplyResources(Me.BtnCancel, "BtnCancel")
        Me.BtnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnCancel.Name = "BtnCancel"
        '
        'LblPickAnother
        '
        resources.ApplyResources(Me.LblPickAnother, "LblPickAnother")
        Me.TableLayoutPanelAll.SetColumnSpan(Me.LblPickAnother, 2)
        Me.LblPickAnother.Name = "LblPickAnother"
        '
        'CultureManagerAiProperties
        '
        Me.CultureManagerAiProperties.ManagedControl = Me
        '
        'FormAiProperties
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TableLayoutPanelAll)
        Me.Name = "FormAiProperties"
        Me.TableLayoutPanelAll.ResumeLayout(False)
        Me.TableLayoutPanelAll.PerformLayout()
        CType(Me.DataGridViewAiInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents TableLayoutPanelAll As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LblPlayer As System.Windows.Forms.Label
    Friend WithEvents CmbPlayers As System.Windows.Forms.ComboBox
    Friend WithEvents TxtShowAiLog As System.Windows.Forms.Button
    Friend WithEvents DataGridViewAiInfo As System.Windows.Forms.DataGridView
    Friend WithEvents BtnRight As System.Windows.Forms.Button
    Friend WithEvents BtnLeft As System.Windows.Forms.Button
    Private WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Private WithEvents BtnOK As System.Windows.Forms.Button
    Private WithEvents BtnCancel As System.Windows.Forms.Button
    Friend WithEvents LblPickAnother As System.Windows.Forms.Label
    Private WithEvents CultureManagerAiProperties As CultureManager
End Class
End Namespace

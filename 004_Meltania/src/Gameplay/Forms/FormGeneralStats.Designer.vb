Imports Infralution.Localization
Namespace Gameplay.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormGeneralStats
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormGeneralStats))
        Me.tabGeneralStats = New System.Windows.Forms.TabControl()
        Me.tabOdds = New System.Windows.Forms.TabPage()
        Me.DataGridViewOdds = New System.Windows.Forms.DataGridView()
        Me.tabMoreToCome = New System.Windows.Forms.TabPage()
        Me.LinkLabelMail = New System.Windows.Forms.LinkLabel()
        Me.CultureManagerGeneralStats = New Infralution.Localization.CultureManager(Me.components)
        Me.tabGeneralStats.SuspendLayout()
        Me.tabOdds.SuspendLayout()
        CType(Me.DataGridViewOdds, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabMoreToCome.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabGeneralStats
        '
        Me.tabGeneralStats.Controls.Add(Me.tabOdds)
        Me.tabGeneralStats.Controls.Add(Me.tabMoreToCome)
        resources.ApplyResources(Me.tabGeneralStats, "tabGeneralStats")
        Me.tabGeneralStats.Name = "tabGeneralStats"
        Me.tabGeneralStats.SelectedIndex = 0
        '
        'tabOdds
        '
        Me.tabOdds.Controls.Add(Me.DataGridViewOdds)
        resources.ApplyResources(Me.tabOdds, "tabOdds")
        Me.tabOdds.Name = "tabOdds"
        Me.tabOdds.UseVisualStyleBackColor = True
        '
        'DataGridViewOdds
        '
        Me.DataGridViewOdds.AllowUserToAddRows = False
        Me.DataGridViewOdds.AllowUserToDeleteRows = False
        Me.DataGridViewOdds.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        resources.ApplyResources(Me.DataGridViewOdds, "DataGridViewOdds")
        Me.DataGridViewOdds.Name = "DataGridViewOdds"
        Me.DataGridViewOdds.ReadOnly = True
        Me.DataGridViewOdds.RowHeadersVisible = False
        '
        'tabMoreToCome
        '
        Me.tabMoreToCome.Controls.Add(Me.LinkLabelMail)
        resources.ApplyResources(Me.tabMoreToCome, "tabMoreToCome")
        Me.tabMoreToCome.Name = "tabMoreToCome"
        Me.tabMoreToCome.UseVisualStyleBackColor = True
        '
        'LinkLabelMail
        '
        resources.ApplyResources(Me.LinkLabelMail, "LinkLabelMail")
        Me.LinkLabelMail.Name = "LinkLabelMail"
        Me.LinkLabelMail.TabStop = True
        '
        'CultureManagerGeneralStats
        '
        Me.CultureManagerGeneralStats.ManagedControl = Me
        '
        'FormGeneralStats
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tabGeneralStats)
        Me.Name = "FormGeneralStats"
        Me.tabGeneralStats.ResumeLayout(False)
        Me.tabOdds.ResumeLayout(False)
        CType(Me.DataGridViewOdds, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabMoreToCome.ResumeLayout(False)
        Me.tabMoreToCome.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents tabGeneralStats As System.Windows.Forms.TabControl
    Private WithEvents tabOdds As System.Windows.Forms.TabPage
    Private WithEvents tabMoreToCome As System.Windows.Forms.TabPage
    Private WithEvents DataGridViewOdds As System.Windows.Forms.DataGridView
    Private WithEvents CultureManagerGeneralStats As Infralution.Localization.CultureManager
    Friend WithEvents LinkLabelMail As System.Windows.Forms.LinkLabel
End Class
End Namespace

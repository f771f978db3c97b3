Namespace Evaluator
Partial Class FormDeleteShowdown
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormDeleteShowdown))
        Me.MenuStripDeleteShowdown = New System.Windows.Forms.MenuStrip()
        Me.rootToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStripDeleteShowdown.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStripDeleteShowdown
        '
        Me.MenuStripDeleteShowdown.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.rootToolStripMenuItem})
        resources.ApplyResources(Me.MenuStripDeleteShowdown, "MenuStripDeleteShowdown")
        Me.MenuStripDeleteShowdown.Name = "MenuStripDeleteShowdown"
        '
        'rootToolStripMenuItem
        '
        Me.rootToolStripMenuItem.Name = "rootToolStripMenuItem"
        resources.ApplyResources(Me.rootToolStripMenuItem, "rootToolStripMenuItem")
        '
        'FormDeleteShowdown
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.MenuStripDeleteShowdown)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MainMenuStrip = Me.MenuStripDeleteShowdown
        Me.MaximizeBox = False
        Me.Name = "FormDeleteShowdown"
        Me.ShowInTaskbar = False
        Me.MenuStripDeleteShowdown.ResumeLayout(False)
        Me.MenuStripDeleteShowdown.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents MenuStripDeleteShowdown As System.Windows.Forms.MenuStrip
    Private WithEvents rootToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
End Namespace

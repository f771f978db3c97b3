Namespace Evaluator
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FormSaveShowdown
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormSaveShowdown))
        Me.MyMenuStrip = New System.Windows.Forms.MenuStrip()
        Me.rootToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.txtNameOfShowDownEN = New System.Windows.Forms.TextBox()
        Me.lblShowdownEN = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.lblShowdownDE = New System.Windows.Forms.Label()
        Me.txtNameOfShowDownDE = New System.Windows.Forms.TextBox()
        Me.MyMenuStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'MyMenuStrip
        '
        Me.MyMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.rootToolStripMenuItem})
        resources.ApplyResources(Me.MyMenuStrip, "MyMenuStrip")
        Me.MyMenuStrip.Name = "MyMenuStrip"
        '
        'rootToolStripMenuItem
        '
        Me.rootToolStripMenuItem.Name = "rootToolStripMenuItem"
        resources.ApplyResources(Me.rootToolStripMenuItem, "rootToolStripMenuItem")
        '
        'txtNameOfShowDownEN
        '
        Me.txtNameOfShowDownEN.ForeColor = System.Drawing.Color.Red
        resources.ApplyResources(Me.txtNameOfShowDownEN, "txtNameOfShowDownEN")
        Me.txtNameOfShowDownEN.Name = "txtNameOfShowDownEN"
        '
        'lblShowdownEN
        '
        resources.ApplyResources(Me.lblShowdownEN, "lblShowdownEN")
        Me.lblShowdownEN.Name = "lblShowdownEN"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnNext
        '
        resources.ApplyResources(Me.btnNext, "btnNext")
        Me.btnNext.Name = "btnNext"
        Me.btnNext.UseVisualStyleBackColor = True
        '
        'lblShowdownDE
        '
        resources.ApplyResources(Me.lblShowdownDE, "lblShowdownDE")
        Me.lblShowdownDE.Name = "lblShowdownDE"
        '
        'txtNameOfShowDownDE
        '
        Me.txtNameOfShowDownDE.ForeColor = System.Drawing.Color.Red
        resources.ApplyResources(Me.txtNameOfShowDownDE, "txtNameOfShowDownDE")
        Me.txtNameOfShowDownDE.Name = "txtNameOfShowDownDE"
        '
        'FormSaveShowdown
        '
        Me.AcceptButton = Me.btnNext
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.Controls.Add(Me.lblShowdownDE)
        Me.Controls.Add(Me.txtNameOfShowDownDE)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.lblShowdownEN)
        Me.Controls.Add(Me.txtNameOfShowDownEN)
        Me.Controls.Add(Me.MyMenuStrip)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "FormSaveShowdown"
        Me.ShowInTaskbar = False
        Me.MyMenuStrip.ResumeLayout(False)
        Me.MyMenuStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Private WithEvents MyMenuStrip As MenuStrip
    Private WithEvents rootToolStripMenuItem As ToolStripMenuItem
    Private WithEvents txtNameOfShowDownEN As TextBox
    Private WithEvents lblShowdownEN As Label
    Private WithEvents btnCancel As Button
    Private WithEvents btnNext As Button
    Private WithEvents lblShowdownDE As Label
    Private WithEvents txtNameOfShowDownDE As TextBox
End Class
End Namespace

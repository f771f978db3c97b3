Namespace Evaluator
Partial Class FormNameOfContainer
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

    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormNameOfContainer))
        Me.LblShowdownDE = New System.Windows.Forms.Label()
        Me.TxtNameOfShowDownDE = New System.Windows.Forms.TextBox()
        Me.BtnOK = New System.Windows.Forms.Button()
        Me.LblShowdownEN = New System.Windows.Forms.Label()
        Me.TxtNameOfShowDownEN = New System.Windows.Forms.TextBox()
        Me.BtnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'LblShowdownDE
        '
        resources.ApplyResources(Me.LblShowdownDE, "LblShowdownDE")
        Me.LblShowdownDE.Name = "LblShowdownDE"
        '
        'TxtNameOfShowDownDE
        '
        Me.TxtNameOfShowDownDE.ForeColor = System.Drawing.Color.Red
        resources.ApplyResources(Me.TxtNameOfShowDownDE, "TxtNameOfShowDownDE")
        Me.TxtNameOfShowDownDE.Name = "TxtNameOfShowDownDE"
        '
        'BtnOK
        '
        resources.ApplyResources(Me.BtnOK, "BtnOK")
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.UseVisualStyleBackColor = True
        '
        'LblShowdownEN
        '
        resources.ApplyResources(Me.LblShowdownEN, "LblShowdownEN")
        Me.LblShowdownEN.Name = "LblShowdownEN"
        '
        'TxtNameOfShowDownEN
        '
        Me.TxtNameOfShowDownEN.ForeColor = System.Drawing.Color.Red
        resources.ApplyResources(Me.TxtNameOfShowDownEN, "TxtNameOfShowDownEN")
        Me.TxtNameOfShowDownEN.Name = "TxtNameOfShowDownEN"
        '
        'BtnCancel
        '
        Me.BtnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.BtnCancel, "BtnCancel")
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.UseVisualStyleBackColor = True
        '
        'FormNameOfContainer
        '
        Me.AcceptButton = Me.BtnOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.BtnCancel
        Me.Controls.Add(Me.LblShowdownDE)
        Me.Controls.Add(Me.TxtNameOfShowDownDE)
        Me.Controls.Add(Me.BtnOK)
        Me.Controls.Add(Me.BtnCancel)
        Me.Controls.Add(Me.LblShowdownEN)
        Me.Controls.Add(Me.TxtNameOfShowDownEN)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "FormNameOfContainer"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents LblShowdownDE As System.Windows.Forms.Label
    Private WithEvents TxtNameOfShowDownDE As System.Windows.Forms.TextBox
    Private WithEvents BtnOK As System.Windows.Forms.Button
    Private WithEvents LblShowdownEN As System.Windows.Forms.Label
    Private WithEvents TxtNameOfShowDownEN As System.Windows.Forms.TextBox
    Private WithEvents BtnCancel As System.Windows.Forms.Button
End Class
End Namespace

Namespace Gameplay.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class FormOfflineTable
    Inherits Forms.FormTable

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
        Me.CultureManagerOfflineTable = New Infralution.Localization.CultureManager(Me.components)
        Me.SuspendLayout()
        '
        'CultureManagerOfflineTable
        '
        Me.CultureManagerOfflineTable.ManagedControl = Me
        Me.CultureManagerOfflineTable.ExcludeProperties.Add("Visible") ' Careful with visible!
        Me.CultureManagerOfflineTable.ExcludeProperties.Add("Enabled")
        '
        'FormOfflineTable
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(1026, 738)
        Me.Name = "FormOfflineTable"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Private WithEvents CultureManagerOfflineTable As Infralution.Localization.CultureManager
End Class
End Namespace

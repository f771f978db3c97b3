Namespace Gameplay.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormServerTable
    Inherits FormOnlineTable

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
        CultureManagerServerTable = New Global.Infralution.Localization.CultureManager(Me.components)
        Me.SuspendLayout()
        '
        'CultureManagerServerTable
        '
        Me.CultureManagerServerTable.ManagedControl = Me
        'do not translate the custom events
        Me.CultureManagerServerTable.ExcludeProperties.Add("Visible")
        Me.CultureManagerServerTable.ExcludeProperties.Add("Enabled")
        '
        'FormTable
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(1026, 738)
        Me.Name = "FormServerTable"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents CultureManagerServerTable As Global.Infralution.Localization.CultureManager

End Class
End Namespace

Namespace Gameplay.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormOnlineTable
    Inherits Meltania.Gameplay.Forms.FormTable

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
        components = New System.ComponentModel.Container()
        Me.SuspendLayout()
        '
        'FormTable
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(1026, 738)
        Me.Name = "FormOnlineTable"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Private WithEvents _prgCountdown0 As ProgressBar
    Private WithEvents _prgCountdown1 As ProgressBar
    Private WithEvents _prgCountdown9 As ProgressBar
    Private WithEvents _prgCountdown2 As ProgressBar
    Private WithEvents _prgCountdown7 As ProgressBar
    Private WithEvents _prgCountdown8 As ProgressBar
    Private WithEvents _prgCountdown6 As ProgressBar
    Private WithEvents _prgCountdown5 As ProgressBar
    Private WithEvents _prgCountdown4 As ProgressBar
    Private WithEvents _prgCountdown3 As ProgressBar

    Private WithEvents _tableLayoutPanelChat As TableLayoutPanel
    Private WithEvents _txtChatbox As TextBox
    Protected WithEvents TxtChatMessage As TextBox


End Class
End Namespace

Namespace Gameplay.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormDebugWindow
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormDebugWindow))
        Me.TableLayoutPanelAll = New System.Windows.Forms.TableLayoutPanel()
        Me.TxtDebug = New System.Windows.Forms.RichTextBox()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.btnClipboard = New System.Windows.Forms.Button()
        Me.CultureManagerDebugWindow = New Infralution.Localization.CultureManager(Me.components)
        Me.TableLayoutPanelAll.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanelAll
        '
        resources.ApplyResources(Me.TableLayoutPanelAll, "TableLayoutPanelAll")
        Me.TableLayoutPanelAll.Controls.Add(Me.TxtDebug, 0, 0)
        Me.TableLayoutPanelAll.Controls.Add(Me.OK_Button, 2, 1)
        Me.TableLayoutPanelAll.Controls.Add(Me.btnClipboard, 1, 1)
        Me.TableLayoutPanelAll.Name = "TableLayoutPanelAll"
        '
        'TxtDebug
        '
        Me.TxtDebug.BackColor = System.Drawing.SystemColors.Window
        Me.TableLayoutPanelAll.SetColumnSpan(Me.TxtDebug, 3)
        resources.ApplyResources(Me.TxtDebug, "TxtDebug")
        Me.TxtDebug.Name = "TxtDebug"
        Me.TxtDebug.ReadOnly = True
        '
        'OK_Button
        '
        resources.ApplyResources(Me.OK_Button, "OK_Button")
        Me.OK_Button.Name = "OK_Button"
        '
        'btnClipboard
        '
        resources.ApplyResources(Me.btnClipboard, "btnClipboard")
        Me.btnClipboard.Name = "btnClipboard"
        Me.btnClipboard.UseVisualStyleBackColor = True
        '
        'CultureManagerDebugWindow
        '
        Me.CultureManagerDebugWindow.ManagedControl = Me
        '
        'FormDebugWindow
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TableLayoutPanelAll)
        Me.Name = "FormDebugWindow"
        Me.TableLayoutPanelAll.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents TableLayoutPanelAll As TableLayoutPanel
    Private WithEvents TxtDebug As RichTextBox
    Private WithEvents OK_Button As Button
    Private WithEvents btnClipboard As Button
    Private WithEvents CultureManagerDebugWindow As Infralution.Localization.CultureManager
End Class
End Namespace

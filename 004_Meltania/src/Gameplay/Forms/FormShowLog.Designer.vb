Namespace Gameplay.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormShowLog
    Inherits System.Windows.Forms.Form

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormShowLog))
        Me.LogWindow = New System.Windows.Forms.RichTextBox()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.btnClipboard = New System.Windows.Forms.Button()
        Me.TableLayoutPanelAll = New System.Windows.Forms.TableLayoutPanel()
        Me.CultureManagerFormShowLog = New Infralution.Localization.CultureManager(Me.components)
        Me.TableLayoutPanelAll.SuspendLayout()
        Me.SuspendLayout()
        '
        'LogWindow
        '
        resources.ApplyResources(Me.LogWindow, "LogWindow")
        Me.LogWindow.BackColor = System.Drawing.SystemColors.Window
        Me.TableLayoutPanelAll.SetColumnSpan(Me.LogWindow, 3)
        Me.LogWindow.Name = "LogWindow"
        Me.LogWindow.ReadOnly = True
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
        'TableLayoutPanelAll
        '
        resources.ApplyResources(Me.TableLayoutPanelAll, "TableLayoutPanelAll")
        Me.TableLayoutPanelAll.Controls.Add(Me.LogWindow, 0, 0)
        Me.TableLayoutPanelAll.Controls.Add(Me.OK_Button, 2, 1)
        Me.TableLayoutPanelAll.Controls.Add(Me.btnClipboard, 1, 1)
        Me.TableLayoutPanelAll.Name = "TableLayoutPanelAll"
        '
        'CultureManagerFormShowLog
        '
        Me.CultureManagerFormShowLog.ExcludeProperties.Add("LogWindow.Text")
        Me.CultureManagerFormShowLog.ManagedControl = Me
        '
        'FormShowLog
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TableLayoutPanelAll)
        Me.Name = "FormShowLog"
        Me.TableLayoutPanelAll.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Private WithEvents LogWindow As System.Windows.Forms.RichTextBox
    Private WithEvents OK_Button As System.Windows.Forms.Button
    Private WithEvents btnClipboard As System.Windows.Forms.Button
    Private WithEvents TableLayoutPanelAll As System.Windows.Forms.TableLayoutPanel
    Private WithEvents CultureManagerFormShowLog As Infralution.Localization.CultureManager
End Class
End Namespace

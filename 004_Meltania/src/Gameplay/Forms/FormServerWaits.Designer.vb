Namespace Gameplay.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormServerWaits
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If components IsNot Nothing Then
                    components.Dispose()
                End If
                If _waitHandle IsNot Nothing Then
                    _waitHandle.Dispose()
                End If
                If _servSock IsNot Nothing Then
                    _servSock.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormServerWaits))
        Me.txtLog = New System.Windows.Forms.TextBox()
        Me.BkWkWaitForPlayers = New System.ComponentModel.BackgroundWorker()
        Me.txtConnectedPlayers = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanelServerWaits = New System.Windows.Forms.TableLayoutPanel()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.lblConnectedPlayers = New System.Windows.Forms.Label()
        Me.lblLog = New System.Windows.Forms.Label()
        Me.lblLocalHost = New System.Windows.Forms.Label()
        Me.TableLayoutPanelServerWaits.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtLog
        '
        Me.txtLog.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanelServerWaits.SetColumnSpan(Me.txtLog, 2)
        resources.ApplyResources(Me.txtLog, "txtLog")
        Me.txtLog.Name = "txtLog"
        Me.txtLog.ReadOnly = True
        '
        'BkWkWaitForPlayers
        '
        Me.BkWkWaitForPlayers.WorkerReportsProgress = True
        Me.BkWkWaitForPlayers.WorkerSupportsCancellation = True
        '
        'txtConnectedPlayers
        '
        Me.txtConnectedPlayers.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanelServerWaits.SetColumnSpan(Me.txtConnectedPlayers, 2)
        resources.ApplyResources(Me.txtConnectedPlayers, "txtConnectedPlayers")
        Me.txtConnectedPlayers.Name = "txtConnectedPlayers"
        Me.txtConnectedPlayers.ReadOnly = True
        '
        'TableLayoutPanelServerWaits
        '
        resources.ApplyResources(Me.TableLayoutPanelServerWaits, "TableLayoutPanelServerWaits")
        Me.TableLayoutPanelServerWaits.Controls.Add(Me.btnCancel, 1, 5)
        Me.TableLayoutPanelServerWaits.Controls.Add(Me.txtLog, 0, 4)
        Me.TableLayoutPanelServerWaits.Controls.Add(Me.txtConnectedPlayers, 0, 2)
        Me.TableLayoutPanelServerWaits.Controls.Add(Me.lblConnectedPlayers, 0, 1)
        Me.TableLayoutPanelServerWaits.Controls.Add(Me.lblLog, 0, 3)
        Me.TableLayoutPanelServerWaits.Controls.Add(Me.lblLocalHost, 0, 0)
        Me.TableLayoutPanelServerWaits.Name = "TableLayoutPanelServerWaits"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'lblConnectedPlayers
        '
        resources.ApplyResources(Me.lblConnectedPlayers, "lblConnectedPlayers")
        Me.lblConnectedPlayers.Name = "lblConnectedPlayers"
        '
        'lblLog
        '
        resources.ApplyResources(Me.lblLog, "lblLog")
        Me.lblLog.Name = "lblLog"
        '
        'lblLocalHost
        '
        resources.ApplyResources(Me.lblLocalHost, "lblLocalHost")
        Me.lblLocalHost.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TableLayoutPanelServerWaits.SetColumnSpan(Me.lblLocalHost, 2)
        Me.lblLocalHost.Name = "lblLocalHost"
        '
        'FormServerWaits
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.Controls.Add(Me.TableLayoutPanelServerWaits)
        Me.Name = "FormServerWaits"
        Me.TableLayoutPanelServerWaits.ResumeLayout(False)
        Me.TableLayoutPanelServerWaits.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents BkWkWaitForPlayers As System.ComponentModel.BackgroundWorker
    Private WithEvents txtLog As System.Windows.Forms.TextBox
    Private WithEvents txtConnectedPlayers As System.Windows.Forms.TextBox
    Private WithEvents btnCancel As System.Windows.Forms.Button
    Private WithEvents lblConnectedPlayers As System.Windows.Forms.Label
    Private WithEvents lblLog As System.Windows.Forms.Label
    Private WithEvents TableLayoutPanelServerWaits As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblLocalHost As System.Windows.Forms.Label
End Class
End Namespace

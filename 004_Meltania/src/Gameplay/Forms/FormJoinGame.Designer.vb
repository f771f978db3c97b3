Namespace Gameplay.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormJoinGame
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormJoinGame))
        Me.TxtIPAdress = New System.Windows.Forms.TextBox()
        Me.TxtPort = New System.Windows.Forms.TextBox()
        Me.LblIPAdress = New System.Windows.Forms.Label()
        Me.LblPort = New System.Windows.Forms.Label()
        Me.BtnConnect = New System.Windows.Forms.Button()
        Me.LblLog = New System.Windows.Forms.Label()
        Me.LblEnterName = New System.Windows.Forms.Label()
        Me.MyErrorProviderJoin = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.PanJoinGame = New System.Windows.Forms.TableLayoutPanel()
        Me.TxtLog = New System.Windows.Forms.TextBox()
        Me.BtnDisconnect = New System.Windows.Forms.Button()
        Me.GrpConnect = New System.Windows.Forms.GroupBox()
        Me.ChkAI = New System.Windows.Forms.CheckBox()
        Me.TxtAiInfo = New System.Windows.Forms.Label()
        Me.BtnBrowse = New System.Windows.Forms.Button()
        Me.TxtNameOfPlayer = New System.Windows.Forms.TextBox()
        CType(Me.MyErrorProviderJoin, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanJoinGame.SuspendLayout()
        Me.GrpConnect.SuspendLayout()
        Me.SuspendLayout()
        '
        'TxtIPAdress
        '
        resources.ApplyResources(Me.TxtIPAdress, "TxtIPAdress")
        Me.MyErrorProviderJoin.SetError(Me.TxtIPAdress, resources.GetString("TxtIPAdress.Error"))
        Me.MyErrorProviderJoin.SetIconAlignment(Me.TxtIPAdress, CType(resources.GetObject("TxtIPAdress.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.MyErrorProviderJoin.SetIconPadding(Me.TxtIPAdress, CType(resources.GetObject("TxtIPAdress.IconPadding"), Integer))
        Me.TxtIPAdress.Name = "TxtIPAdress"
        '
        'TxtPort
        '
        resources.ApplyResources(Me.TxtPort, "TxtPort")
        Me.MyErrorProviderJoin.SetError(Me.TxtPort, resources.GetString("TxtPort.Error"))
        Me.MyErrorProviderJoin.SetIconAlignment(Me.TxtPort, CType(resources.GetObject("TxtPort.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.MyErrorProviderJoin.SetIconPadding(Me.TxtPort, CType(resources.GetObject("TxtPort.IconPadding"), Integer))
        Me.TxtPort.Name = "TxtPort"
        '
        'LblIPAdress
        '
        resources.ApplyResources(Me.LblIPAdress, "LblIPAdress")
        Me.MyErrorProviderJoin.SetError(Me.LblIPAdress, resources.GetString("LblIPAdress.Error"))
        Me.MyErrorProviderJoin.SetIconAlignment(Me.LblIPAdress, CType(resources.GetObject("LblIPAdress.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.MyErrorProviderJoin.SetIconPadding(Me.LblIPAdress, CType(resources.GetObject("LblIPAdress.IconPadding"), Integer))
        Me.LblIPAdress.Name = "LblIPAdress"
        '
        'LblPort
        '
        resources.ApplyResources(Me.LblPort, "LblPort")
        Me.MyErrorProviderJoin.SetError(Me.LblPort, resources.GetString("LblPort.Error"))
        Me.MyErrorProviderJoin.SetIconAlignment(Me.LblPort, CType(resources.GetObject("LblPort.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.MyErrorProviderJoin.SetIconPadding(Me.LblPort, CType(resources.GetObject("LblPort.IconPadding"), Integer))
        Me.LblPort.Name = "LblPort"
        '
        'BtnConnect
        '
        resources.ApplyResources(Me.BtnConnect, "BtnConnect")
        Me.MyErrorProviderJoin.SetError(Me.BtnConnect, resources.GetString("BtnConnect.Error"))
        Me.MyErrorProviderJoin.SetIconAlignment(Me.BtnConnect, CType(resources.GetObject("BtnConnect.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.MyErrorProviderJoin.SetIconPadding(Me.BtnConnect, CType(resources.GetObject("BtnConnect.IconPadding"), Integer))
        Me.BtnConnect.Name = "BtnConnect"
        Me.BtnConnect.UseVisualStyleBackColor = True
        '
        'LblLog
        '
        resources.ApplyResources(Me.LblLog, "LblLog")
        Me.MyErrorProviderJoin.SetError(Me.LblLog, resources.GetString("LblLog.Error"))
        Me.MyErrorProviderJoin.SetIconAlignment(Me.LblLog, CType(resources.GetObject("LblLog.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.MyErrorProviderJoin.SetIconPadding(Me.LblLog, CType(resources.GetObject("LblLog.IconPadding"), Integer))
        Me.LblLog.Name = "LblLog"
        '
        'LblEnterName
        '
        resources.ApplyResources(Me.LblEnterName, "LblEnterName")
        Me.MyErrorProviderJoin.SetError(Me.LblEnterName, resources.GetString("LblEnterName.Error"))
        Me.MyErrorProviderJoin.SetIconAlignment(Me.LblEnterName, CType(resources.GetObject("LblEnterName.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.MyErrorProviderJoin.SetIconPadding(Me.LblEnterName, CType(resources.GetObject("LblEnterName.IconPadding"), Integer))
        Me.LblEnterName.Name = "LblEnterName"
        '
        'MyErrorProviderJoin
        '
        Me.MyErrorProviderJoin.BlinkStyle = System.Windows.Forms.ErrorBlinkStyle.NeverBlink
        Me.MyErrorProviderJoin.ContainerControl = Me
        resources.ApplyResources(Me.MyErrorProviderJoin, "MyErrorProviderJoin")
        '
        'PanJoinGame
        '
        resources.ApplyResources(Me.PanJoinGame, "PanJoinGame")
        Me.PanJoinGame.Controls.Add(Me.LblLog, 0, 4)
        Me.PanJoinGame.Controls.Add(Me.LblIPAdress, 0, 1)
        Me.PanJoinGame.Controls.Add(Me.TxtIPAdress, 0, 2)
        Me.PanJoinGame.Controls.Add(Me.LblPort, 1, 1)
        Me.PanJoinGame.Controls.Add(Me.TxtPort, 1, 2)
        Me.PanJoinGame.Controls.Add(Me.BtnConnect, 1, 3)
        Me.PanJoinGame.Controls.Add(Me.TxtLog, 0, 5)
        Me.PanJoinGame.Controls.Add(Me.BtnDisconnect, 1, 4)
        Me.PanJoinGame.Controls.Add(Me.GrpConnect, 0, 0)
        Me.MyErrorProviderJoin.SetError(Me.PanJoinGame, resources.GetString("PanJoinGame.Error"))
        Me.MyErrorProviderJoin.SetIconAlignment(Me.PanJoinGame, CType(resources.GetObject("PanJoinGame.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.MyErrorProviderJoin.SetIconPadding(Me.PanJoinGame, CType(resources.GetObject("PanJoinGame.IconPadding"), Integer))
        Me.PanJoinGame.Name = "PanJoinGame"
        '
        'TxtLog
        '
        resources.ApplyResources(Me.TxtLog, "TxtLog")
        Me.TxtLog.BackColor = System.Drawing.Color.White
        Me.PanJoinGame.SetColumnSpan(Me.TxtLog, 2)
        Me.MyErrorProviderJoin.SetError(Me.TxtLog, resources.GetString("TxtLog.Error"))
        Me.MyErrorProviderJoin.SetIconAlignment(Me.TxtLog, CType(resources.GetObject("TxtLog.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.MyErrorProviderJoin.SetIconPadding(Me.TxtLog, CType(resources.GetObject("TxtLog.IconPadding"), Integer))
        Me.TxtLog.Name = "TxtLog"
        Me.TxtLog.ReadOnly = True
        '
        'BtnDisconnect
        '
        resources.ApplyResources(Me.BtnDisconnect, "BtnDisconnect")
        Me.MyErrorProviderJoin.SetError(Me.BtnDisconnect, resources.GetString("BtnDisconnect.Error"))
        Me.MyErrorProviderJoin.SetIconAlignment(Me.BtnDisconnect, CType(resources.GetObject("BtnDisconnect.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.MyErrorProviderJoin.SetIconPadding(Me.BtnDisconnect, CType(resources.GetObject("BtnDisconnect.IconPadding"), Integer))
        Me.BtnDisconnect.Name = "BtnDisconnect"
        Me.BtnDisconnect.UseVisualStyleBackColor = True
        '
        'GrpConnect
        '
        resources.ApplyResources(Me.GrpConnect, "GrpConnect")
        Me.PanJoinGame.SetColumnSpan(Me.GrpConnect, 2)
        Me.GrpConnect.Controls.Add(Me.ChkAI)
        Me.GrpConnect.Controls.Add(Me.TxtAiInfo)
        Me.GrpConnect.Controls.Add(Me.BtnBrowse)
        Me.GrpConnect.Controls.Add(Me.TxtNameOfPlayer)
        Me.GrpConnect.Controls.Add(Me.LblEnterName)
        Me.MyErrorProviderJoin.SetError(Me.GrpConnect, resources.GetString("GrpConnect.Error"))
        Me.MyErrorProviderJoin.SetIconAlignment(Me.GrpConnect, CType(resources.GetObject("GrpConnect.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.MyErrorProviderJoin.SetIconPadding(Me.GrpConnect, CType(resources.GetObject("GrpConnect.IconPadding"), Integer))
        Me.GrpConnect.Name = "GrpConnect"
        Me.GrpConnect.TabStop = False
        '
        'ChkAI
        '
        resources.ApplyResources(Me.ChkAI, "ChkAI")
        Me.MyErrorProviderJoin.SetError(Me.ChkAI, resources.GetString("ChkAI.Error"))
        Me.MyErrorProviderJoin.SetIconAlignment(Me.ChkAI, CType(resources.GetObject("ChkAI.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.MyErrorProviderJoin.SetIconPadding(Me.ChkAI, CType(resources.GetObject("ChkAI.IconPadding"), Integer))
        Me.ChkAI.Name = "ChkAI"
        Me.ChkAI.UseVisualStyleBackColor = True
        '
        'TxtAiInfo
        '
        resources.ApplyResources(Me.TxtAiInfo, "TxtAiInfo")
        Me.MyErrorProviderJoin.SetError(Me.TxtAiInfo, resources.GetString("TxtAiInfo.Error"))
        Me.TxtAiInfo.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.MyErrorProviderJoin.SetIconAlignment(Me.TxtAiInfo, CType(resources.GetObject("TxtAiInfo.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.MyErrorProviderJoin.SetIconPadding(Me.TxtAiInfo, CType(resources.GetObject("TxtAiInfo.IconPadding"), Integer))
        Me.TxtAiInfo.Name = "TxtAiInfo"
        '
        'BtnBrowse
        '
        resources.ApplyResources(Me.BtnBrowse, "BtnBrowse")
        Me.MyErrorProviderJoin.SetError(Me.BtnBrowse, resources.GetString("BtnBrowse.Error"))
        Me.MyErrorProviderJoin.SetIconAlignment(Me.BtnBrowse, CType(resources.GetObject("BtnBrowse.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.MyErrorProviderJoin.SetIconPadding(Me.BtnBrowse, CType(resources.GetObject("BtnBrowse.IconPadding"), Integer))
        Me.BtnBrowse.Name = "BtnBrowse"
        Me.BtnBrowse.UseVisualStyleBackColor = True
        '
        'TxtNameOfPlayer
        '
        resources.ApplyResources(Me.TxtNameOfPlayer, "TxtNameOfPlayer")
        Me.MyErrorProviderJoin.SetError(Me.TxtNameOfPlayer, resources.GetString("TxtNameOfPlayer.Error"))
        Me.MyErrorProviderJoin.SetIconAlignment(Me.TxtNameOfPlayer, CType(resources.GetObject("TxtNameOfPlayer.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.MyErrorProviderJoin.SetIconPadding(Me.TxtNameOfPlayer, CType(resources.GetObject("TxtNameOfPlayer.IconPadding"), Integer))
        Me.TxtNameOfPlayer.Name = "TxtNameOfPlayer"
        '
        'FormJoinGame
        '
        Me.AcceptButton = Me.BtnConnect
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.PanJoinGame)
        Me.Name = "FormJoinGame"
        CType(Me.MyErrorProviderJoin, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanJoinGame.ResumeLayout(False)
        Me.PanJoinGame.PerformLayout()
        Me.GrpConnect.ResumeLayout(False)
        Me.GrpConnect.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents TxtIPAdress As System.Windows.Forms.TextBox
    Private WithEvents TxtPort As System.Windows.Forms.TextBox
    Private WithEvents LblIPAdress As System.Windows.Forms.Label
    Private WithEvents LblPort As System.Windows.Forms.Label
    Private WithEvents BtnConnect As System.Windows.Forms.Button
    Private WithEvents LblLog As System.Windows.Forms.Label
    Private WithEvents LblEnterName As System.Windows.Forms.Label
    Friend WithEvents MyErrorProviderJoin As System.Windows.Forms.ErrorProvider
    Friend WithEvents PanJoinGame As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TxtLog As System.Windows.Forms.TextBox
    Friend WithEvents BtnDisconnect As System.Windows.Forms.Button
    Friend WithEvents GrpConnect As System.Windows.Forms.GroupBox
    Friend WithEvents BtnBrowse As System.Windows.Forms.Button
    Private WithEvents TxtNameOfPlayer As System.Windows.Forms.TextBox
    Friend WithEvents TxtAiInfo As System.Windows.Forms.Label
    Friend WithEvents ChkAI As System.Windows.Forms.CheckBox

End Class
End Namespace

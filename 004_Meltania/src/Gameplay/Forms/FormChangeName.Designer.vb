Namespace Gameplay.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormChangeName
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormChangeName))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.BtnOK = New System.Windows.Forms.Button()
        Me.BtnCancel = New System.Windows.Forms.Button()
        Me.TxtChangeName = New System.Windows.Forms.TextBox()
        Me.LblChangeName = New System.Windows.Forms.Label()
        Me.NameErrorProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.NameErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.BtnOK, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.BtnCancel, 1, 0)
        Me.NameErrorProvider.SetError(Me.TableLayoutPanel1, resources.GetString("TableLayoutPanel1.Error"))
        Me.NameErrorProvider.SetIconAlignment(Me.TableLayoutPanel1, CType(resources.GetObject("TableLayoutPanel1.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.NameErrorProvider.SetIconPadding(Me.TableLayoutPanel1, CType(resources.GetObject("TableLayoutPanel1.IconPadding"), Integer))
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'BtnOK
        '
        resources.ApplyResources(Me.BtnOK, "BtnOK")
        Me.NameErrorProvider.SetError(Me.BtnOK, resources.GetString("BtnOK.Error"))
        Me.NameErrorProvider.SetIconAlignment(Me.BtnOK, CType(resources.GetObject("BtnOK.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.NameErrorProvider.SetIconPadding(Me.BtnOK, CType(resources.GetObject("BtnOK.IconPadding"), Integer))
        Me.BtnOK.Name = "BtnOK"
        '
        'BtnCancel
        '
        resources.ApplyResources(Me.BtnCancel, "BtnCancel")
        Me.BtnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.NameErrorProvider.SetError(Me.BtnCancel, resources.GetString("BtnCancel.Error"))
        Me.NameErrorProvider.SetIconAlignment(Me.BtnCancel, CType(resources.GetObject("BtnCancel.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.NameErrorProvider.SetIconPadding(Me.BtnCancel, CType(resources.GetObject("BtnCancel.IconPadding"), Integer))
        Me.BtnCancel.Name = "BtnCancel"
        '
        'TxtChangeName
        '
        resources.ApplyResources(Me.TxtChangeName, "TxtChangeName")
        Me.NameErrorProvider.SetError(Me.TxtChangeName, resources.GetString("TxtChangeName.Error"))
        Me.NameErrorProvider.SetIconAlignment(Me.TxtChangeName, CType(resources.GetObject("TxtChangeName.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.NameErrorProvider.SetIconPadding(Me.TxtChangeName, CType(resources.GetObject("TxtChangeName.IconPadding"), Integer))
        Me.TxtChangeName.Name = "TxtChangeName"
        '
        'LblChangeName
        '
        resources.ApplyResources(Me.LblChangeName, "LblChangeName")
        Me.NameErrorProvider.SetError(Me.LblChangeName, resources.GetString("LblChangeName.Error"))
        Me.NameErrorProvider.SetIconAlignment(Me.LblChangeName, CType(resources.GetObject("LblChangeName.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.NameErrorProvider.SetIconPadding(Me.LblChangeName, CType(resources.GetObject("LblChangeName.IconPadding"), Integer))
        Me.LblChangeName.Name = "LblChangeName"
        '
        'NameErrorProvider
        '
        Me.NameErrorProvider.BlinkStyle = System.Windows.Forms.ErrorBlinkStyle.NeverBlink
        Me.NameErrorProvider.ContainerControl = Me
        resources.ApplyResources(Me.NameErrorProvider, "NameErrorProvider")
        '
        'FormChangeName
        '
        Me.AcceptButton = Me.BtnOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CancelButton = Me.BtnCancel
        Me.Controls.Add(Me.LblChangeName)
        Me.Controls.Add(Me.TxtChangeName)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormChangeName"
        Me.ShowInTaskbar = False
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.NameErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Private WithEvents BtnOK As System.Windows.Forms.Button
    Private WithEvents BtnCancel As System.Windows.Forms.Button
    Private WithEvents TxtChangeName As System.Windows.Forms.TextBox
    Private WithEvents LblChangeName As System.Windows.Forms.Label
    Private WithEvents NameErrorProvider As System.Windows.Forms.ErrorProvider
End Class
End Namespace

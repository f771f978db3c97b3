Namespace Evaluator
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormDeadCards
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormDeadCards))
        Me.GrpDeads = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanelDeadCards = New System.Windows.Forms.TableLayoutPanel()
        Me.PctDead4 = New System.Windows.Forms.PictureBox()
        Me.PctDead5 = New System.Windows.Forms.PictureBox()
        Me.PctDead3 = New System.Windows.Forms.PictureBox()
        Me.PctDead6 = New System.Windows.Forms.PictureBox()
        Me.PctDead2 = New System.Windows.Forms.PictureBox()
        Me.PctDead7 = New System.Windows.Forms.PictureBox()
        Me.PctDead1 = New System.Windows.Forms.PictureBox()
        Me.PctDead8 = New System.Windows.Forms.PictureBox()
        Me.PctDead0 = New System.Windows.Forms.PictureBox()
        Me.PctDead9 = New System.Windows.Forms.PictureBox()
        Me.BtnClearAll = New System.Windows.Forms.Button()
        Me.BtnOK = New System.Windows.Forms.Button()
        Me.BtnCancel = New System.Windows.Forms.Button()
        Me.CultureManagerDeadCardsForm = New Infralution.Localization.CultureManager(Me.components)
        Me.GrpDeads.SuspendLayout()
        Me.TableLayoutPanelDeadCards.SuspendLayout()
        CType(Me.PctDead4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PctDead5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PctDead3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PctDead6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PctDead2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PctDead7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PctDead1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PctDead8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PctDead0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PctDead9, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GrpDeads
        '
        resources.ApplyResources(Me.GrpDeads, "GrpDeads")
        Me.GrpDeads.Controls.Add(Me.TableLayoutPanelDeadCards)
        Me.GrpDeads.ForeColor = System.Drawing.Color.Black
        Me.GrpDeads.Name = "GrpDeads"
        Me.GrpDeads.TabStop = False
        '
        'TableLayoutPanelDeadCards
        '
        resources.ApplyResources(Me.TableLayoutPanelDeadCards, "TableLayoutPanelDeadCards")
        Me.TableLayoutPanelDeadCards.Controls.Add(Me.PctDead4, 4, 0)
        Me.TableLayoutPanelDeadCards.Controls.Add(Me.PctDead5, 0, 1)
        Me.TableLayoutPanelDeadCards.Controls.Add(Me.PctDead3, 3, 0)
        Me.TableLayoutPanelDeadCards.Controls.Add(Me.PctDead6, 1, 1)
        Me.TableLayoutPanelDeadCards.Controls.Add(Me.PctDead2, 2, 0)
        Me.TableLayoutPanelDeadCards.Controls.Add(Me.PctDead7, 2, 1)
        Me.TableLayoutPanelDeadCards.Controls.Add(Me.PctDead1, 1, 0)
        Me.TableLayoutPanelDeadCards.Controls.Add(Me.PctDead8, 3, 1)
        Me.TableLayoutPanelDeadCards.Controls.Add(Me.PctDead0, 0, 0)
        Me.TableLayoutPanelDeadCards.Controls.Add(Me.PctDead9, 4, 1)
        Me.TableLayoutPanelDeadCards.Controls.Add(Me.BtnClearAll, 4, 2)
        Me.TableLayoutPanelDeadCards.Name = "TableLayoutPanelDeadCards"
        '
        'PctDead4
        '
        resources.ApplyResources(Me.PctDead4, "PctDead4")
        Me.PctDead4.Name = "PctDead4"
        Me.PctDead4.TabStop = False
        '
        'PctDead5
        '
        resources.ApplyResources(Me.PctDead5, "PctDead5")
        Me.PctDead5.Name = "PctDead5"
        Me.PctDead5.TabStop = False
        '
        'PctDead3
        '
        resources.ApplyResources(Me.PctDead3, "PctDead3")
        Me.PctDead3.Name = "PctDead3"
        Me.PctDead3.TabStop = False
        '
        'PctDead6
        '
        resources.ApplyResources(Me.PctDead6, "PctDead6")
        Me.PctDead6.Name = "PctDead6"
        Me.PctDead6.TabStop = False
        '
        'PctDead2
        '
        resources.ApplyResources(Me.PctDead2, "PctDead2")
        Me.PctDead2.Name = "PctDead2"
        Me.PctDead2.TabStop = False
        '
        'PctDead7
        '
        resources.ApplyResources(Me.PctDead7, "PctDead7")
        Me.PctDead7.Name = "PctDead7"
        Me.PctDead7.TabStop = False
        '
        'PctDead1
        '
        resources.ApplyResources(Me.PctDead1, "PctDead1")
        Me.PctDead1.Name = "PctDead1"
        Me.PctDead1.TabStop = False
        '
        'PctDead8
        '
        resources.ApplyResources(Me.PctDead8, "PctDead8")
        Me.PctDead8.Name = "PctDead8"
        Me.PctDead8.TabStop = False
        '
        'PctDead0
        '
        resources.ApplyResources(Me.PctDead0, "PctDead0")
        Me.PctDead0.Name = "PctDead0"
        Me.PctDead0.TabStop = False
        '
        'PctDead9
        '
        resources.ApplyResources(Me.PctDead9, "PctDead9")
        Me.PctDead9.Name = "PctDead9"
        Me.PctDead9.TabStop = False
        '
        'BtnClearAll
        '
        resources.ApplyResources(Me.BtnClearAll, "BtnClearAll")
        Me.BtnClearAll.BackColor = System.Drawing.SystemColors.Control
        Me.BtnClearAll.ForeColor = System.Drawing.Color.Black
        Me.BtnClearAll.Name = "BtnClearAll"
        Me.BtnClearAll.UseVisualStyleBackColor = False
        '
        'BtnOK
        '
        resources.ApplyResources(Me.BtnOK, "BtnOK")
        Me.BtnOK.BackColor = System.Drawing.SystemColors.Control
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.UseVisualStyleBackColor = False
        '
        'BtnCancel
        '
        resources.ApplyResources(Me.BtnCancel, "BtnCancel")
        Me.BtnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.UseVisualStyleBackColor = False
        '
        'CultureManagerDeadCardsForm
        '
        Me.CultureManagerDeadCardsForm.ManagedControl = Me
        '
        'FormDeadCards
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.BtnCancel)
        Me.Controls.Add(Me.BtnOK)
        Me.Controls.Add(Me.GrpDeads)
        Me.DoubleBuffered = True
        Me.Name = "FormDeadCards"
        Me.GrpDeads.ResumeLayout(False)
        Me.TableLayoutPanelDeadCards.ResumeLayout(False)
        CType(Me.PctDead4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PctDead5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PctDead3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PctDead6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PctDead2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PctDead7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PctDead1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PctDead8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PctDead0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PctDead9, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents GrpDeads As System.Windows.Forms.GroupBox
    Private WithEvents PctDead9 As System.Windows.Forms.PictureBox
    Private WithEvents PctDead8 As System.Windows.Forms.PictureBox
    Private WithEvents PctDead7 As System.Windows.Forms.PictureBox
    Private WithEvents PctDead6 As System.Windows.Forms.PictureBox
    Private WithEvents PctDead5 As System.Windows.Forms.PictureBox
    Private WithEvents PctDead4 As System.Windows.Forms.PictureBox
    Private WithEvents PctDead3 As System.Windows.Forms.PictureBox
    Private WithEvents PctDead2 As System.Windows.Forms.PictureBox
    Private WithEvents PctDead1 As System.Windows.Forms.PictureBox
    Private WithEvents PctDead0 As System.Windows.Forms.PictureBox
    Private WithEvents BtnOK As System.Windows.Forms.Button
    Private WithEvents BtnClearAll As System.Windows.Forms.Button
    Private WithEvents BtnCancel As System.Windows.Forms.Button
    Private WithEvents TableLayoutPanelDeadCards As System.Windows.Forms.TableLayoutPanel
    Private WithEvents CultureManagerDeadCardsForm As Infralution.Localization.CultureManager
End Class
End Namespace

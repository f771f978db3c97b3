Namespace Evaluator
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FromChooseCard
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FromChooseCard))
        Me.TableLayoutPanelAll = New System.Windows.Forms.TableLayoutPanel()
        Me.GrpSuit = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanelSuits = New System.Windows.Forms.TableLayoutPanel()
        Me.PctClub = New System.Windows.Forms.PictureBox()
        Me.PctHeart = New System.Windows.Forms.PictureBox()
        Me.PctSpade = New System.Windows.Forms.PictureBox()
        Me.PctDiamond = New System.Windows.Forms.PictureBox()
        Me.GrpFace = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanelCards = New System.Windows.Forms.TableLayoutPanel()
        Me.Pct02 = New System.Windows.Forms.PictureBox()
        Me.Pct06 = New System.Windows.Forms.PictureBox()
        Me.Pct13 = New System.Windows.Forms.PictureBox()
        Me.Pct05 = New System.Windows.Forms.PictureBox()
        Me.Pct09 = New System.Windows.Forms.PictureBox()
        Me.GrpResultcard = New System.Windows.Forms.GroupBox()
        Me.Pct10 = New System.Windows.Forms.PictureBox()
        Me.PctBack = New System.Windows.Forms.PictureBox()
        Me.Pct08 = New System.Windows.Forms.PictureBox()
        Me.Pct12 = New System.Windows.Forms.PictureBox()
        Me.Pct14 = New System.Windows.Forms.PictureBox()
        Me.Pct03 = New System.Windows.Forms.PictureBox()
        Me.Pct07 = New System.Windows.Forms.PictureBox()
        Me.Pct11 = New System.Windows.Forms.PictureBox()
        Me.Pct04 = New System.Windows.Forms.PictureBox()
        Me.BtnSelect = New System.Windows.Forms.Button()
        Me.LblCardName = New System.Windows.Forms.Label()
        Me.BtnCancel = New System.Windows.Forms.Button()
        Me.TableLayoutPanelAll.SuspendLayout()
        Me.GrpSuit.SuspendLayout()
        Me.TableLayoutPanelSuits.SuspendLayout()
        CType(Me.PctClub, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PctHeart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PctSpade, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PctDiamond, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpFace.SuspendLayout()
        Me.TableLayoutPanelCards.SuspendLayout()
        CType(Me.Pct02, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pct06, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pct13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pct05, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pct09, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pct10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PctBack, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pct08, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pct12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pct14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pct03, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pct07, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pct11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pct04, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanelAll
        '
        resources.ApplyResources(Me.TableLayoutPanelAll, "TableLayoutPanelAll")
        Me.TableLayoutPanelAll.Controls.Add(Me.GrpSuit, 0, 0)
        Me.TableLayoutPanelAll.Controls.Add(Me.GrpFace, 1, 0)
        Me.TableLayoutPanelAll.Name = "TableLayoutPanelAll"
        '
        'GrpSuit
        '
        resources.ApplyResources(Me.GrpSuit, "GrpSuit")
        Me.GrpSuit.Controls.Add(Me.TableLayoutPanelSuits)
        Me.GrpSuit.ForeColor = System.Drawing.Color.Black
        Me.GrpSuit.Name = "GrpSuit"
        Me.GrpSuit.TabStop = False
        '
        'TableLayoutPanelSuits
        '
        resources.ApplyResources(Me.TableLayoutPanelSuits, "TableLayoutPanelSuits")
        Me.TableLayoutPanelSuits.Controls.Add(Me.PctClub, 0, 3)
        Me.TableLayoutPanelSuits.Controls.Add(Me.PctHeart, 0, 0)
        Me.TableLayoutPanelSuits.Controls.Add(Me.PctSpade, 0, 2)
        Me.TableLayoutPanelSuits.Controls.Add(Me.PctDiamond, 0, 1)
        Me.TableLayoutPanelSuits.Name = "TableLayoutPanelSuits"
        '
        'PctClub
        '
        resources.ApplyResources(Me.PctClub, "PctClub")
        Me.PctClub.Name = "PctClub"
        Me.PctClub.TabStop = False
        '
        'PctHeart
        '
        resources.ApplyResources(Me.PctHeart, "PctHeart")
        Me.PctHeart.BackColor = System.Drawing.SystemColors.Control
        Me.PctHeart.Name = "PctHeart"
        Me.PctHeart.TabStop = False
        '
        'PctSpade
        '
        resources.ApplyResources(Me.PctSpade, "PctSpade")
        Me.PctSpade.Name = "PctSpade"
        Me.PctSpade.TabStop = False
        '
        'PctDiamond
        '
        resources.ApplyResources(Me.PctDiamond, "PctDiamond")
        Me.PctDiamond.Name = "PctDiamond"
        Me.PctDiamond.TabStop = False
        '
        'GrpFace
        '
        resources.ApplyResources(Me.GrpFace, "GrpFace")
        Me.GrpFace.BackColor = System.Drawing.SystemColors.Control
        Me.GrpFace.Controls.Add(Me.TableLayoutPanelCards)
        Me.GrpFace.ForeColor = System.Drawing.Color.Black
        Me.GrpFace.Name = "GrpFace"
        Me.GrpFace.TabStop = False
        '
        'TableLayoutPanelCards
        '
        resources.ApplyResources(Me.TableLayoutPanelCards, "TableLayoutPanelCards")
        Me.TableLayoutPanelCards.Controls.Add(Me.Pct02, 0, 0)
        Me.TableLayoutPanelCards.Controls.Add(Me.Pct06, 1, 0)
        Me.TableLayoutPanelCards.Controls.Add(Me.Pct13, 2, 4)
        Me.TableLayoutPanelCards.Controls.Add(Me.Pct05, 0, 4)
        Me.TableLayoutPanelCards.Controls.Add(Me.Pct09, 1, 4)
        Me.TableLayoutPanelCards.Controls.Add(Me.GrpResultcard, 3, 3)
        Me.TableLayoutPanelCards.Controls.Add(Me.Pct10, 2, 0)
        Me.TableLayoutPanelCards.Controls.Add(Me.PctBack, 3, 1)
        Me.TableLayoutPanelCards.Controls.Add(Me.Pct08, 1, 2)
        Me.TableLayoutPanelCards.Controls.Add(Me.Pct12, 2, 2)
        Me.TableLayoutPanelCards.Controls.Add(Me.Pct14, 3, 0)
        Me.TableLayoutPanelCards.Controls.Add(Me.Pct03, 0, 1)
        Me.TableLayoutPanelCards.Controls.Add(Me.Pct07, 1, 1)
        Me.TableLayoutPanelCards.Controls.Add(Me.Pct11, 2, 1)
        Me.TableLayoutPanelCards.Controls.Add(Me.Pct04, 0, 2)
        Me.TableLayoutPanelCards.Controls.Add(Me.BtnSelect, 3, 5)
        Me.TableLayoutPanelCards.Controls.Add(Me.LblCardName, 3, 2)
        Me.TableLayoutPanelCards.Controls.Add(Me.BtnCancel, 3, 6)
        Me.TableLayoutPanelCards.Name = "TableLayoutPanelCards"
        '
        'Pct02
        '
        resources.ApplyResources(Me.Pct02, "Pct02")
        Me.Pct02.Image = CType(My.Resources.Resources._2, System.Drawing.Image)
        Me.Pct02.Name = "Pct02"
        Me.Pct02.TabStop = False
        '
        'Pct06
        '
        resources.ApplyResources(Me.Pct06, "Pct06")
        Me.Pct06.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.Pct06.Image = CType(My.Resources.Resources._6, System.Drawing.Image)
        Me.Pct06.Name = "Pct06"
        Me.Pct06.TabStop = False
        '
        'Pct13
        '
        resources.ApplyResources(Me.Pct13, "Pct13")
        Me.Pct13.Image = CType(My.Resources.Resources.king, System.Drawing.Image)
        Me.Pct13.Name = "Pct13"
        Me.TableLayoutPanelCards.SetRowSpan(Me.Pct13, 3)
        Me.Pct13.TabStop = False
        '
        'Pct05
        '
        resources.ApplyResources(Me.Pct05, "Pct05")
        Me.Pct05.Image = CType(My.Resources.Resources._5, System.Drawing.Image)
        Me.Pct05.Name = "Pct05"
        Me.TableLayoutPanelCards.SetRowSpan(Me.Pct05, 3)
        Me.Pct05.TabStop = False
        '
        'Pct09
        '
        resources.ApplyResources(Me.Pct09, "Pct09")
        Me.Pct09.Image = CType(My.Resources.Resources._9, System.Drawing.Image)
        Me.Pct09.Name = "Pct09"
        Me.TableLayoutPanelCards.SetRowSpan(Me.Pct09, 3)
        Me.Pct09.TabStop = False
        '
        'GrpResultcard
        '
        resources.ApplyResources(Me.GrpResultcard, "GrpResultcard")
        Me.GrpResultcard.ForeColor = System.Drawing.Color.Black
        Me.GrpResultcard.Name = "GrpResultcard"
        Me.TableLayoutPanelCards.SetRowSpan(Me.GrpResultcard, 2)
        Me.GrpResultcard.TabStop = False
        '
        'Pct10
        '
        resources.ApplyResources(Me.Pct10, "Pct10")
        Me.Pct10.Image = CType(My.Resources.Resources._10, System.Drawing.Image)
        Me.Pct10.Name = "Pct10"
        Me.Pct10.TabStop = False
        '
        'PctBack
        '
        resources.ApplyResources(Me.PctBack, "PctBack")
        Me.PctBack.Image = CType(My.Resources.Resources.back, System.Drawing.Image)
        Me.PctBack.Name = "PctBack"
        Me.PctBack.TabStop = False
        '
        'Pct08
        '
        resources.ApplyResources(Me.Pct08, "Pct08")
        Me.Pct08.Image = CType(My.Resources.Resources._8, System.Drawing.Image)
        Me.Pct08.Name = "Pct08"
        Me.TableLayoutPanelCards.SetRowSpan(Me.Pct08, 2)
        Me.Pct08.TabStop = False
        '
        'Pct12
        '
        resources.ApplyResources(Me.Pct12, "Pct12")
        Me.Pct12.Image = CType(My.Resources.Resources.queen, System.Drawing.Image)
        Me.Pct12.Name = "Pct12"
        Me.TableLayoutPanelCards.SetRowSpan(Me.Pct12, 2)
        Me.Pct12.TabStop = False
        '
        'Pct14
        '
        resources.ApplyResources(Me.Pct14, "Pct14")
        Me.Pct14.Image = CType(My.Resources.Resources.ace, System.Drawing.Image)
        Me.Pct14.Name = "Pct14"
        Me.Pct14.TabStop = False
        '
        'Pct03
        '
        resources.ApplyResources(Me.Pct03, "Pct03")
        Me.Pct03.Image = CType(My.Resources.Resources._3, System.Drawing.Image)
        Me.Pct03.Name = "Pct03"
        Me.Pct03.TabStop = False
        '
        'Pct07
        '
        resources.ApplyResources(Me.Pct07, "Pct07")
        Me.Pct07.BackColor = System.Drawing.SystemColors.Control
        Me.Pct07.Image = CType(My.Resources.Resources._7, System.Drawing.Image)
        Me.Pct07.Name = "Pct07"
        Me.Pct07.TabStop = False
        '
        'Pct11
        '
        resources.ApplyResources(Me.Pct11, "Pct11")
        Me.Pct11.Image = CType(My.Resources.Resources.jack, System.Drawing.Image)
        Me.Pct11.Name = "Pct11"
        Me.Pct11.TabStop = False
        '
        'Pct04
        '
        resources.ApplyResources(Me.Pct04, "Pct04")
        Me.Pct04.Image = CType(My.Resources.Resources._4, System.Drawing.Image)
        Me.Pct04.Name = "Pct04"
        Me.TableLayoutPanelCards.SetRowSpan(Me.Pct04, 2)
        Me.Pct04.TabStop = False
        '
        'BtnSelect
        '
        resources.ApplyResources(Me.BtnSelect, "BtnSelect")
        Me.BtnSelect.BackColor = System.Drawing.SystemColors.Control
        Me.BtnSelect.ForeColor = System.Drawing.Color.Black
        Me.BtnSelect.Name = "BtnSelect"
        Me.BtnSelect.UseVisualStyleBackColor = False
        '
        'LblCardName
        '
        resources.ApplyResources(Me.LblCardName, "LblCardName")
        Me.LblCardName.Name = "LblCardName"
        '
        'BtnCancel
        '
        resources.ApplyResources(Me.BtnCancel, "BtnCancel")
        Me.BtnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.UseVisualStyleBackColor = True
        '
        'FromChooseCard
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.TableLayoutPanelAll)
        Me.ForeColor = System.Drawing.Color.Black
        Me.MinimizeBox = False
        Me.Name = "FromChooseCard"
        Me.ShowInTaskbar = False
        Me.TableLayoutPanelAll.ResumeLayout(False)
        Me.GrpSuit.ResumeLayout(False)
        Me.TableLayoutPanelSuits.ResumeLayout(False)
        CType(Me.PctClub, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PctHeart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PctSpade, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PctDiamond, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpFace.ResumeLayout(False)
        Me.TableLayoutPanelCards.ResumeLayout(False)
        Me.TableLayoutPanelCards.PerformLayout()
        CType(Me.Pct02, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pct06, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pct13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pct05, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pct09, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pct10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PctBack, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pct08, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pct12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pct14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pct03, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pct07, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pct11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pct04, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents GrpFace As System.Windows.Forms.GroupBox
    Private WithEvents BtnSelect As System.Windows.Forms.Button
    Private WithEvents Pct02 As System.Windows.Forms.PictureBox
    Private WithEvents Pct06 As System.Windows.Forms.PictureBox
    Private WithEvents Pct13 As System.Windows.Forms.PictureBox
    Private WithEvents Pct05 As System.Windows.Forms.PictureBox
    Private WithEvents Pct09 As System.Windows.Forms.PictureBox
    Private WithEvents GrpResultcard As System.Windows.Forms.GroupBox
    Private WithEvents Pct10 As System.Windows.Forms.PictureBox
    Private WithEvents PctBack As System.Windows.Forms.PictureBox
    Private WithEvents Pct08 As System.Windows.Forms.PictureBox
    Private WithEvents Pct12 As System.Windows.Forms.PictureBox
    Private WithEvents Pct14 As System.Windows.Forms.PictureBox
    Private WithEvents Pct03 As System.Windows.Forms.PictureBox
    Private WithEvents Pct07 As System.Windows.Forms.PictureBox
    Private WithEvents Pct11 As System.Windows.Forms.PictureBox
    Private WithEvents Pct04 As System.Windows.Forms.PictureBox
    Private WithEvents GrpSuit As System.Windows.Forms.GroupBox
    Private WithEvents PctClub As System.Windows.Forms.PictureBox
    Private WithEvents PctHeart As System.Windows.Forms.PictureBox
    Private WithEvents PctSpade As System.Windows.Forms.PictureBox
    Private WithEvents PctDiamond As System.Windows.Forms.PictureBox
    Private WithEvents LblCardName As System.Windows.Forms.Label
    Private WithEvents TableLayoutPanelAll As System.Windows.Forms.TableLayoutPanel
    Private WithEvents TableLayoutPanelCards As System.Windows.Forms.TableLayoutPanel
    Private WithEvents BtnCancel As System.Windows.Forms.Button
    Private WithEvents TableLayoutPanelSuits As System.Windows.Forms.TableLayoutPanel
End Class
End Namespace

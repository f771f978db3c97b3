<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DeadCards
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DeadCards))
        Me.grpDeads = New System.Windows.Forms.GroupBox()
        Me.btnClearAll = New System.Windows.Forms.Button()
        Me.Dead9 = New System.Windows.Forms.PictureBox()
        Me.Dead8 = New System.Windows.Forms.PictureBox()
        Me.Dead7 = New System.Windows.Forms.PictureBox()
        Me.Dead6 = New System.Windows.Forms.PictureBox()
        Me.Dead5 = New System.Windows.Forms.PictureBox()
        Me.Dead4 = New System.Windows.Forms.PictureBox()
        Me.Dead3 = New System.Windows.Forms.PictureBox()
        Me.Dead2 = New System.Windows.Forms.PictureBox()
        Me.Dead1 = New System.Windows.Forms.PictureBox()
        Me.Dead0 = New System.Windows.Forms.PictureBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.grpDeads.SuspendLayout()
        CType(Me.Dead9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Dead8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Dead7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Dead6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Dead5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Dead4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Dead3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Dead2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Dead1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Dead0, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpDeads
        '
        Me.grpDeads.AccessibleDescription = Nothing
        Me.grpDeads.AccessibleName = Nothing
        resources.ApplyResources(Me.grpDeads, "grpDeads")
        Me.grpDeads.BackgroundImage = Nothing
        Me.grpDeads.Controls.Add(Me.btnClearAll)
        Me.grpDeads.Controls.Add(Me.Dead9)
        Me.grpDeads.Controls.Add(Me.Dead8)
        Me.grpDeads.Controls.Add(Me.Dead7)
        Me.grpDeads.Controls.Add(Me.Dead6)
        Me.grpDeads.Controls.Add(Me.Dead5)
        Me.grpDeads.Controls.Add(Me.Dead4)
        Me.grpDeads.Controls.Add(Me.Dead3)
        Me.grpDeads.Controls.Add(Me.Dead2)
        Me.grpDeads.Controls.Add(Me.Dead1)
        Me.grpDeads.Controls.Add(Me.Dead0)
        Me.grpDeads.ForeColor = System.Drawing.Color.Chartreuse
        Me.grpDeads.Name = "grpDeads"
        Me.grpDeads.TabStop = False
        '
        'btnClearAll
        '
        Me.btnClearAll.AccessibleDescription = Nothing
        Me.btnClearAll.AccessibleName = Nothing
        resources.ApplyResources(Me.btnClearAll, "btnClearAll")
        Me.btnClearAll.BackColor = System.Drawing.SystemColors.Control
        Me.btnClearAll.BackgroundImage = Nothing
        Me.btnClearAll.ForeColor = System.Drawing.Color.Black
        Me.btnClearAll.Name = "btnClearAll"
        Me.btnClearAll.UseVisualStyleBackColor = False
        '
        'Dead9
        '
        Me.Dead9.AccessibleDescription = Nothing
        Me.Dead9.AccessibleName = Nothing
        resources.ApplyResources(Me.Dead9, "Dead9")
        Me.Dead9.BackgroundImage = Nothing
        Me.Dead9.Font = Nothing
        Me.Dead9.ImageLocation = Nothing
        Me.Dead9.Name = "Dead9"
        Me.Dead9.TabStop = False
        '
        'Dead8
        '
        Me.Dead8.AccessibleDescription = Nothing
        Me.Dead8.AccessibleName = Nothing
        resources.ApplyResources(Me.Dead8, "Dead8")
        Me.Dead8.BackgroundImage = Nothing
        Me.Dead8.Font = Nothing
        Me.Dead8.ImageLocation = Nothing
        Me.Dead8.Name = "Dead8"
        Me.Dead8.TabStop = False
        '
        'Dead7
        '
        Me.Dead7.AccessibleDescription = Nothing
        Me.Dead7.AccessibleName = Nothing
        resources.ApplyResources(Me.Dead7, "Dead7")
        Me.Dead7.BackgroundImage = Nothing
        Me.Dead7.Font = Nothing
        Me.Dead7.ImageLocation = Nothing
        Me.Dead7.Name = "Dead7"
        Me.Dead7.TabStop = False
        '
        'Dead6
        '
        Me.Dead6.AccessibleDescription = Nothing
        Me.Dead6.AccessibleName = Nothing
        resources.ApplyResources(Me.Dead6, "Dead6")
        Me.Dead6.BackgroundImage = Nothing
        Me.Dead6.Font = Nothing
        Me.Dead6.ImageLocation = Nothing
        Me.Dead6.Name = "Dead6"
        Me.Dead6.TabStop = False
        '
        'Dead5
        '
        Me.Dead5.AccessibleDescription = Nothing
        Me.Dead5.AccessibleName = Nothing
        resources.ApplyResources(Me.Dead5, "Dead5")
        Me.Dead5.BackgroundImage = Nothing
        Me.Dead5.Font = Nothing
        Me.Dead5.ImageLocation = Nothing
        Me.Dead5.Name = "Dead5"
        Me.Dead5.TabStop = False
        '
        'Dead4
        '
        Me.Dead4.AccessibleDescription = Nothing
        Me.Dead4.AccessibleName = Nothing
        resources.ApplyResources(Me.Dead4, "Dead4")
        Me.Dead4.BackgroundImage = Nothing
        Me.Dead4.Font = Nothing
        Me.Dead4.ImageLocation = Nothing
        Me.Dead4.Name = "Dead4"
        Me.Dead4.TabStop = False
        '
        'Dead3
        '
        Me.Dead3.AccessibleDescription = Nothing
        Me.Dead3.AccessibleName = Nothing
        resources.ApplyResources(Me.Dead3, "Dead3")
        Me.Dead3.BackgroundImage = Nothing
        Me.Dead3.Font = Nothing
        Me.Dead3.ImageLocation = Nothing
        Me.Dead3.Name = "Dead3"
        Me.Dead3.TabStop = False
        '
        'Dead2
        '
        Me.Dead2.AccessibleDescription = Nothing
        Me.Dead2.AccessibleName = Nothing
        resources.ApplyResources(Me.Dead2, "Dead2")
        Me.Dead2.BackgroundImage = Nothing
        Me.Dead2.Font = Nothing
        Me.Dead2.ImageLocation = Nothing
        Me.Dead2.Name = "Dead2"
        Me.Dead2.TabStop = False
        '
        'Dead1
        '
        Me.Dead1.AccessibleDescription = Nothing
        Me.Dead1.AccessibleName = Nothing
        resources.ApplyResources(Me.Dead1, "Dead1")
        Me.Dead1.BackgroundImage = Nothing
        Me.Dead1.Font = Nothing
        Me.Dead1.ImageLocation = Nothing
        Me.Dead1.Name = "Dead1"
        Me.Dead1.TabStop = False
        '
        'Dead0
        '
        Me.Dead0.AccessibleDescription = Nothing
        Me.Dead0.AccessibleName = Nothing
        resources.ApplyResources(Me.Dead0, "Dead0")
        Me.Dead0.BackgroundImage = Nothing
        Me.Dead0.Font = Nothing
        Me.Dead0.ImageLocation = Nothing
        Me.Dead0.Name = "Dead0"
        Me.Dead0.TabStop = False
        '
        'btnOK
        '
        Me.btnOK.AccessibleDescription = Nothing
        Me.btnOK.AccessibleName = Nothing
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.BackColor = System.Drawing.SystemColors.Control
        Me.btnOK.BackgroundImage = Nothing
        Me.btnOK.Font = Nothing
        Me.btnOK.Name = "btnOK"
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'DeadCards
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkGreen
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.grpDeads)
        Me.Font = Nothing
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "DeadCards"
        Me.grpDeads.ResumeLayout(False)
        CType(Me.Dead9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Dead8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Dead7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Dead6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Dead5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Dead4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Dead3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Dead2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Dead1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Dead0, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpDeads As System.Windows.Forms.GroupBox
    Friend WithEvents Dead9 As System.Windows.Forms.PictureBox
    Friend WithEvents Dead8 As System.Windows.Forms.PictureBox
    Friend WithEvents Dead7 As System.Windows.Forms.PictureBox
    Friend WithEvents Dead6 As System.Windows.Forms.PictureBox
    Friend WithEvents Dead5 As System.Windows.Forms.PictureBox
    Friend WithEvents Dead4 As System.Windows.Forms.PictureBox
    Friend WithEvents Dead3 As System.Windows.Forms.PictureBox
    Friend WithEvents Dead2 As System.Windows.Forms.PictureBox
    Friend WithEvents Dead1 As System.Windows.Forms.PictureBox
    Friend WithEvents Dead0 As System.Windows.Forms.PictureBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnClearAll As System.Windows.Forms.Button
End Class

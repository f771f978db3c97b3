' Dialog that asks for an English and a German name, each 1 to 50 characters, and exposes them
' through ChosenNameEn and ChosenNameDe once closed. A field outside that range turns red and
' disables OK. OK is enabled again only when the other field's text is black, so each field's
' ForeColor serves as its validity flag.
Namespace Evaluator
Friend Class FormNameOfContainer
    Private _chosenNameEn As String
    Private _chosenNameDe As String

    Friend Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        _chosenNameEn = ""
        _chosenNameDe = ""
    End Sub

    Friend ReadOnly Property ChosenNameDe As String
        Get
            Return _chosenNameDe
        End Get
    End Property

    Friend ReadOnly Property ChosenNameEn As String
        Get
            Return _chosenNameEn
        End Get
    End Property

    Private Sub TxtNameOfShowDownEN_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtNameOfShowDownEN.TextChanged
        ' Mirrors the English text into the German box for as long as the two last stored names
        ' are equal. Both start as "", so "Ab" typed in English also shows "Ab" in German. Once
        ' the German box is edited to, say, "Xy", English edits stop copying. Mirroring resumes if
        ' the two names become equal again.
        If _chosenNameEn = _chosenNameDe Then
            TxtNameOfShowDownDE.Text = TxtNameOfShowDownEN.Text
        End If
        If TxtNameOfShowDownEN.Text.Length > 50 Or TxtNameOfShowDownEN.Text.Length < 1 Then
            TxtNameOfShowDownEN.ForeColor = System.Drawing.Color.Red
            BtnOK.Enabled = False
        Else
            TxtNameOfShowDownEN.ForeColor = System.Drawing.Color.Black
            If TxtNameOfShowDownDE.ForeColor = System.Drawing.Color.Black Then BtnOK.Enabled = True
        End If
        _chosenNameEn = TxtNameOfShowDownEN.Text
        ' Stores both names after any mirroring, so the next English edit compares the current
        ' pair.
        _chosenNameDe = TxtNameOfShowDownDE.Text
    End Sub

    Private Sub TxtNameOfShowDownDE_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtNameOfShowDownDE.TextChanged
        If TxtNameOfShowDownDE.Text.Length > 50 Or TxtNameOfShowDownDE.Text.Length < 1 Then
            TxtNameOfShowDownDE.ForeColor = System.Drawing.Color.Red
            BtnOK.Enabled = False
        Else
            TxtNameOfShowDownDE.ForeColor = System.Drawing.Color.Black
            If TxtNameOfShowDownEN.ForeColor = System.Drawing.Color.Black Then BtnOK.Enabled = True
        End If
        ' Only the German name is stored here; a change in this box never writes to the English
        ' box.
        _chosenNameDe = TxtNameOfShowDownDE.Text
    End Sub

    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click
        ' The caller reads ChosenNameEn and ChosenNameDe after the dialog returns OK.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
End Class
End Namespace

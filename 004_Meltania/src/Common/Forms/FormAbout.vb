Namespace Common.Forms
''' <summary>
''' Shows the program name, its version and a short description. FormWelcome opens it modeless.
''' </summary>
Friend Class FormAbout

    Friend Sub New()
        InitializeComponent()
        ' The version comes from the assembly, so it is set here and not in the resources.
        LblVersion.Text = "Version " & My.Application.Info.Version.ToString()
    End Sub

    Private Sub BtnOK_Click(sender As Object, e As EventArgs) Handles BtnOK.Click
        Close()
    End Sub

End Class
End Namespace

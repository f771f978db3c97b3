Imports Meltania.Common
Imports Meltania.Common.Forms
Imports Meltania.Gameplay.Forms

''' <summary>
''' Start (welcome window), About and Exit, language switch through the CultureManager, and the
''' message box.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub WelcomeFormShowsItsFiveEntries()
        Using welcome As New FormWelcome
            welcome.Show()
            For Each entryName As String In {"LblLocalGame", "LblCalculator", "LblNetworkGameServer", "LblNetworkGameClient", "LblAbout"}
                Dim entry As Control = welcome.Controls(entryName)
                Assert.True(entry.Visible, entryName)
                Assert.NotEmpty(entry.Text)
            Next
            Assert.NotEmpty(welcome.Controls("BtnExitProgram").Text)
            ' The items are cast to String and compared in order, so the combo box must hold plain
            ' strings with German first; LanguageBoxChangesOpenFormsTexts depends on that order
            ' when it sets indexes 0 and 1.
            Assert.Equal({"Deutsch", "English"}, DirectCast(welcome.Controls("CmbChooseLanguage"), ComboBox).Items.Cast(Of String)())
        End Using
    End Sub

    <Fact>
    Public Sub AboutShowsItsWindowAndExitAsksBeforeClosingTheTable()
        ' The timer's handler sets this on the UI thread, inside whichever modal loop is running,
        ' so the flag needs no locking.
        Dim asked As Boolean = False
        ' The set-up dialog and Exit's question wait in modal loops, which run this timer: it starts
        ' the dialog's table as it is filled in and answers Yes to the question.
        Using welcome As New FormWelcome, driver As New Timer With {.Interval = 50}
            AddHandler driver.Tick,
                Sub()
                    ' The handler checks for a set-up dialog on every tick, so clicking
                    ' LblLocalGame returns with the table open and does not block.
                    Dim setup As FormChoosePreSettings = Application.OpenForms.OfType(Of FormChoosePreSettings)().FirstOrDefault()
                    If setup IsNot Nothing Then Find(Of Button)(setup, "btnStart").PerformClick()
                    ' The question is matched by its type's name. If that form is renamed, asked
                    ' stays False and the assertion after Exit fails.
                    Dim question As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm")
                    If question Is Nothing Then Return
                    asked = True
                    ' Setting DialogResult on a modal form ends its ShowDialog loop with that
                    ' result, so Exit carries on as if the user had answered Yes.
                    question.DialogResult = DialogResult.Yes
                End Sub
            ' The timer has to be running before the clicks, because the set-up dialog and the
            ' question both block inside the calls that open them.
            driver.Start()
            welcome.Show()
            ' Labels have no PerformClick, so Raise calls the protected OnClick, which is the same
            ' path a user's click takes.
            Raise(welcome.Controls("LblAbout"), "OnClick")
            ' Single fails the test if About opened no window or more than one.
            Dim about As FormAbout = Application.OpenForms.OfType(Of FormAbout)().Single()
            Raise(welcome.Controls("LblLocalGame"), "OnClick")
            Dim table As FormOfflineTable = Application.OpenForms.OfType(Of FormOfflineTable)().Single()

            ' PerformClick stays in the question's modal loop until the timer answers it.
            Find(Of Button)(welcome, "BtnExitProgram").PerformClick()
            Assert.True(asked)
            ' WaitFor pumps messages until both the welcome form and the table are disposed, and
            ' throws TimeoutException after 90 seconds.
            WaitFor(Function() welcome.IsDisposed AndAlso table.IsDisposed)
            about.Close()
        End Using
    End Sub

    <Fact>
    Public Sub LanguageBoxChangesOpenFormsTexts()
        Using welcome As New FormWelcome, about As New FormAbout
            welcome.Show()
            about.Show()
            Dim languages As ComboBox = DirectCast(welcome.Controls("CmbChooseLanguage"), ComboBox)

            ' Setting SelectedIndex raises the change event synchronously, so the new texts can be
            ' read at once without pumping messages.
            languages.SelectedIndex = 0
            Assert.Equal("Über", welcome.Controls("LblAbout").Text)
            Assert.Equal("Über MeltaNia Poker Suite", about.Text)

            ' Switching back to English checks that the change works in both directions, not only
            ' away from the starting language.
            languages.SelectedIndex = 1
            Assert.Equal("About", welcome.Controls("LblAbout").Text)
            Assert.Equal("About MeltaNia Poker Suite", about.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ShowMsgBoxShowsItsText()
        ' This stays Nothing if the box never appears, and then the final Assert.Equal fails.
        Dim shownText As String = Nothing
        ' ShowMsgBox waits in its own modal loop, which runs this timer: it reads the open box and
        ' closes it.
        Using closer As New Timer With {.Interval = 100}
            AddHandler closer.Tick,
                Sub()
                    Dim box As Form = Application.OpenForms.OfType(Of FormMessageBox)().FirstOrDefault()
                    If box Is Nothing Then Return
                    ' The text is read before Close, because closing can dispose the form's
                    ' controls.
                    shownText = box.Controls("LblMessage").Text
                    box.Close()
                End Sub
            closer.Start()
            ' ShowMsgBox returns only after the timer has closed the box, so shownText is already
            ' set when the assertion runs.
            ShowMsgBox("Hello from the test", True)
        End Using
        Assert.Equal("Hello from the test", shownText)
    End Sub

End Class

Imports System.Globalization
Imports System.IO
Imports System.Threading
Imports Meltania.Common
Imports Meltania.Common.Forms
Imports Meltania.Evaluator

<CollectionDefinition("Evaluator", DisableParallelization:=True)>
Public Class EvaluatorCollection
End Class

''' <summary>
''' The showdown calculator driven through its own controls: cards picked in the card dialog,
''' enumeration and simulation, a showdown saved, loaded and deleted through its menus, and a
''' showdowns.xml that breaks the schema. Each test gets an empty application-data folder, so the
''' calculator copies the shipped showdowns.xml into it.
''' </summary>
<Collection("Evaluator")>
Public Class EvaluatorTests
    Implements IDisposable

    Private ReadOnly _appData As String = Path.Combine(Path.GetTempPath(), "EvaluatorTests" & Path.GetRandomFileName())
    Private ReadOnly _oldConfigHome As String = Environment.GetEnvironmentVariable("XDG_CONFIG_HOME")
    Private ReadOnly _oldDirectory As String = Environment.CurrentDirectory
    Private ReadOnly _oldContext As SynchronizationContext = SynchronizationContext.Current
    Private Shared ReadOnly Posted As New Concurrent.ConcurrentQueue(Of Action)
    Private ReadOnly _oldCulture As CultureInfo = Thread.CurrentThread.CurrentCulture
    Private ReadOnly _oldUICulture As CultureInfo = Thread.CurrentThread.CurrentUICulture
    ''' <summary>Cards the card dialog picks next, e.g. "AH".</summary>
    Private ReadOnly _cardsToPick As New Queue(Of String)
    ''' <summary>Steps run on the next timer ticks while a dialog of the calculator is open.</summary>
    Private ReadOnly _dialogSteps As New Queue(Of Func(Of Boolean))
    Private ReadOnly _messages As New List(Of String)
    Private ReadOnly _driver As New Windows.Forms.Timer With {.Interval = 50}

    Public Sub New()
        ' Mono puts the application-data folder under XDG_CONFIG_HOME; the tests start in the
        ' program's folder, as the program does.
        Directory.CreateDirectory(_appData)
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", _appData)
        Environment.CurrentDirectory = Path.GetDirectoryName(GetType(FormEvaluator).Assembly.Location)
        ' The calculation's workers report through this thread's context. Mono's forms context
        ' posts to the thread that used it first, maybe another test's, so the test runs them.
        SynchronizationContext.SetSynchronizationContext(New QueueContext)
        ' What FormWelcome sets up: English and the native calc library.
        Thread.CurrentThread.CurrentCulture = New CultureInfo("en")
        Thread.CurrentThread.CurrentUICulture = New CultureInfo("en")
        Module1.UnmanagedCode = New My64BitSafeNativeMethods
        AddHandler _driver.Tick, AddressOf DriveDialogs
        _driver.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _driver.Dispose()
        Thread.CurrentThread.CurrentCulture = _oldCulture
        Thread.CurrentThread.CurrentUICulture = _oldUICulture
        SynchronizationContext.SetSynchronizationContext(_oldContext)
        Environment.CurrentDirectory = _oldDirectory
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", _oldConfigHome)
        Directory.Delete(_appData, True)
    End Sub

    Private ReadOnly Property ShowdownsFile As String
        Get
            Return Path.Combine(_appData, "MeltaNia Poker Suite", "showdowns.xml")
        End Get
    End Property

    <Fact>
    Public Sub EnumerationCountsEveryDealOfTheCardsSetByClicks()
        Using evaluator As FormEvaluator = OpenEvaluator()
            SetCards(evaluator, "AH AS", "KD KC", "2C 7D 9H TS")
            Find(Of Button)(evaluator, "BtnEnumeration").PerformClick()
            WaitForResults(evaluator)

            ' AhAs against KdKc on 2c 7d 9h Ts: 44 rivers, 42 for the aces, 2 for the kings. A
            ' click on a result label shows the counts.
            Raise(Find(Of Label)(evaluator, "LblWin0"), "OnClick")
            Assert.EndsWith("42", Find(Of Label)(evaluator, "LblWin0").Text)
            Assert.EndsWith("0", Find(Of Label)(evaluator, "LblTie0").Text)
            Assert.EndsWith("2", Find(Of Label)(evaluator, "LblLost0").Text)
            Raise(Find(Of Label)(evaluator, "LblWin1"), "OnClick")
            Assert.EndsWith("2", Find(Of Label)(evaluator, "LblWin1").Text)
            Assert.EndsWith("42", Find(Of Label)(evaluator, "LblLost1").Text)
        End Using
    End Sub

    <Fact>
    Public Sub SimulationDealsTheIterationsGivenInItsBox()
        Using evaluator As FormEvaluator = OpenEvaluator()
            SetCards(evaluator, "AH AS", "KD KC", "2C 7D 9H TS")
            Find(Of TextBox)(evaluator, "TxtIterations").Text = "20000"
            Find(Of Button)(evaluator, "BtnSimulation").PerformClick()
            WaitForResults(evaluator)

            Raise(Find(Of Label)(evaluator, "LblWin0"), "OnClick")
            Dim wins As Integer = CountIn(Find(Of Label)(evaluator, "LblWin0"))
            Dim ties As Integer = CountIn(Find(Of Label)(evaluator, "LblTie0"))
            Dim losses As Integer = CountIn(Find(Of Label)(evaluator, "LblLost0"))
            Assert.Equal(20000, wins + ties + losses)
            ' 42 of 44 rivers win: 95.45 %, a standard deviation of 0.15 % over 20000 deals.
            Assert.InRange(wins / 20000.0, 0.94, 0.97)
        End Using
    End Sub

    <Fact>
    Public Sub ShowdownIsSavedFoundInTheMenuLoadedAndDeleted()
        Using evaluator As FormEvaluator = OpenEvaluator()
            Dim showdowns As ToolStripMenuItem = MenuItem(evaluator, "ShowdownsToolStripMenuItem")
            Dim fileMenu As ToolStripMenuItem = MenuItem(evaluator, "FileToolStripMenuItem")
            Assert.Equal(2, showdowns.DropDownItems.Count)
            SetCards(evaluator, "AH AS", "KD KC", "2C 7D 9H")

            ' File, Save: both names, Next, then the Showdowns folder itself, and Yes.
            _dialogSteps.Enqueue(Function() FillNames(Of FormSaveShowdown)("txtNameOfShowDownEN", "Test showdown", "txtNameOfShowDownDE", "Testshowdown", "btnNext"))
            _dialogSteps.Enqueue(Function() ClickMenu(Of FormSaveShowdown)())
            _dialogSteps.Enqueue(AddressOf AnswerYes)
            fileMenu.DropDownItems(0).PerformClick()
            Assert.Empty(_dialogSteps)
            Assert.Contains("en=""Test showdown"" de=""Testshowdown""", File.ReadAllText(ShowdownsFile))

            Dim saved As ToolStripItem = showdowns.DropDownItems("Test showdown")
            Assert.NotNull(saved)
            Find(Of Button)(evaluator, "Btnclearbridge").PerformClick()
            Find(Of Button)(evaluator, "BtnClearPlayers").PerformClick()
            Find(Of ComboBox)(evaluator, "CmbNumberPlayers").SelectedIndex = 8
            saved.PerformClick()
            WaitForResults(evaluator)
            ' Loaded with its two players and three board cards: 990 deals, 907 and 83 wins.
            Assert.Equal(0, Find(Of ComboBox)(evaluator, "CmbNumberPlayers").SelectedIndex)
            Raise(Find(Of Label)(evaluator, "LblWin0"), "OnClick")
            Assert.EndsWith("907", Find(Of Label)(evaluator, "LblWin0").Text)
            Raise(Find(Of Label)(evaluator, "LblWin1"), "OnClick")
            Assert.EndsWith("83", Find(Of Label)(evaluator, "LblWin1").Text)

            ' The user has had a look into the Showdowns menu. File, Delete: the mouse on the saved
            ' entry in the dialog's menu, and Yes.
            showdowns.ShowDropDown()
            Application.DoEvents()
            showdowns.HideDropDown()
            _dialogSteps.Enqueue(Function() MouseOnMenu(Of FormDeleteShowdown)("Test showdown"))
            _dialogSteps.Enqueue(AddressOf AnswerYes)
            fileMenu.DropDownItems(1).PerformClick()
            Assert.Empty(_dialogSteps)
            Assert.Null(showdowns.DropDownItems("Test showdown"))
            Assert.Equal(2, showdowns.DropDownItems.Count)
            Assert.DoesNotContain("Test showdown", File.ReadAllText(ShowdownsFile))
        End Using
        Assert.Empty(_messages)
    End Sub

    <Fact>
    Public Sub CalculatorStartedFromAnotherFolderCopiesTheShippedShowdowns()
        ' As from a shortcut that starts the program in another folder.
        Environment.CurrentDirectory = _appData
        Using evaluator As FormEvaluator = OpenEvaluator()
            Assert.Equal(2, MenuItem(evaluator, "ShowdownsToolStripMenuItem").DropDownItems.Count)
        End Using
        Assert.Empty(_messages)
    End Sub

    <Fact>
    Public Sub SchemaRefusesAShowdownsFileThatBreaksIt()
        ' A card name the schema does not know.
        Dim folder As String = Path.GetDirectoryName(ShowdownsFile)
        Directory.CreateDirectory(folder)
        File.WriteAllText(ShowdownsFile, File.ReadAllText("showdowns.xml").Replace("cardname=""2H""", "cardname=""1X"""))

        Using evaluator As FormEvaluator = OpenEvaluator()
            Assert.Contains(_messages, Function(m) m.Contains("1X"))
            Assert.Equal(0, MenuItem(evaluator, "ShowdownsToolStripMenuItem").DropDownItems.Count)
            Dim fileMenu As ToolStripMenuItem = MenuItem(evaluator, "FileToolStripMenuItem")
            Assert.False(fileMenu.DropDownItems(0).Enabled)
            Assert.False(fileMenu.DropDownItems(1).Enabled)
        End Using
    End Sub

#Region "Helpers"

    Private Shared Function OpenEvaluator() As FormEvaluator
        Dim evaluator As New FormEvaluator
        evaluator.Show()
        Application.DoEvents()
        Return evaluator
    End Function

    Private Shared Function MenuItem(inEvaluator As FormEvaluator, inName As String) As ToolStripMenuItem
        Return DirectCast(Find(Of MenuStrip)(inEvaluator, "MenuStripEvalMain").Items(inName), ToolStripMenuItem)
    End Function

    Private Shared Function CountIn(inLabel As Label) As Integer
        Return Integer.Parse(inLabel.Text.Split(" "c).Last())
    End Function

    ''' <summary>
    ''' Two players: a click on each card box, the card chosen in the dialog, e.g. "AH AS".
    ''' </summary>
    Private Sub SetCards(inEvaluator As FormEvaluator, inPlayer0 As String, inPlayer1 As String, inBoard As String)
        Find(Of ComboBox)(inEvaluator, "CmbNumberPlayers").SelectedIndex = 0
        Dim boxes As New List(Of String) From {"Opp0_1", "Opp0_2", "Opp1_1", "Opp1_2"}
        Dim cards As New List(Of String)(inPlayer0.Split(" "c).Concat(inPlayer1.Split(" "c)))
        Dim board As String() = inBoard.Split(" "c)
        For i As Integer = 0 To board.Length - 1
            boxes.Add("Bridge" & i)
            cards.Add(board(i))
        Next
        For i As Integer = 0 To boxes.Count - 1
            _cardsToPick.Enqueue(cards(i))
            Raise(Find(Of Control)(inEvaluator, boxes(i)), "OnClick")
        Next
        Assert.Empty(_cardsToPick)
    End Sub

    Private Shared Sub WaitForResults(inEvaluator As FormEvaluator)
        Dim start As Date = Date.Now
        Dim enumeration As Button = Find(Of Button)(inEvaluator, "BtnEnumeration")
        Do Until enumeration.Enabled
            Assert.True((Date.Now - start).TotalSeconds < 120, "calculation did not finish")
            Dim report As Action = Nothing
            While Posted.TryDequeue(report)
                report()
            End While
            Application.DoEvents()
            Thread.Sleep(10)
        Loop
    End Sub

    ''' <summary>
    ''' Runs inside the modal loops of the calculator's dialogs. Steps that open another modal
    ''' window are posted, so the tick returns and keeps driving it.
    ''' </summary>
    Private Sub DriveDialogs(sender As Object, e As EventArgs)
        For Each box As FormMessageBox In Application.OpenForms.OfType(Of FormMessageBox)().ToArray()
            _messages.Add(box.Controls("LblMessage").Text)
            box.Close()
        Next
        Dim chooser As FromChooseCard = Application.OpenForms.OfType(Of FromChooseCard)().FirstOrDefault()
        If chooser IsNot Nothing AndAlso _cardsToPick.Count > 0 Then
            Dim card As String = _cardsToPick.Dequeue()
            Dim suit As String = {"Heart", "Diamond", "Spade", "Club"}("HDSC".IndexOf(card(1)))
            Raise(Find(Of PictureBox)(chooser, "Pct" & suit), "OnClick")
            Raise(Find(Of PictureBox)(chooser, "Pct" & (2 + "23456789TJQKA".IndexOf(card(0))).ToString("00")), "OnClick")
            Find(Of Button)(chooser, "BtnSelect").PerformClick()
        End If
        If _dialogSteps.Count > 0 AndAlso _dialogSteps.Peek()() Then _dialogSteps.Dequeue()
    End Sub

    Private Shared Function FillNames(Of T As Form)(inEnBox As String, inEn As String, inDeBox As String, inDe As String, inButton As String) As Boolean
        Dim dialog As T = Application.OpenForms.OfType(Of T)().FirstOrDefault()
        If dialog Is Nothing Then Return False
        Find(Of TextBox)(dialog, inEnBox).Text = inEn
        Find(Of TextBox)(dialog, inDeBox).Text = inDe
        Find(Of Button)(dialog, inButton).PerformClick()
        Return True
    End Function

    ''' <summary>Clicks the dialog's menu entry on the given path below its root, or the root.</summary>
    Private Shared Function ClickMenu(Of T As Form)(ParamArray inPath As String()) As Boolean
        Dim dialog As T = Application.OpenForms.OfType(Of T)().FirstOrDefault()
        If dialog Is Nothing Then Return False
        Dim item As ToolStripMenuItem = DirectCast(dialog.Controls.OfType(Of MenuStrip)().Single().Items(0), ToolStripMenuItem)
        For Each text As String In inPath
            item = item.DropDownItems.OfType(Of ToolStripMenuItem)().Single(Function(i) i.Text = text)
        Next
        dialog.BeginInvoke(New Action(AddressOf item.PerformClick))
        Return True
    End Function

    ''' <summary>
    ''' Opens the dialog's menu and clicks the entry below its root with the mouse: the pointer
    ''' moves onto it, presses and lets go. A click that hits nothing closes the dialog, so the test
    ''' fails instead of waiting.
    ''' </summary>
    Private Shared Function MouseOnMenu(Of T As Form)(inText As String) As Boolean
        Dim dialog As T = Application.OpenForms.OfType(Of T)().FirstOrDefault()
        If dialog Is Nothing Then Return False
        Dim root As ToolStripMenuItem = DirectCast(dialog.Controls.OfType(Of MenuStrip)().Single().Items(0), ToolStripMenuItem)
        root.ShowDropDown()
        Dim bounds As Rectangle = root.DropDownItems.OfType(Of ToolStripMenuItem)().Single(Function(i) i.Text = inText).Bounds
        Dim mouse As New MouseEventArgs(MouseButtons.Left, 1, bounds.X + bounds.Width \ 2, bounds.Y + bounds.Height \ 2, 0)
        dialog.BeginInvoke(New Action(Sub()
                                          For Each what As String In {"OnMouseMove", "OnMouseDown", "OnMouseUp"}
                                              Raise(root.DropDown, what, mouse)
                                          Next
                                          If dialog.DialogResult = DialogResult.None Then dialog.Close()
                                      End Sub))
        Return True
    End Function

    ''' <summary>Answers Yes in the question box MsgBox shows.</summary>
    Private Shared Function AnswerYes() As Boolean
        Dim question As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm")
        If question Is Nothing Then Return False
        question.DialogResult = DialogResult.Yes
        Return True
    End Function

    ''' <summary>Keeps what is posted to it for WaitForResults to run on the test thread.</summary>
    Private NotInheritable Class QueueContext
        Inherits SynchronizationContext

        Public Overrides Sub Post(d As SendOrPostCallback, state As Object)
            Posted.Enqueue(Sub() d(state))
        End Sub

        Public Overrides Function CreateCopy() As SynchronizationContext
            Return Me
        End Function
    End Class

#End Region

End Class

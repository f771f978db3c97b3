#Region " Imports "

Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports Meltania.Common
Imports Meltania.Enums
Imports Meltania.Gameplay.Players

#End Region

Namespace Gameplay.Forms
    ''' <summary>
    ''' form for MeltaNiaPoker's options
    ''' </summary>
    ''' <history>
    ''' 11.11.2007 new RadioButton
    '''  02.09.2011 new DealerCollection
    ''' </history>
    Friend Class FormOptions
        Implements IFormOptions

        Private ReadOnly _savedData As OptionsData
        Private ReadOnly _players As List(Of TablePlayer)
        Private ReadOnly _userAppDir As String

        ''' <summary>
        ''' Builds the form around a fresh OptionsData with default values. The constructor does not
        ''' copy it into the controls, so callers see those defaults until the user confirms with
        ''' OK.
        ''' </summary>
        Friend Sub New(ByVal inPlayers As List(Of TablePlayer))
            ' This call is required by the Windows Form Designer.
            InitializeComponent()
            _savedData = New OptionsData
            _players = inPlayers

            ' The settings dialogs open in a folder named by AppDataDir under the per-user
            ' ApplicationData folder.
            _userAppDir = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), AppDataDir)
        End Sub

        ''' <summary>
        ''' Subclasses reach the same OptionsData instance that the IFormOptions properties below
        ''' read from.
        ''' </summary>
        Protected ReadOnly Property SavedData() As OptionsData
            Get
                Return _savedData
            End Get
        End Property

        ''' <summary>
        ''' Returns the list passed to the constructor, not a copy, so changes made through it
        ''' affect the caller's list.
        ''' </summary>
        Protected Function Players() As List(Of TablePlayer)

            Return _players
        End Function


        Private Sub Ok_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnOk.Click
            Ok_Button_Clicked()

        End Sub
        ''' <summary>
        ''' This is the only place where the controls are written into _savedData. Cancel, loading a
        ''' file and saving a file all leave the confirmed options as they were.
        ''' </summary>
        Private Sub Ok_Button_Clicked()
            'save chosen options in data storage object 
            SetCurrentUsersChoiceInDataClass(_savedData)

            ' Setting DialogResult on a form shown with ShowDialog closes it, and ShowMeAsDialog
            ' then returns OK.
            DialogResult = DialogResult.OK
        End Sub

        Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnCancel.Click

            ' Closes the dialog without touching _savedData, so AutoMuck, Sounds, Speed and
            ' MessageBoxDetail keep their last confirmed values even if the controls were changed.
            DialogResult = DialogResult.Cancel
        End Sub

        ''' <summary>
        ''' The sound trackbar has two positions: 0 highlights the Off label in red and 1 highlights
        ''' the On label in lime.
        ''' </summary>
        Private Sub trkSounds_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TrkSounds.ValueChanged

            Select Case TrkSounds.Value
                Case 0
                    LblSoundsOn.BackColor = Color.Transparent
                    LblSoundsOff.BackColor = Color.Red
                Case 1
                    ' When SoundsGesperrt is set, moving to 1 is refused. The user may get a
                    ' message, and the bar is pushed back to 0.
                    If SoundsGesperrt Then
                        ' MessageBoxDetail here is this form's own property, so the check uses the
                        ' last confirmed message setting from _savedData, not the current position
                        ' of TrkMsgBoxes.
                        If MessageBoxDetail > MessageFrequency.NoMsgBoxes Then
                            ShowMsgBox(My.Resources.Sprache.strSoundProblems, False)
                        End If
                        ' Changing Value raises ValueChanged again, so the handler re-enters with
                        ' Case 0 and repaints the Off label red.
                        TrkSounds.Value = 0
                    Else
                        LblSoundsOn.BackColor = Color.Lime
                        LblSoundsOff.BackColor = Color.Transparent
                    End If
            End Select

        End Sub

        ''' <summary>
        ''' Each MouseHover handler sets its control's tooltip from a localized resource string when
        ''' the pointer rests on the control.
        ''' </summary>
        Private Sub GrpSounds_MouseHover(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles GrpSounds.MouseHover
            ToolTip2.SetToolTip(GrpSounds, My.Resources.Sprache.strNextVersion)
        End Sub
        Private Sub grpSpeed_MouseHover(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles GrpSpeed.MouseHover
            ToolTip2.SetToolTip(GrpSpeed, My.Resources.Sprache.strTTprecise)
        End Sub
        Private Sub grpMessageBoxes_MouseHover(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles GrpMessageBoxes.MouseHover
            ToolTip2.SetToolTip(GrpMessageBoxes, My.Resources.Sprache.strMessageBoxes)
        End Sub
        Private Sub chkOpenHanded_MouseHover(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles ChkOpenHanded.MouseHover
            ToolTip2.SetToolTip(ChkOpenHanded, My.Resources.Sprache.strTTopenhanded)
        End Sub
        Private Sub radAlwaysDeal_MouseHover(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles RadAlwaysDeal.MouseHover
            ToolTip2.SetToolTip(RadAlwaysDeal, My.Resources.Sprache.strAlwaysPockets)
        End Sub
        Private Sub chkShowAgainButton_MouseHover(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles ChkShowAgainButton.MouseHover
            ToolTip2.SetToolTip(ChkShowAgainButton, My.Resources.Sprache.strTTDealAgain)
        End Sub
        Private Sub chkShowLuck_MouseHover(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles ChkShowLuck.MouseHover
            ToolTip2.SetToolTip(ChkShowLuck, My.Resources.Sprache.strShowPocketLuck)
        End Sub
        Private Sub chkAdvise_MouseHover(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles ChkAdvise.MouseHover
            ToolTip2.SetToolTip(ChkAdvise, My.Resources.Sprache.strShowAdvise)
        End Sub
        Private Sub chkAutoShowMuck_MouseHover(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles ChkAutoShowMuck.MouseHover
            ' The auto-muck tooltip joins two resource strings with a line break between them.
            ToolTip2.SetToolTip(ChkAutoShowMuck, My.Resources.Sprache.strAutoShowMuck1 & Environment.NewLine & _
                                                 My.Resources.Sprache.strAutoShowMuck2)
        End Sub
        Private Sub chkPeeking_MouseHover(ByVal sender As System.Object, _
           ByVal e As System.EventArgs) Handles ChkPeeking.MouseHover
            ToolTip2.SetToolTip(ChkPeeking, My.Resources.Sprache.strSneak)
        End Sub
        Private Sub LoadSettingsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles LoadSettingsToolStripMenuItem.Click
            LoadSettingsClicked()

        End Sub
        ''' <summary>
        ''' A loaded file only updates the controls. _savedData changes only if the user then
        ''' presses OK, so loading and then cancelling discards the file's values.
        ''' </summary>
        Private Sub LoadSettingsClicked()

            Dim openFileDialog1 As New OpenFileDialog
            openFileDialog1.Title = My.Resources.Sprache.strOpenSettings
            openFileDialog1.InitialDirectory = _userAppDir
            openFileDialog1.Filter = My.Resources.Sprache.strFileFilter
            ' If the user cancels the open dialog, nothing is read.
            If openFileDialog1.ShowDialog() = DialogResult.OK Then
                Dim fs As FileStream = Nothing
                Dim loadedOptionsData As OptionsData
                Try
                    fs = File.Open(openFileDialog1.FileName, FileMode.Open)
                    Dim bf As New BinaryFormatter()
                    ' The binder limits which types the stream may name. Any other type raises
                    ' SerializationException, which the filter below turns into a message box.
                    bf.Binder = New OptionsDataBinder()
                    loadedOptionsData = DirectCast(bf.Deserialize(fs), OptionsData)
                    fs.Close()

                Catch ex As Exception When TypeOf ex Is FileNotFoundException OrElse _
                                            TypeOf ex Is DirectoryNotFoundException OrElse _
                                            TypeOf ex Is IOException OrElse _
                                            TypeOf ex Is UnauthorizedAccessException OrElse _
                                            TypeOf ex Is NotSupportedException OrElse _
                                            TypeOf ex Is System.Runtime.Serialization.SerializationException OrElse _
                                            TypeOf ex Is System.Security.SecurityException
                    ' The message names the chosen file and adds the exception text on a new line.
                    ShowMsgBox("'" & openFileDialog1.FileName & "' " & My.Resources.Sprache.strNoValidFile & _
                               Environment.NewLine & ex.Message, False)
                    ' Leaving here skips applying the settings, while Finally still closes the
                    ' stream.
                    Exit Sub
                Finally
                    If fs IsNot Nothing Then fs.Close()
                End Try

                'and reopen serialized settings
                SetSavedDataToUserChoices(loadedOptionsData)
            End If
        End Sub

        ''' <summary>
        ''' Writes the current control values to a file chosen by the user without changing the
        ''' confirmed options in _savedData.
        ''' </summary>
        Private Sub SaveSettingsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SaveSettingsToolStripMenuItem.Click

            'startes save settings dialog, so users can choose where to save their settings
            Dim saveFileDialog1 As New SaveFileDialog

            saveFileDialog1.Title = My.Resources.Sprache.strSaveSettings
            saveFileDialog1.InitialDirectory = _userAppDir
            saveFileDialog1.Filter = My.Resources.Sprache.strFileFilter

            'always add an '.opt' extension to the saved file
            saveFileDialog1.DefaultExt = "opt"
            ' With AddExtension and DefaultExt set to "opt", a name typed without an extension
            ' gets ".opt" added.
            saveFileDialog1.AddExtension = True

            'initialize file pointer
            Dim fs As FileStream = Nothing

            'if the user selects a file to save to...
            If saveFileDialog1.ShowDialog() = DialogResult.OK Then
                ' FileMode.Create below truncates an existing file of the same name before
                ' writing.
                Try

                    'update data class (same procedure as in Ok_Button_Clicked) and save it

                    fs = File.Open(saveFileDialog1.FileName, FileMode.Create)
                    Dim bf As New BinaryFormatter()

                    'to be on the safe side, save a clone instead of the original data
                    Dim Clone As OptionsData = DirectCast(_savedData.Clone, OptionsData)
                    ' The control values go into the clone only. After saving, _savedData still
                    ' holds the last OK-ed settings, so cancelling the dialog keeps them.
                    SetCurrentUsersChoiceInDataClass(Clone)
                    bf.Serialize(fs, Clone)

                Catch ex As Exception When TypeOf ex Is FileNotFoundException OrElse _
                    TypeOf ex Is DirectoryNotFoundException OrElse _
                    TypeOf ex Is IOException OrElse _
                    TypeOf ex Is NotSupportedException OrElse _
                    TypeOf ex Is UnauthorizedAccessException OrElse _
                    TypeOf ex Is System.Runtime.Serialization.SerializationException OrElse _
                    TypeOf ex Is System.Security.SecurityException
                    ShowMsgBox(ex.Message, False)
                    Exit Sub
                    'always close stream
                Finally
                    ' The stream is closed only if File.Open succeeded, because a Nothing variable
                    ' fails the TypeOf test.
                    If TypeOf fs Is FileStream Then fs.Close()
                End Try
            End If
        End Sub
        ''' <summary>
        ''' Maps controls to OptionsData and is the reverse of SetSavedDataToUserChoices. Subclasses
        ''' can override both to carry more options.
        ''' </summary>
        Protected Overridable Sub SetCurrentUsersChoiceInDataClass(ByVal inFormOptionsData As OptionsData)
            inFormOptionsData.AutoMuck = ChkAutoShowMuck.Checked
            If TrkSounds.Value = 0 Then
                inFormOptionsData.Sounds = False
            Else
                inFormOptionsData.Sounds = True
            End If
            ' CType to Byte throws OverflowException if the trackbar value lies outside 0 to 255.
            inFormOptionsData.Speed = CType(TrkSimSpeed.Value, Byte)

            ' Trackbar positions 0, 1 and 2 map to NoMsgBoxes, OnErrorMsgBoxes and AllMsgBoxes.
            ' Any other value leaves MessageBoxDetail as it was.
            Select Case TrkMsgBoxes.Value
                Case 0
                    inFormOptionsData.MessageBoxDetail = MessageFrequency.NoMsgBoxes
                Case 1
                    inFormOptionsData.MessageBoxDetail = MessageFrequency.OnErrorMsgBoxes
                Case 2
                    inFormOptionsData.MessageBoxDetail = MessageFrequency.AllMsgBoxes
            End Select
        End Sub
        ''' <summary>
        ''' Pushes stored options into the controls. Each Value assignment raises its ValueChanged
        ''' handler, so the sound labels repaint as well.
        ''' </summary>
        Protected Overridable Sub SetSavedDataToUserChoices(ByVal inFormOptionsData As OptionsData)
            ChkAutoShowMuck.Checked = inFormOptionsData.AutoMuck
            ' Sounds stay off whenever SoundsGesperrt is set, whatever the stored value says.
            If SoundsGesperrt = False Then
                If inFormOptionsData.Sounds = True Then
                    TrkSounds.Value = 1
                Else
                    TrkSounds.Value = 0
                End If
            Else
                TrkSounds.Value = 0
            End If
            ' A TrackBar throws ArgumentOutOfRangeException when Value falls outside its Minimum
            ' to Maximum range. A loaded file with such a speed therefore fails here rather than
            ' at deserialization.
            TrkSimSpeed.Value = CInt(inFormOptionsData.Speed)
            ' The enum's numeric value is used directly as the trackbar position, as the inverse
            ' of the Select Case in SetCurrentUsersChoiceInDataClass.
            TrkMsgBoxes.Value = CInt(inFormOptionsData.MessageBoxDetail)

        End Sub

        ''' <summary>
        ''' Modal display. Callers reach it through IFormOptions, since the method is Protected on
        ''' the class.
        ''' </summary>
        Protected Function ShowMeAsDialog() As DialogResult Implements IFormOptions.ShowMeAsDialog
            Return ShowDialog()
        End Function

        Public Sub CloseMe() Implements IFormOptions.CloseMe
            Close()
        End Sub

        ''' <summary>
        ''' This property and the ones below read _savedData, so they report confirmed options, not
        ''' the live state of the controls.
        ''' </summary>
        Friend ReadOnly Property AutoMuck() As Boolean Implements IFormOptions.AutoMuck
            Get
                Return _savedData.AutoMuck
            End Get
        End Property

        Friend ReadOnly Property Sounds() As Boolean Implements IFormOptions.Sounds
            Get
                Return _savedData.Sounds
            End Get
        End Property

        Friend ReadOnly Property Speed() As Byte Implements IFormOptions.Speed
            Get
                Return _savedData.Speed
            End Get
        End Property

        Friend Property MessageBoxDetail() As MessageFrequency Implements IFormOptions.MessageBoxDetail
            Get
                Return _savedData.MessageBoxDetail
            End Get
            Set(ByVal value As MessageFrequency)
                ' Callers can change the message level without the dialog. The trackbar is not
                ' updated until SetSavedDataToUserChoices runs.
                _savedData.MessageBoxDetail = value
            End Set
        End Property

        ''' <summary>
        ''' resolves only types defined in the application's own option assemblies, and the card
        ''' pictures that every saved Card holds
        ''' </summary>
        Private NotInheritable Class OptionsDataBinder
            Inherits System.Runtime.Serialization.SerializationBinder

            Public Overrides Function BindToType(ByVal assemblyName As String, ByVal typeName As String) As Type
                ' Bitmap is accepted by its full type name alone, whatever assembly the stream
                ' names for it.
                If typeName = GetType(Bitmap).FullName Then Return GetType(Bitmap)
                ' Only the simple name of the requested assembly is compared, so version, culture
                ' and key token in the stream do not matter.
                Dim requestedName As String = New System.Reflection.AssemblyName(assemblyName).Name
                ' The candidates are the assemblies that define OptionsData and MessageFrequency,
                ' which may be the same assembly checked twice.
                For Each allowed As System.Reflection.Assembly In New System.Reflection.Assembly() {GetType(OptionsData).Assembly, GetType(MessageFrequency).Assembly}
                    If String.Equals(allowed.GetName().Name, requestedName, StringComparison.OrdinalIgnoreCase) Then
                        ' Passing False makes GetType return Nothing for an unknown name instead
                        ' of throwing, so the loop can go on to the next assembly.
                        Dim found As Type = allowed.GetType(typeName, False)
                        If found IsNot Nothing Then Return found
                    End If
                Next
                ' Every type name that no candidate resolves ends here, and the loading code
                ' reports it as an invalid file.
                Throw New System.Runtime.Serialization.SerializationException(typeName)
            End Function
        End Class
    End Class

End Namespace

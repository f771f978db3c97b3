Namespace Common
''' <summary>
''' CreateEnumSatelliteLanguages must run before CulturesAvailable is read or any LanguageStrings is
''' built, because the culture list is Nothing until then.
''' </summary>
Friend Module Module1

    ''' <summary>Holds the reference to the unmanaged code.</summary>
    Friend UnmanagedCode As ISafeNativeMethods


    ''' <summary>Holds the available cultures.</summary>
    Private _retCultures As IList(Of Globalization.CultureInfo)

    ''' <summary>Is true if the sounds are blocked.</summary>
    Friend SoundsGesperrt As Boolean

    ''' <summary>Contains the clack data.</summary>
    Friend ReadOnly Clacks()() As Byte = New Byte(5)() {}

    ''' <summary>Contains the shuffle data.</summary>
    Friend ReadOnly Mischen()() As Byte = New Byte(2)() {}

    ''' <summary>Max name length in single line mode.</summary>
    Friend Const MaxNameLength = 14

    ''' <summary>How often will we try to send a message?</summary>
    Friend Const MaxSendTries = 3

    ''' <summary>Shows the AdviseCalledMsg.</summary>
    Friend Const ShowAdviseCalled = 1

    ''' <summary>Shows the MyMove-Form.</summary>
    Friend Const MyMoveCalled = 2

    ''' <summary>Shows the AnimatedShowdownForm.</summary>
    Friend Const AnimatedShowdownCalled = 3

    ''' <summary>Shows the EvaluatorForm.</summary>
    Friend Const EvaluatorCalled = 4

    ''' <summary>Holds the speed constant.</summary>
    Friend Const SpeedConstant As Integer = 50000 ' a constant which will be held unchanged until the program has
    ' finished.

    ''' <summary>Contains the alias datatype for the sound dll.</summary>
    Friend Const SndAlias As UInteger = &H10000         ' name is a WIN.INI [sounds] entry

    ''' <summary>Contains the alias id datatype for the sound dll.</summary>
    Friend Const SndAliasId As UInteger = &H110000       ' name is a WIN.INI [sounds] entry identifier
    Friend Const SndApplication As UInteger = &H80      ' look for application specific association

    ''' <summary>Contains the asynchronous setting of the sound dll.</summary>
    Friend Const SndAsync As UInteger = &H1             ' play asynchronously

    ''' <summary>Contains the filename setting of the sound dll.</summary>
    Friend Const SndFilename As UInteger = &H20000      ' name is a file name
    Friend Const SndLoop As UInteger = &H8              ' loop the sound until next sndPlaySound
    ''' <summary>
    ''' SndResource (&amp;H40004) contains this bit, so (flags And SndMemory) &lt;&gt; 0 is also
    ''' true for SndResource. Compare the whole value to tell them apart.
    ''' </summary>
    Friend Const SndMemory As UInteger = &H4            ' lpszSoundName points to a memory file
    Friend Const SndNodefault As UInteger = &H2         ' silence not default, if sound not found

    ''' <summary>nostop setting of the sound dll.</summary>
    Friend Const SndNostop As UInteger = &H10           ' don't stop any currently playing sound
    Friend Const SndNowait As UInteger = &H2000         ' don't wait if the driver is busy

    ''' <summary>purge setting of the sound dll.</summary>
    Friend Const SndPurge As UInteger = &H40            ' purge non-static events for task

    ''' <summary>resource setting of the sound dll.</summary>
    Friend Const SndResource As UInteger = &H40004      ' name is a resource name or atom

    ''' <summary>synchronous setting of the sound dll.</summary>
    Friend Const SndSync As UInteger = &H0              ' play synchronously (default)

    ''' <summary>The name of the directory where AppData resides.</summary>
    Friend Const AppDataDir As String = "MeltaNia Poker Suite"  ' The Name of MeltaNia Poker Suite in AppData Folder

    ''' <summary>The sub folder name of the directory AIs.</summary>
    Friend Const AiSubfolder As String = "\AIs" ' Subfolder of all AIs

    ''' <summary>Shows a message box.</summary>
    ''' <param name="messageText">Contains the message text.</param>
    ''' <param name="inInformation">Is true if an information and false if
    ''' either of an warning/error.</param>
    Friend Sub ShowMsgBox(messageText As String, inInformation As Boolean)
        Dim formMessageBox As New Forms.FormMessageBox(inInformation, messageText)
        formMessageBox.BringToFront()
        ' ShowDialog blocks until the form closes. A form shown modally is not disposed on
        ' closing, hence the Dispose call.
        formMessageBox.ShowDialog()
        formMessageBox.Dispose()
    End Sub

    ''' <summary>Removes the ampersands from a text.</summary>
    ''' <param name="inText">Contains the text to convert.</param>
    ''' <param name="inToLower">Is true if the text should be converted to
    ''' upper case.</param>
    ''' <returns>The text without ampersands.</returns>
    Friend Function PrepareString(inText As String, inToLower As Boolean) As String
        ' Every ampersand is removed, including a doubled one, so "R&&D" becomes "RD".
        Dim retStr As String = inText.Replace("&", Nothing)
        ' True gives upper case, not lower. The invariant culture keeps the result the same under
        ' every user language.
        If inToLower Then
            Return retStr.ToUpperInvariant()
        End If
        Return retStr
    End Function

    ''' <summary>Creates a String from a String Array.</summary>
    ''' <param name="inSplitted">Contains what should be merged into a single string.</param>
    ''' <returns>Returns a String containing the elements of inSplitted seperated by
    ''' a space.</returns>
    Friend Function MakeStringFromSplitted(inSplitted() As String) As String
        Dim sb As New System.Text.StringBuilder
        If inSplitted Is Nothing Then Return ""

        For i = 0 To inSplitted.Length - 1
            sb.Append(inSplitted(i) & " ")
        Next i
        ' Trim drops the trailing separator and any outer whitespace. Empty elements still leave
        ' double spaces inside, so {"a", "", "b"} gives "a  b".
        Return sb.ToString().Trim
    End Function

    ''' <summary>Converts an integer to a string while using the invariant
    ''' culture of language (decimal "." = delimiter).</summary>
    ''' <param name="inToConvert">The integer to convert.</param>
    ''' <returns>The converted string.</returns>
    <System.Runtime.CompilerServices.Extension>
    Friend Function Int2String(inToConvert As Integer) As String
        ' The invariant culture fixes the negative sign, so -5 always gives "-5".
        Return Convert.ToString(inToConvert, Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>Detects different languages of the program and makes it into
    ''' the enumeration of cultures for the user preferences.</summary>
    Friend Sub CreateEnumSatelliteLanguages()
        ' Create the list.
        _retCultures = New List(Of Globalization.CultureInfo)

        ' Always add English because the strings are inside the dll itself.
        _retCultures.Add(New Globalization.CultureInfo("en"))

        'Keep all non-excluded cultures which have a correct language file in them.
        Dim filePaths() As String = IO.Directory.GetDirectories(
            System.AppDomain.CurrentDomain.BaseDirectory) ' look for folders in exe-path
        For i = 0 To filePaths.Length - 1
            Dim selLanguage = IO.Path.GetFileNameWithoutExtension(filePaths(i)) ' e.g. "de"
            ' Names of up to five characters pass, so "de" and "pt-BR" are tested but "zh-Hans" is
            ' skipped.
            If selLanguage.Length > 5 Then
                Continue For
            Else
                Dim iterLanguage As Globalization.CultureInfo  ' language, which will be tested
                Try
                    ' Folders whose names are not culture names throw CultureNotFoundException and
                    ' are skipped.
                    iterLanguage = Globalization.CultureInfo.GetCultureInfo(selLanguage)
                Catch ex As Exception When (TypeOf ex Is ArgumentNullException OrElse
                    TypeOf ex Is Globalization.CultureNotFoundException)
                    Continue For ' next iterLanguage
                End Try
                ' For an assembly file named "MeltaNia.exe" this gives "MeltaNia.resources.dll", which
                ' is then looked for as <base>\de\MeltaNia.resources.dll.
                Dim resDll As String = IO.Path.GetFileNameWithoutExtension(
                    Reflection.Assembly.GetExecutingAssembly().Location) & ".resources.dll" ' include "MeltaNia.resources.dll"
                If Not IO.File.Exists(IO.Path.Combine(IO.Path.Combine(
                    System.AppDomain.CurrentDomain.BaseDirectory, selLanguage), resDll)) Then
                    Continue For ' language not available
                End If
                ' A folder named "en", or two folders of one language such as "de" and "de-AT",
                ' add a two-letter code again, and LanguageStrings cannot hold the same code
                ' twice.
                _retCultures.Add(iterLanguage)
            End If
        Next i
    End Sub

    ''' <summary>
    ''' Returns the list itself, not a copy. It is Nothing until CreateEnumSatelliteLanguages has
    ''' run.
    ''' </summary>
    Friend ReadOnly Property CulturesAvailable As IEnumerable(Of Globalization.CultureInfo)
        Get
            Return _retCultures
        End Get
    End Property
End Module
End Namespace

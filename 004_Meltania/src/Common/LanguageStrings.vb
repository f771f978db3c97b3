Namespace Common
''' <summary>
''' Keeps one growing text per two-letter language code of every culture in CulturesAvailable. Each
''' Add method appends to all languages at once, so the texts stay in step.
''' </summary>
Public Class LanguageStrings
    ''' <summary>Holds the language-specific strings.</summary>
    Private _languageStrings As Dictionary(Of String, String)

    ''' <summary>Holds the resources for translated strings.</summary>
    Private _rm As Resources.ResourceManager

    ''' <summary>Constructor</summary>
    Friend Sub New()
        ' CreateEnumSatelliteLanguages must have run before any instance is built. Until then
        ' CulturesAvailable is Nothing, and the For Each in CommonConstructorCalls fails.
        CommonConstructorCalls()
    End Sub

    ''' <summary>Constructor.</summary>
    ''' <param name="inText">The string to add.</param>
    ''' <param name="isStringAResourceName">True if the string should be
    ''' interpreted as a resource name.</param>
    ''' <param name="noSpaceAtEnd">True in case no space should be added at the
    ''' end.</param>
    Friend Sub New(inText As String, isStringAResourceName As Boolean, noSpaceAtEnd As Boolean)
        CommonConstructorCalls()
        AddString(inText, isStringAResourceName, noSpaceAtEnd)
    End Sub

    ''' <summary>Constructor.</summary>
    ''' <param name="inDictionary">Contains the dictionary to insert into the
    ''' language strings.</param>
    Private Sub New(inDictionary As Dictionary(Of String, String))
        CommonConstructorCalls()
        ' This replaces the dictionary just filled, so the instance keeps the language keys of the
        ' given dictionary rather than those of the current culture list.
        _languageStrings = inDictionary
    End Sub

    ''' <summary>Calls several things in the Constructor.</summary>
    Private Sub CommonConstructorCalls()
        'Initialise _rm for detecting different languages:
        _rm = New Resources.ResourceManager("Meltania.Sprache",
                                            System.Reflection.Assembly.GetExecutingAssembly())

        'Initialise _languageStrings, and pay due respect to those languages
        'which have their own directory with resource dlls added.
        _languageStrings = New Dictionary(Of String, String)
        Dim iCulture As Globalization.CultureInfo
        For Each iCulture In CulturesAvailable
            ' Each two-letter code may occur only once in CulturesAvailable, because
            ' Dictionary.Add throws ArgumentException on a repeated key.
            _languageStrings.Add(iCulture.TwoLetterISOLanguageName, String.Empty)
        Next iCulture
    End Sub

    '1. Add a string, marking it as a resource name.
    '2. Add a string, marking it as a string literal.
    ''' <summary>Adds a string to the language strings.</summary>
    ''' <param name="inValue">The value to add.</param>
    ''' <param name="isStringAResourceName">True if the inValue should be
    ''' interpreted as a resource name.</param>
    ''' <param name="noSpaceAtEnd">True in case no space should be added at the
    ''' end.</param>
    Friend Sub AddString(inValue As String, isStringAResourceName As Boolean,
                         noSpaceAtEnd As Boolean)
        Dim toBeAdded As String

        Dim iCulture As Globalization.CultureInfo
        For Each iCulture In CulturesAvailable
            If isStringAResourceName Then

                Try
                    ' A missing resource name makes GetString return Nothing. Appending the space
                    ' to Nothing still gives " ", so in that case only the space is added.
                    toBeAdded = _rm.GetString(inValue, iCulture)
                    If Not noSpaceAtEnd Then toBeAdded &= " "
                Catch ex As Exception When (TypeOf ex Is ArgumentNullException OrElse
                        TypeOf ex Is Resources.MissingManifestResourceException OrElse
                        TypeOf ex Is Resources.MissingSatelliteAssemblyException)
                    'Note: all these exceptions are marked as "do not throw"
                    'exception, and nothing bad happens if nothing is returned by
                    'GetString in most situations.
                    toBeAdded = ""
                End Try

                ' The key was added in the constructor. A culture that joins CulturesAvailable
                ' later has no key, and the read inside &= throws KeyNotFoundException.
                _languageStrings(iCulture.TwoLetterISOLanguageName) &= toBeAdded
            Else
                _languageStrings(iCulture.TwoLetterISOLanguageName) &= inValue
                If Not noSpaceAtEnd Then
                    _languageStrings(iCulture.TwoLetterISOLanguageName) &= " "
                End If
            End If
        Next iCulture
    End Sub

    ''' <summary>Adds a new string formatted with String.Format to the
    ''' previous value.</summary>
    ''' <param name="inValue">The value to add.</param>
    ''' <param name="noSpaceAtEnd">True in case no space should be added at the
    ''' end.</param>
    Friend Sub AddFormatString(inValue As String, noSpaceAtEnd As Boolean,
                               inToInsert1 As String,
                               Optional inToInsert2 As String = Nothing,
                               Optional inToInsert3 As String = Nothing)
        Dim toBeAdded As String

        Dim iCulture As Globalization.CultureInfo
        For Each iCulture In CulturesAvailable
            ' A missing resource passes Nothing as the format, which throws ArgumentNullException.
            ' Unlike in AddString, then not even the space is added. A FormatException from more
            ' placeholders than values is not caught.
            Try

                ' The first Nothing among the optional values decides how many values are passed,
                ' so inToInsert3 is ignored while inToInsert2 is Nothing. For example, a resource
                ' "{0} players" with inToInsert1 "3" adds "3 players ".
                If inToInsert2 Is Nothing Then
                    toBeAdded = String.Format(Globalization.CultureInfo.InvariantCulture,
                        _rm.GetString(inValue, iCulture), inToInsert1)
                ElseIf inToInsert3 Is Nothing Then
                    toBeAdded = String.Format(Globalization.CultureInfo.InvariantCulture,
                        _rm.GetString(inValue, iCulture), inToInsert1, inToInsert2)
                Else
                    toBeAdded = String.Format(Globalization.CultureInfo.InvariantCulture,
                        _rm.GetString(inValue, iCulture), inToInsert1, inToInsert2, inToInsert3)
                End If

                If Not noSpaceAtEnd Then toBeAdded &= " "
            Catch ex As Exception When (TypeOf ex Is ArgumentNullException OrElse
                        TypeOf ex Is Resources.MissingManifestResourceException OrElse
                        TypeOf ex Is Resources.MissingSatelliteAssemblyException)
                'Note: all these exceptions are marked as "do not throw"
                'exception, and nothing bad happens if nothing is returned by
                'GetString in most situations.
                toBeAdded = ""
            End Try
            _languageStrings(iCulture.TwoLetterISOLanguageName) &= toBeAdded
        Next iCulture
    End Sub

    ''' <summary>Adds the language strings of the given Languagestring-object
    ''' to the current language strings.</summary>
    ''' <param name="inLanguageStrings">The language strings to add.</param>
    Friend Sub AddLanguageStrings(inLanguageStrings As LanguageStrings)
        Dim iCulture As Globalization.CultureInfo
        For Each iCulture In CulturesAvailable
            _languageStrings(iCulture.TwoLetterISOLanguageName) &=
                inLanguageStrings.GetString(iCulture.TwoLetterISOLanguageName)
        Next iCulture
    End Sub

    ''' <summary>Gets the stored language strings.</summary>
    ''' <param name="whichLanguage">Contains in which language the string should be
    ''' returned.</param>
    ''' <remarks>As every code is translated to a 2-letter code, the 2-letter-code
    ''' is used as dictionary code.</remarks>
    Friend Function GetString(whichLanguage As String) As String
        ' Unknown codes give an empty string, which AddLanguageStrings relies on for languages the
        ' source object lacks.
        Return If(Not _languageStrings.ContainsKey(whichLanguage),
                  "",
                  _languageStrings(whichLanguage))
    End Function

    ''' <summary>Clones the LanguageStrings-object.</summary>
    Friend Function Clone() As LanguageStrings
        ' The new dictionary copies the entries, so later additions to either object leave the
        ' other unchanged.
        Return New LanguageStrings(New Dictionary(Of String, String)(_languageStrings))
    End Function
End Class
End Namespace

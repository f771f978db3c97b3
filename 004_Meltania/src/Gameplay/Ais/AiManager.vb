Imports System.Security
Imports System.Security.Permissions
Imports Meltania.Gameplay.Forms
Imports Meltania.Gameplay.Players


Namespace Gameplay.Ais
''' <summary>
''' Holds a result for a straight draw check
''' </summary>
''' <remarks></remarks>
Public Class StraightDrawCheckResult
    Private ReadOnly _numberCardsThatMakeMeStraight As Integer
    Private ReadOnly _straightDrawInMyHand As Integer

    Friend Sub New(inWhichStraighDraw As Integer, inInMyPockets As Integer)
        _numberCardsThatMakeMeStraight = inWhichStraighDraw
        _straightDrawInMyHand = inInMyPockets
    End Sub

    ''' <summary>
    ''' The way to straight
    ''' </summary>
    ''' <remarks>When 0, it is already straight
    ''' When 1 it is open ended draw
    ''' When two, the draw is only semi-drawing
    ''' </remarks>
    Public ReadOnly Property NrCardsThatMakeMeStraight() As Integer
        Get
            Return _numberCardsThatMakeMeStraight
        End Get
    End Property

    ''' <summary>
    ''' The potential straight in my hand
    ''' </summary>
    Public ReadOnly Property StraightDrawInMyHand() As Integer
        Get
            Return _straightDrawInMyHand
        End Get
    End Property
End Class
''' <summary>
''' Stores the result of a two pair check
''' </summary>
''' <remarks></remarks>
Public Class TwoPairsCheckResult
    Private ReadOnly _pairsOnBridge As Integer
    Private ReadOnly _additionalInfo As Integer

    Friend Sub New(inPairsOnBridge As Integer, additionalInfo As Integer)
        _pairsOnBridge = inPairsOnBridge
        _additionalInfo = additionalInfo
    End Sub

    ''' <summary>
    ''' The number of pairs on the bridge (0 - 2)
    ''' </summary>
    ''' <remarks>When 2 one can easily be possible make out 4 of a kind straight</remarks>
    Public ReadOnly Property NrPairsOnBridge() As Integer
        Get
            Return _pairsOnBridge
        End Get
    End Property

    ''' <summary>
    ''' Some additional info, what it is will still be added
    ''' </summary>
    Public ReadOnly Property AdditionalInfo() As Integer
        Get
            Return _additionalInfo
        End Get
    End Property
End Class
Friend Class AiManager
    Inherits marshalbyrefobject

    Private ReadOnly _aiPath As String
    Private ReadOnly _ais As List(Of Ai)
    Private ReadOnly _domains As List(Of AppDomain)
    Private ReadOnly _types As List(Of TypeLocator)
    Private ReadOnly _randomGernerator As Random

    Private _formDebugWindow As FormDebugWindow
    Private _currentHandState As CurrentHandState
    Private _potsmanager As PotsManager
    Private _playersmanager As PlayersManager

    Friend Sub New()
        ' A seed from the cryptographic generator keeps managers created within the same clock
        ' tick from drawing the same opponent sequence.
        Dim randomBytes = New Byte(3) {}
        Security.Cryptography.RandomNumberGenerator.Create().GetBytes(randomBytes)
        Dim seed = BitConverter.ToInt32(randomBytes, 0)
        _randomGernerator = New Random(seed)

        _aiPath = Application.StartupPath & Common.AiSubfolder

        _ais = New List(Of Ai)
        _domains = New List(Of AppDomain)
        _types = PluginFinder.FindPlugins(_aiPath)
        For Each tl As TypeLocator In _types
            ' Every plug-in type gets its own domain, and each domain is recorded so ShutMeDown
            ' can unload it.
            Dim aiDomain As AppDomain = CreateSandboxDomain("Sandbox Domain", Application.StartupPath, _aiPath)
            Dim newAi As Ai = DirectCast(aiDomain.CreateInstanceAndUnwrap(tl.AssemblyName, tl.TypeName), Ai)
            newAi.FileLocation = tl.FileLocation
            _ais.Add(newAi)
            newAi.IndexInList = tl.FoundIndex
            _domains.Add(aiDomain)
        Next
        ' Every found type adds one entry to _ais, so this also guarantees _types is non-empty,
        ' which GetRandomAi relies on.
        If _ais.Count = 0 Then 'No Ai in Ais directory, throwing an exception ends the Bots existence
            Throw New Exceptions.NoAiFoundException(My.Resources.Sprache.errNoAis)
        End If
    End Sub

    Friend Function GetRandomAi() As Ai
        'The Bot allows multiple times the same ai to enter the game
        'Calling this function makes technically sense in order to get a valid ai of this type first
        'before someone puts it in a form which then is preferrable to tell the user which ai enters
        'But technically the game could also start with random ais and then for each player use this function
        'to create a new copy and assign these references
        'However, this must not be used in gameplay because it could allow cheating
        'In order to create ais later on, for example if the user wants another copy of her ai joining in, the
        'user can select the ai in the application then instead (how it is done now)
        Dim index As Integer = _randomGernerator.Next(_types.Count) 'Gets a random ai
        ' Each call creates a new domain and instance. Unlike GetAiFromFileName, the result is not
        ' added to _ais and gets no dependencies here.
        Dim tl = _types(index)
        Dim aiDomain As AppDomain = CreateSandboxDomain("Sandbox Domain", Application.StartupPath, _aiPath)
        Dim newAi As Ai = DirectCast(aiDomain.CreateInstanceAndUnwrap(tl.AssemblyName, tl.TypeName), Ai)
        newAi.FileLocation = tl.FileLocation
        newAi.IndexInList = tl.FoundIndex
        _domains.Add(aiDomain)
        Return newAi
    End Function

    Friend Shared Function CreateSandboxDomain(name As String, inAppPath As String, _
                                               inBinPath As String) As AppDomain
        ' Setup the app domain.
        Dim ads As New AppDomainSetup()
        ads.ApplicationBase = IO.Path.GetFullPath(inAppPath)
        ads.PrivateBinPath = inBinPath

        ' The set starts with no permissions and only Execution is granted, so code loaded into
        ' the domain can run but receives nothing more.
        Dim rights As New PermissionSet(PermissionState.None)
        rights.AddPermission(New SecurityPermission(SecurityPermissionFlag.Execution))

        Return AppDomain.CreateDomain(name, Nothing, ads, rights)
    End Function

    Friend Sub SetDependencis(inCurrentHandState As CurrentHandState, inFormDebugWindow As IFormDebugWindow,
                              inPotsManager As PotsManager, inPlayersManager As PlayersManager)

        ' Only the instances created in the constructor are wired here. Later instances from
        ' GetRandomAi are not wired.
        For Each currentAi As Ai In _ais
            currentAi.SetCurrentHandState = inCurrentHandState
            currentAi.SetIDebugWindowGui = inFormDebugWindow
            currentAi.SetPotsManager = inPotsManager
            currentAi.SetPlayersManager = inPlayersManager
        Next
        ' The references are kept so GetAiFromFileName can wire instances created after this call.
        _currentHandState = inCurrentHandState
        _formDebugWindow = inFormDebugWindow
        _potsmanager = inPotsManager
        _playersmanager = inPlayersManager
        inPlayersManager.SetAiDependencis(inCurrentHandState, inFormDebugWindow, inPotsManager)
    End Sub

    Friend Sub ShowFormDebugWindow()
        _formDebugWindow.Show()
        _formDebugWindow.BringToFront()
    End Sub

    Friend Sub ShutMeDown()
        ' Every domain is unloaded even when one unload throws; the first exception is passed
        ' on to the caller after the loop.
        Dim firstError As Exception = Nothing
        For Each domain As AppDomain In _domains
            Try
                AppDomain.Unload(domain)
            Catch ex As Exception
                If firstError Is Nothing Then firstError = ex
            End Try
        Next
        If firstError IsNot Nothing Then
            Throw firstError
        End If
    End Sub

    Friend ReadOnly Property NumberDifferentAis As Integer
        Get
            Return _ais.Count
        End Get
    End Property

    Friend ReadOnly Property AIs As List(Of Ai)
        Get
            Return _ais
        End Get
    End Property

    ''' <summary>
    ''' The index is treated as one-based in 1..Count. With 3 ais and index 1, right gives _ais(1)
    ''' and left gives _ais(2). With index 3, right gives _ais(0) and left gives _ais(1).
    ''' </summary>
    Friend Function GetNeighbourAi(inIndexInList As Integer, inRight As Boolean) As Ai
        Dim result As Ai
        If inRight Then
            result = _ais(inIndexInList Mod _ais.Count)
        Else 'it is left!
            ' Subtracting 2 turns the one-based position into the zero-based index of the previous
            ' ai. Any negative result wraps only to the last entry.
            inIndexInList -= 2
            If inIndexInList < 0 Then
                inIndexInList = _ais.Count - 1
            End If
            result = _ais(inIndexInList)
        End If
        Return result
    End Function

    Friend Function GetAiFromFileName(inFileName As String) As Ai
        Dim result As Ai = Nothing
        For Each tl As TypeLocator In _types
            ' The file name must match exactly and case-sensitively. Only the first match is used,
            ' and Nothing is returned when none matches.
            If tl.FileLocation.Equals(inFileName) Then
                ' Each call creates a new domain and instance, even for a file that was loaded
                ' before.
                Dim aiDomain As AppDomain = CreateSandboxDomain("Sandbox Domain", Application.StartupPath, _aiPath)
                result = DirectCast(aiDomain.CreateInstanceAndUnwrap(tl.AssemblyName, tl.TypeName), Ai)
                result.FileLocation = inFileName
                result.IndexInList = tl.FoundIndex
                result.SetCurrentHandState = _currentHandState
                result.SetIDebugWindowGui = _formDebugWindow
                result.SetPotsManager = _potsmanager
                result.SetPlayersManager = _playersmanager
                _domains.Add(aiDomain)
                Exit For
            End If
        Next
        Return result
    End Function
End Class
''' <summary>
''' Doc class
''' </summary>
''' <remarks>Public xml-commentary does not seem to work in vb</remarks>
Friend NotInheritable Class NamespaceDoc
    Private Sub New()
    End Sub
End Class
End Namespace

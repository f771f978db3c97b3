Imports System.IO
Imports System.Reflection


Namespace Gameplay.Ais
''' <summary>
''' PluginFinder searches for the Plugin-type in an assembly. 
''' </summary>
Public Class PluginFinder
    Inherits MarshalByRefObject
    ''' <summary>
    ''' Returning Nothing gives this object an unlimited remoting lease, so the proxy used across
    ''' the discovery domain does not expire while a search is running.
    ''' </summary>
    Public Overrides Function InitializeLifetimeService() As Object
        Return Nothing
    End Function


    ''' <summary>
    ''' Plugin assemblies are loaded only inside a temporary AppDomain that can be unloaded
    ''' afterwards. Any failure, including a missing directory, yields an empty list instead of an
    ''' exception.
    ''' </summary>
    Friend Shared Function FindPlugins(inPath As String) As List(Of TypeLocator)
        Dim loader As AppDomain = Nothing

        Try
            loader = AppDomain.CreateDomain("Discovery Domain")
            ' PluginFinder is a MarshalByRefObject, so this call returns a proxy and Find runs
            ' inside the loader domain. Only the serializable TypeLocator results come back.
            Return DirectCast(loader.CreateInstanceAndUnwrap( _
                                  GetType(PluginFinder).Assembly.FullName, GetType(PluginFinder).FullName),  _
                              PluginFinder).Find(inPath)

        Catch ex As Exception
            ' Couldn't load a file
            ' that's ok, we just ignore it
        Finally
            ' The Finally block also runs after the successful Return, so the loader domain and
            ' every assembly it loaded are always unloaded.
            If Not loader Is Nothing Then
                AppDomain.Unload(loader)
            End If
        End Try

        Return New List(Of TypeLocator)
    End Function

    ''' <summary>
    ''' This is the single-file form of FindPlugins. It returns Nothing when the file cannot be
    ''' loaded or holds no plugin type.
    ''' </summary>
    Friend Shared Function FindPlugin(inFilePath As String) As TypeLocator
        Dim loader As AppDomain = Nothing

        Try
            loader = AppDomain.CreateDomain("Discovery Domain")
            Return DirectCast(loader.CreateInstanceAndUnwrap( _
                                  GetType(PluginFinder).Assembly.FullName, GetType(PluginFinder).FullName), _
                              PluginFinder).FindOne(inFilePath)

        Catch ex As Exception
            ' Couldn't load a file
            ' that's ok, we just ignore it
        Finally
            If Not loader Is Nothing Then
                AppDomain.Unload(loader)
            End If
        End Try

        Return Nothing
    End Function


    ''' <summary>
    ''' Finds all files in assembly which implements the Ai-type.
    ''' </summary>
    ''' <param name="inPluginPath"></param>
    ''' <returns></returns>
    ''' <remarks>The path must point to a directory </remarks>
    Private Function Find(inPluginPath As String) As List(Of TypeLocator)
        Dim result As New List(Of TypeLocator)

        Dim pluginType As Type = _
            Assembly.GetExecutingAssembly().GetType(GetType(Ai).FullName)

        Dim unique As Integer

        For Each file As String In Directory.GetFiles(Path.GetFullPath(inPluginPath), "*.dll")
            ' A "*.dll" search pattern can also match longer extensions. This ordinal,
            ' case-insensitive check keeps only names that end exactly in ".dll".
            If (file.Substring(Math.Max(0, file.Length - 4)).Equals(".dll", StringComparison.OrdinalIgnoreCase)) Then
                Try
                    Dim pluginAssembly As Assembly = Assembly.LoadFrom(file)
                    For Each t As Type In pluginAssembly.GetExportedTypes()
                        ' Ai itself is excluded. Every other exported type assignable to Ai
                        ' counts, including further abstract subtypes.
                        If (t IsNot pluginType) And pluginType.IsAssignableFrom(t) Then
                            result.Add( _
                                New TypeLocator(pluginAssembly.FullName, t.FullName, file, unique))
                            ' The counter runs across all files. The third plugin found anywhere
                            ' in the directory gets FoundIndex 2.
                            unique += 1
                        End If
                    Next
                Catch ex As Exception
                    ' couldn't load DLL
                    ' just ignore it without throwing, this is a service that should work
                    ' even if some files are not valid
                End Try
            End If
        Next
        Return result
    End Function

    ''' <summary>
    ''' Only the first matching type in the file is returned, always with FoundIndex 0. Other plugin
    ''' types in the same file are ignored.
    ''' </summary>
    Private Function FindOne(inPlugin As String) As TypeLocator
        Dim pluginType As Type = _
            Assembly.GetExecutingAssembly().GetType(GetType(Ai).FullName)

        If (inPlugin.Substring(Math.Max(0, inPlugin.Length - 4)).Equals(".dll", StringComparison.OrdinalIgnoreCase)) Then
            Try
                Dim pluginAssembly As Assembly = Assembly.LoadFrom(inPlugin)
                For Each t As Type In pluginAssembly.GetExportedTypes()
                    If (t IsNot pluginType) And pluginType.IsAssignableFrom(t) Then
                        Return New TypeLocator( _
                            pluginAssembly.FullName, t.FullName, inPlugin, 0)
                    End If
                Next
            Catch ex As Exception
                ' Couldn't load dll
            End Try
        End If

        Return Nothing
    End Function
End Class

''' <summary>
''' Serializable so that instances are copied by value out of the discovery domain.
''' </summary>
<Serializable()> _
Public Class TypeLocator
    Private ReadOnly _assemblyName As String
    Private ReadOnly _typeName As String
    Private ReadOnly _fileLocation As String
    Private ReadOnly _foundIndex As Integer

    Public Sub New(assemblyName As String, typeName As String, fileLocation As String, _
                   foundIndex As Integer)

        ' the optional uniqueString is used to specify which type at a given
        ' location is required
        If String.IsNullOrEmpty(assemblyName) Then
            ' An empty name is rejected with ArgumentNullException as well. fileLocation is not
            ' checked and may be Nothing.
            Throw New ArgumentNullException("assemblyName")
        End If

        If String.IsNullOrEmpty(typeName) Then
            Throw New ArgumentNullException("typeName")
        End If

        Me._assemblyName = assemblyName
        Me._typeName = typeName
        Me._fileLocation = fileLocation
        Me._foundIndex = foundIndex


    End Sub

    Public ReadOnly Property FoundIndex() As Integer
        Get
            Return _foundIndex
        End Get
    End Property

    Public ReadOnly Property AssemblyName() As String
        Get
            Return Me._assemblyName
        End Get
    End Property

    Public ReadOnly Property TypeName() As String
        Get
            Return Me._typeName
        End Get
    End Property

    Friend ReadOnly Property FileLocation() As String
        Get
            Return Me._fileLocation
        End Get
    End Property
End Class
End Namespace

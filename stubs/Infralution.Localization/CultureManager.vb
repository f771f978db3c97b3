' Stand-in for the third-party Infralution.Localization CultureManager: only the members the
' program's forms call.
Imports System.ComponentModel
Imports System.Globalization
Imports System.Resources
Imports System.Threading

' RootNamespace Infralution.Localization gives the namespace.

''' <summary>
''' Re-applies the resources of its managed form when ApplicationUICulture changes, then raises
''' UICultureChanged so that the form can set the texts it builds in code.
''' </summary>
Public Class CultureManager
    Inherits Component

    ''' <summary>The live instances, told about every culture change.</summary>
    Private Shared ReadOnly _instances As New List(Of CultureManager)

    ''' <summary>The culture set last; the thread's UI culture until then.</summary>
    Private Shared _applicationUICulture As CultureInfo

    Private ReadOnly _excludeProperties As New List(Of String)

    ''' <summary>Raised after the managed form's resources have been re-applied.</summary>
    Public Event UICultureChanged(newCulture As CultureInfo)

    Public Sub New(inContainer As IContainer)
        inContainer.Add(Me)
        _instances.Add(Me)
    End Sub

    ''' <summary>The form whose resources are re-applied.</summary>
    Public Property ManagedControl As Control

    ''' <summary>
    ''' Properties not re-applied: either a property name ("Visible") for every control or
    ''' "ControlName.Property" for one control.
    ''' </summary>
    Public ReadOnly Property ExcludeProperties As List(Of String)
        Get
            Return _excludeProperties
        End Get
    End Property

    ''' <summary>
    ''' Setting it sets the current thread's UI culture and culture, re-applies the resources of
    ''' every managed form and raises UICultureChanged on every instance.
    ''' </summary>
    Public Shared Property ApplicationUICulture As CultureInfo
        Get
            If _applicationUICulture Is Nothing Then
                Return Thread.CurrentThread.CurrentUICulture
            End If
            Return _applicationUICulture
        End Get
        Set(value As CultureInfo)
            Dim oldCulture As CultureInfo = ApplicationUICulture
            _applicationUICulture = value
            Thread.CurrentThread.CurrentUICulture = value
            ' The forms' handlers read texts by CurrentCulture, so it has to be switched first.
            Thread.CurrentThread.CurrentCulture = value
            For Each manager As CultureManager In _instances.ToArray()
                manager.ChangeCulture(value, oldCulture)
            Next
        End Set
    End Property

    Protected Overrides Sub Dispose(inDisposing As Boolean)
        _instances.Remove(Me)
        MyBase.Dispose(inDisposing)
    End Sub

    Private Sub ChangeCulture(inCulture As CultureInfo, inOldCulture As CultureInfo)
        If ManagedControl Is Nothing OrElse ManagedControl.IsDisposed Then Return
        ManagedControl.SuspendLayout()
        ApplyResources(inCulture, inOldCulture)
        ManagedControl.ResumeLayout()
        RaiseEvent UICultureChanged(inCulture)
    End Sub

    ''' <summary>
    ''' The culture and its parents, the invariant culture first.
    ''' </summary>
    Private Shared Function NeutralFirst(inCulture As CultureInfo) As List(Of CultureInfo)
        Dim result As New List(Of CultureInfo)
        Do
            result.Insert(0, inCulture)
            If inCulture.Equals(CultureInfo.InvariantCulture) Then Return result
            inCulture = inCulture.Parent
        Loop
    End Function

    ''' <summary>
    ''' Applies the "Name.Property" entries of the form's resources, its base forms' first, to
    ''' the form ("$this") and to its controls and menu items of that Name. Only the entries that
    ''' the new or the old culture's own resources hold are applied, with the new culture's value
    ''' (the neutral one where it has none); the rest (sizes, locations) stays as it is at run time.
    ''' </summary>
    Private Sub ApplyResources(inCulture As CultureInfo, inOldCulture As CultureInfo)
        Dim values As New Dictionary(Of String, Object)
        Dim changedKeys As New HashSet(Of String)
        Dim types As New List(Of Type)
        Dim formType As Type = ManagedControl.GetType()
        While formType IsNot Nothing AndAlso formType.Assembly IsNot GetType(Control).Assembly
            types.Insert(0, formType)
            formType = formType.BaseType
        End While
        ' Neutral culture first, so the more specific cultures overwrite it.
        Dim cultures As List(Of CultureInfo) = NeutralFirst(inCulture)
        ' The culture switched from: its own resources name entries to apply, but give no values.
        Dim oldCultures As IEnumerable(Of CultureInfo) = NeutralFirst(inOldCulture).Except(cultures)
        For Each t As Type In types
            If t.Assembly.GetManifestResourceInfo(t.FullName & ".resources") Is Nothing Then Continue For
            Dim manager As New ComponentResourceManager(t)
            For Each c As CultureInfo In cultures.Concat(oldCultures)
                Dim resourceSet As ResourceSet = manager.GetResourceSet(c, True, False)
                If resourceSet Is Nothing Then Continue For
                For Each entry As DictionaryEntry In resourceSet
                    If cultures.Contains(c) Then values(CStr(entry.Key)) = entry.Value
                    If Not c.Equals(CultureInfo.InvariantCulture) Then changedKeys.Add(CStr(entry.Key))
                Next
            Next
        Next

        Dim components As New Dictionary(Of String, Object)
        components("$this") = ManagedControl
        AddControls(ManagedControl, components)

        For Each pair As KeyValuePair(Of String, Object) In values
            If Not changedKeys.Contains(pair.Key) Then Continue For
            Dim dot As Integer = pair.Key.IndexOf("."c)
            If dot <= 0 Then Continue For
            Dim componentName As String = pair.Key.Substring(0, dot)
            Dim propertyName As String = pair.Key.Substring(dot + 1)
            If Not components.ContainsKey(componentName) Then Continue For
            If _excludeProperties.Contains(propertyName) OrElse _excludeProperties.Contains(pair.Key) Then Continue For
            Dim target As Object = components(componentName)
            Dim prop As PropertyDescriptor = TypeDescriptor.GetProperties(target)(propertyName)
            If prop Is Nothing OrElse prop.IsReadOnly Then Continue For
            If pair.Value IsNot Nothing AndAlso Not prop.PropertyType.IsInstanceOfType(pair.Value) Then Continue For
            prop.SetValue(target, pair.Value)
        Next
    End Sub

    ''' <summary>Adds the child controls, their context menus and menu items by Name.</summary>
    Private Shared Sub AddControls(inParent As Control, inComponents As Dictionary(Of String, Object))
        For Each child As Control In inParent.Controls
            If Not String.IsNullOrEmpty(child.Name) Then inComponents(child.Name) = child
            Dim strip As ToolStrip = TryCast(child, ToolStrip)
            If strip IsNot Nothing Then AddItems(strip.Items, inComponents)
            If child.ContextMenuStrip IsNot Nothing Then
                inComponents(child.ContextMenuStrip.Name) = child.ContextMenuStrip
                AddItems(child.ContextMenuStrip.Items, inComponents)
            End If
            AddControls(child, inComponents)
        Next
    End Sub

    Private Shared Sub AddItems(inItems As ToolStripItemCollection, inComponents As Dictionary(Of String, Object))
        For Each item As ToolStripItem In inItems
            If Not String.IsNullOrEmpty(item.Name) Then inComponents(item.Name) = item
            Dim dropDown As ToolStripDropDownItem = TryCast(item, ToolStripDropDownItem)
            If dropDown IsNot Nothing Then AddItems(dropDown.DropDownItems, inComponents)
        Next
    End Sub

End Class


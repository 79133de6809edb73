' Stands in for the maker's plug-in library dv.Plugin.Connector: the context a host hands to its
' plug-ins (IPluginContext, which the main form implements), the delegates of its events, and
' PluginHelper, which loads plug-in assemblies from a folder and hands the context to the plug-ins.
' The plug-in contract IPlugin is this stand-in's own: a plug-in is a public class with a constructor
' without parameters that implements IPlugin, in a *.dll of the folder given to LoadPlugins.

Namespace dv.Plugin.Connector

    Public Delegate Sub raiseCustomEventHandler(ByVal sender As Object, ByVal e As Object)
    Public Delegate Sub disposeEventHandler(ByVal sender As Object, ByVal e As Object)
    Public Delegate Sub initializeEventHandler(ByVal sender As Object, ByVal e As Object)
    Public Delegate Sub loadEventHandler(ByVal sender As Object, ByVal e As Object)
    Public Delegate Sub menuActionEventHandler(ByVal sender As Object, ByVal e As Object)
    Public Delegate Sub toolbarActionEventHandler(ByVal sender As Object, ByVal e As Object)
    Public Delegate Sub unloadEventHandler(ByVal sender As Object, ByVal e As Object)

    Public Interface IPluginContext
        Event OnPluginContextCustomEvent As raiseCustomEventHandler
        Event OnPluginContextDispose As disposeEventHandler
        Event OnPluginContextInitialize As initializeEventHandler
        Event OnPluginContextLoad As loadEventHandler
        Event OnPluginContextMenuAction As menuActionEventHandler
        Event OnPluginContextToolBarAction As toolbarActionEventHandler
        Event OnPluginContextUnload As unloadEventHandler

        Function GetSetting(ByVal key As String) As Object
        Function InvokeMethod(ByVal methodName As String, ByVal parameters As Object) As Object
        Function InvokeMethod(ByVal methodName As String, ByVal parameters As Object, ByRef interactingObject As Object) As Object
        Sub SetMenubarEntry(ByVal caption As String, ByVal key As String)
        Sub SetMenubarSubEntry(ByVal caption As String, ByVal key As String, ByVal parentKey As String, ByVal enabled As Boolean)
        Sub RemoveMenubarEntry(ByVal caption As String, ByVal key As String)
        Sub RemoveMenubarEntries(ByVal pluginName As String)
        Sub RemoveMenubarSubEntry(ByVal caption As String, ByVal key As String, ByVal parentKey As String)
        Sub SetToolbarButton(ByVal caption As String, ByVal key As String)
        Sub RemoveToolbarButton(ByVal key As String)
        Sub RemoveToolbarButtons(ByVal pluginName As String)
    End Interface

    Public Interface IPlugin
        Sub Initialize(ByVal context As IPluginContext)
    End Interface

    Public Class PluginHelper

        ' The loaded assemblies by name, without case as .NET compares assembly names.
        Private Shared ReadOnly Loaded As New Dictionary(Of String, Reflection.Assembly)(StringComparer.OrdinalIgnoreCase)

        ''' <summary>
        ''' Loads every *.dll of the folder. A missing folder loads nothing; a file that is not a .NET
        ''' assembly is skipped.
        ''' </summary>
        Public Shared Sub LoadPlugins(ByVal path As String)
            If Not Directory.Exists(path) Then Exit Sub
            For Each fileName As String In Directory.GetFiles(path, "*.dll")
                Dim plugin As Reflection.Assembly
                Try
                    plugin = Reflection.Assembly.LoadFrom(fileName)
                Catch ex As BadImageFormatException
                    Continue For
                End Try
                Loaded(plugin.GetName().Name) = plugin
            Next
        End Sub

        ''' <summary>
        ''' Whether LoadPlugins loaded an assembly of this name, e.g. "Qualaren.Ambiente.Full".
        ''' </summary>
        Public Shared Function IsLoadedPlugin(ByVal name As String) As Boolean
            Return Loaded.ContainsKey(name)
        End Function

        ''' <summary>
        ''' Creates every IPlugin class of the loaded assemblies and hands it the context.
        ''' </summary>
        Public Shared Sub InitializePlugins(ByVal context As IPluginContext)
            For Each plugin As Reflection.Assembly In Loaded.Values
                For Each pluginType As Type In plugin.GetExportedTypes()
                    If pluginType.IsClass AndAlso Not pluginType.IsAbstract AndAlso GetType(IPlugin).IsAssignableFrom(pluginType) Then
                        CType(Activator.CreateInstance(pluginType), IPlugin).Initialize(context)
                    End If
                Next
            Next
        End Sub

    End Class

End Namespace

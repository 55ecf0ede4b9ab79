' Stand-in for the LightSwitch server runtime's start: at the site's start it composes the MEF
' exports of the bin folder, loads the module's definition and creates the application.
Imports System.ComponentModel.Composition.Hosting
Imports System.Resources
Imports System.Web
Imports Microsoft.LightSwitch.Model
Imports Microsoft.LightSwitch.ServerGenerated
Imports Microsoft.LightSwitch.Threading

Namespace Microsoft.LightSwitch.Server
    Public NotInheritable Class ServerHost
        Implements IHttpModule

        Private Shared ReadOnly StartLock As New Object
        Friend Shared ReadOnly Initializers As New List(Of Action(Of Object))
        Public Shared Property Application As IServerApplication
        Public Shared Property Definition As ServiceApplicationDefinition

        Public Sub Init(context As HttpApplication) Implements IHttpModule.Init
            SyncLock StartLock
                If Application Is Nothing Then Start(HttpRuntime.BinDirectory)
            End SyncLock
        End Sub

        ''' <summary>Starts the application found among the assemblies of a folder and returns its module.</summary>
        Public Shared Function Start(binDirectory As String) As IModule
            Dim container As New CompositionContainer(New DirectoryCatalog(binDirectory))
            Dim loader = container.GetExports(Of IModuleDefinitionLoader, IDictionary(Of String, Object))().Single()
            Dim fragments As New List(Of XElement)
            For Each fragment In loader.Value.LoadModelFragments()
                Using fragment
                    fragments.Add(XElement.Load(fragment))
                End Using
            Next
            Definition = New ServiceApplicationDefinition(loader.Metadata("Name"), fragments, loader.Value.GetModelResourceManager())
            Application = container.GetExportedValue(Of IServerApplicationFactory)().CreateApplication(Definition, New Dispatcher())
            For Each initialize In Initializers
                initialize(Application)
            Next
            Return container.GetExports(Of IModuleFactory, IDictionary(Of String, Object))().
                Single(Function(factory) factory.Metadata("Name") = Definition.Name).Value.GetModule(Definition)
        End Function

        Public Sub Dispose() Implements IHttpModule.Dispose
        End Sub

        Private NotInheritable Class Dispatcher
            Implements IDispatcher
        End Class
    End Class

    ''' <summary>The definition of the module: its name, its model fragments and their resources.</summary>
    Public NotInheritable Class ServiceApplicationDefinition
        Implements IServiceApplicationDefinition

        Public Sub New(name As String, fragments As List(Of XElement), resourceManager As ResourceManager)
            Me.Name = name
            Me.Fragments = fragments
            Me.ResourceManager = resourceManager
        End Sub

        Public ReadOnly Property Name As String
        Public ReadOnly Property Fragments As List(Of XElement)
        Public ReadOnly Property ResourceManager As ResourceManager
    End Class
End Namespace

' Stand-in for the LightSwitch server runtime, which no package registry serves: only the types
' and members that the application's code uses, doing their plain work. Its start is ServerHost.vb.
Imports System.Collections.ObjectModel
Imports System.IO
Imports System.Resources
Imports Microsoft.LightSwitch.Details.Framework.Base
Imports Microsoft.LightSwitch.Model
Imports Microsoft.LightSwitch.Server
Imports Microsoft.LightSwitch.Threading

Namespace Microsoft.LightSwitch
    Public Interface IModule
    End Interface

    Public Interface IModuleFactory
        Function GetModule(moduleDefinition As IModuleDefinition) As IModule
    End Interface

    Public Interface IDataService
    End Interface
End Namespace

Namespace Microsoft.LightSwitch.Model
    Public Interface IModuleDefinition
    End Interface

    Public Interface IServiceApplicationDefinition
        Inherits IModuleDefinition
    End Interface

    Public Interface IModuleDefinitionLoader
        Function GetModelResourceManager() As ResourceManager
        Function LoadModelFragments() As IEnumerable(Of Stream)
    End Interface

    ''' <summary>MEF metadata: the module name that a loader serves.</summary>
    <ComponentModel.Composition.MetadataAttribute, AttributeUsage(AttributeTargets.Class)>
    Public NotInheritable Class ModuleDefinitionLoaderAttribute
        Inherits Attribute
        Public Sub New(name As String)
            Me.Name = name
        End Sub
        Public ReadOnly Property Name As String
    End Class
End Namespace

Namespace Microsoft.LightSwitch.Threading
    Public Interface IDispatcher
    End Interface
End Namespace

Namespace Microsoft.LightSwitch.Server
    Public Interface IServerApplication
    End Interface

    Public Interface IServerApplicationContext
    End Interface
End Namespace

Namespace Microsoft.LightSwitch.Internal
    Public Interface IDataServiceFactory
    End Interface

    Public Interface IDataServiceImplementation
    End Interface

    Public Interface ITypeMappingProvider
        Function GetImplementationType(definitionType As Type) As Type
    End Interface
End Namespace

Namespace Microsoft.LightSwitch.Security
    Public NotInheritable Class ApplicationPermissions
        ''' <summary>The permissions that the runtime knows: its own security administration.</summary>
        Public Shared ReadOnly Property AllPermissions As New ReadOnlyCollection(Of String)(
            {"Microsoft.LightSwitch.Security:SecurityAdministration"})
    End Class
End Namespace

Namespace Microsoft.LightSwitch.Framework.Server
    Public MustInherit Class ServerApplication(Of TApp, TDetails As New)
        Implements IServerApplication, IModule

        ''' <summary>The application that the runtime started.</summary>
        Public Shared ReadOnly Property Current As IServerApplication
            Get
                Return ServerHost.Application
            End Get
        End Property

        Public ReadOnly Property Details As TDetails

        Protected Sub New()
            Details = New TDetails()
            ' Creating an instance of a beforefieldinit type does not run its type initializer, where
            ' the details' Entry registers the application's initializers: run it here.
            System.Runtime.CompilerServices.RuntimeHelpers.RunClassConstructor(GetType(TDetails).TypeHandle)
        End Sub
    End Class

    Public MustInherit Class ServerApplication(Of TApp, TDetails As New, TWorkspace)
        Inherits ServerApplication(Of TApp, TDetails)

        Protected Sub New(applicationDefinition As IServiceApplicationDefinition, logicDispatcher As IDispatcher)
        End Sub
    End Class

    Public MustInherit Class ServerApplicationContext(Of TContext, TApp, TWorkspace As New)
        Implements IServerApplicationContext

        Public ReadOnly Property Application As TApp = ServerHost.Application
        Public ReadOnly Property DataWorkspace As New TWorkspace
    End Class

    Public Class DefaultPageBase
        Inherits System.Web.UI.Page
    End Class
End Namespace

Namespace Microsoft.LightSwitch.Details.Framework.Base
    Public MustInherit Class ApplicationDetails(Of TApp, TDetails)
        Public Class Entry
            Public Sub New(initialized As Action(Of TApp))
                ServerHost.Initializers.Add(Sub(application) initialized(application))
            End Sub
        End Class
    End Class

    Public MustInherit Class DataWorkspaceDetails(Of TWorkspace, TDetails, TProps As New)
        Public ReadOnly Property Properties As New TProps
    End Class

    Public MustInherit Class DataWorkspacePropertySet(Of TWorkspace, TDetails)
    End Class
End Namespace

Namespace Microsoft.LightSwitch.Details.Framework.Server
    Public MustInherit Class ServerApplicationDetails(Of TApp, TDetails)
        Inherits ApplicationDetails(Of TApp, TDetails)

        Public Shadows Class Entry
            Inherits ApplicationDetails(Of TApp, TDetails).Entry
            Public Sub New(initialized As Action(Of TApp))
                MyBase.New(initialized)
            End Sub
        End Class
    End Class

    Public MustInherit Class ServerApplicationDetails(Of TApp, TDetails, TProps As New, TCmds As New, TMethods As New)
        Inherits ServerApplicationDetails(Of TApp, TDetails)

        Public ReadOnly Property Properties As New TProps
        Public ReadOnly Property Commands As New TCmds
        Public ReadOnly Property Methods As New TMethods
    End Class

    Public MustInherit Class ServerApplicationPropertySet(Of TApp, TDetails)
    End Class

    Public MustInherit Class ServerApplicationCommandSet(Of TApp, TDetails)
    End Class

    Public MustInherit Class ServerApplicationMethodSet(Of TApp, TDetails)
    End Class
End Namespace

Namespace Microsoft.LightSwitch.Framework.Base
    Public MustInherit Class DataWorkspace(Of TWorkspace, TDetails)
    End Class

    Public MustInherit Class ModuleFactory
        Implements IModuleFactory
        Public MustOverride Function GetModule(moduleDefinition As IModuleDefinition) As IModule Implements IModuleFactory.GetModule
    End Class

    ''' <summary>MEF metadata: the module name that a module factory serves.</summary>
    <ComponentModel.Composition.MetadataAttribute, AttributeUsage(AttributeTargets.Class)>
    Public NotInheritable Class ModuleFactoryAttribute
        Inherits Attribute
        Public Sub New(name As String)
            Me.Name = name
        End Sub
        Public ReadOnly Property Name As String
    End Class
End Namespace

Namespace Microsoft.LightSwitch.ServerGenerated
    Public Interface IServerApplicationFactory
        Function CreateApplication(applicationDefinition As IServiceApplicationDefinition, logicDispatcher As IDispatcher) As IServerApplication
    End Interface
End Namespace

Namespace Microsoft.LightSwitch.ServerGenerated.Implementation
    Public MustInherit Class ServerApplicationFactory
        Implements IServerApplicationFactory

        ''' <summary>The runtime's call into the generated factory.</summary>
        Public Function CreateServerApplication(applicationDefinition As IServiceApplicationDefinition, logicDispatcher As IDispatcher) As IServerApplication _
            Implements IServerApplicationFactory.CreateApplication
            Return CreateApplication(applicationDefinition, logicDispatcher)
        End Function

        Protected MustOverride Function CreateApplication(applicationDefinition As IServiceApplicationDefinition, logicDispatcher As IDispatcher) As IServerApplication
        Public MustOverride Function CreateContext() As IServerApplicationContext
    End Class

    Public MustInherit Class DataServiceFactory
        Implements Internal.IDataServiceFactory

        Protected Overridable Function CreateDataService(dataServiceType As Type) As IDataService
            Return Activator.CreateInstance(dataServiceType)
        End Function

        Protected Overridable Function CreateDataServiceImplementation(Of TDataService As IDataService)(dataService As TDataService) As Internal.IDataServiceImplementation
            Return TryCast(dataService, Internal.IDataServiceImplementation)
        End Function
    End Class
End Namespace

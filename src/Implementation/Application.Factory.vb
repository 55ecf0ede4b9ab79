' Exported through MEF as the server application factory. The framework asks it for the
' Application instance and for each server application context.
Imports System
Imports System.ComponentModel
Imports System.ComponentModel.Composition
Imports System.Diagnostics.CodeAnalysis
Imports Microsoft.LightSwitch.Server
Imports Microsoft.LightSwitch.Framework.Interfaces
Imports ___Application = LightSwitchApplication.Application
Imports ___ServerApplicationContext = LightSwitchApplication.ServerApplicationContext

Namespace Implementation
''' <summary>
''' With CreationPolicy.Shared, a MEF container reuses one factory instance for all imports.
''' </summary>
<EditorBrowsable(EditorBrowsableState.Never)> _
<Export(GetType(Microsoft.LightSwitch.ServerGenerated.IServerApplicationFactory))> _
<PartCreationPolicy(CreationPolicy.Shared)> _
Public NotInheritable Class ApplicationFactory
    Inherits Microsoft.LightSwitch.ServerGenerated.Implementation.ServerApplicationFactory
    <SuppressMessage("Microsoft.Design", "CA1062:ValidateArgumentsOfPublicMethods")> _
    Protected Overrides Function CreateApplication( _
        ByVal applicationDefinition As Microsoft.LightSwitch.Model.IServiceApplicationDefinition, _
        ByVal logicDispatcher As Microsoft.LightSwitch.Threading.IDispatcher) As Microsoft.LightSwitch.Server.IServerApplication

        ' Builds a new Application on each call, forwarding both arguments to its constructor.
        Return New LightSwitchApplication.Application(applicationDefinition, logicDispatcher)

    End Function

    Public Overrides Function CreateContext() As Microsoft.LightSwitch.Server.IServerApplicationContext

        ' Returns a new ServerApplicationContext on every call, so contexts are never reused by
        ' this factory.
        Return New LightSwitchApplication.ServerApplicationContext()

    End Function
End Class
End Namespace

' Exported through MEF as the data service factory. Both overrides forward their arguments to
' DataServiceFactory unchanged, so creating a data service or its implementation behaves exactly
' as in the base class. Any change to how data services are built would go in these two methods.
Imports System
Imports System.CodeDom.Compiler
Imports System.ComponentModel
Imports System.ComponentModel.Composition
Imports System.Diagnostics.CodeAnalysis
Imports Microsoft.LightSwitch.Framework
Imports Microsoft.LightSwitch.Framework.ServerImpl
Imports Microsoft.LightSwitch.Internal
Imports Microsoft.LightSwitch
Imports Microsoft.LightSwitch.Framework.Interfaces
Imports Microsoft.LightSwitch.Framework.Base
Imports Microsoft.LightSwitch.Threading
Imports Microsoft.LightSwitch.Server
Imports Microsoft.LightSwitch.ServerGenerated.Implementation
Imports ___DataWorkspace = LightSwitchApplication.DataWorkspace

Namespace Implementation
<EditorBrowsableAttribute(EditorBrowsableState.Never)> _
<GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "12.1.0.0")> _
<SuppressMessage("Microsoft.Performance", "CA1812")> _
<PartCreationPolicy(CreationPolicy.Shared)> _
<Export(GetType(Microsoft.LightSwitch.Internal.IDataServiceFactory))> _
Public Class __DataServiceFactory
    Inherits Microsoft.LightSwitch.ServerGenerated.Implementation.DataServiceFactory

    ''' <summary>
    ''' Returns the base result for the given type as is.
    ''' </summary>
    Protected Overrides Function CreateDataService(ByVal dataServiceType As System.Type) As Microsoft.LightSwitch.IDataService
        Return MyBase.CreateDataService(dataServiceType)
    End Function

    ''' <summary>
    ''' Forwards the generic type argument and the service instance to the base, keeping the same
    ''' type constraint.
    ''' </summary>
    Protected Overrides Function CreateDataServiceImplementation(Of TDataService As Microsoft.LightSwitch.IDataService)(ByVal dataService As TDataService) As Microsoft.LightSwitch.Internal.IDataServiceImplementation
        Return MyBase.CreateDataServiceImplementation(Of TDataService)(dataService)
    End Function

End Class
End Namespace

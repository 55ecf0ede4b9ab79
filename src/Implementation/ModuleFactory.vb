' Supplies the module for the name "LightSwitchServiceApplication", the same name that
' ServiceModuleLoader's attribute carries. The module definition passed in is ignored.
Imports System.CodeDom.Compiler
Imports System.ComponentModel
Imports System.ComponentModel.Composition

Namespace Implementation
<PartCreationPolicy(CreationPolicy.Shared)> _
<Export(GetType(Microsoft.LightSwitch.IModuleFactory))> _
<EditorBrowsable(EditorBrowsableState.Never)> _
<GeneratedCode("Microsoft.LightSwitch.BuildTasks.CodeGen", "12.1.0.0")> _
<Microsoft.LightSwitch.Framework.Base.ModuleFactoryAttribute("LightSwitchServiceApplication")> _
Public NotInheritable Class ModuleFactory
    Inherits Microsoft.LightSwitch.Framework.Base.ModuleFactory
    ''' <summary>
    ''' Returns the process-wide Application.Current whatever definition is passed.
    ''' </summary>
    Public Overrides Function GetModule(ByVal moduleDefinition As Microsoft.LightSwitch.Model.IModuleDefinition) As Microsoft.LightSwitch.IModule
        Return LightSwitchApplication.Application.Current
    End Function

End Class
End Namespace

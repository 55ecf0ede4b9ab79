' Exported as the type mapping provider. Its single method returns Nothing for every definition
' type, so this assembly adds no mapping to an implementation type.
Imports System
Imports System.CodeDom.Compiler
Imports System.ComponentModel
Imports System.ComponentModel.Composition
Imports System.Diagnostics.CodeAnalysis
Imports Microsoft.LightSwitch
Imports Microsoft.LightSwitch.Framework
Imports Microsoft.LightSwitch.Framework.ServerImpl
Imports Microsoft.LightSwitch.Internal
Namespace Implementation
    <EditorBrowsableAttribute(EditorBrowsableState.Never)> _
    <PartCreationPolicy(CreationPolicy.Shared)> _
    <Export(GetType(ITypeMappingProvider))> _
    <GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "12.1.0.0")> _
    <SuppressMessage("Microsoft.Performance", "CA1812")> _
    Public Class __TypeMapping
        Implements ITypeMappingProvider

        ''' <summary>
        ''' Private but bound by Implements, so it can be reached only through ITypeMappingProvider.
        ''' </summary>
        Private Function GetImplementationType(ByVal definitionType As System.Type) As System.Type Implements ITypeMappingProvider.GetImplementationType
            Return Nothing
        End Function

    End Class
End Namespace

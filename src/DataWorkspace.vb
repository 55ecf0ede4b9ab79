' Declares the data workspace type that Application and ServerApplicationContext take as a generic
' argument. Together with its details class, it ties the framework's DataWorkspace base to this
' assembly's types.
Imports System.CodeDom.Compiler
Imports System.ComponentModel
Imports System.ComponentModel.Composition
Imports System.Diagnostics.CodeAnalysis
Imports Microsoft.LightSwitch.Framework.Base

''' <summary>
''' The type passes itself and its own DetailsClass to its base, so base members return these
''' concrete types.
''' </summary>
<GeneratedCode("Microsoft.LightSwitch.BuildTasks.CodeGen", "12.1.0.0")> _
Public NotInheritable Class DataWorkspace
    Inherits Microsoft.LightSwitch.Framework.Base.DataWorkspace(Of DataWorkspace, DataWorkspace.DetailsClass)

    <GeneratedCode("Microsoft.LightSwitch.BuildTasks.CodeGen", "12.1.0.0")> _
    <EditorBrowsable(EditorBrowsableState.Never)> _
    Public NotInheritable Class DetailsClass
        Inherits Microsoft.LightSwitch.Details.Framework.Base.DataWorkspaceDetails(Of LightSwitchApplication.DataWorkspace, LightSwitchApplication.DataWorkspace.DetailsClass, LightSwitchApplication.DataWorkspace.DetailsClass.PropertySet)
        ''' <summary>
        ''' Returns the base Properties under the nested PropertySet type, so no cast is needed.
        ''' </summary>
        Shadows Public ReadOnly Property Properties As DataWorkspace.DetailsClass.PropertySet
            Get
                Return MyBase.Properties
            End Get
        End Property

        ''' <summary>
        ''' Declares no members of its own, so any workspace members come only from
        ''' DataWorkspacePropertySet.
        ''' </summary>
        <EditorBrowsableAttribute(EditorBrowsableState.Never)> _
<GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "12.1.0.0")> _
<SuppressMessage("Microsoft.Performance", "CA1034:NestedTypesShouldNotBeVisible")> _
        Public NotInheritable Class PropertySet
            Inherits Microsoft.LightSwitch.Details.Framework.Base.DataWorkspacePropertySet(Of LightSwitchApplication.DataWorkspace, LightSwitchApplication.DataWorkspace.DetailsClass)
        End Class

        <EditorBrowsableAttribute(EditorBrowsableState.Never)> _
<GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "12.1.0.0")> _
        Friend Class PropertySetProperties
            ' no properties were found
        End Class

    End Class

End Class

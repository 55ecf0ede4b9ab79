' Defines the server application type and its details class, which the LightSwitch runtime builds
' on. ApplicationFactory creates an instance through the constructor here, and ModuleFactory hands
' out the shared instance through Current. The nested DetailsClass holds a shared Entry bound to
' __Application_Initialized, whose body is in Application.vb. Its property, command and method
' sets are empty sealed subclasses of the framework sets, typed by generic arguments alone.
Imports System
Imports System.CodeDom.Compiler
Imports System.ComponentModel
Imports System.ComponentModel.Composition
Imports System.Diagnostics.CodeAnalysis
Imports Microsoft.LightSwitch.Threading
Imports Microsoft.LightSwitch.Details.Framework.Server
Imports Microsoft.LightSwitch.Server
Imports Microsoft.LightSwitch.Framework.Server
Imports ___Application = LightSwitchApplication.Application
Imports ___ApplicationDetailsClass = LightSwitchApplication.Application.DetailsClass
Imports ___DataWorkspace = LightSwitchApplication.DataWorkspace

<GeneratedCode("Microsoft.LightSwitch.BuildTasks.CodeGen", "12.1.0.0")> _
Partial Public NotInheritable Class Application
    Inherits Microsoft.LightSwitch.Framework.Server.ServerApplication(Of Application, Application.DetailsClass, DataWorkspace)

    ''' <summary>
    ''' Passes both arguments straight to ServerApplication. ApplicationFactory.CreateApplication is
    ''' the caller shown in this document.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Never)> _
    Public Sub New(ByVal applicationDefinition As Microsoft.LightSwitch.Model.IServiceApplicationDefinition, ByVal logicDispatcher As Microsoft.LightSwitch.Threading.IDispatcher)
        MyBase.New(applicationDefinition, logicDispatcher)
    End Sub

    ''' <summary>
    ''' Shadows the base Current so callers get this Application type directly. CType throws
    ''' InvalidCastException if the current application is some other type, and passes Nothing
    ''' through unchanged.
    ''' </summary>
    Public Shared Shadows ReadOnly Property Current As Application
        Get
            Return CType(Microsoft.LightSwitch.Framework.Server.ServerApplication(Of Application, Application.DetailsClass).Current, Application)
        End Get
    End Property

    <GeneratedCode("Microsoft.LightSwitch.BuildTasks.CodeGen", "12.1.0.0")> _
    <EditorBrowsable(EditorBrowsableState.Never)> _
    Partial Public NotInheritable Class DetailsClass
        Inherits Microsoft.LightSwitch.Details.Framework.Server.ServerApplicationDetails(Of Application, Application.DetailsClass, Application.DetailsClass.PropertySet, Application.DetailsClass.CommandSet, Application.DetailsClass.MethodSet)
        ''' <summary>
        ''' Built once when DetailsClass is first used, and shared by every instance. The delegate
        ''' points at the Private Shared handler in Application.vb, so both partial files must keep
        ''' that name and its single Application parameter in step.
        ''' </summary>
        <DebuggerBrowsable(DebuggerBrowsableState.Never)> _
        Private Shared ReadOnly __ApplicationEntry As Microsoft.LightSwitch.Details.Framework.Base.ApplicationDetails(Of Application, Application.DetailsClass).Entry = New Microsoft.LightSwitch.Details.Framework.Server.ServerApplicationDetails(Of Application, Application.DetailsClass).Entry(New Action(Of Application)(AddressOf __Application_Initialized))
        Public Sub New()
            MyBase.New()
        End Sub
        ''' <summary>
        ''' Properties, Commands and Methods each return the base value under the nested set type,
        ''' so callers can reach the set without a cast.
        ''' </summary>
        Shadows Public ReadOnly Property Properties As Application.DetailsClass.PropertySet
            Get
                Return MyBase.Properties
            End Get
        End Property
        Shadows Public ReadOnly Property Commands As Application.DetailsClass.CommandSet
            Get
                Return MyBase.Commands
            End Get
        End Property
        Shadows Public ReadOnly Property Methods As Application.DetailsClass.MethodSet
            Get
                Return MyBase.Methods
            End Get
        End Property

        ''' <summary>
        ''' The three set classes declare no members of their own. Whatever they offer comes from
        ''' their generic framework base classes.
        ''' </summary>
        <GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "12.1.0.0")> _
<SuppressMessage("Microsoft.Performance", "CA1034:NestedTypesShouldNotBeVisible")> _
<EditorBrowsableAttribute(EditorBrowsableState.Never)> _
        Public NotInheritable Class PropertySet
            Inherits Microsoft.LightSwitch.Details.Framework.Server.ServerApplicationPropertySet(Of LightSwitchApplication.Application, LightSwitchApplication.Application.DetailsClass)
        End Class
        ' no commands were found
        <GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "12.1.0.0")> _
<SuppressMessage("Microsoft.Performance", "CA1034:NestedTypesShouldNotBeVisible")> _
<EditorBrowsableAttribute(EditorBrowsableState.Never)> _
        Public NotInheritable Class CommandSet
            Inherits Microsoft.LightSwitch.Details.Framework.Server.ServerApplicationCommandSet(Of LightSwitchApplication.Application, LightSwitchApplication.Application.DetailsClass)
        End Class
        ' no methods were found
        <GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "12.1.0.0")> _
<SuppressMessage("Microsoft.Performance", "CA1034:NestedTypesShouldNotBeVisible")> _
<EditorBrowsableAttribute(EditorBrowsableState.Never)> _
        Public NotInheritable Class MethodSet
            Inherits Microsoft.LightSwitch.Details.Framework.Server.ServerApplicationMethodSet(Of LightSwitchApplication.Application, LightSwitchApplication.Application.DetailsClass)
        End Class

        ''' <summary>
        ''' PropertySetProperties, CommandSetProperties and MethodSetProperties are Friend and
        ''' empty, so nothing outside this assembly can use them.
        ''' </summary>
        <GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "12.1.0.0")> _
<EditorBrowsableAttribute(EditorBrowsableState.Never)> _
        Friend NotInheritable Class PropertySetProperties
            ' no properties were found
        End Class

        <GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "12.1.0.0")> _
<EditorBrowsableAttribute(EditorBrowsableState.Never)> _
        Friend NotInheritable Class CommandSetProperties
            ' no properties and no commands were found
        End Class

        <GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "12.1.0.0")> _
<EditorBrowsableAttribute(EditorBrowsableState.Never)> _
        Friend NotInheritable Class MethodSetProperties
            ' no properties and no commands and no methods were found
        End Class

    End Class

End Class

Imports System
Imports System.CodeDom.Compiler
Imports System.Collections.ObjectModel
Imports System.ComponentModel.Composition
Imports System.Diagnostics.CodeAnalysis
Imports Microsoft.LightSwitch

<GeneratedCode("Microsoft.LightSwitch.BuildTasks.CodeGen", "12.1.0.0")> _
Public Module Permissions
    ''' <summary>
    ''' Permission identifier string, usable as a compile-time constant in permission checks.
    ''' </summary>
    Public Const SecurityAdministration As String = "Microsoft.LightSwitch.Security:SecurityAdministration"
    <SuppressMessage("Microsoft.Performance", "CA1811")> _
    Public ReadOnly Property AllPermissions As ReadOnlyCollection(Of String)
        Get
            ' Returns the framework's ApplicationPermissions.AllPermissions each time, with no
            ' local copy.
            Return Microsoft.LightSwitch.Security.ApplicationPermissions.AllPermissions
        End Get
    End Property
End Module

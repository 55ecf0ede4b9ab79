Imports System.CodeDom.Compiler
Imports System.ComponentModel.Composition
Imports System.Diagnostics.CodeAnalysis
Imports Microsoft.LightSwitch.Server

<GeneratedCode("Microsoft.LightSwitch.BuildTasks.CodeGen", "12.1.0.0")> _
Partial Public NotInheritable Class ServerApplicationContext
End Class

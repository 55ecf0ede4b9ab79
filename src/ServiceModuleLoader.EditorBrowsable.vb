Imports System.ComponentModel
Imports System.ComponentModel.Composition
Imports System.Diagnostics.CodeAnalysis
Imports Microsoft.LightSwitch.Server

<EditorBrowsableAttribute(EditorBrowsableState.Never)> _
    Partial Public Class ServiceModuleLoader
    End Class

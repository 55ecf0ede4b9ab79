Imports System.Collections.Generic
Imports System.ComponentModel.Composition
Imports System.IO
Imports System.Reflection
Imports System.Resources
Imports Microsoft.LightSwitch.Model

<ModuleDefinitionLoader("LightSwitchServiceApplication")>
<Export(GetType(IModuleDefinitionLoader))>
Partial Public Class ServiceModuleLoader
    Implements IModuleDefinitionLoader

#Region "Model Resource Loader"

    ''' <summary>
    ''' Set after the first scan, so the scan runs only once, even when nothing matched and
    ''' resourceManager stays Nothing.
    ''' </summary>
    Private resourceManagerChecked As Boolean
    Private resourceManager As ResourceManager

    ''' <summary>
    ''' Gets the model resource manager for this service.
    ''' </summary>
    ''' <returns>A resource manager.</returns>
    Public Function GetModelResourceManager() As ResourceManager _
        Implements IModuleDefinitionLoader.GetModelResourceManager
        If Not resourceManagerChecked Then
            Dim executingAssembly As Assembly = Assembly.GetExecutingAssembly()

            For Each manifestResourceName As String _
                In executingAssembly.GetManifestResourceNames()
                ' Only the first manifest resource ending in Service.resources is used; the match
                ' ignores case, and later matches are skipped.
                If manifestResourceName.EndsWith("Service.resources", _
                    StringComparison.OrdinalIgnoreCase) Then
                    ' Derive the name of the model-specific resource manager type
                    ' by stripping .resources from the resource name.
                    Dim resourceManagerTypeName As String = _
                        manifestResourceName.Substring(0, manifestResourceName.Length - _
                                                       ".resources".Length)
                    ' For a resource named "A.Service.resources", the base name passed here is
                    ' "A.Service".
                    Me.resourceManager = _
                        New ResourceManager(resourceManagerTypeName, executingAssembly)
                    Exit For
                End If
            Next

            resourceManagerChecked = True
        End If

        ' Nothing when no matching resource exists, and it stays Nothing on every later call.
        Return resourceManager
    End Function

#End Region ' Model Resource Loader

#Region "Model Fragment Loader"

    ''' <summary>
    ''' Returns a collection of streams for model fragments to be merged into the service's
    ''' application model.
    ''' </summary>
    ''' <returns>An enumerable collection of the model fragments, represented as streams.</returns>
    Public Function LoadModelFragments() As IEnumerable(Of Stream) _
        Implements IModuleDefinitionLoader.LoadModelFragments
        Dim executingAssembly As Assembly = Assembly.GetExecutingAssembly()
        Dim fragmentsStreams As New List(Of Stream)

        For Each manifestResourceName As String _
            In executingAssembly.GetManifestResourceNames()
            ' Every embedded .lsml resource becomes a fragment, matched ignoring case; an empty
            ' list is returned when there are none.
            If manifestResourceName.EndsWith(".lsml", StringComparison.OrdinalIgnoreCase) Then
                ' Streams are left open here and handed back to the caller.
                fragmentsStreams.Add(executingAssembly.GetManifestResourceStream(manifestResourceName))
            End If
        Next

        Return fragmentsStreams
    End Function

#End Region ' Model Fragment Loader

End Class

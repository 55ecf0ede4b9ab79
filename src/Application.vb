' Holds the editable half of Application.DetailsClass, including the handler that the companion
' file's shared Entry delegate targets.
Imports System.ComponentModel.Composition
Imports Microsoft.LightSwitch
Imports Microsoft.LightSwitch.Framework.Base
Imports Microsoft.LightSwitch.Model
Imports Microsoft.LightSwitch.Server

Partial Public NotInheritable Class Application
    Inherits Microsoft.LightSwitch.Framework.Server.ServerApplication(Of Application, Application.DetailsClass, DataWorkspace)

    Partial Public NotInheritable Class DetailsClass

#Region "Application Lifetime Members"

        ''' <summary>
        ''' The body is empty, so wiring this handler adds no behavior.
        ''' </summary>
        Private Shared Sub __Application_Initialized( _
            ByVal a As Application)
        End Sub

#End Region ' Application Lifetime Members

    End Class

End Class

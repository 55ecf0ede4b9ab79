Imports LightSwitchApplication
Imports Microsoft.LightSwitch.Server
Imports Xunit

''' <summary>The runtime's start over the site's assemblies, which the build copies beside the tests.</summary>
Public Class StartTests
    <Fact>
    Public Sub StartsTheApplicationFromTheEmbeddedModel()
        ' Starting from the tests' own base directory makes the composition catalog find the
        ' site's loader and factories among the assemblies copied there.
        Dim started = ServerHost.Start(AppDomain.CurrentDomain.BaseDirectory)
        Assert.IsType(Of Application)(Application.Current)
        Assert.Same(Application.Current, started)
        Assert.Equal("LightSwitchServiceApplication", ServerHost.Definition.Name)
        Assert.Equal("LightSwitchApplication", Assert.Single(ServerHost.Definition.Fragments).Element("Application").@Name)
        ' The model's loader supplies no resource manager, so the definition is expected to hold
        ' Nothing.
        Assert.Null(ServerHost.Definition.ResourceManager)
        ' A context created after the start must see the very application that the start created.
        Assert.Same(Application.Current, DirectCast(New Implementation.ApplicationFactory().CreateContext(), ServerApplicationContext).Application)
    End Sub
End Class

Partial Public NotInheritable Class ServerApplicationContext
    Inherits Microsoft.LightSwitch.Framework.Server.ServerApplicationContext(Of ServerApplicationContext, Application, DataWorkspace)

End Class

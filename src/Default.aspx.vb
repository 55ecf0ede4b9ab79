''' <summary>
''' Page class whose behavior comes entirely from DefaultPageBase.
''' </summary>
Public Class _Default
    Inherits Microsoft.LightSwitch.Framework.Server.DefaultPageBase

End Class

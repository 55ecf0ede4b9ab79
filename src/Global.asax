<%@ Application Inherits="LightSwitchApplication.Global_asax" %>

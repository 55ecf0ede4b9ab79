<%@ Page Inherits="LightSwitchApplication._Default" %>
<!DOCTYPE html>
<html>
<head><title>LightSwitchApplication</title></head>
<body><p>LightSwitchApplication server: the report service is at api/RDLCReport.</p></body>
</html>

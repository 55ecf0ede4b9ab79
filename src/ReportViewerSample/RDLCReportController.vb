' Web API controller that serves report viewer requests, routed through the
' "api/{controller}/{action}/{id}" template set up in Global.asax. Post actions and resource
' fetches are handed to ReportHelper. OnInitReportOptions sets up the model before a report runs:
' it resolves the report path and replaces the data sources.
Imports LightSwitchApplication
Imports System.IO
Imports System.Net
Imports System.Web
Imports System.Web.Http
Imports Syncfusion.EJ.ReportViewer

Namespace Global.ReportViewerSample
Public Class RDLCReportController
    Inherits ApiController
    Implements IReportController

    ''' <summary>
    ''' Hands the posted dictionary and this controller to ReportHelper.ProcessReport.
    ''' </summary>
    Public Function PostReportAction(ByVal jsonResult As Dictionary(Of String, Object)) As Object _
        Implements IReportController.PostReportAction
        Return ReportHelper.ProcessReport(jsonResult, Me)
    End Function

    ''' <summary>
    ''' Reached by HTTP GET under the action name GetResource. The three values are passed unchanged
    ''' to ReportHelper.GetResource.
    ''' </summary>
    <AcceptVerbs("GET")>
    <ActionName("GetResource")>
    Public Function GetResource(ByVal key As String, ByVal resourcetype As String, ByVal isPrint As Boolean) As Object _
        Implements IReportController.GetResource
        Return ReportHelper.GetResource(key, resourcetype, isPrint)
    End Function

    ''' <summary>
    ''' The incoming ReportPath is treated as a name relative to the ReportTemplate folder under the
    ''' site's bin directory. Path.GetFullPath collapses segments such as "..", so "..\x.rdlc"
    ''' resolves to a path outside that folder.
    ''' </summary>
    Public Sub OnInitReportOptions(ByVal reportOption As ReportViewerOptions) _
        Implements IReportController.OnInitReportOptions
        Dim reportName As String = reportOption.ReportModel.ReportPath
        Dim appPath As String = HttpContext.Current.Server.MapPath("~/")
        Dim templateFolder As String = Path.GetFullPath(appPath + "bin\ReportViewerSample.Server\ReportTemplate\")
        Dim reportPath As String = Path.GetFullPath(templateFolder + reportName)
        ' A resolved path that does not begin with the template folder, compared without regard to
        ' case, ends the request with 400 Bad Request.
        If Not reportPath.StartsWith(templateFolder, StringComparison.OrdinalIgnoreCase) Then
            Throw New HttpResponseException(HttpStatusCode.BadRequest)
        End If
        reportOption.ReportModel.ReportPath = reportPath
        reportOption.ReportModel.DataSources.Clear()
        ' Clear runs first, so "Sales" fed by SalesDetails.GetData() is the model's only data
        ' source.
        reportOption.ReportModel.DataSources.Add(New Syncfusion.Reports.EJ.ReportDataSource With {.Name = "Sales", .Value = SalesDetails.GetData()})
    End Sub

    Public Sub OnReportLoaded(ByVal reportOption As ReportViewerOptions) _
        Implements IReportController.OnReportLoaded
    End Sub
End Class
End Namespace

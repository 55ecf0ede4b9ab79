Imports System.Net
Imports System.Net.Http
Imports System.Text
Imports LightSwitchApplication
Imports Newtonsoft.Json.Linq
Imports Xunit

''' <summary>Requests to the started site (SITE_URL), as a browser or the report viewer sends them.</summary>
Public Class SiteTests
    ''' <summary>
    ''' The client is shared by all tests. Without SITE_URL it targets port 8080 on the local
    ''' machine. The trailing slash makes relative paths such as "api/..." resolve beneath the site
    ''' root instead of replacing its last path segment.
    ''' </summary>
    Private Shared ReadOnly Client As New HttpClient With {
        .BaseAddress = New Uri(If(Environment.GetEnvironmentVariable("SITE_URL"), "http://127.0.0.1:8080") & "/")}

    ''' <summary>
    ''' The body is a JSON object with only a reportPath entry. The call blocks on Result, so each
    ''' test runs its requests one after another.
    ''' </summary>
    Private Shared Function PostReport(reportPath As String) As HttpResponseMessage
        Dim body As New StringContent(New JObject(New JProperty("reportPath", reportPath)).ToString(), Encoding.UTF8, "application/json")
        Return Client.PostAsync("api/RDLCReport/PostReportAction", body).Result
    End Function

    <Fact>
    Public Sub ServesThePageAndRoutesTheApi()
        ' The empty path requests the site root, so the page must be served both as the default
        ' document and by its own name.
        For Each page In {"", "Default.aspx"}
            Dim response = Client.GetAsync(page).Result
            Assert.Equal(HttpStatusCode.OK, response.StatusCode)
            Assert.Contains("<title>LightSwitchApplication</title>", response.Content.ReadAsStringAsync().Result)
        Next
        Dim resource = Client.GetAsync("api/RDLCReport/GetResource?key=x&resourcetype=y&isPrint=false").Result
        Assert.Equal(HttpStatusCode.OK, resource.StatusCode)
        ' No rendering was kept under the key "x", so the site must answer 200 with the JSON text
        ' null rather than an error status.
        Assert.Equal("null", resource.Content.ReadAsStringAsync().Result)
    End Sub

    <Fact>
    Public Sub RendersTheSalesReportAndKeepsItForGetResource()
        Dim response = PostReport("Sales.rdlc")
        Assert.Equal(HttpStatusCode.OK, response.StatusCode)
        Dim result = JObject.Parse(response.Content.ReadAsStringAsync().Result)
        Assert.True(JToken.DeepEquals(JArray.FromObject(SalesDetails.GetData()), result("Report")("Sales")))
        ' The Key returned by the post must fetch the same rendering again, and its whole Report
        ' object must deep-equal the kept one.
        Dim kept = Client.GetAsync($"api/RDLCReport/GetResource?key={result("Key")}&resourcetype=report&isPrint=false").Result
        Assert.True(JToken.DeepEquals(result("Report"), JToken.Parse(kept.Content.ReadAsStringAsync().Result)))
    End Sub

    <Fact>
    Public Sub RefusesReportsOutsideTheTemplateFolderAndFailsOnMissingOnes()
        ' A path that climbs out of the template folder must give 400. A missing file inside that
        ' folder must give 500, so the two failures stay distinguishable.
        Assert.Equal(HttpStatusCode.BadRequest, PostReport("../../Web.config").StatusCode)
        Assert.Equal(HttpStatusCode.InternalServerError, PostReport("Missing.rdlc").StatusCode)
    End Sub
End Class

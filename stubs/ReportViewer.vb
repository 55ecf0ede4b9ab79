' Stand-in for the report viewer library, a paid library that no package registry serves: it reads
' an RDLC report definition, binds its datasets and renders their rows as plain data.
Imports System.Collections.Concurrent
Imports Syncfusion.Reports.EJ

Namespace Syncfusion.Reports.EJ
    Public Class ReportDataSource
        Public Property Name As String
        Public Property Value As Object
    End Class
End Namespace

Namespace Syncfusion.EJ.ReportViewer
    Public Interface IReportController
        Function PostReportAction(jsonResult As Dictionary(Of String, Object)) As Object
        Function GetResource(key As String, resourcetype As String, isPrint As Boolean) As Object
        Sub OnInitReportOptions(reportOption As ReportViewerOptions)
        Sub OnReportLoaded(reportOption As ReportViewerOptions)
    End Interface

    Public Class ReportViewerOptions
        Public ReadOnly Property ReportModel As New ReportModel
    End Class

    Public Class ReportModel
        Public Property ReportPath As String
        Public ReadOnly Property DataSources As New List(Of ReportDataSource)
    End Class

    Public NotInheritable Class ReportHelper
        Private Shared ReadOnly Renderings As New ConcurrentDictionary(Of String, Object)

        ''' <summary>Renders the report that the request names and keeps the rendering for GetResource.</summary>
        Public Shared Function ProcessReport(jsonResult As Dictionary(Of String, Object), controller As IReportController) As Object
            Dim reportName As String = jsonResult("reportPath")
            Dim options As New ReportViewerOptions
            options.ReportModel.ReportPath = reportName
            controller.OnInitReportOptions(options)
            Dim report As XElement = XElement.Load(options.ReportModel.ReportPath)
            Dim ns As XNamespace = report.Name.Namespace
            Dim rendering As New Dictionary(Of String, Object)
            For Each dataSet In report.Element(ns + "DataSets").Elements(ns + "DataSet")
                Dim source = options.ReportModel.DataSources.SingleOrDefault(Function(s) s.Name = dataSet.@Name)
                If source Is Nothing Then Throw New InvalidOperationException("No data source for the dataset " & dataSet.@Name)
                Dim fields = dataSet.Element(ns + "Fields").Elements(ns + "Field")
                rendering(dataSet.@Name) = CType(source.Value, IEnumerable).Cast(Of Object)().Select(
                    Function(row) fields.ToDictionary(Function(f) f.@Name, Function(f) CallByName(row, f.Element(ns + "DataField").Value, CallType.Get))).ToList()
            Next
            controller.OnReportLoaded(options)
            Dim key As String = Guid.NewGuid().ToString("N")
            Renderings(key) = rendering
            Return New With {.ReportName = reportName, .Key = key, .Report = rendering}
        End Function

        ''' <summary>The rendering that ProcessReport kept under the key; Nothing for an unknown key.</summary>
        Public Shared Function GetResource(key As String, resourcetype As String, isPrint As Boolean) As Object
            ' This stub ignores resourcetype and isPrint and hands back the whole rendering that
            ' ProcessReport kept. Syncfusion's ReportHelper instead uses them to serve the single
            ' resource that the viewer asks for, whether for display or for printing.
            Dim rendering As Object = Nothing
            Renderings.TryGetValue(If(key, ""), rendering)
            Return rendering
        End Function
    End Class
End Namespace

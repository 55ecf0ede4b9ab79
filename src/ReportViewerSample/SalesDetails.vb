''' <summary>
''' A sales record of the report's dataset Sales.
''' </summary>
Public Class SalesDetails
    Public Property ProductCategory As String
    Public Property Product As String
    Public Property Year As Integer
    Public Property Amount As Decimal

    ''' <summary>
    ''' The sales records that the report shows.
    ''' </summary>
    Public Shared Function GetData() As List(Of SalesDetails)
        ' Builds a new list on each call, so a caller may change it without affecting later calls.
        ' The site test serializes this list and expects the rendered Sales dataset to equal it,
        ' so each record's four properties must keep their values and names.
        Return New List(Of SalesDetails) From {
            New SalesDetails With {.ProductCategory = "Accessories", .Product = "Bike Rack", .Year = 2013, .Amount = 1200D},
            New SalesDetails With {.ProductCategory = "Accessories", .Product = "Helmet", .Year = 2014, .Amount = 860.5D},
            New SalesDetails With {.ProductCategory = "Bikes", .Product = "Mountain Bike", .Year = 2013, .Amount = 15400D},
            New SalesDetails With {.ProductCategory = "Bikes", .Product = "Road Bike", .Year = 2014, .Amount = 18250D},
            New SalesDetails With {.ProductCategory = "Clothing", .Product = "Jersey", .Year = 2014, .Amount = 640.25D}
        }
    End Function
End Class

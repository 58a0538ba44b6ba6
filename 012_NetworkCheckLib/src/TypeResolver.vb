Public Class TypeResolver
    ''' <summary>
    ''' TypeName is ignored, and every name resolves to IProductDongle.
    ''' </summary>
    Public Function ResolveType(ByVal TypeName As String) As Type
        'Used to resolve the type by assembly

        Return GetType(IProductDongle)

    End Function

End Class

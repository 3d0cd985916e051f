''' <summary>
''' Checks the fixed list from GetProducts. Item i has the id "Item" &amp; i and an expiry date of
''' Today plus i-30 days, for example 29 days ago for Item1. Odd-numbered items are discontinued.
''' </summary>
Public Class ProductsTests

    <Fact>
    Public Sub GetProductsListsTenProducts()
        Dim productList = Products.GetProducts()
        Assert.Equal(10, productList.Count)
        For i As Integer = 1 To 10
            Dim item = productList(i - 1)
            Assert.Equal("Item" & i, item.ProductId)
            Assert.Equal(item.Price * item.Quantity, item.Amount)
            Assert.Equal(Today.AddDays(i - 30), item.ExpirationDate)
            Assert.Equal(i Mod 2 = 1, item.IsDiscontinued)
        Next
        ' The second item's Amount must come to 2008.8.
        Assert.Equal(502.2D * 4, productList(1).Amount)
    End Sub

End Class

' Builds a list of ten sample products whose prices, quantities, amounts, dates and discontinued
' flags are derived from a loop counter, and defines the product record they fill.
Option Strict On
Option Explicit On

Imports System.ComponentModel.DataAnnotations

Public Class Products
    Inherits List(Of Product)

    Public Shared Function GetProducts() As Products
        Dim productList As New Products
        For i As Integer = 1 To 10
            ' Amount reads the Price and Quantity set earlier in this initializer; for i = 2,
            ' Price is 2.2 + 500 = 502.2, Quantity 4, Amount 2008.8, and the expiration date is 28
            ' days ago.
            productList.Add(New Product With { _
                .ProductId = "Item" & i, _
                .Name = "Name for product Item" & i, _
                .Description = "Description of item" & i, _
                .Price = (i * 1.1D) + ((i - 1) * 500), _
                .Quantity = i * 2, _
                .Amount = .Price * .Quantity, _
                .ExpirationDate = Today.AddDays(i - 30), _
                .IsDiscontinued = CBool(i Mod 2)
            })
        Next
        Return productList
    End Function

End Class

Public Class Product
    Public Property ProductId As String
    Public Property Name As String

    ''' <summary>
    ''' Only Description carries a length rule, and the generated descriptions stay within it.
    ''' </summary>
    <StringLength(30, ErrorMessage:="Field must be under 30 characters")> _
    Public Property Description As String
    Public Property Price As Decimal
    Public Property Quantity As Integer
    Public Property Amount As Decimal
    Public Property ExpirationDate As Date
    Public Property IsDiscontinued As Boolean
    Public Property Color As String

End Class

''' <summary>
''' Shows the product list in a grid that fills the form and checks each cell edit against the
''' validation attributes on the matching Product property. A failing edit is cancelled, so the
''' bound item keeps its old value, and the first error message is shown on the row. A passing edit
''' clears the row's error.
''' </summary>
Public Class ProductsForm
    Inherits Form

    Private WithEvents ProductGrid As New DataGridView With {
        .Dock = DockStyle.Fill,
        .AllowUserToAddRows = False,
        .DataSource = New BindingSource(Products.GetProducts(), Nothing)}

    Public Sub New()
        Text = "Products"
        Controls.Add(ProductGrid)
    End Sub

    Private Sub ProductGrid_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles ProductGrid.CellValidating
        Dim row = ProductGrid.Rows(e.RowIndex)
        Dim name = ProductGrid.Columns(e.ColumnIndex).DataPropertyName
        Dim results As New List(Of ValidationResult)
        ' The typed text in FormattedValue is checked before it reaches the bound item, and only
        ' against attributes on the edited property.
        e.Cancel = Not Validator.TryValidateValue(e.FormattedValue,
            New ValidationContext(row.DataBoundItem) With {.MemberName = name}, results,
            GetType(Product).GetProperty(name).GetCustomAttributes(True).OfType(Of ValidationAttribute)())
        row.ErrorText = If(e.Cancel, results(0).ErrorMessage, "")
    End Sub

End Class

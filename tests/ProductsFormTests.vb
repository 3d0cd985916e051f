''' <summary>
''' Runs the product form and the program's startup in-process. The first test enters 31 characters
''' and then 30 characters in a Description cell. It checks that the first edit is rejected with its
''' message and the bound item is unchanged, and that the second is accepted. The second test starts
''' the entry point with an Idle handler that closes the first open form. It then checks that this
''' form was a ProductsForm and that settings were saved during shutdown.
''' </summary>
Public Class ProductsFormTests

    <Fact>
    Public Sub ListsProductsAndEditsThemUnderProductRules()
        Using form As New ProductsForm
            form.Show()
            Dim grid = DirectCast(form.Controls(0), DataGridView)
            Dim row = grid.Rows(0)
            Assert.Equal(10, grid.Rows.Count)
            grid.CurrentCell = row.Cells("Description")
            grid.BeginEdit(False)
            grid.EditingControl.Text = New String("x"c, 31)
            ' A cancelled CellValidating makes EndEdit return False, so the editor stays open for
            ' the next text.
            Assert.False(grid.EndEdit())
            Assert.Equal("Field must be under 30 characters", row.ErrorText)
            Assert.Equal("Description of item1", DirectCast(row.DataBoundItem, Product).Description)
            grid.EditingControl.Text = New String("y"c, 30)
            Assert.True(grid.EndEdit())
            Assert.Equal(New String("y"c, 30), DirectCast(row.DataBoundItem, Product).Description)
            Assert.Equal("", row.ErrorText)
        End Using
    End Sub

    <Fact>
    Public Sub StartsWithProductsFormAndSavesSettingsOnExit()
        Dim program = GetType(ProductsForm).Assembly
        ' Default is a Shared property, so GetValue takes Nothing for the instance.
        Dim settings = program.GetType("GlobalizationSample.My.MySettings").GetProperty("Default").GetValue(Nothing)
        Dim saved = False
        AddHandler DirectCast(settings, ApplicationSettingsBase).SettingsSaving, Sub() saved = True
        Dim mainForm As Form = Nothing
        Dim closeMainForm As EventHandler = Sub()
                                                ' Idle fires repeatedly while the message loop runs,
                                                ' and this guard makes it close only the first form
                                                ' found.
                                                If mainForm IsNot Nothing Then Return
                                                mainForm = Application.OpenForms(0)
                                                mainForm.Close()
                                            End Sub
        AddHandler Application.Idle, closeMainForm
        ' Invoke returns only after closing the main form ends the message loop.
        program.EntryPoint.Invoke(Nothing, {New String() {}})
        RemoveHandler Application.Idle, closeMainForm
        Assert.IsType(Of ProductsForm)(mainForm)
        Assert.True(saved)
    End Sub

End Class

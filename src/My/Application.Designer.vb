Option Strict On
Option Explicit On


Namespace My

    Partial Friend Class MyApplication

        Public Sub New()
            Me.SaveMySettingsOnExit = True
        End Sub

        Protected Overrides Sub OnCreateMainForm()
            My.Settings.Reload()
            Me.MainForm = Global.GlobalizationSample.ProductsForm
        End Sub
    End Class
End Namespace

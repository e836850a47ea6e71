Namespace My

    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.GarroVan.FrmPrincipal
        End Sub

    End Class

End Namespace

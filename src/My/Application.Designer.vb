Namespace My

    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.Smart.Tools.SmartPostal.My.MyProject.Forms.AddressSearch
        End Sub

    End Class

End Namespace

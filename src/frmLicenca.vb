Option Compare Text

''' <summary>
''' Ajuda > Licença: the licence terms.
''' </summary>
Public Class frmLicenca

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Me.Close()
    End Sub

End Class

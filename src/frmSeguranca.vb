''' <summary>
''' segurança dos dados
''' </summary>
Public Class frmSeguranca

    ''' <summary>
    ''' The title bar close box closes this notice the same way.
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Me.Close()
    End Sub
End Class

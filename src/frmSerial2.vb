Option Compare Text

''' <summary>
''' Serial > Obter Serial: how to obtain a serial, with this machine's installation number.
''' </summary>
Public Class frmSerial2

    Private Sub frmSerial2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblVersao.Text = strVersao
        lblNumInstalacao.Text = strNumeroInstalacaoECUthor
        Try
            lblServer.Text = My.Computer.Name
        Catch ex As Exception
            lblServer.Text = String.Empty
        End Try
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Me.Close()
    End Sub

End Class

' Fills a license-information form from shared values (version, serial, company name, expiry) plus
' this machine's name, and shows one of two labels according to the server/client mode flag.
' Option Compare Text makes the "S" and "C" checks case-insensitive.
Option Compare Text

Public Class frmSerialAtual

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Me.Close()
    End Sub

    Private Sub frmSerialAtual_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        lblVersao.Text = strVersao
        txtSerial.Text = strNumeroSerial
        lblOwner.Text = strNomeEmpresa

		''//nome do computador/servidor onde está sendo rodado o Sistema
		Dim server As String
		server = String.Empty
		' If reading the machine name throws, the label is blanked and the load continues.
		Try
			server = My.Computer.Name
			lblServer.Text = server
		Catch ex As Exception
			lblServer.Text = String.Empty
		End Try

		' "S" shows only lblServidor and "C" only lblServCliente; any other value, including
		' empty, hides both.
		If strServidorCliente = "S" Then ''//servidor
			lblServidor.Visible = True
			lblServCliente.Visible = False
		ElseIf strServidorCliente = "C" Then ''//cliente
			lblServidor.Visible = False
			lblServCliente.Visible = True
		Else  ''//qualquer
			lblServidor.Visible = False
			lblServCliente.Visible = False
		End If

    End Sub
    ''' <summary>
    ''' Like the Load handler, but also shows diaExpira as dd/MM/yyyy and adds an expiry warning
    ''' once diaExpira is before the current time. It has no Handles clause, so it runs only when
    ''' called.
    ''' </summary>
    Private Sub frmSerialAtual_Load_OK_serialAnual(ByVal sender As System.Object, ByVal e As System.EventArgs)

        lblVersao.Text = strVersao
        lblVencimento.Text = Format(diaExpira, "dd/MM/yyyy")
        txtSerial.Text = strNumeroSerial
        lblOwner.Text = strNomeEmpresa

		'//nome do computador/servidor onde está sendo rodado o Sistema
		Dim server As String
		server = String.Empty
		Try
			server = My.Computer.Name
			lblServer.Text = server
		Catch ex As Exception
			lblServer.Text = String.Empty
		End Try

		If diaExpira < Now Then
			lblAviso.Text = "A Licença expirou." & vbNewLine & "Veja o menu Serial/Obter Serial."
		End If

		If strServidorCliente = "S" Then ''//servidor
			lblServidor.Visible = True
			lblServCliente.Visible = False
		ElseIf strServidorCliente = "C" Then ''//cliente
			lblServidor.Visible = False
			lblServCliente.Visible = True
		Else
			lblServidor.Visible = False
			lblServCliente.Visible = False
		End If

	End Sub
 
End Class

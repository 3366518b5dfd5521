' Lets the user replace the administrator's stored credentials. The save handler strips spaces,
' joins name, password and a trailing "0", encrypts that text and writes it over the row whose id
' Obter_IdSenha_Administrador returns. The lookup takes the smallest IdSenha in acesso over the
' shared myConexaoF, closes it in Finally, and gives -1 for no row, zero or an error.
Imports FirebirdSql.Data.FirebirdClient

Public Class frmSenhaAdministrador

    Private Sub btnSalvarSenha_Click(sender As System.Object, e As System.EventArgs) Handles btnSalvarSenha.Click
        Dim newSenha As String = String.Empty
        ' Both fields need non-blank text; otherwise focus goes to the name box and nothing is
        ' saved.
        If Trim(txtNome.Text).Length > 0 And Trim(txtSenha.Text).Length > 0 Then
            'retira caracteres em branco aqui
            Me.txtNome.Text = Me.txtNome.Text.Replace(" ", "")
            Me.txtSenha.Text = Me.txtSenha.Text.Replace(" ", "")
        Else
            txtNome.Focus()
            Exit Sub
        End If
        'grava do DB
        Dim sConteudo As String = String.Empty
        ' Name "adm" and password "123" give "adm 123 0"; single spaces separate the fields, which
        ' is why spaces were removed above.
        sConteudo = Trim(txtNome.Text) + Space(1) + Trim(txtSenha.Text) + Space(1) + "0"
        newSenha = CriptografarString(sConteudo)
        Dim IdSenha As Integer = Obter_IdSenha_Administrador() ' Localiza ID da senha do Administrador
        ' Any lookup error was already shown, so this exits silently.
        If IdSenha <= 0 Then
            Exit Sub
        Else
            If GravarSenhaDB_Alterar(newSenha, IdSenha) = True Then 'grava
                MsgBox("Administrador ALTERADO com sucesso!", MsgBoxStyle.Information, "Senha OK...")
                Me.Close()
            Else
            End If
        End If ' de se não gerou ID para senha do Administrador
    End Sub

    Public Function Obter_IdSenha_Administrador() As Integer
        Dim cmd As FbCommand
        Try
            myConexaoF.Open()
            Dim sql As String = String.Empty
            sql = "SELECT Min(IdSenha) FROM acesso"
            cmd = New FbCommand(sql, myConexaoF)
            Dim gerado As Integer
            Dim Retorno As Object = cmd.ExecuteScalar()
            If DBNull.Value.Equals(Retorno) Then Return -1
            gerado = Convert.ToInt32(Retorno)
            If gerado = 0 Then Return -1
            Return gerado

        Catch ex As System.Exception
            MsgBox("Erro ao localizar o Administrador: " & ex.Message, MsgBoxStyle.Critical, "Erro...")
            Return -1
        Finally
            myConexaoF.Close()
        End Try
    End Function

    Private Sub btnFechar_Click(sender As System.Object, e As System.EventArgs) Handles btnFechar.Click
        Me.Close()
    End Sub

    Private Sub frmSenhaAdministrador_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub
End Class

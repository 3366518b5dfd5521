Option Compare Text

''' <summary>
''' Asks for a stored name and password whose level meets nivelRequerido (0 Administrador is the
''' highest, so a level meets it when it is at most nivelRequerido) and sets senhaValidada.
''' </summary>
Public Class frmSenhaCheck

    Private Sub frmSenhaCheck_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        senhaValidada = False
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        senhaValidada = False
        If Trim$(txtNome.Text).Length > 0 And Trim$(txtSenha.Text).Length > 0 Then
            txtNome.Text = txtNome.Text.Replace(" ", "")
            txtSenha.Text = txtSenha.Text.Replace(" ", "")
        Else
            txtNome.Focus()
            Exit Sub
        End If

        ' As frmSenhaMaster3 writes them: "nome senha nivel" encrypted, looked up in acesso.
        For nivel As Integer = 0 To nivelRequerido
            Dim senhaCripto As String = CriptografarString(Trim$(txtNome.Text) & Space(1) & _
            Trim$(txtSenha.Text) & Space(1) & nivel.ToString)
            If Verificar_ExisteSenha(senhaCripto) > 0 Then
                senhaValidada = True
                Me.Close()
                Exit Sub
            End If
        Next

        MsgBox("Senha inválida.", MsgBoxStyle.Information, "Senha...")
        Me.Close()
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        senhaValidada = False
        Me.Close()
    End Sub

    Private Sub frmSenhaCheck_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub

End Class

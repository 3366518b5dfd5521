Imports FirebirdSql.Data.FirebirdClient
Public Class frmEmpresa
    ''' <summary>
    ''' Transaction opened by DeleteEmpresa and committed by InsertEmpresa, so the delete and the
    ''' insert take effect together; InsertEmpresa relies on DeleteEmpresa having set it on the same
    ''' call to btnSalvar_Click.
    ''' </summary>
    Private trnEmpresa As FbTransaction


    ''' <summary>
    ''' Tab moves through a fixed order (name, address, info, CNPJ, Save) whatever the value of
    ''' forward, so Shift+Tab from these four boxes also moves ahead; other controls get the default
    ''' handling.
    ''' </summary>
    Protected Overrides Function ProcessTabKey(ByVal forward As Boolean) As Boolean
        If txtNomeEmpresa.Focused Then
            txtEndEmpresa.Focus()
            Return True
        ElseIf txtEndEmpresa.Focused Then
            txtInfEmpresa.Focus()
            Return True
        ElseIf txtInfEmpresa.Focused Then
            txtCnpjEmpresa.Focus()
            Return True
        ElseIf txtCnpjEmpresa.Focused Then
            btnSalvar.Focus()
            Return True
        End If
        Return MyBase.ProcessTabKey(forward)
    End Function

    Private Sub frmEmpresa_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' The boxes are filled, trimmed, from the shared values that btnSalvar_Click writes back
        ' and InsertEmpresa saves.
        txtNomeEmpresa.Text = Trim(strNomeEmpresa)
        txtEndEmpresa.Text = Trim(strEndEmpresa)
        txtInfEmpresa.Text = Trim(strInfEmpresa)
        txtCnpjEmpresa.Text = Trim(strCnpjEmpresa)
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Me.Close()
    End Sub

    Private Sub btnSalvar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalvar.Click
        ' The trimmed box text is copied into the shared values that InsertEmpresa binds as
        ' parameters.
        strEndEmpresa = Trim(txtEndEmpresa.Text)
        strInfEmpresa = Trim(txtInfEmpresa.Text)
        strCnpjEmpresa = Trim(txtCnpjEmpresa.Text)
        ' The delete runs first and opens the connection and transaction; if it fails, nothing is
        ' inserted.
        If DeleteEmpresa() = False Then Exit Sub
        InsertEmpresa()
    End Sub

    Private Sub InsertEmpresa()
        Try
            'Como se trata de uma table só com 1 registro...não precisa de chave primária
            Dim strSQLf As String = "INSERT INTO Empresa (NomeEmpresa, EndEmpresa, InfEmpresa, CnpjEmpresa) VALUES (@NomeEmpresa, @EndEmpresa, @InfEmpresa, @CnpjEmpresa)"
            Dim myCommandf As New FirebirdSql.Data.FirebirdClient.FbCommand(strSQLf, myConexaoF)
            ' Parameter sizes are 35 characters for the text fields and 20 for the CNPJ.
            myCommandf.Parameters.Add("@NomeEmpresa", FbDbType.VarChar, 35).Value = strNomeEmpresa
            myCommandf.Parameters.Add("@EndEmpresa", FbDbType.VarChar, 35).Value = strEndEmpresa
            myCommandf.Parameters.Add("@InfEmpresa", FbDbType.VarChar, 35).Value = strInfEmpresa
            myCommandf.Parameters.Add("@CnpjEmpresa", FbDbType.VarChar, 20).Value = strCnpjEmpresa
            Dim xLinhasAfetadasf As Integer
            'Usando a conexão e a transação abertas em DeleteEmpresa
            myCommandf.Transaction = trnEmpresa
            xLinhasAfetadasf = myCommandf.ExecuteNonQuery
            ' Commit is reached only if the insert succeeded; on an exception the Catch shows the
            ' error and exits before the success message.
            trnEmpresa.Commit()
        Catch ex As Exception
            MsgBox("ATENÇÃO: Operação NÃO realizada!!" & vbCrLf & "O sistema retornou: -InsertEmpresa- " & ex.Message, MsgBoxStyle.Critical, "ERRO...")
            Exit Sub
        Finally
            ' Closes the connection that DeleteEmpresa opened and left open, on success and on
            ' failure alike.
            myConexaoF.Close()
        End Try
        MsgBox("Empresa cadastrada com sucesso!", MsgBoxStyle.Information, "Cadastro...")
    End Sub

    Private Function DeleteEmpresa() As Boolean
        ' Removes every row, since the table keeps a single company record that is then inserted
        ' again.
        Dim strSQLd As String = "Delete    FROM Empresa"
        Dim myCommandd As New FirebirdSql.Data.FirebirdClient.FbCommand(strSQLd, myConexaoF)
        Dim xLinhasAfetadasd As Integer
        Try
            'Abrindo bd
            myConexaoF.Open()
            trnEmpresa = myConexaoF.BeginTransaction()
            myCommandd.Transaction = trnEmpresa
            xLinhasAfetadasd = myCommandd.ExecuteNonQuery
        Catch ex As Exception
            MsgBox("Não foi possível atualizar a empresa." & vbCrLf & "O sistema retornou: -DeleteEmpresa- " & ex.Message, MsgBoxStyle.Critical, "ERRO...")
            ' False tells the caller to skip the insert. The connection is closed before
            ' returning.
            myConexaoF.Close()
            Return False
        End Try
        ' True means the connection is open and trnEmpresa holds the uncommitted delete.
        Return True
    End Function

    ''' <summary>
    ''' Enter moves focus to the next box, following the same order as ProcessTabKey.
    ''' </summary>
    Private Sub txtEndEmpresa_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtEndEmpresa.KeyPress
        Select Case e.KeyChar
            Case ControlChars.Cr
                txtInfEmpresa.Focus()
        End Select
    End Sub

    Private Sub txtInfEmpresa_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtInfEmpresa.KeyPress
        Select Case e.KeyChar
            Case ControlChars.Cr
                txtCnpjEmpresa.Focus()
        End Select
    End Sub

    Private Sub txtCnpjEmpresa_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCnpjEmpresa.KeyPress
        Select Case e.KeyChar
            Case ControlChars.Cr
                ' Enter in the CNPJ box moves to Save rather than saving directly.
                btnSalvar.Focus()
        End Select
    End Sub
End Class

''' <summary>
''' Passwords: frmSenhaMaster3 (first administrator, include, alter, delete, master password),
''' Senhas > Listar and the start lock, all through frmSenhaCheck.
''' </summary>
<Collection("Programa")>
Public Class SenhasTests

    ''' <summary>
    ''' Holds the title of the most recent frmSenhaCheck that ResponderCheck answered, so a test can
    ''' assert which prompt appeared; ReiniciarComSenha resets it to Nothing before each restart.
    ''' </summary>
    Private tituloCheck As String

    Private ReadOnly Property Principal As frm_Main2
        Get
            ' This reads the My.Forms default instance on every access, so once ReiniciarComSenha
            ' replaces frm_Main2, Principal refers to the new window rather than the disposed one.
            Return Global.EstoqueCupom.My.MyProject.Forms.frm_Main2
        End Get
    End Property

    ''' <summary>Answers frmSenhaCheck with this name and password; closes any other form.</summary>
    Private Function ResponderCheck(ByVal nome As String, ByVal senha As String) As Action(Of Form)
        ' The returned handler is meant for AoAbrirModal: it fills and confirms frmSenhaCheck, and
        ' closes any other form so the code waiting on that form can continue.
        Return Sub(f)
                   Dim c As frmSenhaCheck = TryCast(f, frmSenhaCheck)
                   If c Is Nothing Then
                       f.Close()
                       Return
                   End If
                   ' The title is read before clicking Ok, while the form is still intact.
                   tituloCheck = c.lblTitulo.Text
                   c.txtNome.Text = nome
                   c.txtSenha.Text = senha
                   c.btnOk.PerformClick()
               End Sub
    End Function

    ''' <summary>Opens Senhas > Incluir/alterar and lets preencher fill and click it.</summary>
    Private Sub UsarSenhaMaster(ByVal preencher As Action(Of frmSenhaMaster3), Optional ByVal outro As Action(Of Form) = Nothing)
        ' Only frmSenhaMaster3 goes to preencher; every other form that opens while the menu
        ' action runs goes to outro.
        AoAbrirModal = Sub(f)
                           Dim m As frmSenhaMaster3 = TryCast(f, frmSenhaMaster3)
                           If m Is Nothing Then
                               ' Without outro, an unexpected form such as a password prompt is
                               ' closed unanswered, so the menu action can continue.
                               If outro IsNot Nothing Then outro(f) Else f.Close()
                               Return
                           End If
                           preencher(m)
                           ' The click inside preencher may already have closed and disposed the
                           ' form; otherwise it is closed here so the menu action can continue.
                           If Not m.IsDisposed Then m.Close()
                       End Sub
        Principal.mnuSenha.PerformClick()
        ' Clearing the handler stops a form opened by a later step from being handled by this
        ' test's lambda.
        AoAbrirModal = Nothing
    End Sub

    ''' <summary>
    ''' Fills the first-administrator fields, which tests expect to be stored at level 0 as
    ''' admin/abc123.
    ''' </summary>
    Private Sub CriarAdministrador()
        UsarSenhaMaster(Sub(m)
                            m.txtNomeInicial.Text = "admin"
                            m.txtSenhaInicial.Text = "abc123"
                            m.txtSenhaInicialReplay.Text = "abc123"
                            m.btnSalvarInicial.PerformClick()
                        End Sub)
    End Sub

    ''' <summary>
    ''' nivel is the combo index, and the same number is later passed to Existe; index 2 shows as
    ''' Gerente and index 0 as Administrador, which the program refuses for a new password.
    ''' </summary>
    Private Sub IncluirSenha(ByVal nome As String, ByVal senha As String, ByVal nivel As Integer)
        UsarSenhaMaster(Sub(m)
                            m.rbNova.PerformClick()
                            m.txtNome.Text = nome
                            m.txtSenhaAtual.Text = senha
                            m.cmbNivel.SelectedIndex = nivel
                            m.btnSalvarSenha.PerformClick()
                        End Sub)
    End Sub

    Private Function Existe(ByVal nome As String, ByVal senha As String, ByVal nivel As Integer) As Boolean
        ' The stored key is the encrypted text "name password level", for example "ger 111 2"; a
        ' count above zero from Verificar_ExisteSenha means that exact name, password and level
        ' combination exists.
        Return Verificar_ExisteSenha(CriptografarString(nome & " " & senha & " " & nivel.ToString)) > 0
    End Function

    ''' <summary>
    ''' IniciarPrograma, after dropping frmShare's default instance: shown again by a new
    ''' frm_Main2 after the first one was disposed, it brings Mono's X connection down.
    ''' </summary>
    Private Sub IniciarSenhas()
        Global.EstoqueCupom.My.MyProject.Forms.frmShare = Nothing
        IniciarPrograma()
    End Sub

    ''' <summary>Restarts frm_Main2 on the same database, answering the start lock.</summary>
    Private Sub ReiniciarComSenha(ByVal nome As String, ByVal senha As String)
        ' ToList takes a copy first, because disposing a form removes it from
        ' Application.OpenForms while the loop is still running.
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            f.Dispose()
        Next
        Global.EstoqueCupom.My.MyProject.Forms.frmShare = Nothing
        ' Clearing the messages leaves only those raised by this restart for the asserts that
        ' follow.
        Mensagens.Clear()
        tituloCheck = Nothing
        ' The handler is set before Show because the start lock opens while the new main form
        ' starts.
        AoAbrirModal = ResponderCheck(nome, senha)
        ' Setting the default instance to Nothing makes the next access to My.Forms build a fresh
        ' frm_Main2.
        Global.EstoqueCupom.My.MyProject.Forms.frm_Main2 = Nothing
        Global.EstoqueCupom.My.MyProject.Forms.frm_Main2.Show()
        ' Pending messages are processed while AoAbrirModal still answers with the given name and
        ' password; it is cleared only afterwards.
        Application.DoEvents()
        AoAbrirModal = Nothing
    End Sub

    <Fact>
    Public Sub SenhaInicial_GravaAdministrador()
        IniciarSenhas()
        CriarAdministrador()
        ' After the first administrator is created, exactly one password record is expected.
        Assert.Equal(1, Preencher_dSetSenha_Count())
        Assert.True(Existe("admin", "abc123", 0))
    End Sub

    <Fact>
    Public Sub Inicio_ComSenhas_RecusadaBloqueiaECertaAbre()
        IniciarSenhas()
        CriarAdministrador()

        ReiniciarComSenha("admin", "errada")
        ' A wrong password must lock the program: the prompt carries the lock title and the main
        ' panel and the password menu stay disabled.
        Assert.Equal("Sistema bloqueado - entre com a senha.", tituloCheck)
        Assert.Contains("Senha...: Senha inválida.", Mensagens)
        Assert.False(Principal.pnlMain.Enabled)
        Assert.False(Principal.mnuSenhas.Enabled)

        ' The same database, restarted with the right password, enables both controls again.
        ReiniciarComSenha("admin", "abc123")
        Assert.True(Principal.pnlMain.Enabled)
        Assert.True(Principal.mnuSenhas.Enabled)
    End Sub

    <Fact>
    Public Sub Incluir_GravaNomeSenhaENivel()
        IniciarSenhas()
        CriarAdministrador()
        ' Index 2 is accepted and stored as "ger 111 2".
        IncluirSenha("ger", "111", 2)
        Assert.Contains("Senha OK...: Senha incluída com sucesso!", Mensagens)
        Assert.True(Existe("ger", "111", 2))
        ' Administrador cannot be chosen for a new password.
        IncluirSenha("chefe", "111", 0)
        Assert.Contains("Erro...: Não é permitido o Nivel de Administrador.", Mensagens)
        Assert.False(Existe("chefe", "111", 0))
    End Sub

    <Fact>
    Public Sub Alterar_TrocaSenhaENivel()
        IniciarSenhas()
        CriarAdministrador()
        IncluirSenha("ger", "111", 2)
        UsarSenhaMaster(Sub(m)
                            m.rbAlterar.PerformClick()
                            m.txtNome.Text = "ger"
                            m.txtSenhaAtual.Text = "111"
                            m.cmbNivel.SelectedIndex = 2
                            m.txtNovaSenha.Text = "222"
                            m.cmbNovoNivel.SelectedIndex = 3
                            m.btnSalvarSenha.PerformClick()
                        End Sub)
        Assert.Contains("Senha OK...: Senha ALTERADA com sucesso!", Mensagens)
        ' Once changed, the old password and level combination must no longer match any record.
        Assert.False(Existe("ger", "111", 2))
        Assert.True(Existe("ger", "222", 3))
        ' An empty new password keeps the current one; only the level changes.
        UsarSenhaMaster(Sub(m)
                            m.rbAlterar.PerformClick()
                            m.txtNome.Text = "ger"
                            m.txtSenhaAtual.Text = "222"
                            m.cmbNivel.SelectedIndex = 3
                            ' With an empty new password, the stored password stays 222 while the
                            ' level moves from 3 to 2.
                            m.txtNovaSenha.Text = ""
                            m.cmbNovoNivel.SelectedIndex = 2
                            m.btnSalvarSenha.PerformClick()
                        End Sub)
        Assert.True(Existe("ger", "222", 2))
    End Sub

    <Fact>
    Public Sub Alterar_SoNivel_AbreNoInicio()
        IniciarSenhas()
        CriarAdministrador()
        IncluirSenha("ger", "111", 2)
        UsarSenhaMaster(Sub(m)
                            m.rbAlterar.PerformClick()
                            m.txtNome.Text = "ger"
                            m.txtSenhaAtual.Text = "111"
                            ' The Focus calls imitate a user moving between controls, so handlers
                            ' tied to focus changes run as they would by hand.
                            m.cmbNivel.Focus()
                            m.cmbNivel.SelectedIndex = 2
                            m.txtNovaSenha.Text = "111"
                            m.cmbNovoNivel.Focus()
                            m.cmbNovoNivel.SelectedIndex = 1
                            m.btnSalvarSenha.Focus() ' as the click on it does
                            m.btnSalvarSenha.PerformClick()
                        End Sub)
        ' The level was changed from 2 to 1 while the password stayed 111, so the restart must
        ' accept ger/111 and leave the main panel enabled; the message text is shown if it fails.
        ReiniciarComSenha("ger", "111")
        Assert.True(Principal.pnlMain.Enabled, String.Join(" | ", Mensagens))
    End Sub

    <Fact>
    Public Sub Excluir_PedeSenhaDeNivelAcimaEApaga()
        IniciarSenhas()
        CriarAdministrador()
        IncluirSenha("ger", "111", 2)
        Dim excluir As Action(Of frmSenhaMaster3) = Sub(m)
                                                        m.rbExcluir.PerformClick()
                                                        m.txtNome.Text = "ger"
                                                        m.txtSenhaAtual.Text = "111"
                                                        m.cmbNivel.SelectedIndex = 2
                                                        m.btnExcluir.PerformClick()
                                                    End Sub
        ' A Gerente cannot delete a Gerente: level 1 is required.
        UsarSenhaMaster(excluir, ResponderCheck("ger", "111"))
        ' The ger record must survive the refused delete.
        Assert.True(Existe("ger", "111", 2))

        ' Admin is level 0, and a lower number carries more rights, so 0 meets the required level
        ' 1 and the delete goes through.
        UsarSenhaMaster(excluir, ResponderCheck("admin", "abc123"))
        Assert.Contains("Senha apagada...: Sucesso ao apagar senha.", Mensagens)
        Assert.False(Existe("ger", "111", 2))
        ' Deleting ger must not touch the administrator record.
        Assert.True(Existe("admin", "abc123", 0))
    End Sub

    <Fact>
    Public Sub SenhaMestra_AbreAdministradorEAltera()
        IniciarSenhas()
        CriarAdministrador()
        UsarSenhaMaster(Sub(m)
                            m.rbAlterar.PerformClick()
                            m.txtNome.Text = "admin"
                            ' With the master password as the current password of admin,
                            ' frmSenhaAdministrador opens instead, and the second lambda answers
                            ' it.
                            m.txtSenhaAtual.Text = strSenhaMaster
                            m.btnSalvarSenha.PerformClick()
                        End Sub,
                        Sub(f)
                            Dim a As frmSenhaAdministrador = TryCast(f, frmSenhaAdministrador)
                            If a Is Nothing Then
                                f.Close()
                                Return
                            End If
                            a.txtNome.Text = "chefe"
                            a.txtSenha.Text = "xyz"
                            a.btnSalvarSenha.PerformClick()
                        End Sub)
        ' The array comparison asserts that this success message is the only message raised.
        Assert.Equal({"Senha OK...: Administrador ALTERADO com sucesso!"}, Mensagens)
        ' The administrator is replaced: admin/abc123 at level 0 is gone and chefe/xyz holds level
        ' 0.
        Assert.False(Existe("admin", "abc123", 0))
        Assert.True(Existe("chefe", "xyz", 0))
    End Sub

    <Fact>
    Public Sub Listar_MostraSenhasSoParaAdministrador()
        IniciarSenhas()
        CriarAdministrador()
        IncluirSenha("ger", "111", 2)
        Dim linhas As New List(Of String)
        Dim listar As Func(Of String, String, Action(Of Form)) =
            Function(nome, senha) Sub(f)
                                      Dim l As frmSenhaListar = TryCast(f, frmSenhaListar)
                                      If l Is Nothing Then
                                          ' Before the list opens, the password prompt is answered
                                          ' with the given name and password.
                                          ResponderCheck(nome, senha)(f)
                                          Return
                                      End If
                                      ' Columns 0 to 2 hold the name, the password and the level
                                      ' name, joined as "ger 111 Gerente".
                                      For Each r As DataGridViewRow In l.dgvSenha.Rows
                                          linhas.Add(r.Cells(0).Value & " " & r.Cells(1).Value & " " & r.Cells(2).Value)
                                      Next
                                      l.Close()
                                      ' The form is disposed after closing, so no frmSenhaListar
                                      ' is left over for the next call.
                                      l.Dispose()
                                  End Sub

        AoAbrirModal = listar("admin", "abc123")
        Principal.mnuListar.PerformClick()
        Assert.Equal({"admin abc123 Administrador", "ger 111 Gerente"}, linhas)

        linhas.Clear()
        AoAbrirModal = listar("ger", "111")
        Principal.mnuListar.PerformClick()
        ' Ger at level 2 does not reach the list, so the handler never sees frmSenhaListar and
        ' collects no rows.
        Assert.Empty(linhas)
    End Sub

    <Fact>
    Public Sub SenhaCheck_SoNomeSenhaENivelSuficientesValidam()
        IniciarSenhas()
        CriarAdministrador()
        IncluirSenha("ger", "111", 2)
        Dim checar As Func(Of Integer, Action(Of Form), Boolean) =
            Function(nivel, responder)
                ' nivelRequerido sets what the dialog demands; senhaValidada starts as True, so a
                ' False result can only come from frmSenhaCheck itself.
                nivelRequerido = nivel
                senhaValidada = True
                AoAbrirModal = responder
                Dim frm As frmSenhaCheck = New frmSenhaCheck
                frm.ShowDialog()
                Return senhaValidada
            End Function

        Assert.True(checar(2, ResponderCheck("ger", "111")))
        Assert.True(checar(1, ResponderCheck("admin", "abc123")))
        ' Ger is level 2, which is above the required 1, so the correct password is still
        ' rejected.
        Assert.False(checar(1, ResponderCheck("ger", "111")))
        Assert.False(checar(2, ResponderCheck("ger", "999")))
        ' DirectCast is used because frmSenhaCheck is the only form this dialog opens; Cancel must
        ' give False even with a valid name and password.
        Assert.False(checar(2, Sub(f)
                                   Dim c As frmSenhaCheck = DirectCast(f, frmSenhaCheck)
                                   c.txtNome.Text = "ger"
                                   c.txtSenha.Text = "111"
                                   c.btnCancelar.PerformClick()
                               End Sub))
    End Sub

End Class

Option Compare Text

Imports FirebirdSql.Data.FirebirdClient

''' <summary>
''' Form that manages login records in the Firebird table acesso. Each record keeps one encrypted
''' string in NomeSenha, built as "name password level" with single spaces between the parts.
''' Looking up, changing or deleting a record works by rebuilding and encrypting that same triple,
''' then matching it against stored values.
''' </summary>
Public Class frmSenhaMaster3
    Dim tabClicada As Boolean ' variável que sinaliza se foi teclada a tecla TAB
    ''' <summary>
    ''' Load sets this to True when the count of access records is zero, marking that the form
    ''' opened in first-password mode.
    ''' </summary>
    Dim senhaInicial As Boolean = False


    ''' <summary>
    ''' Only delegates to the base class, so Tab moves through the controls exactly as on a standard
    ''' form.
    ''' </summary>
    Protected Overrides Function ProcessTabKey(ByVal forward As Boolean) As Boolean
        Return MyBase.ProcessTabKey(forward)
    End Function

    ''' <summary>
    ''' Every close path ends here, whether Me.Close from one of the buttons, the deletion of all
    ''' records, or the window's close box, so the form is always disposed as soon as it closes.
    ''' </summary>
    Private Sub frmSenhaMaster3_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Chooses between two panels by record count. With a count of 0, the first-password panel is
    ''' shown. With a count of 3, for example, the management panel opens in INCLUIR mode.
    ''' </summary>
    Private Sub frmSenhaMaster3_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim qtdLida As Integer = 0
        ' The result is only tested for 0 and for greater than 0. A negative value runs neither
        ' branch and leaves both panels as the designer set them.
        qtdLida = Preencher_dSetSenha_Count()

        ' se não existe senha, então chamar tela para inserir a primeira senha.
        '________________________________________
        If qtdLida = 0 Then
            senhaInicial = True
            ' The first-password panel is moved onto the management panel's position, so both
            ' modes use the same area of the window.
            pnlInicial.Location = pnlIncluirAlterar.Location
            pnlInicial.Visible = True
            pnlIncluirAlterar.Visible = False

            ' ajustar clicks nos botões e textos iniciais:
            txtSenhaInicial.Focus()
            txtSenhaInicial.SelectAll()
            txtSenhaInicial.SelectionStart = 0
        End If

        '_______________________
        If qtdLida > 0 Then
            pnlInicial.Visible = False
            pnlIncluirAlterar.Visible = True
            lblNova.Text = "INCLUIR nova senha"
            btnExcluir.Enabled = False
            btnSalvarSenha.Enabled = True
            ' pnlNovo holds the new-password and new-level inputs. It is enabled only in ALTERAR
            ' mode, through rbNova_Click.
            pnlNovo.Enabled = False
            txtSenhaAtual.Focus()
            txtSenhaAtual.SelectAll()
            txtSenhaAtual.SelectionStart = 0
        End If


        '_______________________
        cmbNivel.DataSource = arrNivel
        ' Index 1 is the default. Index 0 is Administrator, which the save handler refuses.
        cmbNivel.SelectedIndex = 1

        ' combo Novo Nível >>>
        cmbNovoNivel.DataSource = arrNivel.Clone()
        ' The Clone above gives this combo its own list, so the form's BindingContext keeps a
        ' separate position for it. Bound to the same array, both combos would move together, and
        ' the old-versus-new level comparison in btnSalvarSenha_Click would always find them
        ' equal.
        cmbNovoNivel.SelectedIndex = 1

        '______________________
        txtNomeInicial.Focus()
        ' seleciona os dados digitados:
        txtNomeInicial.Select()

    End Sub

    ''' <summary>
    ''' Inserts one row that fills only NomeSenha with the already encrypted text. It returns True
    ''' only when exactly one row is affected. On any other count or an exception, it shows a
    ''' message and returns False. The shared connection myConexaoF must be closed on entry, because
    ''' opening an already open connection throws and lands in the Catch.
    ''' </summary>
    Public Function GravarSenhaDB_Insert(ByVal nomeCripto As String) As Boolean
        Dim sql As String = "INSERT INTO acesso ( NomeSenha ) VALUES (@NomeSenha)"

        Dim cmd As New FbCommand(sql, myConexaoF)

        ' Size 150 matches the parameter used by the lookup in Verificar_ExisteSenha_noModulo.
        Dim NomeSenha As FbParameter = cmd.Parameters.Add("@NomeSenha", FbDbType.VarChar, 150)

        NomeSenha.Value = nomeCripto

        Try
            myConexaoF.Open()
            Dim resultadoInsert As Integer
            resultadoInsert = cmd.ExecuteNonQuery()

            If resultadoInsert = 1 Then

            Else
                MsgBox("A senha  NÃO foi incluída.", vbOKOnly + vbInformation, "ERRO...")
                Return False
            End If


        Catch exc As Exception
            MsgBox("ERRO ao acessar banco de dados. O sistema retornou: " & vbCrLf & exc.Message & vbCrLf, MsgBoxStyle.Critical, "ERRO ao incluir senha...")
            Return False
        Finally
            ' Finally runs before every Return in the Try and Catch blocks, so the connection is
            ' closed on every path.
            myConexaoF.Close()
            Cursor.Current = Cursors.Default
        End Try

        ' Reached only when no exception occurred and exactly one row was inserted.
        Return True 'Não entra se apresentar erro

    End Function

    ''' <summary>
    ''' Encrypts the given text once and writes that same ciphertext into all three columns
    ''' NomeSenha, CodSenha and Nivel. It uses the same Open, Execute and Close pattern as
    ''' GravarSenhaDB_Insert.
    ''' </summary>
    Public Function GravarSenhaDB_OLD(ByVal senha As String) As Boolean
        Dim nomeCripto As String = ""
        Dim numeroCripto As String = ""
        Dim nivelCripto As String = ""

        nomeCripto = CriptografarString(senha)
        numeroCripto = nomeCripto
        nivelCripto = nomeCripto

        Dim sql As String = "INSERT INTO acesso ( NomeSenha, CodSenha, Nivel ) VALUES (@NomeSenha, @CodSenha, @Nivel)"

        Dim cmd As New FbCommand(sql, myConexaoF)

        Dim NomeSenha As FbParameter = cmd.Parameters.Add("@NomeSenha", FbDbType.VarChar, 24)
        Dim CodSenha As FbParameter = cmd.Parameters.Add("@CodSenha", FbDbType.VarChar, 24)
        Dim Nivel As FbParameter = cmd.Parameters.Add("@Nivel", FbDbType.VarChar, 24)

        NomeSenha.Value = nomeCripto
        CodSenha.Value = numeroCripto
        Nivel.Value = nivelCripto


        Try
            myConexaoF.Open()
            Dim resultadoInsert As Integer
            resultadoInsert = cmd.ExecuteNonQuery()

            If resultadoInsert = 1 Then

            Else
                MsgBox("A senha  NÃO foi incluída.", vbOKOnly + vbInformation, "ERRO...")
                Return False
            End If


        Catch exc As Exception
            MsgBox("ERRO ao acessar banco de dados. O sistema retornou: " & vbCrLf & exc.Message & vbCrLf, MsgBoxStyle.Critical, "ERRO ao incluir senha...")
            Return False
        Finally
            myConexaoF.Close()
            Cursor.Current = Cursors.Default
        End Try

        'apresentar mensagem com êxito
        MsgBox("Senha incluída com sucesso!", vbOKOnly + vbInformation, "Senha incluída...")

    End Function

    Public Function DeleteSenhaDB_Tudo() As Boolean
        ' The condition IdSenha>=0 matches every row whose id is zero or greater, which is how the
        ' administrator deletion clears the table.
        Dim sqlExcluir As String = "DELETE  FROM Acesso WHERE IdSenha>=0"

        Dim comandExcluir As New FbCommand(sqlExcluir, myConexaoF) ' use commandtext as sql string and connection as myConnection

        Try
            myConexaoF.Open()
            Dim resultadoDelete As Integer
            ' The affected row count is not checked, so an already empty table still reaches the
            ' success message below and returns True.
            resultadoDelete = comandExcluir.ExecuteNonQuery()
        Catch exc As Exception
            MsgBox("Erro ao acessar banco de dados. O sistema retornou: " & vbCrLf _
                   & exc.Message, MsgBoxStyle.Information, "Erro...")
            Return False
        Finally
            myConexaoF.Close()
        End Try

        MsgBox("TODAS as senhas foram apagadas do banco de dados.", vbOKOnly + vbInformation, "Senhas apagadas...")
        Return True
    End Function

    ''' <summary>
    ''' Deletes the single row with the given id. It returns True whenever no exception occurs,
    ''' including when no row matched.
    ''' </summary>
    Public Function DeleteSenhaDB_UmaSenha(ByVal IdSenhaX As Integer) As Boolean
        Dim sqlExcluir As String = "DELETE  FROM Acesso WHERE IdSenha=@IdSenha"

        Dim comandExcluir As New FbCommand(sqlExcluir, myConexaoF) ' use commandtext as sql string and connection as myConnection

        Dim Id As FbParameter = comandExcluir.Parameters.Add("@IdSenha", FbDbType.Integer)
        Id.Value = IdSenhaX


        Try
            myConexaoF.Open()
            Dim resultadoDelete As Integer
            resultadoDelete = comandExcluir.ExecuteNonQuery()
        Catch exc As Exception
            MsgBox("Erro ao acessar banco de dados. O sistema retornou: " & vbCrLf _
                   & exc.Message, MsgBoxStyle.Information, "Erro...")
            Return False
        Finally
            myConexaoF.Close()
        End Try

        MsgBox("Sucesso ao apagar senha.", vbOKOnly + vbInformation, "Senha apagada...")
        Return True
    End Function

    ''' <summary>
    ''' txtSenhaInicial.KeyPress is also handled by txtNomeInicial_KeyPress, which moves focus to
    ''' txtSenhaInicialReplay on Enter. Both handlers run for the same key, so the focused control
    ''' depends on which handler runs last.
    ''' </summary>
    Private Sub txtSenha_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSenhaInicial.KeyPress
        Select Case e.KeyChar
            Case vbCr
                btnSalvarInicial.Focus()
        End Select
    End Sub

    ''' <summary>
    ''' txtSenhaAtual.KeyPress is also handled by txtNomeInicial_KeyPress, which sends focus to
    ''' cmbNivel on Enter. This handler sends it to btnSalvarSenha instead.
    ''' </summary>
    Private Sub txtSenhaAtual_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSenhaAtual.KeyPress
        Select Case e.KeyChar
            Case vbCr
                btnSalvarSenha.Focus()
        End Select
    End Sub

    Private Sub txtNovaSenha_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Select Case e.KeyChar
            Case vbCr
                btnSalvarSenha.Focus()
        End Select
    End Sub

    ''' <summary>
    ''' Asks for confirmation and, on OK, only closes the form. No database change happens in this
    ''' method.
    ''' </summary>
    Private Sub RetirarSenha()
        Dim Resultado As MsgBoxResult
        Resultado = MsgBox("O sistema ficará livre da senha de acesso. Continua??", vbQuestion + vbOKCancel, "Retirando senha de acesso...")
        If Resultado = vbCancel Then
            Exit Sub
        Else
            Me.Close()
        End If
    End Sub

    Private Sub btnCancelarNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Handles first-time setup. It requires a name and a password, removes spaces, and requires
    ''' the repeated password to match. It then stores "name password 0" encrypted, giving the
    ''' administrator level.
    ''' </summary>
    Private Sub btnSalvarInicial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalvarInicial.Click
        ' Both fields are tested after Trim$. A field holding only spaces counts as empty, and
        ' focus returns to the name box without a message.
        If Trim$(txtNomeInicial.Text).Length > 0 And Trim$(txtSenhaInicial.Text).Length > 0 Then
            'se tem algo no campo, seguir em frente
            txtNomeInicial.Text = txtNomeInicial.Text.Replace(" ", "")
            txtSenhaInicial.Text = txtSenhaInicial.Text.Replace(" ", "")
        Else
            'não continuar, pois não existe texto.
            txtNomeInicial.Focus()
            Exit Sub
        End If

        'Teste para ver se existe sinal igual para continuar
        If Trim$(txtSenhaInicial.Text).Length > 0 And Trim$(txtSenhaInicialReplay.Text).Length > 0 Then
            'se tem algo no campo, seguir em frente
            txtSenhaInicial.Text = txtSenhaInicial.Text.Replace(" ", "")
            txtSenhaInicialReplay.Text = txtSenhaInicialReplay.Text.Replace(" ", "")
            'Teste para ver se existe sinal igual
            If txtSenhaInicial.Text = txtSenhaInicialReplay.Text Then
                'senhas são iguais, continuar
            Else
                'não continuar, pois as senhas estão diferentes
                MsgBox("Senha Inicial e Repetir Senha devem ter a MESMA senha.", vbInformation + vbOKOnly, "Preencher textos iguais...")
                txtSenhaInicial.Focus()
                Exit Sub
            End If
        Else
            'não continuar, pois não existe código
            MsgBox("Preencher Senha Inicial e Repetir Senha.", vbInformation + vbOKOnly, "Preencher...")
            txtSenhaInicial.Focus()
            Exit Sub
        End If

        Dim senha As String = ""
        Dim txtSenha As String = ""
        senha = String.Empty

        ' With name "ana" and password "x1", the text encrypted below is "ana x1 0".
        txtSenha = Trim$(txtNomeInicial.Text) & Space(1) & _
        Trim$(txtSenhaInicial.Text) & Space(1) & _
        "0" ' a senha inicial é para o Administrador.

        senha = CriptografarString(txtSenha)
        ' The insert result is not checked. The form closes whether or not the row was written.
        GravarSenhaDB_Insert(senha)

        Me.Close()
    End Sub

    Private Sub btnSalvarInicial_Click_OLD(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim senhaOK As Boolean
        Dim txtSenhaI As String = Trim$(txtSenhaInicial.Text)

        If txtSenhaI.Length = 0 Then
            txtSenhaInicial.Focus()
            Exit Sub
        Else
            Dim Resultado As MsgBoxResult
            Resultado = MsgBox("O usuário só terá acesso ao programa com a entrada desta senha que está sendo gravada." & vbCrLf _
             & "Continua a gravação da senha??", vbInformation + vbOKCancel, "Gravar senha...")
            If Resultado = vbCancel Then
                Exit Sub
            Else

            End If
            If senhaOK = False Then
                Exit Sub
            End If

            Preencher_dSetSenha()
        End If

    End Sub


    ''' <summary>
    ''' Loads the dataset with Preencher_dSetSenha and decrypts the value in the second column
    ''' (index 1) of the first row. When the load fails or returns no rows, it returns
    ''' strSenhaMaster instead.
    ''' </summary>
    Public Function LerSenhaDB() As String
        Dim senhaEncontrada As String = ""
        Dim totalLeituras As Integer = 0

        ' Como a tabela do BdCupom.fdb está unindo login com senha, ou seja, no mesmo campo
        ' está gravada a senha e o login (nome):
        'só pode existir uma linha para a senha.
        'Assim, a medida em que vão ocorrendo as desconexões do supervisor e incluir novas senhas,
        'a tabela vai diminuindo as linhas com o ID da senha impedindo de ter uma senha do baixo nível que contenha
        'um nível para alguém que esteja "usurpando" com esta senha.
        'Os dois dados (nome e senha) podem estar no mesmo campo, e apenas a senha inicial do administrador 
        'deve ficar apenas com o campo da senha, com o nome do campo NomeSenha (ou NomeLoginSenha) vazio, apenas e tão somente
        'para se ter um login de algo: no caso, de administrador.

        Dim importado As Boolean = Preencher_dSetSenha()
        If importado Then
            totalLeituras = dSetSenha.Tables(0).Rows.Count
            If totalLeituras > 0 Then
                '_____________________
                'busca a senha
                senhaEncontrada = dSetSenha.Tables(0).Rows(0)(1).ToString

                senhaEncontrada = DescriptografarString(senhaEncontrada)

                Return senhaEncontrada
            Else
                Return strSenhaMaster
            End If ' fim do if totalLeituras > 0
        Else
            Return strSenhaMaster
        End If ' fim do if importado
    End Function


    Private Sub txtSenha_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSenhaInicial.TextChanged

    End Sub

    Private Sub txtSenhaAtual_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSenhaAtual.TextChanged

    End Sub

    Private Sub btnCancelarInicial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelarInicial.Click
        Me.Close()
    End Sub

    Private Sub rbNova_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbNova.CheckedChanged

    End Sub

    ''' <summary>
    ''' Handles Click for all three mode radio buttons. It first makes the clicked button the only
    ''' checked one in its parent container, then switches the label and the enabled buttons and
    ''' panel. Nova and Alterar enable Save, Excluir enables Delete, and only Alterar enables
    ''' pnlNovo.
    ''' </summary>
    Private Sub rbNova_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbNova.Click, rbAlterar.Click, rbExcluir.Click
        'Personalizando o click do RadioButton
        Dim rAtual As System.Windows.Forms.RadioButton
        Dim controle As System.Windows.Forms.Control
        ' This is an implicit conversion from Object, which relies on Option Strict being off. Any
        ' sender that is not a RadioButton would throw here.
        rAtual = sender
        ' The loop runs only when the clicked button is not already checked. It unchecks every
        ' RadioButton sharing the same parent, then checks the clicked one.
        If rAtual.Checked = False Then
            For Each controle In rAtual.Parent.Controls
                If TypeOf controle Is RadioButton Then
                    DirectCast(controle, RadioButton).Checked = False
                End If
            Next
            rAtual.Checked = True
        End If

        ' The mode is chosen by the control's Name string, so renaming a radio button in the
        ' designer silently stops its branch from running.
        If rAtual.Name = "rbNova" Then
            lblNova.Text = "INCLUIR nova senha"
            LimparInterface()
            btnExcluir.Enabled = False
            btnSalvarSenha.Enabled = True
            pnlNovo.Enabled = False
        ElseIf rAtual.Name = "rbAlterar" Then
            lblNova.Text = "ALTERAR senha"
            btnExcluir.Enabled = False
            btnSalvarSenha.Enabled = True
            LimparInterface()
            pnlNovo.Enabled = True
        ElseIf rAtual.Name = "rbExcluir" Then
            lblNova.Text = "EXCLUIR senha"
            btnExcluir.Enabled = True
            btnSalvarSenha.Enabled = False
            LimparInterface()
            pnlNovo.Enabled = False
        End If
    End Sub

    Private Sub btnFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFechar.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shared KeyPress handler for six text boxes. A space is blocked with a message. Enter
    ''' advances focus along two chains: txtNomeInicial to txtSenhaInicial to txtSenhaInicialReplay
    ''' to btnSalvarInicial, and txtNome to txtSenhaAtual to cmbNivel. It also moves txtNovaSenha to
    ''' cmbNovoNivel.
    ''' </summary>
    Private Sub txtNomeInicial_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNomeInicial.KeyPress, txtSenhaInicial.KeyPress, txtSenhaInicialReplay.KeyPress, txtNome.KeyPress, txtNovaSenha.KeyPress, txtSenhaAtual.KeyPress
        'impedir o uso da barra de espaço
        If e.KeyChar = " "c Then
            MsgBox("Não usar ESPAÇO no Nome ou na Senha.", MsgBoxStyle.OkOnly)
            ' Marking the key handled stops the space from being inserted. Pasted text does not
            ' raise KeyPress, which is why the save and delete handlers still strip spaces with
            ' Replace.
            e.Handled = True
        End If

        Select Case e.KeyChar
            Case vbCr
                ' The source box is identified by its Name string. Each matched Enter is marked
                ' handled so the TextBox does no further processing of that key.
                If DirectCast(sender, TextBox).Name.Equals("txtNomeInicial") Then
                    txtSenhaInicial.Focus()
                    e.Handled = True
                End If
                ' txtSenhaInicialReplay
                If DirectCast(sender, TextBox).Name.Equals("txtSenhaInicial") Then
                    txtSenhaInicialReplay.Focus()
                    e.Handled = True
                End If
                If DirectCast(sender, TextBox).Name.Equals("txtSenhaInicialReplay") Then
                    btnSalvarInicial.Focus()
                    e.Handled = True
                End If

                ' Salvar nova senha
                If DirectCast(sender, TextBox).Name.Equals("txtNome") Then
                    txtSenhaAtual.Focus()
                    e.Handled = True
                End If
                If DirectCast(sender, TextBox).Name.Equals("txtSenhaAtual") Then
                    cmbNivel.Focus()
                    e.Handled = True
                End If
                ' fim da parte do Salvar nova senha

                ' usado no Alterar
                If DirectCast(sender, TextBox).Name.Equals("txtNovaSenha") Then
                    cmbNovoNivel.Focus()
                    e.Handled = True
                End If

        End Select
    End Sub

    ''' <summary>
    ''' Saves in either NOVA or ALTERAR mode and does nothing in EXCLUIR mode. The level must be 1
    ''' to 9, and name and current password are required. The handler encrypts "name password
    ''' level", looks that up, and then either inserts the triple or rewrites the found row.
    ''' </summary>
    Private Sub btnSalvarSenha_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalvarSenha.Click
        '___________________
        If rbAlterar.Checked Then

        ElseIf rbNova.Checked Then

        Else
            Exit Sub
        End If

        '__________________
        Dim txtSenhaMasterChek As String

        If rbAlterar.Checked Then

            txtSenhaMasterChek = Trim$(txtSenhaAtual.Text)

            ' In ALTERAR mode, typing strSenhaMaster as the current password opens
            ' frmSenhaAdministrador instead. Under Option Compare Text this match ignores case.
            If txtSenhaMasterChek = strSenhaMaster Then
                frmSenhaAdministrador.ShowDialog()
                Exit Sub
            End If
        End If

        '________________________________________________________
        '0=Administrador, 1=Dono/Supervisor, 2=Gerente, 3=Estoquista, 4=Caixa, 5=Balção, 6=Diversos
        Dim qualNivelX As Integer = cmbNivel.SelectedIndex
        ' Accepts indexes 1 to 9. Index 0 is refused with a message. Any other value, such as -1
        ' when nothing is selected, resets the combo to 1 and exits silently, so the user must
        ' click Save again.
        If qualNivelX > 0 And qualNivelX <= 9 Then

        Else
            If qualNivelX = 0 Then
                MsgBox("Não é permitido o Nivel de Administrador.", vbInformation, "Erro...")
                cmbNivel.Focus()
                Exit Sub
            Else
                cmbNivel.SelectedIndex = 1 ' corresponde ao Supervisor que foi definido como o nível máximo liberado para inclusão de senha.
                Exit Sub
            End If
        End If

        Dim qualNivel As String = qualNivelX.ToString

        If Trim$(txtNome.Text).Length > 0 And Trim$(txtSenhaAtual.Text).Length > 0 Then
            'se tem algo no campo, seguir em frente
            txtNome.Text = txtNome.Text.Replace(" ", "")
            txtSenhaAtual.Text = txtSenhaAtual.Text.Replace(" ", "")
        Else
            'não continuar, pois não existe texto.
            txtNome.Focus()
            Exit Sub
        End If

        '___________________
        Dim senhaNovaNovaCripto As String = String.Empty

        ' For name "joao", password "123" and level 2, the encrypted text is "joao 123 2".
        Dim textoSenha As String = Trim$(txtNome.Text) & Space(1) & _
        Trim$(txtSenhaAtual.Text) & Space(1) & _
        Trim$(qualNivel)

        senhaNovaNovaCripto = CriptografarString(textoSenha)

        'buscar o ID da senha, se existir
        Dim idSenhaAtual As Integer = Verificar_ExisteSenha(senhaNovaNovaCripto)

        'A->B
        If rbNova.Checked Then
            ' In NOVA mode an existing triple only shows a message. Otherwise the row is inserted,
            ' and the fields are cleared afterwards whether or not the insert succeeded.
            If idSenhaAtual > 0 Then
                MsgBox("Usuário e Senha já estão cadastrados...", vbInformation, "Senha existente...")
            Else
                ' não existe a senha, registrar senha no banco.
                Dim senhaIncluida As Boolean = GravarSenhaDB_Insert(senhaNovaNovaCripto)
                If senhaIncluida Then
                    MsgBox("Senha incluída com sucesso!", vbInformation, "Senha OK...")
                End If
                LimparInterface()
            End If

        'B->B
        ElseIf rbAlterar.Checked Then
            ' In ALTERAR mode the current name, password and level must match an existing row, and
            ' its id is the row that gets updated.
            If idSenhaAtual <= 0 Then
                MsgBox("Usuário da Senha não foi localizado no sistema.", vbInformation, "Senha inexistente...")
                Exit Sub
            End If

            Dim senhaAlterada As Boolean
            Dim nivelAlterado As Boolean

            txtNovaSenha.Text = txtNovaSenha.Text.Replace(" ", "")
            ' The password counts as changed only when the new one is non-empty and differs from
            ' the current one. Under Option Compare Text, "abc" against "ABC" counts as unchanged.
            If Trim$(txtNovaSenha.Text) = "" Or Trim$(txtSenhaAtual.Text) = Trim$(txtNovaSenha.Text) Then
                'a senha não foi alterada
            Else
                senhaAlterada = True
            End If

            ' Administrator is refused as the new level even when the level is not being changed,
            ' because this check runs before the comparison.
            If cmbNovoNivel.SelectedIndex = 0 Then
                MsgBox("Campo Novo Nível: Administrador - não permitido.", vbInformation, "Erro em Novo Nível...")
                cmbNovoNivel.Focus()
                Exit Sub
            End If

            ' The default 3 is overwritten whenever the level changes, and novoNivel is used only
            ' in that case.
            Dim novoNivelX As Integer = 3
            Dim novoNivel As String = String.Empty
            ' With cmbNivel at 2 and cmbNovoNivel at 4, nivelAlterado becomes True and novoNivel
            ' becomes "4".
            If cmbNivel.SelectedIndex = cmbNovoNivel.SelectedIndex Then
                'o nível não foi alterado
            Else
                nivelAlterado = True
                novoNivelX = cmbNovoNivel.SelectedIndex
                If novoNivelX > 0 And novoNivelX <= 9 Then

                Else
                    MsgBox("Selecione um nível válido.", vbInformation, "Erro...")
                    cmbNovoNivel.Focus()
                    Exit Sub
                End If
                novoNivel = novoNivelX.ToString
            End If

            ' When neither the password nor the level changed, the handler exits without a
            ' message.
            If Not senhaAlterada And Not nivelAlterado Then
                Exit Sub
            End If

            ' The new triple takes the new value for each changed part and keeps the old one
            ' otherwise. For "joao", "123", level 2 with new password "456" and the level
            ' unchanged, the result is "joao 456 2".
            If senhaAlterada And Not nivelAlterado Then
                senhaNovaNovaCripto = CriptografarString(Trim$(txtNome.Text) & Space(1) & _
                Trim$(txtNovaSenha.Text) & Space(1) & _
                Trim$(qualNivel))
            ElseIf Not senhaAlterada And nivelAlterado Then
                senhaNovaNovaCripto = CriptografarString(Trim$(txtNome.Text) & Space(1) & _
                Trim$(txtSenhaAtual.Text) & Space(1) & _
                Trim$(novoNivel))
            ElseIf senhaAlterada And nivelAlterado Then
                senhaNovaNovaCripto = CriptografarString(Trim$(txtNome.Text) & Space(1) & _
                Trim$(txtNovaSenha.Text) & Space(1) & _
                Trim$(novoNivel))
            End If

            'verificar se os novos dados já existem
            Dim idSenhaNova As Integer = Verificar_ExisteSenha(senhaNovaNovaCripto)
            ' Only exactly -1 lets the update proceed. Any other result, whether a row id or
            ' another value, stops here with a message.
            If idSenhaNova = -1 Then
                ' não existe a senha, pode alterar.
            Else
                MsgBox("Usuário já está cadastrado no sistema. Redefinir dados do usuário.", vbInformation, "Senha existente...")
                Exit Sub
            End If

            Dim resultadoAlterarSQL As Boolean
            ' Rewrites NomeSenha of the row found for the old triple (idSenhaAtual) with the new
            ' ciphertext.
            resultadoAlterarSQL = GravarSenhaDB_Alterar(senhaNovaNovaCripto, idSenhaAtual)
            If resultadoAlterarSQL Then
                MsgBox("Senha ALTERADA com sucesso!", vbInformation, "Senha OK...")
                LimparInterface()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Runs the same mode, level and field checks as btnSalvarSenha_Click and looks up the built
    ''' triple, but writes nothing to the database. It has no Handles clause.
    ''' </summary>
    Private Sub btnSalvarSenha_Click_OLD(ByVal sender As System.Object, ByVal e As System.EventArgs)
        '___________________
        If rbAlterar.Checked Then

        ElseIf rbNova.Checked Then

        Else
            Exit Sub
        End If

        '________________________________________________________
        Dim qualNivelX As Integer = cmbNivel.SelectedIndex
        If qualNivelX > 0 And qualNivelX <= 9 Then
            'continuar
        ElseIf qualNivelX = 0 Then
            MsgBox("Não é permitido o Nivel de Administrador.", vbInformation, "Erro...")
            cmbNivel.Focus()
            Exit Sub
        Else
            cmbNivel.SelectedIndex = 1 ' corresponde ao Supervisor que foi definido como o nível máximo liberado para inclusão de senha.
            Exit Sub
        End If
        Dim qualNivel As String = qualNivelX.ToString

        If Trim$(txtNome.Text).Length > 0 And Trim$(txtSenhaAtual.Text).Length > 0 Then
            'se tem algo no campo, seguir em frente
            txtNome.Text = txtNome.Text.Replace(" ", "")
            txtSenhaAtual.Text = txtSenhaAtual.Text.Replace(" ", "")
        Else
            'não continuar, pois não existe texto.
            txtNome.Focus()
            Exit Sub
        End If

        '___________________
        'A->B
        If rbNova.Checked Then
            Dim senhaNovaNovaCripto As String = String.Empty

            ' This local variable shares its name with the form's txtNovaSenha TextBox and hides
            ' the control inside this block.
            Dim txtNovaSenha As String = Trim$(txtNome.Text) & Space(1) & _
            Trim$(txtSenhaAtual.Text) & Space(1) & _
            Trim$(qualNivel)

            senhaNovaNovaCripto = CriptografarString(txtNovaSenha)

            'buscar o ID da senha, se existir
            Dim idSenhaAtual As Integer = Verificar_ExisteSenha(senhaNovaNovaCripto)
            If idSenhaAtual = -1 Then
                'não existe a senha
            Else
                MsgBox("A senha já está cadastrada.", vbInformation, "Redefinir senha...")
                Exit Sub
            End If
        End If
        '___________________

        'B->B
        If rbAlterar.Checked Then
            Dim senhaMudancaSQL As String = String.Empty

            Dim txtNovaSenha As String = Trim$(txtNome.Text) & Space(1) & _
            Trim$(txtSenhaAtual.Text) & Space(1) & _
            Trim$(qualNivel)
            senhaMudancaSQL = CriptografarString(txtNovaSenha)

            'buscar o ID da senha, se existir
            Dim idSenhaAtual As Integer = Verificar_ExisteSenha(senhaMudancaSQL)
            If idSenhaAtual = -1 Then
                'não existe a senha
            Else
                MsgBox("A senha já está cadastrada.", vbInformation, "Redefinir senha...")
            End If
        Else

        End If
    End Sub

    ''' <summary>
    ''' Deletes the record matching name, password and level. Levels 1 and up first require
    ''' authorization through frmSenhaCheck. Level 0 skips that check, but deleting the
    ''' administrator triple clears the whole table after a confirmation.
    ''' </summary>
    Private Sub btnExcluir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExcluir.Click
        Dim qualNivelX As Integer = cmbNivel.SelectedIndex
        ' Unlike saving, level 0 is accepted here. Only values outside 0 to 9, such as -1 with no
        ' selection, are rejected.
        If qualNivelX >= 0 And qualNivelX <= 9 Then
            'ok, então continuar podendo ser 0 como Administrador
        Else
            MsgBox("Nível inválido.", vbInformation, "Erro...")
            cmbNivel.Focus()
            Exit Sub
        End If

        Dim qualNivel As String = qualNivelX.ToString

        'Enviar alerta e verificar se a senha é de baixo nível.
        If qualNivelX = 0 Then

        Else
            ' Maps the level being deleted to the level the authorizer must have: 1 requires 0, 2
            ' requires 1, and 3 or above requires 2. For example, deleting a level 3 record needs
            ' level 2.
            If qualNivelX = 1 Then
                nivelRequerido = 0
            ElseIf qualNivelX = 2 Then
                nivelRequerido = 1
            Else
                nivelRequerido = 2
            End If

            ' The flag is reset before the modal dialog, so only the dialog setting it to True
            ' during this call lets the deletion continue.
            senhaValidada = False
            frmSenhaCheck.ShowDialog()

            If senhaValidada = False Then
                Exit Sub
            End If
        End If

        'apagar o que está digitado nas caixas de texto ou apresentar mensagem que não foram localizadas id senha....
        If Trim$(txtNome.Text).Length > 0 And Trim$(txtSenhaAtual.Text).Length > 0 Then
            'se tem algo no campo, seguir em frente
            txtNome.Text = txtNome.Text.Replace(" ", "")
            txtSenhaAtual.Text = txtSenhaAtual.Text.Replace(" ", "")
        Else
            'não continuar, pois não existe texto.
            txtNome.Focus()
            Exit Sub
        End If

        Dim senhaNovaNovaCripto As String = String.Empty

        Dim txtNovaSenha As String = Trim$(txtNome.Text) & Space(1) & _
        Trim$(txtSenhaAtual.Text) & Space(1) & _
        Trim$(qualNivel)

        senhaNovaNovaCripto = CriptografarString(txtNovaSenha)

        'buscar o ID da senha, se existir
        Dim idSenhaAtual As Integer = Verificar_ExisteSenha(senhaNovaNovaCripto)
        ' Only a positive id counts as found. Any other result reports that the password does not
        ' exist.
        If idSenhaAtual > 0 Then

        Else
            MsgBox("Senha não existe.", vbInformation, "Inexistente...")
            Exit Sub
        End If

        If qualNivel = "0" Then
            Dim resultado As MsgBoxResult
            resultado = MsgBox("ATENÇÃO: Nível ADMINISTRADOR!" & vbCrLf & _
                               "TODAS as senhas serão apagadas do banco de dados." & vbCrLf & _
                               "Continuar??!", vbCritical + vbYesNo + vbDefaultButton2, "ATENÇÃO...")

            If resultado = MsgBoxResult.No Then
                Exit Sub
            Else
                ' The result of the deletion is not checked. The form closes either way.
                DeleteSenhaDB_Tudo()
                Me.Close()
            End If
        Else
            Dim senhaApagada As Boolean
            ' Fields are cleared only when DeleteSenhaDB_UmaSenha returns True.
            senhaApagada = DeleteSenhaDB_UmaSenha(idSenhaAtual)
            If senhaApagada = True Then
                LimparInterface()
            End If
        End If
    End Sub


    ''' <summary>
    ''' Looks up IdSenha by exact match on the encrypted NomeSenha. A DBNull scalar maps to -1, and
    ''' any other value is converted to Int32 and returned. An exception shows a message and returns
    ''' 0, which callers testing only for -1 treat the same as a found row.
    ''' </summary>
    Public Function Verificar_ExisteSenha_noModulo(ByVal nomeCripto As String) As Integer
        Dim ExisteSenha As Object
        Try
            'testar a conexão com o banco de dados
            ModuloECU.myConexaoF.Open()
            Dim nomeSqlX As String = String.Empty

            nomeSqlX = "SELECT IdSenha FROM acesso WHERE NomeSenha=@NomeCripto"

            'Create the FbCommand object
            Dim cmdOrigem As New FbCommand(nomeSqlX, ModuloECU.myConexaoF)
            'Define the sql parameter
            Dim NomeCriptografadoX As FbParameter = cmdOrigem.Parameters.Add("@NomeCripto", FbDbType.VarChar, 150)
            NomeCriptografadoX.Value = nomeCripto

            ExisteSenha = cmdOrigem.ExecuteScalar

            If DBNull.Value.Equals(ExisteSenha) Then
                Return -1
            Else
                'retorna o IdSenha da linha encontrada.
                Dim retornarDoBanco As Integer = Convert.ToInt32(ExisteSenha)
                Return retornarDoBanco
            End If


        Catch excx As Exception
            MsgBox("Erro ao ler Banco de dados. O sistema retornou´-Preencher-dSetSenha-Count-: " & vbCrLf & excx.Message, MsgBoxStyle.Critical, "ERRO...")
            Return 0
        Finally
            'fecha a conexão com o banco.
            ModuloECU.myConexaoF.Close()
        End Try
    End Function

    ''' <summary>
    ''' Rewrites NomeSenha for the row with the given id. It returns True only when exactly one row
    ''' is updated. An id that matches no row updates 0 rows, shows the error message and returns
    ''' False.
    ''' </summary>
    Public Function GravarSenhaDB_Alterar_foi_para_Modulo(ByVal nomeCripto As String, ByVal IdSenhaX As Integer) As Boolean
        Dim sql As String = "UPDATE acesso SET NomeSenha = @NomeSenha WHERE IdSenha = @IdSenha"

        Dim cmd As New FbCommand(sql, ModuloECU.myConexaoF)

        Dim NomeSenha As FbParameter = cmd.Parameters.Add("@NomeSenha", FbDbType.VarChar, 150)
        Dim Id As FbParameter = cmd.Parameters.Add("@IdSenha", FbDbType.Integer)

        NomeSenha.Value = nomeCripto
        Id.Value = IdSenhaX

        Try
            ModuloECU.myConexaoF.Open()

            Dim resultadoInsert As Integer
            resultadoInsert = cmd.ExecuteNonQuery()

            If resultadoInsert = 1 Then

            Else
                MsgBox("ERRO - a senha  NÃO foi alterada.", vbOKOnly + vbInformation, "ERRO...")
                Return False
            End If


        Catch exc As Exception
            MsgBox("ERRO ao acessar banco de dados. O sistema retornou: " & vbCrLf & exc.Message & vbCrLf, MsgBoxStyle.Critical, "ERRO ao alterar senha...")
            Return False
        Finally
            ModuloECU.myConexaoF.Close()
            Cursor.Current = Cursors.Default
        End Try

        Return True 'Não entra se apresentar erro

    End Function

    ''' <summary>
    ''' Clears the name and both password boxes and resets both level combos to index 1. Because
    ''' both combos end on the same index, ALTERAR treats the level as unchanged until the user
    ''' picks a different new level.
    ''' </summary>
    Private Sub LimparInterface()
        txtNome.Text = String.Empty
        txtSenhaAtual.Text = String.Empty
        cmbNivel.SelectedIndex = 1

        txtNovaSenha.Text = String.Empty
        cmbNovoNivel.SelectedIndex = 1
    End Sub
End Class

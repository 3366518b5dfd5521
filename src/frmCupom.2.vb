' Drives the receipt form of a point-of-sale screen: startup, keyboard flow and the helpers for
' entering items. On load it either reopens a selected receipt or inserts an empty Cupom row in
' Firebird, reads back that row's id, resets the datasets and builds the in-memory table for
' receipt lines. Item entry runs through the code box. Enter or Tab looks the code up, enables and
' fills the quantity, price and save controls, then moves focus to quantity and on to the save
' button. Typing in the code box clears the dependent fields, and price or quantity edits
' recompute the line total. Option Compare Text makes string "=" ignore case, so item codes match
' case-insensitively.
Option Compare Text

Imports FirebirdSql.Data.FirebirdClient

Partial Public Class frmCupom
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Replaces normal tab order with the entry sequence code → quantity → save. Returning True
    ''' consumes the key. The forward flag is only passed on when none of the four controls has
    ''' focus, so Shift+Tab follows the same path inside this sequence.
    ''' </summary>
    Protected Overrides Function ProcessTabKey(ByVal forward As Boolean) As Boolean

        If txtCodItem.Focused Then
            ' An empty code keeps focus in the box, so Tab cannot leave it without an item.
            If Trim(txtCodItem.Text) = String.Empty Then
                txtCodItem.Focus()
                Return (True)
            Else
                ' -1 means the code was not found. The id is also kept in intIdItemCupom, where
                ' the rest of the form can read it when the line is saved.
                Dim IdItem As Integer = Existe_ItemNoEstoque(Trim(txtCodItem.Text))
                intIdItemCupom = IdItem
                If IdItem = -1 Then
                    txtCodItem.SelectAll()
                    txtCodItem.Focus()
                    Return (True)
                Else
                    ' These controls were disabled by LimparTxts/LimparTxts_NotCod, so they are
                    ' enabled only after a successful lookup, before being filled.
                    txtQuantidade.Enabled = True
                    txtValorUnitario.Enabled = True
                    txtValorTotal.Enabled = True
                    btnSalvar.Enabled = True

                    PreencherTxt_com_DadosItem(IdItem)
                    txtQuantidade.SelectAll()
                    txtQuantidade.Focus()
                    Return (True)
                End If

            End If

        ElseIf txtValorUnitario.Focused Then
            ' From the unit price, Tab goes to quantity rather than further forward.
            txtQuantidade.Focus()
            Return (True)

        ElseIf txtQuantidade.Focused Then
            btnSalvar.Focus()
            Return (True)

        ElseIf btnSalvar.Focused Then
            ' Tab on the save button clicks it, so after quantity two presses of Tab save the
            ' line.
            btnSalvar.PerformClick()
            Return (True)

        Else
            Return MyBase.ProcessTabKey(forward)
        End If

    End Function

    ''' <summary>
    ''' Maps F2–F8 to toolbar buttons. Returning True marks the key as handled even for mapped keys,
    ''' and every other key goes to the base handling.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        Select Case keyData
            Case Keys.F2
                tstAbrir.PerformClick()
            Case Keys.F3
                tstNovo.PerformClick()
            Case Keys.F4
                tstConsultar.PerformClick()
            Case Keys.F5
                tstCancelar.PerformClick()
            Case Keys.F6
                tstImprimir.PerformClick()
            Case Keys.F7
                tstConfigurar.PerformClick()
            Case Keys.F8
                tstFinalizar.PerformClick()
            Case Else
                Return MyBase.ProcessCmdKey(msg, keyData)
        End Select

        Return True
    End Function


    ''' <summary>
    ''' When pnlCupom is disabled, as after a failed receipt insert, the form closes without asking.
    ''' Otherwise it asks only if the grid has rows and is enabled, and answering No cancels the
    ''' close. With an empty grid the close goes ahead without a prompt.
    ''' </summary>
    Private Sub frmCupom_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim resposta As MsgBoxResult
        If pnlCupom.Enabled = False Then
            Me.Dispose()
        Else
            If dgvCupom.Rows.Count > 0 And dgvCupom.Enabled = True Then
                resposta = MsgBox("O cupom aberto será perdido." & vbCrLf & "Sair assim mesmo???", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Cupom aberto...")
                If resposta = MsgBoxResult.No Then
                    e.Cancel = True
                Else
                    Me.Dispose()
                End If
            End If
        End If

    End Sub
    Private Sub frmCupom_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Places the form 30 pixels right of and below the main form.
        Me.Top = frm_Main2.Top + 30
        Me.Left = frm_Main2.Left + 30

        '--------------------------------------------
        'se selecionar um cupom para consultar
        If intIdCupomSelecionado > 0 Then
            ' Cancel is enabled and clicked before AbrirCupomSelecionado, so its reset runs before
            ' the selected receipt is loaded and not after.
            tstCancelar.Enabled = True
            tstCancelar.PerformClick()
            AbrirCupomSelecionado()

            ' The loading flags are cleared only once the selected receipt has been loaded.
            notTotalizarCupom = False
            formLoading = False
        Else
            '---------------------------------------------
            tstCancelar.Enabled = False
            ' The toolbar and item buttons stay disabled while the new receipt row is being
            ' created.
            tstAbrir.Enabled = False
            tstNovo.Enabled = False
            tstFinalizar.Enabled = False
            tstImprimir.Enabled = False
            tstConfigurar.Enabled = False
            tstConsultar.Enabled = False

            btnSalvar.Enabled = False
            btnExcluir.Enabled = False


            ' Insert_NovoCupom returns -1 if the host name or the insert fails. Both panels are
            ' then disabled and loading stops, which later lets FormClosing close without a
            ' prompt.
            intIdCupom = Insert_NovoCupom()

            If (intIdCupom) = -1 Then

                pnlEditar.Enabled = False
                pnlCupom.Enabled = False
                formLoading = False
                Exit Sub
            End If

            ' Fills the dataset first, then the three working datasets are emptied before
            ' Iniciar_dSet_CupomInput rebuilds the input one.
            Preencher_dSetCupom() 'para pegar a estrutura
            LimparTxts()

            If dSet_CupomInput.Tables.Count > 0 Then
                dSet_CupomInput.Tables.Clear()
            End If

            If dSet_CupomUI.Tables.Count > 0 Then
                dSet_CupomUI.Tables.Clear()
            End If

            If dSet_CupomItem.Tables.Count > 0 Then
                dSet_CupomItem.Tables.Clear()
            End If

            Iniciar_dSet_CupomInput()

            '------------------------------------------------
            tstCancelar.Enabled = True
            tstAbrir.Enabled = False
            tstNovo.Enabled = False
            tstFinalizar.Enabled = False
            tstImprimir.Enabled = False
            tstConfigurar.Enabled = False
            ' For a new receipt only Cancel and Consult are available until items are entered.
            tstConsultar.Enabled = True
            tstCancelar.Enabled = True

            btnSalvar.Enabled = False
            btnExcluir.Enabled = False
            '------------------------------------------------

            Preencher_DadosIniciais_Txt()
            ' The header has to come after Insert_NovoCupom because it prints intIdCupom and
            ' dteTemp, both set there.
            Iniciar_dSetCupomUI()

            formLoading = False
            ' Leaves the caret at the start of the code box, ready for the first item.
            txtCodItem.Focus()
            txtCodItem.SelectionStart = 0
        End If
    End Sub
    ''' <summary>
    ''' Has no Handles clause. It looks the code up by scanning dSetItem directly: column 1 is the
    ''' code, column 2 the name and column 3 the unit price.
    ''' </summary>
    Private Sub txtCodItem_KeyPress_OLD(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Any letter or digit clears the dependent fields and is let through to the box.
        If Char.IsLetterOrDigit(e.KeyChar) Then
            LimparTxts_NotCod()
            Exit Sub
        End If
        '48 a 57 inteiros
        '46 é . Decimal
        '8 é o backSPACE, que tb é verificado.
        Select Case e.KeyChar
            ' Period, backspace and space also clear the dependent fields and are accepted.
            Case Chr(48) To Chr(57), Chr(46), Chr(8), " "
                LimparTxts_NotCod()
                Exit Sub
            Case Chr(13)
                If Trim(txtCodItem.Text) = String.Empty Then
                    txtCodItem.Focus()
                    Exit Sub
                End If

                'loop para achar o Código no dset
                Dim myRowExiste As Boolean = False 'para verificar se existe ou não o ID no dSetItem

                For i = 0 To dSetItem.Tables(0).Rows.Count - 1
                    Dim strComp As String

                    Try
                        strComp = Trim(Convert.ToString(dSetItem.Tables(0).Rows(i).Item(1)))

                        ' First match wins, and because of Option Compare Text "ab12" matches
                        ' "AB12".
                        If strComp = Trim(txtCodItem.Text) Then
                            '------------------------------------------------------------------------------
                            'existe o Id do Item no Banco de dados - pegar o valor e sair do loop do For
                            myRowExiste = True

                            txtNomeItem.Text = ""
                            If dSetItem.Tables(0).Rows(i).Item(2) Is Nothing Or dSetItem.Tables(0).Rows(i).Item(2) Is DBNull.Value Then
                            Else
                                txtNomeItem.Text = Trim(Convert.ToString(dSetItem.Tables(0).Rows(i).Item(2)))
                            End If

                            txtValorUnitario.Text = "0,00"
                            If dSetItem.Tables(0).Rows(i).Item(3) Is Nothing Or dSetItem.Tables(0).Rows(i).Item(3) Is DBNull.Value Then
                            Else
                                ' Format uses the current culture: 1234.5 shows as "1.234,50"
                                ' under a comma-decimal culture.
                                txtValorUnitario.Text = Format((dSetItem.Tables(0).Rows(i).Item(3)), "###,##0.00")
                            End If

                            txtQuantidade.Text = "1"

                            Exit For

                        End If
                    Catch ex As Exception
                        MsgBox("Erro ao acessar o banco de dados. O sistema retornou: -txtCodItem-KeyPress- " + ex.Message, MsgBoxStyle.Information, "erro...")
                        txtCodItem.Focus()
                        Exit Sub
                    End Try
                Next


                If myRowExiste = False Then
                    MsgBox("Não existe o Código do Item no estoque. ", MsgBoxStyle.Information, "Cadastrar Item do estoque...")
                    txtCodItem.Focus()
                    Exit Sub
                Else
                    txtQuantidade.Focus()
                    txtQuantidade.SelectAll()
                    txtQuantidade.SelectionStart = 0
                End If

            Case Else
                ' Any other character is swallowed, so only the characters listed above reach the
                ' box.
                e.Handled = True
        End Select
    End Sub

    ''' <summary>
    ''' Creates a zero-value receipt row for this computer and returns its IdCupom, or -1 on
    ''' failure. The insert cannot return the new key, so the id is read back with a second query
    ''' keyed on the same client id and timestamp. The connection is opened and closed separately
    ''' around each command.
    ''' </summary>
    Function Insert_NovoCupom() As Integer
        '------------------------------------------------------------------------------------------
        Dim comando As FbCommand
        Dim sql As String
        '---------------------------------------------------------------
        '---------------------------------------------------
        Dim comando2 As FbCommand
        Dim sql2 As String
        '------------------------------------------------------------------------------------------
        'pegar o hostname do computador:
        Try
            hostName = My.Computer.Name
        Catch ex As Exception
            MsgBox("Impossível obter nome do PC." & vbCrLf & "O computador deve estar cadastrado no Servidor." & vbCrLf & _
                   "O sistema retornou: " & ex.Message, MsgBoxStyle.Information, "Erro...")
            Return -1
        End Try

        Dim intHostNameId As Integer = 0 'id do hostname
        ' ObterID_ServerClient converts the host name into the client id stored with the receipt.
        intHostNameId = ObterID_ServerClient(hostName)

        ' One timestamp is captured and used in both the INSERT and the SELECT, which is what lets
        ' the SELECT find the new row. Preencher_DadosIniciais_Txt later prints it in the header.
        dteTemp = Now

        '--------------------------------------------------------------------------------------------
        'salvando o Cupom na tabela Cupom
        sql = "INSERT INTO Cupom (IdServerClient, DiaCupom, ValorCupom, DescontoCupom, ClienteCupom) " + _
              "VALUES (@IdServerClient, @DiaCupom, @ValorCupom, @DescontoCupom, @ClienteCupom)"
        '---------------------------------------------------------------
        comando = New FbCommand(sql, myConexaoF)
        ' Parameters are bound by name, and the receipt starts with value, discount and customer
        ' all empty or zero.
        comando.Parameters.Add("@IdServerClient", FbDbType.Integer).Value = intHostNameId
        comando.Parameters.Add("@DiaCupom", FbDbType.TimeStamp).Value = dteTemp
        comando.Parameters.Add("@ValorCupom", FbDbType.Double).Value = 0
        comando.Parameters.Add("@DescontoCupom", FbDbType.Double).Value = 0
        comando.Parameters.Add("@ClienteCupom", FbDbType.VarChar, 30).Value = String.Empty
        '---------------------------------------------------
        Dim retorno As Integer
        Try
            myConexaoF.Open()
            retorno = comando.ExecuteNonQuery()

        Catch ex As Exception
            MsgBox("Sem acesso ao banco de dados." & vbCrLf & "O sistema retornou: -Obter-NovoNumeroCupom- " + ex.Message, _
                   MsgBoxStyle.Information, "Erro...")
            Return -1
        Finally
            ' Finally runs even when the Catch returns -1, so the connection is closed on every
            ' path.
            myConexaoF.Close()

            Cursor.Current = Cursors.Default
        End Try

        '-------------------------------------------------------
        'Obter ID_NOVO_CUPOM
        Dim myID As Integer = 0
        ' MAX picks the highest id if several rows share the same client and timestamp.
        sql2 = "SELECT MAX(IdCupom) FROM Cupom WHERE IdServerClient = @IdServerClient AND DiaCupom = @DiaCupom"
        '---------------------------------------------------
        comando2 = New FbCommand(sql2, myConexaoF)
        comando2.Parameters.Add("@IdServerClient", FbDbType.Integer).Value = intHostNameId
        comando2.Parameters.Add("@DiaCupom", FbDbType.TimeStamp).Value = dteTemp
        '--------------------------
        Try
            myConexaoF.Open()
            '----------------
            myID = Convert.ToInt32(comando2.ExecuteScalar())
        Catch ex As Exception
            ' If no row matched, MAX yields NULL and Convert.ToInt32 on DBNull throws, so that
            ' case also ends here as -1.
            myID = -1
        Finally
            myConexaoF.Close()

            Cursor.Current = Cursors.Default
        End Try
        '----------------------------------------------------
        Return myID
    End Function

    Private Sub Preencher_DadosIniciais_Txt()
        ' The header is built as company name, CNPJ and a blank line, then a line with the receipt
        ' number and date.
        txtCupom.Text = strNomeEmpresa & vbCrLf & _
                    strCnpjEmpresa & vbCrLf & _
                    vbCrLf
        Dim myTxt As String = "No.Cupom: " + intIdCupom.ToString
        txtCupom.Text += myTxt
        ' Pads to place the date after the number. For id 125, "No.Cupom: 125" is 13 characters,
        ' so 36 − 13 − 10 = 13 spaces are added before the 19-character date.
        txtCupom.Text += Space(36 - myTxt.Length - 10)
        ' For a Date, comparing with Nothing tests for DateTime.MinValue, which means dteTemp was
        ' never set. Now is used instead, and dteDiaCupom keeps whichever time was printed.
        If dteTemp = Nothing Then
            txtCupom.Text += Format(Now, "dd/MM/yyyy H:mm:ss")
            dteDiaCupom = Now
        Else
            txtCupom.Text += Format(dteTemp, "dd/MM/yyyy H:mm:ss")
            dteDiaCupom = dteTemp
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the table of receipt lines with six columns: item id, code, name, unit price,
    ''' quantity and line value (price × quantity).
    ''' </summary>
    Private Sub Iniciar_dSetCupomUI()
        If dSet_CupomUI.Tables.Count > 0 Then
            dSet_CupomUI.Tables.Clear()
        End If
        '-------------------------------------------------------------------
        'Declarando dSet
        Dim tableCupom As New DataTable("tableCupom")
        '---------------------------------------------------
        Dim columnIdItem As DataColumn = tableCupom.Columns.Add("IdItem", Type.GetType("System.Int32"))
        Dim columnCodItem As DataColumn = tableCupom.Columns.Add("CodItem", Type.GetType("System.String"))
        Dim columnNomeItem As DataColumn = tableCupom.Columns.Add("NomeItem", Type.GetType("System.String"))
        Dim VUitem As DataColumn = tableCupom.Columns.Add("VUitem", Type.GetType("System.Double"))
        Dim QuantS As DataColumn = tableCupom.Columns.Add("QuantS", Type.GetType("System.Int32"))
        Dim valorMov As DataColumn = tableCupom.Columns.Add("ValorMov", Type.GetType("System.Double"))
        dSet_CupomUI.Tables.Add(tableCupom)

    End Sub

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        ' Shows the receipt through the preview dialog, which owns its own print document.
        PrintPreviewDialogCupom.ShowDialog()
    End Sub
    Private Sub txtValorUnitario_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtValorUnitario.KeyPress

        Select Case e.KeyChar
            Case Chr(13) 'pressionou Enter
                Dim valorUnitario As Decimal = 0
                ' If TryParse fails it sets valorUnitario to 0, so Enter does nothing until a
                ' positive price is typed.
                Decimal.TryParse(txtValorUnitario.Text, valorUnitario)
                If valorUnitario > 0 Then
                    txtQuantidade.Focus()
                    Exit Sub
                Else
                    Exit Sub
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Handles both price and quantity changes. Each change recomputes txtValorTotal as price ×
    ''' quantity.
    ''' </summary>
    Private Sub txtValorUnitario_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtValorUnitario.TextChanged, txtQuantidade.TextChanged

        Try
            Dim strTeste As String = ""
            ' When the first five characters of the code equal the quantity text, quantity is
            ' reset to "1": code "12345678" with quantity "12345" becomes 1. Codes shorter than
            ' five characters throw in Substring, and the empty Catch skips the check.
            strTeste = Trim(txtCodItem.Text).Substring(0, 5)
            If strTeste = Trim(txtQuantidade.Text) Then
                txtQuantidade.Text = "1"
            End If
        Catch ex As Exception

        End Try
        Dim valorUnitario As Decimal = 0
        Decimal.TryParse(txtValorUnitario.Text, valorUnitario)
        Dim quantidade As Integer = 1
        ' TryParse writes 0 when it fails, replacing the initial 1. An empty or non-numeric
        ' quantity therefore gives a total of 0,00 and the box is rewritten as "0".
        Integer.TryParse(txtQuantidade.Text, quantidade)
        Dim resultadoParcial As Decimal
        ' Example under a comma-decimal culture: price "2,50" and quantity "3" give 7.50, shown as
        ' "7,50".
        resultadoParcial = valorUnitario * quantidade
        txtValorTotal.Text = Format(resultadoParcial, "###,##0.00")
        ' Writing the normalised quantity back raises TextChanged again only when the text changes
        ' ("007" → "7"). The second pass finds the text unchanged and stops. The caret is then put
        ' at the end.
        txtQuantidade.Text = quantidade.ToString
        txtQuantidade.SelectionStart = txtQuantidade.MaxLength


    End Sub
    Private Sub LimparTotais()
        ' Resets the four totals displays to zero in the comma-decimal text format used by the
        ' form.
        lblSubTotal.Text = "0,00"
        txtValorDesconto.Text = "0,00"
        txtPercentagem.Text = "0,00"
        lblTotalCupom.Text = "0,00"
    End Sub
    ''' <summary>
    ''' Clears every entry field and disables quantity, price, total and save, so nothing can be
    ''' saved until a code lookup succeeds.
    ''' </summary>
    Private Sub LimparTxts()
        lblEstoqueAtual.Text = "0"
        lblVUentrada.Text = "0,00"
        txtCodItem.Text = String.Empty
        txtNomeItem.Text = String.Empty
        txtQuantidade.Text = "1"
        txtValorUnitario.Text = String.Empty
        txtValorTotal.Text = "0,00"

        txtQuantidade.Enabled = False
        txtValorUnitario.Enabled = False
        txtValorTotal.Enabled = False
        btnSalvar.Enabled = False
    End Sub
    ''' <summary>
    ''' Same as LimparTxts but keeps the code text. It is called on every keystroke in the code box
    ''' so the fields shown never belong to a different code.
    ''' </summary>
    Private Sub LimparTxts_NotCod()
        txtNomeItem.Text = String.Empty
        txtQuantidade.Text = "1"
        txtValorUnitario.Text = String.Empty
        txtValorTotal.Text = "0,00"

        txtQuantidade.Enabled = False
        txtValorUnitario.Enabled = False
        txtValorTotal.Enabled = False
        btnSalvar.Enabled = False
    End Sub
    ''' <summary>
    ''' Enter with a positive quantity moves to save and returns before the filter below, so the key
    ''' is not marked handled.
    ''' </summary>
    Private Sub txtQuantidade_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtQuantidade.KeyPress

        Select Case e.KeyChar
            Case Chr(13)
                Dim quantidade As Integer = 0
                Integer.TryParse(txtQuantidade.Text, quantidade)

                If quantidade > 0 Then
                    btnSalvar.Focus()
                    Return
                End If
        End Select

        ' Only digits and control characters (below 32, such as backspace 8 and Enter 13) reach
        ' the box. Enter with a zero quantity also passes here but does not move focus.
        e.Handled = Not (Char.IsDigit(e.KeyChar) Or Asc(e.KeyChar) < 32) ' 8 = backspace
    End Sub
    ''' <summary>
    ''' Has no Handles clause. It checks code, quantity and price in that order and focuses the
    ''' first empty one, then requires loaded items before it looks up and fills.
    ''' </summary>
    Private Sub txtQuantidade_KeyPress_OLD(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If Trim(txtCodItem.Text) = String.Empty Then
            txtCodItem.Focus()
            Exit Sub
        End If
        If Trim(txtQuantidade.Text) = String.Empty Then
            txtQuantidade.Focus()
            Exit Sub
        End If

        If Trim(txtValorUnitario.Text) = String.Empty Then
            txtValorUnitario.Focus()
            Exit Sub
        End If

        If dSetItem.Tables.Count <= 0 Then
            MsgBox("Não há itens cadastrados no estoque!", MsgBoxStyle.Information, "Cadastrar itens...")
            txtCodItem.Focus()
            Exit Sub
        ElseIf dSetItem.Tables(0).Rows.Count <= 0 Then
            MsgBox("Não há itens cadastrados no estoque!", MsgBoxStyle.Information, "Cadastrar itens...")
            txtCodItem.Focus()
            Exit Sub
        End If

        'pesquisar o ID do item no Banco de Dados.
        If Trim(txtCodItem.Text) = String.Empty Then
            txtCodItem.Focus()
            Exit Sub
        End If
        Dim IdItem As Integer = Existe_ItemNoEstoque(Trim(txtCodItem.Text))
        If IdItem = -1 Then
            txtCodItem.Focus()
            Exit Sub
        Else
            PreencherTxt_com_DadosItem(IdItem)
        End If


    End Sub
    ''' <summary>
    ''' Scans table 0 of dSetItem, comparing column 1 with the trimmed code box text, and returns
    ''' column 0 of the first match. It returns -1 after a message when the dataset is empty, a row
    ''' cannot be read or nothing matches.
    ''' </summary>
    Function Existe_ItemNoEstoque_OLD(ByVal CodItemX As String) As Integer
        '------------------------------------------------
        If dSetItem.Tables.Count <= 0 Then
            MsgBox("Não há itens cadastrados. Banco de dados vazio. Cadastrar itens.", MsgBoxStyle.Information, "Cadastrar itens...")
            Return -1
        ElseIf dSetItem.Tables(0).Rows.Count <= 0 Then
            MsgBox("Não há itens cadastrados. Banco de dados vazio. Cadastrar itens.", MsgBoxStyle.Information, "Cadastrar itens...")
            Return -1
        End If

        'loop para achar o Código no dset
        For i = 0 To dSetItem.Tables(0).Rows.Count - 1
            Dim strComp As String
            '------------------------------------------------------------------------------------------------
            Try
                strComp = Trim(Convert.ToString(dSetItem.Tables(0).Rows(i).Item(1)))
                If strComp = Trim(txtCodItem.Text) Then
                    '======================================================================================
                    'existe o Id do Item no Banco de dados - pegar o valor E RETORNAR o valor do campo IdItem
                    Dim myIdTemp As Integer = 0

                    myIdTemp = Convert.ToInt32(dSetItem.Tables(0).Rows(i).Item(0)) 'campo 0 - IdItem
                    Return myIdTemp
                    '-------------------------------------------------------
                End If
            Catch ex As Exception
                MsgBox("Erro ao acessar o banco de dados. O sistema retornou: -ExisteItemNoEstoque- " + ex.Message, MsgBoxStyle.Information, "Erro...")
                Return -1
            End Try
        Next

        MsgBox("Não existe o item no estoque.", MsgBoxStyle.Information, "Cadastrar item...")
        Return -1

    End Function

    ''' <summary>
    ''' Applies the same keystroke filter as txtCodItem_KeyPress_OLD, but Enter uses
    ''' Existe_ItemNoEstoque and PreencherTxt_com_DadosItem, which is the same lookup path as Tab in
    ''' ProcessTabKey.
    ''' </summary>
    Private Sub txtCodItem_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodItem.KeyPress
        If Char.IsLetterOrDigit(e.KeyChar) Then
            LimparTxts_NotCod()
            Exit Sub
        End If
        '48 a 57 inteiros
        '46 é . Decimal
        '8 é o backSPACE, que tb é verificado.
        Select Case e.KeyChar
            Case Chr(48) To Chr(57), Chr(46), Chr(8), " "
                LimparTxts_NotCod()
                Exit Sub
            Case Chr(13)
                If Trim(txtCodItem.Text) = String.Empty Then
                    txtCodItem.Focus()
                    Exit Sub
                End If
                ' The result is stored in intIdItemCupom straight away, so a failed lookup leaves
                ' -1 there.
                intIdItemCupom = Existe_ItemNoEstoque(Trim(txtCodItem.Text))
                If intIdItemCupom = -1 Then
                    ' Selecting the text lets the next keystroke replace a code that was not
                    ' found.
                    txtCodItem.SelectAll()
                    txtCodItem.Focus()
                    Exit Sub
                Else
                    txtQuantidade.Enabled = True
                    txtValorUnitario.Enabled = True
                    txtValorTotal.Enabled = True
                    btnSalvar.Enabled = True

                    PreencherTxt_com_DadosItem(intIdItemCupom)
                    txtQuantidade.SelectAll()
                    txtQuantidade.Focus()

                End If

            Case Else
                ' Every character not listed above is blocked from the code box.
                e.Handled = True
        End Select
    End Sub

End Class

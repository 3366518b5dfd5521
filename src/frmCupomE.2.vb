' Runs an incoming-goods receipt screen backed by a Firebird database. Insert_NovoCupomEntrada
' creates the receipt record and reads back its id. Typing an item code and pressing Enter looks
' the item up in the shared dSetItem, fills the detail boxes and records the item id and row index
' in the two fields below. btnSalvar_Click then adds one row to each of three DataSets: the grid
' table, a movement table shaped like movimento, and an item table shaped like item. The shared
' connection myConexaoF is opened and closed around every command, so each database step runs on
' its own opening.
Option Compare Text

Imports FirebirdSql.Data.FirebirdClient

Partial Public Class frmCupomE
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Id of the item accepted by Enter in the code box. It is -1 when no item is chosen:
    ''' LimparTxts_NotCod and btnSalvar_Click set it back to -1.
    ''' </summary>
    Dim intIdItemCupomEntrada As Integer 'IdItem
    ''' <summary>
    ''' Row index in dSetItem.Tables(0) of the item last shown by PreencherTxt_com_DadosItem.
    ''' btnSalvar_Click reads that row through this index, so the lookup must run before saving.
    ''' </summary>
    Dim intIndexItem As Integer

    Public Function Insert_NovoCupomEntrada() As Integer
        Try
            ' Reading the machine name comes before any database work, so a failure here returns
            ' -1 without touching the database.
            hostName = My.Computer.Name
        Catch ex As Exception
            MsgBox("Impossível obter nome do PC." & vbCrLf & _
                    "O computador deve estar cadastrado no Servidor." & vbCrLf & _
                    "O sistema retornou: " & ex.Message, MsgBoxStyle.Information, "Erro...")
            Return -1
        End Try

        Dim intTempIdPc As Integer = 0
        ' The workstation's id is stored with the receipt and filters the later MAX query, so
        ' receipts from other machines don't affect the id returned.
        intTempIdPc = ObterID_ServerClient(hostName)

        ' The same timestamp is written to the record and kept in dteTemp, so
        ' Preencher_DadosIniciais_Txt can print exactly the time stored.
        dteTemp = Now
        Dim strInsert_NovoCupomEntrada As String
        strInsert_NovoCupomEntrada = "INSERT INTO CupomEntrada (IdServerClient, DiaCupomEntrada, ValorCupomEntrada, ClienteCupomEntrada)" & _
                                " VALUES (@IdServerClient, @DiaCupomEntrada, @ValorCupomEntrada, @ClienteCupomEntrada)"
        Dim myComm_NovoCupomEntrada As New FbCommand(strInsert_NovoCupomEntrada, myConexaoF)
        myComm_NovoCupomEntrada.Parameters.Add("@IdServerClient", FbDbType.Integer).Value = intTempIdPc
        myComm_NovoCupomEntrada.Parameters.Add("@DiaCupomEntrada", FbDbType.TimeStamp).Value = dteTemp
        ' The receipt is created with zero value and an empty client name.
        myComm_NovoCupomEntrada.Parameters.Add("@ValorCupomEntrada", FbDbType.Double).Value = 0
        myComm_NovoCupomEntrada.Parameters.Add("@ClienteCupomEntrada", FbDbType.VarChar, 30).Value = String.Empty
        ' Open is inside the Try, so a connection failure gets the same message and -1 as an
        ' insert failure. Finally still closes the connection and resets the cursor before the
        ' Return takes effect.
        Try
            '-----------------------------------------------------
            myConexaoF.Open()
            '-----------------------------------------------------
            Dim dtoTempReturn As Integer = myComm_NovoCupomEntrada.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox("Sem acesso ao banco de dados." & vbCrLf & _
                                "O sistema retornou: -Obter-NovoCupomEntrada- " & ex.Message, MsgBoxStyle.Information, "Erro...")
            Return -1
        Finally
            myConexaoF.Close()
            Cursor.Current = Cursors.Default
        End Try
        '---------------------------------
        Dim intTempMaxId As Integer = 0
        ' The new receipt's id is taken as the highest IdCupomEntrada of this workstation, read in
        ' a second open and close after the insert. Any read failure, including an empty table
        ' where MAX gives null, returns -1, the same value the caller gets for a failed insert.
        Dim strMaxTransacao As String = "SELECT MAX(IdCupomEntrada)FROM CupomEntrada WHERE IdServerClient=@IdServerClient"
        Dim myComm As New FbCommand(strMaxTransacao, myConexaoF)
        myComm.Parameters.Add("@IdServerClient", FbDbType.Integer).Value = intTempIdPc
        Try
            '-----------------------------------------------------
            myConexaoF.Open()
            '-----------------------------------------------------
            intTempMaxId = Convert.ToInt32(myComm.ExecuteScalar())
        Catch ex As Exception
            intTempMaxId = -1
        Finally
            myConexaoF.Close()
            Cursor.Current = Cursors.Default
        End Try
        Return intTempMaxId
    End Function

    ''' <summary>
    ''' Builds the receipt header in txtCupom: company name and CNPJ, a blank line, then the receipt
    ''' number and the date on one line.
    ''' </summary>
    Private Sub Preencher_DadosIniciais_Txt()
        txtCupom.Text = strNomeEmpresa & vbCrLf & strCnpjEmpresa & vbCrLf & vbCrLf
        Dim strID As String = "No.Cupom-Entradas: " & intIdCupomEntrada.ToString
        txtCupom.Text = txtCupom.Text & strID
        ' Pads the date toward a fixed column. Example: for id 123, strID is 22 characters, so 36
        ' - 22 - 5 = 9 spaces. Even a ten-digit negative Integer id gives 30 characters, which
        ' leaves 1 space, so the count never goes negative.
        txtCupom.Text = txtCupom.Text & Space(36 - strID.Length - 5)

        ' If dteTemp was never assigned, the current time is printed instead. dteDiaCupomEntrada
        ' always ends up holding the time that was printed.
        If dteTemp = Nothing Then
            txtCupom.Text = txtCupom.Text & Format(Now, "dd/MM/yyyy H:mm:ss")
            dteDiaCupomEntrada = Now
        Else
            txtCupom.Text = txtCupom.Text & Format(dteTemp, "dd/MM/yyyy H:mm:ss")
            dteDiaCupomEntrada = dteTemp
        End If
    End Sub

    ''' <summary>
    ''' Removes every table from dSet_CupomEntradaUI, not just the grid table, then rebuilds the
    ''' six-column grid table. btnSalvar_Click writes to these columns by position 0 to 5, so their
    ''' order must stay as declared.
    ''' </summary>
    Private Sub Iniciar_dSetCupomEntradaUI()
        If dSet_CupomEntradaUI.Tables.Count > 0 Then
            dSet_CupomEntradaUI.Tables.Clear()
        End If

        Dim objTable As New DataTable("tableCupomEntrada")
        Dim colId As DataColumn
        Dim colCodItem As DataColumn
        Dim colNomeItem As DataColumn
        Dim colVUitem As DataColumn
        Dim colQuantS As DataColumn
        Dim colValorTotal As DataColumn

        colId = objTable.Columns.Add("IdItem", Type.GetType("System.Int32"))
        colCodItem = objTable.Columns.Add("CodItem", Type.GetType("System.String"))
        colNomeItem = objTable.Columns.Add("NomeItem", Type.GetType("System.String"))
        colVUitem = objTable.Columns.Add("VUitem", Type.GetType("System.Double"))
        colQuantS = objTable.Columns.Add("QuantS", Type.GetType("System.Int32"))
        colValorTotal = objTable.Columns.Add("ValorMov", Type.GetType("System.Double"))
        dSet_CupomEntradaUI.Tables.Add(objTable)
    End Sub

    Private Sub btnPreview_Click(
            ByVal sender As System.Object,
            ByVal e As System.EventArgs)
        PrintPreviewDialogCupom.ShowDialog()

    End Sub


    Private Sub txtValorUnitario_KeyPress_OLD(
           ByVal sender As Object,
           ByVal e As KeyPressEventArgs)

        Select Case e.KeyChar
            Case Chr(13)
                Dim Unitario9 As Decimal = 0.0
                If Unitario9 > 0 Then
                    txtQuantidade.Focus()
                Else
                End If
            Case Else
        End Select

    End Sub


    Private Sub txtValorUnitario_TextChanged_OLD2(
            ByVal sender As Object,
            ByVal e As EventArgs)

        Dim Unitario9 As Decimal = 0.0

        Dim Qt19 As Integer = 1
        ' TryParse sets Qt19 to 0 when the text isn't a whole number, so the starting value of 1
        ' is replaced and the box is rewritten with 0.
        Int32.TryParse(txtQuantidade.Text, Qt19)

        Dim total9 As Decimal = Unitario9 * Qt19

        txtValorTotal.Text = Format(total9, "###,##0.00")

        txtQuantidade.Text = Qt19.ToString
        ' Moves the caret past the end of the rewritten text so typing continues after it.
        txtQuantidade.SelectionStart = txtQuantidade.MaxLength

    End Sub


    ''' <summary>
    ''' Resets every input, including the code, and disables the detail boxes and the save button.
    ''' It does not reset intIdItemCupomEntrada, so callers do that themselves.
    ''' </summary>
    Private Sub LimparTxts()
        txtCodItem.Text = String.Empty
        txtNomeItem.Text = String.Empty
        txtQuantidade.Text = "1"
        txtValorUnitarioX.Text = String.Empty
        txtValorTotal.Text = "0,00"
        txtQuantidade.Enabled = False
        txtValorUnitarioX.Enabled = False
        txtValorTotal.Enabled = False
        btnSalvar.Enabled = False
    End Sub

    ''' <summary>
    ''' Used while the code is still being typed: keeps the code text but clears the shown item and
    ''' forgets its id, so details of an earlier code can't be saved under a new one.
    ''' </summary>
    Private Sub LimparTxts_NotCod()
        txtNomeItem.Text = String.Empty
        txtQuantidade.Text = "1"
        txtValorUnitarioX.Text = String.Empty
        txtValorTotal.Text = "0,00"
        txtQuantidade.Enabled = False
        txtValorUnitarioX.Enabled = False
        txtValorTotal.Enabled = False
        btnSalvar.Enabled = False
        intIdItemCupomEntrada = -1
    End Sub

    Private Sub txtValorUnitario_TextChanged_OLD(
            ByVal sender As Object,
            ByVal e As EventArgs)
        'Finalizar o evento sem fazer nada de efeito
        Exit Sub
    End Sub


    Private Sub txtQuantidade_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtQuantidade.KeyPress
        'Para aceitar apenas números e backspace.
        'Para Asc instrução ANSI

        Select Case e.KeyChar
            ' Enter with a quantity above zero moves focus to the save button and returns before
            ' Handled is set.
            Case Chr(13)
                Dim Quantidade8 As Integer = 0
                Int32.TryParse(txtQuantidade.Text, Quantidade8)
                If Quantidade8 > 0 Then
                    btnSalvar.Focus()
                    Exit Sub
                Else
                End If
        End Select

        ' Lets digits and control characters through (backspace is 8, Enter is 13) and swallows
        ' everything else, including letters, separators and minus signs.
        e.Handled = Not (Char.IsDigit(e.KeyChar) Or Asc(e.KeyChar) < 32)

    End Sub

    Private Sub txtQuantidade_KeyPress_OLD(
            ByVal sender As Object,
            ByVal e As System.Windows.Forms.KeyPressEventArgs)

        ' Checks run in order, and each failing check returns focus to the box it names: code,
        ' quantity, unit value, then an empty item list.
        If Trim(Me.txtCodItem.Text) = String.Empty Then
            txtCodItem.Focus()
            Exit Sub
        Else
        End If

        If Trim(Me.txtQuantidade.Text) = String.Empty Then
            txtQuantidade.Focus()
            Exit Sub
        Else
        End If

        If Trim(Me.txtValorUnitarioX.Text) = String.Empty Then
            txtValorUnitarioX.Focus()
            Exit Sub
        Else
        End If

        If dSetItem.Tables.Count <= 0 Then
            MsgBox("Não há itens cadastrados no estoque!", MsgBoxStyle.Information, "Cadastrar itens...")
            txtCodItem.Focus()
            Exit Sub
        Else
        End If

        If dSetItem.Tables(0).Rows.Count <= 0 Then
            MsgBox("Não há itens cadastrados no estoque!", MsgBoxStyle.Information, "Cadastrar itens...")
            txtCodItem.Focus()
            Exit Sub
        Else
        End If

        If Trim(Me.txtCodItem.Text) = String.Empty Then
            txtCodItem.Focus()
            Exit Sub
        Else
        End If

        Dim intLinha9 As Integer = 0
        intLinha9 = Existe_ItemNoEstoque(Trim(Me.txtCodItem.Text))
        If intLinha9 = -1 Then
            txtCodItem.Focus()
            Exit Sub
        Else
        End If

        PreencherTxt_com_DadosItem(intLinha9)
    End Sub

    ''' <summary>
    ''' Scans dSetItem row by row and matches column 1 (trimmed) against the trimmed text of the
    ''' code box. It returns column 0 of the first match. It returns -1 with a message when the list
    ''' is empty, when a row can't be read, or when no row matches.
    ''' </summary>
    Public Function Existe_ItemNoEstoque_OLD(ByVal CodItemX As String) As Integer
        'RETORNA -1 PARA ERRO/NÃO EXISTE
        'RETORNA INTEIRO PARA IdItem
        If dSetItem.Tables.Count <= 0 Then
            MsgBox("Não há itens cadastrados. Banco de dados vazio. Cadastrar itens.", MsgBoxStyle.Information, "Cadastrar itens...")
            Return -1
        Else
        End If

        If dSetItem.Tables(0).Rows.Count <= 0 Then
            MsgBox("Não há itens cadastrados. Banco de dados vazio. Cadastrar itens.", MsgBoxStyle.Information, "Cadastrar itens...")
            Return -1
        Else
        End If

        Dim strCodTemp As String
        Dim x8 As Integer

        For n8 As Integer = 0 To dSetItem.Tables(0).Rows.Count - 1 'serve para pesquisar o Codigo no BD.
            Try
                strCodTemp = Trim(Convert.ToString(dSetItem.Tables(0).Rows(n8)(1)))
                ' Under Option Compare Text this equality ignores case, so "ab1" matches a stored
                ' "AB1".
                If strCodTemp = Trim(txtCodItem.Text) Then 'caso seja localizado o cod digitado(pesquisa linha a linha do BD)
                    x8 = Convert.ToInt32(dSetItem.Tables(0).Rows(n8)(0))
                    Return x8
                Else
                End If
            Catch ex As Exception
                MsgBox("Erro ao acessar o banco de dados. O sistema retornou: -ExisteItemNoEstoque- " & ex.Message, MsgBoxStyle.Information, "Erro...")
                Return -1
            End Try
        Next
        MsgBox("Não existe o item no estoque.", MsgBoxStyle.Information, "Cadastrar item...")
        Return -1 'Retorno -1 PARA DIZER QUE NÃO É NUMERO DE LINHA
    End Function

    ''' <summary>
    ''' Letters, digits, '.', backspace and space mean the code is changing, so the detail fields
    ''' are cleared. The key is not marked handled, so it still reaches the box.
    ''' </summary>
    Private Sub txtCodItem_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodItem.KeyPress

        If Char.IsLetterOrDigit(e.KeyChar) Then
            LimparTxts_NotCod()
            Exit Sub
        Else
        End If

        Select Case e.KeyChar
            Case "0"c To "9"c
                LimparTxts_NotCod()
                Exit Sub
            Case "."c
                LimparTxts_NotCod()
                Exit Sub
            Case Chr(Keys.Back)
                LimparTxts_NotCod()
                Exit Sub
            Case Chr(Keys.Space)
                LimparTxts_NotCod()
                Exit Sub
        End Select

        Select Case e.KeyChar
            ' Enter looks the code up. On a miss the code is selected for retyping. On a hit the
            ' detail boxes are enabled and filled, and focus moves to the quantity.
            Case Chr(13)

                If Trim(Me.txtCodItem.Text) = String.Empty Then
                    txtCodItem.Focus()
                    Exit Sub
                Else
                End If

                intIdItemCupomEntrada = Existe_ItemNoEstoque(Trim(Me.txtCodItem.Text))
                If intIdItemCupomEntrada = -1 Then
                    txtCodItem.SelectAll()
                    txtCodItem.Focus()
                    Exit Sub
                Else
                End If

                txtQuantidade.Enabled = True
                txtValorUnitarioX.Enabled = True
                txtValorTotal.Enabled = True
                btnSalvar.Enabled = True
                PreencherTxt_com_DadosItem(intIdItemCupomEntrada)

                txtQuantidade.SelectAll()
                txtQuantidade.Focus()

        End Select

    End Sub


    ''' <summary>
    ''' Finds the row whose column 0 equals IdItemX and shows its column 2 as the name, column 3 as
    ''' the unit value and column 12 in lblVUentrada. Null cells leave the defaults set just before
    ''' each one.
    ''' </summary>
    Public Sub PreencherTxt_com_DadosItem(ByVal IdItemX As Integer)
        Dim I As Integer = dSetItem.Tables(0).Rows.Count

        txtNomeItem.Text = ""
        intIndexItem = 0
        Dim n As Integer
        For n = 0 To dSetItem.Tables(0).Rows.Count - 1
            If IdItemX = Convert.ToInt32(dSetItem.Tables(0).Rows(n)(0)) Then
                intIndexItem = n
                Exit For
            Else
            End If
        Next

        ' When no row matches, the loop ends with n one past the last index, so the method returns
        ' with the name blank and intIndexItem left at 0.
        If n > dSetItem.Tables(0).Rows.Count - 1 Then Exit Sub

        If dSetItem.Tables(0).Rows(n)(2) Is Nothing Or dSetItem.Tables(0).Rows(n)(2) Is DBNull.Value Then
        Else
            txtNomeItem.Text = Trim(Convert.ToString(dSetItem.Tables(0).Rows(n)(2)))
        End If

        txtValorUnitarioX.Text = "0,00"
        If dSetItem.Tables(0).Rows(n)(3) Is Nothing Or dSetItem.Tables(0).Rows(n)(3) Is DBNull.Value Then
        Else
            ' The format groups thousands and keeps two decimals. With a comma-decimal culture,
            ' 1234.5 is shown as 1.234,50.
            txtValorUnitarioX.Text = Format(dSetItem.Tables(0).Rows(n)(3), "###,##0.00")
        End If

        lblVUentrada.Text = "0,00"
        If dSetItem.Tables(0).Rows(n)(12) Is Nothing Or dSetItem.Tables(0).Rows(n)(12) Is DBNull.Value Then
        Else
            lblVUentrada.Text = Format(dSetItem.Tables(0).Rows(n)(12), "###,##0.00")
        End If

        txtQuantidade.Text = "1"

    End Sub

    Private Sub btnSalvar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalvar.Click

        ' Permission check with operation code 2. A False result stops the save before anything
        ' changes.
        Dim booResultado As Boolean = Verificar_PermitirOperacao(2)
        If booResultado = False Then
            Exit Sub
        Else
        End If

        Dim douTotal As Double = 0.0
        ' A blank, unparsable or zero total is rejected. TryParse reads the text with the current
        ' culture, matching how the total is shown.
        Double.TryParse(txtValorTotal.Text, douTotal)
        If douTotal = 0 Then
            MsgBox("Total do item inválido. Corrija por favor.", MsgBoxStyle.Information, "Erro...")
            txtQuantidade.Focus()
            Exit Sub
        Else
        End If

        ' On the first save only, a parameterised select fills table CupomEntradaItem, giving it
        ' the columns of the item table. Later saves reuse that table.
        If dSet_CupomEntradaItem.Tables.Count <= 0 Then

            Try
                myConexaoF.Open()
                Dim stringSQL As String = String.Empty
                stringSQL = "SELECT * FROM item" & _
                            " WHERE IdItem=@IdItem"
                Dim myCommando As New FbCommand(stringSQL, myConexaoF)
                myCommando.Parameters.Add("@IdItem", FbDbType.Integer).Value = -50
                objAdaptadorF.SelectCommand = myCommando
                objAdaptadorF.Fill(dSet_CupomEntradaItem, "CupomEntradaItem")

            Catch ex As Exception
                MsgBox("Erro... O sistema retornou: -btnSalvar-." & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ERRO ao acessar banco de dados...")
                Exit Sub
            Finally
                myConexaoF.Close()
            End Try

        Else
        End If

        ' The running subtotal is updated before any rows are added. The item schema is loaded
        ' first, so a failure there leaves the receipt as it was.
        decSubTotalCupomEntrada = decSubTotalCupomEntrada + Convert.ToDecimal(douTotal)
        ' Recomputes the displayed receipt total from the subtotal just raised.
        TotalizarCupomEntrada()

        Dim myNewRowInput As DataRow = dSet_CupomEntradaInput.Tables(0).NewRow
        myNewRowInput(1) = intIdItemCupomEntrada 'Relaciona o Item para dSet_CupomEntradaInput 
        myNewRowInput(2) = Convert.ToInt32(txtQuantidade.Text) 'Quantidade
        myNewRowInput(4) = Now 'Data e Hora
        myNewRowInput(5) = Convert.ToDouble(txtValorTotal.Text) 'Valor Total
        myNewRowInput(6) = 3 'Tipo de Movimento(1-NovoItem-Novo;2-ItemVendido;3-ItemRetirado;4-ItemAdicionado)
        myNewRowInput(7) = intIdCupomEntrada
        ' Uses intIndexItem, so it reads the dSetItem row shown by the last lookup.
        myNewRowInput(9) = dSetItem.Tables(0).Rows(intIndexItem)(13) 'Estoque antes da entrada

        Dim decPrecoC As Decimal = 0.0
        Decimal.TryParse(txtValorUnitarioX.Text, decPrecoC)

        Dim intQuantidade As Integer = 1
        Integer.TryParse(txtQuantidade.Text, intQuantidade)

        Dim decPrecoV As Decimal = 0.0
        Decimal.TryParse(lblVUentrada.Text, decPrecoV)

        ' All three tables get their new row at position 0 in this one call, so the same index
        ' refers to the same entry in the grid, movement and item tables.
        dSet_CupomEntradaInput.Tables(0).Rows.InsertAt(myNewRowInput, 0)

        Dim myNewRow As DataRow = dSet_CupomEntradaUI.Tables(0).NewRow
        myNewRow(0) = intIdItemCupomEntrada
        myNewRow(1) = Trim(txtCodItem.Text)
        myNewRow(2) = Trim(txtNomeItem.Text)
        myNewRow(3) = Convert.ToDouble(txtValorUnitarioX.Text)
        myNewRow(4) = Convert.ToInt32(txtQuantidade.Text)
        myNewRow(5) = Convert.ToDouble(txtValorTotal.Text)
        dSet_CupomEntradaUI.Tables(0).Rows.InsertAt(myNewRow, 0)
        ' The binding is reapplied and ConfigurarGridCupomEntrada runs after each insert, then the
        ' selection is cleared so no row looks picked.
        dgvCupomEntrada.DataSource = dSet_CupomEntradaUI.Tables(0)
        ConfigurarGridCupomEntrada()
        dgvCupomEntrada.ClearSelection()

        ' Clone copies only the structure of dSetItem. ImportRow then brings in the selected row,
        ' and its values are copied by position into a new row of dSet_CupomEntradaItem. The loop
        ' is bounded by the target's column count, and both tables come from the item table.
        Dim myCloneTemp As DataSet = dSetItem.Clone
        myCloneTemp.Tables(0).ImportRow(dSetItem.Tables(0).Rows(intIndexItem))
        Dim myNewRowItem As DataRow = dSet_CupomEntradaItem.Tables(0).NewRow
        For n As Integer = 0 To dSet_CupomEntradaItem.Tables(0).Columns.Count - 1
            myNewRowItem(n) = myCloneTemp.Tables(0).Rows(0)(n)
        Next

        ' In this copy, column 13 holds the quantity being entered, while the movement row above
        ' took the stock before entry from the same column.
        myNewRowItem(13) = intQuantidade
        dSet_CupomEntradaItem.Tables(0).Rows.InsertAt(myNewRowItem, 0)

        ' Once a receipt has items, the toolbar allows cancel, finish, print and configure, but
        ' blocks opening or starting another receipt. Saving stays disabled until the next
        ' successful code lookup.
        tstCancelar.Enabled = True
        tstFinalizar.Enabled = True
        tstImprimir.Enabled = True
        tstConfigurar.Enabled = True
        tstAbrir.Enabled = False
        tstNovo.Enabled = False
        btnExcluir.Enabled = False
        btnSalvar.Enabled = False

        LimparTxts()
        intIdItemCupomEntrada = -1
        txtCodItem.Enabled = True
        txtCodItem.Focus()

    End Sub

    ''' <summary>
    ''' Adds the item the same way, except that the item table is built from dSetItem's schema on
    ''' first use and filled with ImportRow. That appends rows, so this table runs oldest first
    ''' while the grid and movement tables run newest first.
    ''' </summary>
    Private Sub btnSalvar_Click_OLD1jul20(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim booResultado As Boolean = Verificar_PermitirOperacao(2)
        If booResultado = False Then
            Exit Sub
        Else
        End If

        Dim douTotal As Double = 0.0
        Double.TryParse(txtValorTotal.Text, douTotal)
        If douTotal = 0 Then
            MsgBox("Total do item inválido. Corrija por favor.", MsgBoxStyle.Information, "Erro...")
            txtQuantidade.Focus()
            Exit Sub
        Else
        End If

        decSubTotalCupomEntrada = decSubTotalCupomEntrada + Convert.ToDecimal(douTotal)
        TotalizarCupomEntrada()

        '-------------------------------------------------
        Dim myNewRowInput As DataRow = dSet_CupomEntradaInput.Tables(0).NewRow
        myNewRowInput(1) = intIdItemCupomEntrada 'Relaciona o Item para dSet_CupomEntradaInput 
        myNewRowInput(2) = Convert.ToInt32(txtQuantidade.Text) 'Quantidade
        myNewRowInput(4) = Now 'Data e Hora 
        myNewRowInput(5) = Convert.ToDouble(txtValorTotal.Text) 'Valor Total
        myNewRowInput(6) = 3 'Tipo de Movimento(1-NovoItem-Novo;2-ItemVendido;3-ItemRetirado;4-ItemAdicionado)
        myNewRowInput(7) = intIdCupomEntrada

        Dim decPrecoC As Decimal = 0.0
        Decimal.TryParse(txtValorUnitarioX.Text, decPrecoC)

        Dim intQuantidade As Integer = 1
        Integer.TryParse(txtQuantidade.Text, intQuantidade)

        Dim decPrecoV As Decimal = 0.0
        Decimal.TryParse(lblVUentrada.Text, decPrecoV)

        dSet_CupomEntradaInput.Tables(0).Rows.InsertAt(myNewRowInput, 0)
        '------------------------------------------------

        Dim myNewRow As DataRow = dSet_CupomEntradaUI.Tables(0).NewRow
        myNewRow(0) = intIdItemCupomEntrada
        myNewRow(1) = Trim(txtCodItem.Text)
        myNewRow(2) = Trim(txtNomeItem.Text)
        myNewRow(3) = Convert.ToDouble(txtValorUnitarioX.Text)
        myNewRow(4) = Convert.ToInt32(txtQuantidade.Text)
        myNewRow(5) = Convert.ToDouble(txtValorTotal.Text)
        dSet_CupomEntradaUI.Tables(0).Rows.InsertAt(myNewRow, 0)
        dgvCupomEntrada.DataSource = dSet_CupomEntradaUI.Tables(0)
        ConfigurarGridCupomEntrada()
        dgvCupomEntrada.ClearSelection()
        '------------------------------------------

        If dSet_CupomEntradaItem.Tables.Count <= 0 Then
            Dim myTabela As New DataTable
            myTabela = dSetItem.Tables(0).Clone
            dSet_CupomEntradaItem.Tables.Add(myTabela)
        Else
        End If

        'Só funciona porque os dois estão sincronizados, quantidade e ordem
        dSet_CupomEntradaItem.Tables(0).ImportRow(dSetItem.Tables(0).Rows(intIndexItem))
        ' The imported row is the last one, so its column 13 receives the quantity entered.
        Dim n As Integer = dSet_CupomEntradaItem.Tables(0).Rows.Count - 1

        dSet_CupomEntradaItem.Tables(0).Rows(n)(13) = intQuantidade

        tstCancelar.Enabled = True
        tstFinalizar.Enabled = True
        tstImprimir.Enabled = True
        tstConfigurar.Enabled = True
        tstAbrir.Enabled = False
        tstNovo.Enabled = False
        btnExcluir.Enabled = False
        btnSalvar.Enabled = False

        LimparTxts()
        intIdItemCupomEntrada = -1
        txtCodItem.Enabled = True
        txtCodItem.Focus()

    End Sub

    ''' <summary>
    ''' Clears dSet_CupomEntradaInput and refills it from movimento filtered on IdMov&lt;0. Fill
    ''' without a table name puts the result in Tables(0), the table that btnSalvar_Click appends
    ''' movement rows to. On failure a message is shown and the DataSet is left with no tables.
    ''' </summary>
    Private Sub Iniciar_dSet_CupomEntradaInput()

        If dSet_CupomEntradaInput.Tables.Count > 0 Then
            dSet_CupomEntradaInput.Tables.Clear()
        Else
        End If

        Dim stringSQL9x As String = String.Empty
        Try
            myConexaoF.Open()
            stringSQL9x = "SELECT * FROM "
            stringSQL9x = stringSQL9x + " movimento "
            stringSQL9x = stringSQL9x & "  WHERE IdMov<0"

            Dim myCommando9x As New FbCommand(stringSQL9x, myConexaoF)
            objAdaptadorF.SelectCommand = myCommando9x
            ' Finally closes the connection even when the Catch exits the method early.
            objAdaptadorF.Fill(dSet_CupomEntradaInput)


        Catch ex As Exception
            MsgBox("Erro no Banco de dados." & _
                        "O sistema retornou: -Iniciar-dSetCupomEntradaInput- " & vbCr & ex.Message, MsgBoxStyle.Critical, "ERRO...")
            Cursor.Current = Cursors.Default
            Exit Sub
        Finally
            myConexaoF.Close()
        End Try

    End Sub
End Class

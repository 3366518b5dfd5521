' Lets the user review and change the sale lines of one saved cupom. On load it reads the
' Movimento rows with IdOrigem 3 and OrigemNum equal to the cupom id into dSet_CupomUI, binds them
' to dgvCupom, and fills in the header text, payment method and totals. Selecting a grid row
' copies its values into the edit boxes and stores its IdMov in intIdMovSelecionado_Editar, which
' the delete and save handlers use as their key. Deleting a line gives its quantity back to
' Item.EstoqueAtual, takes its profit off Item.LucroBruto and lowers Cupom.ValorCupom. Saving
' recomputes stock, profit and the movement's values from the typed quantity and total. Each
' database step opens and closes the shared myConexaoF and runs as its own command, one after
' another.
Option Compare Text
Imports FirebirdSql.Data.FirebirdClient

Public Class frmCupomEditar
    ''' <summary>
    ''' When True, the grid selection handlers return at once and leave the edit boxes and buttons
    ''' as they are.
    ''' </summary>
    Dim formLoading As Boolean
    ''' <summary>
    ''' IdMov of the grid's current row, read from hidden cell 6, or 0 when there is no current row;
    ''' every Movimento read, delete and update in the handlers below is keyed on it.
    ''' </summary>
    Dim intIdMovSelecionado_Editar As Int32
    Dim intIndexItem As Int32

    ''' <summary>
    ''' Disposes the form as it closes, so its controls and bound data go away with it; tstSair
    ''' reaches this through Me.Close.
    ''' </summary>
    Private Sub frmCupomEditar_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Places the form 30 pixels right of and below frm_Main2's corner. For example, a main window
    ''' at 100,50 puts this form at 130,80.
    ''' </summary>
    Private Sub frmCupomEditar_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        Me.Top = frm_Main2.Top + 30
        Me.Left = frm_Main2.Left + 30

        ' Only a positive selected cupom id loads anything; with 0 or less, the form opens with an
        ' empty grid and its designer defaults.
        If intIdCupomSelecionado > 0 Then
            AbrirCupomSelecionado()
            notTotalizarCupom = False
        Else
            Exit Sub
        End If

    End Sub
#Region "DADOS CUPOM AGERTO - _DSET"

    ''' <summary>
    ''' Order matters here: intIdCupom must be set before the header and the query, because both
    ''' read it. If the dataset fill fails, the method stops before any payment, totals or grid
    ''' state is set.
    ''' </summary>
    Private Sub AbrirCupomSelecionado()
        ''''''''''''''''''''' CARREGAR DADOS DO CUPOM'''''''''''''''''''''''''''
        intIdCupom = intIdCupomSelecionado
        Preencher_DadosIniciais_Txt()

        If Preencher_dSet_CupomUI_AbrirCupom() = False Then
            'erro no preenchimento do dSet
            Exit Sub
        End If

        txtParcela.Text = intParcela.ToString
        txtCliente.Text = strClienteCupom
        ' Option Compare Text makes these comparisons ignore case, so "dinheiro" also selects
        ' rbDinheiro; the value is trimmed first so padding does not push it into the rbOutra
        ' branch.
        Dim strTemp As String = Trim(strFormaPagamento)

        If strTemp = "Dinheiro" Then
            rbDinheiro.Checked = True
        ElseIf strTemp = "Cartão de Débito" Then
            rbDebito.Checked = True
        ElseIf strTemp = "Cartão de Crédito" Then
            rbCredito.Checked = True
        ElseIf strTemp = "Promissória" Then
            rbPromissoria.Checked = True
        Else
            ' Any unmatched text selects rbOutra and shows the original, untrimmed value in
            ' txtOutra.
            rbOutra.Checked = True
            txtOutra.Text = strFormaPagamento
        End If

        ' A cupom with no remaining lines leaves totals, buttons and the grid binding untouched.
        If dSet_CupomUI.Tables.Count <= 0 Then Exit Sub
        If dSet_CupomUI.Tables(0).Rows.Count <= 0 Then Exit Sub

        Dim dec_Subtotal As Decimal = 0
        Dim dec_ValorDesconto As Decimal = 0
        Dim dec_ValorTotal As Decimal = 0

        ' dSetTotais holds either one row (the total, no discount) or three rows (subtotal,
        ' discount, total, in that order), each with the value in column 1. For example, rows 120,
        ' 20 and 100 show subtotal 120, discount 20 and total 100. Any other row count leaves the
        ' labels as they were, and a value that fails to parse shows as 0.
        If dSetTotais.Tables.Count > 0 Then
            If dSetTotais.Tables(0).Rows.Count = 1 Then
                Decimal.TryParse(dSetTotais.Tables(0).Rows(0).Item(1).ToString, dec_ValorTotal)
                lblSubTotal.Text = Format(dec_ValorTotal, "###,###,##0.00")
                txtPercentagem.Text = "0,00"
                txtValorDesconto.Text = ""
                lblTotalCupom.Text = Format(dec_ValorTotal, "###,###,##0.00")
            ElseIf dSetTotais.Tables(0).Rows.Count = 3 Then
                Decimal.TryParse(dSetTotais.Tables(0).Rows(0).Item(1).ToString, dec_Subtotal)
                Decimal.TryParse(dSetTotais.Tables(0).Rows(1).Item(1).ToString, dec_ValorDesconto)
                Decimal.TryParse(dSetTotais.Tables(0).Rows(2).Item(1).ToString, dec_ValorTotal)

                lblSubTotal.Text = Format(dec_Subtotal, "###,###,##0.00")
                txtPercentagem.Text = "0,00"
                txtValorDesconto.Text = Format(dec_ValorDesconto, "###,###,##0.00")
                lblTotalCupom.Text = Format(dec_ValorTotal, "###,###,##0.00")
            End If
        Else
            lblSubTotal.Text = "0,00"
            lblTotalCupom.Text = "0,00"
        End If


        ' No line is selected yet, so finalize, cancel, delete and save stay off until
        ' dgvCupom_SelectionChanged turns them on.
        pnlCupom.Enabled = True
        tstCancelar.Enabled = False
        tstFinalizar.Enabled = False


        tstImprimir.Enabled = True
        tstConfigurar.Enabled = True

        btnExcluir.Enabled = False
        btnSalvar.Enabled = False

        ' ConfigurarGridCupom addresses columns by position, so it must run after the binding and
        ' depends on the SELECT's column order.
        dgvCupom.DataSource = dSet_CupomUI.Tables(0)
        ConfigurarGridCupom()

    End Sub

    ''' <summary>
    ''' Builds the receipt header: company name, CNPJ, a blank line, then the cupom number padded so
    ''' that the date starts after it.
    ''' </summary>
    Private Sub Preencher_DadosIniciais_Txt()
        txtCupom.Text = strNomeEmpresa & vbNewLine & strCnpjEmpresa & vbNewLine & vbNewLine
        Dim strNumCupp As String = "No.Cupom: " & intIdCupom.ToString
        txtCupom.Text &= strNumCupp
        ' The pad is 26 minus the label length. "No.Cupom: 123" has 13 characters, which gives 13
        ' spaces. An Int32 id has at most 11 characters with its sign, so the count never goes
        ' below 5.
        txtCupom.Text &= Space(36 - strNumCupp.Length - 10)
        ' Date.MinValue in dteTemp means no stored date, so the current time is shown and kept in
        ' dteDiaCupom; otherwise the stored date is shown and kept.
        If dteTemp = Date.MinValue Then
            txtCupom.Text &= Format(Now, "dd/MM/yyyy H:mm:ss")
            dteDiaCupom = Now
        Else
            txtCupom.Text &= Format(dteTemp, "dd/MM/yyyy H:mm:ss")
            dteDiaCupom = dteTemp
        End If
    End Sub


    ''' <summary>
    ''' Drops all tables from dSet_CupomUI and replaces them with an empty table whose six columns
    ''' match the first six columns of the cupom query; there is no IdMov column.
    ''' </summary>
    Private Sub Iniciar_dSetCupomUI()
        If dSet_CupomUI.Tables.Count > 0 Then dSet_CupomUI.Tables.Clear()

        ' The DataTable to be added. 
        Dim TableCupom As New DataTable("tableCupom")
        ' Declare variable for DataColumn object. 
        Dim column As DataColumn

        ' Create new DataColumn, set DataType, ColumnName and add to DataTable. 
        column = TableCupom.Columns.Add("IdItem", System.Type.GetType("System.Int32"))
        Dim column1 = TableCupom.Columns.Add("CodItem", System.Type.GetType("System.String"))
        Dim column2 = TableCupom.Columns.Add("NomeItem", System.Type.GetType("System.String"))
        Dim column3 = TableCupom.Columns.Add("VUitem", System.Type.GetType("System.Double"))
        Dim column4 = TableCupom.Columns.Add("QuantS", System.Type.GetType("System.Int32"))
        Dim column5 = TableCupom.Columns.Add("ValorMov", System.Type.GetType("System.Double"))


        dSet_CupomUI.Tables.Add(TableCupom)

    End Sub

    ''' <summary>
    ''' Hides IdItem (column 0) and IdMov (column 6). The visible widths are 23, 32, 15, 9 and 19
    ''' percent of the grid, 98 percent in all; a 500-pixel grid gets 115, 160, 75, 45 and 95
    ''' pixels. An empty grid is left unformatted.
    ''' </summary>
    Private Sub ConfigurarGridCupom()

        If dgvCupom.Rows.Count <= 0 Then Exit Sub
        Dim int_Numrows As Integer = dgvCupom.Rows.Count
        If int_Numrows > 0 Then
            dgvCupom.ClearSelection()
        End If
        With dgvCupom
            .RowHeadersVisible = False
        End With

        dgvCupom.Columns(0).Visible = False
        dgvCupom.Columns(6).Visible = False

        With dgvCupom.Columns(1)
            .HeaderText = "CÓDIGO"
            .Width = Convert.ToInt32(0.23 * dgvCupom.Width)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With

        With dgvCupom.Columns(2)
            .HeaderText = "NOME DO ITEM"
            .Width = Convert.ToInt32(0.32 * dgvCupom.Width)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With

        With dgvCupom.Columns(3)
            .HeaderText = "($)UNIDADE "
            .Width = Convert.ToInt32(0.15 * dgvCupom.Width)
            .DefaultCellStyle.Format = "###,###,##0.00"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With

        With dgvCupom.Columns(4)
            .HeaderText = "QUANTIDADE"
            .Width = Convert.ToInt32(0.09 * dgvCupom.Width)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With

        With dgvCupom.Columns(5)
            .HeaderText = "VALOR TOTAL"
            .Width = Convert.ToInt32(0.19 * dgvCupom.Width)
            .DefaultCellStyle.Format = "###,###,##0.00"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        End With

        ' Turning off header sorting keeps grid row positions equal to DataTable row positions,
        ' which the old selection handler relies on when it indexes dSet_CupomUI rows by the grid
        ' row index.
        With dgvCupom
            For i As Integer = 0 To .Columns.Count - 1
                .Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
            Next
        End With
    End Sub

    ''' <summary>
    ''' Clears dSet_CupomUI and refills it from the database for intIdCupom. It returns True on
    ''' success, or False after showing the error. The connection is closed in Finally on both
    ''' paths.
    ''' </summary>
    Public Function Preencher_dSet_CupomUI_AbrirCupom() As Boolean
        ' estrutura dSet_cupom
        '0 -IdItem   1 -CodItem   2- NomeItem   3- ($)UnidadeItem  4- Quantidade
        '5 -ValorTotal  6 - IdMov
        If dSet_CupomUI.Tables.Count > 0 Then dSet_CupomUI.Tables.Clear()

        Dim strSQLquery As String = String.Empty
        Try
            myConexaoF.Open()

            strSQLquery = "SELECT mov.IdItem, "
            ' The unit value is not stored but derived per row as ValorMov divided by QuantS; for
            ' example, 30 over 3 gives 10. The QuantS>0 filter keeps zero quantities out of that
            ' division.
            strSQLquery &= " it.CodItem, it.NomeItem, (mov.ValorMov/mov.QuantS) AS VUitem, mov.QuantS, "
            strSQLquery &= " mov.ValorMov, mov.IdMov "
            strSQLquery &= " FROM "
            strSQLquery &= " Movimento "
            strSQLquery &= "  AS mov"
            strSQLquery &= " INNER JOIN Item AS it ON mov.IdItem =it.IdItem "
            strSQLquery &= " WHERE mov.QuantS>0 "
            ' A cupom's lines are exactly the Movimento rows with IdOrigem 3 and OrigemNum equal
            ' to the cupom id; the delete handler's EXISTS test uses the same pair.
            strSQLquery &= " AND mov.IdOrigem=3 AND mov.OrigemNum=@OrigemNum"

            Dim CmdSaidas As FbCommand = New FbCommand(strSQLquery, myConexaoF)
            CmdSaidas.Parameters.Add("@OrigemNum", FbDbType.Integer).Value = intIdCupom
            ' objAdaptadorF is shared by every query in this form, so its SelectCommand is
            ' replaced before each Fill.
            objAdaptadorF.SelectCommand = CmdSaidas
            'USa o adaptador para preencher o dataSet
            objAdaptadorF.Fill(dSet_CupomUI)

            Return True

        Catch ex As Exception
            ' Resets the wait cursor, so a caller that set it is not left busy after the failure.
            MsgBox("Erro no Banco de dados." & "O sistema retornou: -AbrirCupom-PreencherDset- " & vbNewLine & ex.Message, MsgBoxStyle.Critical, "ERRO...")
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Return False

        Finally
            myConexaoF.Close()

        End Try

    End Function


#End Region


    ''' <summary>
    ''' Copies the current row into the edit boxes and enables editing of quantity and unit value;
    ''' the item code stays locked. Cells are read by position, and a DBNull cell turns into empty
    ''' text, which parses as 0.
    ''' </summary>
    Private Sub dgvCupom_SelectionChanged(sender As Object, e As System.EventArgs) Handles dgvCupom.SelectionChanged
        If formLoading Then Exit Sub
        If dgvCupom.CurrentRow Is Nothing Then
            intIdMovSelecionado_Editar = 0
            Exit Sub
        End If
        Dim intRowIndex As Int32 = dgvCupom.CurrentRow.Index
        ' Cell 6 is the hidden IdMov column; the delete and save handlers act on this value.
        intIdMovSelecionado_Editar = Convert.ToInt32(dgvCupom.Rows(intRowIndex).Cells(6).Value)
        txtCodItem.Text = Trim(dgvCupom.Rows(intRowIndex).Cells(1).Value.ToString)
        txtNomeItem.Text = Trim(dgvCupom.Rows(intRowIndex).Cells(2).Value.ToString)

        Dim decVUnitario As Decimal = 0
        Dim decValorTotal As Decimal = 0
        Decimal.TryParse(dgvCupom.Rows(intRowIndex).Cells(3).Value.ToString, decVUnitario)
        Decimal.TryParse(dgvCupom.Rows(intRowIndex).Cells(5).Value.ToString, decValorTotal)
        txtValorUnitario.Text = Format(decVUnitario, "###,###,##0.00")
        txtValorTotal.Text = Format(decValorTotal, "###,###,##0.00")

        ' Writing the quantity and unit value boxes raises txtValorUnitario_TextChanged, which
        ' recomputes the total and turns on btnSalvar and btnExcluir.
        txtQuantidade.Text = dgvCupom.Rows(intRowIndex).Cells(4).Value.ToString
        txtQuantidade.Enabled = True
        txtValorUnitario.Enabled = True
        txtCodItem.Enabled = False
        tstCancelar.Enabled = True
        tstFinalizar.Enabled = True
        tstImprimir.Enabled = True
        tstConfigurar.Enabled = True
        btnExcluir.Enabled = True
        ' Save is turned off last, after the TextChanged side effects above, so merely selecting a
        ' row does not leave it enabled.
        btnSalvar.Enabled = False

    End Sub

    ''' <summary>
    ''' Carries no Handles clause. It reads values from dSet_CupomUI at the grid row index and
    ''' checks each column for DBNull. A missing or zero unit value clicks btnNovo and stops. A
    ''' missing quantity falls back to 1. A missing total clears the grid selection. A zero total
    ''' stops before any button is enabled.
    ''' </summary>
    Private Sub dgvCupom_SelectionChanged_OLD13jun20(sender As Object, e As System.EventArgs)
        If formLoading Then Exit Sub
        If dgvCupom.CurrentRow Is Nothing Then
            intIdMovSelecionado_Editar = 0
            Exit Sub
        End If
        Dim intRowIndex As Int32 = dgvCupom.CurrentRow.Index
        intIdMovSelecionado_Editar = Convert.ToInt32(dgvCupom.Rows(intRowIndex).Cells(6).Value)

        If dSet_CupomUI.Tables.Count <= 0 Then Exit Sub
        If dSet_CupomUI.Tables(0).Rows.Count <= 0 Then Exit Sub
        ''''''''''''' CODIGO
        If dSet_CupomUI.Tables(0).Rows(intRowIndex).Item(1) Is Nothing Or dSet_CupomUI.Tables(0).Rows(intRowIndex).Item(1) Is Convert.DBNull Then
            txtCodItem.Text = ""
        Else
            txtCodItem.Text = dSet_CupomUI.Tables(0).Rows(intRowIndex).Item(1).ToString
        End If
        ''''''''''''''''''''''' NOME DO ITEM
        If dSet_CupomUI.Tables(0).Rows(intRowIndex).Item(2) Is Nothing Or dSet_CupomUI.Tables(0).Rows(intRowIndex).Item(2) Is Convert.DBNull Then
            txtNomeItem.Text = ""
        Else
            txtNomeItem.Text = dSet_CupomUI.Tables(0).Rows(intRowIndex).Item(2).ToString
        End If
        '''''''''''''' VALOR UNITÁRIO
        Dim decVU As Decimal = 0
        If dSet_CupomUI.Tables(0).Rows(intRowIndex).Item(3) Is Nothing Or dSet_CupomUI.Tables(0).Rows(intRowIndex).Item(3) Is Convert.DBNull Then
            MsgBox("Erro inesperado no DataSet.", MsgBoxStyle.Information, "Erro...")
            btnNovo.PerformClick()
            Exit Sub
        Else
            Decimal.TryParse(dSet_CupomUI.Tables(0).Rows(intRowIndex).Item(3).ToString, decVU)
            If decVU = 0.0 Then
                btnNovo.PerformClick()
                Exit Sub
            End If
        End If
        txtValorUnitario.Text = Format(decVU, "###,###,##0.00")
        ''''''''''''''''''''''' QUANTIDADE
        Dim intQ As Int32 = 1
        If dSet_CupomUI.Tables(0).Rows(intRowIndex).Item(4) Is Nothing Or dSet_CupomUI.Tables(0).Rows(intRowIndex).Item(4) Is Convert.DBNull Then
        Else
            intQ = Convert.ToInt32(dSet_CupomUI.Tables(0).Rows(intRowIndex).Item(4))
        End If
        txtQuantidade.Text = intQ.ToString
        '''''''''''''' VALOR TOTAL
        Dim decValorTot As Decimal = 0
        If dSet_CupomUI.Tables(0).Rows(intRowIndex).Item(5) Is Nothing Or dSet_CupomUI.Tables(0).Rows(intRowIndex).Item(5) Is Convert.DBNull Then
            dgvCupom.ClearSelection()
        Else
            Decimal.TryParse(dSet_CupomUI.Tables(0).Rows(intRowIndex).Item(5).ToString, decValorTot)
            If decValorTot = 0.0 Then
                Exit Sub
            End If
            txtValorTotal.Text = Format(decValorTot, "###,###,##0.00")

            txtCodItem.Enabled = False
            tstCancelar.Enabled = True
            tstFinalizar.Enabled = True
            tstImprimir.Enabled = True
            tstConfigurar.Enabled = True
            btnExcluir.Enabled = True
            btnSalvar.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Enter moves focus to the quantity box only when the typed unit value parses above zero;
    ''' every other key passes through unfiltered.
    ''' </summary>
    Private Sub txtValorUnitario_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtValorUnitario.KeyPress
        Dim teclaPresionada As Char = e.KeyChar
        If teclaPresionada = ChrW(Keys.Enter) Then
            Dim decValorUni As Decimal = 0
            Decimal.TryParse(txtValorUnitario.Text, decValorUni)
            If decValorUni > 0.0 Then
                txtQuantidade.Focus()
            Else
                Exit Sub
            End If
        Else
            Exit Sub
        End If
        Exit Sub
    End Sub

    ''' <summary>
    ''' Enter with a positive quantity moves focus to the unit value and returns before the filter.
    ''' All other keys go through the filter, which lets digits and control characters (code below
    ''' 32, such as backspace 8 or Enter 13) through and suppresses the rest, so "-" or "a" cannot
    ''' be typed.
    ''' </summary>
    Private Sub txtQuantidade_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtQuantidade.KeyPress
        Dim teclaPresionada As Char = e.KeyChar
        If teclaPresionada = ChrW(Keys.Enter) Then
            Dim intQ As Int32 = 0
            Int32.TryParse(txtQuantidade.Text, intQ)
            If intQ > 0 Then
                txtValorUnitario.Focus()
                Exit Sub
            End If
        End If
        ' Verifica si es número o tecla de retroceso.
        e.Handled = Not (Char.IsDigit(e.KeyChar) Or Asc(e.KeyChar) < 32)
    End Sub

    ''' <summary>
    ''' Handles both boxes. The total is unit value times quantity, for example 12.50 × 3 = 37.50. A
    ''' failed Int32.TryParse resets intQuant to 0, so an empty quantity gives a total of 0 and is
    ''' written back as "0". Writing the parsed number back also normalises the text, so "007"
    ''' becomes "7", and the caret moves to the end.
    ''' </summary>
    Private Sub txtValorUnitario_TextChanged(sender As Object, e As System.EventArgs) Handles txtValorUnitario.TextChanged, txtQuantidade.TextChanged
        Dim decValor As Decimal = 0
        Decimal.TryParse(txtValorUnitario.Text, decValor)
        Dim intQuant As Int32 = 1
        Int32.TryParse(txtQuantidade.Text, intQuant)

        Dim decTotal As Decimal = decValor * intQuant
        txtValorTotal.Text = Format(decTotal, "###,##0.00")
        txtQuantidade.Text = intQuant.ToString
        txtQuantidade.SelectionStart = txtQuantidade.MaxLength
        btnExcluir.Enabled = True
        btnSalvar.Enabled = True
    End Sub

    ''' <summary>
    ''' Resets the edit area to its blank state. Setting the quantity and unit value raises the
    ''' TextChanged handler, which enables save, so btnSalvar is turned off at the end.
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
    ''' Deletes the selected line after a confirmation whose default is No. It reads the movement's
    ''' item, quantity, value and profit. It deletes the movement, then reads the item's profit and
    ''' stock, subtracts the movement's profit, adds its quantity back, and writes the item. It then
    ''' lowers the cupom value and reloads the grid.
    ''' </summary>
    Private Sub btnExcluir_Click(sender As System.Object, e As System.EventArgs) Handles btnExcluir.Click
        If dgvCupom.Rows.Count <= 0 Then Exit Sub
        If dgvCupom.SelectedRows.Count <= 0 Then Exit Sub
        Dim iChoice As MsgBoxResult
        iChoice = MsgBox("O movimento selecionado será EXCLUÍDO do cupom." & vbNewLine & "Confirmar exclusão??", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Excluir...")
        If iChoice = MsgBoxResult.No Then Exit Sub
        Dim intIdItem, intQuantSaida As Int32
        Dim decLucroItem, decSaidaValor As Decimal
        Dim decLucroMov As Decimal
        Dim intQuantMov As Int32 = 0

        decSaidaValor = 0.0
        decLucroMov = 0.0
        intQuantSaida = 0
        decLucroItem = 0.0
        Dim dSet_itemSaida As New DataSet
        Dim dSetItem As New DataSet

        If dSet_itemSaida.Tables.Count > 0 Then dSet_itemSaida.Tables.Clear()
        Dim strIdItemLucro As String
        Dim intContItemLucro As Int32
        Try
            myConexaoF.Open()
            strIdItemLucro = "SELECT IdItem, QuantS, ValorMov, LucroBruto from Movimento WHERE IdMov = @IdMov"
            Dim Cmd_dSetLucroItem As FbCommand = New FbCommand(strIdItemLucro, myConexaoF)
            Cmd_dSetLucroItem.Parameters.Add("@IdMov", FbDbType.Integer).Value = intIdMovSelecionado_Editar
            objAdaptadorF.SelectCommand = Cmd_dSetLucroItem
            objAdaptadorF.Fill(dSet_itemSaida, "ItemLucro")
            ' The movement is read before the delete, because its values are still needed
            ' afterwards to restore stock and profit.
            intContItemLucro = dSet_itemSaida.Tables(0).Rows.Count
        Catch ex As Exception
            MsgBox("Erro ao acessar o Banco de dados." & "O sistema retornou: -btExcluir-Cupom-Editar- " & vbNewLine & ex.Message, MsgBoxStyle.Critical, "ERRO...")
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Exit Sub
        Finally
            myConexaoF.Close()
        End Try
        ''Si da error en la comparticion antes del decimal.try
        Int32.TryParse(dSet_itemSaida.Tables(0).Rows(0).Item(0).ToString, intIdItem)
        Int32.TryParse(dSet_itemSaida.Tables(0).Rows(0).Item(1).ToString, intQuantMov)
        Decimal.TryParse(dSet_itemSaida.Tables(0).Rows(0).Item(2).ToString, decSaidaValor)
        Decimal.TryParse(dSet_itemSaida.Tables(0).Rows(0).Item(3).ToString, decLucroMov)
        'Si el parametro de una funcion es una variable no se puede
        'uitilizar para pasar el mismo tipo de una variable q no sea ....
        'En el cual caso es un STRING
        ''''''''''''' BORRAR MOVIMENTO DE SAÍDA
        Dim strLog As String
        strLog = "Delete   FROM Movimento WHERE IdMov=@IdMov"
        Dim CmdDelMov As FbCommand = New FbCommand(strLog, myConexaoF)
        CmdDelMov.Parameters.Add("@IdMov", FbDbType.Integer).Value = intIdMovSelecionado_Editar
        Try
            myConexaoF.Open()
            Dim intRows As Integer = CmdDelMov.ExecuteNonQuery
            ' Unless exactly one row is deleted, the handler stops before stock, profit or the
            ' cupom value is touched.
            If intRows <> 1 Then
                MsgBox("Item NÃO foi excluído!", MsgBoxStyle.Critical, "ERRO no banco de dados...")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox("Item NÃO foi excluído!" & vbNewLine & ex.Message, MsgBoxStyle.Critical, "ERRO no banco de dados...")
            Exit Sub
        Finally
            myConexaoF.Close()
        End Try
        '''''''''''''''' Consultar dados ITEM e Quantidades''''''''
        Dim strIdItem_Item As String
        Try
            myConexaoF.Open()
            strIdItem_Item = "SELECT LucroBruto, EstoqueAtual from Item WHERE IdItem = @IdItem"
            Dim Cmd_dSetItem As FbCommand = New FbCommand(strIdItem_Item, myConexaoF)
            Cmd_dSetItem.Parameters.Add("@IdItem", FbDbType.Integer).Value = intIdItem
            objAdaptadorF.SelectCommand = Cmd_dSetItem
            objAdaptadorF.Fill(dSetItem, "Item")
        Catch ex As Exception
            MsgBox("Erro ao acessar o Banco de dados." & "O sistema retornou: -btnExcluir-Cupom-Editar- " & vbNewLine & ex.Message, MsgBoxStyle.Critical, "ERRO...")
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Exit Sub
        Finally
            myConexaoF.Close()
        End Try
        ' For example, an item with profit 50 and stock 10, losing a movement with profit 8 and
        ' quantity 2, is written back with profit 42 and stock 12.
        Decimal.TryParse(dSetItem.Tables(0).Rows(0).Item(0).ToString, decLucroItem)
        Int32.TryParse(dSetItem.Tables(0).Rows(0).Item(1).ToString, intQuantSaida)
        'quantSaida=estoque antes da saida

        ' aqui remova o lucro da saida que sera eliminada
        decLucroItem -= decLucroMov
        ' esto antes de aumentarle la cantidad a stock, de la prÓx. instrucion
        intQuantSaida += intQuantMov
        ''''''''' ATUALIZAR ITEM
        Dim strUpdateItem As String
        strUpdateItem = "UPDATE Item SET LucroBruto=@LucroBruto, EstoqueAtual=@EstoqueAtual WHERE IdItem=@IdItem"
        Dim Cmd_UpdateItem As FbCommand = New FbCommand(strUpdateItem, myConexaoF)
        Cmd_UpdateItem.Parameters.Add("@LucroBruto", FbDbType.Decimal).Value = decLucroItem
        Cmd_UpdateItem.Parameters.Add("@EstoqueAtual", FbDbType.Integer).Value = intQuantSaida
        Cmd_UpdateItem.Parameters.Add("@IdItem", FbDbType.Integer).Value = intIdItem
        Try
            myConexaoF.Open()
            Dim intRowItens As Int32 = Cmd_UpdateItem.ExecuteNonQuery
            If intRowItens <> 1 Then

            End If
        Catch ex As Exception
            MsgBox("ERRO no banco de dados." & " O sistema retornou: -btnExcluir-Cupom-itemSaida- " & vbNewLine & ex.Message, MsgBoxStyle.Critical, "ERRO...")
        Finally
            myConexaoF.Close()
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
        '''''' Actualizar Cupom
        Dim strUpdateSaida As String
        ' The cupom value is lowered relative to the stored value, by the gross movement value.
        ' The discount is left as it was. Once no line remains, the cupom value is stored as zero.
        strUpdateSaida = "UPDATE Cupom SET ValorCupom = CASE WHEN EXISTS (SELECT 1 FROM Movimento WHERE QuantS>0 AND IdOrigem=3 AND OrigemNum=@OrigemNum) THEN ValorCupom - @ValorMovimento ELSE 0 END WHERE IdCupom=@IdCupom"

        Dim CmdUpdateCupom As FbCommand = New FbCommand(strUpdateSaida, myConexaoF)

        ' Both parameters carry intIdCupom: @OrigemNum finds this cupom's remaining lines and
        ' @IdCupom picks the Cupom row. Because the movement is already deleted, the EXISTS test
        ' only sees the lines that are left.
        CmdUpdateCupom.Parameters.Add("@OrigemNum", FbDbType.Integer).Value = intIdCupom
        CmdUpdateCupom.Parameters.Add("@ValorMovimento", FbDbType.Decimal).Value = decSaidaValor
        CmdUpdateCupom.Parameters.Add("@IdCupom", FbDbType.Integer).Value = intIdCupom

        Try
            myConexaoF.Open()
            Dim intin As Int32 = CmdUpdateCupom.ExecuteNonQuery
            If intin <> 1 Then
            End If
        Catch ex As Exception
            MsgBox("ERRO no banco de dados." & " O sistema retornou: -btnExcluir-updateCupom- " & vbNewLine & ex.Message, MsgBoxStyle.Critical, "ERRO...")
        Finally
            myConexaoF.Close()
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
        ''''''''''''''''''''''''''''' ATUAILIZAR CUPOM ---- FIN
        Preencher_dSet_CupomUI_AbrirCupom()

        ' The reload replaces the dataset's tables, so the grid has to be bound again to the new
        ' table 0 before it is reformatted.
        dgvCupom.DataSource = dSet_CupomUI.Tables(0)
        ConfigurarGridCupom()

        Dim decSubTotal, decDesconto, decTotalCupom As Decimal
        decSubTotal = 0.0
        decDesconto = 0.0
        decTotalCupom = 0.0
        ' The labels are adjusted from their displayed text rather than recomputed. Subtotal 100
        ' and total 90, with a 30 line deleted, become 70 and 60. A subtotal of exactly 0 shows
        ' the total as 0,00, matching the zero the database update stores.
        Decimal.TryParse(lblSubTotal.Text, decSubTotal)
        Decimal.TryParse(txtValorDesconto.Text, decDesconto)
        Decimal.TryParse(lblTotalCupom.Text, decTotalCupom)
        decSubTotal -= decSaidaValor
        lblSubTotal.Text = Format(decSubTotal, "###,###,##0.00")
        If decSubTotal = 0 Then
            lblTotalCupom.Text = "0,00"

        Else
            decTotalCupom -= decSaidaValor
            lblTotalCupom.Text = Format(decTotalCupom, "###,###,##0.00")
        End If
        ' Clears the edit area the same way LimparTxts does, with save turned off after the text
        ' resets for the same TextChanged reason.
        dgvCupom.ClearSelection()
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
        MsgBox("Movimento de saída EXCLUÍDO!", MsgBoxStyle.Information, "Exclusão OK...")

    End Sub

    ''' <summary>
    ''' Carries no Handles clause. It first writes Cupom.ValorCupom from the current lblTotalCupom
    ''' text, then reads, deletes and adjusts stock and profit as the current delete does. It
    ''' subtracts profit only when the item's profit is non-zero, adds quantity only when the
    ''' movement's quantity is non-zero, and does not reload the grid.
    ''' </summary>
    Private Sub btnExcluir_Click_OLD_12jun20(sender As System.Object, e As System.EventArgs)
        ''''' ATUALIZAR CUPOM
        Dim strUpdateCupom As String
        strUpdateCupom = "UPDATE Cupom SET  ValorCupom=@ValorCupom WHERE IdCupom=@IdCupom"

        Dim CmdUpdateCupom As FbCommand = New FbCommand(strUpdateCupom, myConexaoF)
        CmdUpdateCupom.Parameters.Add("@ValorCupom", FbDbType.Double).Value = Convert.ToDouble(lblTotalCupom.Text)
        CmdUpdateCupom.Parameters.Add("@IdCupom", FbDbType.Numeric).Value = intIdCupom

        Try
            myConexaoF.Open()
            Dim intRowItens As Int32 = CmdUpdateCupom.ExecuteNonQuery

        Catch ex As Exception
            MsgBox("Erro ao atualizar Cupom." & vbNewLine & "O sistema retornou: " & ex.Message, MsgBoxStyle.Information, "Erro...")
            Exit Sub

        Finally
            myConexaoF.Close()
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
        ''''' ATUALIZAR ESTOQUE E LUCRO BRUTO
        'declaro as variáveis
        Dim intIdItem, intQuantSaida As Int32
        Dim decLucroItem, decLucroMov As Decimal
        Dim intQuantMov As Int32

        intQuantMov = 0
        decLucroMov = 0.0
        intQuantSaida = 0
        decLucroItem = 0.0
        Dim dSet_itemSaida As New DataSet
        Dim dSetItem As New DataSet

        Dim strIdItemSaida As String
        Dim intContitemSaida As Int32
        Try
            myConexaoF.Open()
            strIdItemSaida = "SELECT IdItem, QuantS, LucroBruto from Movimento WHERE IdMov = @IdMov"
            Dim Cmd_dSetItemSaida As FbCommand = New FbCommand(strIdItemSaida, myConexaoF)
            Cmd_dSetItemSaida.Parameters.Add("@IdMov", FbDbType.Integer).Value = intIdMovSelecionado_Editar
            objAdaptadorF.SelectCommand = Cmd_dSetItemSaida
            objAdaptadorF.Fill(dSet_itemSaida, "ItemLucro")
            intContitemSaida = dSet_itemSaida.Tables(0).Rows.Count
        Catch ex As Exception
            MsgBox("Erro ao acessar o Banco de dados." & "O sistema retornou: -btExcluir-Cupom-Editar- " & vbNewLine & ex.Message, MsgBoxStyle.Critical, "ERRO...")
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Exit Sub
        Finally
            myConexaoF.Close()
        End Try
        ''Si da error en la comparticion antes del decimal.try
        Int32.TryParse(dSet_itemSaida.Tables(0).Rows(0).Item(0).ToString, intIdItem)
        Int32.TryParse(dSet_itemSaida.Tables(0).Rows(0).Item(1).ToString, intQuantMov)
        Decimal.TryParse(dSet_itemSaida.Tables(0).Rows(0).Item(2).ToString, decLucroMov)
        'Si el parametro de una funcion es una variable no se puede
        'uitilizar para pasar el mismo tipo de una variable q no sea ....
        'En el cual caso es un STRING
        ''''''''''''' BORRAR MOVIMENTO DE SAÍDA
        Dim strLog As String
        strLog = "Delete   FROM Movimento WHERE IdMov=@IdMov"
        Dim CmdDelMov As FbCommand = New FbCommand(strLog, myConexaoF)
        CmdDelMov.Parameters.Add("@IdMov", FbDbType.Integer).Value = intIdMovSelecionado_Editar
        Try
            myConexaoF.Open()
            Dim intRows As Integer = CmdDelMov.ExecuteNonQuery
            If intRows <> 1 Then
                MsgBox("Item NÃO foi excluído!", MsgBoxStyle.Critical, "ERRO no banco de dados...")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox("Item NÃO foi excluído!" & vbNewLine & ex.Message, MsgBoxStyle.Critical, "ERRO no banco de dados...")
            Exit Sub
        Finally
            myConexaoF.Close()
        End Try
        '''''''''''''''' Consultar dados ITEM e Quantidades''''''''
        Dim strIdItem_Item As String
        Try
            myConexaoF.Open()
            strIdItem_Item = "SELECT LucroBruto, EstoqueAtual from Item WHERE IdItem = @IdItem"
            Dim Cmd_dSetItem As FbCommand = New FbCommand(strIdItem_Item, myConexaoF)
            Cmd_dSetItem.Parameters.Add("@IdItem", FbDbType.Integer).Value = intIdItem
            objAdaptadorF.SelectCommand = Cmd_dSetItem
            objAdaptadorF.Fill(dSetItem, "Item")

        Catch ex As Exception
            MsgBox("Erro ao acessar o Banco de dados." & "O sistema retornou: -btnExcluir-Cupom-Editar- " & vbNewLine & ex.Message, MsgBoxStyle.Critical, "ERRO...")
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Exit Sub
        Finally
            myConexaoF.Close()
        End Try
        Decimal.TryParse(dSetItem.Tables(0).Rows(0).Item(0).ToString, decLucroItem)
        Int32.TryParse(dSetItem.Tables(0).Rows(0).Item(1).ToString, intQuantSaida)
        ' Example: item profit 50 and movement profit 8 give 42, but an item profit of 0 stays 0.
        If decLucroItem = 0.0 Then
        Else
            ' aqui remova o lucro da saida que sera eliminada
            decLucroItem -= decLucroMov
        End If
        ' Example: stock 10 and movement quantity 2 give 12; a quantity of 0 leaves the stock as
        ' read.
        If intQuantMov = 0 Then
        Else
            'quantSaida=estoque antes da saida
            intQuantSaida += intQuantMov
        End If
        ' esto antes de aumentarle la cantidad a stock, de la prÓx. instrucion
        ''''''''' ATUALIZAR ITEM
        Dim strUpdateItem As String
        strUpdateItem = "UPDATE Item SET LucroBruto=@LucroBruto, EstoqueAtual=@EstoqueAtual WHERE IdItem=@IdItem"
        Dim Cmd_UpdateItem As FbCommand = New FbCommand(strUpdateItem, myConexaoF)
        Cmd_UpdateItem.Parameters.Add("@LucroBruto", FbDbType.Decimal).Value = decLucroItem
        Cmd_UpdateItem.Parameters.Add("@EstoqueAtual", FbDbType.Integer).Value = intQuantSaida
        Cmd_UpdateItem.Parameters.Add("@IdItem", FbDbType.Integer).Value = intIdItem
        Try
            myConexaoF.Open()
            Dim intRowItens As Int32 = Cmd_UpdateItem.ExecuteNonQuery
            If intRowItens <> 1 Then

            End If
        Catch ex As Exception
            MsgBox("ERRO no banco de dados." & " O sistema retornou: -btnExcluir-Cupom-itemSaida- " & vbNewLine & ex.Message, MsgBoxStyle.Critical, "ERRO...")
        Finally
            myConexaoF.Close()
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
        MsgBox("Movimento de saída EXCLUÍDO!", MsgBoxStyle.Information, "Exclusão OK...")
    End Sub

    ''' <summary>
    ''' Closing raises FormClosing, which disposes the form.
    ''' </summary>
    Private Sub tstSair_Click(sender As System.Object, e As System.EventArgs) Handles tstSair.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Rewrites the selected movement from the typed quantity and total. It restores stock and
    ''' profit from the stored movement, applies the new values to Item, updates the Movimento row,
    ''' then recomputes the cupom total from the reloaded lines and stores it.
    ''' </summary>
    Private Sub btnSalvar_Click(sender As System.Object, e As System.EventArgs) Handles btnSalvar.Click
        If dgvCupom.Rows.Count <= 0 Then Exit Sub
        If dgvCupom.SelectedRows.Count <= 0 Then Exit Sub
        Dim iChoice As MsgBoxResult
        iChoice = MsgBox("O movimento selecionado será ALTERADO." & vbNewLine & _
                        "Confirmar...??", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Alterar movimento...")
        If iChoice = MsgBoxResult.No Then Exit Sub
        Dim intQuantMov As Integer = 0
        Dim decLucroMov, decLucroNovo As Decimal
        decLucroMov = 0.0
        decLucroNovo = 0.0
        Dim db_ItemVU As Double = 0.0
        ' A total that is zero or fails to parse stops the save and returns focus to the unit
        ' value box.
        Double.TryParse(txtValorTotal.Text, db_ItemVU)
        If db_ItemVU = 0.0 Then
            MsgBox("Total do movimento inválido. Corrija a quantidade ou o valor unitário.", MsgBoxStyle.Information, "Erro...")
            txtValorUnitario.Focus()
            Exit Sub
        End If
        Dim intIdItem, intQuantSaida, intQuantDigitada As Int32
        Dim decLucroItem, decSaidaValor, decTotalMovNovoValor As Decimal

        decLucroItem = 0.0
        decSaidaValor = 0.0
        intQuantDigitada = 0
        intQuantSaida = 0
        Dim dSet_itemSaida As New DataSet
        Dim dSetItem As New DataSet
        If dSet_itemSaida.Tables.Count > 0 Then dSet_itemSaida.Tables.Clear()
        Dim strIdItemSaida As String

        Try
            myConexaoF.Open()
            strIdItemSaida = "SELECT IdItem, QuantS, ValorMov, LucroBruto from Movimento WHERE IdMov = @IdMov"
            Dim Cmd_dSetItemSaida As FbCommand = New FbCommand(strIdItemSaida, myConexaoF)
            Cmd_dSetItemSaida.Parameters.Add("@IdMov", FbDbType.Integer).Value = intIdMovSelecionado_Editar
            objAdaptadorF.SelectCommand = Cmd_dSetItemSaida
            objAdaptadorF.Fill(dSet_itemSaida, "ItemLucro")

        Catch ex As Exception
            MsgBox("Erro ao acessar o Banco de dados." & "O sistema retornou: -btnSalvar-Cupom-Editar- " & vbNewLine & ex.Message, MsgBoxStyle.Critical, "ERRO...")
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Exit Sub
        Finally
            myConexaoF.Close()
        End Try
        ''Si da error en la comparticion antes del decimal.try
        Int32.TryParse(dSet_itemSaida.Tables(0).Rows(0).Item(0).ToString, intIdItem)
        Int32.TryParse(dSet_itemSaida.Tables(0).Rows(0).Item(1).ToString, intQuantMov)
        Decimal.TryParse(dSet_itemSaida.Tables(0).Rows(0).Item(2).ToString, decSaidaValor)
        Decimal.TryParse(dSet_itemSaida.Tables(0).Rows(0).Item(3).ToString, decLucroMov)
        'Si el parametro de una funcion es una variable no se puede
        'uitilizar para pasar el mismo tipo de una variable q no sea ....
        'En el cual caso es un STRING

        ''''''''''''''' extraer valor de la cantidad digitada para la cantidad vendida
        Int32.TryParse(txtQuantidade.Text, intQuantDigitada)
        ' The typed total is used as entered, not recomputed here; txtValorUnitario_TextChanged
        ' has already set it to unit value × quantity.
        Decimal.TryParse(txtValorTotal.Text, decTotalMovNovoValor)
        '''''''''''''''' LUCRO NO MOVIMENTO 1 SAÍDA DE ESTOQUE ''''''''''
        ' Consultar dados ITEM e quantidades
        'El estoque sale durante la venta
        Dim strIdItem_Item As String
        Try
            myConexaoF.Open()
            strIdItem_Item = "SELECT LucroBruto, EstoqueAtual from Item WHERE IdItem = @IdItem"
            Dim Cmd_dSetItem As FbCommand = New FbCommand(strIdItem_Item, myConexaoF)
            Cmd_dSetItem.Parameters.Add("@IdItem", FbDbType.Integer).Value = intIdItem
            objAdaptadorF.SelectCommand = Cmd_dSetItem
            objAdaptadorF.Fill(dSetItem, "Item")

        Catch ex As Exception
            MsgBox("Erro ao acessar o Banco de dados." & "O sistema retornou: -btnExcluir-Cupom-Editar- " & vbNewLine & ex.Message, MsgBoxStyle.Critical, "ERRO...")
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Exit Sub
        Finally
            myConexaoF.Close()
        End Try
        Decimal.TryParse(dSetItem.Tables(0).Rows(0).Item(0).ToString, decLucroItem)
        Int32.TryParse(dSetItem.Tables(0).Rows(0).Item(1).ToString, intQuantSaida)
        'quantSaida=estoque antes da saida
        Dim decLucroNovoValor As Decimal = 0.0
        ' New stock is stock plus the old quantity minus the typed quantity. Stock 10, old
        ' quantity 2 and new quantity 5 give 7.
        intQuantSaida = intQuantSaida + intQuantMov - intQuantDigitada
        ' Per-unit cost of the old movement is its value minus its profit, divided by its
        ' quantity. Value 40, profit 10 and quantity 2 give 15.
        decLucroNovoValor = (decSaidaValor / intQuantMov) - (decLucroMov / intQuantMov)
        Dim dec_vu As Decimal = 0.0
        ' New unit price is the typed total over the typed quantity, for example 100 / 5 = 20.
        dec_vu = decTotalMovNovoValor / intQuantDigitada
        ' New movement profit is the margin per unit times the quantity, (20 − 15) × 5 = 25. The
        ' item's profit then drops the old 10 and adds this 25.
        decLucroNovo = (dec_vu - decLucroNovoValor) * intQuantDigitada
        'El nuevo lucro=lucro total anterior+ nuevo lucro
        decLucroItem = (decLucroItem - decLucroMov) + (decLucroNovo)
        ''''''''' ACTUALIZAR ITEM'''''''''''''''''''
        Dim strUpdateItem As String
        strUpdateItem = "UPDATE Item SET LucroBruto=@LucroBruto, EstoqueAtual=@EstoqueAtual WHERE IdItem=@IdItem"
        Dim Cmd_UpdateItem As FbCommand = New FbCommand(strUpdateItem, myConexaoF)
        Cmd_UpdateItem.Parameters.Add("@LucroBruto", FbDbType.Decimal).Value = decLucroItem
        Cmd_UpdateItem.Parameters.Add("@EstoqueAtual", FbDbType.Integer).Value = intQuantSaida
        Cmd_UpdateItem.Parameters.Add("@IdItem", FbDbType.Integer).Value = intIdItem
        Try
            myConexaoF.Open()
            Dim intRowItens As Int32 = Cmd_UpdateItem.ExecuteNonQuery
            If intRowItens <> 1 Then
            End If
        Catch ex As Exception
            MsgBox("ERRO no banco de dados." & " O sistema retornou: -btnAlterar-Cupom-UpdateItem- " & vbNewLine & ex.Message, MsgBoxStyle.Critical, "ERRO...")
        Finally
            myConexaoF.Close()
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
        ''''''''''''''''''''''' actualizar movimento'''''''''''''''''''
        Dim strUpdateMovim As String
        ' The movement keeps the new quantity, total and profit, plus EstoqueA, the item's stock
        ' after this change (7 in the example above).
        strUpdateMovim = "UPDATE Movimento SET QuantS = @QuantS, ValorMov = @ValorMov, LucroBruto=@LucroBruto, EstoqueA=@EstoqueA WHERE IdMov=@IdMov"
        Dim Cmd_UpdateMov As FbCommand = New FbCommand(strUpdateMovim, myConexaoF)
        Cmd_UpdateMov.Parameters.Add("@QuantS", FbDbType.Integer).Value = intQuantDigitada
        Cmd_UpdateMov.Parameters.Add("@ValorMov", FbDbType.Decimal).Value = decTotalMovNovoValor
        Cmd_UpdateMov.Parameters.Add("@LucroBruto", FbDbType.Decimal).Value = decLucroNovo
        Cmd_UpdateMov.Parameters.Add("@EstoqueA", FbDbType.Integer).Value = intQuantSaida
        Cmd_UpdateMov.Parameters.Add("@IdMov", FbDbType.Integer).Value = intIdMovSelecionado_Editar
        Try
            myConexaoF.Open()
            Dim intRowItens As Int32 = Cmd_UpdateMov.ExecuteNonQuery
            If intRowItens <> 1 Then
            End If
        Catch ex As Exception
            MsgBox("ERRO no banco de dados." & " O sistema retornou: -btnAlterar-Cupom-UpdateMov- " & vbNewLine & ex.Message, MsgBoxStyle.Critical, "ERRO...")
        Finally
            myConexaoF.Close()
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try

        Preencher_dSet_CupomUI_AbrirCupom()
        '''''''''''''' Actualizar grid
        If dgvCupom.CurrentRow IsNot Nothing Then
            Dim intIndexSelcted As Int32 = dgvCupom.CurrentRow.Index
            dgvCupom.Rows(intIndexSelcted).Cells(3).Value = dec_vu
            dgvCupom.Rows(intIndexSelcted).Cells(4).Value = intQuantDigitada
            dgvCupom.Rows(intIndexSelcted).Cells(5).Value = decTotalMovNovoValor
        End If

        ''''''''''''''''''''''''''' atualizar cupom
        Dim decSubTotal, decDesconto, decTotalCupom As Decimal
        decSubTotal = 0.0
        ' The subtotal is summed from the freshly reloaded ValorMov column, so it already includes
        ' the saved movement. With no rows the sum is DBNull and the subtotal label is blanked.
        Dim obj As Object = dSet_CupomUI.Tables(0).Compute("Sum(ValorMov)", "")
        If obj Is Convert.DBNull Then
            lblSubTotal.Text = ""
        Else
            decSubTotal = Convert.ToDecimal(obj)
            lblSubTotal.Text = Format(decSubTotal, "###,###,##0.00")
        End If
        decDesconto = 0.0
        Decimal.TryParse(txtValorDesconto.Text, decDesconto)
        decTotalCupom = 0.0
        ' The total is the subtotal minus the discount text. Lines of 100 and 50 with a discount
        ' of 15 give 135. A subtotal of 0 or less blanks the label and stores 0 as ValorCupom.
        If decSubTotal > 0.0 Then
            decTotalCupom = decSubTotal - decDesconto
            lblTotalCupom.Text = Format(decTotalCupom, "###,###,##0.00")
        Else
            ' Si total de saidas=0 asi el total del cupom=0
            lblTotalCupom.Text = ""
        End If
        Dim strUpdateCupom As String
        strUpdateCupom = "UPDATE Cupom SET ValorCupom = @ValorCupom WHERE IdCupom=@IdCupom"
        Dim CmdUpdateCupom As FbCommand = New FbCommand(strUpdateCupom, myConexaoF)

        CmdUpdateCupom.Parameters.Add("@ValorCupom", FbDbType.Decimal).Value = decTotalCupom
        CmdUpdateCupom.Parameters.Add("@IdCupom", FbDbType.Integer).Value = intIdCupom
        Try
            myConexaoF.Open()
            Dim intin As Int32 = CmdUpdateCupom.ExecuteNonQuery
            If intin <> 1 Then
            End If
        Catch ex As Exception
            MsgBox("ERRO no banco de dados." & " O sistema retornou: -btnAlterar-Editar-updateCupom- " & vbNewLine & ex.Message, MsgBoxStyle.Critical, "ERRO...")
        Finally
            myConexaoF.Close()
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
        ' After a save, the button stays off until the quantity or unit value changes again.
        btnSalvar.Enabled = False

        MsgBox("Movimento de SAÍDA foi ALTERADO!", MsgBoxStyle.Information, "Alteração OK...")
    End Sub
End Class

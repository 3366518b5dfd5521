' Opens an existing coupon entry from a Firebird database, shows its movement lines in a grid, and
' lets the user change the quantity or unit price of one line or delete it. On load, the selected
' coupon id is copied into ModuloECU.intIdCupomEntrada. The header text is then built, the shared
' data set ModuloECU.dSet_CupomUI is filled, and the grid is bound and formatted. Selecting a row
' stores its IdMov and copies its values into the entry boxes; btnSalvar and btnExcluir then use
' that IdMov to update Item, Movimento and CupomEntrada one command at a time and reload the grid.
' Every database step opens and closes the shared ModuloECU.myConexaoF and reuses
' ModuloECU.objAdaptadorF, so the connection must be closed whenever one of these methods starts.
' Option Compare Text makes string comparisons such as the payment-method tests case-insensitive.
Option Compare Text

Public Class frmCupomEeditar
    ''' <summary>
    ''' When True, the SelectionChanged handlers return at once, so rebinding the grid does not push
    ''' row values into the entry boxes.
    ''' </summary>
    Private formLoading As Boolean
    Private intIdMovSelecionado_Editar As Integer
    Private intIndexItem As Integer

    Private Sub frmCupomEditar_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Disposes the form and its controls as it closes, so a disposed instance cannot be shown
        ' again.
        Dispose()
    End Sub

    Private Sub frmCupomEeditar_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        ' Places the form 30 pixels below and to the right of frm_Main2's top-left corner.
        Me.Top = frm_Main2.Top + 30
        Me.Left = frm_Main2.Left + 30
        ' A coupon is loaded only when the selected id is positive; otherwise the form keeps its
        ' designer state and the grid stays unbound.
        If ModuloECU.intIdCupomSelecionado > 0 Then
            AbrirCupomSelecionado()
            ModuloECU.notTotalizarCupom = False
        Else

        End If

    End Sub

    Private Sub AbrirCupomSelecionado()
        ' The selected id must be copied before anything else, because the header text, the fill
        ' query and the later updates all read intIdCupomEntrada rather than
        ' intIdCupomSelecionado.
        ModuloECU.intIdCupomEntrada = ModuloECU.intIdCupomSelecionado
        Preencher_DadosIniciais_Txt()
        ' If the database read fails, the header is already written but the payment fields, the
        ' total and the grid are left untouched.
        If Preencher_dSet_CupomUI_AbrirCupom() = False Then Exit Sub
        txtParcela.Text = ModuloECU.intParcela.ToString()
        txtCliente.Text = ModuloECU.strClienteCupom
        ' The value is trimmed so padded database text still matches; because of Option Compare
        ' Text, "dinheiro " also selects rbDinheiro.
        Dim strForma As String = Trim(ModuloECU.strFormaPagamento)

        If strForma = "Dinheiro" Then
            Me.rbDinheiro.Checked = True
        ElseIf strForma = "Cartão de Débito" Then
            Me.rbDebito.Checked = True
        ElseIf strForma = "Cartão de Crédito" Then
            Me.rbCredito.Checked = True
        ElseIf strForma = "Promissória" Then
            Me.rbPromissoria.Checked = True
        Else
            ' Any other value, including an empty one, selects rbOutra and shows the untrimmed
            ' stored text in txtOutra.
            Me.rbOutra.Checked = True
            txtOutra.Text = ModuloECU.strFormaPagamento
        End If

        ' With no movement rows the method stops here, so the total label, the button states and
        ' the grid binding are skipped.
        If ModuloECU.dSet_CupomUI.Tables.Count <= 0 Then Exit Sub
        If ModuloECU.dSet_CupomUI.Tables(0).Rows.Count <= 0 Then Exit Sub
        Dim totalCupom As Decimal = 0
        ' The total is taken from column 1 of ModuloECU.dSetTotais only when its first table has
        ' exactly one row; any other row count leaves the label as it was. Only a data set with no
        ' tables sets "0,00".
        If ModuloECU.dSetTotais.Tables.Count > 0 Then
            If ModuloECU.dSetTotais.Tables(0).Rows.Count = 1 Then
                ' If parsing fails, totalCupom stays 0. The format adds group separators from the
                ' current culture, so 1234.5 shows as "1.234,50" under pt-BR.
                Decimal.TryParse(ModuloECU.dSetTotais.Tables(0).Rows(0)(1).ToString(), totalCupom)
                lblTotalCupom.Text = Format(totalCupom, "###,###,##0.00")
            ElseIf ModuloECU.dSetTotais.Tables(0).Rows.Count = 3 Then
            End If
        Else
            lblTotalCupom.Text = "0,00"
        End If


        ' After opening, editing and delete stay disabled until a row is selected; only printing
        ' and configuration are available.
        pnlCupom.Enabled = True
        tstCancelar.Enabled = False
        tstFinalizar.Enabled = False
        tstImprimir.Enabled = True
        tstConfigurar.Enabled = True
        btnExcluir.Enabled = False
        btnSalvar.Enabled = False

        ' The grid is bound to the freshly filled table first, because ConfigurarGridCupom
        ' addresses the columns by position.
        dgvCupom.DataSource = ModuloECU.dSet_CupomUI.Tables(0)
        ConfigurarGridCupom()
    End Sub

    Private Sub Preencher_DadosIniciais_Txt()
        ' The header is the company name, the CNPJ and a blank line, followed by the coupon-number
        ' line.
        txtCupom.Text = (ModuloECU.strNomeEmpresa & vbCrLf & ModuloECU.strCnpjEmpresa & vbCrLf & vbCrLf)
        Dim strCupom As String = "No.Cupom: " & ModuloECU.intIdCupomEntrada.ToString
        txtCupom.Text += strCupom
        ' The padding makes the label plus spaces 26 characters wide, so the date starts at the
        ' same column; for "No.Cupom: 125" (13 characters) it adds 13 spaces.
        txtCupom.Text += Space(36 - strCupom.Length - 10)
        ' A Date compared with Nothing tests for its default value. When no date was passed in,
        ' the current time is shown and stored in dteDiaCupom; otherwise dteTemp is used for both.
        If ModuloECU.dteTemp = Nothing Then 'Dependendo de onde se origina abrir o cupom cadastro ou consulta
            txtCupom.Text += Format(Now(), "dd/MM/yyyy H:mm:ss")
            ModuloECU.dteDiaCupom = Now
        Else
            txtCupom.Text += Format(ModuloECU.dteTemp, "dd/MM/yyyy H:mm:ss")
            ModuloECU.dteDiaCupom = ModuloECU.dteTemp
        End If
    End Sub

    ''' <summary>
    ''' Clears the shared data set and adds an empty "tableCupom" whose six columns match the first
    ''' six columns of the fill query, in the same order.
    ''' </summary>
    Private Sub Iniciar_dSetCupomUI()
        If ModuloECU.dSet_CupomUI.Tables.Count > 0 Then ModuloECU.dSet_CupomUI.Tables.Clear()
        Dim tabelaCupom As DataTable = New DataTable("tableCupom")

        '#Columnas
        Dim colIdItem As DataColumn = tabelaCupom.Columns.Add("IdItem", System.Type.GetType("System.Int32"))
        Dim colCodItem As DataColumn = tabelaCupom.Columns.Add("CodItem", System.Type.GetType("System.String"))
        Dim colNomeItem As DataColumn = tabelaCupom.Columns.Add("NomeItem", System.Type.GetType("System.String"))
        Dim colVUitem As DataColumn = tabelaCupom.Columns.Add("VUitem", System.Type.GetType("System.Double"))
        Dim colQuantE As DataColumn = tabelaCupom.Columns.Add("QuantE", System.Type.GetType("System.Int32"))
        Dim colValorMov As DataColumn = tabelaCupom.Columns.Add("ValorMov", System.Type.GetType("System.Double"))
        ModuloECU.dSet_CupomUI.Tables.Add(tabelaCupom)
    End Sub

    Private Sub ConfigurarGridCupom()
        ' With no rows the method returns before any header, width or sort setting, so an empty
        ' coupon keeps the default grid layout.
        If dgvCupom.Rows.Count <= 0 Then Exit Sub
        'Declarar Variables
        Dim iCantRef As Integer = dgvCupom.Rows.Count 'as filas del grid 
        If iCantRef > 0 Then 'se tem item SELECIONADO
            ' Removes the highlight that binding puts on the first row, so no line looks selected
            ' after opening.
            dgvCupom.ClearSelection() 'Para não ficar selecionado (Azul)
        End If


        With dgvCupom
            .RowHeadersVisible = False
        End With
        ' Column positions follow the SELECT order: 0 IdItem, 1 CodItem, 2 NomeItem, 3 VUitem, 4
        ' QuantE, 5 ValorMov, 6 IdMov. Changing that query order breaks these indexes and the ones
        ' in the selection handler.
        dgvCupom.Columns(0).Visible = False 'IdItem
        dgvCupom.Columns(6).Visible = False 'IdMov

        Dim columnaCod As DataGridViewColumn = dgvCupom.Columns(1)
        columnaCod.HeaderText = "CÓDIGO"
        ' The widths add up to 98% of the grid width; with a 600-pixel grid the columns get 138,
        ' 192, 90, 54 and 114 pixels, leaving 12 pixels spare.
        columnaCod.Width = Convert.ToInt32(0.23 * dgvCupom.Width)
        columnaCod.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        columnaCod.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        columnaCod = Nothing

        Dim columnaNome As DataGridViewColumn = dgvCupom.Columns(2)
        columnaNome.HeaderText = "NOME DO ITEM"
        columnaNome.Width = Convert.ToInt32(0.32 * dgvCupom.Width)
        columnaNome.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        columnaNome.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        columnaNome = Nothing

        Dim columnaVUnitario As DataGridViewColumn = dgvCupom.Columns(3)
        columnaVUnitario.HeaderText = "($)UNIDADE "
        columnaVUnitario.Width = Convert.ToInt32(0.15 * dgvCupom.Width)
        ' The format applies only to numeric cell values and uses the current culture's
        ' separators.
        columnaVUnitario.DefaultCellStyle.Format = "###,###,##0.00"
        columnaVUnitario.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        columnaVUnitario.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        columnaVUnitario = Nothing

        Dim columnaQuant As DataGridViewColumn = dgvCupom.Columns(4)
        columnaQuant.HeaderText = "QUANTIDADE"
        columnaQuant.Width = Convert.ToInt32(0.09 * dgvCupom.Width)
        columnaQuant.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        columnaQuant.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        columnaQuant = Nothing

        Dim columnaValorMov As DataGridViewColumn = dgvCupom.Columns(5)
        columnaValorMov.HeaderText = "VALOR TOTAL"
        columnaValorMov.Width = Convert.ToInt32(0.19 * dgvCupom.Width)
        columnaValorMov.DefaultCellStyle.Format = "###,###,##0.00"
        columnaValorMov.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        columnaValorMov.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        columnaValorMov = Nothing

        'Para no permitir ordenacion del Grid por el usuario
        With dgvCupom
            ' Sorting is turned off so grid rows stay in the order of the data table, which the
            ' code that maps CurrentRow.Index onto row data depends on.
            For X As Integer = 0 To .Columns.Count - 1
                .Columns(X).SortMode = DataGridViewColumnSortMode.NotSortable
            Next
        End With
    End Sub

    ''' <summary>
    ''' Replaces every table in the shared data set with the coupon's movement lines. Returns True
    ''' on success, or False after showing the error message.
    ''' </summary>
    Public Function Preencher_dSet_CupomUI_AbrirCupom() As Boolean
        'Preencher o DSet com as linhas de movimento do Cupom aberto 
        If ModuloECU.dSet_CupomUI.Tables.Count > 0 Then ModuloECU.dSet_CupomUI.Tables.Clear()

        Dim strsql As String = String.Empty
        Try
            ModuloECU.myConexaoF.Open()
            ' The unit value is derived in SQL as ValorMov/QuantE. The QuantE>0 filter keeps that
            ' division away from zero and keeps zero-quantity lines out of the grid; only rows
            ' with IdOrigem 3 and a matching OrigemNum are read.
            strsql = "SELECT mov.IdItem,  it.CodItem, it.NomeItem, (mov.ValorMov/mov.QuantE) AS VUitem, mov.QuantE,  mov.ValorMov, mov.IdMov  FROM "
            strsql += " Movimento "               'movimento/Item
            strsql += "  AS mov INNER JOIN Item AS it ON mov.IdItem =it.IdItem WHERE mov.QuantE>0  AND mov.IdOrigem=3 AND mov.OrigemNum="
            strsql += "@OrigemNum"
            'FbCommand and FbDataAdapter to get data
            Dim FbComand As New FirebirdSql.Data.FirebirdClient.FbCommand(strsql, ModuloECU.myConexaoF)
            ' The coupon id comes from intIdCupomEntrada, so that field must be set before this
            ' function is called.
            FbComand.Parameters.Add("@OrigemNum", FirebirdSql.Data.FirebirdClient.FbDbType.Integer).Value = ModuloECU.intIdCupomEntrada
            ModuloECU.objAdaptadorF.SelectCommand = FbComand
            ' Filling without a table name creates the default table as Tables(0); the earlier
            ' Clear ensures Tables(0) holds this result and not data from a previous fill.
            ModuloECU.objAdaptadorF.Fill(ModuloECU.dSet_CupomUI)
            Return True

        Catch ex As Exception
            MsgBox("Erro no Banco de dados.O sistema retornou: -frmCupomEeditar-PreencherDset- " & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ERRO...")
            Cursor.Current = Cursors.Default
            Return False

        Finally
            ' The connection is closed on both the success path and the error path, so later
            ' methods can open it again.
            ModuloECU.myConexaoF.Close()
        End Try
    End Function

    Private Sub dgvCupom_SelectionChanged(sender As Object, e As System.EventArgs) Handles dgvCupom.SelectionChanged
        'Mostrar linha selecionada
        If formLoading Then Exit Sub
        ' With no current row, the stored IdMov drops to 0 and the entry boxes keep their last
        ' values.
        If dgvCupom.CurrentRow Is Nothing Then
            intIdMovSelecionado_Editar = 0
            Exit Sub
        End If

        Dim position As Integer = dgvCupom.CurrentRow.Index
        ' Cell 6 is the hidden IdMov column; it becomes the key for save and delete.
        intIdMovSelecionado_Editar = Convert.ToInt32(dgvCupom.Rows(position).Cells(6).Value) 'IdMOV

        txtCodItem.Text = Trim(dgvCupom.Rows(position).Cells(1).Value.ToString())
        txtNomeItem.Text = Trim(dgvCupom.Rows(position).Cells(2).Value.ToString())

        Dim decVU As Decimal = 0
        Dim totalCupom As Decimal = 0
        ' The unit value and the total are parsed from the cells with the current culture and
        ' redisplayed with two decimals.
        Decimal.TryParse(dgvCupom.Rows(position).Cells(3).Value.ToString, decVU)
        Decimal.TryParse(dgvCupom.Rows(position).Cells(5).Value.ToString, totalCupom)
        txtValorUnitario.Text = Format(decVU, "###,###,##0.00")
        txtValorTotal.Text = Format(totalCupom, "###,###,##0.00")
        txtQuantidade.Text = dgvCupom.Rows(position).Cells(4).Value.ToString
        ' The text assignments above fire txtValorUnitario_TextChanged, which recalculates
        ' txtValorTotal and enables btnSalvar. The lines below run afterwards, so btnSalvar ends
        ' up disabled until the user edits a value.
        txtQuantidade.Enabled = True
        txtValorUnitario.Enabled = True

        txtCodItem.Enabled = False
        tstCancelar.Enabled = True
        tstFinalizar.Enabled = True
        tstImprimir.Enabled = True
        tstConfigurar.Enabled = True
        btnExcluir.Enabled = True
        btnSalvar.Enabled = False

    End Sub
    ''' <summary>
    ''' Reads the current row from dSet_CupomUI.Tables(0) by position instead of from the grid
    ''' cells. Missing code and name values become empty text, and a missing quantity defaults to 1.
    ''' A missing or zero unit value triggers btnNovo's click and stops; a missing total clears the
    ''' selection, and a zero total stops before the buttons change.
    ''' </summary>
    Private Sub dgvCupom_SelectionChanged_OLD13jun20(sender As Object, e As System.EventArgs)
        'Mostrar linha selecionada
        If formLoading Then Exit Sub
        If dgvCupom.CurrentRow Is Nothing Then
            intIdMovSelecionado_Editar = 0
            Exit Sub
        End If

        Dim position As Integer = dgvCupom.CurrentRow.Index
        intIdMovSelecionado_Editar = Convert.ToInt32(dgvCupom.Rows(position).Cells(6).Value) 'IdMOV

        If ModuloECU.dSet_CupomUI.Tables.Count <= 0 Then Exit Sub
        If ModuloECU.dSet_CupomUI.Tables(0).Rows.Count <= 0 Then Exit Sub

        ' Each column is checked for both Nothing and DBNull before it is converted.
        If ModuloECU.dSet_CupomUI.Tables(0).Rows(position)(1) Is Nothing Or ModuloECU.dSet_CupomUI.Tables(0).Rows(position)(1) Is DBNull.Value Then
            txtCodItem.Text = ""
        Else
            txtCodItem.Text = ModuloECU.dSet_CupomUI.Tables(0).Rows(position)(1).ToString()
        End If

        If ModuloECU.dSet_CupomUI.Tables(0).Rows(position)(2) Is Nothing Or ModuloECU.dSet_CupomUI.Tables(0).Rows(position)(2) Is DBNull.Value Then
            txtNomeItem.Text = ""
        Else
            txtNomeItem.Text = ModuloECU.dSet_CupomUI.Tables(0).Rows(position)(2).ToString()
        End If
        Dim decVU As Decimal = 0

        If ModuloECU.dSet_CupomUI.Tables(0).Rows(position)(3) Is Nothing Or ModuloECU.dSet_CupomUI.Tables(0).Rows(position)(3) Is DBNull.Value Then
            MsgBox("Erro inesperado no DataSet.", MsgBoxStyle.Information, "Erro...")
            btnNovo.PerformClick()   'CLICK botao NOVO
            Exit Sub
        Else
            Decimal.TryParse(ModuloECU.dSet_CupomUI.Tables(0).Rows(position)(3).ToString, decVU)
        End If

        ' Zero also covers a unit value that failed to parse, since TryParse leaves decVU at 0.
        If decVU = 0 Then
            btnNovo.PerformClick()   'CLICK botao NOVO
            Exit Sub
        Else
            txtValorUnitario.Text = Format(decVU, "###,###,##0.00")
        End If

        Dim QuantE As Integer = 1
        If ModuloECU.dSet_CupomUI.Tables(0).Rows(position)(4) Is Nothing Or ModuloECU.dSet_CupomUI.Tables(0).Rows(position)(4) Is DBNull.Value Then
        Else
            QuantE = Convert.ToInt32(ModuloECU.dSet_CupomUI.Tables(0).Rows(position)(4))
        End If
        txtQuantidade.Text = QuantE.ToString()

        Dim decTotal As Decimal = 0
        If ModuloECU.dSet_CupomUI.Tables(0).Rows(position)(5) Is Nothing Or ModuloECU.dSet_CupomUI.Tables(0).Rows(position)(5) Is DBNull.Value Then
            dgvCupom.ClearSelection()
            Exit Sub
        Else
            Decimal.TryParse(ModuloECU.dSet_CupomUI.Tables(0).Rows(position)(5).ToString, decTotal)
        End If

        If decTotal = 0 Then
            Exit Sub
        Else
            txtValorTotal.Text = Format(decTotal, "###,###,##0.00")
        End If

        txtCodItem.Enabled = False
        tstCancelar.Enabled = True
        tstFinalizar.Enabled = True
        tstImprimir.Enabled = True
        tstConfigurar.Enabled = True
        btnExcluir.Enabled = True
        btnSalvar.Enabled = False

    End Sub

    Private Sub txtValorUnitario_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtValorUnitario.KeyPress
        Dim key As Char = e.KeyChar

        ' Enter moves to the quantity only when the typed price parses to a positive value; every
        ' other key passes through unfiltered.
        If key = Chr(13) Then
            Dim VUentry As Decimal = 0
            Decimal.TryParse(txtValorUnitario.Text, VUentry)
            If VUentry > 0 Then
                txtQuantidade.Focus()
                Exit Sub
            Else
                Exit Sub
            End If
        End If
    End Sub

    Private Sub txtQuantidade_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtQuantidade.KeyPress
        Dim key As Char = e.KeyChar

        If key = Chr(13) Then
            Dim QuantEntry As Integer = 0
            Integer.TryParse(txtQuantidade.Text, QuantEntry)
            ' Enter with a positive quantity moves focus to the price. Otherwise Enter falls
            ' through to the filter below, which lets it through because its code is below 32.
            If QuantEntry > 0 Then
                txtValorUnitario.Focus()
                Exit Sub
            End If
        End If
        ' Only digits and control characters such as Backspace are accepted, so a minus sign or
        ' decimal point cannot be typed into the quantity.
        e.Handled = Not (Char.IsDigit(e.KeyChar) Or Asc(e.KeyChar) < 32)
    End Sub

    ''' <summary>
    ''' Handles changes to both the price and the quantity. Integer.TryParse sets intQuant to 0 when
    ''' the text is empty or invalid, so the total becomes 0. Example: a price of 12,50 and a
    ''' quantity of 3 give 37,50 under pt-BR.
    ''' </summary>
    Private Sub txtValorUnitario_TextChanged(sender As Object, e As System.EventArgs) Handles txtValorUnitario.TextChanged, txtQuantidade.TextChanged
        Dim decVU As Decimal = 0
        Decimal.TryParse(txtValorUnitario.Text, decVU)
        Dim intQuant As Integer = 1
        Integer.TryParse(txtQuantidade.Text, intQuant)
        Dim valorTotal As Decimal = decVU * intQuant
        txtValorTotal.Text = Format(valorTotal, "###,##0.00")
        ' Writes the parsed quantity back, so "" becomes "0" and "007" becomes "7", then moves the
        ' caret to the end of the text.
        txtQuantidade.Text = intQuant.ToString()
        txtQuantidade.SelectionStart = txtQuantidade.MaxLength
        ' Any change, including one made by code, enables both save and delete.
        btnExcluir.Enabled = True
        btnSalvar.Enabled = True
    End Sub

    ''' <summary>
    ''' Resets the entry area to quantity 1 with empty price and code fields, and disables the
    ''' inputs and the save button.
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

    Private Sub btnExcluir_Click(sender As System.Object, e As System.EventArgs) Handles btnExcluir.Click
        'TotalCupom - ValorMov

        If dgvCupom.Rows.Count <= 0 Then Exit Sub
        If dgvCupom.SelectedRows.Count <= 0 Then Exit Sub
        Dim intItemEstoqueAtual As Integer = 0
        Dim intItemIdOrigem As Integer
        Dim decItemLucroBruto As Decimal = 0
        Dim intQuantLida As Integer

        'total  do MOVIMENTO - Preencher_DsetEntrada
        Dim decTotalMovimento As Decimal = 0
        Dim decLucroMovimento As Decimal = 0
        Dim decQuantidadeLida As Integer = 0

        Dim dSetItemLucro As New DataSet
        Dim dSetItem As New DataSet

        ' The default button is No, so pressing Enter cancels the deletion.
        Dim msgRes As MsgBoxResult = MsgBox("O movimento selecionado será EXCLUÍDO do cupom." & vbCrLf & "Confirmar exclusão??", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Excluir...")
        If msgRes = MsgBoxResult.No Then Exit Sub

        Dim commandStr As String 'FireBird
        Dim msgResult As Integer 'numero de FILAS comprometidas
        'excluir mov, alterar VU e total da RowSelected - UPDATE Cupom...
        Dim fbComand As FirebirdSql.Data.FirebirdClient.FbCommand

        '1- SELECIONAR LucroBruto e IdItem de MOVIM para restar o deste 
        'rowSelec para tornar a sumar depois do Update do EstoqueAtual
        If dSetItemLucro.Tables.Count > 0 Then dSetItemLucro.Tables.Clear()
        ' Re-reads the movement from the database by IdMov, so the quantity and value removed are
        ' the stored ones and not what the entry boxes show.
        Try
            ModuloECU.myConexaoF.Open()
            commandStr = "SELECT IdItem, QuantE, ValorMov, LucroBruto from Movimento WHERE IdMov = @IdMov"
            fbComand = New FirebirdSql.Data.FirebirdClient.FbCommand(commandStr, ModuloECU.myConexaoF)
            fbComand.Parameters.Add("@IdMov", FirebirdSql.Data.FirebirdClient.FbDbType.Integer).Value = intIdMovSelecionado_Editar
            ModuloECU.objAdaptadorF.SelectCommand = fbComand
            ModuloECU.objAdaptadorF.Fill(dSetItemLucro, "ItemLucro")
            intQuantLida = dSetItemLucro.Tables(0).Rows.Count
        Catch ex As Exception
            MsgBox("Erro ao acessar o Banco de dados.O sistema retornou: -btExcluir-Cupom-Editar- " _
                   & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ERRO...")
            Cursor.Current = Cursors.Default
            Exit Sub
        Finally
            ModuloECU.myConexaoF.Close()
        End Try

        ' Obter total da movimentação DataSet com itens faturados e Preencher as variáveis
        Integer.TryParse(dSetItemLucro.Tables(0).Rows(0)(0).ToString, intItemIdOrigem)
        Integer.TryParse(dSetItemLucro.Tables(0).Rows(0)(1).ToString, decQuantidadeLida)
        Decimal.TryParse(dSetItemLucro.Tables(0).Rows(0)(2).ToString, decTotalMovimento)
        Decimal.TryParse(dSetItemLucro.Tables(0).Rows(0)(3).ToString, decLucroMovimento)

        'Exluir o movimento do banco de dados
        commandStr = "Delete   FROM Movimento WHERE IdMov=@IdMov"
        fbComand = New FirebirdSql.Data.FirebirdClient.FbCommand(commandStr, ModuloECU.myConexaoF)
        fbComand.Parameters.Add("@IdMov", FirebirdSql.Data.FirebirdClient.FbDbType.Integer).Value = intIdMovSelecionado_Editar
        ' Each step from here runs as its own command with no shared transaction, so a failure in
        ' a later step leaves the earlier changes in the database.
        Try
            ModuloECU.myConexaoF.Open()
            msgResult = fbComand.ExecuteNonQuery()
            If msgResult <> 1 Then
                MsgBox("Item NÃO foi excluído!", MsgBoxStyle.Critical, "ERRO no banco de dados...")
                Exit Sub
            End If

        Catch ex As Exception
            MsgBox("Item NÃO foi excluído!" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ERRO no banco de dados...")
            Exit Sub
        Finally
            ModuloECU.myConexaoF.Close()
        End Try

        'Atualizar LucroAtual e EstoqueAtual do item 
        'seleccionar LucroBruto e EstoqueAtual do item para atualizarlos
        Try
            ModuloECU.myConexaoF.Open()
            commandStr = "SELECT LucroBruto, EstoqueAtual from Item WHERE IdItem = @IdItem"
            fbComand = New FirebirdSql.Data.FirebirdClient.FbCommand(commandStr, ModuloECU.myConexaoF)
            fbComand.Parameters.Add("@IdItem", FirebirdSql.Data.FirebirdClient.FbDbType.Integer).Value = intItemIdOrigem
            ModuloECU.objAdaptadorF.SelectCommand = fbComand
            ModuloECU.objAdaptadorF.Fill(dSetItem, "Item")
        Catch ex As Exception
            MsgBox("Erro ao acessar o Banco de dados.O sistema retornou: -btnExcluir-Cupom-Editar- " _
                   & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ERRO...")
            Cursor.Current = Cursors.Default
            Exit Sub
        Finally
            ModuloECU.myConexaoF.Close()
        End Try
        'preencher variáveis com dadosSet
        Decimal.TryParse(dSetItem.Tables(0).Rows(0)(0).ToString, decItemLucroBruto)
        Integer.TryParse(dSetItem.Tables(0).Rows(0)(1).ToString, intItemEstoqueAtual)
        If decQuantidadeLida = 0 Then 'Não deve acontecer numa movimentação com menos de 1 item
        Else
            ' The item's stock goes down by the deleted quantity; for example, a stock of 50 with
            ' QuantE 8 becomes 42. A quantity of 0 leaves the stock unchanged.
            intItemEstoqueAtual = intItemEstoqueAtual - decQuantidadeLida
        End If

        'Atualizar Estoque no cadastro do item na tabela Item
        commandStr = "UPDATE Item SET  EstoqueAtual=@EstoqueAtual WHERE IdItem=@IdItem"
        fbComand = New FirebirdSql.Data.FirebirdClient.FbCommand(commandStr, ModuloECU.myConexaoF)
        fbComand.Parameters.Add("@EstoqueAtual", FirebirdSql.Data.FirebirdClient.FbDbType.Integer).Value = intItemEstoqueAtual
        fbComand.Parameters.Add("@IdItem", FirebirdSql.Data.FirebirdClient.FbDbType.Integer).Value = intItemIdOrigem
        Try
            ModuloECU.myConexaoF.Open()
            Dim contador As Integer = fbComand.ExecuteNonQuery
            If contador <> 1 Then
            End If
        Catch ex As Exception
            MsgBox("ERRO no banco de dados. O sistema retornou: -btnExcluir-Cupom-itemEntrada- " & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ERRO...")
        Finally
            ModuloECU.myConexaoF.Close()
            Cursor.Current = Cursors.Default
        End Try

        'Atualizar o cadastro do Cupom - total da compra
        commandStr = "UPDATE CupomEntrada SET ValorCupomEntrada = ValorCupomEntrada - @ValorMovimento WHERE IdCupomEntrada=@IdCupomEntrada" 'cupomEntrada
        fbComand = New FirebirdSql.Data.FirebirdClient.FbCommand(commandStr, ModuloECU.myConexaoF)
        fbComand.Parameters.Add("@ValorMovimento", FirebirdSql.Data.FirebirdClient.FbDbType.Decimal).Value = decTotalMovimento
        fbComand.Parameters.Add("@IdCupomEntrada", FirebirdSql.Data.FirebirdClient.FbDbType.Integer).Value = ModuloECU.intIdCupomEntrada

        Try
            ModuloECU.myConexaoF.Open()
            msgResult = fbComand.ExecuteNonQuery
            If msgResult <> 1 Then
            End If
        Catch ex As Exception
            MsgBox("ERRO no banco de dados. O sistema retornou: -btnExcluir-updateCupom- " & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ERRO...")
        Finally
            ModuloECU.myConexaoF.Close()
            Cursor.Current = Cursors.Default
        End Try


        ' Reloads the lines from the database and rebinds the grid so the deleted line disappears.
        Preencher_dSet_CupomUI_AbrirCupom()  'refrescar o Grid
        dgvCupom.DataSource = ModuloECU.dSet_CupomUI.Tables(0)
        ConfigurarGridCupom()
        'Labels Unitario e TOTAL - restar o TOTAL 
        Dim decTemp As Decimal = 0
        ' The label text is parsed back with the current culture; if it is empty or unparsable,
        ' decTemp starts from 0 before the deleted value is subtracted.
        Decimal.TryParse(lblTotalCupom.Text, decTemp)
        decTemp = decTemp - decTotalMovimento
        lblTotalCupom.Text = Format(decTemp, "###,###,##0.00")

        ' Clears the selection and resets the entry area the same way LimparTxts does.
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
        MsgBox("Movimento de Entrada EXCLUÍDO!", MsgBoxStyle.Information, "Exclusão OK...")
    End Sub

    Private Sub tstSair_Click(sender As System.Object, e As System.EventArgs) Handles tstSair.Click
        Me.Close()
    End Sub

    Private Sub btnSalvar_Click(sender As System.Object, e As System.EventArgs) Handles btnSalvar.Click
        'OPERAÇÕES
        'Atualizar o cadastro do Item com o novo EstoqueAtual - Qde alterada na linha selecionada
        'alterar quant e valor do mov  na tabela Movimento
        'Atualizar o cadastro do Cupom com o novo total do cupom
        'atualizar o Movimento com o novo TOTAL e devolver este valor para atualizar o TOTAL 
        'Preencher o grid e label totais novamente

        If dgvCupom.Rows.Count <= 0 Then Exit Sub
        If dgvCupom.SelectedRows.Count <= 0 Then Exit Sub

        'total  do MOVIMENTO - Preencher_DsetEntrada
        Dim decTotalMovimento As Decimal = 0
        Dim decLucroMovimento As Decimal = 0
        Dim intQuantMovimentolido As Integer = 0
        Dim intNovaQuant As Integer = 0
        Dim decNovoTotal As Decimal = 0
        Dim intItemIdOrigem As Integer

        Dim intItemEstoqueAtual As Integer = 0

        Dim decMovLucro As Decimal = 0
        Dim decItemLucroBruto As Decimal = 0
        Dim decMovLucroAtual As Decimal = 0
        Dim dSetTemp As DataSet = New DataSet()
        Dim dSetItem As DataSet = New DataSet()

        Dim msgRes As MsgBoxResult = MsgBox("O movimento selecionado será ALTERADO." & vbCrLf & "Confirmar...??", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Alterar movimento...")
        If msgRes = MsgBoxResult.No Then Exit Sub
        Dim dblValidarNotNull As Double = 0
        ' The formatted total from the entry box must parse to a nonzero value. A zero quantity
        ' makes the total 0, so this check also ensures intNovaQuant is positive before it is used
        ' as a divisor.
        Double.TryParse(txtValorTotal.Text, dblValidarNotNull)
        'se o total não é mais 0 erro
        If dblValidarNotNull = 0 Then
            MsgBox("Total do movimento inválido. Corrija a quantidade ou o valor unitário.", MsgBoxStyle.Information, "Erro...")
            txtValorUnitario.Focus()
            Exit Sub
        End If

        'SELECIONAR LucroBruto e IdItem de MOVIM para restar o deste 
        'rowSelec para tornar a sumar depois do Update do EstoqueAtual
        If dSetTemp.Tables.Count > 0 Then dSetTemp.Tables.Clear()
        Dim commandStr As String 'FireBird
        Dim fbComand As FirebirdSql.Data.FirebirdClient.FbCommand
        Try
            ModuloECU.myConexaoF.Open()
            commandStr = "SELECT IdItem, QuantE, ValorMov, LucroBruto from Movimento WHERE IdMov = @IdMov"
            fbComand = New FirebirdSql.Data.FirebirdClient.FbCommand(commandStr, ModuloECU.myConexaoF)
            fbComand.Parameters.Add("@IdMov", FirebirdSql.Data.FirebirdClient.FbDbType.Integer).Value = intIdMovSelecionado_Editar
            ModuloECU.objAdaptadorF.SelectCommand = fbComand
            ModuloECU.objAdaptadorF.Fill(dSetTemp, "ItemLucro")
        Catch ex As Exception
            MsgBox("Erro ao acessar o Banco de dados.O sistema retornou: -btnSalvar-Cupom-Editar- " _
                   & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ERRO...")
            Cursor.Current = Cursors.Default
            Exit Sub
        Finally
            ModuloECU.myConexaoF.Close()
        End Try
        'preencher variáveis com dadosSet
        Integer.TryParse(dSetTemp.Tables(0).Rows(0)(0).ToString, intItemIdOrigem)
        Integer.TryParse(dSetTemp.Tables(0).Rows(0)(1).ToString, intQuantMovimentolido)
        Decimal.TryParse(dSetTemp.Tables(0).Rows(0)(2).ToString, decTotalMovimento)
        Decimal.TryParse(dSetTemp.Tables(0).Rows(0)(3).ToString, decLucroMovimento)
        'retirar da UI os dados que serão alterados
        Integer.TryParse(txtQuantidade.Text, intNovaQuant)
        Decimal.TryParse(txtValorTotal.Text, decNovoTotal)

        'Atualizar LucroAtual e EstoqueAtual do item 
        'seleccionar LucroBruto e EstoqueAtual do item para atualizarlos
        'Atualizar Estoque no cadastro do item na tabela Item 'Se VU ou Quant diferente ao item no dgvCupom
        'calcular:
        Try
            ModuloECU.myConexaoF.Open()
            commandStr = "SELECT LucroBruto, EstoqueAtual from Item WHERE IdItem = @IdItem"
            fbComand = New FirebirdSql.Data.FirebirdClient.FbCommand(commandStr, ModuloECU.myConexaoF)
            fbComand.Parameters.Add("@IdItem", FirebirdSql.Data.FirebirdClient.FbDbType.Integer).Value = intItemIdOrigem
            ModuloECU.objAdaptadorF.SelectCommand = fbComand
            ModuloECU.objAdaptadorF.Fill(dSetItem, "Item")
        Catch ex As Exception
            MsgBox("Erro ao acessar o Banco de dados.O sistema retornou: -btnExcluir-Cupom-Editar- " _
                   & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ERRO...")
            Cursor.Current = Cursors.Default
            Exit Sub
        Finally
            ModuloECU.myConexaoF.Close()
        End Try
        'preencher variáveis com dadosSet
        Decimal.TryParse(dSetItem.Tables(0).Rows(0)(0).ToString, decItemLucroBruto)
        Integer.TryParse(dSetItem.Tables(0).Rows(0)(1).ToString, intItemEstoqueAtual)
        ' Replaces the old quantity with the new one in the item's stock; for example, a stock of
        ' 50 with an old quantity of 8 and a new quantity of 5 becomes 47.
        intItemEstoqueAtual = intItemEstoqueAtual - intQuantMovimentolido + intNovaQuant
        decMovLucroAtual = (decTotalMovimento / intQuantMovimentolido) - (decLucroMovimento / intQuantMovimentolido)
        Dim decBrutoUN As Decimal = 0
        ' The new unit value is the new total divided by the new quantity; for example, 60,00 / 5
        ' = 12,00. It is written into the grid's unit column further down.
        decBrutoUN = decNovoTotal / intNovaQuant
        decMovLucro = (decBrutoUN - decMovLucroAtual) * intNovaQuant
        decItemLucroBruto = decItemLucroBruto - decLucroMovimento + decMovLucro

        'Atualizar Estoque no cadastro do item na tabela Item 'Se VU ou Quant diferente ao item no dgvCupom
        commandStr = "UPDATE Item SET  EstoqueAtual=@EstoqueAtual WHERE IdItem=@IdItem"
        fbComand = New FirebirdSql.Data.FirebirdClient.FbCommand(commandStr, ModuloECU.myConexaoF)
        fbComand.Parameters.Add("@EstoqueAtual", FirebirdSql.Data.FirebirdClient.FbDbType.Integer).Value = intItemEstoqueAtual
        fbComand.Parameters.Add("@IdItem", FirebirdSql.Data.FirebirdClient.FbDbType.Integer).Value = intItemIdOrigem
        Try
            ModuloECU.myConexaoF.Open()
            Dim contador As Integer = fbComand.ExecuteNonQuery
            If contador <> 1 Then
            End If
        Catch ex As Exception
            MsgBox("ERRO no banco de dados. O sistema retornou: -btnAlterar-Cupom-UpdateItem- " & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ERRO...")
        Finally
            ModuloECU.myConexaoF.Close()
            Cursor.Current = Cursors.Default
        End Try

        'Atualizar o cadastro do Movimento
        commandStr = "UPDATE Movimento SET QuantE = @QuantE, ValorMov = @ValorMov,  EstoqueA=@EstoqueA WHERE IdMov=@IdMov"
        fbComand = New FirebirdSql.Data.FirebirdClient.FbCommand(commandStr, ModuloECU.myConexaoF)
        fbComand.Parameters.Add("@QuantE", FirebirdSql.Data.FirebirdClient.FbDbType.Integer).Value = intNovaQuant
        fbComand.Parameters.Add("@ValorMov", FirebirdSql.Data.FirebirdClient.FbDbType.Decimal).Value = decNovoTotal
        fbComand.Parameters.Add("@EstoqueA", FirebirdSql.Data.FirebirdClient.FbDbType.Integer).Value = intItemEstoqueAtual
        fbComand.Parameters.Add("@IdMov", FirebirdSql.Data.FirebirdClient.FbDbType.Integer).Value = intIdMovSelecionado_Editar

        Try
            ModuloECU.myConexaoF.Open()
            Dim contador As Integer = fbComand.ExecuteNonQuery
            If contador <> 1 Then
            End If
        Catch ex As Exception
            MsgBox("ERRO no banco de dados. O sistema retornou: -btnAlterar-Cupom-UpdateMov- " & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ERRO...")
        Finally
            ModuloECU.myConexaoF.Close()
            Cursor.Current = Cursors.Default
        End Try

        ' Refreshes the shared data set from the database before the coupon total is summed from
        ' it.
        Preencher_dSet_CupomUI_AbrirCupom()
        'dgvCupom - substituir os novos VU e Quant no grid
        'atualizar os TB do movimento com o novo VU e Quantidade - alterar o selecionado
        If dgvCupom.CurrentRow IsNot Nothing Then
            Dim Fila As Integer = dgvCupom.CurrentRow.Index
            dgvCupom.Rows(Fila).Cells(3).Value = decBrutoUN
            dgvCupom.Rows(Fila).Cells(4).Value = intNovaQuant
            dgvCupom.Rows(Fila).Cells(5).Value = decNovoTotal
        End If


        'Novo Total da compra e alteração dado no cadastro do cupom
        Dim decTemp As Decimal = 0
        ' Sums ValorMov over the refreshed lines; for example, lines of 60,00 and 120,00 give
        ' 180,00. With no rows the result is DBNull, so the label is emptied and 0 is written as
        ' the coupon total.
        Dim resultObj As Object = ModuloECU.dSet_CupomUI.Tables(0).Compute("Sum(ValorMov)", "")
        If resultObj Is DBNull.Value Then
            lblTotalCupom.Text = ""
        Else
            decTemp = Convert.ToDecimal(resultObj)
            lblTotalCupom.Text = Format(decTemp, "###,###,##0.00")
        End If

        'Atualizar valor total do Cupom na tabela CupomEntrada
        commandStr = "UPDATE CupomEntrada SET ValorCupomEntrada = @ValorCupomEntrada WHERE IdCupomEntrada=@IdCupomEntrada"
        fbComand = New FirebirdSql.Data.FirebirdClient.FbCommand(commandStr, ModuloECU.myConexaoF)
        fbComand.Parameters.Add("@ValorCupomEntrada", FirebirdSql.Data.FirebirdClient.FbDbType.Decimal).Value = decTemp
        fbComand.Parameters.Add("@IdCupomEntrada", FirebirdSql.Data.FirebirdClient.FbDbType.Integer).Value = ModuloECU.intIdCupomEntrada
        Try
            ModuloECU.myConexaoF.Open()
            Dim contador As Integer = fbComand.ExecuteNonQuery
            If contador <> 1 Then
            End If
        Catch ex As Exception
            MsgBox("ERRO no banco de dados. O sistema retornou: -btnAlterar-Editar-updateCupom- " & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ERRO...")
        Finally
            ModuloECU.myConexaoF.Close()
            Cursor.Current = Cursors.Default
        End Try

        ' Save stays disabled until the next edit fires TextChanged again.
        btnSalvar.Enabled = False
        MsgBox("Movimento de ENTRADA foi ALTERADO!", MsgBoxStyle.Information, "Alteração OK...")

    End Sub
End Class

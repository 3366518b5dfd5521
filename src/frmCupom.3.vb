' Manages the item-entry side of a sales receipt form: finding the chosen item in dSetItem and
' showing its data, adding the entered item to the open receipt, and resetting the form when the
' receipt is cancelled. Data goes from dSetItem into text boxes and labels through
' PreencherTxt_com_DadosItem. btnSalvar_Click reads those controls back, adds to decSubTotalCupom
' and pushes one row into each of three tables: dSet_CupomInput (movement-shaped rows),
' dSet_CupomUI (the grid's source) and dSet_CupomItem (item-shaped rows carrying profit and
' quantity sold). Every query shares myConexaoF and objAdaptadorF, opening the connection just for
' its own Fill and closing it in Finally. btnSalvar_Click needs a table already in
' dSet_CupomInput, which Iniciar_dSet_CupomInput supplies, and Option Compare Text makes string
' comparisons here case-insensitive.
Option Compare Text
Imports FirebirdSql.Data.FirebirdClient

Partial Public Class frmCupom
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Finds the row whose column 0 equals IdItemX by a linear scan of dSetItem's first table. It
    ''' then fills the name (column 2), sale price (3), entry unit value (12) and stock (13), uses
    ''' "0,00" or "0" when a column is null, and sets quantity to 1.
    ''' </summary>
    Sub PreencherTxt_com_DadosItem(ByVal IdItemX As Integer)
        Dim intTotalRegistros As Integer = dSetItem.Tables(0).Rows.Count
        Me.txtNomeItem.Text = ""
        Dim i As Integer
        ' When no row matches, a VB For loop leaves i one past its upper bound. With 3 rows, i
        ' ends at 3 > 2; with an empty table the loop never runs and i stays 0 > -1. The test
        ' below relies on this.
        For i = 0 To dSetItem.Tables(0).Rows.Count - 1
            If IdItemX = Convert.ToInt32(dSetItem.Tables(0).Rows(i)(0)) Then
                Exit For
            End If
        Next
        ' On a miss only the name has been cleared; price, entry value, stock and quantity keep
        ' whatever they showed before.
        If i > dSetItem.Tables(0).Rows.Count - 1 Then 'Não achou
            Exit Sub
        End If
        ' Each field follows the same pattern: an empty Then branch for Nothing or DBNull,
        ' otherwise the value is written; Or evaluates both reference tests, which has no side
        ' effects here.
        If dSetItem.Tables(0).Rows(i)(2) Is Nothing Or dSetItem.Tables(0).Rows(i)(2) Is System.DBNull.Value Then
        Else
            Me.txtNomeItem.Text = Trim(Convert.ToString(dSetItem.Tables(0).Rows(i)(2)))
        End If

        Me.txtValorUnitario.Text = "0,00"
        If dSetItem.Tables(0).Rows(i)(3) Is Nothing Or dSetItem.Tables(0).Rows(i)(3) Is System.DBNull.Value Then
        Else
            ' Formatting uses the current culture, and btnSalvar_Click parses these texts back
            ' with that culture. For example, 1234.5 shows as "1.234,50" under a comma-decimal
            ' culture, which matches the "0,00" defaults.
            Me.txtValorUnitario.Text = Format(dSetItem.Tables(0).Rows(i)(3), "###,##0.00")
        End If

        Me.lblVUentrada.Text = "0,00"
        If dSetItem.Tables(0).Rows(i)(12) Is Nothing Or dSetItem.Tables(0).Rows(i)(12) Is System.DBNull.Value Then
        Else
            Me.lblVUentrada.Text = Format(dSetItem.Tables(0).Rows(i)(12), "###,##0.00")
        End If

        Me.lblEstoqueAtual.Text = "0"
        If dSetItem.Tables(0).Rows(i)(13) Is Nothing Or dSetItem.Tables(0).Rows(i)(13) Is System.DBNull.Value Then
        Else
            Me.lblEstoqueAtual.Text = dSetItem.Tables(0).Rows(i)(13).ToString()
        End If
        ' The quantity starts at 1 so a total can be computed as soon as an item is chosen.
        Me.txtQuantidade.Text = "1"
    End Sub

    ''' <summary>
    ''' Has no Handles clause, so a button click does not reach it through this declaration. It
    ''' writes one sale movement straight to the database table named by strMovimentoVersao and then
    ''' refreshes the stock and profit aggregates in the fixed order noted below.
    ''' </summary>
    Private Sub btnSalvar_Click_OLD2(ByVal sender As Object, ByVal e As EventArgs)
        'VERSAO de 13 feb 2020 -
        'Salvo Antes de eliminar versao antiga do btnSalvar.. Click -18fev17 
        Dim dRow As DataRow
        Dim strSQLx As String
        Dim rtcSalvarCupom As Boolean
        Dim rtcSLucroBruto As Boolean
        Dim decLucroBrutoNovo As Decimal

        Dim dblValorTotal As Double = 0
        Double.TryParse(txtValorTotal.Text, dblValorTotal)
        ' TryParse leaves 0 when the text is not a number, so unparsable text and a real zero are
        ' both rejected here.
        If dblValorTotal = 0 Then
            MsgBox("Valor unitário do item INVÁLIDO", MsgBoxStyle.Information, "Erro...")
            txtValorUnitario.Focus()
        Else
            ' Clearing the tables lets Fill create a fresh Tables(0) from this query's columns,
            ' instead of merging into an earlier schema.
            If dSetUpdate.Tables.Count > 0 Then dSetUpdate.Tables.Clear()
            strSQLx = String.Empty
            Try
                myConexaoF.Open()
                strSQLx = "SELECT * FROM "
                strSQLx = strSQLx & strMovimentoVersao 'adicionei 06-11-16
                ' As long as no IdMov is negative, this returns the columns with no rows, and the
                ' result serves as a template for NewRow.
                strSQLx = strSQLx & "  WHERE IdMov<0" '<---
                Dim objComandoSelectF = New FbCommand(strSQLx, myConexaoF)
                objAdaptadorF.SelectCommand = objComandoSelectF
                objAdaptadorF.Fill(dSetUpdate)
            Catch ex As Exception
                MsgBox("Erro no Banco de dados." & vbCrLf & "O sistema retornou: -SaveCupom- " & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ERRO...")
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Exit Sub
            Finally
                myConexaoF.Close()
            End Try
            ' The movement columns used are 1 item id, 3 quantity, 4 timestamp, 5 total value, 6
            ' movement type and 7 receipt id; columns 0 and 2 are left unset here.
            dRow = dSetUpdate.Tables(0).NewRow
            dRow(1) = Me.intIdItemCupom
            ' Convert.ToInt32 throws on non-numeric quantity text; only the total went through
            ' TryParse above.
            dRow(3) = Convert.ToInt32(txtQuantidade.Text)
            dRow(4) = Now
            dRow(5) = Convert.ToDouble(txtValorTotal.Text)
            dRow(6) = Enum_TipoMov.UnidadesSaida
            dRow(7) = intIdCupom
            dSetUpdate.Tables(0).Rows.Add(dRow)

            ' The aggregate refresh in the Else branch runs only when the movement row has been
            ' written successfully.
            rtcSalvarCupom = Update_tableMovimento_com_dSetUpdate()
            If rtcSalvarCupom = False Then
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Else
                Preencher_dSetSumSaida()
                Preencher_dSetLucroBruto() 'Preenche CalcLucroBruto logo ESTOQUE
                Update_SumEntrada_SumSaida() 'Preenche SumEntrada e SumSaida logo 16jan16 -
                '-Obs-Atenção manter esta ordem--> Entrada_saida_Saldo- Preenche dSetLucroBruto antes de Update CalcLucroBruto
                Update_dSetLucroBruto_com_dSetUpdate(dSetUpdate)
                Update_LucroBruto_com_dSetLucroBruto()
                rtcSLucroBruto = True

                decLucroBrutoNovo = 0
                ' Reads column 4 of the first dSetCupom row, and unparsable or null text counts as
                ' 0. dSetCupom must hold at least one row, or Rows(0) throws.
                Decimal.TryParse(dSetCupom.Tables(0).Rows(0)(4).ToString(), decLucroBrutoNovo)
                decLucroBrutoNovo = decLucroBrutoNovo + Convert.ToDecimal(dblValorTotal)
            End If
        End If
    End Sub



    ''' <summary>
    ''' Loads the single Cupom row with id IdCupomX into dSetCupom and returns True. On a database
    ''' error it shows a message, resets the cursor and returns False, assigning the result through
    ''' the function name.
    ''' </summary>
    Function Preencher_dSetCupom_UmCupom_OLD(ByVal IdCupomX As Integer) As Boolean
        'versao 07aug17
        If dSetCupom.Tables.Count > 0 Then
            ' Clearing first means the single table afterwards holds only the requested receipt,
            ' not rows from an earlier load.
            dSetCupom.Tables.Clear()
        End If

        Dim strSQL As String = String.Empty

        Try
            myConexaoF.Open()
            strSQL = "SELECT * FROM Cupom WHERE IdCupom = @IdCupom"
            Dim objComandoSelect_dSetUMCupomsaida = New FbCommand(strSQL, myConexaoF)
            ' The id is bound as a typed integer parameter rather than concatenated into the SQL
            ' text.
            objComandoSelect_dSetUMCupomsaida.Parameters.Add("@IdCupom", FbDbType.Integer).Value = IdCupomX
            objAdaptadorF.SelectCommand = objComandoSelect_dSetUMCupomsaida
            objAdaptadorF.Fill(dSetCupom)
            Preencher_dSetCupom_UmCupom_OLD = True

        Catch ex As Exception
            MsgBox("Erro no Banco de dados." & vbCrLf & "O sistema retornou: -Preencher_dSetUMCupom- " & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ERRO...")
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Preencher_dSetCupom_UmCupom_OLD = False
        Finally
            ' Closing in Finally leaves the shared connection closed on both paths, so the next
            ' Open on myConexaoF does not meet an already open connection.
            myConexaoF.Close()
        End Try

    End Function

    ''' <summary>
    ''' Has no Handles clause. It keeps the item only in memory: it updates the subtotal, appends a
    ''' movement row to dSet_CupomInput and adds a plain string row to an unbound grid with five
    ''' named columns.
    ''' </summary>
    Private Sub btnSalvar_Click_OLD(ByVal sender As Object, ByVal e As EventArgs)
        'VERSAO de 13 feb 2020.
        Dim dRow As DataRow

        Dim dblValorTotal As Double = 0
        Double.TryParse(txtValorTotal.Text, dblValorTotal)
        If dblValorTotal = 0 Then
            MsgBox("Total do item inválido. Corrija por favor.", MsgBoxStyle.Information, "Erro...")
            txtValorUnitario.Focus()
        Else
            ' The subtotal grows before CalcularDesconto and TotalizarCupom run, so both see the
            ' new item. For example, 10.00 plus an item of 5.50 gives 15.50.
            decSubTotalCupom = decSubTotalCupom + Convert.ToDecimal(dblValorTotal)
            lblSubTotal.Text = Format(decSubTotalCupom, "###,###,##0.00")
            CalcularDesconto()
            TotalizarCupom()

            dRow = dSet_CupomInput.Tables(0).NewRow 'Aqui é NewRow !
            dRow(1) = intIdItemCupom
            dRow(3) = Convert.ToInt32(txtQuantidade.Text)
            dRow(4) = Now
            dRow(5) = Convert.ToDouble(txtValorTotal.Text)
            dRow(6) = Enum_TipoMov.UnidadesSaida
            dRow(7) = intIdCupom
            dSet_CupomInput.Tables(0).Rows.Add(dRow)

            'ESTOQUE- no grid
            dgvCupom.ColumnCount = 5
            dgvCupom.Columns(0).Name = "IdItem"
            dgvCupom.Columns(1).Name = "CodItem"
            dgvCupom.Columns(2).Name = "NomeItem"
            dgvCupom.Columns(3).Name = "QuantS"
            dgvCupom.Columns(4).Name = "ValorMov"

            ' The grid row is built from the text boxes before LimparTxts clears them.
            Dim row As String() = New String() {intIdItemCupom.ToString, txtCodItem.Text, _
                                                txtNomeItem.Text, txtQuantidade.Text, _
                                                txtValorTotal.Text}
            dgvCupom.Rows.Add(row)


            ConfigurarGridCupom()
            tstCancelar.Enabled = True
            tstFinalizar.Enabled = True
            tstImprimir.Enabled = True

            tstAbrir.Enabled = False
            tstNovo.Enabled = False
            btnExcluir.Enabled = False
            btnSalvar.Enabled = False

            LimparTxts()
            intIdItemCupom = -1

            txtCodItem.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Adds the entered item to the open receipt after the permission check and the total check.
    ''' Each of its three in-memory tables receives a row at index 0, so the newest item is listed
    ''' first. Nothing is written to the database here.
    ''' </summary>
    Private Sub btnSalvar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSalvar.Click
        ' Versao FB- 03aug17 //VenderItem - Incluir Detalhe do item no grid do cupom, Incluir desconto

        If Verificar_PermitirOperacao(enumTypeOperacao.op_en_cupom) = False Then Exit Sub

        Dim dRow As DataRow
        Dim dblValorTotal As Double = 0
        Double.TryParse(txtValorTotal.Text, dblValorTotal)
        If dblValorTotal = 0 Then
            MsgBox("Total do item inválido. Corrija por favor.", MsgBoxStyle.Information, "Erro...")
            txtValorUnitario.Focus()
            Exit Sub
        End If

        ' Only when dSet_CupomItem has no table yet, it is filled under the name "cupomItem" with
        ' the item table's columns. Later calls reuse that table as the template for NewRow.
        If dSet_CupomItem.Tables.Count <= 0 Then
            Dim strSQLx As String
            Try
                myConexaoF.Open()
                strSQLx = String.Empty
                strSQLx = "SELECT * FROM item WHERE IdItem=@IdItem"
                Dim objComandoF = New FbCommand(strSQLx, myConexaoF)
                objComandoF.Parameters.Add("@IdItem", FbDbType.Integer).Value = -50
                objAdaptadorF.SelectCommand = objComandoF
                objAdaptadorF.Fill(dSet_CupomItem, "cupomItem")
            Catch ex As Exception
                MsgBox("Erro... O sistema retornou: -btnSalvar-." & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ERRO ao acessar banco de dados...")
                Exit Sub
            Finally
                myConexaoF.Close()
            End Try
        End If

        ' Example: with decSubTotalCupom at 10.00 and an item total of 5.50, the label shows 15.50
        ' in the "###,###,##0.00" format before discount and total are recalculated.
        Me.decSubTotalCupom = Me.decSubTotalCupom + Convert.ToDecimal(dblValorTotal)
        lblSubTotal.Text = Format(decSubTotalCupom, "###,###,##0.00")
        CalcularDesconto()
        TotalizarCupom()


        'Acrescentar a linha com item no datatable. Salvar no Banco de dados..

        dRow = dSet_CupomInput.Tables(0).NewRow
        dRow(1) = intIdItemCupom
        dRow(3) = Convert.ToInt32(txtQuantidade.Text)
        dRow(4) = Now
        dRow(5) = Convert.ToDouble(txtValorTotal.Text)
        dRow(6) = Enum_TipoMov.UnidadesSaida
        dRow(7) = intIdCupom
        ' The stock shown when the item was chosen is stored with the sale; Convert.ToInt32 needs
        ' lblEstoqueAtual to hold whole-number text.
        dRow(9) = Convert.ToInt32(lblEstoqueAtual.Text)

        Dim decValorVenda As Decimal = 0
        Decimal.TryParse(txtValorUnitario.Text, decValorVenda)
        Dim intQuantVenda As Integer = 1
        Integer.TryParse(txtQuantidade.Text, intQuantVenda)
        '1A
        Dim decValorCompra As Decimal = 0 'INSERT Script for Inventário Perpétuo - Custo médio 
        Decimal.TryParse(lblVUentrada.Text, decValorCompra) 'INSERT Script for Inventário Perpétuo - Custo médio 
        Dim decLucroCupomItem As Decimal = 0 'INSERT Script for Inventário Perpétuo - Custo médio 
        ' Profit is recorded only when an entry cost is known. For example, a price of 12.00, a
        ' cost of 8.00 and quantity 3 give 3 × (12 − 8) = 12.00 in column 8. With a zero or
        ' missing cost, column 8 stays null and decLucroCupomItem stays 0.
        If decValorCompra > 0 Then  'INSERT Script for Inventário Perpétuo - Custo médio 
            decLucroCupomItem = intQuantVenda * (decValorVenda - decValorCompra)   'INSERT Script for Inventário Perpétuo - Custo médio 
            dRow(8) = decLucroCupomItem
        End If
        '1A-f

        dSet_CupomInput.Tables(0).Rows.InsertAt(dRow, 0)

        Dim dRowDSUI As DataRow
        ' The grid table's columns are 0 item id, 1 code, 2 name, 3 unit price, 4 quantity and 5
        ' total, the layout ConfigurarGridCupom expects, with column 0 hidden.
        dRowDSUI = dSet_CupomUI.Tables(0).NewRow
        dRowDSUI(0) = intIdItemCupom
        dRowDSUI(1) = Trim(txtCodItem.Text)
        dRowDSUI(2) = Trim(txtNomeItem.Text)
        dRowDSUI(3) = Convert.ToDouble(txtValorUnitario.Text)
        dRowDSUI(4) = Convert.ToInt32(txtQuantidade.Text)
        dRowDSUI(5) = Convert.ToDouble(txtValorTotal.Text)
        dSet_CupomUI.Tables(0).Rows.InsertAt(dRowDSUI, 0)
        ' The grid is rebound and restyled after each insert so that widths, formats and the
        ' hidden id column apply to the new row.
        dgvCupom.DataSource = dSet_CupomUI.Tables(0)
        ConfigurarGridCupom()
        dgvCupom.ClearSelection()

        Dim dSetItemBuscaCab As DataSet
        ' Clone copies only the schema. The loop then imports the single dSetItem row whose id
        ' equals intIdItemCupom.
        dSetItemBuscaCab = dSetItem.Clone
        Dim t As Integer
        Dim intIdItem As Integer
        For t = 0 To dSetItem.Tables(0).Rows.Count - 1
            intIdItem = Convert.ToInt32(dSetItem.Tables(0).Rows(t)(0))
            If intIdItem = intIdItemCupom Then
                dSetItemBuscaCab.Tables(0).ImportRow(dSetItem.Tables(0).Rows(t))
                Exit For
            End If
        Next

        ' Copies by column position, so dSet_CupomItem's columns must line up with dSetItem's.
        ' intIdItemCupom must exist in dSetItem, or the cloned table stays empty and Rows(0)
        ' throws.
        Dim dRowBuscaCab As DataRow = dSet_CupomItem.Tables(0).NewRow
        Dim m As Integer
        For m = 0 To dSet_CupomItem.Tables(0).Columns.Count - 1
            dRowBuscaCab(m) = dSetItemBuscaCab.Tables(0).Rows(0)(m)
        Next

        ' In this copy, column 11 takes the line's profit and column 13 takes the quantity sold,
        ' where dSetItem's column 13 holds stock.
        dRowBuscaCab(11) = decLucroCupomItem
        dRowBuscaCab(13) = intQuantVenda
        dSet_CupomItem.Tables(0).Rows.InsertAt(dRowBuscaCab, 0)

        ' While the receipt has items, it can be cancelled, finalized, printed or configured, but
        ' opening or starting another receipt is blocked.
        tstCancelar.Enabled = True
        tstFinalizar.Enabled = True
        tstImprimir.Enabled = True
        tstConfigurar.Enabled = True

        tstAbrir.Enabled = False
        tstNovo.Enabled = False
        btnExcluir.Enabled = False
        ' Save and delete stay off until another item is chosen.
        btnSalvar.Enabled = False

        LimparTxts()
        ' -1 marks that no item is selected for the next entry.
        intIdItemCupom = -1

        txtCodItem.Enabled = True
        txtCodItem.Focus()
    End Sub

    ''' <summary>
    ''' Has no Handles clause. It repeats the main handler's subtotal, movement-row and grid steps.
    ''' For dSet_CupomItem it creates a table from dSetItem's schema if none exists, then writes
    ''' profit and quantity into that table's last existing row instead of inserting one.
    ''' </summary>
    Private Sub btnSalvar_Click_old30jun20(ByVal sender As Object, ByVal e As EventArgs)
        ' Versao FB- 03aug17 //VenderItem - Incluir Detalhe do item no grid do cupom, Incluir desconto

        If Verificar_PermitirOperacao(enumTypeOperacao.op_en_cupom) = False Then Exit Sub

        Dim dRow As DataRow
        Dim dblValorTotal As Double = 0
        Double.TryParse(txtValorTotal.Text, dblValorTotal)
        If dblValorTotal = 0 Then
            MsgBox("Total do item inválido. Corrija por favor.", MsgBoxStyle.Information, "Erro...")
            txtValorUnitario.Focus()
            Exit Sub
        End If

        Me.decSubTotalCupom = Me.decSubTotalCupom + Convert.ToDecimal(dblValorTotal)
        lblSubTotal.Text = Format(decSubTotalCupom, "###,###,##0.00")
        CalcularDesconto()
        TotalizarCupom()


        'Acrescentar a linha com item no datatable. Salvar no Banco de dados..

        dRow = dSet_CupomInput.Tables(0).NewRow
        dRow(1) = intIdItemCupom
        dRow(3) = Convert.ToInt32(txtQuantidade.Text)
        dRow(4) = Now
        dRow(5) = Convert.ToDouble(txtValorTotal.Text)
        dRow(6) = Enum_TipoMov.UnidadesSaida
        dRow(7) = intIdCupom
        dRow(9) = Convert.ToInt32(lblEstoqueAtual.Text)

        Dim decValorVenda As Decimal = 0
        Decimal.TryParse(txtValorUnitario.Text, decValorVenda)
        Dim intQuantVenda As Integer = 1
        Integer.TryParse(txtQuantidade.Text, intQuantVenda)
        Dim decValorCompra As Decimal = 0
        Decimal.TryParse(lblVUentrada.Text, decValorCompra)
        Dim decLucroCupomItem As Decimal = 0
        If decValorCompra > 0 Then
            decLucroCupomItem = intQuantVenda * (decValorVenda - decValorCompra)
            dRow(8) = decLucroCupomItem
        End If


        dSet_CupomInput.Tables(0).Rows.InsertAt(dRow, 0)

        Dim dRowDSUI As DataRow
        dRowDSUI = dSet_CupomUI.Tables(0).NewRow
        dRowDSUI(0) = intIdItemCupom
        dRowDSUI(1) = Trim(txtCodItem.Text)
        dRowDSUI(2) = Trim(txtNomeItem.Text)
        dRowDSUI(3) = Convert.ToDouble(txtValorUnitario.Text)
        dRowDSUI(4) = Convert.ToInt32(txtQuantidade.Text)
        dRowDSUI(5) = Convert.ToDouble(txtValorTotal.Text)
        dSet_CupomUI.Tables(0).Rows.InsertAt(dRowDSUI, 0)
        dgvCupom.DataSource = dSet_CupomUI.Tables(0)
        ConfigurarGridCupom()
        dgvCupom.ClearSelection()

        If dSet_CupomItem.Tables.Count <= 0 Then
            Dim dtItemCupom As New DataTable
            dtItemCupom = dSetItem.Tables(0).Clone
            dSet_CupomItem.Tables.Add(dtItemCupom)
        End If
        Dim i As Integer
        ' The row written is whichever one is last in dSet_CupomItem's first table.
        i = dSet_CupomItem.Tables(0).Rows.Count - 1
        dSet_CupomItem.Tables(0).Rows(i)(11) = decLucroCupomItem
        dSet_CupomItem.Tables(0).Rows(i)(13) = intQuantVenda


        tstCancelar.Enabled = True
        tstFinalizar.Enabled = True
        tstImprimir.Enabled = True
        tstConfigurar.Enabled = True

        tstAbrir.Enabled = False
        tstNovo.Enabled = False
        btnExcluir.Enabled = False
        btnSalvar.Enabled = False

        LimparTxts()
        intIdItemCupom = -1

        txtCodItem.Enabled = True
        txtCodItem.Focus()
    End Sub

    ''' <summary>
    ''' Has no Handles clause and follows the same steps as btnSalvar_Click_old30jun20, including
    ''' writing profit and quantity into the last existing row of dSet_CupomItem.
    ''' </summary>
    Private Sub btnSalvar_Click_OK_serilAnual(ByVal sender As Object, ByVal e As EventArgs)
        'Relativo a aula de 18may17
        ' Versao FB- 03aug17 //VenderItem - Incluir Detalhe do item no grid do cupom, Incluir desconto

        If Verificar_PermitirOperacao(enumTypeOperacao.op_en_cupom) = False Then Exit Sub

        Dim dRow As DataRow
        Dim dblValorTotal As Double = 0
        Double.TryParse(txtValorTotal.Text, dblValorTotal)
        If dblValorTotal = 0 Then
            MsgBox("Total do item inválido. Corrija por favor.", MsgBoxStyle.Information, "Erro...")
            txtValorUnitario.Focus()
            Exit Sub
        End If

        Me.decSubTotalCupom = Me.decSubTotalCupom + Convert.ToDecimal(dblValorTotal)
        lblSubTotal.Text = Format(decSubTotalCupom, "###,###,##0.00")
        CalcularDesconto()
        TotalizarCupom()


        'Acrescentar a linha com item no datatable. Salvar no Banco de dados..

        dRow = dSet_CupomInput.Tables(0).NewRow
        dRow(1) = intIdItemCupom
        dRow(3) = Convert.ToInt32(txtQuantidade.Text)
        dRow(4) = Now
        dRow(5) = Convert.ToDouble(txtValorTotal.Text)
        dRow(6) = Enum_TipoMov.UnidadesSaida
        dRow(7) = intIdCupom
        dRow(9) = Convert.ToInt32(lblEstoqueAtual.Text)

        Dim decValorVenda As Decimal = 0
        Decimal.TryParse(txtValorUnitario.Text, decValorVenda)
        Dim intQuantVenda As Integer = 1
        Integer.TryParse(txtQuantidade.Text, intQuantVenda)

        'Calcular Lucro do Item
        Dim decValorCompra As Decimal = 0
        Decimal.TryParse(lblVUentrada.Text, decValorCompra)
        Dim decLucroCupomItem As Decimal = 0
        If decValorCompra > 0 Then
            decLucroCupomItem = intQuantVenda * (decValorVenda - decValorCompra)
            dRow(8) = decLucroCupomItem
        End If

        dSet_CupomInput.Tables(0).Rows.InsertAt(dRow, 0)

        Dim dRowDSUI As DataRow
        dRowDSUI = dSet_CupomUI.Tables(0).NewRow
        dRowDSUI(0) = intIdItemCupom
        dRowDSUI(1) = Trim(txtCodItem.Text)
        dRowDSUI(2) = Trim(txtNomeItem.Text)
        dRowDSUI(3) = Convert.ToDouble(txtValorUnitario.Text)
        dRowDSUI(4) = Convert.ToInt32(txtQuantidade.Text)
        dRowDSUI(5) = Convert.ToDouble(txtValorTotal.Text)
        dSet_CupomUI.Tables(0).Rows.InsertAt(dRowDSUI, 0)
        dgvCupom.DataSource = dSet_CupomUI.Tables(0)
        ConfigurarGridCupom()
        dgvCupom.ClearSelection()

        If dSet_CupomItem.Tables.Count <= 0 Then
            Dim dtItemCupom As New DataTable
            dtItemCupom = dSetItem.Tables(0).Clone
            dSet_CupomItem.Tables.Add(dtItemCupom)
        End If
        Dim i As Integer
        i = dSet_CupomItem.Tables(0).Rows.Count - 1
        dSet_CupomItem.Tables(0).Rows(i)(11) = decLucroCupomItem
        dSet_CupomItem.Tables(0).Rows(i)(13) = intQuantVenda

        tstCancelar.Enabled = True
        tstFinalizar.Enabled = True
        tstImprimir.Enabled = True
        tstConfigurar.Enabled = True

        tstAbrir.Enabled = False
        tstNovo.Enabled = False
        btnExcluir.Enabled = False
        btnSalvar.Enabled = False

        LimparTxts()
        intIdItemCupom = -1
        txtCodItem.Enabled = True
        txtCodItem.Focus()
    End Sub

    ''' <summary>
    ''' Rebuilds dSet_CupomInput as an empty table shaped like movimento, which btnSalvar_Click
    ''' needs for NewRow. On a database error it leaves dSet_CupomInput with no tables after showing
    ''' the message.
    ''' </summary>
    Private Sub Iniciar_dSet_CupomInput()
        If dSet_CupomInput.Tables.Count > 0 Then dSet_CupomInput.Tables.Clear()
        Dim strSQLx As String = String.Empty
        Try
            myConexaoF.Open()
            strSQLx = "SELECT * FROM "
            strSQLx = strSQLx & " movimento "
            ' If no IdMov is negative, only the columns come back, giving an empty insertion
            ' template.
            strSQLx = strSQLx & "  WHERE IdMov<0" '<---
            Dim objComando As New FbCommand(strSQLx, myConexaoF)
            objAdaptadorF.SelectCommand = objComando
            objAdaptadorF.Fill(dSet_CupomInput)
        Catch ex As Exception
            MsgBox("Erro no Banco de dados." & vbCrLf & "O sistema retornou: -Iniciar-dSetCupomInput- " & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ERRO...")
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Finally
            myConexaoF.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Styles the six-column layout of dSet_CupomUI and does nothing while the grid is empty.
    ''' Widths are fractions of the grid width totalling 0.98. On a 932-pixel grid that gives 214,
    ''' 298, 140, 84 and 177 pixels, since Convert.ToInt32 rounds to the nearest integer.
    ''' </summary>
    Private Sub ConfigurarGridCupom()
        If dgvCupom.Rows.Count <= 0 Then Exit Sub
        Dim cont As Integer = dgvCupom.Rows.Count
        If cont > 0 Then dgvCupom.ClearSelection()
        With dgvCupom
            .RowHeadersVisible = False
        End With

        ' Column 0 holds the item id, which is kept for lookups but not shown.
        dgvCupom.Columns(0).Visible = False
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
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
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
        With dgvCupom
            Dim colCount As Integer = .Columns.Count
            For colCtr As Integer = 0 To colCount - 1
                ' With sorting off, the display keeps the newest-first order produced by inserting
                ' at index 0.
                .Columns(colCtr).SortMode = DataGridViewColumnSortMode.NotSortable
            Next colCtr
        End With
    End Sub

    ''' <summary>
    ''' Scales the edit panel to 361/932 of the client width and then recomputes the grid columns,
    ''' whose widths depend on dgvCupom.Width.
    ''' </summary>
    Private Sub frmCupom_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Resize
        Dim clintGridWidth As Integer = 932
        Dim clintFormWidth As Integer = Convert.ToInt32(Me.ClientSize.Width)
        ' VB's / is floating-point division and Convert.ToInt32 rounds. For example, a client
        ' width of 1200 gives 1200 × 361 / 932 ≈ 464.8, so 465.
        Me.pnlEditar.Width = Convert.ToInt32((clintFormWidth * 361) / clintGridWidth)

        ConfigurarGridCupom()
    End Sub

    ''' <summary>
    ''' Asks for confirmation only when the grid has rows. It then drops the current receipt id,
    ''' empties the grid, clears fields and totals, and puts the toolbar back in its no-open-receipt
    ''' state.
    ''' </summary>
    Private Sub tstCancelar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tstCancelar.Click
        Dim rtc As MsgBoxResult
        If Me.dgvCupom.Rows.Count > 0 Then
            rtc = MsgBox("O cupom aberto será perdido." & vbCrLf & "Sair assim mesmo???", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "Cupom aberto...")
            If rtc = MsgBoxResult.No Then Exit Sub
        End If
        intIdCupom = -1
        ' The DataSource must be detached first, because a DataGridView does not allow Rows.Clear
        ' while bound.
        dgvCupom.DataSource = Nothing
        dgvCupom.Columns.Clear()
        dgvCupom.Rows.Clear()
        LimparTxts()
        LimparTotais()      'SubCupom, Acresc, desconto, valorpago, valortroco
        Me.tstCancelar.Enabled = False
        Me.tstFinalizar.Enabled = False
        Me.tstImprimir.Enabled = False
        Me.tstConfigurar.Enabled = False

        Me.tstAbrir.Enabled = True
        Me.tstNovo.Enabled = True
        Me.btnExcluir.Enabled = False
        Me.btnSalvar.Enabled = False

        ' The edit panel stays disabled until a receipt is started or opened again.
        Me.pnlEditar.Enabled = False
        dgvCupom.Focus()
        txtCupom.Text = "" 'Pre preencher ok 08apr17
        tstNovo.Checked = True
    End Sub 'Cancelar

End Class

' Runs an entry-receipt screen that adds stock, in a Windows Forms grid backed by datasets shared
' through ModuloECU and a Firebird connection. A receipt is started with Novo or loaded with
' Abrir. It fills ModuloECU.dSet_CupomEntradaUI, whose first table is bound to dgvCupomEntrada,
' while dSet_CupomEntradaInput and dSet_CupomEntradaItem hold matching rows at the same index.
' Selecting a row copies it into the edit boxes, and Excluir removes that index from all three
' datasets. Finalizar writes the Input rows to Movimento and the Item rows to Item, then resets
' the screen through Cancelar. The formLoading flag silences the selection handler while the grid
' is rebound, and each handler sets which toolbar buttons are enabled for the next step.
Option Compare Text

Imports FirebirdSql.Data.FirebirdClient

Partial Public Class frmCupomE
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Receipt id saved before the open dialog in tstAbrir_Click_OLD, so a changed
    ''' ModuloECU.intIdCupomEntrada afterwards shows that another receipt was picked.
    ''' </summary>
    Private intIdCupomEntradaOLD As Integer
    Private notTotalizar As Boolean

    ''' <summary>
    ''' Column layout assumes the query order IdItem, CodItem, NomeItem, VUitem, QuantE, ValorMov at
    ''' indexes 0 to 5. Widths are fractions of the current grid width that add up to 0.98. For a
    ''' grid 1000 pixels wide this gives 230, 320, 150, 90 and 190, which leaves 20 for the
    ''' scrollbar and borders. The hidden column 0 takes no space.
    ''' </summary>
    Private Sub ConfigurarGridCupomEntrada()

        ' An empty or unbound grid has no columns to format, so Columns(1) and the rest would
        ' fail.
        If dgvCupomEntrada.Rows.Count <= 0 Then
            Exit Sub
        End If

        Dim numLinhas As Integer = dgvCupomEntrada.Rows.Count

        If numLinhas > 0 Then                    'Vai tirar o traço no canto esquerdo superior da grade
            dgvCupomEntrada.ClearSelection()
        End If

        ' FORMATAR COLUNAS
        With dgvCupomEntrada
            .RowHeadersVisible = 0 : ' TIRAR HEADER

            ' Column 0 holds IdItem, which is kept for binding but not shown to the user.
            dgvCupomEntrada.Columns.Item(0).Visible = 0

            With dgvCupomEntrada.Columns(1)                                     'COD DO ITEM
                .HeaderText = "CÓDIGO"
                .Width = Convert.ToInt32(0.23 * dgvCupomEntrada.Width)
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            End With

            With dgvCupomEntrada.Columns(2)                                     'NOME DO ITEM
                .HeaderText = "NOME DO ITEM"
                .Width = Convert.ToInt32(0.32 * dgvCupomEntrada.Width)
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            End With

            With dgvCupomEntrada.Columns(3)                                    'VALOR UNITÁRIO DO ITEM
                .HeaderText = "($)UNIDADE "
                .Width = Convert.ToInt32(0.15 * dgvCupomEntrada.Width)
                ' The format uses the current culture's group and decimal separators, so the same
                ' value can show as 1.234,50 or 1,234.50.
                .DefaultCellStyle.Format = "###,###,##0.00"
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
            End With

            With dgvCupomEntrada.Columns(4)                                    'QUANTIDADE 
                .HeaderText = "QUANTIDADE"
                .Width = Convert.ToInt32(0.09 * dgvCupomEntrada.Width)
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            End With

            With dgvCupomEntrada.Columns(5)                                     'VALOR TOTAL = QUANTIDADE * VALOR UNITÁRIO 
                .HeaderText = "VALOR TOTAL"
                .Width = Convert.ToInt32(0.19 * dgvCupomEntrada.Width)
                .DefaultCellStyle.Format = "###,###,##0.00"
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight

            End With

            Dim coll As Integer
            ' btnExcluir and the selection handler use the grid row index as the DataTable row
            ' index, which only holds while the user cannot re-sort the view.
            For coll = 0 To (.Columns.Count - 1)                            'PROIBIR ORDENAÇÃO  
                .Columns.Item(coll).SortMode = DataGridViewColumnSortMode.NotSortable
            Next

        End With


    End Sub

    ''' <summary>
    ''' Widths are computed from the grid's width at the time of the call, so they are recalculated
    ''' each time the form resizes.
    ''' </summary>
    Private Sub frmCupomEntrada_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ConfigurarGridCupomEntrada()
    End Sub

    ''' <summary>
    ''' Asks for confirmation only while lines are showing. tstFinalizar relies on this: it empties
    ''' the grid first, then calls this handler without a prompt.
    ''' </summary>
    Private Sub tstCancelar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tstCancelar.Click

        If dgvCupomEntrada.Rows.Count > 0 Then
            Dim bttnResult As MsgBoxResult = MsgBox("O Cupom de Entrada aberto será perdido." & vbNewLine & "Sair assim mesmo???", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "CupomEntrada aberto...")
            If bttnResult = MsgBoxResult.No Then Exit Sub
        End If

        ' A value of -1 marks that no receipt is open.
        ModuloECU.intIdCupomEntrada = -1

        ' The binding is dropped first, because a bound DataGridView rejects Rows.Clear. Columns
        ' are then removed so the next binding builds its own.
        dgvCupomEntrada.DataSource = Nothing
        dgvCupomEntrada.Columns.Clear()
        dgvCupomEntrada.Rows.Clear()

        LimparTxts()

        ' Leaves only Abrir and Novo available, which is the idle state of the screen.
        tstCancelar.Enabled = False
        tstFinalizar.Enabled = False
        tstImprimir.Enabled = False
        tstConfigurar.Enabled = False
        tstAbrir.Enabled = True
        tstNovo.Enabled = True
        btnExcluir.Enabled = False
        btnSalvar.Enabled = False
        pnlEditar.Enabled = False
        dgvCupomEntrada.Focus()
        txtCupom.Text = ""
        tstNovo.Checked = True

    End Sub

    ''' <summary>
    ''' The discount is fixed at zero, so the total always equals decSubTotalCupomEntrada. For
    ''' example, a subtotal of 125.5 shows as 125,50 or 125.50 depending on culture, and the same
    ''' value goes to the totals dataset.
    ''' </summary>
    Public Sub TotalizarCupomEntrada()
        Dim decValorTotalCupom As Decimal
        Dim decDescontoCupom As Decimal = 0

        decValorTotalCupom = Decimal.Subtract(decSubTotalCupomEntrada, decDescontoCupom)
        lblTotalCupomEntrada.Text = Format(decValorTotalCupom, "###,###,##0.00")
        ModuloECU.Preencher_dSetTotais(decValorTotalCupom, decDescontoCupom)

    End Sub

    Private Sub tstAbrir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tstAbrir.Click
        ' The open dialog sets this id only when a receipt is chosen, so if it is still -1
        ' afterwards the dialog was cancelled.
        ModuloECU.intIdCupomSelecionado = -1                               'Zerar variável para verificar retorno da abertura do cupom

        frmCupomEabrir.ShowDialog()

        If ModuloECU.intIdCupomSelecionado = -1 Then                            ' se o cupom selecionado e EStá RESERVADO = -1 então0 RECEBER
            Exit Sub                                                   ' se for -1 tentou cancelar
        End If

        ' The open dialog can ask for edit mode, in which case the receipt is handled by
        ' frmCupomEeditar rather than loaded here. The flag is reset first so the next open does
        ' not inherit it.
        If ModuloECU.editarCupom = True Then
            ModuloECU.editarCupom = False
            ' Me.Close does not end this handler, so it leaves after the edit dialog returns
            ' instead of going on to AbrirCupomSelecionado on the closed form.
            Me.Close()
            frmCupomEeditar.ShowDialog()
            Exit Sub
        End If

        AbrirCupomSelecionado()

    End Sub

    Private Sub tstAbrir_ClickOLD_1jul20(ByVal sender As Object, ByVal e As System.EventArgs)
        ModuloECU.intIdCupomSelecionado = -1                               'Zerar variável para verificar retorno da abertura do cupom

        frmCupomEabrir.ShowDialog()

        If ModuloECU.intIdCupomSelecionado = -1 Then                            ' se o cupom selecionado e EStá RESERVADO = -1 então0 RECEBER
            Exit Sub                                                   ' se for -1 tentou cancelar
        End If

        AbrirCupomSelecionado()

    End Sub

    Private Sub tstAbrir_Click_OLD(ByVal sender As Object, ByVal e As System.EventArgs)                              '20maio16
        intIdCupomEntradaOLD = ModuloECU.intIdCupomEntrada
        frmCupomEabrir.ShowDialog()

        ' An unchanged id means the dialog returned without picking a different receipt.
        If intIdCupomEntradaOLD = ModuloECU.intIdCupomEntrada Then
            Exit Sub
        End If

        If ModuloECU.intIdCupomEntrada = -1 Then
            Exit Sub
        End If

        Preencher_DadosIniciais_Txt()

        Dim bolTemp As Boolean = Preencher_dSet_CupomEntradaUI_AbrirCupomEntrada()

        If bolTemp = False Then
            Exit Sub
        End If

        ' Blocks the selection handler while the new DataSource raises selection events on rows
        ' that are not yet formatted.
        formLoading = True

        dgvCupomEntrada.DataSource = ModuloECU.dSet_CupomEntradaUI.Tables(0)
        ConfigurarGridCupomEntrada()

        formLoading = False

        Dim DecDescontoCupom As Decimal = 0
        Dim decValoTotalCupom As Decimal = 0
        Dim decSubTotalCupom As Decimal = 0

        If ModuloECU.dSetTotais.Tables.Count > 0 Then
            ' The totals table is read as one row (the total only) or three rows (subtotal,
            ' discount, total), with the value in column 1. Any other row count leaves the label
            ' as it was.
            If ModuloECU.dSetTotais.Tables(0).Rows.Count = 1 Then
                Decimal.TryParse(ModuloECU.dSetTotais.Tables(0).Rows(0).Item(1).ToString(), decValoTotalCupom)
                notTotalizar = True
                notTotalizar = False
                lblTotalCupomEntrada.Text = Format(decValoTotalCupom, "###,###,##0.00")
            ElseIf ModuloECU.dSetTotais.Tables(0).Rows.Count = 3 Then
                Decimal.TryParse(ModuloECU.dSetTotais.Tables(0).Rows(0).Item(1).ToString(), decSubTotalCupom)
                Decimal.TryParse(ModuloECU.dSetTotais.Tables(0).Rows(1).Item(1).ToString(), DecDescontoCupom)
                Decimal.TryParse(ModuloECU.dSetTotais.Tables(0).Rows(2).Item(1).ToString(), decValoTotalCupom)
                notTotalizar = True
                notTotalizar = False
                lblTotalCupomEntrada.Text = Format(decValoTotalCupom, "###,###,##0.00")
            End If
        Else
            lblTotalCupomEntrada.Text = "0,00"
        End If

        ' A loaded receipt is read-only here: the receipt panel is locked and only print,
        ' configure, open and new stay available.
        pnlCupom.Enabled = False
        tstCancelar.Enabled = False
        tstFinalizar.Enabled = False
        tstImprimir.Enabled = True
        tstConfigurar.Enabled = True
        tstAbrir.Enabled = True
        tstNovo.Enabled = True
        btnExcluir.Enabled = False
        btnSalvar.Enabled = False

    End Sub

    Private Sub tstNovo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tstNovo.Click
        ' Insert_NovoCupomEntrada returns the new receipt id, or -1 when the insert did not
        ' happen, in which case the form is left as it was.
        ModuloECU.intIdCupomEntrada = Insert_NovoCupomEntrada()

        If ModuloECU.intIdCupomEntrada = -1 Then
            Exit Sub
        End If
        LimparTxts()
        txtCliente.Text = "Fornecedor - diversos..."

        ModuloECU.dteTemp = Now

        ' Each of the four shared datasets is emptied so that no lines or totals from a previous
        ' receipt carry into the new one. The two Iniciar calls then rebuild the Input and UI
        ' tables.
        If ModuloECU.dSet_CupomEntradaInput.Tables.Count > 0 Then                            ' LIMPAR DADOS DO CUPOM 
            ModuloECU.dSet_CupomEntradaInput.Tables.Clear()
        End If

        If ModuloECU.dSet_CupomEntradaUI.Tables.Count > 0 Then
            ModuloECU.dSet_CupomEntradaUI.Tables.Clear()
        End If

        If ModuloECU.dSet_CupomEntradaItem.Tables.Count > 0 Then
            ModuloECU.dSet_CupomEntradaItem.Tables.Clear()
        End If

        If ModuloECU.dSetTotais.Tables.Count > 0 Then
            ModuloECU.dSetTotais.Tables.Clear()
        End If

        Iniciar_dSet_CupomEntradaInput()
        Iniciar_dSetCupomEntradaUI()

        decSubTotalCupomEntrada = 0

        ModuloECU.dteTemp = Now

        Preencher_DadosIniciais_Txt()

        dgvCupomEntrada.DataSource = Nothing
        dgvCupomEntrada.Columns.Clear()
        dgvCupomEntrada.Rows.Clear()

        ' The literal uses a comma as the decimal separator, unlike the culture-based Format calls
        ' used elsewhere.
        lblTotalCupomEntrada.Text = "0,00"
        pnlEditar.Enabled = True
        pnlCupom.Enabled = True
        tstCancelar.Enabled = True
        tstFinalizar.Enabled = False
        tstImprimir.Enabled = False
        tstConfigurar.Enabled = False
        ' Open and New stay disabled until the receipt is finalised or cancelled, so only one
        ' receipt is built at a time.
        tstAbrir.Enabled = False
        tstNovo.Enabled = False
        btnExcluir.Enabled = False
        btnSalvar.Enabled = False
        txtCodItem.Enabled = True
        txtCodItem.Focus()
    End Sub

    Private Sub btnExcluir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExcluir.Click

        If dgvCupomEntrada.CurrentRow Is Nothing Then
            Exit Sub
        End If

        ' The same index is used in all three datasets. This requires that their rows were added
        ' in the same order as the grid rows.
        Dim numeroIndexCurrentRow As Integer = dgvCupomEntrada.CurrentRow.Index
        formLoading = True

        Dim decValorTotalItem As Decimal

        ' The item total is read before the rows are removed, because afterwards the index points
        ' to the next line. Column 5 holds the line value.
        decValorTotalItem = Convert.ToDecimal(ModuloECU.dSet_CupomEntradaUI.Tables(0).Rows(numeroIndexCurrentRow).Item(5))

        ModuloECU.dSet_CupomEntradaInput.Tables(0).Rows.RemoveAt(numeroIndexCurrentRow)
        ModuloECU.dSet_CupomEntradaUI.Tables(0).Rows.RemoveAt(numeroIndexCurrentRow)
        ModuloECU.dSet_CupomEntradaItem.Tables(0).Rows.RemoveAt(numeroIndexCurrentRow)

        dgvCupomEntrada.DataSource = ModuloECU.dSet_CupomEntradaUI.Tables(0)

        ConfigurarGridCupomEntrada()

        dgvCupomEntrada.ClearSelection()

        formLoading = False

        ' Keeps the running subtotal in step with the removed line. For example, a subtotal of 100
        ' with a removed line of 30 becomes 70, which TotalizarCupomEntrada then displays.
        decSubTotalCupomEntrada = Decimal.Subtract(decSubTotalCupomEntrada, decValorTotalItem)

        TotalizarCupomEntrada()
        ' Clicking btnNovo returns the edit panel to entering a new line after the deletion.
        btnNovo.PerformClick()

    End Sub

    ''' <summary>
    ''' Copies the selected line into the edit boxes so it can be reviewed or deleted. The handler
    ''' exits early during rebinding or when there is no current row.
    ''' </summary>
    Private Sub dgvCupomEntrada_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvCupomEntrada.SelectionChanged

        If formLoading = True Then
            Exit Sub
        End If

        If dgvCupomEntrada.CurrentRow Is Nothing Then                                   ' Proibe continuar handler
            Exit Sub
        End If

        Dim indexOfRow As Integer = dgvCupomEntrada.CurrentRow.Index

        If ModuloECU.dSet_CupomEntradaUI.Tables(0).Rows(indexOfRow).Item(1) Is Nothing Or _
         ModuloECU.dSet_CupomEntradaUI.Tables(0).Rows(indexOfRow).Item(1) Is DBNull.Value Then
            txtCodItem.Text = ""
        Else
            txtCodItem.Text = Trim(ModuloECU.dSet_CupomEntradaUI.Tables(0).Rows(indexOfRow).Item(1).ToString)
        End If

        If ModuloECU.dSet_CupomEntradaUI.Tables(0).Rows(indexOfRow).Item(2) Is Nothing Or _
       ModuloECU.dSet_CupomEntradaUI.Tables(0).Rows(indexOfRow).Item(2) Is DBNull.Value Then
            txtNomeItem.Text = ""
        Else
            txtNomeItem.Text = Trim(ModuloECU.dSet_CupomEntradaUI.Tables(0).Rows(indexOfRow).Item(2).ToString)
        End If

        Dim decValorTotalCupomEntrada As Decimal = 0

        If ModuloECU.dSet_CupomEntradaUI.Tables(0).Rows(indexOfRow).Item(3) Is Nothing Or _
         ModuloECU.dSet_CupomEntradaUI.Tables(0).Rows(indexOfRow).Item(3) Is DBNull.Value Then
            MsgBox("Erro inesperado no DataSet.", MsgBoxStyle.Information, "Erro...")
            btnNovo.PerformClick()
            Exit Sub
        Else
            Decimal.TryParse(ModuloECU.dSet_CupomEntradaUI.Tables(0).Rows(indexOfRow).Item(3).ToString, decValorTotalCupomEntrada)
            ' A zero result stands for a failed conversion. A real unit price of zero is therefore
            ' treated the same way, and the form goes back to new-line entry.
            If decValorTotalCupomEntrada = 0 Then                                         ' Verifica erro de conversão de string to Decimal e retorna EXIT SUB Neste caso
                btnNovo.PerformClick()
                Exit Sub
            End If

            txtValorUnitarioX.Text = Format(decValorTotalCupomEntrada, "###,###,##0.00")
        End If

        ' A missing quantity shows as 1 instead of blocking the selection.
        Dim intQuantidade As Integer = 1
        If ModuloECU.dSet_CupomEntradaUI.Tables(0).Rows(indexOfRow).Item(4) Is Nothing Or _
               ModuloECU.dSet_CupomEntradaUI.Tables(0).Rows(indexOfRow).Item(4) Is DBNull.Value Then
        Else
            intQuantidade = Convert.ToInt32(ModuloECU.dSet_CupomEntradaUI.Tables(0).Rows(indexOfRow).Item(4))
        End If

        txtQuantidade.Text = intQuantidade.ToString

        Dim decValorTotalItem As Decimal = 0

        If ModuloECU.dSet_CupomEntradaUI.Tables(0).Rows(indexOfRow).Item(5) Is Nothing Or _
         ModuloECU.dSet_CupomEntradaUI.Tables(0).Rows(indexOfRow).Item(5) Is DBNull.Value Then
            MsgBox("Erro inesperado no DataSet.", MsgBoxStyle.Information, "Erro...")
            btnNovo.PerformClick()
            Exit Sub
        Else
            Decimal.TryParse(ModuloECU.dSet_CupomEntradaUI.Tables(0).Rows(indexOfRow).Item(5).ToString, decValorTotalItem)
            If decValorTotalItem = 0 Then                                         ' Verifica erro de conversão de string to Decimal e retorna EXIT SUB Neste caso
                btnNovo.PerformClick()
                Exit Sub
            End If

            txtValorTotal.Text = Format(decValorTotalItem, "###,###,##0.00")
        End If

        ' With a line selected, its code is locked and only deletion is offered; saving is
        ' disabled.
        txtCodItem.Enabled = False
        tstCancelar.Enabled = True
        tstFinalizar.Enabled = True
        tstImprimir.Enabled = True
        tstConfigurar.Enabled = True
        tstAbrir.Enabled = False
        tstNovo.Enabled = False
        btnExcluir.Enabled = True
        btnSalvar.Enabled = False


    End Sub

    Private Sub tstSair_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tstSair.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns True when the lines of the receipt in ModuloECU.intIdCupomEntrada were loaded into a
    ''' fresh table 0 of dSet_CupomEntradaUI. It returns False after showing the error, so callers
    ''' can stop.
    ''' </summary>
    Public Function Preencher_dSet_CupomEntradaUI_AbrirCupomEntrada() As Boolean

        ' Fill would otherwise add to or merge with the tables left from an earlier receipt, not
        ' start at table 0.
        If ModuloECU.dSet_CupomEntradaUI.Tables.Count > 0 Then
            ModuloECU.dSet_CupomEntradaUI.Tables.Clear()
        End If

        Dim aComando As String = String.Empty

        Try
            myConexaoF.Open()

            aComando = "SELECT mov.IdItem,  it.CodItem, it.NomeItem, it.VUitem, mov.QuantE,  mov.ValorMov  FROM "
            aComando += " Movimento "
            aComando += "  AS mov LEFT JOIN Item AS it ON mov.IdItem =it.IdItem WHERE mov.IdOrigem=3 AND mov.OrigemNum="
            aComando += ModuloECU.intIdCupomEntrada.ToString

            ' The unit price is derived as line value divided by quantity. For example, a ValorMov
            ' of 30 over a QuantE of 4 gives 7.5. The QuantE>0 filter keeps out zero-quantity
            ' rows, which would divide by zero. IdOrigem=3 limits rows to movements that came from
            ' entry receipts.
            aComando = "SELECT mov.IdItem,  it.CodItem, it.NomeItem, (mov.ValorMov/mov.QuantE) AS VUitem, mov.QuantE,  mov.ValorMov  FROM "
            aComando += " Movimento "
            aComando += "  AS mov LEFT JOIN Item AS it ON mov.IdItem =it.IdItem WHERE mov.QuantE>0 AND mov.IdOrigem=3 AND mov.OrigemNum="
            aComando += ModuloECU.intIdCupomEntrada.ToString

            Dim cmdSQL As New FbCommand(aComando, myConexaoF)
            objAdaptadorF.SelectCommand = cmdSQL
            objAdaptadorF.Fill(ModuloECU.dSet_CupomEntradaUI)

            ' The Finally block still runs after this Return, so the connection is closed on both
            ' success and failure.
            Return True

        Catch ex As Exception
            MsgBox("Erro no Banco de dados." & _
                 "O sistema retornou: " & _
                 "-AbrirCupomEntrada-PreencherDset- " & vbNewLine & _
                  ex.Message, MsgBoxStyle.Critical, "ERRO...")
            Cursor.Current = Cursors.Default
            Return False
        Finally
            myConexaoF.Close()
        End Try

    End Function


    ''' <summary>
    ''' The lookup dialog passes back the chosen item through ModuloECU.strTemp (code) and
    ''' ModuloECU.intTemp (id). An empty code or an id of -1 means nothing was chosen.
    ''' </summary>
    Private Sub tstConsultar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstConsultar.Click

        frmItemConsultar.ShowDialog()
        If ModuloECU.strTemp = String.Empty Or ModuloECU.intTemp = -1 Then
            Exit Sub
        Else
            LimparTxts()
            txtCodItem.Text = ModuloECU.strTemp             'esta pegando o código ao voltar de consulta
            intIdItemCupomEntrada = ModuloECU.intTemp       'esta pegando o Id ao voltar de consulta
            txtQuantidade.Enabled = True
            txtValorUnitarioX.Enabled = True
            txtValorTotal.Enabled = True
            btnSalvar.Enabled = True
            ' The item's stored data is loaded into the boxes before focus moves to the quantity,
            ' which is the first field to edit.
            PreencherTxt_com_DadosItem(intIdItemCupomEntrada)
            txtQuantidade.SelectAll()
            txtQuantidade.Focus()
        End If

    End Sub

    Private Sub tstFinalizar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tstFinalizar.Click

        ' A receipt with no lines (Novo Item enables this button) has nothing to finalise.
        If dgvCupomEntrada.Rows.Count <= 0 Then
            Exit Sub
        End If

        Dim bolTemp As Boolean

        If ModuloECU.dSetUpdate.Tables.Count > 0 Then
            ModuloECU.dSetUpdate.Tables.Clear()
        End If


        ' A copy is posted, so the update routine works on its own dataset rather than on the
        ' receipt's input tables.
        ModuloECU.dSetUpdate = ModuloECU.dSet_CupomEntradaInput.Copy                                                              'MODIFICAÇÕES DA VERSÃO 1.0.4

        ' Later steps run only if Movimento was written. A False return stops before the receipt
        ' value and item stock are touched.
        bolTemp = ModuloECU.Update_tableMovimento_com_dSetUpdate()                                                                'ATUALIZARA TABLE MOVIMENTO COM OS DADOS DO CUPOMENTRADA

        If bolTemp = False Then                                                            'VERIFICA SE ATUALIZOU COM SUCESSO
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        Update_tableCupomEntrada_ValorCupomEntrada()


        ' Writes the receipt's item changes from the Item dataset. PreencherDsetItem then reloads
        ' the item data so later lookups see the new values.
        bolTemp = Update_tableItem_com_SubSet(ModuloECU.dSet_CupomEntradaItem)

        If bolTemp = False Then
            Cursor.Current = Cursors.Default
            Exit Sub
        End If
        PreencherDsetItem()

        MsgBox("Entradas incluídas no Estoque com sucesso!", MsgBoxStyle.Information, "Inclusão efetuada...")
        ' The grid is emptied before Cancelar is triggered, so Cancelar finds no rows, skips its
        ' prompt and returns the screen to the idle state.
        dgvCupomEntrada.DataSource = Nothing
        dgvCupomEntrada.Columns.Clear()
        dgvCupomEntrada.Rows.Clear()

        tstCancelar.PerformClick()


    End Sub

    Private Sub tstFinalizar_Click_OLD(ByVal sender As Object, ByVal e As System.EventArgs)

        If ModuloECU.dSetUpdate.Tables.Count > 0 Then
            ModuloECU.dSetUpdate.Tables.Clear()
        End If


        ModuloECU.dSetUpdate = ModuloECU.dSet_CupomEntradaInput.Copy                                                              'MODIFICAÇÕES DA VERSÃO 1.0.4

        Dim bolTemp As Boolean = ModuloECU.Update_tableMovimento_com_dSetUpdate()                                                                'ATUALIZARA TABLE MOVIMENTO COM OS DADOS DO CUPOMENTRADA

        If bolTemp = False Then                                                            'VERIFICA SE ATUALIZOU COM SUCESSO
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        ' After Movimento is written, the exit and gross-profit summaries are rebuilt and saved
        ' from the same update dataset.
        ModuloECU.Preencher_dSetSumSaida()
        ModuloECU.Preencher_dSetLucroBruto()
        ModuloECU.Update_SumEntrada_SumSaida()
        ModuloECU.Update_dSetLucroBruto_com_dSetUpdate(ModuloECU.dSetUpdate)
        ModuloECU.Update_LucroBruto_com_dSetLucroBruto()


        ' The receipt value is added to the stored ValorCupomEntrada, not written over it, so
        ' repeated runs add up on the same receipt.
        Dim aComando As String = "UPDATE CupomEntrada SET ValorCupomEntrada = ValorCupomEntrada + @ValorCupomEntrada , DescontoCupomEntrada=@DescontoCupomEntrada " & _
                                 " Where IdCupomEntrada=@IdCupomEntrada  "
        Dim adpComando As New FbCommand(aComando, myConexaoF)

        Dim decValorTotalCupomEntrada As Decimal = 0

        ' The total is read back from the label text, so it is parsed with the same culture that
        ' formatted it. A zero result stops before the database is touched.
        Decimal.TryParse(lblTotalCupomEntrada.Text, decValorTotalCupomEntrada)

        If decValorTotalCupomEntrada = 0 Then
            MsgBox("Erro ao totalizar CupomEntrada.", MsgBoxStyle.Information, "Erro...")
            Exit Sub
        End If

        Dim decDescontoCupomEntrada As Decimal = 0
        adpComando.Parameters.Add("@ValorCupomEntrada", FbDbType.Double).Value = decValorTotalCupomEntrada                               ' MODIFICADO 3mai16
        adpComando.Parameters.Add("@DescontoCupomEntrada", FbDbType.Double).Value = decDescontoCupomEntrada
        adpComando.Parameters.Add("@IdCupomEntrada", FbDbType.Integer).Value = ModuloECU.intIdCupomEntrada

        Dim intRegistrosRetornados As Integer
        Try
            myConexaoF.Open()
            intRegistrosRetornados = adpComando.ExecuteNonQuery
        Catch ex As Exception
            MsgBox("Erro ao totalizar CupomEntrada." & _
                   " O sistema retornou: " & vbNewLine & _
                   ex.Message, MsgBoxStyle.Information, "Erro...")
            Exit Sub
        Finally
            myConexaoF.Close()
            Cursor.Current = Cursors.Default
        End Try

        ' Once the database update succeeds, the form immediately starts another new receipt.
        tstNovo.Enabled = True
        tstNovo.PerformClick()
        txtCodItem.Enabled = True
        txtCodItem.Focus()

    End Sub

    Private Sub tstImprimir_Click_OLD2(ByVal sender As Object, ByVal e As System.EventArgs)                  '20maio16

        If dgvCupomEntrada.Rows.Count <= 0 Then
            Exit Sub
        End If

        ' The UI dataset is reused as the print source. Its old tables are cleared so that
        ' "dtItens" is the only table added here.
        If ModuloECU.dSet_CupomEntradaUI.Tables.Count > 0 Then                                       ' Limpar para nova conversão, se necessita, após usar para Crystal Print.
            ModuloECU.dSet_CupomEntradaUI.Tables.Clear()
        End If

        Try
            Dim dc As DataColumn
            Dim dr As DataRow
            ModuloECU.dSet_CupomEntradaUI.Tables.Add("dtItens")

            ' One untyped column is created for each grid column, named after it. Each cell then
            ' gets the grid's FormattedValue, so amounts are printed as they appear on screen,
            ' e.g. 1.234,50, not as raw decimals.
            For Each dgvcol As DataGridViewColumn In dgvCupomEntrada.Columns
                dc = New DataColumn(dgvcol.Name)
                ModuloECU.dSet_CupomEntradaUI.Tables("dtItens").Columns.Add(dc)
            Next

            For rowCont As Integer = 0 To dgvCupomEntrada.Rows.Count - 1
                dr = ModuloECU.dSet_CupomEntradaUI.Tables("dtItens").Rows.Add
                For Each dgvcell As DataGridViewColumn In dgvCupomEntrada.Columns
                    dr(dgvcell.Index) = dgvCupomEntrada.Rows(rowCont).Cells(dgvcell.Index).FormattedValue
                Next
            Next
        Catch ex As Exception

        End Try

        PrintPreviewDialogCupom.ShowDialog()

    End Sub

End Class

' Runs the sale screen of a coupon: it starts a new coupon, shows its items in dgvCupom bound to
' the first table of dSet_CupomUI, turns a percentage or a typed value into an end-of-sale
' discount, removes items, finalizes by writing movements and items to the database, and reopens
' saved coupons. The running subtotal lives in decSubTotalCupom, and the flags notContinuar,
' notTotalizar, notTotalizarCupom and formLoading stop text and selection events from
' recalculating while the code itself changes controls. dSet_CupomInput, dSet_CupomUI and
' dSet_CupomItem are read and removed by the same row index, so their rows must stay in step with
' the grid. tstNovo_Click must run before items are entered, and tstFinalizar_Click ends the
' coupon and resets the screen.
Option Compare Text

Imports FirebirdSql.Data.FirebirdClient
Imports Microsoft.Reporting.WinForms
Imports System.Drawing.Printing

Partial Public Class frmCupom
    Inherits System.Windows.Forms.Form

#Region "Declaração Variáveis"
#End Region

    ''' <summary>
    ''' Total is the subtotal minus the typed discount: with decSubTotalCupom 150 and
    ''' txtValorDesconto "15,00" the label shows 135,00. Text that fails to parse leaves the
    ''' discount at 0. No lower bound is applied, so a discount above the subtotal gives a negative
    ''' total, and both figures are then handed to Preencher_dSetTotais.
    ''' </summary>
    Sub TotalizarCupom()
        Dim decTotal As Decimal
        Dim decDesconto As Decimal

        decDesconto = 0
        Decimal.TryParse(txtValorDesconto.Text, decDesconto)
        decTotal = 0
        decTotal = Decimal.Subtract(decSubTotalCupom, decDesconto)
        lblTotalCupom.Text = Format(decTotal, "###,###,##0.00")
        Preencher_dSetTotais(decTotal, decDesconto)
    End Sub

    Private Sub txtPorCento_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtPorCento.KeyPress
    End Sub

    ''' <summary>
    ''' Turns a whole-number percentage into a discount value. notContinuar works once: when it is
    ''' set, this change is ignored and the flag is cleared, so the next change calculates again.
    ''' </summary>
    Private Sub txtPorCento_TextChanged(sender As Object, e As EventArgs) Handles txtPorCento.TextChanged
        'para desconto no final da venda
        Dim intPercentagem As Integer
        Dim decTotal As Decimal, decDesconto As Decimal

        If notContinuar = True Then
            notContinuar = False
            Exit Sub
        End If
        intPercentagem = 0
        ' Integer.TryParse rejects text with a decimal part, so "10,5" leaves the percentage at 0
        ' and the discount becomes 0.
        Integer.TryParse(txtPorCento.Text, intPercentagem)
        decDesconto = 0
        ' Subtotal 200 at 10 percent gives 200 * 10 / 100 = 20, which is written as 20,00 in the
        ' culture's format.
        decDesconto = Decimal.Divide(Decimal.Multiply(decSubTotalCupom, intPercentagem), 100)
        ' Writing this box raises txtValorDesconto_TextChanged, which totals the coupon unless a
        ' suppress flag is on. The direct TotalizarCupom call that follows updates the total even
        ' when those flags are set.
        txtValorDesconto.Text = Format(decDesconto, "#,###,##0.00")
        'preenche_dSetTotais será invocado no evento TxtDesconto.TextChanged
        TotalizarCupom()

    End Sub
    ''' <summary>
    ''' Either flag stops totaling. notTotalizar is raised around code that clears or loads this
    ''' box, so the loaded total is not recomputed from decSubTotalCupom. notTotalizarCupom is
    ''' cleared once a selected coupon has been opened.
    ''' </summary>
    Private Sub txtValorDesconto_TextChanged(sender As Object, e As EventArgs) Handles txtValorDesconto.TextChanged
        If notTotalizar = True Then
            Exit Sub
        End If
        If notTotalizarCupom = True Then
            Exit Sub
        End If
        TotalizarCupom()

    End Sub

    ''' <summary>
    ''' When the user types a value while txtPercentagem still holds a percentage, the percentage is
    ''' emptied, so the discount comes only from the typed value.
    ''' </summary>
    Private Sub txtValorDesconto_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtValorDesconto.KeyPress
        'para desconto no final da venda

        If txtPercentagem.Text = vbNullString Then
        Else
            notContinuar = True 'ao digitar o valor com virgula, automaticamente estava computando a percentagem de desconto.
            txtPercentagem.Text = vbNullString
        End If

    End Sub

    ''' <summary>
    ''' Reads a decimal percentage, so fractions such as 12,5 work: 12,5 percent of 80 gives a
    ''' discount of 10. A value of 100 or more is not applied; the text is selected and focused for
    ''' correction, and txtValorDesconto keeps its old value. Negative input is not blocked and
    ''' gives a negative discount.
    ''' </summary>
    Private Sub CalcularDesconto()
        Dim intPercentagem As Decimal
        Dim decTotal As Decimal, decDesconto As Decimal
        intPercentagem = 0
        Decimal.TryParse(txtPercentagem.Text, intPercentagem)
        If intPercentagem >= 100 Then
            txtPercentagem.SelectAll() : txtPercentagem.Focus()
        Else
            decDesconto = 0
            decDesconto = Decimal.Divide(Decimal.Multiply(decSubTotalCupom, intPercentagem), 100)
            txtValorDesconto.Text = Format(decDesconto, "#,###,##0.00")
            'txtValorDesconto_TextChanged() invoca TotalizarCupom()
        End If
    End Sub
    ''' <summary>
    ''' Same calculation as CalcularDesconto, but it reads the whole-number field txtPorCento and
    ''' changes txtValorDesconto only for a percentage above 0. Zero or text that does not parse
    ''' leaves the current discount in place, and no upper limit is checked.
    ''' </summary>
    Private Sub CalcularDesconto_PercentagemInt()
        Dim intPercentagem As Integer
        Dim decTotal As Decimal, decDesconto As Decimal

        intPercentagem = 0
        Integer.TryParse(txtPorCento.Text, intPercentagem)
        If intPercentagem > 0 Then
            decDesconto = 0
            decDesconto = Decimal.Divide(Decimal.Multiply(decSubTotalCupom, intPercentagem), 100)
            txtValorDesconto.Text = Format(decDesconto, "#,###,##0.00")
            'preenche_dSetTotais() será invocado no evento TxtDesconto.TextChanged

        End If
    End Sub

    ''' <summary>
    ''' The dialog reports the user's choice through module fields. The -1 set first marks "nothing
    ''' chosen", so a cancelled dialog is told apart from a real selection.
    ''' </summary>
    Private Sub tstAbrir_Click(sender As Object, e As EventArgs) Handles tstAbrir.Click
        ModuloECU.intIdCupomSelecionado = (-1)
        frmCupomAbrir.ShowDialog()

        'novo código
        If ModuloECU.intIdCupomSelecionado = (-1) Then
            Exit Sub
        End If
        'new: Deve Editar
        If ModuloECU.editarCupom = True Then
            ModuloECU.editarCupom = False
            Me.Close()
            frmCupomEditar.ShowDialog()
            Exit Sub
        End If

        ' Loads the chosen coupon into this screen and then clears notTotalizarCupom, so discount
        ' edits total the coupon again.
        AbrirCupomSelecionado()
        notTotalizarCupom = False
        Exit Sub

    End Sub

    ''' <summary>
    ''' Same flow as tstAbrir_Click without the editing branch and without clearing
    ''' notTotalizarCupom. It has no Handles clause, so no toolbar click reaches it by itself.
    ''' </summary>
    Private Sub tstAbrir_Click_OLD_1jul20(sender As Object, e As EventArgs)
        ModuloECU.intIdCupomSelecionado = (-1)
        frmCupomAbrir.ShowDialog()

        'novo código

        If ModuloECU.intIdCupomSelecionado = (-1) Then
            Exit Sub
        End If

        AbrirCupomSelecionado()

    End Sub

    ''' <summary>
    ''' Detects a new choice by comparing intIdCupom before and after the dialog: an unchanged id or
    ''' -1 exits. Otherwise it fills dSet_CupomUI from the database, binds the grid and copies the
    ''' totals from dSetTotais into the labels.
    ''' </summary>
    Private Sub tstAbrir_Click_OLD(sender As Object, e As EventArgs)
        intIdCupomOLD = ModuloECU.intIdCupom
        frmCupomAbrir.ShowDialog()

        If intIdCupomOLD = ModuloECU.intIdCupom Then
            Exit Sub
        Else
            If ModuloECU.intIdCupom = (-1) Then
                Exit Sub
            Else
                Dim result As Boolean
                Call Preencher_DadosIniciais_Txt()
                result = Preencher_dSet_CupomUI_AbrirCupom()

                If result = True Then
                    dgvCupom.DataSource = ModuloECU.dSet_CupomUI.Tables(0)
                    ConfigurarGridCupom()

                    Dim decSubTotal, decDesconto, decTotal As Decimal
                    decTotal = 0 : decSubTotal = 0 : decDesconto = 0

                    If ModuloECU.dSetTotais.Tables.Count > 0 Then 'Carregar TOTAIS
                        ' With a single totals row, column 1 of that row is shown as both subtotal
                        ' and total, and the discount box is left empty.
                        If ModuloECU.dSetTotais.Tables(0).Rows.Count = 1 Then 'para Compatibilizar c/ Versões Anteriores do Sistema a versão3.5
                            'esta coluna receberá a soma de todos os MovValor invocados - MovValor
                            'esta coluna receberá a soma de todos os MovValor invocados - MovDesconto
                            'esta coluna receberá a soma de itens vendidos_  não  consta no dSetTotais ainda - SomaItens
                            'esta coluna receberá a SubTotal-Desconto - SubTotal
                            Decimal.TryParse(ModuloECU.dSetTotais.Tables(0).Rows(0).Item(1).ToString, decTotal)
                            lblSubTotal.Text = Format(decTotal, "###,###,##0.00")
                            txtPorCento.Text = ""
                            ' notTotalizar brackets the write to txtValorDesconto, so its
                            ' TextChanged does not rebuild the total from decSubTotalCupom and
                            ' overwrite the total just loaded.
                            notTotalizar = True
                            txtValorDesconto.Text = ""
                            notTotalizar = False
                            lblTotalCupom.Text = Format(decTotal, "###,###,##0.00")

                        ElseIf ModuloECU.dSetTotais.Tables(0).Rows.Count = 3 Then
                            'row 3
                            'esta coluna receberá a SubTotal-Desconto - SubTotal 
                            'row 2
                            'esta coluna receberá a soma de todos os MovValor invocados - MovDesconto
                            'row 1
                            'esta coluna receberá a soma de todos os MovValor invocados - MovValor

                            Decimal.TryParse(ModuloECU.dSetTotais.Tables(0).Rows(0).Item(1).ToString, decSubTotal)
                            ' In the three-row layout, rows 0, 1 and 2 give subtotal, discount and
                            ' total, each read from column 1. A value that fails to parse shows as
                            ' 0,00.
                            Decimal.TryParse(ModuloECU.dSetTotais.Tables(0).Rows(1).Item(1).ToString, decDesconto)
                            Decimal.TryParse(ModuloECU.dSetTotais.Tables(0).Rows(2).Item(1).ToString, decTotal)
                            lblSubTotal.Text = Format(decSubTotal, "###,###,##0.00")
                            txtPorCento.Text = ""
                            notTotalizar = True
                            txtValorDesconto.Text = Format(decDesconto, "###,###,##0.00")
                            notTotalizar = False
                            lblTotalCupom.Text = Format(decTotal, "###,###,##0.00")
                        End If
                    Else
                        ' No totals table at all means both labels show zero.
                        lblSubTotal.Text = "0,00" : lblTotalCupom.Text = "0,00"
                    End If

                    ' An opened coupon is read-only: the item panel, cancel, finalize, delete and
                    ' save are disabled, and only print, configure, open and new stay active.
                    pnlCupom.Enabled = False
                    tstCancelar.Enabled = False
                    tstFinalizar.Enabled = False
                    tstImprimir.Enabled = True
                    tstConfigurar.Enabled = True
                    tstAbrir.Enabled = True
                    tstNovo.Enabled = True

                    btnExcluir.Enabled = False
                    btnSalvar.Enabled = False

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Insert_NovoCupom returns the new coupon id, or -1 when it fails; in that case the method
    ''' stops before any field or dataset is reset.
    ''' </summary>
    Private Sub tstNovo_Click(sender As Object, e As EventArgs) Handles tstNovo.Click
        ModuloECU.intIdCupom = Insert_NovoCupom()
        If ModuloECU.intIdCupom = (-1) Then Exit Sub

        LimparTxts()

        rbDinheiro.Checked = True
        txtParcela.Text = "1"
        txtOutra.Text = ""
        txtCliente.Text = "Cliente Preferencial"

        decTemp = Nothing
        DescontoAbatido = False
        dteTemp = DateAndTime.Now

        ' All four shared datasets are emptied, but only the input and UI sets are rebuilt by the
        ' Iniciar_ calls. dSet_CupomItem and dSetTotais stay without tables here.
        If dSet_CupomInput.Tables.Count > 0 Then dSet_CupomInput.Tables.Clear()
        If dSet_CupomUI.Tables.Count > 0 Then dSet_CupomUI.Tables.Clear()
        If dSet_CupomItem.Tables.Count > 0 Then dSet_CupomItem.Tables.Clear()
        If dSetTotais.Tables.Count > 0 Then dSetTotais.Tables.Clear()

        Iniciar_dSet_CupomInput()
        Iniciar_dSetCupomUI()
        decSubTotalCupom = 0 'zerando o subtotal da venda do cupom
        dteTemp = DateAndTime.Now

        Call Preencher_DadosIniciais_Txt()
        ' The grid is unbound before Rows.Clear because DataGridView.Rows.Clear throws on a
        ' data-bound grid.
        dgvCupom.DataSource = Nothing
        dgvCupom.Columns.Clear()
        dgvCupom.Rows.Clear()
        lblSubTotal.Text = "0,00"
        lblTotalCupom.Text = "0,00"
        txtPorCento.Text = ""
        txtPercentagem.Text = "0,00"
        txtValorDesconto.Text = ""

        ' Only item entry and cancel are enabled. tstFinalizar stays off until
        ' dgvCupom_SelectionChanged turns it on for a selected row.
        pnlEditar.Enabled = True
        pnlCupom.Enabled = True
        tstCancelar.Enabled = True
        tstFinalizar.Enabled = False
        tstImprimir.Enabled = False
        tstConfigurar.Enabled = False
        tstAbrir.Enabled = False
        tstNovo.Enabled = False

        btnExcluir.Enabled = False
        btnSalvar.Enabled = False
        txtCodItem.Enabled = True
        txtCodItem.Focus()

    End Sub

    ''' <summary>
    ''' Removes the selected line from all three datasets at the same index, which depends on their
    ''' rows matching the grid's row order. The line's value is taken from column 5 before removal.
    ''' A DBNull there makes Convert.ToDecimal throw before anything is removed.
    ''' </summary>
    Private Sub btnExcluir_Click(sender As Object, e As EventArgs) Handles btnExcluir.Click
        If dgvCupom.CurrentRow Is Nothing Then Exit Sub
        Dim Index As Integer
        Dim decRemover As Decimal

        Index = dgvCupom.CurrentRow.Index

        ' formLoading stops dgvCupom_SelectionChanged from filling the edit boxes from rows that
        ' are being removed and rebound.
        formLoading = True 'não executará o evento dgvCupom.SelectionChanged;

        decRemover = Convert.ToDecimal(dSet_CupomUI.Tables(0).Rows(Index).Item(5))
        'dSet_CupomInput
        dSet_CupomInput.Tables(0).Rows.RemoveAt(Index)
        'DataGridView
        dSet_CupomUI.Tables(0).Rows.RemoveAt(Index)
        dSet_CupomItem.Tables(0).Rows.RemoveAt(Index)

        dgvCupom.DataSource = ModuloECU.dSet_CupomUI.Tables(0)
        ConfigurarGridCupom()

        dgvCupom.ClearSelection()
        formLoading = False
        'Aqui subtrair o decRemover.
        ' Obrigatoriamente antes de finalizar o cupom. 
        ' Obrigatoriamente executar o tstFinalizar.Click depois de ExcluirItens.Click
        decSubTotalCupom = Decimal.Subtract(decSubTotalCupom, decRemover)
        lblSubTotal.Text = Format(decSubTotalCupom, "###,###,##0.00")
        txtPorCento.Text = ""
        txtPercentagem.Text = "0,00"
        txtValorDesconto.Text = ""
        TotalizarCupom()
        ' btnNovo clears the item-entry fields after the removal.
        btnNovo.PerformClick()

    End Sub

    ''' <summary>
    ''' Copies the selected row into the edit boxes. The column positions are 1 code, 2 name, 3 unit
    ''' value, 4 quantity and 5 line value, in the order of the SELECT in
    ''' Preencher_dSet_CupomUI_AbrirCupom. A missing or zero unit value or line value resets entry
    ''' through btnNovo and leaves the buttons as they were.
    ''' </summary>
    Private Sub dgvCupom_SelectionChanged(sender As Object, e As EventArgs) Handles dgvCupom.SelectionChanged
        If formLoading Then Exit Sub

        If dgvCupom.CurrentRow Is Nothing Then Exit Sub
        Dim decValorUnitarioTemp As Decimal
        Dim decValorTotal As Decimal
        Dim intIndex, intQuantidadeTemp As Integer

        intIndex = dgvCupom.CurrentRow.Index
        ' Or evaluates both operands, so the item is read twice; either Nothing or DBNull counts
        ' as empty.
        If dSet_CupomUI.Tables(0).Rows(intIndex).Item(1) Is Nothing Or dSet_CupomUI.Tables(0).Rows(intIndex).Item(1) Is DBNull.Value Then
            txtCodItem.Text = ""
        Else
            txtCodItem.Text = Trim(dSet_CupomUI.Tables(0).Rows(intIndex).Item(1).ToString)
        End If
        If dSet_CupomUI.Tables(0).Rows(intIndex).Item(2) Is Nothing Or dSet_CupomUI.Tables(0).Rows(intIndex).Item(2) Is DBNull.Value Then
            txtNomeItem.Text = ""
        Else
            txtNomeItem.Text = Trim(dSet_CupomUI.Tables(0).Rows(intIndex).Item(2).ToString)
        End If

        decValorUnitarioTemp = 0
        If dSet_CupomUI.Tables(0).Rows(intIndex).Item(3) Is Nothing Or dSet_CupomUI.Tables(0).Rows(intIndex).Item(3) Is DBNull.Value Then
            MsgBox("Erro inesperado no DataSet.", MsgBoxStyle.Information, "Erro...")
            btnNovo.PerformClick()
            Exit Sub
        Else
            Decimal.TryParse(dSet_CupomUI.Tables(0).Rows(intIndex).Item(3).ToString, decValorUnitarioTemp)
            If decValorUnitarioTemp = 0 Then
                btnNovo.PerformClick()
                Exit Sub
            End If
            txtValorUnitario.Text = Format(decValorUnitarioTemp, "###,###,##0.00")

        End If

        ' A missing quantity is shown as 1.
        intQuantidadeTemp = 1 'Para o caso de ser vendida "Desvinculadas do Estoque- Sem Produto/Peça (intIdItem = 999999)
        If dSet_CupomUI.Tables(0).Rows(intIndex).Item(4) Is Nothing Or dSet_CupomUI.Tables(0).Rows(intIndex).Item(4) Is DBNull.Value Then
        Else
            intQuantidadeTemp = Convert.ToInt32(dSet_CupomUI.Tables(0).Rows(intIndex).Item(4))

        End If
        txtQuantidade.Text = intQuantidadeTemp.ToString

        decValorTotal = 0
        If dSet_CupomUI.Tables(0).Rows(intIndex).Item(5) Is Nothing Or dSet_CupomUI.Tables(0).Rows(intIndex).Item(5) Is DBNull.Value Then
            MsgBox("Erro inesperado no DataSet.", MsgBoxStyle.Information, "Erro...")
            btnNovo.PerformClick()
            Exit Sub
        Else
            Decimal.TryParse(dSet_CupomUI.Tables(0).Rows(intIndex).Item(5).ToString, decValorTotal)
            If decValorTotal = 0 Then
                btnNovo.PerformClick()
                Exit Sub
            End If
            txtValorTotal.Text = Format(decValorTotal, "###,###,##0.00")

        End If
        ' A selected row can be deleted or the coupon finalized. Save stays off and the code field
        ' is locked, so the row is shown for removal, not for editing.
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

    Private Sub tstSair_Click(sender As Object, e As EventArgs) Handles tstSair.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Replaces dSet_CupomUI with one row per movement of the current coupon and returns True. On a
    ''' database error it shows the message and returns False. The Finally block closes the
    ''' connection on both paths. Fill creates the table that callers read as Tables(0).
    ''' </summary>
    Public Function Preencher_dSet_CupomUI_AbrirCupom() As Boolean
        If dSet_CupomUI.Tables.Count > 0 Then
            dSet_CupomUI.Tables.Clear()
        End If

        Dim strComando As String = String.Empty
        'intIdCupom
        Try
            myConexaoF.Open()
            ' The unit value is derived in SQL as ValorMov / QuantS. The QuantS > 0 filter keeps
            ' zero-quantity rows, and so division by zero, out of the result.
            strComando = "SELECT mov.IdItem,  it.CodItem, it.NomeItem, (mov.ValorMov/mov.QuantS) AS VUitem, mov.QuantS,  mov.ValorMov, mov.IdMov "
            strComando += " FROM "
            strComando += " Movimento "
            strComando += " "
            strComando += "    AS mov INNER JOIN Item AS it ON mov.IdItem =it.IdItem WHERE mov.QuantS>0 "
            strComando += " AND mov.IdOrigem=3 AND mov.OrigemNum="
            strComando += intIdCupom.ToString
            Dim myComando As New FbCommand(strComando, myConexaoF)

            objAdaptadorF.SelectCommand = myComando

            objAdaptadorF.Fill(dSet_CupomUI)

            Return True

        Catch ex As Exception
            MsgBox("Erro no Banco de dados.O sistema retornou: -AbrirCupom-PreencherDset- " & vbNewLine & ex.Message, MsgBoxStyle.Critical, "ERRO...")

            Cursor.Current = Cursors.Default
            Return False
        Finally

            myConexaoF.Close()

        End Try

    End Function

    ''' <summary>
    ''' The lookup dialog returns its choice through strTemp and intTemp. An empty code or an id of
    ''' -1 means nothing was picked. Otherwise the item's data is loaded and the quantity field
    ''' takes focus.
    ''' </summary>
    Private Sub tstConsultar_Click(sender As Object, e As EventArgs) Handles tstConsultar.Click
        frmItemConsultar.ShowDialog()

        If strTemp = String.Empty Or intTemp = -1 Then Exit Sub
        LimparTxts()
        txtCodItem.Text = strTemp.ToString
        intIdItemCupom = intTemp
        txtQuantidade.Enabled = True
        txtValorUnitario.Enabled = True
        txtValorTotal.Enabled = True
        btnSalvar.Enabled = True

        PreencherTxt_com_DadosItem(intIdItemCupom)
        txtQuantidade.SelectAll()
        txtQuantidade.Focus()

    End Sub


    ''' <summary>
    ''' Order of work: update the coupon value, apply the percentage discount to the line data,
    ''' write movements from a copy of dSet_CupomInput, write items, reload the item set, and reset
    ''' the screen. A failed write exits with the buttons unchanged, so finalizing can be retried.
    ''' </summary>
    Private Sub tstFinalizar_Click(sender As Object, e As EventArgs) Handles tstFinalizar.Click
        'Atualizar Valor Cupom
        Update_tableCupom_ValorCupom()
        'TABELA DE MOVIMENTO

        'Simular o Desconto no Movimento com a Variável DescontoPercentual
        If DescontoPercentual > 0 And Not DescontoAbatido Then
            Dim curItemDesconto As Decimal
            Dim intRowItens As Integer
            For intRowItens = 0 To dSet_CupomInput.Tables(0).Rows.Count - 1
                '------------------ 'dados do DESCONTO
                curItemDesconto = 0
                Decimal.TryParse(dSet_CupomInput.Tables(0).Rows(intRowItens).Item(8).ToString, curItemDesconto)
                ' DescontoPercentual acts as a fraction here: with 0.1, a line value of 50 becomes
                ' 50 - 0.1 * 50 = 45.
                curItemDesconto = Decimal.Subtract(curItemDesconto, (DescontoPercentual * curItemDesconto))

                ' Null column-8 values parse to 0 above, but the row is skipped here, so it stays
                ' DBNull.
                If dSet_CupomInput.Tables(0).Rows(intRowItens).Item(8) Is DBNull.Value Then Continue For
                dSet_CupomInput.Tables(0).Rows(intRowItens).Item(8) = curItemDesconto

            Next intRowItens

            For intRowItens = 0 To dSet_CupomItem.Tables(0).Rows.Count - 1
                '------------------ 'dados do DESCONTO
                curItemDesconto = 0
                Decimal.TryParse(dSet_CupomItem.Tables(0).Rows(intRowItens).Item(11).ToString, curItemDesconto)
                curItemDesconto = Decimal.Subtract(curItemDesconto, (DescontoPercentual * curItemDesconto))

                ' Rows whose column 12 is DBNull are skipped, and their column 11 keeps its value.
                If dSet_CupomItem.Tables(0).Rows(intRowItens).Item(12) Is DBNull.Value Then Continue For
                dSet_CupomItem.Tables(0).Rows(intRowItens).Item(11) = curItemDesconto

            Next intRowItens
            DescontoAbatido = True
        End If

        Dim boolFinalizar As Boolean

        If dSetUpdate.Tables.Count > 0 Then dSetUpdate.Tables.Clear()
        'Atribuir "As dSetUpdate" a variável Local dSet_CupomInput
        dSetUpdate = dSet_CupomInput.Copy
        boolFinalizar = Update_tableMovimento_com_dSetUpdate()
        If boolFinalizar = False Then
            Cursor.Current = Cursors.Default : Exit Sub
        End If

        boolFinalizar = Update_tableItem_com_SubSet(dSet_CupomItem) 'Sub nova como sendo uma cópia da original com suas rotinas Sub
        If boolFinalizar = False Then
            Cursor.Current = Cursors.Default : Exit Sub
        End If
        ' The item data is reloaded after the stock write, and DescontoAbatido is cleared for the
        ' next coupon.
        PreencherDsetItem()
        DescontoAbatido = False
        tstCancelar.Enabled = False : tstFinalizar.Enabled = False : tstImprimir.Enabled = False
        tstAbrir.Enabled = True : tstNovo.Enabled = True : btnExcluir.Enabled = False : btnSalvar.Enabled = False
        pnlEditar.Enabled = False

        dgvCupom.DataSource = Nothing
        dgvCupom.Columns.Clear()
        dgvCupom.Rows.Clear()
        lblSubTotal.Text = "0,00"
        lblTotalCupom.Text = "0,00"
        txtPorCento.Text = ""
        txtPercentagem.Text = "0,00"
        txtValorDesconto.Text = ""

        ' txtCupom is reset to the header text: company name and registry line, a blank line and
        ' the coupon-number label with no number yet.
        Dim strNoCupom As String = "No.Cupom: "
        txtCupom.Text = strNomeEmpresa & vbNewLine & strCnpjEmpresa & vbNewLine & vbNewLine
        txtCupom.Text &= strNoCupom

    End Sub

    ''' <summary>
    ''' Earlier finalize sequence. It writes movements before the coupon value and discounts only
    ''' column 11 of dSet_CupomItem. It has no DescontoAbatido guard and no DBNull skip, and it does
    ''' not reload the item set. It has no Handles clause.
    ''' </summary>
    Private Sub tstFinalizar_Click_SemAtualizarDesconto(sender As Object, e As EventArgs)

        Dim boolFinalizar As Boolean

        If dSetUpdate.Tables.Count > 0 Then dSetUpdate.Tables.Clear()
        'Atribuir "As dSetUpdate" a variável Local dSet_CupomInput
        dSetUpdate = dSet_CupomInput.Copy
        boolFinalizar = Update_tableMovimento_com_dSetUpdate()
        If boolFinalizar = False Then
            Cursor.Current = Cursors.Default : Exit Sub
        End If

        'Atualizar Valor Cupom

        Update_tableCupom_ValorCupom()

        'Simular o Desconto no Movimento com a Variável DescontoPercentual
        If DescontoPercentual > 0 Then
            Dim curItemDesconto As Decimal
            Dim intRowItens As Integer
            For intRowItens = 0 To dSet_CupomItem.Tables(0).Rows.Count - 1
                '------------------ 'dados do DESCONTO
                curItemDesconto = 0
                Decimal.TryParse(dSet_CupomItem.Tables(0).Rows(intRowItens).Item(11).ToString, curItemDesconto)
                curItemDesconto = Decimal.Subtract(curItemDesconto, (DescontoPercentual * curItemDesconto))
                dSet_CupomItem.Tables(0).Rows(intRowItens).Item(11) = curItemDesconto
            Next intRowItens
        End If
        boolFinalizar = Update_tableItem_com_SubSet(dSet_CupomItem) 'Sub nova como sendo uma cópia da original com suas rotinas Sub
        If boolFinalizar = False Then
            Cursor.Current = Cursors.Default : Exit Sub
        End If
        tstCancelar.Enabled = False : tstFinalizar.Enabled = False : tstImprimir.Enabled = False
        tstAbrir.Enabled = True : tstNovo.Enabled = True : btnExcluir.Enabled = False : btnSalvar.Enabled = False
        pnlEditar.Enabled = False

        dgvCupom.DataSource = Nothing
        dgvCupom.Columns.Clear()
        dgvCupom.Rows.Clear()
        lblSubTotal.Text = "0,00"
        lblTotalCupom.Text = "0,00"
        txtPorCento.Text = ""
        txtPercentagem.Text = "0,00"
        txtValorDesconto.Text = ""

        Dim strNoCupom As String = "No.Cupom: "
        txtCupom.Text = strNomeEmpresa & vbNewLine & strCnpjEmpresa & vbNewLine & vbNewLine
        txtCupom.Text &= strNoCupom

    End Sub
    ''' <summary>
    ''' Finalize sequence that also rebuilds output sums and gross profit after the movement write.
    ''' It then adds the screen total to the coupon record and starts a new coupon. It has no
    ''' Handles clause.
    ''' </summary>
    Private Sub tstFinalizar_Click_OLD(sender As Object, e As EventArgs)
        Dim boolFinalizar As Boolean

        If dSetUpdate.Tables.Count > 0 Then dSetUpdate.Tables.Clear()
        'Atribuir "As dSetUpdate" a variável Local dSet_CupomInput
        dSetUpdate = dSet_CupomInput.Copy
        boolFinalizar = Update_tableMovimento_com_dSetUpdate()
        If boolFinalizar = False Then
            Cursor.Current = Cursors.Default : Exit Sub
        End If

        'Trecho de Código Movimento Duplicado
        Preencher_dSetSumSaida()
        Preencher_dSetLucroBruto()
        Update_SumEntrada_SumSaida()
        Update_dSetLucroBruto_com_dSetUpdate(dSetUpdate) 'Aqui os calculos do Custo do Item
        Update_LucroBruto_com_dSetLucroBruto() 'nesta Sub atualizar o DESCONTO a ser calculado nos itens acima.

        'Atualizar Valor Cupom

        Dim strComando As String
        ' ValorCupom is increased, not replaced: with 100 stored and 40 on the label it becomes
        ' 140, while DescontoCupom is overwritten.
        strComando = "UPDATE Cupom SET ValorCupom = ValorCupom + @ValorCupom , DescontoCupom=@DescontoCupom  Where IdCupom=@IdCupom  "
        Dim myComandoF As New FbCommand(strComando, myConexaoF)

        Dim decValorTotal, decTotalCupom As Decimal

        decTotalCupom = 0
        Decimal.TryParse(lblTotalCupom.Text, decTotalCupom)
        If decTotalCupom = 0 Then 'para evitar o preenchimento de valores duplicados.
            MsgBox("Erro ao totalizar cupom.", MsgBoxStyle.Information, "Erro...")
            Exit Sub
        End If

        decValorTotal = 0
        Decimal.TryParse(txtValorDesconto.Text, decValorTotal) 'Desconto no Final da Venda

        myComandoF.Parameters.Add("@ValorCupom", FbDbType.Double).Value = decTotalCupom
        myComandoF.Parameters.Add("@DescontoCupom", FbDbType.Double).Value = decValorTotal
        myComandoF.Parameters.Add("@IdCupom", FbDbType.Integer).Value = intIdCupom

        Dim Result As Integer
        Try
            myConexaoF.Open()
            'CorrigirTotaldoCupom, somavento 'ASSIM: sql= "Update <TABELA> SET campo1 = campo1 + <valor>, campo2=<valor>, where ..." 
            Result = myComandoF.ExecuteNonQuery
        Catch ex As Exception

            MsgBox("Erro ao totalizar cupom. O sistema retornou: " & vbNewLine & ex.Message, MsgBoxStyle.Information, "Erro...")
            ' Exit Sub inside Catch still runs Finally, so the connection is closed and the cursor
            ' restored on failure as well.
            Exit Sub
        Finally
            myConexaoF.Close() : Cursor.Current = Cursors.Default

        End Try


        ' tstNovo is enabled before PerformClick because a ToolStrip item's PerformClick does
        ' nothing while the item is disabled.
        tstNovo.Enabled = True
        tstNovo.PerformClick()
        txtCodItem.Enabled = True : txtCodItem.Focus()

    End Sub

    ''' <summary>
    ''' Rebuilds dSet_CupomUI as a table named dtItens holding the grid's displayed text, then opens
    ''' the print preview. An exception while copying is caught without action, and the preview
    ''' still opens.
    ''' </summary>
    Private Sub tstImprimir_Click_OLD2(sender As Object, e As EventArgs)
        If dgvCupom.Rows.Count <= 0 Then Exit Sub

        If dSet_CupomUI.Tables.Count > 0 Then dSet_CupomUI.Tables.Clear()

        Try
            dSet_CupomUI.Tables.Add("dtItens")
            For Each col As DataGridViewColumn In dgvCupom.Columns
                Dim clm As New DataColumn(col.Name)
                dSet_CupomUI.Tables("dtItens").Columns.Add(clm)

            Next
            For Index As Integer = 0 To dgvCupom.Rows.Count - 1
                ' Rows.Add with no arguments creates and appends an empty row. Cells are matched
                ' by column index, which lines up because the columns were added in grid order.
                Dim r As DataRow = dSet_CupomUI.Tables("dtItens").Rows.Add
                For Each col As DataGridViewColumn In dgvCupom.Columns
                    r(col.Index) = dgvCupom.Rows(Index).Cells(col.Index).FormattedValue
                Next
            Next
        Catch ex As Exception

        End Try

        PrintPreviewDialogCupom.ShowDialog()

    End Sub

End Class

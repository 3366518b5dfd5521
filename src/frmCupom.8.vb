' Manages a receipt form's side tasks: copying grid rows into a report table, building a totals
' table, reloading a saved receipt in a locked state, and masking keystrokes in the percentage and
' installment boxes. The reload reads the totals table back by row count, expecting the one-row or
' three-row shape that Preencher_dSetTotais_Agenda writes. The percentage box is driven by a
' KeyDown/KeyPress pair that shares the nonNumberEntered flag. Its TextChanged handler recomputes
' the discount from decSubTotalCupom. Option Compare Text makes string comparisons here
' case-insensitive, including the payment-method Select Case.
Option Compare Text

Partial Public Class frmCupom
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the "Itens" table with one column per grid column, named after it, and one row per
    ''' grid row. Each cell holds the grid's FormattedValue, the displayed text, rather than the raw
    ''' value. Any exception ends the copy and keeps whatever rows were already added.
    ''' </summary>
    Private Sub GridCupom_to_dSetRelatorio_OLD()

        ' Clearing first lets repeated calls add "Itens" again without a duplicate-name error.
        If dSetRelatorio.Tables.Count > 0 Then dSetRelatorio.Tables.Clear()

        Try
            ' --------------------------------- dSetRelatorio -----------------------------
            dSetRelatorio.Tables.Add("Itens")
            Dim dc As DataColumn
            For Each dgvc As DataGridViewColumn In dgvCupom.Columns
                dc = New DataColumn(dgvc.Name)
                dSetRelatorio.Tables("Itens").Columns.Add(dc)
            Next
            ' ------------------------------------------------
            Dim dr As DataRow
            For i As Integer = 0 To dgvCupom.Rows.Count - 1
                dr = dSetRelatorio.Tables("Itens").Rows.Add()
                For Each dgvc As DataGridViewColumn In dgvCupom.Columns
                    ' Indexing by dgvc.Index works because the table's columns were added in the
                    ' same grid-column order.
                    dr(dgvc.Index) = dgvCupom.Rows(i).Cells(dgvc.Index).FormattedValue
                Next
            Next

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Writes a two-column string table: a single "Total..." row when there is no discount,
    ''' otherwise subtotal, discount and total rows in that order. AbrirCupomSelecionado tells the
    ''' two shapes apart by row count and reads them by position, so the counts and order must stay
    ''' as they are.
    ''' </summary>
    Private Sub Preencher_dSetTotais_Agenda()

        If dSetTotais.Tables.Count > 0 Then dSetTotais.Tables.Clear()
        dSetTotais.Tables.Add("Totais")
        Dim dcNome, dcValor As DataColumn
        With dSetTotais.Tables(0)
            dcNome = .Columns.Add("Nome", System.Type.GetType("System.String"))
            dcValor = .Columns.Add("Valor", System.Type.GetType("System.String"))
        End With

        Dim decDesconto As Decimal = 0
        ' Empty or non-numeric discount text leaves decDesconto at 0, which selects the single-row
        ' form.
        Decimal.TryParse(Trim(txtValorDesconto.Text), decDesconto)

        If decDesconto = 0 Then
            ' Amounts are stored as the displayed text, for example "1.234,50", and are parsed
            ' back on reload.
            dSetTotais.Tables(0).Rows.Add(New Object() {"Total...", txtValorTotal.Text})
        Else
            dSetTotais.Tables(0).Rows.Add(New Object() {"SubTotal..", lblSubTotal.Text})
            dSetTotais.Tables(0).Rows.Add(New Object() {"Desconto..", txtValorDesconto.Text})
            dSetTotais.Tables(0).Rows.Add(New Object() {"  Total...", txtValorTotal.Text})
        End If

    End Sub

    ''' <summary>
    ''' Loads receipt intIdCupomSelecionado into the form and locks it for viewing. The item panel,
    ''' cancel, finalize, delete and save are disabled, while print, configure, open and new are
    ''' enabled.
    ''' </summary>
    Private Sub AbrirCupomSelecionado()
        intIdCupom = intIdCupomSelecionado
        '------------------- Variáveis Globais ----------------
        Preencher_DadosIniciais_Txt()

        Dim blnSuccess As Boolean = Preencher_dSet_CupomUI_AbrirCupom()
        ' On failure nothing below runs, so the grid binding, totals labels and button states stay
        ' as they were.
        If Not blnSuccess Then Exit Sub

        dgvCupom.DataSource = dSet_CupomUI.Tables(0)
        ConfigurarGridCupom()

        txtParcela.Text = intParcela.ToString
        txtCliente.Text = strClienteCupom

        ' Text matching none of the four known methods selects "other" and shows the stored text
        ' as is. Because of Option Compare Text, "dinheiro" still matches "Dinheiro".
        Select Case Trim(strFormaPagamento)
            Case "Dinheiro"
                rbDinheiro.Checked = True
            Case "Cartão de Débito"
                rbDebito.Checked = True
            Case "Cartão de Crédito"
                rbCredito.Checked = True
            Case "Promissória"
                rbPromissoria.Checked = True
            Case Else
                rbOutra.Checked = True
                txtOutra.Text = strFormaPagamento
        End Select

        Dim decTotalCupom As Decimal = 0
        Dim decDesconto As Decimal = 0
        Dim decSubTotal As Decimal = 0

        If dSetTotais.Tables.Count > 0 Then
            ' A single row means no discount was recorded, so the one total fills both the
            ' subtotal and total labels and the discount box is emptied.
            If dSetTotais.Tables(0).Rows.Count = 1 Then    ' ----------- compatibilidade >> sem registro de desconto ------------

                Decimal.TryParse(dSetTotais.Tables(0).Rows(0).Item(1).ToString, decTotalCupom)
                lblSubTotal.Text = Format(decTotalCupom, "###,###,##0.00")
                txtPorCento.Text = ""
                txtPercentagem.Text = "0,00"
                ' notTotalizar is True only while the discount box is written, so any handler that
                ' reads the flag during that change sees it set.
                notTotalizar = True
                txtValorDesconto.Text = ""
                notTotalizar = False
                lblTotalCupom.Text = Format(decTotalCupom, "###,###,##0.00")

            ElseIf dSetTotais.Tables(0).Rows.Count = 3 Then

                ' Three rows are read by position as subtotal, discount and total. Any other row
                ' count leaves the labels unchanged.
                Decimal.TryParse(dSetTotais.Tables(0).Rows(0).Item(1).ToString, decSubTotal)
                Decimal.TryParse(dSetTotais.Tables(0).Rows(1).Item(1).ToString, decDesconto)
                Decimal.TryParse(dSetTotais.Tables(0).Rows(2).Item(1).ToString, decTotalCupom)
                lblSubTotal.Text = Format(decSubTotal, "###,###,##0.00")
                txtPorCento.Text = ""
                txtPercentagem.Text = "0,00"
                notTotalizar = True
                txtValorDesconto.Text = Format(decDesconto, "###,###,##0.00")
                notTotalizar = False
                lblTotalCupom.Text = Format(decTotalCupom, "###,###,##0.00")
            End If

        Else
            ' Without a totals table, both amounts show zero.
            lblSubTotal.Text = "0,00"
            lblTotalCupom.Text = "0,00"

        End If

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

    Private Sub txtPercentagem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPercentagem.Click
        Dim tbxSender As TextBox = CType(sender, TextBox)
        ' Moves the caret to the end so typed digits append on the right.
        tbxSender.SelectionStart = tbxSender.Text.Length + 1
    End Sub

    ''' <summary>
    ''' Decides for each key whether KeyPress may act on it. Backspace with the whole text selected
    ''' resets the box to "0,00" and blocks the key. A digit with the whole text selected clears the
    ''' box first. Enter, Tab and digits pass through, and any other key sets nonNumberEntered so
    ''' KeyPress discards its character.
    ''' </summary>
    Private Sub txtPercentagem_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPercentagem.KeyDown

        nonNumberEntered = False
        Dim strKey As String = String.Empty

        Select Case e.KeyCode
            Case Keys.Enter

            Case Keys.Back
                If CType(sender, TextBox).SelectionLength = CType(sender, TextBox).TextLength Then
                    CType(sender, TextBox).Text = "0,00"
                    nonNumberEntered = True
                    Exit Sub
                End If

            Case Keys.D0 To Keys.D9
                If CType(sender, TextBox).SelectionLength = CType(sender, TextBox).TextLength Then
                    CType(sender, TextBox).Text = ""
                End If
                strKey = e.KeyCode.ToString
            Case Keys.NumPad0 To Keys.NumPad9
                If CType(sender, TextBox).SelectionLength = CType(sender, TextBox).TextLength Then
                    CType(sender, TextBox).Text = ""
                End If
                strKey = e.KeyCode.ToString
            Case Keys.Tab

            Case Else
                nonNumberEntered = True
                e.Handled = True
                Exit Sub
        End Select

    End Sub

    ''' <summary>
    ''' Treats the text as a count of hundredths. Backspace drops the last character of the
    ''' RetiraFormatacao result, then parses and divides by 100. For example, if that result is
    ''' "1234", it becomes 123 and shows as "1,23". A digit goes through InsereDigito and is divided
    ''' the same way.
    ''' </summary>
    Private Sub txtPercentagem_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPercentagem.KeyPress

        If nonNumberEntered = True Then e.Handled = True : Exit Sub

        Select Case e.KeyChar
            Case ChrW(Keys.Back)
                Dim strString As String = Trim(CType(sender, TextBox).Text)
                Dim strSemFormat As String = RetiraFormatacao(strString)
                Dim result As String = strSemFormat.Remove(strSemFormat.Length - 1, 1)
                Dim intValor As Long = Long.Parse(result)
                Dim dblValor As Double = intValor / 100
                CType(sender, TextBox).Text = Format(dblValor, "###,###,##0.00")
                CType(sender, TextBox).SelectionStart = CType(sender, TextBox).Text.Length + 1
                e.Handled = True
            Case ChrW(Keys.Return)
                ' The name check means Enter moves focus to the discount box only from
                ' txtPercentagem.
                If CType(sender, TextBox).Name.Equals("txtPercentagem") Then
                    txtValorDesconto.Focus()
                    e.Handled = True
                End If
            Case Char.Parse("0") To Char.Parse("9")

                Dim ch1 As Char = e.KeyChar
                Dim tbxString As String = Trim(CType(sender, TextBox).Text)
                Dim digitado As String = InsereDigito(ch1, tbxString)

                Dim dblValorNovo As Double
                Try
                    ' If the conversion fails, for example on overflow, the key is simply dropped.
                    dblValorNovo = Convert.ToInt64(digitado) / 100
                Catch ex As Exception
                    e.Handled = True
                    Exit Sub
                End Try
                ' Values of 100 or more are refused, so 10000 hundredths (100,00) is rejected and
                ' the box stays below 100,00.
                If dblValorNovo >= 100 Then
                    nonNumberEntered = True
                    e.Handled = True
                Else
                    CType(sender, TextBox).Text = Format(dblValorNovo, "###,###,##0.00")
                    CType(sender, TextBox).SelectionStart = CType(sender, TextBox).Text.Length + 1
                    e.Handled = True
                End If

            Case Else
                CType(sender, TextBox).SelectionStart = CType(sender, TextBox).Text.Length + 1
                e.Handled = True
        End Select
    End Sub

    ''' <summary>
    ''' notContinuar skips exactly one change and then resets itself, which lets code set the text
    ''' without recomputing the discount. The discount is decSubTotalCupom × percentage / 100: for
    ''' example, 250,00 at 10,00 gives 25,00, after which TotalizarCupom runs.
    ''' </summary>
    Private Sub txtPercentagem_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPercentagem.TextChanged

        If notContinuar Then notContinuar = False : Exit Sub

        Dim decPercentagem As Decimal = 0
        Decimal.TryParse(txtPercentagem.Text, decPercentagem)
        Dim decDesconto As Decimal = decSubTotalCupom * decPercentagem / 100
        txtValorDesconto.Text = Format(decDesconto, "#,###,##0.00")

        TotalizarCupom()

    End Sub
    ''' <summary>
    ''' Only digits and control characters pass. The check below uses the text from before this key,
    ''' so when the box is empty or zero it becomes "1" and the typed key is swallowed.
    ''' </summary>
    Private Sub txtParcela_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtParcela.KeyPress

        e.Handled = Not (Char.IsDigit(e.KeyChar) Or Asc(e.KeyChar) < 32)

        Dim intParcela As Integer = 0
        Integer.TryParse(txtParcela.Text, intParcela)
        If intParcela = 0 Then
            CType(sender, TextBox).Text = "1"
            CType(sender, TextBox).SelectionStart = CType(sender, TextBox).Text.Length + 1
            e.Handled = True
        Else

        End If
    End Sub

    ''' <summary>
    ''' Leaving the box empty or at zero restores it to one installment.
    ''' </summary>
    Private Sub txtParcela_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParcela.Leave

        Dim intParcela As Integer = 0
        Integer.TryParse(txtParcela.Text, intParcela)
        If intParcela = 0 Then
            CType(sender, TextBox).Text = "1"
        Else

        End If

    End Sub

    Private Sub dgvCupom_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvCupom.CellContentClick

    End Sub

    Private Sub txtCodItem_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCodItem.TextChanged

    End Sub
End Class

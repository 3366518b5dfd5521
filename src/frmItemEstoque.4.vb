' Loads and navigates stock items on this form. An item is chosen by typing its code and pressing
' Enter, or by picking it in cmbNomeItemLocal. Either way the choice ends in
' PreencherDados_ItemSelecionado, which copies one dSetItem row into the controls by column
' position, turns the unit and supplier ids into text from dSetUnidade and dSetFornecedor, and
' works out the margin percentage. The shared flag formLoading must be True around any code-driven
' change to the name combo, because cmbNomeItemLocal_SelectedIndexChanged returns early while it
' is set. Option Compare Text makes the string comparisons made with = in this file ignore case.
Option Compare Text
Partial Public Class frmItemEstoque
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Fills the form from dSetItem row indexSetItem, which must match the row order behind
    ''' cmbNomeItemLocal. Each column is checked for Nothing or DBNull and falls back to an empty
    ''' string, "0" or a default.
    ''' </summary>
    Private Sub PreencherDados_ItemSelecionado(ByVal indexSetItem As Integer)
        ' Clears novoItem before loading, because the Enter handler txtCodItem_KeyPress_semUso
        ' skips its lookup while novoItem is set.
        novoItem = False
        Dim intIdItem As Integer = 0
        Try
            ' Column 0 holds the item id. If the index is out of range or the id can't be
            ' converted, the Catch exits before any other control changes, so the form keeps what
            ' it showed before.
            intIdItem = Convert.ToInt32(dSetItem.Tables(0).Rows(indexSetItem).Item(0))
            Me.lblIdItem.Text = Trim(intIdItem.ToString)
        Catch ex As Exception
            Exit Sub
        End Try
        ' Column 4 is the registration date. A row without one shows today's date instead of a
        ' blank.
        If dSetItem.Tables(0).Rows(indexSetItem).Item(4) Is Nothing Or dSetItem.Tables(0).Rows(indexSetItem).Item(4) Is System.DBNull.Value Then
            Me.lblDiaCadastro.Text = Format(Now(), "dd/MM/yyyy")
        Else
            Me.lblDiaCadastro.Text = Format(dSetItem.Tables(0).Rows(indexSetItem).Item(4), "dd/MM/yyyy")
        End If
        'Preencher campos referentes ao item selecionado
        If dSetItem.Tables(0).Rows(indexSetItem).Item(1) Is Nothing Or dSetItem.Tables(0).Rows(indexSetItem).Item(1) Is System.DBNull.Value Then
            txtCodItem.Text = ""
        Else
            txtCodItem.Text = Trim(dSetItem.Tables(0).Rows(indexSetItem).Item(1).ToString)
        End If
        ' Keeps the loaded code both in the edit box and, trimmed, in CodItemOriginal. The typing
        ' handlers below reset CodItemOriginal to empty once a new search starts.
        txtCodItemEditar.Text = txtCodItem.Text
        CodItemOriginal = Trim(txtCodItem.Text)
        ' Assigning Text to the combo can change its SelectedIndex. Setting formLoading makes the
        ' SelectedIndexChanged handler return instead of loading the item a second time.
        formLoading = True
        If dSetItem.Tables(0).Rows(indexSetItem).Item(2) Is Nothing Or dSetItem.Tables(0).Rows(indexSetItem).Item(2) Is System.DBNull.Value Then
            cmbNomeItemLocal.Text = ""
        Else
            cmbNomeItemLocal.Text = Trim(dSetItem.Tables(0).Rows(indexSetItem).Item(2).ToString)
        End If
        formLoading = False
        txtNomeItemEditar.Text = cmbNomeItemLocal.Text
        If dSetItem.Tables(0).Rows(indexSetItem).Item(6) Is Nothing Or dSetItem.Tables(0).Rows(indexSetItem).Item(6) Is System.DBNull.Value Then
            txtArmazenamento.Text = ""
        Else
            txtArmazenamento.Text = Trim(dSetItem.Tables(0).Rows(indexSetItem).Item(6).ToString)
        End If
        Dim intIdUnidade As Integer
        ' The value -1 means no unit. If column 5 is null, no unit row normally matches,
        ' strUnidade stays empty and cmbUnidade is blanked.
        intIdUnidade = -1
        Dim strUnidade As String = String.Empty
        If dSetItem.Tables(0).Rows(indexSetItem).Item(5) Is Nothing Or dSetItem.Tables(0).Rows(indexSetItem).Item(5) Is System.DBNull.Value Then
        Else
            intIdUnidade = Convert.ToInt32(dSetItem.Tables(0).Rows(indexSetItem).Item(5))
        End If
        ' The first unit with a matching id wins. Column 2 of the unit table is what the combo
        ' shows.
        For i = 0 To dSetUnidade.Tables(0).Rows.Count - 1
            If dSetUnidade.Tables(0).Rows(i).Item(0) Is Nothing Or dSetUnidade.Tables(0).Rows(i).Item(0) Is System.DBNull.Value Then
            Else
                If intIdUnidade = Convert.ToInt32(dSetUnidade.Tables(0).Rows(i).Item(0)) Then
                    strUnidade = Trim(dSetUnidade.Tables(0).Rows(i).Item(2).ToString)
                    Exit For
                End If
            End If
        Next
        ' Setting Text, rather than SelectedIndex, shows the unit name even when the combo's list
        ' doesn't hold it.
        cmbUnidade.Text = strUnidade
        Dim intIdFornecedor As Integer
        intIdFornecedor = -1
        Dim strFornecedor As String = String.Empty
        ' The supplier search runs only when column 7 has a value. Column 1 of the supplier table
        ' gives the text shown, and an empty string is used when no id matches.
        If dSetItem.Tables(0).Rows(indexSetItem).Item(7) Is Nothing Or dSetItem.Tables(0).Rows(indexSetItem).Item(7) Is System.DBNull.Value Then
        Else
            intIdFornecedor = Convert.ToInt32(dSetItem.Tables(0).Rows(indexSetItem).Item(7))
            For i = 0 To dSetFornecedor.Tables(0).Rows.Count - 1
                If dSetFornecedor.Tables(0).Rows(i).Item(0) Is Nothing Or dSetFornecedor.Tables(0).Rows(i).Item(0) Is System.DBNull.Value Then
                Else
                    If intIdFornecedor = Convert.ToInt32(dSetFornecedor.Tables(0).Rows(i).Item(0)) Then
                        strFornecedor = Trim(dSetFornecedor.Tables(0).Rows(i).Item(1).ToString)
                        Exit For
                    End If
                End If
            Next
        End If
        cmbFornecedor.Text = strFornecedor
        Dim intSelecionado As Integer = cmbFornecedor.SelectedIndex
        If dSetItem.Tables(0).Rows(indexSetItem).Item(8) Is Nothing Or dSetItem.Tables(0).Rows(indexSetItem).Item(8) Is System.DBNull.Value Then
            ' A row with no coverage time gets the form's default intTempoCobertura, so the field
            ' is never left blank.
            txtCobertura.Text = intTempoCobertura.ToString
        Else
            txtCobertura.Text = Trim(dSetItem.Tables(0).Rows(indexSetItem).Item(8).ToString)
        End If
        If dSetItem.Tables(0).Rows(indexSetItem).Item(9) Is Nothing Or dSetItem.Tables(0).Rows(indexSetItem).Item(9) Is System.DBNull.Value Then
            txtEstoqueMinimo.Text = "0"
        Else
            txtEstoqueMinimo.Text = Trim(dSetItem.Tables(0).Rows(indexSetItem).Item(9).ToString)
        End If
        If dSetItem.Tables(0).Rows(indexSetItem).Item(10) Is Nothing Or dSetItem.Tables(0).Rows(indexSetItem).Item(10) Is System.DBNull.Value Then
            txtEstoqueMaximo.Text = "0"
        Else
            txtEstoqueMaximo.Text = Trim(dSetItem.Tables(0).Rows(indexSetItem).Item(10).ToString)
        End If
        Dim dblLucroItem As Double = 0
        If dSetItem.Tables(0).Rows(indexSetItem).Item(11) Is Nothing Or dSetItem.Tables(0).Rows(indexSetItem).Item(11) Is System.DBNull.Value Then
            lblLucro.Text = "0"
        Else
            ' Column 11 is a stored profit value. It is formatted with group separators and two
            ' decimals in the current culture, so 1234.5 appears as 1,234.50 under an en-US
            ' culture.
            dblLucroItem = Convert.ToDouble(dSetItem.Tables(0).Rows(indexSetItem).Item(11))
            lblLucro.Text = Format(dblLucroItem, "###,###,##0.00")
        End If
        ' Column 13 is the total stock, shown as stored without any number formatting.
        If dSetItem.Tables(0).Rows(indexSetItem).Item(13) Is Nothing Or dSetItem.Tables(0).Rows(indexSetItem).Item(13) Is System.DBNull.Value Then
            Me.lblEstoqueTotal.Text = "0"
        Else
            lblEstoqueTotal.Text = Trim(dSetItem.Tables(0).Rows(indexSetItem).Item(13).ToString)
        End If
        Dim fltRentabilidade As Single = 0
        Dim fltVUentradaItem As Single = 0
        Dim fltVUsaidaItem As Single = 0
        ' Column 3 feeds fltVUsaidaItem and column 12 feeds fltVUentradaItem. A missing value
        ' becomes 0, and the margin below is computed from both.
        If dSetItem.Tables(0).Rows(indexSetItem).Item(3) Is Nothing Or dSetItem.Tables(0).Rows(indexSetItem).Item(3) Is System.DBNull.Value Then
            fltVUsaidaItem = 0
            txtVUsaida.Text = "0"
        Else
            fltVUsaidaItem = Convert.ToSingle(dSetItem.Tables(0).Rows(indexSetItem).Item(3))
            txtVUsaida.Text = Format(fltVUsaidaItem, "###,###,##0.00")
        End If
        If dSetItem.Tables(0).Rows(indexSetItem).Item(12) Is Nothing Or dSetItem.Tables(0).Rows(indexSetItem).Item(12) Is System.DBNull.Value Then
            fltVUentradaItem = 0
            txtVUentrada.Text = "0"
        Else
            fltVUentradaItem = System.Convert.ToSingle(dSetItem.Tables(0).Rows(indexSetItem).Item(12))
            Me.txtVUentrada.Text = Format(fltVUentradaItem, "#,###,##0.00")
        End If
        'Calcular a rentabilidade
        If fltVUentradaItem = 0 Then
        Else
            Try
                ' The margin is the percentage gain of the column 3 value over the column 12
                ' value. Example: 15 against 10 gives (15 - 10) * 100 / 10 = 50.
                fltRentabilidade = Convert.ToSingle((fltVUsaidaItem - fltVUentradaItem) * 100 / (fltVUentradaItem))
            Catch
            End Try
        End If
        ' If the column 12 value is 0 the margin stays 0 and the label reads 0.00%. Otherwise 50
        ' becomes "50.00" with "%" appended.
        Me.lblRentabilidade.Text = Format(fltRentabilidade, "###0.00")
        Me.lblRentabilidade.Text &= "%"
    End Sub
    ''' <summary>
    ''' Fills the same controls as PreencherDados_ItemSelecionado but with other sources. The unit
    ''' text comes from unit column 1, values are not trimmed, the entry value is the last row of
    ''' dSetIVU_UmItem, and totals and profit come from Preencher_TotaisDoItem and GetLucroBruto. It
    ''' never reads the id from the row, so the caller must already have set intIdItem.
    ''' </summary>
    Private Sub PreencherDados_ItemSelecionado_mar18(ByVal indexSetItem As Integer)
        novoItem = False
        ' Besides loading the row, it hides lblIncluir and enables deletion, putting the form in
        ' existing-item mode.
        Me.lblIncluir.Visible = False
        btnExcluirItem.Enabled = True
        If dSetItem.Tables(0).Rows(indexSetItem).Item(4) Is Nothing Or dSetItem.Tables(0).Rows(indexSetItem).Item(4) Is System.DBNull.Value Then
            Me.lblDiaCadastro.Text = Format(Now(), "dd/MM/yyyy")
        Else
            Me.lblDiaCadastro.Text = Format(dSetItem.Tables(0).Rows(indexSetItem).Item(4), "dd/MM/yyyy")
        End If
        'Preencher campos referentes ao item selecionado
        If dSetItem.Tables(0).Rows(indexSetItem).Item(1) Is Nothing Or dSetItem.Tables(0).Rows(indexSetItem).Item(1) Is System.DBNull.Value Then
            txtCodItem.Text = ""
        Else
            txtCodItem.Text = dSetItem.Tables(0).Rows(indexSetItem).Item(1).ToString
        End If
        CodItemOriginal = Trim(txtCodItem.Text)
        If dSetItem.Tables(0).Rows(indexSetItem).Item(2) Is Nothing Or dSetItem.Tables(0).Rows(indexSetItem).Item(2) Is System.DBNull.Value Then
            cmbNomeItemLocal.Text = ""
        Else
            cmbNomeItemLocal.Text = dSetItem.Tables(0).Rows(indexSetItem).Item(2).ToString
        End If
        Dim fltVUsaidaItem As Single = 0
        If dSetItem.Tables(0).Rows(indexSetItem).Item(3) Is Nothing Or dSetItem.Tables(0).Rows(indexSetItem).Item(3) Is System.DBNull.Value Then
        Else
            fltVUsaidaItem = Convert.ToSingle(dSetItem.Tables(0).Rows(indexSetItem).Item(3))
        End If
        txtVUsaida.Text = Format(fltVUsaidaItem, "###,###,##0.00")
        If dSetItem.Tables(0).Rows(indexSetItem).Item(6) Is Nothing Or dSetItem.Tables(0).Rows(indexSetItem).Item(6) Is System.DBNull.Value Then
            txtArmazenamento.Text = ""
        Else
            txtArmazenamento.Text = dSetItem.Tables(0).Rows(indexSetItem).Item(6).ToString
        End If
        Dim intIdUnidade As Integer
        intIdUnidade = -1
        Dim strUnidade As String = String.Empty
        If dSetItem.Tables(0).Rows(indexSetItem).Item(5) Is Nothing Or dSetItem.Tables(0).Rows(indexSetItem).Item(5) Is System.DBNull.Value Then
        Else
            intIdUnidade = Convert.ToInt32(dSetItem.Tables(0).Rows(indexSetItem).Item(5))
        End If
        For i = 0 To dSetUnidade.Tables(0).Rows.Count - 1
            If dSetUnidade.Tables(0).Rows(i).Item(0) Is Nothing Or dSetUnidade.Tables(0).Rows(i).Item(0) Is System.DBNull.Value Then
            Else
                If intIdUnidade = Convert.ToInt32(dSetUnidade.Tables(0).Rows(i).Item(0)) Then
                    strUnidade = dSetUnidade.Tables(0).Rows(i).Item(1).ToString
                    Exit For
                End If
            End If
        Next
        cmbUnidade.Text = strUnidade
        Dim intIdFornecedor As Integer
        intIdFornecedor = -1
        Dim strFornecedor As String = String.Empty
        If dSetItem.Tables(0).Rows(indexSetItem).Item(7) Is Nothing Or dSetItem.Tables(0).Rows(indexSetItem).Item(7) Is System.DBNull.Value Then
        Else
            intIdFornecedor = Convert.ToInt32(dSetItem.Tables(0).Rows(indexSetItem).Item(7))
            For i = 0 To dSetFornecedor.Tables(0).Rows.Count - 1
                If dSetFornecedor.Tables(0).Rows(i).Item(0) Is Nothing Or dSetFornecedor.Tables(0).Rows(i).Item(0) Is System.DBNull.Value Then
                Else
                    If intIdFornecedor = Convert.ToInt32(dSetFornecedor.Tables(0).Rows(i).Item(0)) Then
                        strFornecedor = dSetFornecedor.Tables(0).Rows(i).Item(1).ToString
                        Exit For
                    End If
                End If
            Next
        End If
        cmbFornecedor.Text = strFornecedor
        Dim intSelecionado As Integer = cmbFornecedor.SelectedIndex
        If dSetItem.Tables(0).Rows(indexSetItem).Item(8) Is Nothing Or dSetItem.Tables(0).Rows(indexSetItem).Item(8) Is System.DBNull.Value Then
            txtCobertura.Text = intTempoCobertura.ToString
        Else
            txtCobertura.Text = dSetItem.Tables(0).Rows(indexSetItem).Item(8).ToString
        End If
        If dSetItem.Tables(0).Rows(indexSetItem).Item(9) Is Nothing Or dSetItem.Tables(0).Rows(indexSetItem).Item(9) Is System.DBNull.Value Then
            txtEstoqueMinimo.Text = "0"
        Else
            txtEstoqueMinimo.Text = dSetItem.Tables(0).Rows(indexSetItem).Item(9).ToString
        End If
        If dSetItem.Tables(0).Rows(indexSetItem).Item(10) Is Nothing Or dSetItem.Tables(0).Rows(indexSetItem).Item(10) Is System.DBNull.Value Then
            txtEstoqueMaximo.Text = "0"
        Else
            txtEstoqueMaximo.Text = dSetItem.Tables(0).Rows(indexSetItem).Item(10).ToString
        End If
        ' The last row of the price history is treated as the current entry value. With 3 rows it
        ' reads Rows(2) column 2. With no rows, which the comment below links to new items, the
        ' entry value and the margin stay 0.
        Dim intHistorico As Integer = dSetIVU_UmItem.Tables(0).Rows.Count
        Dim fltVUEntrada As Single = 0
        If intHistorico > 0 Then
            If dSetIVU_UmItem.Tables(0).Rows((intHistorico - 1))(2) Is Nothing Or dSetIVU_UmItem.Tables(0).Rows((intHistorico - 1))(2) Is System.DBNull.Value Then
            Else
                fltVUEntrada = Convert.ToSingle(dSetIVU_UmItem.Tables(0).Rows(intHistorico - 1)(2))
            End If
        Else
            'Condição normalmente acontece para itens recem-incluidos
        End If
        txtVUentrada.Text = Format(fltVUEntrada, "#,###,##0.00")
        ' Uses the intIdItem field, not indexSetItem, so the totals follow whichever item the
        ' field currently names.
        Preencher_TotaisDoItem(intIdItem)

        Dim fltRentabilidade As Single = 0
        If fltVUEntrada = 0 Then
        Else
            Try
                ' Gives the same result as the first loader's formula. Example: 15 * 100 / 10 =
                ' 150, then minus 100 gives 50%.
                fltRentabilidade = Convert.ToSingle(fltVUsaidaItem * 100 / (fltVUEntrada))
                fltRentabilidade -= 100
            Catch
            End Try
        End If
        Me.lblRentabilidade.Text = Format(fltRentabilidade, "###0.00")
        Me.lblRentabilidade.Text &= "%"
        ' Profit is recomputed through GetLucroBruto for intIdItem instead of being read from
        ' column 11.
        Dim dblLucro As Double = GetLucroBruto(intIdItem)
        lblLucro.Text = Format(dblLucro, "###,##0.00")
    End Sub
    Private Sub btnSair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSair.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Digits, '.', backspace or space in the code box mean a new code is being typed. The loaded
    ''' item is then cleared and editing disabled, so a stale item can't be saved or deleted. Other
    ''' characters change nothing here. Enter runs the lookup.
    ''' </summary>
    Private Sub txtCodItem_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodItem.KeyPress
        Select Case e.KeyChar
            Case ".", vbBack, Chr(Keys.Space), "0"c To "9"c
                LimparTxts()
                ' formLoading guards the clearing of the name combo, so setting SelectedIndex to
                ' -1 doesn't start a load.
                formLoading = True
                cmbNomeItemLocal.Text = ""
                cmbNomeItemLocal.SelectedIndex = -1
                formLoading = False
                pnlEditar.Enabled = False
                pnlComplementar.Enabled = False
                btnEditar.Enabled = False
                btnExcluirItem.Enabled = False
                btnSalvarItem.Enabled = False
            Case vbCr ' Enter key
                Dim intIdItemSelecionado As Integer = 0
                ' Enter on an empty code sends the user to the name combo to search by name.
                If Trim(txtCodItem.Text) = String.Empty Then
                    cmbNomeItemLocal.Focus()
                    Exit Sub
                End If
                ' ExisteCodigoItem returns -1 when the code is missing. Otherwise its result is
                ' used both as a dSetItem row index and as the combo's SelectedIndex.
                intIdItemSelecionado = ExisteCodigoItem(txtCodItem.Text)
                If intIdItemSelecionado = -1 Then
                    MsgBox("Não existe o Código do Item = " & Trim(txtCodItem.Text) & vbCrLf &
                           "no Cadastro de Itens.",
                           MsgBoxStyle.Information, "Código de Item não localizado...")
                    LimparTxts()
                    formLoading = True
                    cmbNomeItemLocal.Text = ""
                    cmbNomeItemLocal.SelectedIndex = -1
                    formLoading = False
                    btnSalvarItem.Enabled = False
                    btnEditar.Enabled = False
                    btnExcluirItem.Enabled = False
                    pnlEditar.Enabled = False
                    pnlComplementar.Enabled = False
                    txtCodItem.SelectAll()
                    txtCodItem.Focus()
                    Exit Sub
                End If
                ' formLoading is left False on purpose, so the SelectedIndex assignment raises
                ' cmbNomeItemLocal_SelectedIndexChanged, which loads the fields. The event fires
                ' only if the index actually changes, which the clearing on each typed character
                ' normally ensures.
                formLoading = False
                intIdItem = Convert.ToInt32(dSetItem.Tables(0).Rows(intIdItemSelecionado)(0))
                cmbNomeItemLocal.SelectedIndex = intIdItemSelecionado
                ' Clearing the grid selection is wrapped in the same formLoading flag that makes
                ' the name combo's handler return early.
                formLoading = True
                dGridItem.ClearSelection()
                formLoading = False
                ' After a successful lookup the item is only viewed: Edit and Delete are enabled,
                ' while Save and both panels stay off.
                btnSalvarItem.Enabled = False
                btnEditar.Enabled = True
                btnExcluirItem.Enabled = True
                pnlEditar.Enabled = False
                pnlComplementar.Enabled = False
        End Select
    End Sub
    ''' <summary>
    ''' This handler has no Handles clause. Unlike the live handler, it loads the row directly,
    ''' selects the matching grid row and enables Save, and it skips the lookup while novoItem is
    ''' True.
    ''' </summary>
    Private Sub txtCodItem_KeyPress_semUso(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Select Case e.KeyChar
            Case vbCr ' Enter key
                Dim idItemSelecionado As Integer = 0
                If Trim(txtCodItem.Text) = String.Empty Then
                    cmbNomeItemLocal.Focus()
                    Exit Sub
                End If
                If novoItem Then
                    cmbNomeItemLocal.Focus()
                    Exit Sub
                End If
                idItemSelecionado = ExisteCodigoItem(txtCodItem.Text)
                If idItemSelecionado = -1 Then
                    MsgBox("Não existe o Código do Item = " & Trim(txtCodItem.Text) & vbCrLf &
                           "no cadastro de itens do estoque.",
                           MsgBoxStyle.Information, "Código do Item inexistente...")
                    LimparTxts()
                    txtCodItem.Focus()
                Else
                    formLoading = False
                    cmbNomeItemLocal.SelectedIndex = idItemSelecionado
                    PreencherDados_ItemSelecionado(idItemSelecionado)
                    Dim idItem As Integer = Convert.ToInt32(dSetItem.Tables(0).Rows(idItemSelecionado).Item(0))
                    intIdItem = idItem
                    formLoading = True
                    ' Selects cell 1 of the grid row with the same index, which assumes the grid
                    ' rows follow dSetItem's row order.
                    dGridItem.Rows(idItemSelecionado).Cells(1).Selected = True
                    formLoading = False
                    btnSalvarItem.Enabled = True
                End If

        End Select
    End Sub
    ''' <summary>
    ''' Has no Handles clause. A letter, digit or control character clears the supplier choice, and
    ''' Enter moves focus based on the sender's Name. The cast throws if the sender isn't a TextBox.
    ''' </summary>
    Private Sub txtCodItem_KeyPress_ateMar2018(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If Char.IsLetterOrDigit(e.KeyChar) Or Asc(e.KeyChar) < 32 Then
            cmbFornecedor.SelectedIndex = -1
        End If
        Select Case e.KeyChar
            Case vbCr ' Enter key
                If CType(sender, TextBox).Name.Equals("txtCodItem") Then
                    cmbNomeItemLocal.Focus()
                ElseIf CType(sender, TextBox).Name.Equals("txtArmazenamento") Then
                    cmbFornecedor.Focus()
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Has no Handles clause. Enter moves focus to the next field chosen by the combo's Name, and
    ''' names not listed do nothing.
    ''' </summary>
    Private Sub cmbni_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            If CType(sender, System.Windows.Forms.ComboBox).Name.Equals("cmbNomeItem") Then
                txtVUsaida.Focus()
            ElseIf CType(sender, System.Windows.Forms.ComboBox).Name.Equals("cmbUnidade") Then
                txtArmazenamento.Focus()
            ElseIf CType(sender, System.Windows.Forms.ComboBox).Name.Equals("cmbFornecedor") Then
                btnSalvarItem.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Enter moves focus from txtVUsaida to txtVUentrada, then on to cmbUnidade. Both wired
    ''' controls must be DinheiroInput, or the cast throws.
    ''' </summary>
    Private Sub txtVUsaida_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtVUsaida.KeyPress, txtVUentrada.KeyPress
        Select Case e.KeyChar
            Case vbCr ' Enter key
                If CType(sender, DinheiroInput).Name.Equals("txtVUsaida") Then
                    txtVUentrada.Focus()
                ElseIf CType(sender, DinheiroInput).Name.Equals("txtVUentrada") Then
                    cmbUnidade.Focus()
                End If
            Case Else
                Exit Sub
        End Select
    End Sub
    ''' <summary>
    ''' Returns the dSetUnidade row position, not the id, of the first row whose trimmed column 2
    ''' equals "Unidade(s)" or whose column 1 equals "UN". Both tests run on each row before moving
    ''' on, and case is ignored under Option Compare Text, so a row with "un" in column 1 matches.
    ''' Returns -1 when no row matches.
    ''' </summary>
    Public Function SelecionarComboUnidade() As Integer
        Dim siglaUnidadeVendaItem As String
        Dim nomeUnidadeVendaItem As String = "Unidade(s)"
        siglaUnidadeVendaItem = "UN"
        For i = 0 To dSetUnidade.Tables(0).Rows.Count - 1
            If dSetUnidade.Tables(0).Rows(i).Item(2) Is Nothing Or dSetUnidade.Tables(0).Rows(i).Item(2) Is System.DBNull.Value Then
            Else
                If nomeUnidadeVendaItem = Trim(dSetUnidade.Tables(0).Rows(i).Item(2).ToString) Then
                    Dim idUnidade As Integer = Convert.ToInt32(dSetUnidade.Tables(0).Rows(i).Item(0))
                    Return i
                End If
            End If
            If dSetUnidade.Tables(0).Rows(i).Item(1) Is Nothing Or dSetUnidade.Tables(0).Rows(i).Item(1) Is System.DBNull.Value Then
            Else
                If siglaUnidadeVendaItem = Trim(dSetUnidade.Tables(0).Rows(i).Item(1).ToString) Then
                    Dim idUnidade As Integer = Convert.ToInt32(dSetUnidade.Tables(0).Rows(i).Item(0))
                    Return i
                End If
            End If
        Next
        Return -1 'Não encontrou
    End Function

    Private Sub picEstoqueMinimo_Click(sender As Object, e As EventArgs) Handles picEstoqueMinimo.Click
        'Este evento calcula o estoque mínimo baseado na média diária que o item foi saído
        If intIdItem <= 0 Then

            ' With no item chosen (intIdItem <= 0) there is no stock history to use, so the
            ' minimum resets to 0 and the coverage to its default.
            txtEstoqueMinimo.Text = "0"
            txtCobertura.Text = intTempoCobertura.ToString
            Exit Sub
        End If
        Dim estqMinimo = CalcularEstoqueMinimo(intIdItem)
        txtEstoqueMinimo.Text = estqMinimo.ToString
        Dim tempoCobertura As Integer = 0
        ' TryParse leaves 0 for blank or non-numeric text, so an invalid coverage value is also
        ' replaced by intTempoCobertura.
        Integer.TryParse(txtCobertura.Text, tempoCobertura)
        If tempoCobertura = 0 Then
            txtCobertura.Text = intTempoCobertura.ToString
        End If
    End Sub

    ''' <summary>
    ''' Sets the maximum to twice the minimum typed in txtEstoqueMinimo, so the minimum should be
    ''' filled first. Example: 25 gives 50. The message box appears on every click before the value
    ''' is computed.
    ''' </summary>
    Private Sub picEstoqueMaximo_Click(sender As Object, e As EventArgs) Handles picEstoqueMaximo.Click
        If intIdItem <= 0 Then
            txtEstoqueMaximo.Text = "0"
            Exit Sub
        End If
        MsgBox("O estoque Máximo calculado pelo sistema é o dobro do estoque Mínimo." & vbCrLf &
               "Portanto preencha, antes, um valor para o estoque mínimo." & vbCrLf &
               "Altere manualmente o estoque máximo, se necessário.", MsgBoxStyle.Information, "Estoque Máximo...")
        Dim estoqueMinimo As Integer = 0
        Integer.TryParse(txtEstoqueMinimo.Text, estoqueMinimo)
        ' A minimum that is 0 or not numeric leaves the maximum at 0.
        If estoqueMinimo = 0 Then
        Else
            estoqueMinimo = estoqueMinimo * 2
        End If
        txtEstoqueMaximo.Text = estoqueMinimo.ToString
    End Sub
    ''' <summary>
    ''' Typing a search character in the name combo drops the loaded code and disables editing, so
    ''' the code box and the chosen name can't disagree. Digits go to the first Case, so Case Else
    ''' in practice handles letters. Enter and other keys leave the form as it is.
    ''' </summary>
    Private Sub cmbNomeItemLocal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbNomeItemLocal.KeyPress
        Select Case e.KeyChar
            Case ".", vbBack, Chr(Keys.Space), "0"c To "9"c
                LimparTxts()
                txtCodItem.Text = ""
                CodItemOriginal = String.Empty
                btnSalvarItem.Enabled = False
                btnEditar.Enabled = False
                btnExcluirItem.Enabled = False
                pnlEditar.Enabled = False
                pnlComplementar.Enabled = False
            Case Else
                If Char.IsLetterOrDigit(e.KeyChar) Then
                    LimparTxts()
                    txtCodItem.Text = ""
                    CodItemOriginal = String.Empty
                    btnSalvarItem.Enabled = False
                    btnEditar.Enabled = False
                    btnExcluirItem.Enabled = False
                    pnlEditar.Enabled = False
                    pnlComplementar.Enabled = False
                End If
        End Select
    End Sub

    Private Sub cmbNomeItemLocal_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbNomeItemLocal.SelectedIndexChanged
        ' Code-driven changes made under formLoading, and a cleared selection (-1), are ignored.
        If formLoading Then Exit Sub
        Dim indexSelecionado As Integer = cmbNomeItemLocal.SelectedIndex
        If indexSelecionado < 0 Then Exit Sub
        ' Loads the fields before intIdItem is updated, with the combo index doubling as the
        ' dSetItem row index.
        PreencherDados_ItemSelecionado(indexSelecionado)
        Dim idItemSelecionado As Integer = Convert.ToInt32(dSetItem.Tables(0).Rows(indexSelecionado).Item(0))
        formLoading = True
        dGridItem.ClearSelection()
        formLoading = False
        intIdItem = idItemSelecionado
        ' A pick from the name list lands in the same view-only state as a code lookup: Edit and
        ' Delete on, Save and panels off.
        pnlEditar.Enabled = False
        pnlComplementar.Enabled = False
        btnEditar.Enabled = True
        btnExcluirItem.Enabled = True
        btnSalvarItem.Enabled = False
    End Sub
    ''' <summary>
    ''' Returns the form to search mode. Both search inputs are emptied, the name combo is reset
    ''' under formLoading so nothing loads, only the search group and grid are enabled, and focus
    ''' goes to the code box.
    ''' </summary>
    Private Sub btnConsultar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConsultar.Click
        LimparTxts()
        txtCodItem.Text = ""
        CodItemOriginal = String.Empty
        formLoading = True
        cmbNomeItemLocal.Text = ""
        cmbNomeItemLocal.SelectedIndex = -1
        formLoading = False
        lblIncluir.Visible = False
        lblEditar.Visible = False
        lblConsultar.Visible = True
        grbConsultar.Enabled = True
        pnlEditar.Enabled = False
        pnlComplementar.Enabled = False
        dGridItem.Enabled = True
        btnSalvarItem.Enabled = False
        btnEditar.Enabled = False
        btnExcluirItem.Enabled = False
        txtCodItem.Focus()
    End Sub

End Class

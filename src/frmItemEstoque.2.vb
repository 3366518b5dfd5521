' Windows Forms code for the stock item screen: it lists items in a grid, shows the selected
' item's details and inserts or updates an item. Load fills the supplier, unit and item-name
' combos and the grid from the shared datasets dSetFornecedor, dSetUnidade and dSetItem while a
' wait thread runs, then enters consult or new-item mode. The shared formLoading flag must be True
' around any rebinding or selection clearing, because otherwise SelectionChanged loads row data
' into the edit fields. intIdItem holds the selected item's id, or -1 after LimparTxts, and the
' save handler uses it to choose update or insert. Option Compare Text makes every string = and <>
' here case-insensitive.
Option Compare Text

Partial Public Class frmItemEstoque
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Replaces normal Tab navigation with a fixed chain for the listed controls and returns True
    ''' to mark the key as handled. The forward flag is only passed to the base call, so Shift+Tab
    ''' on a listed control moves along the same chain.
    ''' </summary>
    Protected Overrides Function ProcessTabKey(ByVal forward As Boolean) As Boolean
        'Controle tecla TAB em todo o form
        '*****Vide tb evento "KeyPress(s)" nos controles...

        If txtCodItem.Focused = True Then
            ' Tab in the code box becomes an Enter keystroke, so the box's Enter handling runs
            ' instead of a focus move.
            System.Windows.Forms.SendKeys.Send("{ENTER}")
            Return True
        End If

        ' Focusing the combo that already has focus keeps Tab from leaving the name combo.
        If cmbNomeItemLocal.Focused = True Then
            cmbNomeItemLocal.Focus()
            Return True
        End If

        If txtCodItemEditar.Focused = True Then
            txtNomeItemEditar.Focus()
            Return True
        End If


        If txtNomeItemEditar.Focused = True Then
            txtVUsaida.Focus()
            Return True
        End If


        If txtVUsaida.Focused = True Then
            txtVUentrada.Focus()
            Return True
        End If


        If txtVUentrada.Focused = True Then
            cmbUnidade.Focus()
            Return True
        End If


        If cmbUnidade.Focused = True Then
            txtArmazenamento.Focus()
            Return True
        End If

        If txtArmazenamento.Focused = True Then
            cmbFornecedor.Focus()
            Return True
        End If


        If cmbFornecedor.Focused = True Then
            txtCobertura.Focus()
            Return True
        End If

        If txtCobertura.Focused = True Then
            txtEstoqueMinimo.Focus()
            Return True
        End If

        If txtEstoqueMinimo.Focused = True Then
            txtEstoqueMaximo.Focus()
            Return True
        End If

        If txtEstoqueMaximo.Focused = True Then
            btnSalvarItem.Focus()
            Return True
        End If

        ' Tab on the save button runs the save, ending the chain that starts at txtCodItemEditar.
        If btnSalvarItem.Focused = True Then
            btnSalvarItem.PerformClick()
            Return True
        End If


        ' Controls outside the chain keep the standard tab order.
        Return MyBase.ProcessTabKey(forward)
    End Function
    Private Sub frmItemEstoque_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Disposes the form as it closes, so a new instance is needed to show it again.
        Me.Dispose()
    End Sub

    Private Sub frmItemEstoque_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer, j As Integer, k As Integer

        ' The wait thread shows strAguarde while the combos and grid fill, and PararAguarde ends
        ' it further down.
        ThreadAguarde = New System.Threading.Thread(AddressOf ThreadAguardeSub)
        strAguarde = "Carregando o Estoque... Aguarde, por favor."
        ThreadAguarde.Start()

        ' formLoading suppresses dGridItem_SelectionChanged while the grid is bound. novoItem
        ' False starts the form outside new-item mode.
        formLoading = True
        novoItem = False

        lblEditar.Top = lblIncluir.Top
        lblConsultar.Top = lblIncluir.Top

        lblIncluir.Visible = False
        lblEditar.Visible = False
        lblConsultar.Visible = True


        ' Supplier names come from column 1 of the refreshed supplier table, one combo entry per
        ' row in table order.
        Preencher_dSetFornecedor()
        If cmbFornecedor.Items.Count > 0 Then
            cmbFornecedor.Items.Clear()
        End If
        For i = 0 To dSetFornecedor.Tables(0).Rows.Count - 1
            cmbFornecedor.Items.Add(dSetFornecedor.Tables(0).Rows(i).Item(1).ToString)
        Next i

        ''' Preencher DataGridItem
        formLoading = True
        ' dSetItem is not reloaded here, so it must already hold its item table when the form
        ' loads.
        dGridItem.DataSource = dSetItem.Tables(0)
        ConfigurarGridItemEstoque()
        dGridItem.ClearSelection()
        formLoading = False


        ''' Preencher ComboBox Unidade
        PreencherDsetUnidade()
        If cmbUnidade.Items.Count > 0 Then
            cmbUnidade.Items.Clear()
        End If
        For j = 0 To dSetUnidade.Tables(0).Rows.Count - 1
            ' Unit combo text comes from column 2 of each unit row.
            cmbUnidade.Items.Add(dSetUnidade.Tables(0).Rows(j).Item(2).ToString)
        Next j

        formLoading = True

        ''' Preencher ComboBox NomeItem
        If cmbNomeItemLocal.Items.Count > 0 Then
            cmbNomeItemLocal.Items.Clear()
        End If

        For k = 0 To dSetItem.Tables(0).Rows.Count - 1
            ' An empty string is added for a null name so the combo index stays equal to the row
            ' index in dSetItem.
            If dSetItem.Tables(0).Rows(k).Item(2) Is Nothing Or dSetItem.Tables(0).Rows(k).Item(2) Is DBNull.Value Then
                cmbNomeItemLocal.Items.Add(String.Empty)
            Else
                cmbNomeItemLocal.Items.Add(dSetItem.Tables(0).Rows(k).Item(2).ToString)

            End If
        Next k

        formLoading = False

        Try
            ' Any exception while stopping the wait thread is swallowed so loading can go on.
            PararAguarde()
        Catch ex As Exception
        End Try

        ' With at least one item the form opens in consult mode through btnConsultar; with none it
        ' goes straight to new-item mode.
        If dSetItem.Tables.Count > 0 Then
            If dSetItem.Tables(0).Rows.Count > 0 Then
                btnConsultar.PerformClick()
            Else
                btnNovoItem.PerformClick()
            End If
        Else
            btnNovoItem.PerformClick()
        End If


    End Sub

    ''' <summary>
    ''' Fills the same grid and combos as Load but with no wait thread, sets novoItem True, clears
    ''' the fields through LimparTxts and leaves focus on btnNovoItem. The combos get raw cell
    ''' objects rather than strings.
    ''' </summary>
    Private Sub frmItemEstoque_Load_ERR(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim j As Integer, k As Integer, g As Integer

        ' formLoading is set here and never reset in this method, so later selection changes stay
        ' ignored until other code clears it.
        formLoading = True
        novoItem = True

        lblIncluir.Visible = True

        Preencher_dSetFornecedor()
        dGridItem.DataSource = dSetItem.Tables(0)
        ConfigurarGridItemEstoque()
        dGridItem.ClearSelection()

        PreencherDsetUnidade()
        If cmbUnidade.Items.Count > 0 Then
            cmbUnidade.Items.Clear()
        End If
        For j = 0 To dSetUnidade.Tables(0).Rows.Count - 1
            cmbUnidade.Items.Add(dSetUnidade.Tables(0).Rows(j).Item(2))
        Next

        If cmbNomeItemLocal.Items.Count > 0 Then
            cmbNomeItemLocal.Items.Clear()
        End If
        For k = 0 To dSetItem.Tables(0).Rows.Count - 1
            If dSetItem.Tables(0).Rows(k).Item(2) Is Nothing Or dSetItem.Tables(0).Rows(k).Item(2) Is DBNull.Value Then
                cmbNomeItemLocal.Items.Add(String.Empty)
            Else
                cmbNomeItemLocal.Items.Add(dSetItem.Tables(0).Rows(k).Item(2))
            End If
        Next k

        formLoading = True
        If cmbFornecedor.Items.Count > 0 Then
            cmbFornecedor.Items.Clear()
        End If
        For g = 0 To dSetFornecedor.Tables(0).Rows.Count - 1
            If dSetFornecedor.Tables(0).Rows(g).Item(1) Is Nothing Or dSetFornecedor.Tables(0).Rows(g).Item(1) Is DBNull.Value Then
                cmbFornecedor.Items.Add(String.Empty)
            Else
                cmbFornecedor.Items.Add(dSetFornecedor.Tables(0).Rows(g).Item(1))
            End If
        Next g

        LimparTxts()

        btnNovoItem.Enabled = True
        btnNovoItem.Focus()

    End Sub
    ''' <summary>
    ''' Sizes and labels the first five grid columns and hides columns 5 to 13, so the bound table
    ''' needs at least 14 columns. With no rows it returns before changing anything.
    ''' </summary>
    Private Sub ConfigurarGridItemEstoque()
        If dGridItem.Rows.Count <= 0 Then
            Exit Sub
        End If

        dGridItem.AlternatingRowsDefaultCellStyle.BackColor = Color.WhiteSmoke
        With dGridItem

            With .Columns(0)
                .HeaderText = "IDENTIFICADOR"
                ' Widths are fractions of the grid width. For a 1000-pixel grid: 120, 180, 400,
                ' 120 and 130 pixels, 950 in all, with the rest left for row headers and the
                ' scroll bar.
                .Width = (0.12 * dGridItem.Width)
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            End With

            With .Columns(1)
                .HeaderText = "CÓDIGO DO ITEM"
                .Width = (0.18 * dGridItem.Width)
            End With

            With .Columns(2)
                .HeaderText = "NOME DO ITEM "
                .Width = (0.4 * dGridItem.Width)
            End With

            With .Columns(3)
                .HeaderText = "VALOR UNIT"
                .Width = (0.12 * dGridItem.Width)
                ' Uses the current culture's separators, so 1234.5 shows as 1,234.50 or 1.234,50.
                .DefaultCellStyle.Format = "###,###,##0.00"
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
            End With

            With .Columns(4)
                .HeaderText = "DIA CADASTRO"
                .Width = (0.13 * dGridItem.Width)
                .DefaultCellStyle.Format = "dd/MM/yyyy"
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            End With

            .Columns(5).Visible = False
            .Columns(6).Visible = False
            .Columns(7).Visible = False
            .Columns(8).Visible = False
            .Columns(9).Visible = False
            .Columns(10).Visible = False
            .Columns(11).Visible = False
            .Columns(12).Visible = False
            .Columns(13).Visible = False

        End With

    End Sub
    Private Sub frmItemEstoque_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Recomputes the proportional column widths each time the form changes size.
        ConfigurarGridItemEstoque()
    End Sub

    ''' <summary>
    ''' Resets the edit fields for a new item. intIdItem = -1 makes the next save insert instead of
    ''' update.
    ''' </summary>
    Private Sub LimparTxts()
        Dim i As Integer
        intIdItem = -1

        lblDiaCadastro.Text = Format(Now, "dd/MM/yyyy")
        lblIdItem.Text = ""

        ' The selection is cleared with formLoading set so SelectionChanged does not refill the
        ' fields just being cleared.
        formLoading = True
        dGridItem.ClearSelection()
        formLoading = False

        txtCodItemEditar.Text = String.Empty
        txtNomeItemEditar.Text = String.Empty

        ' The comma-decimal default assumes a culture whose decimal separator is a comma for the
        ' later Decimal.TryParse.
        txtVUsaida.Text = "0,00"
        txtVUentrada.Text = "0,00"

        cmbUnidade.Text = ""

        ' SelecionarComboUnidade yields a combo index; a negative result leaves the unit combo
        ' blank.
        i = SelecionarComboUnidade()
        If i >= 0 Then
            cmbUnidade.SelectedIndex = i
            cmbUnidade.Text = Trim(cmbUnidade.SelectedItem.ToString)
        End If


        ' The prompt is written as text with no item selected, so no supplier counts as chosen.
        cmbFornecedor.Text = "Selecione um fornecedor..."
        cmbFornecedor.SelectedIndex = -1

        txtArmazenamento.Text = ""
        lblEstoqueTotal.Text = ""
        lblLucro.Text = ""
        lblRentabilidade.Text = ""


        txtEstoqueMinimo.Text = "0"
        txtEstoqueMaximo.Text = "0"
        ' Coverage defaults to the shared intTempoCobertura.
        txtCobertura.Text = intTempoCobertura.ToString

    End Sub

    Private Sub dGridItem_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dGridItem.MouseWheel
    End Sub
    ''' <summary>
    ''' Loads the clicked grid row into the fields and switches to consult mode: edit and delete
    ''' enabled, save and edit panels disabled.
    ''' </summary>
    Private Sub dGridItem_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dGridItem.SelectionChanged
        Dim Indice As Integer = -1
        Dim i As Integer, RowIndex As Integer

        If formLoading Then
            Exit Sub
        End If


        If dGridItem.CurrentRow Is Nothing Then
            Exit Sub
        End If

        RowIndex = dGridItem.CurrentRow.Index
        ' Rows with no IdItem value are ignored.
        If dGridItem.Rows(RowIndex).Cells("IdItem").Value Is Nothing Or dGridItem.Rows(RowIndex).Cells("IdItem").Value Is DBNull.Value Then
            Exit Sub
        End If

        intIdItem = Convert.ToInt32(dGridItem.Rows(RowIndex).Cells("IdItem").Value)
        lblIdItem.Text = intIdItem.ToString


        ' A linear search maps the item id to its row index in dSetItem. The grid row index is not
        ' used because the grid order can differ from the table order.
        For i = 0 To dSetItem.Tables(0).Rows.Count - 1
            If Convert.ToInt32(dSetItem.Tables(0).Rows(i).Item(0)) = intIdItem Then
                Indice = i
                Exit For
            End If
        Next i

        ' An id missing from dSetItem means the grid and dataset disagree, so the user is told and
        ' nothing is loaded.
        If Indice = -1 Then
            MsgBox("Erro inesperado no banco de dados. Tente novamente.", MsgBoxStyle.Information, "Erro...")
            Exit Sub
        End If

        PreencherDados_ItemSelecionado(Indice)

        pnlComplementar.Enabled = False
        pnlEditar.Enabled = False

        btnEditar.Enabled = True
        btnExcluirItem.Enabled = True
        btnSalvarItem.Enabled = False

        lblIncluir.Visible = False
        lblEditar.Visible = False
        lblConsultar.Visible = True

        grbConsultar.Enabled = True

        pnlEditar.Enabled = False
        pnlComplementar.Enabled = False

    End Sub
    Private Sub Preencher_TotaisDoItem(ByVal IdItemX As Integer)

        ' Stock = previous stock + sum of entries − sum of exits for the item. For example, 10 +
        ' 25 − 7 shows 28.
        lblEstoqueTotal.Text = (GetEstoqueAnterior(IdItemX) + GetSumEntradas(IdItemX) - GetSumSaidas(IdItemX)).ToString

    End Sub


    ''' <summary>
    ''' Validates the edit fields, normalizes the stock limits, then updates the item when intIdItem
    ''' ≥ 0 or inserts a new one. It then reloads dSetItem and reselects the saved row. Each failed
    ''' check exits before any write.
    ''' </summary>
    Private Sub btnSalvarItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalvarItem.Click

        Dim Value As Decimal, VU As Decimal
        Dim id As Integer
        Dim i As Integer, j As Integer
        Dim MsgPreencher As String
        Dim indice As Integer
        Dim result As MsgBoxResult
        Dim StrIdItem As String
        Dim IdExistente As Integer

        MsgPreencher = "Preencha os campos obrigatórios(código, nome e valor de saída)."
        If Trim(txtCodItemEditar.Text) = String.Empty Then
            MsgBox(MsgPreencher, MsgBoxStyle.Information, "Preencher...")
            txtCodItemEditar.Focus()
            Exit Sub
        End If
        If Trim(txtNomeItemEditar.Text) = String.Empty Then
            MsgBox(MsgPreencher, MsgBoxStyle.Information, "Preencher...")
            txtNomeItemEditar.Focus()
            Exit Sub
        End If
        If Trim(txtVUsaida.Text) = String.Empty Then
            MsgBox(MsgPreencher, MsgBoxStyle.Information, "Preencher...")
            txtVUsaida.Focus()
            Exit Sub
        End If

        Value = 0 : VU = 0
        ' A value that fails to parse stays 0, so non-numeric or non-positive exit prices stop the
        ' save silently with focus on the field.
        Decimal.TryParse(txtVUsaida.Text, Value)
        If Value <= 0 Then
            txtVUsaida.Focus()
            Exit Sub
        Else
            Decimal.TryParse(txtVUentrada.Text, VU)

            id = 0
            Integer.TryParse(txtEstoqueMinimo.Text, id)
            j = 0
            Integer.TryParse(txtEstoqueMaximo.Text, j)
            ' Maximum stock must exceed a positive minimum. Min 5, max 3 or 0 gives max 10; min 5,
            ' max 8 stays 8; a minimum of 0 or less sets both to 0.
            If id > 0 Then
                If j > 0 Then
                    If j <= id Then
                        j = 2 * id
                    End If
                Else
                    j = 2 * id
                End If
            Else
                id = 0
                j = 0
            End If

            i = 0
            Integer.TryParse(txtCobertura.Text, i)
            ' Coverage that is non-numeric or not positive becomes 30.
            If i <= 0 Then
                i = 30
            End If

            ' The normalized values are written back, so the form shows exactly what was checked.
            txtEstoqueMinimo.Text = id.ToString
            txtEstoqueMaximo.Text = j.ToString
            txtCobertura.Text = i.ToString


            indice = -1 'ValorInvalido
            If intIdItem >= 0 Then 'Alterar item existente
                ' Because comparisons ignore case, changing only the letter case of the code skips
                ' the duplicate check and the warning.
                If CodItemOriginal <> Trim(txtCodItemEditar.Text) Then
                    ' ExisteCodigoItem yields a row index in dSetItem when the code exists, and
                    ' the row's column 0 gives the clashing identifier.
                    indice = ExisteCodigoItem(Trim(txtCodItemEditar.Text))
                    If indice > -1 Then
                        StrIdItem = dSetItem.Tables(0).Rows(indice).Item(0).ToString
                        MsgBox("Já existe o Código do Item." & vbCrLf & "Identificador: " & StrIdItem & vbCrLf & "Operação cancelada.", MsgBoxStyle.Information, "Código duplicado...")
                        txtCodItemEditar.Focus()
                        Exit Sub
                    Else
                        MsgBox("ATENÇÃO - só modifique o Código do Item se houve erro de digitação na entrada do código." & vbCrLf & "Em outras situações é melhor INCLUIR  um NOVO ITEM com o código desejado.", MsgBoxStyle.Information, "Código do Item foi MODIFICADO...")
                    End If
                End If

                'Solicita confirmacao
                result = MsgBox("O ITEM selecionado será alterado. Confirma???", MsgBoxStyle.OkCancel + MsgBoxStyle.Question, "Alterar item...")
                If result = MsgBoxResult.Cancel Then
                    txtCodItemEditar.Focus()
                    Exit Sub
                End If

                ' SalvarItemSelecionado returns the same id on success; any other value ends the
                ' save with no reload.
                indice = SalvarItemSelecionado(intIdItem)
                If indice <> intIdItem Then
                    Exit Sub
                End If
            Else 'Novo item
                indice = ExisteCodigoItem(Trim(txtCodItemEditar.Text))
                If indice > -1 Then
                    IdExistente = Convert.ToInt32(dSetItem.Tables(0).Rows(indice).Item(0))
                    MsgBox("Já existe o Código do Item." & vbCrLf & "Identificador = " & IdExistente & vbCrLf & "Operação cancelada.", MsgBoxStyle.Information, "Código duplicado...")
                    txtCodItemEditar.Focus()
                    Exit Sub
                End If

                indice = SalvarNovoItem()
                ' SalvarNovoItem returns the new item's id; zero or less ends the save, otherwise
                ' the id becomes the current selection.
                If indice <= 0 Then
                    Exit Sub
                Else
                    intIdItem = indice
                End If

            End If

            formLoading = True
            ' The reload runs under formLoading so rebinding the grid does not fire the
            ' row-loading logic.
            PreencherDsetItem()
            dGridItem.DataSource = dSetItem.Tables(0)
            ConfigurarGridItemEstoque()
            ' The name list is refilled too, so each combo index still matches its row in dSetItem.
            cmbNomeItemLocal.Items.Clear()
            For p As Integer = 0 To dSetItem.Tables(0).Rows.Count - 1
                ' ToString on a DBNull gives an empty string, so null names still take a slot, as
                ' in Load.
                cmbNomeItemLocal.Items.Add(dSetItem.Tables(0).Rows(p).Item(2).ToString)
            Next
            ' indice holds the item id here. SelecionarGridItem turns it into a row index for
            ' PreencherDados_ItemSelecionado, or -1 when it finds none.
            indice = SelecionarGridItem(indice)
            If indice = -1 Then
                formLoading = False
            Else
                PreencherDados_ItemSelecionado(indice)
            End If

            formLoading = False
            MsgBox("Item gravado com sucesso!", MsgBoxStyle.Information, "Item Salvo...")

            novoItem = False

        End If
    End Sub

    ''' <summary>
    ''' Save routine that edits through txtCodItem and cmbNomeItemLocal. It forbids code changes on
    ''' existing items and records entry and exit prices in the unit-value table after saving.
    ''' </summary>
    Private Sub btnSalvarItem_Click_OKmar18(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim ValueSaida As Decimal, ValueEntrada As Decimal
        Dim id As Integer
        Dim i As Integer, j As Integer
        Dim MsgPreencher As String
        Dim indice As Integer
        Dim result As MsgBoxResult
        Dim k As Integer
        Dim Existe_Item_ItemValorUnitario As Boolean


        MsgPreencher = "Preencha os campos obrigatórios(código, nome e valor)."
        If Trim(txtCodItem.Text) = String.Empty Then
            MsgBox(MsgPreencher, MsgBoxStyle.Information, "Preencher...")
            txtCodItem.Focus()
        ElseIf Trim(cmbNomeItemLocal.Text) = String.Empty Then
            MsgBox(MsgPreencher, MsgBoxStyle.Information, "Preencher...")
            cmbNomeItemLocal.Focus()
        ElseIf Trim(txtVUsaida.Text) = String.Empty Then
            MsgBox(MsgPreencher, MsgBoxStyle.Information, "Preencher...")
            txtVUsaida.Focus()
        Else

            ValueSaida = 0 : ValueEntrada = 0
            ' As in the current save, an exit price that does not parse or is not positive just
            ' moves focus back.
            Decimal.TryParse(txtVUsaida.Text, ValueSaida)
            If ValueSaida <= 0 Then
                txtVUsaida.Focus()
            Else
                Decimal.TryParse(txtVUentrada.Text, ValueEntrada)

                id = 0
                Integer.TryParse(txtEstoqueMinimo.Text, id)
                j = 0
                Integer.TryParse(txtEstoqueMaximo.Text, j)
                ' Same limit rules as the current save: max becomes twice a positive min when
                ' missing or not above it, and both become 0 otherwise.
                If id > 0 Then
                    If j > 0 Then
                        If j <= id Then
                            j = 2 * id
                        End If
                    Else
                        j = 2 * id
                    End If
                Else
                    id = 0
                    j = 0
                End If

                i = 0
                Integer.TryParse(txtCobertura.Text, i)
                If i <= 0 Then
                    i = 30
                End If

                txtEstoqueMinimo.Text = id.ToString
                txtEstoqueMaximo.Text = j.ToString
                txtCobertura.Text = i.ToString


                indice = -1 'ValorInvalido
                If intIdItem >= 0 Then 'Alterar item existente
                    ' An edited code is rejected and the original restored, so an update always
                    ' keeps the item's code.
                    If CodItemOriginal <> Trim(txtCodItem.Text) Then
                        MsgBox("Não é permitido modificar o Código do Item." & vbCrLf & "Inclua  um Novo Item com o código desejado.", MsgBoxStyle.Information, "Código do Item...")
                        txtCodItem.Text = CodItemOriginal
                        txtCodItem.Focus()
                        Exit Sub
                    End If

                    'Solicita confirmacao
                    result = MsgBox("O ITEM selecionado será alterado. Confirma???", MsgBoxStyle.OkCancel + MsgBoxStyle.Question, "Alterar item...")
                    If result = MsgBoxResult.Cancel Then
                        txtCodItem.Focus()
                        Exit Sub
                    End If

                    indice = SalvarItemSelecionado(intIdItem)
                    If indice <> intIdItem Then
                        Exit Sub
                    End If
                Else 'Novo item
                    k = 0
                    ' -1 means the code is free, -2 means ExisteCodigoItem failed and has already
                    ' shown its messages, and any other value is shown as the existing identifier.
                    k = ExisteCodigoItem(Trim(txtCodItem.Text))
                    If k = -1 Then
                        'OK - continua para incluir o item...
                    ElseIf k = -2 Then 'Erro inesperado
                        'ExisteCodigoItem gera as msgs necessarias
                        Exit Sub
                    Else
                        MsgBox("Já existe o Código do Item." & vbCrLf & "Indentifador = " & k, MsgBoxStyle.Information, "Código já existe...")
                        Exit Sub
                    End If


                    indice = SalvarNovoItem()
                    ' Here an id of 0 from SalvarNovoItem is accepted; only negatives stop the
                    ' save.
                    If indice < 0 Then
                        Exit Sub
                    Else
                        intIdItem = indice
                    End If
                End If


                formLoading = True
                PreencherDsetItem()
                dGridItem.DataSource = dSetItem.Tables(0)

                'InclusãoITEMVALORUNITARIO 'Só inclui na tabela de valores unitários se ocorrer mudança de valor na digitação...
                If ValueEntrada > 0 Then
                    ' A price row is added only when an entry price was typed and the exact id and
                    ' price pair is not stored yet. It is stamped with Now and the price dataset
                    ' is refilled.
                    Existe_Item_ItemValorUnitario = ExisteIdItem_em_ItemValorUnitario(indice, ValueEntrada, ValueSaida)
                    If (Existe_Item_ItemValorUnitario = False) Then 'Não Existe
                        InsertTable_ItemValorUnitario(indice, ValueEntrada, ValueSaida, Now)
                        Preencher_dSetItemValorUnitario()
                    Else
                        'Já existe o item_ValorUnit na Table de Item_ValorUnitario.
                    End If
                End If


                ' Selects and shows the saved row, then leaves new-item mode with delete enabled.
                indice = SelecionarGridItem(indice)
                PreencherDados_ItemSelecionado(indice)

                formLoading = False
                MsgBox("Item gravado com sucesso!", MsgBoxStyle.Information, "Item Salvo...")

                novoItem = False
                lblIncluir.Visible = False
                btnExcluirItem.Enabled = True
            End If
        End If
    End Sub
End Class

' Collects new stock items in a local list before they are written to the Item table. dSetIncluir
' takes the schema of the shared dSetItem, the editor panels add or edit one row of it at a time,
' and the grid shows the pending rows. Saving an entry goes through SalvarNovoItem when novoItem
' is True, and otherwise through SalvarItemSelecionado for the table row whose index
' SelectionChanged keeps in indexGrid_RowSelecionada. Pending rows reach the Item table only when
' btnAtualizarCadItem runs UpdateItem_com_dSetIncluir, which then clears the list. formLoading
' must be True around any rebind or CurrentCell change so SelectionChanged does not reload the
' editor partway through, and Option Compare Text makes = comparisons of strings ignore case.
Option Compare Text
Public Class frmItemEstoque_Incluir
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Set True around rebinding, clearing and CurrentCell changes so dGridIncluir_SelectionChanged
    ''' returns early; Load leaves it True, so grid selections are ignored until the first save or
    ''' Novo click lowers it.
    ''' </summary>
    Dim formLoading As Boolean = True
    ''' <summary>
    ''' Chooses the branch of btnSalvarItem_Click: True appends a row, False overwrites the row at
    ''' indexGrid_RowSelecionada; Load and Novo set it True, PreencherDados_ItemSelecionado sets it
    ''' False.
    ''' </summary>
    Dim novoItem As Boolean
    ''' <summary>
    ''' Holds only the pending items; its table schema is cloned from dSetItem in Load, and the
    ''' column positions 0 to 13 used below depend on that schema.
    ''' </summary>
    Dim dSetIncluir As New DataSet
    ''' <summary>
    ''' Index into dSetIncluir.Tables(0), not a grid index, set in SelectionChanged; it starts at 0
    ''' and becomes -1 only when IndexOf does not find the row.
    ''' </summary>
    Dim indexGrid_RowSelecionada As Integer

    'TAB entre Controls
    Protected Overrides Function ProcessTabKey(ByVal forward As Boolean) As Boolean
        ' Tab follows a fixed order, and so does Shift+Tab, because forward is ignored: code,
        ' name, sale value, then Save; a second chain runs from entry value through unit, storage,
        ' supplier, coverage, minimum and maximum to Save. Returning True marks the key as
        ' handled, and any other focused control falls through to the base behavior at the end.
        If txtCodItemEditar.Focused() Then
            txtNomeItemEditar.Focus()
            Return True
        ElseIf txtNomeItemEditar.Focused() Then
            txtVUsaida.Focus()
            Return True
        ElseIf txtVUsaida.Focused() Then
            btnSalvarItem.Focus()
            Return True
        ElseIf txtVUentrada.Focused() Then
            cmbUnidade.Focus()
            Return True
        ElseIf cmbUnidade.Focused() Then
            txtArmazenamento.Focus()
            Return True
        ElseIf txtArmazenamento.Focused() Then
            cmbFornecedor.Focus()
            Return True
        ElseIf cmbFornecedor.Focused() Then
            txtCobertura.Focus()
            Return True
        ElseIf txtCobertura.Focused() Then
            txtEstoqueMinimo.Focus()
            Return True
        ElseIf txtEstoqueMinimo.Focused() Then
            txtEstoqueMaximo.Focus()
            Return True
        ElseIf txtEstoqueMaximo.Focused() Then
            btnSalvarItem.Focus()
            Return True
        ElseIf btnSalvarItem.Focused() Then
            ' Tab while Save has focus clicks it, so tabbing past the last field of either chain
            ' saves the entry.
            btnSalvarItem.PerformClick()
            Return True
        End If
        Return MyBase.ProcessTabKey(forward)
    End Function

    'FORMCLOSING()
    Private Sub frmItemEstoque_Incluir_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' False only when rows are pending and the user answers No; cancelling the close keeps
        ' dSetIncluir and the typed rows.
        Dim ok As Boolean = Verificar_ExisteItemDigitado()
        If ok = False Then
            e.Cancel = True 'interrompe o processo de formclosing, não ocorre Dispose deste Form...
        Else
            Me.Dispose()
        End If

    End Sub

    Private Sub frmItemEstoque_Incluir_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' formLoading stays True after Load returns, while the grid has no data source yet; the
        ' first save or Novo click sets it False.
        formLoading = True

        novoItem = True
        lblIncluir.Visible = True

        Try  'variável global--ModuloECU.dSetItem.Clone ===necessário definir estrutura do DataSet
            ' Clone copies the table structure without rows, so the list starts empty with the
            ' columns UpdateItem_com_dSetIncluir maps by name. If dSetItem cannot be cloned,
            ' PreencherDsetItem runs and the clone is tried again; a second failure is not caught
            ' here.
            dSetIncluir = dSetItem.Clone()
        Catch ex As Exception
            PreencherDsetItem()
            dSetIncluir = dSetItem.Clone()
        End Try

        Dim i As Integer

        ' The combo is filled in table row order, so a SelectedIndex is also a row index into
        ' dSetFornecedor.Tables(0); both save methods rely on that to read the id from column 0.
        ' Items.Clear prevents duplicate entries if the list was already filled.
        Preencher_dSetFornecedor()
        If cmbFornecedor.Items.Count > 0 Then cmbFornecedor.Items.Clear()
        For i = 0 To dSetFornecedor.Tables(0).Rows.Count - 1
            cmbFornecedor.Items.Add(dSetFornecedor.Tables(0).Rows(i).Item(1).ToString)
        Next

        ' Units are loaded the same way, showing column 2, so a cmbUnidade index is a row index
        ' into dSetUnidade.Tables(0).
        PreencherDsetUnidade()
        If cmbUnidade.Items.Count > 0 Then cmbUnidade.Items.Clear()
        For i = 0 To dSetUnidade.Tables(0).Rows.Count - 1
            cmbUnidade.Items.Add(dSetUnidade.Tables(0).Rows(i).Item(2).ToString)
        Next

        ' Ends with a blank editor in insert mode.
        LimparTxts()
    End Sub

    'LIMPAR TEXTBOXES----BOTÃO -novo item-----
    Private Sub LimparTxts()
        ' intIdItem is shared state outside this form; it is set to -1 each time the editor is
        ' cleared.
        intIdItem = -1
        ' SalvarNovoItem parses this text back with Convert.ToDateTime, so this format and the
        ' current culture must agree.
        lblDiaCadastro.Text = Format(Now, "dd/MM/yyyy")

        txtCodItemEditar.Text = String.Empty
        txtNomeItemEditar.Text = String.Empty

        ' Comma as the decimal separator; Decimal.TryParse later reads these texts with the
        ' current culture.
        txtVUsaida.Text = "0,00"
        txtVUentrada.Text = "0,00"

        cmbUnidade.Text = ""

        ' Preselects the default unit found by SelecionarComboUnidade; with no match, this step
        ' selects nothing.
        If cmbUnidade.Items.Count > 0 Then
            Dim indexOfCombo As Integer
            indexOfCombo = SelecionarComboUnidade()
            If indexOfCombo >= 0 Then
                cmbUnidade.SelectedIndex = indexOfCombo
                Dim strt As String = cmbUnidade.SelectedItem.ToString
                cmbUnidade.Text = cmbUnidade.SelectedItem.ToString
            End If
        End If

        ' No supplier is preselected; SalvarNovoItem stores a null supplier when SelectedIndex is
        ' below 0.
        cmbFornecedor.Text = "Selecione..."
        cmbFornecedor.SelectedIndex = -1

        txtArmazenamento.Text = ""
        lblRentabilidade.Text = ""

        'tempo de cobertura lido da variável global
        txtEstoqueMinimo.Text = "0"
        txtEstoqueMaximo.Text = "0"
        ' Coverage defaults to the shared intTempoCobertura; minimum and maximum start at 0, which
        ' SalvarNovoItem turns into nulls.
        txtCobertura.Text = intTempoCobertura.ToString
    End Sub

    'SELECIONAR COMBOBOX UNIDADE COM VALOR PADRÃO -Unid(s)
    Function SelecionarComboUnidade() As Integer
        'DefaultValueUnit
        Dim unid As String = "Unidade(s)"
        Dim UN As String = "UN"
        Dim intDef As Integer = 0
        ' Scans units in table order and returns the first row index whose column 2 is
        ' "Unidade(s)" or whose column 1 is "UN", testing column 2 first within each row. Option
        ' Compare Text makes both tests ignore case: rows (5, "KG", "Quilo") and (7, "un",
        ' "Unidades") give 1, since "un" equals "UN" while "Unidades" differs from "Unidade(s)".
        ' Null cells are skipped, -1 means no default, and the returned row index doubles as a
        ' cmbUnidade index.
        For i As Integer = 0 To dSetUnidade.Tables(0).Rows.Count - 1
            If dSetUnidade.Tables(0).Rows(i).Item(2) Is Nothing Or dSetUnidade.Tables(0).Rows(i).Item(2) Is DBNull.Value Then
            ElseIf unid = Convert.ToString(dSetUnidade.Tables(0).Rows(i).Item(2)) Then
                intDef = Convert.ToInt32(dSetUnidade.Tables(0).Rows(i).Item(0))
                Return i
            End If
            If dSetUnidade.Tables(0).Rows(i).Item(1) Is Nothing Or dSetUnidade.Tables(0).Rows(i).Item(1) Is DBNull.Value Then
            ElseIf UN = Convert.ToString(dSetUnidade.Tables(0).Rows(i).Item(1)) Then
                intDef = Convert.ToInt32(dSetUnidade.Tables(0).Rows(i).Item(0))
                Return i
            End If
        Next
        Return -1
    End Function

    'DISPARADOR BOTÃO -Novo Item...-NOVO ITEM....
    Private Sub btnNovoItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNovoItem.Click

        ' Also run through PerformClick after saving, deleting and updating to return the editor
        ' to insert mode; formLoading is held True while the fields are cleared and the grid
        ' selection dropped, so SelectionChanged does not load a row back.
        formLoading = True
        LimparTxts()

        novoItem = True
        lblIncluir.Visible = True
        lblAlterar.Visible = False

        btnSalvarItem.Enabled = True
        ' Delete needs a selected row, so it stays off until SelectionChanged enables it.
        btnExcluirItem.Enabled = False

        pnlEditar.Enabled = True
        pnlComplementar.Enabled = True

        dGridIncluir.ClearSelection()
        dGridIncluir.Enabled = True

        formLoading = False

        lblDiaCadastro.Text = Format(Now, "dd/MM/yyyy")

        txtCodItemEditar.Focus()
    End Sub

    'DISPARADOR BOTÃO -Salvar Item...-INCLUIR ITEM....
    Private Sub btnSalvarItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalvarItem.Click
        ' novoItem picks the path; each save method returns False after showing a message or
        ' moving focus, and then nothing else here changes.
        If novoItem = True Then
            Dim ok As Boolean = SalvarNovoItem()
            If ok = False Then
                Exit Sub
            End If
            formLoading = True
            ' Rebinding is wrapped in formLoading so selection events the grid raises while
            ' binding are ignored.
            dGridIncluir.DataSource = dSetIncluir.Tables(0)
            formLoading = False

            ConfigurarGridIncluir()

            ' The appended row is the last grid row while the grid shows table order; Cells(2) is
            ' used because ConfigurarGridIncluir has just hidden column 0 and a hidden cell cannot
            ' become current.
            Dim indexUltimoRow As Integer = dGridIncluir.Rows.Count - 1

            formLoading = True
            dGridIncluir.CurrentCell = dGridIncluir.Rows(indexUltimoRow).Cells(2)
            formLoading = False

            ' Novo clears the editor for the next entry and drops the selection just made.
            btnNovoItem.PerformClick()

            dGridIncluir.Enabled = True
            btnAtualizarCadItem.Enabled = True
        Else
            ' Writes into the row SelectionChanged last mapped; that table index is then also used
            ' as the grid row index to reselect it.
            Dim ok As Boolean = SalvarItemSelecionado(indexGrid_RowSelecionada)
            If ok = False Then
                Exit Sub
            End If
            dGridIncluir.DataSource = dSetIncluir.Tables(0)

            ConfigurarGridIncluir()

            formLoading = True
            dGridIncluir.CurrentCell = dGridIncluir.Rows(indexGrid_RowSelecionada).Cells(2)
            formLoading = False

            MsgBox("Alteração efetuada com sucesso!", MsgBoxStyle.Information, "Item alterado...")

            btnNovoItem.PerformClick()
            btnAtualizarCadItem.Enabled = True

            dGridIncluir.ClearSelection()
        End If
    End Sub

    'SALVAR NOVO ITEM-INCLUIR ITEM....
    Function SalvarNovoItem() As Boolean
        ' Code, name and sale value must be nonblank after trimming; each failure shows the same
        ' message and focuses the field.
        Dim msg As String = "Preencha os campos obrigatórios(código, nome e valor de saída)."
        'VERIFICAR SE USUÁRIO PREENCHEU E DIGITOU VALORES VÁLIDOS...
        If Trim(txtCodItemEditar.Text) = String.Empty Then
            MsgBox(msg, MsgBoxStyle.Information, "Preencher...")
            txtCodItemEditar.Focus()
            Return False
        End If

        If Trim(txtNomeItemEditar.Text) = String.Empty Then
            MsgBox(msg, MsgBoxStyle.Information, "Preencher...")
            txtNomeItemEditar.Focus()
            Return False
        End If

        If Trim(txtVUsaida.Text) = String.Empty Then
            MsgBox(msg, MsgBoxStyle.Information, "Preencher...")
            txtVUsaida.Focus()
            Return False
        End If
        '////////////////////////////////////////////////////
        Dim VUSaidaOficial, VUentradoficial As Decimal

        VUSaidaOficial = 0
        VUentradoficial = 0


        ' TryParse uses the current culture and leaves 0 for text that does not parse, so a sale
        ' value of 0 or less is rejected silently, with only a focus change. The entry value may
        ' be blank or invalid, which gives 0 and later a null column.
        Decimal.TryParse(txtVUsaida.Text, VUSaidaOficial)

        If VUSaidaOficial <= 0 Then
            txtVUsaida.Focus()
            Return False
        End If
        Decimal.TryParse(txtVUentrada.Text, VUentradoficial)
        '----------------------------------------------------------------
        Dim EstoqueMinimo, EstoqueMaximo As Integer
        EstoqueMinimo = 0
        Int32.TryParse(txtEstoqueMinimo.Text, EstoqueMinimo)
        EstoqueMaximo = 0
        Int32.TryParse(txtEstoqueMaximo.Text, EstoqueMaximo)

        ' Stock limits are normalized: a positive minimum needs a larger maximum, otherwise the
        ' maximum becomes twice the minimum, and a minimum of 0, negative or unparsable zeroes
        ' both. Min 10 with max 0 gives 20; min 10 with max 8 gives 20; min 10 with max 15 keeps
        ' 15; min 0 with max 50 gives 0 and 0.
        If EstoqueMinimo > 0 Then
            If EstoqueMaximo > 0 Then
                If EstoqueMaximo <= EstoqueMinimo Then
                    EstoqueMaximo = 2 * EstoqueMinimo
                End If
            Else
                EstoqueMaximo = 2 * EstoqueMinimo
            End If
        Else
            EstoqueMinimo = 0 : EstoqueMaximo = 0
        End If
        '--------------------------------------------
        Dim tempoCobertura As Integer = 0
        Int32.TryParse(txtCobertura.Text, tempoCobertura)
        ' Coverage of 0, negative or unparsable becomes 30, so the value stored for it is always
        ' positive.
        If tempoCobertura <= 0 Then
            tempoCobertura = 30
        End If

        ' Written back so the editor shows the values that will be stored, even if the duplicate
        ' check below then rejects the row.
        txtEstoqueMinimo.Text = EstoqueMinimo.ToString
        txtEstoqueMaximo.Text = EstoqueMaximo.ToString
        txtCobertura.Text = tempoCobertura.ToString
        '----------------------------------------------------------------
        'CHECAR SE CÓDIGO JÁ EXISTE 
        'FUNÇÃO FILTRA POR CÓDIGO
        Dim indexPosicao As Integer = 0
        ' ExisteCodigoItem gets the trimmed code; any result above -1 counts as an existing code
        ' and blocks the insert.
        indexPosicao = ExisteCodigoItem(Trim(txtCodItemEditar.Text))
        If indexPosicao > -1 Then
            MsgBox("Já existe o Código do Item." & vbCrLf & "Verifique por favor.", MsgBoxStyle.Information, "Código duplicado...")
            txtCodItemEditar.Focus()
            Return False
        End If

        Dim row As DataRow
        ' NewRow takes the columns of the cloned schema; the row joins the table only at the end,
        ' so an early return leaves the list untouched.
        row = dSetIncluir.Tables(0).NewRow

        'montar a linha do dSetIncluir

        '0:=idItem
        '1:=CodItem---txtCodItem
        '2:=NomeItem---txtNomeItem
        '3:=ValorUnit--txtVUItem
        '4:=DiaItem-- -Now.date
        '5:=idUnidade--combo
        '6:=Armazenamento---txtArmazen
        '7:=cmbFornecedor
        '8:= TempoCobertura
        '9:= Est min
        '10: Est max
        '11:=Lucro bruto
        '12:= Valor Item entrada
        '13:= EstoqueAtual


        'ordem de preenchimento das colunas 1-13 e pular 0(autoincremnto)
        row.Item(1) = Trim(txtCodItemEditar.Text)
        row.Item(2) = Trim(txtNomeItemEditar.Text)
        row.Item(3) = VUSaidaOficial
        ' The registration date comes from the label text, parsed back to a DateTime.
        row.Item(4) = Convert.ToDateTime(lblDiaCadastro.Text)
        Dim x As Integer = 0
        Dim idUnidade As Integer = 1
        ' The combo index is used as a row index into dSetUnidade because Load filled the combo in
        ' table order. TryParse sets idUnidade to 0 when column 0 is not an integer, so the
        ' default 1 holds only when no unit is selected.
        If cmbUnidade.SelectedIndex >= 0 Then
            x = cmbUnidade.SelectedIndex
            Int32.TryParse(dSetUnidade.Tables(0).Rows(x).Item(0).ToString, idUnidade)
            row.Item(5) = idUnidade
        Else
            row.Item(5) = 1
        End If
        row.Item(6) = Trim(txtArmazenamento.Text)

        x = 0
        Dim idFornecedor As Integer = -1
        ' The supplier uses the same mapping; null is stored when nothing is selected or the id
        ' read is -1, while a column 0 that does not parse gives 0, not -1.
        If cmbFornecedor.SelectedIndex >= 0 Then
            x = cmbFornecedor.SelectedIndex
            Int32.TryParse(dSetFornecedor.Tables(0).Rows(x).Item(0).ToString, idFornecedor)
            If idFornecedor = -1 Then
                row.Item(7) = DBNull.Value
            Else
                row.Item(7) = idFornecedor
            End If
        Else
            row.Item(7) = DBNull.Value
        End If

        ' Zero values become null rather than 0 for coverage, limits and entry value; columns 11
        ' and 13 are always null for new items.
        If tempoCobertura = 0 Then
            row.Item(8) = DBNull.Value
        Else
            row.Item(8) = tempoCobertura
        End If
        If EstoqueMinimo = 0 Then
            row.Item(9) = DBNull.Value
        Else
            row.Item(9) = EstoqueMinimo
        End If
        If EstoqueMaximo = 0 Then
            row.Item(10) = DBNull.Value
        Else
            row.Item(10) = EstoqueMaximo
        End If
        'LucroBruto
        row.Item(11) = DBNull.Value
        If VUentradoficial = 0 Then
            row.Item(12) = DBNull.Value
        Else
            row.Item(12) = VUentradoficial
        End If
        row.Item(13) = DBNull.Value

        ' Rows.Add gives the row the Added state, which is what makes UpdateItem_com_dSetIncluir
        ' insert it.
        dSetIncluir.Tables(0).Rows.Add(row)
        Return True
    End Function

    'SALVAR ITEM NA LISTAGEM -dSetIncluir....
    Function SalvarItemSelecionado(ByVal indexGridIncluir As Integer) As Boolean
        Dim VUSaidaOficial, VUEntraficial As Decimal
        Dim lucro As Double
        Dim tempoCobertura, EstoqueMinimo, EstoqueMaximo As Integer

        'VERIFICAR SE USUÁRIO PREENCHEU E DIGITOU VALORES VÁLIDOS...
        Dim msg As String = "Preencha os campos obrigatórios(código, nome e valor de saída)."
        ' Same required-field checks as SalvarNovoItem, but this path has no duplicate-code check
        ' and no normalization of limits or coverage.
        If Trim(txtCodItemEditar.Text) = String.Empty Then
            MsgBox(msg, MsgBoxStyle.Information, "Preencher...")
            txtCodItemEditar.Focus()
            Return False
        End If

        If Trim(txtNomeItemEditar.Text) = String.Empty Then
            MsgBox(msg, MsgBoxStyle.Information, "Preencher...")
            txtNomeItemEditar.Focus()
            Return False
        End If

        If Trim(txtVUsaida.Text) = String.Empty Then
            MsgBox(msg, MsgBoxStyle.Information, "Preencher...")
            txtVUsaida.Focus()
            Return False
        End If
        '////////////////////////////////////////////////////
        VUSaidaOficial = 0
        VUEntraficial = 0
        ' A sale value that does not parse or is not positive stops the save with only a focus
        ' change.
        Decimal.TryParse(txtVUsaida.Text, VUSaidaOficial)
        If VUSaidaOficial <= 0 Then
            txtVUsaida.Focus()
            Return False
        End If
        Decimal.TryParse(txtVUentrada.Text, VUEntraficial)

        'montar a linha do dSetInclui
        '0:=idItem
        '1:=CodItem---txtCodItem
        '2:=NomeItem---txtNomeItem
        '3:=ValorUnit--txtVUItem
        '4:=DiaItem-- -Now.date
        '5:=idUnidade--combo
        '6:=Armazenamento---txtArmazen
        '7:=cmbFornecedor
        '8:= TempoCobertura
        '9:= Est min
        '10: Est max
        '11:=Lucro bruto
        '12:= Valor Item entrada
        '13:= EstoqueAtual


        dSetIncluir.Tables(0).Rows(indexGridIncluir).Item(1) = Trim(txtCodItemEditar.Text)
        dSetIncluir.Tables(0).Rows(indexGridIncluir).Item(2) = Trim(txtNomeItemEditar.Text)
        dSetIncluir.Tables(0).Rows(indexGridIncluir).Item(3) = VUSaidaOficial
        ' Unlike the insert path, the date becomes Now with its time part, not the label text.
        dSetIncluir.Tables(0).Rows(indexGridIncluir).Item(4) = Now
        Dim x As Integer = 0
        Dim idUnid As Integer = 1
        ' With no unit selected the id stays 1; a selected unit whose column 0 does not parse
        ' stores 0.
        If cmbUnidade.SelectedIndex >= 0 Then
            x = cmbUnidade.SelectedIndex
            Int32.TryParse(dSetUnidade.Tables(0).Rows(x).Item(0).ToString, idUnid)
        End If
        dSetIncluir.Tables(0).Rows(indexGridIncluir).Item(5) = idUnid
        dSetIncluir.Tables(0).Rows(indexGridIncluir).Item(6) = Trim(txtArmazenamento.Text)

        x = 0
        Dim idFornecedor As Integer = -1
        ' Blank supplier text or no selection stores null; otherwise the id comes from the
        ' supplier row at the combo index.
        If Trim(cmbFornecedor.Text) = "" OrElse cmbFornecedor.SelectedIndex < 0 Then
            dSetIncluir.Tables(0).Rows(indexGridIncluir).Item(7) = DBNull.Value
        Else
            x = cmbFornecedor.SelectedIndex
            Int32.TryParse(dSetFornecedor.Tables(0).Rows(x).Item(0).ToString, idFornecedor)
            If idFornecedor = -1 Then
                dSetIncluir.Tables(0).Rows(indexGridIncluir).Item(7) = DBNull.Value
            Else
                dSetIncluir.Tables(0).Rows(indexGridIncluir).Item(7) = idFornecedor
            End If
        End If

        ' TryParse replaces the 30 with 0 when the text is not an integer, and coverage, minimum
        ' and maximum are stored as given, 0 included, rather than turned into nulls as on insert.
        tempoCobertura = 30
        Int32.TryParse(txtCobertura.Text, tempoCobertura)
        dSetIncluir.Tables(0).Rows(indexGridIncluir).Item(8) = tempoCobertura

        EstoqueMinimo = 0
        Int32.TryParse(txtEstoqueMinimo.Text, EstoqueMinimo)
        dSetIncluir.Tables(0).Rows(indexGridIncluir).Item(9) = EstoqueMinimo

        Int32.TryParse(txtEstoqueMaximo.Text, EstoqueMaximo)
        dSetIncluir.Tables(0).Rows(indexGridIncluir).Item(10) = EstoqueMaximo

        'Lucro Bruto
        dSetIncluir.Tables(0).Rows(indexGridIncluir).Item(11) = DBNull.Value

        ' lucro receives the parsed txtVUentrada value as a Double for column 12; blank text
        ' stores 0, not null.
        lucro = 0
        Double.TryParse(txtVUentrada.Text, lucro)
        dSetIncluir.Tables(0).Rows(indexGridIncluir).Item(12) = lucro

        'EstoqueATUAL
        dSetIncluir.Tables(0).Rows(indexGridIncluir).Item(13) = DBNull.Value

        Return True
    End Function

    'DISPARADOR CLICK-SELECIONAR ITEM...ALTERAR ITEM....
    Private Sub dGridIncluir_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dGridIncluir.SelectionChanged

        ' Ignored while formLoading is True, so programmatic rebinds and selection changes do not
        ' overwrite the editor, and also when the grid has no current row.
        If formLoading = True Then Exit Sub
        If dGridIncluir.CurrentRow Is Nothing Then Exit Sub

        ' The grid row is mapped back to its own row in dSetIncluir.Tables(0), so editing and
        ' deleting reach that row even when the grid order differs from the table order.
        Dim indexSelectedRowGrid As Integer = dSetIncluir.Tables(0).Rows.IndexOf(DirectCast(dGridIncluir.CurrentRow.DataBoundItem, DataRowView).Row)
        indexGrid_RowSelecionada = indexSelectedRowGrid

        ' Loads the row and sets novoItem False, so the next save overwrites this row instead of
        ' appending.
        PreencherDados_ItemSelecionado(indexSelectedRowGrid)

        pnlComplementar.Enabled = True
        pnlEditar.Enabled = True
        ' Enabling Delete here is what gives btnExcluirItem_Click a freshly mapped
        ' indexGrid_RowSelecionada.
        btnExcluirItem.Enabled = True
        btnSalvarItem.Enabled = True
        lblIncluir.Visible = False
        lblAlterar.Visible = True
    End Sub

    'CLICADO ITEM NO GRID INCLUIR NOMES
    Private Sub PreencherDados_ItemSelecionado(ByVal indexSetIncluir As Integer)
        novoItem = False
        ' The label shows today's date, not the date stored in the row.
        lblDiaCadastro.Text = Format(Now, "dd/MM/yyyy")

        ' Each nullable column falls back to a neutral text, so the editor never keeps a value
        ' from the previously shown row.
        If dSetIncluir.Tables(0).Rows(indexSetIncluir).Item(1) Is Nothing Or dSetIncluir.Tables(0).Rows(indexSetIncluir).Item(1) Is DBNull.Value Then
            txtCodItemEditar.Text = ""
        Else
            txtCodItemEditar.Text = dSetIncluir.Tables(0).Rows(indexSetIncluir).Item(1).ToString
        End If
        If dSetIncluir.Tables(0).Rows(indexSetIncluir).Item(2) Is Nothing Or dSetIncluir.Tables(0).Rows(indexSetIncluir).Item(2) Is DBNull.Value Then
            txtNomeItemEditar.Text = ""
        Else
            txtNomeItemEditar.Text = dSetIncluir.Tables(0).Rows(indexSetIncluir).Item(2).ToString
        End If
        Dim vUsaida As Single
        If dSetIncluir.Tables(0).Rows(indexSetIncluir).Item(3) Is Nothing Or dSetIncluir.Tables(0).Rows(indexSetIncluir).Item(3) Is DBNull.Value Then
            vUsaida = 0.0
            txtVUsaida.Text = "0"
        Else
            vUsaida = Convert.ToSingle(dSetIncluir.Tables(0).Rows(indexSetIncluir).Item(3))
            ' Values are shown with grouping and two decimals in the current culture, a form
            ' Decimal.TryParse in the save methods reads back.
            txtVUsaida.Text = Format(vUsaida, "###,###,##0.00")
        End If

        Dim vUEntrada As Single
        If dSetIncluir.Tables(0).Rows(indexSetIncluir).Item(12) Is Nothing Or dSetIncluir.Tables(0).Rows(indexSetIncluir).Item(12) Is DBNull.Value Then
            vUEntrada = 0.0
            txtVUentrada.Text = "0,00"
        Else
            vUEntrada = Convert.ToSingle(dSetIncluir.Tables(0).Rows(indexSetIncluir).Item(12))
            txtVUentrada.Text = Format(vUEntrada, "###,###,##0.00")
        End If

        Dim lucro As Single = 0.0
        ' Margin over the entry value in percent, computed in Single: (sale - entry) * 100 /
        ' entry. Sale 15,00 with entry 10,00 gives 50,00%; with no entry value the label stays
        ' blank.
        If vUEntrada = 0 Then
            lblRentabilidade.Text = String.Empty
        Else
            Try
                lucro = Convert.ToSingle(((vUsaida - vUEntrada) * 100 / vUEntrada))
            Catch ex As Exception
                lblRentabilidade.Text = String.Empty
            End Try

            lblRentabilidade.Text = Format(lucro, "###0.00")
            lblRentabilidade.Text += "%"
        End If
        'se houver idUnidade --selecionar ItemCombo Unidade-Text
        Dim idUnid As Integer = -1
        Dim strUnidade As String = String.Empty
        ' The unit id is resolved to its column 2 text by scanning dSetUnidade; an id that is null
        ' or not found leaves the combo text empty.
        If dSetIncluir.Tables(0).Rows(indexSetIncluir).Item(5) Is Nothing Or dSetIncluir.Tables(0).Rows(indexSetIncluir).Item(5) Is DBNull.Value Then
        Else
            idUnid = Convert.ToInt32(dSetIncluir.Tables(0).Rows(indexSetIncluir).Item(5))
        End If
        For i As Integer = 0 To dSetUnidade.Tables(0).Rows.Count - 1
            If dSetUnidade.Tables(0).Rows(i).Item(0) Is Nothing Or dSetUnidade.Tables(0).Rows(i).Item(0) Is DBNull.Value Then
            Else
                If idUnid = Convert.ToInt32(dSetUnidade.Tables(0).Rows(i).Item(0)) Then
                    strUnidade = dSetUnidade.Tables(0).Rows(i).Item(2).ToString
                    Exit For
                End If
            End If
        Next
        ' Assigning Text that matches an item also selects that item, which is what the save path
        ' reads through SelectedIndex.
        cmbUnidade.Text = strUnidade

        If dSetIncluir.Tables(0).Rows(indexSetIncluir).Item(6) Is Nothing Or dSetIncluir.Tables(0).Rows(indexSetIncluir).Item(6) Is DBNull.Value Then
            txtArmazenamento.Text = ""
        Else
            txtArmazenamento.Text = dSetIncluir.Tables(0).Rows(indexSetIncluir).Item(6).ToString
        End If
        'se idFornecedor --selecionar ItemCombo Fornecedor-Text
        Dim idFornece As Integer = -1
        Dim strFornecedor As String = String.Empty
        ' Same lookup for the supplier, showing column 1 of the matching dSetFornecedor row.
        If dSetIncluir.Tables(0).Rows(indexSetIncluir).Item(7) Is Nothing Or dSetIncluir.Tables(0).Rows(indexSetIncluir).Item(7) Is DBNull.Value Then
        Else
            idFornece = Convert.ToInt32(dSetIncluir.Tables(0).Rows(indexSetIncluir).Item(7))
            For i As Integer = 0 To dSetFornecedor.Tables(0).Rows.Count - 1
                If dSetFornecedor.Tables(0).Rows(i).Item(0) Is Nothing Or dSetFornecedor.Tables(0).Rows(i).Item(0) Is DBNull.Value Then
                Else
                    If idFornece = Convert.ToInt32(dSetFornecedor.Tables(0).Rows(i).Item(0)) Then
                        strFornecedor = dSetFornecedor.Tables(0).Rows(i).Item(1).ToString
                        Exit For
                    End If
                End If
            Next
        End If
        cmbFornecedor.Text = strFornecedor

        Dim indexFornecedor As Integer = cmbFornecedor.SelectedIndex

        ' A null coverage shows the shared default intTempoCobertura; null limits show 0.
        If dSetIncluir.Tables(0).Rows(indexSetIncluir).Item(8) Is Nothing Or dSetIncluir.Tables(0).Rows(indexSetIncluir).Item(8) Is DBNull.Value Then
            txtCobertura.Text = intTempoCobertura.ToString
        Else
            txtCobertura.Text = dSetIncluir.Tables(0).Rows(indexSetIncluir).Item(8).ToString
        End If
        If dSetIncluir.Tables(0).Rows(indexSetIncluir).Item(9) Is Nothing Or dSetIncluir.Tables(0).Rows(indexSetIncluir).Item(9) Is DBNull.Value Then
            txtEstoqueMinimo.Text = "0"
        Else
            txtEstoqueMinimo.Text = dSetIncluir.Tables(0).Rows(indexSetIncluir).Item(9).ToString
        End If
        If dSetIncluir.Tables(0).Rows(indexSetIncluir).Item(10) Is Nothing Or dSetIncluir.Tables(0).Rows(indexSetIncluir).Item(10) Is DBNull.Value Then
            txtEstoqueMaximo.Text = "0"
        Else
            txtEstoqueMaximo.Text = dSetIncluir.Tables(0).Rows(indexSetIncluir).Item(10).ToString
        End If
    End Sub

    'CONFIGURAR GridIncluir
    Private Sub ConfigurarGridIncluir()
        'FORMATAR O GRID
        If dGridIncluir.Rows.Count <= 0 Then Exit Sub

        ' Runs after every rebind and returns before touching Columns when there are no rows. The
        ' column indexes assume the grid columns follow the table's 14 columns in order. Only
        ' code, name, sale value and date are shown, sized as fractions of the grid width: on a
        ' 1000-pixel grid that is 180, 400, 120 and 130 pixels, 83% in all.
        dGridIncluir.AlternatingRowsDefaultCellStyle.BackColor = Color.WhiteSmoke
        With dGridIncluir

            With .Columns(0)
                .Visible = False
            End With

            With .Columns(1)
                .HeaderText = "CÓDIGO DO ITEM"
                .Width = CInt(0.18 * dGridIncluir.Width)
            End With

            With .Columns(2)
                .HeaderText = "NOME DO ITEM "
                .Width = CInt(0.4 * dGridIncluir.Width)
            End With

            With .Columns(3)
                .HeaderText = "VALOR UNIT"
                .Width = CInt(0.12 * dGridIncluir.Width)
                .DefaultCellStyle.Format = "###,###,##0.00"
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
            End With

            With .Columns(4)
                .HeaderText = "DIA CADASTRO"
                .Width = CInt(0.13 * dGridIncluir.Width)
                .DefaultCellStyle.Format = "dd/MM/yyyy"
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            End With


            ' Columns 5 to 13 hold ids and stock data edited in the panels, so they stay hidden.
            .Columns(5).Visible = False
            .Columns(6).Visible = False
            .Columns(7).Visible = False
            .Columns(8).Visible = False
            .Columns(9).Visible = False
            .Columns(10).Visible = False
            .Columns(11).Visible = False
            .Columns(12).Visible = False
            .Columns(13).Visible = False

        End With 'dGridIncluir
    End Sub

    'DISPARADOR CLICK-SAIR DO FORM DE ENTRADAS
    Private Sub btnSair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSair.Click
        ' Closing runs Verificar_ExisteItemDigitado through FormClosing, so pending rows are
        ' confirmed first.
        Me.Close()  'Formclosing desdobra o Dispose 
    End Sub

    'IDENTIFICAR SE HÁ ITENS DIGITADOS E NÃO INCLUSOS NO ESTOQUE-BD
    Private Function Verificar_ExisteItemDigitado() As Boolean
        ' Returns True to allow closing when there is no table or it has no rows; otherwise the
        ' answer decides, with No as the default button so Enter keeps the form open.
        If dSetIncluir.Tables.Count <= 0 Then Return True
        If dSetIncluir.Tables.Count > 0 Then
            If dSetIncluir.Tables(0).Rows.Count > 0 Then
                Dim res As MsgBoxResult
                res = MsgBox("Há itens digitados mas ainda NÃO INCLUÍDOS no cadastro de itens." & vbCrLf & "Use o botão -Atualizar Cadastro de Itens- para incluí-los." & vbCrLf & vbCrLf & "Sair mesmo assim (a digitação será perdida...)??", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Sair...")
                If res = MsgBoxResult.Yes Then
                    Return True
                Else
                    Return False
                End If
            End If
        End If
        Return True
    End Function

    'EXCLUIR ITEM selecionado do grid---não persistiu no bd...
    Private Sub btnExcluirItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExcluirItem.Click
        ' IndexOf yields -1 when the grid row is not in the table, which this guard catches; the
        ' removal affects only the pending list.
        If indexGrid_RowSelecionada < 0 Then
            MsgBox("Selecione um item para exclusão.", MsgBoxStyle.Information, "Selecionar...")
            Exit Sub
        Else
            ' RemoveAt drops the row from the table entirely, so nothing is sent for it later; the
            ' rows after it shift down one index.
            dSetIncluir.Tables(0).Rows.RemoveAt(indexGrid_RowSelecionada)
            dGridIncluir.DataSource = dSetIncluir.Tables(0)

            ConfigurarGridIncluir()

            MsgBox("Exclusão efetuada com sucesso!", MsgBoxStyle.Information, "Item excluído...")

            ' Novo disables Delete, so the now stale index is not used again until a new selection
            ' sets it.
            btnNovoItem.PerformClick()
            btnAtualizarCadItem.Enabled = True

            dGridIncluir.ClearSelection()
        End If

    End Sub

    'ATUALIZAR CADASTRO---limpa a listagem de itens digitados
    Private Sub btnAtualizarCadItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAtualizarCadItem.Click

        'VERIFICAR SE HÁ ITENS PARA SEREM INCLUÍDOS-DSETINCLUIR
        If dSetIncluir.Tables.Count <= 0 Then
            ' With nothing pending the button turns itself off and returns focus to the code
            ' field.
            btnAtualizarCadItem.Enabled = False
            txtCodItemEditar.Focus()
            Exit Sub
        End If
        If dSetIncluir.Tables.Count > 0 Then
            If dSetIncluir.Tables(0).Rows.Count <= 0 Then
                btnAtualizarCadItem.Enabled = False
                txtCodItemEditar.Focus()
                Exit Sub
            End If
        End If

        ' On failure the rows stay in the list for a retry; on success they are cleared so a
        ' second click cannot insert them again.
        If UpdateItem_com_dSetIncluir() = False Then
            Exit Sub
        End If

        MsgBox("Item incluído com sucesso!", MsgBoxStyle.Information, "Item incluído...")

        ' Clear removes the rows Update has just accepted, emptying the list that FormClosing
        ' checks.
        dSetIncluir.Tables(0).Rows.Clear()

        btnNovoItem.PerformClick()
        ' Novo re-enabled the grid just above; it is disabled here until the next save or Novo
        ' click enables it again.
        dGridIncluir.Enabled = False
        btnAtualizarCadItem.Enabled = False


    End Sub

    'ATUALIZA BD COM INCLUSÃO de ITEM(s)-DSETINCLUIR
    'UPDATE TABELA ITEM COM dSetIncluir
    Function UpdateItem_com_dSetIncluir() As Boolean
        Dim sqlInsert As String

        ' Builds a parameterized INSERT on the shared adapter objAdaptadorF on every call,
        ' replacing any earlier InsertCommand. Each parameter takes its value from the dSetIncluir
        ' column named in SourceColumn, so those names must match the cloned schema; idItem is not
        ' sent.
        sqlInsert = "INSERT INTO Item "
        sqlInsert += " (CodItem, NomeItem, VUItem, DiaItem, IdUnidade, Armazenamento, IdFornecedor, TempoCobertura, EstoqueMinimo, EstoqueMaximo, LucroBruto, VUentrada, EstoqueAtual) VALUES (@CodItem, @NomeItem, @VUItem, @DiaItem, @IdUnidade, @Armazenamento, @IdFornecedor, @TempoCobertura, @EstoqueMinimo, @EstoqueMaximo, @LucroBruto, @VUentrada, @EstoqueAtual)"
        ' The command uses the shared connection myConexaoF; a DataAdapter opens a closed
        ' connection for the update and closes it again.
        objAdaptadorF.InsertCommand = New FirebirdSql.Data.FirebirdClient.FbCommand(sqlInsert, myConexaoF)
        objAdaptadorF.InsertCommand.Parameters.Add("@CodItem", FirebirdSql.Data.FirebirdClient.FbDbType.Char, 20, "CodItem")
        objAdaptadorF.InsertCommand.Parameters.Add("@NomeItem", FirebirdSql.Data.FirebirdClient.FbDbType.Char, 50, "NomeItem")
        Dim par2 As FirebirdSql.Data.FirebirdClient.FbParameter
        par2 = objAdaptadorF.InsertCommand.Parameters.Add("@VUItem", FirebirdSql.Data.FirebirdClient.FbDbType.Double)
        par2.SourceColumn = "VUItem"
        Dim par3 As FirebirdSql.Data.FirebirdClient.FbParameter
        par3 = objAdaptadorF.InsertCommand.Parameters.Add("@DiaItem", FirebirdSql.Data.FirebirdClient.FbDbType.Date)
        par3.SourceColumn = "DiaItem"
        Dim par4 As FirebirdSql.Data.FirebirdClient.FbParameter
        par4 = objAdaptadorF.InsertCommand.Parameters.Add("@IdUnidade", FirebirdSql.Data.FirebirdClient.FbDbType.Integer)
        par4.SourceColumn = "IdUnidade"
        objAdaptadorF.InsertCommand.Parameters.Add("@Armazenamento", FirebirdSql.Data.FirebirdClient.FbDbType.Char, 50, "Armazenamento")
        Dim par6 As FirebirdSql.Data.FirebirdClient.FbParameter
        par6 = objAdaptadorF.InsertCommand.Parameters.Add("@IdFornecedor", FirebirdSql.Data.FirebirdClient.FbDbType.Integer)
        par6.SourceColumn = "IdFornecedor"
        'saber se aceita valores nulos(clasula null)
        Dim par7 As FirebirdSql.Data.FirebirdClient.FbParameter
        par7 = objAdaptadorF.InsertCommand.Parameters.Add("@TempoCobertura", FirebirdSql.Data.FirebirdClient.FbDbType.Integer)
        par7.SourceColumn = "TempoCobertura"
        Dim par8 As FirebirdSql.Data.FirebirdClient.FbParameter
        par8 = objAdaptadorF.InsertCommand.Parameters.Add("@EstoqueMinimo", FirebirdSql.Data.FirebirdClient.FbDbType.Integer)
        par8.SourceColumn = "EstoqueMinimo"
        Dim par9 As FirebirdSql.Data.FirebirdClient.FbParameter
        par9 = objAdaptadorF.InsertCommand.Parameters.Add("@EstoqueMaximo", FirebirdSql.Data.FirebirdClient.FbDbType.Integer)
        par9.SourceColumn = "EstoqueMaximo"
        Dim par10 As FirebirdSql.Data.FirebirdClient.FbParameter
        par10 = objAdaptadorF.InsertCommand.Parameters.Add("@LucroBruto", FirebirdSql.Data.FirebirdClient.FbDbType.Double)
        par10.SourceColumn = "LucroBruto"
        Dim par11 As FirebirdSql.Data.FirebirdClient.FbParameter
        par11 = objAdaptadorF.InsertCommand.Parameters.Add("@VUEntrada", FirebirdSql.Data.FirebirdClient.FbDbType.Double)
        par11.SourceColumn = "VUEntrada"
        Dim par12 As FirebirdSql.Data.FirebirdClient.FbParameter
        par12 = objAdaptadorF.InsertCommand.Parameters.Add("@EstoqueAtual", FirebirdSql.Data.FirebirdClient.FbDbType.Integer)
        par12.SourceColumn = "EstoqueAtual"

        Try
            ' Update runs InsertCommand once for each row in the Added state, which covers every
            ' row added by SalvarNovoItem, including rows edited afterward. It stops at the first
            ' failing row; rows inserted before it are already accepted and would not be inserted
            ' again on a retry.
            objAdaptadorF.Update(dSetIncluir.Tables(0))
            Return True
        Catch eSend As Exception
            ' Any exception is shown and turned into False, which makes btnAtualizarCadItem keep
            ' the list.
            MsgBox("ERRO na operação." & "O sistema retornou: UpdateItem_com_dSetIncluir " & vbCrLf & eSend.Message, MsgBoxStyle.Information, "ERRO...")
            Return False
        End Try
    End Function

    'KEY PRESS em control--FOCUS no próximo campo
    Private Sub txtCodItemEditar_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodItemEditar.KeyPress
        ' Enter moves focus along the same chain as Tab, without suppressing the key.
        Dim key As Char = e.KeyChar
        Select Case key
            Case Chr(13)
                txtNomeItemEditar.Focus()
        End Select
    End Sub

    Private Sub txtNomeItemEditar_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNomeItemEditar.KeyPress
        Dim key As Char = e.KeyChar
        Select Case key
            Case Chr(13)
                ' Enter here jumps to the entry value, while Tab from this field goes to the sale
                ' value.
                txtVUentrada.Focus()
        End Select
    End Sub

    Private Sub txtVUsaida_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtVUsaida.KeyPress, txtVUentrada.KeyPress
        Dim key As Char = e.KeyChar
        Select Case key
            Case Chr(13)
                ' One handler serves both value boxes, told apart by control name; Enter on the
                ' sale value goes to Save, and Enter on the entry value goes on to the unit combo.
                If DirectCast(sender, DinheiroInput).Name.Equals("txtVUsaida") Then
                    btnSalvarItem.Focus()
                ElseIf DirectCast(sender, DinheiroInput).Name.Equals("txtVUentrada") Then
                    cmbUnidade.Focus()
                End If
            Case Else
                Exit Sub
        End Select
    End Sub

    Private Sub cmbUnidade_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbUnidade.KeyPress
        Dim key As Char = e.KeyChar

        Select Case key
            Case Chr(13)
                txtArmazenamento.Focus()
        End Select
    End Sub

    Private Sub txtArmazenamento_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtArmazenamento.KeyPress
        Dim key As Char = e.KeyChar
        Select Case key
            Case Chr(13)
                cmbFornecedor.Focus()
        End Select
    End Sub

    Private Sub cmbFornecedor_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbFornecedor.KeyPress
        Dim key As Char = e.KeyChar
        Select Case key
            Case Chr(13)
                txtCobertura.Focus()
        End Select
    End Sub

    Private Sub txtCobertura_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCobertura.KeyPress
        Dim key As Char = e.KeyChar
        Select Case key
            Case Chr(13)
                txtEstoqueMinimo.Focus()
        End Select
        ' Runs for every key, Enter included: digits and control characters below code 32, such as
        ' Backspace and Enter, pass, and anything else is swallowed, so coverage can only be typed
        ' as a whole number.
        e.Handled = Not (Char.IsDigit(e.KeyChar) Or (Asc(e.KeyChar) < 32))
    End Sub

    Private Sub txtEstoqueMinimo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtEstoqueMinimo.KeyPress, txtEstoqueMaximo.KeyPress
        Dim key As Char = e.KeyChar
        Select Case key
            Case Chr(13)
                ' Enter moves from minimum to maximum and from maximum to Save; non-digit keys are
                ' swallowed only in the Case Else branch, so Enter itself passes through.
                If DirectCast(sender, TextBox).Name.Equals("txtEstoqueMinimo") Then
                    txtEstoqueMaximo.Focus()
                ElseIf DirectCast(sender, TextBox).Name.Equals("txtEstoqueMaximo") Then
                    btnSalvarItem.Focus()
                End If
            Case Else
                e.Handled = Not (Char.IsDigit(e.KeyChar) Or (Asc(e.KeyChar) < 32))
        End Select
    End Sub

End Class

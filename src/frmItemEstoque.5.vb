' Handles the stock-item form's maintenance actions: starting a new item, switching to edit mode,
' deleting an item, and moving between entry fields with Enter. These handlers share class state
' with the rest of the form. intIdItem holds the selected item's id, novoItem marks new-item mode,
' and formLoading is raised while controls are changed in code so that handlers checking it ignore
' those changes. Deletion runs in a fixed order: refuse if only one item is left, ask for
' confirmation, reload movements and refuse if any movement uses the item, delete by id over the
' Firebird connection, then reload the items, rebuild the grid and name combo, and return to query
' mode.
Imports FirebirdSql.Data.FirebirdClient

Partial Public Class frmItemEstoque
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Clears the fields and the original code, and empties the name combo under formLoading. It
    ''' then disables edit, delete and the query group, enables both edit panels, and shows today's
    ''' date as the registration day.
    ''' </summary>
    Private Sub btnNovoItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNovoItem.Click
        formLoading = True
        LimparTxts()
        txtCodItem.Text = ""
        CodItemOriginal = String.Empty
        formLoading = True
        cmbNomeItemLocal.Text = ""
        ' Setting SelectedIndex to -1 removes the selection as well as the typed text.
        cmbNomeItemLocal.SelectedIndex = -1
        formLoading = False
        novoItem = True
        lblIncluir.Visible = True
        lblEditar.Visible = False
        lblConsultar.Visible = False
        btnSalvarItem.Enabled = True
        btnEditar.Enabled = False
        btnExcluirItem.Enabled = False
        grbConsultar.Enabled = False
        pnlEditar.Enabled = True
        pnlComplementar.Enabled = True
        formLoading = False
        ' Gives a day-first date with a two-digit day and month and a four-digit year, separated
        ' by slashes.
        lblDiaCadastro.Text = Format(Now, "dd/MM/yyyy")
        txtCodItemEditar.Focus()
    End Sub

    Private Sub btnEditar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditar.Click
        ' An id of zero or less means no item is selected, so the user is sent to query mode
        ' through btnConsultar instead of editing.
        If intIdItem <= 0 Then
            MsgBox("Selecione um item para edição.", MsgBoxStyle.Information, "Selecionar item...")
            btnConsultar.PerformClick()
            Exit Sub
        End If
        novoItem = False
        lblIncluir.Visible = False
        lblEditar.Visible = True
        lblConsultar.Visible = False
        btnSalvarItem.Enabled = True
        formLoading = True
        ' The grid selection is cleared under formLoading so that any grid handler checking the
        ' flag does not reload the fields during editing.
        dGridItem.ClearSelection()
        formLoading = False
        grbConsultar.Enabled = False
        pnlEditar.Enabled = True
        pnlComplementar.Enabled = True
        txtCodItemEditar.Focus()
    End Sub

    Private Sub btnExcluirItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExcluirItem.Click
        Try
            ' When the dataset holds exactly one item row, deletion is blocked so the item table
            ' is never emptied. Any error while reading the dataset is swallowed and this check is
            ' skipped.
            If dSetItem.Tables(0).Rows.Count = 1 Then
                MsgBox("Exclusão cancelada." & vbCrLf & "Exclusão de TODOS os itens deixa o sistema  instável. ", MsgBoxStyle.Information, "Exclusão cancelada...")
                Exit Sub
            End If
        Catch ex As Exception
        End Try

        Dim resp As MsgBoxResult
        ' DefaultButton2 makes No the default answer, so pressing Enter alone does not start the
        ' check.
        resp = MsgBox("O sistema verificará se há movimento de Entrada/Saída que usa este item. Se HOUVER, então a exclusão NÃO será permitida." _
                          & vbCrLf & "Continuar com a verificação??", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Verificar item...")

        If resp = MsgBoxResult.No Then
            Exit Sub
        End If

        ' Movements are reloaded before every check, so those recorded since another window
        ' loaded them are seen too. If no table exists after loading, deletion is cancelled.
        Preencher_dSetMovimento()

        If dSetMovimento.Tables.Count <= 0 Then
            MsgBox("Erro no banco de dados: table Movimento inválida.", MsgBoxStyle.Information, "Exclusão Cancelada...")
            Exit Sub
        End If
        ' If the table came back with no rows, it is loaded once more before the scan.
        If dSetMovimento.Tables(0).Rows.Count <= 0 Then
            Preencher_dSetMovimento()
        End If

        Try
            Dim idItemDeMOvimentacao As Integer = -1
            ' Column 1 of each movement row is compared with intIdItem, and the first match
            ' cancels deletion. A DBNull or non-numeric value makes Convert.ToInt32 throw, which
            ' the catch below reports as a cancellation.
            For q As Integer = 0 To dSetMovimento.Tables(0).Rows.Count - 1
                idItemDeMOvimentacao = Convert.ToInt32(dSetMovimento.Tables(0).Rows(q).Item(1))
                If idItemDeMOvimentacao = intIdItem Then
                    MsgBox("Há movimento para este Item. Exclusão cancelada!!", MsgBoxStyle.Information, "Exclusão Cancelada...")
                    Exit Sub
                End If
            Next
        Catch em As Exception
            MsgBox("Erro ao acessar banco de dados. O sistema retornou: " & em.Message, MsgBoxStyle.Information, "Exclusão cancelada...")
            Exit Sub
        End Try

        Dim str_DeleteEntrada As String = "Delete   FROM Item WHERE IdItem=@IdItem"
        Dim cmd_Delete As New FbCommand(str_DeleteEntrada, myConexaoF)
        ' The id is bound as a parameter typed Numeric instead of being joined into the SQL text.
        cmd_Delete.Parameters.Add("@IdItem", FbDbType.Numeric).Value = intIdItem
        Try
            myConexaoF.Open()
            Dim resp_Del As Integer = cmd_Delete.ExecuteNonQuery
            ' Any count other than exactly one affected row counts as failure, for example 0 when
            ' no row with that id remains.
            If Not resp_Del = 1 Then
                MsgBox("Item NÃO foi excluído!", MsgBoxStyle.Critical, "ERRO no banco de dados...")
                Exit Sub
            End If
        Catch erro As Exception
            MsgBox("Item NÃO foi excluído!" & vbCrLf & erro.Message, MsgBoxStyle.Critical, "ERRO no banco de dados...")
            Exit Sub
        Finally
            ' The connection is closed on every path, including the early exits inside the Try.
            myConexaoF.Close()
        End Try
        ' Resetting the id to -1 makes Edit refuse until a new item is selected.
        intIdItem = -1
        PreencherDsetItem()
        formLoading = True
        dGridItem.DataSource = dSetItem.Tables(0)
        If cmbNomeItemLocal.Items.Count > 0 Then
            cmbNomeItemLocal.Items.Clear()
        End If
        ' Rebuilds the name combo from column 2 of the reloaded rows. Null names become empty
        ' entries, so combo index p still matches row p.
        For p As Integer = 0 To dSetItem.Tables(0).Rows.Count - 1
            If (dSetItem.Tables(0).Rows(p).Item(2) Is Nothing) Or (dSetItem.Tables(0).Rows(p).Item(2) Is DBNull.Value) Then
                Me.cmbNomeItemLocal.Items.Add(String.Empty)
            Else
                cmbNomeItemLocal.Items.Add(dSetItem.Tables(0).Rows(p).Item(2).ToString)
            End If
        Next
        formLoading = False
        ' Returns the form to query mode before the success message is shown.
        btnConsultar.PerformClick()
        MsgBox("Item excluído com sucesso!!", MsgBoxStyle.Information, "Exclusão OK...")
    End Sub

    ''' <summary>
    ''' Enter moves focus along the entry chain: unit, storage, supplier, coverage, minimum stock,
    ''' maximum stock, then the save button.
    ''' </summary>
    Private Sub cmbUnidade_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbUnidade.KeyPress
        Select Case e.KeyChar
            Case ChrW(13)
                txtArmazenamento.Focus()
        End Select
    End Sub

    Private Sub cmbUnidade_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbUnidade.SelectedIndexChanged
        If formLoading Then
            Exit Sub
        End If

    End Sub

    Private Sub txtArmazenamento_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtArmazenamento.KeyPress
        Select Case e.KeyChar
            Case ChrW(13)
                cmbFornecedor.Focus()
        End Select
    End Sub

    Private Sub cmbFornecedor_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbFornecedor.KeyPress
        Select Case e.KeyChar
            Case ChrW(13)
                txtCobertura.Focus()
        End Select
    End Sub

    Private Sub txtCobertura_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCobertura.KeyPress
        Select Case e.KeyChar
            Case ChrW(13)
                txtEstoqueMinimo.Focus()
            Case Else
                ' Only digits and control characters (codes below 32, such as Backspace at 8) get
                ' through. For example, "a" is marked Handled and never reaches the box.
                e.Handled = Not (Char.IsDigit(e.KeyChar) Or Asc(e.KeyChar) < 32)
        End Select
    End Sub

    Private Sub txtEstoqueMinimo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtEstoqueMinimo.KeyPress
        Select Case e.KeyChar
            Case ChrW(13)
                txtEstoqueMaximo.Focus()
            Case Else
                ' Minimum stock uses the same digit-only filter, and Enter moves on to maximum
                ' stock.
                e.Handled = Not (Char.IsDigit(e.KeyChar) Or Asc(e.KeyChar) < 32)
        End Select
    End Sub

    Private Sub txtEstoqueMaximo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtEstoqueMaximo.KeyPress
        Select Case e.KeyChar
            Case ChrW(13)
                btnSalvarItem.Focus()
            Case Else
                ' Maximum stock uses the same digit-only filter, and Enter hands focus to the save
                ' button.
                e.Handled = Not (Char.IsDigit(e.KeyChar) Or Asc(e.KeyChar) < 32)
        End Select
    End Sub

    Private Sub txtCodItemEditar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCodItemEditar.Click

    End Sub

    Private Sub txtCodItemEditar_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCodItemEditar.KeyDown
        If e.KeyCode = Keys.Enter Then
        End If

    End Sub

    Private Sub txtCodItemEditar_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodItemEditar.KeyPress
        Select Case e.KeyChar
            Case ChrW(13)
                ' The name is trimmed and its whole text selected before it receives focus, so
                ' typing replaces it instead of appending.
                txtNomeItemEditar.Text = Trim(txtNomeItemEditar.Text)
                txtNomeItemEditar.SelectionLength = txtNomeItemEditar.Text.Length
                txtNomeItemEditar.SelectionStart = 0
                txtNomeItemEditar.Focus()
            Case Else
        End Select
    End Sub

    Private Sub txtNomeItemEditar_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNomeItemEditar.KeyPress
        Select Case e.KeyChar
            Case ChrW(13)
                ' Enter on the name field jumps to the exit unit value.
                txtVUsaida.Focus()
            Case Else
        End Select
    End Sub

    Private Sub btnAjuda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAjuda.Click
        ' Opens the item topic of the ecu.chm help file, with the parent form as the help window's
        ' owner.
        Help.ShowHelp(Me.ParentForm, "ecu.chm", HelpNavigator.Topic, "ecuItem.htm")
    End Sub

    Private Sub txtCodItemEditar_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCodItemEditar.TextChanged

    End Sub
End Class

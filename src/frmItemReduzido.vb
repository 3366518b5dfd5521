' Quick form for registering a new item: loading fills the unit and supplier combos from shared
' ModuloECU datasets, whose row order the save code relies on to turn a selected index back into a
' database id. Saving validates the fields, checks the code is unused, inserts the row through
' SalvarNovoItem and, when an entry price was typed, records it in the unit-price table.
' ModuloECU.intIdReduzido is set to -1 on load and only receives the new id after a successful
' insert, so code reading it after the form closes can tell whether an item was created. Tab and
' Enter both walk one fixed field order that ends at the save button.
Option Compare Text
Public Class frmItemReduzido

    ''' <summary>
    ''' Row index in dSetUnidade of the unit whose id (column 0) is 1; if no row has that id it
    ''' stays 0, so the first unit is preselected.
    ''' </summary>
    Private indexUnid As Integer

    ''' <summary>
    ''' Tab follows the fixed chain below whatever the direction, so Shift+Tab also moves forward;
    ''' Tab on the save button performs the save instead of moving on.
    ''' </summary>
    Protected Overrides Function ProcessTabKey( _
      ByVal forward As Boolean) As Boolean

        If txtCodItem.Focused Then
            Me.txtNomeItem.Focus()
            Return True
        ElseIf Me.txtNomeItem.Focused Then
            Me.txtVUsaida.Focus()
            Return True
        ElseIf Me.txtVUsaida.Focused Then
            txtVUentrada.Focus()
            Return True
        ElseIf Me.txtVUentrada.Focused Then
            Me.cmbUnidade.Focus()
            Return True
        ElseIf Me.cmbUnidade.Focused Then
            Me.txtArmazenamento.Focus()
            Return True
        ElseIf Me.txtArmazenamento.Focused Then
            Me.cmbFornecedor.Focus()
            Return True
        ElseIf Me.cmbFornecedor.Focused Then
            Me.btnSalvar.Focus()
            Return True
        ElseIf Me.btnSalvar.Focused Then
            Me.btnSalvar.PerformClick()
            Return True
        Else
            Return MyBase.ProcessTabKey(forward)
        End If

    End Function

    Private Sub frmItemReduzido_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Me.Dispose()
    End Sub

    Private Sub frmItemReduzido_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Cleared so that only a successful save at the end of btnSalvar_Click leaves a real item
        ' id here.
        ModuloECU.intIdReduzido = -1
        ModuloECU.PreencherDsetUnidade()
        cmbUnidade.Items.Clear()
        For i As Integer = 0 To ModuloECU.dSetUnidade.Tables(0).Rows.Count - 1
            ' Combo items are added in dataset row order, which lets SalvarNovoItem read
            ' Rows(SelectedIndex) to get the unit id.
            cmbUnidade.Items.Add(ModuloECU.dSetUnidade.Tables(0).Rows(i).Item(2))
            If 1 = Convert.ToInt32(ModuloECU.dSetUnidade.Tables(0).Rows(i).Item(0)) Then
                'para capturar o valor do item UNIDADE na tabela unidade para inicializar o combo...
                Me.indexUnid = i
            End If
        Next

        ModuloECU.Preencher_dSetFornecedor()
        cmbFornecedor.Items.Clear()
        For j As Integer = 0 To ModuloECU.dSetFornecedor.Tables(0).Rows.Count - 1
            ' A supplier without a name still gets an empty item so combo indexes stay aligned
            ' with dSetFornecedor rows.
            If ModuloECU.dSetFornecedor.Tables(0).Rows(j).Item(1) Is Nothing Or ModuloECU.dSetFornecedor.Tables(0).Rows(j).Item(1) Is DBNull.Value Then
                cmbFornecedor.Items.Add(String.Empty)
            Else
                cmbFornecedor.Items.Add(ModuloECU.dSetFornecedor.Tables(0).Rows(j).Item(1))
            End If
        Next

        Me.LimparTxts()
        Me.txtCodItem.Focus()
    End Sub

    Private Sub LimparTxts()

        ' Display only; the insert stores its own Now rather than this label.
        lblDiaCadastro.Text = Format(Now, "dd/MM/yyyy")
        txtCodItem.Text = ""
        txtNomeItem.Text = ""
        txtVUsaida.Text = "0,00"
        txtVUentrada.Text = "0,00"

        cmbUnidade.Text = ""
        ' With an empty unit list, setting SelectedIndex to 0 throws, and the catch leaves the
        ' combo blank.
        Try
            cmbUnidade.SelectedIndex = indexUnid
            cmbUnidade.Text = cmbUnidade.SelectedItem.ToString()
        Catch ex As Exception

        End Try


        cmbFornecedor.Text = "Selecione um fornecedor..."
        cmbFornecedor.SelectedIndex = -1
        txtArmazenamento.Text = ""
        txtCodItem.Text = ""
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Me.Close()
    End Sub

    Private Sub btnLimpar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLimpar.Click

        Me.LimparTxts()
        txtCodItem.Focus()
    End Sub

    Private Sub btnSalvar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalvar.Click
        Dim dec_ValUnit As Decimal
        Dim dec_VlUnit As Decimal
        Dim intIdItem As Integer
        ' One shared message for the three required fields; each check focuses the first empty one
        ' and stops.
        Dim SalvarItem As String = "Preencha os campos obrigatórios(código, nome e valor de saída ou venda)."

        If Trim(txtCodItem.Text) = String.Empty Then
            MsgBox(SalvarItem, MsgBoxStyle.Information, "Preencher...")
            Me.txtCodItem.Focus()
            Exit Sub
        End If
        If Trim(txtNomeItem.Text) = String.Empty Then
            MsgBox(SalvarItem, MsgBoxStyle.Information, "Preencher...")
            Me.txtNomeItem.Focus()
            Exit Sub
        End If
        If Trim(txtVUsaida.Text) = String.Empty Then
            MsgBox(SalvarItem, MsgBoxStyle.Information, "Preencher...")
            Me.txtVUsaida.Focus()
            Exit Sub
        End If
        dec_ValUnit = 0
        dec_VlUnit = 0
        ' If the text does not parse, dec_ValUnit is set to 0, so an unparsable or non-positive
        ' sale price returns here with focus on the field and no message.
        Decimal.TryParse(Me.txtVUsaida.Text, dec_ValUnit)
        If dec_ValUnit <= Decimal.Zero Then
            Me.txtVUsaida.Focus()
            Exit Sub
        End If
        ' Entry price is optional; an unparsable value becomes 0 and is skipped at the
        ' price-history step.
        Decimal.TryParse(Me.txtVUentrada.Text, dec_VlUnit)
        intIdItem = -1
        Dim intRet As Integer = 0
        ' -1 means the code is free and the save continues; -2 stops without a message here; any
        ' other value is shown as the id of the item that already uses the code.
        intRet = ModuloECU.ExisteCodigoItem(Trim(txtCodItem.Text))
        If intRet = -1 Then

        ElseIf intRet = -2 Then
            Exit Sub
        Else
            MsgBox("Já existe o Código do Item." & Chr(13) & Chr(10) & "Indentifador do item = " & intRet, MsgBoxStyle.Information, "Código já existe...")
            Me.txtCodItem.Focus()
            Exit Sub
        End If

        intIdItem = SalvarNovoItem()
        If intIdItem < 0 Then
            Exit Sub
        End If
        ' Published only after the insert returned a non-negative id.
        ModuloECU.intIdReduzido = intIdItem

        ' For example entry 5,00 and sale 8,00 adds one price-history row, unless one already
        ' exists for this item and these two prices; the dataset is then reloaded.
        If dec_VlUnit > Decimal.Zero Then
            Dim bExiste As Boolean = ModuloECU.ExisteIdItem_em_ItemValorUnitario(intIdItem, dec_VlUnit, dec_ValUnit)
            If Not bExiste Then
                ModuloECU.InsertTable_ItemValorUnitario(intIdItem, CType(dec_VlUnit, Double), CType(dec_ValUnit, Double), Now)
                ModuloECU.Preencher_dSetItemValorUnitario()
            End If
        End If

        ' Item dataset is reloaded before closing so the shared data includes the new row.
        ModuloECU.PreencherDsetItem()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Opens and closes the shared connection itself, so the connection has to be closed when this
    ''' is called. Returns the new IdItem, or -1 after showing the error.
    ''' </summary>
    Public Function SalvarNovoItem() As Integer
        Dim ComSalvarNovoItem As FirebirdSql.Data.FirebirdClient.FbCommand
        Dim strSQLInsert As String = "INSERT INTO Item( CodItem, NomeItem, VUItem, DiaItem, IdUnidade, Armazenamento, IdFornecedor ) VALUES (@parCodItem, @parNomeItem, @parVUItem, @parDiaItem, @parIdUnidade, @parArmazenamento, @parIdFornecedor) RETURNING IdItem"
        ComSalvarNovoItem = New FirebirdSql.Data.FirebirdClient.FbCommand(strSQLInsert, ModuloECU.myConexaoF)

        ComSalvarNovoItem.Parameters.Add("parCodItem", FirebirdSql.Data.FirebirdClient.FbDbType.VarChar, 20).Value = Trim(Me.txtCodItem.Text)
        ComSalvarNovoItem.Parameters.Add("parNomeItem", FirebirdSql.Data.FirebirdClient.FbDbType.VarChar, 50).Value = Trim(Me.txtNomeItem.Text)
        ' btnSalvar_Click has already checked that this text parses to a positive decimal before
        ' calling here.
        ComSalvarNovoItem.Parameters.Add("parVUitem", FirebirdSql.Data.FirebirdClient.FbDbType.Double).Value = Convert.ToDouble(Me.txtVUsaida.Text)
        ComSalvarNovoItem.Parameters.Add("parDiaItem", FirebirdSql.Data.FirebirdClient.FbDbType.Date).Value = Now
        Dim intX As Integer = 0
        Dim intIdUnid As Integer = 1
        ' No selected unit sends unit id 1, the same unit the load step preselects.
        If Me.cmbUnidade.SelectedIndex >= 0 Then
            intX = Me.cmbUnidade.SelectedIndex
            Integer.TryParse(ModuloECU.dSetUnidade.Tables(0).Rows(intX).Item(0).ToString, intIdUnid)
            ComSalvarNovoItem.Parameters.Add("parIdUnidade", FirebirdSql.Data.FirebirdClient.FbDbType.Integer).Value = intIdUnid
        Else
            ComSalvarNovoItem.Parameters.Add("parIdUnidade", FirebirdSql.Data.FirebirdClient.FbDbType.Integer).Value = 1
        End If
        ComSalvarNovoItem.Parameters.Add("parArmazenamento", FirebirdSql.Data.FirebirdClient.FbDbType.VarChar, 50).Value = Trim(Me.txtArmazenamento.Text)

        Dim intPos As Integer = 0
        Dim intIdFornece As Integer = -1
        ' Selected supplier index maps to the matching dSetFornecedor row, whose column 0 is the
        ' supplier id; no selection stores NULL.
        If Me.cmbFornecedor.SelectedIndex >= 0 Then
            intPos = Me.cmbFornecedor.SelectedIndex
            Integer.TryParse(ModuloECU.dSetFornecedor.Tables(0).Rows(intPos).Item(0).ToString, intIdFornece)
            ' A row whose id parses to -1 is also stored as NULL.
            If intIdFornece = -1 Then
                ComSalvarNovoItem.Parameters.Add("parIdFornecedor", FirebirdSql.Data.FirebirdClient.FbDbType.Integer).Value = DBNull.Value
            Else
                ComSalvarNovoItem.Parameters.Add("parIdFornecedor", FirebirdSql.Data.FirebirdClient.FbDbType.Integer).Value = intIdFornece
            End If

        Else
            ComSalvarNovoItem.Parameters.Add("parIdFornecedor", FirebirdSql.Data.FirebirdClient.FbDbType.Integer).Value = DBNull.Value
        End If

        Try


            ModuloECU.myConexaoF.Open()

            ' RETURNING IdItem gives the new id from the insert itself.
            Dim intItemID As Integer = Convert.ToInt32(ComSalvarNovoItem.ExecuteScalar())
            Return intItemID

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Erro ao salvar...")
            Return -1


        Finally
            ' Runs on success and on error, so the connection is closed again and the command
            ' disposed either way.
            ModuloECU.myConexaoF.Close()
            ComSalvarNovoItem.Dispose()
            Cursor.Current = Cursors.Default
        End Try

    End Function

    ''' <summary>
    ''' Enter follows the same order as ProcessTabKey; the sender's Name picks the next control. The
    ''' key is not marked handled.
    ''' </summary>
    Private Sub txtCodItem_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodItem.KeyPress, txtNomeItem.KeyPress, txtArmazenamento.KeyPress

        Dim tigger As Char = e.KeyChar

        Select Case tigger
            Case ChrW(Keys.Enter)
                If CType(sender, TextBox).Name.Equals("txtCodItem") Then
                    txtNomeItem.Focus()
                ElseIf CType(sender, TextBox).Name.Equals("txtNomeItem") Then
                    txtVUsaida.Focus()
                ElseIf CType(sender, TextBox).Name.Equals("txtArmazenamento") Then
                    cmbFornecedor.Focus()
                End If

            Case Else

        End Select

    End Sub

    Private Sub txtVUsaida_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtVUsaida.KeyPress, txtVUentrada.KeyPress
        Dim tigger As Char = e.KeyChar
        Select Case tigger
            Case ChrW(Keys.Enter)
                ' Both senders must be DinheiroInput controls for this cast to succeed.
                If CType(sender, DinheiroInput).Name.Equals("txtVUsaida") Then
                    txtVUentrada.Focus()
                ElseIf CType(sender, DinheiroInput).Name.Equals("txtVUentrada") Then
                    cmbUnidade.Focus()
                End If

            Case Else
        End Select

    End Sub

    ''' <summary>
    ''' KeyDown is used for the combos; Enter on the supplier combo only focuses the save button,
    ''' and a further Tab or Enter there performs the save.
    ''' </summary>
    Private Sub cmbFornecedor_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbFornecedor.KeyDown, cmbUnidade.KeyDown

        Select Case e.KeyCode
            Case Keys.Enter
                If CType(sender, ComboBox).Name.Equals("cmbUnidade") Then
                    Me.txtArmazenamento.Focus()
                ElseIf CType(sender, ComboBox).Name.Equals("cmbFornecedor") Then
                    Me.btnSalvar.Focus()
                End If

        End Select

    End Sub

    Private Sub cmbUnidade_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbFornecedor.KeyPress, cmbUnidade.KeyPress

    End Sub

    Private Sub txtNomeItem_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNomeItem.TextChanged

    End Sub

End Class

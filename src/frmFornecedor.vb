Option Compare Text

Imports FirebirdSql.Data.FirebirdClient

''' <summary>
''' Form for listing, adding, editing and deleting suppliers over the shared dSetFornecedor table
''' and the Firebird connection myConexaoF. The grid's SelectionChanged copies the chosen row into
''' the text boxes and sets IdFornecedor_CliqueGrid, and that id decides whether Save runs an UPDATE
''' or an INSERT and which row Delete removes. New resets the id to -1. formFornLoading lets Save
''' rebind the grid and select the saved row without SelectionChanged overwriting the fields.
''' </summary>
Public Class frmFornecedor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' -1 means a new supplier is being entered. Any other value is the id of the supplier shown
    ''' in the fields.
    ''' </summary>
    Private IdFornecedor_CliqueGrid As Integer = -1

    ''' <summary>
    ''' While True, SelectionChanged leaves the fields and the current id alone.
    ''' </summary>
    Private formFornLoading As Boolean

    ''' <summary>
    ''' formFornLoading is False here, so any selection the grid makes while being bound fills the
    ''' fields through SelectionChanged.
    ''' </summary>
    Private Sub frmFornecedor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PreencherGridFornecedor()
    End Sub

    ''' <summary>
    ''' Reloads dSetFornecedor, the same table the items' supplier combos read, and binds the grid
    ''' to it. Columns by position: 0 id, 1 name, 2 address, 3 phone, 4 CPF/CNPJ, 5 notes.
    ''' </summary>
    Private Sub PreencherGridFornecedor()
        ' If the reload leaves dSetFornecedor with no table, the method stops and the grid keeps
        ' whatever source it had.
        Preencher_dSetFornecedor()
        If dSetFornecedor.Tables.Count <= 0 Then Exit Sub
        dGridFornecedor.DataSource = dSetFornecedor.Tables(0)
        ' Headers are renamed only when all six columns are present, so fewer columns keep their
        ' default headers instead of raising an out-of-range error.
        If dGridFornecedor.Columns.Count < 6 Then Exit Sub
        dGridFornecedor.AlternatingRowsDefaultCellStyle.BackColor = Color.WhiteSmoke
        dGridFornecedor.Columns(0).HeaderText = "Identificador"
        dGridFornecedor.Columns(1).HeaderText = "Nome do Fornecedor"
        dGridFornecedor.Columns(2).HeaderText = "Endereço"
        dGridFornecedor.Columns(3).HeaderText = "Telefone"
        dGridFornecedor.Columns(4).HeaderText = "CPF/CNPJ"
        dGridFornecedor.Columns(5).HeaderText = "Observação"
    End Sub

    ''' <summary>
    ''' The copied row becomes the target of both Save (as an UPDATE) and Delete.
    ''' </summary>
    Private Sub dGridFornecedor_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dGridFornecedor.SelectionChanged
        If formFornLoading Then Exit Sub
        If dGridFornecedor.CurrentRow Is Nothing Then Exit Sub
        Dim linha As DataGridViewRow = dGridFornecedor.CurrentRow
        ' A null cell read with Convert.ToString below becomes an empty string, so the text boxes
        ' never receive Nothing.
        IdFornecedor_CliqueGrid = Convert.ToInt32(linha.Cells(0).Value)
        lblId.Text = IdFornecedor_CliqueGrid.ToString
        txtNomeFornecedor.Text = Convert.ToString(linha.Cells(1).Value)
        txtEndFornecedor.Text = Convert.ToString(linha.Cells(2).Value)
        txtFoneFornecedor.Text = Convert.ToString(linha.Cells(3).Value)
        txtCpfCnpjFornecedor.Text = Convert.ToString(linha.Cells(4).Value)
        txtObsFornecedor.Text = Convert.ToString(linha.Cells(5).Value)
        btnExcluirFornecedor.Enabled = True
    End Sub

    ''' <summary>
    ''' Puts the form in insert mode.
    ''' </summary>
    Private Sub btnNovoFornecedor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNovoFornecedor.Click
        ' The selection is cleared first, so SelectionChanged cannot refill what is reset below.
        dGridFornecedor.ClearSelection()
        ' -1 makes the next Save take the INSERT branch.
        IdFornecedor_CliqueGrid = -1
        lblId.Text = ""
        txtNomeFornecedor.Text = "" : txtEndFornecedor.Text = "" : txtFoneFornecedor.Text = ""
        txtCpfCnpjFornecedor.Text = "" : txtObsFornecedor.Text = ""
        ' Delete stays off until a row is selected or saved.
        btnExcluirFornecedor.Enabled = False
        txtNomeFornecedor.Focus()
    End Sub

    Private Sub btnSalvarFornecedor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalvarFornecedor.Click
        ' A name made only of spaces counts as empty.
        If Trim(txtNomeFornecedor.Text) = String.Empty Then
            MsgBox("Preencha o nome do fornecedor.", MsgBoxStyle.Information, "Cadastrar fornecedor...")
            txtNomeFornecedor.Focus()
            Exit Sub
        End If

        Dim sCmd As String
        ' The update targets the row loaded from the grid. An insert lets the database assign the
        ' id, and RETURNING hands it back in both cases.
        If IdFornecedor_CliqueGrid >= 0 Then
            sCmd = "UPDATE Fornecedor SET NomeFornecedor=@NomeFornecedor, EndFornecedor=@EndFornecedor, FoneFornecedor=@FoneFornecedor, " _
                 + "CpfCnpjFornecedor=@CpfCnpjFornecedor, ObsFornecedor=@ObsFornecedor WHERE IdFornecedor=@IdFornecedor RETURNING IdFornecedor"
        Else
            sCmd = "INSERT INTO Fornecedor (NomeFornecedor, EndFornecedor, FoneFornecedor, CpfCnpjFornecedor, ObsFornecedor) " _
                 + "VALUES (@NomeFornecedor, @EndFornecedor, @FoneFornecedor, @CpfCnpjFornecedor, @ObsFornecedor) RETURNING IdFornecedor"
        End If
        Dim myCmd As FbCommand = New FbCommand(sCmd, myConexaoF)
        ' Every value is trimmed before it is sent, and the parameter sizes are declared per
        ' column.
        myCmd.Parameters.Add("@NomeFornecedor", FbDbType.VarChar, 50).Value = Trim(txtNomeFornecedor.Text)
        myCmd.Parameters.Add("@EndFornecedor", FbDbType.VarChar, 150).Value = Trim(txtEndFornecedor.Text)
        myCmd.Parameters.Add("@FoneFornecedor", FbDbType.VarChar, 50).Value = Trim(txtFoneFornecedor.Text)
        myCmd.Parameters.Add("@CpfCnpjFornecedor", FbDbType.VarChar, 30).Value = Trim(txtCpfCnpjFornecedor.Text)
        myCmd.Parameters.Add("@ObsFornecedor", FbDbType.VarChar, 250).Value = Trim(txtObsFornecedor.Text)
        ' @IdFornecedor is added only for the UPDATE, because the INSERT text has no such
        ' placeholder.
        If IdFornecedor_CliqueGrid >= 0 Then
            myCmd.Parameters.Add("@IdFornecedor", FbDbType.Integer).Value = IdFornecedor_CliqueGrid
        End If

        ' ExecuteScalar gives Nothing when no row matched, and Convert.ToInt32(Nothing) is 0. For
        ' example, updating a row deleted elsewhere yields 0, which the check after the Try
        ' reports as not saved.
        Dim AxId As Integer = -1
        Try
            ' Opening inside the Try means a failed connection is reported too, and Finally closes
            ' the connection on every path.
            myConexaoF.Open()
            ' RETURNING gives the id of the row written, or nothing when no row matched.
            AxId = Convert.ToInt32(myCmd.ExecuteScalar)
        Catch ex As Exception
            MsgBox("Fornecedor NÃO foi gravado. O sistema retornou: " & ex.Message, MsgBoxStyle.Critical, "ERRO no banco de dados...")
            Exit Sub
        Finally
            myConexaoF.Close()
            Cursor.Current = Cursors.Default
        End Try
        ' Catches the 0 from an unmatched UPDATE, as well as any non-positive id.
        If AxId <= 0 Then
            MsgBox("Fornecedor NÃO foi gravado.", MsgBoxStyle.Critical, "ERRO no banco de dados...")
            Exit Sub
        End If

        ' The grid is rebound and the saved row selected with SelectionChanged held off, so the
        ' fields keep what was typed.
        formFornLoading = True
        ' Rebinding picks up the new row and the stored, trimmed values.
        PreencherGridFornecedor()
        ' Table row i is taken as grid row i, which holds while the grid shows the table in its
        ' own order. For example, if the saved id 7 sits at table index 2, cell 1 of grid row 2 is
        ' selected.
        For i As Integer = 0 To dSetFornecedor.Tables(0).Rows.Count - 1
            If Convert.ToInt32(dSetFornecedor.Tables(0).Rows(i).Item(0)) = AxId Then
                dGridFornecedor.Rows(i).Cells(1).Selected = True
                Exit For
            End If
        Next
        ' Set explicitly because SelectionChanged was held off; after an insert, the next Save
        ' therefore updates the same row.
        IdFornecedor_CliqueGrid = AxId
        lblId.Text = AxId.ToString
        ' Cleared only after the selection is made, so user clicks fill the fields again.
        formFornLoading = False
        btnExcluirFornecedor.Enabled = True

        MsgBox("Fornecedor gravado com sucesso!", MsgBoxStyle.Information, "Fornecedor salvo...")
    End Sub

    Private Sub btnExcluirFornecedor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExcluirFornecedor.Click
        ' -1 means no supplier is loaded.
        If IdFornecedor_CliqueGrid < 0 Then
            MsgBox("Selecione um fornecedor para excluir.", MsgBoxStyle.Information, "Selecionar...")
            Exit Sub
        End If

        ' Column 7 of dSetItem holds the item's supplier id (empty when it has none).
        For Ax As Integer = 0 To dSetItem.Tables(0).Rows.Count - 1
            ' Text comparison of column 7 with the id: for id 12, only a cell reading "12" blocks
            ' the delete, and an empty cell never matches.
            If dSetItem.Tables(0).Rows(Ax).Item(7).ToString = IdFornecedor_CliqueGrid.ToString Then
                MsgBox("Não é possível excluir o fornecedor!" & vbCrLf & "Há item do estoque com este fornecedor.", MsgBoxStyle.Information, "Exclusão cancelada...")
                Exit Sub
            End If
        Next

        ' Answering No leaves everything untouched.
        If MsgBox("Confirma exclusão do Fornecedor selecionado??", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "Excluir Fornecedor...") = MsgBoxResult.No Then
            Exit Sub
        End If

        Dim myCmd As FbCommand = New FbCommand("DELETE FROM Fornecedor WHERE IdFornecedor=@IdFornecedor", myConexaoF)
        myCmd.Parameters.Add("@IdFornecedor", FbDbType.Integer).Value = IdFornecedor_CliqueGrid
        Try
            myConexaoF.Open()
            ' The number of affected rows is not checked.
            myCmd.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox("Fornecedor NÃO foi excluído. O sistema retornou: " & ex.Message, MsgBoxStyle.Critical, "ERRO no banco de dados...")
            Exit Sub
        Finally
            myConexaoF.Close()
        End Try

        ' The reload runs first, then New clears the selection it may have made and empties the
        ' fields, leaving the form in insert mode.
        PreencherGridFornecedor()
        btnNovoFornecedor_Click(sender, e)
    End Sub

    Private Sub btnFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFechar.Click
        Me.Close()
    End Sub

End Class

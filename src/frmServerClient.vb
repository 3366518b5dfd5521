' Keeps a list of computer names with comments in the ServerClient table of a Firebird database,
' showing it in a grid and editing it through two text boxes. Load fills the shared dataset, binds
' the grid and then puts the editor into new-entry mode. Picking a grid row copies its id, name
' and comment into the text boxes and switches to edit mode. Save then inserts after a
' duplicate-name check, or updates by the stored id, and reloads the grid before going back to
' new-entry mode. The formLoading flag stops selection changes made by code from filling the
' editor.
Imports FirebirdSql.Data.FirebirdClient

Public Class frmServerClient
    ''' <summary>
    ''' While True, dgvNomePC_SelectionChanged returns at once, so binding or clearing the grid
    ''' never loads a row into the text boxes.
    ''' </summary>
    Private formLoading As Boolean = True
    ''' <summary>
    ''' True means Save inserts a new row and False means it updates the row picked in the grid.
    ''' </summary>
    Private novoPC As Boolean
    ''' <summary>
    ''' Holds -1 in new-entry mode and the picked row's id in edit mode, where it is the key of the
    ''' UPDATE.
    ''' </summary>
    Private intIdServerClient As Integer
#Region " --- Formulário --- "
    Private Sub frmServerClient_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub
    Private Sub frmServerClient_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        formLoading = True
        Preencher_dSetServer()
        ' The grid is bound only when the query returned rows, so with an empty table it stays
        ' unbound.
        If dSetServerClient.Tables.Count > 0 Then
            If dSetServerClient.Tables(0).Rows.Count > 0 Then
                dgvNomePC.DataSource = dSetServerClient.Tables(0)
                ConfigurardgvNomePC()
                dgvNomePC.ClearSelection()
            End If
        End If
        formLoading = False
        ' Runs after formLoading is reset, so the form opens with empty fields in new-entry mode.
        btnNovoPC_Click(btnNovoPC, EventArgs.Empty)

        txtNomeComputador.Focus()
    End Sub
    Private Sub Preencher_dSetServer()
        ' Clearing first makes the reload replace the old rows rather than merge with them, and
        ' leaves "servers" as Tables(0).
        If dSetServerClient.Tables.Count > 0 Then
            dSetServerClient.Tables.Clear()
        End If
        Try
            myConexaoF.Open()
            Dim objCmdSelect As FbCommand
            Dim strSQL As String = String.Empty
            strSQL = "SELECT * FROM ServerClient"
            objCmdSelect = New FbCommand(strSQL, myConexaoF)
            objAdaptadorF.SelectCommand = objCmdSelect
            objAdaptadorF.Fill(dSetServerClient, "servers")

        Catch ex As Exception
            ' Failures are reported only by this message, and the dataset is then left with no
            ' tables, which Load checks through Tables.Count.
            MsgBox("Banco de dados sem acesso. O sistema retornou: " & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ERRO ao acessar banco de dados")
        Finally
            myConexaoF.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Runs on load, after each save and on every resize, so the widths follow the grid. A
    ''' 1000-pixel grid gets columns of 200, 350 and 350. Columns are reached by position, so they
    ''' follow the order that SELECT * returns.
    ''' </summary>
    Private Sub ConfigurardgvNomePC()
        If dgvNomePC.Rows.Count <= 0 Then
            Exit Sub
        End If
        dgvNomePC.AlternatingRowsDefaultCellStyle.BackColor = Color.WhiteSmoke
        With dgvNomePC
            .RowHeadersVisible = False
        End With
        With dgvNomePC.Columns(0)
            .HeaderText = "IDENTIFICADOR"
            .Width = Convert.ToInt32(0.2 * dgvNomePC.Width)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        End With
        With dgvNomePC.Columns(1)
            .HeaderText = "NOME DO COMPUTADOR NA REDE"
            .Width = Convert.ToInt32(0.35 * dgvNomePC.Width)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With
        With dgvNomePC.Columns(2)
            .HeaderText = "COMENTÁRIO"
            .Width = Convert.ToInt32(0.35 * dgvNomePC.Width)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With
        With dgvNomePC
            For n As Integer = 0 To (.Columns.Count - 1)
                .Columns(n).SortMode = DataGridViewColumnSortMode.NotSortable
            Next
        End With
    End Sub
    Private Sub btnSalvar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalvar.Click
        ' A blank or whitespace-only name only moves the focus back and saves nothing.
        If Trim(txtNomeComputador.Text).Length <= 0 Then
            txtNomeComputador.Focus()
            Exit Sub
        End If
        Dim SalvoOK As Boolean
        If novoPC = True Then
            Dim existe As Integer = 0
            existe = ExisteNomeComputador(Trim(txtNomeComputador.Text))
            ' A result above -1 counts as a name already stored. The check runs only for new
            ' entries, so an edit can change a name without it.
            If existe > -1 Then
                MsgBox("Nome do Computador já cadastrado." & vbCrLf & "Verifique por favor.", MsgBoxStyle.Information, "Nome duplicado...")
                txtNomeComputador.Focus()
                Exit Sub
            End If
            SalvoOK = SalvarNovoPC()
        Else
            SalvoOK = SalvarPCModificado()
        End If
        If SalvoOK = False Then
            Exit Sub
        End If
        ' Reloading after a save shows the id the database gave the new row. PerformClick then
        ' empties the fields for the next entry.
        Preencher_dSetServer()
        dgvNomePC.DataSource = dSetServerClient.Tables(0)
        ConfigurardgvNomePC()
        dgvNomePC.ClearSelection()
        MsgBox("O nome do PC foi gravado.", MsgBoxStyle.Information, "Salvo...")
        btnNovoPC.PerformClick()
    End Sub
    Private Sub frmServerClient_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ConfigurardgvNomePC()
    End Sub
#End Region
#Region " --- Novo PC --- "
    Private Sub btnNovoPC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNovoPC.Click
        txtComentario.Text = ""
        txtNomeComputador.Text = ""
        novoPC = True
        intIdServerClient = -1
        ' The flag is set around ClearSelection so the SelectionChanged it raises does not refill
        ' the text boxes.
        formLoading = True
        dgvNomePC.ClearSelection()
        formLoading = False
        txtNomeComputador.Focus()
    End Sub
    Private Sub dgvNomePC_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvNomePC.SelectionChanged
        If formLoading = True Then
            Exit Sub
        End If
        If dgvNomePC.CurrentRow Is Nothing Then
            Exit Sub
        End If

        ' Cells are read by column name, so the query result must contain IdServerClient,
        ' NomeServerClient and Comentario.
        Dim idx As Integer = dgvNomePC.CurrentRow.Index
        If dgvNomePC.Rows(idx).Cells("IdServerClient") Is Nothing Or _
            dgvNomePC.Rows(idx).Cells("IdServerClient") Is DBNull.Value Then
            Exit Sub
        End If
        intIdServerClient = Convert.ToInt32(dgvNomePC.Rows(idx).Cells("IdServerClient").Value)
        Dim strNome As String = String.Empty
        strNome = dgvNomePC.Rows(idx).Cells("NomeServerClient").Value.ToString
        txtNomeComputador.Text = Trim(strNome)

        Dim strComentario As String = String.Empty
        strComentario = dgvNomePC.Rows(idx).Cells("Comentario").Value.ToString
        txtComentario.Text = Trim(strComentario)
        novoPC = False

    End Sub
    Private Function SalvarNovoPC() As Boolean
        Dim strSQL As String = "INSERT INTO ServerClient (NomeServerClient, Comentario)" & _
            "VALUES (@NomeServerClient, @Comentario)"
        Dim objCmd As New FbCommand(strSQL, myConexaoF)
        ' Trimmed text is sent as VarChar of 20 for the name and 250 for the comment.
        objCmd.Parameters.Add("@NomeServerClient", FbDbType.VarChar, 20).Value = Trim(txtNomeComputador.Text)
        objCmd.Parameters.Add("@Comentario", FbDbType.VarChar, 250).Value = Trim(txtComentario.Text)
        Try
            myConexaoF.Open()
            Dim intAfetados As Integer = objCmd.ExecuteNonQuery()
        Catch ex As Exception
            ' Shows the error, and the caller then skips the refresh.
            MsgBox("ERRO ao acessar o banco de dados." & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ERRO de acesso...")
            Return False
        Finally
            myConexaoF.Close()
            Cursor.Current = Cursors.Default
        End Try
        ' Any run that ends without an exception counts as a successful insert.
        Return True
    End Function
    Private Function SalvarPCModificado() As Boolean
        Dim strSQL As String = "UPDATE ServerClient SET NomeServerClient = @NomeServerClient,  Comentario = @Comentario "
        strSQL += "WHERE IdServerClient=@IdServerClient"
        Dim objCmd As New FbCommand(strSQL, myConexaoF)
        objCmd.Parameters.Add("@NomeServerClient", FbDbType.VarChar, 20).Value = Trim(txtNomeComputador.Text)
        objCmd.Parameters.Add("@Comentario", FbDbType.VarChar, 250).Value = Trim(txtComentario.Text)
        objCmd.Parameters.Add("@IdServerClient", FbDbType.Numeric).Value = intIdServerClient
        Try
            myConexaoF.Open()
            Dim intAfetados As Integer = objCmd.ExecuteNonQuery()
            ' Exactly one row must change. If the id no longer exists, zero rows change and False
            ' is returned, so the caller skips the reload.
            If intAfetados <> 1 Then
                MsgBox("ERRO! Computador NÃO foi atualizado.", MsgBoxStyle.Critical, "ERRO...")
                Return False
            End If
            Return True '-- Atualização OK
        Catch ex As Exception
            MsgBox("ERRO ao acessar o banco de dados." & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ERRO de acesso...")
            Return False
        Finally
            myConexaoF.Close()
            Cursor.Current = Cursors.Default
        End Try
    End Function
#End Region

End Class

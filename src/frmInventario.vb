Imports FirebirdSql.Data.FirebirdClient

Public Class frmInventario
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The form is shown modeless, so it loads its own data. It opens on the day of the last
    ''' inventory taken, or on today when there is none.
    ''' </summary>
    Private Sub frmInventario_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PreencherGridInventario()
        Dim ultimoDia As Date = Today
        If dSetInventario.Tables.Count > 0 AndAlso dSetInventario.Tables(0).Rows.Count > 0 Then
            ultimoDia = CDate(dSetInventario.Tables(0).Compute("MAX(DiaInventario)", ""))
        End If
        dtpDia.Value = ultimoDia
        FiltrarDiaInventario()
    End Sub

    ''' <summary>
    ''' Reloads dSetInventario and binds the grid to it. Columns by position: 0 id, 1 day, 2 item
    ''' id, 3 code, 4 name, 5 stock when the inventory was created, 6 counted quantity (the only
    ''' one the user edits).
    ''' </summary>
    Private Sub PreencherGridInventario()
        If Not Preencher_dSetInventario() Then Exit Sub
        dGridInventario.DataSource = dSetInventario.Tables(0)
        With dGridInventario
            .Columns(0).Visible = False
            .Columns(1).Visible = False
            .Columns(2).Visible = False
            .Columns(3).HeaderText = "CÓDIGO DO ITEM"
            .Columns(4).HeaderText = "NOME DO ITEM"
            .Columns(4).Width = 250
            .Columns(5).HeaderText = "ESTOQUE NO SISTEMA"
            .Columns(6).HeaderText = "CONTADO"
            For i As Integer = 0 To 5
                .Columns(i).ReadOnly = True
            Next
        End With
    End Sub

    ''' <summary>
    ''' Shows only the rows of the inventory taken on the day in dtpDia, in name order.
    ''' </summary>
    Private Sub FiltrarDiaInventario()
        If dSetInventario.Tables.Count <= 0 Then Exit Sub
        dSetInventario.Tables(0).DefaultView.RowFilter = "DiaInventario = #" & dtpDia.Value.Date.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#"
        dSetInventario.Tables(0).DefaultView.Sort = "NomeItem"
    End Sub

    Private Sub dtpDia_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpDia.ValueChanged
        FiltrarDiaInventario()
    End Sub

    ''' <summary>
    ''' Creates the inventory of the chosen day: one row per item with its current stock, which is
    ''' also the starting counted quantity.
    ''' </summary>
    Private Sub btnCriarInventario_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCriarInventario.Click
        If dSetInventario.Tables.Count <= 0 Then Exit Sub
        If dSetInventario.Tables(0).DefaultView.Count > 0 Then
            MsgBox("Já existe inventário neste dia." & vbCrLf & "Edite as quantidades contadas e salve.", MsgBoxStyle.Information, "Inventário...")
            Exit Sub
        End If
        Dim myCmd As FbCommand = New FbCommand("INSERT INTO Inventario (DiaInventario, IdItem, CodItem, NomeItem, EstoqueSistema, EstoqueContado) " _
                                               + "SELECT @DiaInventario, IdItem, CodItem, NomeItem, EstoqueAtual, EstoqueAtual FROM Item", myConexaoF)
        myCmd.Parameters.Add("@DiaInventario", FbDbType.TimeStamp).Value = dtpDia.Value.Date
        Try
            myConexaoF.Open()
            myCmd.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox("Inventário NÃO foi criado. O sistema retornou: " & ex.Message, MsgBoxStyle.Critical, "ERRO no banco de dados...")
            Exit Sub
        Finally
            myConexaoF.Close()
        End Try
        PreencherGridInventario()
        FiltrarDiaInventario()
    End Sub

    ''' <summary>
    ''' Writes the counted quantities that were changed, and each becomes its item's EstoqueAtual.
    ''' </summary>
    Private Sub btnSalvarInventario_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalvarInventario.Click
        If dSetInventario.Tables.Count <= 0 Then Exit Sub
        ' Ends the cell and row edit still open in the grid, so the typed value reaches the table.
        dGridInventario.EndEdit()
        Me.BindingContext(dGridInventario.DataSource).EndCurrentEdit()
        Dim mudados As DataTable = dSetInventario.Tables(0).GetChanges(DataRowState.Modified)
        If mudados Is Nothing Then
            MsgBox("Nenhuma quantidade contada foi alterada.", MsgBoxStyle.Information, "Inventário...")
            Exit Sub
        End If
        Try
            myConexaoF.Open()
            For Each linha As DataRow In mudados.Rows
                If IsDBNull(linha.Item(6)) Then Continue For
                Dim cmdInv As FbCommand = New FbCommand("UPDATE Inventario SET EstoqueContado=@EstoqueContado WHERE IdInventario=@IdInventario", myConexaoF)
                cmdInv.Parameters.Add("@EstoqueContado", FbDbType.Integer).Value = linha.Item(6)
                cmdInv.Parameters.Add("@IdInventario", FbDbType.Integer).Value = linha.Item(0)
                cmdInv.ExecuteNonQuery()
                Dim cmdItem As FbCommand = New FbCommand("UPDATE Item SET EstoqueAtual=@EstoqueAtual WHERE IdItem=@IdItem", myConexaoF)
                cmdItem.Parameters.Add("@EstoqueAtual", FbDbType.Integer).Value = linha.Item(6)
                cmdItem.Parameters.Add("@IdItem", FbDbType.Integer).Value = linha.Item(2)
                cmdItem.ExecuteNonQuery()
            Next
        Catch ex As Exception
            MsgBox("Inventário NÃO foi gravado. O sistema retornou: " & ex.Message, MsgBoxStyle.Critical, "ERRO no banco de dados...")
            Exit Sub
        Finally
            myConexaoF.Close()
        End Try
        dSetInventario.Tables(0).AcceptChanges()
        ' The other forms read the stock from dSetItem.
        PreencherDsetItem()
        MsgBox("Inventário gravado com sucesso!" & vbCrLf & "O estoque atual dos itens contados foi atualizado.", MsgBoxStyle.Information, "Inventário salvo...")
    End Sub

    Private Sub btnFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFechar.Click
        Me.Close()
    End Sub

End Class

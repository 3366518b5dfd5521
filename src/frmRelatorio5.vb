Option Compare Text

Imports FirebirdSql.Data.FirebirdClient

''' <summary>
''' Relatórios diversos. Vendas lists the sales (exits) of the chosen period per item, with the
''' query of frmListagem's saídas listing. frm_Main2 clicks tstVendas before ShowDialog, so Load
''' keeps what the click has filled.
''' </summary>
Public Class frmRelatorio5

    ''' <summary>
    ''' Owned by this form and emptied at the start of each run.
    ''' </summary>
    Dim dSetVendas As DataSet = New DataSet

    ''' <summary>
    ''' Load only renames the columns. It does not clear or rebind, so a grid already filled by a
    ''' tstVendas click before ShowDialog keeps its rows.
    ''' </summary>
    Private Sub frmRelatorio5_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ConfigurarGridVendas()
    End Sub

    ''' <summary>
    ''' An empty period is filled with 1 January of the current year through today, as frmListagem
    ''' does on its first visit; a typed period is validated first.
    ''' </summary>
    Private Sub tstVendas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstVendas.Click
        ' Reset first, so a period rejected below still shows a zero total.
        lblTotal.Text = "0,00"
        ' Defaults apply only when both masks are incomplete. With just one date typed, the pair
        ' goes to validation as it is.
        If Not txtDiaInicial.MaskCompleted And Not txtDiaFinal.MaskCompleted Then
            txtDiaInicial.Text = "01/01/" + Now.Year.ToString
            txtDiaFinal.Text = Format(Now, "dd/MM/yyyy")
        End If
        If Not VerificarValidadePeriodo(txtDiaInicial.Text, txtDiaFinal.Text) Then Exit Sub

        ' Convert.ToDateTime reads the text in the current culture's date order.
        Dim dtDi As Date = Convert.ToDateTime(txtDiaInicial.Text)
        Dim dtDf As Date = Convert.ToDateTime(txtDiaFinal.Text)

        ' Cleared so that Fill does not add rows to those of the previous run.
        If dSetVendas.Tables.Count > 0 Then dSetVendas.Tables.Clear()
        Try
            myConexaoF.Open()
            ' The inner select keeps ValorMov only for exit rows, and the outer one sums per item.
            ' Casting DiaMov to DATE makes the whole final day count, so a movement late on the
            ' last day is included.
            Dim stSelect As String = "SELECT mov.IdItem, it.CodItem, it.NomeItem, sum(mov.QuantS) AS QuantSaida, sum(mov.ValorMovX) AS TotalSaida, it.LucroBruto " _
                       & "FROM ( SELECT IdItem, QuantS, CASE WHEN QuantS>0 THEN ValorMov ELSE Null END AS ValorMovX, DiaMov FROM Movimento) AS mov  INNER JOIN Item AS it ON mov.IdItem = it.IdItem  " _
                       & " WHERE(mov.QuantS > 0  AND CAST(mov.DiaMov AS DATE)>= @diaInicial AND  CAST(mov.DiaMov AS DATE) <= @diaFinal) " _
                       & "GROUP BY mov.IdItem, it.CodItem, it.NomeItem,  it.LucroBruto  ORDER BY mov.IdItem"
            Dim cmdMov As New FbCommand(stSelect, myConexaoF)
            cmdMov.Parameters.Add("@diaInicial", FbDbType.Date).Value = dtDi
            cmdMov.Parameters.Add("@diaFinal", FbDbType.Date).Value = dtDf
            ' objAdaptadorF is shared, and its SelectCommand is replaced on each run.
            objAdaptadorF.SelectCommand = cmdMov
            objAdaptadorF.Fill(dSetVendas, "vendas")
        Catch ex As Exception
            MsgBox("Erro no banco de dados. O sistema retornou: " & ex.Message, MsgBoxStyle.Information, "Erro...")
            Exit Sub
        Finally
            myConexaoF.Close()
        End Try

        ' The columns exist only after binding, so configuring must come after it.
        dgvVendas.DataSource = dSetVendas.Tables(0)
        ConfigurarGridVendas()

        If dSetVendas.Tables(0).Rows.Count = 0 Then
            MsgBox("NÃO HÁ Saídas para o período.", MsgBoxStyle.Information, "Sem Vendas...")
            lblTitulo.Text = String.Empty
            Exit Sub
        End If

        ' Sum over all-null values gives DBNull, which would fail Convert.ToDecimal, so the label
        ' keeps 0,00 in that case.
        Dim objTotal As Object = dSetVendas.Tables(0).Compute("Sum(TotalSaida)", "")
        If Not objTotal Is DBNull.Value Then
            lblTotal.Text = Format(Convert.ToDecimal(objTotal), "###,###,##0.00")
        End If
        lblTitulo.Text = "VENDAS / SAÍDAS de Itens do Estoque - período: " + Format(dtDi, "dd/MM/yyyy") + " a " + Format(dtDf, "dd/MM/yyyy")
    End Sub

    Private Sub ConfigurarGridVendas()
        ' Before the first bind the grid has no columns, and this exits.
        If dgvVendas.Columns.Count < 6 Then Exit Sub
        ' IdItem serves only for grouping and stays hidden.
        dgvVendas.Columns(0).Visible = False
        dgvVendas.Columns(1).HeaderText = "CÓDIGO DO ITEM"
        dgvVendas.Columns(2).HeaderText = "NOME DO ITEM"
        dgvVendas.Columns(2).Width = 250
        dgvVendas.Columns(3).HeaderText = "QUANTIDADE"
        dgvVendas.Columns(4).HeaderText = "TOTAL DE SAÍDAS"
        dgvVendas.Columns(4).DefaultCellStyle.Format = "###,###,##0.00"
        dgvVendas.Columns(5).HeaderText = "LUCRO ACUMULADO"
        dgvVendas.Columns(5).DefaultCellStyle.Format = "###,###,##0.00"
    End Sub

End Class

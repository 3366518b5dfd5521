' Shows stock turnover per item in a grid, a chart and a local report. On load it checks that two
' shared datasets hold rows, builds the dSetGiroFull table, fills it by matching each turnover row
' with its item record, binds it to the grid, and writes the period label and the column layout.
' Separate public routines load monthly exits from the Firebird database and fill the chart
' dataset dSetGrafico for one item from the exits, average-stock and previous-stock datasets.
' PreencherReport then binds dSetGrafico and dSetSub_Giro to the report. The datasets, connection,
' adapter and period dates all live outside the form, so they must be filled before these routines
' run.
Option Compare Text
Imports Microsoft.Reporting.WinForms

Public Class mdiGiro

    ''' <summary>
    ''' When the user closes the window it is only hidden and the close is cancelled, so the form
    ''' object and its filled grid stay alive to be shown again. Closes for other reasons, such as
    ''' application shutdown, go through normally.
    ''' </summary>
    Private Sub mdiGiro_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            Me.Hide()
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Both source datasets must have a first table with at least one row; otherwise the form loads
    ''' with an empty grid and unformatted columns.
    ''' </summary>
    Private Sub mdiGiro_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If dSetGiro_IdItem_Giro.Tables.Count <= 0 Then
            Exit Sub
        Else
            If dSetGiro_IdItem_Giro.Tables(0).Rows.Count <= 0 Then
                Exit Sub
            End If
        End If

        If dSetItem.Tables.Count <= 0 Then
            Exit Sub
        Else
            If dSetItem.Tables(0).Rows.Count <= 0 Then
                Exit Sub
            End If
        End If

        'verifica se dSetGiroFull está vazio, e preenche as colunas com os dados da Query
        Call Iniciar_dSetGiroFull()
        ' Iniciar_dSetGiroFull must run first, because the fill writes into dSetGiroFull.Tables(0)
        ' by column position.
        Call Preencher_dSetGiroFull()

        dgvGiroFull.DataSource = dSetGiroFull.Tables(0)

        Call Update_Periodo()
        Call ConfigurarGridGiro()
    End Sub

    ''' <summary>
    ''' Rebuilds dSetGiro_Saida as the "GiroSaida" table: one row per item, with the columns IdItem,
    ''' CodItem, NomeItem, TotalSumSai and M1 to M12. The chart routines read M1 to M12 as columns 4
    ''' to 15.
    ''' </summary>
    Private Sub Preencher_dSetGiro_Saida()
        Dim Result As Decimal
        Dim strSQL As String = ""
        Dim SaidaTotal As Object

        If dSetGiro_Saida.Tables.Count > 0 Then
            ' Clearing first makes Fill create a fresh "GiroSaida" table at index 0 instead of
            ' merging into an old one.
            dSetGiro_Saida.Tables.Clear()
        End If
        Try
            myConexaoF.Open()

            strSQL = String.Empty

            strSQL = "SELECT  it.IdItem, it.CodItem, it.NomeItem, " & _
                     "lb.TotalSumSai, lb.M1, lb.M2, lb.M3, lb.M4, lb.M5, lb.M6, lb.M7, lb.M8, lb.M9, lb.M10, lb.M11, lb.M12 FROM Item AS it LEFT JOIN "

            ' strSumSaiVersao is spliced in as the joined row source aliased lb. Because of the
            ' LEFT JOIN, items with no exits still appear, with null totals and months.
            strSQL = strSQL & strSumSaiVersao & "  AS lb ON it.IdItem = lb.IdItem ORDER BY it.IdItem"

            Dim cmdF As New FirebirdSql.Data.FirebirdClient.FbCommand(strSQL, myConexaoF)
            objAdaptadorF.SelectCommand = cmdF
            objAdaptadorF.Fill(dSetGiro_Saida, "GiroSaida")
        Catch ex As Exception
            MsgBox("Sem acesso ao banco de dados. O sistema retornou: " & vbCrLf & ex.Message, MsgBoxStyle.Information, "Erro...")
            Exit Sub
        Finally
            ' Finally closes the connection even when the Catch has already left the Sub.
            myConexaoF.Close()
        End Try

        ' Compute skips null TotalSumSai values. It returns DBNull when the table has no rows or
        ' when every total is null, and that case ends the Sub early.
        SaidaTotal = dSetGiro_Saida.Tables(0).Compute("sum(TotalSumSai)", "")

        If SaidaTotal Is (DBNull.Value) Then
            Exit Sub
        Else
            Result = Convert.ToDecimal(SaidaTotal)
        End If
    End Sub

    ''' <summary>
    ''' Builds the local report from scratch on each call, so earlier data sources and parameters
    ''' are not carried over. dSetGrafico and dSetSub_Giro must already hold a first table.
    ''' </summary>
    Public Sub PreencherReport()
        Dim strPath As String = ""
        Dim paramsGrafico(0) As ReportParameter

        rpvGiro.Reset()
        rpvGiro.ProcessingMode = ProcessingMode.Local
        strPath = Application.StartupPath

        ' The report file is looked up beside the project folder. A startup path ending in
        ' "\bin\Debug" loses both segments, so the .rdlc is read from the folder above bin.
        strPath = Replace(Application.StartupPath, "\bin", "")
        strPath = Replace(strPath, "\Debug", "")

        rpvGiro.LocalReport.ReportPath = strPath & "\rptGiro.rdlc"

        rpvGiro.LocalReport.DataSources.Add(New ReportDataSource("DataSetGrafico_Choose", dSetGrafico.Tables(0)))

        ' The report's only parameter, parItem, shows whatever item text the label holds at this
        ' moment.
        paramsGrafico(0) = New ReportParameter("parItem", lblItem.Text)

        rpvGiro.LocalReport.SetParameters(paramsGrafico)

        rpvGiro.LocalReport.DataSources.Add(New ReportDataSource("DataSetGrid_Choose", dSetSub_Giro.Tables(0)))

        rpvGiro.RefreshReport()
    End Sub

    Private Sub dgvGiro_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim PosDtl As Integer


    End Sub

    ''' <summary>
    ''' Fills dSetGrafico for one item by overwriting rows in place. It needs the table to hold at
    ''' least one row already; starting from exactly one row, it ends with 13: a month-0 row for
    ''' previous stock, then months 1 to 12.
    ''' </summary>
    Public Sub Preencher_dSetGrafico_com_dgvGiro_ok(ByVal IdItemX As Integer)
        Dim PosEstoqueAnterior As Integer = -1
        Dim PosDGVGiro As Integer = 0
        Dim PosGiroMedio As Integer = 0

        ' If the item is not found, PosDGVGiro and PosGiroMedio stay 0, so the first item's
        ' figures are charted. PosEstoqueAnterior starts at -1 so a missing previous stock can be
        ' told apart.
        For rowIndex As Integer = 0 To (dSetGiro_Saida.Tables(0).Rows.Count - 1)
            If IdItemX = Convert.ToInt32(dSetGiro_Saida.Tables(0).Rows(rowIndex).Item(0)) Then
                PosDGVGiro = rowIndex
                Exit For
            End If
        Next

        For rowIndex As Integer = 0 To (dSetGiro_EstoqueMedio.Tables(0).Rows.Count - 1)
            If IdItemX = Convert.ToInt32(dSetGiro_EstoqueMedio.Tables(0).Rows(rowIndex).Item(0)) Then
                PosGiroMedio = rowIndex
                Exit For
            End If
        Next

        For rowIndex As Integer = 0 To (dSetEstoqueAnteriorG.Tables(0).Rows.Count - 1)
            ' In the previous-stock table the item id sits in column 1, not column 0, and the
            ' stock value is read from column 3.
            If IdItemX = Convert.ToInt32(dSetEstoqueAnteriorG.Tables(0).Rows(rowIndex).Item(1)) Then
                PosEstoqueAnterior = rowIndex
                Exit For
            End If
        Next

        dSetGrafico.Tables(0).Rows(0).Item(0) = (DBNull.Value)
        dSetGrafico.Tables(0).Rows(0).Item(1) = 0

        Dim ix As Integer = 0

        If PosEstoqueAnterior < 0 Then
        Else
            ' TryParse leaves ix at 0 when the cell is null or not an integer, so the month-0 bar
            ' shows zero stock.
            Integer.TryParse(dSetEstoqueAnteriorG.Tables(0).Rows(PosEstoqueAnterior).Item(3).ToString, ix)
        End If


        dSetGrafico.Tables(0).Rows(0).Item(2) = ix ' EstoqueAnterior


        Dim row1 As DataRow = dSetGrafico.Tables(0).NewRow
        dSetGrafico.Tables(0).Rows.Add(row1)

        ' Month i reads column i + 3 (M1 onward) of the exits row and column i of the average stock row. The last month adds no spare row.
        For i As Integer = 1 To 12
            dSetGrafico.Tables(0).Rows(i).Item(0) = i
            dSetGrafico.Tables(0).Rows(i).Item(1) = dSetGiro_Saida.Tables(0).Rows(PosDGVGiro).Item(i + 3)
            dSetGrafico.Tables(0).Rows(i).Item(2) = dSetGiro_EstoqueMedio.Tables(0).Rows(PosGiroMedio).Item(i)

            If i <> 12 Then
                Dim row2 As DataRow = dSetGrafico.Tables(0).NewRow
                dSetGrafico.Tables(0).Rows.Add(row2)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Lays out the seven dSetGiroFull columns by position: IdItem (hidden), CodItem, NomeItem,
    ''' Giro, EstoqueA, Entrada and Saida. The widths are fractions of the grid width that add up to
    ''' 0.95. For a 1000-pixel grid that gives 220, 330 and 100 for each of the last four columns.
    ''' </summary>
    Public Sub ConfigurarGridGiro()
        ' An unbound or empty grid has no columns to index, so layout is skipped until rows exist.
        If dgvGiroFull.Rows.Count > 0 Then


            With dgvGiroFull
                .RowHeadersVisible = False
            End With

            dgvGiroFull.Columns(0).Visible = False
            With dgvGiroFull.Columns(1)
                .HeaderText = "CÓDIGO DO ITEM"
                .Width = 0.22 * dgvGiroFull.Width

                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            End With

            With dgvGiroFull.Columns(2)
                .HeaderText = "DESCRIÇÃO DO ITEM "
                .Width = 0.33 * dgvGiroFull.Width

                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            End With

            With dgvGiroFull.Columns(3)
                .HeaderText = "GIRO DO ESTOQUE(%)"
                .Width = 0.1 * dgvGiroFull.Width
                ' Turnover shows one decimal, so 12.345 is displayed as 12.3.
                .DefaultCellStyle.Format = "##0.0"
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                .DefaultCellStyle.BackColor = Color.Pink
                .ToolTipText = "Giro do Estoque do Item no Período selecionado."
            End With

            With dgvGiroFull.Columns(4)
                .HeaderText = "ESTOQUE ANTERIOR"
                .Width = 0.1 * dgvGiroFull.Width
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                .ToolTipText = "Estoque Anterior ao Período selecionado."
            End With

            With dgvGiroFull.Columns(5)
                .HeaderText = "ENTRADAS"
                .Width = 0.1 * dgvGiroFull.Width
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                .ToolTipText = "Total de ENTRADAS no PERÍODO"
            End With

            With dgvGiroFull.Columns(6)
                .HeaderText = "SAÍDAS "
                .Width = 0.1 * dgvGiroFull.Width
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                .ToolTipText = "Total de SAÍDAS  no PERÍODO."
            End With
        End If
    End Sub

    Private Sub mdiGiro_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Re-running the layout keeps the column widths proportional to the new window size.
        ' Resizes before the grid is filled do nothing because of the row-count guard.
        Call ConfigurarGridGiro()
    End Sub

    ''' <summary>
    ''' Appends 13 rows to dSetGrafico for one item and never clears it, so the caller must empty
    ''' the table first or items stack up. The first row is month 0 with a zero exit and the
    ''' previous stock, or 0 if the item has none. Rows 1 to 12 take month i from exit column i + 3
    ''' and average-stock column i. Items that are not found fall back to row 0, as in the in-place
    ''' version.
    ''' </summary>
    Public Sub Preencher_dSetGrafico_com_dgvGiro(ByVal IdItemX As Integer)
        Dim PosDtl As Integer = 0
        Dim PosDgv As Integer = 0

        For rowIndex1 As Integer = 0 To (dSetGiro_Saida.Tables(0).Rows.Count - 1)
            If IdItemX = Convert.ToInt32(dSetGiro_Saida.Tables(0).Rows(rowIndex1).Item(0)) Then
                PosDtl = rowIndex1
                Exit For
            End If
        Next

        For rowIndex2 As Integer = 0 To (dSetGiro_EstoqueMedio.Tables(0).Rows.Count - 1)
            If IdItemX = Convert.ToInt32(dSetGiro_EstoqueMedio.Tables(0).Rows(rowIndex2).Item(0)) Then
                PosDgv = rowIndex2
                Exit For
            End If
        Next

        Dim PosEstoqueAnterior As Integer = -1
        For rowIndex3 As Integer = 0 To (dSetEstoqueAnteriorG.Tables(0).Rows.Count - 1)
            If IdItemX = Convert.ToInt32(dSetEstoqueAnteriorG.Tables(0).Rows(rowIndex3).Item(1)) Then
                PosEstoqueAnterior = rowIndex3
                Exit For
            End If
        Next

        Dim rowG As DataRow = dSetGrafico.Tables(0).NewRow

        rowG.Item(0) = 0
        rowG.Item(1) = 0

        If PosEstoqueAnterior < 0 Then
            rowG.Item(2) = 0
        Else
            rowG.Item(2) = Convert.ToInt32(dSetEstoqueAnteriorG.Tables(0).Rows(PosEstoqueAnterior).Item(3))
        End If
        dSetGrafico.Tables(0).Rows.Add(rowG)

        For i As Integer = 1 To 12
            Dim row As DataRow = dSetGrafico.Tables(0).NewRow

            row.Item(0) = i
            row.Item(1) = dSetGiro_Saida.Tables(0).Rows(PosDtl).Item(i + 3)
            row.Item(2) = dSetGiro_EstoqueMedio.Tables(0).Rows(PosDgv).Item(i)
            dSetGrafico.Tables(0).Rows.Add(row)
        Next
    End Sub

    ''' <summary>
    ''' Recreates dSetGiroFull with a single typed table. Preencher_dSetGiroFull and
    ''' ConfigurarGridGiro address its seven columns by index, so the column order here must not
    ''' change.
    ''' </summary>
    Public Sub Iniciar_dSetGiroFull()
        '========================================
        'CRIA A TABELA NO DATASET
        '========================================
        If dSetGiroFull.Tables.Count > 0 Then
            dSetGiroFull.Tables.Clear()
        End If

        Dim dtGiroFull As New DataTable
        Dim colCodItem, colNomeItem As DataColumn
        Dim colEstoqueA, colEntrada, colSaida, colIdItem As DataColumn
        Dim colGiro As DataColumn

        colIdItem = dtGiroFull.Columns.Add("IdItem", Type.GetType("System.Int32"))
        colCodItem = dtGiroFull.Columns.Add("CodItem", Type.GetType("System.String"))
        colNomeItem = dtGiroFull.Columns.Add("NomeItem", Type.GetType("System.String"))
        colGiro = dtGiroFull.Columns.Add("Giro", Type.GetType("System.Single"))
        colEstoqueA = dtGiroFull.Columns.Add("EstoqueA", Type.GetType("System.Int32"))
        colEntrada = dtGiroFull.Columns.Add("Entrada", Type.GetType("System.Int32"))
        colSaida = dtGiroFull.Columns.Add("Saida", Type.GetType("System.Int32"))

        dSetGiroFull.Tables.Add(dtGiroFull)
    End Sub
    ''' <summary>
    ''' arrNomeMes is indexed from zero, so March (month 3) reads arrNomeMes(2), and only its first
    ''' three letters are shown. The label reads as the start month/year, "  a  ", then the end
    ''' month/year.
    ''' </summary>
    Public Sub Update_Periodo()
        Dim posMesI As Integer = dteInicialPeriodo_Giro.Month
        Dim nomeMesI As String = arrNomeMes(posMesI - 1)
        nomeMesI = nomeMesI.Substring(0, 3)
        Dim anoI As Integer = dteInicialPeriodo_Giro.Year

        lblPeriodo.Text = nomeMesI & "/" & anoI.ToString

        Dim posMesF As Integer = dteFinalPeriodo_Giro.Month
        Dim nomeMesF As String = arrNomeMes(posMesF - 1)
        nomeMesF = nomeMesF.Substring(0, 3)
        Dim anoF As Integer = dteFinalPeriodo_Giro.Year

        lblPeriodo.Text = nomeMesI & "/" & anoI.ToString & "  a  " & nomeMesF & "/" & anoF.ToString
    End Sub

    ''' <summary>
    ''' For each turnover row, looks up the item by id in dSetItem. It appends one dSetGiroFull row
    ''' with the code and name from that item, and the turnover, previous stock, entries and exits
    ''' from the turnover row.
    ''' </summary>
    Public Sub Preencher_dSetGiroFull()
        Dim objFiltroSelect() As DataRow
        Dim Filtro As String
        Dim strVlItem As Integer
        Dim qtddLinhasDtGiro As Integer
        Dim rowGiro As DataRow

        'percorre todos os itens de dSetGiroIdItemGiro para buscar os dados e incluir na dtGiroFull - Cabec. e Detalhe

        For rowIndex As Integer = 0 To (dSetGiro_IdItem_Giro.Tables(0).Rows.Count - 1)
            strVlItem = Convert.ToInt32(dSetGiro_IdItem_Giro.Tables(0).Rows(rowIndex).Item(0))
            'Atribui valor à variável para filtrar a tabela 
            'de busca(dtSetItem)

            Filtro = "IdItem = " & strVlItem

            objFiltroSelect = dSetItem.Tables(0).Select(Filtro, "")

            ' Turnover rows whose item id is missing from dSetItem are dropped. If an id matches
            ' several items, only the first match is used.
            If objFiltroSelect.Count > 0 Then

                rowGiro = dSetGiroFull.Tables(0).NewRow()
                ' The row is added before its cells are set, so it is addressed afterwards as the
                ' last row, at Count - 1.
                dSetGiroFull.Tables(0).Rows.Add(rowGiro)
                qtddLinhasDtGiro = dSetGiroFull.Tables(0).Rows.Count

                dSetGiroFull.Tables(0).Rows(qtddLinhasDtGiro - 1).Item(0) = strVlItem
                dSetGiroFull.Tables(0).Rows(qtddLinhasDtGiro - 1).Item(1) = objFiltroSelect(0)(1).ToString
                dSetGiroFull.Tables(0).Rows(qtddLinhasDtGiro - 1).Item(2) = objFiltroSelect(0)(2).ToString
                ' The source columns are out of order: column 4 holds turnover, and columns 1 to 3
                ' hold previous stock, entries and exits.
                dSetGiroFull.Tables(0).Rows(qtddLinhasDtGiro - 1).Item(3) = dSetGiro_IdItem_Giro.Tables(0).Rows(rowIndex).Item(4)
                dSetGiroFull.Tables(0).Rows(qtddLinhasDtGiro - 1).Item(4) = dSetGiro_IdItem_Giro.Tables(0).Rows(rowIndex).Item(1)
                dSetGiroFull.Tables(0).Rows(qtddLinhasDtGiro - 1).Item(5) = dSetGiro_IdItem_Giro.Tables(0).Rows(rowIndex).Item(2)
                dSetGiroFull.Tables(0).Rows(qtddLinhasDtGiro - 1).Item(6) = dSetGiro_IdItem_Giro.Tables(0).Rows(rowIndex).Item(3)

            End If
        Next


    End Sub
End Class

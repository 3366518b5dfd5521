' Shows a period summary of outgoing items: a label for the period and its total, a grid, and a
' monthly chart rendered by a local RDLC report. All data is shared through ModuloECU: the period
' table dSetSaidaPeriodo feeds both the total label and the chart table dSetSaida_Grafico, which
' the report then binds. Load runs the steps in a fixed order, because the report reads
' lblTotal.Text and the chart table, and both must already be filled. Resizing the form re-runs
' the grid layout so column widths follow the form width.
Option Compare Text

Partial Public Class mdiSaida

    Private dSetGrafico_ResumoSaida As New DataSet
    Private dSetSub_ResumoSaida As New DataSet

    ''' <summary>
    ''' Shows the wait cursor only for the duration of the synchronous load steps.
    ''' </summary>
    Private Sub mdiSaida_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor

        ' Must run before PreencherReport, which copies lblTotal.Text into a report parameter;
        ' Preencher_dSetSaida_Grafico must also run first, because the report binds its table.
        Update_Periodo_Total()
        ConfigurarGridSaida()
        Preencher_dSetSaida_Grafico()
        PreencherReport()

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mdiSaida_Load_OLD(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Cursor.Current = Cursors.WaitCursor

        ModuloECU.dSetSub_Saida = ModuloECU.dSetGrid_Saida.Clone
        Dim dView As New DataView
        dView = ModuloECU.dSetGrid_Saida.Tables(0).DefaultView
        Dim dTab As New DataTable("dtSub")
        dView.Sort = "ValorSaida DESC"
        dTab = dView.ToTable(False, "IdItem", "CodItem", "NomeItem", "Saida", _
                            "ValorSaida", "LucroBruto")
        ModuloECU.dSetSub_Saida.Tables.Add()
        ModuloECU.dSetSub_Saida.Tables(0).Merge(dTab)
        dgvSaida.DataSource = ModuloECU.dSetSub_Saida.Tables(0)
        ConfigurarGridSaida()
        Cursor.Current = Cursors.Default
    End Sub


    ''' <summary>
    ''' Splits the grid width evenly across all columns and widens the first three by 50 pixels
    ''' each. It returns at once when the grid has no rows, so an empty grid keeps its current
    ''' layout.
    ''' </summary>
    Sub ConfigurarGridSaida()
        If dgvSaida.Rows.Count <= 0 Then
            Exit Sub
        End If

        Dim intNumColuns As Integer
        intNumColuns = dgvSaida.Columns.Count

        Dim intTamCol As Integer
        ' For example, a 600-pixel grid with 6 columns gives 100 per column, so columns 0 to 2 get
        ' 150 and the rest get 100. The total can exceed the grid width, which leaves the grid
        ' scrolling horizontally.
        intTamCol = Convert.ToInt32(dgvSaida.Width / intNumColuns)

        For i As Integer = 0 To intNumColuns - 1
            If i <= 2 Then
                dgvSaida.Columns(i).Width = intTamCol + 50
            Else
                dgvSaida.Columns(i).Width = intTamCol
            End If
        Next

        With dgvSaida
            .RowHeadersVisible = False
            ' Column 0 is still counted in the width split above even though it is hidden here.
            .Columns(0).Visible = False
        End With

        With dgvSaida.Columns(3)

            .HeaderText = "Total do Item"
            ' Formats column 3 as a number with two decimals and aligns it right; the separators
            ' shown follow the current culture.
            .DefaultCellStyle.Format = "###,###,##0.00"

            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        End With

    End Sub

    Sub ConfigurarGridSaida_OLD()

        If dgvSaida.Rows.Count <= 0 Then
            Exit Sub
        End If
        Dim clrCor As New Color

        dgvSaida.AlternatingRowsDefaultCellStyle.BackColor = clrCor.WhiteSmoke
        With dgvSaida
            .RowHeadersVisible = False
        End With

        With dgvSaida.Columns(0)
            .Visible = False
            .HeaderText = "IDENTIFICADOR"
            .Width = Convert.ToInt32(0.1 * dgvSaida.Width)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With

        With dgvSaida.Columns(1)

            .HeaderText = "CÓDIGO"
            .Width = Convert.ToInt32(0.2 * dgvSaida.Width)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With
        With dgvSaida.Columns(2)

            .HeaderText = "DESCRIÇÃO DO ITEM "
            .Width = Convert.ToInt32(0.35 * dgvSaida.Width)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

        End With

        With dgvSaida.Columns(3)

            .HeaderText = "SAÍDAS NO PERÍODO "
            .Width = Convert.ToInt32(0.12 * dgvSaida.Width)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            .ToolTipText = "Total de SAÍDAS  no PERÍODO"
        End With

        With dgvSaida.Columns(4)

            .HeaderText = "VALOR TOTAL"
            .Width = Convert.ToInt32(0.15 * dgvSaida.Width)
            .DefaultCellStyle.Format = "#,##0.00"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
            .ToolTipText = "Total das saídas no Período"
        End With

        With dgvSaida.Columns(5)

            .HeaderText = "LUCRO "
            .Width = Convert.ToInt32(0.12 * dgvSaida.Width)
            .DefaultCellStyle.Format = "#,##0.00"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
            .ToolTipText = "Lucro sobre as saídas no período."
        End With

    End Sub

    ''' <summary>
    ''' Keeps the column widths proportional to the new form width; an empty grid is skipped by the
    ''' row check.
    ''' </summary>
    Private Sub mdiSaida_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ConfigurarGridSaida()
    End Sub

    Private Sub dgvSaida_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvSaida.SelectionChanged
    End Sub

    ''' <summary>
    ''' Appends twelve rows (month number 1 to 12, value) to dSetGrafico_Saida for the item whose id
    ''' is in column 0 of dSetSaida_Mensal. Existing rows are not cleared first, so repeated calls
    ''' add more rows.
    ''' </summary>
    Sub Preencher_dSetGrafico_com_dgvSaida_Selection(ByVal IdItemX As Integer)
        Dim intLinha As Integer = 0
        For i As Integer = 0 To ModuloECU.dSetSaida_Mensal.Tables(0).Rows.Count - 1
            ' If no row matches IdItemX, intLinha stays 0 and the months of the first row are
            ' used.
            If IdItemX = Convert.ToInt32(ModuloECU.dSetSaida_Mensal.Tables(0).Rows(i).Item(0)) Then
                intLinha = i
                Exit For
            End If
        Next

        Dim dtRow As DataRow
        ' Reads columns 1 to 12 of the matched row, so the monthly table needs at least 13
        ' columns.
        For f As Integer = 1 To 12
            dtRow = ModuloECU.dSetGrafico_Saida.Tables(0).NewRow
            dtRow.Item(0) = f
            dtRow.Item(1) = ModuloECU.dSetSaida_Mensal.Tables(0).Rows(intLinha).Item(f)
            ModuloECU.dSetGrafico_Saida.Tables(0).Rows.Add(dtRow)
        Next
    End Sub

    ' ************* Função para preencher o REPORT
    Sub PreencherReport()
        ' Reset drops the data sources and parameters left from an earlier call, so the Add below
        ' does not pile up duplicates.
        rpvSaida.Reset()
        rpvSaida.ProcessingMode = Microsoft.Reporting.WinForms.ProcessingMode.Local
        rpvSaida.LocalReport.ReportPath = ModuloECU.rptPath & "\rptSaida.rdlc"
        ' The name "DataSetGrafico_Choose" has to match the dataset name declared inside
        ' rptSaida.rdlc, or the report cannot bind the chart rows.
        rpvSaida.LocalReport.DataSources.Add(New Microsoft.Reporting.WinForms.ReportDataSource("DataSetGrafico_Choose", ModuloECU.dSetSaida_Grafico.Tables(0)))
        Dim reportParameters(1) As Microsoft.Reporting.WinForms.ReportParameter
        ' Passes the already formatted label text rather than a number, so the report shows
        ' exactly what the form shows.
        reportParameters(0) = New Microsoft.Reporting.WinForms.ReportParameter("parTotalSaida", lblTotal.Text)
        reportParameters(1) = New Microsoft.Reporting.WinForms.ReportParameter("parNomeE", ModuloECU.strNomeEmpresa)
        rpvSaida.LocalReport.SetParameters(reportParameters)
        rpvSaida.RefreshReport()
    End Sub

    Private Sub rdItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Exit Sub
    End Sub

    ''' <summary>
    ''' Rebuilds dSetSaida_Grafico as one table of (Mes, ValorSaida) rows, one row per monthly
    ''' column of dSetSaidaPeriodo. Each value is the sum of that column over all rows.
    ''' </summary>
    Sub Preencher_dSetSaida_Grafico()
        ' Cria uma estrutura somente pra 2 colunas Ex: 
        Dim arrColLabels() As String
        Dim arrColValores() As Double

        ' Clearing first lets the method run again without adding a second table; the report only
        ' reads Tables(0).
        If ModuloECU.dSetSaida_Grafico.Tables.Count > 0 Then
            ModuloECU.dSetSaida_Grafico.Tables.Clear()
        End If

        Dim dTab As DataTable
        dTab = New DataTable("Grafico")
        Dim dCol1 As DataColumn = dTab.Columns.Add("Mes", System.Type.GetType("System.String"))
        Dim dCol2 As DataColumn = dTab.Columns.Add("ValorSaida", System.Type.GetType("System.Double"))
        ModuloECU.dSetSaida_Grafico.Tables.Add(dTab)

        ' Columns 0 to 3 are fixed fields and the month columns start at index 4. With no month
        ' column the method returns, leaving an empty chart table for the report.
        If ModuloECU.dSetSaidaPeriodo.Tables(0).Columns.Count < 5 Then
            Exit Sub
        End If

        ' Ao invés de preencher só como DATAS e ficar 12 ESPAÇOS SOMENTE COM 12 meses...
        ' Tem que contar QUANTOS só tris ESPAÇOS preencher SOMENTE com o QUE TEM...
        Dim decTotGeral As Double = 0.0
        Dim objaux As Object
        objaux = ModuloECU.dSetSaidaPeriodo.Tables(0).Compute("sum(TotalSaida)", "")
        Double.TryParse(objaux.ToString, decTotGeral)


        Dim numCol As Integer = ModuloECU.dSetSaidaPeriodo.Tables(0).Columns.Count
        ' For example, 7 columns give colTot = 3, so there are three month slots, filled from
        ' columns 4, 5 and 6.
        Dim colTot As Integer = numCol - 4

        ReDim arrColValores(colTot - 1)
        ReDim arrColLabels(colTot - 1)

        For x As Integer = 0 To arrColValores.Length - 1
            arrColValores(x) = 0
        Next


        ' Each month total is summed over all rows. The labels are rewritten on every row with the
        ' same names, and read again from the columns below, so a period without rows still gets them.
        For lin As Integer = 0 To ModuloECU.dSetSaidaPeriodo.Tables(0).Rows.Count - 1
            For col As Integer = 4 To ModuloECU.dSetSaidaPeriodo.Tables(0).Columns.Count - 1
                arrColLabels(col - 4) = ModuloECU.dSetSaidaPeriodo.Tables(0).Columns(col).ColumnName.ToString()
                Dim decAux As Double = 0

                ' Empty or DBNull cells turn into an empty string, TryParse fails and decAux
                ' becomes 0, so such cells add nothing to the sum.
                Double.TryParse(ModuloECU.dSetSaidaPeriodo.Tables(0).Rows(lin).Item(col).ToString(), decAux)

                arrColValores(col - 4) += decAux
            Next
        Next

        ' Turns each month column name into a label. The name needs at least 6 characters, and
        ' characters 4 to 5 must be a number from 1 to 12. For example, "xx2403" gives ss "24" and
        ' month 3, so the label becomes the first three letters of arrNomeMes(2) followed by "24".
        For c2 As Integer = 0 To arrColLabels.Count - 1
            Dim Ddd As String = ModuloECU.dSetSaidaPeriodo.Tables(0).Columns(c2 + 4).ColumnName
            Dim ss As String = Ddd.Substring(2, 2)
            Dim ss2 As String = Ddd.Substring(4, 2)
            Dim intit As Integer = Convert.ToInt32(ss2)
            ss2 = ModuloECU.arrNomeMes(intit - 1)
            ss2 = ss2.Substring(0, 3)
            arrColLabels(c2) = ss2 + ss
        Next


        ' Ai começo o preechimento ...

        Dim dtRow As DataRow
        Dim intLinha As Integer
        ' Rows are added in column order, so the chart keeps the column sequence of the period
        ' table. Each row is written through Count - 1, which is the row just added.
        For w As Integer = 0 To arrColValores.Length - 1
            dtRow = ModuloECU.dSetSaida_Grafico.Tables(0).NewRow
            ModuloECU.dSetSaida_Grafico.Tables(0).Rows.Add(dtRow)
            intLinha = ModuloECU.dSetSaida_Grafico.Tables(0).Rows.Count
            ModuloECU.dSetSaida_Grafico.Tables(0).Rows(intLinha - 1).Item(0) = arrColLabels(w).ToString()
            ModuloECU.dSetSaida_Grafico.Tables(0).Rows(intLinha - 1).Item(1) = Convert.ToDouble(arrColValores(w))
        Next

    End Sub



    ''' <summary>
    ''' Builds "Mmm/yyyy  a  Mmm/yyyy" from the shared start and end dates, then shows the sum of
    ''' TotalSaida over the whole period table.
    ''' </summary>
    Sub Update_Periodo_Total()
        Dim mesInicial As Integer = ModuloECU.dteInicialPeriodo_Saida.Month
        Dim strNomeMesIn As String
        strNomeMesIn = ModuloECU.arrNomeMes(mesInicial - 1)
        ' The month index is Month - 1 (0 to 11). Every arrNomeMes entry needs at least three
        ' characters, or Substring throws.
        strNomeMesIn = strNomeMesIn.Substring(0, 3)
        Dim intAnoInicial As Integer = ModuloECU.dteInicialPeriodo_Saida.Year
        lblPeriodo.Text = strNomeMesIn & "/" & intAnoInicial.ToString

        Dim mesFinal As Integer = ModuloECU.dteFinalPeriodo_Saida.Month
        Dim strNomeMesFin As String
        strNomeMesFin = ModuloECU.arrNomeMes(mesFinal - 1)
        strNomeMesFin = strNomeMesFin.Substring(0, 3)
        Dim intAnoFinal As Integer = ModuloECU.dteFinalPeriodo_Saida.Year

        lblPeriodo.Text = strNomeMesIn & "/" & intAnoInicial.ToString & "  a  " & _
                            strNomeMesFin & "/" & intAnoFinal.ToString

        ' Preenchendo o Label do Total da Tela na gaveta... 
        lblTotal.Text = "0,00"
        ' On an empty table Compute returns DBNull, and Convert.ToDecimal then throws. The
        ' exception is caught and ignored, so the label keeps "0,00", as it also does when the
        ' table or the column is missing.
        Try
            Dim objTotSai As Object
            objTotSai = ModuloECU.dSetSaidaPeriodo.Tables(0).Compute("Sum(TotalSaida)", "")
            Dim decTotSaida As Decimal = Convert.ToDecimal(objTotSai)
            lblTotal.Text = Format(decTotSaida, "###,###,##0.00")
        Catch ex As Exception
        End Try
    End Sub



End Class

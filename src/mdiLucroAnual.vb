' Builds a profit view from data held outside the form: a period label and total, a month-by-month
' chart table derived from the columns of dSetLucroPeriodo, and a local RDLC report fed with both
' tables and two parameters. On load, the period label and total are set, the grid is laid out,
' the chart table is rebuilt, and the report is bound last, because PreencherReport reads
' dSetLucroBruto_Grafico.Tables(0). Other routines fill grid and chart data from a Firebird query
' over dSetLucroBruto or from dSetLucro.
Option Compare Text
Imports System.Data.OleDb
Imports Microsoft.Reporting.WinForms
Imports FirebirdSql.Data.FirebirdClient

Public Class mdiLucroAnual

    ''' <summary>
    ''' Read by DesenharGrafico, which renumbers column 0 of its first table and reads column 3 as
    ''' the value.
    ''' </summary>
    Public dSetLucro As DataSet = New DataSet
    Private countSet As Integer
    ''' <summary>
    ''' Each DesenharGrafico call adds one more table here.
    ''' </summary>
    Private dSetGrafico As DataSet = New DataSet

    ''' <summary>
    ''' Cancelling the close keeps this instance alive. Load fires only before the first show, so
    ''' showing it again keeps the earlier data unless these routines are called again.
    ''' </summary>
    Private Sub mdiLucroAnual_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Hide()
        e.Cancel = True
    End Sub
    ''' <summary>
    ''' Order matters: the chart table must exist before PreencherReport binds it.
    ''' </summary>
    Private Sub mdiLucro_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor
        Update_Periodo_Total()
        ConfigurarGridLucro()
        Preencher_dSetLucroBruto_Grafico()
        PreencherReport()
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub mdiLucro_Load_OLD(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Cursor.Current = Cursors.WaitCursor

        ' Takes characters 10 to 13 of strLucroBrutoVersao, so that string needs at least 14
        ' characters.
        lblPeriodo.Text = strLucroBrutoVersao.Substring(10, 4)
        Preencher_dSetLucroBruto()

        ' Stops with a message when the query gave no table or no rows, leaving the chart, grid
        ' and report untouched.
        If dSetLucroBruto.Tables.Count > 0 Then
            If dSetLucroBruto.Tables(0).Rows.Count > 0 Then
            Else
                MsgBox("Sem lucro a exibir.", MsgBoxStyle.Information, "Sem movimento...")
                Exit Sub
            End If 'rows
        Else
            MsgBox("Sem lucro a exibir.", MsgBoxStyle.Information, "Sem movimento...")
            Exit Sub
        End If 'tables
        Preencher_dSetLucroBruto_Grafico()
        Preencher_dSetLucroBruto_Grid()

        PreencherReport()

        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Keeps the report viewer as wide as the form and recomputes grid column widths for the new
    ''' size.
    ''' </summary>
    Private Sub mdiLucro_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        rpViewLucro.Width = Me.ClientSize.Width
        ConfigurarGridLucro()
    End Sub
    Public Sub PreencherGridLucro()

    End Sub
    Private Sub DesenharGrafico()
        countSet = dSetLucro.Tables(0).Rows.Count
        Dim dCol1, dCol2 As DataColumn
        Dim dRowItem As DataRow
        Dim dTab3 As DataTable

        Dim vlr As Single = 0
        dTab3 = New DataTable

        'GRAFICO
        dCol1 = New DataColumn
        dCol1.ColumnName = "dColNum"
        dTab3.Columns.Add("dColNum", Type.GetType("System.Int32"))

        dCol2 = New DataColumn
        dCol2.ColumnName = "dColLucro"
        dTab3.Columns.Add("dColLucro", Type.GetType("System.Single"))

        ' Writes the sequence 1..n back into column 0 of the source rows, and pairs each number
        ' with column 3. A value that does not parse as Single becomes 0.
        For i = 0 To countSet - 1
            dSetLucro.Tables(0).Rows(i)(0) = i + 1

            dRowItem = dTab3.NewRow()
            vlr = 0
            dRowItem(0) = i + 1
            Single.TryParse(dSetLucro.Tables(0).Rows(i)(3).ToString, vlr)
            dRowItem(1) = vlr

            dTab3.Rows.Add(dRowItem)

        Next
        dSetGrafico.Tables.Add(dTab3)
        PreencherReport()

    End Sub
    Public Sub PreencherReport()

        ' Reset drops the previous data sources and parameters, so the Add calls below do not pile
        ' up on repeated calls.
        rpViewLucro.Reset()
        rpViewLucro.ProcessingMode = ProcessingMode.Local
        rpViewLucro.LocalReport.ReportPath = rptPath & "\rptLucro.rdlc"

        ' These names must match the dataset names declared in rptLucro.rdlc.
        rpViewLucro.LocalReport.DataSources.Add(New ReportDataSource("DataSetLucroGrafico_Choose", _
             dSetLucroBruto_Grafico.Tables(0)))
        rpViewLucro.LocalReport.DataSources.Add(New ReportDataSource("dSetLucroPeriodo", _
             dSetLucroPeriodo.Tables(0)))

        Dim strTotLucro As String = String.Empty
        Try
            ' On an empty table Sum gives DBNull, and Convert.ToDecimal then throws. The catch
            ' leaves the parameter as an empty string.
            Dim objTotLucro As Object = dSetLucroPeriodo.Tables(0).Compute("Sum(TotalItem)", "")
            Dim decTotLucro As Decimal = Convert.ToDecimal(objTotLucro)
            strTotLucro = Format((decTotLucro), "###,###,##0.00")
        Catch ex As Exception

        End Try

        ' An upper bound of 1 gives two slots, one per parameter.
        Dim rpParametros(1) As ReportParameter
        rpParametros(0) = New ReportParameter("parTotalLucro", strTotLucro)
        rpParametros(1) = New ReportParameter("parNomeE", strNomeEmpresa)

        rpViewLucro.LocalReport.SetParameters(rpParametros)

        rpViewLucro.RefreshReport()

    End Sub
    Public Sub Preencher_dSetLucroBruto_Grafico_OK()
        If dSetLucroBruto.Tables.Count <= 0 Then
            Exit Sub
        End If
        If dSetLucroBruto.Tables(0).Rows.Count <= 0 Then
            Exit Sub
        End If
        If dSetLucroBruto_Grafico.Tables.Count > 0 Then
            dSetLucroBruto_Grafico.Tables.Clear()
        End If

        Dim dtbl As DataTable = New DataTable("Grafico")
        Dim dCol1 As DataColumn = dtbl.Columns.Add("Mes", Type.GetType("System.Int32"))
        Dim dCol2 As DataColumn = dtbl.Columns.Add("TotalMensal", Type.GetType("System.Double"))
        ' This blank row stays first, so the table ends with 13 rows: one empty row, then months 1
        ' to 12.
        Dim drowItem As DataRow = dtbl.NewRow()
        dtbl.Rows.Add(drowItem)

        dSetLucroBruto_Grafico.Tables.Add(dtbl)

        For i As Integer = 1 To 12
            Dim fld As String = "M" & i
            fld = "sum(" & fld & ")"
            Dim cntVltAux As Double = 0

            ' Sum over M1..M12 is DBNull when every value in that column is null, and the month is
            ' then charted as 0.
            Dim objTotal As Object = dSetLucroBruto.Tables(0).Compute(fld, "")
            If objTotal Is DBNull.Value Then
            Else
                cntVltAux = Convert.ToDouble(objTotal)
            End If

            drowItem = dSetLucroBruto_Grafico.Tables(0).NewRow()
            drowItem(0) = i
            drowItem(1) = cntVltAux
            dSetLucroBruto_Grafico.Tables(0).Rows.Add(drowItem)
        Next
    End Sub
    Private Sub Preencher_dSetLucroBruto_Grid()
        ' Clearing first avoids appending to the earlier result when Fill runs again.
        If dSetLucroBruto_Grid.Tables.Count > 0 Then
            dSetLucroBruto_Grid.Tables.Clear()
        End If

        Try
            myConexaoF.Open()
            Dim strSQL As String
            strSQL = String.Empty
            strSQL = "SELECT  it.CodItem, it.NomeItem, lb.LucroBruto, lb.M1, lb.M2, lb.M3, " & _
            "lb.M4, lb.M5, lb.M6, lb.M7, lb.M8, lb.M9, lb.M10, lb.M11, lb.M12 " & _
            "FROM Item AS it LEFT JOIN "
            ' strLucroBrutoVersao is spliced in as the joined table name. The LEFT JOIN keeps
            ' items with no matching row, whose LucroBruto and month columns come back null.
            strSQL = strSQL & strLucroBrutoVersao
            strSQL = strSQL & "  AS lb ON it.IdItem = lb.IdItem ORDER BY LucroBruto DESC"

            Dim comm As FbCommand = New FbCommand(strSQL, myConexaoF)
            objAdaptadorF.SelectCommand = comm
            objAdaptadorF.Fill(dSetLucroBruto_Grid, "lucroGrid")

        Catch ex As Exception
            MsgBox("Sem acesso ao banco de dados. O sistema retornou: " & vbNewLine & _
                    ex.Message, MsgBoxStyle.Information, "Erro...")
            ' The Finally block still closes the connection before this exit.
            Exit Sub
        Finally
            myConexaoF.Close()
        End Try

        ' The total is taken from dSetLucroBruto, not from the lucroGrid table just filled.
        Dim objTotLucro As Object = dSetLucroBruto.Tables(0).Compute("sum(LucroBruto)", "")
        If objTotLucro Is DBNull.Value Then
            lblTotalLucro.Text = ""
        Else
            Dim cntLucro As Decimal = Convert.ToDecimal(objTotLucro)
            lblTotalLucro.Text = Format((cntLucro), "#,###,##0.00")
        End If

    End Sub
    Public Sub Preencher_dSetLucroBruto_Grafico()
        If dSetLucroBruto_Grafico.Tables.Count > 0 Then
            dSetLucroBruto_Grafico.Tables.Clear()
        End If

        ' Mes is a text label here, unlike the integer month in the other chart builders.
        Dim dtbl As DataTable = New DataTable("Grafico")
        Dim dCol1 As DataColumn = dtbl.Columns.Add("Mes", Type.GetType("System.String"))
        Dim dCol2 As DataColumn = dtbl.Columns.Add("TotalMensal", Type.GetType("System.Double"))
        dSetLucroBruto_Grafico.Tables.Add(dtbl)

        ' Columns 0 to 3 are not months, so fewer than 5 columns means no month columns. The chart
        ' table is then left empty but present, so the report can still bind it.
        If dSetLucroPeriodo.Tables(0).Columns.Count < 5 Then
            Exit Sub
        End If

        Dim dblTotalPeriodo As Double = 0
        Dim objTotalPeriodo As Object = dSetLucroPeriodo.Tables(0).Compute("sum(TotalItem)", "")
        ' dSetLucroPeriodo.Tables(0) must already exist, or this method throws.
        Double.TryParse(objTotalPeriodo.ToString, dblTotalPeriodo)
        Dim cntMeses As Integer = dSetLucroPeriodo.Tables(0).Columns.Count
        ' With 7 columns, nS is 3, so columns 4, 5 and 6 become three chart points.
        Dim nS As Integer = cntMeses - 4

        Dim dblCols(nS - 1) As Double
        Dim arrMeses(nS - 1) As String
        For i = 0 To dblCols.Length - 1
            dblCols(i) = 0
        Next
        For i = 0 To dSetLucroPeriodo.Tables(0).Rows.Count - 1
            For j = 4 To dSetLucroPeriodo.Tables(0).Columns.Count - 1
                ' Month names are set here for each row and read again from the columns below, so
                ' a period without rows still gets them.
                arrMeses(j - 4) = dSetLucroPeriodo.Tables(0).Columns(j).ColumnName.ToString
                Dim cntRows As Double = 0
                ' Null or non-numeric cells add 0 to the month total.
                Double.TryParse(dSetLucroPeriodo.Tables(0).Rows(i)(j).ToString, cntRows)
                dblCols(j - 4) += cntRows
            Next
        Next
        Dim strMes As String = String.Empty
        Dim intMes As Integer
        Dim iano As String = String.Empty
        For i = 0 To arrMeses.Count - 1
            strMes = dSetLucroPeriodo.Tables(0).Columns(i + 4).ColumnName
            ' Column names must have at least 6 characters. Characters 2-3 are a two-digit year
            ' and 4-5 a month from 01 to 12; for a name with 2403 there, the label is the first
            ' three letters of arrNomeMes(2) followed by 24. Other month values throw.
            iano = strMes.Substring(2, 2)
            Dim imes As String = strMes.Substring(4, 2)
            intMes = Convert.ToInt32(imes)
            imes = arrNomeMes(intMes - 1)
            imes = imes.Substring(0, 3)
            arrMeses(i) = imes & iano

        Next
        For i = 0 To dblCols.Length - 1

            Dim drowItem As DataRow = dSetLucroBruto_Grafico.Tables(0).NewRow()
            ' Each row is added first and then filled through the last index, so point i lands in
            ' row i.
            dSetLucroBruto_Grafico.Tables(0).Rows.Add(drowItem)
            Dim resRecCount As Integer = dSetLucroBruto_Grafico.Tables(0).Rows.Count
            dSetLucroBruto_Grafico.Tables(0).Rows(resRecCount - 1)(0) = arrMeses(i).ToString
            dSetLucroBruto_Grafico.Tables(0).Rows(resRecCount - 1)(1) = Convert.ToDouble(dblCols(i))

        Next
    End Sub
    Public Sub Preencher_dSetLucroBruto_Grafico_OLD()
        If dSetLucroBruto.Tables.Count <= 0 Then
            Exit Sub
        End If
        If dSetLucroBruto.Tables(0).Rows.Count <= 0 Then
            Exit Sub
        End If
        If dSetLucroBruto_Grafico.Tables.Count > 0 Then
            dSetLucroBruto_Grafico.Tables.Clear()
        End If

        Dim dtbl As DataTable = New DataTable("Grafico")
        ' Unlike the _OK variant, no blank leading row is added, so exactly 12 rows result, Mes 1
        ' to 12.
        Dim dCol1 As DataColumn = dtbl.Columns.Add("Mes", Type.GetType("System.Int32"))
        Dim dCol2 As DataColumn = dtbl.Columns.Add("TotalMensal", Type.GetType("System.Double"))
        dSetLucroBruto_Grafico.Tables.Add(dtbl)

        For i As Integer = 1 To 12
            Dim fld As String = "M" & i
            fld = "sum(" & fld & ")"
            Dim cntVltAux As Double = 0

            Dim objTotal As Object = dSetLucroBruto.Tables(0).Compute(fld, "")
            If objTotal Is DBNull.Value Then
            Else
                cntVltAux = Convert.ToDouble(objTotal)
            End If

            Dim drowItem As DataRow = dSetLucroBruto_Grafico.Tables(0).NewRow()
            drowItem(0) = i
            drowItem(1) = cntVltAux
            dSetLucroBruto_Grafico.Tables(0).Rows.Add(drowItem)
        Next

    End Sub
    Public Sub ConfigurarGridLucro()
        ' With no rows there is nothing to size. Dividing by a zero column count would give
        ' Infinity, which Convert.ToInt32 cannot handle.
        If dgv2.Rows.Count <= 0 Then
            Exit Sub
        End If

        Dim total As Integer = dgv2.Columns.Count
        ' The width is split evenly and rounded. For a 1000-pixel grid and 15 columns, each gets
        ' 67, and the first four get 117.
        Dim width As Integer = Convert.ToInt32((dgv2.Width / total))
        Dim currentcol As Integer
        For currentcol = 0 To total - 1

            If currentcol <= 3 Then
                dgv2.Columns(currentcol).Width = width + 50
            Else
                dgv2.Columns(currentcol).Width = width
            End If
        Next

        With dgv2
            .RowHeadersVisible = False
            ' Column 0 is hidden and column 3 is styled as money, so the grid needs at least four
            ' columns.
            .Columns(0).Visible = False
        End With

        With dgv2.Columns(3)
            .HeaderText = "Lucro do Item"
            .DefaultCellStyle.Format = "###,###,##0.00"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        End With
    End Sub
    Public Sub Update_Periodo_Total()

        Dim iMes As Integer = dteInicialPeriodo_Lucro.Month
        Dim strMes As String = arrNomeMes(iMes - 1)
        strMes = strMes.Substring(0, 3)
        Dim iAno As Integer = dteInicialPeriodo_Lucro.Year
        ' The first three letters of the month name are used. The label is rebuilt below with the
        ' end date, for example the start and end months joined by " a ".
        lblPeriodo.Text = strMes & "/" & iAno.ToString

        iMes = dteFinalPeriodo_Lucro.Month
        Dim strMes2 As String = arrNomeMes(iMes - 1)
        strMes2 = strMes2.Substring(0, 3)
        Dim iAno2 As Integer = dteFinalPeriodo_Lucro.Year
        lblPeriodo.Text = strMes & "/" & iAno.ToString & " a " & strMes2 & "/" & iAno2.ToString
        ' This default stays when the sum fails, for example on an empty table or a missing
        ' TotalItem column.
        lblTotalLucro.Text = "0,00"
        Try
            Dim objTotLucro As Object = dSetLucroPeriodo.Tables(0).Compute("Sum(TotalItem)", "")
            Dim decTotLucro As Decimal = Convert.ToDecimal(objTotLucro)
            lblTotalLucro.Text = Format((decTotLucro), "###,###,##0.00")
        Catch ex As Exception

        End Try

    End Sub

End Class

' Builds a per-item profitability report and a six-band summary of it, then shows both in a local
' RDLC report. When the report viewer loads, Preencher_dSetRentabilidade derives each item's
' percentage from the shared item dataset into dSetRentabilidade. AglutinarRentabilidade then
' counts those rows into bands in dSetRentab, and PreencherReport binds both tables with the
' company name as a parameter. The three steps share only the two form-level DataSets, so they
' must run in that order. The _OLD variants fill the same fields from database queries or other
' shared datasets, and Option Compare Text makes string comparisons here case-insensitive.
Option Compare Text
Imports Microsoft.Reporting.WinForms
Imports FirebirdSql.Data.FirebirdClient
Public Class mdiRentabilidade

    ''' <summary>
    ''' Holds the per-item table; every filler clears it first, so Tables(0) is always the latest
    ''' per-item result read by the counting and report steps.
    ''' </summary>
    Dim dSetRentabilidade As New DataSet
    ''' <summary>
    ''' Holds the band summary table that AglutinarRentabilidade adds; PreencherReport binds its
    ''' Tables(0).
    ''' </summary>
    Dim dSetRentab As New DataSet

    ''' <summary>
    ''' Only sets the caption with today's date and asks the viewer to render; the data is prepared
    ''' in the viewer's Load handler below.
    ''' </summary>
    Private Sub frmRentabilidade_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BringToFront()
        Me.Text = "EstoqueCupom * Rentabilidade de cada item em " & Format(Now(), "dd/MM/yyyy")
        rpViewRentabilidade.RefreshReport()
    End Sub

    ''' <summary>
    ''' Order matters: the counting step reads the table the first call leaves in dSetRentabilidade,
    ''' and the binding needs both datasets. If an earlier step adds no table, PreencherReport's
    ''' guard returns without binding.
    ''' </summary>
    Private Sub rptRentabilidade_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles rpViewRentabilidade.Load
        Preencher_dSetRentabilidade()
        AglutinarRentabilidade()
        PreencherReport()
    End Sub

    ''' <summary>
    ''' Fills dSetRentabilidade from a Gerente/Item join; on a query error it shows the message and
    ''' returns before PreencherReport, and Finally still closes the shared connection.
    ''' </summary>
    Private Sub exclOLD_rptRentabilidade_Load(ByVal sender As Object, ByVal e As System.EventArgs)

        If dSetRentabilidade.Tables.Count > 0 Then
            dSetRentabilidade.Tables.Clear()
        End If
        Try
            myConexaoF.Open()
            Dim sqlStr As String = String.Empty
            ' The LEFT JOIN keeps Gerente rows that have no matching Item, leaving NomeItem null
            ' for them.
            sqlStr = "SELECT ger.IdItem, it.NomeItem, ger.Rentabilidade FROM Gerente AS ger " & _
                    " LEFT JOIN Item AS it ON ger.IdItem = it.IdItem"
            Dim cmdSet As New FbCommand(sqlStr, myConexaoF)
            objAdaptadorF.SelectCommand = cmdSet
            objAdaptadorF.Fill(dSetRentabilidade, "rentabilidade")
        Catch ex As Exception
            MsgBox("Banco de dados com problemas." & _
                   "O sistema retornou: -Rentabilidade_Load- " & _
                   Chr(13) & Chr(10) & ex.Message, MsgBoxStyle.Critical, "ERRO...")
            Exit Sub
        Finally
            myConexaoF.Close()
        End Try

        PreencherReport()

    End Sub

    ''' <summary>
    ''' Variant that queries the database directly and counts Rentabilidade into the same six-row
    ''' label/count table used by the current AglutinarRentabilidade.
    ''' </summary>
    Sub AglutinarRentabilidade_OLD()
        Cursor.Current = Cursors.WaitCursor

        If dSetRentabilidade.Tables.Count > 0 Then
            dSetRentabilidade.Tables.Clear()
        End If

        Try
            myConexaoF.Open()
            Dim sqlStr As String = String.Empty
            ' In this column order Item(3) is Rentabilidade, which is the index the loop below
            ' reads.
            sqlStr = "SELECT ger.IdItem, it.CodItem, it.NomeItem, ger.Rentabilidade FROM Gerente AS ger" &
                    " LEFT JOIN Item AS it ON ger.IdItem=it.IdItem ORDER BY Rentabilidade DESC"
            Dim cmdSet As New FbCommand(sqlStr, myConexaoF)
            objAdaptadorF.SelectCommand = cmdSet
            objAdaptadorF.Fill(dSetRentabilidade, "rentabilidade")
        Catch ex As Exception
            MsgBox("Banco de dados com problemas." &
                   "O sistema retornou: -AglutinarRentabilidade- " &
                   Chr(13) & Chr(10) & ex.Message, MsgBoxStyle.Critical, "ERRO...")
            Cursor.Current = Cursors.Default
            Exit Sub
        Finally
            myConexaoF.Close()
        End Try

        Dim vlItensRent(5) As Integer
        Dim pvTotalItens As Integer = 0
        ' Tables(0) is the table just filled, because the tables were cleared before the query.
        pvTotalItens = dSetRentabilidade.Tables(0).Rows.Count

        If pvTotalItens <= 0 Then
            MsgBox("Não há itens a exibir.", MsgBoxStyle.Information, "Sem itens...")
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        For i As Integer = 0 To 5
            vlItensRent(i) = 0
        Next
        Dim j As Integer
        For j = 0 To pvTotalItens - 1
            If dSetRentabilidade.Tables(0).Rows(j).Item(3) IsNot DBNull.Value _
            Or dSetRentabilidade.Tables(0).Rows(j).Item(3) IsNot Nothing Then
                Dim rentabil As Single = Convert.ToSingle(dSetRentabilidade.Tables(0).Rows(j).Item(3))
                Select Case rentabil
                    Case Is < 20
                        vlItensRent(0) += 1
                    Case 20 To 39
                        vlItensRent(1) += 1
                    Case 40 To 59
                        vlItensRent(2) += 1
                    Case 60 To 79
                        vlItensRent(3) += 1
                    Case 80 To 99
                        vlItensRent(4) += 1
                    Case Is > 99
                        vlItensRent(5) += 1
                End Select
            End If
        Next
        ' Same output shape as the current version: a text band label, plus a count stored in the
        ' Int32 column named NomeItem.
        Dim dt As DataTable = New DataTable
        Dim col As DataColumn = dt.Columns.Add("rentabilidade", Type.GetType("System.String"))
        col = dt.Columns.Add("NomeItem", Type.GetType("System.Int32"))
        Dim row As DataRow = dt.NewRow
        row(0) = "< 20%"
        row(1) = vlItensRent(0)
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = "20 a 40%"
        row(1) = vlItensRent(1)
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = "40 a 60%"
        row(1) = vlItensRent(2)
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = "60 a 80%"
        row(1) = vlItensRent(3)
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = "80 a 100%"
        row(1) = vlItensRent(4)
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = "> 100%"
        row(1) = vlItensRent(5)
        dt.Rows.Add(row)

        dSetRentab.Tables.Add(dt)
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Binds the band table and the per-item table to the report, or returns when either dataset
    ''' has no table, as happens after the counting step finds no rows.
    ''' </summary>
    Sub PreencherReport()
        If dSetRentab.Tables.Count = 0 OrElse dSetRentabilidade.Tables.Count = 0 Then Exit Sub
        Cursor.Current = Cursors.WaitCursor
        ' Reset gives a fresh LocalReport, so the DataSources.Add calls below do not stack on
        ' sources from an earlier run.
        rpViewRentabilidade.Reset()
        rpViewRentabilidade.ProcessingMode = ProcessingMode.Local
        rpViewRentabilidade.LocalReport.ReportPath = rptPath & "\rptRentabilidade.rdlc"
        ' These data source names must match the dataset names declared inside
        ' rptRentabilidade.rdlc, or the report cannot find its data.
        rpViewRentabilidade.LocalReport.DataSources.Add(New ReportDataSource("ddset_rentabilidade", dSetRentab.Tables(0)))
        rpViewRentabilidade.LocalReport.DataSources.Add(New ReportDataSource("DataSetRentabilidade_Choose", dSetRentabilidade.Tables(0)))

        Dim parameters(0) As ReportParameter
        ' The report must declare a parameter named parNomeE to receive the shared company name.
        parameters(0) = New ReportParameter("parNomeE", strNomeEmpresa)
        rpViewRentabilidade.LocalReport.SetParameters(parameters)

        rpViewRentabilidade.RefreshReport()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Variant that copies six columns from the shared management dataset, sorted by Rentabilidade
    ''' descending, into dSetRentabilidade.
    ''' </summary>
    Private Sub Preencher_dSetRentabilidade_dSet_OLD()
        If Not dSetDadosGerenciais.Tables.Count > 0 Then
            If dSetDadosGerenciais.Tables(0).Rows.Count <= 0 Then
                MsgBox("Sem movimento...", MsgBoxStyle.Information, "Sem dados...")
                Exit Sub
            Else
                MsgBox("Sem movimento...", MsgBoxStyle.Information, "Sem dados...")
                Exit Sub
            End If
        End If
        If dSetRentabilidade.Tables.Count > 0 Then dSetRentabilidade.Tables.Clear()

        Dim dvsort As New DataView(dSetDadosGerenciais.Tables(0))
        dvsort.Sort = "Rentabilidade Desc"
        Dim dtRent As New DataTable("dtSubSet")
        ' ToTable(False, ...) keeps duplicate rows and projects only the listed columns, in the
        ' view's sorted order.
        dtRent = dvsort.ToTable(False, "IdItem", "CodItem", "NomeItem", "Rentabilidade", "Entrada", "Saida")
        ' An empty table is added first; Merge then adds the missing columns and the rows, because
        ' its default schema action adds columns.
        dSetRentabilidade.Tables.Add()
        ' now, add table to dataset
        dSetRentabilidade.Tables(0).Merge(dtRent)

    End Sub

    ''' <summary>
    ''' Counts the per-item rows into six percentage bands and adds the resulting label/count table
    ''' to dSetRentab.
    ''' </summary>
    Sub AglutinarRentabilidade()


        Dim vlItensRent(5) As Integer
        Dim pvTotalItens As Integer = 0
        ' With no table present the count stays 0, so the message below shows instead of an
        ' exception.
        If dSetRentabilidade.Tables.Count > 0 Then pvTotalItens = dSetRentabilidade.Tables(0).Rows.Count

        ' Returning here adds no table to dSetRentab, so PreencherReport's guard skips the
        ' binding.
        If pvTotalItens <= 0 Then
            MsgBox("Não há itens a exibir.", MsgBoxStyle.Information, "Sem itens...")
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        For i As Integer = 0 To 5
            vlItensRent(i) = 0
        Next
        Dim j As Integer
        For j = 0 To pvTotalItens - 1
            If dSetRentabilidade.Tables(0).Rows(j).Item(2) Is DBNull.Value _
            OrElse dSetRentabilidade.Tables(0).Rows(j).Item(2) Is Nothing _
            OrElse dSetRentabilidade.Tables(0).Rows(j).Item(2).ToString = String.Empty Then
            Else
                Dim rentabil As Single
                ' This reads column 2 (Rentabilidade) of tableRent, the same column tested above.
                ' Items with a zero unit value have an empty Rentabilidade and are counted in no
                ' band.
                Single.TryParse(dSetRentabilidade.Tables(0).Rows(j).Item(2).ToString, rentabil)
                ' The first matching Case wins. For example, 20 and 40 both land in the second
                ' band, 40.01 in the third, -15 in the first and 150 in the last. A value TryParse
                ' cannot read stays 0 and goes to the first band. Format and TryParse both use the
                ' current culture, so text written as "50.00" or "50,00" parses back.
                Select Case rentabil
                    Case Is < 20
                        vlItensRent(0) += 1
                    Case Is <= 40
                        vlItensRent(1) += 1
                    Case Is <= 60
                        vlItensRent(2) += 1
                    Case Is <= 80
                        vlItensRent(3) += 1
                    Case Is <= 100
                        vlItensRent(4) += 1
                    Case Is > 100
                        vlItensRent(5) += 1
                End Select
            End If
        Next
        ' Six fixed rows in band order; each band gets a row even when its count is 0.
        Dim dt As DataTable = New DataTable
        Dim col As DataColumn = dt.Columns.Add("rentabilidade", Type.GetType("System.String"))
        col = dt.Columns.Add("NomeItem", Type.GetType("System.Int32"))
        Dim row As DataRow = dt.NewRow
        row(0) = "< 20%"
        row(1) = vlItensRent(0)
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = "21 a 40%"
        row(1) = vlItensRent(1)
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = "41 a 60%"
        row(1) = vlItensRent(2)
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = "61 a 80%"
        row(1) = vlItensRent(3)
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = "81 a 100%"
        row(1) = vlItensRent(4)
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = "> 100%"
        row(1) = vlItensRent(5)
        dt.Rows.Add(row)

        dSetRentab.Tables.Add(dt)
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Variant that copies five columns from the shared manager dataset, sorted by Rentabilidade,
    ''' then adds Single columns Entrada and Saida filled from VUentrada and VUsaida.
    ''' </summary>
    Private Sub Preencher_dSetRentabilidade_OLD()
        If Not dSetGerente.Tables.Count > 0 Then
            If dSetGerente.Tables(0).Rows.Count <= 0 Then
                MsgBox("Sem movimento...", MsgBoxStyle.Information, "Sem dados...")
                Exit Sub
            Else
                MsgBox("Sem movimento...", MsgBoxStyle.Information, "Sem dados...")
                Exit Sub
            End If
        End If
        If dSetRentabilidade.Tables.Count > 0 Then dSetRentabilidade.Tables.Clear()

        Dim dvsort As New DataView(dSetGerente.Tables(0))
        dvsort.Sort = "Rentabilidade Desc"
        Dim dtGer As New DataTable("dtSubSet")
        dtGer = dvsort.ToTable(False, "CodItem", "NomeItem", "Rentabilidade", "VUentrada", "VUsaida")
        dSetRentabilidade.Tables.Add()
        ' now, add table to dataset
        dSetRentabilidade.Tables(0).Merge(dtGer)
        dSetRentabilidade.Tables(0).Columns.Add("Entrada", Type.GetType("System.Single"))
        dSetRentabilidade.Tables(0).Columns.Add("Saida", Type.GetType("System.Single"))

        For i As Integer = 0 To dSetRentabilidade.Tables(0).Rows.Count - 1
            ' Index 3 is VUentrada and 4 is VUsaida in the projected order; 5 and 6 are the two
            ' columns just added, and each value is converted to Single on assignment.
            dSetRentabilidade.Tables(0).Rows(i).Item(5) = dSetRentabilidade.Tables(0).Rows(i).Item(3)
            dSetRentabilidade.Tables(0).Rows(i).Item(6) = dSetRentabilidade.Tables(0).Rows(i).Item(4)
        Next

    End Sub
    ''' <summary>
    ''' Rebuilds dSetRentabilidade from the shared item dataset, with one row per item, sorted by
    ''' percentage descending.
    ''' </summary>
    Private Sub Preencher_dSetRentabilidade()

        ' Both branches show the same message and return, so with no item table nothing is built
        ' and the next steps find no rows.
        If Not dSetItem.Tables.Count > 0 Then
            If dSetItem.Tables.Count <= 0 Then
                MsgBox("Sem movimento...", MsgBoxStyle.Information, "Sem dados...")
                Exit Sub
            Else
                MsgBox("Sem movimento...", MsgBoxStyle.Information, "Sem dados...")
                Exit Sub
            End If
        End If
        Dim qtdEntrada As Double = 0
        Dim vrUnitario As Double = 0

        If dSetRentabilidade.Tables.Count > 0 Then
            dSetRentabilidade.Tables.Clear()
        End If

        Dim dt As DataTable = New DataTable("tableRent")
        Dim col As DataColumn = dt.Columns.Add("CodItem", Type.GetType("System.String"))
        Dim colNi As DataColumn = dt.Columns.Add("NomeItem", Type.GetType("System.String"))
        ' Rentabilidade is stored as text, so the DESC sort below uses the numeric
        ' RentabilidadeValor column. For example, "50.00" ranks above "9.00".
        Dim colRi As DataColumn = dt.Columns.Add("Rentabilidade", Type.GetType("System.String"))
        Dim colEi As DataColumn = dt.Columns.Add("entrada", Type.GetType("System.String"))
        Dim colSi As DataColumn = dt.Columns.Add("saida", Type.GetType("System.String"))
        Dim colRv As DataColumn = dt.Columns.Add("RentabilidadeValor", Type.GetType("System.Single"))
        dSetRentabilidade.Tables.Add(dt)

        ' The totals are reset on each pass, so a field TryParse cannot read counts as 0 instead
        ' of keeping the previous item's value.
        For p As Integer = 0 To dSetItem.Tables(0).Rows.Count - 1
            qtdEntrada = 0
            vrUnitario = 0
            ' Fixed positions in the item table: 1 is the code, 2 the name, 3 the quantity value,
            ' and 12 the unit value used as the divisor.
            Dim codI As String = dSetItem.Tables(0).Rows(p).Item(1).ToString
            Dim nomeI As String = dSetItem.Tables(0).Rows(p).Item(2).ToString
            Double.TryParse(dSetItem.Tables(0).Rows(p).Item(3).ToString, qtdEntrada)
            Double.TryParse(dSetItem.Tables(0).Rows(p).Item(12).ToString, vrUnitario)
            ' A zero unit value leaves Rentabilidade and entrada empty and RentabilidadeValor
            ' null, which avoids dividing by zero.
            If vrUnitario = 0 Then
                Dim row As DataRow = dt.NewRow
                row(0) = codI
                row(1) = nomeI
                row(2) = String.Empty
                row(3) = String.Empty
                row(4) = Format(qtdEntrada, "###,##0.00")
                dt.Rows.Add(row)
            End If
            If vrUnitario <> 0 Then
                Dim valr As Single
                ' Percentage above the unit value: with quantity value 15 and unit value 10, the
                ' result is 15/10 = 1.5, then 0.5, then 50, stored as "50.00".
                valr = Convert.ToSingle(qtdEntrada / vrUnitario)
                valr -= 1
                valr *= 100
                Dim row As DataRow = dt.NewRow
                row(0) = codI
                row(1) = nomeI
                row(2) = Format(valr, "#0.00")
                ' entrada receives the column-12 unit value and saida the column-3 value, each
                ' formatted as text.
                row(3) = Format(vrUnitario, "####,##0.00")
                row(4) = Format(qtdEntrada, "###,##0.00")
                row(5) = valr
                dt.Rows.Add(row)
            End If

        Next
        Dim sortedView As New DataView
        'Sort the first table
        dSetRentabilidade.Tables(0).DefaultView.Sort = "RentabilidadeValor DESC"
        sortedView = dSetRentabilidade.Tables(0).DefaultView

        'Now make a new table from the view
        Dim sortedtable As New DataTable
        ''now, create the new table structure
        sortedtable = dSetRentabilidade.Tables(0).Clone

        'Now fill the new table with the view
        For p As Integer = 0 To sortedView.Count - 1
            sortedtable.ImportRow(sortedView(p).Row)
        Next

        'After sort original ds, Make old ds memberstable empty
        dSetRentabilidade.Tables.Clear()

        'Add the sortedtable back as the members table
        dSetRentabilidade.Tables.Add(sortedtable)
    End Sub
End Class

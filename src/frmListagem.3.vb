' Lists stock movements over a date period typed by the user and prints the resulting grid.
' tstEntrada shows the entries per item and tstES shows entries, exits and their difference per
' item. Each button queries the Firebird Movimento and Item tables through the shared myConexaoF
' and objAdaptadorF, binds the result to dgvPrint and sums its value columns into total labels.
' For printing, BeginPrint must run before PrintPage because it fills the shared pages dictionary
' and maxPagesWide. It splits dgvPrint into page-sized blocks of columns and rows, and each
' PrintPage call draws one block, using static counters to remember the next page between calls.
Imports FirebirdSql.Data.FirebirdClient
Imports System.Drawing.Printing

Partial Public Class frmListagem
    Inherits System.Windows.Forms.Form


    Private Sub tstEntrada_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstEntrada.Click
        ' Stores 1 in the shared tstIndice field; tstES_Click stores 3.
        tstIndice = 1
        ' Hides every panel first, so only the controls switched on in the next lines are visible.
        ConfigurarPanels()
        grItemEntrada.Visible = True
        grItemEntrada.Left = 10
        grItemEntrada.Top = 10
        pnlButton.Visible = True
        pnlTitulo.Visible = True
        dgvPrint.Visible = True
        rpvECU.Visible = False
        dgvPrint.Dock = DockStyle.Fill
        ' The total is reset before the query, so a failed or empty query leaves "0,00" showing.
        lblTotalEntradas.Text = "0,00"
        Dim anoI As Integer
        Dim anoF As Integer
        Dim strdatai As String
        Dim strdataf As String
        Dim totEnt As Decimal
        Dim dataf, datai As Date
        Dim mesI, mesF As Integer
        Dim cambo As Object
        Dim blnOK As Boolean
        Dim cmComando As FbCommand
        Dim strsql As String
        Dim ex As Exception

        ' On the first click firstEntradas is False, so the period defaults to 1 January of the
        ' current year through today and is not validated. Later clicks validate the text the user
        ' typed and stop without querying if VerificarValidadePeriodo returns False.
        If Not firstEntradas Then
            firstEntradas = True
            txtDiaInicialEntrada.Text() = "01/01/" & Now.Year.ToString
            txtDiaFinalEntrada.Text() = Format(Now, "dd/MM/yyyy")
        Else
            blnOK = VerificarValidadePeriodo(txtDiaInicialEntrada.Text, txtDiaFinalEntrada.Text)
            If Not blnOK Then Exit Sub
        End If

        datai = Convert.ToDateTime(txtDiaInicialEntrada.Text)
        anoI = datai.Year
        mesI = datai.Month
        ' Builds a year-plus-two-digit-month string; the "0#" format pads month 3 to "03".
        strdatai = anoI.ToString & Format(mesI, "0#")
        dataf = Convert.ToDateTime(txtDiaFinalEntrada.Text)
        anoF = dataf.Year
        mesF = dataf.Month
        strdataf = anoF.ToString & Format(mesF, "0#")

        ' Clearing the tables makes Fill create "entradaMov" fresh, so Tables(0) holds only this
        ' query's rows instead of rows merged with an earlier result.
        If dSetEntradaMov.Tables.Count > 0 Then dSetEntradaMov.Tables.Clear()


        ' The Finally block closes the connection on every path, including the Exit Sub in Catch.
        Try
            myConexaoF.Open()
            strsql = String.Empty

            ' The inner SELECT keeps ValorMov only where QuantE > 0 and yields Null otherwise. The
            ' outer query keeps entry rows whose DiaMov, cast to DATE to drop the time of day,
            ' lies within the period inclusive. It then groups them per item, summing quantity and
            ' value. LucroBruto is in the GROUP BY so it can be selected.
            strsql = "SELECT mov.IdItem, it.CodItem, it.NomeItem, sum(mov.QuantE) AS QuantEntrada, " & _
                  "sum(mov.ValorMovX) AS TotalEntrada, it.LucroBruto " & _
                  "FROM ( SELECT IdItem, QuantE, CASE WHEN QuantE>0 THEN ValorMov ELSE Null END AS ValorMovX, " & _
                  "DiaMov FROM Movimento) AS mov  INNER JOIN Item AS it ON mov.IdItem = it.IdItem   " & _
                  "WHERE(mov.QuantE > 0  AND CAST(mov.DiaMov AS DATE) >= @diaInicial AND  " & _
                  "CAST(mov.DiaMov AS DATE) <= @diaFinal) GROUP BY mov.IdItem, it.CodItem, it.NomeItem,  " & _
                  "it.LucroBruto  ORDER BY mov.IdItem"

            cmComando = New FbCommand(strsql, myConexaoF)
            ' The dates are sent as typed Date parameters, not as text built into the SQL.
            cmComando.Parameters.Add("@diaInicial", FbDbType.Date).Value = datai
            cmComando.Parameters.Add("@diaFinal", FbDbType.Date).Value = dataf
            objAdaptadorF.SelectCommand = cmComando
            objAdaptadorF.Fill(dSetEntradaMov, "entradaMov")

        Catch ex
            ' On failure the grid is unbound and the heading cleared, so nothing from an earlier
            ' query remains on screen.
            MsgBox("Sem acesso ao Banco de dados. O sistema retornou -tstEntrada_Click- :" & Chr(13) _
                   & Chr(10) & ex.Message, MsgBoxStyle.Critical, "ERRO...")
            dgvPrint.DataSource = Nothing
            Label4.Text = String.Empty
            Exit Sub

        Finally
            myConexaoF.Close()
        End Try

        ' Reached only after a successful Fill, because Catch exits the Sub.
        dgvPrint.DataSource = dSetEntradaMov.Tables(0)
        ConfigurarGridEntrada_GridSaida()

        ' An empty period still leaves the bound, empty grid visible, with the total at "0,00"
        ' from the reset above.
        If dSetEntradaMov.Tables(0).Rows.Count = 0 Then
            MsgBox("NÃO HÁ Entradas para o período.", MsgBoxStyle.Information, "Sem Entradas...")
            Label4.Text = String.Empty
        Else
            ' Compute returns DBNull when no value is summed. Otherwise the decimal is formatted
            ' with the current culture's separators; for example, 1234.5 becomes 1.234,50 under a
            ' culture using dot grouping and comma decimals.
            cambo = dSetEntradaMov.Tables(0).Compute("Sum(TotalEntrada)", "")
            If cambo Is DBNull.Value Then
                lblTotalEntradas.Text = "0,00"
            Else
                totEnt = Convert.ToDecimal(cambo)
                lblTotalEntradas.Text = Format(totEnt, "###,###,##0.00")
            End If

            'titulo acima do grid

            Label4.Text = "ENTRADAS de Itens para o Estoque - período: " & Format(datai, "dd/MM/yyyy") & " a " & Format(dataf, "dd/MM/yyyy")
        End If

    End Sub

    ''' <summary>
    ''' Hides every panel, group box, the grid and the report viewer, and sets the title panel
    ''' height to 80. Each toolbar handler calls this first and then shows its own controls.
    ''' </summary>
    Private Sub ConfigurarPanels()
        pnlTitulo.Height = 80
        pnlDicas.Visible = False
        pnlItemSelecionar.Visible = False
        grItemSaida.Visible = False
        grItemEntrada.Visible = False
        grES.Visible = False
        grTitulo.Visible = False
        pnlButton.Visible = False
        dgvPrint.Visible = False
        rpvECU.Visible = False
    End Sub

    ''' <summary>
    ''' Follows the same steps as tstEntrada_Click, using the ES text boxes, the firstES flag,
    ''' dSetESMov and three total labels.
    ''' </summary>
    Private Sub tstES_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstES.Click
        tstIndice = 3
        ConfigurarPanels()
        grES.Visible = True
        grES.Top = 10
        grES.Left = 10
        dgvPrint.Visible = True
        dgvPrint.Dock = DockStyle.Fill
        pnlButton.Visible = True
        ' Only lblTotalES is reset here; lblTotalEE and lblTotalSS change only after a query
        ' completes.
        lblTotalES.Text = "0,00"

        Dim anoI As Integer
        Dim anoF As Integer
        Dim strdatai As String
        Dim strdataf As String
        Dim totES As Decimal
        Dim totEE As Decimal
        Dim totSS As Decimal
        Dim datai, dataf As Date
        Dim mesI, mesF As Integer
        Dim cambo As Object
        Dim blnOK As Boolean

        Dim cmComando As FbCommand
        Dim strsql As String
        Dim ex As Exception

        ' firstES is independent of firstEntradas, so each report applies its own default period
        ' once.
        If Not firstES Then
            firstES = True
            txtDiaInicialES.Text() = "01/01/" & Now.Year.ToString
            txtDiaFinalES.Text() = Format(Now, "dd/MM/yyyy")
        Else
            blnOK = VerificarValidadePeriodo(txtDiaInicialES.Text, txtDiaFinalES.Text)
            If Not blnOK Then Exit Sub
        End If

        datai = Convert.ToDateTime(txtDiaInicialES.Text)
        anoI = datai.Year
        mesI = datai.Month
        strdatai = anoI.ToString & Format(mesI, "0#")
        dataf = Convert.ToDateTime(txtDiaFinalES.Text)
        anoF = dataf.Year
        mesF = dataf.Month
        strdataf = anoF.ToString & Format(mesF, "0#")


        If dSetESMov.Tables.Count > 0 Then dSetESMov.Tables.Clear()


        Try
            myConexaoF.Open()
            strsql = String.Empty

            ' The innermost SELECT filters Movimento by the period and splits ValorMov into
            ' ValorEntrada (QuantE > 0) and ValorSaida (QuantS > 0). The next level sums both per
            ' item. The outer level joins Item and computes EntradaSaida with Null treated as 0.
            ' For example, entries of 100 with no exits give 100, and entries of 100 with exits of
            ' 150 give -50.
            strsql = "SELECT   mov.IdItem, it.CodItem, it.NomeItem, mov.QuantEntrada,  mov.TotalEntrada, mov.QuantSaida, " & _
            " mov.TotalSaida , (CASE WHEN mov.TotalEntrada IS Null " & _
            "THEN 0 ELSE mov.TotalEntrada END - CASE WHEN mov.TotalSaida IS Null THEN 0 ELSE mov.TotalSaida END) AS EntradaSaida      " & _
            "FROM (SELECT IdItem, sum(QuantE) AS QuantEntrada, sum(ValorEntrada) AS TotalEntrada, sum(QuantS) AS QuantSaida, sum(ValorSaida) AS TotalSaida  FROM " & _
            "( SELECT IdItem, QuantE, CASE WHEN QuantE>0 THEN ValorMov ELSE Null END AS ValorEntrada,  " & _
            "QuantS, CASE WHEN QuantS>0 THEN ValorMov ELSE Null END AS ValorSaida, " & _
            "CAST (extract(month from DiaMov)||'/'|| extract(day from DiaMov)||'/'|| extract(year from DiaMov) AS Date)  AS JustDate FROM   Movimento " & _
            "WHERE   CAST(DiaMov AS DATE) >= @DiaInicial AND  CAST(DiaMov AS DATE) <= @DiaFinal) " & _
            " GROUP BY IdItem ) AS mov  INNER JOIN  Item AS it ON  mov.IdItem = it.IdItem GROUP BY " & _
            "mov.IdItem, CodItem, NomeItem, QuantEntrada,  TotalEntrada, QuantSaida,  TotalSaida  ORDER BY mov.IdItem"

            cmComando = New FbCommand(strsql, myConexaoF)
            cmComando.Parameters.Add("@diaInicial", FbDbType.Date).Value = datai
            cmComando.Parameters.Add("@diaFinal", FbDbType.Date).Value = dataf
            objAdaptadorF.SelectCommand = cmComando
            ' The table is named "saidaMov" even though it holds entries, exits and the balance.
            objAdaptadorF.Fill(dSetESMov, "saidaMov")

        Catch ex
            ' Unlike tstEntrada_Click, this path leaves the grid binding and heading as they were.
            MsgBox("Erro no banco de dados. O sistema retornou -tstES-: " & ex.Message)
            Exit Sub

        Finally
            myConexaoF.Close()
        End Try

        dgvPrint.DataSource = dSetESMov.Tables(0)
        ConfigurarGridES()

        If dSetESMov.Tables(0).Rows.Count = 0 Then
            MsgBox("NÃO HÁ Movimento de Entrada/Saída para o período.", MsgBoxStyle.Information, "Sem Movimento...")
            lblTotalEE.Text = "0,00"
            lblTotalSS.Text = "0,00"
            lblTotalES.Text = "0,00"
            Label4.Text = String.Empty
        Else
            ' Each of the three columns is summed separately, and a DBNull sum shows as "0,00".
            cambo = dSetESMov.Tables(0).Compute("Sum(TotalEntrada)", "")
            If cambo Is DBNull.Value Then
                lblTotalEE.Text = "0,00"
            Else
                totEE = Convert.ToDecimal(cambo)
                lblTotalEE.Text = Format(totEE, "###,###,##0.00")
            End If

            cambo = dSetESMov.Tables(0).Compute("Sum(TotalSaida)", "")
            If cambo Is DBNull.Value Then
                lblTotalSS.Text = "0,00"
            Else
                totSS = Convert.ToDecimal(cambo)
                lblTotalSS.Text = Format(totSS, "###,###,##0.00")
            End If

            cambo = dSetESMov.Tables(0).Compute("Sum(EntradaSaida)", "")
            If cambo Is DBNull.Value Then
                lblTotalES.Text = "0,00"
            Else
                totES = Convert.ToDecimal(cambo)
                lblTotalES.Text = Format(totES, "###,###,##0.00")
            End If

            ' Paints negative balances red. EntradaSaida is never Null in the query result,
            ' because the SQL replaces Nulls with 0 before subtracting.
            For i As Integer = 0 To dgvPrint.Rows.Count - 1
                Dim intCoco1 As Double = Convert.ToDouble((dgvPrint.Rows(i).Cells("EntradaSaida").Value))
                If intCoco1 < 0 Then
                    dgvPrint.Rows(i).Cells("EntradaSaida").Style.ForeColor = Color.Red
                End If
            Next

            'titulo acima do grid
            Label4.Text = "ENTRADAS  -  SAÍDAS  =  SALDO" & "     Período: " & Format(datai, "dd/MM/yyyy") & " a " & Format(dataf, "dd/MM/yyyy")
        End If



    End Sub

    ' -----------------------------------------------------------------------------------------------------------------
    ' -----------------------------------------------------------------------------------------------------------------
    ' O Código abaixo é utilizado para imprimir o grid
    ' -----------------------------------------------------------------------------------------------------------------
    ' -----------------------------------------------------------------------------------------------------------------


    ' used to build entire grid image

    Private Sub PrintDocument2_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument2.BeginPrint

        ' This determines the amount of rows and columns that will be printed on each page
        ' it also determines how many pages wide and how many pages tall the DGV will
        ' be when printed

        ' set the X and Y of the PrintableArea to 0 and the Width and Height so our 
        ' margin calculations work correctly
        PrintDocument2.OriginAtMargins = True

        ' set all of the Margins to 0 so our calculations do not take them into account
        PrintDocument2.DefaultPageSettings.Margins = New Margins(0, 0, 0, 0)

        ' create a new Dictionary of Pages
        pages = New Dictionary(Of Integer, pageDetails)

        ' These starting values are replaced in every branch below.
        Dim vWidth As Integer = CInt(Me.PrintDocument2.DefaultPageSettings.PrintableArea.Width) - 40
        Dim vHeight As Integer = CInt(Me.PrintDocument2.DefaultPageSettings.PrintableArea.Height) + Label4.Height

        ' When arrResult is set, a True third element swaps the printable area's width and height.
        ' When arrResult is Nothing, the full page Bounds are used instead of the printable area.
        ' Each case subtracts 40 from both sizes.
        If Not arrResult Is Nothing Then
            If Convert.ToBoolean(arrResult(2)) = True Then
                vWidth = CInt(Me.PrintDocument2.DefaultPageSettings.PrintableArea.Height) - 40
                vHeight = CInt(Me.PrintDocument2.DefaultPageSettings.PrintableArea.Width) - 40
            Else
                vWidth = CInt(Me.PrintDocument2.DefaultPageSettings.PrintableArea.Width) - 40
                vHeight = CInt(Me.PrintDocument2.DefaultPageSettings.PrintableArea.Height) - 40
            End If
        Else
            vWidth = CInt(Me.PrintDocument2.DefaultPageSettings.Bounds.Width) - 40
            vHeight = CInt(Me.PrintDocument2.DefaultPageSettings.Bounds.Height) - 40
        End If

        ' first page
        Dim page As Integer = 0
        ' Entries are always replaced whole, never changed field by field. Page 0 starts at column
        ' 0 and row 0.
        pages.Add(page, New pageDetails)
        Dim pageCols As Integer = 0
        ' Each page starts with the row-header width because PrintPage draws row headers on every
        ' page.
        Dim pageWidth As Integer = dgvPrint.RowHeadersWidth

        ' add the columns
        For col As Integer = 0 To dgvPrint.Columns.Count - 1

            ' Packs columns into bands no wider than vWidth. For example, with vWidth 700, row
            ' headers 40 and columns 300, 300 and 200: 340 and 640 fit, but 840 does not. Page 0
            ' then closes with 2 columns, and page 1 starts at column 2 with width 240. A column
            ' wider than vWidth still gets a page of its own. If even the first column does not
            ' fit, page 0 is saved with 0 columns.
            If pageWidth + dgvPrint.Columns(col).Width < vWidth Then ' still fits
                pageWidth += dgvPrint.Columns(col).Width
                pageCols += 1
            Else
                ' doesn't fit. start a new page, and add the column
                pages(page) = New pageDetails With {.columns = pageCols, .rows = 0, .startCol = pages(page).startCol}
                pageWidth = dgvPrint.RowHeadersWidth + dgvPrint.Columns(col).Width
                pageCols = 1
                page += 1
                pages.Add(page, New pageDetails With {.startCol = col})
            End If

            ' is this the last column?
            If col = dgvPrint.Columns.Count - 1 Then
                ' reset the number of columns
                If pages(page).columns = 0 Then
                    ' The else branch only records the count of a page it closes, so the last
                    ' column band gets its count here.
                    pages(page) = New pageDetails With {.columns = pageCols, .rows = 0, .startCol = pages(page).startCol}
                End If
            End If

        Next

        ' Keys run from 0 to n-1, so this is the number of column bands.
        maxPagesWide = pages.Keys.Max + 1

        Dim masterPageNo As Integer = 0
        Dim pageHeight As Integer = 0
        Dim pageRows As Integer = 0

        ' Each row band starts with the height above the data rows.
        pageHeight = AlturaAcimaDasLinhas()

        ' Page keys are row band times maxPagesWide plus column band. With 2 column bands and 3
        ' row bands, keys run 0 to 5, and key 3 is row band 1, column band 1.
        For row As Integer = 0 To dgvPrint.Rows.Count - 2 'Last Datarow Is -1 + RowHeaderRow - 1

            ' A band ends when the next row would pass vHeight. The heading and column header
            ' height is counted at the top of each band because PrintPage redraws them on every page.
            If pageHeight + dgvPrint.Rows(row).Height < vHeight Then ' still fits

                pageHeight += dgvPrint.Rows(row).Height
                pageRows += 1

            Else

                ' doesn't fit. start a new row

                ' first, save the previous row
                pages(masterPageNo) = New pageDetails With {.columns = pages(masterPageNo).columns, _
                                                            .rows = pageRows, _
                                                            .startCol = pages(masterPageNo).startCol, _
                                                            .startRow = pages(masterPageNo).startRow}

                ' now update the number of rows on all pages on this row
                For col As Integer = 1 To maxPagesWide - 1
                    ' Every page in the same row band gets the same row count and start row as its
                    ' first page.
                    pages(masterPageNo + col) = New pageDetails With {.columns = pages(masterPageNo + col).columns, _
                                                                      .rows = pageRows, _
                                                                      .startCol = pages(masterPageNo + col).startCol, _
                                                                      .startRow = pages(masterPageNo).startRow}
                Next

                ' now, the ACTUAL start of the new row
                masterPageNo += maxPagesWide

                ' reset our pageHeight to this row's height
                For col As Integer = 0 To maxPagesWide - 1
                    ' The new band copies the column layout of the first band and starts at the
                    ' row that did not fit.
                    pages.Add(masterPageNo + col, New pageDetails With {.columns = pages(col).columns, _
                                                                        .rows = 0, _
                                                                        .startCol = pages(col).startCol, _
                                                                        .startRow = row})
                Next

                ' That row opens the new band, so its height is counted now and pageRows restarts
                ' at 1.
                pageHeight = AlturaAcimaDasLinhas() + dgvPrint.Rows(row).Height
                pageRows = 1

            End If

            ' is this the last row?
            If row = dgvPrint.Rows.Count - 2 Then
                ' reset the number of rows
                For col As Integer = 0 To maxPagesWide - 1
                    ' Only the last band still has 0 rows; the entries it finds are filled with
                    ' the rows counted since that band began. With no data rows the loop never
                    ' runs, and every page keeps 0 rows.
                    If pages(masterPageNo + col).rows = 0 Then
                        pages(masterPageNo + col) = New pageDetails With {.columns = pages(masterPageNo + col).columns, _
                                          .rows = pageRows, _
                                          .startCol = pages(masterPageNo + col).startCol, _
                                          .startRow = pages(masterPageNo + col).startRow}
                    End If
                Next
            End If

        Next

        ' Every band adds exactly maxPagesWide entries, so the division leaves no remainder.
        maxPagesTall = pages.Count \ maxPagesWide

    End Sub

    ''' <summary>
    ''' Draws exactly one page per call. m holds the index of the next page and ad its displayed
    ''' number; both survive between calls and reset after the last page, so the next print job
    ''' starts over.
    ''' </summary>
    Private Sub PrintDocument2_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument2.PrintPage
        ImprimirEmCentesimos(sender, e)


        Dim pageCount As Integer = pages.Count
        Static ad As Integer = 1
        ' The heading holds the company, the current date and time, and the page counter; for
        ' example, the third of six pages shows "Pág.3/6".
        Dim strTitulo As String = "Empresa: " & strNomeEmpresa & _
                            Space(10) & Format(Now, "dd/MM/yyyy") & Space(2) & Format(Now, "HH:mm:ss") & Space(10) & "Pág." & ad.ToString & "/" & pageCount.ToString
        ' set columnWidth to the width of the row headers
        ' and columnHeight to the height of the column headers
        ' the row headers' Start Point at the top of the page

        Dim columnWidth As Rectangle = New Rectangle(0, 0, dgvPrint.RowHeadersWidth, dgvPrint.ColumnHeadersHeight)
        ' The heading width comes from PrintDocument1's printable area and its height from Label6.
        Dim rect1 As New Rectangle(50 + columnWidth.Width, 20, CInt(PrintDocument1.DefaultPageSettings.PrintableArea.Width), Label6.Height)
        e.Graphics.DrawString(strTitulo, Label6.Font, Brushes.Black, rect1)

        ' formato is prepared here for the header and data cells. The report title below is drawn
        ' without it, shifted right by 20 spaces.
        Dim rect2 As New Rectangle(20, rect1.Bottom + 5, CInt(PrintDocument1.DefaultPageSettings.PrintableArea.Width), Label4.Height)
        Dim formato As New StringFormat
        formato.Alignment = StringAlignment.Center
        formato.LineAlignment = StringAlignment.Center
        e.Graphics.DrawString(Space(20) & Label4.Text, Label4.Font, Brushes.Black, rect2)
        formato.Alignment = StringAlignment.Near

        ' we want to print the columns and rows in the columnWidth that we have

        Dim currentCol As Integer = 5
        ' The grid starts 5 units below the title.
        Dim currentRow As Integer = rect2.Bottom + 5
        Static m As Integer = 0

        ' The loop starts at the page saved in m and always leaves after drawing that page.
        For i As Integer = m To pages.Count - 1


            columnWidth = New Rectangle(currentCol, currentRow, dgvPrint.RowHeadersWidth, dgvPrint.ColumnHeadersHeight)

            ' reset our currentRow to the top + the column header height
            currentRow += dgvPrint.ColumnHeadersHeight

            ' draws the row headers' cells
            For row As Integer = pages(i).startRow To pages(i).startRow + pages(i).rows - 1
                ' A row header with no value is not drawn, but its height still advances
                ' currentRow.
                If dgvPrint.Rows(row).HeaderCell.Value Is Nothing Then
                Else
                    columnWidth = New Rectangle(currentCol, currentRow, dgvPrint.RowHeadersWidth, dgvPrint.Rows(row).Height)
                    e.Graphics.FillRectangle(SystemBrushes.ControlLight, columnWidth)
                    e.Graphics.DrawRectangle(Pens.Black, columnWidth)
                    e.Graphics.DrawString(dgvPrint.Rows(row).HeaderCell.Value.ToString, dgvPrint.Font, _
                                        Brushes.Black, columnWidth, formato)

                End If

                currentRow += dgvPrint.Rows(row).Height

            Next

            ' The rectangle here always has RowHeadersWidth as its width, so the columns start
            ' right after the row headers.
            currentCol += columnWidth.Width

            ' reset our currentRow to a new page's top
            currentRow = rect2.Bottom

            ' draws the column headers' cells
            For col As Integer = pages(i).startCol To pages(i).startCol + pages(i).columns - 1

                columnWidth = New Rectangle(currentCol, currentRow, dgvPrint.Columns(col).Width, dgvPrint.ColumnHeadersHeight)

                e.Graphics.DrawRectangle(Pens.Black, columnWidth)

                ' Alignment is chosen by column index: 0 and 3 centred, 1 and 2 left, 4 and 5
                ' right. Any higher index keeps the alignment set for the previous cell.
                If col = 0 Or col = 3 Then
                    formato.Alignment = StringAlignment.Center
                ElseIf col = 1 Or col = 2 Then
                    formato.Alignment = StringAlignment.Near
                ElseIf col = 4 Or col = 5 Then
                    formato.Alignment = StringAlignment.Far
                End If

                e.Graphics.DrawString(dgvPrint.Columns(col).HeaderCell.Value.ToString, dgvPrint.Font, _
                                    Brushes.Black, columnWidth, formato)

                currentCol += dgvPrint.Columns(col).Width

            Next

            ' now, we will draw the data from the DataGridView
            ' reset our currentRow to a new page's top + the column header height
            currentRow = rect2.Bottom + dgvPrint.ColumnHeadersHeight

            ' Data cells are laid out by the same startRow, rows, startCol and columns as the
            ' headers, so every value lines up under its header.
            For row As Integer = pages(i).startRow To pages(i).startRow + pages(i).rows - 1

                ' left margin is 5
                currentCol = 5 + dgvPrint.RowHeadersWidth
                For col As Integer = pages(i).startCol To pages(i).startCol + pages(i).columns - 1

                    columnWidth = New Rectangle(currentCol, currentRow, dgvPrint.Columns(col).Width, dgvPrint.Rows(row).Height)

                    e.Graphics.DrawRectangle(Pens.Black, columnWidth)

                    If col = 0 Or col = 3 Then
                        formato.Alignment = StringAlignment.Center
                    ElseIf col = 1 Or col = 2 Then
                        formato.Alignment = StringAlignment.Near
                    ElseIf col = 4 Or col = 5 Then
                        formato.Alignment = StringAlignment.Far
                    End If

                    ' FormattedValue prints each cell as the grid formats it on screen.
                    e.Graphics.DrawString(dgvPrint(col, row).FormattedValue.ToString, dgvPrint.Font, _
                                          Brushes.Black, columnWidth, formato)
                    currentCol += dgvPrint.Columns(col).Width

                Next

                currentRow += dgvPrint.Rows(row).Height

            Next

            ' Setting HasMorePages makes the printing system call PrintPage again, starting from
            ' page m. On the last page, m and ad are reset instead.
            If i <> pages.Count - 1 Then
                m = i + 1
                e.HasMorePages = True
                ad = ad + 1
                Exit For
            Else
                m = 0
                ad = 1
            End If

        Next

    End Sub

End Class

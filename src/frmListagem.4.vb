' Splits the rows and columns of DgvPrint into a grid of printed pages, draws them one per
' PrintPage call, and lays out the on-screen listing grids. PrintDocument3_BeginPrint measures
' columns against the usable width and rows against the usable height. It records each page's
' first row, first column and counts in the pages dictionary, keyed band by band, so keys run
' across the columns before moving down the rows. PrintPage walks that dictionary with static
' counters, drawing the company/date/page header, the Label4 title, row headers, column headers
' and formatted cells. The toolbar handlers set tstIndice, bind a table to dgvPrint and size its
' columns as fractions of the grid width, and Resize reapplies that sizing for the current
' tstIndice.
Imports System.Drawing.Printing
Imports System.Windows.Forms.DataGridViewContentAlignment

Partial Public Class frmListagem
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only element 2 is read here: Convert.ToBoolean of it decides whether BeginPrint swaps the
    ''' printable area's width and height. When the field is Nothing, the full paper bounds are used
    ''' instead.
    ''' </summary>
    Private arrResult As Object() 'Usado p/ imprimir o extrato de Itens Abaixo, Zerados e Negativos
    ''' <summary>
    ''' Runs before the first page of each print job and rebuilds pages, maxPagesWide and
    ''' maxPagesTall from scratch; PrintPage only reads them.
    ''' </summary>
    Private Sub PrintDocument3_BeginPrint(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument3.BeginPrint
        ' With OriginAtMargins on and all margins zero, drawing coordinates start at the page
        ' corner, which is where the fixed offsets in PrintPage are measured from.
        PrintDocument3.OriginAtMargins = True
        PrintDocument3.DefaultPageSettings.Margins = New Printing.Margins(0, 0, 0, 0)

        pages = New Dictionary(Of Integer, pageDetails)

        ' set up dimensions
        Dim pageWidth As Integer
        Dim pageHeight As Integer

        Dim availableWidth As Integer = PrintDocument3.DefaultPageSettings.PrintableArea.Width - 40
        Dim availableheight As Integer = PrintDocument3.DefaultPageSettings.PrintableArea.Height + Me.Label4.Height

        'Verificar o qual extrato o usuário quer imprimir:
        'PLANILHA =true; RELATÓRIO= false
        '¿ Sabemos o que é o RELATÓRIO ?
        If Not (arrResult Is Nothing) Then
            ' Planilha swaps the axes: the width comes from the printable height and the height
            ' from the printable width, both less 40. With a printable area of 827 by 1169, the
            ' planilha gets 1129 wide by 787 tall, while the relatório gets 787 wide by 1129 tall.
            If Convert.ToBoolean(arrResult(2)) Then '¿ É PLANILHA ?
                availableheight = PrintDocument3.DefaultPageSettings.PrintableArea.Width - 40
                availableWidth = PrintDocument3.DefaultPageSettings.PrintableArea.Height - 40

            Else '¿RELATÓRIO ?
                availableWidth = PrintDocument3.DefaultPageSettings.PrintableArea.Width - 40
                availableheight = PrintDocument3.DefaultPageSettings.PrintableArea.Height - 40

            End If
        Else
            ' With no arrResult, the full paper Bounds are used rather than the printable area,
            ' again less 40.
            availableWidth = PrintDocument3.DefaultPageSettings.Bounds.Width - 40
            availableheight = PrintDocument3.DefaultPageSettings.Bounds.Height - 40
        End If


        Dim pageNumber As Integer = 0
        Dim colStart As Integer
        Dim rowStart As Integer

        ' set up first page
        pages.Add(pageNumber, New pageDetails())

        ' calculate page dimensions
        pageWidth = 0
        colStart = DgvPrint.RowHeadersWidth

        ' The first page counts the row-header width and column 0, as PrintPage draws them.
        For col As Integer = 0 To DgvPrint.Columns.Count - 1
            ' The test is strict, so a column ending exactly at availableWidth moves to the next
            ' page. Example: width 700, row headers 40, columns 300, 300 and 200 put columns 0 and
            ' 1 on page 0 (ending at 640) and column 2 on page 1.
            If (colStart + DgvPrint.Columns(col).Width) < availableWidth Then
                colStart = colStart + DgvPrint.Columns(col).Width
                pageWidth = pageWidth + 1
            Else
                ' store page and start new page
                pages(pageNumber) = New pageDetails() With {.columns = pageWidth, .rows = 0, .startCol = pages(pageNumber).startCol}
                colStart = DgvPrint.RowHeadersWidth + DgvPrint.Columns(col).Width
                pageWidth = 1
                pageNumber = pageNumber + 1
                pages.Add(pageNumber, New pageDetails() With {.startCol = col})
            End If

            ' check final column
            If col = (DgvPrint.Columns.Count - 1) Then
                ' The last page's column count is only written here, because the Else branch fills
                ' in a count only when it closes a page.
                If pages(pageNumber).columns = 0 Then
                    pages(pageNumber) = New pageDetails() With {.columns = pageWidth, .rows = 0, .startCol = pages(pageNumber).startCol}
                End If
            End If
        Next
        ' Keys are 0 to n with no gaps at this point, so Max + 1 is the number of pages across;
        ' keys 0 and 1 give 2.
        maxPagesWide = pages.Keys.Max + 1 'Passa p/ a próxima página da largura

        pageNumber = 0
        ' Each vertical band starts with the height AlturaAcimaDasLinhas returns, before any rows
        ' are counted.
        pageHeight = AlturaAcimaDasLinhas()
        rowStart = 0
        ' The loop stops at Rows.Count - 2, so the grid's last row is never placed on a page; with
        ' one row or none, every page keeps rows = 0.
        For row As Integer = 0 To DgvPrint.Rows.Count - 2
            If (pageHeight + DgvPrint.Rows(row).Height) < availableheight Then
                pageHeight = pageHeight + DgvPrint.Rows(row).Height
                rowStart = rowStart + 1
            Else
                ' store page and start new page
                pages(pageNumber) = New pageDetails() With {.columns = pages(pageNumber).columns, .rows = rowStart, .startCol = pages(pageNumber).startCol, .startRow = pages(pageNumber).startRow}

                ' add the appropriate number of cells to the next page
                For i As Integer = 1 To maxPagesWide - 1
                    pages(pageNumber + i) = New pageDetails() With {.columns = pages(pageNumber + i).columns, .rows = rowStart, .startCol = pages(pageNumber + i).startCol, .startRow = pages(pageNumber).startRow}
                Next

                ' The next band's keys start maxPagesWide further on, and its pages copy columns
                ' and startCol from the first band (keys 0 to maxPagesWide - 1). Example: two
                ' pages wide with a break at row 30 adds keys 2 and 3, both with startRow 30.
                pageNumber = pageNumber + maxPagesWide
                For i As Integer = 0 To maxPagesWide - 1
                    pages.Add(pageNumber + i, New pageDetails() With {.columns = pages(i).columns, .rows = 0, .startCol = pages(i).startCol, .startRow = row})
                Next
                ' The row that overflowed already sits on the new band, so rowStart restarts at 1
                ' rather than 0.
                pageHeight = AlturaAcimaDasLinhas() + DgvPrint.Rows(row).Height
                rowStart = 1
            End If

            ' check final row
            If row = (DgvPrint.Rows.Count - 2) Then
                ' After the loop, only the last band can still hold rows = 0, so this gives its
                ' pages the rows gathered since the last break.
                For i As Integer = 0 To maxPagesWide - 1
                    If pages(pageNumber + i).rows = 0 Then
                        pages(pageNumber + i) = New pageDetails() With {.columns = pages(pageNumber + i).columns, .rows = rowStart, .startCol = pages(pageNumber + i).startCol, .startRow = pages(pageNumber + i).startRow}
                    End If
                Next
            End If
        Next
        ' Every band holds exactly maxPagesWide pages, so integer division gives the number of
        ' bands.
        maxPagesTall = pages.Count \ maxPagesWide 'Qtd de páginas p/ comprimento
    End Sub

    ''' <summary>
    ''' The print system calls this once per sheet; each call draws the page at currentPage and sets
    ''' HasMorePages until the last key of pages has been drawn.
    ''' </summary>
    Private Sub PrintDocument3_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument3.PrintPage
        ImprimirEmCentesimos(sender, e)
        ' Static locals survive between calls and between print jobs; they return to 1 and 0 only
        ' after the last page is drawn, so the next job starts from the first page.
        Static pageNum As Integer = 1
        Static currentPage As Integer = 0
        Dim totPag As Integer = pages.Count 'Total de páginas
        ' The header shows pageNum against pages.Count, so a grid two pages wide and three tall
        ' prints Pág.1/6 through Pág.6/6.
        Dim str As String = "Empresa: " + strNomeEmpresa + Space(10) + Strings.Format(Now, "dd/MM/yyyy") + Space(2) + Strings.Format(Now, "HH:mm:ss") + Space(10) + "Pág." + pageNum.ToString + "/" + totPag.ToString

        Dim rectHdrRow As New Rectangle(0, 0, DgvPrint.RowHeadersWidth, DgvPrint.ColumnHeadersHeight)
        Dim rectHdr As New Rectangle(50 + rectHdrRow.Width, 20, PrintDocument1.DefaultPageSettings.PrintableArea.Width, Me.Label6.Height)

        'Label com nome da Empresa, Data, Hora, Nº de Página
        e.Graphics.DrawString(str, Label6.Font, Brushes.Black, rectHdr)

        Dim rect As New Rectangle(20, rectHdr.Bottom + 5, PrintDocument1.DefaultPageSettings.PrintableArea.Width, Me.Label4.Height)
        Dim ctrstr As New StringFormat

        ' print title
        ctrstr.Alignment = StringAlignment.Center
        ctrstr.LineAlignment = StringAlignment.Center

        e.Graphics.DrawString(Space(20) + Me.Label4.Text, Me.Label4.Font, Brushes.Black, rect)
        ' Near left-aligns the row-header text drawn in the loop below.
        ctrstr.Alignment = StringAlignment.Near

        ' Set up start
        Dim xPos As Integer = 5
        Dim yPos As Integer = rect.Bottom + 5

        ' Although written as a loop, each call draws a single page: it either returns after that
        ' page with more to come, or the last page ends the loop.
        For page As Integer = currentPage To pages.Count - 1
            Dim rectHeaderRow As New Rectangle(xPos, yPos, DgvPrint.RowHeadersWidth, DgvPrint.ColumnHeadersHeight)
            yPos = yPos + DgvPrint.ColumnHeadersHeight

            ' draw row header cells
            For row As Integer = pages(page).startRow To (pages(page).startRow + pages(page).rows) - 1
                ' A row whose header cell has no value leaves a blank gap, but yPos still advances
                ' so later header cells stay level with their rows.
                If DgvPrint.Rows(row).HeaderCell.Value IsNot Nothing Then
                    rectHeaderRow = New Rectangle(xPos, yPos, DgvPrint.RowHeadersWidth, DgvPrint.Rows(row).Height)
                    e.Graphics.FillRectangle(New SolidBrush(Drawing.SystemColors.ControlLight), rectHeaderRow)
                    e.Graphics.DrawRectangle(System.Drawing.Pens.Black, rectHeaderRow)
                    e.Graphics.DrawString(DgvPrint.Rows(row).HeaderCell.Value.ToString(), DgvPrint.Font, Brushes.Black, rectHeaderRow, ctrstr)
                End If

                yPos = yPos + DgvPrint.Rows(row).Height
            Next

            ' rectHeaderRow is always RowHeadersWidth wide, so the column headers start just right
            ' of the row-header strip, matching the body's 5 + RowHeadersWidth.
            xPos = xPos + rectHeaderRow.Width
            yPos = rect.Bottom

            ' print column headers
            For col As Integer = pages(page).startCol To (pages(page).startCol + pages(page).columns) - 1
                Dim rect2 As New Rectangle(xPos, yPos, DgvPrint.Columns(col).Width, DgvPrint.ColumnHeadersHeight)
                e.Graphics.DrawRectangle(Pens.Black, rect2)
                ' Alignment follows the column index, matching the centre, left and right layout
                ' ConfigurarGridES gives its eight columns. Indexes from 8 up keep whichever
                ' alignment was set last.
                If (col = 0) Or (col = 3) Or (col = 5) Then
                    ctrstr.Alignment = StringAlignment.Center
                ElseIf (col = 1) Or (col = 2) Then
                    ctrstr.Alignment = StringAlignment.Near
                ElseIf (col = 4) Or (col = 6) Or (col = 7) Then
                    ctrstr.Alignment = StringAlignment.Far
                End If
                e.Graphics.DrawString(DgvPrint.Columns(col).HeaderCell.Value.ToString(), DgvPrint.Font, Brushes.Black, rect2, ctrstr)
                xPos = xPos + DgvPrint.Columns(col).Width
            Next

            ' print body of cells
            yPos = rect.Bottom + DgvPrint.ColumnHeadersHeight
            For row As Integer = pages(page).startRow To (pages(page).startRow + pages(page).rows) - 1
                xPos = 5 + DgvPrint.RowHeadersWidth
                For col As Integer = pages(page).startCol To (pages(page).startCol + pages(page).columns) - 1
                    Dim rect3 As New Rectangle(xPos, yPos, DgvPrint.Columns(col).Width, DgvPrint.Rows(row).Height)
                    e.Graphics.DrawRectangle(Pens.Black, rect3)
                    If (col = 0) Or (col = 3) Or (col = 5) Then
                        ctrstr.Alignment = StringAlignment.Center
                    ElseIf (col = 1) Or (col = 2) Then
                        ctrstr.Alignment = StringAlignment.Near
                    ElseIf (col = 4) Or (col = 6) Or (col = 7) Then
                        ctrstr.Alignment = StringAlignment.Far
                    End If
                    ' The indexer takes the column first, then the row. FormattedValue applies the
                    ' column's DefaultCellStyle.Format, so money columns print as they appear on
                    ' screen, with the current culture's separators.
                    e.Graphics.DrawString(DgvPrint(col, row).FormattedValue.ToString(), DgvPrint.Font, Brushes.Black, rect3, ctrstr)
                    xPos = xPos + DgvPrint.Columns(col).Width
                Next

                yPos = yPos + DgvPrint.Rows(row).Height
            Next

            ' if more pages
            If page <> (pages.Count - 1) Then
                currentPage = page + 1
                e.HasMorePages = True
                pageNum = pageNum + 1
                Return
            Else
                currentPage = 0
                pageNum = 1
            End If
        Next
    End Sub

    ''' <summary>
    ''' Each list button clicks its matching toolbar item, so the button and the item run the same
    ''' Click handlers.
    ''' </summary>
    Private Sub btnListarEntradas_Click(sender As Object, e As EventArgs) Handles btnListarEntradas.Click
        tstEntrada.PerformClick()
    End Sub

    Private Sub btnListarSaida_Click(sender As Object, e As EventArgs) Handles btnListarSaida.Click
        tstSaida.PerformClick()
    End Sub

    Private Sub btnListarES_Click(sender As Object, e As EventArgs) Handles btnListarES.Click
        tstES.PerformClick()
    End Sub

    ''' <summary>
    ''' Lays out six columns with widths as fractions of the grid's current width: 1000 pixels gives
    ''' 100, 150, 200, 80, 150 and 150. It returns early on an empty grid and expects at least six
    ''' columns, since Columns(n) throws for a missing index.
    ''' </summary>
    Private Sub ConfigurarGridEntrada_GridSaida()
        If dgvPrint.Rows.Count <= 0 Then Exit Sub

        dgvPrint.AlternatingRowsDefaultCellStyle.BackColor = System.Drawing.Color.WhiteSmoke

        With dgvPrint
            .RowHeadersVisible = False
        End With

        With dgvPrint.Columns(0)
            .HeaderText = "IDENTIFICADOR"
            .Width = (0.1 * dgvPrint.Width)

            .DefaultCellStyle.Alignment = MiddleCenter
            .HeaderCell.Style.Alignment = MiddleCenter
        End With

        With dgvPrint.Columns(1)
            .HeaderText = "CÓDIGO DO ITEM"
            .Width = (0.15 * dgvPrint.Width)
        End With

        With dgvPrint.Columns(2)
            .HeaderText = "NOME DO ITEM "
            .Width = CType((0.2 * dgvPrint.Width), Integer)
        End With

        With dgvPrint.Columns(3)
            .HeaderText = "QUANTIDADE"
            .Width = CType((0.08 * dgvPrint.Width), Integer)

            .DefaultCellStyle.Alignment = MiddleCenter
            .HeaderCell.Style.Alignment = MiddleCenter
        End With

        With dgvPrint.Columns(4)
            ' Only tstIndice 1 or 2 sets this header; any other value leaves the previous header
            ' text in place.
            If tstIndice = 1 Then
                .HeaderText = "TOTAL DE ENTRADAS"
            ElseIf tstIndice = 2 Then
                .HeaderText = "TOTAL DE SAÍDAS"
            End If
            .Width = (0.15 * dgvPrint.Width)

            ' Under this format, 1234.5 shows as 1,234.50 with the current culture's group and
            ' decimal separators, and 0 shows as 0.00.
            .DefaultCellStyle.Format = "###,###,##0.00"
            .DefaultCellStyle.Alignment = MiddleRight
            .HeaderCell.Style.Alignment = MiddleRight
        End With

        With dgvPrint.Columns(5)
            .HeaderText = "LUCRO ACUMULADO"
            .Width = (0.15 * dgvPrint.Width)

            .DefaultCellStyle.Format = "###,###,##0.00"
            .DefaultCellStyle.Alignment = MiddleRight
            .HeaderCell.Style.Alignment = MiddleRight
        End With

    End Sub

    ''' <summary>
    ''' Follows the same pattern for the combined listing with eight columns, whose indexes match
    ''' the alignment rules PrintPage uses; the widths add up to 84% of the grid.
    ''' </summary>
    Private Sub ConfigurarGridES()
        If dgvPrint.Rows.Count <= 0 Then Exit Sub

        dgvPrint.AlternatingRowsDefaultCellStyle.BackColor = System.Drawing.Color.WhiteSmoke

        With dgvPrint
            .RowHeadersVisible = False
        End With

        With dgvPrint.Columns(0)
            .HeaderText = "IDENTIFICADOR"
            .Width = (0.08 * dgvPrint.Width)

            .DefaultCellStyle.Alignment = MiddleCenter
            .HeaderCell.Style.Alignment = MiddleCenter
        End With

        With dgvPrint.Columns(1)
            .HeaderText = "CÓDIGO DO ITEM"
            .Width = (0.12 * dgvPrint.Width)
        End With

        With dgvPrint.Columns(2)
            .HeaderText = "NOME DO ITEM "
            .Width = CType((0.2 * dgvPrint.Width), Integer)
        End With

        With dgvPrint.Columns(3)
            .HeaderText = "QUANT. ENTRADA"
            .Width = CType((0.06 * dgvPrint.Width), Integer)

            .DefaultCellStyle.Alignment = MiddleCenter
            .HeaderCell.Style.Alignment = MiddleCenter
        End With

        With dgvPrint.Columns(4)
            .HeaderText = "TOTAL ENTRADA"
            .Width = (0.1 * dgvPrint.Width)

            .DefaultCellStyle.Format = "###,###,##0.00"
            .DefaultCellStyle.Alignment = MiddleRight
            .HeaderCell.Style.Alignment = MiddleRight
        End With

        With dgvPrint.Columns(5)
            .HeaderText = "QUANT. SAÍDA"
            .Width = CType((0.06 * dgvPrint.Width), Integer)

            .DefaultCellStyle.Alignment = MiddleCenter
            .HeaderCell.Style.Alignment = MiddleCenter
        End With

        With dgvPrint.Columns(6)
            .HeaderText = "TOTAL SAÍDA"
            .Width = (0.1 * dgvPrint.Width)

            .DefaultCellStyle.Format = "###,###,##0.00"
            .DefaultCellStyle.Alignment = MiddleRight
            .HeaderCell.Style.Alignment = MiddleRight
        End With

        With dgvPrint.Columns(7)
            .HeaderText = "DIFERENÇA: ENTRADA-SAÍDA"
            .Width = (0.12 * dgvPrint.Width)

            .DefaultCellStyle.Format = "###,###,##0.00"
            .DefaultCellStyle.Alignment = MiddleRight
            .HeaderCell.Style.Alignment = MiddleRight
        End With

    End Sub

    ''' <summary>
    ''' Column widths are fractions of dgvPrint.Width, so each resize reruns the layout for the
    ''' listing that tstIndice names; values outside 0 to 5 change nothing.
    ''' </summary>
    Private Sub frmListagem_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Select Case tstIndice
            Case 0
                ConfigurarGridItem()

            Case 1, 2
                ' aqui, a coluna dados, será diferente para entrada e saída
                ConfigurarGridEntrada_GridSaida()

            Case 3
                ConfigurarGridES()

            Case 4
                ConfigurarGridFornecedor()

            Case 5
                ConfigurarGridUnidade()

        End Select

    End Sub

    Private Sub tstFornecedor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tstFornecedor.Click
        ' tstIndice is set first so that later Resize events reapply the supplier layout.
        tstIndice = 4

        ConfigurarPanels()

        grTitulo.Visible = True
        grTitulo.Top = 10
        grTitulo.Left = 10
        lblTitulo.Text = "FORNECEDORES"

        dgvPrint.Visible = True
        dgvPrint.Dock = DockStyle.Fill

        pnlButton.Visible = True

        Preencher_dSetFornecedor()

        dgvPrint.DataSource = dSetFornecedor.Tables(0)

        ' Runs after DataSource is set because it indexes the columns present after binding, and
        ' it returns early when the table has no rows.
        ConfigurarGridFornecedor()

        If dSetFornecedor.Tables(0).Rows.Count = 0 Then
            MsgBox("NÃO HÁ Fornecedores cadastrados.", MsgBoxStyle.Information, "Sem Fornecedores...")
            ' Label4 holds the title PrintPage draws, so an empty table prints with a blank title.
            Label4.Text = String.Empty
        Else
            Label4.Text = "FORNECEDORES"
        End If


    End Sub

    ''' <summary>
    ''' Mirrors the supplier handler for units, using tstIndice 5 and dSetUnidade.
    ''' </summary>
    Private Sub tstUnidade_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tstUnidade.Click
        tstIndice = 5

        ConfigurarPanels()

        grTitulo.Visible = True
        grTitulo.Top = 10
        grTitulo.Left = 10
        lblTitulo.Text = "UNIDADES dos Itens"

        dgvPrint.Visible = True
        dgvPrint.Dock = DockStyle.Fill

        pnlButton.Visible = True


        PreencherDsetUnidade()

        dgvPrint.DataSource = dSetUnidade.Tables(0)

        ConfigurarGridUnidade()

        If dSetUnidade.Tables(0).Rows.Count = 0 Then
            MsgBox("NÃO HÁ Unidades cadastradas.", MsgBoxStyle.Information, "Sem Unidades...")
            Label4.Text = String.Empty
        Else
            Label4.Text = "UNIDADES"
        End If

    End Sub

#Region "REAJUSTANDO COLUNAS DO GRIDVIEW:"

    ''' <summary>
    ''' Six supplier columns together take 83% of the grid width; like the other layouts, it does
    ''' nothing while the grid has no rows.
    ''' </summary>
    Private Sub ConfigurarGridFornecedor()
        If dgvPrint.Rows.Count <= 0 Then Exit Sub

        dgvPrint.AlternatingRowsDefaultCellStyle.BackColor = Color.WhiteSmoke

        With dgvPrint
            .RowHeadersVisible = False
        End With

        With dgvPrint.Columns(0)
            .HeaderText = "IDENTIFI- CADOR"
            .Width = (0.08 * dgvPrint.Width)

            .DefaultCellStyle.Alignment = MiddleCenter
            .HeaderCell.Style.Alignment = MiddleCenter
        End With

        With dgvPrint.Columns(1)
            .HeaderText = "NOME DO FORNECEDOR"
            .Width = (0.15 * dgvPrint.Width)
        End With

        With dgvPrint.Columns(2)
            .HeaderText = "ENDEREÇO "
            .Width = (0.15 * dgvPrint.Width)
        End With

        With dgvPrint.Columns(3)
            .HeaderText = "TELEFONE"
            .Width = (0.15 * dgvPrint.Width)
        End With

        With dgvPrint.Columns(4)
            .HeaderText = "CPF / CNPJ "
            .Width = (0.1 * dgvPrint.Width)
        End With

        With dgvPrint.Columns(5)
            .HeaderText = "OBSERVAÇÕES"
            .Width = (0.2 * dgvPrint.Width)
        End With

    End Sub

    ''' <summary>
    ''' Three unit columns at 15%, 10% and 40% of the grid width, with the identifier and code
    ''' centred in both cells and headers.
    ''' </summary>
    Private Sub ConfigurarGridUnidade()
        If dgvPrint.Rows.Count <= 0 Then Exit Sub

        dgvPrint.AlternatingRowsDefaultCellStyle.BackColor = Color.WhiteSmoke

        With dgvPrint
            .RowHeadersVisible = False
        End With

        With dgvPrint.Columns(0)
            .HeaderText = "IDENTIFICADOR"
            .Width = (0.15 * dgvPrint.Width)

            .DefaultCellStyle.Alignment = MiddleCenter
            .HeaderCell.Style.Alignment = MiddleCenter
        End With

        With dgvPrint.Columns(1)
            .HeaderText = "CÓDIGO DA UNIDADE"
            .Width = (0.1 * dgvPrint.Width)
            .DefaultCellStyle.Alignment = MiddleCenter
            .HeaderCell.Style.Alignment = MiddleCenter
        End With

        With dgvPrint.Columns(2)
            .HeaderText = "NOME DA UNIDADE "
            .Width = (0.4 * dgvPrint.Width)
        End With


    End Sub

#End Region



End Class

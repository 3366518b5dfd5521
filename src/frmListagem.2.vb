' Lists stock data from a Firebird database in a grid and prints or previews it. The item list is
' built from the checked field boxes: each checked box adds a column to the SELECT and an entry to
' arrGrid. arrGrid maps each grid column to a field number, and ConfigurarGridItem and the item
' printout both use it to pick header, alignment and number format. The stock-exit list totals
' exits per item for a date range. Before the item list prints, BeginPrint cuts the grid into
' column slices and row bands that fit a page, and PrintPage draws one map entry per call using
' static counters. tstIndice, set by the toolbar handlers, decides which PrintDocument the preview
' and print buttons use.
Option Compare Text
Option Explicit On
Option Strict On

Partial Public Class frmListagem
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs at the start of every print or preview job, before any PrintPage, so the page map,
    ''' maxPagesWide and maxPagesTall are rebuilt from the grid's current column widths and row
    ''' heights each time.
    ''' </summary>
    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint
        ' Page map for the item list, laid out as PrintDocument2_BeginPrint does for its own
        ' document: keys are band * maxPagesWide + column slice.
        PrintDocument1.OriginAtMargins = True
        ' With OriginAtMargins on and zero margins, PrintPage coordinates are measured from the
        ' page's top-left corner.
        PrintDocument1.DefaultPageSettings.Margins = New System.Drawing.Printing.Margins(0, 0, 0, 0)

        pages = New Dictionary(Of Integer, pageDetails)

        ' Page bounds are in hundredths of an inch, so a Letter page of 850 by 1100 leaves 810 by
        ' 1060 to fill.
        Dim vWidth As Integer = CInt(PrintDocument1.DefaultPageSettings.Bounds.Width) - 40
        Dim vHeight As Integer = CInt(PrintDocument1.DefaultPageSettings.Bounds.Height) - 40

        Dim page As Integer = 0
        ' Slice 0 starts at column 0 through the default startCol.
        pages.Add(page, New pageDetails)
        Dim pageCols As Integer = 0
        Dim pageWidth As Integer = dgvPrint.RowHeadersWidth

        For col As Integer = 0 To dgvPrint.Columns.Count - 1
            ' A column fits only while the running width stays strictly below vWidth. Example:
            ' with row headers 41 wide and columns 100 wide, seven columns give 741; the eighth
            ' would give 841, so the slice closes with 7 columns and the next slice starts at
            ' column 7.
            If pageWidth + dgvPrint.Columns(col).Width < vWidth Then
                pageWidth += dgvPrint.Columns(col).Width
                pageCols += 1
            Else
                ' The entry is replaced as a whole, carrying startCol over. rows stays 0 until the
                ' row pass below fills it.
                pages(page) = New pageDetails With {.columns = pageCols, .rows = 0, .startCol = pages(page).startCol}
                ' The column that did not fit opens the new slice, so it is already counted in
                ' that slice's width.
                pageWidth = dgvPrint.RowHeadersWidth + dgvPrint.Columns(col).Width
                pageCols = 1
                page += 1
                pages.Add(page, New pageDetails With {.startCol = col})
            End If

            ' The open slice still has 0 columns until here. If the break happened on the last
            ' column itself, the new slice is closed here with that one column.
            If col = dgvPrint.Columns.Count - 1 Then
                If pages(page).columns = 0 Then
                    pages(page) = New pageDetails With {.columns = pageCols, .rows = 0, .startCol = pages(page).startCol}
                End If
            End If
        Next

        ' Slice keys run 0, 1, 2 without gaps, so the highest key plus one is the number of
        ' slices. With no grid columns this is 1 slice of 0 columns.
        maxPagesWide = pages.Keys.Max + 1

        Dim masterPageNo As Integer = 0
        ' The height budget of each band starts with everything PrintPage draws above the first
        ' row.
        Dim pageHeight As Integer = AlturaAcimaDasLinhas()
        Dim pageRows As Integer = 0

        For row As Integer = 0 To dgvPrint.Rows.Count - 2 'Last Datarow Is -1 + RowHeaderRow - 1
            ' Example: with 88 above the rows and rows 22 high, 44 rows reach 1056, which is below
            ' 1060. The 45th would reach 1078, so each band holds 44 rows.
            If pageHeight + dgvPrint.Rows(row).Height < vHeight Then
                pageHeight += dgvPrint.Rows(row).Height
                pageRows += 1
            Else
                ' Closes every slice of the current band with the same row count and the startRow
                ' of the band's first slice.
                For col As Integer = 0 To maxPagesWide - 1
                    pages(masterPageNo + col) = New pageDetails With {.columns = pages(masterPageNo + col).columns, .rows = pageRows, _
                                                                      .startCol = pages(masterPageNo + col).startCol, .startRow = pages(masterPageNo).startRow}
                Next
                masterPageNo += maxPagesWide
                For col As Integer = 0 To maxPagesWide - 1
                    ' The new band copies column layout from band 0 and starts at the row that did
                    ' not fit, so keys stay band * maxPagesWide + slice.
                    pages.Add(masterPageNo + col, New pageDetails With {.columns = pages(col).columns, .rows = 0, .startCol = pages(col).startCol, .startRow = row})
                Next
                ' The overflowing row is the first row of the new band, so its height is already
                ' counted.
                pageHeight = AlturaAcimaDasLinhas() + dgvPrint.Rows(row).Height
                pageRows = 1
            End If

            ' At the last data row the open band, whose slices still show 0 rows, gets its count.
            ' With no data rows this loop never runs and every page keeps 0 rows, printing only
            ' headers.
            If row = dgvPrint.Rows.Count - 2 Then
                For col As Integer = 0 To maxPagesWide - 1
                    If pages(masterPageNo + col).rows = 0 Then
                        pages(masterPageNo + col) = New pageDetails With {.columns = pages(masterPageNo + col).columns, .rows = pageRows, _
                                                                          .startCol = pages(masterPageNo + col).startCol, .startRow = pages(masterPageNo + col).startRow}
                    End If
                Next
            End If
        Next

        ' Every band adds exactly maxPagesWide entries. For example, 6 entries over 2 slices gives
        ' 3 bands.
        maxPagesTall = pages.Count \ maxPagesWide
    End Sub

    ''' <summary>
    ''' Under Mono a printed page places text in points but lines in hundredths of an inch, the
    ''' unit the listings (and their preview) draw in. Printing in points scaled to hundredths of
    ''' an inch puts text and lines together; the preview is left as it is. Every page of a job
    ''' gets the same Graphics, so the scale is set anew, not added to.
    ''' </summary>
    Private Sub ImprimirEmCentesimos(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        If CType(sender, System.Drawing.Printing.PrintDocument).PrintController.IsPreview Then Exit Sub
        e.Graphics.PageUnit = GraphicsUnit.Point
        e.Graphics.ResetTransform()
        ' 0.72 is 72 points per inch over 100 hundredths: a line drawn at x = 100 lands 72 points,
        ' one inch, from the origin.
        e.Graphics.ScaleTransform(0.72F, 0.72F)
    End Sub

    ' Height that each PrintPage draws above the first row: the "Empresa ... Pág." line at 20, 5
    ' below it the list's title, then the column headers.
    Private Function AlturaAcimaDasLinhas() As Integer
        ' BeginPrint uses this value to budget each band's height. If it is not kept in step with
        ' the y positions in PrintDocument1_PrintPage, rows will overflow the page or leave a gap.
        Return 25 + Label6.Height + Label4.Height + dgvPrint.ColumnHeadersHeight
    End Function

    Private Sub PrintDocument1_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        ' The scale must be set before anything is drawn on the page.
        ImprimirEmCentesimos(sender, e)

        ' Static locals keep their values across PrintPage calls within a job and between jobs.
        ' pageNumber feeds the "Pág." counter.
        Static pageNumber As Integer = 1

        ' The total counts every map entry: 2 slices in 3 bands print as Pág.1/6 up to Pág.6/6.
        Dim tPages As Integer = pages.Count
        Dim rectMaster As Rectangle
        Dim rectFor As Rectangle
        Dim rectHead As Rectangle

        Dim i As Integer
        Dim j As Integer
        Dim jj As Integer
        Dim z As Integer
        Dim y As Integer
        Dim x As Integer
        Dim xx As Integer
        Dim yy As Integer

        Dim pd As pageDetails

        Dim header As String = "Empresa: " + ModuloECU.strNomeEmpresa
        Dim rightAligned As Integer
        Dim rightVerticalPos As Integer
        Dim pa As RectangleF

        Dim fmt As New StringFormat
        Dim headerRect As Rectangle

        ' The header line joins the company name, the current date and time, and the page counter,
        ' separated by fixed runs of spaces.
        header = "Empresa: " + ModuloECU.strNomeEmpresa + Space(10) + Format(Now, "dd/MM/yyyy") + Space(2) + Format(Now, "HH:mm:ss") + Space(10) + "Pág." + pageNumber.ToString + "/" + tPages.ToString

        rectHead = New Rectangle(0, 0, dgvPrint.RowHeadersWidth, dgvPrint.ColumnHeadersHeight)

        rightAligned = 50 + rectHead.Width
        rightVerticalPos = 20
        pa = PrintDocument1.DefaultPageSettings.PrintableArea
        ' The header is shifted right by the row header width and spans the printable width at y =
        ' 20.
        headerRect = New Rectangle(rightAligned, rightVerticalPos, CInt(pa.Width), Label6.Height)
        e.Graphics.DrawString(header, Label6.Font, Brushes.Black, CType(headerRect, RectangleF))

        rightAligned = 100
        ' The title sits 5 below the header, and its Bottom is the top of the grid drawn below it.
        rightVerticalPos = headerRect.Bottom + 5
        pa = PrintDocument1.DefaultPageSettings.PrintableArea
        rectFor = New Rectangle(rightAligned, rightVerticalPos, CInt(pa.Width), Label4.Height)

        fmt.Alignment = StringAlignment.Center
        fmt.LineAlignment = StringAlignment.Center
        e.Graphics.DrawString(Space(20) + Label4.Text, Label4.Font, Brushes.Black, CType(rectFor, RectangleF))
        'Set format of rectangle to draw cell strings
        fmt.Alignment = StringAlignment.Near

        'Multiple Grids
        x = 5
        y = rectFor.Bottom + 5
        ' st holds the key of the next page to draw, so each call resumes where the previous call
        ' left off.
        Static st As Integer = 0

        ' Each call draws a single entry: it either exits after scheduling the next one or ends
        ' after the last key. Keys run band by band, so all slices of band 0 print before band 1.
        For i = st To pages.Count - 1

            ' Setting the width here means the x advance after the row-header loop equals
            ' RowHeadersWidth even when no row header text is drawn.
            rectMaster = New Rectangle(x, y, dgvPrint.RowHeadersWidth, dgvPrint.ColumnHeadersHeight)
            y = y + dgvPrint.ColumnHeadersHeight

            pd = pages(i)

            For z = pd.startRow To pd.startRow + pd.rows - 1
                ' A row header box is drawn only for rows whose header cell has a value.
                If dgvPrint.Rows(z).HeaderCell.Value IsNot Nothing Then
                    rectMaster = New Rectangle(x, y, dgvPrint.RowHeadersWidth, dgvPrint.Rows(z).Height)
                    e.Graphics.FillRectangle(SystemBrushes.ControlLight, rectMaster)
                    e.Graphics.DrawRectangle(Pens.Black, rectMaster)
                    e.Graphics.DrawString(dgvPrint.Rows(z).HeaderCell.Value.ToString, dgvPrint.Font, Brushes.Black, rectMaster, fmt)
                End If

                y = y + dgvPrint.Rows(z).Height
            Next

            x = x + rectMaster.Width
            y = rectFor.Bottom

            For j = pd.startCol To pd.startCol + pd.columns - 1
                rectMaster = New Rectangle(x, y, dgvPrint.Columns(j).Width, dgvPrint.ColumnHeadersHeight)
                e.Graphics.DrawRectangle(Pens.Black, rectMaster)

                ' Position gives a default alignment, and arrFormat then overrides it for codes 0,
                ' 1 and 2.
                If j > 1 Then
                    fmt.Alignment = StringAlignment.Far
                Else
                    fmt.Alignment = StringAlignment.Near
                End If

                ' arrGrid turns the grid column into a field number. Example: with fields 0, 3 and
                ' 11 selected, grid column 2 is field 11, whose format 2 right-aligns it.
                jj = arrGrid(j)

                If arrFormat(jj) = 0 Then
                    fmt.Alignment = StringAlignment.Near
                ElseIf arrFormat(jj) = 1 Then
                    fmt.Alignment = StringAlignment.Center
                ElseIf arrFormat(jj) = 2 Then
                    fmt.Alignment = StringAlignment.Far
                End If

                e.Graphics.DrawString(dgvPrint.Columns(j).HeaderCell.Value.ToString, dgvPrint.Font, Brushes.Black, rectMaster, fmt)

                x = x + dgvPrint.Columns(j).Width
            Next

            ' Data starts right below the column headers, at the same height AlturaAcimaDasLinhas
            ' adds up.
            y = rectFor.Bottom + dgvPrint.ColumnHeadersHeight

            For yy = pd.startRow To pd.startRow + pd.rows - 1

                'print columns of row yy
                x = 5 + dgvPrint.RowHeadersWidth
                ' Every row restarts at the left edge, just after the row header strip.
                For xx = pd.startCol To pd.startCol + pd.columns - 1
                    rectMaster = New Rectangle(x, y, dgvPrint.Columns(xx).Width, dgvPrint.Rows(yy).Height)
                    e.Graphics.DrawRectangle(Pens.Black, rectMaster)

                    If xx > 1 Then
                        fmt.Alignment = StringAlignment.Far
                    Else
                        fmt.Alignment = StringAlignment.Near
                    End If

                    jj = arrGrid(xx)

                    If arrFormat(jj) = 0 Then
                        fmt.Alignment = StringAlignment.Near
                    ElseIf arrFormat(jj) = 1 Then
                        fmt.Alignment = StringAlignment.Center
                    ElseIf arrFormat(jj) = 2 Then
                        fmt.Alignment = StringAlignment.Far
                    End If


                    ' FormattedValue applies the column's DefaultCellStyle.Format, so money
                    ' columns print with the grouping and two decimals shown in the grid.
                    e.Graphics.DrawString(dgvPrint(xx, yy).FormattedValue.ToString, dgvPrint.Font, Brushes.Black, rectMaster, fmt)
                    x = x + dgvPrint.Columns(xx).Width
                Next

                y = y + dgvPrint.Rows(yy).Height

            Next

            ' Any page but the last schedules the next call. The last one resets both statics so
            ' the next preview or print starts again at page 1.
            If i <> pages.Count - 1 Then

                st = i + 1
                e.HasMorePages = True
                pageNumber = pageNumber + 1
                Exit Sub
            Else
                st = 0
                pageNumber = 1
            End If
        Next
    End Sub

    Private Sub frmListagem_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ConfigurarPanels()
        pnlDicas.Visible = True
        pnlDicas.Left = 10
        pnlDicas.Top = 0
        ' The report viewer is refreshed so it renders when the form opens.
        rpvECU.RefreshReport()
    End Sub

    ''' <summary>
    ''' The document of the list shown, as frmListagem_Resize maps tstIndice to its grid.
    ''' </summary>
    Private Function DocumentoDaListagem() As System.Drawing.Printing.PrintDocument
        ' tstItem_Click sets 0 and tstSaida_Click sets 2, which shares PrintDocument2 with list 1.
        Select Case tstIndice
            Case 0
                Return PrintDocument1
            Case 1, 2
                Return PrintDocument2
            Case 3
                Return PrintDocument3
            Case 4
                Return PrintDocument4
            Case 5
                Return PrintDocument5
        End Select
        ' Any other tstIndice yields Nothing.
        Return Nothing
    End Function

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        PrintPreviewDialog1.Document = DocumentoDaListagem()
        ' Mono's preview leaves its own controller on the document; Imprimir needs the one it had.
        Dim controlador As System.Drawing.Printing.PrintController = PrintPreviewDialog1.Document.PrintController
        PrintPreviewDialog1.ShowDialog()
        ' The controller is put back however the preview dialog was closed.
        PrintPreviewDialog1.Document.PrintController = controlador
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        PrintDialog1.Document = DocumentoDaListagem()
        ' Mono's print dialog leaves its own controller on the document, through which a later
        ' Visualizar would print again and show no page; Visualizar needs the one it had.
        Dim controlador As System.Drawing.Printing.PrintController = PrintDialog1.Document.PrintController
        ' The job runs only when the dialog returns OK, but the controller below is restored in
        ' every case.
        If PrintDialog1.ShowDialog() = DialogResult.OK Then
            PrintDialog1.Document.Print()
        End If
        PrintDialog1.Document.PrintController = controlador
    End Sub

    Private Sub frmListagem_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The form is disposed on every close, including closes started by tstFechar_Click.
        Me.Dispose()
    End Sub

    Private Sub tstItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstItem.Click
        'Listar TODOS os itens, sempre que posível colocar como indice 0. 
        tstIndice = 0

        ' ConfigurarPanels runs first, so only the selection panel is shown afterwards.
        ConfigurarPanels()
        pnlItemSelecionar.Visible = True
        pnlItemSelecionar.Left = 10
        pnlItemSelecionar.Top = 0

        ' SelecionarTudo resets the boxes to chkTudo alone and makes arrGrid the identity map that
        ' matches the 14-column query below.
        SelecionarTudo()

        ' After this clear Tables.Count is 0, so the check further down always leads to loading
        ' the table.
        If dSetListagem.Tables.Count > 0 Then dSetListagem.Tables.Clear()
        dgvPrint.DataSource = Nothing
        pnlTitulo.Visible = True
        pnlDicas.Visible = False

        grItemSaida.Visible = False
        pnlButton.Visible = True

        pnlItemSelecionar.Top = 5
        pnlItemSelecionar.Visible = True

        ' strAguarde is set before Start so the wait thread shows this message.
        ModuloECU.ThreadAguarde = New System.Threading.Thread(AddressOf ModuloECU.ThreadAguardeSub)
        ModuloECU.strAguarde = "Carregando o Estoque... Aguarde, por favor."
        ModuloECU.ThreadAguarde.Start()

        Dim st As String = String.Empty
        Dim boolCarregarTabela As Boolean = False

        If dSetListagem.Tables.Count > 0 Then
            If dSetListagem.Tables(0).Rows.Count > 0 Then
                'Usar DSet Listagem já preenchido
            Else
                boolCarregarTabela = True
            End If
        Else
            boolCarregarTabela = True
        End If

        Dim boolResult As Boolean = False
        If boolCarregarTabela Then
            st = String.Empty

            ' The column order follows field numbers 0 to 13, with unit and supplier names in
            ' places 5 and 7. This keeps grid column m equal to field arrGrid(m).
            st = "SELECT it.IdItem, it.CodItem, it.NomeItem, it.VUItem, it.DiaItem, un.NomeUnidade, it.Armazenamento, fo.NomeFornecedor, it.TempoCobertura, it.EstoqueMinimo, it.EstoqueMaximo, it.LucroBruto, it.VUentrada, it.EstoqueAtual FROM  (Item AS it LEFT JOIN Unidade AS un ON it.IdUnidade=un.IdUnidade) LEFT JOIN Fornecedor AS fo ON it.IdFornecedor=fo.IdFornecedor ORDER BY IdItem "

            'Sem condição para preenchimento, todos os itens serão listados
            boolResult = Preencher_dSetListagem(st)
        End If

        ' On a failed load the grid stays unbound, since the DataSource was set to Nothing above.
        If boolResult Then
            rpvECU.Visible = False
            dgvPrint.Visible = True
            dgvPrint.Dock = DockStyle.Fill
            dgvPrint.DataSource = dSetListagem.Tables(0)
        End If

        ' ConfigurarGridItem returns at once when the grid has no rows.
        ConfigurarGridItem()
        Label4.Text = "Itens do Estoque - listagem completa... "

        ' Any exception from stopping the wait thread is ignored so the listing still appears.
        Try
            ModuloECU.PararAguarde()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub tstFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstFechar.Click
        ' Close raises FormClosing, which disposes the form.
        Me.Close()
    End Sub

    Private Sub chkTudo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
                        chkTudo.Click, chk7.Click, chk6.Click, chk5.Click, chk4.Click, chk3.Click, chk2.Click, chk1.Click, _
                        chk0.Click, chk13.Click, chk12.Click, chk11.Click, chk10.Click, chk9.Click, chk8.Click

        ' Equals compares case-sensitively, unlike the = comparisons that Option Compare Text
        ' makes case-insensitive.
        If CType(sender, CheckBox).Name.Equals("chkTudo") Then

            Dim chk As CheckBox = CType(sender, CheckBox)

            ' Names chk0 to chk20 are searched in chkTudo's panel, and a name with no box is
            ' simply not found. The boxes are cleared whether chkTudo turned on or off.
            For m As Integer = 0 To 20
                Dim i As String = "chk" + m.ToString
                For Each ctl As Control In chk.Parent.Controls
                    If TypeOf ctl Is CheckBox Then
                        If CType(ctl, CheckBox).Name = i Then
                            CType(ctl, CheckBox).Checked = False
                        End If
                    End If
                Next
            Next
        Else
            ' Any single field box clears chkTudo, so the two kinds of choice exclude each other.
            chkTudo.Checked = False
        End If
    End Sub

    Private Sub btnListarItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnListarItem.Click
        Dim tudoSel As Boolean = False

        'Verificar se todos os CheckBox VAZIO:
        For Each ctl As Control In btnListarItem.Parent.Controls
            ' Any checked box in the panel passes, chkTudo included.
            If TypeOf ctl Is CheckBox Then
                If CType(ctl, CheckBox).Checked = True Then
                    tudoSel = True
                    Exit For
                End If
            End If
        Next

        If tudoSel = False Then
            MsgBox("Selecione algum campo para listar.", MsgBoxStyle.Information, "Selecionar...")
            Exit Sub
        End If

        Dim boolFornecedor As Boolean
        Dim boolUnidade As Boolean
        tudoSel = False
        Dim st As String = String.Empty
        For Each ctl As Control In Me.btnListarItem.Parent.Controls
            If TypeOf ctl Is CheckBox Then
                If CType(ctl, CheckBox).Name = "chkTudo" Then
                    If CType(ctl, CheckBox).Checked = True Then
                        ' With chkTudo checked the full listing runs instead, and tstItem_Click
                        ' also resets the boxes.
                        tstItem.PerformClick()
                        Exit Sub
                    End If
                End If
            End If
        Next

        ' arrGrid starts empty and grows by one entry per checked box.
        ReDim arrGrid(-1)
        Dim strField As String
        Dim intJ As Integer

        If tudoSel = False Then

            strField = String.Empty
            intJ = 0
            ' Boxes are read in ascending field order, so the SELECT column order and arrGrid
            ' order agree and grid column m holds field arrGrid(m).
            For z As Integer = 0 To 13  'Passar a quantidade de Itens do Arr
                Dim chkItem As String = "chk" + z.ToString
                For Each ctl As Control In Me.btnListarItem.Parent.Controls
                    If TypeOf ctl Is CheckBox Then
                        If CType(ctl, CheckBox).Name = chkItem Then
                            If CType(ctl, CheckBox).Checked = True Then
                                Select Case z
                                    Case 0, 1, 2, 3, 4
                                        st = st & ", it." & arrItem(z).ToString
                                    Case 5
                                        ' Fields 5 and 7 select the joined unit and supplier names
                                        ' instead of the ids in arrItem and set the flags that
                                        ' choose the joins.
                                        st = st + ", un.NomeUnidade"
                                        boolUnidade = True
                                    Case 7
                                        st = st + ", fo.NomeFornecedor"
                                        boolFornecedor = True
                                    Case 6, 8, 9, 10, 11, 12, 13
                                        st = st & ", it." & arrItem(z).ToString
                                End Select
                                ReDim Preserve arrGrid(intJ)
                                arrGrid(intJ) = z
                                intJ = intJ + 1
                            End If
                        End If
                    End If
                Next
            Next

            'Concluir Select
            If Not boolUnidade And Not boolFornecedor Then
                ' The FROM clause adds only the joins that the chosen fields need.
                st = st + " FROM  Item AS it "
            ElseIf boolUnidade And Not boolFornecedor Then
                st = st + " FROM  (Item AS it LEFT JOIN Unidade AS un ON it.IdUnidade=un.IdUnidade)  "
            ElseIf boolUnidade And boolFornecedor Then
                st = st + " FROM  (Item AS it LEFT JOIN Unidade AS un ON it.IdUnidade=un.IdUnidade) LEFT JOIN Fornecedor AS fo ON it.IdFornecedor=fo.IdFornecedor "
            ElseIf Not boolUnidade And boolFornecedor Then
                st = st + " FROM  Item AS it LEFT JOIN Fornecedor AS fo ON it.IdFornecedor=fo.IdFornecedor "
            End If
        End If

        ' Substring drops the leading comma. Example: with chk1 and chk7 checked, st begins ",
        ' it.CodItem, fo.NomeFornecedor FROM  Item AS it LEFT JOIN Fornecedor …" and becomes
        ' "Select  it.CodItem, fo.NomeFornecedor FROM …", with arrGrid = {1, 7}.
        st = "Select " + st.Substring(1, st.Length - 1) + " ORDER BY it.IdItem"

        Dim boolResult As Boolean = False
        boolResult = Preencher_dSetListagem(st)
        ' The grid is unbound before rebinding. If the load fails it stays empty while the title
        ' still changes.
        dgvPrint.DataSource = Nothing

        If boolResult Then
            dgvPrint.DataSource = dSetListagem.Tables(0)
        End If
        Label4.Text = "Itens do Estoque - campos selecionados... "
        ConfigurarGridItem()
    End Sub

    Private Sub SelecionarTudo()

        For Each ctl As Control In Me.pnlItemSelecionar.Controls
            If TypeOf ctl Is CheckBox Then
                CType(ctl, CheckBox).Checked = False
            End If
        Next
        chkTudo.Checked = True

        'Configurar Item
        arrItem(0) = "IdItem" : arrItem(1) = "CodItem" : arrItem(2) = "NomeItem" : arrItem(3) = "VUItem" : arrItem(4) = "DiaItem"
        ' arrItem, arrFormat and arrHeader share the field numbers 0 to 13. btnListarItem_Click
        ' reads arrItem, so that handler relies on this method having run first.
        arrItem(5) = "IdUnidade" : arrItem(6) = "Armazenamento" : arrItem(7) = "IdFornecedor" : arrItem(8) = "TempoCobertura"
        arrItem(9) = "EstoqueMinimo" : arrItem(10) = "EstoqueMaximo" : arrItem(11) = "LucroBruto" : arrItem(12) = "VUEntrada" : arrItem(13) = "EstoqueAtual"

        'Formato : 0-Left / 1-Center / 2-Far
        arrFormat(0) = 1 : arrFormat(1) = 0 : arrFormat(2) = 0 : arrFormat(3) = 2 : arrFormat(4) = 1 : arrFormat(5) = 0 : arrFormat(6) = 0 : arrFormat(7) = 0
        arrFormat(8) = 1 : arrFormat(9) = 1 : arrFormat(10) = 1 : arrFormat(11) = 2 : arrFormat(12) = 2 : arrFormat(13) = 1

        'Header :
        arrHeader(0) = "Identificador" : arrHeader(1) = "Código" : arrHeader(2) = "Nome do Item" : arrHeader(3) = "Vlr.Unit. Saída" : arrHeader(4) = "Dia Cadastro"
        arrHeader(5) = "Unidade" : arrHeader(6) = "Armazenamento" : arrHeader(7) = "Fornecedor" : arrHeader(8) = "Tempo Cobertura"
        arrHeader(9) = "Estoque Mínimo" : arrHeader(10) = "Estoque Máximo" : arrHeader(11) = "Lucro Acumulado" : arrHeader(12) = "Vlr.Unit. Entrada"
        arrHeader(13) = "Estoque Atual"

        'Grid
        ReDim arrGrid(13)
        ' The identity map fits the full query, whose column m is field m.
        arrGrid(0) = 0 : arrGrid(1) = 1 : arrGrid(2) = 2 : arrGrid(3) = 3 : arrGrid(4) = 4 : arrGrid(5) = 5 : arrGrid(6) = 6 : arrGrid(7) = 7
        arrGrid(8) = 8 : arrGrid(9) = 9 : arrGrid(10) = 10 : arrGrid(11) = 11 : arrGrid(12) = 12 : arrGrid(13) = 13
    End Sub

    ''' <summary>
    ''' Returns False after showing the message on any exception, and True on success even when no
    ''' rows come back. Finally closes the shared connection in both cases.
    ''' </summary>
    Private Function Preencher_dSetListagem(ByVal strSelect As String) As Boolean
        'dSetListagem
        If dSetListagem.Tables.Count > 0 Then dSetListagem.Tables.Clear()
        Try
            ModuloECU.myConexaoF.Open()

            Dim cmdListagem As New FirebirdSql.Data.FirebirdClient.FbCommand(strSelect, ModuloECU.myConexaoF)
            ModuloECU.objAdaptadorF.SelectCommand = cmdListagem
            ' Because the tables were cleared first, the "listagem" table becomes Tables(0), which
            ' the callers bind.
            ModuloECU.objAdaptadorF.Fill(dSetListagem, "listagem")
        Catch ex As Exception
            MsgBox("Sem acesso ao Banco de dados. O sistema retornou -Preencher_dSetListagem- :" & Chr(13) _
                   & Chr(10) & ex.Message, MsgBoxStyle.Critical, "ERRO...")
            Return False
        Finally
            ModuloECU.myConexaoF.Close()
        End Try
        Return True
    End Function

    Private Sub ConfigurarGridItem()

        ' With no rows the grid is left as it is.
        If dgvPrint.Rows.Count <= 0 Then Exit Sub

        dgvPrint.AlternatingRowsDefaultCellStyle.BackColor = Color.WhiteSmoke
        dgvPrint.RowHeadersVisible = False

        Dim indiceCampo As Integer
        Dim cabeca As String
        Dim qtdGrid As Integer = 0

        'Configuração da ColumnsHeade, Name, Alignments - Grid
        For m As Integer = qtdGrid To (arrGrid.Length - 1)
            ' The grid must have at least arrGrid.Length columns, in the same order as the SELECT
            ' that arrGrid was built with.
            indiceCampo = arrGrid(m)
            cabeca = arrHeader(indiceCampo).ToString
            dgvPrint.Columns(m).HeaderText = cabeca
            ' Each column gets 10% of the grid width, for example 90 on a grid 900 wide. These
            ' widths also decide how BeginPrint cuts print slices.
            dgvPrint.Columns(m).Width = CInt(0.1 * dgvPrint.Width)

            Dim stAlign As String = String.Empty
            If arrFormat(indiceCampo) = 0 Then
                dgvPrint.Columns(m).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                dgvPrint.Columns(m).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            ElseIf arrFormat(indiceCampo) = 1 Then
                dgvPrint.Columns(m).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                dgvPrint.Columns(m).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            ElseIf arrFormat(indiceCampo) = 2 Then
                dgvPrint.Columns(m).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                dgvPrint.Columns(m).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
            End If

            'Configurar outras formatações, inclusive o FORMAT:
            'arrItem(3) Preco, arrItem(11) LucroBruto, arrItem(12) VUEntrada 
            If indiceCampo = 3 Or indiceCampo = 11 Or indiceCampo = 12 Then
                ' Fields 3, 11 and 12 are money values and get grouping and two decimals.
                dgvPrint.Columns(m).DefaultCellStyle.Format = "###,###,##0.00"
            End If
        Next
    End Sub

    Private Sub ConfigurarGridItem_OLD()
        Dim newColor As Color
    End Sub

    Private Sub tstSaida_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstSaida.Click
        'Listar saídas pontuais: Data de Saída e Itens e Valor Unit. 
        tstIndice = 2
        ' tstIndice 2 makes the print and preview buttons use PrintDocument2.
        ConfigurarPanels()
        grItemSaida.Visible = True
        grItemSaida.Top = 0
        grItemSaida.Left = 10
        pnlButton.Visible = True

        dgvPrint.Visible = True
        rpvECU.Visible = False
        dgvPrint.Dock = DockStyle.Fill
        lblTotalSaida.Text = "0,00"

        ' On the first open the range defaults to the start of the current year through today and
        ' is not checked. Later clicks validate the typed range and stop if it is invalid.
        If Not firstSaidas Then
            firstSaidas = True
            txtDiaInicialSaida.Text = "01/01/" + Now.Year.ToString
            txtDiaFinalSaida.Text = Format(Now, "dd/MM/yyyy")
        Else
            'Verificar validade do periodo:
            Dim boolPeriodo As Boolean = VerificarValidadePeriodo(txtDiaInicialSaida.Text, txtDiaFinalSaida.Text)
            If Not boolPeriodo Then Exit Sub
        End If

        ' Convert.ToDateTime parses with the current culture, which the day/month/year texts above
        ' are written for.
        Dim dtDi As Date = Convert.ToDateTime(txtDiaInicialSaida.Text)
        Dim anoDi As Integer = dtDi.Year
        Dim mesDi As Integer = dtDi.Month
        Dim Di As String = anoDi.ToString + Format(mesDi, "0#")
        Dim dtDf As Date = Convert.ToDateTime(txtDiaFinalSaida.Text)
        Dim anoDf As Integer = dtDf.Year
        Dim mesDf As Integer = dtDf.Month
        Dim Df As String = anoDf.ToString + Format(mesDf, "0#")

        'Definição do Dset Saidas
        'Preencher o Dset apenas com itens movimentados, ou seja tem que existir LINHA SAIDA na tabela Mvt
        If dSetSaidaMov.Tables.Count > 0 Then dSetSaidaMov.Tables.Clear()

        Try
            ModuloECU.myConexaoF.Open()

            Dim stSelect As String = String.Empty

            ' The subquery keeps a value only for exit rows. CAST to DATE drops the time of day,
            ' so both ends of the range include whole days. Rows are then summed per item.
            stSelect = "SELECT mov.IdItem, it.CodItem, it.NomeItem, sum(mov.QuantS) AS QuantSaida, sum(mov.ValorMovX) AS TotalSaida, it.LucroBruto " _
                       & "FROM ( SELECT IdItem, QuantS, CASE WHEN QuantS>0 THEN ValorMov ELSE Null END AS ValorMovX, DiaMov FROM Movimento) AS mov  INNER JOIN Item AS it ON mov.IdItem = it.IdItem  " _
                       & " WHERE(mov.QuantS > 0  AND CAST(mov.DiaMov AS DATE)>= @diaInicial AND  CAST(mov.DiaMov AS DATE) <= @diaFinal) " _
                       & "GROUP BY mov.IdItem, it.CodItem, it.NomeItem,  it.LucroBruto  ORDER BY mov.IdItem"

            Dim cmdMov As New FirebirdSql.Data.FirebirdClient.FbCommand(stSelect, ModuloECU.myConexaoF)
            ' The parameters are typed as Date, so no date text is built into the SQL.
            cmdMov.Parameters.Add("@diaInicial", FirebirdSql.Data.FirebirdClient.FbDbType.Date).Value = dtDi
            cmdMov.Parameters.Add("@diaFinal", FirebirdSql.Data.FirebirdClient.FbDbType.Date).Value = dtDf

            ModuloECU.objAdaptadorF.SelectCommand = cmdMov
            ModuloECU.objAdaptadorF.Fill(dSetSaidaMov, "saidaMov")

        Catch ex As Exception
            ' A query failure shows a message and clears the grid. Finally still closes the
            ' connection.
            MsgBox("Sem acesso ao Banco de dados. O sistema retornou -tstSaida_Click- :" & Chr(13) _
                   & Chr(10) & ex.Message, MsgBoxStyle.Critical, "ERRO...")
            dgvPrint.DataSource = Nothing
            Label4.Text = String.Empty
            Exit Sub
        Finally
            ModuloECU.myConexaoF.Close()
        End Try

        ' The grid is bound before the empty check, so an empty period still shows an empty table.
        dgvPrint.DataSource = dSetSaidaMov.Tables(0)

        ConfigurarGridEntrada_GridSaida()

        'Verificar se o Dset está vazio. Emitir mensagem se ele não tiver nenhum registro
        If dSetSaidaMov.Tables(0).Rows.Count = 0 Then
            ' An empty period leaves the total at the 0,00 set above.
            MsgBox("NÃO HÁ Saídas para o período.", MsgBoxStyle.Information, "Sem Entradas...")
            Label4.Text = String.Empty
            Exit Sub
        End If

        'lblTotalSaida
        Dim objTotal As Object = dSetSaidaMov.Tables(0).Compute("Sum(TotalSaida)", "")
        ' Sum over rows whose TotalSaida is all null gives DBNull, which shows as zero.
        If objTotal Is DBNull.Value Then
            lblTotalSaida.Text = "0,00"
        Else
            Dim totaled As Decimal = Convert.ToDecimal(objTotal)
            ' The pattern groups thousands and keeps two decimals using the current culture's
            ' separators, so 1234.5 shows as 1.234,50 where the culture uses a decimal comma.
            lblTotalSaida.Text = Format(totaled, "###,###,##0.00")
        End If

        ' The title repeats the range actually queried, taken from the parsed dates.
        Label4.Text = "SAÍDAS de Itens do Estoque - período: " + Format(dtDi, "dd/MM/yyyy") + " a " + Format(dtDf, "dd/MM/yyyy")
    End Sub

End Class

Option Compare Text

Partial Public Class frmListagem
    Inherits System.Windows.Forms.Form

    Private Structure pageDetails
        Dim columns As Integer
        Dim rows As Integer
        Dim startCol As Integer
        Dim startRow As Integer
    End Structure

    Friend Class FormatoIndexado
        Public Formato As String, Numero As Integer
        Default ReadOnly Property Texto(ByVal x As Integer) As String
            Get
                ' {0} takes Numero and {1} the index; with Formato "{0}-{1}", Numero 5 and index 3
                ' this gives "5-3".
                Return String.Format(Formato, Numero, x)
            End Get
        End Property
    End Class

    ' Define variables required to manage multiple pages of printing in the
    ' datagridview's printing event handler
    Private Sub PrintDocument5_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument5.PrintPage
        ImprimirEmCentesimos(sender, e)

        ' Begin the page with the header cell (take into account the header width)

        ' Place the header for the page on the graphic
        Dim r1 As Rectangle, r0 As Rectangle, r2 As Rectangle
        Dim sf1 As StringFormat

        ' Pages are looked up by keys 0 to Count - 1, so every index in that range must be present
        ' in the dictionary.
        Dim pagesToPrint As Integer = pages.Count
        ' Static locals keep their values between PrintPage calls, so startPage and pageNumber
        ' carry over from one page to the next and must be reset after the last page.
        Static pageNumber As Integer = 1

        Dim str As String = "Empresa: " & strNomeEmpresa & Space(10) & Format(Now, "dd/MM/yyyy") & Space(2) & _
            Format(Now, "HH:mm:ss") & Space(10) & "Pág." & pageNumber.ToString & "/" & pagesToPrint.ToString

        r0 = New Rectangle(0, 0, dgvPrint.RowHeadersWidth, dgvPrint.ColumnHeadersHeight)

        ' The company line is shifted 50 units past the row-header width.
        r1 = New Rectangle(50 + r0.Width, 20, PrintDocument1.DefaultPageSettings.PrintableArea.Width, Me.Label6.Height)
        e.Graphics.DrawString(str, Me.Label6.Font, Brushes.Black, r1)

        r2 = New Rectangle(20, r1.Bottom + 5, PrintDocument1.DefaultPageSettings.PrintableArea.Width, Me.Label4.Height)
        sf1 = New StringFormat
        sf1.Alignment = StringAlignment.Center
        sf1.LineAlignment = StringAlignment.Center
        ' sf1 is not passed here, so the title is not centred; the twenty spaces give its indent.
        e.Graphics.DrawString(Space(20) & Me.Label4.Text, Me.Label4.Font, Brushes.Black, r2)

        sf1.Alignment = StringAlignment.Near

        ' Size the header correctly so that it will line up with
        ' the rows in the print document.
        Dim iLeft As Integer = 5
        Dim iTop As Integer = r2.Bottom

        Static startPage As Integer = 0

        ' Print each page, starting wit the current value of
        ' startPage. 
        For page As Integer = startPage To pages.Count - 1

            r0 = New Rectangle(iLeft, iTop, dgvPrint.RowHeadersWidth, dgvPrint.ColumnHeadersHeight)

            iTop += dgvPrint.ColumnHeadersHeight

            ' Iterate through the rows in the current page.
            For row As Integer = Me.pages.Item(page).startRow _
                   To Me.pages.Item(page).startRow + _
                   Me.pages.Item(page).rows - 1

                If dgvPrint.Rows(row).HeaderCell.Value Is Nothing Then
                Else
                    r0 = New Rectangle(iLeft, iTop, dgvPrint.RowHeadersWidth, dgvPrint.Rows(row).Height)
                    e.Graphics.FillRectangle(SystemBrushes.ControlLight, r0)
                    e.Graphics.DrawRectangle(Pens.Black, r0)
                    e.Graphics.DrawString(dgvPrint.Rows(row).HeaderCell.Value.ToString, Me.dgvPrint.Font, Brushes.Black, CType(r0, RectangleF), sf1)
                End If
                iTop += dgvPrint.Rows(row).Height
            Next

            ' r0 is always as wide as the row headers here, so the column headers start just right
            ' of the row header column.
            iLeft += r0.Width


            ' Print columns for the current page

            iTop = r2.Bottom

            For col As Integer = Me.pages.Item(page).startCol _
                To Me.pages.Item(page).startCol + _
                Me.pages.Item(page).columns - 1

                r0 = New Rectangle(iLeft, iTop, dgvPrint.Columns(col).Width, dgvPrint.ColumnHeadersHeight)
                e.Graphics.DrawRectangle(Pens.Black, r0)

                ' Columns 0 and 1 are centred and column 2 is left-aligned; later columns keep
                ' whatever alignment sf1 last had.
                If col = 0 Or col = 1 Then
                    sf1.Alignment = StringAlignment.Center
                Else
                    If col = 2 Then
                        sf1.Alignment = StringAlignment.Near
                    End If
                End If

                e.Graphics.DrawString(dgvPrint.Columns(col).HeaderCell.Value.ToString, dgvPrint.Font, Brushes.Black, CType(r0, RectangleF), sf1)

                ' Increment the left of the page by the width of a column.
                iLeft += dgvPrint.Columns(col).Width
            Next

            ' Data rows start one column-header height below the title, level with the row headers
            ' drawn above.
            iTop = r2.Bottom + Me.dgvPrint.ColumnHeadersHeight

            ' Print rows for the current page.

            For row As Integer = Me.pages.Item(page).startRow _
To Me.pages.Item(page).startRow + _
Me.pages.Item(page).rows - 1

                ' Add the total width of the header row for each time
                ' a new page is started.
                iLeft = 5 + dgvPrint.RowHeadersWidth


                ' Print each cell in a row.
                For col As Integer = Me.pages.Item(page).startCol _
        To Me.pages.Item(page).startCol + _
        Me.pages.Item(page).columns - 1

                    r0 = New Rectangle(iLeft, iTop, dgvPrint.Columns(col).Width, dgvPrint.Rows(row).Height)

                    e.Graphics.DrawRectangle(Pens.Black, r0)

                    If col = 0 Or col = 1 Then
                        sf1.Alignment = StringAlignment.Center
                    Else
                        If col = 2 Then
                            sf1.Alignment = StringAlignment.Near
                        End If
                    End If

                    e.Graphics.DrawString(dgvPrint(col, row).FormattedValue.ToString, dgvPrint.Font, Brushes.Black, CType(r0, RectangleF), sf1)

                    ' Increment the left of the page by the width of a column.
                    iLeft += dgvPrint.Columns(col).Width
                Next
                ' Increment the top of the page by the height of a row.
                iTop += dgvPrint.Rows(row).Height

            Next

            ' Determine whether to print another page.
            If Not (page = pages.Count - 1) Then
                ' Increment startpage so printing will not start over.
                startPage = page + 1
                ' Set hasMorePages so the PagePrint event will fire again.
                e.HasMorePages = True

                ' Increment the pageNumber.
                pageNumber += 1

                ' One page is printed per PrintPage event; returning here with HasMorePages set
                ' makes the event fire again for startPage.
                sf1.Dispose()
                Return
            End If

            ' Reset the variables when printing is done.
            startPage = 0
            ' Reached only after the last page, leaving the next print job to start again at page
            ' 0 and page number 1.
            pageNumber = 1
        Next
        sf1.Dispose()
    End Sub

    'Codigo para tela de ajuda
    Private Sub tstAjuda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstAjuda.Click
        Help.ShowHelp(Me.ParentForm, "ecu.chm", HelpNavigator.Topic, "ecuRelatorio.htm")
    End Sub

    Private Sub dgvPrint_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvPrint.Sorted
        ' Negative movements are coloured only when tstIndice is 3.
        If tstIndice <> 3 Then Exit Sub

        Dim i As Integer, valor As Double

        If dgvPrint.Rows.Count <= 0 Then Exit Sub

        For i = 0 To dgvPrint.Rows.Count - 1
            valor = Convert.ToDouble(dgvPrint.Rows(i).Cells("EntradaSaida").Value)

            If valor < 0 Then
                ' Only negative values are coloured; nothing here clears the red.
                dgvPrint.Rows(i).Cells("EntradaSaida").Style.ForeColor = Color.Red
            End If
        Next
    End Sub

End Class

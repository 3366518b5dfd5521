' Splits the dgvPrint grid into printed pages and draws them one page at a time. Each BeginPrint
' handler rebuilds the shared pages dictionary in two passes. The first pass groups columns into
' slices that fit the usable width. The second pass groups rows into bands that fit the usable
' height. Each band repeats every column slice, so keys run band by band: key = band *
' maxPagesWide + slice. PrintDocument4_PrintPage reads those entries in key order, printing one
' per call, and keeps its position in static locals. It therefore depends on BeginPrint having
' filled pages, maxPagesWide and maxPagesTall for the same job.
Option Compare Text

Imports System.Drawing.Printing

Partial Public Class frmListagem
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Clears pages at the start of each PrintDocument4 job so no entries from an earlier job
    ''' remain. PrintPage walks keys 0 to Count-1, so the keys built here have no gaps.
    ''' </summary>
    Private Sub PrintDocument4_BeginPrint(ByVal sender As Object, _
     ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument4.BeginPrint

        ' OriginAtMargins is on and the margins are zero, so PrintPage coordinates such as 5 and
        ' 20 are measured from the top-left of the margin bounds, which is the page edge here.
        PrintDocument4.OriginAtMargins = True
        PrintDocument4.DefaultPageSettings.Margins = _
         New Margins(0, 0, 0, 0)

        pages = New Dictionary(Of Integer, pageDetails)

        ' These starting values are always replaced in one of the branches below.
        Dim printableWidth As Integer = _
         CInt(PrintDocument4.DefaultPageSettings.PrintableArea.Width) - 40
        Dim printableHeight As Integer = _
         CInt(PrintDocument4.DefaultPageSettings.PrintableArea.Height) + Me.Label4.Height

        If Me.arrResult IsNot Nothing Then
            ' When arrResult(2) converts to True, the printable area's height and width are
            ' swapped, so the layout is computed for a page turned sideways. With no arrResult,
            ' the full page Bounds are used instead of the printable area. Every branch keeps 40
            ' units of slack.
            If Convert.ToBoolean(Me.arrResult(2)) = True Then
                printableWidth = _
                CInt(PrintDocument4.DefaultPageSettings.PrintableArea.Height) - 40
                printableHeight = _
                CInt(PrintDocument4.DefaultPageSettings.PrintableArea.Width) - 40
            Else
                printableWidth = _
                    CInt(PrintDocument4.DefaultPageSettings.PrintableArea.Width) - 40
                printableHeight = _
                 CInt(PrintDocument4.DefaultPageSettings.PrintableArea.Height) - 40
            End If
        Else
            printableWidth = _
             CInt(PrintDocument4.DefaultPageSettings.Bounds.Width) - 40
            printableHeight = _
             CInt(PrintDocument4.DefaultPageSettings.Bounds.Height) - 40
        End If

        ' Page 0 exists before the loop, so the first run of columns already has an entry whose
        ' startCol defaults to 0.
        Dim intPageCount As Integer = 0
        pages.Add(intPageCount, New pageDetails)

        Dim pagecols As Integer = 0
        Dim pagewidth As Integer = dgvPrint.RowHeadersWidth

        For colCount As Integer = 0 To dgvPrint.Columns.Count - 1

            'increment col counter if the next column will still fit on the page
            If pagewidth + dgvPrint.Columns(colCount).Width < printableWidth Then

                ' The fit test is strict. With RowHeadersWidth 40, columns 300, 300 and 300 and
                ' printableWidth 700: 340 and 640 fit, but 940 does not, so page 0 gets 2 columns
                ' and column 2 starts page 1.
                pagewidth += dgvPrint.Columns(colCount).Width
                pagecols += 1

            Else

                'else if the next col won't fit then
                'create a record for this page
                pages(intPageCount) = New pageDetails With { _
                 .columns = pagecols, _
                 .rows = 0, _
                 .startCol = pages(intPageCount).startCol}

                'reset the variables and get ready for a new page
                pagewidth = dgvPrint.RowHeadersWidth + _
                 dgvPrint.Columns(colCount).Width
                ' The column that did not fit opens the new page, so it counts as that page's
                ' first column and the width restarts from it.
                pagecols = 1
                intPageCount += 1

                'add a new page
                pages.Add(intPageCount, New pageDetails With {.startCol = colCount})

            End If

            'add the last page record as the loop will end without saving it
            If colCount = dgvPrint.Columns.Count - 1 Then
                ' On the last column, the open page has not been stored yet and still shows 0
                ' columns. This stores its count, which is 1 in the example above.
                If pages(intPageCount).columns = 0 Then
                    pages(intPageCount) = New pageDetails With { _
                     .columns = pagecols, _
                     .rows = 0, _
                     .startCol = pages(intPageCount).startCol}
                End If
            End If

        Next

        ' At this point the keys are consecutive from 0, so Max + 1 is the number of slices
        ' across. Keys 0 and 1 give 2.
        maxPagesWide = pages.Keys.Max + 1

        Dim intPageCount3 As Integer = 0
        Dim intRowCount As Integer = 0
        ' Each band starts from the height AlturaAcimaDasLinhas returns, so that height is charged
        ' against every page before any rows are added.
        Dim intPageFullHeight As Integer = AlturaAcimaDasLinhas()

        ' The loop stops at Rows.Count - 2, so the grid's final row is never laid out. With one
        ' row or none, the loop does not run and every entry keeps rows = 0.
        For intPageFullCount As Integer = 0 To dgvPrint.Rows.Count - 2

            ' Worked example: the start height is 100, every row is 22 and printableHeight is
            ' 1000. Rows 0 to 39 fit, reaching 980. Row 40 would reach 1002, so it opens the next
            ' band.
            If intPageFullHeight + dgvPrint.Rows(intPageFullCount).Height < _
             printableHeight Then

                intPageFullHeight += _
                 dgvPrint.Rows(intPageFullCount).Height
                intRowCount += 1

            Else

                ' Closes the current band by giving its first slice the rows counted so far. Its
                ' startRow stays as it was set when the band opened.
                pages(intPageCount3) = New pageDetails With { _
                 .columns = pages(intPageCount3).columns, _
                 .rows = intRowCount, _
                 .startCol = pages(intPageCount3).startCol, _
                 .startRow = pages(intPageCount3).startRow}

                ' The other slices of the band get the same row count and take the first slice's
                ' startRow, so every slice prints the same rows.
                For extPage As Integer = 1 To maxPagesWide - 1

                    pages(intPageCount3 + extPage) = New pageDetails With { _
                     .columns = pages(intPageCount3 + extPage).columns, _
                     .rows = intRowCount, _
                     .startCol = pages(intPageCount3 + extPage).startCol, _
                     .startRow = pages(intPageCount3).startRow}

                Next

                ' Moves to the first key of the next band. With 2 slices across, the second band
                ' uses keys 2 and 3.
                intPageCount3 += maxPagesWide

                For pageCountAdd As Integer = 0 To maxPagesWide - 1

                    ' Copies the column layout of the first band (keys 0 to maxPagesWide-1) into
                    ' the new band, starting at the row that did not fit.
                    pages.Add(intPageCount3 + pageCountAdd, New pageDetails With { _
                     .columns = pages(pageCountAdd).columns, _
                     .rows = 0, _
                     .startCol = pages(pageCountAdd).startCol, _
                     .startRow = intPageFullCount})

                Next

                ' The overflowing row is the first row of the new band, so its height is already
                ' counted and the row count restarts at 1.
                intPageFullHeight = AlturaAcimaDasLinhas() + _
                 dgvPrint.Rows(intPageFullCount).Height
                intRowCount = 1

            End If

            'add the last page record as the loop will end without saving it
            If intPageFullCount = dgvPrint.Rows.Count - 2 Then
                ' After the last row that is laid out, the open band's entries still have rows =
                ' 0, so they receive the final count. Bands closed earlier are left as they are.
                For extPage As Integer = 0 To maxPagesWide - 1
                    If pages(intPageCount3 + extPage).rows = 0 Then
                        pages(intPageCount3 + extPage) = New pageDetails With { _
                         .columns = pages(intPageCount3 + extPage).columns, _
                         .rows = intRowCount, _
                         .startCol = pages(intPageCount3 + extPage).startCol, _
                         .startRow = pages(intPageCount3 + extPage).startRow}
                    End If
                Next
            End If

        Next

        ' Each band adds exactly maxPagesWide entries, so integer division gives the number of
        ' bands. For example, 6 entries with 2 across give 3.
        maxPagesTall = pages.Count \ maxPagesWide

    End Sub

    ''' <summary>
    ''' Draws one entry of pages per call, in key order, and uses HasMorePages to ask for the next
    ''' call until the last entry is printed.
    ''' </summary>
    Private Sub PrintDocument4_PrintPage(ByVal sender As Object, _
     ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument4.PrintPage
        ImprimirEmCentesimos(sender, e)

        ' The total shown in the header is the number of entries, which is maxPagesWide times
        ' maxPagesTall, and not the number of row bands.
        Dim intCount As Integer = pages.Count
        ' A Static local keeps the page number between PrintPage calls. It goes back to 1 after
        ' the last page, so the next job numbers from 1 again.
        Static intPageNumber As Integer = 1

        ' Now is read on every call, so the printed time can change from page to page within one
        ' job.
        Dim headerText As String = "Empresa: " & strNomeEmpresa &
                                    Space(10) & Format(Now, "dd/MM/yyyy") &
                                     Space(2) & Format(Now, "HH:mm:ss") &
                                      Space(10) & "Pág." & intPageNumber.ToString() &
                                       "/" & intCount.ToString()

        Dim rectTopLeftHead As New Rectangle(0, 0, dgvPrint.RowHeadersWidth, _
         dgvPrint.ColumnHeadersHeight)
        Dim rectHeaderString As New Rectangle(50 + rectTopLeftHead.Width, 20, _
         CInt(PrintDocument1.DefaultPageSettings.PrintableArea.Width), _
          Me.Label6.Height)
        e.Graphics.DrawString(headerText, Me.Label6.Font, Brushes.Black, _
         rectHeaderString)

        Dim rectFilial As New Rectangle(20, rectHeaderString.Bottom + 5, _
         CInt(PrintDocument1.DefaultPageSettings.PrintableArea.Width), _
          Me.Label4.Height)

        Dim strFormat As New StringFormat()
        strFormat.Alignment = StringAlignment.Center
        strFormat.LineAlignment = StringAlignment.Center

        ' The Label4 text is drawn with 20 leading spaces. Its rectangle's Bottom is the reference
        ' for everything drawn below it.
        e.Graphics.DrawString(Space(20) + Me.Label4.Text, Me.Label4.Font, _
         Brushes.Black, rectFilial)

        strFormat.Alignment = StringAlignment.Near

        Dim pageCount As Integer
        Dim leftMargin As Integer = 5
        Dim topMargin As Integer = rectFilial.Bottom + 5

        ' pageCounter holds the key of the next entry to print. The loop starts there, but it
        ' returns after one pass unless that entry is the last one.
        Static pageCounter As Integer = 0
        Dim rectTopLeft As New Rectangle

        For pageCount = pageCounter To pages.Count - 1

            ' rectTopLeft starts as the corner above the row headers. Its width is RowHeadersWidth
            ' whether or not any row header gets drawn, and the step that moves past the headers
            ' relies on that.
            rectTopLeft = New Rectangle(leftMargin, _
                                        topMargin, _
                                        dgvPrint.RowHeadersWidth, _
                                        dgvPrint.ColumnHeadersHeight)

            ' Row headers start one column-header height lower, leaving space for the row of
            ' column headers.
            topMargin += dgvPrint.ColumnHeadersHeight

            'Print Row Headers
            For rowCount As Integer = pages(pageCount).startRow To pages(pageCount).startRow + _
             pages(pageCount).rows - 1

                ' A row whose header has no value draws nothing but still moves topMargin down, so
                ' later headers stay level with their rows.
                If dgvPrint.Rows(rowCount).HeaderCell.Value Is Nothing Then
                Else
                    rectTopLeft = New Rectangle(leftMargin, _
                                                topMargin, _
                                                dgvPrint.RowHeadersWidth, _
                                                dgvPrint.Rows(rowCount).Height)

                    e.Graphics.FillRectangle(SystemBrushes.ControlLight, _
                     rectTopLeft)
                    e.Graphics.DrawRectangle(Pens.Black, rectTopLeft)
                    e.Graphics.DrawString(dgvPrint.Rows(rowCount).HeaderCell.Value.ToString, _
                     dgvPrint.Font, Brushes.Black, rectTopLeft, strFormat)
                End If

                topMargin += dgvPrint.Rows(rowCount).Height

            Next

            ' Moves right past the row-header strip, so leftMargin becomes 5 + RowHeadersWidth.
            leftMargin += rectTopLeft.Width

            'Print column headers
            topMargin = rectFilial.Bottom

            ' Draws only this slice's columns, from startCol to startCol + columns - 1. For
            ' example, startCol 2 with 1 column draws only column 2.
            For colCount As Integer = pages(pageCount).startCol To pages(pageCount).startCol + _
             pages(pageCount).columns - 1

                Dim rectHeader As New Rectangle(leftMargin, _
                                                topMargin, _
                                                dgvPrint.Columns(colCount).Width, _
                                                dgvPrint.ColumnHeadersHeight)

                e.Graphics.DrawRectangle(Pens.Black, rectHeader)

                ' Column 0 is centred and the other columns are left-aligned. strFormat is shared
                ' by every DrawString call, so the alignment is set again for each column.
                If colCount = 0 Then
                    strFormat.Alignment = StringAlignment.Center
                Else
                    strFormat.Alignment = StringAlignment.Near
                End If
                e.Graphics.DrawString(dgvPrint.Columns(colCount).HeaderCell.Value.ToString(), _
                 dgvPrint.Font, Brushes.Black, rectHeader, strFormat)

                leftMargin += dgvPrint.Columns(colCount).Width

            Next

            topMargin = rectFilial.Bottom + dgvPrint.ColumnHeadersHeight


            ' Cells cover this entry's band of rows within its slice of columns. Each row restarts
            ' at the left edge just past the row headers.
            For rowCount As Integer = pages(pageCount).startRow To pages(pageCount).startRow + _
             pages(pageCount).rows - 1

                leftMargin = 5 + dgvPrint.RowHeadersWidth

                For colCount As Integer = pages(pageCount).startCol To pages( _
                 pageCount).startCol + pages(pageCount).columns - 1

                    Dim rectCell As New Rectangle(leftMargin, topMargin,
                                                  dgvPrint.Columns(colCount).Width,
                                                   dgvPrint.Rows(rowCount).Height)

                    e.Graphics.DrawRectangle(Pens.Black, rectCell)

                    If colCount = 0 Then
                        strFormat.Alignment = StringAlignment.Center
                    Else
                        strFormat.Alignment = StringAlignment.Near
                    End If
                    ' FormattedValue is the text as the grid formats it for display, not the raw
                    ' cell value.
                    e.Graphics.DrawString(dgvPrint(colCount, rowCount).FormattedValue.ToString(), _
                     dgvPrint.Font, Brushes.Black, rectCell, strFormat)

                    leftMargin += dgvPrint.Columns(colCount).Width
                Next

                topMargin += dgvPrint.Rows(rowCount).Height

            Next

            ' If entries remain, the next key is saved, HasMorePages asks for another call, and
            ' the sub returns after this one page. On the last entry, both statics are reset so
            ' the next job starts at key 0, page 1. HasMorePages is left False, which ends the
            ' job.
            If pageCount <> pages.Count - 1 Then
                pageCounter = pageCount + 1
                e.HasMorePages = True
                intPageNumber += 1
                Exit Sub
            Else
                pageCounter = 0
                intPageNumber = 1
            End If

        Next

    End Sub

    ''' <summary>
    ''' Builds the same layout from PrintDocument5's page settings into the same shared pages,
    ''' maxPagesWide and maxPagesTall fields, replacing any layout an earlier job left there.
    ''' </summary>
    Private Sub PrintDocument5_BeginPrint(ByVal sender As Object, _
     ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument5.BeginPrint

        PrintDocument5.OriginAtMargins = True
        PrintDocument5.DefaultPageSettings.Margins = _
         New Margins(0, 0, 0, 0)

        pages = New Dictionary(Of Integer, pageDetails)

        Dim printableWidth As Integer = _
         CInt(PrintDocument5.DefaultPageSettings.PrintableArea.Width) - 40
        Dim printableHeight As Integer = _
         CInt(PrintDocument5.DefaultPageSettings.PrintableArea.Height) + Me.Label4.Height

        ' Worked example: with a printable area 827 wide and 1169 tall and arrResult(2) True,
        ' printableWidth is 1129 and printableHeight is 787. If arrResult(2) is False, they are
        ' 787 and 1129.
        If Me.arrResult IsNot Nothing Then
            If Convert.ToBoolean(Me.arrResult(2)) = True Then
                printableWidth = _
                CInt(PrintDocument5.DefaultPageSettings.PrintableArea.Height) - 40
                printableHeight = _
                CInt(PrintDocument5.DefaultPageSettings.PrintableArea.Width) - 40
            Else
                printableWidth = _
                    CInt(PrintDocument5.DefaultPageSettings.PrintableArea.Width) - 40
                printableHeight = _
                 CInt(PrintDocument5.DefaultPageSettings.PrintableArea.Height) - 40
            End If
        Else
            printableWidth = _
             CInt(PrintDocument5.DefaultPageSettings.Bounds.Width) - 40
            printableHeight = _
             CInt(PrintDocument5.DefaultPageSettings.Bounds.Height) - 40
        End If

        Dim intPageCount As Integer = 0
        pages.Add(intPageCount, New pageDetails)

        Dim pagecols As Integer = 0
        Dim pagewidth As Integer = dgvPrint.RowHeadersWidth

        ' A column that would exactly fill the width does not fit. With RowHeadersWidth 40, widths
        ' 200 and 460 and printableWidth 700, 40 + 200 + 460 equals 700, so column 1 starts page
        ' 1.
        For colCount As Integer = 0 To dgvPrint.Columns.Count - 1

            'increment col counter if the next column will still fit on the page
            If pagewidth + dgvPrint.Columns(colCount).Width < printableWidth Then

                pagewidth += dgvPrint.Columns(colCount).Width
                pagecols += 1

            Else

                'else if the next col won't fit then
                'create a record for this page
                pages(intPageCount) = New pageDetails With { _
                 .columns = pagecols, _
                 .rows = 0, _
                 .startCol = pages(intPageCount).startCol}

                'reset the variables and get ready for a new page
                pagewidth = dgvPrint.RowHeadersWidth + _
                 dgvPrint.Columns(colCount).Width
                pagecols = 1
                intPageCount += 1

                'add a new page
                pages.Add(intPageCount, New pageDetails With {.startCol = colCount})

            End If

            'add the last page record as the loop will end without saving it
            If colCount = dgvPrint.Columns.Count - 1 Then
                ' Stores the column count of the last slice, which no overflow has recorded.
                If pages(intPageCount).columns = 0 Then
                    pages(intPageCount) = New pageDetails With { _
                     .columns = pagecols, _
                     .rows = 0, _
                     .startCol = pages(intPageCount).startCol}
                End If
            End If

        Next

        maxPagesWide = pages.Keys.Max + 1

        Dim intPageCount3 As Integer = 0
        Dim intRowCount As Integer = 0
        Dim intPageFullHeight As Integer = AlturaAcimaDasLinhas()

        ' Worked example with 2 slices across: if rows 0 to 39 fit, keys 0 and 1 get rows 40. Keys
        ' 2 and 3 are then added with startRow 40.
        For intPageFullCount As Integer = 0 To dgvPrint.Rows.Count - 2

            If intPageFullHeight + dgvPrint.Rows(intPageFullCount).Height < _
             printableHeight Then

                intPageFullHeight += _
                 dgvPrint.Rows(intPageFullCount).Height
                intRowCount += 1

            Else

                pages(intPageCount3) = New pageDetails With { _
                 .columns = pages(intPageCount3).columns, _
                 .rows = intRowCount, _
                 .startCol = pages(intPageCount3).startCol, _
                 .startRow = pages(intPageCount3).startRow}

                For extPage As Integer = 1 To maxPagesWide - 1

                    pages(intPageCount3 + extPage) = New pageDetails With { _
                     .columns = pages(intPageCount3 + extPage).columns, _
                     .rows = intRowCount, _
                     .startCol = pages(intPageCount3 + extPage).startCol, _
                     .startRow = pages(intPageCount3).startRow}

                Next

                intPageCount3 += maxPagesWide

                For pageCountAdd As Integer = 0 To maxPagesWide - 1

                    ' Each new entry takes columns and startCol from the matching slice of band 0,
                    ' so every band splits its columns the same way.
                    pages.Add(intPageCount3 + pageCountAdd, New pageDetails With { _
                     .columns = pages(pageCountAdd).columns, _
                     .rows = 0, _
                     .startCol = pages(pageCountAdd).startCol, _
                     .startRow = intPageFullCount})

                Next

                ' The new band's height restarts from AlturaAcimaDasLinhas() plus the overflowing
                ' row's height.
                intPageFullHeight = AlturaAcimaDasLinhas() + _
                 dgvPrint.Rows(intPageFullCount).Height
                intRowCount = 1

            End If

            'add the last page record as the loop will end without saving it
            If intPageFullCount = dgvPrint.Rows.Count - 2 Then
                ' Fills the rows of the still-open last band. A grid whose rows all fit leaves a
                ' single band.
                For extPage As Integer = 0 To maxPagesWide - 1
                    If pages(intPageCount3 + extPage).rows = 0 Then
                        pages(intPageCount3 + extPage) = New pageDetails With { _
                         .columns = pages(intPageCount3 + extPage).columns, _
                         .rows = intRowCount, _
                         .startCol = pages(intPageCount3 + extPage).startCol, _
                         .startRow = pages(intPageCount3 + extPage).startRow}
                    End If
                Next
            End If

        Next

        ' For example, 3 slices across and 9 entries give maxPagesTall 3.
        maxPagesTall = pages.Count \ maxPagesWide

    End Sub

End Class

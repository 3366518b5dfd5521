' Draws a sales receipt onto the printer page, one text line at a time, when PrintDocumentCupom
' raises its PrintPage event. It uses the monospaced Courier New font, so character counts act as
' column positions. The paper width in prnLarguraPapel (56, 70 or 80) selects one of three
' branches. Each prints the same sequence with different column widths: company header, customer,
' receipt number and date, column titles, then two lines per row of ModuloECU.dSetRelatorio. After
' the branch, the rows of ModuloECU.dSetTotais supply the subtotal, discount and final total,
' right-aligned to the branch's width, followed by a signature line. Every vertical position is a
' running line counter times the font's line height, and all data comes from ModuloECU fields and
' txtCliente, which must be filled before printing starts.
Option Compare Text

Imports System.Drawing.Printing

Partial Public Class frmCupom
    Inherits System.Windows.Forms.Form

    ' Imprimir relatório
    Private Sub PrintDocumentCupom_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocumentCupom.PrintPage

        Dim intLinha As Integer
        ' Reused for two counts: first the number of item rows, later the number of rows in the
        ' totals table, which selects how many total lines print.
        Dim intTotLinhas As Integer
        Dim strColuna As String

        ' Altura da fonte e controles principais
        Dim intTamFonte As Integer = 0 : intTamFonte = ModuloECU.prnFonte

        ' Seta uma fonte para o PrintPage
        Dim f As New System.Drawing.Font("Courier New", intTamFonte, System.Drawing.FontStyle.Regular)

        ' Seta margens do papel em zero
        Dim myMargins As System.Drawing.Printing.Margins = New System.Drawing.Printing.Margins(0, 0, 0, 0)
        ' The margins are set on the document's default page settings from inside the page event,
        ' and every string below is drawn at x = 0.
        PrintDocumentCupom.DefaultPageSettings.Margins = myMargins

        ' Altura do espaçamento vertical
        Dim intAltura As Integer

        ' Formato da fonte
        Dim FontFormat As New Drawing.StringFormat()
        FontFormat.Alignment = StringAlignment.Near
        ' With Center line alignment, the y passed to DrawString is the vertical middle of the
        ' text line, not its top. Starting the counter at 1 below keeps the first line's upper
        ' half on the page.
        FontFormat.LineAlignment = StringAlignment.Center

        ' Iniciando a contagem de linhas
        intAltura = 1
        intLinha = 0 ' Começa no zero para o cabeçalho

        ' Coordenadas iniciais
        intLinha = intLinha + 1
        intAltura = 0 + (intLinha * f.GetHeight)

        ' strCab1, strCab2 and strCab3 hold the column titles first, then are reused inside the
        ' loop for each row's code, description and unit value; strColuna1 holds the quantity and
        ' strTotal the item total.
        Dim strColuna1 As String
        Dim strCab1 As String = String.Empty
        Dim strCab2 As String
        Dim strCab3 As String
        ' Each width branch must set this line of dashes, because it is drawn again after the
        ' items and as the signature line. If no branch runs, it stays empty and those lines print
        ' blank.
        Dim strTraco As String = String.Empty
        Dim strTotal As String
        Dim decTotal As Decimal

        Dim strNomeCliente As String

        Dim strNomeEmpresa As String
        Dim strDataVenda As String

        ' The layout width in characters: 36, 42 or 48. It also sets the width to which the
        ' company name is cut and the total lines are right-aligned. If prnLarguraPapel matches no
        ' branch, it keeps its default of 0.
        Dim intPadEsq As Integer

        ' The three branches differ only in widths, spacing and label text. In each branch, both
        ' printed lines of an item add up exactly to intPadEsq characters.
        If prnLarguraPapel = 56 Then ' Layout para 56mm de largura
            intPadEsq = 36

            ' Impressão do Nome da empresa
            strNomeEmpresa = String.Empty
            If ModuloECU.strNomeEmpresa.Length > intPadEsq Then
                ' Remove from position intPadEsq to the end keeps the leftmost characters. A
                ' 40-character name becomes its first 36 on 56 mm paper; shorter names print
                ' unchanged.
                strNomeEmpresa = ModuloECU.strNomeEmpresa.Remove(intPadEsq, ModuloECU.strNomeEmpresa.Length - intPadEsq)
            Else
                strNomeEmpresa = ModuloECU.strNomeEmpresa
            End If
            e.Graphics.DrawString(strNomeEmpresa, f, System.Drawing.Brushes.Black, 0, intAltura, FontFormat)

            intLinha = intLinha + 1
            intAltura = 0 + (intLinha * f.GetHeight)

            ' Impressão do CNPJ da empresa
            If ModuloECU.strCnpjEmpresa.Length > 0 Then
                ' The optional CNPJ, address and info lines print only when non-empty. The counter
                ' advances only inside each If, so a missing field leaves no blank line. These
                ' lines are not cut to the layout width.
                e.Graphics.DrawString(("CNPJ: " + ModuloECU.strCnpjEmpresa), f, System.Drawing.Brushes.Black, 0, intAltura, FontFormat)

                intLinha = intLinha + 1
                intAltura = 0 + (intLinha * f.GetHeight)
            End If

            ' Impressão do endereço da empresa
            If ModuloECU.strEndEmpresa.Length > 0 Then
                e.Graphics.DrawString((ModuloECU.strEndEmpresa), f, System.Drawing.Brushes.Black, 0, intAltura, FontFormat)

                intLinha = intLinha + 1
                intAltura = 0 + (intLinha * f.GetHeight)
            End If

            ' Impressão do site da empresa
            If ModuloECU.strInfEmpresa.Length > 0 Then
                e.Graphics.DrawString((ModuloECU.strInfEmpresa), f, System.Drawing.Brushes.Black, 0, intAltura, FontFormat)

                intLinha = intLinha + 1
                intAltura = 0 + (intLinha * f.GetHeight)
            End If

            ' Impressão do nome do cliente (ou preferencial)
            intLinha = intLinha + 1
            strNomeCliente = String.Empty
            ' The length is tested before trimming, so a name made only of spaces prints as a
            ' blank line rather than the fallback text.
            If Me.txtCliente.TextLength > 0 Then
                strNomeCliente = Trim(Me.txtCliente.Text)
            Else
                strNomeCliente = "Cliente preferencial..."
            End If
            e.Graphics.DrawString(strNomeCliente, f, System.Drawing.Brushes.Black, 0, intAltura, FontFormat)
            ' The increment before drawing is not applied to intAltura, so the name lands on the
            ' next free line. Together with this +2, it leaves two blank lines before the receipt
            ' number.
            intLinha = intLinha + 2
            intAltura = 0 + (intLinha * f.GetHeight)

            ' Impressão do número do cupom e data da venda
            strDataVenda = "Cupom: " + ModuloECU.intIdCupom.ToString() + Space(2) + Format(ModuloECU.dteDiaCupom, "dd/MM/yyyy H:mm:ss")
            ' The time pattern "H" gives a 24-hour hour without a leading zero. This line is not
            ' cut to the layout width.
            e.Graphics.DrawString(strDataVenda, f, System.Drawing.Brushes.Black, 0, intAltura, FontFormat)

            ' Advancing by 2 leaves one blank line before the column titles.
            intLinha = intLinha + 2
            intAltura = 0 + (intLinha * f.GetHeight)

            ' Cabeçalho do relatório
            strCab2 = String.Empty

            ' The first title line labels the code and description line of each item; the second
            ' labels the value, quantity and total line that follows it.
            strCab1 = "CÓD.ITEM       DESCRIÇÃO            "
            strCab2 = " VALOR UNID.  QUANT    TOTAL DO ITEM"
            strTraco = "------------------------------------"

            e.Graphics.DrawString(strCab1, f, System.Drawing.Brushes.Black, 0, intAltura, FontFormat)
            intLinha = intLinha + 1
            intAltura = 0 + (intLinha * f.GetHeight)
            e.Graphics.DrawString(strCab2, f, System.Drawing.Brushes.Black, 0, intAltura, FontFormat)
            intLinha = intLinha + 1
            intAltura = 0 + (intLinha * f.GetHeight)
            e.Graphics.DrawString(strTraco, f, System.Drawing.Brushes.Black, 0, intAltura, FontFormat)

            intLinha = intLinha + 1
            intAltura = 0 + (intLinha * f.GetHeight)


            ' Impressão dos dados
            intTotLinhas = ModuloECU.dSetRelatorio.Tables(0).Rows.Count
            strColuna1 = String.Empty
            decTotal = 0

            ' Leitura e impressão dos registros
            For i As Integer = 0 To intTotLinhas - 1

                strColuna1 = String.Empty

                ' Impressão dos dados da coluna
                strCab1 = ModuloECU.dSetRelatorio.Tables(0).Rows(i).Item(1).ToString
                ' Columns 1 to 5 of each row are read by position; column 0 is never printed. A
                ' database null converts through ToString to an empty string and is then treated
                ' as a blank field.
                strCab2 = ModuloECU.dSetRelatorio.Tables(0).Rows(i).Item(2).ToString
                strCab3 = ModuloECU.dSetRelatorio.Tables(0).Rows(i).Item(3).ToString
                strColuna1 = ModuloECU.dSetRelatorio.Tables(0).Rows(i).Item(4).ToString
                strTotal = ModuloECU.dSetRelatorio.Tables(0).Rows(i).Item(5).ToString


                ' Preenchendo informações vazias
                If Trim(strCab1) = "" Then
                    ' Empty or all-space values become spaces of exactly the field width, so the
                    ' columns after them stay in place.
                    strCab1 = Space(13)
                End If
                If Trim(strCab2) = "" Then
                    strCab2 = Space(21)
                End If
                If Trim(strCab3) = "" Then
                    strCab3 = Space(12)
                End If
                If Trim(strColuna1) = "" Then
                    strColuna1 = Space(6)
                End If
                If Trim(strTotal) = "" Then
                    strTotal = Space(16)
                End If

                ' Preenchendo informações com ajuste
                ' Código do Item = 13 caracteres
                If strCab1.Length = 13 Then
                    ' Nada a fazer
                ElseIf strCab1.Length > 13 Then
                    ' Text fields are left-aligned. Longer values keep their leftmost 13
                    ' characters, and shorter ones get trailing spaces.
                    strCab1 = strCab1.Remove(13, strCab1.Length - 13)
                Else
                    strCab1 = strCab1.PadRight(13)
                End If

                ' Descrição = 21 caracteres
                If strCab2.Length = 21 Then
                    ' Nada a fazer
                ElseIf strCab2.Length > 21 Then
                    ' The description column is 21 characters here: 13 for the code, 2 spaces and
                    ' 21 make 36, the value of intPadEsq.
                    strCab2 = strCab2.Remove(21, strCab2.Length - 21)
                Else
                    strCab2 = strCab2.PadRight(21)
                End If

                ' The first printed line of the item is exactly 36 characters.
                strCab1 = strCab1 + Space(2) + strCab2

                ' Impressão
                e.Graphics.DrawString(strCab1, f, System.Drawing.Brushes.Black, 0, intAltura, FontFormat)

                ' Valor Unitário-12 caracteres-alinha direita, Quantidade=6-alinha direita, Total-16-alinha direita
                intLinha = intLinha + 1
                intAltura = 0 + (intLinha * f.GetHeight)

                ' Valor Unitario = 12 caracteres
                If strCab3.Length = 12 Then
                    ' Nada a fazer
                ElseIf strCab3.Length > 12 Then
                    ' Numeric fields are right-aligned, and an over-long value keeps its rightmost
                    ' 12 characters. For example, "12,50" is padded to 7 spaces followed by
                    ' "12,50".
                    strCab3 = strCab3.Remove(0, strCab3.Length - 12)
                Else
                    strCab3 = strCab3.PadLeft(12)
                End If

                ' Quantidade = 6 caracteres
                If strColuna1.Length = 6 Then
                    ' Nada a fazer
                ElseIf strColuna1.Length > 6 Then
                    ' Although the quantity is right-aligned by PadLeft, an over-long quantity
                    ' keeps its leftmost 6 characters, unlike the value and total columns.
                    strColuna1 = strColuna1.Remove(6, strColuna1.Length - 6)
                Else
                    strColuna1 = strColuna1.PadLeft(6)
                End If

                'Total do item = 16 caracteres
                If strTotal.Length = 16 Then
                    ' Nada a fazer
                ElseIf strTotal.Length > 16 Then
                    ' As with the unit value, an over-long total keeps its rightmost 16
                    ' characters.
                    strTotal = strTotal.Remove(0, strTotal.Length - 16)
                Else
                    strTotal = strTotal.PadLeft(16)
                End If

                ' 12 + 1 + 6 + 1 + 16 = 36 characters, so the second line lines up with the title
                ' line above it.
                strColuna = strCab3 + Space(1) + strColuna1 + Space(1) + strTotal

                ' Impressão dos dados da coluna
                e.Graphics.DrawString(strColuna, f, System.Drawing.Brushes.Black, 0, intAltura, FontFormat)
                ' Each item always takes exactly two printed lines, whatever its content.
                intLinha = intLinha + 1
                intAltura = 0 + (intLinha * f.GetHeight)

            Next

        ElseIf prnLarguraPapel = 70 Then ' Layout para 70mm de largura
            ' The 70 mm layout is 42 characters wide. Its sequence matches the 56 mm branch, with
            ' a wider description, a 13-character unit value and wider gaps.
            intPadEsq = 42

            ' Impressão do Nome da empresa
            strNomeEmpresa = String.Empty
            If ModuloECU.strNomeEmpresa.Length > intPadEsq Then
                strNomeEmpresa = ModuloECU.strNomeEmpresa.Remove(intPadEsq, ModuloECU.strNomeEmpresa.Length - intPadEsq)
            Else
                strNomeEmpresa = ModuloECU.strNomeEmpresa
            End If
            e.Graphics.DrawString(strNomeEmpresa, f, System.Drawing.Brushes.Black, 0, intAltura, FontFormat)

            intLinha = intLinha + 1
            intAltura = 0 + (intLinha * f.GetHeight)

            ' Impressão do CNPJ da empresa
            If ModuloECU.strCnpjEmpresa.Length > 0 Then
                e.Graphics.DrawString(("CNPJ: " + ModuloECU.strCnpjEmpresa), f, System.Drawing.Brushes.Black, 0, intAltura, FontFormat)

                intLinha = intLinha + 1
                intAltura = 0 + (intLinha * f.GetHeight)
            End If

            ' Impressão do endereço da empresa
            If ModuloECU.strEndEmpresa.Length > 0 Then
                e.Graphics.DrawString((ModuloECU.strEndEmpresa), f, System.Drawing.Brushes.Black, 0, intAltura, FontFormat)

                intLinha = intLinha + 1
                intAltura = 0 + (intLinha * f.GetHeight)
            End If

            ' Impressão do site da empresa
            If ModuloECU.strInfEmpresa.Length > 0 Then
                e.Graphics.DrawString((ModuloECU.strInfEmpresa), f, System.Drawing.Brushes.Black, 0, intAltura, FontFormat)

                intLinha = intLinha + 1
                intAltura = 0 + (intLinha * f.GetHeight)
            End If

            ' Impressão do nome do cliente (ou preferencial)
            intLinha = intLinha + 1
            strNomeCliente = String.Empty
            If Me.txtCliente.TextLength > 0 Then
                strNomeCliente = Trim(Me.txtCliente.Text)
            Else
                strNomeCliente = "Cliente preferencial..."
            End If
            e.Graphics.DrawString(strNomeCliente, f, System.Drawing.Brushes.Black, 0, intAltura, FontFormat)
            intLinha = intLinha + 2
            intAltura = 0 + (intLinha * f.GetHeight)

            ' Impressão do número do cupom e data da venda
            strDataVenda = "Cupom no: " + ModuloECU.intIdCupom.ToString() + Space(5) + Format(ModuloECU.dteDiaCupom, "dd/MM/yyyy H:mm:ss")
            ' Uses the label "Cupom no: " and five spaces before the date, unlike the 56 mm
            ' layout.
            e.Graphics.DrawString(strDataVenda, f, System.Drawing.Brushes.Black, 0, intAltura, FontFormat)

            intLinha = intLinha + 2
            intAltura = 0 + (intLinha * f.GetHeight)

            ' Cabeçalho do relatório
            strCab2 = String.Empty

            ' The title lines for the 42-character layout.
            strCab1 = "CÓD.ITEM       DESCRIÇÃO                  "
            strCab2 = "VALOR UNIDADE    QUANT       TOTAL DO ITEM"
            strTraco = "------------------------------------------"

            e.Graphics.DrawString(strCab1, f, System.Drawing.Brushes.Black, 0, intAltura, FontFormat)
            intLinha = intLinha + 1
            intAltura = 0 + (intLinha * f.GetHeight)
            e.Graphics.DrawString(strCab2, f, System.Drawing.Brushes.Black, 0, intAltura, FontFormat)
            intLinha = intLinha + 1
            intAltura = 0 + (intLinha * f.GetHeight)
            e.Graphics.DrawString(strTraco, f, System.Drawing.Brushes.Black, 0, intAltura, FontFormat)

            intLinha = intLinha + 1
            intAltura = 0 + (intLinha * f.GetHeight)


            ' Impressão dos dados
            intTotLinhas = ModuloECU.dSetRelatorio.Tables(0).Rows.Count
            strColuna1 = String.Empty
            decTotal = 0

            ' Leitura e impressão dos registros
            For i As Integer = 0 To intTotLinhas - 1

                strColuna1 = String.Empty

                ' Impressão dos dados da coluna
                strCab1 = ModuloECU.dSetRelatorio.Tables(0).Rows(i).Item(1).ToString
                strCab2 = ModuloECU.dSetRelatorio.Tables(0).Rows(i).Item(2).ToString
                strCab3 = ModuloECU.dSetRelatorio.Tables(0).Rows(i).Item(3).ToString
                strColuna1 = ModuloECU.dSetRelatorio.Tables(0).Rows(i).Item(4).ToString
                strTotal = ModuloECU.dSetRelatorio.Tables(0).Rows(i).Item(5).ToString


                ' Preenchendo informações vazias
                If Trim(strCab1) = "" Then
                    strCab1 = Space(13)
                End If
                If Trim(strCab2) = "" Then
                    ' The blank description is 27 spaces, matching the description width used
                    ' below in this layout.
                    strCab2 = Space(27)
                End If
                If Trim(strCab3) = "" Then
                    strCab3 = Space(13)
                End If
                If Trim(strColuna1) = "" Then
                    strColuna1 = Space(6)
                End If
                If Trim(strTotal) = "" Then
                    strTotal = Space(16)
                End If

                ' Preenchendo informações com ajuste
                ' Código do Item = 13 caracteres
                If strCab1.Length = 13 Then
                    ' Nada a fazer
                ElseIf strCab1.Length > 13 Then
                    strCab1 = strCab1.Remove(13, strCab1.Length - 13)
                Else
                    strCab1 = strCab1.PadRight(13)
                End If

                ' Descrição = 27 caracteres
                If strCab2.Length = 27 Then
                    ' Nada a fazer
                ElseIf strCab2.Length > 27 Then
                    strCab2 = strCab2.Remove(27, strCab2.Length - 27)
                Else
                    strCab2 = strCab2.PadRight(27)
                End If

                ' 13 + 2 + 27 = 42 characters, equal to intPadEsq for this layout.
                strCab1 = strCab1 + Space(2) + strCab2

                ' Impressão
                e.Graphics.DrawString(strCab1, f, System.Drawing.Brushes.Black, 0, intAltura, FontFormat)

                ' Valor Unitário-13 caracteres-alinha direita, Quantidade=6-alinha direita, Total-16-alinha direita
                intLinha = intLinha + 1
                intAltura = 0 + (intLinha * f.GetHeight)

                ' Valor Unitario = 13 caracteres
                If strCab3.Length = 13 Then
                    ' Nada a fazer
                ElseIf strCab3.Length > 13 Then
                    strCab3 = strCab3.Remove(0, strCab3.Length - 13)
                Else
                    strCab3 = strCab3.PadLeft(13)
                End If

                ' Quantidade = 6 caracteres
                If strColuna1.Length = 6 Then
                    ' Nada a fazer
                ElseIf strColuna1.Length > 6 Then
                    strColuna1 = strColuna1.Remove(6, strColuna1.Length - 6)
                Else
                    strColuna1 = strColuna1.PadLeft(6)
                End If

                'Total do item = 16 caracteres
                If strTotal.Length = 16 Then
                    ' Nada a fazer
                ElseIf strTotal.Length > 16 Then
                    strTotal = strTotal.Remove(0, strTotal.Length - 16)
                Else
                    strTotal = strTotal.PadLeft(16)
                End If

                ' 13 + 3 + 6 + 4 + 16 = 42 characters; the wider gaps spread the three numbers
                ' across the line.
                strColuna = strCab3 + Space(3) + strColuna1 + Space(4) + strTotal

                ' Impressão dos dados da coluna
                e.Graphics.DrawString(strColuna, f, System.Drawing.Brushes.Black, 0, intAltura, FontFormat)
                intLinha = intLinha + 1
                intAltura = 0 + (intLinha * f.GetHeight)

            Next

        ElseIf prnLarguraPapel = 80 Then ' Layout para 80mm de largura
            ' The 80 mm layout is 48 characters wide, with a 33-character description and the
            ' widest gaps.
            intPadEsq = 48

            ' Impressão do Nome da empresa
            strNomeEmpresa = String.Empty
            If ModuloECU.strNomeEmpresa.Length > intPadEsq Then
                strNomeEmpresa = ModuloECU.strNomeEmpresa.Remove(intPadEsq, ModuloECU.strNomeEmpresa.Length - intPadEsq)
            Else
                strNomeEmpresa = ModuloECU.strNomeEmpresa
            End If
            e.Graphics.DrawString(strNomeEmpresa, f, System.Drawing.Brushes.Black, 0, intAltura, FontFormat)

            intLinha = intLinha + 1
            intAltura = 0 + (intLinha * f.GetHeight)

            ' Impressão do CNPJ da empresa
            If ModuloECU.strCnpjEmpresa.Length > 0 Then
                e.Graphics.DrawString(("CNPJ: " + ModuloECU.strCnpjEmpresa), f, System.Drawing.Brushes.Black, 0, intAltura, FontFormat)

                intLinha = intLinha + 1
                intAltura = 0 + (intLinha * f.GetHeight)
            End If

            ' Impressão do endereço da empresa
            If ModuloECU.strEndEmpresa.Length > 0 Then
                e.Graphics.DrawString((ModuloECU.strEndEmpresa), f, System.Drawing.Brushes.Black, 0, intAltura, FontFormat)

                intLinha = intLinha + 1
                intAltura = 0 + (intLinha * f.GetHeight)
            End If

            ' Impressão do site da empresa
            If ModuloECU.strInfEmpresa.Length > 0 Then
                e.Graphics.DrawString((ModuloECU.strInfEmpresa), f, System.Drawing.Brushes.Black, 0, intAltura, FontFormat)

                intLinha = intLinha + 1
                intAltura = 0 + (intLinha * f.GetHeight)
            End If

            ' Impressão do nome do cliente (ou preferencial)
            intLinha = intLinha + 1
            strNomeCliente = String.Empty
            If Me.txtCliente.TextLength > 0 Then
                strNomeCliente = Trim(Me.txtCliente.Text)
            Else
                strNomeCliente = "Cliente preferencial..."
            End If
            e.Graphics.DrawString(strNomeCliente, f, System.Drawing.Brushes.Black, 0, intAltura, FontFormat)
            intLinha = intLinha + 2
            intAltura = 0 + (intLinha * f.GetHeight)

            ' Impressão do número do cupom e data da venda
            strDataVenda = "Cupom no: " + ModuloECU.intIdCupom.ToString() + Space(10) + Format(ModuloECU.dteDiaCupom, "dd/MM/yyyy H:mm:ss")
            ' Ten spaces separate the number from the date in this width.
            e.Graphics.DrawString(strDataVenda, f, System.Drawing.Brushes.Black, 0, intAltura, FontFormat)

            intLinha = intLinha + 2
            intAltura = 0 + (intLinha * f.GetHeight)

            ' Cabeçalho do relatório
            strCab2 = String.Empty

            strCab1 = "CÓD.ITEM       DESCRIÇÃO                        "
            strCab2 = "VALOR UNIDADE     QUANT            TOTAL DO ITEM"
            strTraco = "------------------------------------------------"

            e.Graphics.DrawString(strCab1, f, System.Drawing.Brushes.Black, 0, intAltura, FontFormat)
            intLinha = intLinha + 1
            intAltura = 0 + (intLinha * f.GetHeight)
            e.Graphics.DrawString(strCab2, f, System.Drawing.Brushes.Black, 0, intAltura, FontFormat)
            intLinha = intLinha + 1
            intAltura = 0 + (intLinha * f.GetHeight)
            e.Graphics.DrawString(strTraco, f, System.Drawing.Brushes.Black, 0, intAltura, FontFormat)

            intLinha = intLinha + 1
            intAltura = 0 + (intLinha * f.GetHeight)


            ' Impressão dos dados
            intTotLinhas = ModuloECU.dSetRelatorio.Tables(0).Rows.Count
            strColuna1 = String.Empty
            decTotal = 0

            ' Leitura e impressão dos registros
            For i As Integer = 0 To intTotLinhas - 1

                strColuna1 = String.Empty

                ' Impressão dos dados da coluna
                strCab1 = ModuloECU.dSetRelatorio.Tables(0).Rows(i).Item(1).ToString
                strCab2 = ModuloECU.dSetRelatorio.Tables(0).Rows(i).Item(2).ToString
                strCab3 = ModuloECU.dSetRelatorio.Tables(0).Rows(i).Item(3).ToString
                strColuna1 = ModuloECU.dSetRelatorio.Tables(0).Rows(i).Item(4).ToString
                strTotal = ModuloECU.dSetRelatorio.Tables(0).Rows(i).Item(5).ToString


                ' Preenchendo informações vazias
                If Trim(strCab1) = "" Then
                    strCab1 = Space(13)
                End If
                If Trim(strCab2) = "" Then
                    strCab2 = Space(33)
                End If
                If Trim(strCab3) = "" Then
                    strCab3 = Space(13)
                End If
                If Trim(strColuna1) = "" Then
                    strColuna1 = Space(6)
                End If
                If Trim(strTotal) = "" Then
                    strTotal = Space(16)
                End If

                ' Preenchendo informações com ajuste
                ' Código do Item = 13 caracteres
                If strCab1.Length = 13 Then
                    ' Nada a fazer
                ElseIf strCab1.Length > 13 Then
                    strCab1 = strCab1.Remove(13, strCab1.Length - 13)
                Else
                    strCab1 = strCab1.PadRight(13)
                End If

                ' Descrição = 33 caracteres
                If strCab2.Length = 33 Then
                    ' Nada a fazer
                ElseIf strCab2.Length > 33 Then
                    strCab2 = strCab2.Remove(33, strCab2.Length - 33)
                Else
                    strCab2 = strCab2.PadRight(33)
                End If

                ' 13 + 2 + 33 = 48 characters.
                strCab1 = strCab1 + Space(2) + strCab2

                ' Impressão
                e.Graphics.DrawString(strCab1, f, System.Drawing.Brushes.Black, 0, intAltura, FontFormat)

                ' Valor Unitário-13 caracteres-alinha direita, Quantidade=6-alinha direita, Total-16-alinha direita
                intLinha = intLinha + 1
                intAltura = 0 + (intLinha * f.GetHeight)

                ' Valor Unitario = 13 caracteres
                If strCab3.Length = 13 Then
                    ' Nada a fazer
                ElseIf strCab3.Length > 13 Then
                    strCab3 = strCab3.Remove(0, strCab3.Length - 13)
                Else
                    strCab3 = strCab3.PadLeft(13)
                End If

                ' Quantidade = 6 caracteres
                If strColuna1.Length = 6 Then
                    ' Nada a fazer
                ElseIf strColuna1.Length > 6 Then
                    strColuna1 = strColuna1.Remove(6, strColuna1.Length - 6)
                Else
                    strColuna1 = strColuna1.PadLeft(6)
                End If

                'Total do item = 16 caracteres
                If strTotal.Length = 16 Then
                    ' Nada a fazer
                ElseIf strTotal.Length > 16 Then
                    strTotal = strTotal.Remove(0, strTotal.Length - 16)
                Else
                    strTotal = strTotal.PadLeft(16)
                End If

                ' 13 + 4 + 6 + 9 + 16 = 48 characters.
                strColuna = strCab3 + Space(4) + strColuna1 + Space(9) + strTotal

                ' Impressão dos dados da coluna
                e.Graphics.DrawString(strColuna, f, System.Drawing.Brushes.Black, 0, intAltura, FontFormat)
                intLinha = intLinha + 1
                intAltura = 0 + (intLinha * f.GetHeight)

            Next

        End If


        ' Impressão do TOTAL GERAL (3 registros apenas)
        e.Graphics.DrawString(strTraco, f, System.Drawing.Brushes.Black, 0, intAltura, FontFormat)
        ' From here on the code is shared by all widths and relies on intPadEsq and strTraco from
        ' the branch that ran.
        intLinha = intLinha + 1
        intAltura = 0 + (intLinha * f.GetHeight)

        Dim StrFinal0 As String = String.Empty
        ' Only column 1 of the totals rows is read. One row holds just the final total. Three rows
        ' hold subtotal, discount and final total, in that order. Any other count leaves all three
        ' strings empty.
        intTotLinhas = ModuloECU.dSetTotais.Tables(0).Rows.Count

        Dim StrFinal, StrFinal1, StrFinal2 As String

        StrFinal = String.Empty
        StrFinal1 = String.Empty
        StrFinal2 = String.Empty

        ' For example, with three rows, row 2 becomes StrFinal and is printed last as the final
        ' total.
        If intTotLinhas = 1 Then
            StrFinal = ModuloECU.dSetTotais.Tables(0).Rows(0).Item(1).ToString
        ElseIf intTotLinhas = 3 Then
            StrFinal1 = ModuloECU.dSetTotais.Tables(0).Rows(0).Item(1).ToString
            StrFinal2 = ModuloECU.dSetTotais.Tables(0).Rows(1).Item(1).ToString
            StrFinal = ModuloECU.dSetTotais.Tables(0).Rows(2).Item(1).ToString
        End If

        ' Values shorter than 12 characters are padded on the left to 12, and longer ones are kept
        ' whole here. An empty value becomes 12 spaces.
        If StrFinal1.Length < 12 Then StrFinal1 = StrFinal1.PadLeft(12)
        If StrFinal2.Length < 12 Then StrFinal2 = StrFinal2.PadLeft(12)
        If StrFinal.Length < 12 Then StrFinal = StrFinal.PadLeft(12)

        ' Preparando o valor final para impressão
        If intTotLinhas = 3 Then
            ' "SubTotal... " is 12 characters, so a 12-character value makes 24. PadLeft to 36
            ' then adds 12 leading spaces, pushing the line to the right edge. If the line is
            ' over-long, the label is cut first, from the left.
            StrFinal1 = "SubTotal... " + StrFinal1
            If StrFinal1.Length = intPadEsq Then
                ' nada a fazer
            ElseIf StrFinal1.Length > intPadEsq Then
                StrFinal1 = StrFinal1.Remove(0, StrFinal1.Length - intPadEsq)
            Else
                StrFinal1 = StrFinal1.PadLeft(intPadEsq)
            End If

            e.Graphics.DrawString(StrFinal1, f, System.Drawing.Brushes.Black, 0, intAltura, FontFormat)
            intLinha = intLinha + 1
            intAltura = 0 + (intLinha * f.GetHeight)

            ' "Desconto... " is also 12 characters long, so it aligns the same way as the subtotal
            ' line.
            StrFinal2 = "Desconto... " + StrFinal2
            If StrFinal2.Length = intPadEsq Then
                ' nada a fazer
            ElseIf StrFinal2.Length > intPadEsq Then
                StrFinal2 = StrFinal2.Remove(0, StrFinal2.Length - intPadEsq)
            Else
                StrFinal2 = StrFinal2.PadLeft(intPadEsq)
            End If

            e.Graphics.DrawString(StrFinal2, f, System.Drawing.Brushes.Black, 0, intAltura, FontFormat)
            intLinha = intLinha + 1
            intAltura = 0 + (intLinha * f.GetHeight)
        End If

        ' Total final a pagar
        StrFinal = "Total Final... " + StrFinal
        ' "Total Final... " is 15 characters, so with a 12-character value the line is 27; on
        ' 48-character paper it gets 21 leading spaces. With intPadEsq at 0, Remove(0, Length)
        ' leaves an empty string.
        If StrFinal.Length = intPadEsq Then
            ' nada a fazer
        ElseIf StrFinal.Length > intPadEsq Then
            StrFinal = StrFinal.Remove(0, StrFinal.Length - intPadEsq)
        Else
            StrFinal = StrFinal.PadLeft(intPadEsq)
        End If

        ' The final line is drawn for any row count. When the totals table has neither 1 nor 3
        ' rows, it shows the label followed by spaces.
        e.Graphics.DrawString(StrFinal, f, System.Drawing.Brushes.Black, 0, intAltura, FontFormat)
        intLinha = intLinha + 1
        intAltura = 0 + (intLinha * f.GetHeight)


        ' Impressão da assinatura do vendedor
        intLinha = intLinha + 1
        ' Advancing again before drawing leaves one blank line between the total and the signature
        ' label.
        intAltura = 0 + (intLinha * f.GetHeight)

        e.Graphics.DrawString("Assinatura:", f, System.Drawing.Brushes.Black, 0, intAltura, FontFormat)
        intLinha = intLinha + 1
        intAltura = 0 + (intLinha * f.GetHeight)

        ' The dash line from the width branch serves as the line to sign on.
        e.Graphics.DrawString(strTraco, f, System.Drawing.Brushes.Black, 0, intAltura, FontFormat)
        intLinha = intLinha + 1
        intAltura = 0 + (intLinha * f.GetHeight)

        ' The font and format are disposed only after the last DrawString. Brushes.Black is a
        ' shared brush and is not disposed. e.HasMorePages is never set, so the whole receipt is
        ' drawn within this one page event.
        FontFormat.Dispose()
        f.Dispose()

    End Sub

End Class

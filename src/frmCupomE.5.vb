' Draws one entry receipt onto a print page in a fixed-pitch font. Text is laid out as numbered
' rows, and each row's vertical position is the row counter times the font's line height. The page
' event reads the company header fields and the receipt number and time from ModuloECU, the name
' from txtCliente, the item rows from the first table of dSetRelatorio, and the totals from the
' first table of ModuloECU.dSetTotais, so all of these must be filled before printing starts. One
' of three layouts is chosen by ModuloECU.prnLarguraPapel (56, 70 or 80), giving a row width nQtd
' of 36, 42 or 48 characters. Every padded column and the right-aligned totals are fitted to that
' width. Option Compare Text makes the string equality tests below compare as text rather than
' binary.
Option Compare Text

Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Drawing.Font
Imports System.Math

Partial Public Class frmCupomE
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles one PrintPage call and draws the whole receipt in it: header, column titles, two
    ''' rows per item, totals, and a signature line with a rule under it. e.HasMorePages is never
    ''' set here, so printing ends after this one page whatever the number of items.
    ''' </summary>
    Private Sub PrintDocumentCupom_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocumentCupom.PrintPage
        ' Row width in characters for the chosen layout. It stays at its default of 0 when
        ' prnLarguraPapel is not 56, 70 or 80. In that case no header, titles or items are drawn,
        ' Linha stays empty, and the total lines are cut down to empty strings by the right-align
        ' step at the end.
        Dim nQtd As Integer
        Dim iTotalLinhas As Integer
        Dim iCtr As Int32

        'variaveis para fonte do relatório
        Dim intFontSize As Integer = 0

        ' The size comes from ModuloECU.prnFonte and is taken in points. Courier New is
        ' monospaced, which is what makes the space-padded columns below line up under each other.
        intFontSize = ModuloECU.prnFonte
        ' A new font is created on every page event and disposed at the end of this handler, after
        ' its last use.
        Dim prnFoInventario As New Drawing.Font("Courier New", intFontSize, FontStyle.Regular)

        'dimensao da folha
        Dim mgArgs As Margins = New Margins(0, 0, 0, 0)
        ' The zero margins are applied to the document's default page settings. Because this runs
        ' inside the page event, it changes the stored settings rather than the Graphics already
        ' handed in through e.
        PrintDocumentCupom.DefaultPageSettings.Margins = mgArgs

        'linha inicial
        Dim intContLinha As Int32
        Dim intRefYLinha As Integer
        Dim strRefTextoCabecalho As String

        Dim drawFormatCabecalho As New StringFormat()
        drawFormatCabecalho.Alignment = StringAlignment.Near
        ' Strings are drawn at a point, so Near puts each row's left edge at x 0. Center places
        ' the text's vertical middle on the given y, not its top edge.
        drawFormatCabecalho.LineAlignment = StringAlignment.Center

        intRefYLinha = 1
        intContLinha = 0
        intContLinha = intContLinha + 1
        ' Every y is recomputed as row number times line height instead of being accumulated, so
        ' skipping rows only needs a bigger counter step. If GetHeight returns 14, row 1 is
        ' centred at y 14 and row 3 at y 42. The product is converted to a whole number when
        ' stored in the Integer.
        intRefYLinha = 0 + (intContLinha * prnFoInventario.GetHeight)
        strRefTextoCabecalho = String.Empty

        'Preparando elementos comuns a todos os relatórios
        Dim cmdb As String = vbNullString
        Dim strDetalhes As String = String.Empty
        Dim strTotal As String
        Dim Linha As String = String.Empty

        Dim strPrimeiraLinha, strCodigoItem, strDescricaoItem, strValorItem, strQuantItem, strTotalItem As String
        Dim decValTotalizadorItem As Decimal

        'tamanho maximo a linha do cupom
        If ModuloECU.prnLarguraPapel = 56 Then

            ' Narrowest layout at 36 characters per row. Both item rows below add up to exactly
            ' this: 13 + 2 + 21 for code and description, and 12 + 1 + 6 + 1 + 16 for unit value,
            ' quantity and item total.
            nQtd = 36        'para utilizar impressoras matriciais LX300
            Dim strTextoNome As String

            'ecoa primeira linha do relatorio - CABECALHO
            strTextoNome = String.Empty
            ' The company name is cut to the row width by keeping its first nQtd characters, so a
            ' 40-character name prints only its first 36 here. Reading its Length means
            ' strNomeEmpresa must hold a string, not Nothing.
            If strNomeEmpresa.Length > nQtd Then
                strTextoNome = strNomeEmpresa.Remove(nQtd, strNomeEmpresa.Length - nQtd)
            Else
                strTextoNome = strNomeEmpresa
            End If

            e.Graphics.DrawString(strTextoNome, prnFoInventario, Brushes.Black, 0, intRefYLinha, drawFormatCabecalho)
            intContLinha = intContLinha + 1
            intRefYLinha = 0 + (intContLinha * prnFoInventario.GetHeight)


            ' Each optional company line (CNPJ, address, extra info) takes a row only when it is
            ' non-empty. None of them is shortened, so a long value is drawn at full length on one
            ' line without wrapping.
            If ModuloECU.strCnpjEmpresa.Length > 0 Then
                e.Graphics.DrawString("CNPJ: " & ModuloECU.strCnpjEmpresa, prnFoInventario, Brushes.Black, 0, intRefYLinha, drawFormatCabecalho)
                intContLinha = intContLinha + 1
                intRefYLinha = 0 + (intContLinha * prnFoInventario.GetHeight)
            End If

            If ModuloECU.strEndEmpresa.Length > 0 Then
                e.Graphics.DrawString(ModuloECU.strEndEmpresa, prnFoInventario, Brushes.Black, 0, intRefYLinha, drawFormatCabecalho)
                intContLinha = intContLinha + 1
                intRefYLinha = 0 + (intContLinha * prnFoInventario.GetHeight)
            End If

            If ModuloECU.strInfEmpresa.Length > 0 Then
                e.Graphics.DrawString(ModuloECU.strInfEmpresa, prnFoInventario, Brushes.Black, 0, intRefYLinha, drawFormatCabecalho)
                intContLinha = intContLinha + 1
                intRefYLinha = 0 + (intContLinha * prnFoInventario.GetHeight)
            End If

            ' The counter advances here without recomputing y, so the name is drawn directly under
            ' the last header row. The step of 2 after it then leaves two empty rows. Traced with
            ' all three optional lines present: company rows 1 to 4, name on row 5, title on row
            ' 8, number on row 9.
            intContLinha = intContLinha + 1
            Dim strTextoCliente As String = String.Empty

            ' Prints the trimmed contents of txtCliente, or a fixed supplier placeholder when the
            ' box is empty. A box holding only spaces passes the length test and prints as a blank
            ' row.
            If txtCliente.TextLength > 0 Then
                strTextoCliente = Trim(txtCliente.Text)
            Else
                strTextoCliente = "Fornecedor-diversos..."
            End If

            e.Graphics.DrawString(strTextoCliente, prnFoInventario, Brushes.Black, 0, intRefYLinha, drawFormatCabecalho)
            intContLinha = intContLinha + 2
            intRefYLinha = 0 + (intContLinha * prnFoInventario.GetHeight)

            ' Title row, then the number-and-time row, whose step of 2 leaves one blank row before
            ' the column titles.
            strTotal = "Cupom de ENTRADA"
            e.Graphics.DrawString(strTotal, prnFoInventario, Brushes.Black, 0, intRefYLinha, drawFormatCabecalho)
            intContLinha = intContLinha + 1
            intRefYLinha = 0 + (intContLinha * prnFoInventario.GetHeight)

            ' Receipt number and time from ModuloECU. The date is formatted as two-digit day,
            ' two-digit month and four-digit year, with a 24-hour clock whose hour has no leading
            ' zero. This layout puts three spaces between number and date.
            cmdb = "No.: " & ModuloECU.intIdCupomEntrada.ToString & Space(3) & Format(ModuloECU.dteDiaCupomEntrada, "dd/MM/yyyy H:mm:ss")
            e.Graphics.DrawString(cmdb, prnFoInventario, Brushes.Black, 0, intRefYLinha, drawFormatCabecalho)
            intContLinha = intContLinha + 2
            intRefYLinha = 0 + (intContLinha * prnFoInventario.GetHeight)

            'total do relatorio
            strPrimeiraLinha = String.Empty
            ' The two title rows mirror the two-row item layout: code and description on the
            ' first, unit value, quantity and item total on the second, followed by a dashed rule.
            strDetalhes = "CÓD.ITEM       DESCRIÇÃO            "
            strPrimeiraLinha = " VALOR UNID.  QUANT    TOTAL DO ITEM"
            Linha = "------------------------------------"

            e.Graphics.DrawString(strDetalhes, prnFoInventario, Brushes.Black, 0, intRefYLinha, drawFormatCabecalho)
            intContLinha = intContLinha + 1
            intRefYLinha = 0 + (intContLinha * prnFoInventario.GetHeight)

            e.Graphics.DrawString(strPrimeiraLinha, prnFoInventario, Brushes.Black, 0, intRefYLinha, drawFormatCabecalho)
            intContLinha = intContLinha + 1
            intRefYLinha = 0 + (intContLinha * prnFoInventario.GetHeight)

            e.Graphics.DrawString(Linha, prnFoInventario, Brushes.Black, 0, intRefYLinha, drawFormatCabecalho)
            intContLinha = intContLinha + 1
            intRefYLinha = 0 + (intContLinha * prnFoInventario.GetHeight)

            'imprimir itens
            'processando_relatorio
            iTotalLinhas = dSetRelatorio.Tables(0).Rows.Count                       'total de linhas do relatorio 'processando_relatorio
            strCodigoItem = String.Empty
            decValTotalizadorItem = 0

            ' Runs once per row of the first table in dSetRelatorio; an empty table leaves only
            ' the titles and rule. Columns 1 to 5 are read by position and column 0 is never
            ' printed, so the query that fills the table must keep that column order.
            For iCtr = 0 To iTotalLinhas - 1                                        'imprimir linhas do relatorio

                strCodigoItem = String.Empty
                ' Go by the column read, not the variable name: strValorItem holds column 1
                ' (code), strTotalItem holds column 3 (unit value), and strTextoCliente is reused
                ' for column 5 (item total).
                strValorItem = dSetRelatorio.Tables(0).Rows(iCtr).Item(1).ToString  'codigo
                strDescricaoItem = dSetRelatorio.Tables(0).Rows(iCtr).Item(2).ToString 'desc
                strTotalItem = dSetRelatorio.Tables(0).Rows(iCtr).Item(3).ToString 'vr unid
                strQuantItem = dSetRelatorio.Tables(0).Rows(iCtr).Item(4).ToString 'qtd
                strTextoCliente = dSetRelatorio.Tables(0).Rows(iCtr).Item(5).ToString 'Total

                ' An empty or all-space value is replaced by spaces of that field's width, so the
                ' row keeps its shape. A DBNull cell also arrives here as an empty string through
                ' ToString, and comparing with vbNullString matches the empty string.
                If Trim(strValorItem) = vbNullString Then strValorItem = Space(13)
                If Trim(strDescricaoItem) = vbNullString Then strDescricaoItem = Space(21)
                If Trim(strTotalItem) = vbNullString Then strTotalItem = Space(12)
                If Trim(strQuantItem) = vbNullString Then strQuantItem = Space(6)
                If Trim(strTextoCliente) = vbNullString Then strTextoCliente = Space(16)


                'corrigindo tamanhos de let/num para alinhamento
                'LET
                'codigo
                If strValorItem.Length = 13 Then
                    'ok - nao fazer nada.
                Else
                    ' Text fields are left-aligned. A value that is too long keeps its first 13
                    ' characters and a short one is padded on the right, so the description always
                    ' starts at character 16 of the row.
                    If strValorItem.Length > 13 Then
                        strValorItem = strValorItem.Remove(13, strValorItem.Length - 13)
                    Else
                        strValorItem = strValorItem.PadRight(13)
                    End If
                End If

                'desc
                If strDescricaoItem.Length = 21 Then
                    'ok - nao fazer nada.
                Else
                    ' Example: a 30-character description keeps its first 21 characters, and a
                    ' 5-character one gets 16 trailing spaces.
                    If strDescricaoItem.Length > 21 Then
                        strDescricaoItem = strDescricaoItem.Remove(21, strDescricaoItem.Length - 21)
                    Else
                        strDescricaoItem = strDescricaoItem.PadRight(21)
                    End If
                End If

                ' First item row: 13 + 2 + 21 = 36 characters, exactly the row width, so nothing
                ' shifts between items.
                cmdb = strValorItem & Space(2) & strDescricaoItem
                e.Graphics.DrawString(cmdb, prnFoInventario, Brushes.Black, 0, intRefYLinha, drawFormatCabecalho)
                intContLinha = intContLinha + 1
                intRefYLinha = 0 + (intContLinha * prnFoInventario.GetHeight)

                'NUM
                'vr unid
                If strTotalItem.Length = 12 Then
                    'ok - nao fazer nada.
                Else
                    If strTotalItem.Length > 12 Then
                        ' Numeric fields are right-aligned. An over-long value keeps its last 12
                        ' characters, dropping leading ones, and a short one is padded on the
                        ' left, so "12,50" becomes seven spaces followed by "12,50".
                        strTotalItem = strTotalItem.Remove(0, strTotalItem.Length - 12)
                    Else
                        strTotalItem = strTotalItem.PadLeft(12)
                    End If
                End If

                'qtd
                If strQuantItem.Length = 6 Then
                    'ok - nao fazer nada.
                Else
                    If strQuantItem.Length > 6 Then
                        ' An over-long quantity keeps its first 6 characters, unlike the unit
                        ' value and total, which keep their last ones. A short quantity is still
                        ' right-aligned by left padding.
                        strQuantItem = strQuantItem.Remove(6, strQuantItem.Length - 6)
                    Else
                        strQuantItem = strQuantItem.PadLeft(6)
                    End If
                End If

                'total
                If strTextoCliente.Length = 16 Then
                    'ok - nao fazer nada.
                Else
                    If strTextoCliente.Length > 16 Then
                        ' The item total keeps its last 16 characters, so a 19-character value
                        ' loses its first 3 and still ends at the right edge.
                        strTextoCliente = strTextoCliente.Remove(0, strTextoCliente.Length - 16)
                    Else
                        strTextoCliente = strTextoCliente.PadLeft(16)
                    End If
                End If

                'cupom continuação item
                strDetalhes = strTotalItem & Space(1) & strQuantItem & Space(1) & strTextoCliente
                ' Second item row: 12 + 1 + 6 + 1 + 16 = 36 characters, so each item total ends in
                ' the last column, where the totals at the end also end.
                e.Graphics.DrawString(strDetalhes, prnFoInventario, Brushes.Black, 0, intRefYLinha, drawFormatCabecalho)
                intContLinha = intContLinha + 1
                intRefYLinha = 0 + (intContLinha * prnFoInventario.GetHeight)

            Next 'próxima linha do relatório


            'tamanho maximo de linha do cupom
        ElseIf ModuloECU.prnLarguraPapel = 70 Then

            ' 42-character layout. The steps match the narrow branch, and only field widths and
            ' gaps change: 13 + 2 + 27 for the first item row and 13 + 3 + 6 + 4 + 16 for the
            ' second.
            nQtd = 42        'para utilizar impressora fiscal - EPSon 475F-III
            Dim strTextoNome As String

            'ecoa primeira linha do relatorio - CABECALHO
            strTextoNome = String.Empty
            If strNomeEmpresa.Length > nQtd Then
                strTextoNome = strNomeEmpresa.Remove(nQtd, strNomeEmpresa.Length - nQtd)
            Else
                strTextoNome = strNomeEmpresa
            End If

            e.Graphics.DrawString(strTextoNome, prnFoInventario, Brushes.Black, 0, intRefYLinha, drawFormatCabecalho)
            intContLinha = intContLinha + 1
            intRefYLinha = 0 + (intContLinha * prnFoInventario.GetHeight)


            If ModuloECU.strCnpjEmpresa.Length > 0 Then
                e.Graphics.DrawString("CNPJ: " & ModuloECU.strCnpjEmpresa, prnFoInventario, Brushes.Black, 0, intRefYLinha, drawFormatCabecalho)
                intContLinha = intContLinha + 1
                intRefYLinha = 0 + (intContLinha * prnFoInventario.GetHeight)
            End If

            If ModuloECU.strEndEmpresa.Length > 0 Then
                e.Graphics.DrawString(ModuloECU.strEndEmpresa, prnFoInventario, Brushes.Black, 0, intRefYLinha, drawFormatCabecalho)
                intContLinha = intContLinha + 1
                intRefYLinha = 0 + (intContLinha * prnFoInventario.GetHeight)
            End If

            If ModuloECU.strInfEmpresa.Length > 0 Then
                e.Graphics.DrawString(ModuloECU.strInfEmpresa, prnFoInventario, Brushes.Black, 0, intRefYLinha, drawFormatCabecalho)
                intContLinha = intContLinha + 1
                intRefYLinha = 0 + (intContLinha * prnFoInventario.GetHeight)
            End If

            intContLinha = intContLinha + 1
            Dim strTextoCliente As String = String.Empty

            ' Same placeholder rule as the narrow layout, with a spaced-out placeholder text.
            If txtCliente.TextLength > 0 Then
                strTextoCliente = Trim(txtCliente.Text)
            Else
                strTextoCliente = "Fornecedor - diversos..."
            End If

            e.Graphics.DrawString(strTextoCliente, prnFoInventario, Brushes.Black, 0, intRefYLinha, drawFormatCabecalho)
            intContLinha = intContLinha + 2
            intRefYLinha = 0 + (intContLinha * prnFoInventario.GetHeight)

            strTotal = "Cupom de ENTRADA "
            e.Graphics.DrawString(strTotal, prnFoInventario, Brushes.Black, 0, intRefYLinha, drawFormatCabecalho)
            intContLinha = intContLinha + 1
            intRefYLinha = 0 + (intContLinha * prnFoInventario.GetHeight)

            ' Five spaces separate number and time here, against three in the 36-character layout
            ' and seven in the 48-character one.
            strTotal = "No: " & ModuloECU.intIdCupomEntrada.ToString & Space(5) & Format(ModuloECU.dteDiaCupomEntrada, "dd/MM/yyyy H:mm:ss")
            e.Graphics.DrawString(strTotal, prnFoInventario, Brushes.Black, 0, intRefYLinha, drawFormatCabecalho)
            intContLinha = intContLinha + 2
            intRefYLinha = 0 + (intContLinha * prnFoInventario.GetHeight)

            'total do relatorio
            strPrimeiraLinha = String.Empty
            strDetalhes = "CÓD.ITEM       DESCRIÇÃO                  "
            strPrimeiraLinha = "VALOR UNIDADE    QUANT       TOTAL DO ITEM"
            Linha = "------------------------------------------"

            e.Graphics.DrawString(strDetalhes, prnFoInventario, Brushes.Black, 0, intRefYLinha, drawFormatCabecalho)
            intContLinha = intContLinha + 1
            intRefYLinha = 0 + (intContLinha * prnFoInventario.GetHeight)

            e.Graphics.DrawString(strPrimeiraLinha, prnFoInventario, Brushes.Black, 0, intRefYLinha, drawFormatCabecalho)
            intContLinha = intContLinha + 1
            intRefYLinha = 0 + (intContLinha * prnFoInventario.GetHeight)

            e.Graphics.DrawString(Linha, prnFoInventario, Brushes.Black, 0, intRefYLinha, drawFormatCabecalho)
            intContLinha = intContLinha + 1
            intRefYLinha = 0 + (intContLinha * prnFoInventario.GetHeight)

            'imprimir itens
            'processando_relatorio
            iTotalLinhas = dSetRelatorio.Tables(0).Rows.Count                       'total de linhas do relatorio 'processando_relatorio
            strCodigoItem = String.Empty
            decValTotalizadorItem = 0

            For iCtr = 0 To iTotalLinhas - 1                                        'imprimir linhas do relatorio

                strCodigoItem = String.Empty
                strValorItem = dSetRelatorio.Tables(0).Rows(iCtr).Item(1).ToString  'codigo
                strDescricaoItem = dSetRelatorio.Tables(0).Rows(iCtr).Item(2).ToString 'desc
                strTotalItem = dSetRelatorio.Tables(0).Rows(iCtr).Item(3).ToString 'vr unid
                strQuantItem = dSetRelatorio.Tables(0).Rows(iCtr).Item(4).ToString 'qtd
                strTextoCliente = dSetRelatorio.Tables(0).Rows(iCtr).Item(5).ToString 'Total

                If Trim(strValorItem) = vbNullString Then strValorItem = Space(13)
                ' The blank fallbacks use this layout's widths: 27 for the description and 13 for
                ' the unit value, matching the fit checks below.
                If Trim(strDescricaoItem) = vbNullString Then strDescricaoItem = Space(27)
                If Trim(strTotalItem) = vbNullString Then strTotalItem = Space(13)
                If Trim(strQuantItem) = vbNullString Then strQuantItem = Space(6)
                If Trim(strTextoCliente) = vbNullString Then strTextoCliente = Space(16)


                'corrigindo tamanhos de let/num para alinhamento
                'LET
                'codigo
                If strValorItem.Length = 13 Then
                    'ok - nao fazer nada.
                Else
                    If strValorItem.Length > 13 Then
                        strValorItem = strValorItem.Remove(13, strValorItem.Length - 13)
                    Else
                        strValorItem = strValorItem.PadRight(13)
                    End If
                End If

                'desc
                If strDescricaoItem.Length = 27 Then
                    'ok - nao fazer nada.
                Else
                    If strDescricaoItem.Length > 27 Then
                        strDescricaoItem = strDescricaoItem.Remove(27, strDescricaoItem.Length - 27)
                    Else
                        strDescricaoItem = strDescricaoItem.PadRight(27)
                    End If
                End If

                cmdb = strValorItem & Space(2) & strDescricaoItem
                e.Graphics.DrawString(cmdb, prnFoInventario, Brushes.Black, 0, intRefYLinha, drawFormatCabecalho)
                intContLinha = intContLinha + 1
                intRefYLinha = 0 + (intContLinha * prnFoInventario.GetHeight)

                'NUM
                'vr unid
                If strTotalItem.Length = 13 Then
                    'ok - nao fazer nada.
                Else
                    If strTotalItem.Length > 13 Then
                        ' In this layout the unit value keeps its last 13 characters instead of
                        ' 12.
                        strTotalItem = strTotalItem.Remove(0, strTotalItem.Length - 13)
                    Else
                        strTotalItem = strTotalItem.PadLeft(13)
                    End If
                End If

                'qtd
                If strQuantItem.Length = 6 Then
                    'ok - nao fazer nada.
                Else
                    If strQuantItem.Length > 6 Then
                        strQuantItem = strQuantItem.Remove(6, strQuantItem.Length - 6)
                    Else
                        strQuantItem = strQuantItem.PadLeft(6)
                    End If
                End If

                'total
                If strTextoCliente.Length = 16 Then
                    'ok - nao fazer nada.
                Else
                    If strTextoCliente.Length > 16 Then
                        strTextoCliente = strTextoCliente.Remove(0, strTextoCliente.Length - 16)
                    Else
                        strTextoCliente = strTextoCliente.PadLeft(16)
                    End If
                End If

                'cupom continuação item
                strDetalhes = strTotalItem & Space(3) & strQuantItem & Space(4) & strTextoCliente
                ' Second item row here: 13 + 3 + 6 + 4 + 16 = 42 characters, the full row width.
                e.Graphics.DrawString(strDetalhes, prnFoInventario, Brushes.Black, 0, intRefYLinha, drawFormatCabecalho)
                intContLinha = intContLinha + 1
                intRefYLinha = 0 + (intContLinha * prnFoInventario.GetHeight)

            Next 'próxima linha do relatório

        ElseIf ModuloECU.prnLarguraPapel = 80 Then

            ' Widest layout at 48 characters. The description is 33 wide, and the second item row
            ' is spaced as 13 + 4 + 6 + 9 + 16.
            nQtd = 48        'para utilizar impressora RL4200T
            Dim strTextoNome As String

            'ecoa primeira linha do relatorio - CABECALHO
            strTextoNome = String.Empty
            If strNomeEmpresa.Length > nQtd Then
                strTextoNome = strNomeEmpresa.Remove(nQtd, strNomeEmpresa.Length - nQtd)
            Else
                strTextoNome = strNomeEmpresa
            End If

            e.Graphics.DrawString(strTextoNome, prnFoInventario, Brushes.Black, 0, intRefYLinha, drawFormatCabecalho)
            intContLinha = intContLinha + 1
            intRefYLinha = 0 + (intContLinha * prnFoInventario.GetHeight)

            If ModuloECU.strCnpjEmpresa.Length > 0 Then
                e.Graphics.DrawString("CNPJ: " & ModuloECU.strCnpjEmpresa, prnFoInventario, Brushes.Black, 0, intRefYLinha, drawFormatCabecalho)
                intContLinha = intContLinha + 1
                intRefYLinha = 0 + (intContLinha * prnFoInventario.GetHeight)
            End If

            If ModuloECU.strEndEmpresa.Length > 0 Then
                e.Graphics.DrawString(ModuloECU.strEndEmpresa, prnFoInventario, Brushes.Black, 0, intRefYLinha, drawFormatCabecalho)
                intContLinha = intContLinha + 1
                intRefYLinha = 0 + (intContLinha * prnFoInventario.GetHeight)
            End If

            If ModuloECU.strInfEmpresa.Length > 0 Then
                e.Graphics.DrawString(ModuloECU.strInfEmpresa, prnFoInventario, Brushes.Black, 0, intRefYLinha, drawFormatCabecalho)
                intContLinha = intContLinha + 1
                intRefYLinha = 0 + (intContLinha * prnFoInventario.GetHeight)
            End If

            intContLinha = intContLinha + 1
            Dim strTextoCliente As String = String.Empty

            If txtCliente.TextLength > 0 Then
                strTextoCliente = Trim(txtCliente.Text)
            Else
                strTextoCliente = "Fornecedor - diversos..."
            End If

            e.Graphics.DrawString(strTextoCliente, prnFoInventario, Brushes.Black, 0, intRefYLinha, drawFormatCabecalho)
            intContLinha = intContLinha + 2
            intRefYLinha = 0 + (intContLinha * prnFoInventario.GetHeight)

            strTotal = "Cupom de ENTRADA "
            e.Graphics.DrawString(strTotal, prnFoInventario, Brushes.Black, 0, intRefYLinha, drawFormatCabecalho)
            intContLinha = intContLinha + 1
            intRefYLinha = 0 + (intContLinha * prnFoInventario.GetHeight)

            strTotal = "No: " & ModuloECU.intIdCupomEntrada.ToString & Space(7) & Format(ModuloECU.dteDiaCupomEntrada, "dd/MM/yyyy H:mm:ss")
            e.Graphics.DrawString(strTotal, prnFoInventario, Brushes.Black, 0, intRefYLinha, drawFormatCabecalho)
            intContLinha = intContLinha + 2
            intRefYLinha = 0 + (intContLinha * prnFoInventario.GetHeight)

            'total do relatorio
            strPrimeiraLinha = String.Empty
            strDetalhes = "CÓD.ITEM       DESCRIÇÃO                        "
            strPrimeiraLinha = "VALOR UNIDADE     QUANT            TOTAL DO ITEM"
            Linha = "------------------------------------------------"

            e.Graphics.DrawString(strDetalhes, prnFoInventario, Brushes.Black, 0, intRefYLinha, drawFormatCabecalho)
            intContLinha = intContLinha + 1
            intRefYLinha = 0 + (intContLinha * prnFoInventario.GetHeight)

            e.Graphics.DrawString(strPrimeiraLinha, prnFoInventario, Brushes.Black, 0, intRefYLinha, drawFormatCabecalho)
            intContLinha = intContLinha + 1
            intRefYLinha = 0 + (intContLinha * prnFoInventario.GetHeight)

            e.Graphics.DrawString(Linha, prnFoInventario, Brushes.Black, 0, intRefYLinha, drawFormatCabecalho)
            intContLinha = intContLinha + 1
            intRefYLinha = 0 + (intContLinha * prnFoInventario.GetHeight)

            'imprimir itens
            'processando_relatorio
            iTotalLinhas = dSetRelatorio.Tables(0).Rows.Count     'total de linhas do relatorio 'processando_relatorio
            strCodigoItem = String.Empty
            decValTotalizadorItem = 0

            For iCtr = 0 To iTotalLinhas - 1                      'imprimir linhas do relatorio

                strCodigoItem = String.Empty
                strValorItem = dSetRelatorio.Tables(0).Rows(iCtr).Item(1).ToString    'codigo
                strDescricaoItem = dSetRelatorio.Tables(0).Rows(iCtr).Item(2).ToString 'desc
                strTotalItem = dSetRelatorio.Tables(0).Rows(iCtr).Item(3).ToString  'vr unid
                strQuantItem = dSetRelatorio.Tables(0).Rows(iCtr).Item(4).ToString  'qtd
                strTextoCliente = dSetRelatorio.Tables(0).Rows(iCtr).Item(5).ToString 'total

                If Trim(strValorItem) = vbNullString Then strValorItem = Space(13)
                ' 33 spaces matches the description width enforced just below, so a blank
                ' description still fills its slot.
                If Trim(strDescricaoItem) = vbNullString Then strDescricaoItem = Space(33)
                If Trim(strTotalItem) = vbNullString Then strTotalItem = Space(13)
                If Trim(strQuantItem) = vbNullString Then strQuantItem = Space(6)
                If Trim(strTextoCliente) = vbNullString Then strTextoCliente = Space(16)


                'corrigindo tamanhos de let/num para alinhamento
                'LET
                'codigo
                If strValorItem.Length = 13 Then
                    'ok - nao fazer nada.
                Else
                    If strValorItem.Length > 13 Then
                        strValorItem = strValorItem.Remove(13, strValorItem.Length - 13)
                    Else
                        strValorItem = strValorItem.PadRight(13)
                    End If
                End If

                'desc
                If strDescricaoItem.Length = 33 Then
                    'ok - nao fazer nada.
                Else
                    If strDescricaoItem.Length > 33 Then
                        strDescricaoItem = strDescricaoItem.Remove(33, strDescricaoItem.Length - 33)
                    Else
                        strDescricaoItem = strDescricaoItem.PadRight(33)
                    End If
                End If

                cmdb = strValorItem & Space(2) & strDescricaoItem
                e.Graphics.DrawString(cmdb, prnFoInventario, Brushes.Black, 0, intRefYLinha, drawFormatCabecalho)
                intContLinha = intContLinha + 1
                intRefYLinha = 0 + (intContLinha * prnFoInventario.GetHeight)

                'NUM
                'vr unid
                If strTotalItem.Length = 13 Then
                    'ok - nao fazer nada.
                Else
                    If strTotalItem.Length > 13 Then
                        strTotalItem = strTotalItem.Remove(0, strTotalItem.Length - 13)
                    Else
                        strTotalItem = strTotalItem.PadLeft(13)
                    End If
                End If

                'qtd
                If strQuantItem.Length = 6 Then
                    'ok - nao fazer nada.
                Else
                    If strQuantItem.Length > 6 Then
                        strQuantItem = strQuantItem.Remove(6, strQuantItem.Length - 6)
                    Else
                        strQuantItem = strQuantItem.PadLeft(6)
                    End If
                End If

                'total
                If strTextoCliente.Length = 16 Then
                    'ok - nao fazer nada.
                Else
                    If strTextoCliente.Length > 16 Then
                        strTextoCliente = strTextoCliente.Remove(0, strTextoCliente.Length - 16)
                    Else
                        strTextoCliente = strTextoCliente.PadLeft(16)
                    End If
                End If

                'cupom continuação item
                strDetalhes = strTotalItem & Space(4) & strQuantItem & Space(9) & strTextoCliente
                ' 13 + 4 + 6 + 9 + 16 = 48, so the item total again ends at the right edge.
                e.Graphics.DrawString(strDetalhes, prnFoInventario, Brushes.Black, 0, intRefYLinha, drawFormatCabecalho)
                intContLinha = intContLinha + 1
                intRefYLinha = 0 + (intContLinha * prnFoInventario.GetHeight)

            Next 'próxima linha do relatório
        End If

        'imprimir totais...

        'ecoar linha de total -> o grahics tem o g.width e g.erasermargin (margins de impressora)
        e.Graphics.DrawString(Linha, prnFoInventario, Brushes.Black, 0, intRefYLinha, drawFormatCabecalho)

        'pula linha
        intContLinha = intContLinha + 1
        ' The closing rule above was drawn on the row left free by the last item; only now does
        ' the counter move past it.
        intRefYLinha = 0 + (intContLinha * prnFoInventario.GetHeight)

        'variaveis
        Dim strTextoTotal As String = String.Empty                         'monta o texto final a ser impresso

        ' Totals come from column 1 of each row in the first table of ModuloECU.dSetTotais. One
        ' row means only a final total, and three rows mean subtotal, discount and final total in
        ' that order. Any other count leaves all three values empty.
        iTotalLinhas = ModuloECU.dSetTotais.Tables(0).Rows.Count           'total de linhas do relatorio
        Dim strTotalFinal, strTotalDesc As String
        strTotalFinal = String.Empty
        strTotal = String.Empty
        strTotalDesc = String.Empty

        ' The count of exactly 1 or 3 decides which values are read here and, further down,
        ' whether the subtotal and discount lines are printed at all.
        If iTotalLinhas = 1 Then
            strTotalFinal = ModuloECU.dSetTotais.Tables(0).Rows(0).Item(1).ToString
        ElseIf iTotalLinhas = 3 Then
            strTotal = ModuloECU.dSetTotais.Tables(0).Rows(0).Item(1).ToString
            strTotalDesc = ModuloECU.dSetTotais.Tables(0).Rows(1).Item(1).ToString
            strTotalFinal = ModuloECU.dSetTotais.Tables(0).Rows(2).Item(1).ToString
        End If

        ' Each amount is first right-aligned in 12 characters so the labels line up. A longer
        ' amount is left unchanged here and is fitted by the nQtd step after its label is added.
        If strTotal.Length < 12 Then
            strTotal = strTotal.PadLeft(12)

        End If
        If strTotalDesc.Length < 12 Then
            strTotalDesc = strTotalDesc.PadLeft(12)

        End If
        If strTotalFinal.Length < 12 Then
            strTotalFinal = strTotalFinal.PadLeft(12)

        End If

        'imprime linha(s) de TOTAL
        If iTotalLinhas = 3 Then

            ' Example at 36 columns: "SubTotal... " is 12 characters and the amount is 12, giving
            ' 24. PadLeft then adds 12 spaces, so the amount ends in the last column like the item
            ' totals.
            strTotal = "SubTotal... " & strTotal
            If strTotal.Length = nQtd Then
                'ok - nao fazer nada.
            Else
                If strTotal.Length > nQtd Then
                    ' When label plus amount exceed nQtd, characters are removed from the start,
                    ' so the label is cut before the amount loses any digit.
                    strTotal = strTotal.Remove(0, strTotal.Length - nQtd)
                Else
                    strTotal = strTotal.PadLeft(nQtd)
                End If
            End If

            e.Graphics.DrawString(strTotal, prnFoInventario, Brushes.Black, 0, intRefYLinha, drawFormatCabecalho)
            intContLinha = intContLinha + 1
            intRefYLinha = 0 + (intContLinha * prnFoInventario.GetHeight)

            ' "Desconto... " is also 12 characters, so the discount amount lines up exactly under
            ' the subtotal amount.
            strTotalDesc = "Desconto... " & strTotalDesc
            If strTotalDesc.Length = nQtd Then
                'ok - nao fazer nada.
            Else
                If strTotalDesc.Length > nQtd Then
                    strTotalDesc = strTotalDesc.Remove(0, strTotalDesc.Length - nQtd)
                Else
                    strTotalDesc = strTotalDesc.PadLeft(nQtd)
                End If
            End If

            e.Graphics.DrawString(strTotalDesc, prnFoInventario, Brushes.Black, 0, intRefYLinha, drawFormatCabecalho)
            intContLinha = intContLinha + 1
            intRefYLinha = 0 + (intContLinha * prnFoInventario.GetHeight)
        End If

        ' The final total is printed for every row count. With a count other than 1 or 3 it shows
        ' the label followed by 12 spaces. "Total Final... " is 15 characters, giving 27 before
        ' right alignment, so its amount still ends in the last column.
        strTotalFinal = "Total Final... " & strTotalFinal
        If strTotalFinal.Length = nQtd Then
            'ok - nao fazer nada.
        Else
            If strTotalFinal.Length > nQtd Then
                ' With nQtd at 0 (no matching paper width) this removes every character, and the
                ' final total row prints empty.
                strTotalFinal = strTotalFinal.Remove(0, strTotalFinal.Length - nQtd)
            Else
                strTotalFinal = strTotalFinal.PadLeft(nQtd)
            End If
        End If

        e.Graphics.DrawString(strTotalFinal, prnFoInventario, Brushes.Black, 0, intRefYLinha, drawFormatCabecalho)
        intContLinha = intContLinha + 1
        intRefYLinha = 0 + (intContLinha * prnFoInventario.GetHeight)

        'pula linha
        intContLinha = intContLinha + 1
        ' One blank row separates the totals from the signature caption.
        intRefYLinha = 0 + (intContLinha * prnFoInventario.GetHeight)

        ' The caption is followed on the next row by the dashed rule, which serves as the signing
        ' line.
        e.Graphics.DrawString("Assinatura:", prnFoInventario, Brushes.Black, 0, intRefYLinha, drawFormatCabecalho)
        intContLinha = intContLinha + 1
        intRefYLinha = 0 + (intContLinha * prnFoInventario.GetHeight)

        'ecoar linha de total -> o grahics tem o g.width e g.erasermargin (margins de impressora)
        e.Graphics.DrawString(Linha, prnFoInventario, Brushes.Black, 0, intRefYLinha, drawFormatCabecalho)

        'pula linha
        intContLinha = intContLinha + 1
        intRefYLinha = 0 + (intContLinha * prnFoInventario.GetHeight)
        ' The font was created in this call, so it is released here. The last counter advance
        ' above is not followed by any further drawing.
        prnFoInventario.Dispose()
    End Sub

End Class

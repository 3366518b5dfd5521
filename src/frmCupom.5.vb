' Lays out and draws a single receipt page in 6-point Courier New, using padded fixed-width text
' rather than drawn columns. A print-page handler builds three blocks in turn: a header from
' strNomeEmpresa and intIdCupom, one line per row of dSet_CupomUI, and a totals and signature
' footer from dSetTotais. Each block is measured with MeasureString to get its wrapped line count,
' then drawn in a rectangle of that height. A running vertical offset stacks the blocks, so the
' draw order sets their order on the page.
Option Compare Text

Imports System.Drawing.Printing

Partial Public Class frmCupom
    Inherits System.Windows.Forms.Form

#Region " - métodos - "

''' <summary>
''' Has the signature of a PrintPage handler. The data sets and fields it reads must be filled
''' before printing starts.
''' </summary>
Private Sub PrintDocumentCupom_PrintPage_Original(ByVal sender As Object, _
                                  ByVal e As System.Drawing.Printing.PrintPageEventArgs)

    ' A monospaced font makes every character the same width, so the padding to fixed character
    ' counts below lines up as columns.
    Dim lFonte As New Font("Courier New", 6, FontStyle.Regular)
    Dim iAltura, iQtdeLinhas, iMargemCentralizaHorizontal, iMargemCentralizaVertical As Integer
    Dim intLarguraPagina, intAlturaPagina, intGuardaMargemBottom As Integer

    ' Set the printer margins to zero.  This prevents the
    ' printer class from sliding down and to the right.
    ' This is completly different than the 'border' margins
    ' that were set on the designer.  the border within the code
    '  handles that.
    Dim NewMargins As New System.Drawing.Printing.Margins(0, 0, 0, 0)
    PrintDocumentCupom.DefaultPageSettings.Margins = NewMargins

    Dim RenderRectLinha, RenderRectCliente, RenderRectTotais As Rectangle
    Dim strLinha, strCliente, strTotais, strTextoLinha, strcliente01, strcliente02, strTracos As String
    Dim objStringFormat As StringFormat

    ' Because the margins were just set to zero, the usable width is the full paper width, in
    ' hundredths of an inch.
    intLarguraPagina = PrintDocumentCupom.DefaultPageSettings.PaperSize.Width - _
    PrintDocumentCupom.DefaultPageSettings.Margins.Left - _
    PrintDocumentCupom.DefaultPageSettings.Margins.Right

    intAlturaPagina = PrintDocumentCupom.DefaultPageSettings.PaperSize.Height - _
        PrintDocumentCupom.DefaultPageSettings.Margins.Bottom - _
        PrintDocumentCupom.DefaultPageSettings.Margins.Top

    intGuardaMargemBottom = PrintDocumentCupom.DefaultPageSettings.Margins.Top


    objStringFormat = New StringFormat()
    objStringFormat.Alignment = StringAlignment.Near
    objStringFormat.LineAlignment = StringAlignment.Center

    ' Every line aims at 36 characters, the same length as the dash rule. The item columns add up
    ' to it: 8 + 10 + 3 + 7 + 8 = 36.
    Dim intLimiteTexto As Integer = 36

    iAltura = Convert.ToInt32(1 * lFonte.GetHeight())

    'Cabecalho do Recibo

    Dim strHora, strTotal As String

    strTextoLinha = strNomeEmpresa
    If strTextoLinha.Length > intLimiteTexto Then
        ' Truncates the company name to its first 36 characters.
        strTextoLinha = strTextoLinha.Remove(intLimiteTexto, (strTextoLinha.Length - intLimiteTexto))
    End If

    strLinha = strTextoLinha

    strTextoLinha = "(xx)88877665544"
    If strTextoLinha.Length > intLimiteTexto Then
        strTextoLinha.Remove(intLimiteTexto, (strTextoLinha.Length - intLimiteTexto))
    End If

    iMargemCentralizaVertical = 0

    strCliente = strLinha & vbNewLine & strTextoLinha & vbNewLine & vbNewLine

    strTotais = "Cupom no: " & intIdCupom.ToString
    ' Pads so the date ends at column 36. For example, "Cupom no: 125" is 13 characters, so 36 -
    ' 13 - 10 gives 13 spaces before the 10-character date. A label over 26 characters makes the
    ' count negative, and Space raises an error.
    strTotais = strTotais & Space(intLimiteTexto - strTotais.Length - 10) & Format$(Now, "dd/MM/yyyy")

    strTextoLinha = "Cliente especial"
    If strTextoLinha.Length > intLimiteTexto Then
        strTextoLinha.Remove(intLimiteTexto, (strTextoLinha.Length - intLimiteTexto))
    End If

    strcliente02 = String.Empty
    strTracos = String.Empty
    strcliente01 = String.Empty
    strcliente02 = "CÓD.ITEM       DESCRIÇÃO            "
    strcliente01 = " VALOR UNID.  QUANT    TOTAL DO ITEM"
    strTracos = "------------------------------------"

    strCliente = strCliente & strTotais & vbNewLine & strTextoLinha & vbNewLine & vbNewLine & strcliente02 + vbNewLine + strTracos
    ' MeasureString returns the characters fitted and the lines filled through its last two ByRef
    ' arguments. Only the line count is used, to size the block; the 1000-unit height is just a
    ' tall enough box.
    e.Graphics.MeasureString(strCliente, lFonte, _
            New SizeF(intLarguraPagina, 1000), _
            New StringFormat(), iMargemCentralizaHorizontal, iQtdeLinhas)

    ' Block height is the wrapped line count times the font's line height, so long text that wraps
    ' still gets its full space.
    iAltura = Convert.ToInt32(iQtdeLinhas * lFonte.GetHeight())

    RenderRectCliente = New Rectangle(0, iMargemCentralizaVertical, intLarguraPagina, iAltura)
    e.Graphics.DrawString(strCliente, lFonte, Brushes.Black, _
          RenderRectCliente)

    ' Moves the offset below the header plus a 3-unit gap, so the item block starts under it.
    iMargemCentralizaVertical += iAltura + 3

    iAltura = Convert.ToInt32(1 * lFonte.GetHeight())

    'detalhes do recibo

    'Detalhe do Recibo

    strLinha = String.Empty
    Dim decTotalRecibo As Decimal = 0
    Dim intTotalItens As Integer
    Dim strDescricao, strCodProd, strQtdd, strPreco, strSubTotal, strTextoFormatado01, strTextoFormatado02 As String

    ' Reads the columns by position: 0 code, 1 description, 2 unit price, 3 quantity, 4 subtotal.
    intTotalItens = dSet_CupomUI.Tables(0).Rows.Count

    For intIndex As Integer = 0 To (intTotalItens - 1)

        strCodProd = dSet_CupomUI.Tables(0).Rows.Item(intIndex).Item(0).ToString                'codigo
        strDescricao = dSet_CupomUI.Tables(0).Rows.Item(intIndex).Item(1).ToString              'descricao
        strPreco = dSet_CupomUI.Tables(0).Rows.Item(intIndex).Item(2).ToString                  '$$
        strQtdd = dSet_CupomUI.Tables(0).Rows.Item(intIndex).Item(3).ToString                   'qtdd
        strSubTotal = dSet_CupomUI.Tables(0).Rows.Item(intIndex).Item(4).ToString               'Subtotal

        ' Blank fields become spaces, which keeps each column's width fixed.
        If Trim(strCodProd) = vbNullString Then
            strCodProd = Space(8)
        End If
        ' Code is left-aligned in 8 characters, either clipped or padded on the right.
        If strCodProd.Length > 8 Then
            strCodProd = strCodProd.Substring(0, 8)
        Else
            strCodProd = strCodProd.PadRight(8)
        End If

        If Trim(strDescricao) = vbNullString Then
            strDescricao = Space(10)
        End If

        If Trim(strPreco) = vbNullString Then
            strPreco = Space(7)
        End If

        If Trim(strSubTotal) = vbNullString Then
            strSubTotal = Space(8)
        End If

        If Trim(strQtdd) = vbNullString Then
            strQtdd = Space(3)
        End If


        ' Description keeps its first 10 characters, left-aligned. Quantity below keeps its first
        ' 3 and is right-aligned.
        If strDescricao.Length = 10 Then

        ElseIf strDescricao.Length > 10 Then
            strDescricao = strDescricao.Remove(10, (strDescricao.Length - 10))
        Else
            strDescricao = strDescricao.PadRight(10)
        End If

        If strQtdd.Length = 3 Then

        ElseIf strQtdd.Length > 3 Then
            strQtdd = strQtdd.Remove(3, (strQtdd.Length - 3))
        Else
            strQtdd = strQtdd.PadLeft(3)
        End If

        Dim strDecimal As String
        strDecimal = String.Empty
        ' Copies the price text without any "." characters, so "12.50" becomes "1250".
        For i As Integer = 0 To (strPreco.Length - 1)

            Dim Caracter As Char

            Caracter = Convert.ToChar(strPreco.Substring(i, 1))

            If Caracter = "." Then

            Else
                strDecimal = strDecimal & Caracter
            End If

        Next i

        strPreco = strDecimal

        ' Right-aligns the price in 7 characters. Longer text loses characters from the left,
        ' keeping the last 7, so "1250" becomes "   1250".
        If strPreco.Length = 7 Then

        ElseIf strPreco.Length > 7 Then
            strPreco = strPreco.Remove(0, (strPreco.Length - 7))
        Else
            strPreco = strPreco.PadLeft(7)
        End If


        Dim strDecimal1 As String
        strDecimal1 = String.Empty
        ' Removes every "." from the subtotal text, as was done for the price, then right-aligns
        ' it in 8 characters.
        For i As Integer = 0 To (strSubTotal.Length - 1)

            Dim Caracter As Char

            Caracter = Convert.ToChar(strSubTotal.Substring(i, 1))

            If Caracter = "." Then

            Else
                strDecimal1 = strDecimal1 & Caracter
            End If

        Next i

        strSubTotal = strDecimal1

        If strSubTotal.Length = 8 Then

        ElseIf strSubTotal.Length > 8 Then
            strSubTotal = strSubTotal.Remove(0, (strSubTotal.Length - 8))
        Else
            strSubTotal = strSubTotal.PadLeft(8)
        End If

        ' Each row adds exactly 36 characters and a newline. When the table has no rows, the block
        ' is an empty string.
        strLinha = strLinha & strCodProd & strDescricao & strQtdd & strPreco & strSubTotal & vbNewLine

    Next

    ' Clears the measurement outputs before the item block is measured.
    iQtdeLinhas = 0
    iMargemCentralizaHorizontal = 0
    e.Graphics.MeasureString(strLinha, lFonte, _
            New SizeF(intLarguraPagina, 1000), _
            New StringFormat(), iMargemCentralizaHorizontal, iQtdeLinhas)

    iAltura = Convert.ToInt32(iQtdeLinhas * lFonte.GetHeight())

    RenderRectLinha = New Rectangle(0, iMargemCentralizaVertical, intLarguraPagina, iAltura)

    e.Graphics.DrawString(strLinha, lFonte, Brushes.Black, _
          RenderRectLinha)

    ' A 2-unit gap separates the items from the footer.
    iMargemCentralizaVertical += iAltura + 2


    strTextoFormatado01 = String.Empty

    Dim intQtdc As Integer
    ' The row count decides the layout. One row gives only the total. Three rows give subtotal,
    ' discount and total, in that order, from column 1. Any other count leaves all values empty.
    intQtdc = dSetTotais.Tables(0).Rows.Count

    Dim strValTotal, strValSubtotal, strValDesc As String

    strValTotal = String.Empty
    strValSubtotal = String.Empty
    strValDesc = String.Empty

    If intQtdc = 1 Then
        strValTotal = dSetTotais.Tables(0).Rows(0).Item(1).ToString
    ElseIf intQtdc = 3 Then
        strValSubtotal = dSetTotais.Tables(0).Rows(0).Item(1).ToString
        strValDesc = dSetTotais.Tables(0).Rows(1).Item(1).ToString
        strValTotal = dSetTotais.Tables(0).Rows(2).Item(1).ToString
    End If

    If intQtdc = 3 Then
        ' Each totals label is right-aligned to 36 characters. Longer text loses its leftmost
        ' characters, which cuts into the label before the value.
        strValSubtotal = "SubTotal... " & strValSubtotal
        If strValSubtotal.Length = intLimiteTexto Then
        ElseIf strValSubtotal.Length > intLimiteTexto Then
            strValSubtotal = strValSubtotal.Remove(0, (strValSubtotal.Length - intLimiteTexto))
        Else
            strValSubtotal = strValSubtotal.PadLeft(intLimiteTexto)
        End If

        strValDesc = "Desconto... " & strValDesc
        If strValDesc.Length = intLimiteTexto Then
        ElseIf strValDesc.Length > intLimiteTexto Then
            strValDesc = strValDesc.Remove(0, (strValDesc.Length - intLimiteTexto))
        Else
            strValDesc = strValDesc.PadLeft(intLimiteTexto)
        End If

        strTextoFormatado01 = strTextoFormatado01 & strValSubtotal & vbNewLine & strValDesc & vbNewLine
    End If


    ' For example, "Total Final... 45.90" is 20 characters, so it gets 16 leading spaces.
    strValTotal = "Total Final... " & strValTotal
    If strValTotal.Length = intLimiteTexto Then
    ElseIf strValTotal.Length > intLimiteTexto Then
        strValTotal = strValTotal.Remove(0, (strValTotal.Length - intLimiteTexto))
    Else
        strValTotal = strValTotal.PadLeft(intLimiteTexto)
    End If

    strTextoFormatado01 = strTextoFormatado01 & strValTotal

    'rodape
    strTextoFormatado02 = strTracos & vbNewLine & strTextoFormatado01 & vbNewLine + vbNewLine _
    + "Assinatura:" + vbNewLine + strTracos

    ' The footer is a dash rule, the totals, a blank line, the signature label, and a closing
    ' rule. It is measured the same way as the two blocks above it.
    iQtdeLinhas = 0
    iMargemCentralizaHorizontal = 0

    e.Graphics.MeasureString(strTextoFormatado02, lFonte, _
            New SizeF(intLarguraPagina, 1000), _
            New StringFormat(), iMargemCentralizaHorizontal, iQtdeLinhas)

    iAltura = Convert.ToInt32(iQtdeLinhas * lFonte.GetHeight())

    ' The footer is placed at the running offset below the items, as the last block on the page.
    RenderRectTotais = New Rectangle(0, iMargemCentralizaVertical, intLarguraPagina, iAltura)

    e.Graphics.DrawString(strTextoFormatado02, lFonte, Brushes.Black, _
          RenderRectTotais)

End Sub


#End Region

End Class

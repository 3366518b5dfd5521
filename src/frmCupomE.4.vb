Option Compare Text
Option Explicit On
Option Strict On

Imports System.Data.SqlTypes
Imports System.Drawing.Printing
Imports FirebirdSql.Data.FirebirdClient
Imports Microsoft.Reporting.WinForms

Partial Public Class frmCupomE
    Inherits System.Windows.Forms.Form

#Region "Impress¶o VB"

    ''' <summary>
    ''' Draws the whole receipt on a single page. HasMorePages is never set, so a long item list is
    ''' not continued on a second page. There are three blocks (header, items, footer); each is
    ''' measured, then drawn at the running vertical offset CheckPrint.
    ''' </summary>
    Private Sub PrintDocumentCupom_PrintPage_Original(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        Dim iX As Integer 'pega as colunas do da impresso
        Dim iY As Integer 'pega as linhas do da impresso

        ' The font is fixed-width, so padding every line to 36 characters keeps the columns lined
        ' up.
        Dim oFont As New Font("Courier New", 6, FontStyle.Regular)

        ' Margem Superior do Relat¢rio
        Dim YMargin As Integer 'margem de impresso vertical
        Dim XMargin As Integer 'margem de impresso horizontal

        ' Margens para TODAS p·ginas dentro deste relat¢rio.
        Dim MyMargins As New System.Drawing.Printing.Margins(0, 0, 0, 0)

        '-----------------------------
        ' Definir as margens do documento
        PrintDocumentCupom.DefaultPageSettings.Margins = MyMargins

        Dim PrintFontHeight As Integer 'altura da fonte Courier New
        Dim ParagraphYMagin As Integer 'margem do paragrafo vertical
        Dim noOfParagraphLines As Integer 'nmero de linhas dentro do paragrafo
        Dim noOfParagraphChars As Integer 'nmero de caracteres dentro do paragrafo

        Dim theRectangle As Rectangle 'objeto fornecido pelo windows

        Dim PrintAreaHeight As Integer 'altura da area de impresso util
        Dim PrintAreaWidth As Integer 'larguray da area de impresso util
        Dim PrintAreaTopMargin As Integer 'largura da margem superior

        ' Para definir as propriedades da pagina.
        With PrintDocumentCupom.DefaultPageSettings
            'Pegando a altura e largura util da pagina
            PrintAreaWidth = .PaperSize.Width - .Margins.Left - .Margins.Right
            PrintAreaHeight = .PaperSize.Height - .Margins.Bottom - .Margins.Top

            PrintAreaTopMargin = .Margins.Top

        End With

        ' The rectangle which wraps to text and forces new lines, etc

        Dim x1 As New StringFormat 'fornece o comprimento da string

        ' Para definir o alinhamento do texto. Near=Left, Far=Right, Center=Center
        x1.Alignment = StringAlignment.Near
        x1.LineAlignment = StringAlignment.Center

        '28-Mantendo o alinhamento do cupom com 36 caracteres
        Dim lngTam As Integer = 36

        ' Convertendo a variavel para inteiro para iterar no while
        PrintFontHeight = Convert.ToInt32(1 * oFont.GetHeight)

        Dim NomeEmpresa As String = ModuloECU.strNomeEmpresa
        ' The company name keeps only its first 36 characters so it fits on one printed line.
        If NomeEmpresa.Length > lngTam Then NomeEmpresa = NomeEmpresa.Remove(lngTam, NomeEmpresa.Length - lngTam)

        Dim Fone As String = "(xx)88877665544"
        If Fone.Length > lngTam Then Fone.Remove(lngTam, Fone.Length - lngTam)

        ' Inicio da Impressao
        Dim CheckPrint As Integer = 0
        Dim strNomeEmpresa As String = NomeEmpresa & vbNewLine & Fone & vbNewLine & vbNewLine
        Dim strCupomDe As String = "CupomEntrada no: " & ModuloECU.intIdCupomEntrada.ToString
        ' The date is 10 characters, so the gap is sized to make the line exactly 36 wide. For
        ' example, "CupomEntrada no: 42" is 19 characters, gets Space(7), then the date, for 36 in
        ' total.
        strCupomDe &= Space(36 - strCupomDe.Length - 10) & Format(Now(), "dd/MM/yyyy")
        Dim strClienteEspecial As String = "Cliente especial"
        If strClienteEspecial.Length > lngTam Then strClienteEspecial.Remove(lngTam, strClienteEspecial.Length - lngTam)

        Dim strTitulos As String = String.Empty
        Dim strMsgApres As String = String.Empty
        Dim strSeparador As String = String.Empty

        'rodape do cupom
        strTitulos = "CÓD.ITEM       DESCRIÇÃO            "
        strMsgApres = " VALOR UNID.  QUANT    TOTAL DO ITEM"
        strSeparador = "------------------------------------"

        strNomeEmpresa = strNomeEmpresa & strCupomDe & vbNewLine & strClienteEspecial _
            & vbNewLine & vbNewLine & strTitulos & vbNewLine & strSeparador

        '-------------------------------------------------------
        ' Calculando o tamanho do paragrafo do nome da empresa
        e.Graphics.MeasureString(strNomeEmpresa, oFont, New SizeF(PrintAreaWidth, 1000), New StringFormat(), noOfParagraphChars, noOfParagraphLines)
        ' The rectangle height is the wrapped line count times the font height, so the block is
        ' not clipped. The measuring height is capped at 1000.
        ParagraphYMagin = Convert.ToInt32(noOfParagraphLines * oFont.GetHeight)

        theRectangle = New Rectangle(0, CheckPrint, PrintAreaWidth, ParagraphYMagin)

        e.Graphics.DrawString(strNomeEmpresa, oFont, Brushes.Black, theRectangle)
        ' The next block starts 3 units below this one.
        CheckPrint = CheckPrint + ParagraphYMagin + 3
        '-------------------------------------------------------
        '-------------------------------------------------------

        ParagraphYMagin = Convert.ToInt32(1 * oFont.GetHeight)
        Dim strDetalheCupom As String = String.Empty
        Dim decSubTotalGeral As Decimal = 0
        'Roda o for p/ pegar a qtd. de paginas dentro do grid
        iX = ModuloECU.dSet_CupomEntradaUI.Tables(0).Rows.Count
        ' One detail line per row of the first table. An empty table gives an empty block with
        ' zero height.
        For iY = 0 To iX - 1
            'faz a juncao dos campos separando por espaco dime
            Dim strCodigo As String = ModuloECU.dSet_CupomEntradaUI.Tables(0).Rows(iY).Item(1).ToString
            Dim strDescricao As String = ModuloECU.dSet_CupomEntradaUI.Tables(0).Rows(iY).Item(2).ToString
            Dim strQuantidade As String = ModuloECU.dSet_CupomEntradaUI.Tables(0).Rows(iY).Item(4).ToString
            Dim strValorVenda As String = ModuloECU.dSet_CupomEntradaUI.Tables(0).Rows(iY).Item(3).ToString
            Dim strValorTotal As String = ModuloECU.dSet_CupomEntradaUI.Tables(0).Rows(iY).Item(5).ToString

            ' tratar situacao de valor nulo
            If Trim(strCodigo) = "" Then strCodigo = Space(8)
            ' The item code is cut to 8 characters.
            If strCodigo.Length > 8 Then strCodigo = strCodigo.Substring(0, 8)

            ' Blank values become spaces of the column width so the later columns keep their
            ' positions. The quantity blank is 3 spaces.
            If Trim(strDescricao) = "" Then strDescricao = Space(10)
            If Trim(strQuantidade) = "" Then strQuantidade = Space(3)
            If Trim(strValorTotal) = "" Then strValorTotal = Space(8)
            If Trim(strValorVenda) = "" Then strValorVenda = Space(7)

            ' tratar os tamanhos das colunas da Data Table para impressao, cabe¡alho
            If strDescricao.Length = 10 Then
            ElseIf strDescricao.Length > 10 Then
                ' The description keeps its first 10 characters; shorter ones are padded on the
                ' right.
                strDescricao = strDescricao.Remove(10, strDescricao.Length - 10)
            Else
                strDescricao = strDescricao.PadRight(10)
            End If

            If strValorVenda.Length = 7 Then
            ElseIf strValorVenda.Length > 7 Then
                ' The unit price keeps its rightmost 7 characters; shorter ones are right-aligned.
                strValorVenda = strValorVenda.Remove(0, strValorVenda.Length - 7)
            Else
                strValorVenda = strValorVenda.PadLeft(7)
            End If

            ' Trata situacao de casa decimal no valor total - Quantidade
            ' colocacao de separador dime

            Dim strQuantidade1 As String = String.Empty
            ' Every "." is removed before padding. For example, "12.5" becomes "125".
            For ord As Integer = 0 To strQuantidade.Length - 1
                Dim cQuant As Char = Convert.ToChar(strQuantidade.Substring(ord, 1))
                If cQuant = "." Then
                Else
                    strQuantidade1 = strQuantidade1 & cQuant
                End If
            Next
            strQuantidade = strQuantidade1

            If strQuantidade.Length = 3 Then
            ElseIf strQuantidade.Length > 3 Then
                ' When the quantity is too long, its rightmost 3 characters are kept, so leading
                ' digits are lost.
                strQuantidade = strQuantidade.Remove(0, strQuantidade.Length - 3)
            Else
                strQuantidade = strQuantidade.PadLeft(3)
            End If

            Dim strValorTotal1 As String = String.Empty
            For ord As Integer = 0 To strValorTotal.Length - 1
                Dim cQuant As Char = Convert.ToChar(strValorTotal.Substring(ord, 1))
                If cQuant = "." Then
                Else
                    strValorTotal1 = strValorTotal1 & cQuant
                End If
            Next
            strValorTotal = strValorTotal1

            If strValorTotal.Length = 8 Then
            ElseIf strValorTotal.Length > 8 Then
                ' The total keeps its rightmost 8 characters, the same way as the quantity.
                strValorTotal = strValorTotal.Remove(0, strValorTotal.Length - 8)
            Else
                strValorTotal = strValorTotal.PadLeft(8)
            End If

            ' Column widths 8 + 10 + 7 + 3 + 8 add up to the 36-character slip width.
            strDetalheCupom = strDetalheCupom & strCodigo & strDescricao & strValorVenda _
                & strQuantidade & strValorTotal & vbNewLine

        Next iY

        noOfParagraphLines = 0
        noOfParagraphChars = 0

        ' Calculando o tamanho do paragrafo do detalhe
        e.Graphics.MeasureString(strDetalheCupom, oFont, New SizeF(PrintAreaWidth, 1000), New StringFormat(), noOfParagraphChars, noOfParagraphLines)
        ParagraphYMagin = Convert.ToInt32(noOfParagraphLines * oFont.GetHeight)

        theRectangle = New Rectangle(0, CheckPrint, PrintAreaWidth, ParagraphYMagin)

        e.Graphics.DrawString(strDetalheCupom, oFont, Brushes.Black, theRectangle)
        CheckPrint = CheckPrint + ParagraphYMagin + 2
        '-------------------------------------------------------

        ' Acrescentando o Total Geral Final 
        Dim strTotalGeralCupom As String = String.Empty

        ' calculando o total final
        iX = ModuloECU.dSetTotais.Tables(0).Rows.Count
        Dim strTotalFinalCupom As String = String.Empty
        Dim strTotalSubTotal As String = String.Empty
        Dim strTotalDesconto As String = String.Empty

        ' The totals table is read by row count. One row means only the final total, in column 1.
        ' Three rows mean subtotal, discount and final total, in that order. Any other count
        ' leaves all three empty, so only the labels print.
        Select Case iX
            Case 1 ' Quando tem valor no Subtotal
                strTotalFinalCupom = ModuloECU.dSetTotais.Tables(0).Rows(0).Item(1).ToString
            Case 3 ' Quando tem valor no Subtotal e Desconto
                strTotalSubTotal = ModuloECU.dSetTotais.Tables(0).Rows(0).Item(1).ToString
                strTotalDesconto = ModuloECU.dSetTotais.Tables(0).Rows(1).Item(1).ToString
                strTotalFinalCupom = ModuloECU.dSetTotais.Tables(0).Rows(2).Item(1).ToString
            Case Else

        End Select

        ' Com subtotais e descontos
        If iX = 3 Then

            strTotalSubTotal = "SubTotal... " & strTotalSubTotal
            ' Tratando a separacao entre os textos para alinhar na impressora
            If strTotalSubTotal.Length = lngTam Then
            ElseIf strTotalSubTotal.Length > lngTam Then
                ' Keeps the rightmost 36 characters, so the label is cut before the amount is.
                strTotalSubTotal = strTotalSubTotal.Remove(0, strTotalSubTotal.Length - lngTam)
            Else
                ' Left padding right-aligns the amount at the slip edge.
                strTotalSubTotal = strTotalSubTotal.PadLeft(lngTam)
            End If

            strTotalDesconto = "Desconto... " & strTotalDesconto
            ' Tratando a separacao entre os textos para alinhar na impressora
            If strTotalDesconto.Length = lngTam Then
            ElseIf strTotalDesconto.Length > lngTam Then
                strTotalDesconto = strTotalDesconto.Remove(0, strTotalDesconto.Length - lngTam)
            Else
                strTotalDesconto = strTotalDesconto.PadLeft(lngTam)
            End If

            ' Subtotal and discount lines are added only in the three-row case.
            strTotalGeralCupom = strTotalGeralCupom & strTotalSubTotal & vbNewLine & strTotalDesconto & vbNewLine

        End If

        ' Apresentado o total final
        strTotalFinalCupom = "Total Final... " & strTotalFinalCupom
        If strTotalFinalCupom.Length = lngTam Then
        ElseIf strTotalFinalCupom.Length > lngTam Then
            strTotalFinalCupom = strTotalFinalCupom.Remove(0, strTotalFinalCupom.Length - lngTam)
        Else
            strTotalFinalCupom = strTotalFinalCupom.PadLeft(lngTam)
        End If

        strTotalGeralCupom = strTotalGeralCupom & strTotalFinalCupom

        ' Definindo o rodape
        Dim strRodapeCupom As String = strSeparador & vbNewLine & strTotalGeralCupom & vbNewLine & vbNewLine _
            & "Assinatura:" & vbNewLine & strSeparador

        noOfParagraphLines = 0
        noOfParagraphChars = 0

        ' Calculando o tamanho do paragrafo do rodape
        e.Graphics.MeasureString(strRodapeCupom, oFont, New SizeF(PrintAreaWidth, 1000), New StringFormat(), noOfParagraphChars, noOfParagraphLines)
        ' The footer is measured and drawn the same way as the header, starting below the item
        ' lines.
        ParagraphYMagin = Convert.ToInt32(noOfParagraphLines * oFont.GetHeight)

        theRectangle = New Rectangle(0, CheckPrint, PrintAreaWidth, ParagraphYMagin)

        e.Graphics.DrawString(strRodapeCupom, oFont, Brushes.Black, theRectangle)
        x1.Dispose()
        oFont.Dispose()
        '-------------------------------------------------------

    End Sub
#End Region

End Class

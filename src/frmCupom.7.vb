' Code for the coupon form: it prints the receipt and reads and writes coupon data in the Firebird
' database. The print handler builds the receipt as three blocks of fixed-width text: header,
' items, then totals and signature. Each block is measured for its wrapped line count and drawn
' below the one before. The print button copies the grid into ModuloECU.dSetRelatorio and then
' prints. The database helpers share one connection, ModuloECU.myConexaoF, and one adapter,
' ModuloECU.objAdaptadorF. Each helper opens the connection itself, closes it in Finally and
' replaces the adapter's SelectCommand or UpdateCommand, so a call must not be made while another
' holds the connection open.
Option Compare Text
Imports FirebirdSql.Data.FirebirdClient
Partial Public Class frmCupom
    Inherits System.Windows.Forms.Form

#Region "Declaração de Variáveis"
#End Region

#Region "Métodos"

    ''' <summary>
    ''' Draws the receipt page as three stacked blocks: header, item lines, then totals with a
    ''' signature line. Each block is a multi-line string. MeasureString returns how many lines it
    ''' wraps to within the printable width, and that count times the font height becomes the
    ''' block's rectangle height. intContaNumeroDeLinhasCabec holds the running top offset, so each
    ''' block starts where the previous one ended.
    ''' </summary>
    Private Sub PrintDocumentCupom_PrintPage_OLD(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim stringFont = New Font("Courier New", 6, FontStyle.Regular)

        Dim cuponLineHeight As Integer

        Dim intCountLines As Integer
        Dim lineOffset As Integer
        Dim topMargin As Integer
        Dim printableHeight As Integer
        Dim printableWidth As Integer

        Dim margin = New Drawing.Printing.Margins(0, 0, 0, 0)

        ' Margins are zeroed before the page settings are read below, so the printable width and
        ' height equal the paper size and the first block is drawn at the page's top-left.
        PrintDocumentCupom.DefaultPageSettings.Margins = margin

        Dim intMaxPageHeight As Integer
        Dim intMaxPageWidth As Integer
        Dim intPrint_Total_Lines As Integer
        Dim intPrint_chrsfit As Integer
        Dim topMargin2, lineHeight As Integer
        Dim rectLine As Rectangle
        Dim strCabecalho As String
        Dim strRodape1, strRodape2, strRodape3, strCabecalhoCupom As String
        Dim StringFormat As StringFormat
        With PrintDocumentCupom.DefaultPageSettings
            printableWidth = .PaperSize.Width - .Margins.Left - .Margins.Right
            printableHeight = .PaperSize.Height - .Margins.Bottom - .Margins.Top
            topMargin = .Margins.Top

        End With
        StringFormat = New StringFormat
        StringFormat.Alignment = StringAlignment.Near
        StringFormat.LineAlignment = StringAlignment.Center

        ' Every column width derives from this 36-character line. An item's first line is 13 chars
        ' of code, a space and 22 chars of name. Its second line is 6 chars of quantity, a space,
        ' 12 chars of unit value, a space and 16 chars of value: 6 + 1 + 12 + 1 + 16 = 36.
        Dim x_LimChar As Integer = 36

        'INICIO DO CABEÇALHO DO CUPOM
        lineHeight = 1.0 * stringFont.GetHeight

        Dim stringLinhaEmpresa = ModuloECU.strNomeEmpresa
        ' Remove(36, Length - 36) keeps only the first 36 characters, so a long company name still
        ' fits on one receipt line.
        If stringLinhaEmpresa.Length > x_LimChar Then
            stringLinhaEmpresa = stringLinhaEmpresa.Remove(x_LimChar, stringLinhaEmpresa.Length - x_LimChar)
        End If
        Dim stringLinhaTelefone = "(xx)88877665544"
        If stringLinhaTelefone.Length > x_LimChar Then
            stringLinhaTelefone.Remove(x_LimChar, stringLinhaTelefone.Length - x_LimChar)
        End If

        strCabecalho = String.Concat(stringLinhaEmpresa, vbCrLf, _
                                     stringLinhaTelefone, vbCrLf, vbCrLf)

        Dim strLine2 As String
        Dim intContaNumeroDeLinhasCabec As Integer = 0
        ' The date is right-aligned by padding with spaces up to 36 chars, where 19 is the length
        ' of a date formatted with a two-digit hour. For coupon 42, "Cupom: 42" is 9 chars, so 36
        ' - 9 - 19 = 8 spaces. A one-digit hour gives an 18-char date and a 35-char line.
        strLine2 = String.Concat("Cupom: ", ModuloECU.intIdCupom.ToString)
        '------------------------------------
        If ModuloECU.dSetCupom.Tables.Count > 0 Then
            For i = 0 To ModuloECU.dSetCupom.Tables(0).Rows.Count - 1
                ' Finds the current coupon's row by column 0 and reads its date from column 2.
                ' ModuloECU.dteTemp is overwritten as a side effect. If tables exist but no row
                ' matches, strLine2 keeps no date at all.
                If ModuloECU.intIdCupom = Convert.ToInt32(ModuloECU.dSetCupom.Tables(0).Rows(i)(0)) Then
                    ModuloECU.dteTemp = Convert.ToDateTime(ModuloECU.dSetCupom.Tables(0).Rows(i)(2))
                    strLine2 = String.Concat(strLine2 _
                     , Microsoft.VisualBasic.Space(x_LimChar - strLine2.Length - 19) _
                     , Format(ModuloECU.dteTemp, "dd/MM/yyyy H:mm:ss"))
                    Exit For
                End If
            Next
        Else ' sem cupom, usa data de hoje
            ' Only when dSetCupom has no tables at all does the current time stand in for the
            ' coupon date.
            strLine2 = String.Concat(strLine2 _
                     , Microsoft.VisualBasic.Space(x_LimChar - strLine2.Length - 19) _
                     , Format(Now(), "dd/MM/yyyy H:mm:ss"))
        End If

        Dim strLineCliente As String = "Cliente especial"
        If strLineCliente.Length > x_LimChar Then
            strLineCliente.Remove(x_LimChar, strLineCliente.Length - x_LimChar)
        End If
        'INFORMAÇÕES DA COLUNA ITENS 
        strCabecalhoCupom = "Cód.Item      Descrição" & vbCrLf
        strCabecalhoCupom = String.Concat(strCabecalhoCupom, _
                                            " Quant   Valor Unid    Total do Item")
        'FINAL DO CABEÇALHO  
        Dim strInvisibleLine = "------------------------------------"
        ' Header order: company, phone, blank line, coupon and date, client, blank line, two
        ' column-title lines, then the dashed separator that the footer reuses.
        strCabecalho = String.Concat(strCabecalho, strLine2, vbCrLf, "", strLineCliente, vbCrLf, vbCrLf, strCabecalhoCupom, vbCrLf, strInvisibleLine)
        ' -> termina cabeçalho
        e.Graphics.MeasureString(strCabecalho, stringFont, New SizeF(printableWidth, _
                        1000), New StringFormat, intPrint_chrsfit, intPrint_Total_Lines)
        ' Block height is the wrapped line count times the font height. The 1000 in the measuring
        ' size only caps how many lines can be counted.
        cuponLineHeight = Convert.ToInt32(intPrint_Total_Lines * stringFont.GetHeight)
        rectLine = New Rectangle(0, intContaNumeroDeLinhasCabec, printableWidth, cuponLineHeight)
        e.Graphics.DrawString(strCabecalho, stringFont, Brushes.Black, rectLine)
        ' Advances the top offset past the header plus a gap of 3 page units, so the item block
        ' starts below it.
        intContaNumeroDeLinhasCabec += cuponLineHeight + 3
        '----------------------------------------------------------------------------
        'MONTA AS LINHAS DOS ITENS DO CUPOM

        cuponLineHeight = 1.0 * stringFont.GetHeight
        Dim strItens As String = ""

        Dim IntQuant As Integer
        Dim strCodItem, strNomeItem, strQuant, ValorTT, StringValorTotal As String
        Dim ValorUnit As Decimal
        Dim Total As Decimal = 0

        ' Item fields are read by position from the first table of dSet_CupomUI: column 1 is the
        ' code, 2 the name, 3 the quantity and 4 the value.
        Dim x = ModuloECU.dSet_CupomUI.Tables(0).Rows.Count

        For i = 0 To x - 1

            strCodItem = ModuloECU.dSet_CupomUI.Tables(0).Rows(i).Item(1).ToString
            strNomeItem = ModuloECU.dSet_CupomUI.Tables(0).Rows(i).Item(2).ToString
            strQuant = ModuloECU.dSet_CupomUI.Tables(0).Rows(i).Item(3).ToString
            ValorUnit = 0
            ' TryParse leaves ValorUnit at 0 when column 4 is not a number. The format adds group
            ' separators and two decimals, so 1234.5 becomes "1,234.50" under a culture using
            ' those separators.
            Decimal.TryParse(ModuloECU.dSet_CupomUI.Tables(0).Rows(i).Item(4).ToString, ValorUnit)
            ValorTT = Format(ValorUnit, "#,###,###,##0.00")

            ' INICIO
            StringValorTotal = String.Empty
            ' The unit figure is the formatted value parsed back and divided by the whole-number
            ' quantity: 30.00 with quantity 3 gives "10.00". A non-integer or zero quantity
            ' throws, since Decimal division by zero throws. That leaves StringValorTotal empty,
            ' and it is later printed as 12 blanks.
            Try
                Dim x2 As Decimal = Convert.ToDecimal(ValorTT)
                Dim IntX3 As Integer = Convert.ToInt32(strQuant)
                Dim Z As Decimal = Convert.ToDecimal(x2 / IntX3)
                StringValorTotal = Format(Z, "#,###,##0.00")
            Catch ex As Exception

            End Try
            ' FIM VALOR POR UNIDADE

            If Trim(strCodItem) = "" Then
                ' Blank fields become spaces of their column width, so the remaining columns stay
                ' aligned on the fixed-width font.
                strCodItem = Microsoft.VisualBasic.Space(13)
            End If
            If strCodItem.Length > 13 Then
                strCodItem = strCodItem.Substring(0, 13)
            End If
            If Trim(strNomeItem) = "" Then
                strNomeItem = Microsoft.VisualBasic.Space(x_LimChar - 14)
            End If
            If Trim(strQuant) = "" Then
                strQuant = Microsoft.VisualBasic.Space(6)
            End If
            If Trim(StringValorTotal) = "" Then
                StringValorTotal = Microsoft.VisualBasic.Space(12)
            End If
            If Trim(ValorTT) = "" Then
                ValorTT = Space(x_LimChar - 6 - 1 - 12 - 1)
            End If

            ' Each field is forced to its exact width. Code and name are padded on the right and
            ' so left-aligned. Quantity and the two amounts are padded on the left and so
            ' right-aligned under their headings.
            If strCodItem.Length = 13 Then
                ' ok
            Else 'MAIOR OU MENOR
                If strCodItem.Length > 13 Then
                    strCodItem = strCodItem.Remove(13, strNomeItem.Length - 13)
                Else ' DIMINUTO
                    strCodItem = strCodItem.PadRight(13)
                End If
            End If
            If strNomeItem.Length = x_LimChar - 14 Then
                ' ok
            Else 'MAIOR OU MENOR
                If strNomeItem.Length > x_LimChar - 14 Then
                    strNomeItem = strNomeItem.Remove(x_LimChar - 14, strNomeItem.Length - (x_LimChar - 14))
                Else ' DIMINUTO
                    strNomeItem = strNomeItem.PadRight(x_LimChar - 14)
                End If
            End If
            If strQuant.Length = 6 Then
                ' ok
            Else 'MAIOR OU MENOR
                If strQuant.Length > 6 Then
                    strQuant = strQuant.Remove(6, strQuant.Length - 6)
                Else ' DIMINUTO
                    strQuant = strQuant.PadLeft(6)
                End If
            End If
            If StringValorTotal.Length = 12 Then
                ' ok
            Else 'MAIOR OU MENOR
                If StringValorTotal.Length > 12 Then
                    ' An amount longer than 12 chars is cut from the left, keeping the rightmost
                    ' 12 so the decimals survive. A 14-char value loses its first 2 characters.
                    StringValorTotal = StringValorTotal.Remove(0, StringValorTotal.Length - 12)   'PEGA ESQUERDA> CASAS DECIMAIS DE INTEIRO
                Else ' DIMINUTO
                    StringValorTotal = StringValorTotal.PadLeft(12)
                End If
            End If
            If ValorTT.Length = x_LimChar - 20 Then
                ' ok
            Else 'MAIOR OU MENOR
                If ValorTT.Length > x_LimChar - 20 Then
                    ' Same left cut for the 16-char value column: the rightmost 16 characters are
                    ' kept.
                    ValorTT = ValorTT.Remove(0, ValorTT.Length - (x_LimChar - 20))
                Else ' DIMINUTO
                    ValorTT = ValorTT.PadLeft(x_LimChar - 20)
                End If
            End If

            ' Each item adds two 36-char lines: code and name, then quantity, unit figure and
            ' value.
            strItens = String.Concat(strItens, _
                                         strCodItem, Microsoft.VisualBasic.Space(1), _
                                         strNomeItem, vbCrLf, strQuant, Microsoft.VisualBasic.Space(1), StringValorTotal, Microsoft.VisualBasic.Space(1), ValorTT, vbCrLf)


        Next
        '----------------------------------------------------------------------------
        'FIM DE MONTAR AS LINHAS DOS ITENS DO CUPOM

        intPrint_Total_Lines = 0
        intPrint_chrsfit = 0
        e.Graphics.MeasureString(strItens, stringFont, New SizeF(printableWidth, _
        1000), New StringFormat, intPrint_chrsfit, intPrint_Total_Lines)

        ' The item block gets 5 extra units of height, and the offset then advances by its height
        ' plus 2.
        cuponLineHeight = Convert.ToInt32(intPrint_Total_Lines * stringFont.GetHeight) + 5
        rectLine = New Rectangle(0, intContaNumeroDeLinhasCabec, printableWidth, cuponLineHeight)
        e.Graphics.DrawString(strItens, stringFont, Brushes.Black, rectLine)
        intContaNumeroDeLinhasCabec += cuponLineHeight + 2
        '----------------------------------------------------------------------------
        'MONTA AS LINHAS DOS TOTAIS DO CUPOM
        Dim strPromissoria As String = ""
        ' The row count of dSetTotais chooses the totals layout. One row gives only the total,
        ' from column 1. Three rows are read in order as subtotal, discount and total. Any other
        ' count prints no totals lines.
        x = ModuloECU.dSetTotais.Tables(0).Rows.Count
        Dim StrTotal, stringSubTotal, stringDesconto As String
        StrTotal = String.Empty
        stringSubTotal = String.Empty
        stringDesconto = String.Empty
        If x = 1 Then
            StrTotal = ModuloECU.dSetTotais.Tables(0).Rows(0)(1).ToString
        ElseIf x = 3 Then
            stringSubTotal = ModuloECU.dSetTotais.Tables(0).Rows(0)(1).ToString
            stringDesconto = ModuloECU.dSetTotais.Tables(0).Rows(1)(1).ToString
            StrTotal = ModuloECU.dSetTotais.Tables(0).Rows(2)(1).ToString
        End If
        If x = 3 Then

            ' Each amount is right-aligned in 22 chars behind a 14-char label ("   SubTotal..:" or
            ' "      Total..:"), so every totals line is exactly 36 chars.
            stringSubTotal = stringSubTotal.PadLeft(x_LimChar - 14)
            stringSubTotal = Microsoft.VisualBasic.Space(3) & "SubTotal..:" & stringSubTotal

            stringDesconto = stringDesconto.PadLeft(x_LimChar - 14)
            stringDesconto = Microsoft.VisualBasic.Space(3) & "Desconto..:" & stringDesconto

            StrTotal = StrTotal.PadLeft(x_LimChar - 14)
            StrTotal = Microsoft.VisualBasic.Space(6) & "Total..:" & StrTotal

            strPromissoria = String.Concat(strPromissoria, _
            stringSubTotal, vbCrLf, _
            stringDesconto, vbCrLf, _
                StrTotal, vbCrLf)
        ElseIf x = 1 Then
            StrTotal = StrTotal.PadLeft(x_LimChar - 14)
            StrTotal = Microsoft.VisualBasic.Space(6) & "Total..:" & StrTotal

            strPromissoria = String.Concat(strPromissoria, _
            StrTotal, vbCrLf)
        End If

        Dim strRodapeCupom As String

        ' Footer order: separator, totals lines, two blank lines, the signature label, then the
        ' closing separator.
        strRodapeCupom = String.Concat(strInvisibleLine, vbCrLf, strPromissoria, vbCrLf, vbCrLf, _
                                       "Assinatura:", vbCrLf, strInvisibleLine)
        intPrint_Total_Lines = 0
        intPrint_chrsfit = 0
        e.Graphics.MeasureString(strRodapeCupom, stringFont, New SizeF(printableWidth, _
               1000), New StringFormat, intPrint_chrsfit, intPrint_Total_Lines)
        cuponLineHeight = Convert.ToInt32(intPrint_Total_Lines * stringFont.GetHeight)

        rectLine = New Rectangle(0, intContaNumeroDeLinhasCabec, printableWidth, cuponLineHeight)
        e.Graphics.DrawString(strRodapeCupom, stringFont, Brushes.Black, rectLine)
    End Sub

    ''' <summary>
    ''' Does nothing when the grid is empty. Otherwise it rebuilds dSetRelatorio from the grid
    ''' immediately before Print, which raises the PrintDocument's page events for this job.
    ''' </summary>
    Private Sub tstImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstImprimir.Click
        If dgvCupom.Rows.Count <= 0 Then
            Exit Sub
        End If

        GridCupom_to_dSetRelatorio()
        PrintDocumentCupom.Print()
    End Sub

    ''' <summary>
    ''' Same empty-grid guard, but it opens the preview dialog instead of sending the document
    ''' straight to the printer.
    ''' </summary>
    Private Sub tstImprimir_Click_OLD(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If dgvCupom.Rows.Count <= 0 Then
            Exit Sub
        End If

        PrintPreviewDialogCupom.ShowDialog()
    End Sub

    ''' <summary>
    ''' Drops every table in dSetCupom and then refills it with coupons whose ValorCupom is above
    ''' zero. This is the data the receipt header searches for the coupon date. Because the clear
    ''' comes first, a failed query leaves the old contents gone. The return value only tells
    ''' success from failure, and the connection is closed on both paths.
    ''' </summary>
    Public Function Preencher_dSetCupom() As Boolean
        If ModuloECU.dSetCupom.Tables.Count > 0 Then
            ModuloECU.dSetCupom.Tables.Clear()
        End If
        Dim strConsulta As String = String.Empty
        Try
            ModuloECU.myConexaoF.Open()
            strConsulta = "SELECT * FROM Cupom WHERE ValorCupom>0 "
            Dim obj2 As New FbCommand(strConsulta, ModuloECU.myConexaoF)
            ModuloECU.objAdaptadorF.SelectCommand = obj2
            ModuloECU.objAdaptadorF.Fill(ModuloECU.dSetCupom)
            Return True
        Catch ex As Exception
            MsgBox("Erro no Banco de dados." & _
                   "O sistema retornou: " & _
                   "-Preencher_dSetUMCupom- " & _
                   vbCr & ex.Message, MsgBoxStyle.Critical, "ERRO...")
            Cursor.Current = Cursors.Default
            Return False
        Finally
            ModuloECU.myConexaoF.Close()
        End Try
    End Function

    ''' <summary>
    ''' Returns the id for a host name from the first column of the first matching ServerClient row,
    ''' or 0 if that value does not parse as an integer. When no row matches, it calls
    ''' Insert_NomeServerClient and returns that result. A query error shows a message and returns
    ''' -1, and the Finally block still closes the connection.
    ''' </summary>
    Public Function ObterID_ServerClient(ByVal hostNameX As String) As Integer
        Dim dSetPC As New DataSet
        Dim IDServerClient As Integer
        Try
            ModuloECU.myConexaoF.Open()
            Dim strConsulta As String = String.Empty
            strConsulta = "SELECT * FROM ServerClient WHERE NomeServerClient=@hostName"
            Dim objCommand As New FbCommand(strConsulta, ModuloECU.myConexaoF)
            objCommand.Parameters.Add("@hostName", FbDbType.VarChar, 30).Value = hostNameX
            ModuloECU.objAdaptadorF.SelectCommand = objCommand
            ModuloECU.objAdaptadorF.Fill(dSetPC, "PC")
        Catch ex As Exception
            MsgBox("Erro ao obter nome do PC. " & _
                    "O sistema retornou: " & ex.Message, MsgBoxStyle.Information, "Erro")
            Return -1
        Finally
            ModuloECU.myConexaoF.Close()
        End Try
        IDServerClient = 0
        If dSetPC.Tables.Count > 0 Then
            If dSetPC.Tables(0).Rows.Count > 0 Then
                Int32.TryParse(dSetPC.Tables(0).Rows(0)(0).ToString, IDServerClient)
                Return IDServerClient
            Else
                IDServerClient = Insert_NomeServerClient(hostName)
                Return IDServerClient
            End If
        Else
            Return -1
        End If

    End Function

    ''' <summary>
    ''' Returns -1 if the insert fails. Otherwise it returns the highest IdServerClient for that host
    ''' name read after the insert, or -1 if that read fails.
    ''' </summary>
    Public Function Insert_NomeServerClient(ByVal hostNameX As String) As Integer
        ' The insert and the read of the new id are separate statements, each on its own open and
        ' close of the shared connection. If the name already had rows, the MAX read returns the
        ' highest id among them all.
        Dim strParatransacao As String = "INSERT INTO ServerClient (NomeServerClient) VALUES (@NomeServerClient)"
        Dim commandIDServerClientByHostName = New FbCommand(strParatransacao, ModuloECU.myConexaoF)
        commandIDServerClientByHostName.Parameters.Add("@NomeServerClient", FbDbType.VarChar, 30).Value = hostNameX
        Try
            ModuloECU.myConexaoF.Open()
            Dim intRegistrosAfetados As Integer = commandIDServerClientByHostName.ExecuteNonQuery
        Catch ex As Exception
            Return -1
        Finally
            ModuloECU.myConexaoF.Close()
            Cursor.Current = Cursors.Default
        End Try
        Dim intNovoIDServerClient = 0
        strParatransacao = "SELECT MAX(IdServerClient)FROM ServerClient WHERE NomeServerClient=@NomeServerClient"
        Dim command2 = New FbCommand(strParatransacao, ModuloECU.myConexaoF)
        command2.Parameters.Add("@NomeServerClient", FbDbType.VarChar, 30).Value = hostNameX
        Try
            ModuloECU.myConexaoF.Open()
            intNovoIDServerClient = Convert.ToInt32(command2.ExecuteScalar())
        Catch ex As Exception
            intNovoIDServerClient = -1
        Finally
            ModuloECU.myConexaoF.Close()

            Cursor.Current = Cursors.Default
        End Try
        Return intNovoIDServerClient
    End Function

    ''' <summary>
    ''' Puts the form into entry mode for a new item. The coupon actions are enabled, while Open,
    ''' New, Delete and Save are disabled until an item is typed. The text boxes are cleared and the
    ''' cursor goes to the item code box.
    ''' </summary>
    Private Sub btnNovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNovo.Click
        dgvCupom.ClearSelection()
        tstCancelar.Enabled = True
        tstFinalizar.Enabled = True
        tstImprimir.Enabled = True
        tstConfigurar.Enabled = True
        tstAbrir.Enabled = False
        tstNovo.Enabled = False
        btnExcluir.Enabled = False
        btnSalvar.Enabled = False
        LimparTxts()
        intIdItemCupom = -1 'id do item
        txtCodItem.Enabled = True
        txtCodItem.Focus()
    End Sub

    Public Function Update_tableCupom_ValorCupom() As Boolean
        Dim strparatransacao As String = "UPDATE Cupom " & _
               "SET  ValorCupom=@ValorCupom, " & _
                     "DescontoCupom=@DescontoCupom, " & _
                     "ClienteCupom=@ClienteCupom, " & _
                     "FormaPagamento=@FormaPagamento, " & _
                     "Parcela=@Parcela " & _
               "WHERE IdCupom=@IdCupom"
        Dim UpdateComand_tableCupom As New FbCommand(strparatransacao, ModuloECU.myConexaoF)

        UpdateComand_tableCupom.Parameters.Add("@ValorCupom", FbDbType.Double).Value = Convert.ToDouble(lblTotalCupom.Text)
        Dim Desconto As Double = 0
        Double.TryParse(txtValorDesconto.Text, Desconto)
        ' A discount of zero, or one that does not parse, sets the percentage to 0 and stores NULL
        ' in DescontoCupom.
        If Desconto = 0 Then
            DescontoPercentual = 0
        Else ' ABATE O DESCONTO ATRAVÉS DO PERCENTUAL
            ' lblTotalCupom already holds the total after the discount, so the gross amount is
            ' total plus discount. For example, a total of 90 and a discount of 10 give 10 / 100 =
            ' 0.10, the fraction tstFinalizar_Click takes off each profit.
            Dim Total As Double = Convert.ToDouble(lblTotalCupom.Text) + Desconto
            DescontoPercentual = Desconto / Total
        End If
        If Desconto = 0 Then
            UpdateComand_tableCupom.Parameters.Add("@DescontoCupom", FbDbType.Double).Value = DBNull.Value
        Else
            UpdateComand_tableCupom.Parameters.Add("@DescontoCupom", FbDbType.Double).Value = Desconto
        End If
        ' The emptiness check looks at the untrimmed text. A box holding only spaces therefore
        ' passes and is stored, after Trim, as an empty string.
        Dim NomeClienteCupom As String = "Cliente..."
        If txtCliente.Text <> String.Empty Then
            NomeClienteCupom = Trim(txtCliente.Text)
        End If
        UpdateComand_tableCupom.Parameters.Add("@ClienteCupom", FbDbType.VarChar, 30).Value = NomeClienteCupom
        Dim FormaPagamento As String = String.Empty
        ' The first checked radio button decides the payment form, and an empty string is stored
        ' if none is checked. "Outra" stores the typed text, or "Outras" when nothing was typed.
        If rbDinheiro.Checked Then
            FormaPagamento = "Dinheiro"
        ElseIf rbCredito.Checked Then
            FormaPagamento = "Cartão de Crédito"
        ElseIf rbDebito.Checked Then
            FormaPagamento = "Cartão de Débito"
        ElseIf rbPromissoria.Checked Then
            FormaPagamento = "Promissória"
        ElseIf rbOutra.Checked Then
            If Trim(txtOutra.Text).Length = 0 Then
                FormaPagamento = "Outras"
            Else
                FormaPagamento = Trim(txtOutra.Text)
            End If
        End If

        UpdateComand_tableCupom.Parameters.Add("@FormaPagamento", FbDbType.VarChar, 20).Value = FormaPagamento
        Dim NumParcela As Integer = 0
        Integer.TryParse(txtParcela.Text, NumParcela)
        ' A missing, zero or negative instalment count is stored as 1.
        If NumParcela <= 0 Then
            UpdateComand_tableCupom.Parameters.Add("@Parcela", FbDbType.Integer).Value = 1
        Else
            UpdateComand_tableCupom.Parameters.Add("@Parcela", FbDbType.Integer).Value = NumParcela
        End If
        UpdateComand_tableCupom.Parameters.Add("@IdCupom", FbDbType.Numeric).Value = ModuloECU.intIdCupom

        Try
            ModuloECU.myConexaoF.Open()

            Dim intRegistrosAfetados As Integer = UpdateComand_tableCupom.ExecuteNonQuery
            ' Returns True once the statement runs, even when no coupon row matched the id.
            Return True
        Catch ex As Exception
            MsgBox("Erro ao atualizar -Update_tableCupom_ValorCupom." & _
                   vbCrLf & "O sistema retornou: " & _
                   ex.Message, MsgBoxStyle.Information, "Erro...")
            Return False
        Finally
            ModuloECU.myConexaoF.Close()
            Cursor.Current = Cursors.Default
        End Try
    End Function

    ''' <summary>
    ''' Adds each row's LucroBruto to the item's stored profit and subtracts each row's EstoqueAtual
    ''' from its stock, matched by IdItem. NULL columns count as 0, so stock 10 with a row value of
    ''' 2 becomes 8. The loop first resets and then marks every row of dSet_CupomItem as Modified.
    ''' DataAdapter.Update only sends its UpdateCommand for rows in that state.
    ''' </summary>
    Public Function Update_tableItem_com_SubSet(ByVal SubSet As DataSet) As Boolean

        Dim IteratorX As Integer = 0
        For IteratorX = 0 To ModuloECU.dSet_CupomItem.Tables(0).Rows.Count - 1
            ModuloECU.dSet_CupomItem.Tables(0).Rows(IteratorX).AcceptChanges()
            ModuloECU.dSet_CupomItem.Tables(0).Rows(IteratorX).SetModified()
        Next

        'EstoqueAtual, QuantS_itens
        Dim strparatransacao As String = "UPDATE Item "
        strparatransacao = String.Concat(strparatransacao, _
                         " SET ", _
                            " LucroBruto = (CASE WHEN(LucroBruto Is Null) THEN " & _
                        " 0 ELSE LucroBruto END) + @LucroBruto,", _
                            " EstoqueAtual = (CASE WHEN (EstoqueAtual Is Null) THEN" & _
                        " 0 ELSE EstoqueAtual END) - @EstoqueAtual  ", _
                        " WHERE IdItem=@IdItem")
        ' COMO NAO FUNCIONOU QUANDO EDITADO OU NAO FOI PADRÃO NEGATIVE BY DEFAULT REVERSOR

        ModuloECU.objAdaptadorF.UpdateCommand = New FirebirdSql.Data.FirebirdClient.FbCommand(strparatransacao, ModuloECU.myConexaoF)
        ' SourceColumn ties each parameter to the column of the same name, so the adapter fills
        ' the parameters separately for each row it updates.
        ModuloECU.objAdaptadorF.UpdateCommand.Parameters.Add("@LucroBruto", FbDbType.Double).SourceColumn = "LucroBruto"
        ModuloECU.objAdaptadorF.UpdateCommand.Parameters.Add("@EstoqueAtual", FbDbType.Integer).SourceColumn = "EstoqueAtual"
        ModuloECU.objAdaptadorF.UpdateCommand.Parameters.Add("@IdItem", FbDbType.Numeric).SourceColumn = "IdItem"
        Try
            ModuloECU.myConexaoF.Open()
            ' Runs the UPDATE once for each Modified row of SubSet.Tables(0). Any error shows a
            ' message and returns False, and the connection is closed either way.
            ModuloECU.objAdaptadorF.Update(SubSet.Tables(0))
        Catch ex As Exception
            MsgBox("Erro na operação." & _
                   "O sistema retornou: " & _
                   "-Update_tabelItem_com_SubSet- " & _
                    vbCrLf & ex.Message, MsgBoxStyle.Information, "ERRO...")
            Return False
        Finally
            ModuloECU.myConexaoF.Close()
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Older form of the stock update. It subtracts the row's QuantS column rather than
    ''' EstoqueAtual, has no NULL guard and does not mark rows as Modified before calling Update.
    ''' </summary>
    Public Function Update_tableItem_com_dSetSubOLD(ByVal SubSet As DataSet) As Boolean
        'EstoqueAtual, QuantS_itens
        Dim strparatransacao As String = "UPDATE Item "
        strparatransacao = String.Concat(strparatransacao, _
                         " SET ", _
                            " LucroBruto += @LucroBruto,", _
                            " EstoqueAtual -= @QuantS  ", _
 " WHERE IdItem=@IdItem")
        ' COMO NAO FUNCIONOU QUANDO EDITADO OU NAO FOI PADRÃO NEGATIVE BY DEFAULT REVERSOR

        ModuloECU.objAdaptadorF.UpdateCommand = New FirebirdSql.Data.FirebirdClient.FbCommand(strparatransacao, ModuloECU.myConexaoF)
        ModuloECU.objAdaptadorF.UpdateCommand.Parameters.Add("@LucroBruto", FbDbType.Double).SourceColumn = "LucroBruto"
        ModuloECU.objAdaptadorF.UpdateCommand.Parameters.Add("@QuantS", FbDbType.Integer).SourceColumn = "QuantS"
        ModuloECU.objAdaptadorF.UpdateCommand.Parameters.Add("@IdItem", FbDbType.Numeric).SourceColumn = "IdItem"

        Try
            ModuloECU.myConexaoF.Open()
            ModuloECU.objAdaptadorF.Update(SubSet.Tables(0))
        Catch ex As Exception
            MsgBox("Erro na operação." & _
                   "O sistema retornou: " & _
                   "-Update_tabelItem_com_dSetSub- " & _
                    vbCrLf & ex.Message, MsgBoxStyle.Information, "ERRO...")
            Return False
        Finally
            ModuloECU.myConexaoF.Close()
        End Try
        Return True
    End Function

    Private Sub tstConfigurar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstConfigurar.Click
        ' Opens the print configuration form modally, so the coupon form waits until it is closed.
        frmConfigPrint.ShowDialog()
    End Sub

    ''' <summary>
    ''' Rebuilds dSetRelatorio as one table, "dtItens". It has a column per grid column, named after
    ''' the grid column, and a row per grid row holding each cell's FormattedValue, which is the
    ''' text shown on screen. Values are placed by col.Index, which matches because the columns were
    ''' added in the grid's own column order. Errors are swallowed, so a failure can leave the table
    ''' partly filled.
    ''' </summary>
    Private Sub GridCupom_to_dSetRelatorio()
        If ModuloECU.dSetRelatorio.Tables.Count > 0 Then
            ModuloECU.dSetRelatorio.Tables.Clear()
        End If
        Try

            ModuloECU.dSetRelatorio.Tables.Add("dtItens")
            Dim colums As DataColumn
            For Each col As DataGridViewColumn In dgvCupom.Columns
                colums = New DataColumn(col.Name)
                ModuloECU.dSetRelatorio.Tables("dtItens").Columns.Add(colums)
            Next
            For Linha As Integer = 0 To dgvCupom.Rows.Count - 1 'Criação das Linhas
                Dim drPedido As DataRow = ModuloECU.dSetRelatorio.Tables("dtItens").Rows.Add
                For Each col As DataGridViewColumn In dgvCupom.Columns 'Adição dos valores
                    drPedido(col.Index) = dgvCupom.Rows(Linha).Cells(col.Index).FormattedValue
                Next
            Next

        Catch ex As Exception
        End Try
    End Sub

#End Region
End Class

' Builds and prints an entry receipt for the form, and does the form's database work against
' Firebird. The print-page handler lays out a header, item lines and a totals footer in a
' 36-column layout, reading dSetCupomEntrada, dSet_CupomEntradaUI and dSetTotais. The print button
' first copies the grid into dSetRelatorio and then calls PrintDocumentCupom.Print. Every database
' method shares myConexaoF and objAdaptadorF, opens the connection itself and closes it in
' Finally. Failures are reported by returning False or -1 instead of throwing.
' ObterID_ServerClient looks up a host's id and falls back to Insert_NomeServerClient, which
' inserts a row and then reads the highest id.
Option Compare Text
Imports System
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports FirebirdSql.Data.FirebirdClient
Partial Public Class frmCupomE
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws three text blocks stacked down the page: header, items and footer. Each block is
    ''' measured to get its wrapped line count, its height is that count times the font height, and
    ''' Ydoc moves down by that height plus a small gap before the next block is drawn.
    ''' </summary>
    Private Sub PrintDocumentCupom_PrintPage_OLD(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        Dim Xdoc As Integer
        Dim Ydoc As Integer

        Dim rango As Integer
        Dim numlinea As Integer
        Dim Xsub As Decimal
        Dim Totaldoc As String

        Dim F3 As New Font("Courier New", 6, FontStyle.Regular)
        Dim numlineast As Integer
        Dim rectContent As Rectangle
        Dim rectPaint As Rectangle
        Dim rectFooter As Rectangle
        Dim PrintAreaWidth As Integer
        Dim PrintAreaHeight As Integer
        Dim TopMargin As Integer

        'Dieser Code setzt die Ränder des PrintDocuments auf 0
        Dim margens As New Margins(0, 0, 0, 0)
        PrintDocumentCupom.DefaultPageSettings.Margins = margens

        With PrintDocumentCupom.DefaultPageSettings() ' PrintDocument
            ' PaperSize and Margins are in hundredths of an inch, so with zero margins the
            ' printable width and height equal the paper's full size.
            PrintAreaWidth = .PaperSize.Width - .Margins.Left - .Margins.Right
            PrintAreaHeight = .PaperSize.Height - .Margins.Bottom - .Margins.Top
            TopMargin = .Margins.Top
        End With

        'Textausrichtung im Rechteck
        Dim sf As New StringFormat
        sf.Alignment = StringAlignment.Near  'Links
        sf.LineAlignment = StringAlignment.Center 'Vertikal zentriert

        ' The item layout depends on this width: 13 code + 1 space + 22 description = 36, and 6
        ' quantity + 1 + 12 unit value + 1 + 16 total = 36.
        Dim maxwidth As Integer = 36 'Numero de caracteres por linha

        ' Starts as a single line height and is recomputed from the measured line count before
        ' each block is drawn.
        Dim alturalinea As Integer = Convert.ToInt32(1.0F * F3.GetHeight)

        'Hora, Numeros Caixa, Vendedor
        Totaldoc = strNomeEmpresa
        ' Cuts the company name to the first 36 characters; a 40-character name loses its last 4.
        If Totaldoc.Length > maxwidth Then
            Totaldoc = Totaldoc.Remove(maxwidth, Totaldoc.Length - maxwidth)
        End If

        Dim telefone = "(xx)88877665544"
        If telefone.Length > maxwidth Then
            telefone.Remove(maxwidth, telefone.Length - maxwidth)
        End If
        Dim c As String = Totaldoc & vbCrLf & telefone & vbCrLf & vbCrLf

        Ydoc = 0

        Dim cupom As String

        cupom = "CupomEntrada: " & intIdCupomEntrada.ToString
        ' Looks for the row whose column 0 equals the current receipt id and takes the date from
        ' its column 2. If there is no table, the current time is used. If a table exists but no
        ' row matches, the line gets no date.
        If dSetCupomEntrada.Tables.Count > 0 Then
            For i As Integer = 0 To dSetCupomEntrada.Tables(0).Rows.Count - 1
                If intIdCupomEntrada = Convert.ToInt32(dSetCupomEntrada.Tables(0).Rows(i).Item(0)) Then
                    dteTemp = Convert.ToDateTime((dSetCupomEntrada.Tables(0).Rows(i).Item(2)))
                    ' 19 is the length of the formatted date with a two-digit hour, so the date
                    ' ends at column 36. A label longer than 17 characters gets no space, and the
                    ' line runs past column 36. For example, "CupomEntrada: 42" is 16
                    ' characters and gets 1 space.
                    cupom += Space(Math.Max(0, maxwidth - cupom.Length - 19)) & Format(dteTemp, "dd/MM/yyyy H:mm:ss")
                    Exit For
                End If
            Next
        Else
            cupom += Space(Math.Max(0, maxwidth - cupom.Length - 19)) & Format(Now, "dd/MM/yyyy H:mm:ss")
        End If
        Dim cliente = "Cliente especial"

        If cliente.Length > maxwidth Then
            cliente.Remove(maxwidth, cliente.Length - maxwidth)
        End If

        Dim intro As String = "Cód.Item      Descrição" & vbCrLf 'Inicializa texto do Body

        intro += " Quant   Valor Unid    Total do Item"

        Dim linea As String = "------------------------------------"

        c = c & cupom & vbCrLf & cliente & vbCrLf & vbCrLf & intro & vbCrLf & linea
        ' MeasureString wraps the text at the print width inside a 1000-unit-high box and returns
        ' the number of lines filled through numlinea. That count sets the height of the rectangle
        ' that is drawn.
        e.Graphics.MeasureString(c, F3, New System.Drawing.SizeF(PrintAreaWidth, 1000), New StringFormat(), rango, numlinea)
        alturalinea = Convert.ToInt32(numlinea * F3.GetHeight)
        rectContent = New Rectangle(0, Ydoc, PrintAreaWidth, alturalinea)
        e.Graphics.DrawString(c, F3, Brushes.Black, rectContent)
        ' Leaves a 3-unit gap below the header before the item block.
        Ydoc = Ydoc + (alturalinea + 3)

        'Corpo, Itens 
        alturalinea = Convert.ToInt32(1.0F * F3.GetHeight)
        'Inicializa texto do Body
        Dim b = String.Empty

        Xsub = 0 ' total para subtotal
        ' Each row of the first table becomes two printed lines. Column 1 holds the code, 2 the
        ' description, 3 the quantity and 4 the line total.
        numlineast = dSet_CupomEntradaUI.Tables(0).Rows.Count
        For i As Integer = 0 To numlineast - 1

            'Código do Item tem 13 (Id numero+cod= 13 controle)
            Dim CodItemE = dSet_CupomEntradaUI.Tables(0).Rows(i).Item(1).ToString 'cód do item não deve ultrapassar 13 caracteres
            Dim DescItemE = dSet_CupomEntradaUI.Tables(0).Rows(i).Item(2).ToString
            Dim quantE = dSet_CupomEntradaUI.Tables(0).Rows(i).Item(3).ToString
            Dim pvE As Decimal = 0
            ' If column 4 is blank or not numeric, TryParse leaves pvE at 0, so the total prints
            ' as 0.00.
            Decimal.TryParse((dSet_CupomEntradaUI.Tables(0).Rows(i).Item(4).ToString), pvE)
            Dim pvE_String = Format(pvE, "#,###,###,##0.00")
            Dim vunitE As String = String.Empty
            ' The unit value is the two-decimal formatted total divided by the integer quantity,
            ' e.g. 25.00 / 4 = 6.25. A zero or non-integer quantity throws, the Catch leaves
            ' vunitE empty, and it is later printed as 12 spaces.
            Try
                Dim pvE_decimal As Decimal = Convert.ToDecimal(pvE_String)
                Dim quant_integer As Integer = Convert.ToInt32(quantE)
                Dim vunit_decimal As Decimal = Convert.ToDecimal(pvE_decimal / quant_integer)

                vunitE = Format(vunit_decimal, "#,###,##0.00")

            Catch ex As Exception

            End Try

            ' Blank fields are replaced by spaces of their column width, so the other columns on
            ' the line stay aligned.
            If Trim(CodItemE) = "" Then
                CodItemE = Space(13)
            End If
            If CodItemE.Length > 13 Then
                CodItemE = CodItemE.Substring(0, 13)
            End If

            If Trim(DescItemE) = "" Then
                DescItemE = Space(maxwidth - 14)
            End If
            If Trim(quantE) = "" Then
                quantE = Space(6)
            End If

            If Trim(vunitE) = "" Then
                vunitE = Space(12)
            End If
            If Trim(pvE_String) = "" Then
                ' maxwidth - 6 - 1 - 12 - 1 is 16, the same width as maxwidth - 20 used below.
                pvE_String = Space(maxwidth - 6 - 1 - 12 - 1)
            End If

            ' Brings every field to a fixed width. The code is left-aligned in 13 columns and the
            ' description in 22. The quantity is right-aligned in 6 and, if longer, keeps its
            ' first 6 characters. The unit value (12) and total (16) are right-aligned and, if
            ' longer, keep their last characters.
            If CodItemE.Length = 13 Then

            ElseIf CodItemE.Length > 13 Then
                CodItemE = CodItemE.Remove(13, DescItemE.Length - 13)
            Else
                CodItemE = CodItemE.PadRight(13) 'Total: deve ter 13 caracteres
            End If

            If DescItemE.Length = maxwidth - 14 Then
            ElseIf DescItemE.Length > maxwidth - 14 Then
                DescItemE = DescItemE.Remove(maxwidth - 14, CInt(DescItemE.Length - (maxwidth - 14)))
            Else
                DescItemE = DescItemE.PadRight(maxwidth - 14)
            End If
            If quantE.Length = 6 Then
            ElseIf quantE.Length > 6 Then
                quantE = quantE.Remove(6, quantE.Length - 6)

            Else
                quantE = quantE.PadLeft(6)
            End If
            If vunitE.Length = 12 Then
            ElseIf vunitE.Length > 12 Then
                vunitE = vunitE.Remove(0, vunitE.Length - 12)
            Else
                vunitE = vunitE.PadLeft(12)
            End If
            If pvE_String.Length = maxwidth - 6 - 1 - 12 - 1 Then
            ElseIf pvE_String.Length > maxwidth - 6 - 1 - 12 - 1 Then
                ' Drops leading characters: a 17-character total such as "12,345,678,901.00" loses
                ' its first character to fit 16 columns.
                pvE_String = pvE_String.Remove(0, pvE_String.Length - (maxwidth - 20))
            Else
                pvE_String = pvE_String.PadLeft(maxwidth - 20)
            End If
            ' Appends the two lines for this item: code and description, then quantity, unit value
            ' and total.
            b += CodItemE & Space(1) & DescItemE & vbCrLf & quantE & Space(1) & vunitE & Space(1) & pvE_String & vbCrLf
        Next
        numlinea = 0
        rango = 0
        e.Graphics.MeasureString(b, F3, New System.Drawing.SizeF(PrintAreaWidth, 1000), New StringFormat(), rango, numlinea)
        ' Adds 5 units to the measured height so the last item line is not clipped.
        alturalinea = Convert.ToInt32(numlinea * F3.GetHeight) + 5
        rectPaint = New Rectangle(0, Ydoc, PrintAreaWidth, alturalinea)
        e.Graphics.DrawString(b, F3, Brushes.Black, rectPaint)

        Ydoc = Ydoc + (alturalinea + 2)
        'SubTotal, Desconto, Total
        Dim d = String.Empty
        ' A table with one row gives only a total, and one with three rows gives subtotal,
        ' discount and total, all read from column 1 in that order. Any other row count leaves the
        ' totals block empty.
        numlineast = dSetTotais.Tables(0).Rows.Count
        Dim Total_D = String.Empty
        Dim Desconto_D = String.Empty
        Dim SubTotal_D = String.Empty
        If numlineast = 1 Then
            'So total
            Total_D = dSetTotais.Tables(0).Rows(0).Item(1).ToString
        ElseIf numlineast = 3 Then
            'subtotal
            'Desconto
            'Total
            SubTotal_D = dSetTotais.Tables(0).Rows(0).Item(1).ToString
            Desconto_D = dSetTotais.Tables(0).Rows(1).Item(1).ToString
            Total_D = dSetTotais.Tables(0).Rows(2).Item(1).ToString
        End If
        If numlineast = 3 Then
            ' Each label plus its leading spaces takes 14 columns (3 + 11, or 6 + 8 for the
            ' total), and the value is right-aligned in the remaining 22, giving 36.
            SubTotal_D = SubTotal_D.PadLeft(maxwidth - 14)
            SubTotal_D = Space(3) & "SubTotal..:" & SubTotal_D

            Desconto_D = Desconto_D.PadLeft(maxwidth - 14)
            Desconto_D = Space(3) & "Desconto..:" & Desconto_D

            Total_D = Total_D.PadLeft(maxwidth - 14)
            Total_D = Space(6) & "Total..:" & Total_D

            d += SubTotal_D & vbCrLf & Desconto_D & vbCrLf & Total_D & vbCrLf
        ElseIf numlineast = 1 Then
            'so total

            Total_D = Total_D.PadLeft(maxwidth - 14)
            Total_D = Space(6) & "Total..:" & Total_D

            d += Total_D & vbCrLf
        End If

        'RODAPÉ
        Dim bv As String = linea & vbCrLf & d & vbCrLf & vbCrLf & _
        "Assinatura:" & vbCrLf & linea
        numlinea = 0
        rango = 0
        ' The footer is measured and drawn like the other blocks; it is the last block, so Ydoc is
        ' not advanced afterwards.
        e.Graphics.MeasureString(bv, F3, New System.Drawing.SizeF(PrintAreaWidth, 1000), New StringFormat(), rango, numlinea)
        alturalinea = Convert.ToInt32(numlinea * F3.GetHeight)
        rectFooter = New Rectangle(0, Ydoc, PrintAreaWidth, alturalinea)
        e.Graphics.DrawString(bv, F3, Brushes.Black, rectFooter)

    End Sub 'impressao

    ''' <summary>
    ''' Prints only when the grid has rows, and refreshes dSetRelatorio from the grid before
    ''' starting the print job.
    ''' </summary>
    Private Sub tstImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstImprimir.Click
        'imprimir o documento
        If dgvCupomEntrada.Rows.Count <= 0 Then
            Exit Sub
        Else


            GridCupomEntrada_to_dSetRelatorio()
            PrintDocumentCupom.Print()

        End If

    End Sub

    ''' <summary>
    ''' Opens the preview dialog rather than printing directly, and does not copy the grid into
    ''' dSetRelatorio first.
    ''' </summary>
    Private Sub tstImprimir_Click_OLD(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'imprimir o documento
        If dgvCupomEntrada.Rows.Count <= 0 Then
            Exit Sub
        End If
        PrintPreviewDialogCupom.ShowDialog() 'chama o rito de impressao

    End Sub


    ''' <summary>
    ''' Clears every table first so Fill does not add rows onto earlier results, then loads only
    ''' receipts with a value above zero. Returns False after showing the error; the connection is
    ''' closed in either case.
    ''' </summary>
    Public Function Preencher_dSetCupomEntrada() As Boolean
        'Retorna dataset com todos ITENS de todos CUPONS  de entrada na tabela CupomEntrada()
        If dSetCupomEntrada.Tables.Count > 0 Then
            dSetCupomEntrada.Tables.Clear()
        End If
        Dim strSQL As String = String.Empty
        Try
            myConexaoF.Open()

            strSQL = "SELECT * FROM CupomEntrada WHERE ValorCupomEntrada>0 "
            'List All Cupons Entrada (all items) from table CupomEntrada
            'Obs: Selecionar apenas VALOR TOTAL 

            Dim cmdF As New FbCommand(strSQL, myConexaoF)

            ' The shared adapter's SelectCommand is replaced on each call, so it always holds the
            ' command set most recently by any method.
            objAdaptadorF.SelectCommand = cmdF 'objAdaptadorF
            objAdaptadorF.Fill(dSetCupomEntrada)

            Return True
        Catch ex As Exception
            MsgBox("Erro no Banco de dados." & _
                   "O sistema retornou: -Preencher_dSetUMCupomEntrada- " & vbCrLf & ex.Message, _
                   MsgBoxStyle.Critical, "ERRO...")
            Cursor.Current = Cursors.Default
            Return False
        Finally
            myConexaoF.Close()
        End Try
    End Function

    ''' <summary>
    ''' Returns column 0 of the first row whose name matches the host. If no row matches, a new row
    ''' is inserted. The query failing or producing no table gives -1.
    ''' </summary>
    Public Function ObterID_ServerClient(ByVal hostNameX As String) As Integer
        Dim dSetServerClient As New DataSet
        Dim Idt = 0
        Try
            myConexaoF.Open()

            Dim strSQL As String = String.Empty
            strSQL = "SELECT * FROM ServerClient WHERE NomeServerClient=@hostName"
            Dim cmdF As New FbCommand(strSQL, myConexaoF)

            cmdF.Parameters.Add("@hostName", FbDbType.VarChar, 30).Value = hostNameX
            objAdaptadorF.SelectCommand = cmdF 'objAdaptador1
            objAdaptadorF.Fill(dSetServerClient, "PC")
        Catch ex As Exception
            MsgBox("Erro ao obter nome do PC. O sistema retornou: " & ex.Message, MsgBoxStyle.Information, "Erro")
            Return -1
        Finally
            myConexaoF.Close()
        End Try

        If dSetServerClient.Tables.Count > 0 Then
            If dSetServerClient.Tables(0).Rows.Count > 0 Then

                ' If column 0 is not an integer, TryParse sets Idt to 0, and 0 is returned.
                Int32.TryParse(dSetServerClient.Tables(0).Rows(0).Item(0).ToString, Idt)
                Return Idt
            Else 'Data set vazio
                ' Passes hostName to the insert and returns whatever id it produces, or -1.
                Idt = Insert_NomeServerClient(hostName)
                Return Idt
            End If
        Else
            Return -1
        End If

    End Function

    ''' <summary>
    ''' Runs two separate connection sessions: first the insert, then MAX(IdServerClient) read back
    ''' as the new row's id. A failed insert returns -1 without running the select, and a failed
    ''' select also gives -1.
    ''' </summary>
    Public Function Insert_NomeServerClient(ByVal hostNameX As String) As Integer

        'obs: não armazena Idfuncionário (apenas nome do PC)
        'Table ServerClient - [IdServer/Client, NomeServerClient]
        Dim strSQL As String = "INSERT INTO ServerClient " & _
        "(NomeServerClient) " & _
        "VALUES (@NomeServerClient)"
        Dim CmdI As New FbCommand(strSQL, myConexaoF)

        CmdI.Parameters.Add("@NomeServerClient", FbDbType.VarChar, 30).Value = hostNameX 'hostName


        Try
            myConexaoF.Open()
            Dim ir As Integer = CmdI.ExecuteNonQuery
        Catch ex As Exception
            Return -1
        Finally
            myConexaoF.Close()
            Cursor.Current = Cursors.Default
        End Try

        Dim IdServerClient As Integer = 0
        Dim F2 As String = "SELECT MAX(IdServerClient)FROM ServerClient"
        Dim CmdS As New FbCommand(F2, myConexaoF)

        Try
            myConexaoF.Open()

            IdServerClient = Convert.ToInt32(CmdS.ExecuteScalar)
        Catch ex As Exception
            IdServerClient = -1
        Finally
            myConexaoF.Close()
            Cursor.Current = Cursors.Default
        End Try

        Return IdServerClient
    End Function

    ''' <summary>
    ''' Puts the form into entry mode. It enables finalize, cancel, print and configure, and
    ''' disables open, new, delete and save. It then clears the text boxes, marks that no item is
    ''' selected, and moves focus to the item code.
    ''' </summary>
    Private Sub btnNovo_Click(sender As System.Object, e As System.EventArgs) Handles btnNovo.Click
        'Criar as condições para um novo cupom
        dgvCupomEntrada.ClearSelection()

        tstCancelar.Enabled = True
        tstFinalizar.Enabled = True
        tstImprimir.Enabled = True
        tstConfigurar.Enabled = True

        tstAbrir.Enabled = False
        tstNovo.Enabled = False
        btnExcluir.Enabled = False
        btnSalvar.Enabled = False


        LimparTxts()

        intIdItemCupomEntrada = -1 'reset intIdItemCupomEntrada 
        txtCodItem.Enabled = True
        txtCodItem.Focus()

    End Sub

    ''' <summary>
    ''' Writes the receipt total and customer name to the current receipt's row. The label text is
    ''' converted before the Try, so non-numeric text raises an exception to the caller instead of
    ''' showing the message box.
    ''' </summary>
    Public Function Update_tableCupomEntrada_ValorCupomEntrada() As Boolean
        'Atualizar tableCupom_ValorCupom, 
        Dim strSQLU As String = "UPDATE CupomEntrada SET " & _
        " ValorCupomEntrada=@ValorCupomEntrada, ClienteCupomEntrada=@ClienteCupomEntrada WHERE IdCupomEntrada=@IdCupomEntrada"
        Dim cmdU As New FbCommand(strSQLU, myConexaoF)

        cmdU.Parameters.Add("@ValorCupomEntrada", FbDbType.Double).Value = Convert.ToDouble(lblTotalCupomEntrada.Text)
        Dim custom As String = "Cliente..."
        ' A customer box holding only spaces is not empty here, so it is trimmed and stored as an
        ' empty string instead of the default.
        If txtCliente.Text <> String.Empty Then
            custom = Trim(txtCliente.Text)
        End If
        cmdU.Parameters.Add("@ClienteCupomEntrada", FbDbType.VarChar, 30).Value = custom
        cmdU.Parameters.Add("@IdCupomEntrada", FbDbType.Numeric).Value = intIdCupomEntrada
        Try

            myConexaoF.Open()
            Dim ir As Integer = cmdU.ExecuteNonQuery
            Return True
        Catch ex As Exception
            MsgBox("Erro ao atualizar -Update_tableCupomEntrada_ValorCupomEntrada." & _
                   vbCrLf & "O sistema retornou: " & ex.Message, MsgBoxStyle.Information, "Erro...")
            Return False
        Finally
            myConexaoF.Close()
            Cursor.Current = Cursors.Default
        End Try

    End Function

    ''' <summary>
    ''' Adds each row's EstoqueAtual to the item's stored stock, treating null stock as 0. For
    ''' example, stored 10 plus a row value of 5 gives 15, and null plus 5 gives 5. The adapter
    ''' sends the command once for each modified row of SubSet.Tables(0).
    ''' </summary>
    Public Function Update_tableItem_com_SubSet(ByVal SubSet As DataSet) As Boolean
        'Current: compensado 
        ' Enquanto o cupom estiver em processo de elaboração fica 'isento' de
        ' outras aletrações 

        Dim i As Integer = 0
        For i = 0 To dSet_CupomEntradaItem.Tables(0).Rows.Count - 1
            ' SetModified only works on rows that are Unchanged, so AcceptChanges runs first. The
            ' pair marks every row of dSet_CupomEntradaItem as modified.
            dSet_CupomEntradaItem.Tables(0).Rows(i).AcceptChanges()
            dSet_CupomEntradaItem.Tables(0).Rows(i).SetModified()
        Next

        Dim SubQuery_String As String

        SubQuery_String = "UPDATE Item "
        SubQuery_String += " SET   EstoqueAtual = (CASE WHEN(EstoqueAtual Is Null) THEN 0 ELSE EstoqueAtual END) + @EstoqueAtual" & _
           "   WHERE IdItem=@IdItem"

        objAdaptadorF.UpdateCommand = New FbCommand(SubQuery_String, myConexaoF) '

        ' SourceColumn binds each parameter, for every row sent, to the column of the same name in
        ' the row being updated.
        Dim ParamEAtualItem_VendaItem As FbParameter = objAdaptadorF.UpdateCommand.Parameters.Add("@EstoqueAtual", FbDbType.Integer)
        ParamEAtualItem_VendaItem.SourceColumn = "EstoqueAtual"

        Dim ParamIdItem_VendaItem As FbParameter = objAdaptadorF.UpdateCommand.Parameters.Add("@IdItem", FbDbType.Numeric)
        ParamIdItem_VendaItem.SourceColumn = "IdItem"

        Try
            myConexaoF.Open()
            objAdaptadorF.Update(SubSet.Tables(0))

        Catch ex As Exception
            MsgBox("Erro na operação." & _
                    "O sistema retornou: Entrada-Update_tabelItem_com_SubSet- " & vbCrLf & ex.Message _
            , MsgBoxStyle.Information, "ERRO...")
            Return False
        Finally
            myConexaoF.Close()
        End Try
        Return True

    End Function

    ''' <summary>
    ''' Binds LucroBruto, QuantS and IdItem from the same-named columns of each modified row in
    ''' SubSet.Tables(0). Shows a message and returns False if the update fails.
    ''' </summary>
    Public Function Update_tableItem_com_dSetSubOLD(ByVal SubSet As DataSet) As Boolean
        'Depois de finalizar o cupom de CORREÇÃO DE ESTOQUE( private function finalizarCupom() )
        'Teste campo 0 null 2010-08-28 11-55
        Dim SubQuery_String As String

        SubQuery_String = "UPDATE Item "
        SubQuery_String += " SET  LucroBruto += @LucroBruto, EstoqueAtual -= @QuantS" & _
           "   WHERE IdItem=@IdItem"

        objAdaptadorF.UpdateCommand = New FbCommand(SubQuery_String, myConexaoF) '

        Dim ParamLucroBItem_VendaItem As FbParameter = objAdaptadorF.UpdateCommand.Parameters.Add("@LucroBruto", FbDbType.Double)
        ParamLucroBItem_VendaItem.SourceColumn = "LucroBruto"

        Dim ParamQTItem_VendaItem As FbParameter = objAdaptadorF.UpdateCommand.Parameters.Add("@QuantS", FbDbType.Integer)
        ParamQTItem_VendaItem.SourceColumn = "QuantS"

        Dim ParamIdItem_VendaItem As FbParameter = objAdaptadorF.UpdateCommand.Parameters.Add("@IdItem", FbDbType.Numeric)
        ParamIdItem_VendaItem.SourceColumn = "IdItem"

        Try
            myConexaoF.Open()
            objAdaptadorF.Update(SubSet.Tables(0))

        Catch ex As Exception
            MsgBox("Erro na operação." & _
                    "O sistema retornou: -Update_tabelItem_com_dSetSub- " & vbCrLf & ex.Message _
            , MsgBoxStyle.Information, "ERRO...")
            Return False
        Finally
            myConexaoF.Close()
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Opens the printer configuration form modally; the code continues only after it closes.
    ''' </summary>
    Private Sub tstConfigurar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstConfigurar.Click
        'Ajustar o impressor
        frmConfigPrint.ShowDialog()

    End Sub

    ''' <summary>
    ''' Rebuilds dSetRelatorio as one table, dtItens, with one column per grid column, hidden ones
    ''' included. Each row holds the cells' FormattedValue, meaning the text the grid displays. Any
    ''' exception is swallowed, which can leave the table partly filled.
    ''' </summary>
    Private Sub GridCupomEntrada_to_dSetRelatorio()
        If dSetRelatorio.Tables.Count > 0 Then
            dSetRelatorio.Tables.Clear()
        End If
        Dim col_dso As DataColumn
        Dim fil_dso As DataRow

        Try

            dSetRelatorio.Tables.Add("dtItens")
            'apenas colunas visíveis , diferentes de ScreenItemCode(col.Visible = false) 
            For Each col_grid As DataGridViewColumn In dgvCupomEntrada.Columns
                col_dso = New DataColumn(col_grid.Name)
                dSetRelatorio.Tables("dtItens").Columns.Add(col_dso)

            Next col_grid

            For rows As Integer = 0 To dgvCupomEntrada.Rows.Count - 1
                fil_dso = dSetRelatorio.Tables("dtItens").Rows.Add()
                For Each col_grid As DataGridViewColumn In dgvCupomEntrada.Columns

                    fil_dso(col_grid.Index) = dgvCupomEntrada.Rows(rows).Cells(col_grid.Index).FormattedValue
                Next col_grid
            Next rows
        Catch ex As Exception


        End Try


    End Sub

    ''' <summary>
    ''' Does the same copy as GridCupomEntrada_to_dSetRelatorio but names the table Itens, so
    ''' anything reading dtItens will not find it.
    ''' </summary>
    Private Sub GridCupomEntrada_to_dSetRelatorio_OLD()
        If dSetRelatorio.Tables.Count > 0 Then
            dSetRelatorio.Tables.Clear()
        End If
        Dim col_dso As DataColumn
        Dim fil_dso As DataRow

        Try

            dSetRelatorio.Tables.Add("Itens")
            'apenas colunas visíveis , diferentes de ScreenItemCode(col.Visible = false) 
            For Each col_grid As DataGridViewColumn In dgvCupomEntrada.Columns
                col_dso = New DataColumn(col_grid.Name)
                dSetRelatorio.Tables("Itens").Columns.Add(col_dso)

            Next col_grid

            For rows As Integer = 0 To dgvCupomEntrada.Rows.Count - 1
                fil_dso = dSetRelatorio.Tables("Itens").Rows.Add()
                For Each col_grid As DataGridViewColumn In dgvCupomEntrada.Columns

                    fil_dso(col_grid.Index) = dgvCupomEntrada.Rows(rows).Cells(col_grid.Index).FormattedValue
                Next col_grid
            Next rows
        Catch ex As Exception


        End Try

    End Sub

End Class

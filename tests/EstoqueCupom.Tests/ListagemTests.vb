Imports System.Drawing.Printing
Imports FirebirdSql.Data.FirebirdClient

''' <summary>
''' Listagens (frmListagem): each list from the database, its preview (Visualizar) and its printing
''' (Imprimir), driven through the form's own buttons.
''' </summary>
<Collection("Programa")>
Public Class ListagemTests

    ''' <summary>Pages rendered by the last preview or print that the helpers below answered.</summary>
    Private paginasListagem As PreviewPageInfo()

    ''' <summary>
    ''' Two items (one with unit 1 and a supplier, one with a new unit and none), this year's
    ''' movements (item 1: in 10 for 10,00 and out 2 for 5,00; item 2: out 1 for 12,00) and one
    ''' entry of item 1 in the year 2000.
    ''' </summary>
    Private Function AbrirListagemComDados() As frmListagem
        IniciarPrograma()
        ' A separate connection built from the same string and opened once for every insert. Using
        ' disposes it before the form reads the database.
        Using cn As New FbConnection(myConexaoF.ConnectionString)
            cn.Open()
            For Each sql As String In New String() {
                "INSERT INTO Unidade (CodUnidade, NomeUnidade) VALUES ('CX', 'Caixa')",
                "INSERT INTO Fornecedor (NomeFornecedor, EndFornecedor, FoneFornecedor, CpfCnpjFornecedor, ObsFornecedor) VALUES ('Distribuidora Sol', 'Rua A, 10', '5555-0000', '12.345.678/0001-90', 'terças')",
                "INSERT INTO Item (CodItem, NomeItem, VUItem, DiaItem, IdUnidade, Armazenamento, IdFornecedor, TempoCobertura, EstoqueMinimo, EstoqueMaximo, LucroBruto, VUentrada, EstoqueAtual) VALUES ('A1', 'Caneta azul', 2.50, CURRENT_TIMESTAMP, 1, 'P1', 1, 30, 5, 50, 3, 1, 8)",
                "INSERT INTO Item (CodItem, NomeItem, VUItem, DiaItem, IdUnidade, Armazenamento, IdFornecedor, TempoCobertura, EstoqueMinimo, EstoqueMaximo, LucroBruto, VUentrada, EstoqueAtual) VALUES ('B2', 'Caderno', 12, CURRENT_TIMESTAMP, 2, 'P2', NULL, 30, 2, 20, 0, 7, 3)",
                "INSERT INTO Movimento (IdItem, QuantE, QuantS, DiaMov, ValorMov, IdOrigem, OrigemNum, LucroBruto, EstoqueA) VALUES (1, 10, 0, CURRENT_TIMESTAMP, 10, 3, 1, 0, 10)",
                "INSERT INTO Movimento (IdItem, QuantE, QuantS, DiaMov, ValorMov, IdOrigem, OrigemNum, LucroBruto, EstoqueA) VALUES (1, 0, 2, CURRENT_TIMESTAMP, 5, 3, 1, 3, 8)",
                "INSERT INTO Movimento (IdItem, QuantE, QuantS, DiaMov, ValorMov, IdOrigem, OrigemNum, LucroBruto, EstoqueA) VALUES (2, 0, 1, CURRENT_TIMESTAMP, 12, 3, 2, 5, 3)",
                "INSERT INTO Movimento (IdItem, QuantE, QuantS, DiaMov, ValorMov, IdOrigem, OrigemNum, LucroBruto, EstoqueA) VALUES (1, 5, 0, '2000-06-01 10:00:00', 5, 3, 3, 0, 5)"}
                Using cmd As New FbCommand(sql, cn)
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End Using
        ' Set before Show, so every modal the form or its buttons open is answered by
        ' ResponderListagem.
        AoAbrirModal = AddressOf ResponderListagem
        Dim f As frmListagem = Global.EstoqueCupom.My.MyProject.Forms.frmListagem
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>
    ''' Answers the modal forms the listings open: the preview is rendered again into a
    ''' PreviewPrintController, the print dialog is confirmed with OK, anything else (the wait bar) is
    ''' closed.
    ''' </summary>
    Private Sub ResponderListagem(ByVal f As Form)
        If TypeOf f Is PrintPreviewDialog Then
            ' The preview's document is printed again into memory. The Finally restores its own
            ' controller and closes the dialog even if Print throws, so a later Imprimir prints
            ' with the document's own controller.
            Dim doc As PrintDocument = CType(f, PrintPreviewDialog).Document
            Dim anterior As PrintController = doc.PrintController
            Dim controlador As New PreviewPrintController
            doc.PrintController = controlador
            Try
                doc.Print()
                paginasListagem = controlador.GetPreviewPageInfo()
            Finally
                doc.PrintController = anterior
                f.Close()
            End Try
        ElseIf BotaoOkListagem(f) IsNot Nothing Then
            BotaoOkListagem(f).PerformClick()
        Else
            f.Close()
        End If
    End Sub

    ''' <summary>
    ''' Depth first through nested controls. Returns the first Button whose text is exactly OK, or
    ''' Nothing when there is none.
    ''' </summary>
    Private Function BotaoOkListagem(ByVal c As Control) As Button
        For Each filho As Control In c.Controls
            If TypeOf filho Is Button AndAlso filho.Text = "OK" Then Return CType(filho, Button)
            Dim achado As Button = BotaoOkListagem(filho)
            If achado IsNot Nothing Then Return achado
        Next
        Return Nothing
    End Function

    ''' <summary>Rows the grid shows from the database (the grid's own new-row line left out).</summary>
    Private Function LinhasListagem(ByVal f As frmListagem) As DataRowCollection
        ' Fails on the cast if DataSource is anything other than a DataTable, and on Rows if it is
        ' Nothing.
        Return CType(f.dgvPrint.DataSource, DataTable).Rows
    End Function

    ''' <summary>Visualizar: the preview of the list shown renders its pages, with ink on them.</summary>
    Private Sub VisualizarListagem(ByVal f As frmListagem)
        ' Cleared first, so pages left by an earlier preview cannot satisfy the asserts.
        paginasListagem = Nothing
        f.btnPreview.PerformClick()
        Assert.NotNull(paginasListagem)
        Assert.NotEmpty(paginasListagem)
        Dim img As Bitmap = CType(paginasListagem(0).Image, Bitmap)
        Dim tinta As Integer = 0
        ' Samples every second pixel in each direction, a quarter of the page. A pixel darker than
        ' brightness 0.5 counts as ink: black is 0, white is 1.
        For y As Integer = 0 To img.Height - 1 Step 2
            For x As Integer = 0 To img.Width - 1 Step 2
                If img.GetPixel(x, y).GetBrightness() < 0.5F Then tinta += 1
            Next
        Next
        Assert.True(tinta > 0, "página em branco")
    End Sub

    ''' <summary>
    ''' Imprimir to the PDF printer (README): the text of the PDF it leaves in ~/PDF, as pdftotext
    ''' -layout reads it, once the file is whole (at most 30 s).
    ''' </summary>
    Private Function ImprimirEmPdf(ByVal f As frmListagem) As String
        Dim pasta As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        Directory.CreateDirectory(pasta)
        ' Files already in the folder are remembered, so only a PDF made by this print counts.
        Dim antes As String() = Directory.GetFiles(pasta)
        f.btnPrint.PerformClick()
        ' Up to 150 rounds of 200 ms, which is the 30 s limit.
        For espera As Integer = 1 To 150
            Threading.Thread.Sleep(200)
            For Each pdf As String In Directory.GetFiles(pasta).Except(antes)
                ' A PDF ends with its %%EOF trailer. A file still being written lacks it and is
                ' tried again in the next round.
                If Not File.ReadAllText(pdf).TrimEnd().EndsWith("%%EOF") Then Continue For
                ' pdftotext with - writes the text to standard output. It is read to the end
                ' before WaitForExit, so a full output pipe cannot block the child while the test
                ' waits for it.
                Dim p As Diagnostics.Process = Diagnostics.Process.Start(New Diagnostics.ProcessStartInfo("pdftotext", "-layout """ & pdf & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True})
                Dim texto As String = p.StandardOutput.ReadToEnd()
                p.WaitForExit()
                Return texto
            Next
        Next
        Throw New TimeoutException("Nenhum PDF novo em " & pasta)
    End Function

    <Fact>
    Public Sub Listagem_AbreDoMenuListagens()
        IniciarPrograma()
        Dim aberto As String = Nothing
        AoAbrirModal = Sub(f As Form)
                           aberto = f.GetType().Name
                           f.Close()
                       End Sub
        Global.EstoqueCupom.My.MyProject.Forms.frm_Main2.tstListagem.PerformClick()
        ' The hook records the type, then closes the form so the menu click can return.
        Assert.Equal("frmListagem", aberto)
    End Sub

    <Fact>
    Public Sub Listagem_ItensTodos_MostraUnidadeEFornecedorPeloNome_EVisualiza()
        Dim f As frmListagem = AbrirListagemComDados()
        f.tstItem.PerformClick()
        Dim linhas As DataRowCollection = LinhasListagem(f)
        Assert.Equal(2, linhas.Count)
        ' A1 uses unit 1, shown as Unidade(s). B2 uses unit 2, the Caixa row inserted first.
        Assert.Equal("Caneta azul", linhas(0)("NomeItem"))
        Assert.Equal("Unidade(s)", linhas(0)("NomeUnidade"))
        Assert.Equal("Distribuidora Sol", linhas(0)("NomeFornecedor"))
        Assert.Equal("Caixa", linhas(1)("NomeUnidade"))
        Assert.Equal(14, f.dgvPrint.Columns.Count)
        VisualizarListagem(f)
        f.Close()
    End Sub

    <Fact>
    Public Sub Listagem_ItensCamposEscolhidos_SoOsCamposMarcados_EVisualiza()
        Dim f As frmListagem = AbrirListagemComDados()
        f.tstItem.PerformClick()
        f.chkTudo.Checked = False
        f.chk2.Checked = True
        f.chk7.Checked = True
        f.btnListarItem.PerformClick()
        ' Only the two boxes checked give columns, in this order, so cell 1 is the supplier.
        Assert.Equal(New String() {"Nome do Item", "Fornecedor"}, f.dgvPrint.Columns.Cast(Of DataGridViewColumn)().Select(Function(c) c.HeaderText).ToArray())
        Assert.Equal("Distribuidora Sol", LinhasListagem(f)(0)(1))
        VisualizarListagem(f)
        f.Close()
    End Sub

    <Fact>
    Public Sub Listagem_Entradas_DoAnoComTotal_EVisualiza()
        Dim f As frmListagem = AbrirListagemComDados()
        f.tstEntrada.PerformClick()
        Dim linhas As DataRowCollection = LinhasListagem(f)
        ' Only this year's entry is listed; the one in 2000 is left out.
        Assert.Equal(1, linhas.Count)
        Assert.Equal(10, Convert.ToInt32(linhas(0)("QuantEntrada")))
        Assert.Equal("10,00", f.lblTotalEntradas.Text)
        VisualizarListagem(f)
        f.Close()
    End Sub

    <Fact>
    Public Sub Listagem_Entradas_PeriodoInvertidoRecusado_FalhaDoBancoAvisada()
        Dim f As frmListagem = AbrirListagemComDados()
        f.tstEntrada.PerformClick()
        f.txtDiaInicialEntrada.Text = "31/12/2000"
        f.txtDiaFinalEntrada.Text = "01/01/2000"
        f.btnListarEntradas.PerformClick()
        Assert.Contains("Período inválido...: Data Final deve ser MAIOR ou IGUAL que a data Inicial.", Mensagens)
        ' The refused period leaves the earlier list in place, still showing the entry of 10.
        Assert.Equal(10, Convert.ToInt32(LinhasListagem(f)(0)("QuantEntrada")))

        ' A failed query is told and clears the grid instead of leaving the earlier list.
        Dim conexao As String = myConexaoF.ConnectionString
        ' Pointing the shared connection at a missing file makes the next query fail. It is set
        ' back before any assert, so a failing assert cannot leave the connection broken for later
        ' tests.
        myConexaoF.ConnectionString = conexao.Replace("estoque.fdb", "ausente.fdb")
        f.txtDiaInicialEntrada.Text = "01/01/2000"
        f.btnListarEntradas.PerformClick()
        myConexaoF.ConnectionString = conexao
        Assert.Contains(Mensagens, Function(m) m.StartsWith("ERRO...: Sem acesso ao Banco de dados. O sistema retornou -tstEntrada_Click-"))
        Assert.Null(f.dgvPrint.DataSource)
        f.Close()
    End Sub

    <Fact>
    Public Sub Listagem_Saidas_DoAnoComTotal_EVisualiza()
        Dim f As frmListagem = AbrirListagemComDados()
        f.tstSaida.PerformClick()
        Dim linhas As DataRowCollection = LinhasListagem(f)
        Assert.Equal(2, linhas.Count)
        Assert.Equal(2, Convert.ToInt32(linhas(0)("QuantSaida")))
        ' 5 + 12 from the two sales; the first row is item 1's sale of 2.
        Assert.Equal("17,00", f.lblTotalSaida.Text)
        Assert.Equal("TOTAL DE SAÍDAS", f.dgvPrint.Columns(4).HeaderText)
        VisualizarListagem(f)
        f.Close()
    End Sub

    <Fact>
    Public Sub Listagem_Saidas_PeriodoSemMovimento_Avisa()
        Dim f As frmListagem = AbrirListagemComDados()
        f.tstSaida.PerformClick()
        f.txtDiaInicialSaida.Text = "01/01/2001"
        f.txtDiaFinalSaida.Text = "31/12/2001"
        f.btnListarSaida.PerformClick()
        Assert.Contains(Mensagens, Function(m) m.EndsWith("NÃO HÁ Saídas para o período."))
        ' The title is cleared when the period has no sales.
        Assert.Equal(String.Empty, f.Label4.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub Listagem_EntradasMenosSaidas_SaldoPorItemNegativoEmVermelho_EVisualiza()
        Dim f As frmListagem = AbrirListagemComDados()
        f.tstES.PerformClick()
        Dim linhas As DataRowCollection = LinhasListagem(f)
        Assert.Equal(2, linhas.Count)
        ' Item 1 is 10 − 5 = 5, and item 2 is 0 − 12 = −12, the only negative value and the only
        ' red one.
        Assert.Equal(5D, Convert.ToDecimal(linhas(0)("EntradaSaida")))
        Assert.Equal(-12D, Convert.ToDecimal(linhas(1)("EntradaSaida")))
        Assert.Equal("10,00", f.lblTotalEE.Text)
        Assert.Equal("17,00", f.lblTotalSS.Text)
        ' 10 − 17 = −7.
        Assert.Equal("-7,00", f.lblTotalES.Text)
        Assert.Equal(Color.Red, f.dgvPrint.Rows(1).Cells("EntradaSaida").Style.ForeColor)
        Assert.NotEqual(Color.Red, f.dgvPrint.Rows(0).Cells("EntradaSaida").Style.ForeColor)
        f.txtDiaInicialES.Text = "01/06/2000"
        f.txtDiaFinalES.Text = "01/06/2000"
        f.btnListarES.PerformClick()
        ' On that single day in 2000 there is only the entry of 5, with no sales.
        Assert.Equal("5,00", f.lblTotalES.Text)
        VisualizarListagem(f)
        f.Close()
    End Sub

    <Fact>
    Public Sub Listagem_Fornecedores_EVisualiza()
        Dim f As frmListagem = AbrirListagemComDados()
        f.tstFornecedor.PerformClick()
        Assert.Equal("Distribuidora Sol", LinhasListagem(f)(0)(1))
        Assert.Equal("FORNECEDORES", f.Label4.Text)
        VisualizarListagem(f)
        f.Close()
    End Sub

    <Fact>
    Public Sub Listagem_Unidades_EVisualiza()
        Dim f As frmListagem = AbrirListagemComDados()
        f.tstUnidade.PerformClick()
        Dim linhas As DataRowCollection = LinhasListagem(f)
        ' Column 2 holds the unit names, Caixa before Unidade(s).
        Assert.Equal(New String() {"Caixa", "Unidade(s)"}, linhas.Cast(Of DataRow)().Select(Function(r) CStr(r(2))).ToArray())
        VisualizarListagem(f)
        f.Close()
    End Sub

    <Fact>
    Public Sub Listagem_Imprimir_DepoisDeVisualizar_ImprimeAsPaginasDaListaMostrada()
        Dim f As frmListagem = AbrirListagemComDados()
        f.tstUnidade.PerformClick()
        VisualizarListagem(f)
        Dim controlador As New PreviewPrintController
        ' Imprimir now renders into memory. Pages there show it still prints the list after a
        ' preview.
        f.PrintDocument5.PrintController = controlador
        f.btnPrint.PerformClick()
        Assert.NotEmpty(controlador.GetPreviewPageInfo())
        f.Close()
    End Sub

    <Fact>
    Public Sub Listagem_Visualizar_DepoisDeImprimir_SoMostraNaoImprimeDeNovo()
        Dim f As frmListagem = AbrirListagemComDados()
        f.tstUnidade.PerformClick()
        ImprimirEmPdf(f)
        ' lpstat -W all -o lists every print job. If the list is unchanged around the preview, the
        ' preview queued nothing.
        Dim trabalhos As Func(Of String) = Function() Diagnostics.Process.Start(New Diagnostics.ProcessStartInfo("lpstat", "-W all -o") With {.UseShellExecute = False, .RedirectStandardOutput = True}).StandardOutput.ReadToEnd()
        Dim antes As String = trabalhos()
        VisualizarListagem(f)
        Assert.Equal(antes, trabalhos())
        f.Close()
    End Sub

    <Fact>
    Public Sub Listagem_Imprimir_ImprimeOTextoDasCelulas()
        Dim f As frmListagem = AbrirListagemComDados()
        f.tstES.PerformClick()
        Assert.Contains("Caneta azul", ImprimirEmPdf(f))
        f.Close()
    End Sub

    <Fact>
    Public Sub Listagem_Imprimir_Itens_NenhumaPaginaCortaOFornecedor()
        Dim f As frmListagem = AbrirListagemComDados()
        f.tstItem.PerformClick()
        ' The supplier is the rightmost item column. Finding it in the text shows it was not cut
        ' off the page.
        Assert.Contains("Distribuidora Sol", ImprimirEmPdf(f))
        f.Close()
    End Sub

    <Fact>
    Public Sub Listagem_Imprimir_ListaDeVariasPaginas_NenhumaLinhaSePerdeNaQuebra()
        Dim f As frmListagem = AbrirListagemComDados()
        Using cn As New FbConnection(myConexaoF.ConnectionString)
            cn.Open()
            ' 70 more items, 72 in all, so the list runs over several pages.
            For n As Integer = 1 To 70
                Using cmd As New FbCommand("INSERT INTO Item (CodItem, NomeItem, VUItem, DiaItem, IdUnidade, Armazenamento, TempoCobertura, EstoqueMinimo, EstoqueMaximo, LucroBruto, VUentrada, EstoqueAtual) VALUES (@cod, @nome, 1, CURRENT_TIMESTAMP, 1, 'P1', 30, 1, 2, 0, 1, 1)", cn)
                    cmd.Parameters.AddWithValue("@cod", "K" & n.ToString("00"))
                    cmd.Parameters.AddWithValue("@nome", "Produto " & n.ToString("00"))
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End Using
        f.tstItem.PerformClick()
        Dim texto As String = ImprimirEmPdf(f)
        For n As Integer = 1 To 70
            ' Every added name must appear, including those falling at a page break.
            Assert.Contains("Produto " & n.ToString("00"), texto)
        Next
        f.Close()
    End Sub

End Class

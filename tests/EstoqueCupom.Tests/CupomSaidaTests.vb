Imports System.Drawing.Printing
Imports System.Reflection
Imports FirebirdSql.Data.FirebirdClient

''' <summary>
''' The sales receipt (cupom de saída): sold through frmCupom's own handlers on a fresh
''' database holding two items, then opened, printed and edited.
''' </summary>
<Collection("Programa")>
Public Class CupomSaidaTests
    Implements IDisposable

    ' ---------------------------------------------------------------- helpers of this area

    Private Shared Function CupomSaida_Consulta(ByVal sql As String) As Object
        ' Every call shares myConexaoF, opening it here and closing it in Finally even when the
        ' query throws, so the next call can open it again. INSERTs go through this path too, and
        ' their scalar result is discarded.
        Dim cmd As New FbCommand(sql, myConexaoF)
        Try
            myConexaoF.Open()
            Return cmd.ExecuteScalar()
        Finally
            myConexaoF.Close()
        End Try
    End Function

    ''' <summary>
    ''' Closed modal default instances (the trial notice, the item lookup) are only hidden, and the
    ''' watcher does not answer a form it has seen: they are disposed before and after each test.
    ''' </summary>
    Private Shared Sub CupomSaida_DescartarModais()
        Global.EstoqueCupom.My.MyProject.Forms.frmShare = Nothing
        Global.EstoqueCupom.My.MyProject.Forms.frmItemConsultar = Nothing
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CupomSaida_DescartarModais()
    End Sub

    ''' <summary>Fresh program with 001 (10,00, cost 6,00, 20 in stock) and 002 (25,00, cost 15,00, 10 in stock); Novo Cupom on the Saída tab.</summary>
    Private Shared Function CupomSaida_Novo() As frmCupom
        ' Order matters: modals are disposed, the program restarts, rows are inserted, and only
        ' then is dSetItem reloaded so the code lookups can find 001 and 002.
        CupomSaida_DescartarModais()
        IniciarPrograma()
        CupomSaida_Consulta("INSERT INTO Item (CodItem, NomeItem, VUItem, IdUnidade, LucroBruto, VUentrada, EstoqueAtual) VALUES ('001', 'Caneta azul', 10, 1, 0, 6, 20)")
        CupomSaida_Consulta("INSERT INTO Item (CodItem, NomeItem, VUItem, IdUnidade, LucroBruto, VUentrada, EstoqueAtual) VALUES ('002', 'Caderno', 25, 1, 0, 15, 10)")
        CupomSaida_Consulta("INSERT INTO Empresa (NomeEmpresa, EndEmpresa, InfEmpresa, CnpjEmpresa) VALUES ('Loja', 'Rua A 1', 'loja.com', '12.345.678/0001-90')")
        PreencherDsetItem()
        Global.EstoqueCupom.My.MyProject.Forms.frm_Main2.tstNovoCupomS.PerformClick()
        Application.DoEvents()
        ' The newest frmCupom is the one Novo Cupom just opened.
        Return Application.OpenForms.OfType(Of frmCupom)().Last()
    End Function

    ''' <summary>A key typed in a text box, through its own KeyPress handlers.</summary>
    Private Shared Sub CupomSaida_Tecla(ByVal caixa As TextBox, ByVal tecla As Char)
        GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(caixa, New Object() {New KeyPressEventArgs(tecla)})
    End Sub

    ''' <summary>Code + Enter, quantity, Salvar Item.</summary>
    Private Shared Sub CupomSaida_Item(ByVal c As frmCupom, ByVal codigo As String, ByVal quantidade As String)
        c.txtCodItem.Text = codigo
        ' Enter confirms the code first, so the item lookup runs before the quantity is typed and
        ' Salvar is clicked.
        CupomSaida_Tecla(c.txtCodItem, Chr(13))
        c.txtQuantidade.Text = quantidade
        c.btnSalvar.PerformClick()
    End Sub

    ''' <summary>Abrir: Editar on the first receipt, then acao in frmCupomEditar, which closes after it.</summary>
    Private Shared Sub CupomSaida_AoEditarOPrimeiro(ByVal acao As Action(Of frmCupomEditar))
        ' The hook runs once per modal form. Editar in frmCupomAbrir opens frmCupomEditar, which
        ' comes back here; any other modal is closed unanswered.
        AoAbrirModal = Sub(f As Form)
                           If TypeOf f Is frmCupomAbrir Then
                               Dim a As frmCupomAbrir = DirectCast(f, frmCupomAbrir)
                               a.dgvCupomAbrir.ClearSelection()
                               a.dgvCupomAbrir.Rows(0).Selected = True
                               a.btnEditar.PerformClick()
                           ElseIf TypeOf f Is frmCupomEditar Then
                               acao(DirectCast(f, frmCupomEditar))
                               f.Close()
                           Else
                               f.Close()
                           End If
                       End Sub
    End Sub

    Private Shared Function CupomSaida_Numero(ByVal sql As String) As Decimal
        ' Convert.ToDecimal accepts both integer and decimal column values, and turns a Nothing
        ' result into 0.
        Return Convert.ToDecimal(CupomSaida_Consulta(sql))
    End Function

    ''' <summary>Two lines, 10 % discount, client, another payment form in 3 instalments, F8.</summary>
    Private Shared Function CupomSaida_VendaComDesconto() As frmCupom
        ' The subtotal is 2 × 10 + 1 × 25 = 45; 10 % takes 4,5 off, leaving a total of 40,5.
        Dim c As frmCupom = CupomSaida_Novo()
        CupomSaida_Item(c, "001", "2")
        CupomSaida_Item(c, "002", "1")
        c.txtPercentagem.Text = "10,00"
        c.txtCliente.Text = "Maria"
        c.rbOutra.Checked = True
        c.txtOutra.Text = "Vale"
        c.txtParcela.Text = "3"
        c.tstFinalizar.PerformClick()
        Return c
    End Function

    ' ---------------------------------------------------------------- jobs

    <Fact>
    Public Sub Finalizar_BaixaEstoqueGravaMovimentoECupomComDesconto()
        CupomSaida_VendaComDesconto()
        Assert.Empty(Mensagens)
        Assert.Equal(18D, CupomSaida_Numero("SELECT EstoqueAtual FROM Item WHERE CodItem='001'"))
        Assert.Equal(9D, CupomSaida_Numero("SELECT EstoqueAtual FROM Item WHERE CodItem='002'"))
        ' Profit less the 10 %: 2 * (10 - 6) * 0.9 and 1 * (25 - 15) * 0.9.
        Assert.Equal(7.2D, CupomSaida_Numero("SELECT LucroBruto FROM Item WHERE CodItem='001'"))
        Assert.Equal(9D, CupomSaida_Numero("SELECT LucroBruto FROM Item WHERE CodItem='002'"))
        ' ValorMov sums to the undiscounted 45, while the receipt stores 40,5 and a discount of
        ' 4,5. The movement profits add up to 7,2 + 9 = 16,2.
        Assert.Equal(45D, CupomSaida_Numero("SELECT SUM(ValorMov) FROM Movimento WHERE IdOrigem=3 AND OrigemNum=1 AND QuantS>0"))
        Assert.Equal(16.2D, CupomSaida_Numero("SELECT SUM(LucroBruto) FROM Movimento WHERE OrigemNum=1"))
        Assert.Equal(40.5D, CupomSaida_Numero("SELECT ValorCupom FROM Cupom WHERE IdCupom=1"))
        Assert.Equal(4.5D, CupomSaida_Numero("SELECT DescontoCupom FROM Cupom WHERE IdCupom=1"))
        Assert.Equal("Maria|Vale|3", CStr(CupomSaida_Consulta("SELECT TRIM(ClienteCupom) || '|' || TRIM(FormaPagamento) || '|' || Parcela FROM Cupom WHERE IdCupom=1")))
    End Sub

    <Fact>
    Public Sub Finalizar_DeNovoDepoisDeFalharNoBanco_AbateODescontoUmaVez()
        Dim c As frmCupom = CupomSaida_Novo()
        CupomSaida_Item(c, "001", "2")
        CupomSaida_Item(c, "002", "1")
        c.txtPercentagem.Text = "10,00"
        Dim conexao As String = myConexaoF.ConnectionString
        ' Pointing the connection at a missing file makes the first Finalizar fail at the
        ' database; the string is restored before the second try.
        myConexaoF.ConnectionString = conexao.Replace("estoque.fdb", "ausente.fdb")
        c.tstFinalizar.PerformClick()
        myConexaoF.ConnectionString = conexao
        c.tstFinalizar.PerformClick()
        ' Applying the discount twice would give 2 × (10 − 6) × 0,9 × 0,9 = 6,48; 7,2 shows it was
        ' applied once.
        Assert.Equal(7.2D, CupomSaida_Numero("SELECT LucroBruto FROM Item WHERE CodItem='001'"))
        Assert.Equal(16.2D, CupomSaida_Numero("SELECT SUM(LucroBruto) FROM Movimento WHERE OrigemNum=1"))
    End Sub

    <Fact>
    Public Sub NovoF3_SegundoCupomNaoRepeteOPrimeiroNemSeuDesconto()
        Dim c As frmCupom = CupomSaida_VendaComDesconto()
        ' After Novo, one unit of 001 moves its stock 18 → 17. 002 stays at 9, so the first
        ' receipt's lines were not posted again.
        c.tstNovo.PerformClick()
        CupomSaida_Item(c, "001", "1")
        c.tstFinalizar.PerformClick()
        Assert.Equal(17D, CupomSaida_Numero("SELECT EstoqueAtual FROM Item WHERE CodItem='001'"))
        Assert.Equal(9D, CupomSaida_Numero("SELECT EstoqueAtual FROM Item WHERE CodItem='002'"))
        ' The second receipt has no discount: 1 × (10 − 6) = 4 is added to the item's 7,2, giving
        ' 11,2. Its value is 10, and it gets the default client text.
        Assert.Equal(4D, CupomSaida_Numero("SELECT LucroBruto FROM Movimento WHERE OrigemNum=2"))
        Assert.Equal(11.2D, CupomSaida_Numero("SELECT LucroBruto FROM Item WHERE CodItem='001'"))
        Assert.Equal(10D, CupomSaida_Numero("SELECT ValorCupom FROM Cupom WHERE IdCupom=2"))
        Assert.Equal("Cliente Preferencial", CStr(CupomSaida_Consulta("SELECT ClienteCupom FROM Cupom WHERE IdCupom=2")))
    End Sub

    <Fact>
    Public Sub CodigoDesconhecidoComTab_AvisaUmaVez()
        Dim c As frmCupom = CupomSaida_Novo()
        ' Activate, Focus and DoEvents put the focus in txtCodItem, checked just below, so the Tab
        ' handling starts from that box.
        c.Activate()
        c.txtCodItem.Text = "999"
        c.txtCodItem.Focus()
        Application.DoEvents()
        Assert.True(c.txtCodItem.Focused)
        ' ProcessTabKey(True) is the form's forward Tab step; it is protected, so it is called by
        ' reflection.
        GetType(frmCupom).GetMethod("ProcessTabKey", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, New Object() {True})
        ' Code 999 matches no item: exactly one warning, and Salvar stays disabled.
        Assert.Equal(1, Mensagens.Count)
        Assert.False(c.btnSalvar.Enabled)
    End Sub

    <Fact>
    Public Sub ExcluirLinha_SaiDoSubtotalEDaBaixa()
        Dim c As frmCupom = CupomSaida_Novo()
        CupomSaida_Item(c, "001", "2")
        CupomSaida_Item(c, "002", "1")
        ' Lines are listed newest first: row 1 is 001.
        c.dgvCupom.CurrentCell = c.dgvCupom.Rows(1).Cells(1)
        ' Deleting 001's line removes 2 × 10, leaving 25,00.
        c.btnExcluir.PerformClick()
        Assert.Equal("25,00", c.lblTotalCupom.Text)
        c.tstFinalizar.PerformClick()
        ' 001 is never taken out of stock and stays at 20; 002 drops to 9, and the receipt is
        ' stored at 25.
        Assert.Equal(20D, CupomSaida_Numero("SELECT EstoqueAtual FROM Item WHERE CodItem='001'"))
        Assert.Equal(9D, CupomSaida_Numero("SELECT EstoqueAtual FROM Item WHERE CodItem='002'"))
        Assert.Equal(25D, CupomSaida_Numero("SELECT ValorCupom FROM Cupom WHERE IdCupom=1"))
    End Sub

    <Fact>
    Public Sub AbrirCupomDaAbaSaida_MostraSuasLinhasETotais()
        CupomSaida_VendaComDesconto()
        AoAbrirModal = Sub(f As Form)
                           Dim a As frmCupomAbrir = DirectCast(f, frmCupomAbrir)
                           a.dgvCupomAbrir.ClearSelection()
                           a.dgvCupomAbrir.Rows(0).Selected = True
                           a.btnAbrir.PerformClick()
                       End Sub
        ' Abrir Cupom on the Saída tab shows frmCupomAbrir. The hook opens the first receipt,
        ' which lands in frmCupom's default instance.
        Global.EstoqueCupom.My.MyProject.Forms.frm_Main2.tstAbrirCupomS.PerformClick()
        Application.DoEvents()
        Dim v As frmCupom = Global.EstoqueCupom.My.MyProject.Forms.frmCupom
        Assert.Equal(2, v.dgvCupom.Rows.Count)
        ' The opened receipt shows the subtotal of 45,00 and the total of 40,50 after 10 %, with
        ' its line panel disabled.
        Assert.Equal("45,00", v.lblSubTotal.Text)
        Assert.Equal("40,50", v.lblTotalCupom.Text)
        Assert.True(v.rbOutra.Checked)
        Assert.Equal("Maria", v.txtCliente.Text)
        Assert.False(v.pnlCupom.Enabled)
    End Sub

    <Fact>
    Public Sub AbrirF2Editar_AlteraEExcluiLinhaNoEstoqueENoTotal()
        Dim c As frmCupom = CupomSaida_VendaComDesconto()
        Dim cliente As String = Nothing
        CupomSaida_AoEditarOPrimeiro(Sub(ed As frmCupomEditar)
                                         cliente = ed.txtCliente.Text
                                         ' Rows as the query gives them: find 001 (2 units) and 002.
                                         Dim i001 As Integer = If(ed.dgvCupom.Rows(0).Cells(1).Value.ToString.Trim = "001", 0, 1)
                                         ed.dgvCupom.CurrentCell = ed.dgvCupom.Rows(i001).Cells(1)
                                         ed.txtQuantidade.Text = "3"
                                         ed.btnSalvar.PerformClick()
                                         ed.dgvCupom.CurrentCell = ed.dgvCupom.Rows(1 - i001).Cells(1)
                                         ed.btnExcluir.PerformClick()
                                     End Sub)
        c.tstAbrir.PerformClick()
        Application.DoEvents()
        Assert.Equal("Maria", cliente)
        ' The receipt form closed for the editor is not loaded again afterwards.
        Assert.True(c.IsDisposed)
        Assert.Null(c.dgvCupom.DataSource)
        ' 001 goes 18 − 1 = 17 after moving from 2 to 3 units. 002 returns 9 + 1 = 10, and its
        ' profit falls from 9 to 0.
        Assert.Equal(17D, CupomSaida_Numero("SELECT EstoqueAtual FROM Item WHERE CodItem='001'"))
        Assert.Equal(10D, CupomSaida_Numero("SELECT EstoqueAtual FROM Item WHERE CodItem='002'"))
        Assert.Equal(0D, CupomSaida_Numero("SELECT LucroBruto FROM Item WHERE CodItem='002'"))
        ' 55,00 less the 4,50 discount after the edit, then less the deleted 25,00.
        Assert.Equal(25.5D, CupomSaida_Numero("SELECT ValorCupom FROM Cupom WHERE IdCupom=1"))
        ' Only 001's movement row remains, now with 3 units.
        Assert.Equal(3D, CupomSaida_Numero("SELECT QuantS FROM Movimento WHERE OrigemNum=1"))
    End Sub

    <Fact>
    Public Sub Editar_ExcluiTodasAsLinhas_ProximaLinhaEditavelECupomZerado()
        CupomSaida_VendaComDesconto()
        Dim quantidadeEditavel As Boolean = False
        CupomSaida_AoEditarOPrimeiro(Sub(ed As frmCupomEditar)
                                         ' Lines are deleted bottom row first. Between the two
                                         ' deletions, row 0 is made current to capture whether its
                                         ' quantity is still editable.
                                         ed.dgvCupom.CurrentCell = ed.dgvCupom.Rows(1).Cells(1)
                                         ed.btnExcluir.PerformClick()
                                         ed.dgvCupom.CurrentCell = ed.dgvCupom.Rows(0).Cells(1)
                                         quantidadeEditavel = ed.txtQuantidade.Enabled
                                         ed.btnExcluir.PerformClick()
                                     End Sub)
        Global.EstoqueCupom.My.MyProject.Forms.frm_Main2.tstAbrirCupomS.PerformClick()
        Application.DoEvents()
        Assert.True(quantidadeEditavel)
        ' 40,50 after the 10 % discount, less both lines (45,00): the empty receipt is stored as 0.
        Assert.Equal(0D, CupomSaida_Numero("SELECT ValorCupom FROM Cupom WHERE IdCupom=1"))
    End Sub

    <Fact>
    Public Sub DescontoEmValorDepoisDeAbrirENovo_EntraNoTotal()
        ' Opening an old receipt shows it read-only. Novo must make the form usable again,
        ' including the value-discount box.
        Dim c As frmCupom = CupomSaida_VendaComDesconto()
        AoAbrirModal = Sub(f As Form)
                           Dim a As frmCupomAbrir = DirectCast(f, frmCupomAbrir)
                           a.dgvCupomAbrir.ClearSelection()
                           a.dgvCupomAbrir.Rows(0).Selected = True
                           a.btnAbrir.PerformClick()
                       End Sub
        c.tstAbrir.PerformClick()
        c.tstNovo.PerformClick()
        CupomSaida_Item(c, "002", "2")
        ' 2 × 25 = 50, less the 5,00 typed as a value, gives 45,00. It is stored as a value of 45
        ' with a discount of 5.
        c.txtValorDesconto.Text = "5,00"
        Assert.Equal("45,00", c.lblTotalCupom.Text)
        c.tstFinalizar.PerformClick()
        Assert.Equal(45D, CupomSaida_Numero("SELECT ValorCupom FROM Cupom WHERE IdCupom=2"))
        Assert.Equal(5D, CupomSaida_Numero("SELECT DescontoCupom FROM Cupom WHERE IdCupom=2"))
    End Sub

    <Fact>
    Public Sub ConsultarF4_PoeOItemEscolhidoNoCupom()
        Dim c As frmCupom = CupomSaida_Novo()
        AoAbrirModal = Sub(f As Form)
                           Dim q As frmItemConsultar = DirectCast(f, frmItemConsultar)
                           ' First throws if no row holds 002, so a missing item fails the test
                           ' inside the hook.
                           Dim linha As DataGridViewRow = q.dGridItem.Rows.Cast(Of DataGridViewRow)().First(Function(r) r.Cells("CodItem").Value.ToString = "002")
                           q.dGridItem.CurrentCell = linha.Cells(1)
                           q.btnSelecionar.PerformClick()
                       End Sub
        c.tstConsultar.PerformClick()
        Assert.Equal("002", c.txtCodItem.Text)
        ' Selecionar fills both the code and the unit price. Salvar with no quantity typed brings
        ' the subtotal to one unit's price.
        Assert.Equal("25,00", c.txtValorUnitario.Text)
        c.btnSalvar.PerformClick()
        Assert.Equal("25,00", c.lblSubTotal.Text)
    End Sub

    <Fact>
    Public Sub ImprimirF6_UmaPaginaComAsLinhasDoCupom()
        Dim c As frmCupom = CupomSaida_Novo()
        CupomSaida_Item(c, "001", "2")
        CupomSaida_Item(c, "002", "1")
        Dim previa As New PreviewPrintController()
        c.PrintDocumentCupom.PrintController = previa
        ' Printing happens before Finalizar, so the report is built from the unsaved lines. Row 0
        ' is 002, the newest line.
        c.tstImprimir.PerformClick()
        Assert.Single(previa.GetPreviewPageInfo())
        Assert.Equal(2, dSetRelatorio.Tables(0).Rows.Count)
        Assert.Equal("002", dSetRelatorio.Tables(0).Rows(0).Item(1).ToString)
        Assert.Empty(Mensagens)
    End Sub

    <Fact>
    Public Sub ConfigurarF7_GravaEReleImpressoraLarguraEFonte()
        Dim c As frmCupom = CupomSaida_Novo()
        CupomSaida_Item(c, "001", "1")
        Dim usavel As Boolean
        AoAbrirModal = Sub(f As Form)
                           Dim p As frmConfigPrint = DirectCast(f, frmConfigPrint)
                           ' Choosing Fiscal enables the paper panel, captured as usavel. Then
                           ' width 70 and font 8 are picked, and Salvar writes them out.
                           p.rbFiscal.PerformClick()
                           usavel = p.pnlPrint.Enabled
                           p.rb70.PerformClick()
                           p.rb8.PerformClick()
                           p.btnSalvar.PerformClick()
                           p.Close()
                       End Sub
        c.tstConfigurar.PerformClick()
        ' A new start reads ecuConfig.txt back as frm_Main_Load does.
        prnPrinter = "Normal" : prnLarguraPapel = 56 : prnFonte = 6
        arrConfig = File.ReadAllLines(Path.Combine(Application.StartupPath, "ecuConfig.txt"))
        ' The globals were set to other values just before, so the asserts pass only if the file
        ' gives back Fiscal, 70 and 8. The private reader is called by reflection on the main
        ' window's default instance.
        GetType(frm_Main2).GetMethod("Ler_arrConfig_UpdateVariaveis", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Global.EstoqueCupom.My.MyProject.Forms.frm_Main2, Nothing)
        Assert.True(usavel)
        Assert.Equal("Fiscal", prnPrinter)
        Assert.Equal(70, prnLarguraPapel)
        Assert.Equal(8, prnFonte)
    End Sub

    <Fact>
    Public Sub AbrirCupomSemCupons_AvisaEOProgramaSegue()
        CupomSaida_DescartarModais()
        ' A fresh start with no receipts is left. Both tabs' Abrir must warn, so the same text
        ' appears exactly twice and the second click still runs.
        IniciarPrograma()
        Global.EstoqueCupom.My.MyProject.Forms.frm_Main2.tstAbrirCupomS.PerformClick()
        Global.EstoqueCupom.My.MyProject.Forms.frm_Main2.tstAbrirCupomE.PerformClick()
        Assert.Equal(2, Mensagens.FindAll(Function(m) m = "Sem movimento...: Não há cupons cadastrados.").Count)
    End Sub

End Class

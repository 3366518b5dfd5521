Imports System.Drawing.Printing

''' <summary>
''' The goods-entry receipt: frmCupomE from the main window's Entrada tab, reopened in
''' frmCupomEabrir and edited in frmCupomEeditar, each on a fresh database with two items.
''' </summary>
<Collection("Programa")>
Public Class CupomEntradaTests
    Implements IDisposable

    Public Sub New()
        ' The watcher answers each form instance once; the start's trial notice is a default
        ' instance that a second start would show again unanswered, so a fresh one is made
        ' before and after each test.
        Global.EstoqueCupom.My.MyProject.Forms.frmShare = Nothing
        ' The two items are inserted only after the start, and EntradaCriarItens reloads dSetItem
        ' from them, so every test begins with item 1 at stock 10 and item 2 at stock 5.
        IniciarPrograma()
        EntradaCriarItens()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The trial notice is cleared again on the way out, so the next test's start meets a fresh
        ' instance as well.
        Global.EstoqueCupom.My.MyProject.Forms.frmShare = Nothing
    End Sub

    <Fact>
    Public Sub Finalizar_DuasEntradas_SobeEstoqueGravaMovimentoETotal()
        ' The lines are valued at VUItem, not VUentrada: 3 × 2,5 + 2 × 12 = 31,5, the total
        ' checked below. Stock rises 10 → 13 and 5 → 7.
        Dim f As frmCupomE = EntradaNovoCupom()
        EntradaLancar(f, "10001", 3)
        EntradaLancar(f, "20002", 2)
        f.txtCliente.Text = "Papelaria Boa"
        f.tstFinalizar.PerformClick()

        ' Finalizar reports its result as message text, and the tests read that text from
        ' Mensagens.
        Assert.Contains("Inclusão efetuada...: Entradas incluídas no Estoque com sucesso!", Mensagens)
        Assert.Equal(13, EntradaEstoque(1))
        Assert.Equal(7, EntradaEstoque(2))
        ' Each item's movement rows for receipt 1 (OrigemNum) must sum to exactly the quantity
        ' entered, so a line posted twice fails here.
        Assert.Equal(3, CInt(EntradaValor("SELECT SUM(QuantE) FROM Movimento WHERE IdItem=1 AND IdOrigem=3 AND OrigemNum=1")))
        Assert.Equal(2, CInt(EntradaValor("SELECT SUM(QuantE) FROM Movimento WHERE IdItem=2 AND IdOrigem=3 AND OrigemNum=1")))
        Assert.Equal(31.5D, CDec(EntradaValor("SELECT ValorCupomEntrada FROM CupomEntrada WHERE IdCupomEntrada=1")))
        Assert.Equal("Papelaria Boa", CStr(EntradaValor("SELECT ClienteCupomEntrada FROM CupomEntrada WHERE IdCupomEntrada=1")))
    End Sub

    <Fact>
    Public Sub Tab_NoCodigo_GuardaOItemDaLinha()
        Dim f As frmCupomE = EntradaNovoCupom()
        ' Here the code is confirmed by a Tab key-down passed through PreProcessMessage instead of
        ' Enter. The line must still carry the item that code looked up.
        EntradaLancar(f, "20002", 4, comTab:=True)
        f.tstFinalizar.PerformClick()

        Assert.Equal(4, CInt(EntradaValor("SELECT QuantE FROM Movimento WHERE IdItem=2")))
        ' Only item 2 may have movement rows; a line saved against any other item would show up
        ' here.
        Assert.Null(EntradaValor("SELECT IdMov FROM Movimento WHERE IdItem<>2"))
    End Sub

    <Fact>
    Public Sub Novo_F3_SegundoCupomNaoSomaOPrimeiroDeNovo()
        Dim f As frmCupomE = EntradaNovoCupom()
        EntradaLancar(f, "10001", 3)
        f.txtCliente.Text = "Papelaria Norte"
        f.tstFinalizar.PerformClick()
        ' Novo reuses the same form after Finalizar, so the second receipt must hold only its own
        ' line.
        f.tstNovo.PerformClick()
        EntradaLancar(f, "20002", 1)
        f.tstFinalizar.PerformClick()

        Assert.Equal(13, EntradaEstoque(1))
        ' 5 + 1 = 6 for item 2. Item 1 stays at 13, which would not hold if the first receipt's
        ' line were posted again.
        Assert.Equal(6, EntradaEstoque(2))
        ' One unit at 12 gives 12; with the first receipt's line carried over, the value would be
        ' 7,5 + 12 = 19,5.
        Assert.Equal(12D, CDec(EntradaValor("SELECT ValorCupomEntrada FROM CupomEntrada WHERE IdCupomEntrada=2")))
        ' txtCliente is left empty after Novo, so the receipt is stored with the default supplier
        ' text.
        Assert.Equal("Fornecedor - diversos...", CStr(EntradaValor("SELECT ClienteCupomEntrada FROM CupomEntrada WHERE IdCupomEntrada=2")))
    End Sub

    <Fact>
    Public Sub ExcluirItem_LinhaEscolhidaSaiDoCupomEDoTotal()
        Dim f As frmCupomE = EntradaNovoCupom()
        EntradaLancar(f, "10001", 3)
        EntradaLancar(f, "20002", 2)
        ' The newest line is on top: row 1 is the first item.
        f.dgvCupomEntrada.CurrentCell = f.dgvCupomEntrada.Rows(1).Cells(1)
        ' Deleting row 1 takes 3 × 2,5 = 7,5 off 31,5, leaving 24,00, shown with a comma as the
        ' decimal separator.
        f.btnExcluir.PerformClick()
        Assert.Equal("24,00", f.lblTotalCupomEntrada.Text)
        f.tstFinalizar.PerformClick()

        ' The deleted line never reaches stock: item 1 stays at 10, while item 2 goes 5 + 2 = 7.
        Assert.Equal(10, EntradaEstoque(1))
        Assert.Equal(7, EntradaEstoque(2))
        Assert.Equal(24D, CDec(EntradaValor("SELECT ValorCupomEntrada FROM CupomEntrada WHERE IdCupomEntrada=1")))
    End Sub

    <Fact>
    Public Sub Cancelar_F5_NadaEntraNoEstoque()
        Dim f As frmCupomE = EntradaNovoCupom()
        EntradaLancar(f, "10001", 3)
        f.tstCancelar.PerformClick()

        ' The warning text is recorded, and the emptied grid below shows that the cancel went
        ' ahead after it.
        Assert.Contains("CupomEntrada aberto...: O Cupom de Entrada aberto será perdido." & vbNewLine & "Sair assim mesmo???", Mensagens)
        Assert.Equal(0, f.dgvCupomEntrada.Rows.Count)
        Assert.False(f.tstFinalizar.Enabled)
        Assert.Equal(10, EntradaEstoque(1))
        Assert.Null(EntradaValor("SELECT IdMov FROM Movimento"))
    End Sub

    <Fact>
    Public Sub Finalizar_SemLinhasDepoisDeNovoItem_NaoFazNada()
        Dim f As frmCupomE = EntradaNovoCupom()
        ' Novo Item with no line typed still enables Finalizar. Finalizing zero lines must show no
        ' message, leave stock alone and keep the edit panel usable.
        f.btnNovo.PerformClick()
        Assert.True(f.tstFinalizar.Enabled)
        f.tstFinalizar.PerformClick()

        Assert.Empty(Mensagens)
        Assert.Equal(10, EntradaEstoque(1))
        Assert.True(f.pnlEditar.Enabled)
    End Sub

    <Fact>
    Public Sub Consultar_F4_ItemEscolhidoEntraNaLinha()
        Dim f As frmCupomE = EntradaNovoCupom()
        ' The hook runs on the modal item lookup that Consultar opens. It selects the row whose
        ' CodItem is 20002, and Selecionar puts that code into txtCodItem.
        AoAbrirModal = Sub(m As Form)
                           Dim c As frmItemConsultar = DirectCast(m, frmItemConsultar)
                           For Each r As DataGridViewRow In c.dGridItem.Rows
                               r.Selected = (r.Cells("CodItem").Value.ToString() = "20002")
                           Next
                           c.btnSelecionar.PerformClick()
                       End Sub
        f.tstConsultar.PerformClick()
        Assert.Equal("20002", f.txtCodItem.Text)
        f.txtQuantidade.Text = "2"
        f.btnSalvar.PerformClick()

        ' In dSet_CupomEntradaInput, column 1 holds the quantity 2 and column 5 the line value 2 ×
        ' 12 = 24.
        Assert.Equal(2, CInt(dSet_CupomEntradaInput.Tables(0).Rows(0)(1)))
        Assert.Equal(24.0, CDbl(dSet_CupomEntradaInput.Tables(0).Rows(0)(5)))
    End Sub

    <Fact>
    Public Sub AbrirCupom_DaEntrada_MostraEReimprime()
        Dim f As frmCupomE = EntradaNovoCupom()
        EntradaLancar(f, "10001", 3)
        EntradaLancar(f, "20002", 2)
        f.txtCliente.Text = "Papelaria Norte"
        f.tstFinalizar.PerformClick()
        ' The finished receipt form is closed, so the one reopened below is the last frmCupomE
        ' found open.
        f.Close()

        AoAbrirModal = Sub(m As Form)
                           Dim a As frmCupomEabrir = DirectCast(m, frmCupomEabrir)
                           a.dgvCupom.ClearSelection()
                           a.dgvCupom.Rows(0).Selected = True
                           a.btnAbrir.PerformClick()
                       End Sub
        ' Abrir Cupom shows frmCupomEabrir modally. The hook selects its first row and clicks
        ' Abrir, which shows receipt 1 in a new frmCupomE.
        Global.EstoqueCupom.My.MyProject.Forms.frm_Main2.tstAbrirCupomE.PerformClick()
        Application.DoEvents()
        Dim v As frmCupomE = Application.OpenForms.OfType(Of frmCupomE)().Last()
        Assert.Equal(2, v.dgvCupomEntrada.Rows.Count)
        Assert.Equal("31,50", v.lblTotalCupomEntrada.Text)
        Assert.Contains("No.Cupom-Entradas: 1", v.txtCupom.Text)
        Assert.Equal("Papelaria Norte", v.txtCliente.Text)

        ' Mono refuses even a print preview while no printer is installed (CUPS), so F6 is tried
        ' only where one is.
        If PrinterSettings.InstalledPrinters.Count > 0 Then
            ' PreviewPrintController renders pages in memory instead of sending them to a printer.
            ' GetPreviewPageInfo has one entry per page, and dSetRelatorio one row per receipt
            ' line.
            Dim previa As New PreviewPrintController()
            v.PrintDocumentCupom.PrintController = previa
            v.tstImprimir.PerformClick()
            Assert.Single(previa.GetPreviewPageInfo())
            Assert.Equal(2, dSetRelatorio.Tables(0).Rows.Count)
        End If
    End Sub

    <Fact>
    Public Sub Abrir_F2_EditarNaoReabreOCupomFechado()
        Dim f As frmCupomE = EntradaNovoCupom()
        EntradaLancar(f, "10001", 3)
        f.txtCliente.Text = "Papelaria Norte"
        f.tstFinalizar.PerformClick()

        Dim editor As frmCupomEeditar = Nothing
        Dim fornecedor As String = Nothing
        ' One hook answers both modals. The open dialog's Editar brings up frmCupomEeditar, which
        ' the hook meets on its second call; it reads the supplier there and closes the editor.
        AoAbrirModal = Sub(m As Form)
                           If TypeOf m Is frmCupomEabrir Then
                               Dim a As frmCupomEabrir = DirectCast(m, frmCupomEabrir)
                               a.dgvCupom.Rows(0).Selected = True
                               a.btnEditar.PerformClick()
                           Else
                               editor = DirectCast(m, frmCupomEeditar)
                               fornecedor = editor.txtCliente.Text
                               m.Close()
                           End If
                       End Sub
        f.tstAbrir.PerformClick()

        Assert.NotNull(editor)
        Assert.Equal("Papelaria Norte", fornecedor)
        ' The receipt form is disposed when the editor opens. Its null DataSource shows it was not
        ' loaded again after the editor closed.
        Assert.True(f.IsDisposed)
        Assert.Null(f.dgvCupomEntrada.DataSource)
    End Sub

    <Fact>
    Public Sub Editar_AlterarLinha_AcertaEstoqueMovimentoETotal()
        Dim f As frmCupomE = EntradaNovoCupom()
        EntradaLancar(f, "10001", 3)
        EntradaLancar(f, "20002", 2)
        f.tstFinalizar.PerformClick()

        ' excluirNoEditor is False here, so EditarCupomUm changes item 1's line to 5 units.
        AoAbrirModal = AddressOf EditarCupomUm
        Global.EstoqueCupom.My.MyProject.Forms.frm_Main2.tstAbrirCupomE.PerformClick()

        Assert.Contains("Alteração OK...: Movimento de ENTRADA foi ALTERADO!", Mensagens)
        ' Stock goes 13 − 3 + 5 = 15, ValorMov becomes 5 × 2,5 = 12,5, and the total becomes 31,5
        ' − 7,5 + 12,5 = 36,5.
        Assert.Equal(15, EntradaEstoque(1))
        Assert.Equal(5, CInt(EntradaValor("SELECT QuantE FROM Movimento WHERE IdItem=1")))
        Assert.Equal(12.5D, CDec(EntradaValor("SELECT ValorMov FROM Movimento WHERE IdItem=1")))
        Assert.Equal(36.5D, CDec(EntradaValor("SELECT ValorCupomEntrada FROM CupomEntrada WHERE IdCupomEntrada=1")))
    End Sub

    <Fact>
    Public Sub Editar_ExcluirLinha_TiraDoEstoqueEDoTotal()
        Dim f As frmCupomE = EntradaNovoCupom()
        EntradaLancar(f, "10001", 3)
        EntradaLancar(f, "20002", 2)
        f.tstFinalizar.PerformClick()

        ' This switches EditarCupomUm from changing item 1's line to deleting it.
        excluirNoEditor = True
        AoAbrirModal = AddressOf EditarCupomUm
        Global.EstoqueCupom.My.MyProject.Forms.frm_Main2.tstAbrirCupomE.PerformClick()

        Assert.Contains("Exclusão OK...: Movimento de Entrada EXCLUÍDO!", Mensagens)
        Assert.True(quantidadeEditavelDepoisDeExcluir)
        ' Stock goes back to 13 − 3 = 10, and the total drops to 31,5 − 7,5 = 24.
        Assert.Equal(10, EntradaEstoque(1))
        Assert.Null(EntradaValor("SELECT IdMov FROM Movimento WHERE IdItem=1"))
        Assert.Equal(24D, CDec(EntradaValor("SELECT ValorCupomEntrada FROM CupomEntrada WHERE IdCupomEntrada=1")))
    End Sub

    ''' <summary>
    ''' xUnit builds a new class instance for each test, so both flags start False in every test.
    ''' </summary>
    Private excluirNoEditor As Boolean
    Private quantidadeEditavelDepoisDeExcluir As Boolean

    ''' <summary>frmCupomEabrir: Editar on receipt 1; frmCupomEeditar: pick item 1's line, then 5 units or delete it.</summary>
    Private Sub EditarCupomUm(ByVal m As Form)
        ' The first call comes from frmCupomEabrir. Its Editar opens frmCupomEeditar, which brings
        ' the watcher back here a second time.
        If TypeOf m Is frmCupomEabrir Then
            Dim a As frmCupomEabrir = DirectCast(m, frmCupomEabrir)
            a.dgvCupom.Rows(0).Selected = True
            a.btnEditar.PerformClick()
            Return
        End If
        Dim ed As frmCupomEeditar = DirectCast(m, frmCupomEeditar)
        ' Cells(0) holds the item id; item 1's line is made current and selected, and Salvar or
        ' Excluir acts on it.
        For Each r As DataGridViewRow In ed.dgvCupom.Rows
            If CInt(r.Cells(0).Value) = 1 Then ed.dgvCupom.CurrentCell = r.Cells(1) : r.Selected = True
        Next
        If excluirNoEditor Then
            ed.btnExcluir.PerformClick()
            ' After the delete, the remaining line is made current to check that its quantity can
            ' still be edited.
            ed.dgvCupom.CurrentCell = ed.dgvCupom.Rows(0).Cells(1)
            quantidadeEditavelDepoisDeExcluir = ed.txtQuantidade.Enabled
        Else
            ed.txtQuantidade.Text = "5"
            ed.btnSalvar.PerformClick()
        End If
        ' Closing the editor lets control return to the test after the button clicks.
        ed.Close()
    End Sub

End Class

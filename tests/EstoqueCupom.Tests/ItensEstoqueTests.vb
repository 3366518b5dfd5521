Imports System.Reflection
Imports FirebirdSql.Data.FirebirdClient

''' <summary>
''' Items, units, suppliers and inventory, driven through the forms' own handlers on a
''' fresh database.
''' </summary>
<Collection("Programa")>
Public Class ItensEstoqueTests
    Implements IDisposable

    ''' <summary>
    ''' The closed trial notice (a modal default instance) is only hidden, and the watcher does not
    ''' answer a form it has seen: it is dropped before each start and after each test.
    ''' </summary>
    Private Shared Sub ItensIniciar()
        ' Assigning Nothing to a My.Forms default instance disposes it, so the next read builds a
        ' new notice.
        Global.EstoqueCupom.My.MyProject.Forms.frmShare = Nothing
        IniciarPrograma()
    End Sub

    ''' <summary>
    ''' xUnit makes a new instance for each test and calls Dispose after it, so this runs after
    ''' every test.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Global.EstoqueCupom.My.MyProject.Forms.frmShare = Nothing
    End Sub

    ''' <summary>
    ''' Returns the first column of the first row, which is used here for counts and single fields.
    ''' INSERT and DELETE are sent through it too. Like the other helpers, it opens and closes the
    ''' shared myConexaoF, closing it even on failure.
    ''' </summary>
    Private Shared Function ItensSql(ByVal sql As String) As Object
        Dim cmd As New FbCommand(sql, myConexaoF)
        Try
            myConexaoF.Open()
            Return cmd.ExecuteScalar()
        Finally
            myConexaoF.Close()
        End Try
    End Function

    Private Shared Sub ItensHandler(ByVal f As Form, ByVal nome As String, ByVal e As EventArgs)
        ' Like GerClicar, but the caller supplies the EventArgs, so key handlers can receive a
        ' KeyPressEventArgs.
        f.GetType().GetMethod(nome, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, New Object() {f, e})
    End Sub

    <Fact>
    Public Sub Item_NovoSalvoEditado_MantemUnidade()
        ItensIniciar()
        ItensSql("INSERT INTO Unidade (CodUnidade, NomeUnidade) VALUES ('KG', 'Quilo(s)')")
        ' An item is already present, so Arroz has to be found among other entries in the name
        ' list.
        ItensSql("INSERT INTO Item (CodItem, NomeItem, VUItem, IdUnidade, EstoqueAtual) VALUES ('900', 'Zebra', 1, 1, 0)")
        PreencherDsetItem()
        Dim f = Global.EstoqueCupom.My.MyProject.Forms.frmItemEstoque
        f.Show()
        f.btnNovoItem.PerformClick()
        f.txtCodItemEditar.Text = "100" : f.txtNomeItemEditar.Text = "Arroz" : f.txtVUsaida.Text = "10,00"
        ' The unit is picked by its shown name. IndexOf gives −1, an empty selection, if the name
        ' is absent.
        f.cmbUnidade.SelectedIndex = f.cmbUnidade.Items.IndexOf("Quilo(s)")
        f.btnSalvarItem.PerformClick()
        Assert.Contains("Item Salvo...: Item gravado com sucesso!", Mensagens)

        ' Picked from the name list, which must now hold the new item at its row.
        f.btnConsultar.PerformClick()
        f.cmbNomeItemLocal.SelectedIndex = f.cmbNomeItemLocal.Items.IndexOf("Arroz")
        Assert.Equal("100", f.txtCodItemEditar.Text)
        f.btnEditar.PerformClick()
        f.txtNomeItemEditar.Text = "Arroz Tipo 1"
        ' The harness closes Salvar's confirmation box, which cancels; OK on it runs this.
        Assert.Equal(intIdItem, f.SalvarItemSelecionado(intIdItem))
        Assert.Equal("Arroz Tipo 1", ItensSql("SELECT NomeItem FROM Item WHERE CodItem = '100'"))
        ' 2 is KG, added after unit 1, Unidade(s). Editing the name kept the unit chosen when the
        ' item was created.
        Assert.Equal(2, ItensSql("SELECT IdUnidade FROM Item WHERE CodItem = '100'"))
        f.Close()
    End Sub

    <Fact>
    Public Sub Item_PorCodigoEPelaGrade_Carrega()
        ItensIniciar()
        ItensSql("INSERT INTO Item (CodItem, NomeItem, VUItem, IdUnidade, EstoqueAtual) VALUES ('200', 'Feijao', 7, 1, 3)")
        ItensSql("INSERT INTO Item (CodItem, NomeItem, VUItem, IdUnidade, EstoqueAtual) VALUES ('300', 'Milho', 5, 1, 4)")
        PreencherDsetItem()
        Dim f = Global.EstoqueCupom.My.MyProject.Forms.frmItemEstoque
        f.Show()
        f.txtCodItem.Text = "300"
        ' Enter (ChrW(13)) in the code box loads item 300 into the edit fields and enables Editar.
        ItensHandler(f, "txtCodItem_KeyPress", New KeyPressEventArgs(ChrW(13)))
        Assert.Equal("Milho", f.txtNomeItemEditar.Text)
        Assert.True(f.btnEditar.Enabled)
        ' Moving CurrentCell to row 0 loads that row's item as a click would: code 200, stock 3.
        f.dGridItem.CurrentCell = f.dGridItem.Rows(0).Cells(1)
        Assert.Equal("200", f.txtCodItemEditar.Text)
        Assert.Equal("3", f.lblEstoqueTotal.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub Item_ComMovimento_NaoExcluiSemMovimento_Exclui()
        ItensIniciar()
        ItensSql("INSERT INTO Item (CodItem, NomeItem, VUItem, IdUnidade, EstoqueAtual) VALUES ('1', 'Agua', 2, 1, 0)")
        ItensSql("INSERT INTO Item (CodItem, NomeItem, VUItem, IdUnidade, EstoqueAtual) VALUES ('2', 'Bolo', 9, 1, 0)")
        ItensSql("INSERT INTO Item (CodItem, NomeItem, VUItem, IdUnidade, EstoqueAtual) VALUES ('3', 'Cafe', 8, 1, 0)")
        PreencherDsetItem()
        Dim f = Global.EstoqueCupom.My.MyProject.Forms.frmItemEstoque
        f.Show()
        ' A sale recorded after the movements were first loaded must still be seen.
        Preencher_dSetMovimento()
        ' IdItem 1 is taken to be Agua, the first item inserted, which index 0 selects below. Bolo
        ' at index 1 has no movement, so it can be deleted.
        ItensSql("INSERT INTO Movimento (IdItem, QuantE, QuantS, DiaMov, IdOrigem) VALUES (1, 0, 2, CURRENT_TIMESTAMP, 3)")
        f.cmbNomeItemLocal.SelectedIndex = 0
        f.btnExcluirItem.PerformClick()
        Assert.Contains("Exclusão Cancelada...: Há movimento para este Item. Exclusão cancelada!!", Mensagens)
        f.cmbNomeItemLocal.SelectedIndex = 1
        f.btnExcluirItem.PerformClick()
        Assert.Contains("Exclusão OK...: Item excluído com sucesso!!", Mensagens)
        ' Only Bolo is gone, leaving Agua and Cafe.
        Assert.Equal(2, ItensSql("SELECT COUNT(*) FROM Item"))
        Assert.Equal(0, ItensSql("SELECT COUNT(*) FROM Item WHERE NomeItem = 'Bolo'"))
        f.Close()
    End Sub

    <Fact>
    Public Sub Item_AoAbrir_BarraDeEsperaFechaSemAbortarSuaThread()
        ItensIniciar()
        Dim f = Global.EstoqueCupom.My.MyProject.Forms.frmItemEstoque
        f.Show()
        ' Ended by itself once the bar closed, not aborted in the middle of its drawing.
        Assert.Equal(Threading.ThreadState.Stopped, ThreadAguarde.ThreadState)
        f.Close()
    End Sub

    <Fact>
    Public Sub Item_EstoqueMaximo_DobroDoMinimo()
        ItensIniciar()
        ItensSql("INSERT INTO Item (CodItem, NomeItem, VUItem, IdUnidade, EstoqueAtual) VALUES ('1', 'Agua', 2, 1, 0)")
        PreencherDsetItem()
        Dim f = Global.EstoqueCupom.My.MyProject.Forms.frmItemEstoque
        f.Show()
        f.cmbNomeItemLocal.SelectedIndex = 0
        f.btnEditar.PerformClick()
        f.txtEstoqueMinimo.Text = "7"
        ' The maximum is twice the minimum typed: 7 gives 14.
        ItensHandler(f, "picEstoqueMaximo_Click", EventArgs.Empty)
        Assert.Equal("14", f.txtEstoqueMaximo.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub Unidade_PrimeiraComTabelaVazia_Inclui()
        ItensIniciar()
        ' Empties the table, including the unit the program starts with, so this save is the first
        ' row.
        ItensSql("DELETE FROM Unidade")
        Dim u = Global.EstoqueCupom.My.MyProject.Forms.frmUnidade
        u.Show()
        u.txtCodUnidade.Text = "CX" : u.txtNomeUnidade.Text = "Caixa(s)"
        u.btnSalvarUnidade.Enabled = True ' as typing in the fields does
        u.btnSalvarUnidade.PerformClick()
        Assert.Contains("Unidade salva...: Unidade gravada com sucesso!", Mensagens)
        Assert.Equal("Caixa(s)", ItensSql("SELECT NomeUnidade FROM Unidade WHERE CodUnidade = 'CX'"))
        u.txtNomeUnidade.Text = "Caixas"
        ' The button has to be enabled again for each save, as before the first one. Saving the
        ' same code a second time renames the unit rather than adding one, so the count stays at
        ' 1.
        u.btnSalvarUnidade.Enabled = True
        u.btnSalvarUnidade.PerformClick()
        Assert.Equal("Caixas", ItensSql("SELECT NomeUnidade FROM Unidade WHERE CodUnidade = 'CX'"))
        Assert.Equal(1, ItensSql("SELECT COUNT(*) FROM Unidade"))
        u.Close()
    End Sub

    <Fact>
    Public Sub Unidade_ComAcentos_VoltaIgual()
        ItensIniciar()
        Dim u = Global.EstoqueCupom.My.MyProject.Forms.frmUnidade
        u.Show()
        u.txtCodUnidade.Text = "CX" : u.txtNomeUnidade.Text = "Caixa de feijão e maçã"
        u.btnSalvarUnidade.Enabled = True ' as typing in the fields does
        u.btnSalvarUnidade.PerformClick()
        ' The accented name is read back from Firebird unchanged.
        Assert.Equal("Caixa de feijão e maçã", ItensSql("SELECT NomeUnidade FROM Unidade WHERE CodUnidade = 'CX'"))
        u.Close()
    End Sub

    <Fact>
    Public Sub Unidade_EmUso_NaoExcluiSemUso_Exclui()
        ItensIniciar()
        ItensSql("INSERT INTO Unidade (CodUnidade, NomeUnidade) VALUES ('KG', 'Quilo(s)')")
        ItensSql("INSERT INTO Item (CodItem, NomeItem, VUItem, IdUnidade, Armazenamento, EstoqueAtual) VALUES ('1', 'Agua', 2, 1, 'Prateleira', 0)")
        PreencherDsetItem()
        Dim u = Global.EstoqueCupom.My.MyProject.Forms.frmUnidade
        u.Show()
        u.dGridUnidade.CurrentCell = u.dGridUnidade.Rows(1).Cells(1) ' Unidade(s), used by the item
        u.btnExcluirUnidade.PerformClick()
        Assert.Contains("Erro...: Não é possível excluir a unidade!" & vbCrLf & "Há item do estoque utilizando esta unidade.", Mensagens)
        u.dGridUnidade.CurrentCell = u.dGridUnidade.Rows(0).Cells(1) ' Quilo(s)
        u.btnExcluirUnidade.PerformClick()
        ' KG, used by no item, is deleted. Only Unidade(s) remains, because Agua still uses it.
        Assert.Equal(0, ItensSql("SELECT COUNT(*) FROM Unidade WHERE CodUnidade = 'KG'"))
        Assert.Equal(1, ItensSql("SELECT COUNT(*) FROM Unidade"))
        u.Close()
    End Sub

    <Fact>
    Public Sub Fornecedor_Salvo_ApareceNoItem()
        ItensIniciar()
        Dim fo = Global.EstoqueCupom.My.MyProject.Forms.frmFornecedor
        fo.Show()
        fo.txtNomeFornecedor.Text = "Distribuidora Sul" : fo.txtFoneFornecedor.Text = "3333-0000"
        fo.btnSalvarFornecedor.PerformClick()
        Assert.Contains("Fornecedor salvo...: Fornecedor gravado com sucesso!", Mensagens)
        fo.txtFoneFornecedor.Text = "3333-1111"
        ' A second save under the same name updates the phone instead of adding a supplier, as the
        ' count of 1 shows.
        fo.btnSalvarFornecedor.PerformClick()
        Assert.Equal("3333-1111", ItensSql("SELECT FoneFornecedor FROM Fornecedor WHERE NomeFornecedor = 'Distribuidora Sul'"))
        Assert.Equal(1, ItensSql("SELECT COUNT(*) FROM Fornecedor"))
        fo.Close()
        Dim f = Global.EstoqueCupom.My.MyProject.Forms.frmItemEstoque
        f.Show()
        ' The item form lists the supplier saved a moment before.
        Assert.Contains("Distribuidora Sul", f.cmbFornecedor.Items.Cast(Of Object).Select(Function(o) o.ToString))
        f.Close()
    End Sub

    <Fact>
    Public Sub Fornecedor_EmUso_NaoExclui()
        ItensIniciar()
        ItensSql("INSERT INTO Fornecedor (NomeFornecedor) VALUES ('Atacado Norte')")
        ItensSql("INSERT INTO Item (CodItem, NomeItem, VUItem, IdUnidade, IdFornecedor, EstoqueAtual) VALUES ('1', 'Agua', 2, 1, 1, 0)")
        PreencherDsetItem()
        Dim fo = Global.EstoqueCupom.My.MyProject.Forms.frmFornecedor
        fo.Show()
        ' Row 0 is Atacado Norte, the supplier Agua refers to as IdFornecedor 1.
        fo.dGridFornecedor.CurrentCell = fo.dGridFornecedor.Rows(0).Cells(1)
        fo.btnExcluirFornecedor.PerformClick()
        Assert.Contains("Exclusão cancelada...: Não é possível excluir o fornecedor!" & vbCrLf & "Há item do estoque com este fornecedor.", Mensagens)
        Assert.Equal(1, ItensSql("SELECT COUNT(*) FROM Fornecedor"))
        fo.Close()
    End Sub

    <Fact>
    Public Sub Inventario_Contagem_DefineEstoque()
        ItensIniciar()
        ItensSql("INSERT INTO Item (CodItem, NomeItem, VUItem, IdUnidade, EstoqueAtual) VALUES ('1', 'Agua', 2, 1, 5)")
        PreencherDsetItem()
        Dim inv = Global.EstoqueCupom.My.MyProject.Forms.frmInventario
        inv.Show()
        inv.btnCriarInventario.PerformClick()
        Assert.Equal(1, inv.dGridInventario.Rows.Count)
        ' Cell 5 shows the stock recorded, 5. Cell 6 takes the count typed by hand.
        Assert.Equal(5, CInt(inv.dGridInventario.Rows(0).Cells(5).Value))
        inv.dGridInventario.Rows(0).Cells(6).Value = 8
        inv.btnSalvarInventario.PerformClick()
        ' Saving writes the count as the new stock, stores it as EstoqueContado, and also updates
        ' column 13 of the loaded item row.
        Assert.Equal(8, ItensSql("SELECT EstoqueAtual FROM Item"))
        Assert.Equal(8, ItensSql("SELECT EstoqueContado FROM Inventario"))
        Assert.Equal(8, CInt(dSetItem.Tables(0).Rows(0).Item(13)))
        inv.Close()
    End Sub

End Class

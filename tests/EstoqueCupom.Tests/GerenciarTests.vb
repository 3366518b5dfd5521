Imports System.Reflection
Imports FirebirdSql.Data.FirebirdClient

''' <summary>
''' Data of the management tests. The receipts stamp every movement with Now, so three months of
''' entries and sales are written here as the receipts write them (Item, and Movimento rows with
''' EstoqueA the stock before the movement, IdOrigem 3, OrigemNum the receipt).
''' Item A1 (cost 8, price 10): in 20 (month 1), out 5 (month 1), out 3 (month 2), in 10 and out 4
''' (month 3). Item B2 (cost 2, price 5): in 10 (month 1), out 2 (month 3).
''' </summary>
Friend Module GerenciarDados

    ''' <summary>
    ''' The first day of the month two months before the current one; GerMes2 and GerMes3 follow a
    ''' month apart each, so the three months end with the current month on whatever day the tests
    ''' run.
    ''' </summary>
    Friend ReadOnly GerMes1 As Date = New Date(Now.Year, Now.Month, 1).AddMonths(-2)
    Friend ReadOnly GerMes2 As Date = GerMes1.AddMonths(1)
    Friend ReadOnly GerMes3 As Date = GerMes1.AddMonths(2)

    ''' <summary>
    ''' Returns the new IdItem, read by ExecuteScalar from the RETURNING clause. DiaItem is GerMes1,
    ''' the unit is 1, coverage 30 days, minimum and maximum 0. The Finally closes the shared
    ''' myConexaoF even when the insert fails, so the next helper can open it again.
    ''' </summary>
    Friend Function GerInserirItem(ByVal cod As String, ByVal nome As String, ByVal vuSaida As Decimal, ByVal vuEntrada As Decimal, ByVal estoque As Integer, ByVal lucro As Decimal) As Integer
        Dim cmd As New FbCommand("INSERT INTO Item (CodItem, NomeItem, VUItem, DiaItem, IdUnidade, TempoCobertura, EstoqueMinimo, EstoqueMaximo, LucroBruto, VUentrada, EstoqueAtual) " &
                                 "VALUES (@cod, @nome, @vu, @dia, 1, 30, 0, 0, @lucro, @vue, @est) RETURNING IdItem", myConexaoF)
        cmd.Parameters.Add("@cod", FbDbType.VarChar).Value = cod
        cmd.Parameters.Add("@nome", FbDbType.VarChar).Value = nome
        cmd.Parameters.Add("@vu", FbDbType.Decimal).Value = vuSaida
        cmd.Parameters.Add("@dia", FbDbType.TimeStamp).Value = GerMes1
        cmd.Parameters.Add("@lucro", FbDbType.Decimal).Value = lucro
        cmd.Parameters.Add("@vue", FbDbType.Decimal).Value = vuEntrada
        cmd.Parameters.Add("@est", FbDbType.Integer).Value = estoque
        Try
            myConexaoF.Open()
            Return Convert.ToInt32(cmd.ExecuteScalar())
        Finally
            myConexaoF.Close()
        End Try
    End Function

    ''' <summary>
    ''' valor is the amount moved: quantity times cost on an entry, or times price on a sale, in the
    ''' data below. lucro is the sale's gross profit. estoqueAntes goes into EstoqueA and must be
    ''' the item's stock just before this movement.
    ''' </summary>
    Friend Sub GerInserirMovimento(ByVal idItem As Integer, ByVal entrada As Integer, ByVal saida As Integer, ByVal dia As Date, ByVal valor As Decimal, ByVal lucro As Decimal, ByVal estoqueAntes As Integer)
        Dim cmd As New FbCommand("INSERT INTO Movimento (IdItem, QuantE, QuantS, DiaMov, ValorMov, IdOrigem, OrigemNum, LucroBruto, EstoqueA) " &
                                 "VALUES (@id, @e, @s, @dia, @valor, 3, 1, @lucro, @ea)", myConexaoF)
        cmd.Parameters.Add("@id", FbDbType.Integer).Value = idItem
        cmd.Parameters.Add("@e", FbDbType.Integer).Value = entrada
        cmd.Parameters.Add("@s", FbDbType.Integer).Value = saida
        cmd.Parameters.Add("@dia", FbDbType.TimeStamp).Value = dia
        cmd.Parameters.Add("@valor", FbDbType.Decimal).Value = valor
        cmd.Parameters.Add("@lucro", FbDbType.Decimal).Value = lucro
        cmd.Parameters.Add("@ea", FbDbType.Integer).Value = estoqueAntes
        Try
            myConexaoF.Open()
            cmd.ExecuteNonQuery()
        Finally
            myConexaoF.Close()
        End Try
    End Sub

    Friend Sub GerIniciarComMovimento()
        ' Right after IniciarPrograma the item table is empty (InicioTests checks it), so A1 and
        ' B2 are the only items.
        IniciarPrograma()
        ' A1 ends at 18 = 20 − 5 − 3 + 10 − 4, and its LucroBruto 24 = 10 + 6 + 8 from its three
        ' sales. B2 ends at 8 = 10 − 2, with a profit of 6.
        Dim a As Integer = GerInserirItem("A1", "Caneta", 10D, 8D, 18, 24D)
        Dim b As Integer = GerInserirItem("B2", "Lapis", 5D, 2D, 8, 6D)
        GerInserirMovimento(a, 20, 0, GerMes1.AddDays(4), 160D, 0D, 0)
        GerInserirMovimento(b, 10, 0, GerMes1.AddDays(4).AddHours(1), 20D, 0D, 0)
        ' Each EstoqueA carries on from the movement before. A1 holds 20 after its entry, 15 after
        ' this sale, 12 after the next and 22 after the second entry. A sale's profit is quantity
        ' × (price − cost): 5 × (10 − 8) = 10.
        GerInserirMovimento(a, 0, 5, GerMes1.AddDays(9), 50D, 10D, 20)
        GerInserirMovimento(a, 0, 3, GerMes2.AddDays(9), 30D, 6D, 15)
        GerInserirMovimento(a, 10, 0, GerMes3.AddHours(8), 80D, 0D, 12)
        GerInserirMovimento(a, 0, 4, GerMes3.AddHours(9), 40D, 8D, 22)
        GerInserirMovimento(b, 0, 2, GerMes3.AddHours(10), 10D, 6D, 10)
        PreencherDsetItem()
    End Sub

    ''' <summary>Runs a form's own private handler, as a click on its picture would.</summary>
    Friend Sub GerClicar(ByVal alvo As Object, ByVal metodo As String)
        ' Looks up the handler by name among the private instance methods and calls it with alvo
        ' as sender. A misspelt name makes GetMethod return Nothing, which fails with
        ' NullReferenceException. An exception inside the handler arrives wrapped in
        ' TargetInvocationException.
        alvo.GetType().GetMethod(metodo, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(alvo, New Object() {alvo, EventArgs.Empty})
    End Sub

    Friend Function GerLinha(ByVal tabela As DataTable, ByVal cod As String) As DataRow
        ' The code is pasted between single quotes into the filter, so it must contain none. With
        ' no matching row, (0) throws IndexOutOfRangeException.
        Return tabela.Select("CodItem = '" & cod & "'")(0)
    End Function

    Friend Function GerFonte(ByVal viewer As Microsoft.Reporting.WinForms.ReportViewer, ByVal nome As String) As DataTable
        ' First throws InvalidOperationException when no data source has that name.
        Return CType(viewer.LocalReport.DataSources.First(Function(d) d.Name = nome).Value, DataTable)
    End Function

    Friend Function GerParametro(ByVal viewer As Microsoft.Reporting.WinForms.ReportViewer, ByVal nome As String) As String
        Return viewer.LocalReport.Parameters.First(Function(p) p.Name = nome).Value
    End Function

End Module

''' <summary>
''' Every test class here shares the collection Programa, so xUnit never runs them side by side.
''' They all drive the same default forms, myConexaoF and Mensagens.
''' </summary>
<Collection("Programa")>
Public Class GerenciarTests
    Implements IDisposable

    ''' <summary>
    ''' The analysis windows refuse to close (they hide), so the management window is closed with
    ''' its own Fechar, which disposes them, before the next test starts the program again.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Drops any modal hook a test left set (Vendas sets one), so it cannot answer the next
        ' test's modals.
        AoAbrirModal = Nothing
        ' ToList copies the open forms first, because closing forms while looping over
        ' Application.OpenForms itself would change the collection under the loop.
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If TypeOf f Is EstoqueCupom.mdiGerente Then CType(f, EstoqueCupom.mdiGerente).tstFechar.PerformClick()
        Next
        Application.DoEvents()
    End Sub

    Private ReadOnly Property Gerente As EstoqueCupom.mdiGerente
        Get
            ' Read on each use rather than held in a field: once the previous default instance has
            ' been disposed, My.Forms hands out a new one.
            Return Global.EstoqueCupom.My.MyProject.Forms.mdiGerente
        End Get
    End Property

    Private Sub AbrirGerente()
        Global.EstoqueCupom.My.MyProject.Forms.frm_Main2.tstGerenciar.PerformClick()
        Application.DoEvents()
    End Sub

    Private Function ColunaMes(ByVal mes As Date) As String
        ' Month columns are named by year followed by the two-digit month, so a date in month 3
        ' gives the year followed by 03.
        Return Format(mes, "yyyyMM")
    End Function

    <Fact>
    Public Sub Gerenciar_ListaOsItensEPicPeriodoVoltaAoPeriodoDoEstoque()
        GerIniciarComMovimento()
        AbrirGerente()
        Dim lista = Global.EstoqueCupom.My.MyProject.Forms.mdiGerenteList
        Assert.Empty(Mensagens)
        Assert.True(lista.Visible)
        Dim a As DataRow = GerLinha(CType(lista.dGridGerente.DataSource, DataTable), "A1")
        ' Matches A1's margin over cost: (price 10 − cost 8) / 8 = 25%.
        Assert.Equal(25D, Convert.ToDecimal(a("Rentabilidade")))
        Assert.Equal(18, Convert.ToInt32(a("EstoqueAtual")))
        ' The period opens on the day of the first movement (A1's entry) and closes on the day of
        ' the last one, GerMes3, since the format drops the time of day.
        Assert.Equal(Format(GerMes1.AddDays(4), "dd/MM/yyyy"), Gerente.txtDiaInicial.Text)
        Assert.Equal(Format(GerMes3, "dd/MM/yyyy"), Gerente.txtDiaFinal.Text)
        Gerente.txtDiaInicial.Text = Format(GerMes2, "dd/MM/yyyy")
        GerClicar(Gerente, "picPeriodo_Click")
        Assert.Equal(Format(GerMes1.AddDays(4), "dd/MM/yyyy"), Gerente.txtDiaInicial.Text)
    End Sub

    <Fact>
    Public Sub Gerenciar_SemMovimentoAvisaEReabertoVeOMovimentoNovo()
        IniciarPrograma()
        AbrirGerente()
        ' A fresh program has no Movimento rows, so opening the window warns, and Saída warns
        ' again.
        Assert.Contains("Sem movimento...: Não há movimento de entrada/saída de itens no estoque.", Mensagens)
        Mensagens.Clear()
        Gerente.tstSaida.PerformClick()
        Assert.Contains("Sem dados...: Não há movimento disponível.", Mensagens)
        ' Closed before the insert, so the second AbrirGerente opens a window that reads the new
        ' movement.
        Gerente.tstFechar.PerformClick()
        Mensagens.Clear()
        Dim a As Integer = GerInserirItem("A1", "Caneta", 10D, 8D, 5, 0D)
        GerInserirMovimento(a, 5, 0, GerMes3, 40D, 0D, 0)
        AbrirGerente()
        Assert.Empty(Mensagens)
        Assert.Equal(Format(GerMes3, "dd/MM/yyyy"), Gerente.txtDiaFinal.Text)
    End Sub

    <Fact>
    Public Sub Saida_VendasPorItemEMesERelatorio()
        GerIniciarComMovimento()
        AbrirGerente()
        Gerente.tstSaida.PerformClick()
        Application.DoEvents()
        Dim saida = Global.EstoqueCupom.My.MyProject.Forms.mdiSaida
        Dim a As DataRow = GerLinha(CType(saida.dgvSaida.DataSource, DataTable), "A1")
        ' The cells hold Double. Assert.Equal compares the boxed values, so a Decimal 50 would not
        ' match 50.0. A1's three months are 5 × 10, 3 × 10 and 4 × 10.
        Assert.Equal(50.0, a(ColunaMes(GerMes1)))
        Assert.Equal(30.0, a(ColunaMes(GerMes2)))
        Assert.Equal(40.0, a(ColunaMes(GerMes3)))
        Assert.Equal(120.0, a("TotalSaida"))
        ' The label adds B2's 2 × 5 = 10 to A1's 120.
        Assert.Equal("130,00", saida.lblTotal.Text)
        Assert.True(File.Exists(saida.rpvSaida.LocalReport.ReportPath))
        Assert.Equal("130,00", GerParametro(saida.rpvSaida, "parTotalSaida"))
        Dim grafico As DataTable = GerFonte(saida.rpvSaida, "DataSetGrafico_Choose")
        ' One value per month across both items: 50, then 30, then 40 + 10 = 50.
        Assert.Equal(New Object() {50.0, 30.0, 50.0}, grafico.Rows.Cast(Of DataRow).Select(Function(r) r("ValorSaida")).ToArray())
        Assert.Empty(Mensagens)
    End Sub

    <Fact>
    Public Sub Lucro_LucroPorItemEMesERelatorio()
        GerIniciarComMovimento()
        AbrirGerente()
        Gerente.tstLucro.PerformClick()
        Application.DoEvents()
        Dim lucro = Global.EstoqueCupom.My.MyProject.Forms.mdiLucroAnual
        Dim a As DataRow = GerLinha(CType(lucro.dgv2.DataSource, DataTable), "A1")
        ' Each month's profit is the quantity sold × (10 − 8): 5 × 2, 3 × 2 and 4 × 2.
        Assert.Equal(10.0, a(ColunaMes(GerMes1)))
        Assert.Equal(6.0, a(ColunaMes(GerMes2)))
        Assert.Equal(8.0, a(ColunaMes(GerMes3)))
        Assert.Equal(24.0, a("TotalItem"))
        ' A1's 24 plus B2's 2 × (5 − 2) = 6.
        Assert.Equal("30,00", lucro.lblTotalLucro.Text)
        Assert.True(File.Exists(lucro.rpViewLucro.LocalReport.ReportPath))
        Assert.Equal("30,00", GerParametro(lucro.rpViewLucro, "parTotalLucro"))
        Assert.Equal(2, GerFonte(lucro.rpViewLucro, "dSetLucroPeriodo").Rows.Count)
        ' Row 2 is the third month: A1's 8 plus B2's 6.
        Assert.Equal(14.0, GerFonte(lucro.rpViewLucro, "DataSetLucroGrafico_Choose").Rows(2)("TotalMensal"))
        Assert.Empty(Mensagens)
    End Sub

    <Fact>
    Public Sub SaidaELucro_PeriodoSemVendasMostraGradeVazia()
        GerIniciarComMovimento()
        AbrirGerente()
        ' A 20-day window inside the month before GerMes1, so none of the data's movements fall in
        ' it.
        Dim antes As Date = GerMes1.AddMonths(-1)
        Gerente.txtDiaInicial.Text = Format(antes, "dd/MM/yyyy")
        Gerente.txtDiaFinal.Text = Format(antes.AddDays(20), "dd/MM/yyyy")
        Gerente.tstSaida.PerformClick()
        Gerente.tstLucro.PerformClick()
        Application.DoEvents()
        Dim saida = Global.EstoqueCupom.My.MyProject.Forms.mdiSaida
        Dim lucro = Global.EstoqueCupom.My.MyProject.Forms.mdiLucroAnual
        Assert.Equal(0, CType(saida.dgvSaida.DataSource, DataTable).Rows.Count)
        Assert.Equal("0,00", saida.lblTotal.Text)
        ' The chart source keeps a row, holding 0, even when there are no sales.
        Assert.Equal(0.0, GerFonte(saida.rpvSaida, "DataSetGrafico_Choose").Rows(0)("ValorSaida"))
        Assert.Equal(0, CType(lucro.dgv2.DataSource, DataTable).Rows.Count)
        Assert.Equal("0,00", lucro.lblTotalLucro.Text)
        Assert.Empty(Mensagens)
    End Sub

    <Fact>
    Public Sub Rentabilidade_RelatorioPorFaixaNoLoadDoVisualizador()
        GerIniciarComMovimento()
        AbrirGerente()
        Gerente.tstRentabilidade.PerformClick()
        Application.DoEvents()
        Dim rent = Global.EstoqueCupom.My.MyProject.Forms.mdiRentabilidade
        Assert.True(File.Exists(rent.rpViewRentabilidade.LocalReport.ReportPath))
        Dim faixas As DataTable = GerFonte(rent.rpViewRentabilidade, "ddset_rentabilidade")
        ' In this banding source, NomeItem holds a count of items. A1 at 25% falls in 21 to 40%,
        ' and B2 at (5 − 2) / 2 = 150% falls in over 100%.
        Assert.Equal(1, faixas.Select("rentabilidade = '21 a 40%'")(0)("NomeItem"))
        Assert.Equal(1, faixas.Select("rentabilidade = '> 100%'")(0)("NomeItem"))
        Dim itens As DataTable = GerFonte(rent.rpViewRentabilidade, "DataSetRentabilidade_Choose")
        Assert.Equal("25,00", GerLinha(itens, "A1")("Rentabilidade"))
        Assert.Empty(Mensagens)
    End Sub

    <Fact>
    Public Sub Giro_SobreOEstoqueDeCadaMesComEstoqueAnterior()
        GerIniciarComMovimento()
        AbrirGerente()
        Gerente.tstGiro.PerformClick()
        Application.DoEvents()
        Dim giro = Global.EstoqueCupom.My.MyProject.Forms.mdiGiro
        Dim tabela As DataTable = CType(giro.dgvGiroFull.DataSource, DataTable)
        ' A1: stock 15, 12 and 18 at the ends of the three months, average 15; 12 out.
        Dim a As DataRow = GerLinha(tabela, "A1")
        ' Giro is sales over the average month-end stock: 12 / 15 = 0.8, compared to 3 decimal
        ' places.
        Assert.Equal(0.8F, CSng(a("Giro")), 3)
        ' There was no stock before A1's first movement in the period. Entries are 20 + 10 and
        ' sales are 5 + 3 + 4.
        Assert.Equal(0, a("EstoqueA"))
        Assert.Equal(30, a("Entrada"))
        Assert.Equal(12, a("Saida"))
        ' B2: 10 in the first month, still 10 in the second (no movement), 8 in the third.
        Assert.Equal(CSng(2 / (28 / 3)), CSng(GerLinha(tabela, "B2")("Giro")), 3)
        Assert.Empty(Mensagens)
    End Sub

    <Fact>
    Public Sub Vendas_ListaAsVendasDoPeriodo()
        GerIniciarComMovimento()
        Dim rel = Global.EstoqueCupom.My.MyProject.Forms.frmRelatorio5
        rel.txtDiaInicial.Text = Format(GerMes1, "dd/MM/yyyy")
        ' One day past GerMes3, so the period reaches beyond the movements stamped from 8 to 10 h
        ' on that day.
        rel.txtDiaFinal.Text = Format(GerMes3.AddDays(1), "dd/MM/yyyy")
        Dim linhas As DataRow() = Nothing
        Dim total As String = Nothing
        ' Runs while the modal is showing. It copies the results out and closes the form, which
        ' lets the PerformClick below return.
        AoAbrirModal = Sub(f As Form)
                           ' An empty filter sorted by CodItem returns every row in code order, so
                           ' A1 comes before B2.
                           linhas = CType(rel.dgvVendas.DataSource, DataTable).Select("", "CodItem")
                           total = rel.lblTotal.Text
                           f.Close()
                       End Sub
        Global.EstoqueCupom.My.MyProject.Forms.frm_Main2.tstVendas.PerformClick()
        Assert.Equal(2, linhas.Length)
        ' A1 sold 5 + 3 + 4 = 12 for 120 and B2 sold 2 for 10, so the label totals 130.
        Assert.Equal(12, Convert.ToInt32(linhas(0)("QuantSaida")))
        Assert.Equal(120D, Convert.ToDecimal(linhas(0)("TotalSaida")))
        Assert.Equal(10D, Convert.ToDecimal(linhas(1)("TotalSaida")))
        Assert.Equal("130,00", total)
        ' Closing a form shown with ShowDialog only hides it, so rel and its grid stay usable for
        ' a second query from its own button.
        rel.txtDiaInicial.Text = Format(GerMes2, "dd/MM/yyyy")
        ' GerMes2 plus 27 days stays inside that month, since every month has at least 28 days.
        ' Only A1's 3 × 10 = 30 was sold in it.
        rel.txtDiaFinal.Text = Format(GerMes2.AddDays(27), "dd/MM/yyyy")
        rel.tstVendas.PerformClick()
        Assert.Equal(30D, Convert.ToDecimal(CType(rel.dgvVendas.DataSource, DataTable).Rows(0)("TotalSaida")))
        Assert.Empty(Mensagens)
    End Sub

    <Fact>
    Public Sub EstoqueMinimo_CalculadoDasSaidasDoAno()
        IniciarPrograma()
        ' Stock 40 = 100 in − 60 out, both on the first day of the current month.
        Dim a As Integer = GerInserirItem("M1", "Borracha", 10D, 8D, 40, 0D)
        GerInserirMovimento(a, 100, 0, New Date(Now.Year, Now.Month, 1), 800D, 0D, 0)
        GerInserirMovimento(a, 0, 60, New Date(Now.Year, Now.Month, 1).AddHours(1), 600D, 120D, 100)
        PreencherDsetItem()
        Dim item = Global.EstoqueCupom.My.MyProject.Forms.frmItemEstoque
        ' The item chosen in the form (its lookups set the shared intIdItem).
        intIdItem = a
        GerClicar(item, "picEstoqueMinimo_Click")
        ' 60 out this year, a month's average over the months so far, for 30 days of coverage.
        Assert.Equal(CInt(60 / Now.Month).ToString, item.txtEstoqueMinimo.Text)
    End Sub

    ' ---------------------------------------------------------------- stock before each movement

    ''' <summary>
    ''' Item 10001 (stock 10): an entry of 5, then two sales (2, then 3) finalised one after the
    ''' other through the receipts. Each movement stores the stock before it, and Giro over a
    ''' period that opens with the entry opens with the entry's 10.
    ''' </summary>
    <Fact>
    Public Sub EstoqueA_EntradaESegundaVendaGuardamOEstoqueAntesEAbremOGiro()
        IniciarPrograma()
        EntradaCriarItens()
        Dim e As frmCupomE = EntradaNovoCupom()
        EntradaLancar(e, "10001", 5)
        ' Finalising the entry raises item 10001 from 10 to 15.
        e.tstFinalizar.PerformClick()
        e.Close()
        Global.EstoqueCupom.My.MyProject.Forms.frm_Main2.tstNovoCupomS.PerformClick()
        Dim c As frmCupom = Application.OpenForms.OfType(Of frmCupom)().Last()
        ' Each quantity becomes its own receipt: the code is entered with Enter, then the
        ' quantity, save, finalise, and tstNovo opens the next one. The sale of 3 is therefore
        ' written after the sale of 2 has already lowered the stock.
        For Each q As String In {"2", "3"}
            c.txtCodItem.Text = "10001"
            EntradaTecla(c.txtCodItem, ChrW(13))
            c.txtQuantidade.Text = q
            c.btnSalvar.PerformClick()
            c.tstFinalizar.PerformClick()
            c.tstNovo.PerformClick()
        Next
        ' The stock runs 10 → 15 after the entry → 13 after the sale of 2.
        Assert.Equal(10, CInt(EntradaValor("SELECT EstoqueA FROM Movimento WHERE QuantE=5")))
        Assert.Equal(15, CInt(EntradaValor("SELECT EstoqueA FROM Movimento WHERE QuantS=2")))
        Assert.Equal(13, CInt(EntradaValor("SELECT EstoqueA FROM Movimento WHERE QuantS=3")))

        AbrirGerente()
        ' The period starts today, the day of the entry, and runs a month forward.
        Gerente.txtDiaInicial.Text = Format(Now, "dd/MM/yyyy")
        Gerente.txtDiaFinal.Text = Format(Now.AddMonths(1), "dd/MM/yyyy")
        Gerente.tstGiro.PerformClick()
        Application.DoEvents()
        Dim giro As DataTable = CType(Global.EstoqueCupom.My.MyProject.Forms.mdiGiro.dgvGiroFull.DataSource, DataTable)
        Assert.Equal(10, GerLinha(giro, "10001")("EstoqueA"))
    End Sub

End Class

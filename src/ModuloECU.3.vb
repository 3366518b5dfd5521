' Provides Firebird data helpers for a stock-keeping program. It creates one table per year, named
' by appending the year, and builds a view that totals each item's yearly exits by month. It also
' loads item data into shared datasets and an array, and works out each item's stock figures.
' Every method opens and closes the shared connection myConexaoF inside its own call, and the
' reading methods reuse the shared adapter objAdaptadorF. Because of this, the connection must be
' closed before a call that opens it again. Failures are turned into False, 0 or an empty string,
' sometimes after a message box. The module-level fields must be set before the methods that read
' them run.
Option Explicit On
Imports FirebirdSql.Data.FirebirdClient

Module ModuloECU

#Region " DATASET "
    ''' <summary>
    ''' Table or view names read by GetEstoqueAnterior (strEstoqueAnteriorVersao) and by
    ''' GetSumEntradas and GetSumEntradas_OLD (strSumEntVersao). They must hold a valid name before
    ''' those calls, because the name is concatenated straight into the SQL.
    ''' </summary>
    Public strEstoqueAnteriorVersao, strSumEntVersao As String


    ''' <summary>
    ''' Values that InsertDiaSaldo_SaldoAnterior writes as its two parameters. Callers set both
    ''' fields before calling it; the insert itself takes only the table name.
    ''' </summary>
    Public decSaldoAnterior As Decimal
    Public dteDiaAnterior As System.DateTime
#End Region

#Region " Funcoes de Criacao de Tabelas " 'Criando as tabelas

    ''' <summary>
    ''' Creates the table for the given year, for example "LucroBruto2014", with one column per
    ''' month M1 to M12 plus IdItem and a total. It returns False after a message box if the
    ''' statement fails. Finally still closes the connection on that early return.
    ''' </summary>
    Public Function CriarTableLucroBruto(ByVal ano As Integer) As Boolean
        Dim strNomeTabela As String
        strNomeTabela = "LucroBruto" + Convert.ToString(ano)
        Try
            myConexaoF.Open()
            Dim strSQLSaldoAnterior As String = String.Empty
            Dim myCommandSaldoAnterior As FbCommand
            strSQLSaldoAnterior = "CREATE TABLE " & strNomeTabela & "  ([IdLucro] INTEGER IDENTITY, [M1] CURRENCY, [M2] CURRENCY, [M3] CURRENCY, [M4] CURRENCY, [M5] CURRENCY, [M6] CURRENCY, [M7] CURRENCY, [M8] CURRENCY, [M9] CURRENCY, [M10] CURRENCY, [M11] CURRENCY, [M12] CURRENCY, [IdItem] INTEGER, [LucroBruto] CURRENCY, CONSTRAINT [PrimKey_Nome] PRIMARY KEY ([IdLucro]))"
            myCommandSaldoAnterior = New FbCommand(strSQLSaldoAnterior, myConexaoF)
            myCommandSaldoAnterior.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox("ERRO ao criar tabela LucroBruto. O sistema retornou: " + Chr(13) + Chr(10) + ex.Message, MsgBoxStyle.Information, "Erro...")
            Return False
        Finally
            myConexaoF.Close()
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Per-day layout of the yearly LucroBruto table: one row per item and day instead of twelve
    ''' month columns. The naming, error handling and return value work as in CriarTableLucroBruto.
    ''' </summary>
    Public Function CriarTableLucroBruto_OLD(ByVal ano As Integer) As Boolean
        Dim strNomeTabela As String
        strNomeTabela = "LucroBruto" + Convert.ToString(ano)
        Try
            myConexaoF.Open()
            Dim strSQLSaldoAnterior As String = String.Empty
            Dim myCommandSaldoAnterior As FbCommand
            strSQLSaldoAnterior = "CREATE TABLE " & strNomeTabela & "  ([IdLucro] INTEGER IDENTITY, [IdItem] INTEGER, [LucroBruto] CURRENCY, [DiaLucro] DATE, CONSTRAINT [PrimKey_Nome] PRIMARY KEY ([IdLucro]))"
            myCommandSaldoAnterior = New FbCommand(strSQLSaldoAnterior, myConexaoF)
            myCommandSaldoAnterior.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox("ERRO ao criar tabela LucroBruto. O sistema retornou: " + Chr(13) + Chr(10) + ex.Message, MsgBoxStyle.Information, "Erro...")
            Return False
        Finally
            myConexaoF.Close()
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Creates the yearly movement table, for example "Movimento2014". Each row holds an item,
    ''' quantities in (QuantE) and out (QuantS), the day, the value, and an origin id and number. It
    ''' returns False after a message box on failure.
    ''' </summary>
    Public Function CriarTableMovimento(ByVal ano As Integer) As Boolean
        Dim strNomeTabela As String
        strNomeTabela = "Movimento" + Convert.ToString(ano)
        Try
            myConexaoF.Open()
            Dim strSQLSaldoAnterior As String = String.Empty
            Dim myCommandSaldoAnterior As FbCommand
            strSQLSaldoAnterior = "CREATE TABLE " & strNomeTabela & "  ([IdMov] INTEGER IDENTITY, [IdItem] INTEGER, [QuantE] INTEGER, [QuantS] INTEGER, [DiaMov] DATE, [ValorMov] CURRENCY, [IdOrigem] INTEGER, [OrigemNum] INTEGER, CONSTRAINT [PrimKey_Nome] PRIMARY KEY ([IdMov]))"
            myCommandSaldoAnterior = New FbCommand(strSQLSaldoAnterior, myConexaoF)
            myCommandSaldoAnterior.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox("ERRO ao criar tabela Movimento. O sistema retornou: " + Chr(13) + Chr(10) + ex.Message, MsgBoxStyle.Information, "Erro...")
            Return False
        Finally
            myConexaoF.Close()
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Same columns as the Movimento table plus a comment and the day of exclusion, so a removed
    ''' movement can be kept with when and why it was removed.
    ''' </summary>
    Public Function CriarTableMovimentoExcluido(ByVal ano As Integer) As Boolean
        Dim strNomeTabela As String
        strNomeTabela = "MovExcluido" + Convert.ToString(ano)
        Try
            myConexaoF.Open()
            Dim strSQLSaldoAnterior As String = String.Empty
            Dim myCommandSaldoAnterior As FbCommand
            strSQLSaldoAnterior = "CREATE TABLE " & strNomeTabela & "  ([IdMov] INTEGER IDENTITY, [IdItem] INTEGER, [QuantE] INTEGER, [QuantS] INTEGER, [DiaMov] DATE, [ValorMov] CURRENCY, [IdOrigem] INTEGER, [OrigemNum] INTEGER, [Comentario] CHAR(50), [DiaExclusao] DATE,  CONSTRAINT [PrimKey_Nome] PRIMARY KEY ([IdMov]))"

            myCommandSaldoAnterior = New FbCommand(strSQLSaldoAnterior, myConexaoF)
            myCommandSaldoAnterior.ExecuteNonQuery()

        Catch ex As Exception
            MsgBox("ERRO ao criar tabela MovimentoExcluído. O sistema retornou: " + Chr(13) + Chr(10) + ex.Message, MsgBoxStyle.Information, "Erro...")
            Return False
        Finally
            myConexaoF.Close()
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Column order is IdSumEnt at index 0, M1 to M12 at indexes 1 to 12, IdItem at 13 and
    ''' TotalSumEnt at 14. GetSumEntradas_OLD reads months by these indexes, so reordering columns
    ''' breaks it.
    ''' </summary>
    Public Function CriarTableSumEnt(ByVal ano As Integer) As Boolean
        Dim strNomeTabela As String
        strNomeTabela = "SumEnt" + Convert.ToString(ano)
        Try
            myConexaoF.Open()
            Dim strSQLSaldoAnterior As String = String.Empty
            Dim myCommandSaldoAnterior As FbCommand
            strSQLSaldoAnterior = "CREATE TABLE " & strNomeTabela & "  ([IdSumEnt] INTEGER IDENTITY, [M1] INTEGER, [M2] INTEGER, [M3] INTEGER, [M4] INTEGER, [M5] INTEGER, [M6] INTEGER, [M7] INTEGER, [M8] INTEGER, [M9] INTEGER, [M10] INTEGER, [M11] INTEGER, [M12] INTEGER, [IdItem] INTEGER, [TotalSumEnt] INTEGER,  CONSTRAINT [PrimKey_Nome] PRIMARY KEY ([IdSumEnt]))"
            myCommandSaldoAnterior = New FbCommand(strSQLSaldoAnterior, myConexaoF)
            myCommandSaldoAnterior.ExecuteNonQuery()

        Catch ex As Exception
            MsgBox("ERRO ao criar tabela SumEnt. O sistema retornou: " + Chr(13) + Chr(10) + ex.Message, MsgBoxStyle.Information, "Erro...")
            Return False
        Finally
            myConexaoF.Close()
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Exit counterpart of CriarTableSumEnt, with the same index layout ending in TotalSumSai.
    ''' </summary>
    Public Function CriarTableSumSai(ByVal ano As Integer) As Boolean
        Dim strNomeTabela As String
        strNomeTabela = "SumSai" + Convert.ToString(ano)
        Try
            myConexaoF.Open()
            Dim strSQLSaldoAnterior As String = String.Empty
            Dim myCommandSaldoAnterior As FbCommand
            strSQLSaldoAnterior = "CREATE TABLE " & strNomeTabela & "  ([IdSumSai] INTEGER IDENTITY, [M1] INTEGER, [M2] INTEGER, [M3] INTEGER, [M4] INTEGER, [M5] INTEGER, [M6] INTEGER, [M7] INTEGER, [M8] INTEGER, [M9] INTEGER, [M10] INTEGER, [M11] INTEGER, [M12] INTEGER, [IdItem] INTEGER, [TotalSumSai] INTEGER, CONSTRAINT [PrimKey_Nome] PRIMARY KEY ([IdSumSai]))"
            myCommandSaldoAnterior = New FbCommand(strSQLSaldoAnterior, myConexaoF)
            myCommandSaldoAnterior.ExecuteNonQuery()

        Catch ex As Exception
            MsgBox("ERRO ao criar tabela SumSai. O sistema retornou: " + Chr(13) + Chr(10) + ex.Message, MsgBoxStyle.Information, "Erro...")
            Return False
        Finally
            myConexaoF.Close()
        End Try
        Return True
    End Function

    ''' <summary>
    ''' The year's SumSai (strSumSaiVersao), in the layout CalcularEstoqueMinimo reads: IdSumSai,
    ''' M1 to M12, IdItem and TotalSumSai at index 14. It is a view over that year's exits in
    ''' Movimento, so it follows every receipt. Creating it fails quietly once it exists.
    ''' </summary>
    Public Sub CriarViewSumSai(ByVal ano As String)
        ' Builds twelve column expressions, one per month, each ending in a comma. For m = 3 the
        ' fragment is "SUM(IIF(EXTRACT(MONTH FROM DiaMov) = 3, QuantS, 0))," and so only exits
        ' dated in March add to M3.
        Dim strMeses As String = String.Empty
        For m As Integer = 1 To 12
            strMeses &= " SUM(IIF(EXTRACT(MONTH FROM DiaMov) = " & m & ", QuantS, 0)),"
        Next
        Try
            myConexaoF.Open()
            ' The view's first column is filled with the item id, so IdSumSai and IdItem carry the
            ' same value. Each month fragment's trailing comma is followed by " mov.IdItem", which
            ' keeps the select list valid. Convert.ToInt32(ano) runs inside the Try, so a
            ' non-numeric year is swallowed like any other error.
            Dim strSQL As String = "CREATE VIEW " & strSumSaiVersao & " (IdSumSai, M1, M2, M3, M4, M5, M6, M7, M8, M9, M10, M11, M12, IdItem, TotalSumSai) AS " & _
                "SELECT mov.IdItem," & strMeses & " mov.IdItem, SUM(QuantS) FROM Movimento AS mov " & _
                "WHERE QuantS > 0 AND EXTRACT(YEAR FROM DiaMov) = " & Convert.ToInt32(ano) & " GROUP BY mov.IdItem"
            Dim cmdView As New FbCommand(strSQL, myConexaoF)
            cmdView.ExecuteNonQuery()
        Catch ex As Exception
        Finally
            myConexaoF.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Uses Firebird's GENERATED BY DEFAULT AS IDENTITY for the key. It names the constraint PK_
    ''' plus the table name, so tables for different years get distinct constraint names.
    ''' </summary>
    Public Function CriarTableSaldoAnterior(ByVal ano As Integer) As Boolean
        Dim strNomeTabela As String
        strNomeTabela = "SaldoAnterior" + Convert.ToString(ano)
        Try
            myConexaoF.Open()
            Dim strSQLSaldoAnterior As String = String.Empty
            Dim myCommandSaldoAnterior As FbCommand
            strSQLSaldoAnterior = "CREATE TABLE " & strNomeTabela & "  (IdSaldoAnterior INTEGER GENERATED BY DEFAULT AS IDENTITY, DiaSaldoAnterior DATE, SaldoAnterior NUMERIC(18,4), CONSTRAINT PK_" & strNomeTabela & " PRIMARY KEY (IdSaldoAnterior))"
            myCommandSaldoAnterior = New FbCommand(strSQLSaldoAnterior, myConexaoF)
            myCommandSaldoAnterior.ExecuteNonQuery()

        Catch ex As Exception
            MsgBox("ERRO ao criar tabela. O sistema retornou: " + Chr(13) + Chr(10) + ex.Message, MsgBoxStyle.Information, "Erro...")
            Return False
        Finally
            myConexaoF.Close()
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Inserts one row into the given yearly SaldoAnterior table from dteDiaAnterior and
    ''' decSaldoAnterior. Any failure during open or execute is dropped without notice, and the
    ''' affected-row count is not used.
    ''' </summary>
    Public Sub InsertDiaSaldo_SaldoAnterior(ByVal SaldoAnteriorYYYY As String)
        Dim myCommandInsert As FbCommand
        Dim strSQLInsert As String = "INSERT INTO " & SaldoAnteriorYYYY & " (DiaSaldoAnterior, SaldoAnterior ) VALUES (parDiaSaldoAnterior, parSaldoAnterior)"
        myCommandInsert = New FbCommand(strSQLInsert, myConexaoF)
        myCommandInsert.Parameters.Add("parDiaSaldoAnterior", FbDbType.Date).Value = dteDiaAnterior
        myCommandInsert.Parameters.Add("parSaldoAnterior", FbDbType.Numeric).Value = decSaldoAnterior
        Try
            myConexaoF.Open()
            Dim linhasAfetadas As Integer = 0
            linhasAfetadas = myCommandInsert.ExecuteNonQuery()
        Catch ex As Exception
            Exit Sub
        Finally
            myConexaoF.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Drops the named table. Errors, such as the table not existing, are swallowed, so callers
    ''' cannot tell whether the drop happened.
    ''' </summary>
    Public Sub ExcluirTable(ByVal nomeTabela As String)
        Try
            myConexaoF.Open()
            Dim myCommandExcluir As FbCommand
            Dim strSQLExcluir As String = String.Empty
            strSQLExcluir = "DROP TABLE  " & nomeTabela
            myCommandExcluir = New FbCommand(strSQLExcluir, myConexaoF)
            myCommandExcluir.ExecuteNonQuery()
        Catch ex As Exception
            Exit Sub
        Finally
            myConexaoF.Close()
        End Try
    End Sub

#End Region

#Region " GetNomeItem - Retornando o nome do Item para certa dataview "
    ''' <summary>
    ''' Looks the name up in the already loaded dSetItem instead of querying. It expects the id in
    ''' column 0 and the name in column 2, returns the first match, and returns an empty string when
    ''' the table is missing or empty, nothing matches, or a cell fails to convert.
    ''' </summary>
    Public Function GetNome_dSetItem(ByVal IdItemSelecionado As Integer) As String
        If dSetItem.Tables.Count <= 0 Then Return String.Empty
        If dSetItem.Tables(0).Rows.Count <= 0 Then Return String.Empty

        Try 'ultima modificacao - 08/04/2014
            For iLinha As Integer = 0 To (dSetItem.Tables(0).Rows.Count - 1)
                If Convert.ToInt32(dSetItem.Tables(0).Rows(iLinha)(0)) = IdItemSelecionado Then
                    Dim strNomeItem As String = dSetItem.Tables(0).Rows(iLinha)(2).ToString
                    Return strNomeItem
                End If
            Next
        Catch ex As Exception

        End Try

        Return String.Empty
    End Function

    ''' <summary>
    ''' Queries the name for one id into a fresh local DataSet. It returns an empty string on a
    ''' query error, no row, or a NULL name. Because it replaces objAdaptadorF.SelectCommand, the
    ''' shared adapter afterwards holds this query.
    ''' </summary>
    Public Function GetNomeItem(ByVal IdItemSelecionado As Integer) As String
        Dim dSetUmItem As New DataSet

        Try
            myConexaoF.Open()
            Dim strSQLSaldoAnterior As String = String.Empty
            Dim myCommandSaldoAnterior As FbCommand

            strSQLSaldoAnterior = "SELECT NomeItem FROM Item WHERE IdItem=@parIdItem"
            myCommandSaldoAnterior = New FbCommand(strSQLSaldoAnterior, myConexaoF)
            myCommandSaldoAnterior.Parameters.Add("@parIdItem", FbDbType.Integer).Value = IdItemSelecionado
            objAdaptadorF.SelectCommand = myCommandSaldoAnterior
            objAdaptadorF.Fill(dSetUmItem, "NomeItem")
        Catch ex As Exception
            Return String.Empty
        Finally
            myConexaoF.Close()
        End Try

        Dim meuTeste1 As Integer = dSetUmItem.Tables.Count
        If meuTeste1 <= 0 OrElse dSetUmItem.Tables(0).Rows.Count <= 0 Then Return String.Empty

        Dim meuTeste2 As String
        meuTeste2 = dSetUmItem.Tables(0).Rows(0)(0).ToString

        If dSetUmItem.Tables(0).Rows(0)(0) Is System.DBNull.Value Or dSetUmItem.Tables(0).Rows(0)(0) Is Nothing Then
            Return String.Empty
        Else
            Dim strNome As String = dSetUmItem.Tables(0).Rows(0)(0).ToString
            Return strNome
        End If
    End Function
#End Region

#Region " SetDadosItem - PEGANDO OS DADOS DE UM ITEM POR SEU ID "
    ''' <summary>
    ''' Loads one item's fields into the shared arrUmItem by index: 0 id, 1 CodItem, 2 NomeItem, 3
    ''' VUItem formatted as money, 4 DiaItem as dd/MM/yyyy, 5 IdUnidade. The inner join means an
    ''' item whose unit is missing yields no row.
    ''' </summary>
    Public Sub GetDadosItem(ByVal IdItemSelecionado As Integer)
        ' Clear removes the rows but keeps the table, so this Fill refills Tables(0) and leaves no
        ' earlier item's row behind.
        If dSetUmItem.Tables.Count > 0 Then dSetUmItem.Clear()

        Try
            myConexaoF.Open()
            Dim strSQLSaldoAnterior As String = String.Empty
            Dim myCommandSaldoAnterior As FbCommand

            strSQLSaldoAnterior = "SELECT  ite.IdItem, ite.CodItem, ite.NomeItem, ite.VUItem, ite.DiaItem, unid.IdUnidade FROM item as ite INNER JOIN unidade AS unid ON ite.IdUnidade=unid.IdUnidade WHERE ite.IdItem=@parIdItem ORDER BY  UPPER(ite.nomeItem)"
            myCommandSaldoAnterior = New FbCommand(strSQLSaldoAnterior, myConexaoF)
            myCommandSaldoAnterior.Parameters.Add("@parIdItem", FbDbType.Integer).Value = IdItemSelecionado
            objAdaptadorF.SelectCommand = myCommandSaldoAnterior
            objAdaptadorF.Fill(dSetUmItem, "UmItem")
        Catch ex As Exception
            ' On a query failure the sub goes on to the reset below, so the array does not keep the
            ' previous item's values; with no row loaded it then leaves.
        Finally
            myConexaoF.Close()
        End Try

        ' arrUmItem must have at least six slots. Every slot is then reset to an empty string, so
        ' a missing item leaves the array blank, id included.
        Array.Clear(arrUmItem, 0, 6)

        arrUmItem(0) = String.Empty
        arrUmItem(1) = String.Empty
        arrUmItem(2) = String.Empty
        arrUmItem(3) = String.Empty
        arrUmItem(4) = String.Empty
        arrUmItem(5) = String.Empty

        If dSetUmItem.Tables.Count <= 0 Then 'Vem da aplicacao antiga
        Else
            ' With no matching row the sub leaves before writing the id. A caller can therefore
            ' test arrUmItem(0) for an empty string to detect a missing item.
            If dSetUmItem.Tables(0).Rows.Count <= 0 Then Exit Sub

            arrUmItem(0) = Convert.ToString(IdItemSelecionado)

            If dSetUmItem.Tables(0).Rows(0)(1) Is System.DBNull.Value Or dSetUmItem.Tables(0).Rows(0)(1) Is Nothing Then
                arrUmItem(1) = String.Empty
            Else
                arrUmItem(1) = dSetUmItem.Tables(0).Rows(0)(1).ToString
            End If

            If dSetUmItem.Tables(0).Rows(0)(2) Is System.DBNull.Value Or dSetUmItem.Tables(0).Rows(0)(2) Is Nothing Then
                arrUmItem(2) = String.Empty
            Else
                arrUmItem(2) = dSetUmItem.Tables(0).Rows(0)(2).ToString
            End If

            If dSetUmItem.Tables(0).Rows(0)(3) Is System.DBNull.Value Or dSetUmItem.Tables(0).Rows(0)(3) Is Nothing Then
                ' A NULL price becomes the literal "0,00", matching the pt-BR display the
                ' formatting below produces.
                arrUmItem(3) = "0,00"
            Else
                Try
                    Dim strValor As String = dSetUmItem.Tables(0).Rows(0)(3).ToString
                    ' Conversion and formatting follow the current culture. Under pt-BR, 1234.5
                    ' becomes "1.234,50". Decimal keeps the cents of large prices exactly.
                    Dim decValor As Decimal = Convert.ToDecimal(strValor)
                    arrUmItem(3) = Format(decValor, "###,###,##0.00")
                Catch ex As Exception
                    arrUmItem(3) = "0,00"
                End Try
            End If

            If dSetUmItem.Tables(0).Rows(0)(4) Is System.DBNull.Value Or dSetUmItem.Tables(0).Rows(0)(4) Is Nothing Then
                arrUmItem(4) = String.Empty
            Else
                Try
                    Dim strData As String = dSetUmItem.Tables(0).Rows(0)(4).ToString
                    ' The date goes through its string form and is parsed back with the current
                    ' culture. A value that fails to parse leaves this slot empty instead of
                    ' stopping the load.
                    Dim dteData As DateTime = Convert.ToDateTime(strData)

                    arrUmItem(4) = Format(dteData, "dd/MM/yyyy")
                Catch ex As Exception
                    arrUmItem(4) = String.Empty
                End Try

            End If

            If dSetUmItem.Tables(0).Rows(0)(5) Is System.DBNull.Value Or dSetUmItem.Tables(0).Rows(0)(5) Is Nothing Then
                arrUmItem(5) = String.Empty
            Else
                arrUmItem(5) = dSetUmItem.Tables(0).Rows(0)(5).ToString
            End If
        End If

    End Sub
#End Region

#Region " dSetEstoqueTotal - Preenchendo dataset com todas as informações de estoque "
    ''' <summary>
    ''' Fills dSetEstoqueTotal with one row per item for the given year. It left-joins the SumEnt,
    ''' SumSai and EstoqueAnterior tables named with that year, so items with no movements still
    ''' appear. For example, EstoqueAnterior 10, totalsument 5 and a NULL totalsumsai give
    ''' EstoqueTotal 15, because each NULL counts as 0.
    ''' </summary>
    Public Sub PreencherDsetEstoqueTotal(ByVal anoX As String)

        ' Tables.Clear drops the whole previous table, so Fill creates "estoqueTotal" again with
        ' this query's columns.
        If dSetEstoqueTotal.Tables.Count > 0 Then dSetEstoqueTotal.Tables.Clear()

        Try
            myConexaoF.Open()

            Dim strSQLEstoqueAtual As String = String.Empty
            Dim myCommandEstoqueAtual As FbCommand
            strSQLEstoqueAtual = "SELECT it.IdItem, it.CodItem, it.NomeItem, it.vuitem, ea.EstoqueAnterior, se.totalsument, ss.totalsumsai, (IIf(ea.EstoqueAnterior Is Null,0,ea.EstoqueAnterior)+IIf(se.totalsument Is Null,0,se.totalsument)+IIf(ss.totalsumsai Is Null,0,ss.totalsumsai)) AS EstoqueTotal FROM ((Item AS it LEFT JOIN " & "SumEnt" & anoX.ToString & " AS se ON it.IdItem=se.IdItem) LEFT JOIN " & "SumSai" & anoX.ToString & " AS ss ON ss.IdItem=it.IdItem) LEFT JOIN " & "EstoqueAnterior" & anoX.ToString & " AS ea ON ea.IdItem=it.IdItem"
            myCommandEstoqueAtual = New FbCommand(strSQLEstoqueAtual, myConexaoF)
            objAdaptadorF.SelectCommand = myCommandEstoqueAtual
            objAdaptadorF.Fill(dSetEstoqueTotal, "estoqueTotal")
        Catch ex As Exception
            Exit Sub
        Finally
            myConexaoF.Close()
        End Try
    End Sub
#End Region

#Region " PreencherDsetEstoqueAtual - PreencherDsetEstoqueAtual "
    ''' <summary>
    ''' Builds an IdItem/EstoqueAtual table with one query per item. For example, prior stock 10,
    ''' entries 5 and exits 3 give 12.
    ''' </summary>
    Public Sub PreencherDsetEstoqueAtual_OLD()
        'arrIdItem,EstAnt,SumEnt,SumSai,SaldoAtu
        If dSetEstoqueAtual.Tables.Count > 0 Then dSetEstoqueAtual.Tables.Clear()
        Dim estanterior_table As New DataTable
        Dim meucampo_idItem, meucampoSaldo As New DataColumn
        estanterior_table.Columns.Add("IdItem", Type.GetType("System.Int32"))
        estanterior_table.Columns.Add("EstoqueAtual", Type.GetType("System.Int32"))


        Dim estoque_dset As New DataSet

        Try
            myConexaoF.Open()

            Dim strSQLEstoqueAtual As String = String.Empty
            Dim myCommandEstoqueAtual As FbCommand
            strSQLEstoqueAtual = "SELECT IdItem FROM Item"
            myCommandEstoqueAtual = New FbCommand(strSQLEstoqueAtual, myConexaoF)
            objAdaptadorF.SelectCommand = myCommandEstoqueAtual
            objAdaptadorF.Fill(estoque_dset, "estoqueTemp")
        Catch ex As Exception

        Finally
            ' The connection must be closed here before the loop, because GetEstoqueAnterior,
            ' GetSumEntradas and GetSumSaidas each open myConexaoF themselves.
            myConexaoF.Close()
        End Try

        ' If the item query failed, no table is added, and dSetEstoqueAtual stays empty after the
        ' earlier clear.
        If estoque_dset.Tables.Count <= 0 Then 'Vem da aplicacao antiga
        Else
            If estoque_dset.Tables(0).Rows.Count <= 0 Then Exit Sub

            Dim varrendoTabela As Integer
            Dim IdDoItem As Integer = -1 'Variavel que vai armazenar o ID do Item selecionado, incializando com -1.
            Dim estoque_anterior As Integer = 0
            Dim sum_ent As Integer = 0
            Dim sum_sai As Integer = 0
            Dim saldo_atual As Integer = 0
            Dim linha_nova As DataRow

            varrendoTabela = estoque_dset.Tables(0).Rows.Count

            For i As Integer = 0 To (varrendoTabela - 1)
                ' An item whose lookups or row add fail is skipped, so the result can hold fewer
                ' rows than Item.
                Try
                    IdDoItem = Convert.ToInt32(estoque_dset.Tables(0).Rows(i)(0))
                    estoque_anterior = GetEstoqueAnterior(IdDoItem)
                    sum_ent = GetSumEntradas(IdDoItem)
                    sum_sai = GetSumSaidas(IdDoItem)
                    saldo_atual = estoque_anterior + sum_ent - sum_sai

                    linha_nova = estanterior_table.NewRow
                    linha_nova.Item(0) = IdDoItem
                    linha_nova.Item(1) = saldo_atual

                    estanterior_table.Rows.Add(linha_nova)
                Catch ex As Exception

                End Try
            Next

            ' The table is added only after all items are processed. Readers therefore see either
            ' no table or the complete one.
            dSetEstoqueAtual.Tables.Add(estanterior_table)
        End If
    End Sub

#End Region

#Region " dSetSumES_SaldoAnt_Item - PreencherdSetSumES_SaldoAnt_Item "
    ''' <summary>
    ''' Groups EntradaSaida2013 rows by item to total entries (ES true) and exits (ES false). The
    ''' left join brings in the item's EstoqueAnterior, which is also grouped on so it can be
    ''' selected alongside the sums.
    ''' </summary>
    Public Sub PreencherdSetSumES_SaldoAnt_Item()
        'arrIdItem,EstAnt,SumEnt,SumSai,SaldoAtu

        If dSetSumES_SaldoAnt_Item.Tables.Count > 0 Then dSetSumES_SaldoAnt_Item.Tables.Clear()

        Try
            myConexaoF.Open()

            Dim strSQLsumES As String = String.Empty
            Dim myCommandsumES As FbCommand
            strSQLsumES = "SELECT entsai.IdItem, sum(Iif(entsai.ES,entsai.QuantidadeES)) AS Entrada, sum(IIf(entsai.ES=False,entsai.QuantidadeES)) AS Saida, estAnt.EstoqueAnterior FROM EntradaSaida2013 AS entsai LEFT JOIN EstoqueAnteriorItem2013 AS estAnt ON entsai.IdItem=estAnt.IdItem GROUP BY entsai.IdItem, estAnt.EstoqueAnterior ORDER BY entsai.IdItem"
            myCommandsumES = New FbCommand(strSQLsumES, myConexaoF)
            objAdaptadorF.SelectCommand = myCommandsumES
            objAdaptadorF.Fill(dSetSumES_SaldoAnt_Item, "sumES")
        Catch ex As Exception
            Exit Sub
        Finally
            myConexaoF.Close()
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Reads one item's prior stock from the table named in strEstoqueAnteriorVersao. A NULL value
    ''' returns 0. No row also gives 0, because ExecuteScalar then returns Nothing and
    ''' Convert.ToInt32(Nothing) is 0. Any error also returns 0.
    ''' </summary>
    Public Function GetEstoqueAnterior(ByVal IdDoItem As Integer) As Integer
        Dim strSQL As String = "SELECT EstoqueAnterior FROM " & strEstoqueAnteriorVersao & " WHERE IdItem = @parIdItem"
        Try
            myConexaoF.Open()

            Dim myCommand As New FbCommand(strSQL, myConexaoF)
            myCommand.Parameters.Add("@parIdItem", FbDbType.Integer).Value = IdDoItem
            Dim objeto As Object
            objeto = myCommand.ExecuteScalar()

            If objeto Is System.DBNull.Value Then
                Return 0
            Else
                Dim Valor As Integer = Convert.ToInt32(objeto)
                Return Valor
            End If

        Catch ex As Exception
            Return 0
        Finally
            myConexaoF.Close()
        End Try

    End Function

    ''' <summary>
    ''' Searches the loaded dSetEstoqueAnterior instead of querying, reading the id from column 1
    ''' and the stock from column 3. The dataset must already hold a table, or Tables(0) throws.
    ''' </summary>
    Public Function GetEstoqueAnterior_from_dSet(ByVal IdDoItem As Integer) As Integer
        Dim ValorEstoqueAnt As Integer = 0
        Dim IdDoItemNaTabela, valorEstoqueAntNaTabela As Integer

        For Linha As Integer = 0 To (dSetEstoqueAnterior.Tables(0).Rows.Count - 1)
            IdDoItemNaTabela = 0
            ' The id is reset before each TryParse, so a cell that does not parse counts as id 0
            ' and does not reuse the previous row's id.
            Integer.TryParse(dSetEstoqueAnterior.Tables(0).Rows(Linha)(1).ToString, IdDoItemNaTabela)

            If IdDoItem = IdDoItemNaTabela Then
                ' A stock cell that does not parse makes TryParse store 0, so a matching row with
                ' bad data returns 0.
                Integer.TryParse(dSetEstoqueAnterior.Tables(0).Rows(Linha)(3).ToString, ValorEstoqueAnt)
                Return ValorEstoqueAnt
            End If
        Next

        Return ValorEstoqueAnt
    End Function

    ''' <summary>
    ''' Returns TotalSumEnt for one item from the table or view named in strSumEntVersao. NULL, no
    ''' row (Nothing converts to 0) and errors all give 0.
    ''' </summary>
    Public Function GetSumEntradas(ByVal IdDoItem As Integer) As Integer
        Dim dSetSumEntradas As New DataSet

        Try
            myConexaoF.Open()
            Dim strSQL As String = "SELECT TotalSumEnt  FROM " & strSumEntVersao & " WHERE IdItem = @IdItem"
            Dim myCommand As New FbCommand(strSQL, myConexaoF)
            myCommand.Parameters.Add("@IdItem", FbDbType.Integer).Value = IdDoItem

            Dim objeto As Object
            objeto = myCommand.ExecuteScalar()
            If (DBNull.Value.Equals(objeto)) Then
                Return 0
            Else
                Dim valor As Integer = Convert.ToInt32(objeto)
                Return valor
            End If

        Catch ex As Exception
            Return 0
        Finally
            myConexaoF.Close()
            ' Resets the wait cursor that a caller may have set, on success and on failure alike.
            Cursor.Current = Cursors.Default
        End Try
    End Function

    ''' <summary>
    ''' Sums the twelve month columns of the first matching row instead of reading the stored total.
    ''' For example, M1 = 4, M3 = 6 and the other months NULL give 10.
    ''' </summary>
    Public Function GetSumEntradas_OLD(ByVal IdDoItem As Integer) As Integer
        Dim dSetSumEntradas As New DataSet

        Try
            myConexaoF.Open()
            Dim strSQL As String = "SELECT *  FROM " & strSumEntVersao & " WHERE IdItem = @IdItem"
            Dim myCommand As New FbCommand(strSQL, myConexaoF)
            myCommand.Parameters.Add("@IdItem", FbDbType.Integer).Value = IdDoItem
            objAdaptadorF.SelectCommand = myCommand
            objAdaptadorF.Fill(dSetSumEntradas, "sumEntrada")
        Catch ex As Exception
            Return 0
        Finally
            myConexaoF.Close()
        End Try
        If dSetSumEntradas.Tables.Count <= 0 Then 'Vem da aplicacao antiga
            Return 0
        Else
            If dSetSumEntradas.Tables(0).Rows.Count <= 0 Then Return 0
            Dim saldoAtsumEntradas As Integer = 0
            For mes As Integer = 1 To 12
                ' Indexes 1 to 12 are M1 to M12 in the layout CriarTableSumEnt creates, with index
                ' 0 being IdSumEnt. NULL months are skipped rather than converted.
                If dSetSumEntradas.Tables(0).Rows(0)(mes) Is System.DBNull.Value Or dSetSumEntradas.Tables(0).Rows(0)(mes) Is Nothing Then
                Else
                    Dim SumEnt_M_mes As Integer = Convert.ToInt32(dSetSumEntradas.Tables(0).Rows(0)(mes))
                    saldoAtsumEntradas = saldoAtsumEntradas + SumEnt_M_mes
                End If
            Next
            Return saldoAtsumEntradas
        End If

    End Function

End Module

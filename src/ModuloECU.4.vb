' Data-access helpers over the shared Firebird connection myConexaoF and adapter objAdaptadorF.
' Each helper that opens the connection closes it in Finally, so one call leaves it closed for the
' next. The Preencher helpers and GetUmItem clear a module-level DataSet before filling it, so a
' repeat call replaces its rows instead of appending to them. Inserts take their table name from
' module-level strings and ignore errors. SaldoItem_NoEstoque combines three totals, and
' GetLastVUentrada works in memory on dSetItemValorUnitario. Option Compare Text makes string
' comparisons, Select Case included, case-insensitive.
Option Compare Text

Imports FirebirdSql.Data.FirebirdClient
Imports System.Threading

Partial Module ModuloECU

    ''' <summary>
    ''' Returns the IdItem whose CodItem matches, or -1 otherwise. ExecuteScalar gives Nothing when
    ''' no row matches, and Convert.ToInt32 turns that into 0. A DBNull throws and is caught. So no
    ''' match, a null id, an id of zero or below, and any database error all end in -1.
    ''' </summary>
    Public Function VerificarCodItemExiste(ByVal strCodItem As String) As Integer
        Dim strSql As String
        Dim myCmd As FbCommand
        Dim varIdItem As Integer

        strSql = "SELECT IdItem FROM Item " & _
                          "WHERE CodItem = @CodItem"

        myCmd = New FbCommand(strSql, myConexaoF)
        With myCmd.Parameters
            ' The code is bound as a 20-character Char parameter, so the value is never spliced
            ' into the SQL text.
            .Add("@CodItem", FbDbType.Char, 20).Value = strCodItem
        End With
        Try
            myConexaoF.Open()
            varIdItem = Convert.ToInt32(myCmd.ExecuteScalar)
            If varIdItem > 0 Then
                Return (varIdItem)
            Else
                Return -1
            End If
        Catch ex As Exception
            Return -1
        Finally
            myConexaoF.Close()
        End Try
    End Function

    ''' <summary>
    ''' Unlike VerificarCodItemExiste, this tests for DBNull before converting and binds the code as
    ''' a 15-character Char. No row (Nothing) still converts to 0 and returns -1.
    ''' </summary>
    Public Function oldExcl_VerificarCodItemExiste(ByVal strCodItem As String) As Integer
        Dim strSql As String
        Dim myCmd As FbCommand
        Dim varIdItem As Object
        Dim objQueDeuErrado As Integer

        strSql = " SELECT IdItem FROM Item " &
             "WHERE CodItem = parCodItem"
        strSql = "SELECT IdItem FROM Item " &
             "WHERE CodItem = parCodItem"
        myCmd = New FbCommand(strSql, myConexaoF)
        With myCmd.Parameters
            .Add("parCodItem", FbDbType.Char, 15).Value = strCodItem
        End With

        Try
            myConexaoF.Open()
            varIdItem = myCmd.ExecuteScalar
            ' Convert.ToInt32 throws on DBNull, so a null id is turned into -1 here instead of
            ' falling into the Catch.
            If varIdItem Is DBNull.Value Then
                Return -1
            End If
            objQueDeuErrado = Convert.ToInt32(varIdItem)
            If objQueDeuErrado = 0 Then
                Return (-1)
            Else
                Return (objQueDeuErrado)
            End If
        Catch ex As Exception
            Return (-1)
        Finally
            myConexaoF.Close()
        End Try
    End Function

    Public Sub PreencherDsetItem_Gerente()
        ' Fill adds rows to an existing table of the same name, so the tables are cleared first to
        ' keep repeated calls from duplicating items.
        If dSetItemG.Tables.Count > 0 Then
            dSetItemG.Tables.Clear()
        End If


        Try
            myConexaoF.Open()
            Dim myCmd As FbCommand
            Dim strSql As String = String.Empty

            ' Sorted by IdItem, unlike PreencherDsetItem, which sorts by name and fills the
            ' separate dSetItem.
            strSql = "SELECT * FROM item ORDER BY IdItem"

            myCmd = New FbCommand(strSql, myConexaoF)
            objAdaptadorF.SelectCommand = myCmd
            objAdaptadorF.Fill(dSetItemG, "itens")

        Catch ex As Exception
            ' On failure the user is told and dSetItemG is left with whatever Fill had added,
            ' possibly no tables, so callers should check Tables.Count.
            MsgBox("Banco de dados com problemas-Preencher dSetItemG." & vbNewLine & ex.Message, MsgBoxStyle.Critical, "ERRO ao acessar banco de dados")
        Finally
            myConexaoF.Close()
        End Try

    End Sub
    Public Sub PreencherDsetItem()
        If dSetItem.Tables.Count > 0 Then
            dSetItem.Tables.Clear()
        End If

        Try
            myConexaoF.Open()
            Dim myCmd As FbCommand
            Dim strSql As String = String.Empty

            ' UPPER makes the name order case-insensitive, so "abc" and "ABC" sort together.
            strSql = "SELECT * FROM item " & _
            "ORDER BY UPPER(NomeItem)"

            myCmd = New FbCommand(strSql, myConexaoF)
            objAdaptadorF.SelectCommand = myCmd
            objAdaptadorF.Fill(dSetItem, "itens")

        Catch ex As Exception
            MsgBox("Banco de dados com problemas-Preencher dSetItem." & vbNewLine & ex.Message, MsgBoxStyle.Critical, "ERRO ao acessar banco de dados")
        Finally
            myConexaoF.Close()
        End Try

    End Sub
    Public Sub PreencherDsetItem_OLD()
        If dSetItem.Tables.Count > 0 Then
            dSetItem.Tables.Clear()
        End If

        Try
            myConexaoF.Open()
            Dim myCmd As FbCommand
            Dim strSql As String = String.Empty

            ' The LEFT JOIN keeps items whose IdUnidade has no match in unidade, with CodUnidade
            ' null for them.
            strSql = "SELECT  ite.IdItem, ite.NomeItem, ite.CodItem, ite.VUItem,  unid.CodUnidade, ite.DiaItem, ite.IdUnidade " & _
            "FROM item as ite LEFT JOIN unidade AS unid ON ite.IdUnidade=unid.IdUnidade  " & _
            "ORDER BY  ite.nomeItem"

            myCmd = New FbCommand(strSql, myConexaoF)
            objAdaptadorF.SelectCommand = myCmd
            objAdaptadorF.Fill(dSetItem, "itens")

        Catch ex As Exception
            MsgBox("Banco de dados com problemas-Preencher dSetItem." & vbNewLine & ex.Message, MsgBoxStyle.Critical, "ERRO ao acessar banco de dados")
            ' Finally still closes the connection after Exit Sub. Leaving here skips the
            ' second-table step below, which needs Tables(0).
            Exit Sub
        Finally
            myConexaoF.Close()
        End Try

        Dim oItens As DataView = New DataView()
        oItens = dSetItem.Tables(0).DefaultView

        Dim tmp As DataTable = New DataTable("idnome")
        ' Projects the filled item table down to its IdItem and NomeItem columns in the view's
        ' current order.
        tmp = oItens.ToTable(False, "IdItem", "NomeItem")

        ' Tables.Add() creates an empty default-named table. Because the tables were cleared at
        ' the start, it lands at index 1, and Merge copies the projected schema and rows into it.
        dSetItem.Tables.Add()
        dSetItem.Tables(1).Merge(tmp)


    End Sub
    Public Sub PreencherDsetUnidade()
        If dSetUnidade.Tables.Count > 0 Then
            dSetUnidade.Tables.Clear()
        End If
        Try
            myConexaoF.Open()
            Dim myCmd As FbCommand
            Dim strSql As String = String.Empty

            ' Same clear-then-fill pattern as PreencherDsetItem, sorted case-insensitively by
            ' nomeUnidade into the table "unidade".
            strSql = "SELECT * from Unidade " & _
            "ORDER BY UPPER(nomeUnidade)"

            myCmd = New FbCommand(strSql, myConexaoF)
            objAdaptadorF.SelectCommand = myCmd
            objAdaptadorF.Fill(dSetUnidade, "unidade")

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            myConexaoF.Close()
        End Try

    End Sub
    Public Sub Preencher_dSetFornecedor()

        If dSetFornecedor.Tables.Count > 0 Then
            dSetFornecedor.Tables.Clear()
        End If
        Try

            myConexaoF.Open()
            Dim myCmd As FbCommand
            Dim strSql As String = String.Empty

            strSql = "SELECT * FROM Fornecedor " & _
            "ORDER BY UPPER(NomeFornecedor)"

            myCmd = New FbCommand(strSql, myConexaoF)
            objAdaptadorF.SelectCommand = myCmd
            objAdaptadorF.Fill(dSetFornecedor, "fornecedor")

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            myConexaoF.Close()
        End Try

    End Sub
    ''' <summary>
    ''' Same query as Preencher_dSetFornecedor, but it reports the outcome. True is returned after
    ''' Fill succeeds. After an exception the Catch falls through to End Function, which returns the
    ''' Boolean default, False.
    ''' </summary>
    Public Function Preencher_dSetFornecedor2() As Boolean

        If dSetFornecedor.Tables.Count > 0 Then
            dSetFornecedor.Tables.Clear()
        End If
        Try

            myConexaoF.Open()
            Dim myCmd As FbCommand
            Dim strSql As String = String.Empty

            strSql = "SELECT * FROM Fornecedor " & _
            "ORDER BY UPPER(NomeFornecedor)"

            myCmd = New FbCommand(strSql, myConexaoF)
            objAdaptadorF.SelectCommand = myCmd
            objAdaptadorF.Fill(dSetFornecedor, "fornecedor")

            Return True

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            myConexaoF.Close()
        End Try

    End Function

    Public Sub PreencherDsetOwner()
        'preencher dSetOwner

        Dim dSetOwner As New DataSet

        Try

            myConexaoF.Open()
            Dim myCmd As FbCommand
            Dim strSql As String = String.Empty

            strSql = "SELECT * FROM owner"

            myCmd = New FbCommand(strSql, myConexaoF)
            objAdaptadorF.SelectCommand = myCmd
            ' Fills a DataSet local to this method, so the rows are gone once it returns.
            objAdaptadorF.Fill(dSetOwner, "owner")

        Catch ex As Exception

        Finally
            myConexaoF.Close()
        End Try
        If dSetOwner.Tables.Count > 0 Then
        End If
    End Sub

    ''' <summary>
    ''' Returns True once "inventario" is filled. On error it shows the message and returns the
    ''' default False, and dSetInventario is left cleared or partly filled.
    ''' </summary>
    Public Function Preencher_dSetInventario() As Boolean
        If dSetInventario.Tables.Count > 0 Then
            dSetInventario.Tables.Clear()
        End If
        Try
            myConexaoF.Open()
            Dim myCmd As FbCommand
            Dim strSql As String = String.Empty

            strSql = "SELECT * FROM inventario"

            myCmd = New FbCommand(strSql, myConexaoF)
            objAdaptadorF.SelectCommand = myCmd
            objAdaptadorF.Fill(dSetInventario, "inventario")
            Return True
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            myConexaoF.Close()
        End Try
    End Function

    ''' <summary>
    ''' Always returns a new DataSet. After an error it holds whatever Fill had added, possibly no
    ''' tables, so callers must check before using Tables(0).
    ''' </summary>
    Public Function PreencherDataSet_SkemaMovimento() As DataSet
        Dim myDataSet As New DataSet
        Try
            myConexaoF.Open()
            Dim myCmd As FbCommand
            Dim strSql As String = String.Empty

            strSql = "SELECT * FROM MovimentoModelo"


            myCmd = New FbCommand(strSql, myConexaoF)
            objAdaptadorF.SelectCommand = myCmd
            objAdaptadorF.Fill(myDataSet, "movModelo")
        Catch ex As Exception
            MsgBox("Acesso ao Banco de dados com problemas. O sistema retornou: " & vbNewLine & ex.Message, MsgBoxStyle.Critical, "ERRO...")
        Finally
            myConexaoF.Close()
        End Try
        Return myDataSet
    End Function

    ''' <summary>
    ''' Builds the target name from a model table name by dropping "Modelo" and appending the
    ''' number: "MovimentoModelo" with 24 becomes "Movimento24". With Option Compare Text,
    ''' "movimentomodelo" matches too.
    ''' </summary>
    Public Sub MudarNomeTabela(ByVal nomeOriginal As String, ByVal anoAincluir As Integer)
        Dim nomeNovo As String = String.Empty
        Select Case nomeOriginal
            Case "MovimentoModelo"
                nomeNovo = "Movimento" & anoAincluir
            Case "ComentarioModelo"
                nomeNovo = "Comentario" & anoAincluir
            Case "ResumoModelo"
                nomeNovo = "Resumo" & anoAincluir
            Case "EstoqueAnteriorModelo"
                nomeNovo = "EstoqueAnterior" & anoAincluir
            Case "LucroBrutoModelo"
                nomeNovo = "LucroBruto" & anoAincluir
            Case "SumSaiModelo"
                nomeNovo = "SumSai" & anoAincluir
            Case "SumEntModelo"
                nomeNovo = "SumEnt" & anoAincluir
        End Select
        Try
            myConexaoF.Open()
            ' Both names are concatenated into the SQL, not bound, and the statement is run
            ' through the adapter's Fill. Any error is caught and discarded without notice.
            Dim strSql As String = "SELECT * INTO " & nomeNovo & " FROM " & nomeOriginal

            Dim myCmd As New FbCommand(strSql, myConexaoF)
            objAdaptadorF.SelectCommand = myCmd
            Dim dSet As New DataSet
            objAdaptadorF.Fill(dSet, "mySetD")
        Catch ex As Exception

        Finally
            myConexaoF.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Meant as the body of ThreadAguarde. PararAguarde relies on this thread's IsAlive to know
    ''' when the bar is gone.
    ''' </summary>
    Public Sub ThreadAguardeSub()
        ' The bar runs its own message loop on this thread, as ShowDialog does on Windows without
        ' disabling the other threads' forms (Mono's would stay disabled under a modal bar), and
        ' the thread ends when the bar is closed, by its Cancelar or by PararAguarde. The Cancelar
        ' is then cleared, so it doesn't stop a later task.
        Application.Run(frmBar)
        fimBar = False
    End Sub

    ''' <summary>
    ''' Closes the wait bar on its own thread, once it is shown, and waits for that thread to end.
    ''' An abort would land in the middle of the bar's drawing and break Mono's windows.
    ''' </summary>
    Public Sub PararAguarde()
        ' The loop exits at once if the thread has already ended. Otherwise it polls every 10 ms
        ' until a form named "frmBar" exists with a created handle, because BeginInvoke needs that
        ' handle to post Close onto the bar's own thread.
        Do While ThreadAguarde.IsAlive
            Dim bar As Form = Application.OpenForms("frmBar")
            If bar IsNot Nothing AndAlso bar.IsHandleCreated Then
                bar.BeginInvoke(New MethodInvoker(AddressOf bar.Close))
                ' Join blocks until Application.Run returns and the thread ends, so IsAlive is
                ' False and the loop ends.
                ThreadAguarde.Join()
            Else
                Thread.Sleep(10)
            End If
        Loop
    End Sub


    ''' <summary>
    ''' Loads the item with IdItem equal to intIdItem into dSetUmItem as "umItem". Errors are
    ''' ignored, so callers should check Tables.Count and the row count.
    ''' </summary>
    Public Sub GetUmItem(ByVal intIdItem As Integer)
        If dSetUmItem.Tables.Count > 0 Then
            dSetUmItem.Tables.Clear()
        End If
        Try
            myConexaoF.Open()
            Dim myCmd As FbCommand
            Dim strSql As String = String.Empty

            strSql = "SELECT * FROM item WHERE IdItem=@parIdItem"

            myCmd = New FbCommand(strSql, myConexaoF)
            With myCmd.Parameters
                .Add("@parIdItem", FbDbType.Integer).Value = intIdItem
            End With

            objAdaptadorF.SelectCommand = myCmd
            objAdaptadorF.Fill(dSetUmItem, "umItem")

        Catch ex As Exception

        Finally
            myConexaoF.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Returns the third column of the first row found for IdMov, converted to a string. No tables,
    ''' no rows, or an exception all give String.Empty.
    ''' </summary>
    Public Function GetComentario(ByVal intIdMovX As Integer) As String
        Dim strHC As String
        Dim dSet As New DataSet
        Try
            myConexaoF.Open()
            Dim myCmd As FbCommand
            Dim strSql As String = String.Empty


            strSql = "SELECT * FROM " & _
            "  WHERE IdMov=parIdMovX"

            myCmd = New FbCommand(strSql, myConexaoF)
            With myCmd.Parameters
                ' Bound by name "parIdMovX", the same name used in the query text.
                .Add("parIdMovX", FbDbType.Integer).Value = intIdMovX
            End With

            objAdaptadorF.SelectCommand = myCmd
            objAdaptadorF.Fill(dSet, "HC")

        Catch ex As Exception
            strHC = String.Empty
            Return (strHC)

        Finally
            myConexaoF.Close()
        End Try
        If dSet.Tables.Count > 0 And dSet.Tables(0).Rows.Count > 0 Then
            Dim comentarioX As String = Convert.ToString(dSet.Tables(0).Rows(0).Item(2))
            Return (comentarioX)
        Else
            Return (String.Empty)
        End If
    End Function


    ''' <summary>
    ''' Combines the three totals for one item: a prior stock of 10, entries of 5 and exits of 3
    ''' give 10 + 5 - 3 = 12.
    ''' </summary>
    Public Function SaldoItem_NoEstoque(ByVal IdItemX As Integer) As Integer
        Dim estoqueAnterior As Integer = GetEstoqueAnterior(IdItemX)
        Dim result As Integer
        Dim sumEntradas As Integer = GetSumEntradas(IdItemX)
        Dim sumSaidas As Integer = GetSumSaidas(IdItemX)

        result = estoqueAnterior + sumEntradas - sumSaidas
        Return result

    End Function
    Public Function exclOLD_SaldoItem_NoEstoque(ByVal IdItemX As Integer) As Integer

        Dim dSetX As New DataSet
        Dim result As Integer
        Dim resultInv As Integer = 0

        ' The UNION ALL gives one row per source, with nulls in the columns that source lacks. The
        ' loop below then adds column 1 and column 2 and subtracts column 3, skipping nulls.
        Dim strSql As String = "SELECT IdItem, EstoqueAnterior, Null as sumE, Null as sumS FROM " & strEstoqueAnteriorVersao & "  WHERE IdItem=parIdItem " & _
                                " UNION ALL " & _
                                "SELECT IdItem, Null as EstoqueAnterior, sumE, sumS FROM " & "  WHERE IdItem=parIdItem"

        Try
            myConexaoF.Open()
            Dim myCmd As New FbCommand(strSql, myConexaoF)
            With myCmd.Parameters
                .Add("parIdItem", FbDbType.Integer).Value = IdItemX
            End With
            objAdaptadorF.SelectCommand = myCmd
            objAdaptadorF.Fill(dSetX, "dados")


        Catch ex As Exception
            MsgBox(ex.Message)
            Return (0)
        Finally
            myConexaoF.Close()
        End Try


        If dSetX.Tables.Count > 0 Then
            If dSetX.Tables(0).Rows.Count > 0 Then
                Dim row As Integer
                Dim total As Integer = Convert.ToInt32(dSetX.Tables(0).Rows.Count)
                Dim soma As Integer = 0
                Dim intEstoqueAnterior As Integer = 0
                Dim intSumEnt As Integer = 0
                Dim intSumSai As Integer = 0

                ' Each non-null value is folded into soma in turn. The rows (1, 10, null, null)
                ' and (1, null, 5, 3) give 10 + 5 - 3 = 12.
                For row = 0 To total - 1 Step +1
                    If Not dSetX.Tables(0).Rows(row).Item(1) Is DBNull.Value Then
                        intEstoqueAnterior = Convert.ToInt32(dSetX.Tables(0).Rows(row).Item(1))
                        soma += intEstoqueAnterior
                    End If
                    If Not dSetX.Tables(0).Rows(row).Item(2) Is DBNull.Value Then
                        intSumEnt = Convert.ToInt32(dSetX.Tables(0).Rows(row).Item(2))
                        soma += intSumEnt
                    End If
                    If Not dSetX.Tables(0).Rows(row).Item(3) Is DBNull.Value Then
                        intSumSai = Convert.ToInt32(dSetX.Tables(0).Rows(row).Item(3))
                        soma -= intSumSai
                    End If
                Next
                Return (soma)
            End If
        End If
        ' Reached when nothing was filled or no rows matched, so the balance is reported as 0.
        Return (resultInv)
    End Function


    Public Sub InsertTable_ItemValorUnitario(ByVal IdItemCurrent As Integer, ByVal valorUnitE As Double, ByVal valorUnitS As Double, ByVal diaMovimento As DateTime)
        Dim myCmd As FbCommand
        ' The target table comes from strItemValorUnitarioVersao. Only the values are bound as
        ' parameters.
        Dim strInsert As String = "INSERT INTO " & strItemValorUnitarioVersao & "  (IdItem, VUentrada, VUsaida, DiaVU) VALUES (@parIdItemCurrent, @parValorUnitE, @parValorUnitS, @parDiaMovimento)"
        myCmd = New FbCommand(strInsert, myConexaoF)
        With myCmd.Parameters
            .Add("@parIdItemCurrent", FbDbType.Integer).Value = IdItemCurrent
            .Add("@parValorUnitE", FbDbType.Numeric).Value = valorUnitE
            .Add("@parValorUnitS", FbDbType.Numeric).Value = valorUnitS
            .Add("@parDiaMovimento", FbDbType.Date).Value = diaMovimento
        End With
        Try
            myConexaoF.Open()
            Dim rowsAffected As Integer = myCmd.ExecuteNonQuery

        Catch ex As Exception
        Finally
            myConexaoF.Close()
            ' The cursor is reset to the default even when the insert fails, so a wait cursor set
            ' by the caller does not stay on.
            Cursor.Current = Cursors.Default
        End Try

    End Sub
    ''' <summary>
    ''' Each call inserts a new row that sets IdItem and only the month column picked by mes. The
    ''' other columns take their table defaults.
    ''' </summary>
    Public Sub InsertSumEntrada(ByVal IdItemEnt As Integer, ByVal quantidade As Integer, ByVal mes As Integer) 'insert SumEntradas
        Dim myCmd As FbCommand

        ' The column name is built from the month number, so mes = 3 writes column "M3". Only
        ' values 1 to 12 name a column that matches that pattern.
        Dim month As String = "M" & mes
        Dim strInsert As String = "INSERT INTO " & strSumEntVersao & "  (" & month & ",IdItem) VALUES (@parM, @parIdItem)"
        myCmd = New FbCommand(strInsert, myConexaoF)
        With myCmd.Parameters
            .Add("@parM", FbDbType.Numeric).Value = quantidade
            .Add("@parIdItem", FbDbType.Numeric).Value = IdItemEnt
        End With

        Try
            myConexaoF.Open()
            Dim rowsAffected As Integer = myCmd.ExecuteNonQuery
        Catch ex As Exception
        Finally
            myConexaoF.Close()
            Cursor.Current = Cursors.Default
        End Try

    End Sub
    ''' <summary>
    ''' Same as InsertSumEntrada, but it writes to the table named by strSumSaiVersao.
    ''' </summary>
    Public Sub InsertSumSaida(ByVal IdItemSai As Integer, ByVal quantidade As Integer, ByVal mes As Integer) 'insert SumSaidas
        Dim myCmd As FbCommand

        Dim month As String = "M" & mes
        Dim strInsert As String = "INSERT INTO " & strSumSaiVersao & "  (" & month & ",IdItem) VALUES (@parM, @parIdItem)"
        myCmd = New FbCommand(strInsert, myConexaoF)
        With myCmd.Parameters
            .Add("@parM", FbDbType.Numeric).Value = quantidade
            .Add("@parIdItem", FbDbType.Numeric).Value = IdItemSai
        End With

        Try
            myConexaoF.Open()
            Dim rowsAffected As Integer = myCmd.ExecuteNonQuery
        Catch ex As Exception
        Finally
            myConexaoF.Close()
            Cursor.Current = Cursors.Default
        End Try

    End Sub
    ''' <summary>
    ''' Works only in memory. It expects dSetItemValorUnitario to be filled already with the
    ''' unit-value rows in Tables(0).
    ''' </summary>
    Public Function GetLastVUentrada(ByVal IdItemPesquisado As Integer) As Single
        'VU Entrada:
        Dim intRows As Integer
        Dim dSetT As New DataSet
        ' Clone copies the schema without rows, so Tables(0) of dSetT starts as an empty copy of
        ' the source table. The empty table added below sits after it and is not read.
        dSetT = dSetItemValorUnitario.Clone

        Dim dtSub As DataTable
        Dim dView1 As New DataView
        dView1 = dSetItemValorUnitario.Tables(0).DefaultView

        dtSub = New DataTable("dtSub")
        ' RowFilter and Sort are set on the shared table's DefaultView, not on a private view, so
        ' other readers of that DefaultView see them.
        dView1.RowFilter = "IdItem =" & Convert.ToString(IdItemPesquisado)
        ' Ascending date order puts the latest DiaVU last, which is why the row at intRows - 1 is
        ' read.
        dView1.Sort = "DiaVu"

        dtSub = dView1.ToTable(False, "IdVU", "IdItem", "VUEntrada", "VUSaida", "DiaVU")
        dSetT.Tables.Add()
        ' Merge matches columns by name, so the rows keep the column order of the cloned table,
        ' not the order listed in ToTable.
        dSetT.Tables(0).Merge(dtSub)

        intRows = dSetT.Tables(0).Rows.Count


        If intRows > 0 Then
            ' Item(2) is the third column of the cloned schema. A null value there is reported as
            ' 0.
            If dSetT.Tables(0).Rows(intRows - 1).Item(2) Is Nothing Or dSetT.Tables(0).Rows(intRows - 1).Item(2) Is DBNull.Value Then
                dView1.Dispose()
                dSetT.Dispose()
                Return (0)
            Else
                Dim VUentrada As Single = Convert.ToSingle(dSetT.Tables(0).Rows(intRows - 1).Item(2))
                dView1.Dispose()
                dSetT.Dispose()
                Return (VUentrada)
            End If
        Else
            dView1.Dispose()
            dSetT.Dispose()
            Return (0)
        End If

    End Function
    ''' <summary>
    ''' Asks the database for the latest value directly with FIRST 1 and DiaVU DESC. No row makes
    ''' Rows(0) throw, and a null makes Convert.ToSingle throw, so both end in the Catch and return
    ''' 0.
    ''' </summary>
    Public Function GetLastVUentrada_OLD(ByVal IdItemPesquisado As Integer) As Single
        Dim dSetT As New DataSet
        Dim result As Single
        Dim LastVUentrada As Single = 0.0

        Try
            myConexaoF.Open()
            Dim strSql As String = "SELECT FIRST 1 VUentrada FROM " & strItemValorUnitarioVersao & " WHERE IdItem = @parIdItem ORDER BY DiaVU DESC"

            Dim myCmd As New FbCommand(strSql, myConexaoF)
            With myCmd.Parameters
                .Add("@parIdItem", FbDbType.Integer).Value = IdItemPesquisado
            End With
            objAdaptadorF.SelectCommand = myCmd
            objAdaptadorF.Fill(dSetT, "lastVU")

            LastVUentrada = Convert.ToSingle(dSetT.Tables(0).Rows(0).Item(0))
            result = LastVUentrada
        Catch ex As Exception
            result = 0.0
        Finally
            myConexaoF.Close()
        End Try
        Return (result)
    End Function
End Module

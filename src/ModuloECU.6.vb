' Keeps per-item monthly counts of entries and exits in Firebird tables and reads them back as
' totals, period sums, balances and per-month arrays. The tables are named by strSumEntVersao and
' strSumSaiVersao, or built from "SumEnt", "SumSai" or "Movimento" followed by a year. Rows are
' read by column ordinal: column 0 holds the row key, the month loops read ordinals 1 to 12 as
' months, and the _from_dSet lookups match the item id at ordinal 13. The database methods share
' myConexaoF and, in most cases, objAdaptadorF, opening the connection and closing it in Finally,
' so calls must not overlap on that connection. Most database errors are swallowed and become 0,
' an all-zero array or a silent return.
Imports System.Data
Imports System.Math
Imports System.Linq
Imports FirebirdSql.Data.FirebirdClient


Partial Module ModuloECU

#Region "  VariÃ¡veis Globais"

#End Region


    ''' <summary>
    ''' Adds quantidade to month mes of the item's entry row, or creates the row if none exists. For
    ''' example, if M3 holds 5, mes is 3 and quantidade is 2, M3 becomes 7; a negative quantidade
    ''' subtracts. The read-back uses ordinal mes while the write uses column "M" &amp; mes, so the
    ''' table must keep column M&lt;n&gt; at ordinal n.
    ''' </summary>
    Public Sub UpdateSumEntrada(ByVal IdItemSE As Integer, ByVal quantidade As Integer, ByVal mes As Integer)
        Dim returnValue As Integer
        Dim IdSumEnt As Integer
        Dim estadoDoBotaoAtualizar As String = String.Empty
        Dim quant As Integer
        Dim dSetSE As New DataSet

        Try
            myConexaoF.Open()

            estadoDoBotaoAtualizar = "SELECT * FROM "
            estadoDoBotaoAtualizar += strSumEntVersao
            estadoDoBotaoAtualizar += "  WHERE IdItem=parIdItem"
            Dim cmdUpdateEcuIn As FbCommand

            cmdUpdateEcuIn = New FbCommand(estadoDoBotaoAtualizar, myConexaoF)
            With cmdUpdateEcuIn.Parameters
                .Add(New FbParameter("parIdItem", FbDbType.Integer)).Value = IdItemSE
            End With
            objAdaptadorF.SelectCommand = cmdUpdateEcuIn
            objAdaptadorF.Fill(dSetSE, "sumEntrada")
        Catch ex As Exception
            ' A failed read leaves without writing anything, so the increment is lost with no
            ' message; Finally still closes the connection.
            Exit Sub
        Finally
            myConexaoF.Close()
        End Try


        quant = 0
        ' If the read produced no table, neither the update nor the insert runs.
        If dSetSE.Tables.Count > 0 Then
            If dSetSE.Tables(0).Rows.Count > 0 Then
                ' This line and the next run outside any Try, so a mes past the last column, or a
                ' key that cannot be converted, throws to the caller. A NULL month gives an empty
                ' string, so TryParse leaves quant at 0 and the new value is just quantidade.
                Int32.TryParse(dSetSE.Tables(0).Rows(0).Item(mes).ToString, quant)
                ' The row key read here targets the UPDATE below; when several rows share the
                ' IdItem, only the first row returned is changed.
                IdSumEnt = Convert.ToInt32(dSetSE.Tables(0).Rows(0).Item(0))
                estadoDoBotaoAtualizar = "UPDATE  "
                estadoDoBotaoAtualizar += strSumEntVersao
                ' The month goes into the SQL text because a column name cannot be passed as a
                ' parameter; mes must name an existing M column.
                estadoDoBotaoAtualizar += " SET M" & mes
                estadoDoBotaoAtualizar += "=parM"
                estadoDoBotaoAtualizar += " WHERE IdSumEnt=parIdSumEnt"
                Dim cmdUpdateEcu As FbCommand

                cmdUpdateEcu = New FbCommand(estadoDoBotaoAtualizar, myConexaoF)
                With cmdUpdateEcu.Parameters
                    .Add(New FbParameter("parM", FbDbType.Integer)).Value = quant + quantidade
                    .Add(New FbParameter("parIdSumEnt", FbDbType.Numeric)).Value = IdSumEnt
                End With

                Try
                    myConexaoF.Open()
                    returnValue = cmdUpdateEcu.ExecuteNonQuery()
                Catch ex As Exception
                    ' Update failures are ignored without a message.
                    Exit Sub
                Finally
                    myConexaoF.Close()
                    ' The cursor is reset to the default even though this method never changes it.
                    Cursor.Current = Cursors.Default
                End Try

            Else
                ' No row yet for this item: the insert sets only this month and IdItem, and later
                ' calls find the new row through the SELECT and take the update branch.
                Dim strNomeMes As String = "M" & mes
                estadoDoBotaoAtualizar = "INSERT INTO "
                estadoDoBotaoAtualizar += strSumEntVersao
                estadoDoBotaoAtualizar += "  (" + strNomeMes
                estadoDoBotaoAtualizar += ",IdItem) VALUES (parM, parIdItem)"
                Dim cmdInsertEcu As FbCommand

                cmdInsertEcu = New FbCommand(estadoDoBotaoAtualizar, myConexaoF)
                With cmdInsertEcu.Parameters
                    .Add(New FbParameter("parM", FbDbType.Numeric)).Value = quantidade ' Insere Novo Item
                    .Add(New FbParameter("parIdItem", FbDbType.Numeric)).Value = IdItemSE
                End With
                Try
                    myConexaoF.Open()
                    returnValue = cmdInsertEcu.ExecuteNonQuery()
                Catch ex As Exception
                Finally
                    ' Insert failures are swallowed by the empty Catch above, so the caller cannot
                    ' tell whether the row was created.
                    myConexaoF.Close()
                    Cursor.Current = Cursors.Default
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirrors UpdateSumEntrada on the exits table, matching on IdSumSai. One difference: a failed
    ''' update shows a message box before leaving, while read and insert failures stay silent.
    ''' </summary>
    Public Sub UpdateSumSaida(ByVal IdItemSE As Integer, ByVal quantidade As Integer, ByVal mes As Integer)
        Dim returnValue As Integer
        Dim IdSumSai As Integer
        Dim estadoDoBotaoAtualizar As String = String.Empty
        Dim quant As Integer
        Dim dSetSS As New DataSet

        Try
            myConexaoF.Open()
            estadoDoBotaoAtualizar = "SELECT * FROM "
            estadoDoBotaoAtualizar += strSumSaiVersao
            estadoDoBotaoAtualizar += "  WHERE IdItem=parIdItem"
            Dim cmdSelectIdSumSaida As FbCommand

            cmdSelectIdSumSaida = New FbCommand(estadoDoBotaoAtualizar, myConexaoF)
            With cmdSelectIdSumSaida.Parameters
                .Add(New FbParameter("parIdItem", FbDbType.Integer)).Value = IdItemSE
            End With
            objAdaptadorF.SelectCommand = cmdSelectIdSumSaida
            objAdaptadorF.Fill(dSetSS, "sumSaida")
        Catch ex As Exception
            Exit Sub
        Finally
            myConexaoF.Close()
        End Try

        quant = 0
        If dSetSS.Tables.Count > 0 Then
            If dSetSS.Tables(0).Rows.Count > 0 Then
                ' As in the entry version, a NULL month reads as 0, and a mes past the last column
                ' throws here, outside any Try.
                Int32.TryParse(dSetSS.Tables(0).Rows(0).Item(mes).ToString, quant)
                IdSumSai = Convert.ToInt32(dSetSS.Tables(0).Rows(0).Item(0))

                estadoDoBotaoAtualizar = "UPDATE "
                estadoDoBotaoAtualizar += strSumSaiVersao
                estadoDoBotaoAtualizar += "  SET  M" & mes
                estadoDoBotaoAtualizar += "=parM"
                estadoDoBotaoAtualizar += " WHERE IdSumSai=parIdSumSai"
                Dim cmdUpdateSumSaida As FbCommand

                cmdUpdateSumSaida = New FbCommand(estadoDoBotaoAtualizar, myConexaoF)
                With cmdUpdateSumSaida.Parameters
                    .Add(New FbParameter("parM", FbDbType.Integer)).Value = quant + quantidade
                    .Add(New FbParameter("parIdSumSai", FbDbType.Numeric)).Value = IdSumSai
                End With

                Try
                    myConexaoF.Open()
                    returnValue = cmdUpdateSumSaida.ExecuteNonQuery()
                Catch ex As Exception
                    ' The only visible error report in these writers; the cursor is still reset in
                    ' Finally.
                    MsgBox("Update SumSai - " + ex.Message)
                    Exit Sub
                Finally
                    myConexaoF.Close()
                    Cursor.Current = Cursors.Default
                End Try

            Else
                Dim strNomeMes As String = "M" & mes
                estadoDoBotaoAtualizar = "INSERT INTO "
                estadoDoBotaoAtualizar += strSumSaiVersao
                estadoDoBotaoAtualizar += "  (" + strNomeMes
                estadoDoBotaoAtualizar += ",IdItem) VALUES (parM, parIdItem)"
                Dim cmdInsertSumSaida As FbCommand

                cmdInsertSumSaida = New FbCommand(estadoDoBotaoAtualizar, myConexaoF)
                With cmdInsertSumSaida.Parameters
                    .Add(New FbParameter("parM", FbDbType.Numeric)).Value = quantidade
                    .Add(New FbParameter("parIdItem", FbDbType.Numeric)).Value = IdItemSE
                End With
                Try
                    myConexaoF.Open()
                    returnValue = cmdInsertSumSaida.ExecuteNonQuery()
                Catch ex As Exception
                Finally
                    myConexaoF.Close()
                    Cursor.Current = Cursors.Default
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns the stored TotalSumSai of the item's exit row instead of adding months here.
    ''' ExecuteScalar gives Nothing when no row matches, and Convert.ToInt32(Nothing) is 0, so a
    ''' missing item returns 0, just as a NULL total does.
    ''' </summary>
    Public Function GetSumSaidas(ByVal IdDoItem As Integer) As Integer
        ' Total de saÃ­das por ItemId.
        Dim resultado As Integer
        Dim dsGSS As New DataSet
        Dim objQuerySumSaida As String
        Try
            myConexaoF.Open()

            objQuerySumSaida = "SELECT TotalSumSai  FROM "
            objQuerySumSaida += strSumSaiVersao
            objQuerySumSaida += " WHERE IdItem = @IdItem"

            Dim cmdGSS As New FbCommand(objQuerySumSaida, myConexaoF)
            cmdGSS.Parameters.Add("@IdItem", FbDbType.Integer).Value = IdDoItem
            Dim x As Object = cmdGSS.ExecuteScalar()
            ' Returning inside Try still runs Finally, so the connection is closed on every path.
            If DBNull.Value.Equals(x) Then
                Return 0
            Else
                Dim lX As Integer = Convert.ToInt32(x)
                Return lX
            End If

        Catch ex As Exception

            ' Any query error makes the function return 0, which the caller cannot tell apart from
            ' a real zero total.
            resultado = 0
        Finally
            myConexaoF.Close()
            Cursor.Current = Cursors.Default
        End Try
        Return resultado
    End Function

    ''' <summary>
    ''' Adds ordinals 1 to 12 of the item's first exit row, skipping NULLs. For example, 3, NULL and
    ''' 4 with the rest NULL give 7. Read errors, no table or no row return 0.
    ''' </summary>
    Public Function GetSumSaidas_OLD(ByVal IdItemX As Integer) As Integer
        ' Obtem as saÃ­das de um Item em todos os meses do ano.
        Dim dsGSS As New DataSet
        Dim objQuerySumSaida As String
        Dim queCmd As FbCommand
        Try
            myConexaoF.Open()

            objQuerySumSaida = "SELECT *  FROM "
            objQuerySumSaida += strSumSaiVersao
            objQuerySumSaida += " WHERE IdItem = @IdItem"

            queCmd = New FbCommand(objQuerySumSaida, myConexaoF)
            With queCmd.Parameters
                .Add("@IdItem", FbDbType.Integer).Value = IdItemX
            End With
            objAdaptadorF.SelectCommand = queCmd
            objAdaptadorF.Fill(dsGSS, "sumSaida")
        Catch ex As Exception
            Return 0
        Finally
            myConexaoF.Close()
        End Try

        If dsGSS.Tables.Count <= 0 Then
            Return 0
        ElseIf dsGSS.Tables(0).Rows.Count <= 0 Then
            Return 0
        End If

        Dim Saidas As Integer
        Dim I As Integer
        Dim Valor As Integer
        Saidas = 0
        For I = 1 To 12 ' Item
            ' Or evaluates both sides; a cell read from a DataRow is DBNull rather than Nothing
            ' for SQL NULL, so the first test is the one that skips empty months.
            If dsGSS.Tables(0).Rows(0).Item(I) Is DBNull.Value Or dsGSS.Tables(0).Rows(0).Item(I) Is Nothing Then
            Else
                Valor = Convert.ToInt32(dsGSS.Tables(0).Rows(0).Item(I))
                Saidas += Valor
            End If
        Next I
        Return Saidas
    End Function

    ''' <summary>
    ''' Same month sum as the loop below, but over ordinals mesInicial to mesFinal of the table
    ''' "SumSai" followed by the digits of anoX, so any year's table can be read. For example,
    ''' mesInicial 2 and mesFinal 4 add ordinals 2, 3 and 4.
    ''' </summary>
    Public Function SumSaidasPeriodo(ByVal anoX As Integer, ByVal mesInicial As Integer, ByVal mesFinal As Integer, ByVal IdItemX As Integer) As Integer
        Dim dsGSS As New DataSet
        Dim objQuerySumSaida As String

        Try
            myConexaoF.Open()

            objQuerySumSaida = "SELECT *  FROM "
            ' The year is appended to the SQL text because a table name cannot be a parameter.
            objQuerySumSaida += "SumSai" & anoX
            objQuerySumSaida += " WHERE IdItem = parIdItem"

            Dim someCmd As New FbCommand(objQuerySumSaida, myConexaoF)
            With someCmd.Parameters
                .Add("parIdItem", FbDbType.Integer).Value = IdItemX
            End With
            objAdaptadorF.SelectCommand = someCmd
            objAdaptadorF.Fill(dsGSS, "sumSaida")
        Catch ex As Exception
            Return 0
        Finally
            myConexaoF.Close()
        End Try

        If dsGSS.Tables.Count <= 0 Then
            Return 0
        ElseIf dsGSS.Tables(0).Rows.Count <= 0 Then
            Return 0
        End If

        Dim Saidas As Integer
        Dim I As Integer
        Dim Valor As Integer
        Saidas = 0
        ' If mesInicial is greater than mesFinal the loop does not run and the result is 0; an
        ' ordinal past the last column throws, since this loop is outside the Try.
        For I = mesInicial To mesFinal ' Item
            If dsGSS.Tables(0).Rows(0).Item(I) Is DBNull.Value Or dsGSS.Tables(0).Rows(0).Item(I) Is Nothing Then
            Else
                Valor = Convert.ToInt32(dsGSS.Tables(0).Rows(0).Item(I))
                Saidas += Valor
            End If
        Next I
        Return Saidas
    End Function

    ''' <summary>
    ''' Takes the year from characters 9 to 12 of strMovimentoVersao and steps back one year. It
    ''' then finds the month of the earliest DiaMov in that year's Movimento table. When that month
    ''' is before mesInicial, the result is that year's entries minus exits from the first month
    ''' through mesInicial - 1; otherwise it is 0. For example, a first month of 3 with mesInicial 6
    ''' returns CalcularSumE_S over months 3 to 5.
    ''' </summary>
    Public Function GetEstoqueMedio1(ByVal IdItemCurrent As Integer, ByVal mesInicial As Integer, ByVal mesFinal As Integer) As Integer
        Dim cmdPrimeiroMesGER As FbCommand
        Dim sqlPrimeiroMesGER As String
        Dim mesPrimeiroLancamento As Integer = 0
        Dim total As Integer

        ' Encontrar o mes do primeiro lancamento no ano anterior
        total = 0

        Dim anoAnterior As Integer
        ' Substring runs outside the Try, so a string shorter than 13 characters throws to the
        ' caller.
        anoAnterior = Convert.ToInt32(strMovimentoVersao.Substring(9, 4))
        anoAnterior = anoAnterior - 1
        sqlPrimeiroMesGER = "SELECT FIRST 1 EXTRACT(MONTH FROM DiaMov) FROM "
        sqlPrimeiroMesGER += "Movimento" & anoAnterior
        sqlPrimeiroMesGER += " ORDER BY DiaMov"
        cmdPrimeiroMesGER = New FbCommand(sqlPrimeiroMesGER, myConexaoF)

        Try
            myConexaoF.Open()
            Dim temp As Object = cmdPrimeiroMesGER.ExecuteScalar()

            ' A NULL month, or any query error below, makes the function return 0 before the
            ' balance is computed.
            If (temp Is DBNull.Value) Then
                Return 0
            Else
                mesPrimeiroLancamento = Convert.ToInt32(temp)
            End If
        Catch ex As Exception
            Return 0
        Finally
            myConexaoF.Close()
        End Try

        If (mesPrimeiroLancamento < mesInicial) Then
            Dim ProdutoT As Integer
            ProdutoT = 0
            Dim Recebido As Integer
            Dim Vendido As Integer
            Dim QtoRestou As Integer
            ProdutoT = CalcularSumE_S(IdItemCurrent, anoAnterior, mesPrimeiroLancamento, mesInicial - 1)
            total = ProdutoT
            Recebido = 0
            Vendido = 0
            QtoRestou = 0
            QtoRestou = CalcularEstoqueMensal(IdItemCurrent, anoAnterior, mesInicial, 12, 0)
        ElseIf (mesPrimeiroLancamento = mesInicial) Then
            total = 0
        Else
            total = 0
        End If
        Return total
    End Function

    Public Function GetEstoqueMedio2(ByVal IdItemCurrent As Integer, ByVal mesInicial As Integer, ByVal mesFinal As Integer) As Integer
        Return 0
    End Function

    Public Function GetEstoqueMedio3(ByVal IdItemCurrent As Integer, ByVal mesInicial As Integer, ByVal mesFinal As Integer) As Integer
        Return 0
    End Function

    Public Function GetEstoqueMedio4(ByVal IdItemCurrent As Integer, ByVal mesInicial As Integer, ByVal mesFinal As Integer) As Integer
        Return 0
    End Function

    ''' <summary>
    ''' Reads the first row for the item from both SumSai and SumEnt of year anoY, adds ordinals
    ''' mesI to mesF in each, and returns entries minus exits. Either read may fail silently; that
    ''' side then counts as 0.
    ''' </summary>
    Public Function CalcularSumE_S(ByVal IdItemX As Integer, ByVal anoY As Integer, ByVal mesI As Integer, ByVal mesF As Integer) As Integer
        ' Esta rotina efetua a seguinte operacao: (SumEnt de mesI ate mesF) - (SumSai de mesI ate mesF) do ano anoY

        Dim dsGSS As New DataSet
        Dim objQuerySumSaida As String
        Dim cmdScalarSai As FbCommand

        Dim estadoDoBotaoAtualizar As String = String.Empty
        Dim nomeDaTabSuma As String

        Try

            nomeDaTabSuma = "SumSai" & anoY
            myConexaoF.Open()

            estadoDoBotaoAtualizar = "SELECT *  FROM "
            estadoDoBotaoAtualizar += nomeDaTabSuma
            estadoDoBotaoAtualizar += " WHERE IdItem = parIdItem"

            cmdScalarSai = New FbCommand(estadoDoBotaoAtualizar, myConexaoF)
            With cmdScalarSai.Parameters
                .Add("parIdItem", FbDbType.Integer).Value = IdItemX
            End With
            objAdaptadorF.SelectCommand = cmdScalarSai
            ' The adapter is shared, so its SelectCommand is replaced on each fill; the two fills
            ' here must run one after the other.
            objAdaptadorF.Fill(dsGSS, "sumSai")
        Catch ex As Exception

        Finally
            myConexaoF.Close()

        End Try
        Dim dsGSE As New DataSet

        Try
            myConexaoF.Open()

            objQuerySumSaida = "SELECT *  FROM "
            objQuerySumSaida = objQuerySumSaida + "SumEnt" & anoY
            objQuerySumSaida += " WHERE IdItem = parIdItem"

            Dim cmdSumEnt As FbCommand = New FbCommand(objQuerySumSaida, myConexaoF)
            With cmdSumEnt.Parameters
                .Add("parIdItem", FbDbType.Integer).Value = IdItemX
            End With
            objAdaptadorF.SelectCommand = cmdSumEnt
            objAdaptadorF.Fill(dsGSE, "SumEnt")
        Catch ex As Exception
        Finally
            myConexaoF.Close()
        End Try

        Dim Ent As Integer
        Dim Saidas As Integer
        Dim I As Integer
        Ent = 0
        Saidas = 0

        ' Despite the names, Ent accumulates the exit table (dsGSS) and Saidas the entry table
        ' (dsGSE).
        If dsGSS.Tables.Count > 0 Then
            If dsGSS.Tables(0).Rows.Count > 0 Then
                For I = mesI To mesF ' Item
                    If dsGSS.Tables(0).Rows(0).Item(I) Is DBNull.Value Or dsGSS.Tables(0).Rows(0).Item(I) Is Nothing Then
                    Else
                        Ent = Ent + Convert.ToInt32(dsGSS.Tables(0).Rows(0).Item(I))
                    End If
                Next 'For
            End If ' IF
        End If

        If dsGSE.Tables.Count > 0 Then
            If dsGSE.Tables(0).Rows.Count > 0 Then
                For I = mesI To mesF ' Item
                    If dsGSE.Tables(0).Rows(0).Item(I) Is DBNull.Value Or dsGSE.Tables(0).Rows(0).Item(I) Is Nothing Then
                    Else
                        Saidas = Saidas + Convert.ToInt32(dsGSE.Tables(0).Rows(0).Item(I))
                    End If
                Next 'For
            End If ' IF
        End If

        ' Entry sum minus exit sum: for example, entries 10 and 5 with exits 4 and 3 over two
        ' months give 15 - 7 = 8.
        Return Saidas - Ent

    End Function

    ''' <summary>
    ''' When estInicial is 0, it looks up the first month, at or after mesInicial, that has a
    ''' movement in the Movimento table of year anoX; mesEstMensal otherwise stays at mesInicial.
    ''' </summary>
    Public Function CalcularEstoqueMensal(ByVal IdItemCurrent As Integer, ByVal anoX As Integer, ByVal mesInicial As Integer, ByVal mesFinal As Integer, ByVal estInicial As Integer) As Integer
        ' O inicio pode ser o Inicio do mesInicial. Ou depois do mesInicial.

        Dim mesEstMensal As Integer = mesInicial ' Mes do estoque mensal

        If estInicial = 0 Then
            Dim sql As String
            Dim cmd As FbCommand

            sql = "SELECT FIRST 1 EXTRACT(MONTH FROM DiaMov)  FROM "
            sql = sql + "Movimento" & anoX
            ' FIRST 1 with ORDER BY DiaMov picks the earliest dated movement among the allowed
            ' months. For example, with mesInicial 4 and movements in months 2, 5 and 7, the
            ' result is 5.
            sql += " WHERE EXTRACT(MONTH FROM DiaMov) >= @parMes ORDER BY DiaMov"

            cmd = New FbCommand(sql, myConexaoF)
            cmd.Parameters.Add("@parMes", FbDbType.Integer).Value = mesInicial

            Try
                myConexaoF.Open()
                Dim temp As Object = cmd.ExecuteScalar()

                ' A NULL result and query errors both return 0.
                If (temp Is DBNull.Value) Then
                    Return 0
                Else
                    mesEstMensal = Convert.ToInt32(temp)
                End If
            Catch ex As Exception
                Return 0 ' Erro
            Finally
                myConexaoF.Close()
            End Try
        End If

        Return 0

    End Function

    ''' <summary>
    ''' Returns one exit count per month from mesInicial to mesFinal, read from the first matching
    ''' row of the table named by strSumSaiVersao. For example, months 3 to 5 give a three-element
    ''' array holding ordinals 3, 4 and 5. Months that are NULL or missing stay 0.
    ''' </summary>
    Public Function GetSaidasNoPeriodo(ByVal IdItemX As Integer, ByVal anoX As Integer, ByVal mesInicial As Integer, ByVal mesFinal As Integer) As System.Array

        ' The upper bound is mesFinal - mesInicial, so the length is that plus one. A mesFinal of
        ' mesInicial - 1 gives an empty array, and anything lower throws here.
        Dim Valores(mesFinal - mesInicial) As Integer
        Dim I As Integer

        For I = 0 To mesFinal - mesInicial
            Valores(I) = 0
        Next I

        Dim dsGSS As New DataSet
        Dim objQuerySumSaida As String


        Try
            myConexaoF.Open()

            objQuerySumSaida = "SELECT *  FROM "
            objQuerySumSaida += strSumSaiVersao
            objQuerySumSaida += " WHERE IdItem = parIdItem"

            Dim cmdSumSai As FbCommand = New FbCommand(objQuerySumSaida, myConexaoF)
            With cmdSumSai.Parameters
                .Add("parIdItem", FbDbType.Integer).Value = IdItemX
            End With
            objAdaptadorF.SelectCommand = cmdSumSai
            objAdaptadorF.Fill(dsGSS, "sumSaida")
        Catch ex As Exception
            ' Read errors, no table and no row all return the all-zero array, so the caller always
            ' gets an array of the expected length.
            Return Valores
        Finally
            myConexaoF.Close()
        End Try

        If dsGSS.Tables.Count <= 0 Then
            Return Valores
        ElseIf dsGSS.Tables(0).Rows.Count <= 0 Then
            Return Valores
        End If


        For I = 1 To mesFinal - mesInicial + 1 ' Item
            If dsGSS.Tables(0).Rows(0).Item(I + mesInicial - 1) Is DBNull.Value Or dsGSS.Tables(0).Rows(0).Item(I + mesInicial - 1) Is Nothing Then
            Else
                Valores(I - 1) = Convert.ToInt32(dsGSS.Tables(0).Rows(0).Item(I + mesInicial - 1))
            End If
        Next I
        Return Valores
    End Function

    ''' <summary>
    ''' Same result as GetSaidasNoPeriodo, but taken from the dSetSumSaida in memory without a
    ''' query. It scans Tables(0) for the first row whose ordinal 13 equals IdItemX and returns at
    ''' once; no match gives zeros. dSetSumSaida must already hold at least one table, and a NULL id
    ''' at ordinal 13 throws in Convert.ToInt32.
    ''' </summary>
    Public Function GetSaidasNoPeriodo_from_dSet(ByVal IdItemX As Integer, ByVal anoX As Integer, ByVal mesInicial As Integer, ByVal mesFinal As Integer) As System.Array

        Dim Valores(mesFinal - mesInicial) As Integer
        Dim I As Integer, Q As Integer, M As Integer

        For I = 0 To mesFinal - mesInicial
            Valores(I) = 0
        Next I

        For Q = 0 To dSetSumSaida.Tables(0).Rows.Count - 1
            If IdItemX = Convert.ToInt32(dSetSumSaida.Tables(0).Rows(Q).Item(13)) Then
                For M = 1 To mesFinal - mesInicial + 1 ' Item
                    If dSetSumSaida.Tables(0).Rows(Q).Item(M + mesInicial - 1) Is DBNull.Value Or dSetSumSaida.Tables(0).Rows(Q).Item(M + mesInicial - 1) Is Nothing Then
                        ' This explicit zero matters less here than in the query version, because
                        ' a fresh array is built on each call and only one matching row is copied.
                        Valores(M - 1) = 0
                    Else
                        Valores(M - 1) = Convert.ToInt32(dSetSumSaida.Tables(0).Rows(Q).Item(M + mesInicial - 1))
                    End If
                Next M
                Return Valores
            End If
        Next Q
        Return Valores
    End Function

    ''' <summary>
    ''' Entry counterpart of GetSaidasNoPeriodo: it reads the item's first row from the table named
    ''' by strSumEntVersao and maps ordinal I + mesInicial - 1 to element I - 1, leaving NULL months
    ''' and failed reads at 0.
    ''' </summary>
    Public Function GetEntradasNoPeriodo(ByVal IdItemX As Integer, ByVal anoX As Integer, ByVal mesInicial As Integer, ByVal mesFinal As Integer) As System.Array

        Dim Valores(mesFinal - mesInicial) As Integer
        Dim I As Integer

        For I = 0 To mesFinal - mesInicial
            Valores(I) = 0
        Next I

        Dim dsGSE As New DataSet
        Dim objQuerySumSaida As String
        Dim cmdSumEnt As FbCommand

        Try
            myConexaoF.Open()

            objQuerySumSaida = "SELECT *  FROM "
            objQuerySumSaida += strSumEntVersao
            objQuerySumSaida += " WHERE IdItem = parIdItem"

            cmdSumEnt = New FbCommand(objQuerySumSaida, myConexaoF)
            With cmdSumEnt.Parameters
                .Add("parIdItem", FbDbType.Integer).Value = IdItemX
            End With
            objAdaptadorF.SelectCommand = cmdSumEnt
            objAdaptadorF.Fill(dsGSE, "sumEntrada")
        Catch ex As Exception
            Return Valores
        Finally
            myConexaoF.Close()
        End Try

        If dsGSE.Tables.Count <= 0 Then
            Return Valores
        ElseIf dsGSE.Tables(0).Rows.Count <= 0 Then
            Return Valores
        End If


        ' Ordinals past the last column throw, because this loop runs outside the Try.
        For I = 1 To mesFinal - mesInicial + 1 ' Item
            If dsGSE.Tables(0).Rows(0).Item(I + mesInicial - 1) Is DBNull.Value Or dsGSE.Tables(0).Rows(0).Item(I + mesInicial - 1) Is Nothing Then
            Else
                Valores(I - 1) = Convert.ToInt32(dsGSE.Tables(0).Rows(0).Item(I + mesInicial - 1))
            End If
        Next I

        Return Valores

    End Function

    ''' <summary>
    ''' Entry counterpart of GetSaidasNoPeriodo_from_dSet, searching dSetSumEntrada in memory by the
    ''' item id at ordinal 13; it has the same preconditions: a loaded table, non-NULL ids, and a
    ''' month range that fits the columns.
    ''' </summary>
    Public Function GetEntradasNoPeriodo_from_dSet(ByVal IdItemX As Integer, ByVal anoX As Integer, ByVal mesInicial As Integer, ByVal mesFinal As Integer) As System.Array

        Dim Valores(mesFinal - mesInicial) As Integer
        Dim I As Integer, Q As Integer, M As Integer

        For I = 0 To mesFinal - mesInicial
            Valores(I) = 0
        Next I

        For Q = 0 To dSetSumEntrada.Tables(0).Rows.Count - 1
            If IdItemX = Convert.ToInt32(dSetSumEntrada.Tables(0).Rows(Q).Item(13)) Then
                For M = 1 To mesFinal - mesInicial + 1 ' Item
                    If dSetSumEntrada.Tables(0).Rows(Q).Item(M + mesInicial - 1) Is DBNull.Value Or dSetSumEntrada.Tables(0).Rows(Q).Item(M + mesInicial - 1) Is Nothing Then
                        Valores(M - 1) = 0
                    Else
                        Valores(M - 1) = Convert.ToInt32(dSetSumEntrada.Tables(0).Rows(Q).Item(M + mesInicial - 1))
                    End If
                Next M
                ' Returning at the first match means duplicate item rows in the cached table are
                ' ignored.
                Return Valores
            End If
        Next Q
        Return Valores
    End Function

End Module

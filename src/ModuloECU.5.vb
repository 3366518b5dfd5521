' Computes an item's stock turnover from yearly per-month entry and exit totals held in Firebird
' tables, and keeps DataSet caches of those totals. CalcularGiroEstoque_v1 reads the item's
' opening stock from the previous version's EstoqueAnterior table and loads current and previous
' entry and exit rows. It then builds a 12-month window ending with the month before the current
' one, and divides the exits in that window by the average stock. The Preencher_* routines reload
' the cached DataSets from the current-version tables, and the Update_* routines add a quantity to
' one month of an item's cached row in memory. Every query opens and closes the shared myConexaoF
' and reuses the shared objAdaptadorF, so the connection must be closed on entry and calls must
' not overlap.
Option Compare Text
Partial Module ModuloECU

    'ECU Movimento

    Public Function CalcularGiroEstoque_v2(ByVal IdItemCurrent As Integer, ByVal periodo As Integer) As Single
        ' Reads the item's opening stock for the previous version. It first checks for a Movimento
        ' file under the startup path and calls GetEstoqueAnterior in either branch. It then
        ' queries EstoqueAnterior<N> for the item, leaving EstoqueInicioMes at 0 when the row or
        ' value is missing or the query fails.
        Dim MesAtual As Integer
        Dim MesAnterior As Integer

        ' MesAtual becomes the month before the current one (0 when Now.Month is 1), and
        ' MesAnterior the current month number; v1 uses the same pair to split its 12-month
        ' window.
        MesAtual = Now.Month
        MesAtual = MesAtual - 1

        MesAnterior = MesAtual + 1

        Dim EstoqueMedioTotal As Single

        ' strMovimentoVersao must be at least 13 characters long, with digits at positions 9 to
        ' 12, or this throws. For example, if those characters read 0015, the previous suffix is
        ' 14, naming tables such as EstoqueAnterior14.
        Dim MovimentoVersaoAnterior As Integer = Convert.ToInt32(strMovimentoVersao.Substring(9, 4)) - 1
        Dim QtdVendidaTotal As Integer = 0
        Dim EstoqueInicioMes As Integer = 0
        Dim giroEntrada As Integer = 0

        ''Ver se arquivo Movimento ano anterior EXISTE !!!!!!!!!!

        Dim fi1 As System.IO.FileInfo
        Dim ArqEstoqueAnterior As String
        Dim ArqMovimento As String
        Dim qrySelect As String
        Dim Estoque As Integer
        Dim EstoqueAnterior As Integer

        ArqMovimento = "Movimento" & MovimentoVersaoAnterior
        qrySelect = Application.StartupPath & ArqMovimento
        fi1 = New System.IO.FileInfo(qrySelect)

        If (fi1.Exists) Then

            ''existe arq movimento do ano anterior
            ''Estoque Inicio Mes Vigente
            EstoqueAnterior = GetEstoqueAnterior(IdItemCurrent)
            If EstoqueAnterior = 0 Then

            Else

            End If

        Else

            ''não existe arq. movimento ano anterior
            Estoque = GetEstoqueAnterior(IdItemCurrent)
            If Estoque = 0 Then

            Else

            End If

        End If

        ArqEstoqueAnterior = "EstoqueAnterior" & MovimentoVersaoAnterior

        ''Pegar Estoque Anterior para esse Item
        qrySelect = "SELECT EstoqueAnterior FROM "
        qrySelect += ArqEstoqueAnterior
        qrySelect += "   WHERE IdItem = parIdItem"
        Dim comandox As FirebirdSql.Data.FirebirdClient.FbCommand = New FirebirdSql.Data.FirebirdClient.FbCommand(qrySelect, myConexaoF)
        ' The item id is bound as a parameter, while the table name is concatenated into the text
        ' because identifiers cannot be passed as parameters.
        comandox.Parameters.Add("parIdItem", FirebirdSql.Data.FirebirdClient.FbDbType.Integer).Value() = IdItemCurrent
        Try
            myConexaoF.Open()
            ' ExecuteScalar returns the first column of the first row. DBNull is skipped, and no
            ' row gives Nothing, which Convert.ToInt32 turns into 0, so both leave the opening
            ' stock at 0.
            Dim qtdEstoqueAnterior As Object = comandox.ExecuteScalar
            If (System.DBNull.Value.Equals(qtdEstoqueAnterior)) Then
            Else
                EstoqueInicioMes = Convert.ToInt32(qtdEstoqueAnterior)

            End If

        Catch ex As Exception

        Finally
            ' Closing in Finally, whether or not the query failed, keeps the next Open on the
            ' shared connection from hitting an already-open connection.
            myConexaoF.Close()
        End Try

    End Function


    ''' <summary>
    ''' Returns turnover: the exits over the 12 months ending with the previous month, divided by
    ''' the rounded average stock of the months that had any movement, or 0 when that average is 0.
    ''' Unlike v2, every database error is rethrown after the connection has been closed.
    ''' </summary>
    Public Function CalcularGiroEstoque_v1(ByVal IdItemCurrent As Integer, ByVal periodo As Integer) As Single
        Dim MesAtual As Integer
        Dim MesAnterior As Integer

        ' Worked example with Now.Month = 5: MesAtual is 4 and MesAnterior is 5, so the window is
        ' previous-year months 5 to 12 plus current-year months 1 to 4. That is 12 months, and it
        ' is 12 for any month; with Now.Month = 1 the window is the whole previous year.
        MesAtual = Now.Month
        MesAtual = MesAtual - 1

        MesAnterior = MesAtual + 1

        Dim EstoqueMedioTotal As Integer = 0

        Dim MovimentoVersaoAnterior As Integer = Convert.ToInt32(strMovimentoVersao.Substring(9, 4)) - 1
        Dim QtdVendidaTotal As Integer = 0
        Dim EstoqueInicioMes As Integer = 0
        Dim giroEntrada As Integer = 0

        ''Pegar Estoque Anterior para esse Item
        Dim ArqEstoqueAnterior As String
        Dim qrySelect As String
        ArqEstoqueAnterior = "EstoqueAnterior" & MovimentoVersaoAnterior
        qrySelect = "SELECT EstoqueAnterior FROM "
        qrySelect += ArqEstoqueAnterior
        qrySelect += "   WHERE IdItem = parIdItem"
        Dim comandox As FirebirdSql.Data.FirebirdClient.FbCommand = New FirebirdSql.Data.FirebirdClient.FbCommand(qrySelect, myConexaoF)
        comandox.Parameters.Add("parIdItem", FirebirdSql.Data.FirebirdClient.FbDbType.Integer).Value() = IdItemCurrent
        Try
            myConexaoF.Open()
            Dim qtdEstoqueAnterior As Object = comandox.ExecuteScalar
            If (System.DBNull.Value.Equals(qtdEstoqueAnterior)) Then
            Else
                EstoqueInicioMes = Convert.ToInt32(qtdEstoqueAnterior)
            End If
        Catch ex As Exception
            ' Throw without an argument rethrows the original exception with its stack, and the
            ' Finally block still closes the connection first.
            Throw
        Finally
            myConexaoF.Close()
        End Try

        ' These locals hide the same-named DataSets used by the Preencher_* routines, so those
        ' caches are left untouched. Here dSetSumSaidaG and dSetSumEntrada receive the current
        ' version, and dSetSumSaida and dSetSumEntradaG the previous one.
        Dim dSetSumEntrada As DataSet
        Dim dSetSumEntradaG As DataSet
        Dim dSetSumSaida As DataSet
        Dim dSetSumSaidaG As DataSet

        dSetSumEntrada = New DataSet
        dSetSumEntradaG = New DataSet
        dSetSumSaida = New DataSet
        dSetSumSaidaG = New DataSet

        'Calculo Saida
        Dim myComando As FirebirdSql.Data.FirebirdClient.FbCommand
        Dim qry As String

        Try
            myConexaoF.Open()
            qry = "SELECT *  FROM "
            qry += strSumSaiVersao
            qry += " WHERE IdItem = parIdItem"
            ' Only row 0 of each result is read below, with columns 1 to 12 taken as months. This
            ' matches the layout used by Update_*, where column 13 is the item id and column 14
            ' the total.
            myComando = New FirebirdSql.Data.FirebirdClient.FbCommand(qry, myConexaoF)
            myComando.Parameters.Add("parIdItem", FirebirdSql.Data.FirebirdClient.FbDbType.Integer).Value() = IdItemCurrent
            objAdaptadorF.SelectCommand = myComando
            objAdaptadorF.Fill(dSetSumSaidaG, "sumSaiA")

        Catch ex As Exception
            Throw

        Finally
            myConexaoF.Close()
        End Try

        Dim sumSaiAnt As String
        ' The previous version's table names reuse the same numeric suffix, for example SumSai14
        ' and SumEnt14.
        sumSaiAnt = "SumSai" & MovimentoVersaoAnterior

        Try
            myConexaoF.Open()
            qry = "SELECT *  FROM "
            qry += sumSaiAnt
            qry += " WHERE IdItem = parIdItem"
            myComando = New FirebirdSql.Data.FirebirdClient.FbCommand(qry, myConexaoF)
            myComando.Parameters.Add("parIdItem", FirebirdSql.Data.FirebirdClient.FbDbType.Integer).Value() = IdItemCurrent
            objAdaptadorF.SelectCommand = myComando
            objAdaptadorF.Fill(dSetSumSaida, "sumSaiAnt")

        Catch ex As Exception
            Throw

        Finally
            myConexaoF.Close()
        End Try

        '' Calculo Entrada
        Try
            myConexaoF.Open()
            qry = "SELECT *  FROM "
            qry += strSumEntVersao
            qry += " WHERE IdItem = parIdItem"
            myComando = New FirebirdSql.Data.FirebirdClient.FbCommand(qry, myConexaoF)
            myComando.Parameters.Add("parIdItem", FirebirdSql.Data.FirebirdClient.FbDbType.Integer).Value() = IdItemCurrent
            objAdaptadorF.SelectCommand = myComando
            objAdaptadorF.Fill(dSetSumEntrada, "SumEntA")

        Catch ex As Exception
            Throw

        Finally
            myConexaoF.Close()
        End Try

        Dim SumEntAnt As String
        SumEntAnt = "SumEnt" & MovimentoVersaoAnterior

        Try
            myConexaoF.Open()
            qry = "SELECT *  FROM "
            qry += SumEntAnt
            qry += " WHERE IdItem = parIdItem"
            myComando = New FirebirdSql.Data.FirebirdClient.FbCommand(qry, myConexaoF)
            myComando.Parameters.Add("parIdItem", FirebirdSql.Data.FirebirdClient.FbDbType.Integer).Value() = IdItemCurrent
            objAdaptadorF.SelectCommand = myComando
            objAdaptadorF.Fill(dSetSumEntradaG, "SumEntAnt")

        Catch ex As Exception
            Throw

        Finally
            myConexaoF.Close()
        End Try

        ''=================================================================================
        Dim QtdSaidaAnt As Integer = 0
        Dim QtdEntradaAnt As Integer = 0

        ' Sums previous-year exits and entries for months 1 to MesAnterior-1, the months before
        ' the window starts; null cells add nothing and a missing row leaves the sum at 0. The
        ' result, QtdEntradaInicioMes, is the stock at the start of the window. Example: opening
        ' stock 50, then 30 in and 20 out before the window, gives 60.
        If (1 = 1) Then
            Dim i As Integer

            If dSetSumSaida.Tables.Count > 0 Then
                If dSetSumSaida.Tables(0).Rows.Count > 0 Then
                    For i = 1 To MesAnterior - 1
                        If dSetSumSaida.Tables(0).Rows(0)(i) Is DBNull.Value Or dSetSumSaida.Tables(0).Rows(0)(i) Is Nothing Then
                        Else
                            QtdSaidaAnt = QtdSaidaAnt + Convert.ToInt32(dSetSumSaida.Tables(0).Rows(0)(i))
                        End If
                    Next
                End If
            End If
            If dSetSumEntradaG.Tables.Count > 0 Then
                If dSetSumEntradaG.Tables(0).Rows.Count > 0 Then
                    For i = 1 To MesAnterior - 1
                        If dSetSumEntradaG.Tables(0).Rows(0)(i) Is DBNull.Value Or dSetSumEntradaG.Tables(0).Rows(0)(i) Is Nothing Then
                        Else
                            QtdEntradaAnt = QtdEntradaAnt + Convert.ToInt32(dSetSumEntradaG.Tables(0).Rows(0)(i))
                        End If
                    Next
                End If
            End If

        End If

        ''=================================================================================

        Dim QtdEntradaInicioMes As Integer = EstoqueInicioMes + QtdEntradaAnt - QtdSaidaAnt

        ''****************************************
        If (1 = 1) Then
            ' QtdVendidaTotal adds previous-year exit columns MesAnterior to 12 and dSetSumSaidaG
            ' columns 1 to MesAtual, the same months as the slots below.
            Dim i As Integer
            ' With Now.Month = 5, this adds 8 previous-year columns and 4 current-year ones;
            ' DBNull cells add nothing.
            If dSetSumSaida.Tables.Count > 0 Then
                If dSetSumSaida.Tables(0).Rows.Count > 0 Then
                    For i = MesAnterior To 12
                        If dSetSumSaida.Tables(0).Rows(0)(i) Is DBNull.Value Or dSetSumSaida.Tables(0).Rows(0)(i) Is Nothing Then
                        Else
                            QtdVendidaTotal = QtdVendidaTotal + Convert.ToInt32(dSetSumSaida.Tables(0).Rows(0)(i))
                        End If
                    Next
                End If
            End If
            ''parte 2
            If dSetSumSaidaG.Tables.Count > 0 Then
                If dSetSumSaidaG.Tables(0).Rows.Count > 0 Then
                    For i = 1 To MesAtual
                        If dSetSumSaidaG.Tables(0).Rows(0)(i) Is DBNull.Value Or dSetSumSaidaG.Tables(0).Rows(0)(i) Is Nothing Then
                        Else
                            QtdVendidaTotal = QtdVendidaTotal + Convert.ToInt32(dSetSumSaidaG.Tables(0).Rows(0)(i))
                        End If
                    Next
                End If
            End If
            ''**********
        End If

        ''Loop 1 - preencher Qtd Entrada e Saida por mes
        Dim qtdEntrada(11) As Integer
        ' Slot 0 is the window's first month (previous-year MesAnterior) and slot 11 is
        ' current-year MesAtual. g advances even on null cells, so each month keeps its own slot.
        Dim qtdSaida(11) As Integer
        Dim qtdEstoque(11) As Integer
        Dim z As Integer
        For z = 0 To 11
            qtdEntrada(z) = 0
            qtdSaida(z) = 0
            qtdEstoque(z) = 0
        Next

        Dim g As Integer = 0
        If dSetSumSaida.Tables.Count > 0 Then
            If dSetSumSaida.Tables(0).Rows.Count > 0 Then
                For i As Integer = MesAnterior To 12
                    If dSetSumSaida.Tables(0).Rows(0)(i) Is DBNull.Value Or dSetSumSaida.Tables(0).Rows(0)(i) Is Nothing Then
                    Else
                        ' A cell that fails TryParse sets its slot to 0.
                        Integer.TryParse(dSetSumSaida.Tables(0).Rows(0)(i).ToString, qtdSaida(g))
                    End If
                    g = g + 1
                Next
            End If
        End If
        ' If the previous-year table has no row for the item, g was never advanced, so the
        ' current-year months fill slots starting at 0.
        If dSetSumSaidaG.Tables.Count > 0 Then
            If dSetSumSaidaG.Tables(0).Rows.Count > 0 Then
                For i As Integer = 1 To MesAtual
                    If dSetSumSaidaG.Tables(0).Rows(0)(i) Is DBNull.Value Or dSetSumSaidaG.Tables(0).Rows(0)(i) Is Nothing Then
                    Else
                        Integer.TryParse(dSetSumSaidaG.Tables(0).Rows(0)(i).ToString, qtdSaida(g))
                    End If
                    g = g + 1
                Next
            End If
        End If

        ' g restarts at 0 so entries use the same slot numbering as exits.
        g = 0
        If dSetSumEntradaG.Tables.Count > 0 Then
            If dSetSumEntradaG.Tables(0).Rows.Count > 0 Then
                For i As Integer = MesAnterior To 12
                    If dSetSumEntradaG.Tables(0).Rows(0)(i) Is DBNull.Value Or dSetSumEntradaG.Tables(0).Rows(0)(i) Is Nothing Then
                    Else
                        Integer.TryParse(dSetSumEntradaG.Tables(0).Rows(0)(i).ToString, qtdEntrada(g))
                    End If
                    g = g + 1
                Next
            End If
        End If
        If dSetSumEntrada.Tables.Count > 0 Then
            If dSetSumEntrada.Tables(0).Rows.Count > 0 Then
                For i As Integer = 1 To MesAtual
                    If dSetSumEntrada.Tables(0).Rows(0)(i) Is DBNull.Value Or dSetSumEntrada.Tables(0).Rows(0)(i) Is Nothing Then
                    Else
                        Integer.TryParse(dSetSumEntrada.Tables(0).Rows(0)(i).ToString, qtdEntrada(g))
                    End If
                    g = g + 1
                Next
            End If
        End If

        '' Loop 2 - preencher Qtd estoque
        Dim estoqueInicio As Integer = QtdEntradaInicioMes
        Dim n As Integer = 0
        Dim QtdMesesComEstoqueENSaida As Integer = 0
        ' Carries a running stock forward from QtdEntradaInicioMes. Months with neither entry nor
        ' exit are skipped: their slot stays 0 and they don't count toward the average. Example:
        ' start 10; slot 0 with 5 in and 3 out gives 12; slot 1 is empty; slot 2 with 4 out gives
        ' 8; two months are counted.
        For n = 0 To 11
            If qtdEntrada(n) = 0 And qtdSaida(n) = 0 Then

            Else
                estoqueInicio = estoqueInicio + qtdEntrada(n) - qtdSaida(n)
                qtdEstoque(n) = estoqueInicio
                QtdMesesComEstoqueENSaida = QtdMesesComEstoqueENSaida + 1
            End If
        Next

        '' Loop 3 - somar qtdEstoque()

        Dim X As Integer
        ' Skipped months hold 0 here, so the sum covers only the months that were counted.
        For X = 0 To 11
            EstoqueMedioTotal = EstoqueMedioTotal + qtdEstoque(X)
        Next
        ' EstoqueMedioTotal / count is a Double, and Convert.ToInt32 rounds half to even: sums of
        ' 20 and 25 over 2 months give 10 and 12. A zero sum or no counted months yields 0.
        If EstoqueMedioTotal = 0 Or QtdMesesComEstoqueENSaida = 0 Then
            EstoqueMedioTotal = 0
        Else
            EstoqueMedioTotal = Convert.ToInt32(EstoqueMedioTotal / QtdMesesComEstoqueENSaida)
        End If


        ' Guards the division below; an average that rounds to 0 also returns a turnover of 0.
        If EstoqueMedioTotal = 0 Then
            Return 0
        End If

        '' Giro = Qtd vendida da coluna / média de estoque
        Dim Giro As Double
        ' Example: 120 units out over an average stock of 10 gives a turnover of 12.
        Giro = QtdVendidaTotal / EstoqueMedioTotal
        Return Convert.ToSingle(Giro)

    End Function

    ''' <summary>
    ''' Reloads dSetEstoqueAnteriorG from the current EstoqueAnterior version, ordered by IdItem.
    ''' The tables are cleared first because Fill into an existing table adds rows to it. Errors are
    ''' swallowed, so a failed Open leaves the DataSet without the table.
    ''' </summary>
    Public Sub Preencher_dSetEstoqueAnterior_Gerente()
        If dSetEstoqueAnteriorG.Tables.Count > 0 Then
            dSetEstoqueAnteriorG.Tables.Clear()
        End If

        Dim myComando As FirebirdSql.Data.FirebirdClient.FbCommand
        Dim qry As String = String.Empty
        Try

            myConexaoF.Open()
            qry = "SELECT * FROM "
            qry += strEstoqueAnteriorVersao
            qry += "  ORDER BY IdItem"
            myComando = New FirebirdSql.Data.FirebirdClient.FbCommand(qry, myConexaoF)
            objAdaptadorF.SelectCommand = myComando
            objAdaptadorF.Fill(dSetEstoqueAnteriorG, "estoqueAnterior")
        Catch ex As Exception
        Finally
            myConexaoF.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Same as the ordered variant, but fills dSetEstoqueAnterior without ORDER BY, so rows arrive
    ''' in whatever order the server returns.
    ''' </summary>
    Public Sub Preencher_dSetEstoqueAnterior()
        If dSetEstoqueAnterior.Tables.Count > 0 Then
            dSetEstoqueAnterior.Tables.Clear()
        End If

        Dim myComando As FirebirdSql.Data.FirebirdClient.FbCommand
        Dim qry As String = String.Empty
        Try

            myConexaoF.Open()
            qry = "SELECT * FROM "
            qry += strEstoqueAnteriorVersao
            myComando = New FirebirdSql.Data.FirebirdClient.FbCommand(qry, myConexaoF)
            objAdaptadorF.SelectCommand = myComando
            objAdaptadorF.Fill(dSetEstoqueAnterior, "estoqueAnterior")
        Catch ex As Exception
        Finally
            myConexaoF.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Fills dSetSumEntradaG with the current entry totals, ordered by IdItem. Any error is
    ''' swallowed after the tables were cleared, leaving the DataSet empty.
    ''' </summary>
    Public Sub Preencher_dSetSumEntrada_Gerente()
        If dSetSumEntradaG.Tables.Count > 0 Then
            dSetSumEntradaG.Tables.Clear()
        End If

        Dim myComando As FirebirdSql.Data.FirebirdClient.FbCommand
        Dim qry As String = String.Empty
        Try

            myConexaoF.Open()
            qry = "SELECT * FROM "
            qry += strSumEntVersao
            qry += " ORDER BY IdItem"
            myComando = New FirebirdSql.Data.FirebirdClient.FbCommand(qry, myConexaoF)
            objAdaptadorF.SelectCommand = myComando
            objAdaptadorF.Fill(dSetSumEntradaG, "sumEntrada")
        Catch ex As Exception
        Finally
            myConexaoF.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Fills dSetSumEntrada, the cache that Update_dSetSumEntrada edits. That routine indexes
    ''' Tables(0), so this fill must have succeeded before it runs.
    ''' </summary>
    Public Sub Preencher_dSetSumEntrada()
        If dSetSumEntrada.Tables.Count > 0 Then
            dSetSumEntrada.Tables.Clear()
        End If

        Dim myComando As FirebirdSql.Data.FirebirdClient.FbCommand
        Dim qry As String = String.Empty
        Try

            myConexaoF.Open()
            qry = "SELECT * FROM "
            qry += strSumEntVersao
            myComando = New FirebirdSql.Data.FirebirdClient.FbCommand(qry, myConexaoF)
            objAdaptadorF.SelectCommand = myComando
            objAdaptadorF.Fill(dSetSumEntrada, "sumEntrada")
        Catch ex As Exception
        Finally
            myConexaoF.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Fills dSetSumSaidaG with the current exit totals, ordered by IdItem. Errors are swallowed,
    ''' as in the other fill routines.
    ''' </summary>
    Public Sub Preencher_dSetSumSaida_Gerente()
        If dSetSumSaidaG.Tables.Count > 0 Then
            dSetSumSaidaG.Tables.Clear()
        End If

        Dim myComando As FirebirdSql.Data.FirebirdClient.FbCommand
        Dim qry As String = String.Empty
        Try

            myConexaoF.Open()
            qry = "SELECT * FROM "
            qry += strSumSaiVersao
            qry += " ORDER BY IdItem"
            myComando = New FirebirdSql.Data.FirebirdClient.FbCommand(qry, myConexaoF)
            objAdaptadorF.SelectCommand = myComando
            objAdaptadorF.Fill(dSetSumSaidaG, "sumSaida")
        Catch ex As Exception
        Finally
            myConexaoF.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Fills dSetSumSaida, the cache that Update_dSetSumSaida edits. It must have succeeded before
    ''' that routine runs, because the routine indexes Tables(0).
    ''' </summary>
    Public Sub Preencher_dSetSumSaida()
        If dSetSumSaida.Tables.Count > 0 Then
            dSetSumSaida.Tables.Clear()
        End If

        Dim myComando As FirebirdSql.Data.FirebirdClient.FbCommand
        Dim qry As String = String.Empty
        Try

            myConexaoF.Open()
            qry = "SELECT * FROM "
            qry += strSumSaiVersao
            myComando = New FirebirdSql.Data.FirebirdClient.FbCommand(qry, myConexaoF)
            objAdaptadorF.SelectCommand = myComando
            objAdaptadorF.Fill(dSetSumSaida, "sumSaida")
        Catch ex As Exception
        Finally
            myConexaoF.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Adds QuantidadeX to month column MesX of the item's row in the in-memory cache, or appends a
    ''' new row, and keeps column 14 as the total. Nothing is written to the database here. MesX is
    ''' expected to be 1 to 12, because columns 13 and 14 hold the id and the total.
    ''' </summary>
    Public Sub Update_dSetSumEntrada(ByVal IdItemX As Integer, ByVal QuantidadeX As Integer, ByVal MesX As Integer)

        Dim found As Boolean
        Dim index As Integer = 0
        Dim j As Integer
        Dim valor As Integer
        Dim qtdTotal As Integer

        ' Linear scan for the row whose column 13 equals IdItemX; on a match, Exit For keeps index
        ' on that row. TryParse writes 0 when it fails, so a row with an unreadable id matches
        ' IdItemX 0.
        For index = 0 To dSetSumEntrada.Tables(0).Rows.Count - 1
            j = -1
            Integer.TryParse(dSetSumEntrada.Tables(0).Rows(index)(13).ToString, j)
            If j = IdItemX Then
                found = True
                Exit For
            End If

        Next

        If found = True Then
            valor = 0
            ' A blank month cell fails TryParse and counts as 0 before the quantity is added.
            Integer.TryParse(dSetSumEntrada.Tables(0).Rows(index)(MesX).ToString, valor)
            valor = valor + QuantidadeX
            dSetSumEntrada.Tables(0).Rows(index)(MesX) = valor

            ' The total is rebuilt from columns 1 to 12 rather than incremented. Example: months 3
            ' and 5 hold 10 and 4; adding 6 to month 5 gives 10 and 10, for a total of 20.
            qtdTotal = 0
            Dim g As Integer = 0
            Integer.TryParse(dSetSumEntrada.Tables(0).Rows(index)(1).ToString, g)
            qtdTotal = qtdTotal + g
            g = 0
            Integer.TryParse(dSetSumEntrada.Tables(0).Rows(index)(2).ToString, g)
            qtdTotal = qtdTotal + g
            g = 0
            Integer.TryParse(dSetSumEntrada.Tables(0).Rows(index)(3).ToString, g)
            qtdTotal = qtdTotal + g
            g = 0
            Integer.TryParse(dSetSumEntrada.Tables(0).Rows(index)(4).ToString, g)
            qtdTotal = qtdTotal + g
            g = 0
            Integer.TryParse(dSetSumEntrada.Tables(0).Rows(index)(5).ToString, g)
            qtdTotal = qtdTotal + g
            g = 0
            Integer.TryParse(dSetSumEntrada.Tables(0).Rows(index)(6).ToString, g)
            qtdTotal = qtdTotal + g
            g = 0
            Integer.TryParse(dSetSumEntrada.Tables(0).Rows(index)(7).ToString, g)
            qtdTotal = qtdTotal + g
            g = 0
            Integer.TryParse(dSetSumEntrada.Tables(0).Rows(index)(8).ToString, g)
            qtdTotal = qtdTotal + g
            g = 0
            Integer.TryParse(dSetSumEntrada.Tables(0).Rows(index)(9).ToString, g)
            qtdTotal = qtdTotal + g
            g = 0
            Integer.TryParse(dSetSumEntrada.Tables(0).Rows(index)(10).ToString, g)
            qtdTotal = qtdTotal + g
            g = 0
            Integer.TryParse(dSetSumEntrada.Tables(0).Rows(index)(11).ToString, g)
            qtdTotal = qtdTotal + g
            g = 0
            Integer.TryParse(dSetSumEntrada.Tables(0).Rows(index)(12).ToString, g)
            qtdTotal = qtdTotal + g
            dSetSumEntrada.Tables(0).Rows(index)(14) = qtdTotal

        Else
            ' For an item not yet cached, only the given month, the id and the total are set. The
            ' other month cells keep their column defaults, and any that fail TryParse count as 0
            ' in later rebuilds.
            Dim xuxu As DataRow
            xuxu = dSetSumEntrada.Tables(0).NewRow
            xuxu(MesX) = QuantidadeX
            xuxu(13) = IdItemX
            xuxu(14) = QuantidadeX
            dSetSumEntrada.Tables(0).Rows.Add(xuxu)

        End If

    End Sub
    ''' <summary>
    ''' Performs the same update on the exit cache dSetSumSaida, with the same column layout, row
    ''' search and total rebuild.
    ''' </summary>
    Public Sub Update_dSetSumSaida(ByVal IdItemX As Integer, ByVal QuantidadeX As Integer, ByVal MesX As Integer)
        Dim found As Boolean
        Dim index As Integer = 0
        Dim j As Integer
        Dim valor As Integer
        Dim qtdTotal As Integer

        For index = 0 To dSetSumSaida.Tables(0).Rows.Count - 1
            j = -1
            Integer.TryParse(dSetSumSaida.Tables(0).Rows(index)(13).ToString, j)
            If j = IdItemX Then
                found = True
                Exit For
            End If

        Next

        If found = True Then
            valor = 0
            Integer.TryParse(dSetSumSaida.Tables(0).Rows(index)(MesX).ToString, valor)
            valor = valor + QuantidadeX
            dSetSumSaida.Tables(0).Rows(index)(MesX) = valor

            qtdTotal = 0
            Dim g As Integer = 0
            Integer.TryParse(dSetSumSaida.Tables(0).Rows(index)(1).ToString, g)
            qtdTotal = qtdTotal + g
            g = 0
            Integer.TryParse(dSetSumSaida.Tables(0).Rows(index)(2).ToString, g)
            qtdTotal = qtdTotal + g
            g = 0
            Integer.TryParse(dSetSumSaida.Tables(0).Rows(index)(3).ToString, g)
            qtdTotal = qtdTotal + g
            g = 0
            Integer.TryParse(dSetSumSaida.Tables(0).Rows(index)(4).ToString, g)
            qtdTotal = qtdTotal + g
            g = 0
            Integer.TryParse(dSetSumSaida.Tables(0).Rows(index)(5).ToString, g)
            qtdTotal = qtdTotal + g
            g = 0
            Integer.TryParse(dSetSumSaida.Tables(0).Rows(index)(6).ToString, g)
            qtdTotal = qtdTotal + g
            g = 0
            Integer.TryParse(dSetSumSaida.Tables(0).Rows(index)(7).ToString, g)
            qtdTotal = qtdTotal + g
            g = 0
            Integer.TryParse(dSetSumSaida.Tables(0).Rows(index)(8).ToString, g)
            qtdTotal = qtdTotal + g
            g = 0
            Integer.TryParse(dSetSumSaida.Tables(0).Rows(index)(9).ToString, g)
            qtdTotal = qtdTotal + g
            g = 0
            Integer.TryParse(dSetSumSaida.Tables(0).Rows(index)(10).ToString, g)
            qtdTotal = qtdTotal + g
            g = 0
            Integer.TryParse(dSetSumSaida.Tables(0).Rows(index)(11).ToString, g)
            qtdTotal = qtdTotal + g
            g = 0
            Integer.TryParse(dSetSumSaida.Tables(0).Rows(index)(12).ToString, g)
            qtdTotal = qtdTotal + g
            dSetSumSaida.Tables(0).Rows(index)(14) = qtdTotal

        Else
            Dim xuxu As DataRow
            xuxu = dSetSumSaida.Tables(0).NewRow
            xuxu(MesX) = QuantidadeX
            xuxu(13) = IdItemX
            xuxu(14) = QuantidadeX
            dSetSumSaida.Tables(0).Rows.Add(xuxu)

        End If

    End Sub

End Module

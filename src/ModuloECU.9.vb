' Computes per-item figures for the module: gross profit, position of an item code, whether the
' latest unit values match, profitability percentage, minimum stock and stock turnover. Some
' methods query Firebird through the shared connection myConexaoF, opened and closed around each
' query. Others reuse the shared adapter objAdaptadorF, whose SelectCommand is replaced on every
' call. The rest read module-level DataSets (dSetItem, dSetItemValorUnitario, dSetIVU_UmItem,
' dSetSumSaida) that earlier calls must have filled. Option Compare Text makes every string "="
' here ignore case.
Option Compare Text

Imports FirebirdSql.Data.FirebirdClient


Partial Module ModuloECU



    ''' <summary>
    ''' Reads the item's single LucroBruto value with ExecuteScalar. A DB null, any exception and a
    ''' missing row all give 0: ExecuteScalar yields Nothing when there is no row, and Nothing
    ''' converts to 0. So 0 covers both a stored zero and a failure.
    ''' </summary>
    Public Function GetLucroBruto(ByVal IdDoItem As Int32) As Double

        Dim dSetLB As New DataSet
        Dim vlLB As Object

        Dim dLucroBruto As Double

        Try

            ' The connection opened here is closed in Finally on every exit path, including the
            ' Returns inside Try.
            myConexaoF.Open()

            Dim strSQLc = "SELECT LucroBruto  FROM "
            strSQLc &= " LucroBruto "
            strSQLc &= " WHERE IdItem = @IdItem"

            Dim cmdLB As New FbCommand(strSQLc, myConexaoF)
            cmdLB.Parameters.Add("@IdItem", FbDbType.Integer).Value = IdDoItem

            vlLB = cmdLB.ExecuteScalar

            If DBNull.Value.Equals(vlLB) Then Return 0

            ' This is a late-bound conversion of the scalar to Double; a value that cannot convert
            ' lands in the Catch and yields 0.
            dLucroBruto = vlLB

            Return dLucroBruto

        Catch ex As Exception

            Return 0
        Finally

            myConexaoF.Close()
            ' Restores the default cursor on every exit path, success or failure.
            Cursor.Current = System.Windows.Forms.Cursors.Default

        End Try
    End Function


    ''' <summary>
    ''' Scans the first table of dSetItem, comparing trimmed column 1 with CodItemX. It returns the
    ''' zero-based index of the first matching row, or -1 when there is no table, no rows or no
    ''' match. Only the stored value is trimmed, and the comparison ignores case, so " ab12 "
    ''' matches "AB12" but not "AB12 ".
    ''' </summary>
    Public Function ExisteCodigoItem(ByVal CodItemX As String) As Integer

        If dSetItem.Tables.Count <= 0 Then Return -1
        If dSetItem.Tables(0).Rows.Count <= 0 Then Return -1


        Dim strCodItemEncontrado As String
        Dim er As Exception
        Dim nRegs As Int32

        nRegs = dSetItem.Tables(0).Rows.Count - 1

        For n = 0 To nRegs

            Try
                strCodItemEncontrado = Trim(dSetItem.Tables(0).Rows(n).Item(1).ToString)

                If strCodItemEncontrado = CodItemX Then

                    Return n

                End If
            Catch ex As Exception
                er = ex
                ' Any exception while reading a row ends the whole search with -1 instead of
                ' skipping that row.
                Return -1

            End Try


        Next

        Return -1
    End Function

    ''' <summary>
    ''' Loads only the latest unit-value row for the item (highest IdVU) from the table named by
    ''' strItemValorUnitarioVersao. It returns True only when both given values equal that row's
    ''' columns 2 and 3. As a side effect, dSetItemValorUnitario is left holding just this row, and
    ''' Preencher_dSetIVU_umItem later copies from it.
    ''' </summary>
    Public Function ExisteIdItem_em_ItemValorUnitario(ByVal IdItemX As Integer, ByVal VUentradaX As Decimal, ByVal VUsaidaX As Decimal) As Boolean

        ' Tables are dropped so that Fill builds a fresh "itemVU" table instead of merging rows
        ' into an old one.
        If dSetItemValorUnitario.Tables.Count > 0 Then dSetItemValorUnitario.Tables.Clear()


        Try

            myConexaoF.Open()

            Dim strSQL As String = String.Empty

            strSQL = "SELECT * FROM  "
            strSQL &= strItemValorUnitarioVersao
            ' The subquery finds the largest IdVU for the item, so the outer query returns at most
            ' one row.
            strSQL &= "  WHERE IdVU in (Select max(IdVU) AS idvuX from "
            strSQL &= strItemValorUnitarioVersao
            strSQL &= " WHERE IdItem = parIdItem )"


            Dim cmd As FbCommand

            cmd = New FbCommand(strSQL, myConexaoF)
            cmd.Parameters.Add("parIdItem", FbDbType.Integer).Value = IdItemX

            objAdaptadorF.SelectCommand = cmd
            objAdaptadorF.Fill(dSetItemValorUnitario, "itemVU")


        Catch ex As Exception


        Finally

            myConexaoF.Close()

        End Try

        ' Query errors are swallowed above; if Fill never ran, no table exists and the result is
        ' False.
        If dSetItemValorUnitario.Tables.Count > 0 Then


            If dSetItemValorUnitario.Tables(0).Rows.Count > 0 Then

                Dim dVUentrada As New Decimal
                Dim dVUsaida As New Decimal

                ' TryParse sets 0 when a cell is null or unparsable, so such a row matches only
                ' inputs of 0.
                Decimal.TryParse(dSetItemValorUnitario.Tables(0).Rows(0).Item(2).ToString, dVUentrada)
                Decimal.TryParse(dSetItemValorUnitario.Tables(0).Rows(0).Item(3).ToString, dVUsaida)

                ' Decimal equality ignores scale, so 2.50 and 3.00 match stored values 2.5 and 3.
                If VUentradaX = dVUentrada And VUsaidaX = dVUsaida Then Return True Else Return False

            Else

                Return False


            End If

        Else

            Return False

        End If

    End Function

    ''' <summary>
    ''' Reloads dSetOrigem with every Origem row ordered by IdOrigem. On error a message box shows
    ''' the text and dSetOrigem stays without tables.
    ''' </summary>
    Public Sub Preencher_dSetOrigem()

        If dSetOrigem.Tables.Count > 0 Then dSetOrigem.Tables.Clear()


        Try

            myConexaoF.Open()

            Dim strSQL As String = String.Empty

            strSQL = "SELECT * FROM Origem ORDER BY IdOrigem"


            Dim cmd As FbCommand

            cmd = New FbCommand(strSQL, myConexaoF)
            objAdaptadorF.SelectCommand = cmd
            objAdaptadorF.Fill(dSetOrigem, "Origem")


        Catch ex As Exception

            MsgBox(ex.Message)

        Finally

            myConexaoF.Close()

        End Try

    End Sub

    ''' <summary>
    ''' Reloads dSetMovimento from the fixed Movimento table, ordered by IdMov, into a table named
    ''' "movimento".
    ''' </summary>
    Public Sub Preencher_dSetMovimento()

        If dSetMovimento.Tables.Count > 0 Then dSetMovimento.Tables.Clear()

        Try

            myConexaoF.Open()

            Dim strSQL As String = String.Empty

            strSQL = "SELECT * FROM "
            strSQL &= " Movimento "
            strSQL &= " ORDER BY IdMov"

            Dim cmd As FbCommand

            cmd = New FbCommand(strSQL, myConexaoF)
            objAdaptadorF.SelectCommand = cmd
            objAdaptadorF.Fill(dSetMovimento, "movimento")


        Catch ex As Exception

            MsgBox(ex.Message)


        Finally

            myConexaoF.Close()

        End Try

    End Sub

    ''' <summary>
    ''' Fills the same "movimento" table as Preencher_dSetMovimento, but from the table named by
    ''' strMovimentoVersao. Whichever of the two runs last decides the contents.
    ''' </summary>
    Public Sub Preencher_dSetMovimento_OKateMar2018()

        If dSetMovimento.Tables.Count > 0 Then dSetMovimento.Tables.Clear()

        Try

            myConexaoF.Open()

            Dim strSQL As String = String.Empty

            strSQL = "SELECT * FROM "
            strSQL &= strMovimentoVersao
            strSQL &= " ORDER BY IdMov"

            Dim cmd As FbCommand

            cmd = New FbCommand(strSQL, myConexaoF)
            objAdaptadorF.SelectCommand = cmd
            objAdaptadorF.Fill(dSetMovimento, "movimento")


        Catch ex As Exception

            MsgBox(ex.Message)


        Finally

            myConexaoF.Close()

        End Try

    End Sub
    ''' <summary>
    ''' Calls GetDadosItem to fill arrUmItem, then divides element 3 by GetLastVUentrada and turns
    ''' the ratio into a percentage above 100. Example: 150 and 120 give 150*100/120 = 125, so the
    ''' result is 25. It returns -1 when the divisor is 0. An unparsable element 3 becomes 0, which
    ''' gives -100.
    ''' </summary>
    Public Function CalcularRentabilidade_OLD(ByVal IdItemCurrent As Integer) As Single
        Dim rent As Single = -1
        Dim VUsaida As Double = -1
        Dim Frete_Cmv As Double = -1

        GetDadosItem(IdItemCurrent)

        Double.TryParse(arrUmItem(3), Frete_Cmv)

        VUsaida = GetLastVUentrada(IdItemCurrent)
        If VUsaida = 0 Then Return rent
        Try
            rent = Frete_Cmv * 100 / VUsaida
            rent = rent - 100
            ' Rounds to one decimal by formatting with "#.#" and parsing back, e.g. 12.34 becomes
            ' "12.3". A value that rounds to zero formats as an empty string, which TryParse turns
            ' into 0.
            Dim strRent As String = Format(rent, "#.#")
            Single.TryParse(strRent, rent)
            Return rent
        Catch ex As Exception
            Return rent
        End Try
    End Function

    ''' <summary>
    ''' Finds the item in dSetItem by column 0 and takes column 3 as the numerator. The divisor is
    ''' column 2 of the item's highest-IdVU unit-value row. The result is numerator*100/divisor -
    ''' 100, rounded to one decimal; e.g. 130 over 100 gives 30. It returns -1 when the item is
    ''' missing, either value is 0 or less, or there are no unit-value rows.
    ''' </summary>
    Public Function CalcularRentabilidade(ByVal IdItemCurrent As Integer) As Single
        Dim rent As Single = 0
        Dim Frete_Cmv As Single

        For n = 0 To dSetItem.Tables(0).Rows.Count - 1
            If (IdItemCurrent = CType(dSetItem.Tables(0).Rows(n).Item(0), Integer)) Then
                Single.TryParse(dSetItem.Tables(0).Rows(n).Item(3).ToString, rent)
                Exit For
            End If
        Next


        ' If the item is not found, rent stays 0 and this returns -1 before any unit values are
        ' read.
        If rent <= 0 Then Return -1

        ' This needs dSetItemValorUnitario to already hold a table, because
        ' Preencher_dSetIVU_umItem indexes its Tables(0).
        Preencher_dSetIVU_umItem(IdItemCurrent)


        Dim nRegs As Integer
        Dim rentPercent As Single
        Dim strRent As String

        nRegs = dSetIVU_UmItem.Tables(0).Rows.Count

        Frete_Cmv = 0

        If dSetIVU_UmItem.Tables(0).Rows.Count <= 0 Then Return -1

        ' The last row is the highest IdVU, because Preencher_dSetIVU_umItem imports the rows
        ' sorted by IdVU ascending.
        Single.TryParse(dSetIVU_UmItem.Tables(0).Rows(nRegs - 1).Item(2).ToString, Frete_Cmv)

        If Frete_Cmv <= 0 Then Return -1


        Try
            rentPercent = CType(rent * 100 / Frete_Cmv, Single)
            rentPercent = rentPercent - 100
            strRent = Format(rentPercent, "#.#")
            ' Same "#.#" round trip as the older version, so the result keeps at most one decimal.
            Single.TryParse(strRent, rentPercent)

            Return rentPercent

        Catch ex As Exception
            Return -1

        End Try

    End Function

    ''' <summary>
    ''' Copies the item's rows from the first table of dSetItemValorUnitario into dSetIVU_UmItem, in
    ''' ascending IdVU order. When the source has no rows, only the rows of dSetIVU_UmItem are
    ''' cleared; its tables and schema stay.
    ''' </summary>
    Public Sub Preencher_dSetIVU_umItem(ByVal IdItemX As Integer)


        If dSetItemValorUnitario.Tables(0).Rows.Count <= 0 Then

            dSetIVU_UmItem.Clear()
            Exit Sub

        Else


            If dSetIVU_UmItem.Tables.Count > 0 Then dSetIVU_UmItem.Tables.Clear()


            Dim arrR() As DataRow
            Dim strSel As String
            Dim nReg As Integer

            ' Clone creates a new DataSet with the same tables and columns but no rows, so
            ' ImportRow below has a matching Tables(0).
            dSetIVU_UmItem = dSetItemValorUnitario.Clone
            strSel = "IdItem = " & IdItemX
            ' The filter is a DataTable expression such as "IdItem = 42", and the second argument
            ' sorts the matches by IdVU.
            arrR = dSetItemValorUnitario.Tables(0).Select(strSel, "IdVU")

            For n = 0 To arrR.Length - 1
                ' ImportRow copies the values into the clone and leaves the source table
                ' unchanged.
                dSetIVU_UmItem.Tables(0).ImportRow(arrR(n))

            Next

        End If


    End Sub

    ''' <summary>
    ''' Averages 12 monthly exit quantities and scales them by coverage days per 30-day month.
    ''' Coverage comes from Gerente.TempoCobertura and defaults to 30. Columns 1 to Now.Month-1 come
    ''' from the current SumSai table, and columns Now.Month to 12 from the table whose number is
    ''' one lower. For April, that means columns 1–3 from the first table and 4–12 from the second.
    ''' </summary>
    Public Function CalcularEstoqueMinimo_OLD(ByVal IdItemMin As Integer) As Integer

        Dim mesInicio As Integer = Now.Month
        mesInicio = mesInicio - 1

        Dim mesFin = mesInicio + 1
        Dim sumTotal As Integer = 0
        Dim nReg As Integer = 0
        Dim estoqueMinimo As Int32 = 0
        Dim tempoCobertura As Integer = 30

        Dim strTC As String = "SELECT TempoCobertura FROM Gerente  " & _
                              " WHERE IdItem = parIdItem"

        Dim cmdTC As New FbCommand(strTC, myConexaoF)
        cmdTC.Parameters.Add("parIdItem", FbDbType.Integer).Value = IdItemMin
        Dim objTC As Object
        Try

            myConexaoF.Open()
            objTC = cmdTC.ExecuteScalar
            If DBNull.Value.Equals(objTC) Then

            Else
                tempoCobertura = Convert.ToInt32(objTC)

            End If

        Catch ex As Exception

        Finally

            myConexaoF.Close()

        End Try

        ' A non-positive stored coverage falls back to 30, just as a null value or a failed query
        ' does.
        If tempoCobertura <= 0 Then tempoCobertura = 30


        Dim dSetTotal As New DataSet

        Try

            myConexaoF.Open()



            Dim strSQLbuscaSumSai As String = "SELECT *  FROM "

            strSQLbuscaSumSai &= strSumSaiVersao

            strSQLbuscaSumSai &= " WHERE IdItem = parIdItem"

            Dim cmd = New FbCommand(strSQLbuscaSumSai, myConexaoF)
            cmd.Parameters.Add("parIdItem", FbDbType.Integer).Value = IdItemMin
            objAdaptadorF.SelectCommand = cmd
            objAdaptadorF.Fill(dSetTotal, "sumSai")

        Catch ex As Exception

            MsgBox(ex.Message)

        Finally

            myConexaoF.Close()


        End Try

        If dSetTotal.Tables.Count > 0 Then

            If dSetTotal.Tables(0).Rows.Count > 0 Then
                If mesInicio > 0 Then
                    ' Column n holds month n. In January mesInicio is 0, so nothing is taken from
                    ' the current table.
                    For n = 1 To mesInicio

                        ' Null cells are skipped and not counted in nReg, so the average covers
                        ' only months that have data.
                        If dSetTotal.Tables(0).Rows(0).Item(n) Is DBNull.Value Or dSetTotal.Tables(0).Rows(0).Item(n) Is Nothing Then

                        Else

                            sumTotal += Convert.ToInt32(dSetTotal.Tables(0).Rows(0).Item(n))
                            nReg += 1

                        End If

                    Next

                End If

            Else
            End If
        End If


        If dSetTotal.Tables.Count > 0 Then

            ' Dropping the table makes the second Fill produce a new Tables(0) holding only the
            ' older table's row.
            dSetTotal.Tables.Clear()

        End If


        Try

            myConexaoF.Open()

            ' Four characters from index 6 are parsed and decremented, then appended to "SumSai"
            ' with no padding. A non-numeric slice throws, the Catch swallows it, and only the
            ' current-table months count.
            Dim nversao As Integer = Convert.ToInt32(strSumSaiVersao.Substring(6, 4))
            nversao = nversao - 1

            Dim strVersaoAnt = "SumSai" & nversao


            Dim strSQLbuscaSumSai As String = "SELECT *  FROM "

            strSQLbuscaSumSai &= strVersaoAnt

            strSQLbuscaSumSai &= " WHERE IdItem = parIdItem"

            Dim cmd = New FbCommand(strSQLbuscaSumSai, myConexaoF)
            cmd.Parameters.Add("parIdItem", FbDbType.Integer).Value = IdItemMin
            objAdaptadorF.SelectCommand = cmd
            objAdaptadorF.Fill(dSetTotal, "sumSai")

        Catch ex As Exception

        Finally

            myConexaoF.Close()


        End Try

        If dSetTotal.Tables.Count > 0 Then

            If dSetTotal.Tables(0).Rows.Count > 0 Then
                If mesFin > 0 Then
                    For n = mesFin To 12

                        If dSetTotal.Tables(0).Rows(0).Item(n) Is DBNull.Value Or dSetTotal.Tables(0).Rows(0).Item(n) Is Nothing Then

                        Else

                            sumTotal += Convert.ToInt32(dSetTotal.Tables(0).Rows(0).Item(n))
                            nReg += 1

                        End If

                    Next

                End If

            Else
            End If
        End If


        If sumTotal > 0 And nReg > 0 Then
            Const numDiasNoMes As Int32 = 30


            ' Example: 1200 over 12 months is 100 per month; with 45 coverage days that gives
            ' 100*45/30 = 150. Convert.ToInt32 rounds halves to the even neighbour.
            estoqueMinimo = Convert.ToInt32((sumTotal / nReg) * tempoCobertura / numDiasNoMes)


            Return estoqueMinimo

        Else
            Return 0

        End If


    End Function

    ''' <summary>
    ''' Takes coverage days (column 8) and a stored value mesFin (column 9) from the item's dSetItem
    ''' row. It reads column 14 of the item's row in the strSumSaiVersao table as the total. The
    ''' total is spread over the months elapsed this year and scaled by coverage/30. When mesFin is
    ''' nonzero, the result is averaged with mesFin. Any query failure, empty result or non-positive
    ''' total returns mesFin as is.
    ''' </summary>
    Public Function CalcularEstoqueMinimo(ByVal IdItemX As Integer) As Integer

        Dim mesUm As Integer = 0
        Dim mesInicio As Integer = Now.Month
        Dim mesFin As Integer
        Dim tempoCobertura As Integer = 30
        Dim sumAnoPassado As Int32 = 0

        ' Loads dSetItem on demand when no table has been filled yet.
        If dSetItem.Tables.Count = 0 Then PreencherDsetItem()

        For n = 0 To dSetItem.Tables(0).Rows.Count - 1
            If (IdItemX = CType(dSetItem.Tables(0).Rows(n).Item(0), Integer)) Then
                Int32.TryParse(dSetItem.Tables(0).Rows(n).Item(8).ToString, tempoCobertura)
                ' A failed TryParse also sets 0, so null or text coverage falls back to
                ' intTempoCobertura. If the item is not found, coverage stays 30 and mesFin stays
                ' 0.
                If tempoCobertura <= 0 Then tempoCobertura = intTempoCobertura

                Int32.TryParse(dSetItem.Tables(0).Rows(n).Item(9).ToString, mesFin)
                Exit For
            End If
        Next


        Dim dSetTotal As New DataSet


        Try

            myConexaoF.Open()



            Dim strSQLbuscaSumSai As String = "SELECT *  FROM "

            strSQLbuscaSumSai &= strSumSaiVersao

            strSQLbuscaSumSai &= " WHERE IdItem = @parIdItem"

            Dim cmd = New FbCommand(strSQLbuscaSumSai, myConexaoF)
            cmd.Parameters.Add("@parIdItem", FbDbType.Integer).Value = IdItemX
            objAdaptadorF.SelectCommand = cmd
            objAdaptadorF.Fill(dSetTotal, "setTotal")

        Catch ex As Exception

            ' Returning from Catch still runs Finally, so the connection is closed.
            Return mesFin
        Finally

            myConexaoF.Close()


        End Try

        If dSetTotal.Tables.Count > 0 Then

            If dSetTotal.Tables(0).Rows.Count > 0 Then

                Int32.TryParse(dSetTotal.Tables(0).Rows(0).Item(14).ToString, sumAnoPassado)
            Else
                Return mesFin
            End If
        Else
            Return mesFin
        End If

        If sumAnoPassado <= 0 Then Return mesFin


        Dim mediaPorDia As Double

        ' The divisor is the current month number. Example: a total of 600 in April with 30
        ' coverage days gives 600/4*30/30 = 150.
        mediaPorDia = sumAnoPassado / mesInicio * tempoCobertura / 30

        sumAnoPassado = Convert.ToInt32(mediaPorDia)

        If mesFin = 0 Then
            mesUm = sumAnoPassado

            Return sumAnoPassado

        Else

            mesUm = mesFin + sumAnoPassado
            ' Without this check, 1/2 = 0.5 would convert to 0 under half-to-even rounding, so 1
            ' is returned directly.
            If mesUm = 1 Then Return 1

            ' "/" produces a Double, which is narrowed to Integer with half-to-even rounding:
            ' 201/2 gives 100, 203/2 gives 102.
            mesUm = mesUm / 2
            Return mesUm


        End If


    End Function

    ''' <summary>
    ''' Uses the same formula as CalcularEstoqueMinimo but makes no database query. The total comes
    ''' from the preloaded dSetSumSaida, matched on column 13 with the value in column 14. The month
    ''' divisor comes from four characters at index 9 of strMovimentoVersao: the current month when
    ''' they equal the current year, otherwise 12.
    ''' </summary>
    Public Function CalcularEstoqueMinimo_from_dSet(ByVal IdItemX As Integer) As Integer

        Dim verA As Int32 = Convert.ToInt32(strMovimentoVersao.Substring(9, 4))
        Dim numMesA As Int32

        Select Case verA
            Case Is = Now.Year
                numMesA = Now.Month

            Case Else
                numMesA = 12


        End Select


        Dim tempoCobertura As Integer = 30
        Dim sumTotal As Integer = 0
        Dim estoqueMinimo As Integer = 0
        Dim mesFin As Integer

        If dSetItem.Tables.Count = 0 Then PreencherDsetItem()

        For n = 0 To dSetItem.Tables(0).Rows.Count - 1
            If (IdItemX = CType(dSetItem.Tables(0).Rows(n).Item(0), Integer)) Then
                Int32.TryParse(dSetItem.Tables(0).Rows(n).Item(8).ToString, tempoCobertura)
                If tempoCobertura <= 0 Then tempoCobertura = intTempoCobertura

                Int32.TryParse(dSetItem.Tables(0).Rows(n).Item(9).ToString, mesFin)
                Exit For
            End If
        Next


        ' dSetSumSaida must already be filled; if the item has no row, sumTotal stays 0 and mesFin
        ' is returned.
        For n = 0 To dSetSumSaida.Tables(0).Rows.Count - 1

            If IdItemX = CType(dSetSumSaida.Tables(0).Rows(n).Item(13), Integer) Then

                Int32.TryParse(dSetSumSaida.Tables(0).Rows(n).Item(14).ToString, sumTotal)
                Exit For
            End If

        Next


        estoqueMinimo = 0

        If sumTotal <= 0 Then Return mesFin

        Dim mediaPorDia As Double

        mediaPorDia = sumTotal / numMesA * tempoCobertura / 30

        estoqueMinimo = Convert.ToInt32(mediaPorDia)

        If mesFin = 0 Then

            Return estoqueMinimo

        Else

            estoqueMinimo = mesFin + estoqueMinimo
            If estoqueMinimo = 1 Then Return 1

            ' Same half-to-even narrowing as CalcularEstoqueMinimo; the explicit check above keeps
            ' a sum of 1 from becoming 0.
            estoqueMinimo = estoqueMinimo / 2
            Return estoqueMinimo


        End If


    End Function


    ''' <summary>
    ''' Computes turnover as total exits times the month count, divided by the sum of simulated
    ''' month-end stocks; that equals total exits over average stock. The year comes from four
    ''' characters at index 9 of strMovimentoVersao, and years below 2012 or in the future give 0.
    ''' Starting stock comes from GetEstoqueAnterior, and monthly entries and exits from
    ''' GetEntradasNoPeriodo and GetSaidasNoPeriodo.
    ''' </summary>
    Public Function CalcularGiroEstoque_OLD(ByVal IdItemCurrent As Integer) As Single

        Dim anoX As Integer
        Dim estoqueAnterior As Integer = 0
        Dim ultMesAnoAnterior As Integer = 12
        Dim primeiroMes As Integer = 1

        anoX = 0
        Int32.TryParse(strMovimentoVersao.Substring(9, 4), anoX)

        If anoX < 2012 Then Return 0

        Select Case anoX

            Case Is = Now.Year

                primeiroMes = 1

                ultMesAnoAnterior = Now.Month - 1

                ' For the current year the range stops at last month, so this returns 0 whenever
                ' the current month is January or February.
                If ultMesAnoAnterior - primeiroMes <= 0 Then Return 0


            Case Is < Now.Year

                primeiroMes = 1

                ultMesAnoAnterior = 12

            Case Is > Now.Year
                Return 0


        End Select


        estoqueAnterior = GetEstoqueAnterior(IdItemCurrent)

        Dim arrEnt As Array = GetEntradasNoPeriodo(IdItemCurrent, anoX, primeiroMes, ultMesAnoAnterior)


        Dim arrSaida As Array = GetSaidasNoPeriodo(IdItemCurrent, anoX, primeiroMes, ultMesAnoAnterior)

        ' The month count is taken from the entries array; arrSaida is read with the same index,
        ' so it must be at least as long.
        Dim nMeses As Integer = arrEnt.Length

        Dim SumTotalSaida As Integer = 0
        Dim Giro As Single = 0
        Dim estoque As Integer = 0
        Dim soma_das_medias_de_estoque As Integer = 0

        Dim entrada As Integer
        Dim saida As Integer

        For n = 0 To nMeses - 1

            estoque = 0

            entrada = arrEnt.GetValue(n)
            saida = arrSaida.GetValue(n)

            SumTotalSaida = SumTotalSaida + saida
            ' Example: start 10, month 1 in 5 out 8 gives 7, month 2 in 0 out 3 gives 4. The stock
            ' sum is 11 and exits total 11, so turnover is 11*2/11 = 2.
            estoque = estoqueAnterior + entrada - saida
            soma_das_medias_de_estoque = soma_das_medias_de_estoque + estoque
            estoqueAnterior = estoque

        Next


        ' A zero stock sum returns 0 to avoid dividing by zero; a negative sum is still divided.
        If soma_das_medias_de_estoque = 0 Then Return 0

        Giro = SumTotalSaida * nMeses / soma_das_medias_de_estoque

        Dim strGiro As String = Format(Giro, "#.#")
        Single.TryParse(strGiro, Giro)
        Return Giro


    End Function

    ''' <summary>
    ''' Same turnover calculation as CalcularGiroEstoque_OLD, with two differences. For the current
    ''' year the range runs through the current month, so only January returns 0. Only an unparsable
    ''' year (0) is rejected, not years below 2012.
    ''' </summary>
    Public Function CalcularGiroEstoque(ByVal IdItemCurrent As Integer) As Single

        Dim anoX As Integer
        Dim estoqueAnterior As Integer = 0
        Dim ultMesAnoAnterior As Integer = 12
        Dim primeiroMes As Integer = 1

        anoX = 0
        Int32.TryParse(strMovimentoVersao.Substring(9, 4), anoX)

        If anoX = 0 Then Return 0

        Select Case anoX

            Case Is = Now.Year

                primeiroMes = 1

                ultMesAnoAnterior = Now.Month

                If ultMesAnoAnterior - primeiroMes <= 0 Then Return 0


            Case Is < Now.Year

                primeiroMes = 1

                ultMesAnoAnterior = 12

            Case Is > Now.Year
                Return 0


        End Select


        estoqueAnterior = GetEstoqueAnterior(IdItemCurrent)

        Dim arrEnt As Array = GetEntradasNoPeriodo(IdItemCurrent, anoX, primeiroMes, ultMesAnoAnterior)


        Dim arrSaida As Array = GetSaidasNoPeriodo(IdItemCurrent, anoX, primeiroMes, ultMesAnoAnterior)

        Dim nMeses As Integer = arrEnt.Length

        Dim SumTotalSaida As Integer = 0
        Dim Giro As Single = 0
        Dim estoque As Integer = 0
        Dim soma_das_medias_de_estoque As Integer = 0

        Dim entrada As Integer
        Dim saida As Integer

        For n = 0 To nMeses - 1

            estoque = 0

            entrada = arrEnt.GetValue(n)
            saida = arrSaida.GetValue(n)

            SumTotalSaida = SumTotalSaida + saida
            estoque = estoqueAnterior + entrada - saida
            soma_das_medias_de_estoque = soma_das_medias_de_estoque + estoque
            estoqueAnterior = estoque

        Next


        If soma_das_medias_de_estoque = 0 Then Return 0

        Giro = SumTotalSaida * nMeses / soma_das_medias_de_estoque

        Dim strGiro As String = Format(Giro, "#.#")
        Single.TryParse(strGiro, Giro)
        Return Giro


    End Function

    ''' <summary>
    ''' Same calculation as CalcularGiroEstoque, but the starting stock and monthly arrays come from
    ''' the _from_dSet variants of the three helpers. Those variants must return arrays of the same
    ''' length for the loop below.
    ''' </summary>
    Public Function CalcularGiroEstoque_from_dSet(ByVal IdItemCurrent As Integer) As Single

        Dim anoX As Integer
        Dim estoqueAnterior As Integer = 0
        Dim ultMesAnoAnterior As Integer = 12
        Dim primeiroMes As Integer = 1

        anoX = 0
        Int32.TryParse(strMovimentoVersao.Substring(9, 4), anoX)

        If anoX = 0 Then Return 0

        Select Case anoX

            Case Is = Now.Year

                primeiroMes = 1

                ultMesAnoAnterior = Now.Month

                If ultMesAnoAnterior - primeiroMes <= 0 Then Return 0


            Case Is < Now.Year

                primeiroMes = 1

                ultMesAnoAnterior = 12

            Case Is > Now.Year
                Return 0


        End Select


        estoqueAnterior = GetEstoqueAnterior_from_dSet(IdItemCurrent)

        Dim arrEnt As Array = GetEntradasNoPeriodo_from_dSet(IdItemCurrent, anoX, primeiroMes, ultMesAnoAnterior)


        Dim arrSaida As Array = GetSaidasNoPeriodo_from_dSet(IdItemCurrent, anoX, primeiroMes, ultMesAnoAnterior)

        Dim nMeses As Integer = arrEnt.Length

        Dim SumTotalSaida As Integer = 0
        Dim Giro As Single = 0
        Dim estoque As Integer = 0
        Dim soma_das_medias_de_estoque As Integer = 0

        Dim entrada As Integer
        Dim saida As Integer

        For n = 0 To nMeses - 1

            estoque = 0

            entrada = arrEnt.GetValue(n)
            saida = arrSaida.GetValue(n)

            SumTotalSaida = SumTotalSaida + saida
            estoque = estoqueAnterior + entrada - saida
            soma_das_medias_de_estoque = soma_das_medias_de_estoque + estoque
            estoqueAnterior = estoque

        Next


        If soma_das_medias_de_estoque = 0 Then Return 0

        ' The Integer product is divided with "/", so the quotient is a Double, stored in Single
        ' and then rounded to one decimal.
        Giro = SumTotalSaida * nMeses / soma_das_medias_de_estoque

        Dim strGiro As String = Format(Giro, "#.#")
        Single.TryParse(strGiro, Giro)
        Return Giro


    End Function

End Module

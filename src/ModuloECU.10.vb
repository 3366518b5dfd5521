' Keeps per-item stock-manager figures in a Firebird table and builds a per-item, per-month
' gross-profit table in memory that is then written back to the database.
' Update_dSetLucroBruto_com_dSetUpdate walks outgoing movement rows grouped by item, fetches each
' item's dated unit values through GetSubSetIVU and GetIndex_em_dSetSub, and adds each movement's
' profit into dSetLucroBruto through Update_existsRow_in_dSetLucroBruto or
' UpdateNewRow_InsertEm_dSetLucroBruto. Update_LucroBruto_com_dSetLucroBruto must run afterwards
' to push the added and changed rows to the table named by strLucroBrutoVersao. All methods share
' the module-level connection myConexaoF, the adapter objAdaptadorF and module-level datasets, so
' each method's adapter commands replace those set by the previous one.
Option Compare Text

Partial Module ModuloECU

    ''' <summary>
    ''' Looks up the Gerente row for the item and then updates it or inserts a new one; the read and
    ''' the write each open and close the shared connection, so the connection is closed again
    ''' between the two steps.
    ''' </summary>
    Public Sub UpdateGerente_OLD _
(ByVal IdItemCurrent As Integer, ByVal rentabilidade As Single, ByVal estoqueMinimo As Integer, ByVal giroEstoque As Single)

        Dim dSetGerenteItemCurrent As New DataSet
        Dim strSel As String
        Dim objCommandSel As FirebirdSql.Data.FirebirdClient.FbCommand
        Dim IdGerente As Integer

        Try
            myConexaoF.Open()
            strSel = String.Empty
            strSel = "SELECT * FROM Gerente  WHERE IdItem=parIdItem"

            objCommandSel = New FirebirdSql.Data.FirebirdClient.FbCommand(strSel, myConexaoF)
            objCommandSel.Parameters.Add _
            ("parIdItem", FirebirdSql.Data.FirebirdClient.FbDbType.Integer).Value = IdItemCurrent

            objAdaptadorF.SelectCommand = objCommandSel
            objAdaptadorF.Fill(dSetGerenteItemCurrent, "GerenteItem")
        Catch ex As Exception
            ' A failed read leaves quietly with no message; the Finally block still closes the
            ' connection before control leaves.
            Return
        Finally
            myConexaoF.Close()
        End Try

        ' Only the first row found is used; if the item has several Gerente rows, the others are
        ' left untouched.
        If dSetGerenteItemCurrent.Tables.Count > 0 Then
            If dSetGerenteItemCurrent.Tables(0).Rows.Count > 0 Then
                ' The key is read by position from column 0 of SELECT *, so this depends on the
                ' key being the table's first column.
                IdGerente = CInt(dSetGerenteItemCurrent.Tables(0).Rows(0)(0))
                Dim objCommand As FirebirdSql.Data.FirebirdClient.FbCommand
                Dim strSQL As String = "UPDATE Gerente SET  Rentabilidade=parRentabilidade, " & _
                " EstMinimoCalculado=parEstoqueMinimo, GiroEstoque=parGiro, DiaGerente=parDia " & _
                "WHERE IdGerente=parIdGerente"

                objCommand = New FirebirdSql.Data.FirebirdClient.FbCommand(strSQL, myConexaoF)

                objCommand.Parameters.Add _
                ("parRentabilidade", FirebirdSql.Data.FirebirdClient.FbDbType.Numeric).Value = rentabilidade

                objCommand.Parameters.Add _
                ("parEstoqueMinimo", FirebirdSql.Data.FirebirdClient.FbDbType.Numeric).Value = estoqueMinimo

                objCommand.Parameters.Add _
                ("parGiro", FirebirdSql.Data.FirebirdClient.FbDbType.Numeric).Value = giroEstoque

                ' Today's date is passed as day-first text, and the provider turns it into a date
                ' value.
                objCommand.Parameters.Add _
                ("parDia", FirebirdSql.Data.FirebirdClient.FbDbType.Date).Value _
                = Format(Now, "dd/MM/yyyy")

                objCommand.Parameters.Add _
                ("parIdGerente", FirebirdSql.Data.FirebirdClient.FbDbType.Numeric).Value = IdGerente

                Try
                    myConexaoF.Open()
                    Dim cont_r As Integer = objCommand.ExecuteNonQuery()
                Catch ex As Exception
                    ' A failed update also returns without a message, while a failed insert
                    ' further down shows one; the cursor is reset in both cases.
                    Return
                Finally
                    myConexaoF.Close()
                    Cursor.Current = Cursors.Default
                End Try

            Else
                'inserir novo
                Dim objCommand As FirebirdSql.Data.FirebirdClient.FbCommand
                ' A new row takes fixed defaults: coverage time 30, assigned minimum equal to the
                ' computed minimum, and maximum equal to 1.5 times the minimum.
                Dim strSQL As String = "INSERT INTO Gerente (IdItem, Rentabilidade, TempoCobertura, " & _
                "EstMinimoCalculado, EstMinimoAtribuido, EstMaximo, GiroEstoque, DiaGerente) " & _
                "VALUES (parIdItem, parRentabilidade, parTempoCobertura, parEstMinimoCalculado, " & _
                "parEstMinimoAtribuido, parEstMaximo, parGiroEstoque, parDiaGerente) "

                objCommand = New FirebirdSql.Data.FirebirdClient.FbCommand(strSQL, myConexaoF)

                objCommand.Parameters.Add _
                ("parIdItem", FirebirdSql.Data.FirebirdClient.FbDbType.Numeric).Value = IdItemCurrent

                objCommand.Parameters.Add _
                ("parRentabilidade", FirebirdSql.Data.FirebirdClient.FbDbType.Numeric).Value = rentabilidade

                objCommand.Parameters.Add _
                ("parTempoCobertura", FirebirdSql.Data.FirebirdClient.FbDbType.Numeric).Value = 30

                objCommand.Parameters.Add _
                ("parEstMinimoCalculado", FirebirdSql.Data.FirebirdClient.FbDbType.Numeric).Value = estoqueMinimo

                objCommand.Parameters.Add _
                ("parEstMinimoAtribuido", FirebirdSql.Data.FirebirdClient.FbDbType.Numeric).Value = estoqueMinimo

                ' CInt rounds halves to the nearest even number, so a minimum of 7 gives 10.5 and
                ' then a maximum of 10, while a minimum of 5 gives 7.5 and then 8.
                objCommand.Parameters.Add _
                ("parEstMaximo", FirebirdSql.Data.FirebirdClient.FbDbType.Numeric).Value = CInt(1.5 * estoqueMinimo)

                objCommand.Parameters.Add _
                ("parGiroEstoque", FirebirdSql.Data.FirebirdClient.FbDbType.Numeric).Value = giroEstoque

                objCommand.Parameters.Add _
                ("parDiaGerente", FirebirdSql.Data.FirebirdClient.FbDbType.Date).Value _
                = Format(Now, "dd/MM/yyyy")

                Try
                    myConexaoF.Open()
                    Dim cont_r As Integer = objCommand.ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox("update Gerente: " + ex.Message)
                Finally
                    myConexaoF.Close()
                    Cursor.Current = Cursors.Default
                End Try

            End If

        End If

    End Sub

    Public Sub UpdateGerente _
    (ByVal IdItemCurrent As Integer, ByVal rentabilidade As Single, ByVal giroEstoque As Single, ByVal _
     estoqueMinimo As Integer, ByVal estoqueAtual As Integer)

    End Sub

    ''' <summary>
    ''' Current stock is the previous stock plus the item's summed entries minus its summed exits,
    ''' e.g. 40 + 15 − 22 = 33. As a side effect it also sets the module-level entradas, saidas and
    ''' estAnterior.
    ''' </summary>
    Public Function CalcularEstoqueAtual_from_dSet(ByVal IdItemX As Integer) As Integer

        entradas = 0
        saidas = 0
        estAnterior = 0

        Dim entradasMovimentoLocal As Integer = 0
        Dim saidasMovimentoLocal As Integer = 0
        Dim cont_s As Integer
        Dim cont_e As Integer

        entradas = 0
        saidas = 0
        estAnterior = 0
        ' In both summary tables column 13 holds the item id and column 14 the summed quantity;
        ' only the first matching row counts, and a missing item or a non-numeric total adds 0.
        For cont_s = 0 To dSetSumSaida.Tables(0).Rows.Count - 1
            If IdItemX = CInt(dSetSumSaida.Tables(0).Rows(cont_s)(13)) Then
                Int32.TryParse(dSetSumSaida.Tables(0).Rows(cont_s)(14).ToString, saidasMovimentoLocal)
                saidas = saidasMovimentoLocal
                Exit For
            End If
        Next

        For cont_e = 0 To dSetSumEntrada.Tables(0).Rows.Count - 1
            If IdItemX = CInt(dSetSumEntrada.Tables(0).Rows(cont_e)(13)) Then
                Int32.TryParse(dSetSumEntrada.Tables(0).Rows(cont_e)(14).ToString, entradasMovimentoLocal)
                entradas = entradasMovimentoLocal
                Exit For
            End If
        Next

        estAnterior = GetEstoqueAnterior_from_dSet _
        (IdItemX)
        ' The result uses the local totals, which hold the same values just copied into the
        ' module-level fields.
        Dim estoqueAtualLocal As Integer = estAnterior + entradasMovimentoLocal - saidasMovimentoLocal
        Return estoqueAtualLocal

    End Function

    ''' <summary>
    ''' For every movement row this adds profit into dSetLucroBruto, keyed by item. Unlike the newer
    ''' version it does not group rows by item and uses one value from GetLastVUentrada instead of a
    ''' unit value picked by date.
    ''' </summary>
    Public Sub Update_dSetLucroBruto_com_dSetUpdate_old()
        'os dados de vUnitarios não serão funcionais para o aplicativo.

        Dim cont_r As Integer
        Dim utDia As Date
        Dim IdItemX As Integer
        Dim indexRowLucroBruto As Integer
        Dim Mes_Lido As Integer
        Dim quantS As Integer
        Dim valorVenda As Double
        Dim lucro As Double
        Dim currentRentabilidade As Double
        Dim lucro_menosDislucro As Double
        Dim isCompra As Boolean

        ' Row layout read here: column 1 item id, column 3 quantity, column 4 movement day, column
        ' 5 sale value; a date that fails to parse falls back to today.
        For cont_r = 0 To dSetUpdate.Tables(0).Rows.Count - 1
            'obter dado do ultimo dia de movimento.
            'essa funcao também pode calcular apenas a media de movimentacoes deste item
            quantS = 0
            Int32.TryParse(dSetUpdate.Tables(0).Rows(cont_r)(3).ToString, quantS)
            'obter o IdItem : refrente ao la??o
            IdItemX = -1
            Int32.TryParse(dSetUpdate.Tables(0).Rows(cont_r)(1).ToString, IdItemX)
            'obter valor de venda
            valorVenda = 0.0
            Double.TryParse(dSetUpdate.Tables(0).Rows(cont_r)(5).ToString, valorVenda)
            'obter o ultimo dia de movimentacao
            utDia = Now
            Date.TryParse(dSetUpdate.Tables(0).Rows(cont_r)(4).ToString, utDia)

            ' Rows with zero quantity or a negative item id are skipped completely.
            If quantS <> 0 And IdItemX >= 0 Then ' comparar nao apenas com zero como tambem com parametros invalidos( idItem<0 )
                lucro = GetLastVUentrada(IdItemX)
                If lucro > 0 Then
                    isCompra = False
                Else
                    isCompra = True
                End If

                ' A result of -1 means dSetLucroBruto has no row for this item yet.
                indexRowLucroBruto = Obter_Index_de_dSetLucroBruto(IdItemX)
                If indexRowLucroBruto = -1 Then
                    'o item não foi encontrado. Não tenho todos os dados para inserir. objeto em branco.
                    If isCompra Then
                        lucro_menosDislucro = 0.0
                    Else
                        currentRentabilidade = 0
                        ' Profit is the sale value minus quantity times the value obtained above,
                        ' e.g. 100 − 4 × 20 = 20; when that value is not positive the row counts
                        ' as a purchase and adds 0.
                        lucro_menosDislucro = currentRentabilidade + valorVenda - (quantS * lucro)
                    End If

                    ' The new row gets the amount in the column whose index equals the month
                    ' number, the item id in column 13 and the same amount as its total in column
                    ' 14.
                    Dim row_new As DataRow = dSetLucroBruto.Tables(0).NewRow

                    row_new(utDia.Month) = lucro_menosDislucro
                    row_new(13) = IdItemX
                    row_new(14) = lucro_menosDislucro
                    dSetLucroBruto.Tables(0).Rows.Add(row_new)
                Else
                    ' For an existing row the amount is added to column 2 and the day is stored in
                    ' column 3, whatever month the movement falls in.
                    currentRentabilidade = 0
                    Double.TryParse _
                    (dSetLucroBruto.Tables(0).Rows(indexRowLucroBruto)(2).ToString, currentRentabilidade)

                    If isCompra Then
                        lucro_menosDislucro = currentRentabilidade + 0.0
                    Else
                        lucro_menosDislucro = currentRentabilidade + valorVenda - (quantS * lucro)

                    End If
                    dSetLucroBruto.Tables(0).Rows(indexRowLucroBruto)(2) = lucro_menosDislucro
                    dSetLucroBruto.Tables(0).Rows(indexRowLucroBruto)(3) = utDia

                End If
            Else

            End If
        Next
    End Sub

    ''' <summary>
    ''' Sets up UPDATE, INSERT and DELETE commands on the shared adapter and calls Update once, so
    ''' each row of dSetLucroBruto goes through the command that matches its row state. It returns
    ''' True on success, or shows the error and returns False.
    ''' </summary>
    Public Function Update_LucroBruto_com_dSetLucroBruto() As Boolean

        Dim objCommandUpdate As FirebirdSql.Data.FirebirdClient.FbCommand
        Dim strUpdate As String

        ' The table name comes from strLucroBrutoVersao and is joined into the SQL text, so the
        ' same code serves whichever table that variable names.
        strUpdate = "UPDATE "
        strUpdate &= strLucroBrutoVersao
        strUpdate &= " SET   M1=parM1, M2=parM2, M3=parM3, M4=parM4, M5=parM5, M6=parM6, " & _
        "M7=parM7, M8=parM8, M9=parM9, M10=parM10, M11=parM11, M12=parM12, IdItem=parIdItem, LucroBruto=parLucroBruto " & _
        "WHERE IdLucro=parIdLucro"
        objCommandUpdate = New FirebirdSql.Data.FirebirdClient.FbCommand(strUpdate, myConexaoF)


        ' Each parameter is bound by SourceColumn, so the adapter fills it from the matching
        ' column of each row it sends instead of from a fixed value.
        Dim paramM1 As FirebirdSql.Data.FirebirdClient.FbParameter = _
            objCommandUpdate.Parameters.Add _
            ("parM1", FirebirdSql.Data.FirebirdClient.FbDbType.Double)
        paramM1.SourceColumn = "M1"

        Dim paramM2 As FirebirdSql.Data.FirebirdClient.FbParameter = _
            objCommandUpdate.Parameters.Add _
            ("parM2", FirebirdSql.Data.FirebirdClient.FbDbType.Double)
        paramM2.SourceColumn = "M2"

        Dim paramM3 As FirebirdSql.Data.FirebirdClient.FbParameter = _
            objCommandUpdate.Parameters.Add _
            ("parM3", FirebirdSql.Data.FirebirdClient.FbDbType.Double)
        paramM3.SourceColumn = "M3"

        Dim paramM4 As FirebirdSql.Data.FirebirdClient.FbParameter = _
            objCommandUpdate.Parameters.Add _
            ("parM4", FirebirdSql.Data.FirebirdClient.FbDbType.Double)
        paramM4.SourceColumn = "M4"

        Dim paramM5 As FirebirdSql.Data.FirebirdClient.FbParameter = _
            objCommandUpdate.Parameters.Add _
            ("parM5", FirebirdSql.Data.FirebirdClient.FbDbType.Double)
        paramM5.SourceColumn = "M5"

        Dim paramM6 As FirebirdSql.Data.FirebirdClient.FbParameter = _
            objCommandUpdate.Parameters.Add _
            ("parM6", FirebirdSql.Data.FirebirdClient.FbDbType.Double)
        paramM6.SourceColumn = "M6"

        Dim paramM7 As FirebirdSql.Data.FirebirdClient.FbParameter = _
            objCommandUpdate.Parameters.Add _
            ("parM7", FirebirdSql.Data.FirebirdClient.FbDbType.Double)
        paramM7.SourceColumn = "M7"

        Dim paramM8 As FirebirdSql.Data.FirebirdClient.FbParameter = _
            objCommandUpdate.Parameters.Add _
            ("parM8", FirebirdSql.Data.FirebirdClient.FbDbType.Double)
        paramM8.SourceColumn = "M8"

        Dim paramM9 As FirebirdSql.Data.FirebirdClient.FbParameter = _
            objCommandUpdate.Parameters.Add _
            ("parM9", FirebirdSql.Data.FirebirdClient.FbDbType.Double)
        paramM9.SourceColumn = "M9"

        Dim paramM10 As FirebirdSql.Data.FirebirdClient.FbParameter = _
            objCommandUpdate.Parameters.Add _
            ("parM10", FirebirdSql.Data.FirebirdClient.FbDbType.Double)
        paramM10.SourceColumn = "M10"

        Dim paramM11 As FirebirdSql.Data.FirebirdClient.FbParameter = _
            objCommandUpdate.Parameters.Add _
            ("parM11", FirebirdSql.Data.FirebirdClient.FbDbType.Double)
        paramM11.SourceColumn = "M11"

        Dim paramM12 As FirebirdSql.Data.FirebirdClient.FbParameter = _
            objCommandUpdate.Parameters.Add _
            ("parM12", FirebirdSql.Data.FirebirdClient.FbDbType.Double)
        paramM12.SourceColumn = "M12"

        Dim paramIdItem As FirebirdSql.Data.FirebirdClient.FbParameter = _
            objCommandUpdate.Parameters.Add _
            ("parIdItem", FirebirdSql.Data.FirebirdClient.FbDbType.Integer)
        paramIdItem.SourceColumn = "IdItem"

        Dim paramLucroBruto As FirebirdSql.Data.FirebirdClient.FbParameter = _
            objCommandUpdate.Parameters.Add _
            ("parLucroBruto", FirebirdSql.Data.FirebirdClient.FbDbType.Double)
        paramLucroBruto.SourceColumn = "LucroBruto"

        Dim paramIdLucro As FirebirdSql.Data.FirebirdClient.FbParameter = _
        objCommandUpdate.Parameters.Add _
        ("parIdLucro", FirebirdSql.Data.FirebirdClient.FbDbType.Numeric)
        paramIdLucro.SourceColumn = "IdLucro"
        ' The adapter keeps this command object; reusing the variable for the next commands below
        ' does not replace it.
        objAdaptadorF.UpdateCommand = objCommandUpdate

        'insert
        Dim strInsert As String

        strInsert = "INSERT INTO "
        strInsert &= strLucroBrutoVersao
        strInsert &= " (M1, M2, M3, M4, M5, M6, M7, M8, M9, M10, M11, M12, IdItem, LucroBruto) " & _
        "VALUES (parM1, parM2, parM3, parM4, parM5, parM6, parM7, parM8, parM9, parM10, parM11, parM12, parIdItem, parLucroBruto)"

        ' IdLucro is not sent on insert, so the new row's key is left to the table.
        objCommandUpdate = New FirebirdSql.Data.FirebirdClient.FbCommand(strInsert, myConexaoF)


        paramM1 = objCommandUpdate.Parameters.Add("parM1", FirebirdSql.Data.FirebirdClient.FbDbType.Double)
        paramM1.SourceColumn = "M1"

        paramM2 = objCommandUpdate.Parameters.Add("parM2", FirebirdSql.Data.FirebirdClient.FbDbType.Double)
        paramM2.SourceColumn = "M2"

        paramM3 = objCommandUpdate.Parameters.Add("parM3", FirebirdSql.Data.FirebirdClient.FbDbType.Double)
        paramM3.SourceColumn = "M3"

        paramM4 = objCommandUpdate.Parameters.Add("parM4", FirebirdSql.Data.FirebirdClient.FbDbType.Double)
        paramM4.SourceColumn = "M4"

        paramM5 = objCommandUpdate.Parameters.Add("parM5", FirebirdSql.Data.FirebirdClient.FbDbType.Double)
        paramM5.SourceColumn = "M5"

        paramM6 = objCommandUpdate.Parameters.Add("parM6", FirebirdSql.Data.FirebirdClient.FbDbType.Double)
        paramM6.SourceColumn = "M6"

        paramM7 = objCommandUpdate.Parameters.Add("parM7", FirebirdSql.Data.FirebirdClient.FbDbType.Double)
        paramM7.SourceColumn = "M7"

        paramM8 = objCommandUpdate.Parameters.Add("parM8", FirebirdSql.Data.FirebirdClient.FbDbType.Double)
        paramM8.SourceColumn = "M8"

        paramM9 = objCommandUpdate.Parameters.Add("parM9", FirebirdSql.Data.FirebirdClient.FbDbType.Double)
        paramM9.SourceColumn = "M9"

        paramM10 = objCommandUpdate.Parameters.Add("parM10", FirebirdSql.Data.FirebirdClient.FbDbType.Double)
        paramM10.SourceColumn = "M10"

        paramM11 = objCommandUpdate.Parameters.Add("parM11", FirebirdSql.Data.FirebirdClient.FbDbType.Double)
        paramM11.SourceColumn = "M11"

        paramM12 = objCommandUpdate.Parameters.Add("parM12", FirebirdSql.Data.FirebirdClient.FbDbType.Double)
        paramM12.SourceColumn = "M12"

        paramIdItem = objCommandUpdate.Parameters.Add("parIdItem", FirebirdSql.Data.FirebirdClient.FbDbType.Integer)
        paramIdItem.SourceColumn = "IdItem"

        paramLucroBruto = objCommandUpdate.Parameters.Add _
        ("parLucroBruto", FirebirdSql.Data.FirebirdClient.FbDbType.Double)
        paramLucroBruto.SourceColumn = "LucroBruto"

        objAdaptadorF.InsertCommand = objCommandUpdate

        Dim strDelete As String

        strDelete = "DELETE   FROM "
        strDelete &= strLucroBrutoVersao
        strDelete &= " WHERE IdLucro=parIdLucro"
        ' Delete matches only on IdLucro, so it acts only on rows that were loaded with their key.
        objCommandUpdate = New FirebirdSql.Data.FirebirdClient.FbCommand(strDelete, myConexaoF)

        paramIdLucro = objCommandUpdate.Parameters.Add _
        ("parIdLucro", FirebirdSql.Data.FirebirdClient.FbDbType.Numeric)
        paramIdLucro.SourceColumn = "IdLucro"
        objAdaptadorF.DeleteCommand = objCommandUpdate

        Try
            ' Update opens and closes the connection itself when it is closed. The first failing
            ' row raises an error, and rows sent before it stay written.
            objAdaptadorF.Update(dSetLucroBruto.Tables(0))
            Return True
        Catch ex As Exception
            MsgBox _
        ("Erro na operação.O sistema retornou: -UpdateLucroBruto_com_dSetLucroBruto- " & vbCrLf & _
         ex.Message, MsgBoxStyle.Information, "ERRO...")
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Rebuilds monthly profit from a movement set: it keeps only rows with a nonzero exit
    ''' quantity, sorts them by item, and adds each row's profit to the matching item and month in
    ''' dSetLucroBruto. It returns False only when the input has no table or no rows.
    ''' </summary>
    Public Function Update_dSetLucroBruto_com_dSetUpdate(ByVal dSetUpdateX As DataSet) As Boolean
        'os dados de vUnitarios não serão funcionais para o aplicativo.

        If dSetUpdateX.Tables.Count <= 0 Then Return False
        If dSetUpdateX.Tables(0).Rows.Count <= 0 Then Return False

        ' Clone copies the schema of every table in the input, so table 0 of the local set already
        ' has the input's columns but holds no rows.
        Dim dSetLocal As DataSet = New DataSet
        dSetLocal = dSetUpdateX.Clone

        Dim dtSubLocal As DataTable

        Dim dv As DataView = New DataView
        dv = dSetUpdateX.Tables(0).DefaultView

        dtSubLocal = New DataTable("dtSub")

        Dim cont_r As Integer
        Dim eixo As Integer

        ' RowFilter and Sort are set on the input table's DefaultView, so that filter and sort
        ' stay on the view after this method returns.
        dv.RowFilter = "QuantS<>0"
        dv.Sort = "IdItem"
        dtSubLocal = dv.ToTable(False, "IdMov", "IdItem", "QuantE", "QuantS", "DiaMov", "ValorMov", "IdOrigem", _
                                "OrigemNum")

        ' The table added here lands at index 1 and is not read; Merge puts the filtered, sorted
        ' rows into the cloned table 0 and matches columns by name.
        dSetLocal.Tables.Add()
        dSetLocal.Tables(0).Merge(dtSubLocal)

        Dim utDia As Date
        Dim IdItemX As Integer
        Dim indexRowLucroBruto As Integer
        Dim Mes_Lido As Integer
        Dim quantS As Integer
        Dim valorVenda As Double
        Dim lucro As Double
        Dim currentRentabilidade As Double
        Dim lucro_menosDislucro As Double
        Dim isCompra As Boolean
        Dim valorVUsemValor As Double

        Dim eixoPai As Integer = 0
        Dim indexSub As Integer
        Dim quantE As Integer

        ' Rows come grouped by item, so the item's dSetLucroBruto row and its unit-value subset
        ' are fetched only when the item id changes.
        For cont_r = 0 To dSetLocal.Tables(0).Rows.Count - 1
            'obter o IdItem : refrente ao la??o
            eixo = CInt(dSetLocal.Tables(0).Rows(cont_r)(1))

            quantS = 0
            Int32.TryParse(dSetLocal.Tables(0).Rows(cont_r)(3).ToString, quantS)

            'obter o ultimo dia de movimentacao
            utDia = Now
            Date.TryParse(dSetLocal.Tables(0).Rows(cont_r)(4).ToString, utDia)
            Mes_Lido = utDia.Month
            'obter valor de venda
            valorVenda = 0.0
            Double.TryParse(dSetLocal.Tables(0).Rows(cont_r)(5).ToString, valorVenda)

            If eixo = eixoPai Then
            Else
                indexRowLucroBruto = GetIndexRow_dSetLucroBruto(eixo)
                Call GetSubSetIVU(eixo)

            End If

            'valor unitario
            indexSub = 0
            ' Chooses the unit value in effect on the movement day: the latest entry on or before
            ' that day, or the first entry if every entry is later.
            indexSub = GetIndex_em_dSetSub(dSetSub_IVU, utDia)
            If indexSub = -1 Then
                valorVUsemValor = 0.0
            Else
                valorVUsemValor = CSng(dSetSub_IVU.Tables(0).Rows(indexSub)(2))
            End If

            ' When no unit value is found, or it is zero, the movement adds 0 profit but still
            ' updates the month and total cells.
            If valorVUsemValor = 0.0 Then
                lucro_menosDislucro = 0.0
            Else

                ' Example: a sale value of 150 for 3 units at a unit value of 40 gives 150 − 120 =
                ' 30, which is added to the month of DiaMov.
                lucro_menosDislucro = (valorVenda - (quantS * valorVUsemValor))
            End If

            If eixo = eixoPai Then
                Call Update_existsRow_in_dSetLucroBruto(indexRowLucroBruto, Mes_Lido, lucro_menosDislucro)

            Else
                ' eixoPai records the item whose row is now current, so the next rows of the same
                ' item go to the branch above.
                eixoPai = eixo

                If indexRowLucroBruto = -1 Then
                    Call UpdateNewRow_InsertEm_dSetLucroBruto _
                    (eixoPai, Mes_Lido, lucro_menosDislucro)
                    ' The new row is the last one in the table; storing its index lets later rows
                    ' of the same item add to it rather than insert again.
                    indexRowLucroBruto = dSetLucroBruto.Tables(0).Rows.Count - 1
                Else
                    Call Update_existsRow_in_dSetLucroBruto _
                    (indexRowLucroBruto, Mes_Lido, lucro_menosDislucro)
                End If

            End If

        Next
        Return True

    End Function

    ''' <summary>
    ''' Returns the index of the unit-value row that applies on a given day, or -1 when the subset
    ''' is empty; rows must already be sorted by the date in column 4.
    ''' </summary>
    Public Function GetIndex_em_dSetSub(ByVal dSetSubX As DataSet, ByVal diaMovimento As Date) As Integer

        'pré requesito. este dSet já deve estar ordenado em ordem crescente de (DiaVu).

        If dSetSubX.Tables.Count <= 0 Then Return -1
        If dSetSubX.Tables(0).Rows.Count <= 0 Then Return -1

        Dim dEste As Date = CDate(dSetSubX.Tables(0).Rows(0)(4))

        ' When the first entry is on or after the day, index 0 is returned even if that entry is
        ' later than the day.
        If dEste >= diaMovimento Then Return 0

        'wanted last<=gerente.
        Dim count As Integer
        ' With entries dated days 1, 10 and 20, day 15 stops at day 20 and returns 1, day 25
        ' reaches the last row and returns 2, and day 10 returns 1 by exact match.
        For count = 0 To dSetSubX.Tables(0).Rows.Count - 1
            dEste = CDate(dSetSubX.Tables(0).Rows(count)(4))

            If dEste = diaMovimento Then
                Return count
            ElseIf dEste > diaMovimento Then
                Return count - 1
            Else
                If count = dSetSubX.Tables(0).Rows.Count - 1 Then Return count
            End If
        Next

    End Function

    ''' <summary>
    ''' Replaces dSetSub_IVU with only this item's unit-value rows, ordered by DiaVu, which is the
    ''' order GetIndex_em_dSetSub requires; the full table is filled first if it is empty.
    ''' </summary>
    Public Sub GetSubSetIVU(ByVal IdItemX As Integer)

        If dSetItemValorUnitario.Tables.Count > 0 Then
            If dSetItemValorUnitario.Tables(0).Rows.Count > 0 Then
            Else
                Call Preencher_dSetItemValorUnitario()
            End If
        Else
            Call Preencher_dSetItemValorUnitario()
        End If
        ' Clearing the old tables and then reassigning from Clone leaves a fresh set holding the
        ' full table's schema and no rows.
        If dSetSub_IVU.Tables.Count > 0 Then
            dSetSub_IVU.Tables.Clear()
        End If
        dSetSub_IVU = dSetItemValorUnitario.Clone


        Dim dv As DataView
        dv = New DataView

        dv = dSetItemValorUnitario.Tables(0).DefaultView
        Dim dt As DataTable
        dt = New DataTable("dtSub")

        ' The filter and sort stay on the shared DefaultView of dSetItemValorUnitario after this
        ' call.
        dv.RowFilter = "IdItem =" & Convert.ToString(IdItemX)
        dv.Sort = "DiaVu"
        dt = dv.ToTable(False, "IdVU", "IdItem", "VUEntrada", "VUSaida", "DiaVU")

        ' As in the caller, the added table sits at index 1 unused, and the rows are merged into
        ' the cloned table 0 by column name.
        dSetSub_IVU.Tables.Add()
        dSetSub_IVU.Tables(0).Merge(dt)

    End Sub

    ''' <summary>
    ''' Linear search on the item id in column 13 that returns the first matching row's index, or -1
    ''' when there is no table, no rows or no match.
    ''' </summary>
    Public Function GetIndexRow_dSetLucroBruto(ByVal IdItemX As Integer) As Integer
        If dSetLucroBruto.Tables.Count <= 0 Then Return -1
        If dSetLucroBruto.Tables(0).Rows.Count <= 0 Then Return -1

        Dim j As Integer
        Dim IdAuxiliar As Integer
        For j = 0 To dSetLucroBruto.Tables(0).Rows.Count - 1
            IdAuxiliar = CInt(dSetLucroBruto.Tables(0).Rows(j)(13))
            If IdAuxiliar = IdItemX Then
                Return j
            End If
        Next j
        Return -1
    End Function

    ''' <summary>
    ''' Adds an amount to one month cell, where the month number 1–12 is used as the column index,
    ''' and then recomputes the total in column 14 as the sum of columns 1–12.
    ''' </summary>
    Public Sub Update_existsRow_in_dSetLucroBruto(ByVal IndexRow As Integer, ByVal MesLido As Integer, ByVal LucroNaSaida As Double)
        'Index the row that was found in table.

        Dim currentValue As Double = 0.0

        currentValue = 0.0
        ' Empty or non-numeric cells parse as 0, so cells left unset on a new row count as zero.
        Double.TryParse(dSetLucroBruto.Tables(0).Rows(IndexRow)(MesLido).ToString, currentValue)

        currentValue += LucroNaSaida
        dSetLucroBruto.Tables(0).Rows(IndexRow)(MesLido) = currentValue

        ' Example: months holding 10 and 20, plus 5 added to month 2 that held 20, give month 2 =
        ' 25 and a total of 35.
        Dim vdObtidoMes As Double
        Dim vdObtidoTotal As Double = 0.0

        vdObtidoMes = 0.0
        Double.TryParse(dSetLucroBruto.Tables(0).Rows(IndexRow)(1).ToString, vdObtidoMes)

        vdObtidoTotal += vdObtidoMes

        vdObtidoMes = 0.0
        Double.TryParse(dSetLucroBruto.Tables(0).Rows(IndexRow)(2).ToString, vdObtidoMes)

        vdObtidoTotal += vdObtidoMes

        vdObtidoMes = 0.0
        Double.TryParse(dSetLucroBruto.Tables(0).Rows(IndexRow)(3).ToString, vdObtidoMes)

        vdObtidoTotal += vdObtidoMes

        vdObtidoMes = 0.0
        Double.TryParse(dSetLucroBruto.Tables(0).Rows(IndexRow)(4).ToString, vdObtidoMes)

        vdObtidoTotal += vdObtidoMes

        vdObtidoMes = 0.0
        Double.TryParse(dSetLucroBruto.Tables(0).Rows(IndexRow)(5).ToString, vdObtidoMes)

        vdObtidoTotal += vdObtidoMes

        vdObtidoMes = 0.0
        Double.TryParse(dSetLucroBruto.Tables(0).Rows(IndexRow)(6).ToString, vdObtidoMes)

        vdObtidoTotal += vdObtidoMes

        vdObtidoMes = 0.0
        Double.TryParse(dSetLucroBruto.Tables(0).Rows(IndexRow)(7).ToString, vdObtidoMes)

        vdObtidoTotal += vdObtidoMes

        vdObtidoMes = 0.0
        Double.TryParse(dSetLucroBruto.Tables(0).Rows(IndexRow)(8).ToString, vdObtidoMes)

        vdObtidoTotal += vdObtidoMes

        vdObtidoMes = 0.0
        Double.TryParse(dSetLucroBruto.Tables(0).Rows(IndexRow)(9).ToString, vdObtidoMes)

        vdObtidoTotal += vdObtidoMes

        vdObtidoMes = 0.0
        Double.TryParse(dSetLucroBruto.Tables(0).Rows(IndexRow)(10).ToString, vdObtidoMes)

        vdObtidoTotal += vdObtidoMes

        vdObtidoMes = 0.0
        Double.TryParse(dSetLucroBruto.Tables(0).Rows(IndexRow)(11).ToString, vdObtidoMes)

        vdObtidoTotal += vdObtidoMes

        vdObtidoMes = 0.0
        Double.TryParse(dSetLucroBruto.Tables(0).Rows(IndexRow)(12).ToString, vdObtidoMes)

        vdObtidoTotal += vdObtidoMes

        dSetLucroBruto.Tables(0).Rows(IndexRow)(14) = vdObtidoTotal

    End Sub

    ''' <summary>
    ''' Appends a row holding one month's amount, the item id in column 13 and that same amount as
    ''' the total in column 14; the other month cells keep the column defaults.
    ''' </summary>
    Public Sub UpdateNewRow_InsertEm_dSetLucroBruto _
    (ByVal IdItemLido As Integer, ByVal MesLido As Integer, ByVal LucroNaSaida As Double)

        Dim rowNewB As DataRow = dSetLucroBruto.Tables(0).NewRow

        rowNewB(MesLido) = LucroNaSaida
        rowNewB(13) = IdItemLido
        rowNewB(14) = LucroNaSaida

        dSetLucroBruto.Tables(0).Rows.Add(rowNewB)

    End Sub

    ''' <summary>
    ''' Adds a table with three integer columns, month, exits and average stock, to dSetGrafico;
    ''' each call adds one more table.
    ''' </summary>
    Public Sub Iniciar_dSetGrafico()

        Dim dtGrafico As DataTable = New DataTable
        Dim colEstCalculado As DataColumn
        Dim colMesGrafico As DataColumn = dtGrafico.Columns.Add("Mes", Type.GetType("System.Int32"))
        Dim colSaidaG As DataColumn = dtGrafico.Columns.Add("Saida", Type.GetType("System.Int32"))
        colEstCalculado = dtGrafico.Columns.Add("EstoqueMedio", Type.GetType("System.Int32"))
        dSetGrafico.Tables.Add(dtGrafico)

    End Sub

    ''' <summary>
    ''' Loads, into dSetMovimentoG table "movimentoG", each item's exit quantity and exit value
    ''' summed per month, ordered by item and month.
    ''' </summary>
    Public Sub Preencher_dSetMovimento_Gerente()
        'infelizmente não posso calcular VU porque assim ficarei desordenado

        If dSetMovimentoG.Tables.Count > 0 Then dSetMovimentoG.Tables.Clear()

        Try
            myConexaoF.Open()

            Dim objCommand As FirebirdSql.Data.FirebirdClient.FbCommand
            Dim strSQL As String = String.Empty

            ' The inner query first sums exits per item per day for rows with QuantS > 0, and the
            ' outer query then groups those daily sums by item and month.
            strSQL = "SELECT  IdItem,  DatePart('m',[DiaMov]) AS Mes, sum(QuantX) AS SaidaMensal, " & _
            "sum(ValorX) AS ValorSaidaMensal FROM ("

            strSQL += "SELECT  IdItem, DiaMov, sum(QuantS) AS QuantX, sum(ValorMov) AS ValorX FROM  "
            strSQL += strMovimentoVersao
            strSQL += "  AS mov  WHERE(QuantS > 0) GROUP BY IdItem, DiaMov ORDER BY IdItem, DiaMov)" &
            " GROUP BY IdItem, DatePart('m',[DiaMov]) ORDER BY IdItem, DatePart('m',[DiaMov])"


            objCommand = New FirebirdSql.Data.FirebirdClient.FbCommand(strSQL, myConexaoF)

            objAdaptadorF.SelectCommand = objCommand

            objAdaptadorF.Fill _
            (dSetMovimentoG, "movimentoG")

        Catch ex As Exception
            MsgBox _
        ("Erro na operação.O sistema retornou: -Preencher_dSetMovimento_Gerente- " & vbCrLf & _
         ex.Message, MsgBoxStyle.Information, "ERRO...")
        Finally
            myConexaoF.Close()
        End Try

        'vou ter que lidar com esses dados na proxima funcao

    End Sub

End Module

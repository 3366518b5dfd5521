' Keeps several in-memory DataSets in step with Firebird tables through one shared FbDataAdapter
' (objAdaptadorF) and connection (myConexaoF), builds gross-profit rows from the rows of
' dSetUpdate, and keeps a plain-text log. Each Update… function rebuilds the adapter's INSERT,
' UPDATE and DELETE commands before it calls Update, because every method here overwrites the same
' adapter's commands. The profit pass only changes dSetLucroBruto in memory;
' Update_LucroBruto_com_dSetLucroBruto_OLD is what writes those rows out. For the log, LerCriarLog
' loads the file into strLog, other code appends text, and GravarLog rewrites the whole file from
' strLog.
Imports System.IO
Imports System.Text
Imports FirebirdSql.Data.FirebirdClient


Partial Module ModuloECU


    ''' <summary>
    ''' Writes pending changes of dSetSumEntrada.Tables(0) to the table named by strSumEntVersao.
    ''' DataAdapter.Update picks a command per row by RowState: Added rows use the INSERT, Modified
    ''' rows use the UPDATE, and Deleted rows use the DELETE. It returns False after showing the
    ''' error, or True when Update ends without an exception.
    ''' </summary>
    Public Function UpdateSumEnt_com_dSetSumEntrada() As Boolean

        ' The table name is joined into the SQL text as a string, while every column value travels
        ' in a parameter.
        Dim strUp As String = "UPDATE "
        strUp = strUp & strSumEntVersao
        strUp = strUp & " SET " &
                            " M1=parM1, M2=parM2, M3=parM3, M4=parM4, M5=parM5, M6=parM6, M7=parM7, M8=parM8, M9=parM9, M10=parM10, M11=parM11, M12=parM12, " &
                            "IdItem=parIdItem, TotalSumEnt=parTotalSumEnt " &
                            "WHERE IdSumEnt=parIdSumEnt"
        ' A new command replaces whatever UpdateCommand an earlier call left on the shared
        ' adapter, so the table and columns always match this dataset.
        objAdaptadorF.UpdateCommand = New FbCommand(strUp, myConexaoF)
        ' SourceColumn ties the parameter to the DataTable column "M1", so for each row the
        ' adapter copies that row's M1 value in. Each name used here must exist as a column in the
        ' table, or Update fails.
        Dim parM1 As FbParameter = objAdaptadorF.UpdateCommand.Parameters.Add("parM1", FbDbType.Integer)
        parM1.SourceColumn = "M1"
        Dim parM2 As FbParameter = objAdaptadorF.UpdateCommand.Parameters.Add("parM2", FbDbType.Integer)
        parM2.SourceColumn = "M2"
        Dim parM3 As FbParameter = objAdaptadorF.UpdateCommand.Parameters.Add("parM3", FbDbType.Integer)
        parM3.SourceColumn = "M3"
        Dim parM4 As FbParameter = objAdaptadorF.UpdateCommand.Parameters.Add("parM4", FbDbType.Integer)
        parM4.SourceColumn = "M4"
        Dim parM5 As FbParameter = objAdaptadorF.UpdateCommand.Parameters.Add("parM5", FbDbType.Integer)
        parM5.SourceColumn = "M5"
        Dim parM6 As FbParameter = objAdaptadorF.UpdateCommand.Parameters.Add("parM6", FbDbType.Integer)
        parM6.SourceColumn = "M6"
        Dim parM7 As FbParameter = objAdaptadorF.UpdateCommand.Parameters.Add("parM7", FbDbType.Integer)
        parM7.SourceColumn = "M7"
        Dim parM8 As FbParameter = objAdaptadorF.UpdateCommand.Parameters.Add("parM8", FbDbType.Integer)
        parM8.SourceColumn = "M8"
        Dim parM9 As FbParameter = objAdaptadorF.UpdateCommand.Parameters.Add("parM9", FbDbType.Integer)
        parM9.SourceColumn = "M9"
        Dim parM10 As FbParameter = objAdaptadorF.UpdateCommand.Parameters.Add("parM10", FbDbType.Integer)
        parM10.SourceColumn = "M10"
        Dim parM11 As FbParameter = objAdaptadorF.UpdateCommand.Parameters.Add("parM11", FbDbType.Integer)
        parM11.SourceColumn = "M11"
        Dim parM12 As FbParameter = objAdaptadorF.UpdateCommand.Parameters.Add("parM12", FbDbType.Integer)
        parM12.SourceColumn = "M12"
        Dim parIdItem As FbParameter = objAdaptadorF.UpdateCommand.Parameters.Add("parIdItem", FbDbType.Integer)
        parIdItem.SourceColumn = "IdItem"
        Dim parTotalSumEnt As FbParameter = objAdaptadorF.UpdateCommand.Parameters.Add("parTotalSumEnt", FbDbType.Integer)
        parTotalSumEnt.SourceColumn = "TotalSumEnt"
        ' IdSumEnt is the only column in the WHERE clause, so it picks which stored row the other
        ' fourteen values overwrite.
        Dim parIdSumEnt As FbParameter = objAdaptadorF.UpdateCommand.Parameters.Add("parIdSumEnt", FbDbType.Numeric)
        parIdSumEnt.SourceColumn = "IdSumEnt"

        ' The INSERT lists no IdSumEnt, so the key held by a new DataTable row is not sent with
        ' it.
        Dim strInst As String = "INSERT INTO "
        strInst = strInst & strSumEntVersao
        strInst = strInst & " ( M1, M2, M3, M4, M5, M6, M7, M8, M9, M10, M11, M12, " &
                            "IdItem, TotalSumEnt) " &
                            "VALUES (parM1, parM2, parM3, parM4, parM5, parM6, parM7, parM8, parM9, parM10, parM11, parM12, " &
                            "parIdItem, parTotalSumEnt)"
        ' A parameter object can belong to only one command's collection, so the INSERT gets its
        ' own set under the same names rather than reusing the UPDATE's.
        objAdaptadorF.InsertCommand = New FbCommand(strInst, myConexaoF)

        Dim parM1I As FbParameter = objAdaptadorF.InsertCommand.Parameters.Add("parM1", FbDbType.Integer)
        parM1I.SourceColumn = "M1"
        Dim parM2I As FbParameter = objAdaptadorF.InsertCommand.Parameters.Add("parM2", FbDbType.Integer)
        parM2I.SourceColumn = "M2"
        Dim parM3I As FbParameter = objAdaptadorF.InsertCommand.Parameters.Add("parM3", FbDbType.Integer)
        parM3I.SourceColumn = "M3"
        Dim parM4I As FbParameter = objAdaptadorF.InsertCommand.Parameters.Add("parM4", FbDbType.Integer)
        parM4I.SourceColumn = "M4"
        Dim parM5I As FbParameter = objAdaptadorF.InsertCommand.Parameters.Add("parM5", FbDbType.Integer)
        parM5I.SourceColumn = "M5"
        Dim parM6I As FbParameter = objAdaptadorF.InsertCommand.Parameters.Add("parM6", FbDbType.Integer)
        parM6I.SourceColumn = "M6"
        Dim parM7I As FbParameter = objAdaptadorF.InsertCommand.Parameters.Add("parM7", FbDbType.Integer)
        parM7I.SourceColumn = "M7"
        Dim parM8I As FbParameter = objAdaptadorF.InsertCommand.Parameters.Add("parM8", FbDbType.Integer)
        parM8I.SourceColumn = "M8"
        Dim parM9I As FbParameter = objAdaptadorF.InsertCommand.Parameters.Add("parM9", FbDbType.Integer)
        parM9I.SourceColumn = "M9"
        Dim parM10I As FbParameter = objAdaptadorF.InsertCommand.Parameters.Add("parM10", FbDbType.Integer)
        parM10I.SourceColumn = "M10"
        Dim parM11I As FbParameter = objAdaptadorF.InsertCommand.Parameters.Add("parM11", FbDbType.Integer)
        parM11I.SourceColumn = "M11"
        Dim parM12I As FbParameter = objAdaptadorF.InsertCommand.Parameters.Add("parM12", FbDbType.Integer)
        parM12I.SourceColumn = "M12"
        Dim parIdItemI As FbParameter = objAdaptadorF.InsertCommand.Parameters.Add("parIdItem", FbDbType.Integer)
        parIdItemI.SourceColumn = "IdItem"
        Dim parTotalSumEntI As FbParameter = objAdaptadorF.InsertCommand.Parameters.Add("parTotalSumEnt", FbDbType.Integer)
        parTotalSumEntI.SourceColumn = "TotalSumEnt"

        'DELETE
        Dim strDelete As String = "DELETE  " &
                                    " FROM " & strSumEntVersao & " WHERE IdSumEnt=parIdSumEnt"
        ' The DELETE matches on the key alone, so a row deleted in the DataTable removes the
        ' stored row with the same IdSumEnt.
        objAdaptadorF.DeleteCommand = New FbCommand(strDelete, myConexaoF)
        Dim parIdSumEntD As FbParameter = objAdaptadorF.DeleteCommand.Parameters.Add("parIdSumEnt", FbDbType.Numeric)
        parIdSumEntD.SourceColumn = "IdSumEnt"

        Try
            ' Only rows whose RowState is not Unchanged produce SQL; if nothing changed, no
            ' command runs.
            objAdaptadorF.Update(dSetSumEntrada.Tables(0))
        Catch ex As Exception
            ' The method name in the message tells which of the similar update routines failed.
            MsgBox("Erro na operação." &
                            "O sistema retornou: -UpdateSumEnt_com_dSetSumEntrada- " & vbNewLine & ex.Message, MsgBoxStyle.Information, "ERRO...")
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Same steps as the entry version, but for dSetSumSaida and the table named by
    ''' strSumSaiVersao, with TotalSumSai and IdSumSai in place of the entry columns.
    ''' </summary>
    Public Function UpdateSumSai_com_dSetSumSaida() As Boolean

        Dim strUp As String = "UPDATE "
        strUp = strUp & strSumSaiVersao
        strUp = strUp & " SET " &
                            " M1=parM1, M2=parM2, M3=parM3, M4=parM4, M5=parM5, M6=parM6, M7=parM7, M8=parM8, M9=parM9, M10=parM10, M11=parM11, M12=parM12, " &
                            "IdItem=parIdItem, TotalSumSai=parTotalSumSai " &
                            "WHERE IdSumSai=parIdSumSai"
        ' This replaces the commands left on the shared adapter by whichever method used it last.
        objAdaptadorF.UpdateCommand = New FbCommand(strUp, myConexaoF)
        Dim parM1 As FbParameter = objAdaptadorF.UpdateCommand.Parameters.Add("parM1", FbDbType.Integer)
        parM1.SourceColumn = "M1"
        Dim parM2 As FbParameter = objAdaptadorF.UpdateCommand.Parameters.Add("parM2", FbDbType.Integer)
        parM2.SourceColumn = "M2"
        Dim parM3 As FbParameter = objAdaptadorF.UpdateCommand.Parameters.Add("parM3", FbDbType.Integer)
        parM3.SourceColumn = "M3"
        Dim parM4 As FbParameter = objAdaptadorF.UpdateCommand.Parameters.Add("parM4", FbDbType.Integer)
        parM4.SourceColumn = "M4"
        Dim parM5 As FbParameter = objAdaptadorF.UpdateCommand.Parameters.Add("parM5", FbDbType.Integer)
        parM5.SourceColumn = "M5"
        Dim parM6 As FbParameter = objAdaptadorF.UpdateCommand.Parameters.Add("parM6", FbDbType.Integer)
        parM6.SourceColumn = "M6"
        Dim parM7 As FbParameter = objAdaptadorF.UpdateCommand.Parameters.Add("parM7", FbDbType.Integer)
        parM7.SourceColumn = "M7"
        Dim parM8 As FbParameter = objAdaptadorF.UpdateCommand.Parameters.Add("parM8", FbDbType.Integer)
        parM8.SourceColumn = "M8"
        Dim parM9 As FbParameter = objAdaptadorF.UpdateCommand.Parameters.Add("parM9", FbDbType.Integer)
        parM9.SourceColumn = "M9"
        Dim parM10 As FbParameter = objAdaptadorF.UpdateCommand.Parameters.Add("parM10", FbDbType.Integer)
        parM10.SourceColumn = "M10"
        Dim parM11 As FbParameter = objAdaptadorF.UpdateCommand.Parameters.Add("parM11", FbDbType.Integer)
        parM11.SourceColumn = "M11"
        Dim parM12 As FbParameter = objAdaptadorF.UpdateCommand.Parameters.Add("parM12", FbDbType.Integer)
        parM12.SourceColumn = "M12"
        Dim parIdItem As FbParameter = objAdaptadorF.UpdateCommand.Parameters.Add("parIdItem", FbDbType.Integer)
        parIdItem.SourceColumn = "IdItem"
        Dim parTotalSumSai As FbParameter = objAdaptadorF.UpdateCommand.Parameters.Add("parTotalSumSai", FbDbType.Integer)
        parTotalSumSai.SourceColumn = "TotalSumSai"
        ' IdSumSai only selects the row to change; it is never assigned in the SET list.
        Dim parIdSumSai As FbParameter = objAdaptadorF.UpdateCommand.Parameters.Add("parIdSumSai", FbDbType.Numeric)
        parIdSumSai.SourceColumn = "IdSumSai"

        ' The INSERT leaves IdSumSai out, so a new row's key is not sent with it.
        Dim strInst As String = "INSERT INTO "
        strInst = strInst & strSumSaiVersao
        strInst = strInst & " ( M1, M2, M3, M4, M5, M6, M7, M8, M9, M10, M11, M12, " &
                            "IdItem, TotalSumSai) " &
                            "VALUES (parM1, parM2, parM3, parM4, parM5, parM6, parM7, parM8, parM9, parM10, parM11, parM12, " &
                            "parIdItem, parTotalSumSai)"
        objAdaptadorF.InsertCommand = New FbCommand(strInst, myConexaoF)

        Dim parM1I As FbParameter = objAdaptadorF.InsertCommand.Parameters.Add("parM1", FbDbType.Integer)
        parM1I.SourceColumn = "M1"
        Dim parM2I As FbParameter = objAdaptadorF.InsertCommand.Parameters.Add("parM2", FbDbType.Integer)
        parM2I.SourceColumn = "M2"
        Dim parM3I As FbParameter = objAdaptadorF.InsertCommand.Parameters.Add("parM3", FbDbType.Integer)
        parM3I.SourceColumn = "M3"
        Dim parM4I As FbParameter = objAdaptadorF.InsertCommand.Parameters.Add("parM4", FbDbType.Integer)
        parM4I.SourceColumn = "M4"
        Dim parM5I As FbParameter = objAdaptadorF.InsertCommand.Parameters.Add("parM5", FbDbType.Integer)
        parM5I.SourceColumn = "M5"
        Dim parM6I As FbParameter = objAdaptadorF.InsertCommand.Parameters.Add("parM6", FbDbType.Integer)
        parM6I.SourceColumn = "M6"
        Dim parM7I As FbParameter = objAdaptadorF.InsertCommand.Parameters.Add("parM7", FbDbType.Integer)
        parM7I.SourceColumn = "M7"
        Dim parM8I As FbParameter = objAdaptadorF.InsertCommand.Parameters.Add("parM8", FbDbType.Integer)
        parM8I.SourceColumn = "M8"
        Dim parM9I As FbParameter = objAdaptadorF.InsertCommand.Parameters.Add("parM9", FbDbType.Integer)
        parM9I.SourceColumn = "M9"
        Dim parM10I As FbParameter = objAdaptadorF.InsertCommand.Parameters.Add("parM10", FbDbType.Integer)
        parM10I.SourceColumn = "M10"
        Dim parM11I As FbParameter = objAdaptadorF.InsertCommand.Parameters.Add("parM11", FbDbType.Integer)
        parM11I.SourceColumn = "M11"
        Dim parM12I As FbParameter = objAdaptadorF.InsertCommand.Parameters.Add("parM12", FbDbType.Integer)
        parM12I.SourceColumn = "M12"
        Dim parIdItemI As FbParameter = objAdaptadorF.InsertCommand.Parameters.Add("parIdItem", FbDbType.Integer)
        parIdItemI.SourceColumn = "IdItem"
        Dim parTotalSumSaiI As FbParameter = objAdaptadorF.InsertCommand.Parameters.Add("parTotalSumSai", FbDbType.Integer)
        parTotalSumSaiI.SourceColumn = "TotalSumSai"

        'DELETE
        Dim strDelete As String = "DELETE  " &
                                    " FROM " & strSumSaiVersao & " WHERE IdSumSai=parIdSumSai"
        ' The delete needs only IdSumSai, taken from the row's IdSumSai column.
        objAdaptadorF.DeleteCommand = New FbCommand(strDelete, myConexaoF)
        Dim parIdSumSaiD As FbParameter = objAdaptadorF.DeleteCommand.Parameters.Add("parIdSumSai", FbDbType.Numeric)
        parIdSumSaiD.SourceColumn = "IdSumSai"

        Try
            ' Rows are sent in table order; an exception ends the call at the failing row and the
            ' method returns False.
            objAdaptadorF.Update(dSetSumSaida.Tables(0))
        Catch ex As Exception
            MsgBox("Erro na operação." &
                            "O sistema retornou: -UpdateSumSai_com_dSetSumSaida- " & vbNewLine & ex.Message, MsgBoxStyle.Information, "ERRO...")
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' For each row of dSetUpdate with a non-zero quantity and a usable IdItem, adds value minus
    ''' quantity times the entry unit value to that item's gross profit in dSetLucroBruto, creating
    ''' the row if needed. Example: stored profit 50, column 5 = 120, quantity 3, entry unit value
    ''' 30 gives 50 + 120 − 90 = 80. Rows with quantity 0 or an unreadable IdItem are skipped.
    ''' </summary>
    Public Sub Update_dSetLucroBruto_com_dSetUpdate_OLD2()
        'Update os valores de dSetLucroBruto baseado em dSetUpdate

        Dim recheckDSetUpdate As Integer = 0

        'PREPARAR ENTRADA E SAÍDA
        Const cnInext = 3
        ' These are declared outside the loop, but each one is set again at the top of every pass,
        ' so no value carries over from the previous row.
        Dim iQty, iEntSaiFlag As Integer
        Dim dVelhoValorUnitario, dNovoValorLucroBruto As Double
        Dim dataDoLucroB As Date
        Dim vROW As DataRow
        ' This flag is set in both branches of the dVUEntrada test before it is read, so a value
        ' from an earlier row never decides the current one.
        Dim iteminValidoEmDSetItemValorUnitario As Boolean = False 'Lucro Bruto, ZERAR
        Dim epMNSG As String


        ' The start index is held in a variable, so the pass could begin after rows already
        ' handled; here it is 0, so every row is read.
        For i As Integer = recheckDSetUpdate To dSetUpdate.Tables(0).Rows.Count - 1
            'OBTER DADOS COMO QUANTIDADE, ID_Item e TOTAL_SAIDA  - IDENTIFICADORES
            iQty = 0
            ' The quantity comes from column 3 (cnInext). Text that will not parse leaves 0, which
            ' makes the row skip the profit step.
            Integer.TryParse(dSetUpdate.Tables(0).Rows(i).Item(cnInext).ToString(), iQty)

            ' On a failed parse Integer.TryParse writes 0, so -1 is set again afterwards. An
            ' unreadable IdItem then fails the IdItem >= 0 test below.
            Dim iIdItem As Integer = -1
            If Not Integer.TryParse(dSetUpdate.Tables(0).Rows(i).Item(1).ToString(), iIdItem) Then iIdItem = -1

            dVelhoValorUnitario = 0 'Valor ainda NÃO conhecido
            ' Column 5 is read as a Double; on a failed parse TryParse writes 0, so the row adds
            ' only −quantity × entry value.
            Double.TryParse(dSetUpdate.Tables(0).Rows(i).Item(5).ToString(), dVelhoValorUnitario)

            ' DateTime.TryParse writes DateTime.MinValue on failure, so Now() is set again after a
            ' failed parse. An unreadable date ends up as the current time.
            dataDoLucroB = Now()
            If Not DateTime.TryParse(dSetUpdate.Tables(0).Rows(i).Item(4).ToString(), dataDoLucroB) Then dataDoLucroB = Now()
            'Todo registro de Saída ou Entrada tem uma DATA associada____

            'ENTRADA OU SAÍDA?
            'Também já temos o ID_item e VALOR UNITÁRIO de saída na tabela DataSet "dSetUpdate" para ser comparado com Entrada

            If iQty <> 0 And iIdItem >= 0 Then 'Item com Entrada e Saída
                ' A result of 0 means the item was not found or its value would not parse; a
                ' negative value is also treated as not registered by the > 0 test.
                Dim dVUEntrada As Double = Obter_VUEntrada_em_dSetItemValorUnitario(iIdItem)

                ' Example: no entry value for IdItem 12 sets the flag, so that row leaves profit
                ' unchanged, or 0 on a new row, instead of subtracting anything.
                If dVUEntrada > 0 Then
                    iteminValidoEmDSetItemValorUnitario = False
                Else
                    epMNSG = Format(Now, "dd/MM/yyyy HH:mm:ss") & " IdItem = " & iIdItem & ": Valor unitário de Entrada NÃO cadastrado." & vbNewLine &
                    "Considerado ValorUnitário (Saída = Entrada) que vai gerar um Lucro Bruto=0"
                    iteminValidoEmDSetItemValorUnitario = True
                End If

                'Vamos pegar LUCRO BRUTO existente ou criar um novo
                Dim iIndexInDSetLucroBruto As Integer = Obter_Index_de_dSetLucroBruto(iIdItem)
                'Se (Index) for = -1, não existe âinda e iremos criaro novo a seguir
                If iIndexInDSetLucroBruto = -1 Then
                    ' A new item with no entry value starts at a profit of exactly 0, whatever the
                    ' row's value and quantity are.
                    If iteminValidoEmDSetItemValorUnitario Then ' Achado ValorUnnitarioEntrada zerado então calculamos o Lucro=0
                        dNovoValorLucroBruto = 0.0
                    Else
                        Dim dTotalLucroBruto As Double = 0.0 'Em um NOVO .Rows.Add não importa
                        ' For a new row the total starts at 0, so value 120, quantity 3 and entry
                        ' value 30 give 120 − 90 = 30.
                        dNovoValorLucroBruto = dTotalLucroBruto + dVelhoValorUnitario - iQty * dVUEntrada
                    End If

                    ' NewRow takes the column layout of dSetLucroBruto; column 0 is left at
                    ' whatever the schema gives it.
                    vROW = dSetLucroBruto.Tables(0).NewRow
                    vROW(1) = iIdItem
                    vROW(2) = dNovoValorLucroBruto 'Lucro Bruto calculado
                    vROW(3) = dataDoLucroB
                    ' Rows.Add marks the row Added, so a later adapter Update inserts it. Later
                    ' rows with the same IdItem find it through Obter_Index_de_dSetLucroBruto and
                    ' add to its total.
                    dSetLucroBruto.Tables(0).Rows.Add(vROW)
                Else 'Já existe o Item em dSetLucroBruto
                    Dim dTotalLucroBruto As Double = 0.0
                    ' The stored profit is read from column 2; text that will not parse counts as
                    ' 0 before the new amount is added.
                    Double.TryParse(dSetLucroBruto.Tables(0).Rows(iIndexInDSetLucroBruto).Item(2).ToString(), dTotalLucroBruto)
                    If iteminValidoEmDSetItemValorUnitario Then 'Valor Unitário de Entrada ainda NÃO cadastrado.
                        ' With no entry value the total stays as stored, and only the date below
                        ' changes.
                        dNovoValorLucroBruto = dTotalLucroBruto + 0.0
                    Else
                        dNovoValorLucroBruto = dTotalLucroBruto + dVelhoValorUnitario - iQty * dVUEntrada
                    End If
                    ' Assigning an item marks an Unchanged row as Modified, so a later adapter
                    ' Update issues the UPDATE for it.
                    dSetLucroBruto.Tables(0).Rows(iIndexInDSetLucroBruto).Item(2) = dNovoValorLucroBruto
                    ' The date is overwritten by each processed row, so it ends as the date of the
                    ' last matching row in table order, not the latest date.
                    dSetLucroBruto.Tables(0).Rows(iIndexInDSetLucroBruto).Item(3) = dataDoLucroB
                End If
            Else

            End If

        Next
    End Sub

    ''' <summary>
    ''' Returns the Double in column 2 of the first row of dSetItemValorUnitario whose column 1
    ''' equals IdItemX, or 0 when no row matches. The function name acts as the result variable, and
    ''' TryParse writes straight into it.
    ''' </summary>
    Public Function Obter_VUEntrada_em_dSetItemValorUnitario(IdItemX As Integer) As Double
        Obter_VUEntrada_em_dSetItemValorUnitario = 0
        Dim iddd As Integer = -1
        For i As Integer = 0 To dSetItemValorUnitario.Tables(0).Rows.Count - 1
            iddd = -1
            Try
                ' Convert.ToInt32 throws on DBNull or non-numeric text; the empty Catch skips such
                ' a row and the search goes on.
                iddd = Convert.ToInt32(dSetItemValorUnitario.Tables(0).Rows(i)(1))

                If iddd = IdItemX Then
                    ' On the first match the search stops even if column 2 will not parse, and in
                    ' that case the result is 0.
                    Double.TryParse(dSetItemValorUnitario.Tables(0).Rows(i).Item(2).ToString(), Obter_VUEntrada_em_dSetItemValorUnitario)
                    Return Obter_VUEntrada_em_dSetItemValorUnitario
                End If
            Catch ex As Exception

            End Try
        Next
        Return Obter_VUEntrada_em_dSetItemValorUnitario 'Se chegar aqui, retorno ZERO
    End Function

    ''' <summary>
    ''' Linear search for the first row of dSetLucroBruto whose column 1 equals IdItemX; it returns
    ''' that index or −1. The profit pass calls it once per row, so its cost grows with the size of
    ''' both tables.
    ''' </summary>
    Public Function Obter_Index_de_dSetLucroBruto(IdItemX As Integer) As Integer
        Obter_Index_de_dSetLucroBruto = -1
        Dim IDItemID As Integer = -1
        For i As Integer = 0 To dSetLucroBruto.Tables(0).Rows.Count - 1
            IDItemID = -1
            Try
                ' Rows whose column 1 holds DBNull or non-numeric text throw here and are passed
                ' over.
                IDItemID = Convert.ToInt32(dSetLucroBruto.Tables(0).Rows(i)(1))
                If IDItemID = IdItemX Then Return i
            Catch ex As Exception

            End Try
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Writes the changed rows of dSetLucroBruto to the table named by strLucroBrutoVersao,
    ''' rebuilding the adapter's three commands the same way as the entry and exit routines. This is
    ''' the step that stores what the profit pass computed in memory.
    ''' </summary>
    Public Function Update_LucroBruto_com_dSetLucroBruto_OLD() As Boolean

        Dim strUp As String = "UPDATE "
        strUp += strLucroBrutoVersao
        strUp += " SET " &
                            " IdItem=parIdItem, LucroBruto=parLucroBruto, DiaLucro=parDiaLucro " &
                            "WHERE IdLucro=parIdLucro"
        objAdaptadorF.UpdateCommand = New FbCommand(strUp, myConexaoF)
        Dim parIdItem As FbParameter = objAdaptadorF.UpdateCommand.Parameters.Add("parIdItem", FbDbType.Integer)
        parIdItem.SourceColumn = "IdItem"
        ' Profit travels as a Double, unlike the Integer totals of the entry and exit tables.
        Dim parLucroBruto As FbParameter = objAdaptadorF.UpdateCommand.Parameters.Add("parLucroBruto", FbDbType.Double)
        parLucroBruto.SourceColumn = "LucroBruto"
        ' The date goes to a Date-typed parameter, even though the profit pass can fill this
        ' column with Now(), which carries a time.
        Dim parDiaLucro As FbParameter = objAdaptadorF.UpdateCommand.Parameters.Add("parDiaLucro", FbDbType.Date)
        parDiaLucro.SourceColumn = "DiaLucro"
        Dim parIdLucro As FbParameter = objAdaptadorF.UpdateCommand.Parameters.Add("parIdLucro", FbDbType.Numeric)
        parIdLucro.SourceColumn = "IdLucro"

        Dim strInst As String = "INSERT INTO "
        strInst += strLucroBrutoVersao
        ' IdLucro is not in the INSERT list, so a new row's key is not sent.
        strInst += " (IdItem, LucroBruto, DiaLucro) " &
                            "VALUES (parIdItem, parLucroBruto, parDiaLucro)"
        objAdaptadorF.InsertCommand = New FbCommand(strInst, myConexaoF)

        Dim parIdItemI As FbParameter = objAdaptadorF.InsertCommand.Parameters.Add("parIdItem", FbDbType.Integer)
        parIdItemI.SourceColumn = "IdItem"
        Dim parLucroBrutoI As FbParameter = objAdaptadorF.InsertCommand.Parameters.Add("parLucroBruto", FbDbType.Double)
        parLucroBrutoI.SourceColumn = "LucroBruto"
        Dim parDiaLucroI As FbParameter = objAdaptadorF.InsertCommand.Parameters.Add("parDiaLucro", FbDbType.Date)
        parDiaLucroI.SourceColumn = "DiaLucro"

        'DELETE
        Dim strDelete As String = "DELETE  " &
                                    " FROM " & strLucroBrutoVersao & " WHERE IdLucro=parIdLucro"
        ' Deletion matches on IdLucro alone.
        objAdaptadorF.DeleteCommand = New FbCommand(strDelete, myConexaoF)
        Dim parIdLucroD As FbParameter = objAdaptadorF.DeleteCommand.Parameters.Add("parIdLucro", FbDbType.Numeric)
        parIdLucroD.SourceColumn = "IdLucro"

        Try
            objAdaptadorF.Update(dSetLucroBruto.Tables(0))
        Catch ex As Exception
            MsgBox("Erro na operação." &
                            "O sistema retornou: -UpdateLucroBruto_com_dSetLucroBruto- " & vbNewLine & ex.Message, MsgBoxStyle.Information, "ERRO...")
            Return False
        End Try
        Return True
    End Function

    Public Function Row_De_Entrada_Ou_Saida(I As Integer) As Integer
        Row_De_Entrada_Ou_Saida = 0
        Dim iQty As Integer = 0
        Integer.TryParse(dSetUpdate.Tables(0).Rows(I).Item(2).ToString(), iQty)

        If iQty = 0 Then
            'É uma Saída
            Dim iQtySai As Integer = 0
            Integer.TryParse(dSetUpdate.Tables(0).Rows(I).Item(3).ToString(), iQtySai)
            If iQtySai = 0 Then
                Return 0 'Não é nem entrada Nem saída
            Else
                Return 2
            End If
        Else
            Return 1 'É uma Entrada
        End If
    End Function

    ''' <summary>
    ''' Makes sure a "Log" folder exists under the startup path, records the log name in
    ''' nomeFileLog, and loads that file's text into strLog. A missing file is created holding one
    ''' empty line. It returns False after showing a message when the folder cannot be made or the
    ''' read or write fails.
    ''' </summary>
    Public Function LerCriarLog(ByVal nomeArquivoDeLog As String) As Boolean
        'Cria Arquivo de avisos de erros diversos como a impossibilidade de abrir base de dados.
        Dim diretorioLog As String
        Dim diretorioDeTrabalho As String = Application.StartupPath
        Try
            ' The Then branch is empty on purpose, so the folder is created only when it does not
            ' exist.
            If My.Computer.FileSystem.DirectoryExists(diretorioDeTrabalho & "\Log") Then
            Else
                Try
                    My.Computer.FileSystem.CreateDirectory(diretorioDeTrabalho & "\Log")
                Catch ex As Exception
                    MsgBox("Impossível criar diretório de LOG." & vbNewLine & "O sistema retornou: " & ex.Message, MsgBoxStyle.Information, "Criar pasta para avisos...")
                    Return False
                End Try
            End If
        Catch ex As Exception
            MsgBox("Pasta sem acesso." & "Mensagem do sistema: " & ex.Message, MsgBoxStyle.Information, "Sem acesso...")
            Return False
        End Try
        ' strLog is cleared before the read, so after a failed read it stays empty instead of
        ' keeping text from an earlier log.
        nomeFileLog = nomeArquivoDeLog
        strLog = String.Empty
        diretorioLog = Application.StartupPath & "\Log"
        Dim fullPath As String = System.IO.Path.Combine(diretorioLog, nomeFileLog & ".txt")
        Dim strConteudoTXT As String = String.Empty
        If System.IO.File.Exists(fullPath) Then 'Se Existir o Ficheiro, vai ser lido'
            'Ler'
            Dim streamexistente1 As New StreamReader(fullPath, Encoding.UTF8, False)
            Try
                strConteudoTXT = streamexistente1.ReadToEnd()
                ' A line break is added so text appended to strLog afterwards starts on a new
                ' line.
                strConteudoTXT = strConteudoTXT & vbNewLine
                strLog = strConteudoTXT
            Catch ex As Exception
                MsgBox("Erro ao gravar arquivo de LOG. O sistema retornou: " & vbNewLine &
                     ex.Message)
                Return False
            Finally
                ' The reader is closed in Finally, so the file is released whether or not
                ' ReadToEnd succeeds.
                streamexistente1.Close()
            End Try

        Else                                        'Se não existir o Ficheiro, vai ser CRIADO'
            Dim fileStream As System.IO.FileStream
            ' FileMode.Create makes a new file; this branch runs only when File.Exists reported
            ' the file missing.
            fileStream = New System.IO.FileStream(fullPath, FileMode.Create, FileAccess.Write)
            Dim sw As New System.IO.StreamWriter(fileStream)
            Dim strLO As String = String.Empty
            Try
                ' Writing an empty string with WriteLine leaves the new file holding just one line
                ' break.
                sw.WriteLine(strLO)
            Catch ex As Exception
                MsgBox("Erro ao criar arquivo de Log. O sistema retornou-LerCriarLog-: " & vbNewLine &
                      ex.Message, MsgBoxStyle.Information, "Erro...")
                Return False
            Finally
                sw.Close()
                fileStream.Close()
            End Try
        End If
        Return True
    End Function

    ''' <summary>
    ''' Overwrites the named log file with the whole of strLog; FileMode.Create truncates any
    ''' existing file. Old entries survive only because LerCriarLog loaded them into strLog first.
    ''' WriteLine adds a line break, so a load followed by a save with nothing new turns "A" +
    ''' newline into "A" and three line breaks.
    ''' </summary>
    Public Function GravarLog(ByVal nomeArquivoLog As String) As Boolean
        Dim diretorioArquivosDiversos As String
        diretorioArquivosDiversos = Application.StartupPath & "\Log"
        ' The name is taken from the argument, not from nomeFileLog, so the caller must pass the
        ' same name used when loading.
        Dim fullPath As String = System.IO.Path.Combine(diretorioArquivosDiversos, nomeArquivoLog & ".txt")

        Dim fileStream As System.IO.FileStream
        fileStream = New System.IO.FileStream(fullPath, FileMode.Create, FileAccess.Write)
        Dim sw As New System.IO.StreamWriter(fileStream)
        Try
            sw.WriteLine(strLog)
        Catch ex As Exception
            MsgBox("Erro ao gravar arquivo de LOG. O sistema retornou: " & vbNewLine &
                 ex.Message)
            Return False
        Finally
            ' The writer is closed before the stream, which flushes buffered text into the file.
            sw.Close()
            fileStream.Close()
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Loads, for each IdItem, the row with the highest IdVU from ItemValorUnitario plus
    ''' anoAnteriorX, ordered by IdItem. anoAnteriorX is concatenated into the table name. Any error
    ''' is shown, leaving the dataset empty.
    ''' </summary>
    Public Sub PreencherDsetItemValorUnitario_Last(ByVal anoAnteriorX As String)
        '----Limpando o conteudoDataSet antes de iniciar as operações de alteração no mesmo
        If dSetItemValorUnitario_Last.Tables.Count > 0 Then
            ' Removing the old tables makes Fill build a new "estoqueLast" table instead of
            ' merging rows into the previous result.
            dSetItemValorUnitario_Last.Tables.Clear()
        End If

        Dim QtyMaisOUMenos As Integer
        Dim abriuConexao As Boolean = False
        Try
            ' The method opens the connection only when it is not already open, and remembers that
            ' it did so in abriuConexao.
            If myConexaoF.State <> ConnectionState.Open Then
                myConexaoF.Open()
                abriuConexao = True
            End If
            Dim selectAll As String = String.Empty
            selectAll = "SELECT  ivu.* FROM "
            selectAll += "ItemValorUnitario" & anoAnteriorX
            ' The inner query finds the largest IdVU per IdItem, and the join keeps only the rows
            ' carrying that maximum. Example: IdItem 7 with IdVU 3 and 9 keeps only the row with
            ' 9.
            selectAll += " ivu INNER JOIN " &
                                "(SELECT IdItem, MAX(IdVU) AS MaxIdVU " &
                                " FROM "
            selectAll += "ItemValorUnitario" & anoAnteriorX
            selectAll += " GROUP BY IdItem) groupIdItem ON ivu.IdItem = groupIdItem.IdItem AND ivu.IdVU = groupIdItem.MaxIdVU ORDER BY ivu.IdItem"

            Dim cmSelect As New FbCommand(selectAll, myConexaoF)
            ' The select replaces the shared adapter's SelectCommand, so later Fill calls
            ' elsewhere must set their own.
            objAdaptadorF.SelectCommand = cmSelect
            ' Fill creates the table "estoqueLast", which becomes Tables(0) because the tables
            ' were cleared above.
            objAdaptadorF.Fill(dSetItemValorUnitario_Last, "estoqueLast")
            QtyMaisOUMenos = dSetItemValorUnitario_Last.Tables(0).Rows.Count

        Catch ex As Exception
            MsgBox("Erro na operação." &
                            "O sistema retornou: -PreencherDsetItemValorUnitario_Last- " & vbNewLine & ex.Message, MsgBoxStyle.Information, "ERRO...")
        Finally
            ' The connection is closed, even when the fill fails, only when this method opened it
            ' itself.
            If abriuConexao Then myConexaoF.Close()
        End Try
    End Sub

End Module

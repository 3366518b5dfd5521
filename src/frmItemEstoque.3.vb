' Saves the item being edited on this form to the Firebird table Item and finds that item's row
' again in the item grid. Each save method reads the form's text boxes and combo boxes and fills a
' parameterised UPDATE or INSERT on the shared connection myConexaoF. It opens that connection
' only for the one command and closes it in Finally. The result is the item id on success and -1
' on any failure. Unit and supplier ids come from dSetUnidade and dSetFornecedor, and
' SelecionarGridItem reads dSetItem, so each combo box or grid must list its rows in the same
' order as the first table of its data set.
Option Compare Text

Imports FirebirdSql.Data.FirebirdClient

Partial Public Class frmItemEstoque
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Updates the item whose IdItem is IdItemX from the edit boxes. Returns IdItemX when exactly
    ''' one row changed and -1 otherwise, which matches the id-or-minus-one result of the insert
    ''' methods.
    ''' </summary>
    Public Function SalvarItemSelecionado(ByVal IdItemX As Integer) As Integer
        ' Every @name in this statement needs a matching Parameters.Add below, and IdItem is used
        ' only in the WHERE clause, so the key itself is never changed.
        Dim sCmd As String = "UPDATE Item SET CodItem=@CodItem, NomeItem=@NomeItem, VUItem=@VUitem, IdUnidade=@IdUnidade, Armazenamento=@Armazenamento, IdFornecedor=@IdFornecedor, TempoCobertura=@TempoCobertura, EstoqueMinimo=@EstoqueMinimo, EstoqueMaximo=@EstoqueMaximo, VUentrada=@VUentrada WHERE IdItem=@IdItem"
        ' The command is bound to the shared connection, which stays closed until the Try block
        ' opens it.
        Dim myCmd As FbCommand = New FbCommand(sCmd, myConexaoF)
        Dim iRows As Integer
        'Preencher com as varíaveis...
        myCmd.Parameters.Add("@CodItem", FbDbType.VarChar, 20).Value = Trim(Me.txtCodItemEditar.Text)
        myCmd.Parameters.Add("@NomeItem", FbDbType.VarChar, 50).Value = Trim(Me.txtNomeItemEditar.Text)
        ' CDbl runs before the Try, so a sale price that isn't a number raises an exception to the
        ' caller instead of showing the message box below.
        myCmd.Parameters.Add("@VUitem", FbDbType.Decimal).Value = CDbl(Me.txtVUsaida.Text)
        Dim idUnidade As Integer = 0
        Dim idUnidadeRef As Integer = 1
        ' The combo index is used as a row index into the unit table. For example, picking the
        ' third entry (index 2) sends the integer in the first column of Rows(2). With no
        ' selection the unit id is 1.
        If Me.cmbUnidade.SelectedIndex >= 0 Then
            idUnidade = Me.cmbUnidade.SelectedIndex
            ' If that first column doesn't parse, Integer.TryParse writes 0 into idUnidadeRef, so
            ' the preset 1 applies only to the Else branch.
            Integer.TryParse(dSetUnidade.Tables(0).Rows(idUnidade).Item(0).ToString, idUnidadeRef)
            myCmd.Parameters.Add("@IdUnidade", FbDbType.Integer).Value = idUnidadeRef
        Else
            'Unidade Padrão = 1
            myCmd.Parameters.Add("@IdUnidade", FbDbType.Integer).Value = 1
        End If
        myCmd.Parameters.Add("@Armazenamento", FbDbType.VarChar, 50).Value = Trim(Me.txtArmazenamento.Text)
        Dim idFornecIndex As Integer = 0
        Dim idFornecref As Integer = -1
        'se campo estiver vazio... SelectedIndex=-1
        If Me.cmbFornecedor.Text = "" Then
            cmbFornecedor.SelectedIndex = -1
        End If
        ' The supplier id is taken the same way as the unit id: the combo index picks a row of the
        ' supplier table and its first column gives the id. With no selection the column is
        ' written as NULL.
        If Me.cmbFornecedor.SelectedIndex >= 0 Then
            idFornecIndex = Me.cmbFornecedor.SelectedIndex
            Integer.TryParse(ModuloECU.dSetFornecedor.Tables(0).Rows(idFornecIndex).Item(0).ToString, idFornecref)
            ' A first-column value of -1 is stored as NULL rather than as a supplier id.
            If idFornecref = -1 Then
                myCmd.Parameters.Add("@IdFornecedor", FbDbType.Integer).Value = DBNull.Value
            Else
                myCmd.Parameters.Add("@IdFornecedor", FbDbType.Integer).Value = idFornecref
            End If
        Else
            myCmd.Parameters.Add("@IdFornecedor", FbDbType.Integer).Value = DBNull.Value
        End If
        Dim ITCob As Integer = 30
        Integer.TryParse(CStr(Me.txtCobertura.Text), ITCob)
        myCmd.Parameters.Add("@TempoCobertura", FbDbType.Integer).Value = ITCob
        Dim IEMin As Integer = 0
        ' Integer.TryParse sets the result to 0 when the text is empty or not a whole number, so
        ' such boxes save 0 here and in the maximum below.
        Integer.TryParse(CStr(Me.txtEstoqueMinimo.Text), IEMin)
        myCmd.Parameters.Add("@EstoqueMinimo", FbDbType.Integer).Value = IEMin
        Dim IEMax As Integer
        Integer.TryParse(CStr(Me.txtEstoqueMaximo.Text), IEMax)
        myCmd.Parameters.Add("@EstoqueMaximo", FbDbType.Integer).Value = IEMax
        Dim DVUE As Double = 0.0
        ' Double.TryParse uses the current culture, so the decimal separator typed must match the
        ' machine's settings, otherwise the value saved is 0.
        Double.TryParse(Me.txtVUentrada.Text, DVUE)
        myCmd.Parameters.Add("@VUentrada", FbDbType.Decimal).Value = DVUE
        myCmd.Parameters.Add("@IdItem", FbDbType.Integer).Value = IdItemX
        Try
            myConexaoF.Open()
            iRows = myCmd.ExecuteNonQuery()
            ' Any count other than one, for example 0 when no row has this IdItem, is reported as
            ' -1 without a message.
            If iRows <> 1 Then
                Return -1
            Else
                Return IdItemX
            End If
        Catch ex As Exception
            ' Database errors are shown to the user here, so callers only need to test for -1.
            MsgBox("ERRO no banco de dados. O sistema retornou: -SalvarItemSelecionado- " + vbCrLf + ex.Message, MsgBoxStyle.Critical, "ERRO...")
            Return -1
        Finally
            ' Finally runs after each Return in the Try and Catch, so the shared connection is
            ' closed on every path and the next save can open it again.
            myConexaoF.Close()
            Cursor.Current = Cursors.Default
        End Try
    End Function
    ''' <summary>
    ''' Updates the same item through eight columns with parameters named without the @ sign. The
    ''' name comes from cmbNomeItemLocal, and CodItem and VUentrada are left untouched. Returns
    ''' IdItemX when exactly one row changed, else -1.
    ''' </summary>
    Public Function SalvarItemSelecionado_OKmar2018(ByVal IdItemX As Integer) As Integer
        Dim sCmd As String = "UPDATE Item SET   NomeItem=parNomeItem, " _
                             + "VUItem=parVUitem, " _
                             + "IdUnidade=parIdUnidade, " _
                             + "Armazenamento=parArmazenamento, " _
                             + "IdFornecedor=parIdFornecedor, " _
                             + "TempoCobertura=parTempoCobertura, " _
                             + "EstoqueMinimo=parEstoqueMinimo, " _
                             + "EstoqueMaximo=parEstoqueMaximo " _
                             + "WHERE IdItem=parIdItem"
        Dim myCmd As FbCommand = New FbCommand(sCmd, myConexaoF)
        Dim iRows As Integer
        'Preencher com as varíaveis...
        myCmd.Parameters.Add("parNomeItem", FbDbType.VarChar, 50).Value = Trim(Me.cmbNomeItemLocal.Text)
        myCmd.Parameters.Add("parVUitem", FbDbType.Decimal).Value = CDbl(Me.txtVUsaida.Text)
        Dim idUnidade As Integer = 0
        Dim idUnidadeRef As Integer = 1
        If Me.cmbUnidade.SelectedIndex >= 0 Then
            idUnidade = Me.cmbUnidade.SelectedIndex
            Integer.TryParse(dSetUnidade.Tables(0).Rows(idUnidade).Item(0).ToString, idUnidadeRef)
            myCmd.Parameters.Add("parIdUnidade", FbDbType.Integer).Value = idUnidadeRef
        Else
            'Unidade Padrão = 1
            myCmd.Parameters.Add("parIdUnidade", FbDbType.Integer).Value = 1
        End If
        myCmd.Parameters.Add("parArmazenamento", FbDbType.VarChar, 50).Value = Trim(Me.txtArmazenamento.Text)
        Dim idFornecIndex As Integer = 0
        Dim idFornecref As Integer = -1
        'se campo estiver vazio... SelectedIndex=-1
        If Me.cmbFornecedor.Text = "" Then
            cmbFornecedor.SelectedIndex = -1
        End If
        If Me.cmbFornecedor.SelectedIndex >= 0 Then
            idFornecIndex = Me.cmbFornecedor.SelectedIndex
            Integer.TryParse(ModuloECU.dSetFornecedor.Tables(0).Rows(idFornecIndex).Item(0).ToString, idFornecref)
            If idFornecref = -1 Then
                myCmd.Parameters.Add("parIdFornecedor", FbDbType.Integer).Value = DBNull.Value
            Else
                myCmd.Parameters.Add("parIdFornecedor", FbDbType.Integer).Value = idFornecref
            End If
        Else
            myCmd.Parameters.Add("parIdFornecedor", FbDbType.Integer).Value = DBNull.Value
        End If
        ' These conversions run before the Try, so an empty or non-numeric coverage, minimum or
        ' maximum box raises an exception to the caller, not the message box.
        myCmd.Parameters.Add("parTempoCobertura", FbDbType.Integer).Value = CInt(Me.txtCobertura.Text)
        myCmd.Parameters.Add("parEstoqueMinimo", FbDbType.Integer).Value = CInt(Me.txtEstoqueMinimo.Text)
        myCmd.Parameters.Add("parEstoqueMaximo", FbDbType.Integer).Value = Trim(Me.txtEstoqueMaximo.Text)
        myCmd.Parameters.Add("parIdItem", FbDbType.Integer).Value = IdItemX
        Try
            myConexaoF.Open()
            iRows = myCmd.ExecuteNonQuery()
            If iRows <> 1 Then
                Return -1
            Else
                Return IdItemX
            End If
        Catch ex As Exception
            MsgBox("ERRO no banco de dados. O sistema retornou: -SalvarItemSelecionado- " + vbCrLf + ex.Message, MsgBoxStyle.Critical, "ERRO...")
            Return -1
        Finally
            myConexaoF.Close()
            Cursor.Current = Cursors.Default
        End Try
    End Function
    ''' <summary>
    ''' Inserts a new item from the edit boxes and returns its IdItem, or -1 if the insert fails.
    ''' </summary>
    Public Function SalvarNovoItem() As Integer
        ' RETURNING IdItem makes ExecuteScalar yield the key the database assigned to the new row,
        ' so no second query is needed to learn it.
        Dim sCmd As String = "INSERT INTO Item( CodItem, NomeItem, VUItem, DiaItem, IdUnidade, Armazenamento, IdFornecedor, TempoCobertura, EstoqueMinimo, EstoqueMaximo, LucroBruto, VUentrada, EstoqueAtual ) " _
                             + "VALUES (@CodItem, @NomeItem, @VUItem, @DiaItem, @IdUnidade, @Armazenamento, @IdFornecedor, " _
                             + "@TempoCobertura, @EstoqueMinimo, @EstoqueMaximo, @LucroBruto, @VUentrada, @EstoqueAtual) returning IdItem"
        Dim myCmd As FbCommand = New FbCommand(sCmd, myConexaoF)
        myCmd.Parameters.Add("@CodItem", FbDbType.VarChar, 20).Value = Trim(Me.txtCodItemEditar.Text)
        myCmd.Parameters.Add("@NomeItem", FbDbType.VarChar, 50).Value = Trim(Me.txtNomeItemEditar.Text)
        myCmd.Parameters.Add("@VUitem", FbDbType.Decimal).Value = CDbl(Me.txtVUsaida.Text)
        ' DiaItem records the local date and time at the moment the command is built.
        myCmd.Parameters.Add("@DiaItem", FbDbType.TimeStamp).Value = Now
        Dim idUnidade As Integer = 0
        Dim idUnidadeRef As Integer = 1
        If Me.cmbUnidade.SelectedIndex >= 0 Then
            idUnidade = Me.cmbUnidade.SelectedIndex
            Integer.TryParse(dSetUnidade.Tables(0).Rows(idUnidade).Item(0).ToString, idUnidadeRef)
            myCmd.Parameters.Add("@IdUnidade", FbDbType.Integer).Value = idUnidadeRef
        Else
            'Unidade Padrão = 1
            myCmd.Parameters.Add("@IdUnidade", FbDbType.Integer).Value = 1
        End If
        myCmd.Parameters.Add("@Armazenamento", FbDbType.VarChar, 50).Value = Trim(Me.txtArmazenamento.Text)
        Dim idFornecIndex As Integer = 0
        Dim idFornecref As Integer = -1
        ' The supplier box text is not checked here, so only SelectedIndex decides between a
        ' supplier id and NULL.
        If Me.cmbFornecedor.SelectedIndex >= 0 Then
            idFornecIndex = Me.cmbFornecedor.SelectedIndex
            Integer.TryParse(dSetFornecedor.Tables(0).Rows(idFornecIndex).Item(0).ToString, idFornecref)
            If idFornecref = -1 Then
                myCmd.Parameters.Add("@IdFornecedor", FbDbType.Integer).Value = DBNull.Value
            Else
                myCmd.Parameters.Add("@IdFornecedor", FbDbType.Integer).Value = idFornecref
            End If
        Else
            myCmd.Parameters.Add("@IdFornecedor", FbDbType.Integer).Value = DBNull.Value
        End If
        Dim ITCob As Integer = 30
        Integer.TryParse(CStr(Me.txtCobertura.Text), ITCob)
        myCmd.Parameters.Add("@TempoCobertura", FbDbType.Integer).Value = ITCob
        Dim IEMin As Integer = 0
        Integer.TryParse(CStr(Me.txtEstoqueMinimo.Text), IEMin)
        myCmd.Parameters.Add("@EstoqueMinimo", FbDbType.Integer).Value = IEMin
        Dim IEMax As Integer = 0
        Integer.TryParse(CStr(Me.txtEstoqueMaximo.Text), IEMax)
        myCmd.Parameters.Add("@EstoqueMaximo", FbDbType.Integer).Value = IEMax
        ' A new item starts with zero gross profit and, below, zero current stock, whatever the
        ' form shows.
        myCmd.Parameters.Add("@LucroBruto", FbDbType.Decimal).Value = 0
        Dim DVUE As Double = 0.0
        Double.TryParse(Me.txtVUentrada.Text, DVUE)
        myCmd.Parameters.Add("@VUentrada", FbDbType.Decimal).Value = DVUE
        myCmd.Parameters.Add("@EstoqueAtual", FbDbType.Integer).Value = 0
        ' Declared outside the Try so the id can still be read after Finally has closed the
        ' connection.
        Dim oNovoId As Object = Nothing
        Try
            myConexaoF.Open()
            ' Finally still runs after this Return -1, so the connection is closed on this path too.
            oNovoId = myCmd.ExecuteScalar
            ' Nothing from ExecuteScalar means no value came back, which is treated as a failed
            ' insert.
            If oNovoId Is Nothing Then
                MsgBox("O Item  NÃO foi incluído.", MsgBoxStyle.Information, "ERRO no banco de dados...")
                Return -1
            End If
        Catch ex As Exception
            MsgBox("O Item  NÃO foi incluído. O sistema retornou: -SalvarNovoItem- " + ex.Message, MsgBoxStyle.Information, "ERRO...")
            Return -1
        Finally
            myConexaoF.Close()
            Cursor.Current = Cursors.Default
        End Try
        ' RETURNING IdItem gives the new id from the insert itself.
        Return CInt(oNovoId)
    End Function
    ''' <summary>
    ''' Inserts the same thirteen columns as SalvarNovoItem, but takes the code from txtCodItem and
    ''' the name from cmbNomeItemLocal. It returns the new IdItem from inside the Try, or -1.
    ''' </summary>
    Public Function SalvarNovoItem_firebird() As Integer
        Dim sCmd As String = "INSERT INTO Item( CodItem, NomeItem, VUItem, DiaItem, IdUnidade, Armazenamento, IdFornecedor, TempoCobertura, EstoqueMinimo, EstoqueMaximo, LucroBruto, VUentrada, EstoqueAtual ) " _
                             + "VALUES (@CodItem, @NomeItem, @VUItem, @DiaItem, @IdUnidade, @Armazenamento, @IdFornecedor, " _
                             + "@TempoCobertura, @EstoqueMinimo, @EstoqueMaximo, @LucroBruto, @VUentrada, @EstoqueAtual) returning IdItem"
        Dim myCmd As FbCommand = New FbCommand(sCmd, myConexaoF)
        myCmd.Parameters.Add("@CodItem", FbDbType.VarChar, 20).Value = Trim(Me.txtCodItem.Text)
        myCmd.Parameters.Add("@NomeItem", FbDbType.VarChar, 50).Value = Trim(Me.cmbNomeItemLocal.Text)
        myCmd.Parameters.Add("@VUitem", FbDbType.Decimal).Value = CDbl(Me.txtVUsaida.Text)
        myCmd.Parameters.Add("@DiaItem", FbDbType.TimeStamp).Value = Now
        Dim idUnidade As Integer = 0
        Dim idUnidadeRef As Integer = 1
        If Me.cmbUnidade.SelectedIndex >= 0 Then
            idUnidade = Me.cmbUnidade.SelectedIndex
            Integer.TryParse(dSetUnidade.Tables(0).Rows(idUnidade).Item(0).ToString, idUnidadeRef)
            myCmd.Parameters.Add("@IdUnidade", FbDbType.Integer).Value = idUnidadeRef
        Else
            'Unidade Padrão = 1
            myCmd.Parameters.Add("@IdUnidade", FbDbType.Integer).Value = 1
        End If
        myCmd.Parameters.Add("@Armazenamento", FbDbType.VarChar, 50).Value = Trim(Me.txtArmazenamento.Text)
        Dim idFornecIndex As Integer = 0
        Dim idFornecref As Integer = -1
        If Me.cmbFornecedor.SelectedIndex >= 0 Then
            idFornecIndex = Me.cmbFornecedor.SelectedIndex
            Integer.TryParse(dSetFornecedor.Tables(0).Rows(idFornecIndex).Item(0).ToString, idFornecref)
            If idFornecref = -1 Then
                myCmd.Parameters.Add("@IdFornecedor", FbDbType.Integer).Value = DBNull.Value
            Else
                myCmd.Parameters.Add("@IdFornecedor", FbDbType.Integer).Value = idFornecref
            End If
        Else
            myCmd.Parameters.Add("@IdFornecedor", FbDbType.Integer).Value = DBNull.Value
        End If
        Dim ITCob As Integer = 30
        Integer.TryParse(CStr(Me.txtCobertura.Text), ITCob)
        myCmd.Parameters.Add("@TempoCobertura", FbDbType.Integer).Value = ITCob
        Dim IEMin As Integer = 0
        Integer.TryParse(CStr(Me.txtEstoqueMinimo.Text), IEMin)
        myCmd.Parameters.Add("@EstoqueMinimo", FbDbType.Integer).Value = IEMin
        Dim IEMax As Integer = 0
        Integer.TryParse(CStr(Me.txtEstoqueMaximo.Text), IEMax)
        myCmd.Parameters.Add("@EstoqueMaximo", FbDbType.Integer).Value = IEMax
        myCmd.Parameters.Add("@LucroBruto", FbDbType.Decimal).Value = 0
        Dim DVUE As Double = 0.0
        Double.TryParse(Me.txtVUentrada.Text, DVUE)
        myCmd.Parameters.Add("@VUentrada", FbDbType.Decimal).Value = DVUE
        myCmd.Parameters.Add("@EstoqueAtual", FbDbType.Integer).Value = 0
        Try
            myConexaoF.Open()
            Dim ReturnValue As Object
            ReturnValue = myCmd.ExecuteScalar()
            ' A missing scalar is reported to the user as a database access problem and returns
            ' -1.
            If ReturnValue Is Nothing Then
                MsgBox("Sem acesso ao banco de dados: -SalvarNovoItem-.", MsgBoxStyle.Information, "ERRO ao incluir novo item...")
                Return -1
            Else
                Return CInt(ReturnValue)
            End If
        Catch ex As Exception
            MsgBox("ERRO ao acessar o banco de dados. Item NÃO foi incluido." + vbCrLf + "O sistema retornou: -SalvarNovoItem- " + vbCrLf + ex.Message, MsgBoxStyle.Critical, "ERRO...")
            Return -1
        Finally
            myConexaoF.Close()
            Cursor.Current = Cursors.Default
        End Try
    End Function
    ''' <summary>
    ''' Inserts ten columns with parameters named without the @ sign and returns the new IdItem or
    ''' -1. LucroBruto, VUentrada and EstoqueAtual are not set by this statement.
    ''' </summary>
    Public Function SalvarNovoItem_OKmar2018() As Integer
        Dim sCmd As String = "INSERT INTO Item( CodItem, NomeItem, VUItem, DiaItem, IdUnidade, Armazenamento, IdFornecedor, TempoCobertura, EstoqueMinimo, EstoqueMaximo ) " _
                             + "VALUES (parCodItem, parNomeItem, parVUItem, parDiaItem, parIdUnidade, parArmazenamento, parIdFornecedor, " _
                             + "parTempoCobertura, parEstoqueMinimo, parEstoqueMaximo) returning IdItem"
        Dim myCmd As FbCommand = New FbCommand(sCmd, myConexaoF)
        myCmd.Parameters.Add("parCodItem", FbDbType.VarChar, 20).Value = Trim(Me.txtCodItem.Text)
        myCmd.Parameters.Add("parNomeItem", FbDbType.VarChar, 50).Value = Trim(Me.cmbNomeItemLocal.Text)
        myCmd.Parameters.Add("parVUitem", FbDbType.Decimal).Value = CDbl(Me.txtVUsaida.Text)
        myCmd.Parameters.Add("parDiaItem", FbDbType.TimeStamp).Value = Now
        Dim idUnidade As Integer = 0
        Dim idUnidadeRef As Integer = 1
        If Me.cmbUnidade.SelectedIndex >= 0 Then
            idUnidade = Me.cmbUnidade.SelectedIndex
            Integer.TryParse(dSetUnidade.Tables(0).Rows(idUnidade).Item(0).ToString, idUnidadeRef)
            myCmd.Parameters.Add("parIdUnidade", FbDbType.Integer).Value = idUnidadeRef
        Else
            'Unidade Padrão = 1
            myCmd.Parameters.Add("parIdUnidade", FbDbType.Integer).Value = 1
        End If
        myCmd.Parameters.Add("parArmazenamento", FbDbType.VarChar, 50).Value = Trim(Me.txtArmazenamento.Text)
        Dim idFornecIndex As Integer = 0
        Dim idFornecref As Integer = -1
        If Me.cmbFornecedor.SelectedIndex >= 0 Then
            idFornecIndex = Me.cmbFornecedor.SelectedIndex
            Integer.TryParse(dSetFornecedor.Tables(0).Rows(idFornecIndex).Item(0).ToString, idFornecref)
            If idFornecref = -1 Then
                myCmd.Parameters.Add("parIdFornecedor", FbDbType.Integer).Value = DBNull.Value
            Else
                myCmd.Parameters.Add("parIdFornecedor", FbDbType.Integer).Value = idFornecref
            End If
        Else
            myCmd.Parameters.Add("parIdFornecedor", FbDbType.Integer).Value = DBNull.Value
        End If
        ' CInt runs before the Try, so an empty or non-numeric box raises an exception out of this
        ' method instead of returning -1.
        myCmd.Parameters.Add("parTempoCobertura", FbDbType.Integer).Value = CInt(Me.txtCobertura.Text)
        myCmd.Parameters.Add("parEstoqueMinimo", FbDbType.Integer).Value = CInt(Me.txtEstoqueMinimo.Text)
        myCmd.Parameters.Add("parEstoqueMaximo", FbDbType.Integer).Value = CInt(Me.txtEstoqueMaximo.Text)
        'no Firebird o Valor das SEQUENCE é atribuido durante o execute, então devo pedir ele para pegar o último ID registrado
        Try
            myConexaoF.Open()
            Dim oNovoId As Object = myCmd.ExecuteScalar
            If oNovoId Is Nothing Then
                MsgBox("O Item  NÃO foi incluído.", MsgBoxStyle.Information, "ERRO no banco de dados...")
                Return -1
            End If
            ' RETURNING IdItem gives the new id from the insert itself.
            Dim iIDItem As Integer = CInt(oNovoId)
            Return iIDItem
        Catch ex As Exception
            MsgBox("ERRO ao acessar o banco de dados. Item NÃO foi incluido." + vbCrLf + "O sistema retornou: -SalvarNovoItem- " + vbCrLf + ex.Message, MsgBoxStyle.Critical, "ERRO...")
            Return -1
        Finally
            myConexaoF.Close()
            Cursor.Current = Cursors.Default
        End Try
    End Function
    ''' <summary>
    ''' Returns the grid row index that holds item IdItemSel, selecting its second cell, or -1 when
    ''' the data set is empty or the id isn't found.
    ''' </summary>
    Public Function SelecionarGridItem(ByVal IdItemSel As Integer) As Integer
        'Aqui faço a correspondência do ID do item selecionado com o número da linha da Grade de itens
        'é preciso, sempre que popular a grid com dSetItem, programar a seleção da grid para a linha correspondente ao novo item incluído
        If ModuloECU.dSetItem.Tables.Count <= 0 Then
            'não há tabelas neste dSet...
            Return -1
        End If
        ' An existing table with no rows also returns -1 before the loop.
        If ModuloECU.dSetItem.Tables(0).Rows.Count <= 0 Then
            Return -1
        End If
        Dim contMax As Integer = ModuloECU.dSetItem.Tables(0).Rows.Count
        Dim IdRow As Integer
        For cont As Integer = 0 To contMax - 1
            ' Column 0 of each row is read as the item id. A DBNull there makes CInt throw,
            ' because this method has no Try.
            IdRow = CInt(ModuloECU.dSetItem.Tables(0).Rows(cont).Item(0))
            If IdRow = IdItemSel Then
                'achei a linha e selecionei
                dGridItem.Rows(cont).Cells(1).Selected = True
                Return cont
            End If
        Next
        ' Reached when no row matches. The grid selection is left as it was.
        Return -1
    End Function

End Class

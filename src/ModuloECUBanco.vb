Option Compare Text

Imports System.IO
Imports System.Security.Cryptography
Imports FirebirdSql.Data.FirebirdClient
Partial Module ModuloECU


    '----------------------------




    Public Function Update_tableMovimento_com_dSetUpdate() As Boolean
        ''atualizar
        '--atualizar a database a partir do dSet

        'INSERT----------------------------------
        Dim sqlINSERT As String = "INSERT INTO "
        ' The table name in this INSERT is fixed text, while the DELETE below takes its table name
        ' from strMovimentoVersao. Both commands are attached to the shared objAdaptadorF, so one
        ' Update call applies both.
        sqlINSERT = sqlINSERT & " Movimento "

        ' Each @name placeholder is bound below to a parameter whose SourceColumn names the
        ' DataTable column of the same name. For every row in the Added state, the adapter copies
        ' those column values into the parameters and runs this INSERT.
        sqlINSERT = sqlINSERT & _
        " ( IdItem, QuantE, QuantS, DiaMov, ValorMov, IdOrigem, OrigemNum, LucroBruto, EstoqueA) VALUES (@IdItem, @QuantE, @QuantS, @DiaMov, @ValorMov, @IdOrigem, @OrigemNum, @LucroBruto, @EstoqueA)"

        ' Assigning InsertCommand and DeleteCommand replaces whatever commands the shared adapter
        ' held before. Both commands run on the shared myConexaoF connection.
        objAdaptadorF.InsertCommand = New FbCommand(sqlINSERT, myConexaoF)

        ' Parameter types follow the Movimento columns: DiaMov is sent as TimeStamp, ValorMov and
        ' LucroBruto as Double, and the other values as Integer.
        Dim ParamIdItemI As FbParameter = objAdaptadorF.InsertCommand.Parameters.Add("@IdItem", FbDbType.Integer)
        ParamIdItemI.SourceColumn = "IdItem"

        Dim ParamQuantEI As FbParameter = objAdaptadorF.InsertCommand.Parameters.Add("@QuantE", FbDbType.Integer)
        ParamQuantEI.SourceColumn = "QuantE"
        Dim ParamQuantSI As FbParameter = objAdaptadorF.InsertCommand.Parameters.Add("@QuantS", FbDbType.Integer)
        ParamQuantSI.SourceColumn = "QuantS"
        Dim ParamdiaMovI As FbParameter = objAdaptadorF.InsertCommand.Parameters.Add("@DiaMov", FbDbType.TimeStamp)
        ParamdiaMovI.SourceColumn = "DiaMov"
        Dim ParamvalorMovI As FbParameter = objAdaptadorF.InsertCommand.Parameters.Add("@ValorMov", FbDbType.Double)
        ParamvalorMovI.SourceColumn = "ValorMov"
        Dim ParamIdOrigemI As FbParameter = objAdaptadorF.InsertCommand.Parameters.Add("@IdOrigem", FbDbType.Integer)
        ParamIdOrigemI.SourceColumn = "IdOrigem"
        Dim ParamOrigemNumI As FbParameter = objAdaptadorF.InsertCommand.Parameters.Add("@OrigemNum", FbDbType.Integer)
        ParamOrigemNumI.SourceColumn = "OrigemNum"
        Dim ParamLucroBrutoI As FbParameter = objAdaptadorF.InsertCommand.Parameters.Add("@LucroBruto", FbDbType.Double)
        ParamLucroBrutoI.SourceColumn = "LucroBruto"
        Dim ParamEstoqueAI As FbParameter = objAdaptadorF.InsertCommand.Parameters.Add("@EstoqueA", FbDbType.Integer)
        ParamEstoqueAI.SourceColumn = "EstoqueA"


        ''DELETE--------------------------------------------------------
        Dim Sqldelete As String = "DELETE   FROM "
        Sqldelete = Sqldelete & strMovimentoVersao
        Sqldelete = Sqldelete & " WHERE IdMov=@IdMov"
        objAdaptadorF.DeleteCommand = New FbCommand(Sqldelete, myConexaoF)

        ' IdMov is the only key used to delete. Each row marked Deleted in the DataTable removes
        ' the Movimento record with that IdMov.
        Dim ParamIdMovD As FbParameter = objAdaptadorF.DeleteCommand.Parameters.Add("@IdMov", FbDbType.Numeric)
        ParamIdMovD.SourceColumn = "IdMov"


        Try
            ' The connection is opened here, outside Update, and the Finally block closes it on
            ' both success and failure.
            myConexaoF.Open()
            ' Only Tables(0) of dSetUpdate is sent. Rows that are Added run the INSERT, and rows
            ' that are Deleted run the DELETE. Rows that are Unchanged send nothing.
            objAdaptadorF.Update(dSetUpdate.Tables(0))

        Catch ex As Exception
            ' Any exception shows the message and returns False. No transaction is begun here, so
            ' rows sent before the failing row are not rolled back by this code.
            MsgBox("Erro na operação.O sistema retornou: -UpdateEstoque_com_dSetUpdate- " & vbCrLf & ex.Message, MsgBoxStyle.Information, "ERRO...")
            Return False
        Finally
            myConexaoF.Close()
        End Try

        Return True
    End Function


    ''' <summary>
    ''' Rebuilds dSetTotais from scratch as one table with two string columns, Nome and Valor. Each
    ''' row is a label and an already formatted amount, ready to show.
    ''' </summary>
    Public Sub Preencher_dSetTotais(ByVal decTotal As Decimal, ByVal decDesconto As Decimal)

        ' Clearing all tables first makes sure that Tables(0) below is the newly added dtTotais.
        If dSetTotais.Tables.Count > 0 Then dSetTotais.Tables.Clear()
        dSetTotais.Tables.Add("dtTotais")
        Dim colNomeTotal As DataColumn = dSetTotais.Tables(0).Columns.Add("Nome", _
                         Type.GetType("System.String"))
        Dim colValorTotal As DataColumn = dSetTotais.Tables(0).Columns.Add("Valor", _
                        Type.GetType("System.String"))

        ' decTotal is taken as the amount after the discount. With a discount of zero, only the
        ' single "Total..." row is written.
        If decDesconto = 0 Then
            Dim strTotal As String = Format(decTotal, "###,###,##0.00")
            dSetTotais.Tables(0).Rows.Add("Total...", strTotal)
        Else
            'mostar SubTotal; Desconto; e Total
            Dim decSubTotal = decTotal + decDesconto
            ' The subtotal is rebuilt by adding the discount back. For example, decTotal 1234.5
            ' with decDesconto 100 gives 1334.5, shown as "1,334.50" under a culture with comma
            ' grouping. The format keeps at least one integer digit and always two decimals.
            Dim strSubTotal As String = Format(decSubTotal, "###,###,##0.00")
            dSetTotais.Tables(0).Rows.Add("SubTotal..", strSubTotal)

            Dim strDesconto As String = Format(decDesconto, "###,###,##0.00")
            dSetTotais.Tables(0).Rows.Add("Desconto..", strDesconto)

            Dim strTotal As String = Format(decTotal, "###,###,##0.00")
            dSetTotais.Tables(0).Rows.Add("  Total...", strTotal)

        End If

    End Sub
    ''' <summary>
    ''' Encrypts the text with TripleDES. The key is the MD5 digest of the module variable
    ''' passPhrase, and the result comes back as Base64. The mode is ECB with no IV, so the same
    ''' text and passPhrase always give the same output. DescriptografarString reverses this only
    ''' while both keep the same key derivation, mode and padding.
    ''' </summary>
    Public Function CriptografarString(ByVal Message As String) As String

        Dim Results() As Byte
        Dim UTF8 As System.Text.UTF8Encoding = New System.Text.UTF8Encoding()

        ' Step 1. We hash the passphrase using MD5
        ' We use the MD5 hash generator as the result is a 128 bit byte array
        ' which is a valid length for the TripleDES encoder we use below
        Dim HashProvider As MD5CryptoServiceProvider = New MD5CryptoServiceProvider()
        ' MD5 returns 16 bytes, which TripleDES accepts as a two-part key. Changing this
        ' derivation in either method makes every stored string unreadable by the other method.
        Dim TDESKey As Byte() = HashProvider.ComputeHash(UTF8.GetBytes(passPhrase))

        ' Step 2. Create a new TripleDESCryptoServiceProvider object
        Dim TDESAlgorithm As TripleDESCryptoServiceProvider = New TripleDESCryptoServiceProvider()

        ' Step 3. Setup the encoder
        TDESAlgorithm.Key = TDESKey
        ' ECB mode does not use an IV, so nothing besides the key has to be stored with the
        ' ciphertext.
        TDESAlgorithm.Mode = CipherMode.ECB
        ' PKCS7 pads the data up to the next multiple of 8 bytes. A 5-byte UTF-8 input becomes 8
        ' bytes, and an 8-byte input becomes 16 bytes because a full block of padding is added. An
        ' empty message still produces one 8-byte block, which is 12 Base64 characters.
        TDESAlgorithm.Padding = PaddingMode.PKCS7

        ' Step 4. Convert the input string to a byte[]
        Dim DataToEncrypt As Byte() = UTF8.GetBytes(Message)

        ' Step 5. Attempt to encrypt the string
        Try
            Dim Encryptor As ICryptoTransform = TDESAlgorithm.CreateEncryptor
            Results = Encryptor.TransformFinalBlock(DataToEncrypt, 0, DataToEncrypt.Length)
        Catch
            ' On failure the method returns an empty string, and callers treat that the same as
            ' having no value.
            Return String.Empty
        Finally
            ' Clear the TripleDes and Hashprovider services of any sensitive information
            TDESAlgorithm.Clear()
            ' The Finally block also runs before the Return in Catch, so the providers are cleared
            ' on every path.
            HashProvider.Clear()
        End Try

        ' Step 6. Return the encrypted string as a base64 encoded string
        Return Convert.ToBase64String(Results)

    End Function

    ''' <summary>
    ''' Reverses CriptografarString. It decodes the Base64, decrypts with the same derived key, mode
    ''' and padding, and returns the UTF-8 text. Input that is not valid Base64, or any failure
    ''' while decrypting, returns an empty string.
    ''' </summary>
    Public Function DescriptografarString(ByVal Message As String) As String
        Dim Results() As Byte

        Try
            ' This first decode only checks that Message is valid Base64, and its result is thrown
            ' away. The second decode at Step 4 therefore cannot throw for a format reason.
            Dim base64 As Byte() = Convert.FromBase64String(Message)
        Catch
            Return String.Empty
        End Try
        Dim UTF8 As System.Text.UTF8Encoding = New System.Text.UTF8Encoding()

        ' Step 1. We hash the passphrase using MD5
        ' We use the MD5 hash generator as the result is a 128 bit byte array
        ' which is a valid length for the TripleDES encoder we use below
        Dim HashProvider As MD5CryptoServiceProvider = New MD5CryptoServiceProvider()
        Dim TDESKey As Byte() = HashProvider.ComputeHash(UTF8.GetBytes(passPhrase))

        ' Step 2. Create a new TripleDESCryptoServiceProvider object
        Dim TDESAlgorithm As TripleDESCryptoServiceProvider = New TripleDESCryptoServiceProvider()

        ' Step 3. Setup the decoder
        TDESAlgorithm.Key = TDESKey
        TDESAlgorithm.Mode = CipherMode.ECB
        TDESAlgorithm.Padding = PaddingMode.PKCS7

        ' Step 4. Convert the input string to a byte[]
        Dim DataToDecrypt As Byte() = Convert.FromBase64String(Message)

        ' Step 5. Attempt to decrypt the string
        Try
            Dim Decryptor As ICryptoTransform = TDESAlgorithm.CreateDecryptor
            ' A wrong key or damaged data usually fails the PKCS7 padding check and throws here,
            ' which leads to the empty-string return.
            Results = Decryptor.TransformFinalBlock(DataToDecrypt, 0, DataToDecrypt.Length)
        Catch
            Return String.Empty
        Finally
            ' Clear the TripleDes and Hashprovider services of any sensitive information
            TDESAlgorithm.Clear()
            HashProvider.Clear()
        End Try

        ' Step 6. Return the decrypted string in UTF8 format
        Return UTF8.GetString(Results)

    End Function

    ''' <summary>
    ''' Checks the serial in the older layout "company*product*date" and accepts only the products
    ''' TESTE or ESTOQUE. Its result goes into the shared flags strNomeEmpresa, strNumeroSerial,
    ''' strPrograma, diaExpira and serialValido, and it switches the restore menu of frm_Main2.
    ''' </summary>
    Public Function ValidarSerialECU_OLD() As Boolean
        ' Resetting the company name first means that every early failure leaves the default name
        ' in place.
        strNomeEmpresa = strNomeEmpresaStandard

        ' When serialKey.txt does not exist, LerCriarSerialKey creates it empty and returns an
        ' empty string. So a first run ends here as invalid.
        Dim lSerialKey As String = LerCriarSerialKey()
        If lSerialKey = String.Empty Then
            strNumeroSerial = strNomeEmpresaStandard
            frm_Main2.mnuRestaurarDados.Enabled = False
            serialValido = False
            Return False
        End If
        ' strNumeroSerial keeps the encrypted text as it was read, not the decrypted one.
        strNumeroSerial = lSerialKey
        lSerialKey = DescriptografarString(lSerialKey)
        If lSerialKey = String.Empty Then
            strNumeroSerial = strNomeEmpresaStandard
            frm_Main2.mnuRestaurarDados.Enabled = False
            serialValido = False
            Return False
        End If

        Dim strProg As String = lSerialKey
        Dim chrProg() As Char
        chrProg = strProg.ToCharArray
        Dim strNomeEmpr As String = String.Empty
        Dim strProdNom As String = String.Empty
        Dim strData As String = String.Empty
        Dim cont As Integer = 0
        Dim Temp As Char
        ' Splits the text on '*': each asterisk moves cont to the next field. For example, "A*B*C"
        ' gives company "A", product "B" and date text "C". Characters after a third asterisk
        ' match no Case and are dropped.
        For Each Temp In chrProg
            If Temp = "*" Then
                cont = cont + 1
                Continue For
            End If
            Select Case cont
                Case 0
                    strNomeEmpr = strNomeEmpr & Temp
                Case 1
                    strProdNom = strProdNom & Temp
                Case 2
                    strData = strData & Temp
            End Select
        Next

        strNomeEmpresa = strNomeEmpr

        ' TryParse uses the current culture. If parsing fails, diaExpira is set to
        ' DateTime.MinValue. The expiry date is not compared with today anywhere in this method.
        DateTime.TryParse(strData, diaExpira)

        strPrograma = strProdNom

        'controle de programa
        If strPrograma = "TESTE" Then
            serialValido = True
            Return True
        End If

        If strPrograma = "ESTOQUE" Then
            serialValido = True
            Return True
        End If

        frm_Main2.mnuRestaurarDados.Enabled = False
        serialValido = False
        Return False

    End Function

    ''' <summary>
    ''' Returns the first line of serialKey.txt in the application folder, with spaces trimmed. An
    ''' empty file gives an empty string, because Trim of Nothing returns an empty string. A missing
    ''' file is created empty and the method returns an empty string.
    ''' </summary>
    Public Function LerCriarSerialKey() As String

        Dim varSerial As String = String.Empty
        Dim NomeSrvBackup As String = (Application.StartupPath & "\serialKey.txt")
        Dim oFileInfo As FileInfo = New FileInfo(NomeSrvBackup)
        'se o arquivo existir, ler conteudo do arquivo
        If oFileInfo.Exists Then
            Dim oStreamReader As System.IO.StreamReader
            ' Encoding.Default is the system ANSI code page, and byte-order-mark detection is off.
            ' Any BOM at the start of the file therefore stays in the text and is not removed by
            ' Trim.
            oStreamReader = New System.IO.StreamReader(NomeSrvBackup, System.Text.Encoding.Default, False)

            Try
                varSerial = oStreamReader.ReadLine
                varSerial = Trim(varSerial)
                Return varSerial
            Catch ex As Exception
                Return String.Empty
            Finally
                ' The reader is closed in Finally, including after the Return inside Try.
                oStreamReader.Close()
            End Try
        End If

        'Criar arquivo serialKey vazio
        CriarSobreescrever_serialKeyTXT(String.Empty)
        Return String.Empty

    End Function

    ''' <summary>
    ''' FileMode.Create truncates an existing file or creates a new one. The serial is written
    ''' followed by a line break, so an "empty" file holds only that break, which reads back as an
    ''' empty string. Errors while opening the stream happen outside the Try and reach the caller.
    ''' </summary>
    Public Function CriarSobreescrever_serialKeyTXT(ByVal serialKey As String) As Boolean
        'criar ou sobrescrever o serialKey.txt
        Dim NomeSrvBackup As String = (Application.StartupPath & "\serialKey.txt")
        Dim oFileInfo As FileInfo = New FileInfo(NomeSrvBackup)

        Dim oFileStream As FileStream = New FileStream(NomeSrvBackup, FileMode.Create, FileAccess.Write)
        Dim oStreamWriter As StreamWriter = New StreamWriter(oFileStream)

        Try
            oStreamWriter.WriteLine(serialKey)
        Catch ex As Exception
            Return False
        Finally
            'Fecha o arquivo e libera o buffer
            oStreamWriter.Close()
        End Try

        Return True

    End Function

    ''' <summary>
    ''' Loads every ServerClient row into a local DataSet and returns column 0 of the first row
    ''' whose trimmed column 1 equals nomePC. On that match it also saves the whole table as XML. A
    ''' database error or no match returns -1.
    ''' </summary>
    Public Function Obter_IdServerClient_FromServer(ByVal nomePC As String) As Integer

        Dim dSetTempServerClient As DataSet = New DataSet
        Try
            'preencher o dSet com todos os registros
            myConexaoF.Open()
            Dim strSQL As String = String.Empty
            Dim myComando As FbCommand
            strSQL = "SELECT * FROM ServerClient"

            myComando = New FbCommand(strSQL, myConexaoF)
            ' This replaces the shared adapter's SelectCommand, which the other loaders also set
            ' before each Fill.
            objAdaptadorF.SelectCommand = myComando
            objAdaptadorF.Fill(dSetTempServerClient, "SC")


        Catch ex As Exception
            MsgBox("Erro no banco de dados. O sistema retornou -Obter_IdServerClient_FromServer-: " & vbCrLf & ex.Message, MsgBoxStyle.Critical, "Erro...")
            Return -1
        Finally
            myConexaoF.Close()
        End Try

        If dSetTempServerClient.Tables.Count > 0 Then
            If dSetTempServerClient.Tables(0).Rows.Count > 0 Then
                Dim strScPC As String = String.Empty
                For contRegistros As Integer = 0 To dSetTempServerClient.Tables(0).Rows.Count - 1

                    ' Under Option Compare Text the name comparison ignores case. nomePC itself is
                    ' not trimmed, so spaces at its ends prevent a match.
                    strScPC = Trim(dSetTempServerClient.Tables(0).Rows(contRegistros)(1).ToString)
                    If strScPC = nomePC Then

                        Dim idSC As Integer = Convert.ToInt32(dSetTempServerClient.Tables(0).Rows(contRegistros)(0))

                        'gravar XML
                        Dim PathArquivoXML As String = Application.StartupPath & "/xmlECU/" & "idserverclient.xml"
                        Try
                            ' A failed XML write, such as a missing xmlECU folder, is ignored, and
                            ' the id is still returned.
                            dSetTempServerClient.WriteXml(PathArquivoXML)
                        Catch ex As Exception

                        End Try

                        Return idSC
                    End If
                Next
            End If
        End If

        Return -1

    End Function

    ''' <summary>
    ''' Returns 0 for any nomePC. The DataSet is created but nothing is read into it.
    ''' </summary>
    Public Function Obter_IdServerClient_FromXML(ByVal nomePC As String) As Integer

        Dim dSetTempServerClient As DataSet = New DataSet

        Return 0

    End Function

    Public Function Preencher_dSetServerClient() As Boolean

        ' Removing the old table first means Fill creates "serverclient" fresh instead of adding
        ' rows to earlier ones. ExisteNomeComputador then reads it as Tables(0).
        If dSetServerClient.Tables.Count > 0 Then dSetServerClient.Tables.Clear()
        Try
            'preencher o dSet com todos os registros
            myConexaoF.Open()
            Dim strSQL As String = String.Empty
            Dim myComando As FbCommand
            strSQL = "SELECT * FROM ServerClient"

            myComando = New FbCommand(strSQL, myConexaoF)
            objAdaptadorF.SelectCommand = myComando
            objAdaptadorF.Fill(dSetServerClient, "serverclient")
            ' The Return inside Try still runs Finally, so the connection is closed.
            Return True
        Catch ex As Exception
            MsgBox("Erro no banco de dados. O sistema retornou: " & vbCrLf & ex.Message, MsgBoxStyle.Information, "Erro...")
            Return False
        Finally
            myConexaoF.Close()
        End Try

    End Function

    ''' <summary>
    ''' Searches the cached dSetItem in memory, not the database. It compares the trimmed column 1
    ''' (the code) with CodItemX, ignoring case, and returns column 0 of the first match. Every -1
    ''' path shows its own message first, so callers only test for -1.
    ''' </summary>
    Public Function Existe_ItemNoEstoque(ByVal CodItemX As String) As Integer
        'se retornar >=0 - sucesso, e retorna o IdItem. Se retornar -1 Não existe item no estoque - ou erro

        'verificar se existe dSet
        If dSetItem.Tables.Count <= 0 Then
            MsgBox("Não há itens cadastrados. Banco de dados vazio. Cadastrar itens.", MsgBoxStyle.Information, "Cadastrar itens...")
            Return -1
        End If

        'verificar se existe linhas
        If dSetItem.Tables(0).Rows.Count <= 0 Then
            MsgBox("Não há itens cadastrados. Banco de dados vazio. Cadastrar itens.", MsgBoxStyle.Information, "Cadastrar itens...")
            Return -1
        End If

        Dim idItem As Integer
        Dim CodItem As String
        For contlinhas As Integer = 0 To dSetItem.Tables(0).Rows.Count - 1

            'dSetItem = 0 IdItem, 1 Codigo,2 NomePec, 3 Quantidade, 4 Preco de Compra,5 Preco de Venda, 
            'recuperar o IdItem
            Try
                CodItem = Trim(Convert.ToString(dSetItem.Tables(0).Rows(contlinhas)(1)))
                If CodItem = CodItemX Then
                    ' A null IdItem makes Convert.ToInt32 throw on DBNull. The Catch below reports
                    ' that as -1.
                    idItem = Convert.ToInt32(dSetItem.Tables(0).Rows(contlinhas)(0))
                    Return idItem
                End If
            Catch ex As Exception
                MsgBox("Erro ao acessar o banco de dados. O sistema retornou: -ExisteItemNoEstoque- " & ex.Message, MsgBoxStyle.Information, "Erro...")
                Return -1
            End Try

        Next

        'todas as linhas percorridas sem encontrar - erro
        MsgBox("Não existe o item no estoque.", MsgBoxStyle.Information, "Cadastrar item...")
        Return -1

    End Function

    ''' <summary>
    ''' Parses both dates with the current culture and uses DateTime.MinValue to mark a parse
    ''' failure. Equal dates pass. An end date earlier than the start date shows a message and
    ''' returns False.
    ''' </summary>
    Public Function VerificarValidadePeriodo(ByVal diaInicial As String, ByVal diaFinal As String) As Boolean
        Dim validaDiaInicial As DateTime = DateTime.MinValue
        Dim validaDiaFinal As DateTime = DateTime.MinValue
        DateTime.TryParse(diaInicial, validaDiaInicial)
        DateTime.TryParse(diaFinal, validaDiaFinal)
        ' Or checks both sides, not just the first. A text that parses to exactly MinValue is
        ' rejected the same way as an unreadable one.
        If validaDiaInicial = DateTime.MinValue Or validaDiaFinal = DateTime.MinValue Then
            MsgBox("Data inicial ou final com formato inválido.", MsgBoxStyle.Information, "Data inválida...")
            Return False
        End If
        If validaDiaInicial > validaDiaFinal Then
            MsgBox("Data Final deve ser MAIOR ou IGUAL que a data Inicial.", MsgBoxStyle.Information, "Período inválido...")
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' Returns the number of rows in acesso. A database error also returns 0, so callers cannot
    ''' tell an empty table from a failure.
    ''' </summary>
    Public Function Preencher_dSetSenha_Count() As Integer

        '0 => nenhum registro na tabela acesso
        '>0 => há senha Id

        Dim varCount As Integer

        Try

            myConexaoF.Open()
            Dim strSQL As String = String.Empty
            Dim myComando As FbCommand
            strSQL = "SELECT count(*) FROM acesso"

            myComando = New FbCommand(strSQL, myConexaoF)
            Dim oDb As Object
            ' count(*) always returns one row, so the DBNull branch is only a guard.
            oDb = myComando.ExecuteScalar

            If Not System.DBNull.Value.Equals(oDb) Then
                varCount = Convert.ToInt32(oDb)
                Return varCount
            End If

            Return 0

        Catch ex As Exception
            MsgBox("Erro ao ler Banco de dados. O sistema retornou´-Preencher-dSetSenha-Count-: " & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ERRO...")
            Return 0
        Finally
            myConexaoF.Close()
        End Try

    End Function


    ''' <summary>
    ''' Returns the IdSenha of the acesso row whose NomeSenha equals nomeCripto exactly, or -1 when
    ''' there is none. When several rows match, ExecuteScalar takes the first value returned.
    ''' </summary>
    Public Function Verificar_ExisteSenha(ByVal nomeCripto As String) As Integer
        ''verificação no Banco de dados

        '-1 erro ou não existe senha
        '>0 senha encontrada no DB - retorna id linha

        Try
            ' The inner Try turns errors into a message and then falls through to Return -1. The
            ' outer Finally closes the connection on every path, including the early Returns.
            Try

                myConexaoF.Open()
                Dim strSQL As String = String.Empty
                Dim myComando As FbCommand
                strSQL = "SELECT IdSenha FROM acesso WHERE NomeSenha=@NomeCripto"

                myComando = New FbCommand(strSQL, myConexaoF)

                myComando.Parameters.Add("@NomeCripto", FbDbType.VarChar, 150).Value = nomeCripto
                Dim oDb As Object
                oDb = myComando.ExecuteScalar


                ' When no row matches, ExecuteScalar returns Nothing rather than DBNull, so this
                ' test fails. Convert.ToInt32(Nothing) then gives 0, which the check below turns
                ' into -1.
                If System.DBNull.Value.Equals(oDb) Then
                    Return -1
                End If


                Dim varcont As Integer
                varcont = Convert.ToInt32(oDb)

                ' Because 0 means "not found", a record whose IdSenha is 0 cannot be reported.
                If varcont = 0 Then
                    Return -1
                End If

                Return varcont


            Catch ex As Exception
                MsgBox("Erro ao ler Banco de dados. O sistema retornou´-Preencher-dSetSenha-Count-: " & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ERRO...")
            End Try
        Finally
            myConexaoF.Close()
        End Try

        Return -1

    End Function


    ''' <summary>
    ''' Replaces NomeSenha in the row with the given IdSenha. Success requires exactly one affected
    ''' row, so an id that does not exist (0 rows) returns False with a message.
    ''' </summary>
    Public Function GravarSenhaDB_Alterar(ByVal nomeCripto As String, ByVal IdSenhaX As Integer) As Boolean

        Dim myComando As FbCommand
        Dim strSQL As String = String.Empty
        strSQL = "UPDATE acesso SET NomeSenha = @NomeSenha WHERE IdSenha = @IdSenha"

        myComando = New FbCommand(strSQL, myConexaoF)

        myComando.Parameters.Add("@NomeSenha", FbDbType.VarChar, 150).Value = nomeCripto
        myComando.Parameters.Add("@IdSenha", FbDbType.Integer).Value = IdSenhaX

        Try
            myConexaoF.Open()
            Dim ExecutarBusca As Integer = myComando.ExecuteNonQuery

            If ExecutarBusca <> 1 Then
                MsgBox("ERRO - a senha  NÃO foi alterada.", MsgBoxStyle.Information, "ERRO...")
                Return False
            End If

        Catch ex As Exception
            MsgBox("ERRO ao acessar banco de dados. O sistema retornou: " & vbCrLf & ex.Message & vbCrLf, MsgBoxStyle.Critical, "ERRO ao alterar senha...")
            Return False
        Finally
            myConexaoF.Close()
            ' The default cursor is restored on every path, whether the update succeeds or fails.
            Cursor.Current = Cursors.Default
        End Try
        Return True
    End Function


    ''' <summary>
    ''' Searches the cached dSetServerClient by trimmed column 1, ignoring case. It returns the
    ''' row's position in that table, not the value in column 0. The index is only meaningful for
    ''' the same loaded table, for example after Preencher_dSetServerClient.
    ''' </summary>
    Public Function ExisteNomeComputador(ByVal NomeDoComputador As String) As Integer
        'se retornar >=0 - sucesso, e retorna o index da linha do registro. Se retornar -1 Não existe registro no BD ou erro

        'verificar se existe dSet
        If dSetServerClient.Tables.Count <= 0 Then
            Return -1
        End If

        'verificar se existe linhas
        If dSetServerClient.Tables(0).Rows.Count <= 0 Then
            Return -1
        End If

        Dim Idserverclient As Integer
        Dim strnomePC As String
        For contlinhas As Integer = 0 To dSetServerClient.Tables(0).Rows.Count - 1

            'dSetServerClient = 0 IdServerClient 1 NomePC
            Try
                strnomePC = Trim(dSetServerClient.Tables(0).Rows(contlinhas)(1).ToString)
                If strnomePC = NomeDoComputador Then
                    Idserverclient = contlinhas
                    Return Idserverclient
                End If
            Catch ex As Exception
                ' An error on any row ends the search with -1 instead of checking the remaining
                ' rows.
                Return -1
            End Try

        Next

        Return -1

    End Function


    ''' <summary>
    ''' Checks the serial in the current layout "company*date*XXY". XX is a two-digit index into
    ''' arrPrograma and Y is one server/client character. Only the programs "Teste" and
    ''' "EstoqueCupom" are accepted, and the same shared flags and restore menu as in
    ''' ValidarSerialECU_OLD are updated.
    ''' </summary>
    Public Function ValidarSerialECU() As Boolean
        strNomeEmpresa = strNomeEmpresaStandard

        Dim lSerialKey As String = LerCriarSerialKey()
        If lSerialKey = String.Empty Then
            strNumeroSerial = strNomeEmpresaStandard
            frm_Main2.mnuRestaurarDados.Enabled = False
            serialValido = False
            Return False
        End If
        strNumeroSerial = lSerialKey
        lSerialKey = DescriptografarString(lSerialKey)
        If lSerialKey = String.Empty Then
            strNumeroSerial = strNomeEmpresaStandard
            frm_Main2.mnuRestaurarDados.Enabled = False
            serialValido = False
            Return False
        End If

        Dim strProg As String = lSerialKey
        Dim chrProg() As Char
        chrProg = strProg.ToCharArray
        Dim strNomeEmpr As String = String.Empty
        Dim strData As String = String.Empty
        Dim strServerClient As String = String.Empty
        Dim cont As Integer = 0
        Dim Temp As Char
        ' The same asterisk split as the older check is used, but here the second field is the
        ' date and the third is the program/role code.
        For Each Temp In chrProg
            If Temp = "*" Then
                cont = cont + 1
                Continue For
            End If
            Select Case cont
                Case 0
                    strNomeEmpr = strNomeEmpr & Temp
                Case 1
                    strData = strData & Temp
                Case 2
                    strServerClient = strServerClient & Temp
            End Select
        Next

        strNomeEmpresa = strNomeEmpr

        DateTime.TryParse(strData, diaExpira)

        'codigo do programa (2 digitos) + servidor/cliente (1 caractere)
        If strServerClient.Length <> 3 Then
            ' This return leaves serialValido and strNumeroSerial as they were before this check.
            MsgBox("Serial inválido - ServerClient-len<>3", MsgBoxStyle.Information, "Erro...")
            Return False
        End If

        ' For a third field "051", strServidorCliente becomes "1" and strCodPrograma becomes "05".
        strServidorCliente = strServerClient.Substring(2, 1)
        Dim strCodPrograma As String = strServerClient.Substring(0, 2)
        Try
            Dim indicePrograma As Integer = 0
            ' When TryParse fails it sets indicePrograma to 0, so a non-numeric code selects
            ' arrPrograma(0). An index outside the array, or an empty element, throws and falls
            ' back to "Teste".
            Integer.TryParse(strCodPrograma, indicePrograma)
            strPrograma = arrPrograma(indicePrograma).ToString
        Catch ex As Exception
            strPrograma = "Teste"
        End Try

        'controle de programa
        If strPrograma = "Teste" Then
            serialValido = True
            Return True
        End If

        If strPrograma = "EstoqueCupom" Then
            serialValido = True
            Return True
        End If

        strNumeroSerial = strNomeEmpresaStandard
        frm_Main2.mnuRestaurarDados.Enabled = False
        serialValido = False
        Return False

    End Function

End Module

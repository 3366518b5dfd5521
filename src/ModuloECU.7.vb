Option Compare Text

Partial Module ModuloECU

#Region "CLASSES"

#Region "CLASSES DO MODULO"
#End Region

#End Region

#Region "FROM AUTHOR"
#End Region

    ''' <summary>
    ''' Reads from and writes to several stores: a Firebird database through the shared connection
    ''' myConexaoF and shared adapter objAdaptadorF, an installation file under the user's
    ''' ApplicationData folder, and an author file beside the executable. Each database routine
    ''' opens the shared connection, runs one query and closes it in Finally, so callers must not
    ''' hold that connection open across these calls. Access records are filled by
    ''' Preencher_dSetSenha and must then be decoded in place by DescriptografarSetSenha.
    ''' CriptografarNumero and DescriptografarNumero encode digit strings through arrCifra, and the
    ''' installation and serial routines use them to store and check an installation number and a
    ''' click count. Update_SumEntrada_SumSaida walks dSetUpdate rows, hands each accepted row to
    ''' Update_dSetSumEntrada or Update_dSetSumSaida, then pushes the totals.
    ''' </summary>
    Public Function GetCodUnidade(intIdUnidade As Integer) As String
        ' The unit id is bound through @IdUnidade rather than concatenated into the SQL text.
        Dim SQL As String = "SELECT CodUnidade FROM Unidade WHERE IdUnidade=@IdUnidade"
        Dim cmdCodUnidade As New FirebirdSql.Data.FirebirdClient.FbCommand(SQL, myConexaoF)
        cmdCodUnidade.Parameters.Add("@IdUnidade", FirebirdSql.Data.FirebirdClient.FbDbType.Integer).Value = intIdUnidade
        Dim CodUnidade As String = String.Empty
        Try
            myConexaoF.Open()
            Dim objRes As Object = cmdCodUnidade.ExecuteScalar
            ' Convert.ToString turns both Nothing (no matching row) and DBNull into an empty
            ' string, so a missing unit returns String.Empty rather than throwing.
            CodUnidade = Convert.ToString(objRes)
            Return CodUnidade
        Catch ex As Exception
            MsgBox("Erro na base de dados. Não foi possível ler Banco de dados (Unidade). O sistema retornou: " & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ERRO...")
            ' On a database error the user is shown the message and the same empty initial value
            ' is returned, so callers cannot tell a failed read from a unit without a code.
            Return CodUnidade
        Finally
            ' Finally runs after either Return, so the shared connection is closed before the
            ' value reaches the caller.
            myConexaoF.Close()
        End Try
    End Function


    Public Function OrigemMovimento(Origem As Integer) As String
        Dim strOrigem As String = "E/S"
        ' Every input yields "E/S" here: -1 sets it explicitly, the positive branch assigns
        ' nothing, and 0 or other negatives keep the default.
        Select Case Origem
            Case -1
                strOrigem = "E/S"
            Case Is > 0
        End Select
        Return strOrigem
    End Function


    Public Function GetLastMovimento() As DataSet
        Dim dSetLastMov As New DataSet
        Try
            myConexaoF.Open()
            ' The table name comes from strMovimentoVersao, so the query targets whichever
            ' movement table that variable names; descending IdMov with one row keeps only the
            ' highest IdMov.
            Dim SQL As String = "SELECT TOP 1 * FROM "
            SQL &= strMovimentoVersao
            SQL &= "  ORDER BY IdMov DESC"
            Dim cmdLastMov As New FirebirdSql.Data.FirebirdClient.FbCommand(SQL, myConexaoF)
            objAdaptadorF.SelectCommand = cmdLastMov
            ' Any exception is swallowed by the empty Catch and the DataSet is still returned
            ' after Finally, possibly with no "lastMov" table, so callers must check Tables.Count.
            objAdaptadorF.Fill(dSetLastMov, "lastMov")
            Return dSetLastMov
        Catch ex As Exception

        Finally
            myConexaoF.Close()
        End Try
        Return dSetLastMov
    End Function


    Public Function Preencher_dSetSenha() As Boolean
        ' Clearing the tables first makes Fill build a fresh "senhas" table instead of appending
        ' rows to one left by an earlier call.
        If dSetSenha.Tables.Count > 0 Then dSetSenha.Tables.Clear()
        Try
            myConexaoF.Open()
            Dim SQL As String
            SQL = String.Empty
            SQL = "SELECT * FROM acesso"
            Dim cmdSenha As New FirebirdSql.Data.FirebirdClient.FbCommand(SQL, myConexaoF)
            objAdaptadorF.SelectCommand = cmdSenha
            objAdaptadorF.Fill(dSetSenha, "senhas")
        Catch ex As Exception
            MsgBox("Erro na base de dados. Não foi possível ler Banco de dados (main.acesso). O sistema retornou: " & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ERRO...")
            Return False
        Finally
            myConexaoF.Close()
        End Try
        ' True is returned only when the fill completed without an exception.
        Return True
    End Function

    Public Sub DescriptografarSetSenha()
        ' Expects Preencher_dSetSenha to have filled Tables(0); with no table this line throws.
        Dim intContRowsSenhas As Integer = dSetSenha.Tables(0).Rows.Count
        Dim i As Integer
        Dim strNivel As String
        ' Columns 1, 2 and 3 of each row are decoded with DescriptografarString and written back
        ' into the same cells, so running this twice would decode already-decoded text.
        For i = 0 To intContRowsSenhas - 1
            Dim strSenha As String = dSetSenha.Tables(0).Rows(i).Item(1).ToString
            strSenha = DescriptografarString(strSenha)
            dSetSenha.Tables(0).Rows(i).Item(1) = strSenha
            Dim hexUsuario As String = dSetSenha.Tables(0).Rows(i).Item(2).ToString
            hexUsuario = DescriptografarString(hexUsuario)
            dSetSenha.Tables(0).Rows(i).Item(2) = hexUsuario
            Dim hexNivel As String = dSetSenha.Tables(0).Rows(i).Item(3).ToString
            hexNivel = DescriptografarString(hexNivel)
            strNivel = hexNivel
            ' Decoded levels "1", "2" and "3" become readable role names; any other decoded value
            ' is stored as decoded.
            If strNivel = "1" Then strNivel = "Administrador"
            If strNivel = "2" Then strNivel = "Supervisor"
            If strNivel = "3" Then strNivel = "Operador"
            dSetSenha.Tables(0).Rows(i).Item(3) = strNivel
        Next
    End Sub

#Region "VALIDANDO SENHA CONTRA O BANCO"
    Public Function ValidarSenha(ByVal intNivelRequerido As Integer, ByVal strSenhaInput As String) As Boolean
        ' With no access table loaded, every requested level is accepted.
        If dSetSenha.Tables.Count < 1 Then Return True
        Dim intContRowsSenhas As Integer = dSetSenha.Tables(0).Rows.Count
        Dim i As Integer
        For i = 0 To intContRowsSenhas - 1
            Dim strSenha As String = dSetSenha.Tables(0).Rows(i).Item(2).ToString
            Dim intNivel As String = dSetSenha.Tables(0).Rows(i).Item(3).ToString
            ' CriptografarNumero adds a random code at each end, so encoding the same text twice
            ' gives different first and last pairs.
            strSenha = CriptografarNumero(strSenha)
        Next
    End Function
#End Region

#Region "CRIPTOGRAFIA"
    Public Function CriptografarNumero(ByVal strEntrada As String) As String
        'Transforma os asc dos números em hexadecimais
        Dim strSaida As String = String.Empty
        ' Each character becomes the hex of its character code; a digit such as "4" (code 52)
        ' becomes "34", so digit input yields exactly two hex characters per digit.
        For i As Integer = 1 To Len(strEntrada)
            strSaida &= Hex(Asc(Mid(strEntrada, i, 1)))
        Next

        'Converte hexadecimais para opções
        Dim strRetorno As String = String.Empty
        ' Only the second hex character of each pair is kept and used as an index into arrCifra;
        ' for digits that character equals the digit itself. Input must be decimal digits, since a
        ' character whose code ends in A to F makes Convert.ToInt32 throw.
        For i As Integer = 0 To strSaida.Length - 1 Step 2
            Dim caractere As String = strSaida.Substring(i + 1, 1)
            Dim intCaractere As Integer = Convert.ToInt32(caractere)
            ' Example: "42" gives hex "3432", indices 4 and 2, and a result of arrCifra(4)
            ' followed by arrCifra(2).
            strRetorno &= arrCifra(intCaractere)
        Next

        ' Static keeps one Random for all calls, so calls in quick succession draw from one
        ' sequence instead of reseeding each time.
        Static oRnd As New Random
        Dim indice As Integer = 0
        ' Next(0, 10) returns 0 to 9, a valid arrCifra index for the padding code added on each
        ' side.
        indice = oRnd.Next(0, 10)
        strRetorno = arrCifra(indice) & strRetorno
        indice = oRnd.Next(0, 10)
        strRetorno &= arrCifra(indice)

        Return strRetorno
    End Function

    Public Function DescriptografarNumero(ByVal strCifra As String) As String
        ' Drops two characters from each end to remove the random padding, which assumes each
        ' arrCifra entry is two characters. Input shorter than four characters makes Substring
        ' throw.
        strCifra = strCifra.Substring(2, strCifra.Length - 4)
        Dim strHexNumero As String = String.Empty
        For i As Integer = 0 To strCifra.Length - 1 Step 2
            Dim esta2letras As String = strCifra.Substring(i, 2)
            ' Each two-character group is matched against arrCifra to recover its index x, which
            ' is rebuilt as the hex pair "3" & x; a group matching no entry is skipped without
            ' error.
            For x As Integer = 0 To 9
                If arrCifra(x) = esta2letras Then
                    strHexNumero &= "3" & x
                    Exit For
                End If
            Next
        Next
        'Converte hexadecimais por asc
        Dim strASC As String = String.Empty
        For i As Integer = 1 To Len(strHexNumero) Step 2
            ' Each hex pair is turned back into a character, for example "&H34" is 52, which is
            ' "4", so the "42" example from CriptografarNumero round-trips.
            strASC &= Chr(CInt("&H" & Mid(strHexNumero, i, 2)))
        Next
        Return strASC
    End Function
#End Region


#Region "OBSOLETAS"
    Public Function VerificarTECUTHdll() As Boolean
        VerificarTECUTHdll = False
        'Obtém o caminho para a pasta no Windows
        Dim path As String = System.IO.Path.GetFullPath(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData))
        ' The installation file lives in the user's ApplicationData folder, holding an encoded
        ' installation number on line one and an encoded click count on line two.
        path &= "\tecuth.dll"
        Dim arquivo As New System.IO.FileInfo(path)
        If arquivo.Exists Then
            Try
                Dim reader As New System.IO.StreamReader(path, System.Text.Encoding.Default, False)
                Try
                    strNumeroInstalacaoECUthor = reader.ReadLine
                    strCliquesPermitidos = reader.ReadLine

                    ' Both decoded values are stored in module-level strings, so later code sees
                    ' them even when this function goes on to rewrite the file.
                    strNumeroInstalacaoECUthor = DescriptografarNumero(strNumeroInstalacaoECUthor)
                    strCliquesPermitidos = DescriptografarNumero(strCliquesPermitidos)

                    If strNumeroInstalacaoECUthor.Length = 6 Then
                        ' The parse result is discarded; the call only serves to throw for a
                        ' non-numeric six-character value, which lands in the Catch and marks the
                        ' file for regeneration.
                        Int32.Parse(strNumeroInstalacaoECUthor)
                    Else 'arquivo foi corrompido
                    End If
                Catch ex As Exception 'Está ilegível, inválido ou corrompido
                    'arquivo será gerado com o número da instalação do sistema
                    VerificarTECUTHdll = True
                Finally
                    reader.Close()
                End Try
            Catch ex As Exception
                VerificarTECUTHdll = True
            End Try
        End If
        ' Or evaluates both sides; the file is rewritten when it is absent or when any read or
        ' decode step set the flag.
        If Not (arquivo.Exists) Or VerificarTECUTHdll = True Then 'O arquivo não existe ou está inválido
            Dim stream As New System.IO.FileStream(path, IO.FileMode.Create, IO.FileAccess.Write)
            Dim writer As New System.IO.StreamWriter(stream) 'Cria o arquivo
            ' Year plus second provides the first two digits (taken from its third and fourth
            ' digits), then month plus minute (at most 71) and day plus hour (at most 54), each
            ' padded by "0#" to two digits, so the number is always six characters and passes the
            ' Length = 6 check on the next run.
            Dim numInstalacaoECUthor As Integer = Now.Day + Now.Hour
            Dim numInstalacaoECUthor2 As Integer = Now.Month + Now.Minute
            Dim numInstalacaoECUthor3 As Integer = Now.Year + Now.Second

            Dim strNumeroSerial As String = Convert.ToString(numInstalacaoECUthor3)
            strNumeroSerial = strNumeroSerial.Substring(2, 2)

            strNumeroInstalacaoECUthor = strNumeroSerial
            strNumeroInstalacaoECUthor &= Format(numInstalacaoECUthor2, "0#")
            strNumeroInstalacaoECUthor &= Format(numInstalacaoECUthor, "0#")

            Dim strNumInstalacaoEncodado As String = String.Empty
            strNumInstalacaoEncodado = CriptografarNumero(strNumeroInstalacaoECUthor)

            ' A regenerated file always starts with a click count of "1".
            strCliquesPermitidos = "1"
            Dim strCliquesEncodado As String = String.Empty
            strCliquesEncodado = CriptografarNumero(strCliquesPermitidos)

            Try
                writer.WriteLine(strNumInstalacaoEncodado)
                writer.WriteLine(strCliquesEncodado)
                writer.Close()
            Catch ex As Exception
                ' If writing fails, the module falls back to strNumInstalacaoStandard and one more
                ' than cliquesPermitidos, and the function returns False; every other path returns
                ' True.
                strNumeroInstalacaoECUthor = strNumInstalacaoStandard
                strCliquesPermitidos = Convert.ToString(cliquesPermitidos + 1)
                MsgBox("Erro ao configurar o programa(Instalação-Clique)." & vbCrLf & "O sistema retornou: " & ex.Message, MsgBoxStyle.Information, "Erro...")
                Return False
            Finally
                writer.Close()
            End Try
        End If
        Return True
    End Function


    Public Function VerificarECUthorDll_OLD() As Boolean
        VerificarECUthorDll_OLD = False
        'Obtém o caminho para a pasta no Windows
        Dim path As String = System.IO.Path.GetFullPath(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData))
        ' Follows the same read-then-regenerate steps as VerificarTECUTHdll but on ecuthor.dll,
        ' keeps the decoded click count only in a local, and also regenerates when the decoded
        ' number is not six characters long.
        path &= "\ecuthor.dll"
        Dim arquivo As New System.IO.FileInfo(path)
        Dim strtline, strtlineCliques As String
        If arquivo.Exists Then
            Try
                Dim reader As New System.IO.StreamReader(path, System.Text.Encoding.Default, False)
                Try
                    strNumeroInstalacaoECUthor = reader.ReadLine
                    strtlineCliques = reader.ReadLine

                    strNumeroInstalacaoECUthor = DescriptografarNumero(strNumeroInstalacaoECUthor)
                    strtlineCliques = DescriptografarNumero(strtlineCliques)

                    If strNumeroInstalacaoECUthor.Length = 6 Then
                        ' The parsed value is unused; only the exception for non-numeric text
                        ' matters, sending control to the Catch that flags the file.
                        Dim intec As Integer = Int32.Parse(strNumeroInstalacaoECUthor)
                    Else 'arquivo foi corrompido
                        'arquivo será gerado com o número da instalação do sistema
                        VerificarECUthorDll_OLD = True
                    End If
                Catch ex As Exception 'Está ilegível, inválido ou corrompido
                    'arquivo será gerado com o número da instalação do sistema
                    VerificarECUthorDll_OLD = True
                Finally
                    reader.Close()
                End Try
            Catch ex As Exception
                VerificarECUthorDll_OLD = True
            End Try
        End If
        If Not (arquivo.Exists) Or VerificarECUthorDll_OLD = True Then 'O arquivo ecuthor.dll não existe ou está inválido
            Dim stream As New System.IO.FileStream(path, IO.FileMode.Create, IO.FileAccess.Write)
            Dim writer As New System.IO.StreamWriter(stream) 'Cria o arquivo
            Dim numInstalacaoECUthor As Integer = Now.Day + Now.Hour
            Dim numInstalacaoECUthor2 As Integer = Now.Month + Now.Minute
            Dim numInstalacaoECUthor3 As Integer = Now.Year + Now.Second

            Dim strNumeroSerial As String = Convert.ToString(numInstalacaoECUthor3)
            strNumeroSerial = strNumeroSerial.Substring(2, 2)

            strNumeroInstalacaoECUthor = strNumeroSerial
            strNumeroInstalacaoECUthor &= Format(numInstalacaoECUthor2, "0#")
            strNumeroInstalacaoECUthor &= Format(numInstalacaoECUthor, "0#")

            Dim encodado, encodado2 As String
            encodado = String.Empty
            encodado = CriptografarNumero(strNumeroInstalacaoECUthor)
            ' The click value "1" is written to the file but held only in a local, so module state
            ' keeps whatever count it had before.
            strtline = "1"
            encodado2 = String.Empty
            encodado2 = CriptografarNumero(strtline)
            Try
                writer.WriteLine(encodado)
                writer.WriteLine(encodado2)
                writer.Close()
            Catch ex As Exception
                strNumeroInstalacaoECUthor = strNumInstalacaoStandard
                strtline = Convert.ToString(cliquesPermitidos + 1)
                MsgBox("Erro ao configurar o sistema(VerificarECU).O sistema retornou: " & vbCrLf & ex.Message, MsgBoxStyle.Information, "Erro...")
                Return False
            Finally
                writer.Close()
            End Try
        End If
        Return True
    End Function

#Region "SERIAL"
    Public Function ValidarSerialECU_substituidoMEE() As Boolean
        ' Lê,descriptografa e separa a chave serial do aplicativo
        Dim strKey As String = LerCriarSerialKey()
        ' An empty key from LerCriarSerialKey, or one that decodes to empty, fails validation
        ' immediately.
        If strKey = String.Empty Then Return False
        strKey = DescriptografarString(strKey)
        If strKey = String.Empty Then Return False
        ' The last ten characters are the expiry date; if TryParse fails, diaExpira becomes
        ' Date.MinValue, which is earlier than Now, so the key is rejected on the next line. A
        ' decoded key of ten characters or fewer makes a Substring here or below throw.
        Dim strExpira As String = strKey.Substring(strKey.Length - 10, 10)
        Date.TryParse(strExpira, diaExpira)
        If diaExpira < Now Then Return False
        ' Length - 11 drops the ten date characters plus the one separator character before them;
        ' the remainder must equal strPrograma, and Option Compare Text makes that comparison
        ' case-insensitive.
        Dim strKeyPrograma As String = strKey.Substring(0, strKey.Length - 11)
        If strKeyPrograma <> strPrograma Then
            Return False
        End If
        Return True
    End Function

    Public Function ValidaSerialECU_OLD() As Boolean
        Dim chave2 As Integer = 0
        Dim valor As Long = 0
        Dim chave As Long = 0
        Dim ecoserial As Long = 0
        'Estrutura serial "ES" + Criptografar_numero do Cod6 + fATOR LOCAL(9 digit do cod6 )+  

        Dim s As String = strNumeroSerial
        Dim teste As String
        ' A serial shorter than two characters throws here; with Option Compare Text the prefix
        ' check also accepts "es".
        teste = s.Substring(0, 2)

        If teste = "ES" Then
        Else
            Return False
        End If
        Dim str As String = s.Substring(2)

        Dim s1 As String = "&H" & str
        Try
            ' Prefixing "&H" makes the conversion read the rest of the serial as hexadecimal; text
            ' that is not valid hex is replaced by a fixed value instead of failing.
            ecoserial = CType(s1, Long)
        Catch ex As Exception
            ecoserial = 12345678
        End Try

        Dim fator As String = "&H73726D6E"
        Dim fator1 As Long = CType(fator, Long)

        ' The serial is valid only when serial minus the fixed factor is an exact multiple of the
        ' installation number; for example, with installation number 123456 the difference must be
        ' divisible by 123456. A non-numeric installation number throws at Integer.Parse, and zero
        ' makes Mod throw.
        valor = ecoserial - fator1
        chave2 = Integer.Parse(strNumeroInstalacaoECUthor)

        chave = valor Mod chave2
        If chave = 0 Then
        Else
            Return False
        End If
        'chave de ativação válida
        Return True
    End Function

#End Region

#Region "SENHAS"
    Public Function ValidaSenha2(ByRef hexSenha As String) As Boolean
        Dim strPath As String = Application.StartupPath
        ' The author file is read from the executable's folder, not ApplicationData.
        Dim strPathAutor As String = strPath & "\autor.dll"
        Dim arquivo As New System.IO.FileInfo(strPathAutor)
        If Not (arquivo.Exists) Then 'autor.dll não existe
            Return False
        Else
            Dim strtline As String = String.Empty
            Try
                Dim reader As New System.IO.StreamReader(strPathAutor, System.Text.Encoding.Default, False)
                Try
                    strtline = reader.ReadLine
                    strtline = Trim(strtline)
                    ' Only the trimmed first line of autor.dll is compared, case-insensitively
                    ' under Option Compare Text; the message appears only on a mismatch, while a
                    ' missing or unreadable file returns False silently.
                    If strtline = hexSenha Then
                        Return True
                    Else
                        MsgBox("Senha inválida.", MsgBoxStyle.Information, "Senha...")
                        Return False
                    End If
                Catch ex As Exception  'Está ilegível, inválido ou corrompido 
                    Return False
                Finally
                    reader.Close()
                End Try
            Catch ex As Exception
                Return False
            End Try
        End If
    End Function
#End Region


#End Region


#Region "DATASET DE LUCRO E LUCROS"
    Public Sub Preencher_dSetLucroBruto_Gerente()
        ' Unlike Preencher_dSetLucroBruto, this version orders rows by IdItem and shows no message
        ' on failure, leaving dSetLucroBrutoG empty after an error.
        If dSetLucroBrutoG.Tables.Count > 0 Then dSetLucroBrutoG.Tables.Clear()
        Try
            myConexaoF.Open()
            Dim SQL As String = String.Empty
            SQL = "SELECT * FROM "
            SQL &= strLucroBrutoVersao
            SQL &= " ORDER BY IdItem"
            Dim cmdLucros As New FirebirdSql.Data.FirebirdClient.FbCommand(SQL, myConexaoF)
            objAdaptadorF.SelectCommand = cmdLucros
            objAdaptadorF.Fill(dSetLucroBrutoG, "lucroBruto")
        Catch ex As Exception

        Finally
            myConexaoF.Close()
        End Try
    End Sub

    Public Sub Preencher_dSetLucroBruto()

        If dSetLucroBruto.Tables.Count > 0 Then dSetLucroBruto.Tables.Clear()
        Try
            myConexaoF.Open()
            Dim SQL As String = String.Empty
            SQL = "SELECT * FROM " 'entrada
            SQL &= strLucroBrutoVersao
            Dim cmdLucros As New FirebirdSql.Data.FirebirdClient.FbCommand(SQL, myConexaoF)
            objAdaptadorF.SelectCommand = cmdLucros
            ' Rows come back in database order, since this query has no ORDER BY.
            objAdaptadorF.Fill(dSetLucroBruto, "lucroBruto")
        Catch ex As Exception
            MsgBox("Erro na base de dados. Não foi possível ler Banco de dados (lucroBruto). O sistema retornou: " & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ERRO...")

        Finally
            myConexaoF.Close()
        End Try
    End Sub
#End Region

#Region "DATASET DE ENTRADA"
    Public Sub Preencher_dSetItemValorUnitario_Gerente()
        If dSetItemValorUnitarioG.Tables.Count > 0 Then dSetItemValorUnitarioG.Tables.Clear()
        Try
            myConexaoF.Open()
            Dim SQL As String = String.Empty
            SQL = "SELECT ivu.* FROM "
            SQL &= strItemValorUnitarioVersao
            ' The subquery finds the highest IdVU for each IdItem, and joining on both columns
            ' keeps only that row per item; for example, an item with IdVU 10 and 14 yields only
            ' the row with 14.
            SQL &= " AS ivu INNER JOIN (SELECT IdItem, MAX(IdVU) AS MaxIdVU FROM "
            SQL &= strItemValorUnitarioVersao
            SQL &= " GROUP BY IdItem) "
            SQL &= " AS groupIdItem ON (ivu.IdItem = groupIdItem.IdItem) AND (ivu.idvu = groupIdItem.MaxIdVU) ORDER BY ivu.IdItem"
            Dim cmdItemValorUnitario As New FirebirdSql.Data.FirebirdClient.FbCommand(SQL, myConexaoF)
            objAdaptadorF.SelectCommand = cmdItemValorUnitario
            objAdaptadorF.Fill(dSetItemValorUnitarioG, "itemValoUnitario")
        Catch ex As Exception

        Finally
            myConexaoF.Close()
        End Try
    End Sub

    Public Sub Preencher_dSetItemValorUnitario()
        If dSetItemValorUnitario.Tables.Count > 0 Then dSetItemValorUnitario.Tables.Clear()
        Try
            myConexaoF.Open()
            Dim SQL As String = String.Empty
            ' Reads every unit-value row, history included, from the fixed table ItemValorUnitario
            ' rather than the versioned name used by the Gerente variant.
            SQL = "SELECT * FROM "
            SQL &= " ItemValorUnitario "
            SQL &= " ORDER BY IdItem"

            Dim cmdItemValorUnitario As New FirebirdSql.Data.FirebirdClient.FbCommand(SQL, myConexaoF)
            objAdaptadorF.SelectCommand = cmdItemValorUnitario
            objAdaptadorF.Fill(dSetItemValorUnitario, "itemValoUnitario")
        Catch ex As Exception
            MsgBox("Erro na base de dados. Não foi possível ler Banco de dados (ItemValorUnitario). O sistema retornou: " & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ERRO...")

        Finally
            myConexaoF.Close()
        End Try
    End Sub
#End Region


#Region "Update: Somar Entradas/Saidas"
    'Reponsável por: recalcular o Estoque Virtual ao Entrar||Exlcuir||Alterar||Visualizar quantidade"
    Public Function Update_SumEntrada_SumSaida() As Boolean
        'Pega os dado do dSetUpdate e joga nos dSetSumSaida/Entrada
        Dim booEntSai As Boolean 'FALSE = SAIDA, TRUE = ENTRADA
        Dim intCont As Integer = 0
        ' Requires dSetUpdate to have at least one table; Tables(0) throws otherwise.
        For intCont = 0 To dSetUpdate.Tables(0).Rows.Count - 1
            ' When fimBar is set, the wait indicator is stopped and False is returned before
            ' totals are pushed, so rows already handed to Update_dSetSumEntrada or
            ' Update_dSetSumSaida stay applied but are never pushed.
            If fimBar = True Then

                Try
                    PararAguarde()

                Catch ex As Exception

                End Try

                Return False
            End If


            'CASO NÃO TENHA CONTEÚDO, SALTA O UPDATE PARA A PRÓXIMA LINHA
            Dim booRecusado As Boolean = False
            ' booEntSai is not reset per row, so a row classified VAZIO keeps the previous row's
            ' direction (False on the first row); it is rejected anyway.
            Select Case Row_De_Entrada_Ou_Saida(intCont)
                Case ET.VAZIO : booRecusado = True
                Case ET.ENTRADA : booEntSai = True
                Case ET.SAIDA : booEntSai = False
            End Select

            'Pega No dSetUpdate : Id_Item, Qte, data 
            Dim intIdItem As Integer = 0
            If dSetUpdate.Tables(0).Rows(intCont).Item(1) Is DBNull.Value Then
                booRecusado = True
            ElseIf dSetUpdate.Tables(0).Rows(intCont).Item(1) Is Nothing Then
                booRecusado = True
            Else
                ' A value that fails TryParse leaves the item id at 0 without rejecting the row;
                ' only DBNull or Nothing rejects it.
                Integer.TryParse(dSetUpdate.Tables(0).Rows(intCont).Item(1).ToString, intIdItem)
            End If

            Dim intQte As Integer = 0
            ' Entries take their quantity from column 2 and exits from column 3, so a row is
            ' rejected if the column for its own direction is empty.
            If booEntSai = True Then
                If dSetUpdate.Tables(0).Rows(intCont).Item(2) Is DBNull.Value Then
                    booRecusado = True
                ElseIf dSetUpdate.Tables(0).Rows(intCont).Item(2) Is Nothing Then
                    booRecusado = True
                Else
                    Integer.TryParse(dSetUpdate.Tables(0).Rows(intCont).Item(2).ToString, intQte)
                End If
            Else
                If dSetUpdate.Tables(0).Rows(intCont).Item(3) Is DBNull.Value Then
                    booRecusado = True
                ElseIf dSetUpdate.Tables(0).Rows(intCont).Item(3) Is Nothing Then
                    booRecusado = True
                Else
                    Integer.TryParse(dSetUpdate.Tables(0).Rows(intCont).Item(3).ToString, intQte)
                End If
            End If


            Dim intMonth As Integer = 0
            If dSetUpdate.Tables(0).Rows(intCont).Item(4) Is DBNull.Value Then
                booRecusado = True
            ElseIf dSetUpdate.Tables(0).Rows(intCont).Item(4) Is Nothing Then
                booRecusado = True
            Else
                Try
                    ' Only the month of the column 4 date is kept; an unconvertible value rejects
                    ' the row. Example: an entry with quantity 5 dated in March calls
                    ' Update_dSetSumEntrada(id, 5, 3).
                    Dim data As Date = Convert.ToDateTime(dSetUpdate.Tables(0).Rows(intCont).Item(4))
                    intMonth = data.Month

                Catch ex As Exception
                    booRecusado = True
                End Try
            End If


            If booRecusado = True Then 'SE FOI RECUSADO POR CONTEÚDO
            Else
                If booEntSai = False Then 'SAIDA
                    Update_dSetSumSaida(intIdItem, intQte, intMonth)
                Else                      'ENTRADA
                    Update_dSetSumEntrada(intIdItem, intQte, intMonth)
                End If
            End If

        Next

        ' During a full recalculation both totals are pushed and the flag is cleared, so the next
        ' call takes the single-direction path.
        If fromRecalcularEstoque = True Then
            fromRecalcularEstoque = False
            UpdateSumEnt_com_dSetSumEntrada()
            UpdateSumSai_com_dSetSumSaida()
            Return True
        Else
            ' Otherwise only the direction of the last row processed is pushed; with no rows
            ' booEntSai stays False and the exit totals are pushed.
            If booEntSai = True Then
                UpdateSumEnt_com_dSetSumEntrada()
            Else
                UpdateSumSai_com_dSetSumSaida()
            End If
            Return True
        End If


    End Function
#End Region

End Module

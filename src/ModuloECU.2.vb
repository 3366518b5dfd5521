Option Compare Text

Partial Module ModuloECU

#Region "Declara"



#End Region

    ''' <summary>
    ''' Verifica se o arquivo fisico Author dll existe.
    ''' Se insistir em rodar o programa em outra appdatamir, o arquivo não será encontrado 
    ''' </summary>
    ''' <returns></returns>
    Public Function VerificarAuthorDll() As Boolean

        ' Reads author.dll from the startup folder: line one is the serial and line two the
        ' installation number, each stored as hex pairs. It decodes both into the shared globals
        ' and checks them. If the file is missing or any check fails, it rewrites the file from
        ' the current globals. It returns False only when writing the new file fails.
        Dim falhaAuthor As Boolean
        ' FileInfo captures Exists once here, so the test at the rewrite step still sees whether
        ' the file was there before, even after the file is recreated.
        Dim info As New System.IO.FileInfo(String.Concat(Application.StartupPath, "\author.dll"))
        Dim i As Integer
        If info.Exists Then
            If info.Exists = True Then
                Try
                    ' The reader uses the system default code page with no byte-order detection,
                    ' matching how the writer below produces the file. A failure to open lands in
                    ' the outer Catch and marks the check as failed.
                    Dim objReader As New System.IO.StreamReader(String.Concat(Application.StartupPath, "\author.dll"), System.Text.Encoding.Default, False)

                    Try
                        Dim strAuthor As String
                        ' The raw hex line goes straight into the shared serial global and is
                        ' decoded in place a few lines down. The decoded serial is what gets
                        ' written back if any later check fails. If the file has fewer lines,
                        ' ReadLine gives Nothing, Len is 0 and the decoded text stays empty.
                        strNumeroSerial = objReader.ReadLine
                        strNumeroInstalacaoAuthor = objReader.ReadLine

                        strAuthor = String.Empty
                        ' Each pair of hex digits becomes one character, e.g. "4553" becomes "ES".
                        ' A trailing single digit is read as a one-digit hex value.
                        For i = 1 To Len(strNumeroSerial) Step 2
                            strAuthor = strAuthor & Chr("&H" & Mid(strNumeroSerial, i, 2))
                        Next
                        strNumeroSerial = strAuthor
                        ' Under Option Compare Text this Like test ignores case, so "es..." also
                        ' passes. An empty or too-short serial fails.
                        If strNumeroSerial Like "ES*" Then
                        Else
                            falhaAuthor = True
                        End If

                        Dim strInstalacao As String
                        strInstalacao = String.Empty
                        For i = 1 To Len(strNumeroInstalacaoAuthor) Step 2
                            strInstalacao = strInstalacao & Chr("&H" & Mid(strNumeroInstalacaoAuthor, i, 2))
                        Next
                        strNumeroInstalacaoAuthor = strInstalacao

                        ' The decoded installation number must be exactly six characters. Any
                        ' other length marks failure without comparing.
                        If strNumeroInstalacaoAuthor.Length = 6 Then
                            ' The parsed value is not used further. Integer.Parse throws on
                            ' non-digit text, and the inner Catch turns that into a failure.
                            Dim NumeroDaInstalacao As Integer = Integer.Parse(strNumeroInstalacaoAuthor)

                            ' The installation number stored in the file must equal the one the
                            ' program holds in strNumeroInstalacaoECUthor. Otherwise the file is
                            ' treated as invalid.
                            If strNumeroInstalacaoAuthor <> strNumeroInstalacaoECUthor Then
                                falhaAuthor = True
                            End If
                        Else
                            falhaAuthor = True
                        End If

                    Catch ex As Exception
                        ' Any read or decode error, such as an invalid hex pair passed to Chr,
                        ' marks the file as failed rather than propagating.
                        falhaAuthor = True
                    Finally
                        ' The reader is closed here before any rewrite, so the FileStream below
                        ' can open the same file for writing.
                        objReader.Close()
                    End Try
                Catch ex As Exception
                    falhaAuthor = True
                End Try
            End If
        End If

        ' A rewrite happens when the file was absent at the start or any check above failed. In
        ' both cases the file is replaced, not appended to.
        If Not info.Exists Or falhaAuthor Then

            ' FileMode.Create truncates an existing file. This constructor sits outside the Try,
            ' so an error opening the file for writing propagates to the caller.
            Dim fstream As New System.IO.FileStream(String.Concat(Application.StartupPath, "\author.dll"), System.IO.FileMode.Create, System.IO.FileAccess.Write)
            Dim sw As New System.IO.StreamWriter(fstream)

            Dim strHex As String
            Dim strHexAuthor As String
            ' The installation global is reset to the program's expected value, so the file is
            ' written with a value that will pass the comparison on the next run.
            strNumeroInstalacaoAuthor = strNumeroInstalacaoECUthor

            strHex = String.Empty

            ' Encoding is the inverse of the decode loop: each character's code in hex, e.g. "E"
            ' gives "45". Only characters whose code gives two hex digits decode back the same
            ' way.
            For i = 1 To Len(strNumeroSerial)
                strHex = strHex & Hex(Asc(Mid(strNumeroSerial, i, 1)))
            Next

            strHexAuthor = String.Empty

            For i = 1 To Len(strNumeroInstalacaoAuthor)
                strHexAuthor = strHexAuthor & Hex(Asc(Mid(strNumeroInstalacaoAuthor, i, 1)))
            Next

            Try
                sw.WriteLine(strHex)
                sw.WriteLine(strHexAuthor)

            Catch ex As Exception
                strNumeroInstalacaoAuthor = strNumeroInstalacaoECUthor
                ' On a write failure the user sees the system message and the function reports
                ' failure. The Finally still closes the writer.
                MsgBox("Erro ao configurar o aplicativo(VerificarAuthor). O sistema retornou: " & vbNewLine & ex.Message, vbInformation, "Erro...")
                Return False
                Exit Function

            Finally

                sw.Close()

            End Try


        End If

        ' Reached when the file was valid or was rewritten without error.
        Return True

    End Function

    ''' <summary>
    ''' Testa se o NúmeroDeSerie pode ser gerado pelo NúmeroDeInstalacao e se é o Author para o aplicativo
    ''' </summary>
    ''' <returns>     
    ''' True se for o serial do aplicativo
    ''' </returns>
    Public Function oldEscl_ValidaKeyES() As Boolean
        Dim strSerial As String
        Dim cont As Integer
        Dim serieDecimal As Long
        Dim hex As String
        Dim serieECU As Long
        Dim strHex As String
        Dim serieAndInstalacao As Long
        Dim serie As String
        Dim InstalacaoECU As Integer
        Dim TipoSerie As Integer
        Dim result As Long


        ' Accepts only serials starting with "LM", compared case-insensitively under Option
        ' Compare Text. Substring(0, 2) throws if the serial is shorter than two characters, and
        ' nothing here catches it.
        strSerial = strNumeroSerial
        serie = strSerial.Substring(0, 2)
        If (serie = "LM") Then
        Else
            Return False 'Não é livro multiuser
        End If


        cont = strSerial.Length
        serie = strSerial.Substring(2)

        ' The text after the two-letter prefix is read as a hexadecimal number through CLng's "&H"
        ' prefix handling. A non-hex character makes CLng throw.
        hex = "&H" & serie

        'Converte para Decimal
        serieDecimal = CLng(hex)

        ' A fixed hex offset that is subtracted from every serial before the divisibility test.
        strHex = "&H" & "73726D6E"

        'Converte para Decimal
        serieECU = CLng(strHex)


        ' After removing the offset, the remaining value must be a whole multiple of the
        ' installation number for the serial to match.
        serieAndInstalacao = serieDecimal - serieECU


        ' The expected installation number must be numeric text. A value of zero would make the
        ' Mod below throw a division error.
        InstalacaoECU = Integer.Parse(strNumeroInstalacaoECUthor)

        ' Worked case: with installation number 123456, a difference of 246912 leaves remainder 0
        ' and the serial matches. A difference of 246913 leaves 1 and it does not.
        result = serieAndInstalacao Mod InstalacaoECU

        ' The quotient of the same division is kept as a type code. For example, a difference of
        ' 901 × 123456 gives 901.
        TipoSerie = Convert.ToInt32(serieAndInstalacao \ InstalacaoECU)


        ' Only quotients above 900 set the shared livroMulti flag. The flag is written before the
        ' remainder check, so it changes even when the function returns False.
        If TipoSerie > 900 Then livroMulti = True Else livroMulti = False

        If result = 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Testa se o NúmeroDeSerie pode ser gerado pelo NúmeroDeInstalacao e se é o Author para o aplicativo
    ''' </summary>
    ''' <returns>     
    ''' True se for o serial do aplicativo
    ''' </returns>
    Public Function ValidaKeyES() As Boolean
        Dim strSerial As String
        Dim cont As Integer
        Dim serieDecimal As Long
        Dim hex As String
        Dim serieECU As Long
        Dim strHex As String
        Dim serieAndInstalacao As Long
        Dim serie As String
        Dim InstalacaoECU As Integer
        Dim result As Long


        strSerial = strNumeroSerial
        ' Same test as the LM variant but for the "ES" prefix, and it leaves livroMulti untouched.
        ' A serial shorter than two characters throws at Substring.
        serie = strSerial.Substring(0, 2)
        If (serie = "ES") Then
        Else
            Return False 'Não é livro simples
        End If


        cont = strSerial.Length
        ' Everything after "ES" must be hex digits. For example, a serial whose hex part equals
        ' the offset plus 2 × the installation number passes, and offset plus one does not.
        serie = strSerial.Substring(2)

        hex = "&H" & serie

        'Converte para Decimal
        serieDecimal = CLng(hex)

        strHex = "&H" & "73726D6E"

        'Converte para Decimal
        serieECU = CLng(strHex)


        ' The subtraction and the Mod below mirror the LM variant exactly. Only the prefix and the
        ' type-code step differ.
        serieAndInstalacao = serieDecimal - serieECU


        InstalacaoECU = Integer.Parse(strNumeroInstalacaoECUthor)

        ' A zero remainder is the only success case. An installation number of 0 throws here
        ' instead of returning False.
        result = serieAndInstalacao Mod InstalacaoECU


        If result = 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Strips every non-digit from strValor and appends one Digito at the end. For example,
    ''' "1.234-5" with "6" gives "123456". PadRight to length + 1 always adds exactly one character.
    ''' </summary>
    Function InsereDigito(ByVal Digito As Char, ByVal strValor As String) As String
        Dim strRetorno As String
        Dim l As Integer
        strRetorno = RetiraFormatacao(strValor)
        l = strRetorno.Length
        Return strRetorno.PadRight(l + 1, Digito)
    End Function

    ''' <summary>
    ''' Builds the result one character at a time, keeping a character only when it parses as an
    ''' integer.
    ''' </summary>
    Function RetiraFormatacao(ByVal Valor As String) As String
        'Retira todos os caracteres de formatação do valor passado, 
        'deixando apenas os numéricos
        Dim strRetorno As String = "", strValor As String
        Dim strCaracter As Char
        Dim Numerico As Integer
        strValor = Valor
        For i As Integer = 0 To strValor.Length - 1
            strCaracter = Convert.ToChar(strValor.Substring(i, 1))
            Try
                ' Integer.Parse on a single character succeeds only for "0" to "9". Signs, spaces,
                ' letters and punctuation throw and are skipped by the empty Catch. An empty input
                ' returns an empty string.
                Numerico = Integer.Parse(strCaracter)
                strRetorno = strRetorno & strCaracter
            Catch ex As Exception

            End Try
        Next
        Return strRetorno
    End Function

    Sub EnterKey(ByRef intTecla As Short)
        ' Key code 13 is Enter. It is turned into a Tab keystroke so the focus moves to the next
        ' control. The ByRef key value itself is left unchanged.
        If intTecla = 13 Then
            Dim a As Object = 0
            SendKeys.Send("{TAB}")
        End If
    End Sub

    ''' <summary>
    ''' Encontra o primeiro dia lançado
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetDiaMovimentoInicialFinal() As Array
        ' Six slots indexed 0 to 5: start day, month and year, then end day, month and year. All
        ' zeros means no movement was found or the query failed.
        Dim objRet(5) As Integer

        objRet.SetValue(0, 0)
        objRet.SetValue(0, 1)
        objRet.SetValue(0, 2)
        objRet.SetValue(0, 3)
        objRet.SetValue(0, 4)
        objRet.SetValue(0, 5)

        ' Clearing first ensures Fill creates a fresh "sumES" table at index 0 instead of merging
        ' rows into a previous result.
        If dSetSumES.Tables.Count > 0 Then
            dSetSumES.Tables.Clear()
        End If
        ' Both balances are reset so a failed query or an empty result leaves them at 0 rather
        ' than stale values.
        dblSaldoInicial = 0
        dblSaldoFinal = 0

        Try
            myConexaoF.Open()
            Dim strSQL As String
            Dim strSelect As String
            strSQL = String.Empty
            strSQL = "SELECT * FROM "
            strSQL &= strLivroVersao
            ' Only days with any entry or exit are selected, sorted by Dia. So the first row is
            ' the earliest movement and the last row is the latest.
            strSQL &= " WHERE entrada>0 OR saida>0 ORDER BY Dia"

            strSelect = strSQL
            Dim comandoSelect As New FirebirdSql.Data.FirebirdClient.FbCommand(strSelect, myConexaoF)
            objAdaptadorF.SelectCommand = comandoSelect
            objAdaptadorF.Fill(dSetSumES, "sumES")
        Catch ex As Exception
            MsgBox("Banco de dados com problemas. Veja na Ajuda como recuperar sua base dados." & vbNewLine & ex.Message, vbCritical, "ERRO ao acessar banco de dados")
            ' On a query failure the caller gets the all-zero array, and the Finally still closes
            ' the connection.
            Return objRet

        Finally
            myConexaoF.Close()
        End Try

        ' With no movement rows, the zero array is returned and the shared dates are left as they
        ' were.
        If dSetSumES.Tables(0).Rows.Count > 0 Then

            Dim linhas As Integer = dSetSumES.Tables(0).Rows.Count

            'Id livro inicial aberto
            idLivroSaldoInicial = Convert.ToInt64(dSetSumES.Tables(0).Rows(0).Item(0))

            'Saldo inicial
            Try
                ' Column 5 of the first and last rows gives the opening and closing balance.
                ' Indexes are positional because of SELECT *, so they depend on the table's column
                ' order.
                dblSaldoInicial = Convert.ToDouble(dSetSumES.Tables(0).Rows(0).Item(5))
                dblSaldoFinal = Convert.ToDouble(dSetSumES.Tables(0).Rows(linhas - 1).Item(5))
            Catch ex As Exception
                MsgBox("Banco de dados com problemas. Use o menu Refazer Livro para corrigir falhas ou Restaure um backup válido.", vbInformation, "Banco de dados com problemas...")

            End Try

            'Data inicial do livro aberto
            dteInicialLivro = Convert.ToDateTime(dSetSumES.Tables(0).Rows(0).Item(1))
            ' Column 1 holds the date. Unlike the balances, these conversions are not inside a
            ' Try, so a null date throws to the caller.
            dteFinalLivro = Convert.ToDateTime(dSetSumES.Tables(0).Rows(linhas - 1).Item(1))


            Dim dayInicio As Integer = Convert.ToInt32(dteInicialLivro.Day)
            Dim mounthInicio As Integer = Convert.ToInt32(dteInicialLivro.Month)
            Dim yearInicio As Integer = Convert.ToInt32(dteInicialLivro.Year)
            Dim dayFinal As Integer = Convert.ToInt32(dteFinalLivro.Day)
            Dim mounthFinal As Integer = Convert.ToInt32(dteFinalLivro.Month)
            Dim yearFinal As Integer = Convert.ToInt32(dteFinalLivro.Year)
            ' The array is filled in the fixed day, month, year order that the zero-initialisation
            ' above reserved.
            objRet.SetValue(dayInicio, 0)
            objRet.SetValue(mounthInicio, 1)
            objRet.SetValue(yearInicio, 2)
            objRet.SetValue(dayFinal, 3)
            objRet.SetValue(mounthFinal, 4)
            objRet.SetValue(yearFinal, 5)

            Return objRet

        End If

        Return objRet

    End Function

    ''' <summary>
    ''' Verifica se já existe senha. Se não, grava a senha master no programa. Neste caso o usuário usará livromultimaster1
    ''' </summary>
    ''' <returns>
    ''' Senha
    ''' </returns>
    ''' <remarks></remarks>
    Public Function VerificarSenhaExiste() As String
        ' When autor.dll is absent, the built-in master password is hex-encoded, written to the
        ' file and returned. When the file exists, its decoded content is returned via LerSenha.
        Dim infoD As New System.IO.FileInfo(String.Concat(Application.StartupPath, "\autor.dll"))
        Dim senha As String

        If Not infoD.Exists Then

            ' FileMode.Create with write access. This constructor is outside the Try, so a failure
            ' to create the file propagates.
            Dim fstream As New System.IO.FileStream(String.Concat(Application.StartupPath, "\autor.dll"), System.IO.FileMode.Create, System.IO.FileAccess.Write)
            Dim sw As New System.IO.StreamWriter(fstream)
            Dim i As Integer
            Dim strHex As String
            Try
                Dim SenhaMaster As String = "livromultimaster1"
                strHex = String.Empty
                For i = 1 To Len(SenhaMaster)
                    strHex = strHex & Hex(Asc(Mid(SenhaMaster, i, 1)))
                Next

                ' The master password is returned whether or not the write succeeded. The Finally
                ' closes the writer in both cases.
                sw.WriteLine(strHex)
                'se deu certo, retorna a senha
                Return "livromultimaster1"

            Catch ex As Exception
                'se deu errado, retorna a senha
                Return "livromultimaster1"

            Finally

                sw.Close()

            End Try
        Else
            ' LerSenha returns strSenhaMaster if decoding fails.
            senha = LerSenha()

            Return senha
        End If

    End Function

    ''' <summary>
    ''' Retorna a senha
    ''' Se não existir o arquivo, o cria com a senha padrão
    ''' </summary>
    ''' <returns>
    ''' Senha ou string vazio
    ''' </returns>
    ''' <remarks>
    ''' Tenta retornar a senha
    ''' Se não conseguir, tenta criar
    ''' </remarks>
    Public Function LerCriarSenha() As String
        ' Used when a password file must exist. An existing file whose decoded password is out of
        ' range is replaced, and in that case the master password is returned.
        Dim infoD As New System.IO.FileInfo(String.Concat(Application.StartupPath, "\autor.dll"))
        Dim criarNovo As Boolean
        Dim senha As String

        senha = String.Empty

        If Not infoD.Exists Then
            criarNovo = True
        Else 'testa se formato senha ok, se não estiver tudo ok talvez tenham apagado um arquivo que fora criado por alguém
            senha = LerSenha()

            ' The 6 to 17 character range matches CriticarSenha, so any password the program
            ' accepts for saving is also accepted on reading.
            If Trim(senha).Length >= 6 And Trim(senha).Length <= 17 Then
                Return senha
            End If

            criarNovo = True
        End If


        'deu algum erro, ou não tem senha
        If criarNovo Then
            ' The return value of CriarArquivoSenha is ignored. The master password is returned
            ' whether or not the file was written.
            CriarArquivoSenha(strSenhaMaster)
        End If
        'talvez não tenha conseguido criar o arquivo, no entanto retornamos uma valor válido  para não autorizar o programa
        Return strSenhaMaster

    End Function

    ''' <summary>
    ''' Older variant: it creates the file only when it is missing and returns whatever LerSenha
    ''' decodes, with no length check.
    ''' </summary>
    Public Function LerCriarSenha_OLD() As String
        Dim infoD As New System.IO.FileInfo(String.Concat(Application.StartupPath, "\autor.dll"))
        Dim senha As String

        senha = String.Empty

        If Not infoD.Exists Then
            CriarArquivoSenha(strSenhaMaster)
            Return strSenhaMaster
        Else
            senha = LerSenha()
            Return senha
        End If

    End Function


    ''' <summary>
    ''' Cria o arquivo autor.dll com a senha passada e retorna valor
    ''' </summary>
    ''' <param name="strSenha">Senha a ser gravada, convertida para hex antes</param>
    ''' <returns>True ou False</returns>
    ''' <remarks></remarks>
    Public Function CriarArquivoSenha(strSenha As String) As Boolean

        ' Hex-encodes strSenha with the same per-character scheme as CodificarSenha and overwrites
        ' autor.dll with it as a single line.
        Dim strHex As String, strSenhaX As String
        Dim i As Integer

        strHex = String.Empty
        For i = 1 To Len(strSenha)
            strHex = strHex & Hex(Asc(Mid(strSenha, i, 1)))
        Next

        strSenhaX = String.Concat(Application.StartupPath, "\autor.dll")
        Dim infoD As New System.IO.FileInfo(strSenhaX)

        ' Opening happens outside the Try, so an I/O error here propagates instead of returning
        ' False.
        Dim fstream As New System.IO.FileStream(String.Concat(Application.StartupPath, "\autor.dll"), System.IO.FileMode.Create, System.IO.FileAccess.Write)
        Dim sw As New System.IO.StreamWriter(fstream)


        Try
            sw.WriteLine(strHex)
        Catch ex As Exception
            ' False only for a failure while writing. The Finally closes the writer before the
            ' value reaches the caller.
            Return False

        Finally
            sw.Close()

        End Try
        Return True
    End Function

    ''' <summary>
    ''' Decodes the first line of autor.dll from hex pairs back to text. The reader is created
    ''' before the Try, so a missing file raises an exception to the caller rather than returning
    ''' the master password. Callers above check that the file exists first.
    ''' </summary>
    Public Function LerSenha() As String
        Dim strSenha As String
        Dim strFile As String
        Dim s As String
        Dim i As Integer
        Dim strHex As String
        Dim strHexDec As String
        strSenha = String.Empty

        strFile = String.Concat(Application.StartupPath, "\autor.dll")

        s = String.Empty
        'cria um objeto
        Dim objReader As New System.IO.StreamReader(strFile, System.Text.Encoding.Default, False)
        Try

            s = objReader.ReadLine
            s = Trim(s)

            strHex = s

            strHexDec = String.Empty
            ' Pairs are read two digits at a time. For example, "616263" decodes to "abc". An
            ' invalid pair makes Chr or the conversion throw, which leads to the Catch.
            For i = 1 To Len(strHex) Step 2
                strHexDec = strHexDec & Chr("&H" & Mid(strHex, i, 2))
            Next

            Return strHexDec


        Catch ex As Exception

            ' Any decode error yields the master password, and the Finally closes the reader.
            Return strSenhaMaster

        Finally

            objReader.Close()
        End Try


    End Function

    ''' <summary>
    ''' Older reader: it returns the decoded password only when its length is 6 to 17. Otherwise it
    ''' deletes autor.dll and returns strSenhaMaster.
    ''' </summary>
    Public Function LerSenha_OLD() As String
        Dim strFile As String
        Dim strSenha As String
        Dim s As String
        Dim i As Integer
        Dim strHexSenha As String
        Dim strHexDec As String
        strSenha = String.Empty

        strFile = String.Concat(Application.StartupPath, "\autor.dll")

        Dim infoD As New System.IO.FileInfo(strFile)

        Dim objReader As System.IO.StreamReader
        s = String.Empty

        Dim testarFalhaSenha As Boolean

        Try
            ' Failure to open the file goes to the outer Catch and returns the master password
            ' without attempting a delete.
            objReader = New System.IO.StreamReader(strFile, System.Text.Encoding.Default, False)
            Try
                s = objReader.ReadLine
                s = Trim(s)
                strHexSenha = s
                strHexDec = String.Empty
                For i = 1 To Len(strHexSenha) Step 2
                    strHexDec = strHexDec & Chr("&H" & Mid(strHexSenha, i, 2))
                Next

                strSenha = strHexDec
                ' "> 5 And < 18" is the same 6 to 17 range used by CriticarSenha and
                ' LerCriarSenha.
                If strSenha.Length > 5 And strSenha.Length < 18 Then
                    Return strSenha
                End If
                testarFalhaSenha = True


            Catch ex As Exception
                testarFalhaSenha = True
            Finally
                objReader.Close()

            End Try

        Catch ex As Exception
            Return strSenhaMaster
        End Try

        ' Reached after an out-of-range length or a decode error. The reader is already closed by
        ' the inner Finally, so the file can be deleted.
        If testarFalhaSenha Then

            Try
                ' Delete errors are ignored. The master password is returned in either case.
                My.Computer.FileSystem.DeleteFile(strFile)

            Catch ex As Exception

            End Try

        End If


        Return strSenhaMaster
    End Function

    ''' <summary>
    ''' Shows a message and returns False when the trimmed password is shorter than 6 or longer than
    ''' 17 characters. Leading and trailing spaces do not count toward the length.
    ''' </summary>
    Public Function CriticarSenha(senha As String) As Boolean
        Dim intQtdChar As Integer
        intQtdChar = Trim(senha).Length
        If intQtdChar > 17 Or intQtdChar < 6 Then
            MsgBox("A senha deve ter de 6 a 17 caracteres.", vbInformation, "Senha inválida...")
            Return False
        End If
        Return True
    End Function


    ''' <summary>
    ''' Produces the same hex form written to autor.dll, so the result can be compared directly with
    ''' the file's first line by ValidaSenha. For example, "ab" gives "6162".
    ''' </summary>
    Public Function CodificarSenha(senha As String) As String

        Dim strHex As String
        Dim i As Integer
        Dim strHexSenha As String

        strHex = String.Empty
        For i = 1 To senha.Length
            strHex = strHex & Hex(Asc(Mid(senha, i, 1)))
        Next
        strHexSenha = strHex

        Return strHexSenha


    End Function

    ''' <summary>
    ''' Compara a senha codificada com a senha gravada no arquivo
    ''' </summary>
    ''' <param name="hexSenha">Senha em hex</param>
    ''' <returns>True ou False</returns>
    Public Function ValidaSenha(ByRef hexSenha As String) As Boolean


        ' Shows "Senha inválida" when the file is missing or the text does not match. Read errors
        ' return False silently.
        Dim info As New System.IO.FileInfo(String.Concat(Application.StartupPath, "\autor.dll"))
        Dim strString As String


        If Not info.Exists Then
            MsgBox("Senha inválida.", vbInformation, "Senha...")
            Return False
        End If
        strString = String.Empty
        Try

            'Leitura do arquivo
            Dim objReader As New System.IO.StreamReader(String.Concat(Application.StartupPath, "\autor.dll"), System.Text.Encoding.Default, False)
            Try
                strString = objReader.ReadLine
                strString = Trim(strString)
                ' Only the file side is trimmed. Under Option Compare Text this comparison ignores
                ' case, so hex digits in upper or lower case both match.
                If strString = hexSenha Then
                    Return True
                Else
                    MsgBox("Senha inválida.", vbInformation, "Senha...")
                    Return False
                End If
            Catch ex As Exception
                ' Errors while reading return False without a message. The Finally closes the
                ' reader first.
                Return False
            Finally
                objReader.Close()
            End Try
        Catch ex As Exception
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Loads the whole balance table named by strSaldoVersao into dSetSaldo as "saldoLivro", sorted
    ''' by DiaSaldoAtual. It returns False and shows the database message when the query fails.
    ''' </summary>
    Public Function PreencherDSetSaldo() As Boolean

        ' Clearing first makes Fill build a fresh table instead of adding rows to the previous
        ' load.
        If dSetSaldo.Tables.Count > 0 Then
            dSetSaldo.Tables.Clear()
        End If

        Try
            myConexaoF.Open()
            Dim strSQL As String
            Dim strSelect As String
            strSQL = String.Empty
            strSQL = "SELECT * FROM "
            ' The table name comes from the shared strSaldoVersao global and is concatenated
            ' directly into the SQL text.
            strSQL &= strSaldoVersao
            strSQL &= " ORDER BY DiaSaldoAtual"

            strSelect = strSQL
            Dim comandoSelect As New FirebirdSql.Data.FirebirdClient.FbCommand(strSelect, myConexaoF)
            objAdaptadorF.SelectCommand = comandoSelect
            objAdaptadorF.Fill(dSetSaldo, "saldoLivro")
        Catch ex As Exception
            MsgBox("Banco de dados com problemas. Veja na Ajuda como recuperar sua base dados." & vbNewLine & ex.Message, vbCritical, "ERRO ao acessar banco de dados")
            Return False

        Finally
            myConexaoF.Close()
        End Try

        Return True

    End Function


    ''' <summary>
    ''' Cria nova tabela EntradaSaidaXXXX para nome passado.
    ''' Haverá indexação para saber qual ano pertence os dados da tabela de EntradaSaida
    ''' </summary>
    ''' <param name="ano">Ano para qual vai ser criada tabela</param>
    ''' <returns>True se criou ou False se não.</returns>
    Public Function CriarTableEntradaSaida(ano As Integer) As Boolean
        Dim nome As String
        ' The year is appended to the base name, so each year gets its own EntradaSaida table.
        nome = "EntradaSaida" & Convert.ToString(ano)

        Try
            ' Each of these table builders opens the shared connection itself and closes it in
            ' Finally, so the connection must be closed when they are called.
            myConexaoF.Open()

            Dim strSQL As String
            strSQL = String.Empty
            strSQL = "CREATE TABLE "
            strSQL &= nome
            ' Defines an identity key IdES, the owning balance id, a 25-character description, an
            ' amount and a yes/no flag.
            strSQL &= "  ([IdES] INTEGER IDENTITY, [IdSaldo] INTEGER, [HistoricoES] CHAR(25)," & _
            "[ValorES] CURRENCY, [ES] YESNO, CONSTRAINT [PrimKey_Nome] PRIMARY KEY ([IdES]))"


            Dim CommandoCriar As New FirebirdSql.Data.FirebirdClient.FbCommand(strSQL, myConexaoF)
            CommandoCriar.ExecuteNonQuery()

        Catch ex As Exception
            MsgBox("ERRO ao criar tabela. O sistema retornou: " & vbNewLine & ex.Message, vbInformation, "Erro...")
            ' Any failure, including an already existing table, is reported to the user and
            ' returns False.
            Return False
        Finally

            myConexaoF.Close()

        End Try


        Return True


    End Function


    ''' <summary>
    ''' Cria nova tabela SaldoXXXX para nome passado.
    ''' Haverá indexação para saber qual ano pertence os dados da tabela de EntradaSaida
    ''' </summary>
    ''' <param name="ano"></param>
    ''' <returns>True se criou ou False se não.</returns>
    ''' <remarks></remarks>
    Public Function CriarTableSaldo(ano As Integer) As Boolean
        ' Builds the per-year Saldo table the same way as CriarTableEntradaSaida, with the year
        ' appended to the name.
        Dim nome As String
        nome = "Saldo" & Convert.ToString(ano)

        Try
            myConexaoF.Open()

            Dim strSQL As String
            strSQL = String.Empty
            strSQL = "CREATE TABLE "
            strSQL &= nome
            ' Columns: identity key IdSaldo, the balance date, the balance amount and a
            ' 25-character description.
            strSQL &= "  ([IdSaldo] INTEGER IDENTITY, [DiaSaldoAtual] DATE, [SaldoAtual] CURRENCY, [Historico] CHAR(25), " & _
            " CONSTRAINT [PrimKey_Nome] PRIMARY KEY ([IdSaldo]))"
            Dim CommandoCriar As New FirebirdSql.Data.FirebirdClient.FbCommand(strSQL, myConexaoF)
            CommandoCriar.ExecuteNonQuery()


        Catch ex As Exception
            MsgBox("ERRO ao criar tabela. O sistema retornou: " & vbNewLine & ex.Message, vbInformation, "Erro...")
            Return False
        Finally

            myConexaoF.Close()

        End Try


        Return True


    End Function

    ''' <summary>
    ''' Per-year table holding each item's previous unit value and previous stock quantity. It uses
    ''' the same open, execute and close pattern, returning False with a message on failure.
    ''' </summary>
    Public Function CriarTableEstoqueAnterior(ano As Integer) As Boolean
        Dim nome As String
        nome = "EstoqueAnterior" & Convert.ToString(ano)

        Try
            myConexaoF.Open()

            Dim strSQL As String
            strSQL = String.Empty
            strSQL = "CREATE TABLE "
            strSQL &= nome
            ' Columns: identity key IdEstAnterior, item id, previous unit value and previous stock
            ' count.
            strSQL &= "  ([IdEstAnterior] INTEGER IDENTITY, [IdItem] INTEGER, [VUAnterior] CURRENCY, [EstoqueAnterior] INTEGER, " & _
            "CONSTRAINT [PrimKey_Nome] PRIMARY KEY ([IdEstAnterior]))"
            Dim CommandoCriar As New FirebirdSql.Data.FirebirdClient.FbCommand(strSQL, myConexaoF)
            CommandoCriar.ExecuteNonQuery()


        Catch ex As Exception
            MsgBox("ERRO ao criar tabela EstoqueAnterior. O sistema retornou: " & vbNewLine & ex.Message, vbInformation, "Erro...")
            Return False
        Finally

            myConexaoF.Close()

        End Try


        Return True

    End Function

    ''' <summary>
    ''' Per-year table of unit values per item and day, with separate entry and exit values. Errors
    ''' return False after a message.
    ''' </summary>
    Public Function CriarTableItemValorUnitario(ano As Integer) As Boolean
        Dim nome As String
        nome = "ItemValorUnitario" & Convert.ToString(ano)

        Try
            myConexaoF.Open()

            Dim strSQL As String
            strSQL = String.Empty
            strSQL = "CREATE TABLE "
            strSQL &= nome
            ' Columns: identity key IdVU, item id, entry unit value, exit unit value and the day
            ' the values apply to.
            strSQL &= "  ([IdVU] INTEGER IDENTITY, [IdItem] INTEGER, [VUentrada] CURRENCY, [VUsaida] CURRENCY,[DiaVU] DATE, " & _
            "CONSTRAINT [PrimKey_Nome] PRIMARY KEY ([IdVU]))"
            Dim CommandoCriar As New FirebirdSql.Data.FirebirdClient.FbCommand(strSQL, myConexaoF)
            CommandoCriar.ExecuteNonQuery()


        Catch ex As Exception
            MsgBox("ERRO ao criar tabela EstoqueAnterior. O sistema retornou: " & vbNewLine & ex.Message, vbInformation, "Erro...")
            Return False
        Finally

            myConexaoF.Close()

        End Try


        Return True

    End Function

End Module

' Holds the program's shared state as module-level fields: installation and trial state, window
' and printer settings, password fields, per-year table names and many DataSets that other code
' fills and reads. ConfigurarStringVersao sets the per-year names from a year string, and these
' strings stay Nothing until it has run. CriarDsetAtualizarModelo resets the working table of
' dSetAtualizarEstoque. VerificarEsthorDll reads a six-digit installation number from a
' hex-encoded file under the user's ApplicationData folder, or creates one. Write_configTXT saves
' the window and printer fields to a text file beside the executable. Verificar_PermitirOperacao
' uses a stored counter to limit operations when serialValido is False.
Option Compare Text
Imports System.Data.OleDb
Imports System.Text
Imports System.Security.Cryptography
Imports System.IO
Imports FirebirdSql.Data.FirebirdClient
Partial Module ModuloECU

	Public strNumInstalacaoStandard As String = "123456" ' Numero provisorio... para cada instalação deve ser mudado, gravado em ...\CriptoKnowPath\MachineID\author.dll
	Public strNumeroInstalacaoAuthor As String						' é o numero real gravado no computador (acima) 
	Public strNumeroInstalacaoECUthor As String						' é o numero real gravado no padrao (abaixo 1)
	Public strNomeEmpresaStandard As String = "EstoqueCupom - em Teste"
	Public strPrograma As String = "Teste"
	Public strVersao As String = "v.2 1911"
	Public diaExpira As DateTime
	''' <summary>
	''' Module fields initialize in declaration order, so strVersao is already set here and
	''' passPhrase ends with the version text; changing strVersao's initializer changes passPhrase
	''' too.
	''' </summary>
	Public passPhrase As String = "srmn..." & strVersao
	Public strNumeroSerial As String
	Public serialValido As Boolean
	''' <summary>
	''' Ten entries, with index 0 equal to the default strPrograma value.
	''' </summary>
	Public arrPrograma() As String = {"Teste", "EstoqueCupom", "AgendaFiado", "LivroCaixaRF", "sem uso", _
	"sem uso", "sem uso", "sem uso", "sem uso", "sem uso"}
	Public strServidorCliente As String
	''' <summary>
	''' Limit read by Verificar_PermitirOperacao: a stored counter above this value makes it refuse
	''' the operation.
	''' </summary>
	Public cliquesPermitidos As Integer = 200
	Public strCliquesPermitidos As String     ' para controle de salvaguarda de uso do programa
	''' <summary>
	''' Relative name; Write_configTXT joins it to Application.StartupPath, so the file sits beside
	''' the executable.
	''' </summary>
	Public strConfigFile As String = "ecuConfig.txt"
	Public strEnderecoServer As String = String.Empty
	Public strMinMax As String = "Normal"
	Public xOrigem As Int32 = 0
	Public yOrigem As Int32 = 0
	Public wSize As Int32 = 745
	Public hSize As Int32 = 486
	Public prnPrinter As String = "Fiscal"
	Public prnFonte As Int32 = 6
	Public prnLarguraPapel As Int32 = 80
	Public hostName As String = String.Empty
	Public arrConfig() As String					' para leitura do arquivo acima
	''' <summary>
	''' In VB the bound 2 is the last index, so the array has three slots, 0 to 2.
	''' </summary>
	Public arrSenha(2) As Int32					' guarda o IDSenha, hierarquia e uma unica utilizacao (diferente de 1)
	Public senhaMasterOk As Boolean
	Public strSenhaMaster As String = "estoquemaster1"
	Public senhaLidaCriada As String
	Public nomeSenha As String = String.Empty
	Public senhaSenha As String = String.Empty
	Public nivelSenha As String = String.Empty
	''' <summary>
	''' Ten levels, with index 0 as the highest-named level, Administrador.
	''' </summary>
	Public arrNivel() As String = {"Administrador", "Supervisor", "Gerente", "Operador 3", _
	"Operador 4", "Operador 5", "Operador 6", "Operador 7", "Operador 8", "Operador 9"}
	Public senhaRequerida As String
	Public nivelRequerido As Integer
	Public senhaValidada As Boolean
	''' <summary>
	''' Evaluated when the module is first touched, so reports default to the executable's folder.
	''' </summary>
	Public rptPath As String = Application.StartupPath
	Public intTempoCobertura As Integer = 30 ' com base no esto. minimo de dias em que se pretende vender o item
	Public dteTemp As DateTime
	Public decTemp As Decimal = 0
	Public intTemp As Integer = 0
	Public strTemp As String = String.Empty
	Public dteInicialEstoque As DateTime
	Public dteFinalEstoque As DateTime ' para selecionar o dSet do saldo anterior
	Public dteInicialPeriodo_Lucro As DateTime
	Public dteFinalPeriodo_Lucro As DateTime
	Public dteInicialPeriodo_Saida As DateTime
	Public dteFinalPeriodo_Saida As DateTime
	Public dteInicialPeriodo_Giro As DateTime
	Public dteFinalPeriodo_Giro As DateTime
	Public intVersao As Integer
	Public intAnoLivro As Integer
	Public strLivroVersao As String
	Public strEntradaSaidaVersao As String
	Public strSaldoVersao As String
	Public strSaldoAnteriorVersao As String
	Public strEstoqueAnteriorItemVersao As String
	Public strMinMaxVersao As String
	Public strLucroBrutoVersao As String
	Public strMovimentoVersao As String
	Public strMovExcluidoVersao As String
	Public strItemValorUnitarioVersao As String
	Public strSumSaiVersao As String
	Public intIdMov As Int32
	Public strLivroCorrente As String
	Public strConnString As String
	Public strPathApp As String
	Public strConexaoF As String
	Public myConexaoEstoque As OleDbConnection
	Public myConexaoMain As OleDbConnection
	''' <summary>
	''' Created up front, unlike the two OleDb connections above, which stay Nothing until code
	''' assigns them.
	''' </summary>
	Public myConexaoF As New FbConnection
	Public objAdaptadorA As OleDbDataAdapter
	Public objAdaptadorF As New FbDataAdapter
	Public objAdaptador As OleDbDataAdapter
	Public dSetLivro As New DataSet
	Public dSetLivroMes As New DataSet
	Public dSetLivroAnterior As New DataSet
	Public dSetEmpresa As New DataSet
	Public dSetES As New DataSet
	Public dSetESAnterior As New DataSet
	Public dSetEntrada As New DataSet
	Public dSetSaida As New DataSet
	Public dSetGrafico_Saida As New DataSet
	Public dSetSaida_Grafico As New DataSet
	Public dSetGrid_Saida As New DataSet
	Public dSetSaida_Mensal As New DataSet
	Public dSetSaidaPeriodo As New DataSet
	Public dSetSumEntrada As New DataSet
	Public dSetSumEntradaG As New DataSet
	Public dSetSumSaida As New DataSet
	Public dSetSumSaidaG As New DataSet
	Public dSetLucroBruto As New DataSet
	Public dSetLucroPeriodo As New DataSet
	Public dSetLucroBruto_Grafico As New DataSet
	Public dSetLucroBruto_Grid As New DataSet
	Public dSetLucroBrutoG As New DataSet
	Public dSetGiro As New DataSet
	Public dSetGiro_EstoqueMedio As New DataSet
	Public dSetGiro_Saida As New DataSet
	Public dSetGrafico As New DataSet
	Public dSetGiro_IdItem_Giro As New DataSet
	Public dSetGiroFull As New DataSet
	Public dSetItemValorUnitario As New DataSet
	Public dSetItemValorUnitarioG As New DataSet
	Public dSetIVU_UmItem As New DataSet
	Public dSetHistorico As New DataSet
	Public dSetHistoricoE As New DataSet
	Public dSetHistoricoS As New DataSet
	Public dSetItem As New DataSet
	Public dSetItemG As New DataSet
	Public dSetSumES As New DataSet
	Public dSetSaldo As New DataSet
	Public dSetSaldoAnterior As New DataSet
	Public dSetLastDay As New DataSet
	Public dSetResumoE As New DataSet
	Public dSetResumoS As New DataSet
	Public dSetRelatorio As New DataSet
	Public dSetRelatorio2 As New DataSet
	Public dSetRelatorio3 As New DataSet
	Public dSetTotais As New DataSet
	Public dSetDialog As New DataSet
	Public dSetConfig As New DataSet
	Public dSetAno As New DataSet
	Public dSetMes As New DataSet
	Public dSetDia As New DataSet
	Public dSetUmItem As New DataSet
	''' <summary>
	''' Bound 5 gives six slots, indices 0 to 5.
	''' </summary>
	Public arrUmItem(5) As String
	Public dSetUnidade As New DataSet
	Public dSetMovItem As New DataSet
	Public dSetEstoqueAtual As New DataSet
	Public dSetEstoqueTotal As New DataSet
	Public dSetItemValorUnitario_Last As New DataSet
	Public dSetFornecedor As New DataSet
	Public dSetSumES_SaldoAnt_Item As New DataSet
	Public dSetMinMax As New DataSet
	Public dSetLucro As New DataSet
	Public dSetMovimento As New DataSet
	Public dSetMovimentoG As New DataSet
	Public dSetMovExcluido As New DataSet
	Public dSetTotalDiario As New DataSet
	Public dSetMovList As New DataSet
	Public dSetUpdate As New DataSet
	Public dSetUpdate_Movimento As New DataSet
	Public dSetUpdate_EstoqueAnterior As New DataSet
	Public fromRecalcularEstoque As Boolean
	Public dSetSub_IVU As New DataSet
	Public dSetSub_Lucro As New DataSet
	Public dSetSub_Giro As New DataSet
	Public dSetSub_Saida As New DataSet
	Public dSetXML As New DataSet
	Public dSetEditar As New DataSet
	Public dSetAtualizarEstoque As New DataSet
	Public dSetAtualizarEstoqueView As New DataSet
	Public dSetGerente As New DataSet
	Public dSetGerenteId As New DataSet
	Public dSetGerente_UmItem As New DataSet
	Public dSetDadosGerenciais As New DataSet
	Public dSetSenha As New DataSet
	Public dSetOrigem As New DataSet
	Public dSetEstoqueAnterior As New DataSet
	Public dSetEstoqueAnteriorG As New DataSet
	Public dSetCupom As New DataSet
	Public dSet_CupomInput As New DataSet
	Public dSet_CupomUI As New DataSet
	Public dSet_CupomItem As New DataSet
	Public dSetCupomEntrada As New DataSet
	Public dSet_CupomEntradaInput As New DataSet
	Public dSet_CupomEntradaUI As New DataSet
	Public dSet_CupomEntradaItem As New DataSet
	Public dSetInventario As New DataSet
	Public dSetInventarioMov As New DataSet
	Public dSetServerClient As New DataSet
	''' <summary>
	''' Twelve entries, with index 0 for January, in the same order as arrNomeMes below.
	''' </summary>
	Public arrDiasDoMes() As Int32 = {31, 28, 31, 30, 31, 30, 31, 31, 30, 31, 30, 31}
	Public arrNomeMes() As String = {"Janeiro", "Fevereiro", "Março", "Abril", "Maio", "Junho", "Julho", "Agosto", _
	"Setembro", "Outubro", "Novembro", "Dezembro"}
	Public arrMovimentoVersao As New ArrayList
	''' <summary>
	''' Ten slots, indices 0 to 9.
	''' </summary>
	Public arrParReport(9) As String
	Public livroVazio As Boolean
	Public novaEntrada As Boolean
	Public novaSaida As Boolean
	Public editarEntrada As Boolean
	Public editarSaida As Boolean
	Public anoValido As Boolean
	Public cliqueGridLivro As Boolean
	Public nonNumberEntered As Boolean ' para não deixar fixar o cursor quando digita texto em textbox
	Public refazerSaldos As Boolean ' para atualizar todo o estoque (ES, dia, inicial) ao alterar saldo inicial
	Public limparLivro As Boolean
	Public saveMsg As Boolean
	Public indexGridLivro As Integer
	Public intIdLivro As Long
	Public idLivroSaldoInicial As Long
	Public diaSelGridLivro As DateTime
	Public saldoSelecionado As Decimal
	Public SaldoAnteriorSel As Decimal
	Public intIdLastDay As Long
	Public indexAnoMultiLivro As Integer
	Public anoSelecionado As Int32
	Public mesSelecionado As Int32
	Public diaSelecionado As DateTime
	Public anoParaExcluir As Int32
	Public dteInicialLivro As DateTime
	Public dteFinalLivro As DateTime
	Public dblSaldoInicial As Double
	Public dblSaldoFinal As Double
	Public intIdItem As Integer
	Public intIdReduzido As Integer
	Public intIdEmpresa As Integer
	Public strProprietarioStandard As String = "Proprietário do programa: menu Cadastrar/Proprietário"
	''' <summary>
	''' Works only because strProprietarioStandard is declared above it, so this starts as that
	''' placeholder text.
	''' </summary>
	Public strProprietario As String = strProprietarioStandard
	Public strNomeEmpresa As String
	Public strEndEmpresa As String
	Public strInfEmpresa As String
	Public strCnpjEmpresa As String
	Public strServidor As String
	Public strSaldoAnterior As String
	Public strSaldoFinalAnual As String
	Public reportIndex As Integer ' para exibir a janela de caixa de dialogo correta para o relatorio do Livro;
	Public saldoAtual As Decimal
	Public saldoAnterior As Decimal
	Public anoAincluir As Integer
	Public livroMulti As Boolean
	''' <summary>
	''' Shown by Verificar_PermitirOperacao when the operation counter is past cliquesPermitidos.
	''' </summary>
	Public MsgCorrompido As String = "Operação NÃO realizada!" + vbNewLine + _
	"O Serial de ativação parece corrompido ou inválido." + vbNewLine + _
	"Entre com um serial válido." + vbNewLine + _
	"Por favor, veja no menu Serial/Obter Serial como proceder."
	Public Msgesthor As String = "Erro ao configurar o programa (access denied-frmLoad-ES)."
	Public MsgAuthor As String = "Erro ao configurar o programa (access denied-frmLoad-AU)."
	Public MsgSerial As String = "Erro ao configurar o programa (access denied-Serial Input)."
	Public MsgAtualizado As String = "Resumo mensal atualizado com sucesso!"
	Public MsgLivro As String = "ControlES..."
	Public fimBar As Boolean
	''' <summary>
	''' Win32 ShowWindow via P/Invoke: it takes a window handle and a show command, and returns
	''' whether the window was visible before the call.
	''' </summary>
	Public Declare Function ShowWindow Lib "user32.dll" (ByVal hwnd As IntPtr, ByVal CmdShow As Integer) As Boolean
	Public ThreadAguarde As Threading.Thread
	Public strAguarde As String = String.Empty
	Public notTotalizarCupom As Boolean
	Public editarCupom As Boolean
	Public intOrigemMovimento As Integer
	Public intTipoEditar As Integer
	Public msgShown As Boolean = False  ' para marcar uma msgCaixa válido para um só movimento (no formNovoItem por enquanto)
	Public arrCifra() As String = {"3h", "f0", "E3", "f1", "fA", "EA", "3E", "0A", "1E", "E1"}

	Public strLog As String = String.Empty
	Public nomeFileLog As String = String.Empty
	Public entradas As Integer = 0
	Public saidas As Integer = 0
	Public estAnterior As Integer = 0
	Public IndexGiro As Integer
	Public IndexSaida As Integer
	' para atualizacao do estoque
	Public intIdCupom As Integer
	Public dteDiaCupom As DateTime
	Public intIdCupomEntrada As Integer
	Public dteDiaCupomEntrada As Date
	Public intIdCupomSelecionado As Integer
	Public intIdServerClient As Integer
	Public strNomeServerClient As String
	Public strFormaPagamento As String = String.Empty
	Public strClienteCupom As String = String.Empty
	Public intParcela As Integer = 1 ' para calcular o vencimento da conta apagar (se vender a prazo, a depender da parcela)
	
	''' <summary>
	''' Builds the per-year table names, for example "2019" gives "Movimento2019". Only these seven
	''' names are set here. The other *Versao strings are left as they were. The year's SumSai is
	''' made available as a view over Movimento.
	''' </summary>
	Public Sub ConfigurarStringVersao(ByVal ano As String)
		' The year is appended verbatim with no check, so any text passed in becomes part of each
		' table name.
		strMovimentoVersao = "Movimento" & ano
		strMovExcluidoVersao = "MovExcluido" & ano
		strEstoqueAnteriorVersao = "EstoqueAnterior" & ano
		strLucroBrutoVersao = "LucroBruto" & ano
		strSumSaiVersao = "SumSai" & ano
		strSumEntVersao = "SumEnt" & ano
		strItemValorUnitarioVersao = "ItemValorUnitario" & ano
		' Runs after every name above is assigned, so anything it reaches sees the new year's
		' names.
		Call CriarViewSumSai(ano)
	End Sub
	''' <summary>
	''' Builds an empty fourteen-column schema and makes it the only table of dSetAtualizarEstoque,
	''' so callers can rely on Tables(0) having these columns and no rows.
	''' </summary>
	Public Sub CriarDsetAtualizarModelo()
		Dim objTabela As New DataTable
		Dim colIdMov As DataColumn = objTabela.Columns.Add("IdMov", Type.GetType("System.Int32"))
		Dim colIdItem As DataColumn = objTabela.Columns.Add("IdItem", Type.GetType("System.Int32"))
		Dim colCodItem As DataColumn = objTabela.Columns.Add("CodItem", Type.GetType("System.String"))
		Dim colNomeItem As DataColumn = objTabela.Columns.Add("NomeItem", Type.GetType("System.String"))
		Dim colVUItem As DataColumn = objTabela.Columns.Add("VUItem", Type.GetType("System.Decimal"))
		Dim colCodUnidade As DataColumn = objTabela.Columns.Add("CodUnidade", Type.GetType("System.String"))
		Dim colQuantE As DataColumn = objTabela.Columns.Add("QuantE", Type.GetType("System.Int32"))
		Dim colQuantS As DataColumn = objTabela.Columns.Add("QuantS", Type.GetType("System.Int32"))
		Dim colDiaMov As DataColumn = objTabela.Columns.Add("DiaMov", Type.GetType("System.DateTime"))
		Dim colValorMov As DataColumn = objTabela.Columns.Add("ValorMov", Type.GetType("System.Decimal"))
		Dim colIdNewMovimento As DataColumn = objTabela.Columns.Add("IdNewMovimento", Type.GetType("System.Int32"))
		Dim colComentario As DataColumn = objTabela.Columns.Add("Comentario", Type.GetType("System.String"))
		Dim colOrigem As DataColumn = objTabela.Columns.Add("Origem", Type.GetType("System.Int32"))
		Dim colTipo As DataColumn = objTabela.Columns.Add("Tipo", Type.GetType("System.Int32"))
		' Clearing first drops any earlier table and its rows; without it the new table would be
		' added after the old one and Tables(0) would keep the stale data.
		If dSetAtualizarEstoque.Tables.Count > 0 Then dSetAtualizarEstoque.Tables.Clear()
		dSetAtualizarEstoque.Tables.Add(objTabela)
	End Sub
	''' <summary>
	''' Same pattern as CriarDsetAtualizarModelo, with eight display-named columns in
	''' dSetAtualizarEstoque.Tables(0)... rather dSetAtualizarEstoqueView.Tables(0), which it leaves
	''' empty.
	''' </summary>
	Public Sub exclOLD_CriarDsetAtualizarModelo_ViewEditar()
		Dim objTabela As New DataTable
		Dim colDiaMov As DataColumn = objTabela.Columns.Add("DiaDoMovimento", Type.GetType("System.DateTime"))
		Dim colCodItem As DataColumn = objTabela.Columns.Add("CodigoDoItem", Type.GetType("System.String"))
		Dim colNomeItem As DataColumn = objTabela.Columns.Add("NomeDoItem", Type.GetType("System.String"))
		Dim colComentario As DataColumn = objTabela.Columns.Add("ComentarioDoItem", Type.GetType("System.String"))
		Dim colCodUnidade As DataColumn = objTabela.Columns.Add("UnidadeDoItem", Type.GetType("System.String"))
		Dim colQuant As DataColumn = objTabela.Columns.Add("QuantidadeDoItem", Type.GetType("System.Int32"))
		Dim colVUItem As DataColumn = objTabela.Columns.Add("ValorUnitarioDoItem", Type.GetType("System.Decimal"))
		Dim colValorMov As DataColumn = objTabela.Columns.Add("ValorTotalDoItem", Type.GetType("System.Decimal"))
		If dSetAtualizarEstoqueView.Tables.Count > 0 Then dSetAtualizarEstoqueView.Tables.Clear()
		dSetAtualizarEstoqueView.Tables.Add(objTabela)

	End Sub
	''' <summary>
	''' Returns True when a valid number is read or a new file is written, and False only when
	''' writing the new file fails; either way strNumeroInstalacaoECUthor holds the number to use.
	''' </summary>
	Public Function VerificarEsthorDll() As Boolean
		' Verifica se o arquivo com o serial 'esthor.dll' foi criado inicialmente.
		' Um arquivo dll foi utilizado para dificultar a manipulação do serial.
		' Determinado arquivo é criado por customização no modulo ModuloSerial...
		' Caso não exista, ou no caso de alguém mudar o caminho de encriptação (criptoknowpath),
		' afetanto o programa...a) duas rotinas, para frmload e Serial Input foram adotadas.
		' Call VerificarCminhoInstalacao (frmLoad)
		' Call SerialInputLoad
		Dim fi As System.IO.FileInfo
		Dim boolArqErrado As Boolean = False
		' ApplicationData is the per-user roaming folder, so each Windows user has a separate
		' file.
		Dim strCaminhoEsthordll As String = Path.GetFullPath(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData))
		strCaminhoEsthordll += "\esthor.dll"
		fi = New System.IO.FileInfo(strCaminhoEsthordll)
		If fi.Exists = True Then
			Dim objStreamR As StreamReader ' Objeto para leitura na lista
			Try
				' The file is read with the system's default ANSI encoding and byte-order-mark
				' detection switched off, matching the plain hex text written below.
				objStreamR = New StreamReader(strCaminhoEsthordll, System.Text.Encoding.Default, False)
				Try
					strNumeroInstalacaoECUthor = objStreamR.ReadLine ' Le o numero presente
					Dim strNumero As String = String.Empty
					' Each pair of hex digits becomes one character, so "313233" would give "123";
					' a non-hex pair makes CInt throw, which is caught below and forces the file
					' to be rebuilt.
					For i As Integer = 1 To Len(strNumeroInstalacaoECUthor) Step 2
						strNumero &= Chr(CInt("&H" & Mid(strNumeroInstalacaoECUthor, i, 2)))
					Next
					strNumeroInstalacaoECUthor = strNumero
					' The decoded text must have exactly six characters, and Integer.Parse throws
					' on non-digits, sending that case to the Catch as well.
					If strNumeroInstalacaoECUthor.Length = 6 Then
	 					Dim numTemp As Integer = Integer.Parse(strNumeroInstalacaoECUthor)
						Return True
					End If
					' Reached when the length is not six; the file is then overwritten with a new
					' number.
					boolArqErrado = True
				Catch ex As Exception
					boolArqErrado = True
				Finally
					' The reader is closed on every path, including the Return True above.
					objStreamR.Close()
				End Try
			Catch ex As Exception
				' Catches failures in opening the reader, such as a locked file; in that case the
				' inner Finally never runs because the reader was never assigned.
				boolArqErrado = True
			End Try
		End If
		' FileMode.Create truncates an existing bad file. Opening the stream is outside the Try,
		' so a failure here goes to the caller instead of returning False.
		If Not fi.Exists Or boolArqErrado = True Then
			' cria o arquivo com o numero encriptado
			Dim objStream As New FileStream(strCaminhoEsthordll, FileMode.Create, FileAccess.Write)
			Dim objStreamW As New StreamWriter(objStream)
			Dim numHex As String
			Dim strStandardNumberInstall As String = Now.ToString
			' Example: with Day+Hour = 9, Month+Minute = 8 and Year+Second = 2047, the number
			' becomes "47" & "08" & "09" = "470809".
			Dim numero As Integer = Now.Day + Now.Hour
			Dim numero2 As Integer = Now.Month + Now.Minute
			Dim numero3 As Integer = Now.Year + Now.Second
			Dim numeroChave As String = Convert.ToString(numero3)
			' Takes the last two digits of the four-digit Year+Second sum.
			numeroChave = numeroChave.Substring(2, 2)
			strNumeroInstalacaoECUthor = numeroChave
			' Month+Minute is at most 71 and Day+Hour at most 54, and "0#" pads values below 10,
			' so each part is two digits and the whole number always has six, which passes the
			' length check on the next read.
			strNumeroInstalacaoECUthor &= Format(numero2, "0#")
			strNumeroInstalacaoECUthor &= Format(numero, "0#")
			numHex = String.Empty
			For i As Integer = 1 To Len(strNumeroInstalacaoECUthor)
				' Each digit character becomes its two-digit ASCII hex code, so the six digits
				' produce a twelve-character line that the Step 2 loop above turns back into six
				' digits.
				numHex &= Hex(Asc(Mid(strNumeroInstalacaoECUthor, i, 1)))
			Next
			Try
				objStreamW.WriteLine(numHex)
				objStreamW.Close()
			Catch ex As Exception
				' If writing fails, the default number is used for this run and no valid file
				' exists, so the next call tries to create it again.
				strNumeroInstalacaoECUthor = strNumInstalacaoStandard
				MsgBox(Msgesthor & "O sistema retornou: " & ex.Message, MsgBoxStyle.Information, "Erro...")
				Return False
			Finally
				objStreamW.Close()
			End Try
		End If
		Return True
	End Function

	''' <summary>
	''' VAZIO is 0, the default value of an uninitialized variable of this type.
	''' </summary>
	Public Enum ET
		VAZIO = 0
		ENTRADA = 1
		SAIDA = 2
	End Enum

	Public Enum Enum_TipoMov
		UnidadesSaida = 3
	End Enum

	Public Enum enumTypeOperacao
		op_en_cupom = 2
	End Enum

	Public Sub Write_configTXT()
		' ReDim(8) gives nine lines; Ler_arrConfig_UpdateVariaveis reads each of them back on load.
		ReDim arrConfig(8)
		arrConfig.SetValue("ServerAddress = " + strEnderecoServer, 0)
		arrConfig.SetValue("MinMax = " + strMinMax, 1)
		arrConfig.SetValue("wSize = " + wSize.ToString, 2)
		arrConfig.SetValue("hSize = " + hSize.ToString, 3)
		arrConfig.SetValue("xOrigem = " + xOrigem.ToString, 4)
		arrConfig.SetValue("yOrigem = " + yOrigem.ToString, 5)
		arrConfig.SetValue("prnPrinter = " + prnPrinter, 6)
		' These keys contain spaces, so code that reads them back must match the whole text before
		' " = ".
		arrConfig.SetValue("Tamanho da Fonte = " + prnFonte.ToString, 7)
		arrConfig.SetValue("Largura do Papel = " + prnLarguraPapel.ToString, 8)

		' WriteAllLines replaces the whole file; there is no Try, so an unwritable startup folder
		' raises an exception in the caller.
		Dim strConfigPath As String = Application.StartupPath + "\" + strConfigFile
		File.WriteAllLines(strConfigPath, arrConfig)
	End Sub

	''' <summary>
	''' Trial gate: a valid serial allows every operation; without one each operation is counted in
	''' line 2 of tecuth.dll, and past cliquesPermitidos it shows MsgCorrompido and refuses.
	''' </summary>
	Public Function Verificar_PermitirOperacao(ByVal operacao As enumTypeOperacao) As Boolean
		' With a valid serial the counter file is never opened and strCliquesPermitidos is left
		' unchanged.
		If serialValido Then Return True
		Dim path As String = System.IO.Path.GetFullPath(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)) & "\tecuth.dll"
		' The value starts above the limit, so any path that fails to read a count ends in
		' refusal.
		Dim nCliques As Integer = cliquesPermitidos + 1
		Try
			' The count is on the second line; a file with fewer than two lines makes linhas(1)
			' throw, and that is caught as a refusal.
			Dim linhas() As String = File.ReadAllLines(path, System.Text.Encoding.Default)
			' If the decoded second line is not an integer, the count is treated as over the
			' limit.
			If Not Integer.TryParse(DescriptografarNumero(linhas(1)), nCliques) Then nCliques = cliquesPermitidos + 1
			' Example with a limit of 200: a stored 150 is written back as 151 and the operation
			' is allowed; a stored 200 is written back as 201 and refused at the check below; a
			' stored 201 is left unchanged and refused.
			If nCliques <= cliquesPermitidos Then
				nCliques += 1
				linhas(1) = CriptografarNumero(nCliques.ToString)
				File.WriteAllLines(path, linhas, System.Text.Encoding.Default)
			End If
		Catch ex As Exception
			' A missing file, a read or write error, or an exception from the decoding or encoding
			' helpers all lead to refusal.
			nCliques = cliquesPermitidos + 1
		End Try
		' Holds the count after the increment, or the limit plus one when reading failed, for
		' display elsewhere.
		strCliquesPermitidos = nCliques.ToString
		If nCliques > cliquesPermitidos Then
			MsgBox(MsgCorrompido, MsgBoxStyle.Information, "Aviso...")
			Return False
		End If
		Return True
	End Function

End Module

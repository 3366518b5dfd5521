Option Compare Text

Imports FirebirdSql.Data.FirebirdClient
Imports System.IO
Imports Microsoft.Reporting.WinForms

Public Class frm_Main2

    ''' <summary>
    ''' Starts True, so Resize events raised while the form is being built do not write the config.
    ''' Load sets it to False just before it applies the saved window state, so the Resize events
    ''' caused by that restore do reach Write_configTXT.
    ''' </summary>
    Private formLoading As Boolean = True

    ''' <summary>
    ''' Win32 ShowWindow from user32. Load uses it to bring back the main window of a copy of this
    ''' program that is already running.
    ''' </summary>
    Private Declare Function ShowWindow Lib "user32.dll" (ByVal hwnd As IntPtr, ByVal CmdShow As Integer) As Boolean

    ''' <summary>
    ''' The values are the Win32 ShowWindow command codes passed as CmdShow. Of these, only Restore
    ''' (9) is used in this file.
    ''' </summary>
    Public Enum SW As Integer
        Hide = 0
        Normal = 1
        ShowMinimized = 2
        ShowMaximized = 3
        ShowNoActivate = 4
        Show = 5
        Minimize = 6
        ShowMinNoActive = 7
        ShowNA = 8
        Restore = 9
        ShowDefault = 10
        ForceMinimize = 11
        ''' <summary>
        ''' Shares the value 11 with ForceMinimize and names the highest valid code, not a separate
        ''' command.
        ''' </summary>
        Max = 11
    End Enum

    ''' <summary>
    ''' When one of the four selector pictures has focus, Tab moves focus around a fixed ring, Saida
    ''' to Entrada to Gerenciar to Item and back to Saida, and returns True so the form does no Tab
    ''' handling of its own. The forward flag is ignored here, so Shift+Tab moves the same way.
    ''' </summary>
    Protected Overrides Function ProcessTabKey(ByVal forward As Boolean) As Boolean
        If picSaida.Focused Then
            picEntrada.Focus()
            Return True
        End If

        If picEntrada.Focused Then
            picGerenciar.Focus()
            Return True
        End If

        If picGerenciar.Focused Then
            picItem.Focus()
            Return True
        End If

        If picItem.Focused Then
            picSaida.Focus()
            Return True
        End If

        ' Focus is on some other control, so the normal tab order applies.
        Return MyBase.ProcessTabKey(forward)
    End Function


    Private Sub frm_Main2_Activated(sender As Object, e As EventArgs) Handles Me.Activated

    End Sub

    ''' <summary>
    ''' Saves the bounds only when the window is Normal. The Maximized state has already been
    ''' written by the Resize handler, and a minimized window writes nothing here, so the last
    ''' Normal bounds stay in the file.
    ''' </summary>
    Private Sub frm_Main2_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Select Case Me.WindowState
            Case System.Windows.Forms.FormWindowState.Normal
                strMinMax = "Normal"
                xOrigem = Me.Location.X
                yOrigem = Me.Location.Y
                wSize = Me.Size.Width
                hSize = Me.Size.Height
                Write_configTXT()
        End Select
    End Sub

    Private Sub frm_Main_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The phrase joins a fixed prefix and strVersao, so its value depends on the version
        ' string that is loaded.
        passPhrase = "<passphrase>..." + strVersao

        Dim appReferencia As Process = Process.GetCurrentProcess ' NÃO FUNCIONA EM VISUAL STUDIO...
        Dim idCorrente As Integer = appReferencia.Id
        Dim iProcessId As Integer

        'previnir a execução de uma segunda cópia do aplicativo...
        Dim i As Integer
        Dim arrProcesso() As System.Diagnostics.Process
        Dim nomeProcesso As String

        nomeProcesso = appReferencia.ProcessName
        ' The list includes this process as well, so a length above 1 means at least one other
        ' copy with the same process name is running.
        arrProcesso = System.Diagnostics.Process.GetProcessesByName(nomeProcesso)
        If arrProcesso.Length > 1 Then
            ' entrada duplicada verificada
            For i = 0 To arrProcesso.Length - 1
                ' The loop always leaves on its first pass. It picks whichever of the first two
                ' entries is not the current process: with ids 4120 and 3308 and the current id
                ' 3308, entry 0 differs from the current one, so 4120 is restored. With three or
                ' more copies, only the first two entries are ever considered.
                If idCorrente = arrProcesso(0).Id Then
                    iProcessId = arrProcesso(1).Id
                    Exit For
                Else
                    iProcessId = arrProcesso(0).Id
                    Exit For
                End If
            Next
            ' MainWindowHandle is zero when the other process has no main window, and then
            ' ShowWindow has no window to restore.
            Dim ptrHandle As IntPtr = Process.GetProcessById(iProcessId).MainWindowHandle
            ShowWindow(ptrHandle, SW.Restore)
            ' Closing here and leaving Load means none of the setup below runs for the second
            ' copy.
            Me.Close()
            Exit Sub
        End If

        Me.formLoading = True
        Try
            ' hostName becomes machine:folder\estoque.fdb, for example
            ' CAIXA1:C:\Estoque\estoque.fdb. The ServerAddress key of the config later copies this
            ' value into strEnderecoServer.
            hostName = My.Computer.Name 'inicialização do Nome da própria máquina.
        Catch ex As Exception
            hostName = "O sistema não permite obter o Nome do Computador"
        End Try

        ' The fallback message is not empty either, so on failure it also gets the database path
        ' appended.
        If Not hostName = String.Empty Then
            hostName = hostName + ":" + Application.StartupPath + "\estoque.fdb"
        End If

        Dim strConfigPath As String = Application.StartupPath + "\" + strConfigFile
        Dim fiConfig As FileInfo = New FileInfo(strConfigPath)

        ' With no config file, a default one is written first from the template, so the read below
        ' always has a file to read unless writing it failed.
        If Not fiConfig.Exists Then
            WriteConfigFile_Padrao()
        End If

        ' Cleared before the window is restored, so the Resize events from setting WindowState and
        ' Size below do write the config.
        Me.formLoading = False

        Try
            ' Any read or parse error is swallowed, and the shared window and printer variables
            ' keep whatever values they already had.
            arrConfig = File.ReadAllLines(strConfigPath)
            Ler_arrConfig_UpdateVariaveis()
        Catch ex As Exception
        End Try

        ' Any other strMinMax value, including empty, leaves the window as the designer set it.
        Select Case strMinMax
            Case "Maximized"
                Me.WindowState = FormWindowState.Maximized
            Case "Normal"
                Me.WindowState = FormWindowState.Normal
                Me.Size = New System.Drawing.Size(wSize, hSize)
                ' Only origins more than 20 pixels off the top or left edge are pulled back to 0:
                ' x = -25 becomes 0, while x = -15 is kept. Origins beyond the right or bottom
                ' edge are not checked.
                If xOrigem < -20 Then xOrigem = 0
                If yOrigem < -20 Then yOrigem = 0

                Me.Location = New System.Drawing.Point(xOrigem, yOrigem)

        End Select

        ' The start view is the Saida (outgoing receipts) toolstrip. Each selector has a second
        ' picture, named with an X, that takes its place when it is not selected, so exactly one
        ' picture of each pair is visible.
        tstCupomSaida.Visible = True
        tstCupom.Visible = False
        tstEstoque.Visible = False
        tstItem.Visible = False

        ' Each X picture is moved onto its partner's position, so switching Visible swaps the two
        ' images in the same spot.
        picSaidaX.Location = picSaida.Location
        picSaida.Visible = True
        picSaidaX.Visible = False
        picEntradaX.Location = picEntrada.Location
        picEntrada.Visible = False
        picEntradaX.Visible = True
        picGerenciarX.Location = picGerenciar.Location
        picGerenciar.Visible = False
        picGerenciarX.Visible = True
        picItemX.Location = picItem.Location
        picItem.Visible = False
        picItemX.Visible = True

        Dim resulad As Boolean

        resulad = VerificarTECUTHdll()

        ' Cleared first, so it stays False unless ValidarSerialECU sets it.
        serialValido = False
        Call ValidarSerialECU() 'confere se o serial foi validado no modulo ECU

        lblNomeEmpresa.Text = strNomeEmpresa

        ' Without a valid serial, frmShare is shown modally. Load then continues anyway with the
        ' full program, after setting the labels of the default frmEntrarSerial2 instance so that
        ' a later opening of that form shows the restart notice.
        If Not serialValido Then
            frmShare.ShowDialog()
            frmEntrarSerial2.lblValidado.Visible = False
            frmEntrarSerial2.lblReiniciar.Visible = True
        End If

        ' On a missing database file this has already put the menus in restricted mode (origem 2),
        ' so Load only has to stop.
        Dim dbOK As Boolean = DatabaseFirebird_Embedded() 'Verifica o Firebird e se existe o banco de dados
        If Not dbOK Then
            Me.formLoading = False
            Exit Sub
        End If

        ' Needs the connection string set by DatabaseFirebird_Embedded, since it opens myConexaoF
        ' itself.
        Call CriarColuna_Pagamento_Parcela()
        ' Names the current year's tables (SumSai read by CalcularEstoqueMinimo).
        Call ConfigurarStringVersao(Now.Year.ToString)

        Dim result As Boolean
        ' A False result, meaning the password table could not be read, skips the whole password
        ' check and lets Load continue.
        result = Preencher_dSetSenha() ' Confere se existe(m) senha(s) no sistema

        If result Then
            Dim nRows As Integer = dSetSenha.Tables(0).Rows.Count
            ' No stored passwords means open access. Any stored password requires level 1, which
            ' frmSenhaCheck checks by setting the shared senhaValidada.
            Select Case nRows
                Case 0
                    'nao existe senha cadastrada - acesso livre...
                Case Is > 0

                    nivelRequerido = 1
                    frmSenhaCheck.lblTitulo.Text = "Sistema bloqueado - entre com a senha."
                    frmSenhaCheck.ShowDialog()
                    ' A failed or cancelled password check leaves the form in restricted mode
                    ' (origem 1) and skips loading the data.
                    If Not senhaValidada Then
                        Call IniciarSemBancoDados(1)
                        Me.formLoading = False
                        Exit Sub
                    End If
                Case Else
                    Call IniciarSemBancoDados(2)
                    Me.formLoading = False
                    Exit Sub
            End Select
        End If

        ' The three datasets are filled only after access has been granted. Verificar_NomeServidor
        ' reads dSetServerClient, so it must come after Preencher_dSetServerClient.
        PreencherEmpresa()
        PreencherDsetItem()
        Preencher_dSetServerClient()

        Call Verificar_NomeServidor() 'se for executado na máquina principal (Server) registra o nome da mesma...

        ' Focus starts on the Saida picture, which is where the Tab ring in ProcessTabKey begins.
        picSaida.Focus()

        Me.formLoading = False

    End Sub

    ''' <summary>
    ''' Runs the same startup sequence as Load but leaves out the column upgrade and the yearly
    ''' table names, enables mnuRestaurarDados, and warns about license expiry from diaExpira.
    ''' </summary>
    Private Sub frm_Main_Load_OK_serialAnual(ByVal sender As System.Object, ByVal e As System.EventArgs)
        passPhrase = "<passphrase>..." + strVersao

        Dim appReferencia As Process = Process.GetCurrentProcess ' NÃO FUNCIONA EM VISUAL STUDIO...
        Dim idCorrente As Integer = appReferencia.Id
        Dim iProcessId As Integer

        'previnir a execução de uma segunda cópia do aplicativo...
        Dim i As Integer
        Dim arrProcesso() As System.Diagnostics.Process
        Dim nomeProcesso As String

        nomeProcesso = appReferencia.ProcessName
        arrProcesso = System.Diagnostics.Process.GetProcessesByName(nomeProcesso)
        If arrProcesso.Length > 1 Then
            ' entrada duplicada verificada
            For i = 0 To arrProcesso.Length - 1
                If idCorrente = arrProcesso(0).Id Then
                    iProcessId = arrProcesso(1).Id
                    Exit For
                Else
                    iProcessId = arrProcesso(0).Id
                    Exit For
                End If
            Next
            Dim ptrHandle As IntPtr = Process.GetProcessById(iProcessId).MainWindowHandle
            ShowWindow(ptrHandle, SW.Restore)
            Me.Close()
            Exit Sub
        End If

        Me.formLoading = True
        Try
            hostName = My.Computer.Name 'inicialização do Nome da própria máquina.
        Catch ex As Exception
            hostName = "O sistema não permite obter o Nome do Computador"
        End Try

        If Not hostName = String.Empty Then
            hostName = hostName + ":" + Application.StartupPath + "\estoque.fdb"
        End If

        Dim strConfigPath As String = Application.StartupPath + "\" + strConfigFile
        Dim fiConfig As FileInfo = New FileInfo(strConfigPath)

        If Not fiConfig.Exists Then
            WriteConfigFile_Padrao()
        End If

        Me.formLoading = False

        Try
            arrConfig = File.ReadAllLines(strConfigPath)
            Ler_arrConfig_UpdateVariaveis()
        Catch ex As Exception
        End Try

        Select Case strMinMax
            Case "Maximized"
                Me.WindowState = FormWindowState.Maximized
            Case "Normal"
                Me.WindowState = FormWindowState.Normal
                Me.Size = New System.Drawing.Size(wSize, hSize)
                If xOrigem < -20 Then xOrigem = 0
                If yOrigem < -20 Then yOrigem = 0

                Me.Location = New System.Drawing.Point(xOrigem, yOrigem)

        End Select

        tstCupomSaida.Visible = True
        tstCupom.Visible = False
        tstEstoque.Visible = False
        tstItem.Visible = False

        picSaidaX.Location = picSaida.Location
        picSaida.Visible = True
        picSaidaX.Visible = False
        picEntradaX.Location = picEntrada.Location
        picEntrada.Visible = False
        picEntradaX.Visible = True
        picGerenciarX.Location = picGerenciar.Location
        picGerenciar.Visible = False
        picGerenciarX.Visible = True
        picItemX.Location = picItem.Location
        picItem.Visible = False
        picItemX.Visible = True

        Dim resulad As Boolean

        resulad = VerificarTECUTHdll()

        serialValido = False
        Call ValidarSerialECU() 'confere se o serial foi validado no modulo ECU

        lblNomeEmpresa.Text = strNomeEmpresa

        If Not serialValido Then
            frmShare.ShowDialog()
            ' Without a valid serial, restoring a backup stays available.
            mnuRestaurarDados.Enabled = True

        End If

        ' Formatting the date to short form and parsing it back with the same culture drops the
        ' time of day, so hoje is today at midnight and compares day by day with diaExpira.
        Dim ano As String
        Dim data_Local As Date = Now
        ano = data_Local.ToShortDateString
        Dim hoje As Date = Convert.ToDateTime(ano)

        If serialValido Then
            If diaExpira >= hoje Then
                mnuRestaurarDados.Enabled = True
                ' DateDiff with DayOfYear counts whole days, as Day does. With hoje on the 10th
                ' and diaExpira on the 20th of the same month this gives 10, so the 10-day warning
                ' is shown. Any count above 15 shows no message.
                Dim nDias As Long = DateDiff(Microsoft.VisualBasic.DateInterval.DayOfYear, hoje, diaExpira)
                If nDias <= 15 Then
                    If nDias = 0 Then
                        MsgBox("Sua licença expira HOJE." + vbCrLf + _
                          "Veja o menu Serial/Obter Serial para novo período.", vbInformation, "CadastroMax - Validade da licença...")
                    Else
                        MsgBox("Sua licença expira em " + nDias.ToString + " dia(s)." + vbCrLf + _
                          "Veja o menu Serial/Obter Serial para novo período.", vbInformation, "CadastroMax - Validade da licença...")
                    End If
                End If
            Else
                ' Reached when the serial is valid but diaExpira is before today. In this method
                ' mnuRestaurarDados is then left as the designer set it.
                MsgBox("Sua licença EXPIROU." + vbCrLf + _
                  "Veja o menu Serial/Obter Serial para novo período.", vbCritical, "Validade da licença...")

            End If
        End If

        ' From here on, the database, password and data steps are the same as in Load.
        Dim dbOK As Boolean = DatabaseFirebird_Embedded() 'Verifica o Firebird e se existe o banco de dados
        If Not dbOK Then
            Me.formLoading = False
            Exit Sub
        End If

        Dim result As Boolean
        result = Preencher_dSetSenha() ' Confere se existe(m) senha(s) no sistema

        If result Then
            Dim nRows As Integer = dSetSenha.Tables(0).Rows.Count
            Select Case nRows
                Case 0
                    'nao existe senha cadastrada - acesso livre...
                Case Is > 0

                    nivelRequerido = 1
                    frmSenhaCheck.lblTitulo.Text = "Sistema bloqueado - entre com a senha."
                    frmSenhaCheck.ShowDialog()
                    If Not senhaValidada Then
                        Call IniciarSemBancoDados(1)
                        Me.formLoading = False
                        Exit Sub
                    End If
                Case Else
                    Call IniciarSemBancoDados(2)
                    Me.formLoading = False
                    Exit Sub
            End Select
        End If

        PreencherEmpresa()
        PreencherDsetItem()
        Preencher_dSetServerClient()

        Call Verificar_NomeServidor() 'se for executado na máquina principal (Server) registra o nome da mesma...

        picSaida.Focus()

        Me.formLoading = False

    End Sub

    ''' <summary>
    ''' Another form of the startup sequence. It reports a missing config file, stops on a config
    ''' read error, takes the serial result from the return value of ValidarSerialECU, and enables
    ''' or disables menus by serial, expiry and strPrograma.
    ''' </summary>
    Private Sub frm_Main_Load_OLD(ByVal sender As System.Object, ByVal e As System.EventArgs)
        passPhrase = "<passphrase>..." + strVersao

        Dim appReferencia As Process = Process.GetCurrentProcess ' NÃO FUNCIONA EM VISUAL STUDIO...
        Dim idCorrente As Integer = appReferencia.Id
        Dim iProcessId As Integer

        'previnir a execução de uma segunda cópia do aplicativo...
        Dim i As Integer
        Dim arrProcesso() As System.Diagnostics.Process
        Dim nomeProcesso As String

        nomeProcesso = appReferencia.ProcessName
        arrProcesso = System.Diagnostics.Process.GetProcessesByName(nomeProcesso)
        If arrProcesso.Length > 1 Then
            ' entrada duplicada verificada
            For i = 0 To arrProcesso.Length - 1
                If idCorrente = arrProcesso(0).Id Then
                    iProcessId = arrProcesso(1).Id
                    Exit For
                Else
                    iProcessId = arrProcesso(0).Id
                    Exit For
                End If
            Next
            Dim ptrHandle As IntPtr = Process.GetProcessById(iProcessId).MainWindowHandle
            ShowWindow(ptrHandle, SW.Restore)
            Me.Close()
            Exit Sub
        End If

        Me.formLoading = True
        Try
            hostName = My.Computer.Name 'inicialização do Nome da própria máquina.
        Catch ex As Exception
            hostName = "O sistema não permite obter o Nome do Computador"
        End Try

        If Not hostName = String.Empty Then
            ' In this sequence the address that is built ends with the config file name rather
            ' than estoque.fdb.
            hostName = hostName & ":" & Application.StartupPath & "\" & strConfigFile
        End If

        Dim strConfigPath As String = Application.StartupPath + "\" + strConfigFile
        Dim fiConfig As FileInfo = New FileInfo(strConfigPath)

        If Not fiConfig.Exists Then
            MsgBox("Arquivo de configuração não existe." + vbCrLf & _
                  "Será criado o arquivo com as configurações padronizadas.", vbInformation, "Erro...")
            WriteConfigFile_Padrao()
        End If

        Me.formLoading = False

        Try
            ' Unlike Load, a config read error shows a message and stops startup here, with the
            ' window state never applied.
            arrConfig = File.ReadAllLines(strConfigPath)
        Catch ex As Exception
            MsgBox("Erro. O sistema retornou: " & ex.Message, vbInformation, "Erro...")
            Exit Sub
        End Try
        Ler_arrConfig_UpdateVariaveis()

        Select Case strMinMax
            Case "Maximized"
                Me.WindowState = FormWindowState.Maximized
            Case "Normal"
                Me.WindowState = FormWindowState.Normal
                Me.Size = New System.Drawing.Size(wSize, hSize)
                If xOrigem < -20 Then xOrigem = 0
                If yOrigem < -20 Then yOrigem = 0

                Me.Location = New System.Drawing.Point(xOrigem, yOrigem)

        End Select

        tstCupomSaida.Visible = True
        tstCupom.Visible = False
        tstEstoque.Visible = False
        tstItem.Visible = False

        picSaidaX.Location = picSaida.Location
        picSaida.Visible = True
        picSaidaX.Visible = False
        picEntradaX.Location = picEntrada.Location
        picEntrada.Visible = False
        picEntradaX.Visible = True
        picGerenciarX.Location = picGerenciar.Location
        picGerenciar.Visible = False
        picGerenciarX.Visible = True
        picItemX.Location = picItem.Location
        picItem.Visible = False
        picItemX.Visible = True

        serialValido = False
        ' In this sequence the return value of ValidarSerialECU decides validity directly.
        serialValido = ValidarSerialECU() 'confere se o serial foi validado no modulo ECU

        lblNomeEmpresa.Text = strNomeEmpresa
        lblVersao.Text = strVersao

        If Not serialValido Then
            frmShare.ShowDialog()

            ' Without a serial, the item, register and database menus are turned off and the
            ' serial form will show its warning.
            frmSerialAtual.lblAviso.Visible = True
            mnuItens.Enabled = False
            mnuCadastrar.Enabled = False
            mnuBanco.Enabled = False

        Else
            frmEntrarSerial2.lblReiniciar.Visible = False
            frmEntrarSerial2.lblValidado.Visible = True
            Dim diaHoje As Date
            Dim ano As String
            Dim data_Local As Date = Now
            ano = data_Local.ToShortDateString
            diaHoje = Convert.ToDateTime(ano)
            If diaExpira >= diaHoje Then
                Dim nDias As Long = DateDiff(Microsoft.VisualBasic.DateInterval.DayOfYear, diaHoje, diaExpira)
                If nDias <= 15 Then
                    If nDias = 0 Then
                        MsgBox("Sua licença expira HOJE." + vbCrLf + _
                          "Veja o menu Serial/Obter Serial para novo período.", vbInformation, "EstoqueCupom - Validade da licença...")
                    Else
                        MsgBox("Sua licença expira em " + nDias.ToString + " dia(s)." + vbCrLf + _
                          "Veja o menu Serial/Obter Serial para novo período.", vbInformation, "EstoqueCupom - Validade da licença...")
                    End If
                End If
            ElseIf diaExpira < diaHoje Then
                ' Text is appended to the label of the shared default instance, so each time this
                ' runs the note is added once more.
                Dim msg = frmEntrarSerial2.lblValidado
                msg.Text = msg.Text + " Vencimento expirado."

                MsgBox("Sua licença EXPIROU." + vbCrLf + _
                  "Veja o menu Serial/Obter Serial para novo período.", vbCritical, "EstoqueCupom - Validade da licença...")
            End If
            ' strPrograma is compared without regard to case because of Option Compare Text. For
            ' "Teste", the share dialog is always shown and restore is disabled whatever the
            ' expiry date.
            If strPrograma = "Teste" Then
                frmShare.ShowDialog()
                frmEntrarSerial2.lblReiniciar.Visible = True
                frmEntrarSerial2.lblValidado.Visible = False
                frmSerialAtual.lblAviso.Visible = True
                mnuRestaurarDados.Enabled = False
                If diaExpira >= diaHoje Then
                Else
                End If

            ElseIf strPrograma = "EstoqueCupom" Then
                ' For this product name, restore is allowed only while the license has not
                ' expired.
                If diaExpira >= diaHoje Then
                    mnuRestaurarDados.Enabled = True
                Else
                    frmSerialAtual.lblAviso.Visible = True
                    mnuRestaurarDados.Enabled = False
                End If
            End If
        End If

        Dim dbOK As Boolean = DatabaseFirebird_Embedded() 'Verifica o Firebird e se existe o banco de dados
        If Not dbOK Then
            Exit Sub
        End If

        Dim result As Boolean
        result = Preencher_dSetSenha() ' Confere se existe(m) senha(s) no sistema

        If result Then
            Dim nRows As Integer = dSetSenha.Tables(0).Rows.Count
            Select Case nRows
                Case 0
                    'nao existe senha cadastrada - acesso livre...
                Case Is > 0

                    nivelRequerido = 1
                    frmSenhaCheck.lblTitulo.Text = "Sistema bloqueado - entre com a senha."
                    frmSenhaCheck.ShowDialog()
                    If Not senhaValidada Then
                        Call IniciarSemBancoDados(1)
                        Me.formLoading = False
                        Exit Sub
                    End If
                Case Else
                    Call IniciarSemBancoDados(2)
                    Me.formLoading = False
                    Exit Sub
            End Select
        End If

        PreencherEmpresa()
        PreencherDsetItem()
        Preencher_dSetServerClient()

        Call Verificar_NomeServidor() 'se for executado na máquina principal (Server) registra o nome da mesma...

        picSaida.Focus()

        Me.formLoading = False
    End Sub

    ''' <summary>
    ''' Puts the form in restricted mode. The main panel and every toolbar button except tstSair are
    ''' disabled, then every top menu is disabled and some are turned back on by name. origem 1
    ''' follows a failed password check and origem 2 follows a missing database file (or, in Load, a
    ''' password table row count that is not zero or more).
    ''' </summary>
    Private Sub IniciarSemBancoDados(ByVal origem As Integer)
        pnlMain.Enabled = False

        Dim tsi As ToolStripItem

        ' Disables every item first, so only tstSair is left usable. tstSair must exist by that
        ' name, or the lookup below returns Nothing and the next line fails.
        For Each tsi In tstMain.Items
            tsi.Enabled = False
        Next
        tstMain.Items("tstSair").Enabled = True

        Dim tsmi As ToolStripMenuItem
        ' The loop variable is typed ToolStripMenuItem, so every top item of mnuMain must be a
        ' menu item; a separator or other item type there would cause an invalid cast.
        For Each tsmi In mnuMain.Items
            tsmi.Enabled = False

            Select Case tsmi.Name
                Case "mnuCadastrar"
                    ' origem 1 leaves mnuCadastrar usable with its first dropdown item on and its
                    ' third off. The indexes depend on the order of items in the designer.
                    Select Case origem
                        Case 1
                            'Sem banco de dados
                            tsmi.Enabled = True
                            tsmi.DropDownItems(0).Enabled = True
                            tsmi.DropDownItems(2).Enabled = False
                        Case 2
                            'banco foi localizado...com senha ativa
                            tsmi.Enabled = False
                    End Select

                Case "mnuBanco"
                    ' origem 2 turns mnuBanco on with its third dropdown item, so a backup can
                    ' still be restored when no database file exists.
                    Select Case origem
                        Case 1
                            'Sem banco de dados
                            tsmi.Enabled = False
                        Case 2
                            'banco foi localizado...com senha ativa
                            tsmi.Enabled = True
                            tsmi.DropDownItems(2).Enabled = True
                    End Select
                    ' Runs for both origins, so the first mnuBanco item is always off in
                    ' restricted mode.
                    tsmi.DropDownItems(0).Enabled = False
                ' Serial, network and help menus stay usable in both restricted modes.
                Case "mnuSerial"
                    tsmi.Enabled = True
                Case "mnuRede"
                    tsmi.Enabled = True
                Case "mnuAjuda"
                    tsmi.Enabled = True
            End Select

        Next

    End Sub


    Private Sub mnuEntrarSerial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEntrarSerial.Click
        frmEntrarSerial2.ShowDialog()

    End Sub

    Private Sub mnuObterSerial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuObterSerial.Click
        frmSerial2.Show()

    End Sub

    Private Sub mnuSerialAtual_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSerialAtual.Click
        frmSerialAtual.Show()

    End Sub

    ''' <summary>
    ''' Loads the Empresa table and copies columns 2, 3 and 4 of its first row into the shared
    ''' company strings. The strings are cleared first, so they stay empty when the query fails or
    ''' the table has no rows.
    ''' </summary>
    Private Sub PreencherEmpresa()
        strEndEmpresa = String.Empty
        strInfEmpresa = String.Empty
        strCnpjEmpresa = String.Empty

        ' Old tables are dropped so Fill builds a fresh Empresa table as table 0 instead of adding
        ' rows to one kept from an earlier call.
        If dSetEmpresa.Tables.Count > 0 Then
            dSetEmpresa.Tables.Clear()
        End If

        Try
            myConexaoF.Open()

            Dim strSelect As String = String.Empty
            strSelect = "SELECT * FROM Empresa"
            Dim objCmd As New FirebirdSql.Data.FirebirdClient.FbCommand(strSelect, myConexaoF)
            objAdaptadorF.SelectCommand = objCmd
            objAdaptadorF.Fill(dSetEmpresa, "Empresa")

        Catch ex As Exception
            ' Exit Sub still runs the Finally block, so the connection is closed on failure too.
            Exit Sub
        Finally
            myConexaoF.Close()
        End Try

        If dSetEmpresa.Tables.Count > 0 Then
            If dSetEmpresa.Tables(0).Rows.Count > 0 Then
                ' The columns are taken by position, so a change in the column order of Empresa
                ' changes which values land here. Convert.ToString turns a DBNull cell into an
                ' empty string.
                strEndEmpresa = Convert.ToString(dSetEmpresa.Tables(0).Rows(0).Item(2))
                strInfEmpresa = Convert.ToString(dSetEmpresa.Tables(0).Rows(0).Item(3))
                strCnpjEmpresa = Convert.ToString(dSetEmpresa.Tables(0).Rows(0).Item(4))
            End If
        End If
    End Sub

    Private Sub mnuProprietario_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuProprietario.Click
        frmEmpresa.ShowDialog()
    End Sub

    Private Sub mnuNomeComputador_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNomeComputador.Click
        frmServerClient.ShowDialog()

    End Sub

    Private Sub mnuEditarItens_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuItemEditar.Click
        frmItemEstoque.ShowDialog()

    End Sub

    Private Sub mnuUnidade_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUnidade.Click
        frmUnidade.ShowDialog()

    End Sub

    Private Sub mnuFornecedor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFornecedor.Click
        frmFornecedor.ShowDialog()

    End Sub

    ''' <summary>
    ''' Copies estoque.fdb into the Backup folder under the install folder, using a name from
    ''' CriarNomeBackup that does not exist yet. If the folder cannot be created, or the user
    ''' cancels the notice, nothing is copied.
    ''' </summary>
    Private Sub mnuCopiarDados_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCopiarDados.Click
        Dim pwBk As String = Application.StartupPath + "\Backup"
        Try
            If Not Directory.Exists(pwBk) Then
                Directory.CreateDirectory(pwBk)
            End If
        Catch ex As Exception
            MsgBox("Sem permissão para criar pasta que conterá as cópias da base de dados: " + pwBk + vbCrLf + _
                   "O sistema retornou: " + ex.Message, MsgBoxStyle.Information, "Sem acesso...")
            Exit Sub
        End Try

        Dim Response As MsgBoxResult
        Dim pathFonte As String
        Dim pathDestino As String
        Dim nomeDestino As String

        Response = MsgBox("O backup do banco de dados é gravado na pasta '\Backup', na pasta de instalação do programa." & vbCrLf & _
              "Tem o formato 'estoque_Ano_Mês_Dia' para facilitar a identificação.", vbOKCancel + vbInformation, "Copiar banco de dados...")
        If Response = vbCancel Then    ' User chose Cancel button.
            Exit Sub
        End If

        ' The name comes back without an extension, and .FDB is added here to match the names
        ' CriarNomeBackup checked.
        nomeDestino = CriarNomeBackup("estoque") 'nome corrente do Backup
        nomeDestino = nomeDestino & ".FDB"
        pathFonte = Path.Combine(Application.StartupPath, "estoque.fdb")
        pathDestino = Path.Combine(Application.StartupPath, "Backup") ' pasta padrão 'Backup'
        pathDestino = Path.Combine(pathDestino, nomeDestino)
        Try
            ' Copies without overwriting, so a target that appears between the name check and the
            ' copy makes this throw, and the error is shown.
            My.Computer.FileSystem.CopyFile(pathFonte, pathDestino)
        Catch ex As Exception
            MsgBox("Erro ao copiar banco de dados. O sistema retornou:" + vbCrLf + ex.Message)
            Exit Sub
        End Try

        MsgBox("Estoque+Cupom - backup do banco de dados efetuado com sucesso!" + vbCrLf + _
               "Eventualmente faça uma cópia para um pendrive, DVD, nuvem...", vbInformation, "Backup ok...")
    End Sub

    ''' <summary>
    ''' Creates a unique dated name of the form EstoqueCupom_yyyy_MM_dd, adding (2), (3) and so on
    ''' when it is taken, and copies every .accdb file from the DadosECU folder under the install
    ''' folder into a folder of that name under Backup.
    ''' </summary>
    Private Sub mnuCopiarDados_Click_OKOKOK(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim pwBk As String = Application.StartupPath + "\Backup"
        Try
            If Not Directory.Exists(pwBk) Then
                Directory.CreateDirectory(pwBk)
            End If
        Catch ex As Exception
            MsgBox("Sem permissão para criar pasta que conterá as cópias da base de dados: " + pwBk, MsgBoxStyle.Information, "Sem acesso...")
            Exit Sub
        End Try

        Dim strDataDia As String
        Dim strDataMes As String
        Dim strDataAno As String
        Dim strBackupPasta As String
        Dim pathMydocuments As String

        strDataDia = Format(Now.Date, "dd")
        strDataMes = Format(Now.Date, "MM")
        strDataAno = Format(Now.Date, "yyyy")
        strBackupPasta = "EstoqueCupom_" & strDataAno & "_" & strDataMes & "_" & strDataDia
        Dim fName As String = System.IO.Path.Combine(pwBk, strBackupPasta) ' nome do backup a ser criado
        Dim j As Integer = 2
        Dim i As Integer = 5
        ' i stays 5 while the name is taken and is set to 10 once a free name is found, which ends
        ' the loop.
        Do While i = 5 'controla a tentativa de acerto de 5/10
            If Directory.Exists(fName) Then 'modifica o nome caso jah exista...
                ' The base name EstoqueCupom_yyyy_MM_dd is 23 characters, a name with a one-digit
                ' suffix such as (2) is 26, and a two-digit suffix makes it 27 or more.
                If strBackupPasta.Length = 23 Then 'os dia ateh 9 por causa do (x)
                    strBackupPasta = strBackupPasta & "(" & j & ")" 'strBackupPasta informação do dia da criaçao do BD
                    fName = System.IO.Path.Combine(pwBk, strBackupPasta)
                ElseIf strBackupPasta.Length = 26 Then
                    Dim jS As String
                    jS = strBackupPasta.Substring(24, 1)
                    j = Convert.ToInt32(jS)
                    j = j + 1
                    strBackupPasta = strBackupPasta.Substring(0, 23) & "(" & j & ")" 'strBackupPasta informação do dia da criaçao do BD
                    fName = System.IO.Path.Combine(pwBk, strBackupPasta)

                Else
                    Dim jS As String
                    ' For two or more digits, the digits start at index 24 and end before the
                    ' closing parenthesis: for ...(10), Substring(24, 27 - 1 - 24) gives "10", and
                    ' the next try is (11).
                    jS = strBackupPasta.Substring(24, strBackupPasta.Length - 1 - 24)
                    j = Convert.ToInt32(jS)
                    j = j + 1
                    strBackupPasta = strBackupPasta.Substring(0, 23) & "(" & j & ")" 'strBackupPasta informação do dia da criaçao do BD
                    fName = System.IO.Path.Combine(pwBk, strBackupPasta)
                End If
            Else
                i = 10
            End If
        Loop

        MsgBox("A cópia da base de dados é gravada na pasta '\Backup', na pasta de instalação do programa." + vbCrLf + _
            "Tem o formato 'EstoqueCupom_Ano_Mês_Dia' para facilitar a identificação." + vbCrLf + vbCrLf + _
            "Eventualmente, por segurança, copie esta pasta para um pendrive, DVD...", MsgBoxStyle.Information, "Copiar Base de dados")

        pathMydocuments = Application.StartupPath + "\" + "DadosECU" 'Pasta padrão 'DadosECU'
        Try
            For Each foundFile As String In My.Computer.FileSystem.GetFiles _
                (pathMydocuments)
                Dim strExt As String = System.IO.Path.GetExtension(foundFile)
                ' Only files with the .accdb extension are copied. With Option Compare Text the
                ' check also matches .ACCDB.
                If strExt = ".accdb" Then
                    Dim backupBD_Name As String = System.IO.Path.GetFileName(foundFile)
                    Dim cpyDest As String = System.IO.Path.Combine(fName, backupBD_Name)
                    ' With OnlyErrorDialogs, the file system shows its own dialog only when a copy
                    ' fails.
                    My.Computer.FileSystem.CopyFile(foundFile, cpyDest, FileIO.UIOption.OnlyErrorDialogs, FileIO.UICancelOption.DoNothing)
                Else

                End If
            Next foundFile
            MsgBox("Backup dos dados concluído com sucesso!", MsgBoxStyle.Information, "Banco de dados copiado...")
        Catch ex As Exception
            MsgBox("Erro ao fazer backup dos dados." + vbCrLf + "O sistema retornou: " + ex.Message, MsgBoxStyle.Information, "Erro...")
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Warns that restoring overwrites the current database before the file is chosen. OK goes on
    ''' to RestaurarBancoDeDados, and Cancel does nothing.
    ''' </summary>
    Private Sub mnuRestaurarDados_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRestaurarDados.Click
        Dim Response As MsgBoxResult

        Response = MsgBox("Selecione um backup válido para restaurar." + vbCrLf + _
              "O banco de dados atual(caso exista), será sobreescrito pelo backup disponível para recuperação." + vbCrLf + _
             "O movimento posterior à data do backup deverá ser redigitado.", vbOKCancel + vbCritical, "Recuperação da base de dados...")
        If Response = vbCancel Then    ' User chose Cancel button.
        Else    ' User chose OK button.
            Call RestaurarBancoDeDados()
        End If

    End Sub

    ''' <summary>
    ''' Returns estoque_yyyy_MM_dd for today when no such .FDB exists in the Backup folder under the
    ''' install folder; otherwise it adds a number in parentheses and raises it until a name is
    ''' free. The result has no extension.
    ''' </summary>
    Private Function CriarNomeBackup(ByVal nomeBackup As String) As String
        CriarNomeBackup = String.Empty
        'cria um nome com (n), iniciando com 2

        Dim pwBk As String = Application.StartupPath + "\Backup"

        Dim strDataDia As String
        Dim strDataMes As String
        Dim strDataAno As String

        strDataDia = Format(Now.Date, "dd")
        strDataMes = Format(Now.Date, "MM")
        strDataAno = Format(Now.Date, "yyyy")

        ' The base name estoque_yyyy_MM_dd is 18 characters long. Adding (2) makes it 21, and a
        ' two-digit suffix makes it 22.
        Dim strBackup As String = "estoque_" & strDataAno & "_" & strDataMes & "_" & strDataDia
        Dim fName As String = System.IO.Path.Combine(pwBk, strBackup & ".FDB") ' nome do backup a ser criado
        Dim k As Integer = 2
        Dim j As Integer = 5
        ' j stays 5 while the candidate exists and becomes 10 when a free name is found, which
        ' ends the loop.
        Do While j = 5
            If System.IO.File.Exists(fName) Then 'modifica o nome caso jah exista...
                ' The first clash adds (2). Each clash after that reads the current number and
                ' adds 1, so names go (2), (3), ... (9), (10).
                If strBackup.Length = 18 Then 'os dia ateh 9 por causa do (x)
                    strBackup = strBackup & "(" & k & ")" 'strBackup informação do dia da criaçao do BD
                    fName = System.IO.Path.Combine(pwBk, strBackup & ".FDB") 'full path do BD
                ElseIf strBackup.Length = 21 Then
                    Dim jS As String
                    jS = strBackup.Substring(19, 1)
                    k = Convert.ToInt32(jS)
                    k = k + 1
                    strBackup = strBackup.Substring(0, 18) & "(" & k & ")" 'strBackup informação do dia da criaçao do BD
                    fName = System.IO.Path.Combine(pwBk, strBackup & ".FDB") 'full path do BD
                Else 'vai de 10 a 99
                    Dim jS As String
                    ' For estoque_yyyy_MM_dd(10), which is 22 characters, Substring(19, 22 - 1 -
                    ' 19) reads "10" and the next candidate is (11). Three digits are read the
                    ' same way.
                    jS = strBackup.Substring(19, strBackup.Length - 1 - 19)
                    k = Convert.ToInt32(jS)
                    k = k + 1
                    strBackup = strBackup.Substring(0, 18) & "(" & k & ")" 'strBackup informação do dia da criaçao do BD
                    fName = System.IO.Path.Combine(pwBk, strBackup & ".FDB") 'full path do BD
                End If

            Else

                j = 10
            End If
        Loop

        ' The result is the bare name, so callers have to add .FDB themselves.
        CriarNomeBackup = strBackup

    End Function

    ''' <summary>
    ''' Lets the user pick a backup file and copies it over estoque.fdb in the install folder, then
    ''' ends the program so the restored file is used on the next start.
    ''' </summary>
    Private Sub RestaurarBancoDeDados()
        Dim pwBk As String = String.Empty
        Dim pathFonte As String = ""
        Dim pathDestino As String = ""

        Try
            ' The dialog opens in the Backup folder when it exists, otherwise in the install
            ' folder.
            If My.Computer.FileSystem.DirectoryExists(Path.Combine(Application.StartupPath, "Backup")) Then
                pwBk = Path.Combine(Application.StartupPath, "Backup")
            Else
                pwBk = Application.StartupPath
            End If
        Catch ex As Exception
            MsgBox("Pasta sem permissão de acesso." + vbCrLf + "O sistema retornou: -RestaurarBancoDeDados- " + ex.Message, vbInformation, "Sem acesso...")
            Exit Sub
        End Try

        ' A SaveFileDialog with OverwritePrompt off serves as the file picker. It accepts a typed
        ' name that does not exist, in which case the copy below throws and its error is shown.
        Dim fileDialog As New SaveFileDialog()
        Dim seleciouArq As Boolean = False
        Dim uiOK As Boolean = False
        ' The dialog reopens until the user confirms a file. Cancelling the dialog itself leaves
        ' without changing anything.
        Do While Not uiOK
            fileDialog.Filter = "Banco de dados Firebird(*.FDB)|*.FDB|All files (*.*)|*.*"
            fileDialog.Title = "Selecione um backup para restaurar o banco de dados do EstoqueCupom"
            fileDialog.InitialDirectory = pwBk
            fileDialog.FileName = ""
            fileDialog.OverwritePrompt = False
            Dim fileAbreOK As Boolean = fileDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK
            If fileAbreOK Then
                If fileDialog.FileName.Length > 0 Then
                    pathFonte = fileDialog.FileName
                    Dim uiResult As MsgBoxResult = MsgBox("O banco de dados atual será substituído pelo backup." & vbCrLf & _
                                                          "Continua a restauração??", MsgBoxStyle.OkCancel + MsgBoxStyle.Information, "Restaurar banco de dados...")
                    If uiResult = MsgBoxResult.Ok Then
                        uiOK = True
                        seleciouArq = True
                    Else
                        uiOK = False
                    End If
                Else
                    uiOK = False
                End If
            Else 'usuário cancelou...
                Exit Sub
            End If
        Loop

        ' The target is always estoque.fdb in the install folder, whichever backup name was
        ' chosen.
        pathDestino = Path.Combine(Application.StartupPath, "estoque.fdb")

        Try
            ' Overwrite is True, so the current database file is replaced.
            My.Computer.FileSystem.CopyFile(pathFonte, pathDestino, True)
        Catch ex As Exception
            MsgBox("Usuário sem permissão para efetuar procedimento." + vbCrLf + "O sistema retornou: -RestaurarBancoDeDados- " + ex.Message, vbInformation, "ERRO...")
            Exit Sub
        End Try
        ' The End statement that follows stops the process at once, so FormClosing does not run
        ' and the window bounds are not saved on this exit.
        MsgBox("Cópia do banco de dados RESTAURADA com sucesso!" + vbCrLf + "Reinicie o programa para usar o banco restaurado.", vbInformation, "Restauração completada...")

        End

    End Sub

    Private Sub mnuRede_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRede.Click
        frmRede.Show()

    End Sub

    Private Sub mnuItemIncluir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuItemIncluir.Click

        frmItemEstoque_Incluir.ShowDialog()

    End Sub

    ''' <summary>
    ''' One handler for the new-receipt buttons of both toolstrips. After the password check, the
    ''' name of the button that was clicked decides between a new frmCupomE (entrada) and a new
    ''' frmCupom (saida), so several new receipts can be open at once.
    ''' </summary>
    Private Sub tstNovoCupom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstNovoCupomE.Click, tstNovoCupomS.Click
        Dim resultSenha As Boolean
        resultSenha = Preencher_dSetSenha() ' Confere se existe(m) senha(s) no sistema

        ' A failed read of the password table, or one with no rows, counts as no passwords and
        ' lets the user through.
        If Not resultSenha Then
            senhaValidada = True ' sem banco de dados, sem senhas, libera...
        End If

        If dSetSenha.Tables.Count > 0 Then
            Dim nRows As Integer = dSetSenha.Tables(0).Rows.Count
            If nRows <= 0 Then
                senhaValidada = True ' sem banco de dados, sem senhas, libera...

            End If
        End If

        ' senhaValidada is shared, and this code only ever sets it to True, so once it is True
        ' later clicks pass without asking again.
        If Not senhaValidada Then
            Dim frm As frmSenhaCheck = New frmSenhaCheck
            frm.ShowDialog()
            If Not senhaValidada Then
                Exit Sub
            End If
        End If

        ' The sender must be a ToolStripButton, which holds for both buttons bound to this
        ' handler.
        Dim toolstripbutton As ToolStripButton = DirectCast(sender, ToolStripButton)
        If toolstripbutton.Name.Equals("tstNovoCupomE") Then
            intIdCupomSelecionado = -1
            ' intIdCupomSelecionado is set to -1 first, the same value the open handler uses when
            ' no receipt is selected.
            Dim formCupom As New frmCupomE()
            formCupom.Show()
            Exit Sub
        End If

        If toolstripbutton.Name.Equals("tstNovoCupomS") Then
            intIdCupomSelecionado = -1
            Dim formCupom As New frmCupom()
            formCupom.Show()
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Handles the open-receipt buttons for entradas and saidas. It uses the same password check,
    ''' then shows the matching chooser modally, then opens the chosen receipt in edit or view form.
    ''' </summary>
    Private Sub tstAbrirCupom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstAbrirCupomE.Click, tstAbrirCupomS.Click

        Dim resultSenha As Boolean
        resultSenha = Preencher_dSetSenha() ' Confere se existe(m) senha(s) no sistema

        If Not resultSenha Then
            senhaValidada = True ' sem banco de dados, sem senhas, libera...
        End If

        If dSetSenha.Tables.Count > 0 Then
            Dim nRows As Integer = dSetSenha.Tables(0).Rows.Count
            If nRows <= 0 Then
                senhaValidada = True ' sem banco de dados, sem senhas, libera...

            End If
        End If

        If Not senhaValidada Then
            Dim frm As frmSenhaCheck = New frmSenhaCheck
            frm.ShowDialog()
            If Not senhaValidada Then
                Exit Sub
            End If
        End If

        ' Reset before the chooser, so a value left from an earlier pick cannot open a receipt
        ' here.
        intIdCupomSelecionado = -1
        Dim toolstripbutton As ToolStripButton = DirectCast(sender, ToolStripButton)
        If toolstripbutton.Name.Equals("tstAbrirCupomE") Then
            frmCupomEabrir.ShowDialog()
        ElseIf toolstripbutton.Name.Equals("tstAbrirCupomS") Then
            frmCupomAbrir.ShowDialog()
        End If

        ' The double negative means: stop when the id is still -1 after the chooser.
        If Not intIdCupomSelecionado <> -1 Then Exit Sub

        If toolstripbutton.Name.Equals("tstAbrirCupomE") Then
            ' editarCupom is cleared before the editor opens, so the next open falls back to the
            ' view form unless the flag is set again. Unlike the new-receipt path, these are the
            ' default form instances.
            If editarCupom Then
                editarCupom = False
                frmCupomEeditar.ShowDialog()
            Else
                frmCupomE.Show()
            End If

        ElseIf toolstripbutton.Name.Equals("tstAbrirCupomS") Then
            If editarCupom Then
                editarCupom = False
                frmCupomEditar.ShowDialog()
            Else
                frmCupom.Show()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Applies the same password check as the current open handler, then creates a new receipt form
    ''' chosen by the name of the clicked button.
    ''' </summary>
    Private Sub tstAbrirCupom_Click_OLD(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim resultSenha As Boolean
        resultSenha = Preencher_dSetSenha() ' Confere se existe(m) senha(s) no sistema

        If Not resultSenha Then
            senhaValidada = True ' sem banco de dados, sem senhas, libera...
        End If

        If dSetSenha.Tables.Count > 0 Then
            Dim nRows As Integer = dSetSenha.Tables(0).Rows.Count
            If nRows <= 0 Then
                senhaValidada = True ' sem banco de dados, sem senhas, libera...

            End If
        End If

        If Not senhaValidada Then
            Dim frm As frmSenhaCheck = New frmSenhaCheck
            frm.ShowDialog()
            If Not senhaValidada Then
                Exit Sub
            End If
        End If

        Dim toolstripbutton As ToolStripButton = DirectCast(sender, ToolStripButton)
        ' Only a button named exactly tstAbrirCupom matches here. The saida check below uses
        ' tstAbrirCupomS.
        If toolstripbutton.Name.Equals("tstAbrirCupom") Then
            Dim formCupom As New frmCupomE()
            formCupom.Show()
            Exit Sub
        End If

        If toolstripbutton.Name.Equals("tstAbrirCupomS") Then
            Dim formCupom As New frmCupom()
            formCupom.Show()
            Exit Sub
        End If

    End Sub

    Private Sub tstGerenciar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstGerenciar.Click
        mdiGerente.Show()

    End Sub

    Private Sub tstItens_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstItens.Click
        frmItemEstoque.ShowDialog()

    End Sub

    Private Sub tstBackup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstBackup.Click
        ' Runs the Copiar Dados menu handler, so the toolbar and the menu share one backup flow.
        ' ToolStripItem.PerformClick does nothing while the menu item is disabled.
        mnuCopiarDados.PerformClick()

    End Sub

    Private Sub tstRelatorio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstRelatorio.Click, tstRelatorios.Click

        frmRelatorio5.ShowDialog()
    End Sub

    Private Sub tstSair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstSair.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Selects the Saida view. The other three toolstrips are aligned to tstCupomSaida's Top when
    ''' chosen, so this one needs no moving.
    ''' </summary>
    Private Sub picSaida_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picSaida.Click, picSaidaX.Click
        tstCupomSaida.Visible = True
        tstCupom.Visible = False
        tstEstoque.Visible = False
        tstItem.Visible = False

        picSaida.Visible = True
        picSaidaX.Visible = False
        picEntrada.Visible = False
        picEntradaX.Visible = True
        picGerenciar.Visible = False
        picGerenciarX.Visible = True
        picItem.Visible = False
        picItemX.Visible = True


    End Sub

    Private Sub picEntrada_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picEntrada.Click, picEntradaX.Click
        picEntrada.Visible = True
        picEntradaX.Visible = False
        picSaida.Visible = False
        picSaidaX.Visible = True
        picGerenciar.Visible = False
        picGerenciarX.Visible = True
        picItem.Visible = False
        picItemX.Visible = True

        ' Each toolstrip is moved to the Saida toolstrip's Top, so all four take the same slot and
        ' only the visible one is seen.
        tstCupom.Top = tstCupomSaida.Top
        tstCupomSaida.Visible = False
        tstCupom.Visible = True

        tstEstoque.Visible = False
        tstItem.Visible = False

    End Sub


    Private Sub picGerenciar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picGerenciar.Click, picGerenciarX.Click
        ' Same slot rule as the other selectors: the stock toolstrip takes the Saida toolstrip's
        ' position.
        tstEstoque.Top = tstCupomSaida.Top

        tstCupomSaida.Visible = False
        tstCupom.Visible = False
        tstEstoque.Visible = True
        tstItem.Visible = False

        picGerenciar.Visible = True
        picGerenciarX.Visible = False
        picSaida.Visible = False
        picSaidaX.Visible = True
        picEntrada.Visible = False
        picEntradaX.Visible = True
        picItem.Visible = False
        picItemX.Visible = True

    End Sub

    Private Sub picItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picItem.Click, picItemX.Click
        tstItem.Top = tstCupomSaida.Top

        tstCupomSaida.Visible = False
        tstCupom.Visible = False
        tstEstoque.Visible = False
        tstItem.Visible = True

        picItem.Visible = True
        picItemX.Visible = False

        picSaida.Visible = False
        picSaidaX.Visible = True
        picEntrada.Visible = False
        picEntradaX.Visible = True
        picGerenciar.Visible = False
        picGerenciarX.Visible = True

    End Sub

    Private Sub tstInventario_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstInventario.Click

        frmInventario.Show()

    End Sub

    Private Sub tstVendas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstVendas.Click
        ' Fires that button's Click on the default report form before showing it modally, so its
        ' handler runs before the dialog appears.
        frmRelatorio5.tstVendas.PerformClick()
        frmRelatorio5.ShowDialog()

    End Sub

    Private Sub tstSegurança_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstSegurança.Click
        frmSeguranca.Show()

    End Sub
    Private Sub tstListagens_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstListagens.Click
        frmListagem.ShowDialog()

    End Sub

    Private Sub tstListagem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstListagem.Click
        ' Runs the tstListagens handler, so both buttons open the same list form.
        tstListagens.PerformClick()

    End Sub

    Private Sub mnuTutorial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTutorial.Click

        ' The help file is given by a relative name, so it is looked up from the process's current
        ' directory.
        Help.ShowHelp(Me.ParentForm, "ecu.chm")

    End Sub

    Private Sub mnuLicenca_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLicenca.Click

        frmLicenca.ShowDialog()

    End Sub

    Private Sub mnuContato_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuContato.Click

        ' Opens the same help file directly at its contact topic.
        Help.ShowHelp(Me.ParentForm, "ecu.chm", HelpNavigator.Topic, "ecuContato.htm")

    End Sub

    Private Sub mnuSobre_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSobre.Click
        frmSobre.ShowDialog()
    End Sub

    ''' <summary>
    ''' Only builds the connection string and does not open the connection. It returns True when
    ''' estoque.fdb exists in the install folder; otherwise it shows a message, sets restricted mode
    ''' 2 and returns False.
    ''' </summary>
    Private Function DatabaseFirebird_Embedded() As Boolean
        Dim pathLocalDbExe As String = Application.StartupPath

        Dim pathLocalDbfile As String = pathLocalDbExe + "\estoque.fdb"

        Dim fileinfo As FileInfo

        fileinfo = New FileInfo(pathLocalDbfile)
        If fileinfo.Exists Then
            ' ServerType=1 selects the embedded Firebird server of the ADO.NET provider, so the
            ' database file is opened from the install folder. Pooling is off: the pool's cleanup
            ' detaches idle embedded connections on other threads, and the embedded engine then hangs.
            strConexaoF = "User=SYSDBA;Password=masterkey;Datasource=localhost;Port=3050;Dialect=3;Charset=NONE;Role=;Connection lifetime=15;Pooling=false;MinPoolSize=0;MaxPoolSize=50;Packet Size=8192;ServerType=1;Database="

            ' The database path is the install folder plus /estoque.fdb, the same file the
            ' existence check looked at with a backslash.
            strConexaoF = strConexaoF & Application.StartupPath + "/estoque.fdb"
            myConexaoF.ConnectionString = strConexaoF
            Return True
        Else
            MsgBox("O Banco de dados -estoque.fdb- Não foi localizado na pasta de instalação!" + vbCrLf + _
                   "Reinstale o programa." + vbCrLf + _
                   "Use o menu Banco de Dados/Restaurar para recuperar seus dados a partir de um backup válido.", MsgBoxStyle.Critical, "Banco de dados ausente...")
            ' Restricted mode 2 keeps the restore item of mnuBanco usable, so a backup can be
            ' copied into the empty slot.
            IniciarSemBancoDados(2)
            Return False
        End If
    End Function

    Private Sub mnuSenha_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSenha.Click
        frmSenhaMaster3.ShowDialog()

    End Sub

    Private Sub mnuListar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuListar.Click
        ' Preencher_dSetSenha_Count gives the number of stored passwords. With none, the list has
        ' nothing to show and no check is needed.
        Dim iNoSenha As Integer = 0
        iNoSenha = Preencher_dSetSenha_Count()

        If iNoSenha = 0 Then
            MsgBox("Não há senhas cadastradas.", MsgBoxStyle.Information, "Sem senhas...")
            Exit Sub
        End If

        ' Level 0 means any valid stored password is accepted before the list opens.
        nivelRequerido = 0 'entrada sem nivel de permissão...
        frmSenhaCheck.ShowDialog()
        If Not senhaValidada Then
            Exit Sub
        End If

        frmSenhaListar.ShowDialog()
    End Sub

    ''' <summary>
    ''' Makes sure this computer's name has a row in the ServerClient table. It looks for the name
    ''' in column 1 of dSetServerClient, and when no row matches it inserts one.
    ''' </summary>
    Public Function Verificar_NomeServidor() As Boolean
        Dim foiCadastrado As Boolean ' retorno da funçao
        Dim nomeRede As String = String.Empty ' valor retornado do processo
        Dim localHostName As String = String.Empty
        ' If the computer name cannot be read, nomeRede stays empty, and an empty name is what
        ' gets compared and inserted.
        Try
            localHostName = My.Computer.Name 'pega o server hostname do prórpio computador

        Catch ex As Exception

        End Try
        If Not localHostName = String.Empty Then
            nomeRede = localHostName
        End If

        Dim myResult As Boolean = False
        ' Requires dSetServerClient to have been filled first. With no table at all, myResult
        ' stays False and a row is always inserted.
        If dSetServerClient.Tables.Count > 0 Then
            Dim nomeRowText As String = String.Empty
            For i = 0 To dSetServerClient.Tables(0).Rows.Count - 1
                nomeRowText = dSetServerClient.Tables(0).Rows(i).Item(1).ToString 'na coluna 1 está o nome do server
                ' Stored names are trimmed before comparing, and Option Compare Text makes the
                ' match case-insensitive, so CAIXA1 matches "caixa1 ".
                If Trim(nomeRowText) = nomeRede Then
                    myResult = True
                    Exit For
                End If
            Next
        End If
        If Not myResult Then
            Dim SQLtext As String = "INSERT INTO ServerClient (NomeServerClient, Comentario)VALUES (@NomeServerClient, @Comentario)"
            Dim myCommand As New FbCommand(SQLtext, myConexaoF)
            myCommand.Parameters.Add("@NomeServerClient", FbDbType.VarChar, 20).Value = Trim(nomeRede)
            ' The comment records the current day in dd/MM/yyyy form.
            myCommand.Parameters.Add("@Comentario", FbDbType.VarChar, 250).Value = "Servidor em " & Format(Now, "dd/MM/yyyy")
            Dim myResult0 As Integer

            ' Insert errors are swallowed, and the connection is always closed in Finally.
            ' dSetServerClient is not refilled here, so the new row is not in it until it is
            ' filled again.
            Try
                myConexaoF.Open()
                myResult0 = myCommand.ExecuteNonQuery()


            Catch ex As Exception
            Finally
                myConexaoF.Close()
                Cursor.Current = Cursors.Default
            End Try
        Else
            'nomeRede já existe...
        End If

        Return foiCadastrado
    End Function

    ''' <summary>
    ''' Writes the text of txtPadrao, trimmed, as the whole config file at the install folder path,
    ''' replacing any file already there.
    ''' </summary>
    Public Sub WriteConfigFile_Padrao()
        Dim strConfigPath As String = Application.StartupPath + "\" + strConfigFile
        Dim strTextModelo As String = String.Empty
        strTextModelo = Trim(txtPadrao.Text)

        File.WriteAllText(strConfigPath, strTextModelo)

    End Sub

    ''' <summary>
    ''' Reads the key = value lines of arrConfig into the shared settings. Lines that start with #
    ''' and empty lines are skipped, and unknown keys are ignored.
    ''' </summary>
    Private Sub Ler_arrConfig_UpdateVariaveis()
        Dim i As Integer
        For i = 0 To arrConfig.Count - 1
            Dim linha As String = arrConfig(i).ToString

            If linha.StartsWith("#") Then
                Continue For
            End If
            If linha.Length = 0 Then
                Continue For
            End If

            ' The key is everything from the start of the line through the last = that follows a
            ' whitespace character, so "wSize = 1024" gives the key "wSize =" and the value
            ' "1024". A line written as "wSize=1024" has no match and is ignored, and leading
            ' spaces become part of the key, so it then matches no case.
            Dim strKey As String = System.Text.RegularExpressions.Regex.Match(linha, ".*\s[=]").ToString
            Dim strValue As String

            If Not strKey = String.Empty Then
                ' The value is the rest of the line after the key, trimmed. Because the match is
                ' greedy, "prnPrinter = A = B" takes "prnPrinter = A =" as its key, which matches
                ' no case.
                strValue = linha.Substring(strKey.Length, linha.Length - strKey.Length)
                strValue = Trim(strValue)
                ' Keys are matched without regard to case because of Option Compare Text, but the
                ' spacing and the space before = must be exact.
                Select Case strKey
                    Case "ServerAddress ="
                        ' The value written in the file is ignored, and the address built from the
                        ' computer name in Load is used instead.
                        strEnderecoServer = hostName

                    Case "MinMax ="
                        strMinMax = strValue


                    Case "wSize ="
                        ' TryParse writes 0 when parsing fails, so a bad number sets the size or
                        ' origin to 0 and does not keep the earlier value.
                        Int32.TryParse(strValue, wSize)

                    Case "hSize ="
                        Int32.TryParse(strValue, hSize)


                    Case "xOrigem ="
                        Int32.TryParse(strValue, xOrigem)


                    Case "yOrigem ="
                        Int32.TryParse(strValue, yOrigem)
                    Case "prnPrinter ="
                        prnPrinter = strValue
                    Case "Tamanho da fonte ="
                        Int32.TryParse(strValue, prnFonte)
                        ' Only font sizes 6, 7 and 8 are kept. Anything else, including a value
                        ' that did not parse, becomes 6.
                        If prnFonte = 6 Or prnFonte = 7 Or prnFonte = 8 Then
                        Else
                            prnFonte = 6
                        End If
                    Case "Largura do papel ="
                        Int32.TryParse(strValue, prnLarguraPapel)
                        ' Only paper widths 56, 70 and 80 are kept; any other value becomes 56.
                        If prnLarguraPapel = 56 Or prnLarguraPapel = 70 Or prnLarguraPapel = 80 Then
                        Else
                            prnLarguraPapel = 56
                        End If
                End Select
            End If

        Next
    End Sub


    ''' <summary>
    ''' Records whether the window is maximized or normal and writes the config on every Resize
    ''' event once loading is done. Dragging a border raises many Resize events, so the file is
    ''' written many times.
    ''' </summary>
    Private Sub frm_Main2_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        If Me.formLoading = True Then
            Exit Sub
        End If
        Select Case Me.WindowState
            Case System.Windows.Forms.FormWindowState.Maximized
                strMinMax = "Maximized"
            ' Minimizing keeps the last strMinMax, so the window reopens maximized or normal
            ' rather than minimized, but the config is still written below.
            Case System.Windows.Forms.FormWindowState.Minimized

            Case System.Windows.Forms.FormWindowState.Normal
                strMinMax = "Normal"
        End Select
        Call Write_configTXT()
    End Sub

    ''' <summary>
    ''' ResizeEnd is raised after the user finishes moving or resizing the window. The bounds are
    ''' taken every time, but they are written to the file only when the window is Normal.
    ''' </summary>
    Private Sub frm_Main2_ResizeEnd(sender As Object, e As EventArgs) Handles Me.ResizeEnd

        xOrigem = Me.Location.X
        yOrigem = Me.Location.Y
        wSize = Me.Size.Width
        hSize = Me.Size.Height
        Select Case Me.WindowState
            Case System.Windows.Forms.FormWindowState.Normal

                strMinMax = "Normal"
                Write_configTXT()

        End Select

    End Sub

    ''' <summary>
    ''' Adds the FormaPagamento and Parcela columns to the Cupom table. When a column already
    ''' exists, the ALTER fails and the error is swallowed, so calling this on every start is
    ''' harmless. Each column has its own open, try and close, so a failure on the first does not
    ''' stop the second.
    ''' </summary>
    Public Function CriarColuna_Pagamento_Parcela() As Boolean
        Try
            myConexaoF.Open()

            Dim strSelect As String = "ALTER TABLE Cupom ADD FormaPagamento CHAR(20)"
            Dim objCmd As New FirebirdSql.Data.FirebirdClient.FbCommand(strSelect, myConexaoF)
            objCmd.ExecuteNonQuery()

        Catch ex As Exception
        Finally
            myConexaoF.Close()
        End Try

        Try
            myConexaoF.Open()

            Dim strSELECT1 As String = "ALTER TABLE Cupom  ADD Parcela INTEGER"
            Dim objCmd1 As New FirebirdSql.Data.FirebirdClient.FbCommand(strSELECT1, myConexaoF)
            objCmd1.ExecuteNonQuery()

        Catch ex As Exception
        Finally
            myConexaoF.Close()
        End Try

        ' Always returns True, whether or not either column was added.
        Return True
    End Function

End Class

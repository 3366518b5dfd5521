' Runs a stock-analysis MDI window. On load it reads the movement data, takes the first and last
' movement dates as the default period, fills dSetGerente with per-item figures from the Item
' table and shows the list child. Toolbar buttons open children for profitability, monthly gross
' profit, monthly outgoing value and stock turnover. The last three check the period text boxes
' and requery Movimento only on first use or when the period's month or year changed; they then
' total or pivot the grouped rows and bind them to the child. Every query opens the shared
' connection myConexaoF and closes it in Finally.
Option Compare Text

Public Class mdiGerente

    ''' <summary>
    ''' Number of months in the turnover period, counting both end months. It is set by
    ''' tstGiro_Click and read by Update_tableGerenteId to pick the last month's name, so it is 0
    ''' until a turnover run has happened.
    ''' </summary>
    Private xMeses As Integer
    ''' <summary>
    ''' False until the gross-profit or turnover window has been built once. After that, a click
    ''' rebuilds only when the month or year of the typed period differs from the stored one;
    ''' otherwise it just shows the filled window again.
    ''' </summary>
    Private primeiroGiro, primeiroLucro As Boolean
    ''' <summary>
    ''' Same role as primeiroLucro, for the outgoing-value window shown by tstSaida_Click.
    ''' </summary>
    Private primeiraSaida As Boolean
    Private DiaInicial, DiaFinal As Date
    ''' <summary>
    ''' Counter used only by ShowNewForm to title blank child windows; it grows on each call and is
    ''' never reset.
    ''' </summary>
    Private m_ChildFormNumber As Integer
    ''' <summary>
    ''' The MdiClient that draws the MDI area, found among Controls by the constructor.
    ''' mdiGerente_Load sets its colour, so it has to be found before Load runs.
    ''' </summary>
    Dim ClientControl As MdiClient

    ''' <summary>
    ''' Creates an empty child form parented to this MDI window and titles it with the next counter
    ''' value; the third call gives "Window 3".
    ''' </summary>
    Private Sub ShowNewForm(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim ChildForm As New System.Windows.Forms.Form
        ChildForm.MdiParent = Me
        m_ChildFormNumber += 1
        ChildForm.Text = "Window " & m_ChildFormNumber
        ChildForm.Show()
    End Sub

    ''' <summary>
    ''' Opens a file dialog that starts in My Documents with a text-file filter; on OK the chosen
    ''' path is read into a local variable.
    ''' </summary>
    Private Sub OpenFile(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim OpenFileDialog As New OpenFileDialog()
        OpenFileDialog.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        OpenFileDialog.Filter = "Text Files (*.txt)|*.txt|All Files (*.*)|*.*"

        If (OpenFileDialog.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK) Then
            Dim FileName As String = OpenFileDialog.FileName

        End If
    End Sub

    Private Sub SaveAsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim saveFileDialog1 As New SaveFileDialog()
        saveFileDialog1.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        saveFileDialog1.Filter = "Text Files (*.txt)|*.txt|All Files (*.*)|*.*"

        If (saveFileDialog1.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK) Then
            Dim FileName As String = saveFileDialog1.FileName

        End If
    End Sub

    Private Sub ExitToolsStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub CutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub CopyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub PasteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub ToolBarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub StatusBarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub CascadeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Each of the four layout handlers passes one MdiLayout value to LayoutMdi, which arranges
        ' the open children inside the MdiClient area.
        Me.LayoutMdi(MdiLayout.Cascade)
    End Sub

    Private Sub TileVerticalToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.LayoutMdi(MdiLayout.TileVertical)
    End Sub

    Private Sub TileHorizontalToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.LayoutMdi(MdiLayout.TileHorizontal)
    End Sub

    Private Sub ArrangeIconsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.LayoutMdi(MdiLayout.ArrangeIcons)
    End Sub

    Private Sub CloseAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Close all child forms of the parent.
        For Each ChildForm As Form In Me.MdiChildren
            ChildForm.Close()
        Next
    End Sub


    ''' <summary>
    ''' InitializeComponent has to run first, because only then does Controls hold the MdiClient
    ''' created for the MDI container. The loop picks it with TryCast and stops at the first match;
    ''' if none is found, ClientControl stays Nothing.
    ''' </summary>
    Public Sub New()
        Me.InitializeComponent()
        Me.ClientControl = Nothing
        For Each c As Control In Me.Controls
            ' TryCast yields Nothing for any control that is not an MdiClient, so one statement
            ' both tests the control and captures it.
            ClientControl = TryCast(c, MdiClient) : If Not ClientControl Is Nothing Then Exit For
        Next
    End Sub

    ''' <summary>
    ''' Closes every MDI child before the parent goes. For the profit, profitability and turnover
    ''' children it first disposes their report-viewer controls, then closes and disposes the child
    ''' itself. MdiChildren is an array taken when the loop starts, so closing children does not
    ''' disturb the iteration.
    ''' </summary>
    Private Sub mdiGerente_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'descarregar todos os outros forms uma vez que (GC) garbage collector não trabalha bem com forms
        For Each getChildForm As Form In Me.MdiChildren
            ' Under Option Compare Text the name tests ignore case. The viewer is reached through
            ' the mdiLucroAnual object that this form shows, not through getChildForm.
            If getChildForm.Name = "mdiLucroAnual" Then
                mdiLucroAnual.rpViewLucro.Dispose()
            ElseIf getChildForm.Name = "mdiRentabilidade" Then
                mdiRentabilidade.rpViewRentabilidade.Dispose()
            ElseIf getChildForm.Name = "mdiGiro" Then
                mdiGiro.rpvGiro.Dispose()
            End If
            getChildForm.Close()
            getChildForm.Dispose()
        Next
        Me.Dispose()
    End Sub

    Private Sub mdiGerente_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The MDI area is drawn by the MdiClient control, so its colour is set there.
        ' dSetMovimento is reloaded on every opening, so movements recorded since an earlier load
        ' count; with no movement rows the window stays open without the list.
        ClientControl.BackColor = Color.Gray
        Cursor.Current = Cursors.WaitCursor
        Call Preencher_dSetMovimento()
        ' A missing table and an empty one both stop the load before the period dates and
        ' dSetGerente are set, and the list child is not shown.
        If dSetMovimento.Tables.Count > 0 Then
            If dSetMovimento.Tables(0).Rows.Count <= 0 Then
                MsgBox("Não há movimento de entrada/saída de itens no estoque.", MsgBoxStyle.Information, "Sem movimento...")
                Exit Sub
            End If
        Else
            MsgBox("Não há movimento de entrada/saída de itens no estoque.", MsgBoxStyle.Information, "Sem movimento...")
            Exit Sub
        End If
        'data de validade dos cálculos de cada funcionalidade
        Call Obter_DiaIniciaFinalEstoque()
        ' The Boolean result of Obter_DiaIniciaFinalEstoque is not checked. On success it has
        ' written the first and last movement dates into the text boxes and into
        ' dteInicialEstoque/dteFinalEstoque, which are copied here. All three views start with the
        ' whole range, so a first click with untouched text boxes counts as an unchanged period;
        ' only the primeiro flags force the first build.
        dteInicialPeriodo_Lucro = dteInicialEstoque
        dteFinalPeriodo_Lucro = dteFinalEstoque
        dteInicialPeriodo_Saida = dteInicialEstoque
        dteFinalPeriodo_Saida = dteFinalEstoque
        dteInicialPeriodo_Giro = dteInicialEstoque
        dteFinalPeriodo_Giro = dteFinalEstoque
        ' dSetGerente is filled before the list child is shown, so the list finds it filled.
        Call Preencher_dSetGerente()
        ' The analysis day shown is today's date, not the end of the movement range.
        mdiGerenteList.lblDiaAnalise.Text = Format(Now, "dd/MM/yyyy")
        ' Parenting comes before Show so the list opens inside the MDI area.
        mdiGerenteList.MdiParent = Me
        mdiGerenteList.Show()
    End Sub

    ''' <summary>
    ''' Opens the profitability child only when dSetItem has at least one row. This handler
    ''' recalculates nothing.
    ''' </summary>
    Private Sub tstRentabilidade_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstRentabilidade.Click
        'verificar se há itens
        If dSetItem.Tables.Count > 0 Then
            If dSetItem.Tables(0).Rows.Count > 0 Then
            Else
                MsgBox("Não há itens para calcular a rentabilidade...", MsgBoxStyle.Information, "Sem dados...")
                Exit Sub
            End If
        Else
            MsgBox("Não há itens para calcular a rentabilidade...", MsgBoxStyle.Information, "Sem dados...")
            Exit Sub
        End If
        ' The child is parented, raised and shown on every click.
        mdiRentabilidade.MdiParent = Me
        mdiRentabilidade.BringToFront()
        mdiRentabilidade.Show()
    End Sub

    ''' <summary>
    ''' Builds the monthly gross-profit table. After checking that movements exist and that the
    ''' period text is valid, it decides whether to requery. It then pivots dSetLucroBruto (one row
    ''' per item and month, ordered by item, then month) into dSetLucroPeriodo (one row per item,
    ''' with a column per month and a TotalItem sum). Finally it binds the result to
    ''' mdiLucroAnual.dgv2 and relabels the month headers.
    ''' </summary>
    Private Sub tstLucro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstLucro.Click
        'verificar se existe movimento (venda de itens) no estoque
        Dim blnAlterouDiaPeriodo As Boolean
        Dim strDiaInicial, strDiaFinal As String
        Dim iIdItem, iMes As Integer
        Dim iEstoqueAnterior As Double
        Dim strNomeMes As String
        Dim sompaLucroMes As Double

        ' Both a missing table and an empty one end the click with a message.
        If dSetMovimento.Tables.Count > 0 Then
            If dSetMovimento.Tables(0).Rows.Count > 0 Then
            Else
                MsgBox("Não há movimento disponível.", MsgBoxStyle.Information, "Sem dados...")
                Exit Sub
            End If
        Else
            MsgBox("Não há movimento disponível.", MsgBoxStyle.Information, "Sem dados...")
            Exit Sub
        End If
        'verificar dados na tela
        If VerificarValidadePeriodo() = False Then
            Exit Sub
        End If
        'verificar se alterou dia inicial e final
        'se sim, atualizar grid com intervalo de datas na tela
        Try
            ' Only the MM/yyyy part is compared, taken as characters 3 to 9 of a dd/MM/yyyy text,
            ' so a new day within the same month and year counts as unchanged. Text shorter than
            ' 10 characters makes Substring throw; the empty Catch then leaves the period treated
            ' as unchanged. VB's And evaluates both sides.
            If Format(dteInicialPeriodo_Lucro, "MM/yyyy") = txtDiaInicial.Text.Substring(3, 7) And Format(dteFinalPeriodo_Lucro, "MM/yyyy") = txtDiaFinal.Text.Substring(3, 7) Then

            Else
                blnAlterouDiaPeriodo = True
                ' VerificarValidadePeriodo has just parsed both texts, so these calls overwrite
                ' the stored profit period with the typed dates.
                Date.TryParse(txtDiaInicial.Text, dteInicialPeriodo_Lucro)
                Date.TryParse(txtDiaFinal.Text, dteFinalPeriodo_Lucro)
            End If
        Catch ex As Exception

        End Try
        'PRIMEIRO LUCRO=FALSE
        If primeiroLucro = False Then
            ' The first click always queries and rebuilds the month columns; later clicks do so
            ' only when the period changed, and otherwise the branch below shows the filled window
            ' and leaves. The query runs before the columns are added, and both read the same
            ' stored period, so each anoMes returned has a matching month column.
            Call Preencher_dSetLucroBruto_X()
            Call AddColunas_to_dSetLucroPeriodo()
        End If
        'PRIMEIRO LUCRO=TRUE
        If primeiroLucro = True Then
            'MUDOU PERIODO
            If blnAlterouDiaPeriodo = True Then
                Call Preencher_dSetLucroBruto_X()
                Call AddColunas_to_dSetLucroPeriodo()
            Else
                'NÃO MUDOU PERIODO
                'MOSTRAR JANELA PREENCHIDA
                Try
                    ' The window state is restored before the child is re-parented and shown. Any
                    ' exception here is ignored, so the window is still shown.
                    If mdiLucroAnual.WindowState = FormWindowState.Minimized Then
                        mdiLucroAnual.WindowState = FormWindowState.Normal
                    Else
                    End If
                Catch ex As Exception

                End Try
                mdiLucroAnual.MdiParent = Me
                mdiLucroAnual.BringToFront()
                mdiLucroAnual.Show()
                Exit Sub
            End If
        End If
        Dim intRowLucro, intRowPeriodo As Integer
        strDiaInicial = String.Empty
        strDiaFinal = String.Empty
        strNomeMes = String.Empty
        iEstoqueAnterior = 0.0
        intRowPeriodo = 0
        iIdItem = 0
        iMes = -1
        sompaLucroMes = 0
        ' iMes holds the IdItem of the previous row (-1 before the first), and iEstoqueAnterior
        ' holds this row's profit. Because rows come ordered by item, a change of IdItem closes
        ' the previous item's row and opens a new one. Example: rows (7, m1, 10), (7, m2, 5) and
        ' (9, m1, 3) give item 7 a row with 10 and 5 in its month columns and TotalItem 15, and
        ' give item 9 a row with 3 and TotalItem 3.
        For intRowLucro = 0 To dSetLucroBruto.Tables(0).Rows.Count - 1 'dSetLucroBruto
            iIdItem = Convert.ToInt32(dSetLucroBruto.Tables(0).Rows(intRowLucro)(0))
            If iIdItem <> iMes Then
                'PREENCHER LINHA TOTAL
                If iMes <> -1 Then
                    ' intRowPeriodo still counts the rows up to and including the previous item's
                    ' row, so index intRowPeriodo - 1 is that row; its running sum is written
                    ' there before a new row is added.
                    dSetLucroPeriodo.Tables(0).Rows(intRowPeriodo - 1)(3) = sompaLucroMes 'TotalItem
                End If
                'proximo item
                'ADD NOVA LINHA
                Dim nRow As DataRow = dSetLucroPeriodo.Tables(0).NewRow
                dSetLucroPeriodo.Tables(0).Rows.Add(nRow)
                'resetar soma do item
                sompaLucroMes = 0
            End If
            strNomeMes = dSetLucroBruto.Tables(0).Rows(intRowLucro)(3).ToString
            ' For a null or non-numeric sum TryParse sets 0, so that row adds nothing to the
            ' total.
            Double.TryParse(dSetLucroBruto.Tables(0).Rows(intRowLucro)(4).ToString, iEstoqueAnterior)
            sompaLucroMes = sompaLucroMes + iEstoqueAnterior
            ' The current item's row is always the last one added.
            intRowPeriodo = dSetLucroPeriodo.Tables(0).Rows.Count
            'IDITEM, CODITEM, NOMEITEM, ..MES
            dSetLucroPeriodo.Tables(0).Rows(intRowPeriodo - 1)(0) = iIdItem
            dSetLucroPeriodo.Tables(0).Rows(intRowPeriodo - 1)(1) = dSetLucroBruto.Tables(0).Rows(intRowLucro)(1).ToString
            dSetLucroPeriodo.Tables(0).Rows(intRowPeriodo - 1)(2) = dSetLucroBruto.Tables(0).Rows(intRowLucro)(2).ToString
            ' anoMes (column 3) is a yyyyMM string. It names one of the month columns that
            ' AddColunas_to_dSetLucroPeriodo created for the same period.
            dSetLucroPeriodo.Tables(0).Rows(intRowPeriodo - 1)(strNomeMes) = iEstoqueAnterior 'valor do lucro do mês
            'Prox Mês
            iMes = iIdItem
            'ultima linha TotalItem
            If iMes <> -1 And intRowLucro = dSetLucroBruto.Tables(0).Rows.Count - 1 Then
                ' The last input row has no following item to trigger the flush above, so its
                ' item's total is written here. With no input rows the loop never runs and the
                ' table stays empty.
                dSetLucroPeriodo.Tables(0).Rows(intRowPeriodo - 1)(3) = sompaLucroMes
            End If
        Next intRowLucro
        ' Detaching the source and clearing the columns lets the grid generate columns for the new
        ' table, whose month columns vary with the period.
        mdiLucroAnual.dgv2.DataSource = Nothing
        mdiLucroAnual.dgv2.Columns.Clear()
        mdiLucroAnual.dgv2.Rows.Clear()
        mdiLucroAnual.dgv2.DataSource = dSetLucroPeriodo.Tables(0)

        Dim intColCont, intMes, intColunas As Integer
        Dim strColunaInfo, strMesAbrev, strMesInfo, strMes As String
        intColunas = mdiLucroAnual.dgv2.Columns.Count
        ' Columns from index 4 on are the months, named yyyyMM. Substring(2, 2) is the two-digit
        ' year and Substring(4, 2) the month. A column for month 11 therefore gets the first three
        ' letters of arrNomeMes(10) followed by the year's last two digits.
        For intColCont = 4 To intColunas - 1
            strColunaInfo = mdiLucroAnual.dgv2.Columns(intColCont).Name
            strMesInfo = strColunaInfo.Substring(2, 2)
            strMes = strColunaInfo.Substring(4, 2)
            intMes = Convert.ToInt32(strMes)
            strMesAbrev = ModuloECU.arrNomeMes(intMes - 1)
            strMesAbrev = strMesAbrev.Substring(0, 3)
            mdiLucroAnual.dgv2.Columns(intColCont).HeaderText = strMesAbrev & strMesInfo
            ' Month values show with thousands separators and two decimals, right-aligned like
            ' their headers.
            mdiLucroAnual.dgv2.Columns(intColCont).DefaultCellStyle.Format = "###,###,##0.00"
            mdiLucroAnual.dgv2.Columns(intColCont).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            mdiLucroAnual.dgv2.Columns(intColCont).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        Next
        'aparência do gridlucro
        mdiLucroAnual.ConfigurarGridLucro()
        ' primeiroLucro is set to True only further down. On the very first build these three
        ' calls are therefore skipped; they run on later rebuilds for a changed period.
        If primeiroLucro = True Then
            mdiLucroAnual.Update_Periodo_Total()
            mdiLucroAnual.Preencher_dSetLucroBruto_Grafico()
            mdiLucroAnual.PreencherReport()
        End If
        'mdiLucro state to normal
        Try
            If mdiLucroAnual.WindowState = FormWindowState.Minimized Then
                mdiLucroAnual.WindowState = FormWindowState.Normal
            Else
            End If
        Catch ex As Exception

        End Try
        ' From here on, a click with an unchanged period just shows this window again.
        primeiroLucro = True
        mdiLucroAnual.MdiParent = Me
        mdiLucroAnual.BringToFront()
        mdiLucroAnual.Show()
    End Sub

    ''' <summary>
    ''' Shows mdiLucroAnual, restoring it first if it is minimized and primeiroLucro is already set,
    ''' and sets primeiroLucro on the first call. It builds no data.
    ''' </summary>
    Private Sub tstLucro_Click_OLD(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If primeiroLucro = True Then
            If mdiLucroAnual.WindowState = FormWindowState.Minimized Then
                mdiLucroAnual.WindowState = FormWindowState.Normal
            Else
            End If
            mdiLucroAnual.MdiParent = Me
            mdiLucroAnual.BringToFront()
            mdiLucroAnual.Show()
        Else
            primeiroLucro = True
            mdiLucroAnual.MdiParent = Me
            mdiLucroAnual.BringToFront()
            mdiLucroAnual.Show()
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the entry and exit summary tables from the versioned movement table. It loads the
    ''' movements with QuantE &gt; 0 and those with QuantS &gt; 0, empties both summary tables and
    ''' inserts one row per distinct IdItem of each set. It then walks every movement, calling
    ''' UpdateSumEntrada/UpdateSumSaida with its month, empties Gerente, runs the three Calcular
    ''' functions for each distinct item and refreshes the list.
    ''' </summary>
    Private Sub tstRecalcular_Click_OLD3(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Cursor.Current = Cursors.WaitCursor

        Dim dsSumEntrada As New DataSet()
        Dim dsItensEntrada As DataSet
        Dim dsSumSaida As New DataSet()
        Dim dsItensSaida As DataSet
        Dim dtItEnt, dtItSai, dtItemMov As DataTable

        Dim iRowEntrada, iRowSaida, iRowMovimento, iRowItemMov As Integer
        Dim intIdItem, intIdMov, iMes As Integer
        Dim iQEntrada, iQSaida, iEstoqueAnterior As Integer
        Dim dteData As Date
        Dim strSQL As String


        'verificar entradas e saidas no estoque para rodar algoritmo
        'EntradaTotal
        Try
            ' Each statement opens the shared connection and closes it in Finally, so a failing
            ' Fill still leaves it closed. A failed read shows the message, resets the cursor and
            ' stops.
            myConexaoF.Open()
            strSQL = String.Empty
            strSQL = "SELECT *  FROM " & strMovimentoVersao & " WHERE QuantE>0"
            Dim cmdEE As New FirebirdSql.Data.FirebirdClient.FbCommand(strSQL, myConexaoF)
            objAdaptadorF.SelectCommand = cmdEE
            objAdaptadorF.Fill(dsSumEntrada, "MovEnt")
        Catch ex As Exception
            MsgBox("Banco de dados com problemas.O sistema retornou: -RefazerAnálise- " & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ERRO...")
            Cursor.Current = Cursors.Default
            Exit Sub
        Finally
            myConexaoF.Close()
        End Try
        'SaidaTotal
        Try
            myConexaoF.Open()
            strSQL = String.Empty
            strSQL = "SELECT *  FROM " & strMovimentoVersao & " WHERE QuantS>0"
            Dim cmdSE As New FirebirdSql.Data.FirebirdClient.FbCommand(strSQL, myConexaoF)
            objAdaptadorF.SelectCommand = cmdSE
            objAdaptadorF.Fill(dsSumSaida, "MovSai")
        Catch ex As Exception
            MsgBox("Banco de dados com problemas.O sistema retornou: -RefazerAnálise- " & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ERRO...")
            Cursor.Current = Cursors.Default
            Exit Sub
        Finally
            myConexaoF.Close()
        End Try
        iRowEntrada = dsSumEntrada.Tables(0).Rows.Count
        iRowSaida = dsSumSaida.Tables(0).Rows.Count
        ' The rebuild stops only when both sets are empty; a table with only entries or only exits
        ' still proceeds.
        If iRowEntrada = 0 And iRowSaida = 0 Then
            MsgBox("Não há movimento de entrada/saída de estoque disponível no banco de dados.", MsgBoxStyle.Information, "Sem movimento...")
            Cursor.Current = Cursors.Default
            Exit Sub
        End If
        'deletar dados da tabela SumEntrada
        Dim cmdDEL1, cmdDEL2, cmdIns1, cmdIns2 As FirebirdSql.Data.FirebirdClient.FbCommand
        Dim strSQLDEL1, strSQLDEL2, strSQLINS1, strSQLINS2 As String
        Dim iRowDel1, iRowDel2, iRowDiaSEnt, iRowDiaSSai, iRowIUP, iRowSESD As Integer

        strSQLDEL1 = "DELETE  FROM " & strSumEntVersao
        cmdDEL1 = New FirebirdSql.Data.FirebirdClient.FbCommand(strSQLDEL1, myConexaoF)
        ' Errors from the delete and insert commands are caught without a message, and the run
        ' continues with the next step.
        Try
            myConexaoF.Open()
            iRowDel1 = cmdDEL1.ExecuteNonQuery()
        Catch ex As Exception
        Finally
            myConexaoF.Close()
        End Try
        'deletar dados da tabela SumSaida
        strSQLDEL2 = "DELETE  FROM " & strSumSaiVersao
        cmdDEL2 = New FirebirdSql.Data.FirebirdClient.FbCommand(strSQLDEL2, myConexaoF)
        Try
            myConexaoF.Open()
            iRowDel2 = cmdDEL2.ExecuteNonQuery()
        Catch ex As Exception
        Finally
            myConexaoF.Close()
        End Try
        'Preencher dtItEnt
        dtItEnt = New DataTable("IdItEnt")
        ' ToTable(True, "IdItem") returns only the IdItem column with duplicate values removed, so
        ' each item gets a single summary row.
        dtItEnt = dsSumEntrada.Tables(0).DefaultView.ToTable(True, "IdItem")
        'Preencher dtItSai
        dtItSai = New DataTable("IdItSai")
        dtItSai = dsSumSaida.Tables(0).DefaultView.ToTable(True, "IdItem")
        'obter e adicionar item na tabela SumEntrada
        intIdMov = -1
        iRowDiaSEnt = dtItEnt.Rows.Count
        If iRowDiaSEnt <= 0 Then
        Else
            For iRowEntrada = 0 To iRowDiaSEnt - 1
                intIdMov = Convert.ToInt32(dtItEnt.Rows(iRowEntrada)(0))
                strSQLINS1 = "INSERT INTO " & strSumEntVersao & " (IdItem) VALUES (parIdItem)"
                cmdIns1 = New FirebirdSql.Data.FirebirdClient.FbCommand(strSQLINS1, myConexaoF)
                cmdIns1.Parameters.Add("parIdItem", FirebirdSql.Data.FirebirdClient.FbDbType.Numeric).Value = intIdMov
                Try
                    myConexaoF.Open()
                    iRowIUP = cmdIns1.ExecuteNonQuery()
                Catch ex As Exception
                Finally
                    myConexaoF.Close()
                End Try

            Next iRowEntrada
        End If
        'obter e adicionar item na tabela SumSaida
        iRowDiaSSai = dtItSai.Rows.Count
        If iRowDiaSSai <= 0 Then
        Else
            For iRowSaida = 0 To iRowDiaSSai - 1
                intIdMov = Convert.ToInt32(dtItSai.Rows(iRowSaida)(0))
                strSQLINS2 = "INSERT INTO " & strSumSaiVersao & " (IdItem) VALUES (parIdItem)"
                cmdIns2 = New FirebirdSql.Data.FirebirdClient.FbCommand(strSQLINS2, myConexaoF)
                cmdIns2.Parameters.Add("parIdItem", FirebirdSql.Data.FirebirdClient.FbDbType.Numeric).Value = intIdMov
                Try
                    myConexaoF.Open()
                    iRowSESD = cmdIns2.ExecuteNonQuery()
                Catch ex As Exception
                Finally
                    myConexaoF.Close()
                End Try
            Next iRowSaida
        End If
        'obter dados da tabela movimento
        Dim dsMovimento As New DataSet()
        Dim strSQLDS As String
        Try
            myConexaoF.Open()
            strSQLDS = String.Empty
            strSQLDS = "SELECT *  FROM " & strMovimentoVersao
            Dim cmdDS1 As New FirebirdSql.Data.FirebirdClient.FbCommand(strSQLDS, myConexaoF)
            objAdaptadorF.SelectCommand = cmdDS1
            objAdaptadorF.Fill(dsMovimento, "MovFull")
        Catch ex As Exception
            MsgBox("Banco de dados com problemas.O sistema retornou: -tstRecalcular- " & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ERRO...")
            Cursor.Current = Cursors.Default
            Exit Sub
        Finally
            myConexaoF.Close()
        End Try
        'iniciar e atualizar
        iRowMovimento = dsMovimento.Tables(0).Rows.Count
        If iRowMovimento <= 0 Then
            MsgBox("Não há movimento de entrada/saída de estoque disponível no banco de dados.", MsgBoxStyle.Information, "Sem movimento...")
            Cursor.Current = Cursors.Default
        Else
            ' Columns are read by position: 1 into intIdItem, 2 into iQEntrada, 3 into iQSaida,
            ' and 4 as the date whose month becomes iMes. A null cell keeps the reset value (-1,
            ' 0, 0, month 1). Text that fails to parse sets 0, and an unparsable date gives month
            ' 1.
            For iRowItemMov = 0 To iRowMovimento - 1
                '        IdMov, IdItem, DiaMov, QuantE, QuantS, VUEntrada, ValorMov, EstoqueA
                iQEntrada = 0
                iQSaida = 0
                intIdItem = -1
                iMes = 1
                If dsMovimento.Tables(0).Rows(iRowItemMov)(1) Is Nothing Or dsMovimento.Tables(0).Rows(iRowItemMov)(1) Is DBNull.Value Then
                Else
                    Int32.TryParse(dsMovimento.Tables(0).Rows(iRowItemMov)(1).ToString, intIdItem)
                End If

                If dsMovimento.Tables(0).Rows(iRowItemMov)(2) Is Nothing Or dsMovimento.Tables(0).Rows(iRowItemMov)(2) Is DBNull.Value Then
                Else
                    Int32.TryParse(dsMovimento.Tables(0).Rows(iRowItemMov)(2).ToString, iQEntrada)
                End If

                If dsMovimento.Tables(0).Rows(iRowItemMov)(3) Is Nothing Or dsMovimento.Tables(0).Rows(iRowItemMov)(3) Is DBNull.Value Then
                Else
                    Int32.TryParse(dsMovimento.Tables(0).Rows(iRowItemMov)(3).ToString, iQSaida)
                End If

                If dsMovimento.Tables(0).Rows(iRowItemMov)(4) Is Nothing Or dsMovimento.Tables(0).Rows(iRowItemMov)(4) Is DBNull.Value Then
                Else
                    Date.TryParse(dsMovimento.Tables(0).Rows(iRowItemMov)(4).ToString, dteData)
                    iMes = dteData.Month
                End If

                ' Only positive quantities are posted, so one movement can update the entry
                ' summary, the exit summary, both or neither.
                If iQEntrada <= 0 Then
                Else
                    Call UpdateSumEntrada(intIdItem, iQEntrada, iMes)
                End If

                If iQSaida <= 0 Then
                Else
                    Call UpdateSumSaida(intIdItem, iQSaida, iMes)
                End If
            Next iRowItemMov
            'DELETAR DADOS DA TABELA GERENTE
            Dim cmdDELG As FirebirdSql.Data.FirebirdClient.FbCommand
            Dim strSQLDELG As String
            Dim iRowDELG As Integer
            ' Gerente is emptied before the per-item calculations run.
            strSQLDELG = "DELETE  FROM Gerente"
            cmdDELG = New FirebirdSql.Data.FirebirdClient.FbCommand(strSQLDELG, myConexaoF)
            Try
                myConexaoF.Open()
                iRowDELG = cmdDELG.ExecuteNonQuery()
            Catch ex As Exception
            Finally
                myConexaoF.Close()
            End Try
            'DADOS GERENCIAIS
            '////////////////
            'dtable distinto antes de iniciar dset gerente
            Dim intRowGER, intRowIT, intIdG As Integer
            Dim fltRentabilidade, fltGiro As Single
            dtItemMov = New DataTable("dtIdIt")
            ' One calculation pass runs per distinct item id across all movements.
            dtItemMov = dsMovimento.Tables(0).DefaultView.ToTable(True, "IdItem")
            intRowGER = dtItemMov.Rows.Count
            For intRowIT = 0 To intRowGER - 1
                intIdG = Convert.ToInt32(dtItemMov.Rows(intRowIT)(0))
                'calcular e preenche o dset gerente
                fltRentabilidade = CalcularRentabilidade(intIdG)
                'estoqueminimo..passando integer
                iEstoqueAnterior = CalcularEstoqueMinimo(intIdG)
                fltGiro = CalcularGiroEstoque(intIdG)
            Next intRowIT
            MsgBox("Dados Gerenciais recalculados...", MsgBoxStyle.Information, "Final...")
            mdiGerenteList.PreencherGridGerente()
            Cursor.Current = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Does the same rebuild through InsertSumEntrada/InsertSumSaida. It reads every movement
    ''' joined with Item's VUitem and stops if there are none. It then empties both summary tables,
    ''' posts each movement's positive entry and exit quantities with its month, and runs the three
    ''' Calcular functions for each distinct item.
    ''' </summary>
    Private Sub exclOLD_tstRecalcular_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim dsMovimento As New DataSet()
        Dim dtItemMov As DataTable
        Dim iRowMovimento, iRowItemMov As Integer
        Dim iQEntrada, iQSaida As Integer
        Dim intIdItem As Integer
        Dim iMes As Integer
        Dim dteData As Date
        Dim strSQL As String

        Try
            myConexaoF.Open()
            strSQL = String.Empty
            strSQL = "SELECT mov.IdMov, mov.IdItem, mov.DiaMov, mov.QuantE, mov.QuantS, mov.ValorMov, item.VUitem " & _
            " FROM " & strMovimentoVersao & "  AS mov LEFT JOIN Item ON mov.IdItem=Item.IdItem"
            Dim cmd1F As New FirebirdSql.Data.FirebirdClient.FbCommand(strSQL, myConexaoF)
            objAdaptadorF.SelectCommand = cmd1F
            objAdaptadorF.Fill(dsMovimento, "recalcular")
        Catch ex As Exception
            MsgBox("Banco de dados com problemas.O sistema retornou: -RecalcularDadosGerenciais- " & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ERRO...")
            Exit Sub
        Finally
            myConexaoF.Close()
        End Try

        iRowMovimento = dsMovimento.Tables(0).Rows.Count
        If iRowMovimento <= 0 Then
            MsgBox("Não há movimento de entrada/saída de estoque disponível no banco de dados.", MsgBoxStyle.Information, "Sem movimento...")
            Exit Sub
        End If

        Dim iRowDel1, iRowDel2 As Integer
        Dim cmdDEL1, cmdDEL2 As FirebirdSql.Data.FirebirdClient.FbCommand
        Dim strSQLDEL1, strSQLDEL2 As String
        'deletar dados anteriores
        strSQLDEL1 = "Delete   FROM " & strSumEntVersao
        cmdDEL1 = New FirebirdSql.Data.FirebirdClient.FbCommand(strSQLDEL1, myConexaoF)
        Try
            myConexaoF.Open()
            iRowDel1 = cmdDEL1.ExecuteNonQuery()
        Catch ex As Exception
        Finally
            myConexaoF.Close()
        End Try

        strSQLDEL2 = "Delete   FROM " & strSumSaiVersao
        cmdDEL2 = New FirebirdSql.Data.FirebirdClient.FbCommand(strSQLDEL2, myConexaoF)
        Try
            myConexaoF.Open()
            iRowDel2 = cmdDEL2.ExecuteNonQuery()
        Catch ex As Exception
        Finally
            myConexaoF.Close()
        End Try
        'percorre o movimento obtendo e adicionando item nas tabelas SumEntrada e SumSaida
        For iRowItemMov = 0 To iRowMovimento - 1
            '        IdMov, IdItem, DiaMov, QuantE, QuantS, ValorMov, VUitem
            iQEntrada = 0
            iQSaida = 0
            intIdItem = -1
            iMes = 1
            ' Here the select list fixes the positions: 1 is IdItem, 2 DiaMov, 3 QuantE and 4
            ' QuantS.
            If dsMovimento.Tables(0).Rows(iRowItemMov)(1) Is Nothing Or dsMovimento.Tables(0).Rows(iRowItemMov)(1) Is DBNull.Value Then
            Else
                Int32.TryParse(dsMovimento.Tables(0).Rows(iRowItemMov)(1).ToString, intIdItem)
            End If

            If dsMovimento.Tables(0).Rows(iRowItemMov)(3) Is Nothing Or dsMovimento.Tables(0).Rows(iRowItemMov)(3) Is DBNull.Value Then
            Else
                Int32.TryParse(dsMovimento.Tables(0).Rows(iRowItemMov)(3).ToString, iQEntrada)
            End If

            If dsMovimento.Tables(0).Rows(iRowItemMov)(4) Is Nothing Or dsMovimento.Tables(0).Rows(iRowItemMov)(4) Is DBNull.Value Then
            Else
                Int32.TryParse(dsMovimento.Tables(0).Rows(iRowItemMov)(4).ToString, iQSaida)
            End If

            If dsMovimento.Tables(0).Rows(iRowItemMov)(2) Is Nothing Or dsMovimento.Tables(0).Rows(iRowItemMov)(2) Is DBNull.Value Then
            Else
                Date.TryParse(dsMovimento.Tables(0).Rows(iRowItemMov)(2).ToString, dteData)
                iMes = dteData.Month
            End If
            If iQEntrada <= 0 Then
            Else
                ' Rows with no valid item are skipped. A null IdItem leaves -1 and unparsable text
                ' gives 0, and both are caught by the <= 0 test.
                If intIdItem <= 0 Then
                Else
                    Call InsertSumEntrada(intIdItem, iQEntrada, iMes)
                End If
            End If
            If iQSaida <= 0 Then
            Else
                If intIdItem <= 0 Then
                Else
                    Call InsertSumSaida(intIdItem, iQSaida, iMes)
                End If
            End If
        Next iRowItemMov
        '/////////////////// DADOS GERENCIAIS ESTOQUE /////////////////////
        '/////////////////////////////////////////////////////////////////
        Dim intRowCount, intRowBuscaItens, intIdItBusca As Integer
        Dim singRentabilidade, singGiro As Single
        Dim iEstoqueMinimo As Integer
        'dtable distinto antes de iniciar dset gerente
        dtItemMov = New DataTable("IdIt")
        dtItemMov = dsMovimento.Tables(0).DefaultView.ToTable(True, "IdItem")
        intRowCount = dtItemMov.Rows.Count
        For intRowBuscaItens = 0 To intRowCount - 1
            intIdItBusca = Convert.ToInt32(dtItemMov.Rows(intRowBuscaItens)(0))
            'calcular e preenche o dset gerente
            singRentabilidade = CalcularRentabilidade(intIdItBusca)
            iEstoqueMinimo = CalcularEstoqueMinimo(intIdItBusca)
            singGiro = CalcularGiroEstoque(intIdItBusca)
        Next intRowBuscaItens
        MsgBox("Dados Gerenciais recalculados...", MsgBoxStyle.Information, "Final...")
    End Sub

    Private Sub tstFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstFechar.Click
        ' Closing raises FormClosing, which closes and disposes every child first.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shows the list child again without refreshing its data.
    ''' </summary>
    Private Sub tstLista_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstLista.Click
        mdiGerenteList.MdiParent = Me
        mdiGerenteList.BringToFront()
        mdiGerenteList.Show()
    End Sub

    Private Sub mnuLucroAnual_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' PerformClick raises tstLucro's Click event, so all the checks of tstLucro_Click run.
        tstLucro.PerformClick()
    End Sub

    ''' <summary>
    ''' Inserts the new rows of dSetGerente.Tables(0) into Gerente. The adapter's InsertCommand is
    ''' replaced by a 13-parameter command whose parameters take their values from the same-named
    ''' DataTable columns through SourceColumn. Update then runs this command once per row in the
    ''' Added state. Rows loaded by Fill are not in that state, so only rows added since the last
    ''' fill are written. The function returns False after showing the error, and True otherwise.
    ''' </summary>
    Function Update_tableGerente_com_dSetGerente() As Boolean

        Dim strInsert As String
        strInsert = "INSERT INTO "
        strInsert = strInsert & " Gerente "
        strInsert = strInsert & " ( IdItem, Rentabilidade, GiroEstoque, EstoqueMinimo, EstoqueAtual, EstoqueAnterior, Entrada, Saida, " & _
                                                    " VUentrada, VUsaida, CodItem, NomeItem, LucroBruto) " & _
                                        "VALUES (parIdItem, parRentabilidade, parGiroEstoque, parEstoqueMinimo, parEstoqueAtual, parEstoqueAnterior, " & _
                                                    "parEntrada, parSaida, parVUentrada, parVUsaida, parCodItem, parNomeItem, parLucroBruto)"

        objAdaptadorF.InsertCommand = New FirebirdSql.Data.FirebirdClient.FbCommand(strInsert, myConexaoF)
        Dim pcod As FirebirdSql.Data.FirebirdClient.FbParameter = objAdaptadorF.InsertCommand.Parameters.Add("parIdItem", FirebirdSql.Data.FirebirdClient.FbDbType.Integer)
        pcod.SourceColumn = "IdItem"
        Dim pcodAtu As FirebirdSql.Data.FirebirdClient.FbParameter = objAdaptadorF.InsertCommand.Parameters.Add("parRentabilidade", FirebirdSql.Data.FirebirdClient.FbDbType.Numeric)
        pcodAtu.SourceColumn = "Rentabilidade"
        Dim pVUEntrGiro As FirebirdSql.Data.FirebirdClient.FbParameter = objAdaptadorF.InsertCommand.Parameters.Add("parGiroEstoque", FirebirdSql.Data.FirebirdClient.FbDbType.Numeric)
        pVUEntrGiro.SourceColumn = "GiroEstoque"
        Dim pVUEntrEstMin As FirebirdSql.Data.FirebirdClient.FbParameter = objAdaptadorF.InsertCommand.Parameters.Add("parEstoqueMinimo", FirebirdSql.Data.FirebirdClient.FbDbType.Integer)
        pVUEntrEstMin.SourceColumn = "EstoqueMinimo"
        Dim pEstQuantR As FirebirdSql.Data.FirebirdClient.FbParameter = objAdaptadorF.InsertCommand.Parameters.Add("parEstoqueAtual", FirebirdSql.Data.FirebirdClient.FbDbType.Integer)
        pEstQuantR.SourceColumn = "EstoqueAtual"
        Dim pEstValR As FirebirdSql.Data.FirebirdClient.FbParameter = objAdaptadorF.InsertCommand.Parameters.Add("parEstoqueAnterior", FirebirdSql.Data.FirebirdClient.FbDbType.Integer)
        pEstValR.SourceColumn = "EstoqueAnterior"
        Dim pEstQuantE As FirebirdSql.Data.FirebirdClient.FbParameter = objAdaptadorF.InsertCommand.Parameters.Add("parEntrada", FirebirdSql.Data.FirebirdClient.FbDbType.Integer)
        pEstQuantE.SourceColumn = "Entrada"
        Dim pValorE As FirebirdSql.Data.FirebirdClient.FbParameter = objAdaptadorF.InsertCommand.Parameters.Add("parSaida", FirebirdSql.Data.FirebirdClient.FbDbType.Integer)
        pValorE.SourceColumn = "Saida"
        Dim pEstQuantS As FirebirdSql.Data.FirebirdClient.FbParameter = objAdaptadorF.InsertCommand.Parameters.Add("parVUentrada", FirebirdSql.Data.FirebirdClient.FbDbType.Numeric)
        pEstQuantS.SourceColumn = "VUentrada"
        Dim pValorS As FirebirdSql.Data.FirebirdClient.FbParameter = objAdaptadorF.InsertCommand.Parameters.Add("parVUsaida", FirebirdSql.Data.FirebirdClient.FbDbType.Numeric)
        pValorS.SourceColumn = "VUsaida"
        'NOVAS DO GERENTE
        Dim pCodIt As FirebirdSql.Data.FirebirdClient.FbParameter = objAdaptadorF.InsertCommand.Parameters.Add("parCodItem", FirebirdSql.Data.FirebirdClient.FbDbType.Char, 20)
        pCodIt.SourceColumn = "CodItem"
        Dim pNoIt As FirebirdSql.Data.FirebirdClient.FbParameter = objAdaptadorF.InsertCommand.Parameters.Add("parNomeItem", FirebirdSql.Data.FirebirdClient.FbDbType.Char, 50)
        pNoIt.SourceColumn = "NomeItem"
        Dim pLucBru As FirebirdSql.Data.FirebirdClient.FbParameter = objAdaptadorF.InsertCommand.Parameters.Add("parLucroBruto", FirebirdSql.Data.FirebirdClient.FbDbType.Numeric)
        pLucBru.SourceColumn = "LucroBruto"
        'PREENCHER TABELA GERENTE
        Try
            ' Update also marks each inserted row Unchanged, so a second call has nothing new to
            ' insert.
            objAdaptadorF.Update(dSetGerente.Tables(0))
        Catch ex As Exception
            MsgBox("Erro na operação.O sistema retornou: -Update_tableGerente_com_dSetGerente- " & vbCrLf & ex.Message, MsgBoxStyle.Information, "ERRO...")
            Return False
        End Try

        Return True

    End Function

    ''' <summary>
    ''' Stamps every GerenteId row with IdGerenteId &gt; 0 with today's date, a year and a period
    ''' label. The year is characters 9 to 12 of strMovimentoVersao, so that name must be at least
    ''' 13 characters long. The label runs from Janeiro to arrNomeMes(xMeses - 1); with xMeses = 3
    ''' it ends at the third entry. That index is read outside the Try, so xMeses must be at least 1
    ''' here.
    ''' </summary>
    Private Sub Update_tableGerenteId()

        Dim cmdUpID As FirebirdSql.Data.FirebirdClient.FbCommand
        Dim strUpdateID As String
        strUpdateID = "UPDATE GerenteId SET " & _
                           " DiaGerente=parDiaGerente, Ano=parAno, Periodo=parPeriodo WHERE IdGerenteId > 0"

        cmdUpID = New FirebirdSql.Data.FirebirdClient.FbCommand(strUpdateID, myConexaoF)
        ' DiaGerente receives today's date as dd/MM/yyyy text rather than as a Date value.
        cmdUpID.Parameters.Add("parDiaGerente", FirebirdSql.Data.FirebirdClient.FbDbType.Date).Value = Format(Now, "dd/MM/yyyy")
        cmdUpID.Parameters.Add("parAno", FirebirdSql.Data.FirebirdClient.FbDbType.VarChar, 4).Value = strMovimentoVersao.Substring(9, 4)
        cmdUpID.Parameters.Add("parPeriodo", FirebirdSql.Data.FirebirdClient.FbDbType.VarChar, 25).Value = "Janeiro" & " a " & ModuloECU.arrNomeMes(xMeses - 1)
        Dim intRowID As Integer
        Try
            myConexaoF.Open()
            intRowID = cmdUpID.ExecuteNonQuery()
        Catch ex As Exception

        Finally
            myConexaoF.Close()
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Recomputes the manager figures for every item. It confirms that the movement table has rows
    ''' and refills the item, unit-value, exit, entry and previous-stock datasets. It then empties
    ''' Gerente and reloads dSetGerente from it, adds one row per dSetItem item from the Calcular
    ''' functions, inserts those rows, stamps GerenteId and refreshes the list.
    ''' </summary>
    Private Sub tstRecalcular_Click_OLD2(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'gerenciar o sistema pode estar desatualizado

        '[FORÇAR ATUALIZAÇÃO DE SALDOS] - update tableGerente (rentabilidade -> lucro bruto / saidas)

        Dim cmdVDM, cmdDel As FirebirdSql.Data.FirebirdClient.FbCommand

        Dim strSQL As String
        strSQL = "SELECT COUNT(*) FROM " & strMovimentoVersao
        cmdVDM = New FirebirdSql.Data.FirebirdClient.FbCommand(strSQL, myConexaoF)
        Dim intRowMov As Integer
        Dim objMovimento As Object
        Try
            myConexaoF.Open()
            ' COUNT(*) returns a single value. Its text is parsed, and a count of zero stops the
            ' run with a message.
            objMovimento = cmdVDM.ExecuteScalar()
            intRowMov = 0
            Int32.TryParse(objMovimento.ToString, intRowMov)
            If intRowMov <= 0 Then
                MsgBox("Não há movimento de entrada/saída de estoque disponível no banco de dados.", MsgBoxStyle.Information, "Sem movimento...")
                Cursor.Current = Cursors.Default
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox("Sem acesso ao banco de dados. O sistema retornou: -tstRecalcular- " & ex.Message, MsgBoxStyle.Information, "Erro...")
            Cursor.Current = Cursors.Default
            Exit Sub
        Finally
            myConexaoF.Close()
        End Try
        Cursor.Current = Cursors.WaitCursor
        'preencher dsSet table item 
        Call PreencherDsetItem()
        'preencher dsSet table item valor unitario (contempla qde <= 0)
        Call Preencher_dSetItemValorUnitario()
        'preencher dsSet table sumsaida do estoque select movimento...sumquantS, sumvalorS
        Call Preencher_dSetSumSaida()
        Call Preencher_dSetSumEntrada()
        Call Preencher_dSetEstoqueAnterior()

        'deletar itens anteriores da tabela gerente - [reseta]
        'opção resetar, assim, a classificação dos itens está acompanhando seu giro
        Dim strDEL As String
        Dim intRowDel3 As Integer
        strDEL = "Delete   FROM Gerente"
        cmdDel = New FirebirdSql.Data.FirebirdClient.FbCommand(strDEL, myConexaoF)
        Try
            myConexaoF.Open()
            intRowDel3 = cmdDel.ExecuteNonQuery()
        Catch ex As Exception
        Finally
            myConexaoF.Close()
        End Try
        'preencher dset gerente IdI, NoI, CoI, EstoqueAtual,, EstAnt, VUE, AValueE, AValueS, AQS
        If dSetGerente.Tables.Count > 0 Then
            ' Gerente was just emptied, so this Fill yields its columns and no rows. Every row
            ' added below is then in the Added state and is inserted by
            ' Update_tableGerente_com_dSetGerente.
            dSetGerente.Tables.Clear()
        End If
        Try
            myConexaoF.Open()
            Dim strSQLSelect As String
            strSQLSelect = String.Empty
            strSQLSelect = "SELECT * FROM Gerente "
            Dim cmdSelectGerente As New FirebirdSql.Data.FirebirdClient.FbCommand(strSQLSelect, myConexaoF)
            objAdaptadorF.SelectCommand = cmdSelectGerente
            objAdaptadorF.Fill(dSetGerente, "gerente")
        Catch ex As Exception
            MsgBox("Erro no banco de dados." & vbCrLf & "O sistema retornou: -tstRecalcular- " & ex.Message, MsgBoxStyle.Information, "Erro...")
            Exit Sub
        Finally
            myConexaoF.Close()
        End Try
        Dim intRow, intIdI As Integer
        Dim singRentabilidade, singGiro As Single
        Dim intEstoqueMinimo, intEstoqueAtual, iColGerente As Integer
        For intRow = 0 To dSetItem.Tables(0).Rows.Count - 1
            'id do item
            intIdI = Convert.ToInt32(dSetItem.Tables(0).Rows(intRow)(0))
            singRentabilidade = CalcularRentabilidade(intIdI)
            'estoqueminimo..passando integer
            intEstoqueMinimo = CalcularEstoqueMinimo_from_dSet(intIdI)
            intEstoqueAtual = CalcularEstoqueAtual_from_dSet(intIdI)
            singGiro = CalcularGiroEstoque_from_dSet(intIdI)
            'PREENCHER DATASET GERENTE - ID, R, G, EM, EA, EAN, ENT, SAI
            iColGerente = dSetGerente.Tables(0).Columns.Count
            Dim drGerente As DataRow
            ' Columns are set by position 1 to 8, and column 0 is left unset. estAnterior,
            ' entradas and saidas are module-level values, read as they stand after the calls
            ' above for this item.
            drGerente = dSetGerente.Tables(0).NewRow
            drGerente(1) = intIdI
            drGerente(2) = singRentabilidade
            drGerente(3) = singGiro
            drGerente(4) = intEstoqueMinimo
            drGerente(5) = intEstoqueAtual
            drGerente(6) = estAnterior
            drGerente(7) = entradas
            drGerente(8) = saidas
            dSetGerente.Tables(0).Rows.Add(drGerente)
        Next

        ' The order is insert, then stamp GerenteId, then refresh, so the list reads the new rows.
        Update_tableGerente_com_dSetGerente()
        Update_tableGerenteId()
        mdiGerenteList.PreencherGridGerente()
        Cursor.Current = Cursors.Default
        MsgBox("Dados Gerenciais recalculados...", MsgBoxStyle.Information, "Final...")
    End Sub
    ''' <summary>
    ''' Restores the list child if it is minimized and brings it forward; it recalculates nothing.
    ''' </summary>
    Private Sub tstRecalcular_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstRecalcular.Click
        Try
            If mdiGerenteList.WindowState = FormWindowState.Minimized Then
                mdiGerenteList.WindowState = FormWindowState.Normal
            Else
            End If
        Catch ex As Exception

        End Try
        mdiGerenteList.BringToFront()
        mdiGerenteList.Show()
    End Sub
    ''' <summary>
    ''' Reloads dSetGerente with one row per Item. IIF turns zero values into Null, so they appear
    ''' as empty cells instead of 0. Rentabilidade is the percent markup of VUitem over VUentrada:
    ''' 15.00 over 10.00 gives 100 * (1.5 - 1) = 50, and a zero VUentrada yields Null instead of a
    ''' division. Rows are ordered by LucroBruto, highest first. On an error the message is shown
    ''' and dSetGerente stays without tables.
    ''' </summary>
    Sub Preencher_dSetGerente()
        If dSetGerente.Tables.Count > 0 Then
            dSetGerente.Tables.Clear()
        End If
        Try
            myConexaoF.Open()
            Dim strSQLSelect As String
            strSQLSelect = String.Empty
            strSQLSelect = "Select  CodItem, NomeItem, IIF(LucroBruto=0,Null, LucroBruto) AS LucroBruto, IIF(VUentrada=0, Null, 100 * ((VUitem/VUentrada)-1)) AS Rentabilidade, " & _
                            "IIF(VUentrada=0, Null, VUentrada) AS VUentrada, IIF(VUitem=0, Null, VUitem) AS VUitem, " & _
                            "  IIF(EstoqueAtual=0, Null, EstoqueAtual) AS EstoqueAtual, " & _
                            "IIF(EstoqueMinimo=0, Null, EstoqueMinimo) AS EstoqueMinimo FROM Item ORDER BY LucroBruto DESC"
            Dim cmdSelectGerente As New FirebirdSql.Data.FirebirdClient.FbCommand(strSQLSelect, myConexaoF)
            objAdaptadorF.SelectCommand = cmdSelectGerente
            objAdaptadorF.Fill(dSetGerente, "Gerente")
        Catch ex As Exception
            MsgBox("Erro. O sistema retornou - Preencher_dSetGerente-: " & ex.Message)
            Exit Sub
        Finally
            myConexaoF.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Runs the same query as Preencher_dSetGerente, but an error leaves dSetGerente without tables
    ''' and shows nothing.
    ''' </summary>
    Sub Preencher_dSetGerente_OLD()
        If dSetGerente.Tables.Count > 0 Then
            dSetGerente.Tables.Clear()
        End If
        Try
            myConexaoF.Open()
            Dim strSQLSelect As String
            strSQLSelect = String.Empty
            strSQLSelect = "Select  CodItem, NomeItem, IIF(LucroBruto=0,Null, LucroBruto) AS LucroBruto, IIF(VUentrada=0, Null, 100 * ((VUitem/VUentrada)-1)) AS Rentabilidade, " & _
                            "IIF(VUentrada=0, Null, VUentrada) AS VUentrada, IIF(VUitem=0, Null, VUitem) AS VUitem, " & _
                            "  IIF(EstoqueAtual=0, Null, EstoqueAtual) AS EstoqueAtual, " & _
                            "IIF(EstoqueMinimo=0, Null, EstoqueMinimo) AS EstoqueMinimo FROM Item ORDER BY LucroBruto DESC"
            Dim cmdSelectGerente As New FirebirdSql.Data.FirebirdClient.FbCommand(strSQLSelect, myConexaoF)
            objAdaptadorF.SelectCommand = cmdSelectGerente
            objAdaptadorF.Fill(dSetGerente, "Gerente")
        Catch ex As Exception
            Exit Sub
        Finally
            myConexaoF.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Keeps one child per form Name. If a child with f's Name is already open, that child is
    ''' brought forward and the new instance f is disposed instead of shown; otherwise f becomes a
    ''' child and is shown. The Name test ignores case under Option Compare Text.
    ''' </summary>
    Private Sub LoadMdiChild(ByVal f As Form)
        'checar se a forma já está carregada
        If Me.MdiChildren.Length > 0 Then
            Dim i As Integer
            For i = 0 To MdiChildren.Length - 1
                If MdiChildren(i).Name = f.Name Then
                    MdiChildren(i).BringToFront()
                    f.Dispose()
                    Exit Sub
                End If
            Next
        End If
        'childs forms windows
        f.MdiParent = Me
        f.Show()
    End Sub


    ''' <summary>
    ''' Builds the stock-turnover table. After the same movement and period checks as
    ''' tstLucro_Click, it requeries on first use or when the period changed. It then walks dSetGiro
    ''' (one row per item and month, with summed entrada and saída), accumulating per item the exits
    ''' and the sum of monthly stock levels. It writes one dSetGiro_IdItem_Giro row per item, with
    ''' Giro = exits / average monthly stock, and finally orders the rows by Giro.
    ''' </summary>
    Private Sub tstGiro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstGiro.Click
        Dim blnAlterouDiaPeriodo As Boolean
        Dim strDiaInicial, strDiaFinal As String
        Dim iIdItem, iEstoqueAnterior, iID As Integer
        Dim singGiro As Single
        Dim singValor As Integer
        'verificar se existe movimento (entrada/saída) no estoque
        If dSetMovimento.Tables.Count > 0 Then
            If dSetMovimento.Tables(0).Rows.Count > 0 Then
            Else
                MsgBox("Não há movimento disponível.", MsgBoxStyle.Information, "Sem dados...")
                Exit Sub
            End If
        Else
            MsgBox("Não há movimento disponível.", MsgBoxStyle.Information, "Sem dados...")
            Exit Sub
        End If
        'verificar dados na tela
        If VerificarValidadePeriodo() = False Then
            Exit Sub
        End If
        'verificar se alterou dia inicial e final
        'se sim, atualizar grid com intervalo de datas na tela
        Try
            ' The same MM/yyyy comparison as in tstLucro_Click, made against the turnover period.
            If Format(dteInicialPeriodo_Giro, "MM/yyyy") = txtDiaInicial.Text.Substring(3, 7) And Format(dteFinalPeriodo_Giro, "MM/yyyy") = txtDiaFinal.Text.Substring(3, 7) Then
            Else
                blnAlterouDiaPeriodo = True
                Date.TryParse(txtDiaInicial.Text, dteInicialPeriodo_Giro)
                Date.TryParse(txtDiaFinal.Text, dteFinalPeriodo_Giro)
            End If
        Catch ex As Exception

        End Try
        'nenhuma data pode ser maior ou menor.....rejeitar a atualização
        If dteInicialPeriodo_Giro >= dteFinalPeriodo_Giro Then
            ' This rule is stricter than VerificarValidadePeriodo: the start must be strictly
            ' before the end, so a period inside one day is refused here. The stored period is
            ' overwritten only on a change, so the test also covers the unchanged case.
            MsgBox("Período com data Inicial ou Final incorreta.", MsgBoxStyle.Information, "Período incorreto...")
            Exit Sub
        End If
        'OBTER QTDE (XMESES / > data1 até data2) e Preparar Datagrids
        xMeses = Convert.ToInt32(DateDiff(DateInterval.Month, dteInicialPeriodo_Giro, dteFinalPeriodo_Giro))
        xMeses = xMeses + 1
        'PRIMEIRO GIRO=FALSE
        If primeiroGiro = False Then
            'PREENCHER DSET GIRO
            Call Preencher_dSetGiro()
            'Estoque Anterior de cada item - dSetEstoqueAnterior(0) and resume
            Call Preencher_dSetEstoqueAnterior()
            'preparar datatable dSetGiro_IdItem_Giro
            Call Iniciar_dSetGiro_IdItem_Giro()
        End If
        'PRIMEIRO GIRO=TRUE
        If primeiroGiro = True Then
            'MUDOU PERIODO
            If blnAlterouDiaPeriodo = True Then
                'PREENCHER DSET GIRO
                Call Preencher_dSetGiro()
                'Estoque Anterior de cada item - dSetEstoqueAnterior(0) and resume
                Call Preencher_dSetEstoqueAnterior()
                'preparar datatable dSetGiro_IdItem_Giro
                Call Iniciar_dSetGiro_IdItem_Giro()
            Else
                'NÃO MUDOU PERIODO
                'MOSTRAR JANELA PREENCHIDA
                Try
                    If mdiGiro.WindowState = FormWindowState.Minimized Then
                        mdiGiro.WindowState = FormWindowState.Normal
                    Else
                    End If
                Catch ex As Exception

                End Try
                mdiGiro.MdiParent = Me
                mdiGiro.BringToFront()
                mdiGiro.Show()
                Exit Sub
            End If
        End If
        'valores de controle
        Dim iRowItens, iIdItemMov, intEntrada, intSaida As Integer
        ' iEstoqueAnterior holds the previous row's IdItem (-1 before the first row), iID the
        ' current item's stock before the period, and singValor the running sum of that item's
        ' stock over every month. Only a change of IdItem between consecutive rows starts a new
        ' item, so the loop expects each item's rows to arrive next to one another.
        iIdItem = 0
        iEstoqueAnterior = -1
        intSaida = 0
        intEntrada = 0
        singValor = 0
        iID = 0
        singGiro = 0
        'dset giro (idItem, anomes, entrada, saida)
        For iRowItens = 0 To dSetGiro.Tables(0).Rows.Count - 1
            iIdItemMov = Convert.ToInt32(dSetGiro.Tables(0).Rows(iRowItens)(0))
            'controlar o iIdItem da linha
            If iIdItemMov <> iEstoqueAnterior Then
                'iEstoqueAnterior controla o item anterior
                If iEstoqueAnterior = -1 Then
                    ' The item's stock before the period is its EstoqueA on its first movement in
                    ' the period, read from dSetEstoqueAnterior; it stands in every month of the
                    ' period until the movements below change it.
                    iID = Get_EstoqueAnterior(iIdItemMov)
                    ' Seed for the sum: 10 units before the period over 3 months gives 30, before
                    ' each month's movements adjust it.
                    singValor = iID * xMeses
                Else
                    'Preenchendo última linha para o item anterior no dsetGiro_IdItem_Giro
                    Dim intRowST As Integer
                    ' Closes the previous item: its totals go into the last row added, which was
                    ' created when that item started.
                    intRowST = dSetGiro_IdItem_Giro.Tables(0).Rows.Count
                    dSetGiro_IdItem_Giro.Tables(0).Rows(intRowST - 1)(0) = iEstoqueAnterior 'iDItem
                    dSetGiro_IdItem_Giro.Tables(0).Rows(intRowST - 1)(1) = iID 'estoque anterior ao período
                    dSetGiro_IdItem_Giro.Tables(0).Rows(intRowST - 1)(2) = intEntrada 'entrada no período
                    dSetGiro_IdItem_Giro.Tables(0).Rows(intRowST - 1)(3) = intSaida 'saída no período
                    If singValor <= 0 Then
                        dSetGiro_IdItem_Giro.Tables(0).Rows(intRowST - 1)(4) = DBNull.Value
                    Else
                        ' VB's / divides as Double even between Integers, so nothing is truncated
                        ' before Convert.ToSingle. With 3 units out, monthly stocks summing 36 and
                        ' 3 months: 3 / (36 / 3) = 0.25. A sum of zero or below leaves Giro as DBNull
                        ' instead, which also avoids a division by zero.
                        singGiro = Convert.ToSingle(intSaida / (singValor / xMeses))
                        dSetGiro_IdItem_Giro.Tables(0).Rows(intRowST - 1)(4) = singGiro
                    End If
                    'linha nova antes de arrancar os dados do outro item
                    intEntrada = 0
                    intSaida = 0
                    '/////////////////////////////////////////////////////////
                    'inserir nova linha
                    iID = Get_EstoqueAnterior(iIdItemMov)
                    singValor = iID * xMeses
                End If
                ' adicionando novo RoW....
                Dim nRowGiro1 As DataRow = dSetGiro_IdItem_Giro.Tables(0).NewRow
                ' One empty row is appended for each new item; its cells are filled only when the
                ' item is closed.
                dSetGiro_IdItem_Giro.Tables(0).Rows.Add(nRowGiro1)
            End If
            'PEGAR DADOS DAS LINHAS
            Dim intEntradaLinha, intSaidaLinha As Integer
            'IDITEM, ANOMES, ENTRADA, SAIDA

            intEntradaLinha = 0
            intSaidaLinha = 0

            ' Columns 2 and 3 are the month's summed entrada and saída; a null sum parses as 0.
            Int32.TryParse(dSetGiro.Tables(0).Rows(iRowItens)(2).ToString, intEntradaLinha)
            Int32.TryParse(dSetGiro.Tables(0).Rows(iRowItens)(3).ToString, intSaidaLinha)

            intSaida = intSaida + intSaidaLinha
            intEntrada = intEntrada + intEntradaLinha


            ' singValor sums the stock of every month of the period: the month's net movement
            ' (anomes, column 1) changes the stock of that month and of each later one up to the
            ' final month. Starting from 10 over 3 months, entrada 5 and saída 3 in the second
            ' month give 10 + 12 + 12 = 34.
            Dim strAnoMes As String = dSetGiro.Tables(0).Rows(iRowItens)(1).ToString
            ' strAnoMes is yyyyMM: characters 0-3 give the year and 4-5 the month for DateSerial.
            ' DateDiff to the final date plus 1 is the number of months from that month through
            ' the last month of the period.
            singValor = singValor + (intEntradaLinha - intSaidaLinha) * (DateDiff(DateInterval.Month, DateSerial(CInt(strAnoMes.Substring(0, 4)), CInt(strAnoMes.Substring(4, 2)), 1), dteFinalPeriodo_Giro) + 1)
            ' The last input row closes its item here, since no later change of IdItem will do it.
            If iRowItens = dSetGiro.Tables(0).Rows.Count - 1 Then
                Dim intRowST As Integer
                intRowST = dSetGiro_IdItem_Giro.Tables(0).Rows.Count
                dSetGiro_IdItem_Giro.Tables(0).Rows(intRowST - 1)(0) = iIdItemMov 'iDItem
                dSetGiro_IdItem_Giro.Tables(0).Rows(intRowST - 1)(1) = iID 'estoque anterior ao período
                dSetGiro_IdItem_Giro.Tables(0).Rows(intRowST - 1)(2) = intEntrada 'entrada no período
                dSetGiro_IdItem_Giro.Tables(0).Rows(intRowST - 1)(3) = intSaida 'saída no período
                If singValor <= 0 Then
                    dSetGiro_IdItem_Giro.Tables(0).Rows(intRowST - 1)(4) = DBNull.Value
                Else
                    singGiro = Convert.ToSingle(intSaida / (singValor / xMeses))
                    dSetGiro_IdItem_Giro.Tables(0).Rows(intRowST - 1)(4) = singGiro
                End If
            End If
            iEstoqueAnterior = iIdItemMov
        Next
        'ordenar dsetfull por giro
        Dim dvGiroFull As New DataView
        ' Sorting the view by Giro DESC puts the highest turnover first and null Giro values last.
        ' Importing the view's rows into a clone and swapping the clone in makes that order the
        ' table's own row order, so Tables(0) is already sorted when read later.
        dSetGiro_IdItem_Giro.Tables(0).DefaultView.Sort = "Giro DESC"
        dvGiroFull = dSetGiro_IdItem_Giro.Tables(0).DefaultView

        Dim dtGiroFull As New DataTable
        dtGiroFull = dSetGiro_IdItem_Giro.Tables(0).Clone()

        Dim intCountGF As Integer
        For intCountGF = 0 To dvGiroFull.Count - 1
            dtGiroFull.ImportRow(dvGiroFull.Item(intCountGF).Row)
        Next
        dSetGiro_IdItem_Giro.Tables.Clear()
        dSetGiro_IdItem_Giro.Tables.Add(dtGiroFull)
        '///////////////////////////

        If primeiroGiro = True Then
            'PREENCHER DsetGiroFull
            mdiGiro.Iniciar_dSetGiroFull()
            mdiGiro.Preencher_dSetGiroFull()
            mdiGiro.dgvGiroFull.DataSource = dSetGiroFull.Tables(0)
            mdiGiro.Update_Periodo()
            'aparência do grid giro
            mdiGiro.ConfigurarGridGiro()
        End If
        ' This flag is set only after the block above. The mdiGiro calls in that block therefore
        ' run on rebuilds after the first build, not on the first build itself.
        primeiroGiro = True
        'mdiGiro state to normal
        Try
            If mdiGiro.WindowState = FormWindowState.Minimized Then
                mdiGiro.WindowState = FormWindowState.Normal
            Else
            End If
        Catch ex As Exception

        End Try
        mdiGiro.MdiParent = Me
        mdiGiro.BringToFront()
        mdiGiro.Show()

    End Sub

    ''' <summary>
    ''' Replaces the contents of dSetGiro_IdItem_Giro with one empty table. The column order
    ''' matters: tstGiro_Click writes cells 0 to 4 by position and sorts by the Giro column name.
    ''' SomaEstoque receives the item's stock before the period.
    ''' </summary>
    Private Sub Iniciar_dSetGiro_IdItem_Giro()
        If dSetGiro_IdItem_Giro.Tables.Count > 0 Then
            dSetGiro_IdItem_Giro.Tables.Clear()
        End If
        Dim dtGiro_IdItem_Giro As New DataTable()
        Dim colIdI, colEstoqueM, colEntradas, colSaidas, colGiro As DataColumn
        colIdI = dtGiro_IdItem_Giro.Columns.Add("IdItem", Type.GetType("System.Int32"))
        colEstoqueM = dtGiro_IdItem_Giro.Columns.Add("SomaEstoque", Type.GetType("System.Int32"))
        colEntradas = dtGiro_IdItem_Giro.Columns.Add("SomaEntrada", Type.GetType("System.Int32"))
        colSaidas = dtGiro_IdItem_Giro.Columns.Add("SomaSaida", Type.GetType("System.Int32"))
        colGiro = dtGiro_IdItem_Giro.Columns.Add("Giro", Type.GetType("System.Single"))
        dSetGiro_IdItem_Giro.Tables.Add(dtGiro_IdItem_Giro)
    End Sub

    ''' <summary>
    ''' Adds a table holding one empty row to each of dSetGiro, dSetGiro_Saida and
    ''' dSetGiro_EstoqueMedio without clearing them first, so it expects those datasets to be empty;
    ''' code reading Tables(0) would otherwise see an earlier table. The Saida and EstoqueMedio
    ''' tables have an IdItem column and twelve Int32 month columns, M1 to M12.
    ''' </summary>
    Private Sub Iniciar_dSetGiro()
        IndexGiro = 0 'global
        'dset giro 
        Dim dtGiro As New DataTable()
        Dim colIdItem, colCodItem, colNomeItem, colGiro, colEntrada, colSaida, colEstoqueMedio As DataColumn
        colIdItem = dtGiro.Columns.Add("IdItem", Type.GetType("System.Int32"))
        colCodItem = dtGiro.Columns.Add("CodItem", Type.GetType("System.String"))
        colNomeItem = dtGiro.Columns.Add("NomeItem", Type.GetType("System.String"))
        colGiro = dtGiro.Columns.Add("Giro", Type.GetType("System.Single"))
        colEntrada = dtGiro.Columns.Add("Entrada", Type.GetType("System.Int32"))
        colSaida = dtGiro.Columns.Add("Saida", Type.GetType("System.Int32"))
        colEstoqueMedio = dtGiro.Columns.Add("EstoqueMedio", Type.GetType("System.Int32"))
        dSetGiro.Tables.Add(dtGiro)
        Dim drGLucro As DataRow = dSetGiro.Tables(0).NewRow
        dSetGiro.Tables(0).Rows.Add(drGLucro)
        'dset saída - média do período
        Dim dtSaida As New DataTable()
        Dim colIdItemS, colM1, colM2, colM3, colM4, colM5, colM6, colM7, colM8, colM9, colM10, colM11, colM12 As DataColumn
        colIdItemS = dtSaida.Columns.Add("IdItem", Type.GetType("System.Int32"))
        colM1 = dtSaida.Columns.Add("M1", Type.GetType("System.Int32"))
        colM2 = dtSaida.Columns.Add("M2", Type.GetType("System.Int32"))
        colM3 = dtSaida.Columns.Add("M3", Type.GetType("System.Int32"))
        colM4 = dtSaida.Columns.Add("M4", Type.GetType("System.Int32"))
        colM5 = dtSaida.Columns.Add("M5", Type.GetType("System.Int32"))
        colM6 = dtSaida.Columns.Add("M6", Type.GetType("System.Int32"))
        colM7 = dtSaida.Columns.Add("M7", Type.GetType("System.Int32"))
        colM8 = dtSaida.Columns.Add("M8", Type.GetType("System.Int32"))
        colM9 = dtSaida.Columns.Add("M9", Type.GetType("System.Int32"))
        colM10 = dtSaida.Columns.Add("M10", Type.GetType("System.Int32"))
        colM11 = dtSaida.Columns.Add("M11", Type.GetType("System.Int32"))
        colM12 = dtSaida.Columns.Add("M12", Type.GetType("System.Int32"))
        dSetGiro_Saida.Tables.Add(dtSaida)
        Dim drS As DataRow = dSetGiro_Saida.Tables(0).NewRow
        dSetGiro_Saida.Tables(0).Rows.Add(drS)
        'dset estoque médio do período
        Dim dtEstoqueMedio As New DataTable()
        Dim colIdItemEstoque, colM1E, colM2E, colM3E, colM4E, colM5E, colM6E, colM7E, colM8E, colM9E, colM10E, colM11E, colM12E As DataColumn
        colIdItemEstoque = dtEstoqueMedio.Columns.Add("IdItem", Type.GetType("System.Int32"))
        colM1E = dtEstoqueMedio.Columns.Add("M1", Type.GetType("System.Int32"))
        colM2E = dtEstoqueMedio.Columns.Add("M2", Type.GetType("System.Int32"))
        colM3E = dtEstoqueMedio.Columns.Add("M3", Type.GetType("System.Int32"))
        colM4E = dtEstoqueMedio.Columns.Add("M4", Type.GetType("System.Int32"))
        colM5E = dtEstoqueMedio.Columns.Add("M5", Type.GetType("System.Int32"))
        colM6E = dtEstoqueMedio.Columns.Add("M6", Type.GetType("System.Int32"))
        colM7E = dtEstoqueMedio.Columns.Add("M7", Type.GetType("System.Int32"))
        colM8E = dtEstoqueMedio.Columns.Add("M8", Type.GetType("System.Int32"))
        colM9E = dtEstoqueMedio.Columns.Add("M9", Type.GetType("System.Int32"))
        colM10E = dtEstoqueMedio.Columns.Add("M10", Type.GetType("System.Int32"))
        colM11E = dtEstoqueMedio.Columns.Add("M11", Type.GetType("System.Int32"))
        colM12E = dtEstoqueMedio.Columns.Add("M12", Type.GetType("System.Int32"))
        dSetGiro_EstoqueMedio.Tables.Add(dtEstoqueMedio)
        Dim drE As DataRow = dSetGiro_EstoqueMedio.Tables(0).NewRow
        dSetGiro_EstoqueMedio.Tables(0).Rows.Add(drE)
    End Sub

    ''' <summary>
    ''' Builds the monthly outgoing-value table with the same flow as tstLucro_Click: the same
    ''' checks, the same MM/yyyy change test and a requery only on first use or a changed period.
    ''' The pivot here runs from dSetSaida_Mensal (summed ValorMov per item and month) into
    ''' dSetSaidaPeriodo, with TotalSaida at column 3, and the result is bound to mdiSaida.dgvSaida.
    ''' </summary>
    Private Sub tstSaida_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstSaida.Click
        Dim blnAlterouDiaPeriodo As Boolean
        Dim strDiaInicial, strDiaFinal As String
        Dim iIdItem, iMes As Integer
        Dim iEstoqueAnterior As Double
        Dim strNomeMes As String
        Dim sompaMes As Double

        'verificar se existe movimento (todos itens) no estoque
        If dSetMovimento.Tables.Count > 0 Then
            If dSetMovimento.Tables(0).Rows.Count > 0 Then
            Else
                MsgBox("Não há movimento disponível.", MsgBoxStyle.Information, "Sem dados...")
                Exit Sub
            End If
        Else
            MsgBox("Não há movimento disponível.", MsgBoxStyle.Information, "Sem dados...")
            Exit Sub
        End If
        'verificar dados na tela
        If VerificarValidadePeriodo() = False Then
            Exit Sub
        End If
        'verificar se alterou dia inicial e final
        'se sim, atualizar grid com intervalo de datas na tela
        Try
            If Format(dteInicialPeriodo_Saida, "MM/yyyy") = txtDiaInicial.Text.Substring(3, 7) And Format(dteFinalPeriodo_Saida, "MM/yyyy") = txtDiaFinal.Text.Substring(3, 7) Then

            Else
                blnAlterouDiaPeriodo = True
                Date.TryParse(txtDiaInicial.Text, dteInicialPeriodo_Saida)
                Date.TryParse(txtDiaFinal.Text, dteFinalPeriodo_Saida)
            End If
        Catch ex As Exception

        End Try
        'PRIMEIRA SAIDA=FALSE
        If primeiraSaida = False Then
            Call Preencher_dSetSaida_X()
            Call AddColunas_to_dSetSaidaPeriodo()
        End If
        'PRIMEIRA SAIDA=TRUE
        If primeiraSaida = True Then
            'MUDOU PERIODO
            If blnAlterouDiaPeriodo = True Then
                Call Preencher_dSetSaida_X()
                Call AddColunas_to_dSetSaidaPeriodo()
            Else
                'NÃO MUDOU PERIODO
                'MOSTRAR JANELA PREENCHIDA
                Try
                    If mdiSaida.WindowState = FormWindowState.Minimized Then
                        mdiSaida.WindowState = FormWindowState.Normal
                    Else
                    End If
                Catch ex As Exception

                End Try
                mdiSaida.MdiParent = Me
                mdiSaida.BringToFront()
                mdiSaida.Show()
                Exit Sub
            End If
        End If
        Dim intRowSa, intRowMonth As Integer
        strDiaInicial = String.Empty
        strDiaFinal = String.Empty
        strNomeMes = String.Empty
        iEstoqueAnterior = 0.0
        intRowMonth = 0
        iIdItem = 0
        iMes = -1
        sompaMes = 0
        ' As in the profit pivot, iMes tracks the previous row's IdItem, and a change flushes the
        ' running sum sompaMes into the previous row's TotalSaida. Here iEstoqueAnterior carries
        ' the month's outgoing value.
        For intRowSa = 0 To dSetSaida_Mensal.Tables(0).Rows.Count - 1 'dSetSaida Mensal (item x mês)
            iIdItem = Convert.ToInt32(dSetSaida_Mensal.Tables(0).Rows(intRowSa)(0))
            If iIdItem <> iMes Then
                'PREENCHER A LINHA DO TOTAL
                If iMes <> -1 Then
                    'colocar o valor anterior
                    dSetSaidaPeriodo.Tables(0).Rows(intRowMonth - 1)(3) = sompaMes 'TotalSaida
                End If
                'proximo item
                'ADD NOVA LINHA
                Dim nRow As DataRow = dSetSaidaPeriodo.Tables(0).NewRow
                dSetSaidaPeriodo.Tables(0).Rows.Add(nRow)
                'resetar soma do item
                sompaMes = 0
            End If
            'anomes, pegar iIdItem e preencher mês até terminar o item
            strNomeMes = dSetSaida_Mensal.Tables(0).Rows(intRowSa)(3).ToString
            Double.TryParse(dSetSaida_Mensal.Tables(0).Rows(intRowSa)(4).ToString, iEstoqueAnterior)
            sompaMes = sompaMes + iEstoqueAnterior
            intRowMonth = dSetSaidaPeriodo.Tables(0).Rows.Count
            'IDITEM, CODITEM, NOMEITEM, ..MES
            dSetSaidaPeriodo.Tables(0).Rows(intRowMonth - 1)(0) = iIdItem
            dSetSaidaPeriodo.Tables(0).Rows(intRowMonth - 1)(1) = dSetSaida_Mensal.Tables(0).Rows(intRowSa)(1).ToString
            dSetSaidaPeriodo.Tables(0).Rows(intRowMonth - 1)(2) = dSetSaida_Mensal.Tables(0).Rows(intRowSa)(2).ToString
            dSetSaidaPeriodo.Tables(0).Rows(intRowMonth - 1)(strNomeMes) = iEstoqueAnterior 'valor da saida do mês
            'Prox Mês
            iMes = iIdItem
            ' The final row's item has no following change, so its total is written here.
            If iMes <> -1 And intRowSa = dSetSaida_Mensal.Tables(0).Rows.Count - 1 Then
                dSetSaidaPeriodo.Tables(0).Rows(intRowMonth - 1)(3) = sompaMes
            End If
        Next
        mdiSaida.dgvSaida.DataSource = Nothing
        mdiSaida.dgvSaida.Columns.Clear()
        mdiSaida.dgvSaida.Rows.Clear()
        mdiSaida.dgvSaida.DataSource = dSetSaidaPeriodo.Tables(0)

        Dim intColCont, intMes, intColunas As Integer
        Dim strColunaInfo, strMesAbrev, strMesInfo, strMes As String
        intColunas = mdiSaida.dgvSaida.Columns.Count
        ' Headers become the month abbreviation plus the two-digit year, as in tstLucro_Click.
        For intColCont = 4 To intColunas - 1
            strColunaInfo = mdiSaida.dgvSaida.Columns(intColCont).Name
            strMesInfo = strColunaInfo.Substring(2, 2)
            strMes = strColunaInfo.Substring(4, 2)
            intMes = Convert.ToInt32(strMes)
            strMesAbrev = ModuloECU.arrNomeMes(intMes - 1)
            strMesAbrev = strMesAbrev.Substring(0, 3)
            mdiSaida.dgvSaida.Columns(intColCont).HeaderText = strMesAbrev & strMesInfo
            mdiSaida.dgvSaida.Columns(intColCont).DefaultCellStyle.Format = "###,###,##0.00"
            mdiSaida.dgvSaida.Columns(intColCont).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            mdiSaida.dgvSaida.Columns(intColCont).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        Next

        'aparência do grid saída
        mdiSaida.ConfigurarGridSaida()
        ' primeiraSaida becomes True only below, so the period total, chart data and report are
        ' refreshed on rebuilds after the first build.
        If primeiraSaida = True Then
            mdiSaida.Update_Periodo_Total()
            mdiSaida.Preencher_dSetSaida_Grafico()
            mdiSaida.PreencherReport()
        End If
        'mdiSaida state to normal
        Try
            If mdiSaida.WindowState = FormWindowState.Minimized Then
                mdiSaida.WindowState = FormWindowState.Normal
            Else
            End If
        Catch ex As Exception

        End Try
        primeiraSaida = True
        mdiSaida.MdiParent = Me
        mdiSaida.BringToFront()
        mdiSaida.Show()
    End Sub

    ''' <summary>
    ''' Adds three tables without clearing: the per-item grid table (IdItem, CodItem, NomeItem,
    ''' Saida, ValorSaida, LucroBruto), a month/value chart table, and a monthly table in
    ''' dSetSaida_Mensal with IdItem and Double columns M1 to M12. Preencher_dSetSaida_X clears
    ''' dSetSaida_Mensal and refills it from its query, so after that the layout of dSetSaida_Mensal
    ''' comes from the query.
    ''' </summary>
    Private Sub Iniciar_dSetSaida_Grid_Grafico()

        IndexSaida = 0 'global

        'dset periodo exibição na tela
        Dim dtGridSaida As New DataTable()
        Dim colIdItemGrid, colCodItemGrid, coNoItemGrid, colSaidaGrid, colValorGrid, colLucroGrid As DataColumn
        colIdItemGrid = dtGridSaida.Columns.Add("IdItem", Type.GetType("System.Int32"))
        colCodItemGrid = dtGridSaida.Columns.Add("CodItem", Type.GetType("System.String"))
        coNoItemGrid = dtGridSaida.Columns.Add("NomeItem", Type.GetType("System.String"))
        colSaidaGrid = dtGridSaida.Columns.Add("Saida", Type.GetType("System.Int32"))
        colValorGrid = dtGridSaida.Columns.Add("ValorSaida", Type.GetType("System.Double"))
        colLucroGrid = dtGridSaida.Columns.Add("LucroBruto", Type.GetType("System.Double"))
        dSetGrid_Saida.Tables.Add(dtGridSaida)

        'dset gráfico (mês / valor) linear
        Dim dtGraficoSaida As New DataTable
        Dim colMes As DataColumn = dtGraficoSaida.Columns.Add("Mes", Type.GetType("System.Int32"))
        Dim colSomaValorS As DataColumn = dtGraficoSaida.Columns.Add("ValorSaida", Type.GetType("System.Double"))
        dSetGrafico_Saida.Tables.Add(dtGraficoSaida)

        'dsetSaida mensal - mes
        Dim dtS As New DataTable()
        Dim colIdItS, colECM1, colECM2, colECM3, colECM4, colECM5, colECM6, colECM7, colECM8, colECM9, colECM10, colECM11, colECM12 As DataColumn
        colIdItS = dtS.Columns.Add("IdItem", Type.GetType("System.Int32"))
        colECM1 = dtS.Columns.Add("M1", Type.GetType("System.Double"))
        colECM2 = dtS.Columns.Add("M2", Type.GetType("System.Double"))
        colECM3 = dtS.Columns.Add("M3", Type.GetType("System.Double"))
        colECM4 = dtS.Columns.Add("M4", Type.GetType("System.Double"))
        colECM5 = dtS.Columns.Add("M5", Type.GetType("System.Double"))
        colECM6 = dtS.Columns.Add("M6", Type.GetType("System.Double"))
        colECM7 = dtS.Columns.Add("M7", Type.GetType("System.Double"))
        colECM8 = dtS.Columns.Add("M8", Type.GetType("System.Double"))
        colECM9 = dtS.Columns.Add("M9", Type.GetType("System.Double"))
        colECM10 = dtS.Columns.Add("M10", Type.GetType("System.Double"))
        colECM11 = dtS.Columns.Add("M11", Type.GetType("System.Double"))
        colECM12 = dtS.Columns.Add("M12", Type.GetType("System.Double"))
        dSetSaida_Mensal.Tables.Add(dtS)

    End Sub

    ''' <summary>
    ''' Opens the topic gerenciando.htm of the compiled help file ecu.chm.
    ''' </summary>
    Private Sub tstAjuda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstAjuda.Click
        'habilitar a funcionalidade help
        Help.ShowHelp(Me.ParentForm, "ecu.chm", HelpNavigator.Topic, "gerenciando.htm")
    End Sub

    ''' <summary>
    ''' Parses both period texts with the current culture. A failed parse leaves the Date at its
    ''' default, which equals Nothing, so bad text in either box gives the format message. An end
    ''' before the start is refused, while equal dates pass; tstGiro_Click adds its own stricter
    ''' check.
    ''' </summary>
    Function VerificarValidadePeriodo() As Boolean

        Dim dteDia1, dteDia2 As Date
        dteDia1 = Nothing
        dteDia2 = Nothing
        Date.TryParse(txtDiaInicial.Text, dteDia1)
        Date.TryParse(txtDiaFinal.Text, dteDia2)
        If dteDia1 = Nothing Or dteDia2 = Nothing Then
            MsgBox("Data inicial ou final com formato inválido.", MsgBoxStyle.Information, "Data inválida...")
            Return False
        ElseIf dteDia1 > dteDia2 Then
            MsgBox("Data Final deve ser MAIOR ou IGUAL que a data Inicial.", MsgBoxStyle.Information, "Período inválido...")
            Return False
        Else
            Return True
        End If

    End Function
    ''' <summary>
    ''' Sets the default analysis range from the movement data. Column 4 of the first row becomes
    ''' dteInicialEstoque and column 4 of the last row dteFinalEstoque, so this relies on
    ''' dSetMovimento being ordered by that date. Both dates are written to the text boxes as
    ''' dd/MM/yyyy before the order check, so an inverted range is still shown when False is
    ''' returned. A missing or empty table also returns False after a message.
    ''' </summary>
    Function Obter_DiaIniciaFinalEstoque() As Boolean

        dteInicialEstoque = Nothing
        dteFinalEstoque = Nothing
        If dSetMovimento.Tables.Count > 0 Then
            If dSetMovimento.Tables(0).Rows.Count > 0 Then
                ' An unparsable cell leaves the Date at its default value.
                Date.TryParse(dSetMovimento.Tables(0).Rows(0)(4).ToString, dteInicialEstoque)
                Dim iRowCount As Integer
                iRowCount = dSetMovimento.Tables(0).Rows.Count
                Date.TryParse(dSetMovimento.Tables(0).Rows(iRowCount - 1)(4).ToString, dteFinalEstoque)
                txtDiaInicial.Text = Format(dteInicialEstoque, "dd/MM/yyyy")
                txtDiaFinal.Text = Format(dteFinalEstoque, "dd/MM/yyyy")
            Else
                MsgBox("Não há movimento de entrada/saída de itens no estoque.", MsgBoxStyle.Information, "Sem movimento...")
                Return False
            End If
        Else
            MsgBox("Não há movimento de entrada/saída de itens no estoque.", MsgBoxStyle.Information, "Sem movimento...")
            Return False
        End If

        If dteInicialEstoque > dteFinalEstoque Then
            MsgBox("Banco de dados - table Movimento parece incorreto. Data do último movimento deve ser MAIOR que data inicial.", MsgBoxStyle.Information, "Erro...")
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Puts the full movement range back into the text boxes. The stored per-view periods change
    ''' only when a later button click sees a different month or year.
    ''' </summary>
    Private Sub picPeriodo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picPeriodo.Click
        txtDiaInicial.Text = Format(dteInicialEstoque, "dd/MM/yyyy")
        txtDiaFinal.Text = Format(dteFinalEstoque, "dd/MM/yyyy")
    End Sub

    ''' <summary>
    ''' Fills dSetLucroBruto for whole months. The lower bound is day 1 of the start month. The
    ''' exclusive upper bound is day 1 of the month after the end month, so a period ending on any
    ''' day of month 11 covers all of month 11 and stops before day 1 of month 12. AddMonths(1)
    ''' carries a December end into January of the next year. The bounds are built as 01/M/yyyy text
    ''' and parsed with the current culture, which reads them as day 1 only where the day comes
    ''' first.
    ''' </summary>
    Sub Preencher_dSetLucroBruto_X()
        Dim strM1, strY1, strM2, strY2, strSQL As String
        Dim dteADiaP1, dteADiaP2, dteDiaP2 As Date
        strM1 = dteInicialPeriodo_Lucro.Month.ToString
        strY1 = dteInicialPeriodo_Lucro.Year.ToString
        dteADiaP1 = Convert.ToDateTime("01/" & strM1 & "/" & strY1)
        dteDiaP2 = dteFinalPeriodo_Lucro.AddMonths(1)
        strM2 = dteDiaP2.Month.ToString
        strY2 = dteDiaP2.Year.ToString
        dteADiaP2 = Convert.ToDateTime("01/" & strM2 & "/" & strY2)

        If dSetLucroBruto.Tables.Count > 0 Then
            dSetLucroBruto.Tables.Clear()
        End If
        Try
            myConexaoF.Open()
            strSQL = String.Empty
            ' anoMes turns the movement date into text, drops the dashes and keeps six characters,
            ' giving a yyyyMM key that matches the month column names built by
            ' AddColunas_to_dSetLucroPeriodo. Only rows with a positive LucroBruto are summed. The
            ' unnamed sum is read by position 4, and the pivot in tstLucro_Click relies on the
            ' ordering by item, then month.
            strSQL = "SELECT mov.IdItem, it.CodItem, it.NomeItem, " & _
            " left(replace(cast(cast(diaMov as date) as varchar(10)), '-', ''),6) AS anoMes, sum(mov.LucroBruto) " & _
            "From Movimento AS mov LEFT JOIN Item AS it ON mov.IdItem = it.IdItem " & _
             " WHERE mov.LucroBruto>0  " & _
             " AND  mov.DiaMov>=@diaInicial " & _
            " AND  mov.DiaMov<@diaFinal" & _
            " GROUP BY mov.IdItem, it.CodItem, it.NomeItem, anoMes " & _
            " ORDER BY  mov.IdItem, anoMes"

            Dim cmd2 As New FirebirdSql.Data.FirebirdClient.FbCommand(strSQL, myConexaoF)
            ' Both bounds go in as Date parameters, so the comparison does not depend on how dates
            ' are written in SQL text.
            cmd2.Parameters.Add("@diaInicial", FirebirdSql.Data.FirebirdClient.FbDbType.Date).Value = dteADiaP1
            cmd2.Parameters.Add("@diaFinal", FirebirdSql.Data.FirebirdClient.FbDbType.Date).Value = dteADiaP2
            objAdaptadorF.SelectCommand = cmd2
            objAdaptadorF.Fill(dSetLucroBruto, "lucro")
        Catch ex As Exception
            MsgBox("Erro no banco de dados. O sistema retornou: " & ex.Message, MsgBoxStyle.Information, "Erro...")
            Exit Sub
        Finally
            myConexaoF.Close()
        End Try
    End Sub


    ''' <summary>
    ''' Recreates dSetLucroPeriodo with IdItem, CodItem, NomeItem and TotalItem, followed by one
    ''' Double column per month named yyyyMM, from the start month through the end month. intMes is
    ''' a loop flag: 5 continues, and 6 stops after the column equal to the end month is added. A
    ''' start in month 10 and an end in month 12 of one year add columns 10, 11 and 12. When start
    ''' and end fall in the same month, the loop never runs and only one month column exists.
    ''' </summary>
    Sub AddColunas_to_dSetLucroPeriodo()
        'criar colunas para o dSetLucroPeriodo

        If dSetLucroPeriodo.Tables.Count > 0 Then
            dSetLucroPeriodo.Tables.Clear()
        End If
        Dim dtLucroPeriodo As New DataTable("tableLucro")
        dSetLucroPeriodo.Tables.Add(dtLucroPeriodo)
        Dim colIdI, colCoI, colNoI, colTotalSaida As DataColumn
        colIdI = dtLucroPeriodo.Columns.Add("IdItem", Type.GetType("System.Int32"))
        colCoI = dtLucroPeriodo.Columns.Add("CodItem", Type.GetType("System.String"))
        colNoI = dtLucroPeriodo.Columns.Add("NomeItem", Type.GetType("System.String"))
        colTotalSaida = dtLucroPeriodo.Columns.Add("TotalItem", Type.GetType("System.Double"))
        'colocar colunas de mês....
        Dim strColuna As String
        strColuna = Format(dteInicialPeriodo_Lucro, "yyyyMM")
        Dim COLM As DataColumn = dtLucroPeriodo.Columns.Add(strColuna, Type.GetType("System.Double"))
        Dim dteMes As Date, intMes As Integer
        dteMes = dteInicialPeriodo_Lucro.AddMonths(1)
        intMes = 5
        If Format(dteMes, "yyyyMM") > Format(dteFinalPeriodo_Lucro, "yyyyMM") Then intMes = 6
        While (intMes = 5)
            If (Format(dteMes, "yyyyMM") = Format(dteFinalPeriodo_Lucro, "yyyyMM")) Then intMes = 6

            strColuna = Format(dteMes, "yyyyMM")
            Dim COLM2 As DataColumn = dtLucroPeriodo.Columns.Add(strColuna, Type.GetType("System.Double"))
            dteMes = dteMes.AddMonths(1)
        End While

    End Sub

    ''' <summary>
    ''' Uses the same whole-month window as Preencher_dSetLucroBruto_X, over the outgoing period. It
    ''' sums ValorMov of movements with QuantS &gt; 0 per item and yyyyMM, ordered by item, then
    ''' month, into dSetSaida_Mensal, replacing any earlier tables there.
    ''' </summary>
    Sub Preencher_dSetSaida_X()
        Dim strM1, strY1, strM2, strY2, strSQL As String
        Dim dteADiaP1, dteADiaP2, dteDiaP2 As Date
        strM1 = dteInicialPeriodo_Saida.Month.ToString
        strY1 = dteInicialPeriodo_Saida.Year.ToString
        dteADiaP1 = Convert.ToDateTime("01/" & strM1 & "/" & strY1)
        dteDiaP2 = dteFinalPeriodo_Saida.AddMonths(1)
        strM2 = dteDiaP2.Month.ToString
        strY2 = dteDiaP2.Year.ToString
        dteADiaP2 = Convert.ToDateTime("01/" & strM2 & "/" & strY2)

        If dSetSaida_Mensal.Tables.Count > 0 Then
            dSetSaida_Mensal.Tables.Clear()
        End If
        Try
            myConexaoF.Open()
            strSQL = String.Empty
            strSQL = "SELECT   mov.IdItem, it.CodItem, it.NomeItem, " & _
                      " left(replace(cast(cast(diaMov as date) as varchar(10)), '-', ''),6) AS anoMes, sum(mov.ValorMov) " & _
                      "From Movimento AS mov  " & _
                      " LEFT JOIN Item AS it ON mov.IdItem = it.IdItem " & _
                      " WHERE mov.QuantS>0 " & _
                      " AND  mov.DiaMov>=@diaInicial " & _
                      " AND  mov.DiaMov<@diaFinal " & _
                      " GROUP BY mov.IdItem, it.CodItem, it.NomeItem,  anoMes " & _
                      " ORDER BY  mov.IdItem, anoMes "

            Dim cmd2 As New FirebirdSql.Data.FirebirdClient.FbCommand(strSQL, myConexaoF)
            cmd2.Parameters.Add("@diaInicial", FirebirdSql.Data.FirebirdClient.FbDbType.Date).Value = dteADiaP1
            cmd2.Parameters.Add("@diaFinal", FirebirdSql.Data.FirebirdClient.FbDbType.Date).Value = dteADiaP2
            objAdaptadorF.SelectCommand = cmd2
            objAdaptadorF.Fill(dSetSaida_Mensal, "saida")
        Catch ex As Exception
            MsgBox("Erro no banco de dados. O sistema retornou: " & ex.Message, MsgBoxStyle.Information, "Erro...")
            Exit Sub
        Finally
            myConexaoF.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Recreates dSetSaidaPeriodo with the same layout and month loop as
    ''' AddColunas_to_dSetLucroPeriodo, but with TotalSaida as column 3 and the outgoing period.
    ''' </summary>
    Sub AddColunas_to_dSetSaidaPeriodo()
        'criar colunas para o dSetSaidaPeriodo
        If dSetSaidaPeriodo.Tables.Count > 0 Then
            dSetSaidaPeriodo.Tables.Clear()
        End If
        Dim dtSaidaPeriodo As New DataTable("tableSaida")
        dSetSaidaPeriodo.Tables.Add(dtSaidaPeriodo)
        Dim colIdI, colCoI, colNoI, colTotalSaida As DataColumn
        colIdI = dtSaidaPeriodo.Columns.Add("IdItem", Type.GetType("System.Int32"))
        colCoI = dtSaidaPeriodo.Columns.Add("CodItem", Type.GetType("System.String"))
        colNoI = dtSaidaPeriodo.Columns.Add("NomeItem", Type.GetType("System.String"))
        colTotalSaida = dtSaidaPeriodo.Columns.Add("TotalSaida", Type.GetType("System.Double"))
        'colocar colunas de mês....
        Dim strColuna As String
        strColuna = Format(dteInicialPeriodo_Saida, "yyyyMM")
        Dim COLM As DataColumn = dtSaidaPeriodo.Columns.Add(strColuna, Type.GetType("System.Double"))
        Dim dteMes As Date, intMes As Integer
        dteMes = dteInicialPeriodo_Saida.AddMonths(1)
        intMes = 5
        If Format(dteMes, "yyyyMM") > Format(dteFinalPeriodo_Saida, "yyyyMM") Then intMes = 6
        While (intMes = 5)
            If (Format(dteMes, "yyyyMM") = Format(dteFinalPeriodo_Saida, "yyyyMM")) Then intMes = 6

            strColuna = Format(dteMes, "yyyyMM")
            Dim COLM2 As DataColumn = dtSaidaPeriodo.Columns.Add(strColuna, Type.GetType("System.Double"))
            dteMes = dteMes.AddMonths(1)
        End While

    End Sub
    ''' <summary>
    ''' Returns EstoqueA (column 2) of the dSetEstoqueAnterior row for the item. The filter is built
    ''' from an Integer, so it is a plain number comparison. With no matching row, foundRows(0)
    ''' throws. dSetGiro and dSetEstoqueAnterior cover the same turnover window, so every item met
    ''' in tstGiro_Click has a row.
    ''' </summary>
    Function Get_EstoqueAnterior(ByVal xIdItem As Integer) As Integer
        Dim iEstoqueAnterior As Integer = 0

        Dim strFilter As String
        strFilter = "IdItem = " & xIdItem
        Dim foundRows() As DataRow
        foundRows = dSetEstoqueAnterior.Tables(0).Select(strFilter, "")
        iEstoqueAnterior = Convert.ToInt32(foundRows(0)(2))
        Return iEstoqueAnterior
    End Function

    ''' <summary>
    ''' Fills dSetGiro with one row per item and month in the whole-month turnover window: IdItem,
    ''' anomes (yyyyMM), Entrada as the sum of QuantE and Saida as the sum of QuantS. Every movement
    ''' in the window counts, whatever its quantities.
    ''' </summary>
    Function Preencher_dSetGiro() As Boolean

        Dim strM1, strY1, strM2, strY2 As String
        Dim dteADiaP1, dteADiaP2, dteDiaP2 As Date
        strM1 = dteInicialPeriodo_Giro.Month.ToString
        strY1 = dteInicialPeriodo_Giro.Year.ToString
        dteADiaP1 = Convert.ToDateTime("01/" & strM1 & "/" & strY1)
        dteDiaP2 = dteFinalPeriodo_Giro.AddMonths(1)
        strM2 = dteDiaP2.Month.ToString
        strY2 = dteDiaP2.Year.ToString
        dteADiaP2 = Convert.ToDateTime("01/" & strM2 & "/" & strY2)

        If dSetGiro.Tables.Count > 0 Then
            dSetGiro.Tables.Clear()
        End If

        Dim strSQLG As String = _
                         " SELECT mov.IdItem,  left(replace(cast(cast(diaMov as date) as varchar(10)), '-', ''),6) AS anomes, " & _
                          "sum(QuantE) AS Entrada, sum(QuantS) AS Saida From Movimento AS mov " & _
                             " WHERE   mov.DiaMov>=@diaInicial " & _
                             " AND  mov.DiaMov<@diaFinal " & _
                               " group By  IdItem, anoMes "

        Try
            myConexaoF.Open()
            Dim cmdGiro As New FirebirdSql.Data.FirebirdClient.FbCommand(strSQLG, myConexaoF)
            cmdGiro.Parameters.Add("@diaInicial", FirebirdSql.Data.FirebirdClient.FbDbType.Date).Value = dteADiaP1
            cmdGiro.Parameters.Add("@diaFinal", FirebirdSql.Data.FirebirdClient.FbDbType.Date).Value = dteADiaP2
            objAdaptadorF.SelectCommand = cmdGiro
            objAdaptadorF.Fill(dSetGiro, "giro")
        Catch ex As Exception
            MsgBox("Erro no banco de dados. O sistema retornou: " & ex.Message, MsgBoxStyle.Information, "Erro...")
            Exit Function
        Finally
            myConexaoF.Close()
        End Try
    End Function


    ''' <summary>
    ''' Fills dSetEstoqueAnterior with one row per item that moved in the turnover window. The inner
    ''' query groups the window's movements by item and keeps the smallest IdMov, so the first
    ''' movement means the lowest movement id, not the earliest DiaMov. Joining back on IdMov
    ''' fetches that movement's EstoqueA, with null read as 0.
    ''' </summary>
    Function Preencher_dSetEstoqueAnterior() As Boolean
        Dim strMA, strYA, strMF, strYF, strSQL As String
        Dim dteAI, dteAF, dteDiaAF As Date
        strMA = dteInicialPeriodo_Giro.Month.ToString
        strYA = dteInicialPeriodo_Giro.Year.ToString
        dteAI = Convert.ToDateTime("01/" & strMA & "/" & strYA)
        dteDiaAF = dteFinalPeriodo_Giro.AddMonths(1)
        strMF = dteDiaAF.Month.ToString
        strYF = dteDiaAF.Year.ToString
        dteAF = Convert.ToDateTime("01/" & strMF & "/" & strYF)

        'estoque anterior de cada item: primeiro movimento do item no período
        strSQL = " SELECT" & _
                        " mov1.IdItem," & _
                        " mov1.IdMov," & _
                        " IIF(mov1.EstoqueA Is Null, 0, mov1.EstoqueA) AS EstoqueA," & _
                        " mov1.DiaMov" & _
                    " FROM Movimento AS mov1 " & _
                        "   RIGHT JOIN " & _
                        "   (SELECT IdItem, Min(IdMov) AS IdMovX , MIN(DiaMov) AS DiaMovX" & _
                                    " FROM Movimento WHERE " & _
                                    "  DiaMov>=@diaInicial " & _
                                    " AND  DiaMov<@diaFinal" & _
                            " GROUP BY IdItem) mov2 " & _
                       "   ON mov1.IdMov = mov2.IdMovX "

        If dSetEstoqueAnterior.Tables.Count > 0 Then
            dSetEstoqueAnterior.Tables.Clear()
        End If
        Try
            myConexaoF.Open()
            Dim cmdEA As New FirebirdSql.Data.FirebirdClient.FbCommand(strSQL, myConexaoF)
            cmdEA.Parameters.Add("@diaInicial", FirebirdSql.Data.FirebirdClient.FbDbType.Date).Value = dteAI
            cmdEA.Parameters.Add("@diaFinal", FirebirdSql.Data.FirebirdClient.FbDbType.Date).Value = dteAF
            objAdaptadorF.SelectCommand = cmdEA
            objAdaptadorF.Fill(dSetEstoqueAnterior, "estoqueA")
        Catch ex As Exception
            MsgBox("Erro no banco de dados. O sistema retornou: " & ex.Message, MsgBoxStyle.Information, "Erro...")
            Exit Function
        Finally
            myConexaoF.Close()
        End Try
    End Function

End Class

' Maintains the Unidade table of measurement units through a grid and two text boxes, one for the
' abbreviation (CodUnidade) and one for the description (NomeUnidade). The grid is bound to the
' first table of dSetUnidade, which PreencherDsetUnidade refills after each save or delete.
' Selecting a row copies its fields into the boxes and stores its id in
' IdUnidade_CliqueGridUnidade, where -1 means a new unit is being typed. Saving checks the typed
' values for duplicates against the loaded rows, then runs an UPDATE or INSERT over the shared
' Firebird connection myConexaoF, which each database step in this class opens and closes itself.
' Option Compare Text makes every = string comparison here case-insensitive, so the duplicate
' check treats KG and kg as equal.
Option Compare Text

Imports FirebirdSql.Data.FirebirdClient

Public Class frmUnidade

    Private NotClickGridlocal As Boolean
    Private novoLocal As Boolean
    Private intIdLocal As Long
    Private excluirNucleo As Boolean
    Private tabClicada As Boolean

    ''' <summary>
    ''' Id of the unit shown in the text boxes. The selection handler sets it from the grid, the New
    ''' button resets it to -1, and save and delete read it. A value of 0 or more makes save run an
    ''' UPDATE for that id; -1 makes it INSERT.
    ''' </summary>
    Private IdUnidade_CliqueGridUnidade As Integer = -1
  
  
    ''' <summary>
    ''' Routes Tab from the grid to the abbreviation, the description and the Save button, selecting
    ''' each box's text so typing replaces it; Tab on the Save button clicks it. The forward flag is
    ''' only passed on for other controls, so Shift+Tab follows the same chain on these four.
    ''' Returning True tells the form the key was handled.
    ''' </summary>
    Protected Overrides Function ProcessTabKey(ByVal forward As Boolean) As Boolean

        If dGridUnidade.Focused Then

            txtCodUnidade.SelectAll() : txtCodUnidade.Focus()

            Return True
        End If

        If txtCodUnidade.Focused Then
            txtNomeUnidade.SelectAll() : txtNomeUnidade.Focus()

            Return True
        End If

        If txtNomeUnidade.Focused Then
            btnSalvarUnidade.Focus()
            Return True

        End If

        If btnSalvarUnidade.Focused Then
            btnSalvarUnidade.PerformClick() : Return True
        End If

        Return MyBase.ProcessTabKey(forward)
    End Function


    ''' <summary>
    ''' Clears the edit fields, loads units into dSetUnidade and binds its first table. Column
    ''' layout is applied only when a table came back, since ConfigurarGridUnidade indexes columns 0
    ''' to 2.
    ''' </summary>
    Private Sub frmUnidade_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        lblId.Text = "" : txtNomeUnidade.Text = "" : txtCodUnidade.Text = ""

        PreencherDsetUnidade()

        If dSetUnidade.Tables.Count <= 0 Then

        Else
            dGridUnidade.DataSource = dSetUnidade.Tables(0)

            ConfigurarGridUnidade()

        End If

    End Sub

    Private Sub btnNovaUnidade_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNovaUnidade.Click

        dGridUnidade.ClearSelection()
        ' Resetting the id after ClearSelection matters: if clearing raises SelectionChanged, the
        ' handler may copy the current row back into the id and boxes, and these lines overwrite
        ' that.
        IdUnidade_CliqueGridUnidade = -1

        lblId.Text = "" : txtNomeUnidade.Text = "" : txtCodUnidade.Text = ""

        btnExcluirUnidade.Enabled = False
        btnNovaUnidade.Enabled = True
        ' Save stays disabled until a key typed in either box enables it (see
        ' txtNomeItem_KeyPress).
        btnSalvarUnidade.Enabled = False
        txtCodUnidade.Focus()

    End Sub

    ''' <summary>
    ''' Deletes the unit whose id is in IdUnidade_CliqueGridUnidade. It first checks that exactly
    ''' one grid row is selected, that no loaded item uses the unit, and that the user confirms;
    ''' then it reloads and rebinds the grid.
    ''' </summary>
    Private Sub btnExcluirUnidade_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExcluirUnidade.Click

        Dim AxCmd As FbCommand
        Dim linhas2 As Integer
        Dim intSelItem As Integer = dGridUnidade.Rows.Count

        With Me.dGridUnidade
            ' Every pass ends on its first iteration, so this is one check of the selected-row
            ' count. The row index it reads is not used for the delete, which takes the id set by
            ' the selection handler.
            For A As Integer = 0 To intSelItem - 1
                Dim x As Integer = dGridUnidade.Rows.GetRowCount(DataGridViewElementStates.Selected)

                If x = 1 Then
                    linhas2 = Me.dGridUnidade.SelectedRows(0).Index
                    Exit For
                Else
                    MsgBox("Selecione uma Unidade para excluir.", MsgBoxStyle.Information, "Selecionar...")
                    btnExcluirUnidade.Enabled = False
                    Exit Sub
                End If
            Next
        End With


        ' Only items loaded in dSetItem are checked. Column 5 of that table holds the unit id
        ' compared here.
        Dim AxCountRowsItem As Integer = dSetItem.Tables(0).Rows.Count
        Dim AxCountColsItem As Integer = dSetItem.Tables(0).Columns.Count

        For Ax As Integer = 0 To AxCountRowsItem - 1  'Linhas do Item 
            Dim AxSel_ID_UnidadeItem As Integer = Convert.ToInt32(dSetItem.Tables(0).Rows(Ax).Item(5))
            If IdUnidade_CliqueGridUnidade = AxSel_ID_UnidadeItem Then
                MsgBox("Não é possível excluir a unidade!" & Chr(13) & Chr(10) & "Há item do estoque utilizando esta unidade.", MsgBoxStyle.Information, "Erro...")
                Exit Sub
            End If
        Next

        ' Any answer other than No proceeds; with YesNo that means Yes.
        Dim intResp As MsgBoxResult = MsgBox("Confirma exclusão da Unidade selecionada??", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "Excluir Unidade...")

        Select Case intResp
            Case MsgBoxResult.No
                Exit Sub
        End Select

        Dim AxComand As String = "Delete    FROM Unidade WHERE IdUnidade=@parIdUnidade"
        AxCmd = New FbCommand(AxComand, myConexaoF)

        AxCmd.Parameters.Add("parIdUnidade", FbDbType.Integer).Value = IdUnidade_CliqueGridUnidade
        Dim linhas As Integer

        ' Exit Sub inside Catch still runs Finally, so the connection is closed on failure too,
        ' and the grid is left as it was.
        Try
            myConexaoF.Open()
            linhas = AxCmd.ExecuteNonQuery
        Catch ex As Exception
            MsgBox("Acesso negado ao banco de dados. O sistema retornou: " & ex.Message, MsgBoxStyle.Critical, "Erro...")
            Exit Sub
        Finally
            myConexaoF.Close()
    
        End Try

      ' Reloads after the delete so the removed row disappears; the rebind repeats the Load logic.
      Call  PreencherDsetUnidade()

        If dSetUnidade.Tables.Count <= 0 Then
            Exit Sub
        Else
            dGridUnidade.DataSource = dSetUnidade.Tables(0)

            ConfigurarGridUnidade()

        End If

    End Sub


    ''' <summary>
    ''' Not bound by a Handles clause. Deletes the item whose IdItem is in the selected grid row and
    ''' keeps that id in the shared field intIdItem. It then refills dSetUnidade with the item table
    ''' sorted by NomeItem and clicks New to reset the fields.
    ''' </summary>
    Private Sub oldExcl_btnExcluirItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim AxCmd As FbCommand
        Dim j As Integer
        Dim y As Integer = Me.dGridUnidade.Rows.GetRowCount(DataGridViewElementStates.Selected)

        If y = 1 Then
            j = Me.dGridUnidade.SelectedRows(0).Index
        Else
            MsgBox("Selecione um item para excluir.", MsgBoxStyle.Information, "Selecionar item...")
            btnExcluirUnidade.Enabled = False

            Exit Sub
        End If


        Dim AxCodItem As String = Convert.ToString(dGridUnidade.Rows(j).Cells("IdItem").Value)
        intIdItem = Convert.ToInt32(AxCodItem)

        Dim AxResp As MsgBoxResult

        AxResp = MsgBox("O item selecionado será excluído." & Chr(13) & Chr(10) & _
                    "Confirma a exclusão?", _
                    MsgBoxStyle.OkCancel + MsgBoxStyle.Information, _
                    "Confirmar exclusão de item...")

        If AxResp = MsgBoxResult.Cancel Then
            Exit Sub
        End If

        Dim AxCmdText As String = "Delete   FROM item WHERE IdItem=parIdItem"

        AxCmd = New FbCommand(AxCmdText, myConexaoF)

        AxCmd.Parameters.Add("parIdItem", FbDbType.Numeric).Value = intIdItem
        Dim AxLinha As Integer

        Try
            myConexaoF.Open()

            AxLinha = AxCmd.ExecuteNonQuery()

            ' Any affected-row count other than one is reported as a failure, and the grid is not
            ' reloaded.
            If AxLinha <> 1 Then

                MsgBox("Item NÃO foi excluído!", MsgBoxStyle.Critical, "ERRO...")
                Exit Sub

            End If

        Catch ex As Exception
            MsgBox("Item NÃO foi excluído!" & Chr(13) & Chr(10) & ex.Message, MsgBoxStyle.Critical, "ERRO...")
            Exit Sub

        Finally
            myConexaoF.Close()
           
        End Try

        Dim AxCmdTextSel As String = "SELECT * FROM item ORDER BY NomeItem"
        Dim AxCmdSel As FbCommand

        AxCmdSel = New FbCommand(AxCmdTextSel, myConexaoF)

        ' DataSet.Clear empties the rows of every table but keeps the tables, so Tables(0) at the
        ' rebind below is whichever table was added first.
        If dSetUnidade.Tables.Count > 0 Then
            dSetUnidade.Clear()
        End If

        Try
            myConexaoF.Open()
            objAdaptadorF.SelectCommand = AxCmdSel
            objAdaptadorF.Fill(dSetUnidade, "item")

        Catch Ex As Exception
            MsgBox("ERRO ao acessar o banco de dados." & Chr(13) & Chr(10) & Ex.Message, MsgBoxStyle.Critical, "ERRO no banco de dados...")
            Exit Sub
        Finally
            myConexaoF.Close()
            Cursor.Current = Cursors.Default
        End Try

        dGridUnidade.DataSource = dSetUnidade.Tables(0)

        btnNovaUnidade.PerformClick()

    End Sub

   

    ''' <summary>
    ''' Sets headers, alignment and widths for columns 0 to 2. Widths are fractions of the grid's
    ''' current width: an 800-pixel grid gives 120, 120 and 520 pixels. Resize calls this again, so
    ''' widths follow the grid. Column 0 keeps its sort mode, while columns 1 and 2 cannot be
    ''' sorted.
    ''' </summary>
    Private Sub ConfigurarGridUnidade()

        'verificacao, para previnir a programacao em designer
        If dGridUnidade.Rows.Count > 0 Then
        Else

            Exit Sub
        End If


        dGridUnidade.AlternatingRowsDefaultCellStyle.BackColor = Color.WhiteSmoke

        With Me.dGridUnidade.Columns(0)
            .HeaderText = "Identificador"
            .Width = Convert.ToInt32((0.15 * dGridUnidade.Width))
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With

        With Me.dGridUnidade.Columns(1)
            .HeaderText = "Abreviatura"
            .Width = Convert.ToInt32((0.15 * dGridUnidade.Width))
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        End With


        With Me.dGridUnidade.Columns(2)
            .HeaderText = "Descrição da Unidade"
            .Width = Convert.ToInt32((0.65 * dGridUnidade.Width))
        End With

        With Me.dGridUnidade
            .Columns(1).SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns(2).SortMode = DataGridViewColumnSortMode.NotSortable
        End With

    End Sub

    ''' <summary>
    ''' Scrolls the grid by the system's wheel-lines setting per notch. With the first visible row
    ''' at 10 and 3 lines per notch, a +120 delta moves it to 7 and -120 moves it to 13, clamped to
    ''' 0 and to the last row index. This handler ignores deltas other than exactly plus or minus
    ''' 120.
    ''' </summary>
    Private Sub dGridUnidade_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dGridUnidade.MouseWheel
        Dim linhaIndexFirst As Integer = dGridUnidade.FirstDisplayedScrollingRowIndex

        ' get number of lines to be scrolled per notch
        Dim scrollLines As Integer = SystemInformation.MouseWheelScrollLines
        Dim scrollTimes As Integer = e.Delta
        Select Case scrollTimes
            Case 120 ' Scroll Up
                dGridUnidade.FirstDisplayedScrollingRowIndex = Math.Max(0, linhaIndexFirst - scrollLines)
            Case -120 ' Scroll Down
                dGridUnidade.FirstDisplayedScrollingRowIndex = Math.Min(dGridUnidade.Rows.Count - 1, linhaIndexFirst + scrollLines)
        End Select
    End Sub

    ''' <summary>
    ''' The save handler sets this while it rebinds and reselects the grid. The selection handler
    ''' below then ignores the SelectionChanged events raised by rebinding and does not overwrite
    ''' the fields or the id.
    ''' </summary>
    Private formUnidLoading As Boolean
    ''' <summary>
    ''' Copies the current row's IdUnidade, CodUnidade and NomeUnidade columns into lblId,
    ''' IdUnidade_CliqueGridUnidade and the two text boxes. A missing or null id sets the id to -1,
    ''' so a later save inserts, and lblId keeps its previous text. Save is disabled because the
    ''' boxes now match the stored row.
    ''' </summary>
    Private Sub dGridViewItem_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dGridUnidade.SelectionChanged
        If formUnidLoading Then

        Else

            ' With no current row, the id and fields keep their values.
            If dGridUnidade.CurrentRow Is Nothing Then
                Exit Sub
            End If

            With dGridUnidade

                Dim intLinhaCurrent As Integer = dGridUnidade.CurrentRow.Index

                If dGridUnidade.Rows(intLinhaCurrent).Cells("IdUnidade").Value Is Nothing Or dGridUnidade.Rows(intLinhaCurrent).Cells("IdUnidade").Value Is DBNull.Value Then

                    IdUnidade_CliqueGridUnidade = -1
                Else

                    Dim AxId As String = CStr(dGridUnidade.Rows(intLinhaCurrent).Cells("IdUnidade").Value)
                    lblId.Text = AxId

                    IdUnidade_CliqueGridUnidade = Convert.ToInt32(AxId)
                End If


                If dGridUnidade.Rows(intLinhaCurrent).Cells("CodUnidade") Is Nothing Or dGridUnidade.Rows(intLinhaCurrent).Cells("CodUnidade") Is DBNull.Value Then
                    txtCodUnidade.Text = ""
                Else

                    txtCodUnidade.Text = Convert.ToString(dGridUnidade.Rows(intLinhaCurrent).Cells("CodUnidade").Value)

                End If

               
                If dGridUnidade.Rows(intLinhaCurrent).Cells("NomeUnidade") Is Nothing Or dGridUnidade.Rows(intLinhaCurrent).Cells("NomeUnidade") Is DBNull.Value Then
                    txtNomeUnidade.Text = ""
                Else
                    txtNomeUnidade.Text = Convert.ToString(dGridUnidade.Rows(intLinhaCurrent).Cells("NomeUnidade").Value)
                End If

                btnExcluirUnidade.Enabled = True
                btnNovaUnidade.Enabled = True
                btnSalvarUnidade.Enabled = False

            End With

        End If
    End Sub

   

    ''' <summary>
    ''' Shared by the KeyDown and KeyPress handlers below. KeyDown sets it for keys that must not
    ''' reach the text, and KeyPress then swallows the character.
    ''' </summary>
    Private nonNumberEntered As Boolean = False

    ''' <summary>
    ''' Not bound by a Handles clause. Pre-filters keys for an amount box typed from the right. When
    ''' the whole text is selected, Backspace resets it to 0,00 and a digit clears it so the digit
    ''' starts a new value. Enter and Tab leave the flag false so KeyPress can act on them; any
    ''' other key is flagged and suppressed.
    ''' </summary>
    Private Sub txtValorItem_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        nonNumberEntered = False

        ' Determine whether the keystroke is a number from the keypad.

        Select Case e.KeyCode

            Case Keys.Enter
                Exit Sub
            Case Keys.Back

                If CType(sender, TextBox).SelectionLength = CType(sender, TextBox).TextLength Then
                    CType(sender, TextBox).Text = "0,00"
                    nonNumberEntered = True

                End If
                Exit Sub
            Case Keys.D0 To Keys.D9

                If CType(sender, TextBox).SelectionLength = CType(sender, TextBox).TextLength Then
                    CType(sender, TextBox).Text = ""
                End If

            Case Keys.NumPad0 To Keys.NumPad9 'keypad.

                If CType(sender, TextBox).SelectionLength = CType(sender, TextBox).TextLength Then
                    CType(sender, TextBox).Text = ""
                End If

            Case Keys.Tab
                Exit Sub

            Case Else
                nonNumberEntered = True
                e.Handled = True

        End Select

    End Sub

    ''' <summary>
    ''' Not bound by a Handles clause. On every accepted key, rebuilds the box text as a whole
    ''' number of cents divided by 100, formatted with thousands grouping and two decimals, and
    ''' keeps the caret at the end.
    ''' </summary>
    Private Sub txtValorItem_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

        Dim AxLongAbs As Long
        Dim AxString As String
        Dim AxDouble As Double
        Dim AxUltimoPorAceno As String

        If nonNumberEntered = True Then
            e.Handled = True
        Else

            Select Case e.KeyChar

                Case vbBack
                    AxString = Trim$(CType(sender, TextBox).Text)
                    Dim AxVal2 As String = RetiraFormatacao(AxString)
                    ' Backspace drops the last digit of the unformatted text and divides by 100
                    ' again. A digit string of 12345 becomes 1234, shown as 12.34 with the current
                    ' culture's separators.
                    AxUltimoPorAceno = AxVal2.Remove(AxVal2.Length - 1, 1)
                    AxLongAbs = Int64.Parse(AxUltimoPorAceno)
                    AxDouble = AxLongAbs / 100
                    CType(sender, TextBox).Text = Format(AxDouble, "###,###,##0.00")
                    CType(sender, TextBox).SelectionStart = CType(sender, TextBox).Text.Length + 1
                    e.Handled = True

                Case vbTab

                    btnSalvarUnidade.Focus()
                    e.Handled = True

                    Exit Sub

                Case vbCr

                    ' Enter moves focus to Save only when the sender is named txtValorItem; in
                    ' other boxes the key is left to default handling.
                    If CType(sender, TextBox).Name.Equals("txtValorItem") Then
                        btnSalvarUnidade.Focus()
                        e.Handled = True
                    End If

                    Exit Sub

                Case "0"C To "9"C

                    Dim AxChar As Char = e.KeyChar
                    AxString = Trim$(CType(sender, TextBox).Text)
                    Dim AxDigito As String = InsereDigito(AxChar, AxString)

                    ' InsereDigito builds the new digit string. If it cannot be converted to Int64
                    ' (too long or not numeric), the key is swallowed and the text stays as it
                    ' was.
                    Try
                        AxDouble = Convert.ToInt64(AxDigito) / 100
                    Catch ex As Exception
                        e.Handled = True
                        Exit Sub
                    End Try

                    CType(sender, TextBox).Text = Format(AxDouble, "###,###,##0.00")
                    CType(sender, TextBox).SelectionStart = CType(sender, TextBox).Text.Length + 1
                    e.Handled = True


                Case Else
                    CType(sender, TextBox).SelectionStart = CType(sender, TextBox).Text.Length + 1
                    e.Handled = True

            End Select

        End If

    End Sub

    Private Sub btnSalvarItem_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles btnSalvarUnidade.PreviewKeyDown
    End Sub

    Private Sub btnSalvarItem_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles btnSalvarUnidade.Leave
    End Sub

    ''' <summary>
    ''' Saves the unit typed in the boxes. Both fields must be non-blank after trimming; then
    ''' Existe_Abreviatura_Nome rejects values used by another loaded unit. That function shows the
    ''' message itself, and this handler only moves focus. An id of 0 or more updates that unit; -1
    ''' inserts a new one.
    ''' </summary>
    Private Sub btnSalvarUnidade_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalvarUnidade.Click

        Select Case Trim(txtNomeUnidade.Text).Length <= 0 Or Trim(txtCodUnidade.Text).Length <= 0
            Case True
                MsgBox("Descreva a unidade a incluir e a respectiva abreviatura.", MsgBoxStyle.Information, "Cadastrar unidade...")
                txtNomeUnidade.Focus()
                Exit Sub
        End Select


        Dim AxVerifUnidadeExist As Integer = -1
        AxVerifUnidadeExist = Existe_Abreviatura_Nome(IdUnidade_CliqueGridUnidade)

        Select Case AxVerifUnidadeExist

            Case 2
                txtCodUnidade.Focus()
                Exit Sub
            Case 3
                txtNomeUnidade.Focus()
                Exit Sub
        End Select

        Dim AxId As Integer = 0

        If IdUnidade_CliqueGridUnidade >= 0 Then

            AxId = SalvarUnidadeEditada(IdUnidade_CliqueGridUnidade)
            ' SalvarUnidadeEditada echoes the id on success and returns -1 otherwise, so any other
            ' value means the UPDATE did not take.
            If AxId <> IdUnidade_CliqueGridUnidade Then
                Exit Sub
            End If

        Else

            AxId = SalvarNovaUnidade()

            ' SalvarNovaUnidade returns -1 after showing its own error message.
            If AxId <= 0 Then
                Exit Sub
            End If
        End If

        ' While the flag is set, the selection handler ignores events raised by rebinding and
        ' reselecting, so the id and lblId are set explicitly below.
        formUnidLoading = True

        PreencherDsetUnidade()
        dGridUnidade.DataSource = dSetUnidade.Tables(0)
        
        ' Highlights the saved unit. Its row is found by its position in dSetUnidade, not by the
        ' grid's display order.
        SelecionarGridUnidade(AxId)

        IdUnidade_CliqueGridUnidade = AxId
        lblId.Text = Convert.ToString(IdUnidade_CliqueGridUnidade)

        formUnidLoading = False

        MsgBox("Unidade gravada com sucesso!", _
              MsgBoxStyle.Information, _
              "Unidade salva...")

        btnSalvarUnidade.Enabled = False

    End Sub

    ''' <summary>
    ''' Not bound by a Handles clause. Follows the same steps as btnSalvarUnidade_Click, split into
    ''' separate update and insert branches. The update branch treats only a negative result as
    ''' failure and restores the id held before the update.
    ''' </summary>
    Private Sub btnSalvarUnidade_Click_OLD2(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Select Case Trim(txtNomeUnidade.Text).Length <= 0 Or Trim(txtCodUnidade.Text).Length <= 0
            Case True
                MsgBox("Descreva a unidade a incluir e a respectiva abreviatura.", MsgBoxStyle.Information, "Cadastrar unidade...")
                txtNomeUnidade.Focus()
                Exit Sub
        End Select

        Dim AxVerifUnidadeExist As Integer = -1
        AxVerifUnidadeExist = Existe_Abreviatura_Nome(IdUnidade_CliqueGridUnidade)

        Select Case AxVerifUnidadeExist

            Case 2
                txtCodUnidade.Focus()
                Exit Sub
            Case 3
                txtNomeUnidade.Focus()
                Exit Sub
        End Select

        If IdUnidade_CliqueGridUnidade >= 0 Then

            Dim AxId As Integer = SalvarUnidadeEditada(IdUnidade_CliqueGridUnidade)

            Dim AxIdantesEditar As Integer = IdUnidade_CliqueGridUnidade

            If AxId < 0 Then
                Exit Sub
            End If

            formUnidLoading = True

            PreencherDsetUnidade()
            dGridUnidade.DataSource = dSetUnidade.Tables(0)
            IdUnidade_CliqueGridUnidade = AxIdantesEditar
            SelecionarGridUnidade(IdUnidade_CliqueGridUnidade)

            formUnidLoading = False


        Else
            Dim AxId As Integer = -1
            AxId = SalvarNovaUnidade()

            If AxId <= 0 Then
                Exit Sub
            End If

            formUnidLoading = True

            PreencherDsetUnidade()
            dGridUnidade.DataSource = dSetUnidade.Tables(0)

            SelecionarGridUnidade(AxId)

            IdUnidade_CliqueGridUnidade = AxId
            lblId.Text = Convert.ToString(IdUnidade_CliqueGridUnidade)

            formUnidLoading = False
        End If

        MsgBox("Unidade gravada com sucesso!", _
              MsgBoxStyle.Information, _
              "Unidade salva...")

        btnSalvarUnidade.Enabled = False

    End Sub


    ''' <summary>
    ''' Not bound by a Handles clause. For a new unit, checks duplicates in the database through
    ''' VerificarNovaUnidadeExiste, which returns 2, 3 or 4, and shows the duplicate message for 2
    ''' and 3 itself.
    ''' </summary>
    Private Sub btnSalvarUnidade_Click_OLD(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Select Case Trim(txtNomeUnidade.Text).Length <= 0 Or Trim(txtCodUnidade.Text).Length <= 0
            Case True
                MsgBox("Descreva a unidade a incluir e a respectiva abreviatura.", MsgBoxStyle.Information, "Cadastrar unidade...")
                txtNomeUnidade.Focus()
                Exit Sub
        End Select

        If IdUnidade_CliqueGridUnidade >= 0 Then
            Dim AxVerifUnidadeExist As Integer = 2

            Select Case AxVerifUnidadeExist

                Case 2
                    MsgBox("Já existe a Abreviatura da unidade.", MsgBoxStyle.Information, "Duplicidade...")
                    txtCodUnidade.Focus()
                    Exit Sub
                Case 3
                    MsgBox("Já existe o Nome da unidade.", MsgBoxStyle.Information, "Duplicidade...")
                    txtNomeUnidade.Focus()
                    Exit Sub
                Case 4
                    Exit Sub
                Case Else

                    Dim AxId As Integer = -1
                    AxId = SalvarUnidadeEditada(IdUnidade_CliqueGridUnidade)

                    Dim AxIdantesEditar As Integer = IdUnidade_CliqueGridUnidade

                    If AxId < 0 Then
                        Exit Sub
                    End If

                    formUnidLoading = True

                    PreencherDsetUnidade()
                    dGridUnidade.DataSource = dSetUnidade.Tables(0)
                    IdUnidade_CliqueGridUnidade = AxIdantesEditar
                    SelecionarGridUnidade(IdUnidade_CliqueGridUnidade)

                    formUnidLoading = False

            End Select

        Else

            Dim AxVerifUnidadeExist As Integer = VerificarNovaUnidadeExiste()
            Select Case AxVerifUnidadeExist

                Case 2
                    MsgBox("Já existe a Abreviatura em outra unidade.", MsgBoxStyle.Information, "Duplicidade...")
                    txtCodUnidade.Focus()
                    Exit Sub
                Case 3
                    MsgBox("Já existe a Descrição em outra unidade.", MsgBoxStyle.Information, "Duplicidade...")
                    txtNomeUnidade.Focus()
                    Exit Sub
                Case 4
                    Exit Sub
                Case Else

                    Dim AxId As Integer = -1
                    AxId = SalvarNovaUnidade()

                    If AxId < 0 Then
                        Exit Sub
                    End If

                    formUnidLoading = True

                    PreencherDsetUnidade()
                    dGridUnidade.DataSource = dSetUnidade.Tables(0)

                    SelecionarGridUnidade(AxId)

                    IdUnidade_CliqueGridUnidade = AxId
                    lblId.Text = Convert.ToString(IdUnidade_CliqueGridUnidade)

                    formUnidLoading = False

            End Select

        End If

        MsgBox("Unidade gravada com sucesso!", _
              MsgBoxStyle.Information, _
              "Unidade salva...")

        btnSalvarUnidade.Enabled = False

    End Sub


    ''' <summary>
    ''' Not bound by a Handles clause. Requires a non-blank description, branches on intIdItem (0 or
    ''' more for an existing item, negative for a new one) and reloads the item grid after reporting
    ''' success.
    ''' </summary>
    Private Sub oldExc_btnSalvarItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)


        If Trim(txtNomeUnidade.Text).Length <= 0 Then
            MsgBox("Descreva o item a incluir. O valor pode ser Zero.", MsgBoxStyle.Information, "Cadastrar o item ...")
            txtNomeUnidade.Focus() : Exit Sub
        End If

        Dim AxNomeItem As String = Trim(txtNomeUnidade.Text)

        Dim AxCodBarItem As String
        Try
        Catch ex As Exception
            AxCodBarItem = "0,00"
        End Try

        If intIdItem >= 0 Then
            Dim AxUnid As Boolean

            If Not AxUnid Then
                Exit Sub
            End If
        Else
            Dim AxUnid As Integer = 0

            If AxUnid < 0 Then
                Exit Sub
            End If

            intIdItem = AxUnid

        End If

        MsgBox("Item gravado com sucesso!", _
              MsgBoxStyle.Information, _
              "Item Salvo...")

        Call PreencherGridItem()


    End Sub


    ''' <summary>
    ''' Loads the item table ordered by upper-cased NomeItem, so sorting ignores case, into
    ''' dSetUnidade and binds its first table. It then finds the row whose column 0 equals
    ''' intIdItem, makes it current and copies its id and column 1 into the form. The search stops
    ''' at the first match; with no match the fields keep their values.
    ''' </summary>
    Private Sub PreencherGridItem()

        Dim AxCmdTextSel As String = "SELECT * FROM item ORDER BY UPPER(NomeItem)"
        Dim AxCmdSel As FbCommand

        AxCmdSel = New FbCommand(AxCmdTextSel, myConexaoF)

        If dSetUnidade.Tables.Count > 0 Then
            dSetUnidade.Clear()
        End If

        Try
            myConexaoF.Open()
            objAdaptadorF.SelectCommand = AxCmdSel
            objAdaptadorF.Fill(dSetUnidade, "item")

        Catch Ex As Exception
            MsgBox("ERRO ao acessar o banco de dados." & Chr(13) & Chr(10) & Ex.Message, MsgBoxStyle.Critical, "ERRO no banco de dados...")
            Exit Sub
        Finally
            myConexaoF.Close()
            Cursor.Current = Cursors.Default
        End Try


        dGridUnidade.DataSource = dSetUnidade.Tables(0)

        Dim intIdItemGrid As Long

        For K As Integer = 0 To dGridUnidade.Rows.Count - 1

            intIdItemGrid = Convert.ToInt64(dGridUnidade.Rows(K).Cells(0).Value)

            If intIdItemGrid = intIdItem Then

                ' Setting cell 1 as the current cell also moves the grid's current row to K.
                dGridUnidade.CurrentCell = dGridUnidade.Rows(K).Cells(1) : dGridUnidade.Rows(K).Selected = True

                lblId.Text = Convert.ToString(dGridUnidade.Rows(K).Cells(0).Value)
                txtNomeUnidade.Text = Convert.ToString(dGridUnidade.Rows(K).Cells(1).Value)

                Exit For
            End If
        Next K

        btnExcluirUnidade.Enabled = True

    End Sub


    ''' <summary>
    ''' Shared by both text boxes. Letters, digits, '.', Backspace and Space enable Save, so the
    ''' first edit after selecting a row or clicking New makes it available. Enter moves from the
    ''' abbreviation to the description to Save. Other characters are still typed but do not enable
    ''' Save.
    ''' </summary>
    Private Sub txtNomeItem_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNomeUnidade.KeyPress, txtCodUnidade.KeyPress

        If Char.IsLetterOrDigit(e.KeyChar) Then
            btnSalvarUnidade.Enabled = True
        Else

            Select Case e.KeyChar

                Case "0"C To "9"C

                Case "."C
                    btnSalvarUnidade.Enabled = True
                Case vbBack, ChrW(Keys.Space)

                    btnSalvarUnidade.Enabled = True
                Case vbCr
                    If CType(sender, TextBox).Name.Equals("txtCodUnidade") Then
                        txtNomeUnidade.Focus()
                    Else

                        If CType(sender, TextBox).Name.Equals("txtNomeUnidade") Then
                            btnSalvarUnidade.Focus()
                        End If

                    End If
            End Select


        End If

    End Sub


    ''' <summary>
    ''' Checks the typed abbreviation (column 1) and description (column 2) against every row loaded
    ''' in dSetUnidade, skipping nulls. A match on a row whose id (column 0) differs from
    ''' IdUnidadeEditada is a duplicate: it shows a message and returns 2 for the abbreviation or 3
    ''' for the description. Passing the edited unit's id lets it keep its own values, while -1 for
    ''' a new unit makes any match count. Returns -1 when nothing clashes.
    ''' </summary>
    Private Function Existe_Abreviatura_Nome(ByVal IdUnidadeEditada As Integer) As Integer

        Dim AxNumLinhas As Integer = dSetUnidade.Tables(0).Rows.Count
        Dim AxCodExisteUnidade As String
        Dim AxNomeExisteUnidade As String
        Dim AxIdUnid As Integer


        ' An empty table leaves the function with the Integer default 0. Callers act only on 2 and
        ' 3, so they treat 0 like -1.
        If AxNumLinhas <= 0 Then
            Exit Function
        End If

        For AxK As Integer = 0 To AxNumLinhas - 1

            If dSetUnidade.Tables(0).Rows(AxK).Item(1) Is Nothing Or dSetUnidade.Tables(0).Rows(AxK).Item(1) Is DBNull.Value Then

            Else
                AxCodExisteUnidade = dSetUnidade.Tables(0).Rows(AxK).Item(1).ToString

                ' Under Option Compare Text this ignores case, so typed kg matches stored KG. Only
                ' the typed side is trimmed.
                If AxCodExisteUnidade = Trim(txtCodUnidade.Text) Then

                    AxIdUnid = Convert.ToInt32(dSetUnidade.Tables(0).Rows(AxK).Item(0))

                    If AxIdUnid <> IdUnidadeEditada Then
                        MsgBox("Já existe a Abreviatura da unidade no Identificador: " & AxIdUnid, _
                                   MsgBoxStyle.Information, "Abreviatura em Duplicidade...")
                        Return 2
                    End If

                End If
            End If

            ' A null description skips the rest of this row; the row's abbreviation was already
            ' checked.
            If dSetUnidade.Tables(0).Rows(AxK).Item(2) Is Nothing Or dSetUnidade.Tables(0).Rows(AxK).Item(2) Is DBNull.Value Then
                Continue For
            Else
                AxNomeExisteUnidade = dSetUnidade.Tables(0).Rows(AxK).Item(2).ToString
            End If

            If AxNomeExisteUnidade = Trim(txtNomeUnidade.Text) Then

                AxIdUnid = Convert.ToInt32(dSetUnidade.Tables(0).Rows(AxK).Item(0))

                If AxIdUnid <> IdUnidadeEditada Then
                    MsgBox("Já existe o Nome da unidade no Identificador: " & AxIdUnid, _
                            MsgBoxStyle.Information, "Nome em Duplicidade...")
                    Return 3
                End If
            End If

        Next

        Return -1

    End Function
    ''' <summary>
    ''' Database version of the duplicate check for an edited unit; each query yields the id of the
    ''' first unit with the same abbreviation or description. ExecuteScalar gives Nothing when no
    ''' row matches, and Convert.ToInt32(Nothing) is 0, so only ids above zero count as found. A
    ''' found id equal to IdUnidadeEditada is allowed. Returns 2, 3, 4 on a database error, or -1.
    ''' </summary>
    Private Function VerificarUnidadeEditadaExiste_old(ByVal IdUnidadeEditada As Integer) As Integer
        '2, unidade existe abreviaçao
        '3, unidade existe nome
        '4, erro

        Dim strSQL As String
        Dim myCmd As FbCommand

        strSQL = "SELECT IdUnidade FROM Unidade WHERE CodUnidade = parCodUnidade"
        myCmd = New FbCommand(strSQL, myConexaoF)
        myCmd.Parameters.Add("parCodUnidade", FbDbType.Char).Value = Trim(txtCodUnidade.Text)
        Try
            myConexaoF.Open()
            Dim AxRes As Integer
            AxRes = Convert.ToInt32(myCmd.ExecuteScalar)
            If AxRes > 0 Then

                If AxRes = IdUnidadeEditada Then
                    'Continuar
                Else 'Id não é atual, existirá outro codigo id
                    Return 2
                End If
            End If

        Catch Ex As Exception
            MsgBox("Sem acesso ao banco de dados. O sistema retornou: " & Ex.Message, MsgBoxStyle.Information, "Erro...")
            Return 4
        Finally
            myConexaoF.Close()
        End Try

        Dim AxComand As String
        AxComand = "SELECT IdUnidade FROM Unidade WHERE NomeUnidade = parNomeUnidade "

        myCmd = New FbCommand(AxComand, myConexaoF)
        myCmd.Parameters.Add("parNomeUnidade", FbDbType.Char).Value = Trim(txtNomeUnidade.Text)
        Try
            myConexaoF.Open()
            Dim Ax_ID_Unid_Editada As Integer
            Ax_ID_Unid_Editada = Convert.ToInt32(myCmd.ExecuteScalar)
            If Ax_ID_Unid_Editada > 0 Then
                If Ax_ID_Unid_Editada = IdUnidadeEditada Then
                    'pra mim continuar
                Else
                    Return 3
                End If

            End If

        Catch ex As Exception
            MsgBox("Sem acesso ao banco de dados. O sistema retornou: " & ex.Message, MsgBoxStyle.Information, "Erro de acesso...")
            Return 4
        Finally
            myConexaoF.Close()
        End Try

        Return -1


    End Function
    '2, unidade existe abreviaçao
    '3, unidade existe nome
    '4, erro
    Private Function VerificarNovaUnidadeExiste() As Integer

        ' Runs the same two lookups for a new unit, so any existing match is a duplicate. Returns
        ' 2 for the abbreviation, 3 for the description, 4 after showing a database error, and -1
        ' otherwise. Each lookup opens and closes the connection on its own.
        Dim AxComand As String
        AxComand = "SELECT IdUnidade FROM Unidade WHERE CodUnidade = parCodUnidade " 

        Dim myCmd As FbCommand

        myCmd = New FbCommand(AxComand, myConexaoF)
        myCmd.Parameters.Add("parCodUnidade", FbDbType.Char).Value = Trim(txtCodUnidade.Text)
        Try
            myConexaoF.Open()
            Dim Ax_ID_Unid As Integer
            Ax_ID_Unid = Convert.ToInt32(myCmd.ExecuteScalar)
            If Ax_ID_Unid > 0 Then
                Return 2
            End If

        Catch ex As Exception
            MsgBox("Sem acesso ao banco de dados. O sistema retornou: " & ex.Message, MsgBoxStyle.Information, "Erro...")
            Return 4
        Finally
            myConexaoF.Close()
        End Try

        Dim AxComand2 As String

        AxComand2 = "SELECT IdUnidade FROM Unidade WHERE NomeUnidade = parNomeUnidade "

        Dim myCmd2 As FbCommand

        myCmd2 = New FbCommand(AxComand2, myConexaoF)
        myCmd2.Parameters.Add("parNomeUnidade", FbDbType.Char).Value = Trim(txtNomeUnidade.Text)

        Try
            myConexaoF.Open()
            Dim Ax_ID_Unid2 As Integer
            Ax_ID_Unid2 = Convert.ToInt32(myCmd2.ExecuteScalar)
            If Ax_ID_Unid2 > 0 Then
                Return 3 'Nome da unidade ja existe
            End If
        Catch ex As Exception
            MsgBox("Sem acesso ao banco de dados. O sistema retornou: " & ex.Message, MsgBoxStyle.Information, "Erro...")
            Return 4
        Finally
            myConexaoF.Close()
        End Try

        Return -1

    End Function
    ''' <summary>
    ''' Inserts the trimmed abbreviation and description, with parameters sized 10 and 50. Returns
    ''' the new unit's id, taken as the largest IdUnidade in the table after the insert. Returns -1
    ''' after a message if either the insert or the id lookup fails; the two steps use separate open
    ''' and close cycles.
    ''' </summary>
    Public Function SalvarNovaUnidade() As Integer

        Dim myCmd As FbCommand
        Dim strSQL As String

        strSQL = "INSERT INTO Unidade (CodUnidade, NomeUnidade) VALUES (@parCodUnidade, @parNomeUnidade)"
        myCmd = New FbCommand(strSQL, myConexaoF)

        myCmd.Parameters.Add("parCodUnidade", FbDbType.VarChar, 10).Value = Trim(txtCodUnidade.Text)
        myCmd.Parameters.Add("parNomeUnidade", FbDbType.VarChar, 50).Value = Trim(txtNomeUnidade.Text)

        Dim numLinhas As Integer

        Try
            myConexaoF.Open()
            numLinhas = myCmd.ExecuteNonQuery
        Catch Ex As Exception
            MsgBox("Unidade não foi incluída. O sistema retornou: " & Ex.Message, MsgBoxStyle.Information, "Erro...")
            SalvarNovaUnidade = -1
            Exit Function
        Finally
            myConexaoF.Close()
            Cursor.Current = Cursors.Default
        End Try

        Dim AxComand2 As String

        AxComand2 = "SELECT MAX(IdUnidade)FROM Unidade"
        Dim myCmd2 As FbCommand

        myCmd2 = New FbCommand(AxComand2, myConexaoF)

        Try
            myConexaoF.Open()
            Dim Ax_ID_Unid2 As Integer = Convert.ToInt32(myCmd2.ExecuteScalar)

            SalvarNovaUnidade = Ax_ID_Unid2
        Catch Ex As Exception
            MsgBox("Unidade não foi incluída. O sistema retornou: " & Ex.Message, MsgBoxStyle.Information, "Erro...")
            SalvarNovaUnidade = -1
            Exit Function
        Finally
            myConexaoF.Close()
            Cursor.Current = Cursors.Default
        End Try


    End Function
    ''' <summary>
    ''' Updates the abbreviation and description of the unit with the given id. Returns that id when
    ''' at least one row changed. Returns -1 with a message when no row has that id or the command
    ''' fails; callers compare the result with the id they passed.
    ''' </summary>
    Public Function SalvarUnidadeEditada(ByVal IdUnidadeEditada As Integer) As Integer

        Dim AxComand As String

       
        AxComand = "UPDATE Unidade SET CodUnidade=@parCodUnidade, NomeUnidade=@parNomeUnidade WHERE IdUnidade=@parIdUnidade"  

        Dim myCmd As FbCommand

        myCmd = New FbCommand(AxComand, myConexaoF)

        myCmd.Parameters.Add("parCodUnidade", FbDbType.VarChar, 10).Value = Trim(txtCodUnidade.Text)
        myCmd.Parameters.Add("parNomeUnidade", FbDbType.VarChar, 50).Value = Trim(txtNomeUnidade.Text)
        myCmd.Parameters.Add("parIdUnidade", FbDbType.Numeric).Value = IdUnidadeEditada

        Dim numLinhas As Integer

        Try
            myConexaoF.Open()
            numLinhas = myCmd.ExecuteNonQuery

            If numLinhas > 0 Then
                Return IdUnidadeEditada
            Else
                MsgBox("Unidade não foi atualizada.", MsgBoxStyle.Critical, "ERRO...")
                Return -1
            End If

        Catch ex As Exception
            MsgBox("Negado acesso ao banco de dados." & Chr(13) & Chr(10) & ex.Message, MsgBoxStyle.Critical, "ERRO de acesso...")
            Return -1
        Finally
            myConexaoF.Close()
            Cursor.Current = Cursors.Default
        End Try

    End Function

    ''' <summary>
    ''' Selects cell 1 in the grid row whose position equals the dataset row holding IdUnidadeSel,
    ''' so it relies on grid row K showing table row K. Does nothing when the dataset has no table,
    ''' no rows or no matching id.
    ''' </summary>
    Public Sub SelecionarGridUnidade(ByVal IdUnidadeSel As Integer)

        If dSetUnidade.Tables.Count <= 0 Then
            Exit Sub
        End If

        If dSetUnidade.Tables(0).Rows.Count <= 0 Then
            Exit Sub
        End If

        Dim AxQtdLinhas As Integer = dSetUnidade.Tables(0).Rows.Count
        Dim AxIdUnid As Integer

        For AxK As Integer = 0 To AxQtdLinhas - 1

            AxIdUnid = Convert.ToInt32(dSetUnidade.Tables(0).Rows(AxK)(0))

            If AxIdUnid = IdUnidadeSel Then

                dGridUnidade.Rows(AxK).Cells(1).Selected = True

                Exit For

            End If


        Next

    End Sub

    Private Sub btnFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFechar.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' Recomputes column widths from the new grid width; ConfigurarGridUnidade returns early while
    ''' the grid has no rows.
    ''' </summary>
    Private Sub frmUnidade_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ConfigurarGridUnidade() 
    End Sub

    Private Sub txtNomeUnidade_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNomeUnidade.TextChanged

    End Sub

  
End Class

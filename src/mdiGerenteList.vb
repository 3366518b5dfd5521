' A manager list form shows rows from the shared dSetGerente dataset in dGridGerente and reapplies
' column styling whenever the grid is bound, resized or first shown. Load binds the grid only when
' that dataset already holds a first table with rows. PreencherGridGerente can instead rebind the
' grid to a fresh Firebird query result in dSetDadosGerenciais. Closing only hides the form, so
' one instance and its binding are reused. The connection, adapter and both datasets live in
' ModuloECU and are shared with other code.
Option Compare Text

Public Class mdiGerenteList

    Private formLoading As Boolean

    ''' <summary>
    ''' Cancelling the close and hiding keeps this instance and its grid alive for the next display.
    ''' </summary>
    Private Sub mdiGerenteList_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Hide()
        e.Cancel = True
    End Sub

    Private Sub mdiGerenteList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Foi neste procedimento que eu acabei ajustando a largura da tela  ao empregar o SDI

        formLoading = True
        ' With no table, or an empty first table, Load skips the width sizing, the date label and
        ' the grid binding.
        If ModuloECU.dSetGerente.Tables.Count <= 0 Then
            formLoading = False
            Exit Sub
        ElseIf ModuloECU.dSetGerente.Tables(0).Rows.Count <= 0 Then
            formLoading = False
            Exit Sub
        End If
        ' Ela ficou com nome inadequado, preferi não alterar e usei o "width" dela para ajustar a screen-saver corretamente
        'Preciso dividir com o painel das comandas, no SDI
        Me.Width = Me.Parent.ClientSize.Width
        ' Day comes first in this format, so the label reads like "05/03/..." for the fifth of
        ' March.
        lblDiaAnalise.Text = Format(Now, "dd/MM/yyyy")
        ConfigurarInterface()
        ' Load must reset formLoading on every exit path, including both early returns above.
        Cursor.Current = Cursors.Default
        formLoading = False
    End Sub

    Private Sub mdiGerenteList_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Column widths are fractions of the grid width, so they must be recomputed whenever the
        ' form size changes.
        ConfigurarGridGerenteList()
    End Sub

    Private Sub mdiGerenteList_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Shown runs after Load, so styling is applied again once the form's layout is in place.
        ConfigurarGridGerenteList()
    End Sub

    Public Sub PreencherGridGerente()

        'Preencher o dataGrid com os itens mais vendidos
        'Usando Dataset, populando as 2 tabelas: Item e Gerente
        Dim Comando As FirebirdSql.Data.FirebirdClient.FbCommand
        Dim strSqlSoma As String

        ' Clearing first makes Fill create "DadosGerenciais" as table 0, which is the table bound
        ' at the end.
        If ModuloECU.dSetDadosGerenciais.Tables.Count > 0 Then
            ModuloECU.dSetDadosGerenciais.Tables.Clear()
        End If
        Try
            ModuloECU.myConexaoF.Open()
            strSqlSoma = String.Empty
            ' The inner query joins Gerente to Item, and the outer one joins the table expression
            ' in strLucroBrutoVersao on IdItem. IIF turns zero stock values into Null, so those
            ' cells show blank. Rows are sorted by Rentabilidade, highest first.
            strSqlSoma = "SELECT IdGerente, ger2.IdItem, CodItem, NomeItem, Rentabilidade, lucro2.LucroBruto, " &
                        "IIF(GiroEstoque=0, Null, GiroEstoque)  AS GiroEstoque, " &
                        "IIF(EstoqueMinimo=0, Null, EstoqueMinimo)  AS EstoqueMinimo, " &
                        "IIF(EstoqueAtual=0, Null, EstoqueAtual)  AS EstoqueAtual,  " &
                        "IIF(EstoqueAnterior=0, Null, EstoqueAnterior)  AS EstoqueAnterior, " &
                        "IIF(Entrada=0, Null, Entrada)  AS Entrada, " &
                        "IIF(Saida=0, Null, Saida)  AS  Saida " &
                        " FROM (SELECT ger.IdGerente, ger.IdItem, it.CodItem, it.NomeItem, ger.Rentabilidade, " &
                        " ger.GiroEstoque, ger.EstoqueMinimo, ger.EstoqueAtual, ger.EstoqueAnterior, ger.Entrada, ger.Saida FROM " &
                        "Gerente AS ger  LEFT JOIN Item AS it ON ger.IdItem = it.IdItem) AS ger2 LEFT JOIN  " & strLucroBrutoVersao &
                        "  AS lucro2 ON ger2.IdItem= lucro2.IdItem ORDER BY Rentabilidade DESC"
            Comando = New FirebirdSql.Data.FirebirdClient.FbCommand(strSqlSoma, ModuloECU.myConexaoF)
            objAdaptadorF.SelectCommand = Comando
            objAdaptadorF.Fill(ModuloECU.dSetDadosGerenciais, "DadosGerenciais")
        Catch ex As Exception
            ' After the message the method returns without rebinding, so the grid keeps its
            ' previous source. The Finally block still closes the connection.
            MsgBox("Banco de dados com problemas." &
                   "O sistema retornou: -PreencherGridGerente- " & vbNewLine &
                   ex.Message,
                   MsgBoxStyle.Critical, "ERRO...")
            Exit Sub
        Finally
            ModuloECU.myConexaoF.Close()
        End Try
        dGridGerente.DataSource = ModuloECU.dSetDadosGerenciais.Tables(0)

    End Sub

    Private Sub ConfigurarGridGerenteList()
        'Configura o GridView para exposição adequada dos dados

        If Not dGridGerente.Rows.Count > 0 Then
            Exit Sub
        End If
        With dGridGerente
            'Criar um zebrado suave para as linhas.
            .AlternatingRowsDefaultCellStyle.BackColor = Color.WhiteSmoke

            With .Columns(0)   ' IdItem
                .HeaderText = "Código"
                ' With a 1000-pixel grid the widths come out as 150, 300, 100, 70, 80, 80, 70 and
                ' 70, which together use 92% of the grid width.
                .Width = CInt(0.15 * dGridGerente.Width)
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            End With

            With .Columns(1) ' NomeItem
                .HeaderText = "Descrição do Item"
                .Width = CInt(0.3 * dGridGerente.Width)
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            End With

            With .Columns(2) 'LucroBruto acumulado no período
                .HeaderText = "LucroBruto Acumulado"
                .Width = CInt(0.1 * dGridGerente.Width)
                ' The format groups thousands, so 1234.5 appears as 1,234.50 under an English
                ' culture.
                .DefaultCellStyle.Format = "#,##0.00"  'com milhares
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
            End With

            With .Columns(3)
                .HeaderText = "Rentabilidade Atual(%) "
                .Width = CInt(0.07 * dGridGerente.Width)
                ' A single decimal is kept, so 12.345 appears as 12.3.
                .DefaultCellStyle.Format = "#0.0"
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            End With

            With .Columns(4)
                .HeaderText = "($)Unitário Entrada"
                .Width = CInt(0.08 * dGridGerente.Width)
                .DefaultCellStyle.Format = "#,##0.00"  'com milhares
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
            End With
            With .Columns(5)
                .HeaderText = "($)Unitário Saída"
                .Width = CInt(0.08 * dGridGerente.Width)
                .DefaultCellStyle.Format = "#,##0.00"  'com milhares
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
            End With

            With .Columns(6)
                .HeaderText = "Estoque Atual "
                .Width = CInt(0.07 * dGridGerente.Width)
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
            End With
            With .Columns(7)
                .HeaderText = "Estoque Mínimo "
                .Width = CInt(0.07 * dGridGerente.Width)
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
            End With

        End With

    End Sub

    ''' <summary>
    ''' Returns the first DiaGerente formatted as dd/MM/yyyy. Both a DBNull result and any query
    ''' error give an empty string.
    ''' </summary>
    Private Function GetDiaAnaliseGerencial() As String
        Dim MySQL As String
        Dim sCMD As FirebirdSql.Data.FirebirdClient.FbCommand
        MySQL = "SELECT First(DiaGerente) FROM GerenteId"

        sCMD = New FirebirdSql.Data.FirebirdClient.FbCommand(MySQL, myConexaoF)
        Try
            ModuloECU.myConexaoF.Open()
            ' ExecuteScalar reads the first column of the first row returned.
            Dim sTemp As Object = sCMD.ExecuteScalar()
            If DBNull.Value.Equals(sTemp) Then
                Return String.Empty
            Else
                Return Format(sTemp, "dd/MM/yyyy")
            End If
        Catch ex As Exception
            Return String.Empty
        Finally
            myConexaoF.Close()
        End Try

    End Function

    Public Sub ConfigurarInterface()
        ' The caller must make sure table 0 exists. Load checks this before calling.
        dGridGerente.DataSource = ModuloECU.dSetGerente.Tables(0)
        ConfigurarGridGerenteList()
    End Sub

End Class

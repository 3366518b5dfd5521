' Shows every coupon with a positive value from the Firebird database in a grid and lets the user
' pick one to open or edit. Load fills the DataSet once, binds its first table to the grid and
' selects the last row, while ConfigurarGridAbrir sets column headers and widths on load and on
' every resize. Choosing a coupon copies that row's fields into shared variables such as
' intIdCupomSelecionado and editarCupom, hands value and discount to Preencher_dSetTotais, then
' closes the form. Cancel instead leaves intIdCupomSelecionado at -1.
Option Compare Text

Public Class frmCupomAbrir
    ''' <summary>
    ''' The grid's columns 0 to 7 follow the order of the SELECT list, and both ConfigurarGridAbrir
    ''' and btnAbrir_Click read them by position.
    ''' </summary>
    Dim dSetCupomAbrir As New DataSet

   
    Private Sub frmCupomAbrir_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' A disposed form cannot be shown again, so each opening needs a new instance.
        Me.Dispose()

    End Sub

    Private Sub frmCupomAbrir_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The Finally block closes this connection whether the query succeeds or fails.
            myConexaoF.Open()

            Dim strSQL As String
            ' The LEFT JOIN keeps coupons that have no matching ServerClient, whose name then
            ' comes back null. Because rows are ordered by IdCupom, the last row holds the highest
            ' id.
            strSQL = "SELECT c.IdCupom, serv.NomeServerClient, c.DiaCupom, c.ValorCupom, c.DescontoCupom, c.ClienteCupom, c.FormaPagamento, c.Parcela " _
                & " FROM Cupom AS c LEFT JOIN ServerClient AS serv ON c.IdServerClient=serv.IdServerClient" _
                & " WHERE c.ValorCupom>0" _
                & " ORDER BY IdCupom, DiaCupom "

            Dim FbCommand As New FirebirdSql.Data.FirebirdClient.FbCommand(strSQL, myConexaoF)
            objAdaptadorF.SelectCommand = FbCommand
            objAdaptadorF.Fill(dSetCupomAbrir)

        Catch ex As Exception
            MsgBox("Erro no Banco de dados.O sistema retornou: -AbrirCupom-Load- " & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ERRO...")
            Cursor.Current = Cursors.Default
            ' Exit Sub still runs the Finally block, and the grid stays unbound.
            Exit Sub
        Finally
            myConexaoF.Close()
            Cursor.Current = Cursors.Default
        End Try

        ' Binding happens before the row count is checked, so ConfigurarGridAbrir relies on its
        ' own empty-grid guard.
        dgvCupomAbrir.DataSource = dSetCupomAbrir.Tables(0)
        ConfigurarGridAbrir()
        If dSetCupomAbrir.Tables.Count > 0 Then

            If dSetCupomAbrir.Tables(0).Rows.Count > 0 Then
            Else
                MsgBox("Não há cupons cadastrados.", MsgBoxStyle.Information, "Sem movimento...")
                ' BeginInvoke queues Close to run after Load returns, so the form is not closed
                ' while it is still loading.
                Me.BeginInvoke(New MethodInvoker(AddressOf Close))
                Exit Sub
            End If
        Else
            MsgBox("Não há cupons cadastrados.", MsgBoxStyle.Information, "Sem movimento...")
            Me.BeginInvoke(New MethodInvoker(AddressOf Close))
            Exit Sub
        End If

        'Selecione e exiba a última linha
        With dgvCupomAbrir
            ' This scrolls to and selects the last row, which is the coupon with the highest
            ' IdCupom.
            .FirstDisplayedScrollingRowIndex = .RowCount - 1
            .Rows(.RowCount - 1).Selected = True
        End With

    End Sub

    Private Sub ConfigurarGridAbrir()

        ' Resize can fire before any rows are bound. This guard keeps the column setup from
        ' running on an empty grid.
        If Not dgvCupomAbrir.Rows.Count > 0 Then Exit Sub

        'OCULTA O HEADER DA PRIMEIRA COLUNA - SETA *******************
        With dgvCupomAbrir
            .RowHeadersVisible = False
        End With
        '*************************************************************

        With dgvCupomAbrir.Columns(0)
            .HeaderText = "NÚMERO DO CUPOM"
            ' Widths are fractions of the grid width, so an 800-pixel grid gives this column 80
            ' pixels. All eight fractions add up to 0.95, leaving about 5% free.
            .Width = Convert.ToInt32(0.1 * dgvCupomAbrir.Width)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        End With
        With dgvCupomAbrir.Columns(1)
            .HeaderText = "CLIENT-SERVER"
            .Width = Convert.ToInt32(0.1 * dgvCupomAbrir.Width)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With
        With dgvCupomAbrir.Columns(2)
            .HeaderText = "DIA"
            .Width = Convert.ToInt32(0.2 * dgvCupomAbrir.Width)
            .DefaultCellStyle.Format = "dd/MM/yyyy H:mm:ss"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        End With
        With dgvCupomAbrir.Columns(3)
            .HeaderText = "TOTAL DO CUPOM "
            .Width = Convert.ToInt32(0.15 * dgvCupomAbrir.Width)
            ' This shows digit grouping and exactly two decimals, with separators taken from the
            ' current culture.
            .DefaultCellStyle.Format = "###,###,##0.00"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        End With
        With dgvCupomAbrir.Columns(4)
            .HeaderText = "DESCONTO "
            .Width = Convert.ToInt32(0.1 * dgvCupomAbrir.Width)
            .DefaultCellStyle.Format = "###,###,##0.00"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        End With
        With dgvCupomAbrir.Columns(5)
            .HeaderText = "CLIENTE "
            .Width = Convert.ToInt32(0.15 * dgvCupomAbrir.Width)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With
        With dgvCupomAbrir.Columns(6)
            .HeaderText = "FORMA DE PAGAM. "
            .Width = Convert.ToInt32(0.1 * dgvCupomAbrir.Width)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With
        With dgvCupomAbrir.Columns(7)
            .HeaderText = "PARCELAS"
            .Width = Convert.ToInt32(0.05 * dgvCupomAbrir.Width)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With

    End Sub

    Private Sub frmCupomAbrir_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

        ConfigurarGridAbrir()

    End Sub

    Private Sub btnAbrir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAbrir.Click, btnEditar.Click

        ' Both buttons share this handler, and only btnEditar switches editing mode on.
        editarCupom = If(DirectCast(sender, Button).Name.Equals("btnEditar"), True, False)

        Dim cont As Integer
        Dim dblDesconto As Decimal

        cont = dgvCupomAbrir.SelectedRows.Count

        ' With nothing selected the form stays open.
        If cont <= 0 Then Exit Sub

        ' Only the first selected row is used, because the loop exits after handling it.
        For i As Integer = 0 To dgvCupomAbrir.Rows.Count - 1
            If dgvCupomAbrir.Rows(i).Selected = True Then

                intIdCupomSelecionado = Convert.ToInt32(dgvCupomAbrir.Rows(i).Cells(0).Value)  'chave do cupom
                ' The TryParse results are ignored. An unreadable day leaves dteTemp at
                ' DateTime.MinValue, and an unreadable value leaves decTemp at 0.
                DateTime.TryParse(dgvCupomAbrir.Rows(i).Cells(2).Value.ToString, dteTemp) 'dia do cupom
                Decimal.TryParse(dgvCupomAbrir.Rows(i).Cells(3).Value.ToString, decTemp) 'valor do cupom
                dblDesconto = 0 'desconto do cupom
                Decimal.TryParse(dgvCupomAbrir.Rows(i).Cells(4).Value.ToString, dblDesconto) 'desconto do cupom
                strFormaPagamento = dgvCupomAbrir.Rows(i).Cells(6).Value.ToString  'forma de pagamento
                strClienteCupom = dgvCupomAbrir.Rows(i).Cells(5).Value.ToString  'cliente do cupom
                ' A null Parcela cell turns into an empty string, so the parse fails and the sale
                ' defaults to one installment.
                Dim boolParcelaParsed As Boolean = Integer.TryParse(dgvCupomAbrir.Rows(i).Cells(7).Value.ToString, intParcela) 'numero de parcelas da venda.
                If Not boolParcelaParsed Then
                    intParcela = 1
                End If

                'EXIBIR OS CONTROLES dSetTotais
                notTotalizarCupom = True
                Preencher_dSetTotais(decTemp, dblDesconto)
                
                Exit For

            End If

        Next

        ' The form closes after a successful pick, and the caller then reads the shared variables
        ' set above.
        Me.Close()

    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        ' -1 tells the caller that no coupon was chosen.
        intIdCupomSelecionado = -1
        Me.Close()
    End Sub

    Private Sub dgvCupom_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvCupomAbrir.DoubleClick
        ' A double-click reuses the open path with btnAbrir as the sender, so editarCupom ends up
        ' False.
        btnAbrir.PerformClick()
    End Sub
End Class

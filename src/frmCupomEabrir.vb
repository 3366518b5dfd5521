' Lists stored coupons whose value is above zero in a grid, from a Firebird database, so the user
' can pick one to open or edit. On load, the form fills a form-level DataSet through the shared
' connection and adapter, formats the grid columns, and scrolls to and selects the last row. If no
' rows come back, it shows a message and closes itself. Open and Edit share one handler: it sets
' editarCupom, copies the selected row's id, date, total and client into shared variables, calls
' Preencher_dSetTotais and closes. Cancel sets the id to -1 before closing.
Option Compare Text

Imports FirebirdSql.Data.FirebirdClient
Imports System.Data.Common

Public Class frmCupomEabrir



    ''' <summary>
    ''' Holds the query result; its Tables(0) becomes the grid's data source.
    ''' </summary>
    Dim dSetCupomAbrir As New DataSet

    Private Sub frmCupomAbrir_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Dispose()

    End Sub

    Private Sub frmCupomAbrir_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The connection opened here is closed in Finally on both the success and the error
            ' path.
            myConexaoF.Open()
            ' The LEFT JOIN keeps coupons that have no matching ServerClient, whose name then
            ' comes back null. Ordering by id puts the highest id in the last row.
            Dim strAbrirSQLF As String = "SELECT c.IdCupomEntrada, serv.NomeServerClient, c.DiaCupomEntrada, c.ValorCupomEntrada,  c.ClienteCupomEntrada  FROM CupomEntrada AS c LEFT JOIN ServerClient AS serv ON c.IdServerClient=serv.IdServerClient WHERE c.ValorCupomEntrada>0 ORDER BY IdCupomEntrada, DiaCupomEntrada"
            Dim dataComAbrirF As New FbCommand(strAbrirSQLF, myConexaoF)

            objAdaptadorF.SelectCommand = dataComAbrirF
            ' If Fill throws, the Catch exits before anything is bound to the grid.
            objAdaptadorF.Fill(dSetCupomAbrir)

        Catch er As Exception
            MsgBox("Erro no Banco de dados.O sistema retornou: -AbrirCupom-Load- " & vbCrLf & er.Message, MsgBoxStyle.Critical, "ERRO...")
            Cursor.Current = Cursors.Default

            Exit Sub

        Finally

            myConexaoF.Close()
            Cursor.Current = Cursors.Default
        End Try

        ' Binding happens before the emptiness check, so ConfigurarGridAbrir runs on the bound
        ' grid; with zero rows it returns at once.
        dgvCupom.DataSource = dSetCupomAbrir.Tables(0)
        ConfigurarGridAbrir()
        If dSetCupomAbrir.Tables.Count > 0 Then
            If dSetCupomAbrir.Tables(0).Rows.Count > 0 Then
            Else
                MsgBox("Não há cupons cadastrados.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Sem movimento...")
                ' Close is posted with BeginInvoke, so it runs only after Load has returned.
                Me.BeginInvoke(New MethodInvoker(AddressOf Close))
                Exit Sub
            End If
        Else
            MsgBox("Não há cupons cadastrados.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Sem movimento...")
            Me.BeginInvoke(New MethodInvoker(AddressOf Close))
            Exit Sub
        End If

        ' Reached only when there are rows; it scrolls to and selects the last row, which is the
        ' highest coupon id given the ORDER BY.
        dgvCupom.FirstDisplayedScrollingRowIndex = dgvCupom.RowCount - 1
        dgvCupom.Rows(dgvCupom.RowCount - 1).Selected = True

    End Sub

    Private Sub frmCupomAbrir_Load_OLD(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            myConexaoF.Open()
            Dim strAbrirSQLF As String = "SELECT c.IdCupom, serv.NomeServerClient, c.DiaCupom, c.ValorCupom, c.DescontoCupom, c.ClienteCupom  FROM Cupom AS c INNER JOIN ServerClient AS serv ON c.IdServerClient=serv.IdServerClient WHERE c.ValorCupom>0 "
            Dim dataComAbrirF As New FbCommand(strAbrirSQLF, myConexaoF)

            objAdaptadorF.SelectCommand = dataComAbrirF
            objAdaptadorF.Fill(dSetCupomAbrir)

        Catch er As Exception
            MsgBox("Erro no Banco de dados.O sistema retornou: -AbrirCupom-Load- " & vbCrLf & er.Message, MsgBoxStyle.Critical, "ERRO...")
            Cursor.Current = Cursors.Default

            Exit Sub

        Finally

            myConexaoF.Close()
            Cursor.Current = Cursors.Default
        End Try

        dgvCupom.DataSource = dSetCupomAbrir.Tables(0)
        ConfigurarGridAbrir()

        dgvCupom.FirstDisplayedScrollingRowIndex = dgvCupom.RowCount - 1
        dgvCupom.Rows(dgvCupom.RowCount - 1).Selected = True

    End Sub

    ''' <summary>
    ''' Exits when the grid has no rows, so columns 0 to 4 are only touched once data is bound.
    ''' Widths are fractions of the current grid width: an 800 px grid gives 80 px to column 0 and
    ''' 200 px to column 4. The fractions add up to 0.95 of the width.
    ''' </summary>
    Private Sub ConfigurarGridAbrir()
        If dgvCupom.Rows.Count <= 0 Then
            Exit Sub
        End If

        With dgvCupom
            .RowHeadersVisible = False
        End With

        With dgvCupom.Columns(0)
            .HeaderText = "NÚMERO DO CUPOM"
            .Width = CInt(0.1 * dgvCupom.Width)

            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        End With

        With dgvCupom.Columns(1)
            .HeaderText = "CLIENT-SERVER"
            .Width = CInt(0.2 * dgvCupom.Width)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With

        With dgvCupom.Columns(2)
            .HeaderText = "DIA"
            .Width = CInt(0.2 * dgvCupom.Width)
            .DefaultCellStyle.Format = "dd/MM/yyyy H:mm:ss"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        End With

        With dgvCupom.Columns(3)
            .HeaderText = "TOTAL DO CUPOM "
            .Width = CInt(0.2 * dgvCupom.Width)
            ' With comma grouping, 1234567.5 shows as 1,234,567.50; the actual separators follow
            ' the current culture.
            .DefaultCellStyle.Format = "###,###,##0.00"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        End With

        With dgvCupom.Columns(4)
            .HeaderText = "CLIENTE "
            .Width = CInt(0.25 * dgvCupom.Width)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With

        With dgvCupom
            ' Turning sorting off keeps the rows in query order, so the last row remains the
            ' highest id.
            For i As Integer = 0 To .Columns.Count - 1
                .Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
            Next
        End With

    End Sub

    ''' <summary>
    ''' Widths are recomputed on every size change. When the grid holds no rows yet, the call
    ''' returns without changing anything.
    ''' </summary>
    Private Sub frmCupomAbrir_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ConfigurarGridAbrir()
    End Sub

    Private Sub btnAbrir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAbrir.Click, btnEditar.Click
        ' Both buttons share this handler, and the clicked button's name alone decides
        ' editarCupom.
        If CType(sender, Button).Name.Equals("btnEditar") Then editarCupom = True Else editarCupom = False
        Dim qtdSelecionada As Integer = dgvCupom.SelectedRows.Count
        If qtdSelecionada <= 0 Then
            Exit Sub
        End If

        ' Only the first selected row in grid order is used, because Exit For stops the loop.
        For i As Integer = 0 To dgvCupom.Rows.Count - 1
            If dgvCupom.Rows(i).Selected = True Then
                intIdCupomSelecionado = Convert.ToInt32(dgvCupom.Rows(i).Cells(0).Value)

                ' The date goes to text in the current culture and is parsed back the same way. If
                ' parsing fails, TryParse leaves the default value in dteTemp or decTemp.
                DateTime.TryParse(dgvCupom.Rows(i).Cells(2).Value.ToString, dteTemp)
                Decimal.TryParse(dgvCupom.Rows(i).Cells(3).Value.ToString, decTemp)
                strClienteCupom = dgvCupom.Rows(i).Cells(4).Value.ToString
                Dim part As Decimal = 0

                ' notTotalizarCupom is set before Preencher_dSetTotais is called with the coupon
                ' total and a part of zero.
                notTotalizarCupom = True
                Preencher_dSetTotais(decTemp, part)
                Exit For
            End If
        Next

        Me.Close()

    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        ' -1 tells whoever reads intIdCupomSelecionado that no coupon was chosen.
        intIdCupomSelecionado = -1
        Me.Close()



    End Sub

    Private Sub dgvCupom_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvCupom.DoubleClick
        ' A double-click goes through btnAbrir, so it always opens with editarCupom set to False.
        btnAbrir.PerformClick()
    End Sub
End Class

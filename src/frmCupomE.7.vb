' Builds, opens and closes an entry coupon on the frmCupomE form. On load, the form either opens
' an existing coupon in view mode or inserts a new one and prepares its datasets and inputs. While
' a coupon is open, pnlCupom stays enabled. Closing the form checks that state, together with the
' grid and the total label, to decide whether to ask before discarding. The totals table is laid
' out as either one row or three (subtotal, discount, total), and AbrirCupomSelecionado reads it
' back according to that row count.
Option Compare Text
Option Explicit On
Imports FirebirdSql.Data.FirebirdClient
Imports System.Data.OleDb
Imports System.Data.Common
Imports System.Data.SqlClient

Partial Public Class frmCupomE
    Inherits System.Windows.Forms.Form

#Region "***Cupom Entrada"

    ''' <summary>
    ''' Rebuilds the totals table from scratch, with two string columns for the label and its value.
    ''' </summary>
    Private Sub Preencher_dSetTotais_Agenda()
        If dSetTotais.Tables.Count > 0 Then dSetTotais.Tables.Clear()
        dSetTotais.Tables.Add("Totais")
        Dim Col1 As DataColumn = dSetTotais.Tables(0).Columns.Add("Nome", Type.GetType("System.String"))
        Dim Col2 As DataColumn = dSetTotais.Tables(0).Columns.Add("Valor", Type.GetType("System.String"))

        ' With sTotal at zero, the single-row layout is written: one "Total..." row holding the
        ' current txtValorTotal text.
        Dim sTotal As Decimal = 0
        If sTotal = 0 Then
            dSetTotais.Tables(0).Rows.Add("Total...", txtValorTotal.Text)
        Else
            dSetTotais.Tables(0).Rows.Add("SubTotal..", "")
            dSetTotais.Tables(0).Rows.Add("Desconto..", "")
            dSetTotais.Tables(0).Rows.Add("  Total...", txtValorTotal.Text)
        End If
    End Sub

#End Region

    
    Private Sub frmCupomE_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' A disabled coupon panel means a view-only or failed coupon, so the form is disposed
        ' without asking.
        If pnlCupom.Enabled = False Then
            Me.Dispose()
            Exit Sub
        End If

        ' Only a grid that has rows and is enabled counts as an open coupon that would be lost;
        ' answering No cancels the close.
        If dgvCupomEntrada.Rows.Count > 0 And dgvCupomEntrada.Enabled = True Then
            Dim A As MsgBoxResult = MsgBox("O cupom aberto será PERDIDO." + vbNewLine + "SAIR assim mesmo???", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Cupom aberto...")
            If A = MsgBoxResult.No Then
                e.Cancel = True
            Else
                Me.Dispose()
            End If
        Else
            Dim totalZero As Decimal = 0
            ' If the label does not parse, totalZero becomes 0 and the form is disposed; a
            ' non-zero total leaves the close to proceed normally.
            Decimal.TryParse(lblTotalCupomEntrada.Text, totalZero)

            If totalZero = 0 Then
                Me.Dispose()
            Else
            End If

        End If
    End Sub

    Private Sub frmCupomE_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ' Places the form 30 pixels right of and below frm_Main2.
        Me.Top = frm_Main2.Top + 30
        Me.Left = frm_Main2.Left + 30

        ' A selected coupon id opens that coupon in view mode. The cancel button is enabled first
        ' because PerformClick does nothing on a disabled toolbar item.
        If intIdCupomSelecionado > 0 Then
            tstCancelar.Enabled = True
            tstCancelar.PerformClick()
            AbrirCupomSelecionado()
            notTotalizarCupom = False
            formLoading = False
            Exit Sub
        End If

        tstCancelar.Enabled = False
        tstAbrir.Enabled = False
        tstNovo.Enabled = False
        tstFinalizar.Enabled = False
        tstImprimir.Enabled = False
        tstConfigurar.Enabled = False
        tstConsultar.Enabled = False
        btnSalvar.Enabled = False
        btnExcluir.Enabled = False

        ' A return of -1 signals that the insert failed; both panels are then disabled, which lets
        ' FormClosing dispose the form directly.
        intIdCupomEntrada = Insert_NovoCupomEntrada()
        If intIdCupomEntrada = -1 Then
            pnlEditar.Enabled = False
            pnlCupom.Enabled = False
            formLoading = False
            Exit Sub
        Else
            Preencher_dSetCupomEntrada()
            LimparTxts()

            ' The datasets are cleared so tables from any earlier coupon do not remain before the
            ' input dataset is rebuilt.
            If dSet_CupomEntradaInput.Tables.Count > 0 Then dSet_CupomEntradaInput.Tables.Clear()
            If dSet_CupomEntradaUI.Tables.Count > 0 Then dSet_CupomEntradaUI.Tables.Clear()
            If dSet_CupomEntradaItem.Tables.Count > 0 Then dSet_CupomEntradaItem.Tables.Clear()

            Iniciar_dSet_CupomEntradaInput()

            tstCancelar.Enabled = True
            tstAbrir.Enabled = False
            tstNovo.Enabled = False
            tstFinalizar.Enabled = False
            tstImprimir.Enabled = False
            tstConfigurar.Enabled = False
            tstConsultar.Enabled = True
            tstCancelar.Enabled = True
            btnSalvar.Enabled = False
            btnExcluir.Enabled = False

            Preencher_DadosIniciais_Txt()
            Iniciar_dSetCupomEntradaUI()

            formLoading = False
            txtCodItem.Focus()
            txtCodItem.SelectionStart = 0

        End If
    End Sub

    ''' <summary>
    ''' Shared by the quantity and unit-price boxes, so a change to either one recomputes the line
    ''' total.
    ''' </summary>
    Private Sub txtQuantidade_TextChanged(sender As Object, e As EventArgs) Handles txtQuantidade.TextChanged, txtValorUnitarioX.TextChanged
        Try
            Dim strCincoPrimeirosDoCodigo As String = ""
            ' Substring throws when the trimmed code is shorter than five characters; the empty
            ' Catch then skips the reset.
            strCincoPrimeirosDoCodigo = Trim(txtCodItem.Text).Substring(0, 5)

            If strCincoPrimeirosDoCodigo = Trim(txtQuantidade.Text) Then
                txtQuantidade.Text = "1"
            End If
        Catch ex As Exception

        End Try

        Dim Valor As Decimal = 0
        Decimal.TryParse(txtValorUnitarioX.Text, Valor)
        Dim Quant As Integer = 1
        ' If the text does not parse, TryParse sets Quant to 0, so the initial 1 is not kept. For
        ' example, a price of 2.50 with quantity 3 gives a total of 7.50.
        Integer.TryParse(txtQuantidade.Text, Quant)
        Dim Multiplicar As Decimal = (Valor * Quant)

        txtValorTotal.Text = Format(Multiplicar, "###,##0.00")
        txtQuantidade.Text = Quant.ToString
        ' Setting SelectionStart to MaxLength moves the caret to the end of the rewritten text.
        txtQuantidade.SelectionStart = txtQuantidade.MaxLength
    End Sub

    Private Sub AbrirCupomSelecionado()

        intIdCupomEntrada = intIdCupomSelecionado
        Preencher_DadosIniciais_Txt()
        txtCliente.Text = strClienteCupom

        ' If loading the coupon's rows fails, the method leaves the form as it is.
        Dim carregarOK As Boolean = Preencher_dSet_CupomEntradaUI_AbrirCupomEntrada()
        If carregarOK = False Then
            Exit Sub
        End If

        Dim intTotalRegistros As Integer = dSet_CupomEntradaUI.Tables(0).Rows.Count

        ' formLoading is set around binding and grid configuration, then cleared afterwards.
        formLoading = True
        dgvCupomEntrada.DataSource = dSet_CupomEntradaUI.Tables(0)
        ConfigurarGridCupomEntrada()
        formLoading = False

        Dim Total As Decimal = 0
        Dim Desconto As Decimal = 0
        Dim SubTotal As Decimal = 0


        If dSetTotais.Tables.Count > 0 Then
            ' One row holds only the total. Three rows hold subtotal, discount and total in that
            ' order, and only the last is shown.
            If dSetTotais.Tables(0).Rows.Count = 1 Then
                Decimal.TryParse(dSetTotais.Tables(0).Rows(0).Item(1).ToString, Total)
                notTotalizar = True
                notTotalizar = False
                lblTotalCupomEntrada.Text = Format(Total, "###,###,##0.00")
            ElseIf dSetTotais.Tables(0).Rows.Count = 3 Then
                Decimal.TryParse(dSetTotais.Tables(0).Rows(0).Item(1).ToString, SubTotal)
                Decimal.TryParse(dSetTotais.Tables(0).Rows(1).Item(1).ToString, Desconto)
                Decimal.TryParse(dSetTotais.Tables(0).Rows(2).Item(1).ToString, Total)

                notTotalizar = True
                notTotalizar = False
                lblTotalCupomEntrada.Text = Format(Total, "###,###,##0.00")
            End If
        Else
            lblTotalCupomEntrada.Text = "0,00"
        End If


        ' Disabling the panel puts the coupon in view mode; only printing, configuring, opening
        ' and creating a new coupon stay available.
        pnlCupom.Enabled = False
        tstCancelar.Enabled = False
        tstFinalizar.Enabled = False
        tstImprimir.Enabled = True
        tstConfigurar.Enabled = True
        tstAbrir.Enabled = True
        tstNovo.Enabled = True
        btnExcluir.Enabled = False
        btnSalvar.Enabled = False
    End Sub
End Class

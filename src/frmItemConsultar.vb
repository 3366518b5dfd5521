' Lets the user pick an item from a grid and hands the choice back through the shared intTemp and
' strTemp values, which Load resets to -1 and empty. Load fills dSetItem only when its first table
' is missing or empty, binds that table and lays out the columns. Resize reruns the layout, and
' the refresh button reruns it after a refill that always happens. Selecting, by button or double
' click, writes the chosen IdItem and CodItem before closing, while leaving writes -1.
Option Compare Text
Option Explicit On
Imports System.Windows.Forms

Public Class frmItemConsultar

    Private Sub frmItemConsultar_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    End Sub

    Private Sub frmItemConsultar_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        intTemp = -1
        strTemp = String.Empty
        Cursor.Current = Cursors.WaitCursor

        ' Rows already loaded are reused, but a first table with zero rows counts as no data and
        ' triggers a refill.
        If (dSetItem.Tables.Count > 0) AndAlso (dSetItem.Tables(0).Rows.Count > 0) Then
            '/ ja foi preenchida no movimento
        Else
            '/ ainda nao foi preenchida....
            PreencherDsetItem()
        End If

        dGridItem.DataSource = dSetItem.Tables(0)
        ConfigurarGridItem()

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ConfigurarGridItem()
        ' With no rows the method returns before any column is hidden, titled or sized, so an
        ' empty grid keeps the bound column names.
        If (dGridItem.Rows.Count <= 0) Then : Exit Sub : End If

        Dim intRowsCount As Integer = dGridItem.Rows.Count()
        ' Clearing the default selection means the user must click a row before Selecionar accepts
        ' it.
        If (intRowsCount > 0) Then : dGridItem.ClearSelection() : End If
        dGridItem.AlternatingRowsDefaultCellStyle.BackColor = Color.WhiteSmoke

        With dGridItem
            .RowHeadersVisible = False
        End With

        dGridItem.Columns(4).Visible = False
        dGridItem.Columns(5).Visible = False
        dGridItem.Columns(7).Visible = False

        With dGridItem.Columns(0)
            .HeaderText = "IDENTIFICADOR"
            ' Widths are fractions of the current grid width: 10, 20, 35, 15 and 15 percent. On an
            ' 800-pixel grid the visible columns get 80, 160, 280, 120 and 120 pixels.
            .Width = Convert.ToInt32(0.1 * dGridItem.Width)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With

        With dGridItem.Columns(1)
            .HeaderText = "CÓDIGO"
            .Width = Convert.ToInt32(0.2 * dGridItem.Width)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With

        With dGridItem.Columns(2)
            .HeaderText = "DESCRIÇÃO DO ITEM "
            .Width = Convert.ToInt32(0.35 * dGridItem.Width)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With

        With dGridItem.Columns(3)
            .HeaderText = "VALOR UNID"
            .Width = Convert.ToInt32(0.15 * dGridItem.Width)
            ' For example, 1234.5 shows as 1,234.50, with separators taken from the current
            ' culture.
            .DefaultCellStyle.Format = "###,###,##0.00"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        End With

        With dGridItem.Columns(6)
            .HeaderText = "ARMAZENAMENTO"
            .Width = Convert.ToInt32(0.15 * dGridItem.Width)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With

        With dGridItem
            For intCol As Integer = 0 To .Columns.Count - 1
            Next
        End With
    End Sub

    Private Sub frmItemConsultar_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Rerunning the layout keeps the column widths proportional to the new grid width.
        ConfigurarGridItem()
    End Sub

    Private Sub btnSair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSair.Click
        intTemp = -1 '/ informar que o "Usuário NÃO selecionou um item."
        ' Closing a modal form only hides it, so it stays in place for another showing; under Mono
        ' a plain Hide left the calling receipt disabled.
        Me.Close()
    End Sub

    Private Sub btnSelecionar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelecionar.Click
        If (dGridItem.SelectedRows.Count <= 0) Then
            MsgBox("Selecione um item...", vbOKOnly + vbInformation, "Selecionar...")
            Exit Sub
        End If

        intTemp = -1
        ' If the cell text does not parse as an integer, TryParse leaves intTemp at 0, not -1.
        Integer.TryParse(dGridItem.SelectedRows(0).Cells("IdItem").Value.ToString, intTemp) '/ informar que o "Usuário selecionou o Item 'X'."
        strTemp = dGridItem.SelectedRows(0).Cells("CodItem").Value.ToString
        Me.Close()
    End Sub

    Private Sub dGridItem_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dGridItem.DoubleClick
        ' Routing through the button keeps the same check for an empty selection.
        btnSelecionar.PerformClick()
    End Sub

    Private Sub btnAtualizar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAtualizar.Click
        ' Unlike Load, this refills even when rows are already present.
        PreencherDsetItem()
        dGridItem.DataSource = dSetItem.Tables(0)
        ConfigurarGridItem()
    End Sub
End Class

' Keyboard handling for an item-entry form: Tab moves the user through a fixed sequence of fields,
' and function keys stand in for toolbar buttons. Tab from txtCodItem checks the code with
' ModuloECU.Existe_ItemNoEstoque. Only a found item unlocks the value fields and the save button,
' sets intIdItemCupomEntrada and fills the fields through PreencherTxt_com_DadosItem. After that,
' Tab goes from quantity to the save button and then clicks it. Option Compare Text makes the
' string comparisons in this file ignore case.
Option Compare Text
Imports System.Drawing.Printing
Imports System.Windows.Forms
Partial Public Class frmCupomE
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Controls are declared WithEvents so that event handlers in other parts of this partial class
    ''' can bind to them with Handles clauses.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnNovo As System.Windows.Forms.Button
    Friend WithEvents btnSalvar As System.Windows.Forms.Button
    Friend WithEvents btnExcluir As System.Windows.Forms.Button
    Friend WithEvents lblLinha2 As System.Windows.Forms.Label
    Friend WithEvents lblVUentrada As System.Windows.Forms.Label
    Friend WithEvents pnlEditar As System.Windows.Forms.Panel
    Friend WithEvents txtNomeItem As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtValorTotal As System.Windows.Forms.TextBox
    Friend WithEvents lblTotalCupomEntrada As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txtQuantidade As System.Windows.Forms.TextBox
    Friend WithEvents txtCodItem As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents PrintDocumentCupom As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintPreviewDialogCupom As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents pnlCupomEditar As System.Windows.Forms.Panel
    Friend WithEvents tstMain As System.Windows.Forms.ToolStrip
    Friend WithEvents tstSair As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tstSeparador3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tstAbrir As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tstNovo As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tstSeparador2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tstConsultar As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tstCancelar As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tstSeparador As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tstImprimir As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tstConfigurar As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tstSeparador7 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tstFinalizar As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents txtCliente As System.Windows.Forms.TextBox
    Friend WithEvents txtCupom As System.Windows.Forms.TextBox
    Friend WithEvents pnlCliente As System.Windows.Forms.Panel
    Friend WithEvents pnlCupom As System.Windows.Forms.Panel
    Friend WithEvents dgvCupomEntrada As System.Windows.Forms.DataGridView
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblLinha As System.Windows.Forms.Label
    Friend WithEvents txtValorUnitarioX As System.Windows.Forms.TextBox




    ''' <summary>
    ''' Returning True swallows Tab so the default focus move never runs; any other control falls
    ''' back to the default Tab navigation. The forward flag is ignored, so Shift+Tab behaves exactly like Tab.
    ''' </summary>
    Protected Overrides Function ProcessTabKey(ByVal forward As Boolean) As Boolean

        If txtCodItem.Focused Then


            ' In VB a string compared with Nothing by = is treated as empty, so a blank or
            ' all-space code matches and keeps focus on the field.
            If Trim(txtCodItem.Text) = Nothing Then

                txtCodItem.Focus()

                Return True

            End If


            ' A result of -1 is the only value treated as "not found"; any other value counts as a
            ' found item.
            Dim ItemEncontrado As Integer = ModuloECU.Existe_ItemNoEstoque(Trim(txtCodItem.Text))
            If ItemEncontrado = -1 Then
                ' Selecting the rejected code lets the user's next keystrokes overwrite it.
                txtCodItem.SelectAll()
                txtCodItem.Focus()

                Return True
            Else

                ' The value fields and save button become enabled only on this path, so nothing
                ' can be saved before a valid code has been looked up.
                txtQuantidade.Enabled = True
                txtValorUnitarioX.Enabled = True
                txtValorTotal.Enabled = True


                btnSalvar.Enabled = True

                ' The found value is stored before the fill call and is the same value passed to
                ' PreencherTxt_com_DadosItem.
                intIdItemCupomEntrada = ItemEncontrado
                PreencherTxt_com_DadosItem(ItemEncontrado)

                txtQuantidade.SelectAll()
                txtQuantidade.Focus()

                Return True


            End If



        ElseIf txtValorUnitarioX.Focused Then
            ' The unit value field sends Tab back to quantity rather than onward, so the path to
            ' saving always goes through quantity.
            txtQuantidade.Focus()

            Return True

        ElseIf txtQuantidade.Focused Then

            btnSalvar.Focus()

            Return True

        ElseIf btnSalvar.Focused Then

            ' Pressing Tab on the save button clicks it, so an item can be entered with the
            ' keyboard alone: code, Tab, quantity, Tab, Tab.
            btnSalvar.PerformClick()

            Return True

        End If

        ' For any other focused control, the standard Tab navigation runs.
        Return MyBase.ProcessTabKey(forward)



    End Function


    ''' <summary>
    ''' Handles F2 to F8 before the focused control sees them, even while a text box has focus.
    ''' keyData carries modifier flags, so Shift+F2 (Keys.F2 Or Keys.Shift) does not match Keys.F2.
    ''' It falls to Case Else and gets the default handling.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean

        Select Case keyData
            Case Keys.F2

                tstAbrir.PerformClick()
            Case Keys.F3

                tstNovo.PerformClick()
            Case Keys.F4

                tstConsultar.PerformClick()
            Case Keys.F5

                tstCancelar.PerformClick()
            Case Keys.F6

                tstImprimir.PerformClick()
            Case Keys.F7

                tstConfigurar.PerformClick()
            Case Keys.F8

                tstFinalizar.PerformClick()
            Case Else

                Return MyBase.ProcessCmdKey(msg, keyData)

        End Select


        ' Returning True marks the mapped function key as consumed, so no other handler receives
        ' it.
        Return True
    End Function


End Class

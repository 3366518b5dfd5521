' Partial Windows form for a cupom, holding payment-choice radio buttons and text boxes plus
' fields for its item, subtotal and discount state. Option Compare Text makes string comparisons
' in this file ignore letter case.
Option Compare Text

Imports System.Drawing.Printing
Imports FirebirdSql.Data.FirebirdClient


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmCupom
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally ensures the base form still releases its own resources even if disposing the
        ' component container throws.
        Try
            ' Managed components are disposed only on an explicit Dispose call, when disposing is
            ' True.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents rbOutra As System.Windows.Forms.RadioButton
    Friend WithEvents txtParcela As System.Windows.Forms.TextBox
    Friend WithEvents rbPromissoria As System.Windows.Forms.RadioButton
    Friend WithEvents rbCredito As System.Windows.Forms.RadioButton
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents rbDebito As System.Windows.Forms.RadioButton
    Friend WithEvents rbDinheiro As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtOutra As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label

    Dim formLoading As Boolean = True
    Dim intIdItemCupom As Integer
    Dim decSubTotalCupom As Decimal = 0.0
    Dim notContinuar As Boolean = True
    Dim intIdCupomOLD As Integer
    Dim hostName As String = String.Empty
    Dim notTotalizar As Boolean
    Dim DescontoPercentual As Double = 0
    Dim DescontoAbatido As Boolean ' the discount is already in the lines, after a Finalizar that failed

    ''' <summary>
    ''' InitializeComponent runs first, so the WithEvents control fields exist before any other code
    ''' uses them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class

' Declares designer-managed controls and form-level state for a listing window with an ES panel
' that holds a date range, three total labels and a list button, plus several print documents.
' Option Compare Text makes Like, InStr and = string comparisons in this file case-insensitive.
' The constructor builds the controls, and Dispose releases the component container before base
' cleanup.
Option Compare Text

Imports System.Drawing.Printing

Imports FirebirdSql.Data.Client
Imports FirebirdSql.Data
Imports Microsoft.Win32
Imports Microsoft.Reporting.WinForms

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmListagem
    Inherits System.Windows.Forms.Form

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents txtDiaFinalEntrada As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents tstES As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents grES As System.Windows.Forms.GroupBox
    Friend WithEvents lblTotalES As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents lblTotalSS As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents lblTotalEE As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents btnListarES As System.Windows.Forms.Button
    Friend WithEvents txtDiaInicialES As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtDiaFinalES As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents PrintDocument3 As System.Drawing.Printing.PrintDocument
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents grTitulo As System.Windows.Forms.GroupBox
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents PrintDocument4 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintDocument5 As System.Drawing.Printing.PrintDocument
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator

    ''' <summary>
    ''' Each DataSet starts empty and is created before the constructor body runs, so these fields
    ''' are never Nothing while the form exists.
    ''' </summary>
    Dim dSetRelatorio5 As DataSet = New DataSet
    Dim dSetListagem As DataSet = New DataSet
    Dim dSetSaidaMov As DataSet = New DataSet
    Dim dSetEntradaMov As DataSet = New DataSet
    Dim dSetESMov As DataSet = New DataSet
    ''' <summary>
    ''' Starts at -1, which is not a valid zero-based index.
    ''' </summary>
    Dim tstIndice As Integer = -1
    ''' <summary>
    ''' All four flags start as False until code sets them.
    ''' </summary>
    Dim firstVendas, firstSaidas, firstEntradas, firstES As Boolean
#Region "Printing Information Grid"
    ''' <summary>
    ''' An upper bound of 13 gives each of these arrays 14 slots, indexed 0 to 13.
    ''' </summary>
    Private arrItem(13) As String
    Private arrFormat(13) As Integer
    Private arrHeader(13) As String
    ''' <summary>
    ''' arrGrid has no size here and stays Nothing until it is assigned or ReDim'd.
    ''' </summary>
    Private arrGrid() As Integer
    Private pages As Dictionary(Of Integer, pageDetails)
    Private maxPagesWide, maxPagesTall As Integer
#End Region

    ''' <summary>
    ''' InitializeComponent must run first, so the WithEvents controls exist before any code or
    ''' handler touches them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Dispose run even if disposing the container throws.
        Try
            ' The container is disposed only on an explicit Dispose call, and only when it was
            ' created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class

' Partial form class with designer disposal, two controls and flags for loading and editing state.
' The constructor sets formLoading before building the controls.
Imports FirebirdSql.Data.FirebirdClient
Imports Microsoft.Reporting.WinForms

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmItemEstoque
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sits in Finally so the base form is disposed even if disposing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnAjuda As System.Windows.Forms.Button
    Friend WithEvents txtNomeItemEditar As System.Windows.Forms.TextBox

    Dim formLoading As Boolean
    Dim novoItem As Boolean
    Dim CodItemOriginal As String

    Public Sub New()
        ' Set before InitializeComponent so it is already True while the controls are being
        ' created.
        formLoading = True
        InitializeComponent()
    End Sub

End Class

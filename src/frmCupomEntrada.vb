Option Compare Text

Imports FirebirdSql.Data.FirebirdClient

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmCupomE
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes sure the base form is always disposed, even if disposing the
        ' components throws.
        Try
            ' The components are released only on an explicit Dispose call. On the finalizer path,
            ' disposing is False and they are left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Dim formLoading As Boolean = True 'Variável que impede o processamento durante a carga do formulário
    ''' <summary>
    ''' Decimal keeps money sums exact. For example, 0.10 + 0.20 gives exactly 0.30, which a Double
    ''' would not.
    ''' </summary>
    Dim decSubTotalCupomEntrada As Decimal = 0
    ''' <summary>
    ''' This has no initializer, so it starts False, as every Boolean field does.
    ''' </summary>
    Dim notContinuar As Boolean
    Dim hostName As String = String.Empty

    ''' <summary>
    ''' The controls declared above stay Nothing until InitializeComponent runs. Any code here that
    ''' touches them must come after this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class

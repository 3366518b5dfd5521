<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRelatorio5
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tstRelatorio = New System.Windows.Forms.ToolStrip()
        Me.tstVendas = New System.Windows.Forms.ToolStripButton()
        Me.pnlPeriodo = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtDiaInicial = New System.Windows.Forms.MaskedTextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtDiaFinal = New System.Windows.Forms.MaskedTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.dgvVendas = New System.Windows.Forms.DataGridView()
        Me.tstRelatorio.SuspendLayout()
        Me.pnlPeriodo.SuspendLayout()
        CType(Me.dgvVendas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tstRelatorio
        '
        Me.tstRelatorio.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tstVendas})
        Me.tstRelatorio.Location = New System.Drawing.Point(0, 0)
        Me.tstRelatorio.Name = "tstRelatorio"
        Me.tstRelatorio.Size = New System.Drawing.Size(784, 25)
        Me.tstRelatorio.TabIndex = 0
        '
        'tstVendas
        '
        Me.tstVendas.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tstVendas.Name = "tstVendas"
        Me.tstVendas.Size = New System.Drawing.Size(50, 22)
        Me.tstVendas.Text = " Vendas "
        Me.tstVendas.ToolTipText = "Vendas ou saídas do estoque por período."
        '
        'pnlPeriodo
        '
        Me.pnlPeriodo.Controls.Add(Me.Label1)
        Me.pnlPeriodo.Controls.Add(Me.txtDiaInicial)
        Me.pnlPeriodo.Controls.Add(Me.Label2)
        Me.pnlPeriodo.Controls.Add(Me.txtDiaFinal)
        Me.pnlPeriodo.Controls.Add(Me.Label3)
        Me.pnlPeriodo.Controls.Add(Me.lblTotal)
        Me.pnlPeriodo.Controls.Add(Me.lblTitulo)
        Me.pnlPeriodo.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlPeriodo.Location = New System.Drawing.Point(0, 25)
        Me.pnlPeriodo.Name = "pnlPeriodo"
        Me.pnlPeriodo.Size = New System.Drawing.Size(784, 60)
        Me.pnlPeriodo.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Dia inicial:"
        '
        'txtDiaInicial
        '
        Me.txtDiaInicial.Location = New System.Drawing.Point(75, 7)
        Me.txtDiaInicial.Mask = "00/00/0000"
        Me.txtDiaInicial.Name = "txtDiaInicial"
        Me.txtDiaInicial.Size = New System.Drawing.Size(75, 20)
        Me.txtDiaInicial.TabIndex = 1
        Me.txtDiaInicial.ValidatingType = GetType(Date)
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(165, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(50, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Dia final:"
        '
        'txtDiaFinal
        '
        Me.txtDiaFinal.Location = New System.Drawing.Point(220, 7)
        Me.txtDiaFinal.Mask = "00/00/0000"
        Me.txtDiaFinal.Name = "txtDiaFinal"
        Me.txtDiaFinal.Size = New System.Drawing.Size(75, 20)
        Me.txtDiaFinal.TabIndex = 3
        Me.txtDiaFinal.ValidatingType = GetType(Date)
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(320, 10)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Total das vendas:"
        '
        'lblTotal
        '
        Me.lblTotal.AutoSize = True
        Me.lblTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblTotal.Location = New System.Drawing.Point(425, 10)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(32, 15)
        Me.lblTotal.TabIndex = 5
        Me.lblTotal.Text = "0,00"
        '
        'lblTitulo
        '
        Me.lblTitulo.AutoSize = True
        Me.lblTitulo.Location = New System.Drawing.Point(10, 38)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(0, 13)
        Me.lblTitulo.TabIndex = 6
        '
        'dgvVendas
        '
        Me.dgvVendas.AllowUserToAddRows = False
        Me.dgvVendas.AllowUserToDeleteRows = False
        Me.dgvVendas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvVendas.Location = New System.Drawing.Point(0, 85)
        Me.dgvVendas.Name = "dgvVendas"
        Me.dgvVendas.ReadOnly = True
        Me.dgvVendas.RowHeadersVisible = False
        Me.dgvVendas.Size = New System.Drawing.Size(784, 376)
        Me.dgvVendas.TabIndex = 2
        '
        'frmRelatorio5
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 461)
        Me.Controls.Add(Me.dgvVendas)
        Me.Controls.Add(Me.pnlPeriodo)
        Me.Controls.Add(Me.tstRelatorio)
        Me.MinimizeBox = False
        Me.Name = "frmRelatorio5"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "EstoqueCupom  -  relatórios..."
        Me.tstRelatorio.ResumeLayout(False)
        Me.tstRelatorio.PerformLayout()
        Me.pnlPeriodo.ResumeLayout(False)
        Me.pnlPeriodo.PerformLayout()
        CType(Me.dgvVendas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tstRelatorio As System.Windows.Forms.ToolStrip
    Friend WithEvents tstVendas As System.Windows.Forms.ToolStripButton
    Friend WithEvents pnlPeriodo As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtDiaInicial As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtDiaFinal As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents dgvVendas As System.Windows.Forms.DataGridView
End Class

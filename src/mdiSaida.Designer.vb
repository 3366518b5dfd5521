<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class mdiSaida
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(mdiSaida))
        Me.dgvSaida = New System.Windows.Forms.DataGridView()
        Me.pnlGrafico = New System.Windows.Forms.Panel()
        Me.tabMain = New System.Windows.Forms.TabControl()
        Me.tabTotais = New System.Windows.Forms.TabPage()
        Me.rpvSaida = New Microsoft.Reporting.WinForms.ReportViewer()
        Me.tabTodos = New System.Windows.Forms.TabPage()
        Me.pnlUpResumo = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblPeriodo = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblTotal = New System.Windows.Forms.Label()
        CType(Me.dgvSaida, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlGrafico.SuspendLayout()
        Me.tabMain.SuspendLayout()
        Me.tabTotais.SuspendLayout()
        Me.tabTodos.SuspendLayout()
        Me.pnlUpResumo.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgvSaida
        '
        Me.dgvSaida.AllowUserToAddRows = False
        Me.dgvSaida.AllowUserToDeleteRows = False
        Me.dgvSaida.AllowUserToResizeRows = False
        Me.dgvSaida.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.dgvSaida.BackgroundColor = System.Drawing.Color.LightGray
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvSaida.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvSaida.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvSaida.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgvSaida.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvSaida.Location = New System.Drawing.Point(3, 3)
        Me.dgvSaida.MultiSelect = False
        Me.dgvSaida.Name = "dgvSaida"
        Me.dgvSaida.ReadOnly = True
        Me.dgvSaida.RowHeadersVisible = False
        Me.dgvSaida.RowTemplate.Height = 20
        Me.dgvSaida.RowTemplate.ReadOnly = True
        Me.dgvSaida.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvSaida.Size = New System.Drawing.Size(810, 436)
        Me.dgvSaida.StandardTab = True
        Me.dgvSaida.TabIndex = 3
        Me.dgvSaida.Tag = "719; 542"
        '
        'pnlGrafico
        '
        Me.pnlGrafico.BackColor = System.Drawing.Color.DarkGray
        Me.pnlGrafico.Controls.Add(Me.tabMain)
        Me.pnlGrafico.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlGrafico.Location = New System.Drawing.Point(0, 60)
        Me.pnlGrafico.Name = "pnlGrafico"
        Me.pnlGrafico.Padding = New System.Windows.Forms.Padding(5)
        Me.pnlGrafico.Size = New System.Drawing.Size(834, 478)
        Me.pnlGrafico.TabIndex = 8
        '
        'tabMain
        '
        Me.tabMain.Controls.Add(Me.tabTotais)
        Me.tabMain.Controls.Add(Me.tabTodos)
        Me.tabMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabMain.Location = New System.Drawing.Point(5, 5)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.Size = New System.Drawing.Size(824, 468)
        Me.tabMain.TabIndex = 5
        '
        'tabTotais
        '
        Me.tabTotais.Controls.Add(Me.rpvSaida)
        Me.tabTotais.Location = New System.Drawing.Point(4, 22)
        Me.tabTotais.Name = "tabTotais"
        Me.tabTotais.Padding = New System.Windows.Forms.Padding(3)
        Me.tabTotais.Size = New System.Drawing.Size(732, 442)
        Me.tabTotais.TabIndex = 0
        Me.tabTotais.Text = "Resumo Geral"
        Me.tabTotais.UseVisualStyleBackColor = True
        '
        'rpvSaida
        '
        Me.rpvSaida.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rpvSaida.DocumentMapWidth = 74
        Me.rpvSaida.Location = New System.Drawing.Point(3, 3)
        Me.rpvSaida.Name = "rpvSaida"
        Me.rpvSaida.Size = New System.Drawing.Size(726, 436)
        Me.rpvSaida.TabIndex = 4
        '
        'tabTodos
        '
        Me.tabTodos.Controls.Add(Me.dgvSaida)
        Me.tabTodos.Location = New System.Drawing.Point(4, 22)
        Me.tabTodos.Name = "tabTodos"
        Me.tabTodos.Padding = New System.Windows.Forms.Padding(3)
        Me.tabTodos.Size = New System.Drawing.Size(816, 442)
        Me.tabTodos.TabIndex = 1
        Me.tabTodos.Text = "Todos os Itens"
        Me.tabTodos.UseVisualStyleBackColor = True
        '
        'pnlUpResumo
        '
        Me.pnlUpResumo.BackColor = System.Drawing.Color.Gainsboro
        Me.pnlUpResumo.Controls.Add(Me.Label5)
        Me.pnlUpResumo.Controls.Add(Me.lblPeriodo)
        Me.pnlUpResumo.Controls.Add(Me.Label4)
        Me.pnlUpResumo.Controls.Add(Me.Label2)
        Me.pnlUpResumo.Controls.Add(Me.lblTotal)
        Me.pnlUpResumo.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlUpResumo.Location = New System.Drawing.Point(0, 0)
        Me.pnlUpResumo.Name = "pnlUpResumo"
        Me.pnlUpResumo.Size = New System.Drawing.Size(834, 60)
        Me.pnlUpResumo.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(240, 13)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(51, 13)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Período: "
        '
        'lblPeriodo
        '
        Me.lblPeriodo.AutoSize = True
        Me.lblPeriodo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPeriodo.ForeColor = System.Drawing.Color.Black
        Me.lblPeriodo.Location = New System.Drawing.Point(292, 12)
        Me.lblPeriodo.Name = "lblPeriodo"
        Me.lblPeriodo.Size = New System.Drawing.Size(63, 15)
        Me.lblPeriodo.TabIndex = 8
        Me.lblPeriodo.Text = "lblPeriodo"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(12, 18)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(215, 17)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Análise das Vendas / Saídas"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(248, 34)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Total..:"
        '
        'lblTotal
        '
        Me.lblTotal.AutoSize = True
        Me.lblTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotal.ForeColor = System.Drawing.Color.Black
        Me.lblTotal.Location = New System.Drawing.Point(297, 34)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(32, 13)
        Me.lblTotal.TabIndex = 5
        Me.lblTotal.Text = "0,00"
        '
        'mdiSaida
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(834, 538)
        Me.Controls.Add(Me.pnlGrafico)
        Me.Controls.Add(Me.pnlUpResumo)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "mdiSaida"
        Me.Text = "EstoqueCupom -  Saídas do Estoque..."
        CType(Me.dgvSaida, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlGrafico.ResumeLayout(False)
        Me.tabMain.ResumeLayout(False)
        Me.tabTotais.ResumeLayout(False)
        Me.tabTodos.ResumeLayout(False)
        Me.pnlUpResumo.ResumeLayout(False)
        Me.pnlUpResumo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgvSaida As System.Windows.Forms.DataGridView
    Friend WithEvents pnlGrafico As System.Windows.Forms.Panel
    Friend WithEvents rpvSaida As Microsoft.Reporting.WinForms.ReportViewer
    Friend WithEvents pnlUpResumo As System.Windows.Forms.Panel
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents tabMain As System.Windows.Forms.TabControl
    Friend WithEvents tabTotais As System.Windows.Forms.TabPage
    Friend WithEvents tabTodos As System.Windows.Forms.TabPage
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblPeriodo As System.Windows.Forms.Label

End Class

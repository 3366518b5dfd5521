<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class mdiGiro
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(mdiGiro))
        Me.pnlUp1 = New System.Windows.Forms.Panel()
        Me.lblItem = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.rpvGiro = New Microsoft.Reporting.WinForms.ReportViewer()
        Me.pnlGrafico = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblPeriodo = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dgvGiroFull = New System.Windows.Forms.DataGridView()
        Me.pnlGrid = New System.Windows.Forms.Panel()
        Me.pnlUp1.SuspendLayout()
        Me.pnlGrafico.SuspendLayout()
        CType(Me.dgvGiroFull, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlGrid.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlUp1
        '
        Me.pnlUp1.BackColor = System.Drawing.Color.Gainsboro
        Me.pnlUp1.Controls.Add(Me.lblItem)
        Me.pnlUp1.Controls.Add(Me.Label1)
        Me.pnlUp1.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlUp1.Location = New System.Drawing.Point(0, 0)
        Me.pnlUp1.Name = "pnlUp1"
        Me.pnlUp1.Size = New System.Drawing.Size(854, 43)
        Me.pnlUp1.TabIndex = 0
        Me.pnlUp1.Visible = False
        '
        'lblItem
        '
        Me.lblItem.AutoSize = True
        Me.lblItem.Location = New System.Drawing.Point(185, 18)
        Me.lblItem.Name = "lblItem"
        Me.lblItem.Size = New System.Drawing.Size(26, 13)
        Me.lblItem.TabIndex = 1
        Me.lblItem.Text = "item"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(89, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(90, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Item selecionado:"
        '
        'rpvGiro
        '
        Me.rpvGiro.DocumentMapWidth = 74
        Me.rpvGiro.Location = New System.Drawing.Point(5, 5)
        Me.rpvGiro.Name = "rpvGiro"
        Me.rpvGiro.Size = New System.Drawing.Size(174, 49)
        Me.rpvGiro.TabIndex = 4
        Me.rpvGiro.Visible = False
        '
        'pnlGrafico
        '
        Me.pnlGrafico.BackColor = System.Drawing.Color.DarkGray
        Me.pnlGrafico.Controls.Add(Me.Label3)
        Me.pnlGrafico.Controls.Add(Me.lblPeriodo)
        Me.pnlGrafico.Controls.Add(Me.Label2)
        Me.pnlGrafico.Controls.Add(Me.rpvGiro)
        Me.pnlGrafico.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlGrafico.Location = New System.Drawing.Point(0, 43)
        Me.pnlGrafico.Name = "pnlGrafico"
        Me.pnlGrafico.Padding = New System.Windows.Forms.Padding(5)
        Me.pnlGrafico.Size = New System.Drawing.Size(854, 46)
        Me.pnlGrafico.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(311, 18)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(51, 13)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Período: "
        '
        'lblPeriodo
        '
        Me.lblPeriodo.AutoSize = True
        Me.lblPeriodo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPeriodo.ForeColor = System.Drawing.Color.Black
        Me.lblPeriodo.Location = New System.Drawing.Point(368, 16)
        Me.lblPeriodo.Name = "lblPeriodo"
        Me.lblPeriodo.Size = New System.Drawing.Size(63, 15)
        Me.lblPeriodo.TabIndex = 6
        Me.lblPeriodo.Text = "lblPeriodo"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(89, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(172, 15)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Giro do Estoque dos Itens"
        '
        'dgvGiroFull
        '
        Me.dgvGiroFull.AllowUserToAddRows = False
        Me.dgvGiroFull.AllowUserToDeleteRows = False
        Me.dgvGiroFull.AllowUserToResizeRows = False
        Me.dgvGiroFull.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.dgvGiroFull.BackgroundColor = System.Drawing.Color.LightGray
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvGiroFull.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvGiroFull.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvGiroFull.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgvGiroFull.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvGiroFull.Location = New System.Drawing.Point(5, 5)
        Me.dgvGiroFull.MultiSelect = False
        Me.dgvGiroFull.Name = "dgvGiroFull"
        Me.dgvGiroFull.ReadOnly = True
        Me.dgvGiroFull.RowHeadersVisible = False
        Me.dgvGiroFull.RowTemplate.Height = 20
        Me.dgvGiroFull.RowTemplate.ReadOnly = True
        Me.dgvGiroFull.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvGiroFull.Size = New System.Drawing.Size(844, 463)
        Me.dgvGiroFull.StandardTab = True
        Me.dgvGiroFull.TabIndex = 5
        Me.dgvGiroFull.Tag = "719; 542"
        '
        'pnlGrid
        '
        Me.pnlGrid.BackColor = System.Drawing.Color.DarkGray
        Me.pnlGrid.Controls.Add(Me.dgvGiroFull)
        Me.pnlGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlGrid.Location = New System.Drawing.Point(0, 89)
        Me.pnlGrid.Name = "pnlGrid"
        Me.pnlGrid.Padding = New System.Windows.Forms.Padding(5)
        Me.pnlGrid.Size = New System.Drawing.Size(854, 473)
        Me.pnlGrid.TabIndex = 6
        '
        'mdiGiro
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(854, 562)
        Me.Controls.Add(Me.pnlGrid)
        Me.Controls.Add(Me.pnlGrafico)
        Me.Controls.Add(Me.pnlUp1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "mdiGiro"
        Me.Text = "EstoquemCupom  *  Análise Gerencial  -  Giro do Estoque"
        Me.pnlUp1.ResumeLayout(False)
        Me.pnlUp1.PerformLayout()
        Me.pnlGrafico.ResumeLayout(False)
        Me.pnlGrafico.PerformLayout()
        CType(Me.dgvGiroFull, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlGrid.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlUp1 As System.Windows.Forms.Panel
    Friend WithEvents rpvGiro As Microsoft.Reporting.WinForms.ReportViewer
    Friend WithEvents pnlGrafico As System.Windows.Forms.Panel
    Friend WithEvents pnlGrid As System.Windows.Forms.Panel
    Friend WithEvents lblItem As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dgvGiroFull As System.Windows.Forms.DataGridView
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblPeriodo As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class

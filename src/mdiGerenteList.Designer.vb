Option Compare Text

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class mdiGerenteList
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(mdiGerenteList))
        Me.dGridGerente = New System.Windows.Forms.DataGridView()
        Me.pnlUp = New System.Windows.Forms.Panel()
        Me.pnlDia = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblDiaAnalise = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.pnlDown = New System.Windows.Forms.Panel()
        CType(Me.dGridGerente, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlUp.SuspendLayout()
        Me.pnlDia.SuspendLayout()
        Me.pnlDown.SuspendLayout()
        Me.SuspendLayout()
        '
        'dGridGerente
        '
        Me.dGridGerente.AllowUserToAddRows = False
        Me.dGridGerente.AllowUserToDeleteRows = False
        Me.dGridGerente.AllowUserToOrderColumns = True
        Me.dGridGerente.AllowUserToResizeRows = False
        Me.dGridGerente.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.dGridGerente.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dGridGerente.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dGridGerente.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dGridGerente.Location = New System.Drawing.Point(5, 5)
        Me.dGridGerente.MultiSelect = False
        Me.dGridGerente.Name = "dGridGerente"
        Me.dGridGerente.ReadOnly = True
        Me.dGridGerente.RowHeadersVisible = False
        Me.dGridGerente.RowTemplate.Height = 20
        Me.dGridGerente.RowTemplate.ReadOnly = True
        Me.dGridGerente.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dGridGerente.Size = New System.Drawing.Size(874, 496)
        Me.dGridGerente.StandardTab = True
        Me.dGridGerente.TabIndex = 10
        Me.dGridGerente.Tag = "719; 542"
        '
        'pnlUp
        '
        Me.pnlUp.BackColor = System.Drawing.Color.DarkGray
        Me.pnlUp.Controls.Add(Me.pnlDia)
        Me.pnlUp.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlUp.Location = New System.Drawing.Point(0, 0)
        Me.pnlUp.Name = "pnlUp"
        Me.pnlUp.Padding = New System.Windows.Forms.Padding(5)
        Me.pnlUp.Size = New System.Drawing.Size(884, 56)
        Me.pnlUp.TabIndex = 11
        '
        'pnlDia
        '
        Me.pnlDia.BackColor = System.Drawing.Color.LightGray
        Me.pnlDia.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlDia.Controls.Add(Me.Label3)
        Me.pnlDia.Controls.Add(Me.Label5)
        Me.pnlDia.Controls.Add(Me.lblDiaAnalise)
        Me.pnlDia.Controls.Add(Me.Label2)
        Me.pnlDia.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlDia.Location = New System.Drawing.Point(5, 5)
        Me.pnlDia.Name = "pnlDia"
        Me.pnlDia.Size = New System.Drawing.Size(874, 44)
        Me.pnlDia.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(61, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(255, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Clique no cabeçalho de cada coluna para ordená-la."
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(16, 7)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(204, 13)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "ANÁLISE GERENCIAL DOS ITENS"
        '
        'lblDiaAnalise
        '
        Me.lblDiaAnalise.AutoSize = True
        Me.lblDiaAnalise.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDiaAnalise.Location = New System.Drawing.Point(688, 16)
        Me.lblDiaAnalise.Name = "lblDiaAnalise"
        Me.lblDiaAnalise.Size = New System.Drawing.Size(65, 13)
        Me.lblDiaAnalise.TabIndex = 2
        Me.lblDiaAnalise.Text = "01/01/2000"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(601, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(90, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Data da análise:  "
        '
        'pnlDown
        '
        Me.pnlDown.BackColor = System.Drawing.Color.DarkGray
        Me.pnlDown.Controls.Add(Me.dGridGerente)
        Me.pnlDown.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDown.Location = New System.Drawing.Point(0, 56)
        Me.pnlDown.Name = "pnlDown"
        Me.pnlDown.Padding = New System.Windows.Forms.Padding(5)
        Me.pnlDown.Size = New System.Drawing.Size(884, 506)
        Me.pnlDown.TabIndex = 12
        '
        'mdiGerenteList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(884, 562)
        Me.Controls.Add(Me.pnlDown)
        Me.Controls.Add(Me.pnlUp)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "mdiGerenteList"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "EstoqueCupom * Análise Gerencial dos Itens"
        CType(Me.dGridGerente, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlUp.ResumeLayout(False)
        Me.pnlDia.ResumeLayout(False)
        Me.pnlDia.PerformLayout()
        Me.pnlDown.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dGridGerente As System.Windows.Forms.DataGridView
    Friend WithEvents pnlUp As System.Windows.Forms.Panel
    Friend WithEvents pnlDown As System.Windows.Forms.Panel
    Friend WithEvents pnlDia As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblDiaAnalise As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
End Class

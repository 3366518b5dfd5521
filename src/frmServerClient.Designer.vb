<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmServerClient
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmServerClient))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnSalvar = New System.Windows.Forms.Button()
        Me.txtNomeComputador = New System.Windows.Forms.TextBox()
        Me.pnlUp = New System.Windows.Forms.Panel()
        Me.btnNovoPC = New System.Windows.Forms.Button()
        Me.txtComentario = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.pnlBottom = New System.Windows.Forms.Panel()
        Me.dgvNomePC = New System.Windows.Forms.DataGridView()
        Me.pnlUp.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        CType(Me.dgvNomePC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(26, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(424, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Cadastrar computador CLIENT no sistema EstoqueCupom"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(26, 63)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(109, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Nome do computador"
        '
        'btnSalvar
        '
        Me.btnSalvar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSalvar.Location = New System.Drawing.Point(392, 139)
        Me.btnSalvar.Name = "btnSalvar"
        Me.btnSalvar.Size = New System.Drawing.Size(86, 29)
        Me.btnSalvar.TabIndex = 4
        Me.btnSalvar.Text = "&Salvar"
        Me.btnSalvar.UseVisualStyleBackColor = True
        '
        'txtNomeComputador
        '
        Me.txtNomeComputador.Location = New System.Drawing.Point(29, 79)
        Me.txtNomeComputador.MaxLength = 20
        Me.txtNomeComputador.Name = "txtNomeComputador"
        Me.txtNomeComputador.Size = New System.Drawing.Size(315, 20)
        Me.txtNomeComputador.TabIndex = 3
        '
        'pnlUp
        '
        Me.pnlUp.BackColor = System.Drawing.Color.Silver
        Me.pnlUp.Controls.Add(Me.btnNovoPC)
        Me.pnlUp.Controls.Add(Me.txtComentario)
        Me.pnlUp.Controls.Add(Me.Label3)
        Me.pnlUp.Controls.Add(Me.Label5)
        Me.pnlUp.Controls.Add(Me.Label1)
        Me.pnlUp.Controls.Add(Me.txtNomeComputador)
        Me.pnlUp.Controls.Add(Me.Label2)
        Me.pnlUp.Controls.Add(Me.btnSalvar)
        Me.pnlUp.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlUp.Location = New System.Drawing.Point(10, 10)
        Me.pnlUp.Name = "pnlUp"
        Me.pnlUp.Size = New System.Drawing.Size(527, 183)
        Me.pnlUp.TabIndex = 2
        '
        'btnNovoPC
        '
        Me.btnNovoPC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNovoPC.Location = New System.Drawing.Point(392, 89)
        Me.btnNovoPC.Name = "btnNovoPC"
        Me.btnNovoPC.Size = New System.Drawing.Size(86, 29)
        Me.btnNovoPC.TabIndex = 8
        Me.btnNovoPC.Text = "&Novo PC"
        Me.btnNovoPC.UseVisualStyleBackColor = True
        '
        'txtComentario
        '
        Me.txtComentario.Location = New System.Drawing.Point(29, 125)
        Me.txtComentario.MaxLength = 255
        Me.txtComentario.Multiline = True
        Me.txtComentario.Name = "txtComentario"
        Me.txtComentario.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtComentario.Size = New System.Drawing.Size(315, 43)
        Me.txtComentario.TabIndex = 7
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(26, 109)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Comentário"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(133, 63)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(181, 13)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "(obter em Computador/Propriedades)"
        '
        'pnlBottom
        '
        Me.pnlBottom.BackColor = System.Drawing.Color.Silver
        Me.pnlBottom.Controls.Add(Me.dgvNomePC)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBottom.Location = New System.Drawing.Point(10, 193)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Padding = New System.Windows.Forms.Padding(5)
        Me.pnlBottom.Size = New System.Drawing.Size(527, 233)
        Me.pnlBottom.TabIndex = 7
        '
        'dgvNomePC
        '
        Me.dgvNomePC.BackgroundColor = System.Drawing.Color.Gainsboro
        Me.dgvNomePC.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvNomePC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvNomePC.Location = New System.Drawing.Point(5, 5)
        Me.dgvNomePC.MultiSelect = False
        Me.dgvNomePC.Name = "dgvNomePC"
        Me.dgvNomePC.ReadOnly = True
        Me.dgvNomePC.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvNomePC.Size = New System.Drawing.Size(517, 223)
        Me.dgvNomePC.TabIndex = 0
        '
        'frmServerClient
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(547, 436)
        Me.Controls.Add(Me.pnlBottom)
        Me.Controls.Add(Me.pnlUp)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "frmServerClient"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "Rede ClientServer "
        Me.pnlUp.ResumeLayout(False)
        Me.pnlUp.PerformLayout()
        Me.pnlBottom.ResumeLayout(False)
        CType(Me.dgvNomePC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnSalvar As System.Windows.Forms.Button
    Friend WithEvents txtNomeComputador As System.Windows.Forms.TextBox
    Friend WithEvents pnlUp As System.Windows.Forms.Panel
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents dgvNomePC As System.Windows.Forms.DataGridView
    Friend WithEvents txtComentario As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnNovoPC As System.Windows.Forms.Button
End Class

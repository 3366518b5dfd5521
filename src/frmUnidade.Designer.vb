<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUnidade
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUnidade))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.btnFechar = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dGridUnidade = New System.Windows.Forms.DataGridView()
        Me.btnSalvarUnidade = New System.Windows.Forms.Button()
        Me.btnNovaUnidade = New System.Windows.Forms.Button()
        Me.btnExcluirUnidade = New System.Windows.Forms.Button()
        Me.txtCodUnidade = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtNomeUnidade = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.pnlUp = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblId = New System.Windows.Forms.Label()
        Me.pnlDown = New System.Windows.Forms.Panel()
        CType(Me.dGridUnidade, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlUp.SuspendLayout()
        Me.pnlDown.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnFechar
        '
        Me.btnFechar.BackColor = System.Drawing.Color.Transparent
        Me.btnFechar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFechar.Image = CType(resources.GetObject("btnFechar.Image"), System.Drawing.Image)
        Me.btnFechar.Location = New System.Drawing.Point(530, 10)
        Me.btnFechar.Name = "btnFechar"
        Me.btnFechar.Size = New System.Drawing.Size(112, 30)
        Me.btnFechar.TabIndex = 25
        Me.btnFechar.Text = "&Fechar"
        Me.btnFechar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnFechar.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Maroon
        Me.Label2.Location = New System.Drawing.Point(62, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(299, 18)
        Me.Label2.TabIndex = 23
        Me.Label2.Text = "Incluir/Alterar o Cadastro de  Unidades"
        '
        'dGridUnidade
        '
        Me.dGridUnidade.AllowUserToAddRows = False
        Me.dGridUnidade.AllowUserToDeleteRows = False
        Me.dGridUnidade.AllowUserToResizeRows = False
        Me.dGridUnidade.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dGridUnidade.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dGridUnidade.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dGridUnidade.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.NullValue = " "
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dGridUnidade.DefaultCellStyle = DataGridViewCellStyle2
        Me.dGridUnidade.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dGridUnidade.Location = New System.Drawing.Point(10, 10)
        Me.dGridUnidade.MultiSelect = False
        Me.dGridUnidade.Name = "dGridUnidade"
        Me.dGridUnidade.ReadOnly = True
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dGridUnidade.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dGridUnidade.RowHeadersVisible = False
        Me.dGridUnidade.RowHeadersWidth = 21
        DataGridViewCellStyle4.NullValue = " "
        Me.dGridUnidade.RowsDefaultCellStyle = DataGridViewCellStyle4
        Me.dGridUnidade.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dGridUnidade.Size = New System.Drawing.Size(630, 209)
        Me.dGridUnidade.TabIndex = 36
        '
        'btnSalvarUnidade
        '
        Me.btnSalvarUnidade.BackColor = System.Drawing.Color.Transparent
        Me.btnSalvarUnidade.Enabled = False
        Me.btnSalvarUnidade.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSalvarUnidade.Location = New System.Drawing.Point(530, 118)
        Me.btnSalvarUnidade.Name = "btnSalvarUnidade"
        Me.btnSalvarUnidade.Size = New System.Drawing.Size(112, 28)
        Me.btnSalvarUnidade.TabIndex = 3
        Me.btnSalvarUnidade.Text = "&Salvar Unidade"
        Me.btnSalvarUnidade.UseVisualStyleBackColor = False
        '
        'btnNovaUnidade
        '
        Me.btnNovaUnidade.BackColor = System.Drawing.Color.Transparent
        Me.btnNovaUnidade.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNovaUnidade.Location = New System.Drawing.Point(530, 80)
        Me.btnNovaUnidade.Name = "btnNovaUnidade"
        Me.btnNovaUnidade.Size = New System.Drawing.Size(112, 28)
        Me.btnNovaUnidade.TabIndex = 23
        Me.btnNovaUnidade.Text = "&Nova Unidade"
        Me.btnNovaUnidade.UseVisualStyleBackColor = False
        '
        'btnExcluirUnidade
        '
        Me.btnExcluirUnidade.BackColor = System.Drawing.Color.Transparent
        Me.btnExcluirUnidade.Enabled = False
        Me.btnExcluirUnidade.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExcluirUnidade.Location = New System.Drawing.Point(530, 44)
        Me.btnExcluirUnidade.Name = "btnExcluirUnidade"
        Me.btnExcluirUnidade.Size = New System.Drawing.Size(112, 28)
        Me.btnExcluirUnidade.TabIndex = 24
        Me.btnExcluirUnidade.Text = "&Excluir"
        Me.btnExcluirUnidade.UseVisualStyleBackColor = False
        Me.btnExcluirUnidade.Visible = True
        '
        'txtCodUnidade
        '
        Me.txtCodUnidade.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtCodUnidade.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodUnidade.Location = New System.Drawing.Point(93, 66)
        Me.txtCodUnidade.MaxLength = 10
        Me.txtCodUnidade.Name = "txtCodUnidade"
        Me.txtCodUnidade.Size = New System.Drawing.Size(207, 26)
        Me.txtCodUnidade.TabIndex = 88
        Me.txtCodUnidade.Text = "123456789012345678901234567890123456789012345"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(10, 70)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 16)
        Me.Label1.TabIndex = 89
        Me.Label1.Text = "Abreviatura:"
        '
        'txtNomeUnidade
        '
        Me.txtNomeUnidade.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtNomeUnidade.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNomeUnidade.Location = New System.Drawing.Point(91, 118)
        Me.txtNomeUnidade.MaxLength = 50
        Me.txtNomeUnidade.Name = "txtNomeUnidade"
        Me.txtNomeUnidade.Size = New System.Drawing.Size(424, 26)
        Me.txtNomeUnidade.TabIndex = 1
        Me.txtNomeUnidade.Text = "123456789012345678901234567890123456789012345"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(12, 124)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(73, 16)
        Me.Label16.TabIndex = 87
        Me.Label16.Text = "Descrição:"
        '
        'pnlUp
        '
        Me.pnlUp.BackColor = System.Drawing.Color.LightGray
        Me.pnlUp.Controls.Add(Me.Label3)
        Me.pnlUp.Controls.Add(Me.lblId)
        Me.pnlUp.Controls.Add(Me.txtCodUnidade)
        Me.pnlUp.Controls.Add(Me.Label2)
        Me.pnlUp.Controls.Add(Me.Label1)
        Me.pnlUp.Controls.Add(Me.btnSalvarUnidade)
        Me.pnlUp.Controls.Add(Me.btnNovaUnidade)
        Me.pnlUp.Controls.Add(Me.txtNomeUnidade)
        Me.pnlUp.Controls.Add(Me.btnFechar)
        Me.pnlUp.Controls.Add(Me.Label16)
        Me.pnlUp.Controls.Add(Me.btnExcluirUnidade)
        Me.pnlUp.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlUp.Location = New System.Drawing.Point(10, 10)
        Me.pnlUp.Name = "pnlUp"
        Me.pnlUp.Size = New System.Drawing.Size(652, 172)
        Me.pnlUp.TabIndex = 37
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(342, 72)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(84, 16)
        Me.Label3.TabIndex = 91
        Me.Label3.Text = "Identificador:"
        '
        'lblId
        '
        Me.lblId.AutoSize = True
        Me.lblId.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblId.Location = New System.Drawing.Point(444, 72)
        Me.lblId.Name = "lblId"
        Me.lblId.Size = New System.Drawing.Size(15, 16)
        Me.lblId.TabIndex = 90
        Me.lblId.Text = "0"
        '
        'pnlDown
        '
        Me.pnlDown.BackColor = System.Drawing.Color.LightGray
        Me.pnlDown.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlDown.Controls.Add(Me.dGridUnidade)
        Me.pnlDown.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDown.Location = New System.Drawing.Point(10, 182)
        Me.pnlDown.Name = "pnlDown"
        Me.pnlDown.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlDown.Size = New System.Drawing.Size(652, 231)
        Me.pnlDown.TabIndex = 38
        '
        'frmUnidade
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gray
        Me.ClientSize = New System.Drawing.Size(672, 423)
        Me.Controls.Add(Me.pnlDown)
        Me.Controls.Add(Me.pnlUp)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "frmUnidade"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "EstoqueCupom  -  cadastro de unidades..."
        CType(Me.dGridUnidade, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlUp.ResumeLayout(False)
        Me.pnlUp.PerformLayout()
        Me.pnlDown.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dGridUnidade As System.Windows.Forms.DataGridView
    Friend WithEvents btnSalvarUnidade As System.Windows.Forms.Button
    Friend WithEvents btnNovaUnidade As System.Windows.Forms.Button
    Friend WithEvents btnExcluirUnidade As System.Windows.Forms.Button
    Friend WithEvents txtNomeUnidade As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtCodUnidade As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnFechar As System.Windows.Forms.Button
    Friend WithEvents pnlUp As System.Windows.Forms.Panel
    Friend WithEvents pnlDown As System.Windows.Forms.Panel
    Friend WithEvents lblId As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
